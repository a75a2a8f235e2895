' Dialog for editing the rooms of one building level in a heating system. GridLocali holds each
' room's power, air changes, temperatures, volume and floor area. gridTerminali lists the
' radiators, panels and fan coils assigned to the selected room, with their load percentages.
' Construction configures both grids (Griglia) and then loads the level's rooms from
' pImpianto.collLocali (Carica). Later edits, deletions, duplicates and imports stay in the grid,
' except rooms made by Nuovo, which enter collLocali at once and are tracked in pLocaliNuovi so
' Cancel can take them back. On OK, Controllo validates the rows, the level's rooms are rebuilt
' from the grid, queued deletions run and terminal percentages are written back.
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.IG
Imports TERMOLOG.Strumenti
Imports TERMOLOG.XCAD2D
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ElementiGrafici

Namespace TERMOLOG.Impianti
Public Class frmCalcoloDispersioniLocali
    Inherits LogicalForm
    ''' <summary>
    ''' Grid column indices; column 0 is the row header. Hidden data is carried on cell tags: LOCALE
    ''' holds the room GUID, UI the housing-unit GUID, ZONA a Boolean imported flag, the row header
    ''' the graphic GUID, and WATT the marker "T" on the total row. LIVELLO and PERC are hidden by
    ''' Griglia.
    ''' </summary>
    Public Enum E_COL
        UI = 1
        ZONA = 2
        LOCALE = 3
        LIVELLO = 4
        WATT = 5
        N = 6
        T_EXT = 7
        T_INT = 8
        V = 9
        S = 10
        PERC = 11
    End Enum
    ''' <summary>
    ''' Suggested room names for the LOCALE combo; the list is non-exclusive, so any typed name is
    ''' accepted as well.
    ''' </summary>
    Dim nomiLocali As New Specialized.StringCollection 'locali
    ''' <summary>
    ''' Names of the building's housing units, cleared and refilled by riempiCombo on each call so
    ''' the UI combo follows pEdificio's current units.
    ''' </summary>
    Dim nomiUI As New Specialized.StringCollection 'Nome Unità immobiliare
    Dim pChiedi As Boolean = True 'Si impostata non mostra più la form per chiedere di impostare il comune
    Dim pModificato As Boolean ' Modificato con calcolo in corso

    Dim pGUIDLIvello As String 'GUID del livello corrente
    Dim pImpianto As clImpianto2
    Dim pEdificio As TERMOLOG.Archivi.Edificio.Edificio
    Dim pFolderTemp As String ' CARTELLA TEMPORANEA
    ''' <summary>
    ''' Receives the LOCALE cell text (the room name) of deleted rooms that LocaleèUsato reported as
    ''' in use; EliminaDopo passes each entry to EliminaImpiantoDaPannelliERadiatori, and only when
    ''' OK is pressed.
    ''' </summary>
    Dim pListaGUID As New List(Of String) ' ELENCO DEI CLASSE BASE DA ELIMINARE (CONMETRO O PANNELLO O RADIATORE)
    ''' <summary>
    ''' Consumed by EliminaDopo on OK; Cancel leaves it unapplied, so the level's structures are
    ''' untouched unless the user confirms.
    ''' </summary>
    Dim pListaGUID_Grafica As New List(Of String) ' ELENCO DEI GUID IN GRAFICA CHE APPARTENGONO AI LOCALI ELIMINATI.
    ''' <summary>
    ''' GUID of the room whose terminals gridTerminali currently shows; while it is empty, the next
    ''' change of room saves nothing before loading.
    ''' </summary>
    Dim pLastGUID As String = ""
    Dim pLocaliNuovi As New List(Of clLocaleImpianti) ' LOCALI AGGIUNTI CON NUOVO DA TOGLIERE SE SI ANNULLA

    ''' <summary>
    ''' Stores the shared state before Griglia and Carica run, because riempiCombo inside Griglia
    ''' reads pEdificio and Carica filters pImpianto's rooms by the level GUID. Griglia must also
    ''' precede Carica, since it creates the columns and combos that LocaleInGriglia writes into.
    ''' GUIDLOcale, when given, selects that room's row after loading.
    ''' </summary>
    Sub New(ByVal cartellaTemp As String, ByVal ImpiantoDaCalcolare As clImpianto2, ByVal lEdificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal GUIDLivelloCorrente As String, Optional ByVal GUIDLOcale As String = "")

        Me.InitializeComponent()
        pFolderTemp = cartellaTemp
        pImpianto = ImpiantoDaCalcolare
        pEdificio = lEdificio
        pGUIDLIvello = GUIDLivelloCorrente

        BtnNuovo.Image = My.Resources.Resources.aggiungi_24
        btnElimina.Image = My.Resources.Resources.elimina_24
        btnDuplica.Image = My.Resources.Resources.duplica_24
        btnImporta.Image = My.Resources.Resources.locali_24

        Me.Griglia()
        Me.Carica(GUIDLOcale)

    End Sub

    ''' <summary>
    ''' Parameterless constructor: pImpianto, pEdificio and the level GUID are still unset when
    ''' Griglia and Carica run.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.Griglia()
        Me.Carica()

    End Sub
    ''' <summary>
    ''' Insert and Delete pressed on the form trigger the toolbar buttons, so they go through Nuovo
    ''' and Elimina with the same prompts as a click.
    ''' </summary>
    Private Sub frmCalcoloDispersioniLocali_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        On Error Resume Next

        'Select Case

        Select Case e.KeyCode
            Case Keys.Insert
                Me.BtnNuovo.PerformClick()
            Case Keys.Delete
                Me.btnElimina.PerformClick()
                e.Handled = True
        End Select

    End Sub
    ''' <summary>
    ''' Form-level key filter: a typed '.' or ',' (codes 46 and 44) that differs from
    ''' Programma.Sep_Dec is replaced by that separator's first character, and the method returns
    ''' before the modified flag is set. Any other key, including a separator that already matches,
    ''' sets pModificato.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then

            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
                Exit Sub
            End If

        End If

        pModificato = True

    End Sub
    ''' <summary>
    ''' Sums the WATT column of the room rows above the total row and rewrites that row. It also
    ''' makes imported rows (ZONA tag True) read-only and refreshes the combos for the others.
    ''' Example: rooms of 750, 1200 and 600 W in rows 1-3 with the total in row 4 give rigatot 4, an
    ''' unchanged RowCount and 2550 shown with N0 grouping for the current culture.
    ''' </summary>
    Private Sub Calcola_Totale()

        On Error Resume Next

        Dim tot As Double
        ' -1 means no total row has been found yet.
        Dim rigatot As Integer = -1

        Dim i As Integer = 1

        For i = 1 To GridLocali.RowCount

            ' The first row tagged "T" ends the scan, so only rows above it count toward the
            ' total.
            If GridLocali(i, E_COL.WATT).Tag = "T" Then
                rigatot = i
                Exit For
            End If

            ' Empty or non-numeric watt cells add nothing to the sum.
            If IsNumeric(GridLocali(i, E_COL.WATT).Text) Then tot += GridLocali(i, E_COL.WATT).CellValue

            'se il locale è stato importato non posso più scegliere Zona e locale
            If GridLocali(i, E_COL.ZONA).Tag = True Then
                GridLocali(i, E_COL.LOCALE).Text = GridLocali(i, E_COL.LOCALE).Text.Trim
                GridLocali.RowStyles(i).CellType = "Static"
            Else
                riempiCombo()
            End If

        Next i

        ' With no total row, on first load or after it was deleted, one is added after the last
        ' room; an empty level puts it in row 1, showing 0.
        If rigatot = -1 Then
            rigatot = GridLocali.RowCount + 1
        End If

        ' Setting RowCount to the total row's index also removes any rows that followed it.
        GridLocali.RowCount = rigatot

        GridLocali.RowStyles(rigatot).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver, CType(2, Syncfusion.Windows.Forms.Grid.GridBorderWeight))
        GridLocali.RowStyles(rigatot).CellType = "Static"
        ' The "T" tag is what the other methods test to recognise and skip this row.
        GridLocali(rigatot, E_COL.WATT).Tag = "T"
        GridLocali(rigatot, E_COL.WATT).Text = Format(tot, "N0")
        GridLocali(rigatot, E_COL.WATT).Font.Bold = True

    End Sub
    ''' <summary>
    ''' One-time layout of both grids: headers, tooltips, combo columns, widths and the lock/unlock
    ''' image list. The LOCALE combo is set up here; the UI combo comes from the riempiCombo call.
    ''' </summary>
    Private Sub Griglia()

        On Error Resume Next

        ToolStrip1.Renderer = New MyRendererToolbarPiatta

        GridLocali.SuspendLayout()
        GridLocali.BeginUpdate()

        TERMOLOG.Strumenti.Griglia.initGriglia(GridLocali, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        TERMOLOG.Strumenti.Griglia.initGriglia(GridLocali, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(229, 239, 245)))
        TERMOLOG.Strumenti.Griglia.PulisciGriglia(GridLocali)
        TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(GridLocali)

        GridLocali.VScrollBehavior = CType(1, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        GridLocali.NumberedColHeaders = False

        GridLocali.Font = Programma.fontNuovo

        GridLocali.DefaultRowHeight = 30
        GridLocali.RowCount = 0
        GridLocali.ColCount = 11
        GridLocali.ColStyles(E_COL.LOCALE).CellType = "Static"

        GridLocali(0, E_COL.UI).Text = "Unità immobiliare"
        GridLocali(0, E_COL.LOCALE).Text = My.Resources.Locale
        GridLocali(0, E_COL.ZONA).Text = My.Resources.Zona
        GridLocali(0, E_COL.LIVELLO).Text = My.Resources.Livello
        GridLocali(0, E_COL.WATT).Text = "Watt [W]"
        GridLocali(0, E_COL.N).Text = "n [1/h]"
        GridLocali(0, E_COL.T_EXT).Text = "T ext [°C]"
        GridLocali(0, E_COL.T_INT).Text = "T int [°C]"
        GridLocali(0, E_COL.V).Text = "V [m³]"
        GridLocali(0, E_COL.S).Text = "S [m²]"
        GridLocali(0, E_COL.PERC).Text = "%"

        Dim i As Integer
        For i = 1 To GridLocali.ColCount
            GridLocali(0, i).Font.Bold = True
            GridLocali(0, i).TextColor = Color.Gray
        Next

        GridLocali.ColStyles(E_COL.UI).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridLocali.ColStyles(E_COL.LOCALE).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridLocali.ColStyles(E_COL.ZONA).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridLocali.ColStyles(E_COL.LIVELLO).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        ' Level and percentage columns keep their values in the grid but are not shown.
        GridLocali.HideCols(E_COL.LIVELLO) = True
        GridLocali.HideCols(E_COL.PERC) = True

        'TOOLTIP TEXT
        GridLocali.ColStyles(E_COL.UI).CellTipText = "Unità immobiliare"
        GridLocali.ColStyles(E_COL.LOCALE).CellTipText = My.Resources.Nome_del_locale & ": lucchetto = locale importato da una legge 10, certificazione o superbonus"
        GridLocali.ColStyles(E_COL.ZONA).CellTipText = My.Resources.Nome_della_zona_riscaldata_fac
        GridLocali.ColStyles(E_COL.LIVELLO).CellTipText = My.Resources.Nome_del_livello_automatico
        GridLocali.ColStyles(E_COL.WATT).CellTipText = My.Resources.Potenza_dispersa_per_trasmissi
        GridLocali.ColStyles(E_COL.N).CellTipText = My.Resources.Ricambi_d_aria_orari_del_local
        GridLocali.ColStyles(E_COL.T_EXT).CellTipText = My.Resources.Temperatura_esterna_di_progett
        GridLocali.ColStyles(E_COL.T_INT).CellTipText = My.Resources.Temperatura_interna_del_locale
        GridLocali.ColStyles(E_COL.V).CellTipText = My.Resources.Volume_netto_in_m_del_locale_p
        GridLocali.ColStyles(E_COL.S).CellTipText = My.Resources.Superficie_in_pianta_netta_in_
        GridLocali.ColStyles(E_COL.PERC).CellTipText = "Somma del carico di ogni elemento (radiatore, pannello o ventilconvettore)"

        nomiLocali.Add("Bagno")
        nomiLocali.Add("Cucina")
        nomiLocali.Add("Anticamera")
        nomiLocali.Add("Soggiorno")
        nomiLocali.Add("Tinello")
        nomiLocali.Add("Camera da letto")
        nomiLocali.Add("Ingresso")
        nomiLocali.Add("Corridoio")
        nomiLocali.Add("Aula")
        nomiLocali.Add("Stanza")

        ' Editable and non-exclusive, so the suggestions in nomiLocali help but any room name can
        ' be typed.
        GridLocali.ColStyles(E_COL.LOCALE).CellType = "ComboBox"
        GridLocali.ColStyles(E_COL.LOCALE).ChoiceList = nomiLocali
        GridLocali.ColStyles(E_COL.LOCALE).ExclusiveChoiceList = False
        GridLocali.ColStyles(E_COL.LOCALE).DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Editable
        GridLocali.ColStyles(E_COL.LOCALE).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridLocali.ColStyles(E_COL.LOCALE).ShowButtons = CType(2, Syncfusion.Windows.Forms.Grid.GridShowButtons)

        ' Requires pEdificio to be set already, since it lists that building's housing units.
        riempiCombo()

        GridLocali.EnterKeyBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        GridLocali.ColStyles(E_COL.LIVELLO).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridLocali.Properties.RowHeaders = True
        'larghezza base colonne

        GridLocali.ColWidths(0) = 30
        GridLocali.ColWidths(E_COL.UI) = 30
        GridLocali.ColWidths(E_COL.LOCALE) = 30
        GridLocali.ColWidths(E_COL.ZONA) = 30
        GridLocali.ColWidths(E_COL.LIVELLO) = 30


        GridLocali.ColWidths(E_COL.WATT) = 70
        GridLocali.ColWidths(E_COL.N) = 60
        GridLocali.ColWidths(E_COL.T_EXT) = 65
        GridLocali.ColWidths(E_COL.T_INT) = 65
        GridLocali.ColWidths(E_COL.V) = 50
        GridLocali.ColWidths(E_COL.S) = 50
        GridLocali.ColWidths(E_COL.PERC) = 50


        'calcolo larghezza che dovranno avere le colonne 3,4 in base al resto della tabella
        Dim w As Single = SystemInformation.VerticalScrollBarWidth + GridLocali.ColWidths(0)

        ' w collects the widths not shared out: scroll bar, row header and the fixed columns from
        ' WATT to S, skipping the hidden PERC.
        For i = 5 To GridLocali.ColCount
            If i = E_COL.PERC Then Continue For
            w += GridLocali.ColWidths(i)
        Next

        ' The rest of the width is split in thirds among the name columns; LIVELLO is hidden, so
        ' UI, ZONA and LOCALE fill the grid. Example: grid 900 px, scroll bar 17 px gives w =
        ' 17+30+70+60+65+65+50+50 = 407, so UI and ZONA get 164 and LOCALE 163.
        GridLocali.ColWidths(E_COL.UI) = (GridLocali.Width - w) / 3
        GridLocali.ColWidths(E_COL.ZONA) = (GridLocali.Width - w) / 3
        GridLocali.ColWidths(E_COL.LIVELLO) = (GridLocali.Width - w) / 3 - 1
        GridLocali.ColWidths(E_COL.LOCALE) = (GridLocali.Width - w) / 3 - 1

        GridLocali.ListBoxSelectionMode = SelectionMode.None

        GridLocali.EndUpdate()
        GridLocali.ResumeLayout()
        GridLocali.Refresh()

        'gestione immagini rispetto a locale importato o no
        Dim imgList As New System.Windows.Forms.ImageList()
        ' Image index 0 (lock) marks imported rooms and index 1 (unlock) the others, as
        ' LocaleInGriglia assigns them.
        imgList.Images.Add(My.Resources.Resources.lock_16)
        imgList.Images.Add(My.Resources.Resources.unlock_16)
        GridLocali.TableStyle.ImageList = imgList

        gridTerminali.ListBoxSelectionMode = SelectionMode.One
        gridTerminali.BorderStyle = BorderStyle.FixedSingle
        TERMOLOG.Strumenti.Griglia.initGriglia(gridTerminali, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        TERMOLOG.Strumenti.Griglia.PulisciGriglia(gridTerminali)
        gridTerminali.ColCount = 3
        gridTerminali.DefaultRowHeight = 25
        gridTerminali.Properties.RowHeaders = False
        ' Column 1 gets what the two 70-pixel percentage columns leave, minus 26 pixels of margin.
        gridTerminali.ColWidths(1) = gridTerminali.Width - 26 - 140
        gridTerminali.ColWidths(2) = 70
        gridTerminali.ColWidths(3) = 70
        gridTerminali.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridTerminali.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridTerminali(0, 1).Text = "Terminale"
        gridTerminali(0, 2).Text = "% carico"
        gridTerminali(0, 3).Text = "% maggior."

    End Sub
    ''' <summary>
    ''' Rebuilds the housing-unit name list from pEdificio and reapplies the UI and LOCALE combo
    ''' styles. It runs after cell moves and dropdown closes, and from Calcola_Totale once for each
    ''' row that is not imported.
    ''' </summary>
    Private Sub riempiCombo()
        Dim i As Integer

        On Error Resume Next

        nomiUI.Clear()

        For i = 0 To pEdificio.UnitàImmobiliari.Count - 1
            nomiUI.Add(pEdificio.UnitàImmobiliari(i).Nome)
        Next i
        GridLocali.BeginUpdate()
        GridLocali.ColStyles(E_COL.UI).CellType = "ComboBox"
        GridLocali.ColStyles(E_COL.UI).ChoiceList = nomiUI
        ' Non-exclusive and editable: a unit name not in the list is accepted, and on OK
        ' TrovaGUIDUI creates the unit.
        GridLocali.ColStyles(E_COL.UI).ExclusiveChoiceList = False
        GridLocali.ColStyles(E_COL.UI).DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Editable
        GridLocali.ColStyles(E_COL.UI).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridLocali.ColStyles(E_COL.UI).ShowButtons = CType(2, Syncfusion.Windows.Forms.Grid.GridShowButtons)

        GridLocali.ColStyles(E_COL.LOCALE).CellType = "ComboBox"
        GridLocali.ColStyles(E_COL.LOCALE).ChoiceList = nomiLocali
        GridLocali.ColStyles(E_COL.LOCALE).ExclusiveChoiceList = False
        GridLocali.ColStyles(E_COL.LOCALE).DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Editable
        GridLocali.ColStyles(E_COL.LOCALE).ShowButtons = CType(3, Syncfusion.Windows.Forms.Grid.GridShowButtons)

        GridLocali.EndUpdate()

    End Sub
    ''' <summary>
    ''' Clears GridLocali and adds one row for each room of pImpianto.collLocali whose level GUID
    ''' equals pGUIDLIvello, in collection order, then appends the total row. When guidlocale
    ''' matches one of those rooms, the current cell moves to that row's name column.
    ''' </summary>
    Private Sub Carica(Optional ByVal guidlocale As String = "")

        On Error Resume Next

        Dim n As Integer
        GridLocali.BeginUpdate()
        GridLocali.RowCount = 0

        For Each loc As clLocaleImpianti In pImpianto.collLocali
            If loc.GUIDLivello = pGUIDLIvello Then
                GridLocali.RowCount += 1
                Call LocaleInGriglia(GridLocali.RowCount, loc, True, guidlocale)
                If guidlocale <> "" Then
                    ' n stays 0 when the room is not found; room rows start at 1, so 0 means no
                    ' match.
                    If loc.GUID = guidlocale Then n = GridLocali.RowCount
                End If
            End If
        Next

        GridLocali.EndUpdate()

        'trova locale attivo 
        Call Calcola_Totale()

        ' Comparing an Integer with Nothing tests against 0, so the cell moves only when a row was
        ' found.
        If n <> Nothing Then
            GridLocali.CurrentCell.MoveTo(n, E_COL.LOCALE, CType(8, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))

        End If

    End Sub
    ''' <summary>
    ''' Adds a room with default values after the existing rooms. It goes both into the grid and
    ''' straight into pImpianto.collLocali, and pLocaliNuovi records it so Cancel can remove it
    ''' again. The municipality prompt appears at most once per form, because pChiedi is cleared
    ''' whatever the answer.
    ''' </summary>
    Private Sub Nuovo()

        On Error Resume Next

        If pImpianto.Impianto_Comune = "" And pChiedi Then
            If MsgBox(My.Resources.Attenzione_vuoi_impostare_il_c, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione0) = MsgBoxResult.Yes Then
                Dim imp As New frmComune
                If imp.ShowDialog = Windows.Forms.DialogResult.OK Then
                    pImpianto.Impianto_Comune = imp.cmbComune.Text
                    pImpianto.TempEsternaProgetto = imp.txtTProg.Text
                    pImpianto.Altezza = imp.txtTh.Text
                End If
                imp.Dispose()
            End If
        End If

        pChiedi = False
        Dim locale As New clLocaleImpianti
        ' The number counts rooms of every level in the system; for example, 7 rooms in total give
        ' "Nuovo locale 8".
        locale.NomeLocale = "Nuovo locale " & CStr(pImpianto.collLocali.Count + 1)
        locale.GUIDLivello = pGUIDLIvello

        ' Zone, unit name and unit GUID are inherited from the current row when that row is below
        ' row 1.
        If Me.GridLocali.CurrentCell.RowIndex > 1 Then
            locale.NomeZona = Me.GridLocali.Item(Me.GridLocali.CurrentCell.RowIndex, 2).Text
            locale.Unita = Me.GridLocali.Item(Me.GridLocali.CurrentCell.RowIndex, 1).Text
            locale.GUIDUnita = CStr(Me.GridLocali.Item(Me.GridLocali.CurrentCell.RowIndex, 1).Tag)
        End If

        ' Defaults: 20 °C inside, 0.5 air changes per hour, 750 W, 30 m³ and 12 m².
        locale.TempInterna = 20
        locale.NRicambiAria = 0.5
        locale.Watt = 750
        locale.Volume = 30
        locale.Area = 12

        ' The outside temperature is the municipality's reference value; without a municipality
        ' the property keeps the class default.
        If pImpianto.Impianto_Comune <> "" Then
            locale.TempEsterna = Comune.dammi_TRif_Comune_SqlCE(pImpianto.Impianto_Comune, Programma.Nome_db)
        End If

        locale.GUID = System.Guid.NewGuid.ToString

        ' Inserting at index RowCount puts the new row where the total row was and pushes the
        ' total down. With 3 rooms and the total in row 4, the room goes in row 4 and the total in
        ' row 5, hence RowCount - 1 below.
        GridLocali.Rows.InsertRange(GridLocali.RowCount, 1)
        pImpianto.collLocali.Add(locale)
        pLocaliNuovi.Add(locale)
        Me.LocaleInGriglia(GridLocali.RowCount - 1, locale, True, "")
        ' Column 3 is LOCALE, so editing starts on the new room's name.
        Me.GridLocali.CurrentCell.SetCurrentCellNoActivate(GridLocali.RowCount - 1, 3)
        Me.GridLocali.CurrentCell.Activate(GridLocali.RowCount - 1, 3, CType(64, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))

        Me.GridLocali.Refresh()
        Me.GridLocali.Focus()
        Call Calcola_Totale()
        pModificato = True

    End Sub
    ''' <summary>
    ''' Writes a room's fields into one grid row and sets its hidden tags and styling; Carica,
    ''' Nuovo, the room editor and the room import all use it. Watts are shown with no decimals, air
    ''' changes and temperatures with one, and volume and area with two.
    ''' </summary>
    Private Sub LocaleInGriglia(ByVal row As Integer, ByVal loc As clLocaleImpianti, ByVal Nuovo As Boolean, Optional ByVal guidloc As String = "")

        On Error Resume Next

        GridLocali.BeginUpdate()

        If Nuovo Then GridLocali(row, E_COL.LOCALE).Tag = loc.GUID
        GridLocali(row, E_COL.LOCALE).Tag = loc.GUID
        GridLocali(row, E_COL.LOCALE).Text = IIf(loc.NomeLocale IsNot Nothing, loc.NomeLocale, "")
        GridLocali(row, E_COL.ZONA).Text = IIf(loc.NomeZona IsNot Nothing, loc.NomeZona, "")
        GridLocali(row, E_COL.UI).Text = IIf(loc.Unita IsNot Nothing, loc.Unita, "")
        GridLocali(row, E_COL.UI).Tag = IIf(loc.GUIDUnita IsNot Nothing, loc.GUIDUnita, "")
        ' The level name comes from the form's current level, not from loc.
        GridLocali(row, E_COL.LIVELLO).Text = Me.pEdificio.GetLivello(pGUIDLIvello).Nome
        GridLocali(row, E_COL.WATT).Text = Format(loc.Watt, "N0")
        GridLocali(row, E_COL.N).Text = Format(loc.NRicambiAria, "N1")
        GridLocali(row, E_COL.T_EXT).Text = Format(loc.TempEsterna, "N1")
        GridLocali(row, E_COL.T_INT).Text = Format(loc.TempInterna, "N1")
        GridLocali(row, E_COL.V).Text = Format(loc.Volume, "N2")
        GridLocali(row, E_COL.S).Text = Format(loc.Area, "N2")
        GridLocali(row, E_COL.PERC).Text = 0.ToString("N0") 'calcolo parziale da radiatori/pannelli/ventilconv.

        ' The imported flag is reset first and set again below only for imported rooms, so a
        ' reused row does not keep an earlier True.
        GridLocali(row, E_COL.ZONA).Tag = False
        ' A graphic GUID marks a room drawn on the plan: its volume and area come from the drawing
        ' and are shown underlined in blue, with a tooltip saying so.
        If loc.GUIDGrafica = "" Then
            GridLocali(row, 0).Tag = "" 'guid in grafica
        Else


            GridLocali(row, 0).Tag = loc.GUIDGrafica 'guid in grafica
            GridLocali(row, E_COL.V).Font.Underline = True
            GridLocali(row, E_COL.S).Font.Underline = True
            GridLocali(row, E_COL.V).TextColor = Color.RoyalBlue
            GridLocali(row, E_COL.S).TextColor = Color.RoyalBlue
            GridLocali(row, E_COL.V).CellTipText = My.Resources.Volume_ottenuto_dall_input_gra
            GridLocali(row, E_COL.S).CellTipText = My.Resources.Area_ottenuta_dall_input_grafi
        End If

        GridLocali.RowStyles(row).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle

        ' Imported rooms get the lock image and a read-only row; the ZONA tag keeps the flag for
        ' Calcola_Totale, the room editor and OK.
        If loc.Importato Then
            GridLocali(row, E_COL.LOCALE).ImageIndex = 0
            GridLocali(row, E_COL.LOCALE).Text = GridLocali(row, E_COL.LOCALE).Text
            GridLocali.RowStyles(row).CellType = "Static"
            GridLocali(row, E_COL.ZONA).Tag = True
        Else
            GridLocali(row, E_COL.LOCALE).ImageIndex = 1
        End If

        GridLocali.EndUpdate()
        GridLocali.Refresh()

    End Sub
    ''' <summary>
    ''' Removes the first selected row range from the grid only; pImpianto is not changed here. The
    ''' deletion reaches the system on OK, when the level's rooms are rebuilt from the remaining
    ''' rows and EliminaDopo applies the queued cleanups. Returns False when the header is selected
    ''' or the user declines. With nothing selected it shows a message and also returns False.
    ''' </summary>
    Private Function EliminaLocale() As Boolean

        On Error Resume Next

        Dim legge10 As Boolean

        Dim sel As Syncfusion.Windows.Forms.Grid.GridRangeInfoList = GridLocali.Selections.GetSelectedRows(True, False)
        Dim ret As Boolean = True

        If sel.Count > 0 Then

            'se la riga selezionata è quella dell'intestazione
            If sel(0).Top = 0 Then Return False

            ' For a single row, it first asks whether the room is used by the system's elements.
            If sel(0).Height = 1 Then

                Dim key As String = Me.GridLocali(sel(0).Top, E_COL.LOCALE).Text

                'rimuove locali da ereditare prima di eliminare il locale
                If pImpianto.LocaleèUsato(key) Then
                    ' Declining keeps the row; confirming queues the room name and, through
                    ' legge10, skips the second confirmation.
                    If MsgBox(My.Resources.Questo_locale_è_usato_almeno_d, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.No Then Return False
                    'locali da eliminare dopo

                    pListaGUID.Add(key)
                    legge10 = True
                End If

                If legge10 OrElse MsgBox(My.Resources.Desideri_eliminare_il_locale & Me.GridLocali(sel(0).Top, 3).Text.ToString.Trim & "'?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.Yes Then
                    Me.GridLocali.BeginUpdate()
                    'prendo il guid in grafica e lo cancello
                    Dim GUIDGrafica As String = CStr(Me.GridLocali(sel(0).Top, 0).Tag)
                    ' RemoveRange takes the first and last row, so equal values remove just this
                    ' row.
                    Me.GridLocali.Rows.RemoveRange(sel(0).Top, sel(0).Top)
                    Me.GridLocali.EndUpdate()
                    Me.GridLocali.Refresh()
                    If GUIDGrafica <> "" Then pListaGUID_Grafica.Add(GUIDGrafica)
                Else
                    Return False
                End If

            Else

                ' With several rows, the graphic GUIDs of all of them are queued; the in-use check
                ' made for a single row is not done here.
                If MsgBox("Elimino i locali selezionati?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.Yes Then

                    Dim GUIDGrafica As String
                    Dim riga As Integer

                    For riga = sel(0).Top To sel(0).Bottom

                        GUIDGrafica = ""

                        GUIDGrafica = CStr(Me.GridLocali(riga, 0).Tag)
                        If GUIDGrafica <> "" Then pListaGUID_Grafica.Add(GUIDGrafica)

                    Next

                    Me.GridLocali.BeginUpdate()
                    Me.GridLocali.Rows.RemoveRange(sel(0).Top, sel(0).Bottom)
                    Me.GridLocali.EndUpdate()
                    Me.GridLocali.Refresh()
                Else
                    Return False
                End If

            End If

        Else
            MsgBox(My.Resources.Selezionare_il_locale_che_si_d, MsgBoxStyle.Information, "TERMOLOG")
            ret = False
        End If

        sel = Nothing

        ' Rebuilds the total row, and appends a new one if the removed range included it.
        Call Calcola_Totale()

        Return ret

    End Function
    ''' <summary>
    ''' Applies the deletions queued during editing; OK calls it after the rooms have been rebuilt.
    ''' First each queued room name goes to EliminaImpiantoDaPannelliERadiatori. Then, for each
    ''' queued graphic GUID, the first structure on the current level with that GUID is removed.
    ''' </summary>
    Private Sub EliminaDopo()

        On Error Resume Next

        'legge10
        Dim i, j As Integer
        For i = 0 To pListaGUID.Count - 1

            pImpianto.EliminaImpiantoDaPannelliERadiatori(pListaGUID(i))

        Next

        Dim v As Integer
        For v = 0 To pListaGUID_Grafica.Count - 1
            ' Exit For stops at the first match, so one structure is removed per queued GUID.
            For j = 0 To pEdificio.GetLivello(pGUIDLIvello).Strutture.Count
                If pEdificio.GetLivello(pGUIDLIvello).Strutture(j).GUID = pListaGUID_Grafica(v) Then
                    pEdificio.GetLivello(pGUIDLIvello).Strutture.RemoveAt(j)
                    Exit For
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Deletion path used by the button and by Delete on the form. If no row is selected, the
    ''' current row is selected first so EliminaLocale has a target. After a deletion it flags the
    ''' form as modified and moves to the row above, activating its name column.
    ''' </summary>
    Private Sub Elimina()

        On Error Resume Next

        If Me.GridLocali.Selections.GetSelectedRows(True, False).Count = 0 Then
            Call Me.GridLocali.Selections.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Row(Me.GridLocali.CurrentCell.RowIndex))
        End If
        Dim ret As Boolean = Me.EliminaLocale()
        If ret Then
            pModificato = True
            Call Me.GridLocali.CurrentCell.MoveUp()
            Me.GridLocali.CurrentCell.Activate(Me.GridLocali.CurrentCell.RowIndex, 3, CType(64, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))
            GridLocali.Focus()
            Call Calcola_Totale()
        End If

    End Sub
    ''' <summary>
    ''' Checks the room rows in order and stops at the first problem, showing a message and
    ''' activating the cell at fault. Names are required, and names, zones and levels must pass
    ''' ClGlobal.controllaCaratteriVietati, whose positive result is the position reported to the
    ''' user. Empty numeric cells are filled with 0; non-numeric ones fail. Each early exit (Return
    ''' ret, Return False or Exit Function) yields False, because neither ret nor the function
    ''' result is assigned before them.
    ''' </summary>
    Private Function Controllo() As Boolean

        On Error Resume Next

        Dim i As Short
        Dim ret As Boolean
        Dim errore As Integer

        For i = 1 To GridLocali.RowCount

            ' Skips the total row.
            If GridLocali(i, E_COL.WATT).Tag = "T" Then Continue For

            If GridLocali(CInt(i), E_COL.LOCALE).Text = "" Then
                MsgBox(My.Resources.Inserire_il_nome_del_locale_al & i.ToString, MsgBoxStyle.Information, My.Resources.Attenzione0)
                Me.GridLocali.CurrentCell.Activate(CInt(i), 3)
                Return ret
            Else

                'verifico caratteri vietati
                errore = ClGlobal.controllaCaratteriVietati(Trim(GridLocali(CInt(i), 3).Text), False)
                If errore > 0 Then
                    MsgBox(My.Resources.Carattere_non_valido_alla_posi & CStr(errore) & My.Resources._del_nome_del_locale_alla_riga & i.ToString, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                    Me.GridLocali.CurrentCell.Activate(CInt(i), 3, CType(2, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))
                    Exit Function
                End If

            End If


            If GridLocali(CInt(i), E_COL.ZONA).Text <> "" Then

                'verifico caratteri vietati
                errore = ClGlobal.controllaCaratteriVietati(Trim(GridLocali(CInt(i), E_COL.ZONA).Text), False)
                If errore > 0 Then
                    MsgBox(My.Resources.Carattere_non_valido_alla_posi & CStr(errore) & My.Resources._del_nome_della_zona_alla_riga & i.ToString, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                    Me.GridLocali.CurrentCell.Activate(CInt(i), E_COL.ZONA, CType(2, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))
                    Return False
                End If

            End If

            If GridLocali(CInt(i), E_COL.LIVELLO).Text <> "" Then

                'verifico caratteri vietati
                errore = ClGlobal.controllaCaratteriVietati(Trim(GridLocali(CInt(i), E_COL.LIVELLO).Text), False)
                If errore > 0 Then
                    MsgBox(My.Resources.Carattere_non_valido_alla_posi & CStr(errore) & My.Resources._del_livello_alla_riga & i.ToString, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                    Me.GridLocali.CurrentCell.Activate(CInt(i), E_COL.LIVELLO, CType(2, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))
                    Return False
                End If

            End If


            If GridLocali(CInt(i), E_COL.WATT).Text = "" Then
                ' An empty watt cell becomes 0 with two decimals, so the OK step can convert it to
                ' a number.
                GridLocali(CInt(i), E_COL.WATT).Text = Format(0, "N2")
            Else
                If IsNumeric(GridLocali(CInt(i), E_COL.WATT).Text) = False Then
                    MsgBox(My.Resources.Inserire_un_valore_numerico_pe20 & i.ToString, MsgBoxStyle.Information, My.Resources.Attenzione0)
                    Me.GridLocali.CurrentCell.Activate(CInt(i), E_COL.WATT, CType(2, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))
                    Return False
                End If
            End If

            If GridLocali(CInt(i), E_COL.N).Text = "" Then
                GridLocali(CInt(i), E_COL.N).Text = Format(0, "N1")
            Else
                If IsNumeric(GridLocali(CInt(i), E_COL.N).Text) = False Then
                    MsgBox(My.Resources.Inserire_un_valore_numerico_pe21 & i.ToString, MsgBoxStyle.Information, My.Resources.Attenzione0)
                    Me.GridLocali.CurrentCell.Activate(CInt(i), E_COL.N, CType(2, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))
                    Return False
                End If
            End If

            If GridLocali(CInt(i), E_COL.T_EXT).Text = "" Then
                GridLocali(CInt(i), E_COL.T_EXT).Text = Format(0, "N1")
            Else
                If IsNumeric(GridLocali(CInt(i), E_COL.T_EXT).Text) = False Then
                    MsgBox(My.Resources.Inserire_un_valore_numerico_pe22 & i.ToString, MsgBoxStyle.Information, My.Resources.Attenzione0)
                    Me.GridLocali.CurrentCell.Activate(CInt(i), E_COL.T_EXT, CType(2, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))
                    Exit Function
                End If
            End If

            If Me.GridLocali(CInt(i), E_COL.T_INT).Text = "" Then
                Me.GridLocali(CInt(i), E_COL.T_INT).Text = Format(0, "N1")
            Else
                If IsNumeric(Me.GridLocali(CInt(i), E_COL.T_INT).Text) = False Then
                    MsgBox(My.Resources.Inserire_un_valore_numerico_pe23 & i.ToString, MsgBoxStyle.Information, My.Resources.Attenzione0)
                    Me.GridLocali.CurrentCell.Activate(CInt(i), E_COL.T_INT, CType(2, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))
                    Return False
                End If

            End If

            If GridLocali(CInt(i), E_COL.V).Text = "" Then
                GridLocali(CInt(i), E_COL.V).Text = Format(0, "N2")
            Else
                If IsNumeric(GridLocali(CInt(i), E_COL.V).Text) = False Then
                    MsgBox(My.Resources.Inserire_un_valore_numerico_pe24 & i.ToString, MsgBoxStyle.Information, My.Resources.Attenzione0)
                    Me.GridLocali.CurrentCell.Activate(CInt(i), E_COL.V, CType(2, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))
                    Exit Function
                End If

            End If

            If GridLocali(CInt(i), E_COL.S).Text = "" Then
                GridLocali(CInt(i), E_COL.S).Text = Format(0, "N2")
            Else
                If IsNumeric(GridLocali(CInt(i), E_COL.S).Text) = False Then
                    MsgBox(My.Resources.Inserire_un_valore_numerico_pe25 & i.ToString, MsgBoxStyle.Information, My.Resources.Attenzione0)
                    Me.GridLocali.CurrentCell.Activate(CInt(i), E_COL.S, CType(2, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))
                    Exit Function
                End If

            End If

        Next i

        Return True

    End Function
    ''' <summary>
    ''' Looks up a housing unit of pEdificio by case-insensitive name. Exactly one match returns its
    ''' GUID. With no match or several, crea=False returns Nothing and crea=True adds a new unit and
    ''' returns its GUID. The new unit takes the lower-cased name when EsisteNome does not report
    ''' it, otherwise a name from GetNomeNuovo("Unità"). Example: a typed "Appartamento B" with no
    ''' match creates "appartamento b".
    ''' </summary>
    Private Function TrovaGUIDUI(ByVal nome As String, ByVal crea As Boolean) As String

        nome = nome.ToLower

        'se l'unità immobiliare non esiste mai, creo l'unità immobiliare
        Dim uis As List(Of UnitàImmobiliare) = pEdificio.UnitàImmobiliari.FindAll(Function(p) p.Nome.ToLower = nome)
        If uis IsNot Nothing AndAlso uis.Count = 1 Then
            Return uis(0).GUID
        Else
            If crea Then

                'crea
                Dim ui As New UnitàImmobiliare

                If Not pEdificio.UnitàImmobiliari.EsisteNome(nome) Then
                    ui.Nome = nome
                Else
                    ui.Nome = pEdificio.UnitàImmobiliari.GetNomeNuovo("Unità")
                End If

                pEdificio.UnitàImmobiliari.Add(ui)
                Return ui.GUID
            Else
                Return Nothing
            End If
        End If
    End Function
    ''' <summary>
    ''' Keeps gridTerminali in step with the selected room; moving within the same room does
    ''' nothing. Otherwise RegistraRadiatori first writes back the percentages of the room shown so
    ''' far, then MostraRadiatori clears and refills the grid. The reverse order would lose those
    ''' edits. An empty room GUID hides the panel and empties pLastGUID, so the next move saves
    ''' nothing.
    ''' </summary>
    Private Sub GridLocali_CurrentCellMoved(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellMovedEventArgs) Handles GridLocali.CurrentCellMoved

        On Error Resume Next

        Dim GUID As String = CStr(Me.GridLocali(Me.GridLocali.CurrentCell.RowIndex, E_COL.LOCALE).Tag)

        If pLastGUID = GUID Then Exit Sub

        If pLastGUID <> "" Then Call Me.RegistraRadiatori()
        Call Me.MostraRadiatori(GUID)
        pLastGUID = GUID

        'riempie combo UI
        riempiCombo()

    End Sub
    ''' <summary>
    ''' After a pick is confirmed in any column's dropdown, it looks up the unit GUID for the row's
    ''' UI text without creating a unit. An unknown name leaves Nothing in the tag, and the unit is
    ''' created on OK.
    ''' </summary>
    Private Sub GridLocali_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles GridLocali.CurrentCellCloseDropDown

        If e.PopupCloseType = Syncfusion.Windows.Forms.PopupCloseType.Done Then
            Dim r As Integer = Me.GridLocali.CurrentCell.RowIndex
            Me.GridLocali(r, E_COL.UI).Tag = TrovaGUIDUI(GridLocali(r, E_COL.UI).Text, False)
            pModificato = True
            riempiCombo()
        End If

    End Sub
    ''' <summary>
    ''' Opens the room editor on a room object built from the row's cells and tags, and on OK writes
    ''' the dialog's values back into the same row. This method updates only the grid; pImpianto's
    ''' room list is rebuilt from it when this form's OK is pressed.
    ''' </summary>
    Private Sub GridLocali_CellDoubleClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridLocali.CellDoubleClick

        On Error Resume Next

        Dim riga As Short = e.RowIndex

        'esci anche per il locale totale
        If Me.GridLocali(riga, 5).Tag = "T" Or riga = 0 Then Exit Sub

        'classe dalle liste
        Dim loc_imp As New clLocaleImpianti

        'nuove proprietà dall' inputbox (nome zona e nome locale)
        loc_imp.GUID = CStr(Me.GridLocali(riga, E_COL.LOCALE).Tag)
        loc_imp.GUIDGrafica = CStr(Me.GridLocali(riga, 0).Tag)
        loc_imp.NomeLocale = IIf(Me.GridLocali(riga, E_COL.LOCALE).Text = "", "", Me.GridLocali(riga, E_COL.LOCALE).Text.Trim)
        loc_imp.NomeZona = IIf(Me.GridLocali(riga, E_COL.ZONA).Text = "", "", Me.GridLocali(riga, E_COL.ZONA).Text.Trim)
        loc_imp.GUIDLivello = pGUIDLIvello
        ' Cell text is converted implicitly to the numeric properties; with On Error Resume Next,
        ' a failed conversion skips that assignment and leaves the property at its default.
        loc_imp.Watt = Me.GridLocali(riga, E_COL.WATT).Text
        loc_imp.NRicambiAria = Me.GridLocali(riga, E_COL.N).Text
        loc_imp.TempEsterna = Me.GridLocali(riga, E_COL.T_EXT).Text
        loc_imp.TempInterna = Me.GridLocali(riga, E_COL.T_INT).Text
        loc_imp.Unita = Me.GridLocali(riga, E_COL.UI).Text
        loc_imp.GUIDUnita = CStr(Me.GridLocali(riga, E_COL.UI).Tag)
        loc_imp.Volume = Me.GridLocali(riga, E_COL.V).Text
        loc_imp.Area = Me.GridLocali(riga, E_COL.S).Text
        loc_imp.Importato = Me.GridLocali(riga, E_COL.ZONA).Tag


        'chiama form locali e inserisci i nuovi parametri
        Dim nuovoform As New Impianti.frmEdificio_Locale(loc_imp, pImpianto, pGUIDLIvello)
        nuovoform.ShowDialog()

        If nuovoform.DialogResult = Windows.Forms.DialogResult.OK Then
            'passa classe a metodo locale in griglia
            Call LocaleInGriglia(riga, loc_imp, False, "")
        End If

        nuovoform = Nothing
        loc_imp = Nothing

    End Sub
    ''' <summary>
    ''' While a numeric column (any after LIVELLO) is being edited, a '.' or ',' that is not the
    ''' decimal separator is swallowed. The separator is appended to the end of the edit text
    ''' instead, and the caret moves to the end. Example: with Sep_Dec "," typing "12" then "."
    ''' gives "12,".
    ''' </summary>
    Private Sub GridLocali_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridLocali.CurrentCellKeyPress

        On Error Resume Next

        'Controllo la posizione dell'editcontrol
        If Me.GridLocali.CurrentCell.ColIndex > E_COL.LIVELLO Then

            'Se il carattere "premuto" è un separatore
            If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
                'se non è uguale al separatore decimale

                If Not (Asc(e.KeyChar.ToString()) = Asc(Trim(Programma.Sep_Dec()))) Then

                    e.Handled = True

                    'aggiunto il separatore puntuale previsto (Programma.Sep_Dec)
                    Dim rndr As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer
                    rndr = CType(Me.GridLocali.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)

                    rndr.ControlText = rndr.ControlText & Programma.Sep_Dec
                    rndr.TextBox.SelectionStart = rndr.TextBox.TextLength
                    rndr.TextBox.SelectionLength = 1
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Delete inside the grid calls EliminaLocale directly, without Elimina's selection of the
    ''' current row or its modified flag.
    ''' </summary>
    Private Sub GridLocali_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridLocali.KeyDown

        On Error Resume Next


        Select Case e.KeyCode
            Case Keys.Delete
                Call Me.EliminaLocale()
                e.Handled = True
        End Select

    End Sub
    ''' <summary>
    ''' Commits the grid to pImpianto once Controllo passes. The rooms of this level, and those with
    ''' an empty level GUID, are removed and then re-added from the grid rows in display order. All
    ''' deletions, edits, duplicates and imports take effect here, and rooms added by Nuovo are not
    ''' duplicated. The form closes with DialogResult Yes rather than OK.
    ''' </summary>
    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click

        On Error Resume Next

        If Me.Controllo() = True Then

            'elimino tutti i locali dell' UI di cui sto aggiornando riscaldamento
            Dim listalocali As New List(Of clLocaleImpianti)
            Dim locale As clLocaleImpianti

            Dim i As Integer = 0

            'crea lista da eliminare
            For i = 0 To pImpianto.collLocali.Count - 1

                ' Rooms with an empty level GUID are removed too; Carica never listed them, so
                ' they are not re-added.
                If pImpianto.collLocali(i).GUIDLivello = "" Or pImpianto.collLocali(i).GUIDLivello = pGUIDLIvello Then

                    listalocali.Add(pImpianto.collLocali(i))

                End If

            Next

            For i = 0 To listalocali.Count - 1
                pImpianto.collLocali.Remove(listalocali(i))
            Next

            'cancellati tutti, reinsrisco sempre i dati modificati dall'utente
            Dim conta As Short
            Dim warning_watt As Boolean
            For conta = 1 To GridLocali.RowCount
                If GridLocali(conta, E_COL.WATT).Tag = "T" Then Continue For
                locale = New clLocaleImpianti
                ' Columns 3, 2, 1 and 5 to 10 are LOCALE, ZONA, UI and WATT to S. A row without a
                ' room GUID receives a new one.
                locale.GUID = CStr(Me.GridLocali(conta, 3).Tag)
                If locale.GUID = "" Then locale.GUID = System.Guid.NewGuid.ToString
                locale.NomeLocale = IIf(Me.GridLocali(conta, 3).Text.Trim = "", "", Me.GridLocali(conta, 3).Text.Trim)
                locale.NomeZona = IIf(Me.GridLocali(conta, 2).Text = "", "", Me.GridLocali(conta, 2).Text)
                locale.GUIDLivello = pGUIDLIvello
                If GridLocali(conta, 1).Text = "" Then
                    locale.Unita = ""
                    locale.GUIDUnita = ""
                Else
                    locale.Unita = GridLocali(conta, 1).Text
                    ' Creates the unit when the typed name matches none or several existing units.
                    locale.GUIDUnita = TrovaGUIDUI(GridLocali(conta, 1).Text, True)
                End If
                locale.Watt = Me.GridLocali(conta, 5).Text
                locale.NRicambiAria = Me.GridLocali(conta, 6).Text
                locale.TempEsterna = Me.GridLocali(conta, 7).Text
                locale.TempInterna = Me.GridLocali(conta, 8).Text
                locale.Volume = Me.GridLocali(conta, 9).Text
                locale.Area = Me.GridLocali(conta, 10).Text
                locale.GUIDGrafica = CStr(Me.GridLocali(conta, 0).Tag)
                locale.Importato = Me.GridLocali(conta, 2).Tag

                ' Zero or negative power is stored as 0, and a single warning is shown after the
                ' loop.
                If locale.Watt <= 0 Then
                    locale.Watt = 0
                    warning_watt = True
                End If

                pImpianto.collLocali.Add(locale)
                locale = Nothing
            Next

            If warning_watt Then
                MsgBox("Uno o più locali non hanno potenza assegnata. Prima di calcolare verifica che ogni locale abbia un carico assegnato.", MsgBoxStyle.Information, My.Resources.Attenzione0)
            End If

            ' Queued deletions run after the rebuild; then the percentages still shown in
            ' gridTerminali are saved.
            Call EliminaDopo()
            Me.RegistraRadiatori()


            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()

        End If

    End Sub
    Private Sub Grid_ResizingColumns(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridResizingColumnsEventArgs) Handles GridLocali.ResizingColumns

        e.SizeIndicatorBorder = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.FromArgb(173, 182, 197), CType(2, Syncfusion.Windows.Forms.Grid.GridBorderWeight))

    End Sub
    Private Sub Grid_ResizingRows(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridResizingRowsEventArgs) Handles GridLocali.ResizingRows
        e.SizeIndicatorBorder = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.FromArgb(173, 182, 197), CType(2, Syncfusion.Windows.Forms.Grid.GridBorderWeight))
    End Sub
    ''' <summary>
    ''' Asks before discarding if the form was marked modified; answering No keeps it open. Rooms
    ''' added by Nuovo are taken out of pImpianto again. Other edits existed only in the grid, and
    ''' the queued deletions are not applied. Percentages already written by RegistraRadiatori on
    ''' earlier row changes stay as written.
    ''' </summary>
    Private Sub butAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAnnulla.Click

        On Error Resume Next

        If pModificato Then
            If MsgBox(My.Resources.Attenzione_abbandonare_le_modi, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione0) = MsgBoxResult.No Then
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
        End If

        For Each locNuovo As clLocaleImpianti In pLocaliNuovi
            pImpianto.collLocali.Remove(locNuovo)
        Next

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        Call Me.Elimina()
    End Sub
    Private Sub BtnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNuovo.Click
        Call Me.Nuovo()
    End Sub

    ''' <summary>
    ''' Passes the import to the owning form, so this form must have a frmMainImpianti owner. It
    ''' then sets Tag to "ricarica", a value the caller can test, and closes without saving the
    ''' grid.
    ''' </summary>
    Private Sub btnImporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImporta.Click

        Dim frm As frmMainImpianti = CType(Me.Owner, frmMainImpianti)

        frm.IO_ImportaDaRelazioneOCertificazione("")

        Me.Tag = "ricarica"
        Me.Close()

    End Sub
    ''' <summary>
    ''' Draws a one-pixel silver frame just inside the grid's bounds.
    ''' </summary>
    Private Sub GridLocali_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridLocali.Paint

        On Error Resume Next

        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.GridLocali.Width - 1, Me.GridLocali.Height - 1)

    End Sub
    ''' <summary>
    ''' Inserts a copy of the current room row directly below it. Only cell texts and the name's
    ''' background image are copied; tags such as the unit GUID and the ZONA imported flag are not.
    ''' The unit GUID is resolved again on OK, and the copy exists only in the grid until then.
    ''' </summary>
    Private Sub btnDuplica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplica.Click

        On Error Resume Next

        ' The header and the total row cannot be duplicated.
        If Me.GridLocali.CurrentCell.RowIndex <= 0 OrElse Me.GridLocali(Me.GridLocali.CurrentCell.RowIndex, 5).Tag = "T" Then
            MsgBox(My.Resources.Seleziona_un_locale_da_duplica, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        End If

        If Me.GridLocali.RowCount = 0 Then
            MsgBox(My.Resources.Nessun_locale_da_duplicare, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        End If

        Dim riga As Integer = Me.GridLocali.CurrentCell.RowIndex
        Me.GridLocali.Rows.InsertRange(riga + 1, 1)
        riga += 1
        Dim j As Integer
        ' Now that the new row sits below it, riga - 1 is the source row.
        For j = 1 To Me.GridLocali.ColCount
            Me.GridLocali(riga, j).Text = Me.GridLocali(riga - 1, j).Text
        Next
        ' A fresh GUID makes the copy a separate room on OK. The row-header tag below leaves it
        ' without a graphic GUID, so the drawing stays with the source.
        Me.GridLocali(riga, E_COL.LOCALE).Tag = System.Guid.NewGuid.ToString
        Me.GridLocali(riga, E_COL.LOCALE).Text = "Copia di " & Me.GridLocali(riga, E_COL.LOCALE).Text
        Me.GridLocali(riga, 0).Tag = ""
        Me.GridLocali(riga, E_COL.LOCALE).BackgroundImage = Me.GridLocali(riga - 1, E_COL.LOCALE).BackgroundImage

        Me.GridLocali.CurrentCell.MoveDown()
        Me.GridLocali.CurrentCell.Activate(riga, E_COL.LOCALE, CType(64, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))
        ' Opens the name for editing, so the "Copia di" name can be changed at once.
        Me.GridLocali.CurrentCell.BeginEdit(True)
        Me.GridLocali.Focus()

        pModificato = True

    End Sub
    ''' <summary>
    ''' Opens the terminals dialog for the selected room with its GUID and the current level; the
    ''' header and the total row are refused. The form is marked modified even when the room had no
    ''' GUID and no dialog opened.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        On Error Resume Next

        Dim GUIDLocaleSelezionato As String = ""

        If Me.GridLocali.CurrentCell.RowIndex <= 0 Then
            MsgBox(My.Resources.Seleziona_il_locale_di_cui_vuo, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        End If

        'riga del totale
        If Me.GridLocali(Me.GridLocali.CurrentCell.RowIndex, E_COL.WATT).Tag = "T" Then
            MsgBox(My.Resources.Seleziona_il_locale_di_cui_vuo, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        End If

        If Me.GridLocali.CurrentCell.RowIndex > 0 And Me.GridLocali.CurrentCell.RowIndex <= Me.GridLocali.RowCount Then
            GUIDLocaleSelezionato = CStr(Me.GridLocali(Me.GridLocali.CurrentCell.RowIndex, E_COL.LOCALE).Tag)
        Else
            MsgBox(My.Resources.Seleziona_il_locale_di_cui_vuo, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        End If

        If GUIDLocaleSelezionato <> "" Then
            Dim nuovo As New frmRadiatori(Me.pImpianto, GUIDLocaleSelezionato, pGUIDLIvello)
            nuovo.ShowDialog()
        End If

        pModificato = True

    End Sub

    ''' <summary>
    ''' Refreshes the total after each completed cell edit.
    ''' </summary>
    Private Sub GridLocali_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles GridLocali.CurrentCellEditingComplete

        On Error Resume Next

        Me.Calcola_Totale()

    End Sub

    ''' <summary>
    ''' Lists in gridTerminali the terminals of ClGlobal.impi.collOggetti, the global system rather
    ''' than pImpianto, whose room GUID matches. Each row shows code and description, load
    ''' percentage and extra percentage. Each row's first-cell tag keeps the object's index in
    ''' collOggetti so RegistraRadiatori can write back to it. When something matches, an extra last
    ''' row is added and Calcola fills it with totals; otherwise both panels are hidden.
    ''' </summary>
    Public Sub MostraRadiatori(ByVal guidlocaleselezionato As String)

        On Error Resume Next

        ' An empty GUID only hides the panel; the rows from the previous room are left as they
        ' are.
        If guidlocaleselezionato = "" Then
            Me.PanelTerminali.Visible = False
            Exit Sub
        End If

        Dim radiatore As clRadiatore
        Dim pannello As clPannello
        Dim conv As clVentilconvettore

        Me.gridTerminali.BeginUpdate()
        Me.gridTerminali.RowCount = 0
        Dim LocaleRiscaldato As String = ""
        Dim codice As String = ""
        Dim descrizione As String = ""
        Dim PercCarico, PercMagg As Double
        Dim HG As Single

        For i = 0 To ClGlobal.impi.collOggetti.Count - 1
            If ClGlobal.impi.collOggetti(i).isTerminale Then

                If ClGlobal.impi.collOggetti(i).isRadiatore Then

                    radiatore = CType(ClGlobal.impi.collOggetti(i), clRadiatore)

                    'DEVONO ESSERCI I PANNELLI DI RIPARTO
                    codice = radiatore.codice
                    descrizione = radiatore.Descrizione
                    LocaleRiscaldato = radiatore.GUID_Locale
                    PercCarico = radiatore.Percentuale
                    PercMagg = radiatore.Maggiorazione

                ElseIf ClGlobal.impi.collOggetti(i).isPannello Then

                    pannello = CType(ClGlobal.impi.collOggetti(i), clPannello)

                    codice = pannello.codice
                    descrizione = pannello.Descrizione
                    LocaleRiscaldato = pannello.GUID_Locale
                    PercCarico = pannello.Percentuale
                    PercMagg = pannello.Maggiorazione

                ElseIf ClGlobal.impi.collOggetti(i).isVentilConvettore Then

                    conv = CType(ClGlobal.impi.collOggetti(i), clVentilconvettore)

                    codice = conv.codice
                    descrizione = conv.Descrizione
                    LocaleRiscaldato = conv.GUID_Locale
                    PercCarico = conv.Percentuale
                    PercMagg = conv.Maggiorazione

                End If

                If LocaleRiscaldato = guidlocaleselezionato Then
                    Me.gridTerminali.RowCount += 1
                    Me.gridTerminali(Me.gridTerminali.RowCount, 1).Text = String.Format("{0} {1}", codice, descrizione)
                    Me.gridTerminali(Me.gridTerminali.RowCount, 2).Text = CSng(PercCarico).ToString()
                    Me.gridTerminali(Me.gridTerminali.RowCount, 3).Text = CSng(PercMagg).ToString()
                    Me.gridTerminali(Me.gridTerminali.RowCount, 1).Tag = i
                End If

            End If
        Next

        If gridTerminali.RowCount > 0 Then
            ' This extra row becomes the total row that Calcola fills.
            Me.gridTerminali.RowCount += 1
            Call Calcola()
        End If

        HG = gridTerminali.RowHeights.GetTotal(0, Me.gridTerminali.RowCount) + 2

        If HG > 93 Then HG = 93

        ' Column 1 gets what the scroll bar, the two 70-pixel columns and a 4-pixel margin leave.
        Me.gridTerminali.ColWidths(1) = Me.gridTerminali.Width - SystemInformation.VerticalScrollBarWidth - 140 - 4
        Me.gridTerminali.EndUpdate()
        Me.gridTerminali.Refresh()
        Me.PanelTerminali.Visible = gridTerminali.RowCount > 0
        Me.PanelSpazio.Visible = gridTerminali.RowCount > 0

        Me.gridTerminali.ColWidths(1) = Me.gridTerminali.Width - SystemInformation.VerticalScrollBarWidth - 140 - 4

    End Sub

    ''' <summary>
    ''' Adds up the load and extra percentages of every row except the last and writes the sums,
    ''' formatted with "0", into the last row. That row is made read-only and given a top border.
    ''' Example: rows of 60 and 40 give 100. MostraRadiatori calls it when it builds the list.
    ''' </summary>
    Public Sub Calcola()
        On Error Resume Next

        Dim totCarico As Single = 0
        Dim totMagg As Single = 0

        Dim i As Integer

        For i = 1 To gridTerminali.RowCount - 1
            If IsNumeric(gridTerminali(i, 2).Text) Then
                totCarico += CDbl(gridTerminali(i, 2).Text)
            End If
            If IsNumeric(gridTerminali(i, 3).Text) Then
                totMagg += CDbl(gridTerminali(i, 3).Text)
            End If
        Next

        ' The description column is read-only for all rows; the percentage cells above the total
        ' keep their default cell type.
        gridTerminali.ColStyles(1).CellType = "Static"
        gridTerminali(gridTerminali.RowCount, 2).CellType = "Static"
        gridTerminali(gridTerminali.RowCount, 3).CellType = "Static"
        gridTerminali(gridTerminali.RowCount, 1).Text = "Totale"
        gridTerminali(gridTerminali.RowCount, 2).Text = totCarico.ToString("0")
        gridTerminali(gridTerminali.RowCount, 3).Text = totMagg.ToString("0")

        gridTerminali.RowStyles(gridTerminali.RowCount).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Black, CType(2, Syncfusion.Windows.Forms.Grid.GridBorderWeight))

    End Sub

    ''' <summary>
    ''' Writes the percentages shown in gridTerminali back to the terminal objects, skipping the
    ''' last (total) row. Each row's tag is the index into ClGlobal.impi.collOggetti recorded by
    ''' MostraRadiatori, so the collection must keep its order in between. A non-numeric cell stores
    ''' 0. It runs before switching rooms and on OK.
    ''' </summary>
    Public Sub RegistraRadiatori()

        On Error Resume Next

        Dim i As Integer
        Dim Id As Integer
        Dim radiatore As clRadiatore
        Dim pannello As clPannello
        Dim conv As clVentilconvettore
        Dim PercCarico, PercMagg As Double

        ' With no rows, RowCount - 1 is -1 and the loop does not run.
        For i = 1 To gridTerminali.RowCount - 1

            Id = CInt(gridTerminali(i, 1).Tag)

            If Id >= 0 Then

                PercCarico = 0
                PercMagg = 0

                If IsNumeric(gridTerminali(i, 2).Text) Then PercCarico = CDbl(gridTerminali(i, 2).Text)
                If IsNumeric(gridTerminali(i, 3).Text) Then PercMagg = CDbl(gridTerminali(i, 3).Text)

                If ClGlobal.impi.collOggetti(Id).isRadiatore Then

                    radiatore = CType(ClGlobal.impi.collOggetti(Id), clRadiatore)
                    radiatore.Percentuale = PercCarico
                    radiatore.Maggiorazione = PercMagg

                ElseIf ClGlobal.impi.collOggetti(Id).isPannello Then

                    pannello = CType(ClGlobal.impi.collOggetti(Id), clPannello)
                    pannello.Percentuale = PercCarico
                    pannello.Maggiorazione = PercMagg

                ElseIf ClGlobal.impi.collOggetti(Id).isVentilConvettore Then

                    conv = CType(ClGlobal.impi.collOggetti(Id), clVentilconvettore)
                    conv.Percentuale = PercCarico
                    conv.Maggiorazione = PercMagg

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Gives the room grid keyboard focus when the form first appears.
    ''' </summary>
    Private Sub frmCalcoloDispersioniLocali_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.GridLocali.Focus()
    End Sub

    ''' <summary>
    ''' Adds the rooms chosen in frmImportaLocali as grid rows, keeping each room's own GUID and
    ''' imported flag. They are not added to pImpianto here: they join the system on OK when the
    ''' grid is saved, and Cancel drops them. This method does not recalculate the total.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        On Error Resume Next

        Dim fimportalocali As New frmImportaLocali

        If fimportalocali.ShowDialog = Windows.Forms.DialogResult.OK Then

            For Each loc As clLocaleImpianti In fimportalocali.CtrImporta1.locali
                Me.GridLocali.Rows.InsertRange(Me.GridLocali.RowCount, 1)
                ' Rows are inserted above the total row.
                Call LocaleInGriglia(Me.GridLocali.RowCount - 1, loc, True)
            Next

        End If

    End Sub

End Class
End Namespace
