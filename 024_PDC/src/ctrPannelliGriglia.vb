' Edits the heating panels of a project's rooms in a Syncfusion grid, one row per panel, with the
' room chosen from a combo and the other panel data held in hidden columns. New_Load fills the
' grid from frmMAIN.ilProgetto.locali, either for every room or for the one whose guid is passed,
' and Registra writes the rows back into the same rooms. New_Load must run first, because it sets
' the room-name-to-index map and the single-room scope that Registra and the edit handlers rely
' on. Floating hover buttons, the context menu and the Delete key all go through one click handler
' to move, insert, duplicate or delete rows. Dropping a node from the radiator archive tree fills
' a row from the archive record.
Imports TERMOLOG.Strumenti

Public Class ctrPannelliGriglia

    ''' <summary>
    ''' The enum values are used directly as grid column numbers, so NUMERO is the header column 0
    ''' and GUIDLOCALE is column 9, the last one allowed by ColCount = 9.
    ''' </summary>
    Private Enum ECOL As Integer
        NUMERO
        LOCALE
        NOME
        RESA
        L
        H
        p
        DT
        ID
        GUIDLOCALE
    End Enum

    ''' <summary>
    ''' Visibility flags of the hover buttons (0 delete, 1 duplicate, 2 up, 3 down), recorded by
    ''' spostaPulsanti so that accendiPulsanti can restore them after spegniPulsanti hid them.
    ''' </summary>
    Dim vis(4) As Boolean

    Dim listaTipi As New Specialized.StringCollection
    Dim listaMetodi As New Specialized.StringCollection
    ''' <summary>
    ''' Room names offered in the LOCALE combo; listaIDLocali maps each name to the room's index in
    ''' the project list, keeping only the first index when two rooms share a name.
    ''' </summary>
    Dim listaLocali As New Specialized.StringCollection
    Dim pRadAttacchi As New Specialized.StringCollection
    Dim pRadVernice As New Specialized.StringCollection
    Dim pRadProtezione As New Specialized.StringCollection
    Dim listaIDLocali As New Dictionary(Of String, Integer)

    ''' <summary>
    ''' Set by New_Load and read again by Registra, so saving touches only the rooms that were
    ''' loaded.
    ''' </summary>
    Dim singoloLocale As Boolean
    Dim guidsingololocale As String

    ''' <summary>
    ''' Decimal separator of the current culture, taken as the second character of 1.5 formatted as
    ''' text; for example "1,5" gives ",".
    ''' </summary>
    Dim sepDec As String = CStr(1.5).Substring(1, 1)
    Dim pEsci As Boolean
    Dim Modificato As Boolean

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        initform()
    End Sub

    Private Sub initform()
        ' Any setting that fails is skipped and the remaining settings are still applied.
        On Error Resume Next
        pRadAttacchi.AddRange({"-", "Alto-Basso", "Basso stesso lato", "Basso-opposti"})
        pRadVernice.AddRange({"-", "Olio", "Alluminio-Bronzo"})
        pRadProtezione.AddRange({"-", "Mensola", "Nicchia", "Carter aperto", "Lamiera forata"})

        Griglia.initGrigliaMetro(foglio)
        foglio.ContextMenuStrip = ContextMenuStrip1
        foglio.Properties.DisplayVertLines = False
        foglio.MarkColHeader = False
        foglio.MarkRowHeader = False
        foglio.Model.Options.NumberedColHeaders = False
        foglio.Model.Options.NumberedRowHeaders = False
        foglio.DefaultRowHeight = 30

        ' Column 0 gets width 30 here, but the later ColWidths(ECOL.NUMERO) = 50 is the value that
        ' remains in effect.
        foglio.ColWidthEntries.Add(New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 30))
        foglio.RowHeightEntries.Add(New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 36))

        foglio.Properties.GridLineColor = Color.FromArgb(230, 230, 230)
        foglio.Properties.BackgroundColor = Color.White

        foglio.Properties.RowHeaders = False

        foglio.AllowDrop = True

        foglio.Font = Programma.fontNuovo

        foglio.EnterKeyBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        foglio.Model.Options.WrapCellBehavior = CType(1, Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior)

        foglio.ActivateCurrentCellBehavior = CType(1, Syncfusion.Windows.Forms.Grid.GridCellActivateAction)

        foglio.BaseStylesMap("Standard").StyleInfo.ShowButtons = CType(3, Syncfusion.Windows.Forms.Grid.GridShowButtons)
        foglio.BaseStylesMap("Standard").StyleInfo.Trimming = StringTrimming.EllipsisCharacter
        foglio.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        foglio.BaseStylesMap("Standard").StyleInfo.CultureInfo = My.Computer.Info.InstalledUICulture
        foglio.BaseStylesMap("Standard").StyleInfo.WrapText = False

        foglio.AllowRowResizeUsingCellBoundaries = False
        foglio.AllowColumnResizeUsingCellBoundaries = False

        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not 16
        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not 16

        foglio.ListBoxSelectionMode = SelectionMode.None

        ' ColCount excludes the header column, so columns 1 to 9 exist; row 0 holds the header
        ' captions.
        foglio.ColCount = 9
        foglio(0, 1).Text = "LOCALE"
        foglio(0, 2).Text = "NOME"
        foglio(0, 3).Text = "RESA [W/m²]"
        foglio(0, 4).Text = "L [cm]"
        foglio(0, 5).Text = "H [cm]"
        foglio(0, 6).Text = "P [cm]"
        foglio(0, 7).Text = "ΔT"
        foglio(0, 8).Text = "ID"

        foglio.ColStyles(ECOL.LOCALE).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.ComboBox
        foglio.ColStyles(ECOL.LOCALE).WrapText = False
        foglio.ColStyles(ECOL.NOME).WrapText = False
        foglio.ColStyles(ECOL.LOCALE).Trimming = StringTrimming.EllipsisCharacter
        foglio.ColStyles(ECOL.NOME).Trimming = StringTrimming.EllipsisCharacter
        foglio.ColWidths(ECOL.NUMERO) = 30

        foglio.ColWidths(ECOL.RESA) = 180
        foglio.ColWidths(ECOL.LOCALE) = 300
        foglio.ColWidths(ECOL.DT) = 50
        foglio.ColWidths(ECOL.NUMERO) = 50
        foglio.ColWidths(ECOL.L) = 70
        foglio.ColWidths(ECOL.H) = 70
        foglio.ColWidths(ECOL.p) = 70

        ' Only the row-number, LOCALE and RESA columns stay visible; the hidden columns still
        ' carry the values that Registra reads.
        foglio.HideCols(ECOL.NOME) = True
        foglio.HideCols(ECOL.L) = True
        foglio.HideCols(ECOL.H) = True
        foglio.HideCols(ECOL.p) = True
        foglio.HideCols(ECOL.DT) = True
        foglio.HideCols(ECOL.ID) = True
        foglio.HideCols(ECOL.GUIDLOCALE) = True

        foglio.ColStyles(ECOL.L).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.H).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.p).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.DT).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        foglio.ColStyles(ECOL.RESA).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        foglio.Show()
        foglio.AllowRowResizeUsingCellBoundaries = False
        foglio.AllowColumnResizeUsingCellBoundaries = False

        ' Refreshes the archive control only when it already exists; creaArchivioRad is the method
        ' that builds it.
        If CtrRadiatori1 IsNot Nothing Then
            CtrRadiatori1.Aggiorna()
        End If
    End Sub

    ''' <summary>
    ''' Setting RowCount to 0 empties the grid before it is rebuilt. A non-empty guid limits loading
    ''' to that single room, and that choice is stored for Registra. Example: two rooms with 2 and 1
    ''' panels fill rows 1 to 3, and 3 blank rows are then added, giving RowCount 6.
    ''' </summary>
    Public Sub New_Load(Optional _guidlocale As String = "")
        On Error Resume Next

        Dim c As Integer = 0
        foglio.RowCount = c

        listaMetodi = New Specialized.StringCollection
        listaMetodi.AddRange({"UNI 10200", "Standard"})

        listaTipi = New Specialized.StringCollection
        For Each t As Object In [Enum].GetValues(GetType(clRadiatore.E_TIPO_CORPO_SCALDANTE_10200_2018))
            listaTipi.Add(TERMOLOG.Archivi.Globale.GetEnumDescription(t))
        Next

        listaLocali = New Specialized.StringCollection
        listaIDLocali.Clear()
        singoloLocale = (_guidlocale <> "")
        guidsingololocale = _guidlocale
        ' Rooms are visited in project order, and every panel of a room becomes the next row.
        For Each le As ProgettoPDC.clLocale In frmMAIN.ilProgetto.locali
            If (singoloLocale AndAlso le.guid <> _guidlocale) Then
                Continue For
            End If
            listaLocali.Add(le.nome)
            If Not listaIDLocali.ContainsKey(le.nome) Then
                listaIDLocali.Add(le.nome, frmMAIN.ilProgetto.locali.IndexOf(le))
            End If
            For Each pe As clPannello In le.pannelli
                foglio.RowCount += 1
                c += 1

                foglio(c, ECOL.LOCALE).Text = le.nome
                ' The hidden GUIDLOCALE column stores the room's index in the project list, not
                ' its guid; Registra and the combo handler both use it that way.
                foglio(c, ECOL.GUIDLOCALE).Text = frmMAIN.ilProgetto.locali.IndexOf(le)
                foglio(c, ECOL.NOME).Text = pe.nome
                foglio(c, ECOL.L).Text = pe.L
                foglio(c, ECOL.H).Text = pe.H
                foglio(c, ECOL.p).Text = pe.P
                foglio(c, ECOL.RESA).Text = pe.potenza
                foglio(c, ECOL.DT).Text = pe.deltaT
                foglio(c, ECOL.ID).Text = pe.iddb
            Next
        Next

        foglio.ColStyles(ECOL.LOCALE).ShowButtons = CType(2, Syncfusion.Windows.Forms.Grid.GridShowButtons)
        foglio.ColStyles(ECOL.LOCALE).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.ComboBox
        foglio.ColStyles(ECOL.LOCALE).ChoiceList = listaLocali
        foglio.ColStyles(ECOL.LOCALE).ExclusiveChoiceList = True

        ' The blank rows for new entries are added whenever the project has any room, even in
        ' single-room mode.
        If (frmMAIN.ilProgetto.locali.Count > 0) Then
            foglio.RowCount += 3
        End If
        sistemaColonne()
    End Sub

    ''' <summary>
    ''' Clears the panels of every room in scope first, so the grid rows become the only source; a
    ''' room in scope with no rows ends up with no panels.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        For Each le As ProgettoPDC.clLocale In frmMAIN.ilProgetto.locali
            If (singoloLocale AndAlso le.guid <> guidsingololocale) Then
                Continue For
            End If
            le.pannelli.Clear()
        Next

        Dim k As Integer
        For i As Integer = 1 To foglio.RowCount
            ' A row is saved only if it has a name and a numeric room index; blank trailing rows
            ' and rows that never got a room are skipped.
            If foglio(i, ECOL.NOME).Text <> "" AndAlso IsNumeric(foglio(i, ECOL.GUIDLOCALE).Text) Then
                k = foglio(i, ECOL.GUIDLOCALE).Text
                Dim loc As ProgettoPDC.clLocale = frmMAIN.ilProgetto.locali(k)

                Dim p As New clPannello
                p.nome = foglio(i, ECOL.NOME).Text
                ' A non-numeric L, H, P, RESA or ID leaves that field at the default of the new
                ' clPannello, while deltaT is always copied as text.
                If IsNumeric(foglio(i, ECOL.L).Text) Then p.L = foglio(i, ECOL.L).Text
                If IsNumeric(foglio(i, ECOL.H).Text) Then p.H = foglio(i, ECOL.H).Text
                If IsNumeric(foglio(i, ECOL.p).Text) Then p.P = foglio(i, ECOL.p).Text
                If IsNumeric(foglio(i, ECOL.RESA).Text) Then p.potenza = foglio(i, ECOL.RESA).Text
                p.deltaT = foglio(i, ECOL.DT).Text
                If IsNumeric(foglio(i, ECOL.ID).Text) Then p.iddb = foglio(i, ECOL.ID).Text

                loc.pannelli.Add(p)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the archive control once, hidden and docked left; a second call returns at once.
    ''' </summary>
    Private Sub creaArchivioRad()
        On Error Resume Next
        If CtrRadiatori1 IsNot Nothing Then Exit Sub
        CtrRadiatori1 = New TERMOLOG.Archivi.ctrRadiatori
        CtrRadiatori1.Dock = DockStyle.Left
        CtrRadiatori1.Location = New System.Drawing.Point(0, 0)
        CtrRadiatori1.Name = "CtrRadiatori1"
        CtrRadiatori1.Size = New System.Drawing.Size(358, 536)
        CtrRadiatori1.TabIndex = 37
        CtrRadiatori1.Visible = False
        Me.Controls.Add(CtrRadiatori1)
    End Sub

    ''' <summary>
    ''' Gives the hidden NOME column half of the width left over after RESA, LOCALE, the scrollbar
    ''' and a 5 px margin. Example: width 800 and a 17 px scrollbar give 778 − 180 − 300 = 298, so
    ''' NOME becomes 149.
    ''' </summary>
    Public Sub sistemaColonne()
        On Error Resume Next
        Dim extra As Single = foglio.Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth - 5
        extra -= foglio.ColWidths(ECOL.RESA)
        extra -= foglio.ColWidths(ECOL.LOCALE)
        extra /= 2
        foglio.ColWidths(ECOL.NOME) = extra

        BordoSinistroGriglia()
    End Sub

    ''' <summary>
    ''' Collects every name in the NOME column and returns the first "Pannello n", for n from 1 to
    ''' 1000, that is not taken. Example: with "Pannello 1" and "Pannello 3" in use it returns
    ''' "Pannello 2"; if all 1000 are used, the loop ends on "Pannello 1000".
    ''' </summary>
    Private Function calcolaNome(riga As Integer) As String
        On Error Resume Next
        Dim nome As String = "Pannello 1"

        Dim a As New List(Of String)
        For i As Integer = 1 To foglio.RowCount
            If foglio.Item(i, ECOL.NOME).Text <> "" Then
                a.Add(foglio.Item(i, ECOL.NOME).Text)
            End If
        Next

        For i As Integer = 1 To 1000
            nome = String.Format("Pannello {0}", i.ToString())
            If a.Contains(nome) Then
                Continue For
            End If
            Exit For
        Next
        Return nome
    End Function

    ''' <summary>
    ''' Scans upward from the row above and copies RESA, L, H, P and DT into cells of this row that
    ''' are still empty. Because each copy checks that the target is still empty, the nearest filled
    ''' row above wins for each column.
    ''' </summary>
    Private Function rigaDaCompilare(riga As Integer)
        On Error Resume Next

        Dim res
        For i As Integer = riga - 1 To 1 Step -1
            If foglio(i, ECOL.RESA).Text <> "" AndAlso foglio(riga, ECOL.RESA).Text = "" Then
                foglio(riga, ECOL.RESA).Text = foglio(i, ECOL.RESA).Text
            End If
            If foglio(i, ECOL.L).Text <> "" AndAlso foglio(riga, ECOL.L).Text = "" Then
                foglio(riga, ECOL.L).Text = foglio(i, ECOL.L).Text
            End If
            If foglio(i, ECOL.H).Text <> "" AndAlso foglio(riga, ECOL.H).Text = "" Then
                foglio(riga, ECOL.H).Text = foglio(i, ECOL.H).Text
            End If
            If foglio(i, ECOL.p).Text <> "" AndAlso foglio(riga, ECOL.p).Text = "" Then
                foglio(riga, ECOL.p).Text = foglio(i, ECOL.p).Text
            End If
            If foglio(i, ECOL.DT).Text <> "" AndAlso foglio(riga, ECOL.DT).Text = "" Then
                foglio(riga, ECOL.DT).Text = foglio(i, ECOL.DT).Text
            End If
        Next
        If foglio(riga, ECOL.NOME).Text = "" Then
            foglio(riga, ECOL.NOME).Text = calcolaNome(riga)
        End If
        ' Cells that no earlier row could fill fall back to ΔT 55 and output 100.
        If foglio(riga, ECOL.DT).Text = "" Then foglio(riga, ECOL.DT).Text = 55
        If foglio(riga, ECOL.RESA).Text = "" Then foglio(riga, ECOL.RESA).Text = 100

        Return res
    End Function

    ''' <summary>
    ''' Redraws the left border of LOCALE and the right border of RESA on every row, header
    ''' included; the right border is set only where none exists. It is called again after rows are
    ''' added or inserted.
    ''' </summary>
    Private Sub BordoSinistroGriglia()
        On Error Resume Next
        For i As Integer = 0 To foglio.RowCount
            foglio(i, ECOL.LOCALE).Borders.Left = Griglia.bordoGrigio220
            If Not foglio.Item(i, ECOL.RESA).Borders.HasRight Then foglio(i, ECOL.RESA).Borders.Right = Griglia.bordoGrigio220
        Next
    End Sub

    ''' <summary>
    ''' True for the header row and for any index past the last row.
    ''' </summary>
    Private Function rigaProtetta(riga As Integer) As Boolean
        Return riga <= 0 Or riga > foglio.RowCount
    End Function

    ''' <summary>
    ''' Moves the current row up one place; on row 1 it only beeps, so the header is never swapped.
    ''' </summary>
    Private Sub UpRiga()
        On Error Resume Next
        If foglio.CurrentCell Is Nothing Then Exit Sub
        Dim r As Integer = foglio.CurrentCell.RowIndex
        If r <= 0 Then Exit Sub
        If r > 1 Then
            foglio.Rows.MoveRange(r, r - 1)
        Else
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Moves the current row down only if the next row already has a room, so filled rows cannot be
    ''' pushed into the blank rows at the end.
    ''' </summary>
    Private Sub DownRiga()
        On Error Resume Next
        If foglio.CurrentCell Is Nothing Then Exit Sub
        Dim r As Integer = foglio.CurrentCell.RowIndex
        If r <= 0 Then Exit Sub
        If foglio(r + 1, ECOL.LOCALE).Text.Trim = "" Then Exit Sub
        foglio.Rows.MoveRange(r, r + 1)
    End Sub

    ''' <summary>
    ''' Takes the row span from the first selected range, or from the current cell when nothing is
    ''' selected.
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
    ''' Places the hover buttons at the right edge of the LOCALE cell of the given row, shifted by
    ''' the grid's location into this control's coordinates. They form a chain leftward: delete,
    ''' then up, down and duplicate, each one button width further left. Delete is always shown; the
    ''' other three appear only for rows that have a room.
    ''' </summary>
    Private Sub spostaPulsanti(riga As Integer, col As Integer)
        If foglio.CurrentCellRenderer Is Nothing Then Exit Sub
        Dim b As Rectangle = foglio.CurrentCellRenderer.GetCellBoundsCore(riga, 1)
        b.Offset(b.Width - 20, 0)
        b.Offset(foglio.Location)
        btnhoverElimina.Height = b.Height - 3
        btnhoverElimina.Left = b.Left - btnHoverDown.Width - 1
        btnhoverElimina.Top = b.Top + 1
        btnhoverElimina.Visible = True
        btnhoverElimina.BringToFront()
        vis(0) = True

        btnHoverUp.Height = btnhoverElimina.Height
        btnHoverUp.Location = New System.Drawing.Point(btnhoverElimina.Location.X - btnhoverElimina.Width, btnhoverElimina.Location.Y)
        btnHoverUp.Visible = (tipoRiga(riga) <> ctrStrutture.E_RIGA.Nulla)
        btnHoverUp.BringToFront()
        vis(2) = btnHoverUp.Visible

        btnHoverDown.Height = btnhoverElimina.Height
        btnHoverDown.Location = New System.Drawing.Point(btnHoverUp.Location.X - btnHoverUp.Width, btnHoverUp.Location.Y)
        btnHoverDown.Visible = (tipoRiga(riga) <> ctrStrutture.E_RIGA.Nulla)
        btnHoverDown.BringToFront()
        vis(3) = btnHoverDown.Visible

        btnHoverDuplica.Height = btnhoverElimina.Height
        btnHoverDuplica.Location = New System.Drawing.Point(btnHoverDown.Location.X - btnHoverDown.Width, btnHoverDown.Location.Y)
        btnHoverDuplica.Visible = btnHoverDown.Visible
        btnHoverDuplica.BringToFront()
        vis(1) = btnHoverDuplica.Visible
    End Sub

    ''' <summary>
    ''' A row counts as an element only when it is in range and has a room name; ctrStrutture's
    ''' row-type enum is reused for this.
    ''' </summary>
    Private Function tipoRiga(riga As Integer) As ctrStrutture.E_RIGA
        If riga <= 0 OrElse riga > foglio.RowCount Then Return ctrStrutture.E_RIGA.Nulla
        If foglio(riga, ECOL.LOCALE).Text = "" Then Return ctrStrutture.E_RIGA.Nulla
        Return ctrStrutture.E_RIGA.Elemento
    End Function

    ''' <summary>
    ''' With exactly one room available, that room is used; otherwise the room and its index are
    ''' copied from the nearest filled row above, or failing that from the nearest one below. If no
    ''' row has a room, the row stays empty.
    ''' </summary>
    Private Sub setLocale(riga As Integer)
        On Error Resume Next
        If listaLocali.Count = 1 Then
            foglio(riga, ECOL.LOCALE).Text = listaLocali(0)
            foglio(riga, ECOL.GUIDLOCALE).Text = listaIDLocali(listaLocali(0))
        Else
            For r As Integer = riga - 1 To 1 Step -1
                If foglio(r, ECOL.LOCALE).Text <> "" Then
                    foglio(riga, ECOL.LOCALE).Text = foglio(r, ECOL.LOCALE).Text
                    foglio(riga, ECOL.GUIDLOCALE).Text = foglio(r, ECOL.GUIDLOCALE).Text
                    Exit Sub
                End If
            Next

            For r As Integer = riga + 1 To foglio.RowCount
                If foglio(r, ECOL.LOCALE).Text <> "" Then
                    foglio(riga, ECOL.LOCALE).Text = foglio(r, ECOL.LOCALE).Text
                    foglio(riga, ECOL.GUIDLOCALE).Text = foglio(r, ECOL.GUIDLOCALE).Text
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the archive together with its splitter, then recomputes the NOME width
    ''' because the grid's width has changed.
    ''' </summary>
    Public Sub MostraArchivio(mostra As Boolean)
        On Error Resume Next
        CtrRadiatori1.Visible = mostra
        Splitter1.Visible = mostra
        sistemaColonne()
        btnHoverArchivio.Visible = False
    End Sub

#Region "GRIGLIA MOUSE E KEY"

    ''' <summary>
    ''' Hides the hover buttons while the list is open and limits it to 15 visible rows. Example: 20
    ''' rooms show 15 rows with scrolling, while 4 rooms show exactly 4.
    ''' </summary>
    Private Sub foglio_CurrentCellShowingDropDown(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellShowingDropDownEventArgs) Handles foglio.CurrentCellShowingDropDown
        spegniPulsanti()
        Dim g As Syncfusion.Windows.Forms.Grid.GridControlBase = TryCast(sender, Syncfusion.Windows.Forms.Grid.GridControlBase)
        If g IsNot Nothing Then
            Dim currentCell As Syncfusion.Windows.Forms.Grid.GridCurrentCell = g.CurrentCell
            Dim comboBox As Syncfusion.Windows.Forms.Grid.GridComboBoxCellRenderer = TryCast(currentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridComboBoxCellRenderer)
            Dim ct As Integer = comboBox.ListBoxPart.Items.Count
            comboBox.StyleInfo.Font = New Syncfusion.Windows.Forms.Grid.GridFontInfo(Programma.fontNuovo)
            If ct > 15 Then
                comboBox.ListBoxPart.DropDownRows = 15
            Else
                comboBox.ListBoxPart.DropDownRows = ct
            End If
            comboBox.ListBoxPart.Font = Programma.fontNuovo

        End If
    End Sub

    ''' <summary>
    ''' Repositions the hover buttons for the newly activated row; the header and rows out of range
    ''' are ignored.
    ''' </summary>
    Private Sub foglio_CurrentCellActivated(sender As Object, e As EventArgs) Handles foglio.CurrentCellActivated
        If pEsci Then Exit Sub
        If foglio.CurrentCell.RowIndex > 0 AndAlso foglio.CurrentCell.RowIndex <= foglio.RowCount Then
            spostaPulsanti(foglio.CurrentCell.RowIndex, foglio.CurrentCell.ColIndex)
        End If
    End Sub

    ''' <summary>
    ''' When "." or "," is typed and it differs from the culture separator, the key is swallowed and
    ''' the culture separator is appended instead. Example: with sepDec "," typing "." appends ",".
    ''' The caret is then moved to the end of the text.
    ''' </summary>
    Private Sub foglio_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles foglio.CurrentCellKeyPress
        If pEsci Then Exit Sub
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(sepDec)) Then
                Modificato = True
                e.Handled = True
                Dim t As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = foglio.CurrentCell.Renderer
                t.ControlText += sepDec
                t.TextBox.SelectionStart = t.TextBox.TextLength
                t.TextBox.SelectionLength = 1
            End If
        End If
        Modificato = True
    End Sub

    ''' <summary>
    ''' Runs after a combo choice. In the LOCALE column it stores the chosen room's index, and on
    ''' the last row it adds 5 rows so there is always room to continue. It then completes the row's
    ''' defaults and moves editing one cell to the right.
    ''' </summary>
    Private Sub foglio_CurrentCellCloseDropDown(sender As Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles foglio.CurrentCellCloseDropDown
        On Error Resume Next
        If foglio.CurrentCell.Renderer.ControlText = "" Then Exit Sub

        Select Case True
            Case foglio.CurrentCell.ColIndex = ECOL.LOCALE
                foglio.Item(foglio.CurrentCell.RowIndex, ECOL.GUIDLOCALE).Text = listaIDLocali(foglio.CurrentCell.Renderer.ControlText)
                If foglio.CurrentCell.RowIndex = foglio.RowCount Then
                    foglio.RowCount += 5
                    BordoSinistroGriglia()
                End If
            Case Else

        End Select

        rigaDaCompilare(foglio.CurrentCell.RowIndex)
        If foglio.Item(foglio.CurrentCell.RowIndex, ECOL.NOME).Text = "" Then
            foglio.Item(foglio.CurrentCell.RowIndex, ECOL.NOME).Text = calcolaNome(foglio.CurrentCell.RowIndex)
        End If

        If foglio.CurrentCell.ColIndex = ECOL.LOCALE Then
            foglio.CurrentCell.MoveRight(1)
            foglio.CurrentCell.BeginEdit()
        End If

        foglio.ActivateCurrentCellBehavior = CType(10, Syncfusion.Windows.Forms.Grid.GridCellActivateAction)
    End Sub

    ''' <summary>
    ''' symbolcolor is resolved at run time on whichever button raised the event; the same holds on
    ''' mouse leave.
    ''' </summary>
    Private Sub btnHoverUp_MouseEnter(sender As Object, e As EventArgs) Handles btnhoverElimina.MouseEnter, btnHoverDuplica.MouseEnter, btnHoverUp.MouseEnter, btnHoverDown.MouseEnter, btnhoverNuovaRiga.MouseEnter, btnHoverArchivio.MouseEnter
        sender.symbolcolor = Color.FromArgb(80, 80, 80)
    End Sub
    Private Sub btnHoverUp_MouseLeave(sender As Object, e As EventArgs) Handles btnhoverElimina.MouseLeave, btnHoverDuplica.MouseLeave, btnHoverUp.MouseLeave, btnHoverDown.MouseLeave, btnhoverNuovaRiga.MouseLeave, btnHoverArchivio.MouseLeave
        sender.symbolcolor = Color.Gray
    End Sub

    ''' <summary>
    ''' One handler for every hover button, keyed on the sender's identity; the context menu and the
    ''' Delete key reuse it by passing the matching button.
    ''' </summary>
    Private Sub btnhoverElimina_Click(sender As Object, e As EventArgs) Handles btnHoverUp.Click, btnHoverDuplica.Click, btnHoverDown.Click, btnhoverNuovaRiga.Click, btnhoverElimina.Click, btnHoverArchivio.Click
        If foglio.CurrentCell Is Nothing Then Exit Sub
        Dim r As Integer = foglio.CurrentCell.RowIndex

        Select Case True
            Case sender Is btnHoverUp
                If Not rigaProtetta(r) Then UpRiga()

            Case sender Is btnHoverDown
                If Not rigaProtetta(r) Then DownRiga()

            Case sender Is btnhoverNuovaRiga
                ' The new-row button's Tag holds the row under its top edge, set by
                ' foglio_MouseMove, so the empty row is inserted before that row.
                If IsNumeric(btnhoverNuovaRiga.Tag) Then
                    r = btnhoverNuovaRiga.Tag
                    foglio.Rows.InsertRange(r, 1)
                    foglio.Item(r, ECOL.LOCALE).Borders.Left = Griglia.bordoGrigio220
                End If

            Case sender Is btnhoverElimina
                ' Answering No leaves without deleting and also skips the Refresh at the end.
                If MsgBox("Vuoi eliminare gli elementi selezionati?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = vbNo Then Exit Sub
                Dim da, a As Integer
                getDaA(da, a)
                If Not rigaProtetta(r) Then
                    foglio.Rows.RemoveRange(da, a)
                End If

            ' Inserts a row below and copies the text and cell style column by column, so the
            ' hidden room index and data columns go with it.
            Case sender Is btnHoverDuplica
                foglio.Rows.InsertRange(r + 1, 1)
                BordoSinistroGriglia()

                foglio.Item(r + 1, ECOL.LOCALE).Tag = foglio.Item(r, ECOL.LOCALE).Tag
                For c = 1 To foglio.ColCount
                    foglio.Item(r + 1, c).Text = foglio.Item(r, c).Text
                    foglio.Item(r + 1, c).CellType = foglio.Item(r, c).CellType
                    foglio.Item(r + 1, c).TextMargins = foglio.Item(r, c).TextMargins
                    foglio.Item(r + 1, c).ChoiceList = foglio.Item(r, c).ChoiceList
                    foglio.Item(r + 1, c).AutoCompleteInEditMode = CType(0, Syncfusion.Windows.Forms.Grid.GridComboSelectionOptions)
                    foglio.Item(r + 1, c).DropDownStyle = CType(0, Syncfusion.Windows.Forms.Grid.GridDropDownStyle)
                    foglio.Item(r + 1, c).ShowButtons = CType(3, Syncfusion.Windows.Forms.Grid.GridShowButtons)
                Next

            Case sender Is btnHoverArchivio
                MostraArchivio(Not CtrRadiatori1.Visible)

        End Select
        foglio.Refresh()
    End Sub


    ''' <summary>
    ''' Any drag over the grid is accepted as a copy; foglio_DragDrop checks the data type itself.
    ''' </summary>
    Private Sub foglio_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles foglio.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub
    Private Sub foglio_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles foglio.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub
    ''' <summary>
    ''' Accepts only an AdvTree node, whose Tag is read as the archive record id. The record is
    ''' loaded and copied into the row under the drop point: a to L, d to P, b to H, DTTest to ΔT
    ''' and idDB to ID; RESA is left unchanged. Any failure is skipped.
    ''' </summary>
    Private Sub foglio_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles foglio.DragDrop
        On Error Resume Next
        If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            Dim node As DevComponents.AdvTree.Node = CType(e.Data.GetData("DevComponents.AdvTree.Node"), DevComponents.AdvTree.Node)
            Dim g As TERMOLOG.Archivi.clRadiatore = New TERMOLOG.Archivi.clRadiatore
            Dim r As Integer = CInt(node.Tag)
            g.readFromDB(r, Nothing)
            Dim pt As Point = foglio.PointToClient(New Point(e.X, e.Y))
            Dim ci, ri As Integer
            foglio.PointToRowCol(pt, ri, ci)
            If ri > 0 Then
                setLocale(ri)
                foglio(ri, ECOL.NOME).Text = g.ToString
                foglio(ri, ECOL.L).Text = g.a
                foglio(ri, ECOL.p).Text = g.d
                foglio(ri, ECOL.H).Text = g.b
                foglio(ri, ECOL.DT).Text = g.DTTest
                foglio(ri, ECOL.ID).Text = g.idDB
            End If
        End If
    End Sub
    Private Sub foglio_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles foglio.MouseMove
        On Error Resume Next
        Dim ri, ci As Integer
        Dim p As New Point(e.X, e.Y)
        foglio.PointToRowCol(p, ri, ci)

        ' Shifting the point down by half a row height makes the lookup return the row whose top
        ' edge is nearest the pointer: the lower half of row n maps to row n + 1.
        p.Offset(0, foglio.DefaultRowHeight / 2)
        foglio.PointToRowCol(p, ri, ci)
        If ci <> ECOL.LOCALE Then
            If tipoRiga(ri) = ctrStrutture.E_RIGA.Nulla Then
                spegniPulsanti()
            Else
                accendiPulsanti()
            End If
        Else
            accendiPulsanti()
        End If

        Dim r As Rectangle = foglio.RangeInfoToRectangle(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cell(ri, 0))

        ' In the left half of column 0 the new-row button is hidden and positioning stops.
        If ci = 0 Then
            If e.X < (r.Left + r.Width / 2) Then
                ri = 0
                btnhoverNuovaRiga.Visible = False
                Exit Sub
            End If
        End If
        btnhoverNuovaRiga.Visible = True

        ' While the left button is held in column 0 the new-row button is not moved.
        If e.Button = MouseButtons.Left And ci = 0 Then

        Else
            If ri > 0 Then
                btnhoverNuovaRiga.Left = Me.Panel1.Width / 2 - btnhoverNuovaRiga.Width / 2
                btnhoverNuovaRiga.Top = r.Top - btnhoverNuovaRiga.Height / 2
                btnhoverNuovaRiga.Visible = True
                btnhoverNuovaRiga.Tag = ri
                btnhoverNuovaRiga.BringToFront()
            End If
        End If

        ' The archive button is placed over the header cell but left hidden here; only
        ' MostraArchivio and the click handler change the archive itself.
        r = foglio.RangeInfoToRectangle(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cell(0, 0))
        btnHoverArchivio.Visible = False
        btnHoverArchivio.Left = foglio.Left + r.Width / 2 - btnHoverArchivio.Width / 2
        btnHoverArchivio.Top = foglio.RowHeights(0) + r.Top + r.Height / 2 - btnHoverArchivio.Height / 2
        btnHoverArchivio.BringToFront()

    End Sub

    ''' <summary>
    ''' Blocks data columns on rows with no room, and blocks the room column when the row above is
    ''' still empty, so rows are filled in order with no gaps.
    ''' </summary>
    Private Sub foglio_CurrentCellActivating(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles foglio.CurrentCellActivating
        If e.ColIndex > ECOL.LOCALE Then
            If foglio(e.RowIndex, ECOL.LOCALE).Text = "" Then
                Dim a As System.ComponentModel.CancelEventArgs
                a = e
                a.Cancel = True
            End If
        Else
            If e.RowIndex > 1 Then
                If foglio(e.RowIndex - 1, ECOL.LOCALE).Text = "" Then
                    Dim a As System.ComponentModel.CancelEventArgs
                    a = e
                    a.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Delete goes through the same confirmation and removal as the delete button.
    ''' </summary>
    Private Sub foglio_KeyDown(sender As Object, e As KeyEventArgs) Handles foglio.KeyDown
        If e.KeyCode = Keys.Delete Then
            btnhoverElimina_Click(btnhoverElimina, e)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Scrolling moves the rows away from the button positions, so the flags are reset and every
    ''' button is hidden.
    ''' </summary>
    Private Sub foglio_TopRowChanged(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridRowColIndexChangedEventArgs) Handles foglio.TopRowChanged
        ReDim vis(4)
        spegniPulsanti()
    End Sub

    ''' <summary>
    ''' Column selections are cancelled, so clicking a header never selects a whole column.
    ''' </summary>
    Private Sub foglio_SelectionChanging(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridSelectionChangingEventArgs) Handles foglio.SelectionChanging
        On Error Resume Next
        If e.ClickRange.IsCols Then
            Dim a As System.ComponentModel.CancelEventArgs
            a = e
            a.Cancel = True
            Exit Sub
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Inserts at the row stored in the new-row button's Tag by the last mouse move.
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
