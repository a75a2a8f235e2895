' Edits, in a grid, the terminal units (clSplit entries) of each room of the open project and
' writes them back to the project. New_Load fills the grid from frmMAIN.ilProgetto.locali with one
' row per split, and hidden columns keep the room's list index, dimensions, element count, ΔT and
' archive id. Registra rebuilds the splits from the grid rows, using the room filter that New_Load
' stored. In between, helpers keep rows consistent: a room pick stores the room index and fills
' blank cells from the rows above, hover buttons beside the current row move, duplicate, insert or
' delete rows, and dropping an archive tree node fills a row from a radiator record. Many methods
' run under On Error Resume Next, so a statement that raises is skipped and the method goes on.
Imports System.Collections.Specialized
Imports System.Data.SqlServerCe
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Public Class ctrTerminaliDiretti
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Column indexes of the grid. NUMERO is column 0 and GUIDLOCALE is the last, so initform sets
    ''' ColCount to GUIDLOCALE and every cell access goes through these values. L, H, p, NEL, DT, ID
    ''' and GUIDLOCALE are hidden but still carry data that Registra reads back.
    ''' </summary>
    Private Enum ECOL
        NUMERO
        LOCALE
        NOME
        GENERATORE
        L
        H
        p
        NEL
        POTENZA
        DT
        ID
        GUIDLOCALE
    End Enum
    ''' <summary>
    ''' Remembered visibility of the four row buttons, written by spostaPulsanti: index 0 is delete,
    ''' 1 duplicate, 2 up and 3 down. accendiPulsanti restores the buttons from it after
    ''' spegniPulsanti has hidden them.
    ''' </summary>
    Private vis(4) As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        initform()
    End Sub

    Friend WithEvents CtrRadiatori1 As ctrRadiatori

    ''' <summary>
    ''' Choice lists for the LOCALE and GENERATORE combo columns. New_Load replaces both on each
    ''' call, and rigaDaCompilare uses the first generator as the default.
    ''' </summary>
    Dim listaLocali As New StringCollection
    Dim listaGen As New StringCollection
    ''' <summary>
    ''' Maps room name to its index in frmMAIN.ilProgetto.locali. It is rebuilt on each New_Load
    ''' call, and only the first index per name is kept, so two rooms with the same name share one
    ''' index.
    ''' </summary>
    Dim listaIDLocali As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Room filter set by New_Load. When a guid was passed, only that room is shown, and Registra
    ''' uses the same pair to clear only that room's splits, so Registra relies on the filter of the
    ''' last New_Load.
    ''' </summary>
    Dim singoloLocale As Boolean
    Dim guidsingololocale As String

    ''' <summary>
    ''' Sets up the fixed look and layout of the grid once, from the constructor: header texts in
    ''' row 0, widths, the combo type of LOCALE and the hidden data columns. Choice lists are
    ''' attached later by New_Load because they depend on the loaded project.
    ''' </summary>
    Private Sub initform()
        On Error Resume Next


        Call Griglia.initGrigliaMetro(foglio)
        foglio.ContextMenuStrip = ContextMenuStrip1

        'PARTE GRID
        With foglio
            'griglia
            .Properties.DisplayVertLines = False
            .MarkColHeader = False
            .MarkRowHeader = False
            .Model.Options.NumberedColHeaders = False
            .Model.Options.NumberedRowHeaders = False

            .DefaultRowHeight = 30
            .ColWidthEntries.Add(New GridColWidth(ECOL.NUMERO, 30))

            .RowHeightEntries.Add(New GridRowHeight(ECOL.NUMERO, 36))
            .Properties.GridLineColor = Color.FromArgb(230, 230, 230)
            .Properties.BackgroundColor = Color.White

            .Properties.RowHeaders = False
            .AllowDrop = True
            .Font = Programma.fontNuovo
            .EnterKeyBehavior = GridDirectionType.GoToNextCellAppendRows

            .Model.Options.WrapCellBehavior = GridWrapCellBehavior.GrowCell

            .ActivateCurrentCellBehavior = GridCellActivateAction.SetCurrent
            .BaseStylesMap("Standard").StyleInfo.ShowButtons = GridShowButtons.ShowCurrentCell
            .BaseStylesMap("Standard").StyleInfo.Trimming = StringTrimming.EllipsisCharacter
            .BaseStylesMap("Standard").StyleInfo.VerticalAlignment = GridVerticalAlignment.Middle
            .BaseStylesMap("Standard").StyleInfo.CultureInfo = My.Computer.Info.InstalledUICulture
            .BaseStylesMap("Standard").StyleInfo.WrapText = False

            .AllowRowResizeUsingCellBoundaries = False
            .AllowColumnResizeUsingCellBoundaries = False

            .CutPaste.ClipboardFlags = .CutPaste.ClipboardFlags And Not GridClipboardFlags.InternalClipboard
            .CutPaste.ClipboardFlags = .CutPaste.ClipboardFlags And Not GridClipboardFlags.InternalClipboard

            .ListBoxSelectionMode = SelectionMode.None
            ' Columns 0 through GUIDLOCALE exist; a column added to ECOL after GUIDLOCALE would
            ' need this line changed.
            .ColCount = ECOL.GUIDLOCALE

            .Item(0, ECOL.LOCALE).Text = "LOCALE"

            .Item(0, ECOL.NOME).Text = "NOME"
            .Item(0, ECOL.GENERATORE).Text = "GENERATORE"

            .Item(0, ECOL.POTENZA).Text = "POTENZA [W]"

            .Item(0, ECOL.L).Text = "L [cm]"
            .Item(0, ECOL.H).Text = "H [cm]"
            .Item(0, ECOL.p).Text = "P [cm]"
            .Item(0, ECOL.NEL).Text = "N°EL"
            .Item(0, ECOL.DT).Text = "ΔT"
            .Item(0, ECOL.ID).Text = "ID"

            .ColStyles(ECOL.LOCALE).CellType = GridCellTypeName.ComboBox
            .ColStyles(ECOL.LOCALE).WrapText = False
            .ColStyles(ECOL.NOME).WrapText = False
            .ColStyles(ECOL.LOCALE).Trimming = StringTrimming.EllipsisCharacter
            .ColStyles(ECOL.NOME).Trimming = StringTrimming.EllipsisCharacter
            .ColWidths(ECOL.NUMERO) = 30
            .ColWidths(ECOL.GENERATORE) = 300
            .ColWidths(ECOL.LOCALE) = 300
            .ColWidths(ECOL.DT) = 50
            .ColWidths(ECOL.NUMERO) = 50
            .ColWidths(ECOL.POTENZA) = 120
            .ColWidths(ECOL.L) = 70
            .ColWidths(ECOL.H) = 70
            .ColWidths(ECOL.p) = 70


            ' Apart from NUMERO, the user sees only LOCALE, NOME, GENERATORE and POTENZA, which
            ' are the columns sistemaColonne sizes; the hidden ones are filled by loading or
            ' drag-and-drop.
            .HideCols(ECOL.NEL) = True
            .HideCols(ECOL.L) = True
            .HideCols(ECOL.H) = True
            .HideCols(ECOL.p) = True
            .HideCols(ECOL.DT) = True
            .HideCols(ECOL.ID) = True
            .HideCols(ECOL.GUIDLOCALE) = True

            .ColStyles(ECOL.L).HorizontalAlignment = GridHorizontalAlignment.Center
            .ColStyles(ECOL.H).HorizontalAlignment = GridHorizontalAlignment.Center
            .ColStyles(ECOL.p).HorizontalAlignment = GridHorizontalAlignment.Center
            .ColStyles(ECOL.NEL).HorizontalAlignment = GridHorizontalAlignment.Center
            .ColStyles(ECOL.POTENZA).HorizontalAlignment = GridHorizontalAlignment.Center
            .ColStyles(ECOL.DT).HorizontalAlignment = GridHorizontalAlignment.Center


            Call .Show()
            .AllowRowResizeUsingCellBoundaries = False
            .AllowColumnResizeUsingCellBoundaries = False

        End With

        If Not CtrRadiatori1 Is Nothing Then
            CtrRadiatori1.Aggiorna()
        End If

    End Sub

    ''' <summary>
    ''' Clears the grid and rebuilds it from the project. The counter riga starts at 0 and grows by
    ''' one per split, so row r holds the r-th split in room order. GUIDLOCALE receives the room's
    ''' position in locali (IndexOf), not its guid, and Registra uses that number as an index. An
    ''' empty _guidlocale loads every room.
    ''' </summary>
    Public Sub New_Load(Optional _guidlocale As String = "")
        On Error Resume Next
        Dim riga As Integer
        riga = 0

        foglio.RowCount = riga
        listaLocali = New StringCollection
        listaGen = New StringCollection
        listaIDLocali = New Dictionary(Of String, Integer)


        ' An empty argument means all rooms; any other value is compared with each room's guid.
        singoloLocale = _guidlocale <> ""
        guidsingololocale = _guidlocale

        For Each locale In frmMAIN.ilProgetto.locali
            If singoloLocale Then
                If locale.guid <> _guidlocale Then Continue For
            End If

            listaLocali.Add(locale.nome)


            If Not listaIDLocali.ContainsKey(locale.nome) Then
                listaIDLocali.Add(locale.nome, frmMAIN.ilProgetto.locali.IndexOf(locale))
            End If


            For Each split As clSplit In locale.split
                foglio.RowCount += 1
                riga += 1
                foglio.Item(riga, ECOL.LOCALE).Text = locale.nome
                foglio.Item(riga, ECOL.GUIDLOCALE).Text = frmMAIN.ilProgetto.locali.IndexOf(locale)
                foglio.Item(riga, ECOL.NOME).Text = split.nome
                foglio.Item(riga, ECOL.GENERATORE).Text = split.generatore

                foglio.Item(riga, ECOL.L).Text = split.L
                foglio.Item(riga, ECOL.H).Text = split.H
                foglio.Item(riga, ECOL.p).Text = split.P
                foglio.Item(riga, ECOL.NEL).Text = split.Nel
                foglio.Item(riga, ECOL.POTENZA).Text = split.potenza
                foglio.Item(riga, ECOL.DT).Text = split.deltaT

                foglio.Item(riga, ECOL.ID).Text = split.iddb

            Next
        Next


        ' Generators whose system is PDCAcqua are left out. The rest are added by name in project
        ' order, so listaGen(0) is the first of them.
        For Each gen In frmMAIN.ilProgetto.generatori
            If gen.Sistema = ProgettoPDC.clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAcqua Then Continue For

            listaGen.Add(gen.Nome)
        Next

        foglio.ColStyles(ECOL.LOCALE).ShowButtons = GridShowButtons.ShowCurrentRow
        foglio.ColStyles(ECOL.LOCALE).CellType = GridCellTypeName.ComboBox
        foglio.ColStyles(ECOL.LOCALE).ChoiceList = listaLocali
        foglio.ColStyles(ECOL.LOCALE).ExclusiveChoiceList = True

        foglio.ColStyles(ECOL.GENERATORE).CellType = GridCellTypeName.ComboBox
        foglio.ColStyles(ECOL.GENERATORE).ChoiceList = listaGen
        foglio.ColStyles(ECOL.GENERATORE).ExclusiveChoiceList = True


        ' Three blank rows leave space for new terminals. The test counts all rooms of the
        ' project, even when only one room is loaded, and no rows are added when the project has
        ' none.
        If frmMAIN.ilProgetto.locali.Count > 0 Then
            foglio.RowCount += 3
        End If

        sistemaColonne()
    End Sub

    ''' <summary>
    ''' Writes the grid back: it first clears the split list of each room in scope, then, for each
    ''' row with a name and a numeric room index, builds a new clSplit and appends it to locali at
    ''' that index. Example: rows 1 and 2 with index 0 and row 3 with index 2 give locali(0) two
    ''' splits in row order and locali(2) one. Rows with a blank NOME add nothing, so the trailing
    ''' blank rows are ignored.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        Dim locale As ProgettoPDC.clLocale
        Dim idLocale As Integer

        For Each locale In frmMAIN.ilProgetto.locali
            If singoloLocale Then
                If locale.guid <> guidsingololocale Then Continue For
            End If

            locale.split.Clear()
        Next

        For r As Integer = 1 To foglio.RowCount Step 1
            If foglio.Item(r, ECOL.NOME).Text <> "" Then
                ' Rows with a blank NOME or without a room index are skipped.
                If Not IsNumeric(foglio.Item(r, ECOL.GUIDLOCALE).Text) Then Continue For
                idLocale = CInt(foglio.Item(r, ECOL.GUIDLOCALE).Text)
                locale = frmMAIN.ilProgetto.locali(idLocale)

                Dim nuovoSplit As New clSplit
                nuovoSplit.nome = foglio.Item(r, ECOL.NOME).Text
                nuovoSplit.generatore = foglio.Item(r, ECOL.GENERATORE).Text

                ' L, H, P, Nel and the archive id are assigned only when the cell text is numeric;
                ' otherwise the field keeps the value the new clSplit starts with.
                If IsNumeric(foglio.Item(r, ECOL.L).Text) Then nuovoSplit.L = CSng(foglio.Item(r, ECOL.L).Text)
                If IsNumeric(foglio.Item(r, ECOL.H).Text) Then nuovoSplit.H = CSng(foglio.Item(r, ECOL.H).Text)
                If IsNumeric(foglio.Item(r, ECOL.p).Text) Then nuovoSplit.P = CSng(foglio.Item(r, ECOL.p).Text)
                If IsNumeric(foglio.Item(r, ECOL.NEL).Text) Then nuovoSplit.Nel = CDec(foglio.Item(r, ECOL.NEL).Text)

                ' Power and ΔT are converted without a check. Under On Error Resume Next, a failed
                ' conversion skips the assignment, so the field is left as the new clSplit had it.
                nuovoSplit.potenza = CSng(foglio.Item(r, ECOL.POTENZA).Text)
                nuovoSplit.deltaT = CSng(foglio.Item(r, ECOL.DT).Text)

                If IsNumeric(foglio.Item(r, ECOL.ID).Text) Then nuovoSplit.iddb = CInt(foglio.Item(r, ECOL.ID).Text)

                locale.split.Add(nuovoSplit)
            End If
        Next
    End Sub

    Dim pEsci As Boolean
    Dim Modificato As Boolean

    ''' <summary>
    ''' Creates the archive control, docked left and hidden, for MostraArchivio to show. The Nothing
    ''' check means a second call adds no second copy.
    ''' </summary>
    Private Sub creaArchivioRad()
        On Error Resume Next

        If CtrRadiatori1 Is Nothing Then
            CtrRadiatori1 = New ctrRadiatori
            CtrRadiatori1.Dock = DockStyle.Left
            CtrRadiatori1.Location = New System.Drawing.Point(0, 0)
            CtrRadiatori1.Name = "CtrRadiatori1"
            CtrRadiatori1.Size = New System.Drawing.Size(358, 536)
            CtrRadiatori1.TabIndex = 37

            CtrRadiatori1.Visible = False

            Me.Controls.Add(CtrRadiatori1)

        End If
    End Sub
    ''' <summary>
    ''' Fits NOME into the width left over by the fixed columns. Example: a grid 900 px wide with a
    ''' 17 px scrollbar gives 900-17-5 = 878; minus LOCALE 300 and POTENZA 120 leaves 458, and half
    ''' of that makes NOME 229 px wide.
    ''' </summary>
    Public Sub sistemaColonne()
        'dimensiono colonne
        On Error Resume Next


        Dim larghezza As Single = foglio.Width - SystemInformation.VerticalScrollBarWidth - 5

        larghezza -= foglio.ColWidths(ECOL.LOCALE)
        larghezza -= foglio.ColWidths(ECOL.POTENZA)
        larghezza /= 2
        foglio.ColWidths(ECOL.NOME) = larghezza


        ' Borders are redrawn here because the row count may have changed since the last call.
        Call BordoSinistroGriglia()
    End Sub

    ''' <summary>
    ''' Collects every non-blank name in the grid and returns the first "Terminale n", for n from 1
    ''' to 1000, that is not yet used. Example: with "Terminale 1" and "Terminale 3" present, the
    ''' result is "Terminale 2". If all 1000 names are taken, the loop ends on "Terminale 1000".
    ''' </summary>
    Private Function calcolaNome(riga As Integer) As String
        On Error Resume Next
        calcolaNome = "Terminale 1"

        Dim ListaNomi As New List(Of String)

        For i As Integer = 1 To foglio.RowCount Step 1
            If foglio.Item(i, ECOL.NOME).Text = "" Then Continue For
            ListaNomi.Add(foglio.Item(i, ECOL.NOME).Text)
        Next

        For i As Integer = 1 To 1000 Step 1
            calcolaNome = $"Terminale {i.ToString}"
            If Not ListaNomi.Contains(calcolaNome) Then Exit For
        Next

    End Function

    ''' <summary>
    ''' Fills the blank cells of row riga by walking upward from riga-1. A value is copied only
    ''' while the target cell is still blank, so each column takes its value from the nearest row
    ''' above that has one. Example: if row 5 has no power, row 4 is blank and row 3 holds 1200, row
    ''' 5 gets 1200. The name, N°EL 1, ΔT 55 and the first generator then fill whatever is still
    ''' blank.
    ''' </summary>
    Private Function rigaDaCompilare(riga As Integer)
        On Error Resume Next

        For r As Integer = riga - 1 To 1 Step -1
            If foglio.Item(r, ECOL.POTENZA).Text <> "" Then
                If foglio.Item(riga, ECOL.POTENZA).Text = "" Then
                    foglio.Item(riga, ECOL.POTENZA).Text = foglio.Item(r, ECOL.POTENZA).Text
                End If
            End If
            If foglio.Item(r, ECOL.L).Text <> "" Then
                If foglio.Item(riga, ECOL.L).Text = "" Then
                    foglio.Item(riga, ECOL.L).Text = foglio.Item(r, ECOL.L).Text
                End If
            End If

            If foglio.Item(r, ECOL.H).Text <> "" Then
                If foglio.Item(riga, ECOL.H).Text = "" Then
                    foglio.Item(riga, ECOL.H).Text = foglio.Item(r, ECOL.H).Text
                End If
            End If

            If foglio.Item(r, ECOL.p).Text <> "" Then
                If foglio.Item(riga, ECOL.p).Text = "" Then
                    foglio.Item(riga, ECOL.p).Text = foglio.Item(r, ECOL.p).Text
                End If
            End If


            If foglio.Item(r, ECOL.DT).Text <> "" Then
                If foglio.Item(riga, ECOL.DT).Text = "" Then
                    foglio.Item(riga, ECOL.DT).Text = foglio.Item(r, ECOL.DT).Text
                End If
            End If

            If foglio.Item(r, ECOL.GENERATORE).Text <> "" Then
                If foglio.Item(riga, ECOL.GENERATORE).Text = "" Then
                    foglio.Item(riga, ECOL.GENERATORE).Text = foglio.Item(r, ECOL.GENERATORE).Text
                End If
            End If
        Next

        If foglio.Item(riga, ECOL.NOME).Text = "" Then
            foglio.Item(riga, ECOL.NOME).Text = calcolaNome(riga)
        End If

        If foglio.Item(riga, ECOL.NEL).Text = "" Then
            foglio.Item(riga, ECOL.NEL).Text = "1"
        End If

        ' ΔT gets 55 only when no row above had a value for it.
        If foglio.Item(riga, ECOL.DT).Text = "" Then
            foglio.Item(riga, ECOL.DT).Text = 55
        End If


        ' If listaGen is empty, listaGen(0) raises, On Error Resume Next skips the line and the
        ' cell stays blank.
        If foglio.Item(riga, ECOL.GENERATORE).Text = "" Then
            foglio.Item(riga, ECOL.GENERATORE).Text = listaGen(0)
        End If

    End Function

    ''' <summary>
    ''' Covers rows 0 to RowCount, so it has to run again whenever rows are added, as the drop-down
    ''' close and duplicate paths do.
    ''' </summary>
    Private Sub BordoSinistroGriglia()
        'ASSEGNA I BORDI SINISTRI AD OGNI CELLA DELLA PRIMA COLONNA
        On Error Resume Next

        For r As Integer = 0 To foglio.RowCount Step 1
            foglio.Item(r, ECOL.LOCALE).Borders.Left = Griglia.bordoGrigio220

            If Not foglio.Item(r, ECOL.POTENZA).Borders.HasRight Then foglio.Item(r, ECOL.POTENZA).Borders.Right = Griglia.bordoGrigio220
        Next
    End Sub

    ''' <summary>
    ''' The header row 0 and any index past the last row count as protected; moves and deletes act
    ''' only on the other rows.
    ''' </summary>
    Private Function rigaProtetta(riga As Integer) As Boolean
        If riga <= 0 Or riga > foglio.RowCount Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Swaps the current row with the one above it; row 1 cannot move up, and the exclamation sound
    ''' plays instead.
    ''' </summary>
    Private Sub UpRiga()
        On Error Resume Next
        If foglio.CurrentCell Is Nothing Then Exit Sub

        Dim da As Integer = foglio.CurrentCell.RowIndex

        If da <= 0 Then Exit Sub

        If da > 1 Then foglio.Rows.MoveRange(da, da - 1) _
        Else My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
    End Sub
    Private Sub DownRiga()
        On Error Resume Next
        If foglio.CurrentCell Is Nothing Then Exit Sub
        Dim da As Integer = foglio.CurrentCell.RowIndex

        If da <= 0 Then Exit Sub

        ' A row moves down only when the next row has a room, so filled rows do not move into the
        ' trailing blank rows.
        If foglio.Item(da + 1, ECOL.LOCALE).Text.Trim = "" Then Exit Sub

        foglio.Rows.MoveRange(da, da + 1)

    End Sub

    ''' <summary>
    ''' Returns the first and last row of the first selection range, or the current row twice when
    ''' nothing is selected. Any further ranges are not read.
    ''' </summary>
    Private Sub getDaA(ByRef Da As Integer, ByRef A As Integer)
        If foglio.Selections.Ranges.Count > 0 Then
            Da = foglio.Selections.Ranges.Item(0).Top
            A = foglio.Selections.Ranges.Item(0).Bottom
        Else
            Da = foglio.CurrentCell.RowIndex
            A = foglio.CurrentCell.RowIndex
        End If
    End Sub
    Private Sub spegniPulsanti()

        btnhoverElimina.Visible = False
        btnHoverDuplica.Visible = False
        btnHoverUp.Visible = False
        btnHoverDown.Visible = False
    End Sub

    Public Sub accendiPulsanti()


        btnhoverElimina.Visible = vis(0)
        btnHoverDuplica.Visible = vis(1)
        btnHoverUp.Visible = vis(2)
        btnHoverDown.Visible = vis(3)
    End Sub
    ''' <summary>
    ''' Places the four buttons right to left inside the row's LOCALE cell (column 1). The cell
    ''' rectangle is shifted so that its left edge sits 20 px from the cell's right edge, then moved
    ''' by the grid's location into the parent's coordinates. Delete is always shown, while up, down
    ''' and duplicate follow tipoRiga. Each visibility is stored in vis for accendiPulsanti.
    ''' </summary>
    Private Sub spostaPulsanti(riga As Integer, col As Integer)
        'ritornano le coordinate della cella 
        'deve restituire un rettangolo in basso a dx della cella
        If foglio.CurrentCellRenderer Is Nothing Then Exit Sub
        Dim rect As Rectangle

        rect = foglio.CurrentCellRenderer.GetCellBoundsCore(riga, 1)

        rect.Offset(rect.Width - 20, 0)
        rect.Offset(foglio.Location)

        btnhoverElimina.Height = rect.Height - 3
        btnhoverElimina.Left = rect.Left - btnHoverDown.Width - 1
        btnhoverElimina.Top = rect.Top + 1
        btnhoverElimina.Visible = True
        btnhoverElimina.BringToFront()
        vis(0) = True


        btnHoverUp.Height = btnhoverElimina.Height
        btnHoverUp.Location = New System.Drawing.Point(btnhoverElimina.Location.X - btnhoverElimina.Width, btnhoverElimina.Location.Y)
        btnHoverUp.Visible = tipoRiga(riga)
        btnHoverUp.BringToFront()
        vis(2) = btnHoverUp.Visible


        btnHoverDown.Height = btnhoverElimina.Height
        btnHoverDown.Location = New System.Drawing.Point(btnHoverUp.Location.X - btnHoverUp.Width, btnHoverUp.Location.Y)
        btnHoverDown.Visible = tipoRiga(riga)
        btnHoverDown.BringToFront()
        vis(3) = btnHoverDown.Visible

        btnHoverDuplica.Height = btnhoverElimina.Height
        btnHoverDuplica.Location = New System.Drawing.Point(btnHoverDown.Location.X - btnHoverDown.Width, btnHoverDown.Location.Y)
        btnHoverDuplica.Visible = btnHoverDown.Visible
        btnHoverDuplica.BringToFront()
        vis(1) = btnHoverDuplica.Visible

    End Sub
    ''' <summary>
    ''' Rows outside the data range, or with no room, are Nulla; every other row is Elemento. The
    ''' result drives both the mouse-move test and, through conversion to Boolean, the visibility of
    ''' the move buttons.
    ''' </summary>
    Private Function tipoRiga(riga As Integer) As ctrStrutture.E_RIGA

        If riga <= 0 Then Return ctrStrutture.E_RIGA.Nulla
        If riga > foglio.RowCount Then Return ctrStrutture.E_RIGA.Nulla

        If foglio.Item(riga, ECOL.LOCALE).Text = "" Then Return ctrStrutture.E_RIGA.Nulla

        Return ctrStrutture.E_RIGA.Elemento
    End Function

    ''' <summary>
    ''' Gives a dropped row a room. If there is exactly one room it is used. Otherwise the room and
    ''' index are copied from the nearest row above that has a room, failing that from the nearest
    ''' row below, and the row is left unchanged if neither exists.
    ''' </summary>
    Private Sub setLocale(riga As Integer)
        On Error Resume Next

        If listaLocali.Count = 1 Then
            foglio.Item(riga, ECOL.LOCALE).Text = listaLocali.Item(0)
            foglio.Item(riga, ECOL.GUIDLOCALE).Text = listaIDLocali(listaLocali.Item(0))
        Else
            'controllo la riga sopra
            For i As Integer = riga - 1 To 1 Step -1
                If foglio.Item(i, ECOL.LOCALE).Text <> "" Then
                    foglio.Item(riga, ECOL.LOCALE).Text = foglio.Item(i, ECOL.LOCALE).Text
                    foglio.Item(riga, ECOL.GUIDLOCALE).Text = foglio.Item(i, ECOL.GUIDLOCALE).Text
                    Exit Sub
                End If
            Next
            'controllo la riga sotto
            For i As Integer = riga + 1 To foglio.RowCount Step 1
                If foglio.Item(i, ECOL.LOCALE).Text <> "" Then
                    foglio.Item(riga, ECOL.LOCALE).Text = foglio.Item(i, ECOL.LOCALE).Text
                    foglio.Item(riga, ECOL.GUIDLOCALE).Text = foglio.Item(i, ECOL.GUIDLOCALE).Text
                    Exit Sub
                End If
            Next


        End If

    End Sub
    ''' <summary>
    ''' Shows or hides the archive panel and splitter together, then re-fits NOME to the new grid
    ''' width.
    ''' </summary>
    Public Sub MostraArchivio(mostra As Boolean)
        'apre archivio radiatori
        On Error Resume Next
        CtrRadiatori1.Visible = mostra
        Splitter1.Visible = mostra
        sistemaColonne()
        btnHoverArchivio.Visible = False
    End Sub


    ''' <summary>
    ''' The list shows at most 15 rows: 20 items give 15 visible rows with scrolling, and 4 items
    ''' give 4. The row buttons are hidden while the list is open.
    ''' </summary>
    Private Sub foglio_CurrentCellShowingDropDown(ByVal sender As Object, ByVal e As GridCurrentCellShowingDropDownEventArgs) Handles foglio.CurrentCellShowingDropDown
        spegniPulsanti()
        Dim g As GridControlBase = TryCast(sender, GridControlBase)
        If g IsNot Nothing Then
            Dim crCurrent As GridCurrentCell = g.CurrentCell
            Dim crrenderer As GridComboBoxCellRenderer = TryCast(crCurrent.Renderer, GridComboBoxCellRenderer)

            Dim c As Integer = crrenderer.ListBoxPart.Items.Count
            crrenderer.StyleInfo.Font = New GridFontInfo(Programma.fontNuovo)
            If c > 15 Then
                crrenderer.ListBoxPart.DropDownRows = 15
            Else
                crrenderer.ListBoxPart.DropDownRows = c
            End If
            crrenderer.ListBoxPart.Font = Programma.fontNuovo
        End If
    End Sub
    ''' <summary>
    ''' Moves the row buttons to the activated row. The header row and rows past the last one are
    ''' ignored.
    ''' </summary>
    Private Sub foglio_CurrentCellActivated(ByVal sender As Object, ByVal e As EventArgs) Handles foglio.CurrentCellActivated
        If pEsci Then Exit Sub

        If foglio.CurrentCell.RowIndex <= 0 Then Exit Sub
        If foglio.CurrentCell.RowIndex > foglio.RowCount Then Exit Sub

        spostaPulsanti(foglio.CurrentCell.RowIndex, foglio.CurrentCell.ColIndex)
    End Sub


    ''' <summary>
    ''' CStr follows the current culture, giving "1.5" or "1,5", so the character at index 1 is the
    ''' decimal separator used by the key handler below.
    ''' </summary>
    Dim sepDec As String = CStr(1.5).Substring(1, 1)

    ''' <summary>
    ''' When the user types '.' or ',' and it is not the culture's separator, the key is swallowed
    ''' and the separator is appended to the end of the cell text, with the caret placed at the end.
    ''' Example: with ',' as separator, typing "12." gives "12,". Modificato is set for every key.
    ''' </summary>
    Private Sub foglio_CurrentCellKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles foglio.CurrentCellKeyPress
        If pEsci Then Exit Sub
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then

            Dim s As String = Trim(sepDec)

            If Not Asc(e.KeyChar.ToString) = Asc(s) Then

                Modificato = True

                e.Handled = True

                Dim r As GridTextBoxCellRenderer = CType(foglio.CurrentCell.Renderer, GridTextBoxCellRenderer)

                r.ControlText += sepDec

                r.TextBox.SelectionStart = r.TextBox.TextLength
                r.TextBox.SelectionLength = 1

            End If
        End If
        Modificato = True

    End Sub


    ''' <summary>
    ''' Runs after a choice in a combo cell; an empty choice leaves everything unchanged. A room
    ''' pick stores its index from listaIDLocali and, on the last row, adds five rows. The row's
    ''' blanks and name are then filled, and after a room pick the cursor moves one column right to
    ''' NOME in edit mode.
    ''' </summary>
    Private Sub foglio_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As PopupClosedEventArgs) Handles foglio.CurrentCellCloseDropDown
        On Error Resume Next
        If foglio.CurrentCell.Renderer.ControlText = "" Then Exit Sub

        Select Case True
            Case foglio.CurrentCell.ColIndex = ECOL.LOCALE

                foglio.Item(foglio.CurrentCell.RowIndex, ECOL.GUIDLOCALE).Text = listaIDLocali(foglio.CurrentCell.Renderer.ControlText)

                If foglio.CurrentCell.RowIndex = foglio.RowCount Then
                    foglio.RowCount += 5
                    Call BordoSinistroGriglia()
                End If


            Case Else

        End Select

        Call rigaDaCompilare(foglio.CurrentCell.RowIndex)

        If foglio.Item(foglio.CurrentCell.RowIndex, ECOL.NOME).Text = "" Then
            foglio.Item(foglio.CurrentCell.RowIndex, ECOL.NOME).Text = calcolaNome(foglio.CurrentCell.RowIndex)
        End If


        If foglio.CurrentCell.ColIndex = ECOL.LOCALE Then
            foglio.CurrentCell.MoveRight(1)
            foglio.CurrentCell.BeginEdit()
        End If

        ' From here on, clicking a cell activates it and places the caret at the click point.
        foglio.ActivateCurrentCellBehavior = GridCellActivateAction.ClickOnCell Or GridCellActivateAction.PositionCaret

    End Sub


    ''' <summary>
    ''' symbolcolor is set late-bound on the sender: a button turns dark gray while the pointer is
    ''' over it and returns to gray when the pointer leaves.
    ''' </summary>
    Private Sub btnHoverUp_MouseEnter(sender As Object, e As EventArgs) Handles btnhoverNuovaRiga.MouseEnter, btnHoverArchivio.MouseEnter, btnHoverDuplica.MouseEnter, btnHoverDown.MouseEnter, btnhoverElimina.MouseEnter, btnHoverUp.MouseEnter
        sender.symbolcolor = Color.FromArgb(80, 80, 80)
    End Sub

    Private Sub btnHoverUp_MouseLeave(sender As Object, e As EventArgs) Handles btnhoverNuovaRiga.MouseLeave, btnHoverArchivio.MouseLeave, btnHoverDuplica.MouseLeave, btnHoverDown.MouseLeave, btnhoverElimina.MouseLeave, btnHoverUp.MouseLeave
        sender.symbolcolor = Color.Gray
    End Sub

    ''' <summary>
    ''' Shared handler for every hover button; the branch is chosen by comparing sender. The context
    ''' menu and the Delete key reuse it by passing the matching button as sender.
    ''' </summary>
    Private Sub btnhoverElimina_Click(sender As Object, e As EventArgs) Handles btnhoverNuovaRiga.Click, btnHoverArchivio.Click, btnHoverDuplica.Click, btnHoverDown.Click, btnhoverElimina.Click, btnHoverUp.Click
        'elimina riga
        If foglio.CurrentCell Is Nothing Then Exit Sub
        Dim da As Integer = foglio.CurrentCell.RowIndex

        Select Case True
            Case sender Is btnHoverUp
                If Not rigaProtetta(da) Then UpRiga()

            Case sender Is btnHoverDown
                If Not rigaProtetta(da) Then DownRiga()

            ' Tag holds the row stored by foglio_MouseMove. Inserting at that index puts the blank
            ' row above it, which is the row boundary the button marks.
            Case sender Is btnhoverNuovaRiga
                If IsNumeric(btnhoverNuovaRiga.Tag) Then
                    da = btnhoverNuovaRiga.Tag
                    foglio.Rows.InsertRange(da, 1)
                    foglio.Item(da, ECOL.LOCALE).Borders.Left = Griglia.bordoGrigio220
                End If

            ' The user confirms first, then the whole first selected range is removed. The
            ' protection test checks the current row, not the selection.
            Case sender Is btnhoverElimina
                If MsgBox("Vuoi eliminare gli elementi selezionati?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

                Dim primaRiga As Integer
                Dim A As Integer
                getDaA(primaRiga, A)

                If Not rigaProtetta(da) Then foglio.Rows.RemoveRange(primaRiga, A)

            ' Inserts a blank row below the current one and copies the text and cell style of
            ' columns 1 to ColCount, hidden ones included, so the copy keeps the room index and
            ' archive id. Registra then saves it as a separate split.
            Case sender Is btnHoverDuplica

                foglio.Rows.InsertRange(da + 1, 1)
                BordoSinistroGriglia()

                foglio.Item(da + 1, ECOL.LOCALE).Tag = foglio.Item(da, ECOL.LOCALE).Tag
                For c As Integer = 1 To foglio.ColCount
                    foglio.Item(da + 1, c).Text = foglio.Item(da, c).Text

                    foglio.Item(da + 1, c).CellType = foglio.Item(da, c).CellType
                    foglio.Item(da + 1, c).TextMargins = foglio.Item(da, c).TextMargins
                    foglio.Item(da + 1, c).ChoiceList = foglio.Item(da, c).ChoiceList

                    foglio.Item(da + 1, c).AutoCompleteInEditMode = GridComboSelectionOptions.None
                    foglio.Item(da + 1, c).DropDownStyle = GridDropDownStyle.Exclusive
                    foglio.Item(da + 1, c).ShowButtons = GridShowButtons.ShowCurrentCell

                Next

            Case sender Is btnHoverArchivio
                MostraArchivio(Not CtrRadiatori1.Visible)

        End Select
        foglio.Refresh()
    End Sub


    Private Sub foglio_DragEnter(sender As Object, e As DragEventArgs) Handles foglio.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub


    Private Sub foglio_DragOver(sender As Object, e As DragEventArgs) Handles foglio.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub


    ''' <summary>
    ''' Accepts a tree node dragged from the archive. The node's Tag is the database id of the
    ''' radiator to read, and the drop point is converted from screen to grid coordinates to find
    ''' the row. A data row receives a room, name, dimensions (a to L, d to P, b to H), element
    ''' count, test ΔT and id. A count of 0 becomes 1, and a drop on the header is ignored.
    ''' </summary>
    Private Sub foglio_DragDrop(sender As Object, e As DragEventArgs) Handles foglio.DragDrop
        On Error Resume Next
        If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            Dim mynode As DevComponents.AdvTree.Node = e.Data.GetData("DevComponents.AdvTree.Node")

            Dim rad As New TERMOLOG.Archivi.clRadiatore
            Dim id As Integer = CInt(mynode.Tag)
            rad.readFromDB(id, Nothing)
            Dim p As Point = foglio.PointToClient(New Point(e.X, e.Y))

            Dim r As Integer
            Dim c As Integer
            foglio.PointToRowCol(p, r, c)

            If r > 0 Then
                setLocale(r)
                foglio.Item(r, ECOL.NOME).Text = rad.ToString

                foglio.Item(r, ECOL.L).Text = rad.a
                foglio.Item(r, ECOL.p).Text = rad.d
                foglio.Item(r, ECOL.H).Text = rad.b
                foglio.Item(r, ECOL.NEL).Text = IIf(rad.numElementi = 0, 1, rad.numElementi)

                foglio.Item(r, ECOL.DT).Text = rad.DTTest

                foglio.Item(r, ECOL.ID).Text = rad.idDB
            End If

        End If

    End Sub

    ''' <summary>
    ''' Puts the new-row button on the line between rows and decides whether the row buttons are
    ''' shown.
    ''' </summary>
    Private Sub foglio_MouseMove(sender As Object, e As MouseEventArgs) Handles foglio.MouseMove
        'tabella
        On Error Resume Next
        Dim p As New Point(e.X, e.Y)
        Dim r As Integer
        Dim c As Integer

        foglio.PointToRowCol(p, r, c)

        ' The point is moved down by half the default row height (15 px for 30) before the second
        ' lookup. A pointer in the lower half of row 3 resolves to row 4, and the button goes to
        ' the top of row 4, on the line between rows 3 and 4; the upper half of row 3 gives the
        ' line between rows 2 and 3.
        p.Offset(0, (foglio.DefaultRowHeight / 2))
        foglio.PointToRowCol(p, r, c)

        If Not c = ECOL.LOCALE Then
            If tipoRiga(r) = ctrStrutture.E_RIGA.Nulla Then
                spegniPulsanti()
            Else
                accendiPulsanti()
            End If
        Else
            accendiPulsanti()
        End If

        Dim rect As Rectangle = foglio.RangeInfoToRectangle(GridRangeInfo.Cell(r, ECOL.NUMERO))
        ' In the left half of the NUMERO column the new-row button is hidden and nothing else is
        ' updated.
        If c = ECOL.NUMERO Then
            If e.X < rect.Left + rect.Width / 2 Then
                r = 0
                btnhoverNuovaRiga.Visible = False
                Exit Sub
            End If

        End If

        btnhoverNuovaRiga.Visible = True


        ' While the left button is held in the NUMERO column, the button keeps its last position
        ' and Tag.
        If e.Button = Windows.Forms.MouseButtons.Left And c = ECOL.NUMERO Then
        Else
            If r > 0 Then

                btnhoverNuovaRiga.Left = Panel1.Width / 2 - btnhoverNuovaRiga.Width / 2
                btnhoverNuovaRiga.Top = rect.Top - btnhoverNuovaRiga.Height / 2
                btnhoverNuovaRiga.Visible = True
                btnhoverNuovaRiga.Tag = r
                btnhoverNuovaRiga.BringToFront()

            End If
        End If
        ' On each move the archive button is hidden and placed centered over the NUMERO header
        ' cell.
        rect = foglio.RangeInfoToRectangle(GridRangeInfo.Cell(0, ECOL.NUMERO))
        btnHoverArchivio.Visible = False
        btnHoverArchivio.Left = foglio.Left + (rect.Width / 2) - btnHoverArchivio.Width / 2
        btnHoverArchivio.Top = foglio.RowHeights(0) + (rect.Top + (rect.Height / 2)) - (btnHoverArchivio.Height / 2)
        btnHoverArchivio.BringToFront()

    End Sub


    ''' <summary>
    ''' Cells to the right of LOCALE activate only when their row has a room, and a LOCALE cell
    ''' activates only when the row above has one. New rooms can therefore be entered only in the
    ''' first blank row after the filled ones.
    ''' </summary>
    Private Sub foglio_CurrentCellActivating(sender As Object, e As GridCurrentCellActivatingEventArgs) Handles foglio.CurrentCellActivating

        If e.ColIndex > ECOL.LOCALE Then
            If foglio.Item(e.RowIndex, ECOL.LOCALE).Text = "" Then e.Cancel = True
        Else
            If e.RowIndex > 1 Then
                If foglio.Item(e.RowIndex - 1, ECOL.LOCALE).Text = "" Then e.Cancel = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' The Delete key goes through the same confirmation and removal as the delete button.
    ''' </summary>
    Private Sub foglio_KeyDown(sender As Object, e As KeyEventArgs) Handles foglio.KeyDown
        If e.KeyCode = Keys.Delete Then
            btnhoverElimina_Click(btnhoverElimina, e)
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Clicks that would select whole columns are cancelled; row and cell selections go through.
    ''' </summary>
    Private Sub foglio_SelectionChanging(sender As Object, e As GridSelectionChangingEventArgs) Handles foglio.SelectionChanging
        On Error Resume Next

        If e.ClickRange.IsCols Then
            e.Cancel = True
        Else

        End If


    End Sub


    ''' <summary>
    ''' Scrolling moves the rows away from the buttons, so they are hidden and vis is cleared until
    ''' a cell is activated again.
    ''' </summary>
    Private Sub foglio_TopRowChanged(sender As Object, e As GridRowColIndexChangedEventArgs) Handles foglio.TopRowChanged
        vis = New Boolean(4) {}
        spegniPulsanti()

    End Sub


    ''' <summary>
    ''' The insert position is the row last stored in btnhoverNuovaRiga.Tag by foglio_MouseMove,
    ''' which is where the pointer last was over the grid.
    ''' </summary>
    Private Sub AggiungiRigaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AggiungiRigaToolStripMenuItem.Click
        btnhoverElimina_Click(btnhoverNuovaRiga, e)

    End Sub

    Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
        btnhoverElimina_Click(btnhoverElimina, e)
    End Sub

    Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click
        btnhoverElimina_Click(btnHoverDuplica, e)
    End Sub
End Class
