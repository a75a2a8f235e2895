' Shows the radiant panels of a plant in a Syncfusion grid, grouped by building level, and writes
' the user's edits back to the panel objects. The constructor builds the empty grid; the caller
' then sets pImpianto and pEdificio and calls New_Load, which adds one header row per level
' followed by one row per panel. Each panel row keeps the panel GUID in the Tag of column 1 and
' its room GUID in the Tag of column 2. The event handlers use those tags to find the panel and
' apply one value to every row of the first selected range. After loading and after each
' load-share edit, checkValori sums the shares per room and paints in red the rooms that do not
' reach 100%.
Imports TERMOLOG.Archivi.AccessoDati.Database
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Impianti
Public Class ctrElencoPannelli

#Region "Costanti riferite al foglio pannello"

    ''' <summary>
    ''' Pixel width of the narrow numeric columns; cwGra is used only for the wider structure
    ''' column.
    ''' </summary>
    Const cwPic% = 80
    Const cwGra% = 160

    ''' <summary>
    ''' Grid column indices. Members locale through struttura are numbered 1 to 8 explicitly, so
    ''' infittito, areainfittimento and passoinfittimento take 9, 10 and 11. The literal indices 9,
    ''' 10 and 11 used in the handlers depend on this order.
    ''' </summary>
    Private Enum e_col As Integer
        locale = 1
        terminale = 2
        passo = 3
        carico = 4
        maggiorazione = 5
        L = 6
        profondita = 7
        struttura = 8
        infittito
        areainfittimento
        passoinfittimento
    End Enum

#End Region

#Region "Variabili Private"

    ''' <summary>
    ''' Must be assigned by the caller before New_Load: MostraPannelli reads panels and rooms from
    ''' it, and the handlers look panels up in its collOggetti by GUID.
    ''' </summary>
    Public pImpianto As clImpianto2
    ''' <summary>
    ''' Supplies the levels whose names group the panels into sections; it is also required before
    ''' New_Load.
    ''' </summary>
    Public pEdificio As Archivi.Edificio.Edificio
#End Region

#Region "New, Dispose, Init"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initform()

    End Sub

    Private Sub initform()
        initGridPannelli()
    End Sub

    ''' <summary>
    ''' Called by the owner once pImpianto and pEdificio are set. MostraPannelli clears all rows
    ''' first, so calling this again rebuilds the sheet from the current data.
    ''' </summary>
    Public Sub New_Load()

        MostraPannelli()

    End Sub


    ''' <summary>
    ''' Builds only the grid structure: columns, headers, widths, tips and the lock images. No data
    ''' rows are added here.
    ''' </summary>
    Private Sub initGridPannelli()

        ' Any failing statement is skipped and execution continues with the next one, so a style
        ' call that fails leaves that setting at its default.
        On Error Resume Next

        Me.Padding = New System.Windows.Forms.Padding(5)

        foglioPAN.SuspendLayout()
        foglioPAN.BeginUpdate()

        Call Griglia.initGriglia(foglioPAN, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Call Griglia.PulisciGriglia(foglioPAN)

        ' Eleven columns, matching e_col. Column 0 is the row-header column and is hidden below.
        foglioPAN.ColCount = 11
        foglioPAN.DefaultRowHeight = 28

        foglioPAN(0, e_col.locale).Text = My.Resources.Locale.ToUpper
        foglioPAN(0, e_col.terminale).Text = My.Resources.Codice.ToUpper
        foglioPAN(0, e_col.passo).Text = "PASSO[cm]"
        foglioPAN(0, e_col.carico).Text = My.Resources.Carico.ToUpper + "[%]"
        foglioPAN(0, e_col.maggiorazione).Text = My.Resources.Magg.ToUpper & "[%]"
        foglioPAN(0, e_col.L).Text = "L [m]"
        foglioPAN(0, e_col.infittito).Text = "INFITT."
        foglioPAN(0, e_col.areainfittimento).Text = "AREA"
        foglioPAN(0, e_col.passoinfittimento).Text = "PASSO"
        foglioPAN(0, e_col.profondita).Text = "HP[mm]"
        foglioPAN(0, e_col.struttura).Text = "STRUTTURA"


        foglioPAN.RowHeights(0) = 50
        foglioPAN.Model.Cols.Hidden(0) = True
        foglioPAN.ColWidths(e_col.terminale) = cwPic
        foglioPAN.ColWidths(e_col.passo) = cwPic
        foglioPAN.ColWidths(e_col.carico) = cwPic
        foglioPAN.ColWidths(e_col.maggiorazione) = cwPic
        foglioPAN.ColWidths(e_col.L) = cwPic
        foglioPAN.ColWidths(e_col.profondita) = cwPic
        foglioPAN.ColWidths(e_col.areainfittimento) = cwPic
        foglioPAN.ColWidths(e_col.passoinfittimento) = cwPic
        foglioPAN.ColWidths(e_col.struttura) = cwGra


        ' Centers every column and styles the header row. The statements after the loop then
        ' override the alignment of the room, code, structure and infittito columns.
        For i% = 1 To foglioPAN.ColCount


            foglioPAN.ColStyles(i%).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            foglioPAN(0, i%).Font.Bold = True
            foglioPAN(0, i%).TextColor = Color.SlateGray


        Next

        foglioPAN.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        'oggetto terminale
        foglioPAN.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        'struttura
        foglioPAN.ColStyles(e_col.struttura).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        foglioPAN.ColStyles(e_col.infittito).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

        foglioPAN.ColStyles(2).CellTipText = "Codice del pannello"
        foglioPAN.ColStyles(3).CellTipText = "Passo del pannello: scrivi tu il passo (lucchetto aperto), oppure lascia in bianco (lucchetto chiuso)"
        foglioPAN.ColStyles(4).CellTipText = "Percentuale di carico affidato al pannello"
        foglioPAN.ColStyles(5).CellTipText = "Percentuale di maggiorazione del carico"
        foglioPAN.ColStyles(6).CellTipText = ""
        foglioPAN.ColStyles(e_col.infittito).CellTipText = "Infittimento del pannello"
        foglioPAN.ColStyles(e_col.passoinfittimento).CellTipText = "Passo della zona infittita"
        foglioPAN.ColStyles(e_col.areainfittimento).CellTipText = "Area di infittimento"
        foglioPAN.ColStyles(7).CellTipText = "Profondità del pannello rispetto al locale"
        foglioPAN.ColStyles(8).CellTipText = "Struttura in cui è immerso il pannello"

        foglioPAN.ListBoxSelectionMode = SelectionMode.None

        foglioPAN.Properties.DisplayHorzLines = True
        foglioPAN.Properties.DisplayVertLines = False

        ' Static as the default cell type makes every cell read-only. MostraPannelli switches
        ' individual panel cells to TextBox, ComboBox or CheckBox to make them editable.
        foglioPAN.BaseStylesMap("Standard").StyleInfo.CellType = "Static"

        foglioPAN.Font = Strumenti.Programma.fontNuovo12
        foglioPAN.EndUpdate()
        foglioPAN.ResumeLayout()
        foglioPAN.Refresh()

        ' Image order matters: index 0 is the open lock and index 1 the closed lock. Passo cells
        ' use 0 for a step imposed by the user and 1 for a step left to the calculation.
        Dim iglPassi As New ImageList
        iglPassi.Images.Add(Archivi.My.Resources.Resources.unlock_16)
        iglPassi.Images.Add(Archivi.My.Resources.Resources.lock_16)
        foglioPAN.TableStyle.ImageList = iglPassi

        foglioPAN.EndUpdate()
        foglioPAN.ResumeLayout()
        foglioPAN.Refresh()

    End Sub


#End Region

#Region "Metodi Privati"

    ''' <summary>
    ''' Rebuilds every row from pEdificio and pImpianto: a header row per level that has panels,
    ''' then one editable row per panel. It finishes by hiding or showing the infittimento columns,
    ''' fitting column 1 and validating the load shares.
    ''' </summary>
    Private Sub MostraPannelli()

        On Error Resume Next

        Dim Pannello As clPannello
        Dim numRiga%
        Dim collOGG As List(Of clPannello)
        Dim passo_infittimento_su_tutto As Boolean
        Dim passi$()
        Dim coll_passi_imponibili As Specialized.StringCollection = New Specialized.StringCollection


        ' PanelEx1 stays visible only when no level has panels; it is hidden as soon as the first
        ' level row is added.
        PanelEx1.Visible = True

        foglioPAN.BeginUpdate()

        foglioPAN.RowCount = 0

        For i% = 0 To pEdificio.Livelli.Count - 1

            ' Panels are fetched per level name, so a level with no panels produces no header row.
            collOGG = pImpianto.collOggetti.GetPannelli(False, pEdificio.Livelli(i%).Nome)

            If collOGG.Count = 0 Then Continue For

            ' Level header row: only the level name is written. The terminale Tag is set empty and
            ' the locale Tag is left unset, so handlers that need a panel GUID in column 1 skip
            ' these rows.
            foglioPAN.RowCount += 1
            PanelEx1.Visible = False
            numRiga% = foglioPAN.RowCount


            foglioPAN(numRiga%, e_col.locale).Text = pEdificio.Livelli(i%).Nome
            foglioPAN.RowHeights(numRiga%) = 35


            foglioPAN.RowStyles(numRiga%).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Gray, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thick)
            foglioPAN(numRiga%, e_col.locale).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Bottom
            foglioPAN(numRiga%, e_col.terminale).Tag = ""

            For Each Pannello In collOGG


                foglioPAN.RowCount += 1
                numRiga% = foglioPAN.RowCount


                ' A panel without a room is shown in red. Its empty room Tag makes checkValori
                ' force its load share to 100 instead of grouping it with other panels.
                If Pannello.GUID_Locale = "" Then
                    foglioPAN(numRiga%, e_col.locale).Text = "non assegnato"
                    foglioPAN(numRiga%, e_col.locale).TextColor = Color.Red
                    foglioPAN(numRiga%, e_col.terminale).Tag = ""
                Else
                    foglioPAN(numRiga%, e_col.locale).Text = pImpianto.collLocali.Find(Pannello.GUID_Locale).NomeLocale
                    foglioPAN(numRiga%, e_col.terminale).Tag = Pannello.GUID_Locale
                End If


                foglioPAN(numRiga%, e_col.locale).Trimming = StringTrimming.EllipsisWord
                foglioPAN(numRiga%, e_col.terminale).CellValue = Pannello.codice
                foglioPAN(numRiga%, e_col.passo).CellValue = Pannello.PassoDiCalcolo
                foglioPAN(numRiga%, e_col.carico).CellValue = Pannello.Percentuale
                foglioPAN(numRiga%, e_col.maggiorazione).CellValue = Pannello.Maggiorazione
                ' The L column shows the calculated estimate when the panel has no drawn tubes,
                ' and otherwise the executive tube length. Tag "0" or "1" records which source was
                ' used; the passo edit and the comment indicator both read it.
                If Pannello.Tubi.Count = 0 Then
                    foglioPAN(numRiga%, e_col.L).CellValue = Pannello.istanzaCalcolo.LunghezzaDiCalcolo.ToString("N0")
                    foglioPAN(numRiga%, e_col.L).CommentTip.CommentText = "Lunghezza stimata in base al passo e all'area da coprire"
                    foglioPAN(numRiga%, e_col.L).CommentTip.CommentFont = Strumenti.Programma.fontNuovo
                    foglioPAN(numRiga%, e_col.L).Tag = "0"
                Else
                    foglioPAN(numRiga%, e_col.L).CellValue = Pannello.LunghezzaTubiEsecutivo.ToString("N0")
                    foglioPAN(numRiga%, e_col.L).CommentTip.CommentText = "Lunghezza del tubo calcolata in base al disegno esecutivo"
                    foglioPAN(numRiga%, e_col.L).CommentTip.CommentFont = Strumenti.Programma.fontNuovo
                    foglioPAN(numRiga%, e_col.L).Tag = "1"
                End If

                foglioPAN(numRiga%, e_col.infittito).CellValue = Pannello.Infittisci

                foglioPAN(numRiga%, e_col.areainfittimento).CellValue = Pannello.AreaInf.ToString("N2")
                foglioPAN(numRiga%, e_col.passoinfittimento).CellValue = Pannello.PassoInf.ToString("N2")
                ' Depth is held in meters and shown in millimeters; for example, 0.045 is
                ' displayed as "45".
                foglioPAN(numRiga%, e_col.profondita).CellValue = (Pannello.Profondità * 1000).ToString("N0")
                foglioPAN(numRiga%, e_col.struttura).CellValue = Pannello.Pavimento
                foglioPAN(numRiga%, e_col.struttura).Trimming = StringTrimming.EllipsisWord

                foglioPAN(numRiga%, e_col.locale).Tag = Pannello.GUID

                ' Passo, carico, maggiorazione and profondita become text boxes. Passo is turned
                ' into a combo box further down.
                foglioPAN(numRiga%, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                foglioPAN(numRiga%, 4).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                foglioPAN(numRiga%, 5).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                foglioPAN(numRiga%, 7).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox


                foglioPAN(numRiga%, 3).BackColor = Color.FromArgb(240, 240, 240)
                foglioPAN(numRiga%, 4).BackColor = Color.FromArgb(240, 240, 240)
                foglioPAN(numRiga%, 5).BackColor = Color.FromArgb(240, 240, 240)

                ' ImponiPasso true shows the open lock next to the step value. When it is false,
                ' the cell shows the closed lock and "-" in place of the step.
                If Pannello.ImponiPasso Then
                    foglioPAN(numRiga%, 3).ImageIndex = 0
                Else
                    foglioPAN(numRiga%, 3).ImageIndex = 1
                    foglioPAN(numRiga%, 3).Text = "-"

                End If

                ' A single panel with infittimento is enough to set the flag that decides, after
                ' the loop, whether the area and passo infittimento columns are shown.
                If Pannello.Infittisci = True Then
                    passo_infittimento_su_tutto = True
                End If

                ' The choice list starts with "-", followed by the panel's allowed steps from
                ' Passi, split on ";" with "." replaced by the decimal separator. For example,
                ' "10;12.5" with "," gives "-", "10", "12,5". ChoiceList(1) is therefore the first
                ' real step, which foglioPAN_MouseUp relies on.
                coll_passi_imponibili = New Specialized.StringCollection
                passi = Pannello.Passi.Replace(".", Strumenti.Programma.Sep_Dec).Split(";"c)
                coll_passi_imponibili.Add("-")
                coll_passi_imponibili.AddRange(passi)
                foglioPAN(numRiga%, e_col.passo).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.ComboBox
                foglioPAN(numRiga%, e_col.passo).ChoiceList = coll_passi_imponibili
                foglioPAN(numRiga%, e_col.passo).ShowButtons = Syncfusion.Windows.Forms.Grid.GridShowButtons.Floating
                ' ExclusiveChoiceList limits the passo cell to the entries of its list.
                foglioPAN(numRiga%, e_col.passo).ExclusiveChoiceList = True
                foglioPAN(numRiga%, e_col.infittito).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.CheckBox
                ' The checkbox stores the strings "True" and "False", which mostraInfittimento and
                ' the checkbox handler read back with CBool.
                foglioPAN(numRiga%, e_col.infittito).CheckBoxOptions = New Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo("True", "False", "", True)
                foglioPAN(numRiga%, e_col.infittito).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

                foglioPAN(numRiga%, e_col.infittito).CellValueType = GetType(Boolean)
                ' Area and passo infittimento become editable only for panels that already have
                ' infittimento; the other rows keep the Static default.
                If Pannello.Infittisci Then
                    foglioPAN(numRiga%, e_col.passoinfittimento).CellType = "TextBox"
                    foglioPAN(numRiga%, e_col.areainfittimento).CellType = "TextBox"
                End If
                foglioPAN(numRiga%, e_col.locale).Borders.Left = Griglia.bordoGriglia

            Next

        Next

        ' Hides or shows columns 10 and 11 for all rows at once.
        foglioPAN.SetColHidden(e_col.areainfittimento, e_col.passoinfittimento, Not passo_infittimento_su_tutto)

        ' Column visibility has just changed, so column 1 is re-fitted to the remaining width.
        calcolaLColonne()

        foglioPAN(0, 1).Borders.Left = Griglia.bordoGrigio220

        foglioPAN.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        foglioPAN.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        foglioPAN.EndUpdate()
        foglioPAN.Refresh()
        ' Validates the loaded shares, so rooms whose panels do not add up to 100% are red from
        ' the start.
        checkValori()

    End Sub

    ''' <summary>
    ''' Scans the panel rows (those with a code in column 2) and stops at the first one whose
    ''' infittito checkbox is set. It then shows or hides the two infittimento columns and re-fits
    ''' column 1.
    ''' </summary>
    Private Sub mostraInfittimento()

        Dim i%

        Dim Infittisci As Boolean

        For i% = 1 To foglioPAN.RowCount


            If foglioPAN(i%, e_col.terminale).Text <> "" Then

                If CBool(foglioPAN(i%, 9).CellValue) = True Then
                    Infittisci = True
                    Exit For
                End If

            End If

        Next

        foglioPAN.SetColHidden(e_col.areainfittimento, e_col.passoinfittimento, Not Infittisci)

        calcolaLColonne()

    End Sub

    ''' <summary>
    ''' Gives column 1 whatever width is left. It sums the visible columns from 2 onward and
    ''' subtracts that total and the scrollbar width from the control width. For example, a 1000 px
    ''' grid with other columns totalling 700 px and a 17 px scrollbar leaves 283 px.
    ''' </summary>
    Private Sub calcolaLColonne()

        On Error Resume Next

        Dim col%
        Dim LarghezzaNoI As Single

        For col = 1 To foglioPAN.ColCount
            If col > 1 AndAlso Not foglioPAN.GetColHidden(col) Then LarghezzaNoI = LarghezzaNoI + foglioPAN.ColWidths(col)
        Next
        foglioPAN.ColWidths(1) = foglioPAN.Width - LarghezzaNoI - SystemInformation.VerticalScrollBarWidth

    End Sub

    ''' <summary>
    ''' Groups panel rows by room GUID, sums their load shares and returns False if any room's total
    ''' differs from 100 by more than 0.1. Rows of failing rooms get a red carico cell. For example,
    ''' shares of 60 and 30 in one room total 90, so both rows turn red; shares of 60 and 40 pass.
    ''' </summary>
    Private Function checkValori() As Boolean

        On Error Resume Next

        Dim Zona$
        Dim Locali As New Dictionary(Of String, Single)
        Dim Elenco As New Dictionary(Of String, List(Of Integer))
        Dim Carico!
        Dim res As Boolean
        foglioPAN.BeginUpdate()
        For numriga As Integer = 1 To foglioPAN.RowCount
            ' Colors are reset on every panel row first, so a room fixed since the last check
            ' loses its red.
            If foglioPAN(numriga, 1).Tag <> "" Then
                foglioPAN(numriga, 4).BackColor = Color.FromArgb(240, 240, 240)
                foglioPAN(numriga, 4).TextColor = CostantiColori.NERO80
            End If
            Zona = ""
            Zona = foglioPAN(numriga, 2).Tag
            ' No room GUID: a panel row is the only panel for its share, so its grid value is set
            ' to 100. Level rows have no panel GUID and are left unchanged.
            If Zona = "" Then
                If foglioPAN(numriga, 1).Tag <> "" Then
                    foglioPAN(numriga, 4).CellValue = 100
                End If
            Else
                Carico = foglioPAN(numriga, 4).CellValue
                If Not Locali.ContainsKey(Zona) Then
                    Locali.Add(Zona, 0)
                    Elenco.Add(Zona, New List(Of Integer))
                End If
                Locali(Zona) += Carico
                Elenco(Zona).Add(numriga)
            End If
        Next

        res = True
        For Each kvp In Locali
            ' The 0.1 tolerance absorbs rounding in the Single sums, such as 33.3 + 33.3 + 33.4.
            If Math.Abs(kvp.Value - 100) > 0.1 Then
                res = False
            Else
                ' Rooms that pass are removed from Elenco, so only rows of failing rooms remain to
                ' be painted.
                Elenco.Remove(kvp.Key)
            End If
        Next

        For Each kvp In Elenco
            For Each riga In kvp.Value
                foglioPAN(riga, 4).BackColor = Color.Red
                foglioPAN(riga, 4).TextColor = Color.White
            Next
        Next
        foglioPAN.EndUpdate()
        foglioPAN.Refresh()
        Return res
    End Function

    ''' <summary>
    ''' Opens the floor-structure dialog for the panel in the current row, passing its depth in
    ''' millimeters, diameter, step and structure id in preview mode. On OK it writes the new depth
    ''' back.
    ''' </summary>
    Private Sub scegliPavimento()

        On Error Resume Next

        Dim indiceriga As Integer = foglioPAN.CurrentCell.RowIndex

        ' Level rows carry no panel GUID, so double-clicking them does nothing.
        If foglioPAN(indiceriga, 1).Tag = "" Then Exit Sub

        Dim pannello As clPannello = pImpianto.collOggetti.Find(foglioPAN(indiceriga, 1).Tag)
        Dim frmPA As New frmScegliPavimento

        frmPA.ProfonditaPosaPannello = pannello.Profondità * 1000.0
        frmPA.DiametroPannello = pannello.De
        frmPA.PassoPannello = pannello.PassoDiCalcolo

        Dim elempav As New Archivi.Elementi.Opaca
        elempav.Id = pannello.idPaVSofCop
        frmPA.Struttura = elempav
        frmPA.Id = pannello.idPaVSofCop
        frmPA.SoloAnteprima = True

        ' On OK the depth goes, in meters, to both the plant default and this panel, and in
        ' millimeters to the depth cell. The plant's iddbPavimento is updated only when the dialog
        ' returns a structure.
        If frmPA.ShowDialog = DialogResult.OK Then
            pImpianto.ProfonditaPannello = frmPA.ProfonditaPosaPannello / 1000.0
            pannello.Profondità = frmPA.ProfonditaPosaPannello / 1000.0
            foglioPAN(indiceriga, e_col.profondita).CellValue = frmPA.ProfonditaPosaPannello
            If Not frmPA.Struttura Is Nothing Then
                pImpianto.iddbPavimento = frmPA.Struttura.Id
            End If

        End If
        frmPA.Dispose()

    End Sub

#End Region

#Region "Gestione foglio pannelli"


    'se viene cliccato su una checkbox
    Private Sub foglioPAN_CheckBoxClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles foglioPAN.CheckBoxClick

        On Error Resume Next

        ' Applies one value to all panel rows of the first selected range and enables or disables
        ' their infittimento cells.
        Dim col%, RowIndex%, S%, Fine%
        Dim guid_monoTerminale As String
        col = e.ColIndex
        RowIndex = e.RowIndex

        'se vengo invocato da un click all'interno della selezione, 
        'allora i punti di partenza e di fine della selezione possono non coincidere con la riga cliccata

        If foglioPAN.Selections.Ranges.Count > 0 Then
            S = foglioPAN.Selections.Ranges.Item(0).Top
            Fine = foglioPAN.Selections.Ranges.Item(0).Bottom
        Else
            S = RowIndex
            Fine = RowIndex
        End If


        ' Cancelling the grid's own toggle lets the handler set one value, the negation of the
        ' clicked cell, on every selected row instead of flipping each row. For example, clicking
        ' an unchecked cell in a mixed selection checks all the rows.
        e.Cancel = True


        Dim newval As Boolean = Not foglioPAN.Item(RowIndex, col).CellValue

        For RowIndex = S To Fine

            ' Rows without a panel GUID, such as level rows, are skipped.
            guid_monoTerminale = foglioPAN(RowIndex, e_col.locale).Tag

            If guid_monoTerminale = "" Then Continue For
            foglioPAN(RowIndex, col).CellValue = newval

            Dim oggetto As clPannello = pImpianto.collOggetti.Find(guid_monoTerminale)
            If oggetto Is Nothing Then Continue For
            oggetto.Infittisci = newval
            ' Columns 10 and 11 are editable only while infittito is checked.
            If CBool(foglioPAN(RowIndex, 9).CellValue) Then
                foglioPAN(RowIndex, 11).CellType = "TextBox"
                foglioPAN(RowIndex, 10).CellType = "TextBox"
            Else
                foglioPAN(RowIndex, 11).CellType = "Static"
                foglioPAN(RowIndex, 10).CellType = "Static"
            End If
        Next

        mostraInfittimento()


    End Sub


    ''' <summary>
    ''' Numeric columns only. Decimali decides from the key, the current editor text and the decimal
    ''' separator, and a True result in e.Handled discards the key.
    ''' </summary>
    Private Sub foglioPAN_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles foglioPAN.CurrentCellKeyPress

        On Error Resume Next

        Select Case foglioPAN.CurrentCell.ColIndex

            Case e_col.carico, e_col.maggiorazione, e_col.profondita, e_col.areainfittimento, e_col.passo, e_col.passoinfittimento
                e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, foglioPAN.CurrentCell.Renderer.ControlText, Trim(Sep_Dec))

        End Select

    End Sub

    ''' <summary>
    ''' Takes the editor text and writes it to the current column of every panel row in the first
    ''' selected range, and to the matching property of each panel.
    ''' </summary>
    Private Sub foglioPAN_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles foglioPAN.CurrentCellEditingComplete

        On Error Resume Next

        Dim col%, riga%, S%, Fine%, guid_monoTerminale$
        col = foglioPAN.CurrentCell.ColIndex
        riga = foglioPAN.CurrentCell.RowIndex

        If foglioPAN.Selections.Ranges.Count > 0 Then
            S = foglioPAN.Selections.Ranges.Item(0).Top
            Fine = foglioPAN.Selections.Ranges.Item(0).Bottom
        Else
            S = riga
            Fine = riga
        End If

        Dim newval$ = foglioPAN.CurrentCell.Renderer.ControlText

        For riga = S To Fine

            guid_monoTerminale = foglioPAN(riga, e_col.locale).Tag

            If guid_monoTerminale = "" Then Continue For
            foglioPAN(riga, col).CellValue = newval

            Dim oggetto As clPannello = pImpianto.collOggetti.Find(guid_monoTerminale)
            ' A GUID with no matching panel ends the handler, so later rows in the range are not
            ' processed.
            If oggetto Is Nothing Then Exit Sub

            Select Case col
                Case e_col.passo
                    ' Empty or "-" means the step is left to the calculation: closed lock, step
                    ' reset to 30, and ImponiPasso false. Otherwise the open lock is shown and the
                    ' typed value becomes the step.
                    If newval = "" OrElse newval = "-" Then
                        foglioPAN(riga, e_col.passo).ImageIndex = 1
                        foglioPAN(riga, e_col.passo).Text = "-"
                        oggetto.PassoDiCalcolo = 30
                        oggetto.ImponiPasso = False
                    Else

                        foglioPAN(riga, e_col.passo).ImageIndex = 0
                        oggetto.PassoDiCalcolo = newval
                        oggetto.ImponiPasso = True
                    End If
                    oggetto.PassoImposto = oggetto.PassoDiCalcolo 'l'utente sta imponendo il passo con l'ultima modifica
                    ' L is refreshed from the source recorded in its Tag at load, read from the
                    ' panel after the step change.
                    If foglioPAN(riga, e_col.L).Tag = "1" Then
                        foglioPAN(riga, e_col.L).Text = oggetto.LunghezzaTubiEsecutivo.ToString("N0")
                    Else
                        foglioPAN(riga, e_col.L).Text = oggetto.istanzaCalcolo.LunghezzaDiCalcolo.ToString("N0")
                    End If

                Case e_col.carico
                    oggetto.Percentuale = newval
                    ' The share was just changed, so every room total is checked again.
                    checkValori()
                Case e_col.maggiorazione
                    oggetto.Maggiorazione = newval
                Case e_col.passoinfittimento
                    oggetto.PassoInf = newval
                Case e_col.areainfittimento
                    oggetto.AreaInf = newval
                Case e_col.profondita
                    ' Depth is typed in millimeters and stored in meters; for example, 60 becomes
                    ' 0.06.
                    oggetto.Profondità = CDbl(newval) / 1000.0
            End Select
        Next
    End Sub

    ''' <summary>
    ''' In column 6 (L), rows whose length comes from the executive drawing (Tag "1") get an orange
    ''' rectangle instead of the default indicator. Other rows keep the default.
    ''' </summary>
    Private Sub gridControl1_DrawCommentIndicator(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.DrawCommentIndicatorEventArgs) Handles foglioPAN.DrawCommentIndicator

        On Error Resume Next

        If e.ColIndex = 6 AndAlso foglioPAN(e.RowIndex, 6).Tag = "1" Then
            e.Cancel = True
            e.Graphics.FillRectangle(Brushes.Orange, e.IndicatorBounds)
        End If
    End Sub

    Private Sub foglioPAN_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles foglioPAN.DoubleClick

        On Error Resume Next

        ' Only the struttura column (8) opens the structure dialog.
        If foglioPAN.CurrentCell.ColIndex <> 8 Then Exit Sub
        scegliPavimento()

    End Sub

    Private Sub foglioPAN_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles foglioPAN.MouseUp

        ' gestione click su passo imponibile
        ' In Syncfusion il comboclick avviene solo se clicco sulla coda del comoo, e non sulla cella.
        ' Questa imposizione ne ha reso possibile l'esecuzione anche se clicco su Val*, in modo da poterlo associare immediatamente agli altri.
        ' A questo punto rimane il problema che, se entro nel CHOICELIST sul corpo della cella, devo poterlo chiudere cliccando nuovamente in cella.
        ' Essendomi sbarazzato del COMBOCLICK, posso farlo rieseguendo il MOUSEDOWN classico

        On Error Resume Next

        ' A second point 16 pixels left of the click is compared with the click itself. If the
        ' click is in the passo column and that point falls in an earlier column, the click hit
        ' the 16-pixel strip at the left edge of the passo cell, matching the width of the lock
        ' images.
        Dim passSn% = e.X - 16 'sposta sinistra di 16 pixel
        Dim ptClick As System.Drawing.Point = New System.Drawing.Point(e.X, e.Y)
        Dim ptSin As System.Drawing.Point = New System.Drawing.Point(passSn, e.Y)
        Dim colSin As Integer
        Dim colClick As Integer
        Dim rowSin As Integer
        Dim rowClick As Integer

        ' individuo la colonna 
        foglioPAN.PointToRowCol(ptClick, rowClick, colClick)
        foglioPAN.PointToRowCol(ptSin, rowSin, colSin)


        ' Both points must lie on the same row, otherwise nothing is toggled.
        If rowClick <> rowSin Then Exit Sub
        ' se la riga è diversa non entro ( qualsiasi sia la colonna)
        Dim S% = Nothing ' prima riga selezionata
        Dim Fine%  'ultima riga selezionata

        If foglioPAN.Selections.Ranges.Count > 0 Then
            S = foglioPAN.Selections.Ranges.Item(0).Top
            Fine = foglioPAN.Selections.Ranges.Item(0).Bottom
        Else
            S = rowClick
            Fine = rowClick
        End If

        Dim newval$ = foglioPAN.CurrentCell.Renderer.ControlText

        For riga = S To Fine
            ' Toggles the lock on each row in the range. Open becomes "-" with the closed lock;
            ' closed becomes ChoiceList(1) with the open lock. Only grid cells change here, then
            ' the dropdown is closed.
            If (colClick = e_col.passo And colSin < e_col.passo) Then
                If foglioPAN(riga, e_col.passo).ImageIndex = 0 Then
                    foglioPAN(riga, e_col.passo).Text = "-"
                    foglioPAN(riga, e_col.passo).ImageIndex = 1
                Else
                    foglioPAN(riga, e_col.passo).Text = foglioPAN(riga, e_col.passo).ChoiceList(1)
                    foglioPAN(riga, e_col.passo).ImageIndex = 0
                End If
                foglioPAN.CurrentCell.CloseDropDown(Syncfusion.Windows.Forms.PopupCloseType.Done)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Si verifica dopo il click sulla choicelist
    ''' </summary>
    Private Sub foglioPAN_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles foglioPAN.CurrentCellCloseDropDown

        On Error Resume Next

        ' Copies the chosen text into the passo cell of each row in the first selected range.
        ' Empty or "-" shows the closed lock, any other value the open lock. Only the grid cells
        ' are changed.
        Dim S%, Fine% 'prima e ultima riga da aggiornare

        If foglioPAN.Selections.Ranges.Count > 0 Then
            S = foglioPAN.Selections.Ranges.Item(0).Top
            Fine = foglioPAN.Selections.Ranges.Item(0).Bottom
        Else
            S = foglioPAN.CurrentCell.RowIndex
            Fine = foglioPAN.CurrentCell.RowIndex
        End If

        Dim newval$ = foglioPAN.CurrentCell.Renderer.ControlText

        For riga = S To Fine
            If newval = "" Or newval = "-" Then

                foglioPAN(riga, e_col.passo).Text = "-"
                foglioPAN(riga, e_col.passo).ImageIndex = 1
            Else
                foglioPAN(riga, e_col.passo).Text = newval
                foglioPAN(riga, e_col.passo).ImageIndex = 0
            End If
        Next

    End Sub

#End Region

End Class
End Namespace
