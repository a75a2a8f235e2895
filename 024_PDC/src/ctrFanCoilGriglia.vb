' Shows the fan coil units of the project's rooms in an editable grid and writes the edited rows
' back to the rooms. New_Load reads frmMAIN.ilProgetto.locali into one row per unit. It reads
' every room, or only the room whose guid is passed. Each row keeps its room twice: as a name in
' LOCALE and as that room's position in the room list, in the hidden GUIDLOCALE column. Registra
' later clears those rooms' lists and rebuilds them from the named rows, so New_Load must run
' first to set the name lookup and the single-room scope. Hover buttons, context menu items and
' the Delete key all go through one click handler that inserts, deletes, duplicates or moves rows.
' Dropping a tree node whose Tag is a database id loads that record through clRadiatore and copies
' its sizes into the row under the pointer.
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.XlsIO
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO

Imports System.Math
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports RensaTra

Public Class ctrFanCoilGriglia

    '''''''''''''''''''''''''''''''''' BEGIN MODULI GRIGLIA'''''''''''''''''''''''''''''''''

    Private vis(4) As Boolean

    ''' <summary>
    ''' Grid column indices. NUMERO is column 0, the row header, and LOCALE is column 1, which is
    ''' why handlers test ColIndex = 1 for the room column. Only LOCALE, NOME and POTENZA stay
    ''' visible; the hidden columns still carry the values Registra reads.
    ''' </summary>
    Private Enum ECOL
        NUMERO
        LOCALE
        NOME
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
    ''' All three are rebuilt by New_Load. listaLocali becomes the LOCALE combo's choice list, and
    ''' listaTipi gets the description of each value of the clRadiatore body-type enum.
    ''' </summary>
    Private listaTipi As New System.Collections.Specialized.StringCollection
    Private listaMetodi As New System.Collections.Specialized.StringCollection
    Private listaLocali As New System.Collections.Specialized.StringCollection


    ''' <summary>
    ''' Fixed label lists, filled once by initform, each starting with "-".
    ''' </summary>
    Private pRadAttacchi As New System.Collections.Specialized.StringCollection
    Private pRadVernice As New System.Collections.Specialized.StringCollection
    Private pRadProtezione As New System.Collections.Specialized.StringCollection

    ''' <summary>
    ''' Maps a room name to its position in frmMAIN.ilProgetto.locali. When two rooms share a name
    ''' only the first position is kept, so a name lookup always resolves to the earlier room.
    ''' </summary>
    Private listaIDLocali As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Set by New_Load when a room guid is passed; Registra then clears and rebuilds only that
    ''' room's list.
    ''' </summary>
    Private singoloLocale As Boolean
    Private guidsingololocale As String
    ''' <summary>
    ''' The current culture's decimal separator, taken as the second character of the text of 1.5,
    ''' so "1,5" gives ",".
    ''' </summary>
    Private sepDec As String = CStr(1.5).Substring(1, 1)
    ''' <summary>
    ''' While set, cell activation and cell key presses are ignored.
    ''' </summary>
    Private pEsci As Boolean
    ''' <summary>
    ''' Set on every key press in a cell.
    ''' </summary>
    Private Modificato As Boolean

    Public Sub New()

        InitializeComponent()
        ' initform only lays out the grid; the rows come later from New_Load.
        initform()


    End Sub

    Private Sub initform()
        ' Any failing setup step is skipped and the rest of the layout still runs.
        On Error Resume Next

        pRadAttacchi.AddRange(New String() {"-", "Alto-Basso", "Basso stesso lato", "Basso-opposti"})
        pRadVernice.AddRange(New String() {"-", "Olio", "Alluminio-Bronzo"})
        pRadProtezione.AddRange(New String() {"-", "Mensola", "Nicchia", "Carter aperto", "Lamiera forata"})

        Griglia.initGrigliaMetro(foglio)
        foglio.ContextMenuStrip = ContextMenuStrip1

        foglio.Properties.DisplayVertLines = False


        foglio.MarkColHeader = False
        foglio.MarkRowHeader = False
        foglio.Model.Options.NumberedColHeaders = False
        foglio.Model.Options.NumberedRowHeaders = False
        foglio.DefaultRowHeight = 30
        foglio.ColWidthEntries.Add(New GridColWidth(0, 30))
        foglio.RowHeightEntries.Add(New GridRowHeight(0, 36))

        foglio.Properties.GridLineColor = Color.FromArgb(230, 230, 230)
        foglio.Properties.BackgroundColor = Color.White
        foglio.Properties.RowHeaders = False
        foglio.AllowDrop = True
        foglio.Font = Programma.fontNuovo

        foglio.EnterKeyBehavior = CType(4, GridDirectionType)

        foglio.Model.Options.WrapCellBehavior = GridWrapCellBehavior.WrapRow

        foglio.ActivateCurrentCellBehavior = CType(1, Syncfusion.Windows.Forms.Grid.GridCellActivateAction)

        foglio.BaseStylesMap("Standard").StyleInfo.ShowButtons = CType(3, GridShowButtons)

        foglio.BaseStylesMap("Standard").StyleInfo.Trimming = StringTrimming.EllipsisCharacter
        foglio.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = GridVerticalAlignment.Middle
        foglio.BaseStylesMap("Standard").StyleInfo.CultureInfo = My.Computer.Info.InstalledUICulture
        foglio.BaseStylesMap("Standard").StyleInfo.WrapText = False

        foglio.AllowRowResizeUsingCellBoundaries = False
        foglio.AllowColumnResizeUsingCellBoundaries = False

        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And (Not 16)
        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And (Not 16)

        foglio.ListBoxSelectionMode = SelectionMode.None


        ' Ten data columns (1 to 10) plus header column 0 cover the ECOL values up to GUIDLOCALE.
        foglio.ColCount = 10
        foglio(0, ECOL.LOCALE).Text = "LOCALE"
        foglio(0, ECOL.NOME).Text = "NOME"
        foglio(0, ECOL.POTENZA).Text = "POTENZA [W]"
        foglio(0, ECOL.L).Text = "L [cm]"
        foglio(0, ECOL.H).Text = "H [cm]"
        foglio(0, ECOL.p).Text = "P [cm]"
        foglio(0, ECOL.NEL).Text = "N°EL"
        foglio(0, ECOL.DT).Text = "ΔT"
        foglio(0, ECOL.ID).Text = "ID"

        foglio.ColStyles(ECOL.LOCALE).CellType = GridCellTypeName.ComboBox


        foglio.ColStyles(ECOL.LOCALE).WrapText = False
        foglio.ColStyles(ECOL.NOME).WrapText = False

        foglio.ColStyles(ECOL.LOCALE).Trimming = StringTrimming.EllipsisCharacter
        foglio.ColStyles(ECOL.NOME).Trimming = StringTrimming.EllipsisCharacter

        foglio.ColWidths(ECOL.NUMERO) = 30
        foglio.ColWidths(ECOL.LOCALE) = 300

        foglio.ColWidths(ECOL.DT) = 50
        ' NUMERO is sized twice; this later width of 50 is the one that stays.
        foglio.ColWidths(ECOL.NUMERO) = 50
        foglio.ColWidths(ECOL.POTENZA) = 150
        foglio.ColWidths(ECOL.L) = 70
        foglio.ColWidths(ECOL.H) = 70
        foglio.ColWidths(ECOL.p) = 70

        ' Sizes, element count, ΔT and both ids live in hidden columns so they survive editing and
        ' duplication without being shown.
        foglio.HideCols(ECOL.NEL) = True
        foglio.HideCols(ECOL.L) = True
        foglio.HideCols(ECOL.H) = True
        foglio.HideCols(ECOL.p) = True
        foglio.HideCols(ECOL.DT) = True
        foglio.HideCols(ECOL.ID) = True
        foglio.HideCols(ECOL.GUIDLOCALE) = True

        foglio.ColStyles(ECOL.L).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.H).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.p).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.NEL).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.POTENZA).HorizontalAlignment = GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.DT).HorizontalAlignment = GridHorizontalAlignment.Center

        foglio.Show()
        foglio.AllowRowResizeUsingCellBoundaries = False
        foglio.AllowColumnResizeUsingCellBoundaries = False
        ' The archive panel is refreshed only if it already exists; creaArchivioRad is what
        ' creates it when absent.
        If Not CtrRadiatori1 Is Nothing Then Me.CtrRadiatori1.Aggiorna()
    End Sub
    ''' <summary>
    ''' Pass a room guid to show and save only that room, or nothing to load every room.
    ''' </summary>
    Public Sub New_Load(Optional _guidlocale As String = "")
        On Error Resume Next

        Dim c As Integer = 0
        ' Clearing all rows first means a reload never keeps rows from an earlier load.
        foglio.RowCount = c

        listaMetodi = New System.Collections.Specialized.StringCollection
        listaMetodi.AddRange(New String() {"UNI 10200", "Standard"})

        listaTipi = New System.Collections.Specialized.StringCollection()

        For Each ee As clRadiatore.E_TIPO_CORPO_SCALDANTE_10200_2018 In System.Enum.GetValues(GetType(clRadiatore.E_TIPO_CORPO_SCALDANTE_10200_2018))
            listaTipi.Add(TERMOLOG.Archivi.Globale.GetEnumDescription(ee))
        Next


        listaLocali = New System.Collections.Specialized.StringCollection()
        listaIDLocali = New Dictionary(Of String, Integer)
        singoloLocale = (_guidlocale <> "")
        guidsingololocale = _guidlocale

        ' listaLocali receives every in-scope room name, duplicates included, while listaIDLocali
        ' keeps only the first position for each name.
        For Each l In frmMAIN.ilProgetto.locali
            If singoloLocale AndAlso l.guid <> _guidlocale Then Continue For

            listaLocali.Add(l.nome)
            If Not listaIDLocali.ContainsKey(l.nome) Then listaIDLocali.Add(l.nome, frmMAIN.ilProgetto.locali.IndexOf(l))

            ' c counts the rows written so far, so row c always matches the RowCount just grown.
            For Each pdrs In l.fancoil
                foglio.RowCount += 1
                c += 1
                foglio(c, ECOL.LOCALE).Text = l.nome
                ' Stores the room's list position as text, not its guid; Registra reads it back
                ' through IsNumeric.
                foglio(c, ECOL.GUIDLOCALE).Text = frmMAIN.ilProgetto.locali.IndexOf(l)
                foglio(c, ECOL.NOME).Text = pdrs.nome
                foglio(c, ECOL.L).Text = CStr(pdrs.L)
                foglio(c, ECOL.H).Text = CStr(pdrs.H)
                foglio(c, ECOL.p).Text = CStr(pdrs.P)
                foglio(c, ECOL.NEL).Text = CStr(pdrs.Nel)
                foglio(c, ECOL.POTENZA).Text = CStr(pdrs.potenza)
                foglio(c, ECOL.DT).Text = CStr(pdrs.deltaT)
                foglio(c, ECOL.ID).Text = CStr(pdrs.iddb)

            Next

        Next
        ' The combo is limited to the loaded room names, which in single-room mode is just that
        ' one room.
        foglio.ColStyles(ECOL.LOCALE).ShowButtons = CType(2, GridShowButtons)
        foglio.ColStyles(ECOL.LOCALE).CellType = GridCellTypeName.ComboBox
        foglio.ColStyles(ECOL.LOCALE).ChoiceList = listaLocali
        foglio.ColStyles(ECOL.LOCALE).ExclusiveChoiceList = True


        ' Three empty rows leave space for new entries; the test counts all project rooms, not
        ' only those in scope.
        If frmMAIN.ilProgetto.locali.Count > 0 Then foglio.RowCount += 3

        sistemaColonne()

    End Sub

    ''' <summary>
    ''' Every in-scope room loses its current fan coils, then each row with a name becomes a new
    ''' clFanCoil appended to its room. Rows without a name are discarded.
    ''' </summary>
    Public Sub Registra()
        ' Errors are swallowed one statement at a time. A POTENZA or ΔT text that CSng cannot
        ' convert leaves that field at the new object's default, and the row is still added.
        On Error Resume Next
        Dim Lo As ProgettoPDC.clLocale
        Dim ii As Integer


        For Each Lo In frmMAIN.ilProgetto.locali
            If singoloLocale AndAlso Lo.guid <> guidsingololocale Then Continue For
            Lo.fancoil.Clear()
        Next


        ' Rows are visited top to bottom, so each room's list keeps the grid order.
        For i = 1 To foglio.RowCount
            If foglio(i, ECOL.NOME).Text <> "" Then
                ' The row's room is found by index, and by the LOCALE text only when no index is stored.
                ii = -1
                If IsNumeric(foglio(i, ECOL.GUIDLOCALE).Text) Then
                    ii = foglio(i, ECOL.GUIDLOCALE).Text
                Else
                    ii = listaIDLocali(foglio(i, ECOL.LOCALE).Text)
                End If

                ' Clearing Lo means that if the room lookup below fails, the following Add fails
                ' too and the row is skipped. Without it, the row would go into the previous row's
                ' room.
                Lo = Nothing
                Lo = frmMAIN.ilProgetto.locali(ii)
                Dim pdrs As New clFanCoil
                pdrs.nome = foglio(i, ECOL.NOME).Text
                ' Sizes, element count and id are only set from numeric text; otherwise the
                ' object's defaults stay.
                If IsNumeric(foglio(i, ECOL.L).Text) Then pdrs.L = CSng(foglio(i, ECOL.L).Text)
                If IsNumeric(foglio(i, ECOL.H).Text) Then pdrs.H = CSng(foglio(i, ECOL.H).Text)
                If IsNumeric(foglio(i, ECOL.p).Text) Then pdrs.P = CSng(foglio(i, ECOL.p).Text)
                If IsNumeric(foglio(i, ECOL.NEL).Text) Then pdrs.Nel = CDec(foglio(i, ECOL.NEL).Text)
                pdrs.potenza = CSng(foglio(i, ECOL.POTENZA).Text)

                pdrs.deltaT = CSng(foglio(i, ECOL.DT).Text)

                If IsNumeric(foglio(i, ECOL.ID).Text) Then pdrs.iddb = CInt(foglio(i, ECOL.ID).Text)

                Lo.fancoil.Add(pdrs)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds the archive panel once, docked on the left and hidden until MostraArchivio shows it;
    ''' any later call returns at once.
    ''' </summary>
    Private Sub creaArchivioRad()
        On Error Resume Next

        If Not CtrRadiatori1 Is Nothing Then Exit Sub

        CtrRadiatori1 = New ctrRadiatori()

        'CtrRadiatori1
        Me.CtrRadiatori1.Dock = System.Windows.Forms.DockStyle.Left
        Me.CtrRadiatori1.Location = New System.Drawing.Point(0, 0)
        Me.CtrRadiatori1.Name = "CtrRadiatori1"
        Me.CtrRadiatori1.Size = New System.Drawing.Size(358, 536)
        Me.CtrRadiatori1.TabIndex = 37
        Me.CtrRadiatori1.Visible = False

        Me.Controls.Add(Me.CtrRadiatori1)
    End Sub

    ''' <summary>
    ''' NOME gets half of the width left after the scroll bar, a 5 px margin, LOCALE and POTENZA.
    ''' With a 1000 px grid and a 17 px scroll bar: (1000 − 17 − 5 − 300 − 150) / 2 = 264 px.
    ''' </summary>
    Public Sub sistemaColonne()
        On Error Resume Next
        Dim larghezzaRag As Single
        larghezzaRag = foglio.Width - SystemInformation.VerticalScrollBarWidth - 5
        larghezzaRag -= foglio.ColWidths(ECOL.LOCALE)
        larghezzaRag -= foglio.ColWidths(ECOL.POTENZA)
        larghezzaRag /= 2

        foglio.ColWidths(ECOL.NOME) = CInt(larghezzaRag)

        BordoSinistroGriglia()

    End Sub


    ''' <summary>
    ''' Returns the first name from "Ventilconvettore 1" to "Ventilconvettore 1000" not already used
    ''' in the grid; with 1 and 3 taken it returns 2. If all thousand are taken the loop ends on
    ''' 1000, and that name is returned anyway.
    ''' </summary>
    Private Function calcolaNome(riga As Integer) As String
        On Error Resume Next
        Dim a1 As String = "Ventilconvettore 1"
        Dim elencoNomi As New List(Of String)
        For ax = 1 To foglio.RowCount
            If foglio(ax, ECOL.NOME).Text = "" Then Continue For
            elencoNomi.Add(foglio(ax, ECOL.NOME).Text)
        Next
        For ax = 1 To 1000
            a1 = String.Format("Ventilconvettore {0}", ax.ToString)
            If Not elencoNomi.Contains(a1) Then Exit For
        Next

        Return a1
    End Function

    ''' <summary>
    ''' Fills each empty POTENZA, L, H, P and ΔT cell of riga from the nearest row above that holds
    ''' that value. Each column is handled on its own, so POTENZA may come from row 4 and ΔT from
    ''' row 2. Only empty cells are written, so the first match found going up wins. Afterwards an
    ''' empty name gets calcolaNome, an empty element count gets 1 and an empty ΔT gets 55, which
    ''' covers the first row.
    ''' </summary>
    Private Function rigaDaCompilare(riga As Integer)
        On Error Resume Next


        For i = riga - 1 To 1 Step -1
            If foglio(i, ECOL.POTENZA).Text <> "" Then
                If foglio(riga, ECOL.POTENZA).Text = "" Then foglio(riga, ECOL.POTENZA).Text = foglio(i, ECOL.POTENZA).Text
            End If

            If foglio(i, ECOL.L).Text <> "" Then
                If foglio(riga, ECOL.L).Text = "" Then foglio(riga, ECOL.L).Text = foglio(i, ECOL.L).Text
            End If

            If foglio(i, ECOL.H).Text <> "" Then
                If foglio(riga, ECOL.H).Text = "" Then foglio(riga, ECOL.H).Text = foglio(i, ECOL.H).Text
            End If

            If foglio(i, ECOL.p).Text <> "" Then
                If foglio(riga, ECOL.p).Text = "" Then foglio(riga, ECOL.p).Text = foglio(i, ECOL.p).Text
            End If

            If foglio(i, ECOL.DT).Text <> "" Then
                If foglio(riga, ECOL.DT).Text = "" Then foglio(riga, ECOL.DT).Text = foglio(i, ECOL.DT).Text
            End If
        Next

        If foglio(riga, ECOL.NOME).Text = "" Then foglio(riga, ECOL.NOME).Text = calcolaNome(riga)
        If foglio(riga, ECOL.NEL).Text = "" Then foglio(riga, ECOL.NEL).Text = "1"
        If foglio(riga, ECOL.DT).Text = "" Then foglio(riga, ECOL.DT).Text = 55
    End Function
    ''' <summary>
    ''' Sets the left border of LOCALE, and the right border of POTENZA where none exists yet, on
    ''' every row including the header. It must run again whenever rows are added.
    ''' </summary>
    Private Sub BordoSinistroGriglia()
        On Error Resume Next

        For i = 0 To foglio.RowCount
            foglio(i, ECOL.LOCALE).Borders.Left = Griglia.bordoGrigio220
            If Not foglio(i, ECOL.POTENZA).Borders.HasRight Then foglio(i, ECOL.POTENZA).Borders.Right = Griglia.bordoGrigio220
        Next
    End Sub
    ''' <summary>
    ''' True for the header row and for any index past the last row.
    ''' </summary>
    Private Function rigaProtetta(riga As Integer) As Boolean
        Select Case True
            Case (riga <= 0 Or riga > foglio.RowCount)
                Return True
            Case Else
                Return False

        End Select
    End Function
    ''' <summary>
    ''' Swaps the current row with the one above; on the first data row it only plays a warning
    ''' sound.
    ''' </summary>
    Private Sub UpRiga()
        On Error Resume Next
        If foglio.CurrentCell Is Nothing Then Exit Sub

        Dim colRif = foglio.CurrentCell.RowIndex
        If colRif <= 0 Then Exit Sub

        If colRif > 1 Then
            foglio.Rows.MoveRange(colRif, colRif - 1)
        Else
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
        End If


    End Sub
    ''' <summary>
    ''' Moves the current row down only when the row below has a room, so data rows never sink into
    ''' the trailing empty rows.
    ''' </summary>
    Private Sub DownRiga()
        On Error Resume Next
        If foglio.CurrentCell Is Nothing Then Exit Sub

        Dim colRif = foglio.CurrentCell.RowIndex
        If colRif <= 0 Then Exit Sub
        If foglio(colRif + 1, ECOL.LOCALE).Text.Trim = "" Then Exit Sub


        foglio.Rows.MoveRange(colRif, colRif + 1)
    End Sub

    ''' <summary>
    ''' Gives the top and bottom row of the first selected range, or the current row twice when
    ''' nothing is selected. If several ranges are selected, only the first counts.
    ''' </summary>
    Private Sub getDaA(ByRef Da As Integer, ByRef A As Integer)

        If foglio.Selections.Ranges.Count > 0 Then
            Da = foglio.Selections.Ranges(0).Top
            A = foglio.Selections.Ranges(0).Bottom

        Else
            Da = foglio.CurrentCell.RowIndex
            A = foglio.CurrentCell.RowIndex
        End If

    End Sub

    ''' <summary>
    ''' Hides the row buttons but leaves vis unchanged, so accendiPulsanti can bring back the same
    ''' set.
    ''' </summary>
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
    ''' Lines the row buttons up leftwards from 20 px inside the right edge of the row's LOCALE
    ''' cell, in the order delete, up, down, duplicate. Each button sits one button width left of
    ''' the previous one. Delete always shows; the others follow the row type, and every choice is
    ''' saved in vis.
    ''' </summary>
    Private Sub spostaPulsanti(riga As Integer, col As Integer)

        If foglio.CurrentCellRenderer Is Nothing Then Exit Sub


        Dim rngInfo As Rectangle = foglio.CurrentCellRenderer.GetCellBoundsCore(riga, ECOL.LOCALE)
        rngInfo.Offset(rngInfo.Width - 20, 0)
        ' Cell bounds are relative to the grid, so adding the grid's location turns them into this
        ' control's coordinates.
        rngInfo.Offset(foglio.Location)

        btnhoverElimina.Height = rngInfo.Height - 3
        btnhoverElimina.Left = rngInfo.Left - btnHoverDown.Width - 1
        btnhoverElimina.Top = rngInfo.Top + 1
        btnhoverElimina.Visible = True
        btnhoverElimina.BringToFront()
        vis(0) = True

        btnHoverUp.Height = btnhoverElimina.Height
        btnHoverUp.Location = New POINT(btnhoverElimina.Location.X - btnhoverElimina.Width, btnhoverElimina.Location.Y)
        ' CBool of the row type is True when its numeric value is non-zero; duplicate then copies
        ' the down button's visibility.
        btnHoverUp.Visible = CBool(tipoRiga(riga))
        btnHoverUp.BringToFront()
        vis(2) = btnHoverUp.Visible


        btnHoverDown.Height = btnhoverElimina.Height
        btnHoverDown.Location = New POINT(btnHoverUp.Location.X - btnHoverUp.Width, btnHoverUp.Location.Y)
        btnHoverDown.Visible = CBool(tipoRiga(riga))
        btnHoverDown.BringToFront()
        vis(3) = btnHoverDown.Visible

        btnHoverDuplica.Height = btnhoverElimina.Height
        btnHoverDuplica.Location = New POINT(btnHoverDown.Location.X - btnHoverDown.Width, btnHoverDown.Location.Y)
        btnHoverDuplica.Visible = btnHoverDown.Visible
        btnHoverDuplica.BringToFront()
        vis(1) = btnHoverDuplica.Visible


    End Sub
    ''' <summary>
    ''' A row counts as an element only when it is in range and has a room; a row with a name but no
    ''' room still counts as empty.
    ''' </summary>
    Private Function tipoRiga(riga As Integer) As ctrStrutture.E_RIGA
        Select Case True
            Case riga <= 0 OrElse riga > foglio.RowCount
                Return ctrStrutture.E_RIGA.Nulla
            Case foglio(riga, ECOL.LOCALE).Text = ""
                Return ctrStrutture.E_RIGA.Nulla
            Case Else
                Return ctrStrutture.E_RIGA.Elemento
        End Select
    End Function


    ''' <summary>
    ''' Gives riga a room. With exactly one room loaded it takes that room; otherwise it takes the
    ''' room of the nearest row above that has one, else of the nearest row below. If no row has a
    ''' room, both cells stay as they were.
    ''' </summary>
    Private Sub setLocale(riga As Integer)
        On Error Resume Next
        Dim ax As Integer
        If listaLocali.Count = 1 Then
            foglio(riga, ECOL.LOCALE).Text = listaLocali(0)
            foglio(riga, ECOL.GUIDLOCALE).Text = listaIDLocali(listaLocali(0))
        Else
            For ax = riga - 1 To 1 Step -1
                If foglio(ax, ECOL.LOCALE).Text <> "" Then
                    foglio(riga, ECOL.LOCALE).Text = foglio(ax, ECOL.LOCALE).Text
                    foglio(riga, ECOL.GUIDLOCALE).Text = foglio(ax, ECOL.GUIDLOCALE).Text
                    Exit Sub
                End If
            Next
            For ax = riga + 1 To foglio.RowCount
                If foglio(ax, ECOL.LOCALE).Text <> "" Then
                    foglio(riga, ECOL.LOCALE).Text = foglio(ax, ECOL.LOCALE).Text
                    foglio(riga, ECOL.GUIDLOCALE).Text = foglio(ax, ECOL.GUIDLOCALE).Text
                    Exit For
                End If
            Next


        End If
    End Sub

    ''' <summary>
    ''' Column widths are recomputed because showing or hiding the docked panel and splitter changes
    ''' the grid's width.
    ''' </summary>
    Public Sub MostraArchivio(mostra As Boolean)
        On Error Resume Next
        CtrRadiatori1.Visible = mostra
        Splitter1.Visible = mostra

        sistemaColonne()
        btnHoverArchivio.Visible = False


    End Sub

    ''' <summary>
    ''' Caps the visible room list at 15 rows: 40 rooms show 15 with a scroll bar, while 4 rooms
    ''' show 4.
    ''' </summary>
    Private Sub foglio_CurrentCellShowingDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellShowingDropDownEventArgs) Handles foglio.CurrentCellShowingDropDown
        spegniPulsanti()
        Dim grid As GridControlBase = TryCast(sender, GridControlBase)
        If grid IsNot Nothing Then
            Dim renderer As GridComboBoxCellRenderer = TryCast(grid.CurrentCell.Renderer, GridComboBoxCellRenderer)
            Dim n As Integer = renderer.ListBoxPart.Items.Count
            renderer.StyleInfo.Font = New GridFontInfo(Programma.fontNuovo)
            If n > 15 Then
                renderer.ListBoxPart.DropDownRows = 15
            Else
                renderer.ListBoxPart.DropDownRows = n
            End If
            CType(renderer.ListBoxPart, ListBox).Font = Programma.fontNuovo
        End If
    End Sub

    Private Sub foglio_CurrentCellActivated(sender As Object, e As EventArgs) Handles foglio.CurrentCellActivated
        If pEsci Then Exit Sub


        ' Buttons are moved only for data rows, never for the header.
        If foglio.CurrentCell.RowIndex > 0 AndAlso foglio.CurrentCell.RowIndex <= foglio.RowCount Then spostaPulsanti(foglio.CurrentCell.RowIndex, foglio.CurrentCell.ColIndex)


    End Sub

    ''' <summary>
    ''' If '.' or ',' is typed and it is not the culture separator, the key is swallowed and the
    ''' separator is appended to the end of the edited text instead. In a comma culture, typing 1.5
    ''' therefore gives 1,5.
    ''' </summary>
    Private Sub foglio_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles foglio.CurrentCellKeyPress
        If pEsci Then Exit Sub
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(sepDec)) Then
                Modificato = True
                e.Handled = True
                Dim renderer As GridTextBoxCellRenderer = CType(foglio.CurrentCell.Renderer, GridTextBoxCellRenderer)
                renderer.ControlText += sepDec
                renderer.TextBox.SelectionStart = renderer.TextBox.TextLength
                renderer.TextBox.SelectionLength = 1
            End If

        End If
        Modificato = True
    End Sub

    ''' <summary>
    ''' After a room is picked from the LOCALE combo, its list position is stored in GUIDLOCALE and
    ''' empty values are filled from the rows above. Editing then moves on to the NOME cell. If the
    ''' combo text is empty, nothing changes.
    ''' </summary>
    Private Sub foglio_CurrentCellCloseDropDown(sender As Object, e As PopupClosedEventArgs) Handles foglio.CurrentCellCloseDropDown
        On Error Resume Next
        If foglio.CurrentCell.Renderer.ControlText = "" Then
            Exit Sub
        End If

        Select Case True
            Case foglio.CurrentCell.ColIndex = 1

                foglio(foglio.CurrentCell.RowIndex, ECOL.GUIDLOCALE).Text = listaIDLocali(foglio.CurrentCell.Renderer.ControlText)
                ' Adding five rows when the last row gets a room keeps empty rows available below;
                ' borders are redrawn for the new rows.
                If foglio.CurrentCell.RowIndex = foglio.RowCount Then

                    foglio.RowCount += 5
                    BordoSinistroGriglia()
                End If

            Case Else


        End Select

        rigaDaCompilare(foglio.CurrentCell.RowIndex)
        If foglio(foglio.CurrentCell.RowIndex, ECOL.NOME).Text = "" Then foglio(foglio.CurrentCell.RowIndex, ECOL.NOME).Text = calcolaNome(foglio.CurrentCell.RowIndex)

        If foglio.CurrentCell.ColIndex = 1 Then
            foglio.CurrentCell.MoveRight(1)
            foglio.CurrentCell.BeginEdit()

        End If

        foglio.ActivateCurrentCellBehavior = CType(10, GridCellActivateAction)
    End Sub

    ''' <summary>
    ''' sender is used late-bound, so every control listed here must expose a symbolcolor property.
    ''' </summary>
    Private Sub btnHoverUp_MouseEnter(sender As Object, e As EventArgs) Handles btnHoverUp.MouseEnter, btnhoverElimina.MouseEnter, btnHoverDown.MouseEnter, btnHoverDuplica.MouseEnter, btnhoverNuovaRiga.MouseEnter, btnHoverArchivio.MouseEnter
        sender.symbolcolor = Color.FromArgb(80, 80, 80)
    End Sub

    Private Sub btnHoverUp_MouseLeave(sender As Object, e As EventArgs) Handles btnHoverUp.MouseLeave, btnhoverElimina.MouseLeave, btnHoverDown.MouseLeave, btnHoverDuplica.MouseLeave, btnhoverNuovaRiga.MouseLeave, btnHoverArchivio.MouseLeave
        sender.symbolcolor = Color.Gray
    End Sub

    ''' <summary>
    ''' Shared dispatcher for the hover buttons, the context menu items and the Delete key; nothing
    ''' happens without a current cell.
    ''' </summary>
    Private Sub btnhoverElimina_Click(sender As Object, e As EventArgs) Handles btnhoverElimina.Click, btnhoverNuovaRiga.Click, btnHoverDown.Click, btnHoverUp.Click, btnHoverDuplica.Click, btnHoverArchivio.Click
        If foglio.CurrentCell Is Nothing Then Exit Sub

        Dim Rri As Integer = foglio.CurrentCell.RowIndex

        Select Case True
            Case sender Is btnHoverUp

                If Not rigaProtetta(Rri) Then UpRiga()

            Case sender Is btnHoverDown
                If Not rigaProtetta(Rri) Then DownRiga()

            Case sender Is btnhoverNuovaRiga
                ' The Tag holds the row last hovered in foglio_MouseMove. Inserting at that index
                ' puts the new row above the hovered row, on the boundary where the button was
                ' drawn.
                If IsNumeric(btnhoverNuovaRiga.Tag) Then
                    Rri = btnhoverNuovaRiga.Tag

                    foglio.Rows.InsertRange(Rri, 1)

                    foglio(Rri, ECOL.LOCALE).Borders.Left = Griglia.bordoGrigio220
                End If

            Case sender Is btnhoverElimina
                ' Removes the whole selected row range, or the current row alone. It is refused
                ' when the current row is the header or past the end.
                If MsgBox("Vuoi eliminare gli elementi selezionati?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = vbNo Then Exit Sub

                Dim da, a As Integer
                getDaA(da, a)

                If Not rigaProtetta(Rri) Then foglio.Rows.RemoveRange(da, a)


            Case sender Is btnHoverDuplica

                ' Every column is copied, hidden ones included, so the copy keeps the same room,
                ' sizes and id. The name is copied as is, so both rows share it.
                foglio.Rows.InsertRange(Rri + 1, 1)
                BordoSinistroGriglia()
                foglio(Rri + 1, ECOL.LOCALE).Tag = foglio(Rri, ECOL.LOCALE).Tag
                For j = 1 To foglio.ColCount
                    foglio(Rri + 1, j).Text = foglio(Rri, j).Text


                    foglio(Rri + 1, j).CellType = foglio(Rri, j).CellType

                    foglio(Rri + 1, j).TextMargins = foglio(Rri, j).TextMargins
                    foglio(Rri + 1, j).ChoiceList = foglio(Rri, j).ChoiceList
                    foglio(Rri + 1, j).AutoCompleteInEditMode = GridComboSelectionOptions.None
                    foglio(Rri + 1, j).DropDownStyle = GridDropDownStyle.Editable
                    foglio(Rri + 1, j).ShowButtons = CType(3, GridShowButtons)

                Next

            Case sender Is btnHoverArchivio
                MostraArchivio(Not CtrRadiatori1.Visible)

        End Select


        foglio.Refresh()

    End Sub
    ''' <summary>
    ''' Copy is offered for any drag; the kind of data is checked only on drop.
    ''' </summary>
    Private Sub foglio_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles foglio.DragEnter
        e.Effect = DragDropEffects.Copy

    End Sub

    Private Sub foglio_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles foglio.DragOver
        e.Effect = DragDropEffects.Copy

    End Sub

    Private Sub foglio_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles foglio.DragDrop
        On Error Resume Next
        ' Only an AdvTree node is accepted, and its Tag must be the database id of the record to
        ' load.
        If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            Dim nodo As DevComponents.AdvTree.Node = e.Data.GetData("DevComponents.AdvTree.Node")
            Dim radOdb As New TERMOLOG.Archivi.clRadiatore
            Dim idb As Integer = nodo.Tag
            radOdb.readFromDB(idb, Nothing)
            Dim pf As Point = foglio.PointToClient(New Point(e.X, e.Y))
            Dim rr, cc As Integer
            foglio.PointToRowCol(pf, rr, cc)
            ' Dropping on the header row does nothing. The row first gets a room from its
            ' neighbours, then the record's a, d and b fill L, P and H; POTENZA is left as it was.
            If rr > 0 Then
                setLocale(rr)
                foglio(rr, ECOL.NOME).Text = radOdb.ToString


                foglio(rr, ECOL.L).Text = CStr(radOdb.a)
                foglio(rr, ECOL.p).Text = CStr(radOdb.d)
                foglio(rr, ECOL.H).Text = CStr(radOdb.b)

                ' An element count of 0 is stored as 1.
                foglio(rr, ECOL.NEL).Text = CStr(IIf(radOdb.numElementi = 0, 1, radOdb.numElementi))
                foglio(rr, ECOL.DT).Text = CStr(radOdb.DTTest)
                foglio(rr, ECOL.ID).Text = CStr(radOdb.idDB)

            End If

        End If

    End Sub



    Private Sub foglio_MouseMove(sender1 As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles foglio.MouseMove
        On Error Resume Next
        Dim rowIndex, columnIndex As Integer

        Dim p1 As New Point(e.X, e.Y)

        foglio.PointToRowCol(p1, rowIndex, columnIndex)
        ' The second lookup, half a row lower, decides the row, so the pointer picks the nearest
        ' row boundary. With 30 px rows, a point 10 px into row 3 maps to row 3 and one 20 px in
        ' maps to row 4. The new-row button is then drawn on that row's top edge.
        p1.Offset(0, foglio.DefaultRowHeight / 2)
        foglio.PointToRowCol(p1, rowIndex, columnIndex)
        ' Outside the LOCALE column the row buttons show only on rows with a room; over LOCALE
        ' they come back as last saved in vis.
        If columnIndex <> 1 Then
            If tipoRiga(rowIndex) = ctrStrutture.E_RIGA.Nulla Then
                spegniPulsanti()
            Else
                accendiPulsanti()
            End If
        Else
            accendiPulsanti()
        End If


        Dim rr As Rectangle = foglio.RangeInfoToRectangle(GridRangeInfo.Cell(rowIndex, 0))

        ' In the left half of the row header the new-row button is hidden.
        If columnIndex = 0 AndAlso e.X < rr.Left + rr.Width / 2 Then
            rowIndex = 0
            btnhoverNuovaRiga.Visible = False
            Exit Sub
        End If


        btnhoverNuovaRiga.Visible = True

        ' While the left button is held in the row header, the new-row button keeps its place and
        ' Tag.
        If e.Button = MouseButtons.Left And columnIndex = 0 Then
        Else
            If rowIndex > 0 Then
                btnhoverNuovaRiga.Left = Panel1.Width / 2 - btnhoverNuovaRiga.Width / 2
                btnhoverNuovaRiga.Top = rr.Top - btnhoverNuovaRiga.Height / 2
                btnhoverNuovaRiga.Visible = True
                btnhoverNuovaRiga.Tag = rowIndex
                btnhoverNuovaRiga.BringToFront()

            End If
        End If


        rr = foglio.RangeInfoToRectangle(GridRangeInfo.Cell(0, 0))
        ' The archive button stays hidden here but is centred on the header column, one header
        ' height below the corner cell's centre.
        btnHoverArchivio.Visible = False
        btnHoverArchivio.Left = foglio.Left + rr.Width / 2 - btnHoverArchivio.Width / 2
        btnHoverArchivio.Top = foglio.RowHeights(0) + rr.Top + rr.Height / 2 - btnHoverArchivio.Height / 2
        btnHoverArchivio.BringToFront()

    End Sub
    ''' <summary>
    ''' Keeps rows filled from the top down. A cell right of LOCALE cannot be entered until its row
    ''' has a room, and a LOCALE or header cell cannot be entered while the row above has none. With
    ''' row 5 empty, both NOME of row 5 and LOCALE of row 6 are refused.
    ''' </summary>
    Private Sub foglio_CurrentCellActivating(sender As Object, e As GridCurrentCellActivatingEventArgs) Handles foglio.CurrentCellActivating
        Select Case True
            Case e.ColIndex > ECOL.LOCALE
                If foglio(e.RowIndex, ECOL.LOCALE).Text = "" Then e.Cancel = True
            Case e.RowIndex > 1
                If foglio(e.RowIndex - 1, ECOL.LOCALE).Text = "" Then e.Cancel = True
        End Select

    End Sub

    ''' <summary>
    ''' Delete runs the same confirmed deletion as the hover button.
    ''' </summary>
    Private Sub foglio_KeyDown(sender As Object, e As KeyEventArgs) Handles foglio.KeyDown
        If e.KeyCode = Keys.Delete Then
            btnhoverElimina_Click(btnhoverElimina, e)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Scrolling makes the saved button positions stale, so vis is reset to all False and the
    ''' buttons stay hidden until a cell is activated again.
    ''' </summary>
    Private Sub foglio_TopRowChanged(sender As Object, e As GridRowColIndexChangedEventArgs) Handles foglio.TopRowChanged
        ReDim vis(4)
        spegniPulsanti()

    End Sub

    ''' <summary>
    ''' Clicks that would select whole columns are cancelled.
    ''' </summary>
    Private Sub foglio_SelectionChanging(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridSelectionChangingEventArgs) Handles foglio.SelectionChanging
        On Error Resume Next
        If e.ClickRange.IsCols Then

            e.Cancel = True
            Exit Sub

        End If
    End Sub
    ''' <summary>
    ''' The menu entry inserts at whatever row the new-row button's Tag last received from hovering.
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
    '''''''''''''''''''''''''''''''''' END MODULI GRIGLIA '''''''''''''''''''''''''''''''''

    Friend WithEvents CtrRadiatori1 As ctrRadiatori

End Class
