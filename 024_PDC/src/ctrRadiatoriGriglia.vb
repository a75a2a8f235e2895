' A Windows Forms user control that edits the radiators of a project's rooms in a Syncfusion grid,
' one radiator per row. New_Load copies the radiators of every room, or of the one room whose guid
' is passed, from frmMAIN.ilProgetto into the grid. The grid is edited through combo boxes,
' drag-and-drop from the archive tree and floating row buttons. Registra then rebuilds each room's
' radiator list from the rows. The room a row belongs to is kept as its position in
' ilProgetto.locali in the hidden last column, so that list must not be reordered between New_Load
' and Registra. Choice lists are positional: a radiator stores the index of its text in them.
Imports System.Drawing
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports PDC.frmMAIN
Imports PDC.ProgettoPDC
Imports System.Collections.Specialized

Public Class ctrRadiatoriGriglia

    ''' <summary>
    ''' Remembered visibility of the four floating row buttons (Elimina, Duplica, Up, Down at
    ''' indices 0 to 3), so accendiPulsanti can restore them after spegniPulsanti hid them.
    ''' </summary>
    Private vis(4) As Boolean

    ''' <summary>
    ''' Descriptions of the UNI 10200 body types in enum order, so a list index equals the
    ''' radiator's stored tipo.
    ''' </summary>
    Private listaTipi As StringCollection = New StringCollection
    ''' <summary>
    ''' Calculation methods: index 0 is "UNI 10200" and index 1 is "Standard", matching the
    ''' radiator's stored metodo.
    ''' </summary>
    Private listaMetodi As StringCollection = New StringCollection
    ''' <summary>
    ''' Names of the rooms shown in the LOCALE combo; with a single-room load it holds only that
    ''' room.
    ''' </summary>
    Private listaLocali As StringCollection = New StringCollection
    ''' <summary>
    ''' Choice lists for connections, paint and protection; the position of the chosen text is what
    ''' the radiator stores, and "-" at index 0 is the neutral choice.
    ''' </summary>
    Private pRadAttacchi As StringCollection = New StringCollection
    Private pRadVernice As StringCollection = New StringCollection
    Private pRadProtezione As StringCollection = New StringCollection
    Private pDiametro As StringCollection = New StringCollection
    ''' <summary>
    ''' Maps a room name to its index in ilProgetto.locali, which is what the hidden GUIDLOCALE
    ''' column carries; with duplicate room names only the first index is kept.
    ''' </summary>
    Private listaIDLocali As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)


    ''' <summary>
    ''' Set by New_Load when a room guid is given; Registra then clears and rebuilds only that room.
    ''' </summary>
    Private singoloLocale As Boolean
    Private guidsingololocale As String
    ''' <summary>
    ''' Decimal separator of the current culture, taken as the second character of 1.5 formatted as
    ''' text, e.g. "," under an Italian culture and "." under an English one.
    ''' </summary>
    Private sepDec As String = CStr(1.5).Substring(1, 1)
    ''' <summary>
    ''' When True, the activation and key-press handlers return at once.
    ''' </summary>
    Private pEsci As Boolean
    ''' <summary>
    ''' Set on every key typed in a cell.
    ''' </summary>
    Private Modificato As Boolean

    ''' <summary>
    ''' Radiator archive panel, created on demand by creaArchivioRad and docked to the left of the
    ''' grid.
    ''' </summary>
    Friend WithEvents CtrRadiatori1 As TERMOLOG.Archivi.ctrRadiatori


    ''' <summary>
    ''' Grid column indices; the order must match the header texts and ColCount set in initform,
    ''' with ID and GUIDLOCALE as hidden data columns.
    ''' </summary>
    Private Enum ECOL
        NUMERO = 0
        LOCALE = 1
        NOME
        METODO
        TIPO
        ATTACCHI
        VERNICE
        PROTEZIONE
        L
        H
        p
        NEL
        DIAMETRO
        E
        DT
        ID
        GUIDLOCALE
    End Enum

    ''' <summary>
    ''' Styles the grid once at construction; the rows are filled later by New_Load.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        initform()

    End Sub

    ''' <summary>
    ''' Sets up the static look of the grid: headers, combo columns with fixed choice lists, widths,
    ''' hidden columns and tooltips. Because of On Error Resume Next, any style assignment that
    ''' throws is skipped and setup goes on.
    ''' </summary>
    Private Sub initform()
        'stilizzo la griglia
        On Error Resume Next


        ' Fixed choice lists; their order is the stored index, so adding an entry anywhere but the
        ' end changes the meaning of saved radiators.
        pRadAttacchi.AddRange({"-", "Alto-Basso", "Basso stesso lato", "Basso-opposti"})
        pRadVernice.AddRange({"-", "Olio", "Alluminio-Bronzo"})
        pRadProtezione.AddRange({"-", "Mensola", "Nicchia", "Carter aperto", "Lamiera forata"})
        pDiametro.AddRange({"3/8", "1/2", "3/4", "1", "1-1/4", "1-1/2", "3", "3-1/2", "4", "10 mm", "12 mm", "14 mm", "16 mm"})


        ' Shared base styling is applied first, so the settings below override it.
        initGrigliaMetro(foglio)
        With foglio
            .Properties.DisplayVertLines = False
            .MarkColHeader = False
            .MarkRowHeader = False

            .Model.Options.NumberedColHeaders = False
            .Model.Options.NumberedRowHeaders = False
            .DefaultRowHeight = 30


            .ColWidthEntries.Add(New GridColWidth(0, 30))
            .RowHeightEntries.Add(New GridRowHeight(0, 36))

            .Properties.GridLineColor = Color.FromArgb(230, 230, 230)
            .Properties.BackgroundColor = Color.White
            .Properties.RowHeaders = False

            .AllowDrop = True
            .Font = fontNuovo
            .EnterKeyBehavior = GridDirectionType.Down
            .Model.Options.WrapCellBehavior = GridWrapCellBehavior.WrapRow
            .ActivateCurrentCellBehavior = GridCellActivateAction.SetCurrent
            .BaseStylesMap("Standard").StyleInfo.ShowButtons = GridShowButtons.ShowCurrentCell
            .BaseStylesMap("Standard").StyleInfo.Trimming = StringTrimming.EllipsisCharacter
            .BaseStylesMap("Standard").StyleInfo.VerticalAlignment = GridVerticalAlignment.Middle
            ' Cell text parsing and formatting follow the installed UI culture, consistent with
            ' the sepDec substitution in the key-press handler.
            .BaseStylesMap("Standard").StyleInfo.CultureInfo = My.Computer.Info.InstalledUICulture
            .BaseStylesMap("Standard").StyleInfo.WrapText = False
            .AllowRowResizeUsingCellBoundaries = False
            .AllowColumnResizeUsingCellBoundaries = False

            .CutPaste.ClipboardFlags = .CutPaste.ClipboardFlags And Not 16
            .CutPaste.ClipboardFlags = .CutPaste.ClipboardFlags And Not 16

            .ListBoxSelectionMode = SelectionMode.None

            ' Columns 1 to 16 are data columns and column 0 is the row header, giving one grid
            ' column per ECOL value.
            .ColCount = 16


            .Item(0, 1).Text = "LOCALE"
            .Item(0, 2).Text = "NOME"
            .Item(0, 3).Text = "METODO"
            .Item(0, 4).Text = "TIPO"
            .Item(0, 5).Text = "ATTACCHI"
            .Item(0, 6).Text = "VERNICE"
            .Item(0, 7).Text = "PROTEZIONE"
            .Item(0, 8).Text = "L [cm]"
            .Item(0, 9).Text = "H [cm]"
            .Item(0, 10).Text = "P [cm]"
            .Item(0, 11).Text = "N°EL"
            .Item(0, 12).Text = "DIAM."
            .Item(0, 13).Text = "esp"
            .Item(0, 14).Text = "ΔT"
            .Item(0, 15).Text = "ID"

            ' LOCALE, METODO and TIPO become combos here, but their choice lists depend on the
            ' project and are attached in New_Load.
            .ColStyles(1).CellType = GridCellTypeName.ComboBox
            .ColStyles(4).CellType = GridCellTypeName.ComboBox
            .ColStyles(3).CellType = GridCellTypeName.ComboBox

            .ColStyles(5).CellType = GridCellTypeName.ComboBox
            .ColStyles(5).ChoiceList = pRadAttacchi
            .ColStyles(5).ShowButtons = GridShowButtons.ShowCurrentCell
            .ColStyles(5).ExclusiveChoiceList = True


            .ColStyles(6).CellType = GridCellTypeName.ComboBox
            .ColStyles(6).ChoiceList = pRadVernice
            .ColStyles(6).ShowButtons = GridShowButtons.ShowCurrentCell
            .ColStyles(6).ExclusiveChoiceList = True


            .ColStyles(7).CellType = GridCellTypeName.ComboBox
            .ColStyles(7).ChoiceList = pRadProtezione
            .ColStyles(7).ShowButtons = GridShowButtons.ShowCurrentCell
            .ColStyles(7).ExclusiveChoiceList = True

            .ColStyles(12).CellType = GridCellTypeName.ComboBox
            .ColStyles(12).ChoiceList = pDiametro
            .ColStyles(12).ShowButtons = GridShowButtons.ShowCurrentCell
            .ColStyles(12).ExclusiveChoiceList = True

            .ColStyles(1).WrapText = False
            .ColStyles(2).WrapText = False
            .ColStyles(3).WrapText = False
            .ColStyles(4).WrapText = False

            .ColStyles(1).Trimming = StringTrimming.EllipsisCharacter
            .ColStyles(2).Trimming = StringTrimming.EllipsisCharacter
            .ColStyles(3).Trimming = StringTrimming.EllipsisCharacter
            .ColStyles(4).Trimming = StringTrimming.EllipsisCharacter

            ' Only fixed widths are set here; NOME and TIPO are sized by sistemaColonne from the
            ' space left over.
            .ColWidths(ECOL.NUMERO) = 30
            .ColWidths(3) = 100
            .ColWidths(ECOL.DIAMETRO) = 100
            .ColWidths(ECOL.LOCALE) = 300
            .ColWidths(ECOL.DT) = 50
            .ColWidths(ECOL.NEL) = 50
            .ColWidths(ECOL.E) = 50
            .ColWidths(ECOL.ATTACCHI) = 120
            .ColWidths(ECOL.PROTEZIONE) = 120
            .ColWidths(ECOL.VERNICE) = 120
            .ColWidths(ECOL.L) = 70
            .ColWidths(ECOL.H) = 70
            .ColWidths(ECOL.p) = 70

            ' DT, ID, GUIDLOCALE, METODO, E and NEL are hidden but still read and written by
            ' Registra, rigaDaCompilare and the drop handler.
            .HideCols(14) = True
            .HideCols(15) = True
            .HideCols(16) = True
            .HideCols(3) = True
            .HideCols(13) = True
            .HideCols(11) = True

            .ColStyles(ECOL.L).HorizontalAlignment = GridHorizontalAlignment.Right
            .ColStyles(ECOL.H).HorizontalAlignment = GridHorizontalAlignment.Right
            .ColStyles(ECOL.p).HorizontalAlignment = GridHorizontalAlignment.Right
            .ColStyles(ECOL.NEL).HorizontalAlignment = GridHorizontalAlignment.Right
            .ColStyles(ECOL.E).HorizontalAlignment = GridHorizontalAlignment.Right
            .ColStyles(ECOL.DT).HorizontalAlignment = GridHorizontalAlignment.Right
            .ColStyles(ECOL.DIAMETRO).HorizontalAlignment = GridHorizontalAlignment.Right

            ' Default text of the METODO column, so a new row starts as "UNI 10200".
            .ColStyles(3).Text = "UNI 10200"
            .ColStyles(ECOL.TIPO).CellTipText = "scegli il tipo di radiatore dalle categorie della norma UNI 10200"
            .ColStyles(ECOL.ATTACCHI).CellTipText = "indica la posizione degli attacchi. Verrà applicato un fattore di correzione sulla resa del terminale"
            .ColStyles(ECOL.VERNICE).CellTipText = "indica il materiale della verniciatura. Verrà applicato un fattore di correzione sulla resa del terminale"
            .ColStyles(ECOL.PROTEZIONE).CellTipText = "indica la protezione. Verrà applicato un fattore di correzione sulla resa del terminale"
            .ColStyles(ECOL.L).CellTipText = "Larghezza del terminale in cm"
            .ColStyles(ECOL.H).CellTipText = "Altezza del terminale in cm"
            .ColStyles(ECOL.p).CellTipText = "Profondità del terminale in cm"
            .ColStyles(ECOL.NEL).CellTipText = "Numero di elementi"
            .ColStyles(ECOL.DIAMETRO).CellTipText = "Diametro del tubo"


            .Show()

            .AllowRowResizeUsingCellBoundaries = False
            .AllowColumnResizeUsingCellBoundaries = False


            ' Refreshes the archive panel only if it already exists; this method does not create
            ' it.
            If Not CtrRadiatori1 Is Nothing Then CtrRadiatori1.Aggiorna()

        End With
    End Sub

    ''' <summary>
    ''' Fills the grid from the project. An empty guid loads every room; a guid loads only that
    ''' room, and the choice lists are rebuilt on each call. An index out of range in one of the
    ''' positional lists makes that single statement fail, and On Error Resume Next skips it and
    ''' carries on.
    ''' </summary>
    Public Sub New_Load(Optional ByVal _guidlocale As String = "")
        On Error Resume Next

        ' numR tracks the last filled row, starting from an empty grid so that repeated loads do
        ' not pile up rows.
        Dim numR As Integer = 0
        foglio.RowCount = numR

        listaMetodi = New StringCollection
        listaMetodi.AddRange({"UNI 10200", "Standard"})

        listaTipi = New StringCollection
        ' Enum descriptions are added in the enum's value order, which is the order Registra
        ' relies on when it turns the chosen text back into an index.
        For Each t In [Enum].GetValues(GetType(clRadiatore.E_TIPO_CORPO_SCALDANTE_10200_2018))
            listaTipi.Add(TERMOLOG.Archivi.Globale.GetEnumDescription(t))
        Next

        listaLocali = New StringCollection
        listaIDLocali.Clear()
        ' Any non-empty guid switches to single-room mode, and Registra later keeps the same
        ' filter.
        singoloLocale = _guidlocale <> ""
        guidsingololocale = _guidlocale


        For Each _l In frmMAIN.ilProgetto.locali
            If singoloLocale AndAlso _l.guid <> _guidlocale Then Continue For

            listaLocali.Add(_l.nome)
            ' The index is taken from the full locali list, not from the filtered one, so it stays
            ' valid for Registra in single-room mode too.
            If Not listaIDLocali.ContainsKey(_l.nome) Then listaIDLocali.Add(_l.nome, frmMAIN.ilProgetto.locali.IndexOf(_l))


            ' One grid row per radiator; a room with no radiators still appears in the LOCALE
            ' choice list but adds no row.
            For Each _r In _l.radiatori

                With foglio
                    .RowCount += 1
                    numR += 1

                    .Item(numR, 1).Text = _l.nome
                    ' The room index goes into column 16 (GUIDLOCALE); Registra reads it back to
                    ' find the owning room.
                    .Item(numR, 16).Text = frmMAIN.ilProgetto.locali.IndexOf(_l)
                    .Item(numR, 2).Text = _r.nome
                    .Item(numR, 3).Text = listaMetodi(_r.metodo)

                    ' Only method 0 (UNI 10200) has a body type; other methods show a centred
                    ' static "-" so the combo cannot be opened on that cell.
                    If _r.metodo = 0 Then
                        .Item(numR, 4).Text = listaTipi(_r.tipo)
                        .Item(numR, 4).CellType = GridCellTypeName.ComboBox
                        .Item(numR, 4).HorizontalAlignment = GridHorizontalAlignment.Left
                    Else
                        .Item(numR, 4).Text = "-"
                        .Item(numR, 4).CellType = "Static"
                        .Item(numR, 4).HorizontalAlignment = GridHorizontalAlignment.Center
                    End If

                    .Item(numR, ECOL.L).Text = _r.L
                    .Item(numR, ECOL.H).Text = _r.H
                    .Item(numR, ECOL.p).Text = _r.P
                    ' Stored indices are turned back into the texts of the fixed lists, e.g.
                    ' Attacchi = 2 shows "Basso stesso lato".
                    .Item(numR, ECOL.ATTACCHI).CellValue = pRadAttacchi(_r.Attacchi)
                    .Item(numR, ECOL.PROTEZIONE).CellValue = pRadProtezione(_r.Protezione)
                    .Item(numR, ECOL.VERNICE).CellValue = pRadVernice(_r.Vernice)
                    .Item(numR, ECOL.NEL).Text = _r.Nel
                    .Item(numR, ECOL.DIAMETRO).Text = _r.diametro
                    .Item(numR, ECOL.E).Text = _r.esponente
                    .Item(numR, ECOL.DT).Text = _r.deltaT
                    .Item(numR, ECOL.ID).Text = _r.iddb

                End With

            Next
        Next


        ' Combos on LOCALE, METODO and TIPO show their buttons on the whole current row.
        foglio.ColStyles(ECOL.LOCALE).ShowButtons = GridShowButtons.ShowCurrentRow
        foglio.ColStyles(ECOL.METODO).ShowButtons = GridShowButtons.ShowCurrentRow
        foglio.ColStyles(ECOL.TIPO).ShowButtons = GridShowButtons.ShowCurrentRow

        foglio.ColStyles(ECOL.LOCALE).CellType = GridCellTypeName.ComboBox
        foglio.ColStyles(ECOL.LOCALE).ChoiceList = listaLocali
        foglio.ColStyles(ECOL.LOCALE).ExclusiveChoiceList = True

        foglio.ColStyles(ECOL.TIPO).CellType = GridCellTypeName.ComboBox
        foglio.ColStyles(ECOL.TIPO).ChoiceList = listaTipi
        foglio.ColStyles(ECOL.TIPO).ExclusiveChoiceList = True

        foglio.ColStyles(ECOL.METODO).CellType = GridCellTypeName.ComboBox
        foglio.ColStyles(ECOL.METODO).ChoiceList = listaMetodi
        foglio.ColStyles(ECOL.METODO).ExclusiveChoiceList = True

        ' Three blank rows are added after the data so new radiators can be typed in when the
        ' project has rooms.
        If frmMAIN.ilProgetto.locali.Count > 0 Then foglio.RowCount += 3

        ' Widths are recalculated after loading so NOME and TIPO fill the free space.
        sistemaColonne()

    End Sub


    ''' <summary>
    ''' Writes the grid back to the project. It first clears the radiators of every room in scope,
    ''' then adds one new radiator per complete row to the room named by that row's index. Rows left
    ''' incomplete are dropped, so a radiator is lost if its name, method or type is cleared before
    ''' saving.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next

        ' Clearing first means that rows deleted in the grid vanish from the project; the
        ' single-room filter keeps other rooms untouched.
        For Each _locale In frmMAIN.ilProgetto.locali
            If singoloLocale AndAlso _locale.guid <> guidsingololocale Then Continue For
            _locale.radiatori.Clear()
        Next

        For row As Integer = 1 To foglio.RowCount
            ' A row counts only when NOME, METODO and TIPO are all filled; blank filler rows are
            ' skipped.
            If foglio.Item(row, 2).Text <> "" AndAlso foglio.Item(row, 3).Text <> "" AndAlso foglio.Item(row, 4).Text <> "" Then

                ' Rows without a numeric room index, i.e. never assigned a room through the combo,
                ' setLocale or loading, are skipped.
                If Not IsNumeric(foglio.Item(row, ECOL.GUIDLOCALE).Text) Then Continue For
                Dim idxlocale As Integer = foglio.Item(row, ECOL.GUIDLOCALE).Text
                Dim Locale As ProgettoPDC.clLocale = frmMAIN.ilProgetto.locali(idxlocale)

                Dim _r As clRadiatore = New clRadiatore With {.nome = foglio.Item(row, ECOL.NOME).Text}
                ' IndexOf turns the shown text back into a position and gives -1 when the text is
                ' not in the list.
                _r.metodo = listaMetodi.IndexOf(foglio.Item(row, 3).Text)
                ' Body type is kept only for UNI 10200; any other method saves tipo as -1.
                If _r.metodo = 0 Then
                    _r.tipo = listaTipi.IndexOf(foglio.Item(row, 4).Text)
                Else
                    _r.tipo = -1
                End If

                ' Dimensions and element count are copied only when numeric, so a non-numeric
                ' entry leaves the new radiator's default value.
                If IsNumeric(foglio.Item(row, 8).Text) Then _r.L = foglio.Item(row, ECOL.L).Text
                If IsNumeric(foglio.Item(row, 9).Text) Then _r.H = foglio.Item(row, ECOL.H).Text
                If IsNumeric(foglio.Item(row, 10).Text) Then _r.P = foglio.Item(row, ECOL.p).Text
                If IsNumeric(foglio.Item(row, 11).Text) Then _r.Nel = foglio.Item(row, ECOL.NEL).Text

                ' Positions in the fixed lists, e.g. "Mensola" in PROTEZIONE gives 1 and "-" gives
                ' 0.
                _r.Attacchi = pRadAttacchi.IndexOf(foglio.Item(row, ECOL.ATTACCHI).Text)
                _r.Protezione = pRadProtezione.IndexOf(foglio.Item(row, ECOL.PROTEZIONE).Text)
                _r.Vernice = pRadVernice.IndexOf(foglio.Item(row, ECOL.VERNICE).Text)

                ' Exponent, diameter and ΔT are copied without a numeric check; a conversion that
                ' fails is skipped by On Error Resume Next.
                _r.esponente = foglio.Item(row, ECOL.E).Text
                _r.diametro = foglio.Item(row, ECOL.DIAMETRO).Text

                _r.deltaT = foglio.Item(row, ECOL.DT).Text
                ' The archive id is kept only when numeric, which links the radiator to the record
                ' it was dropped from.
                If IsNumeric(foglio.Item(row, ECOL.ID).Text) Then _r.iddb = foglio.Item(row, ECOL.ID).Text

                ' Rows are added in grid order, so moving rows up or down changes each room's
                ' radiator order.
                Locale.radiatori.Add(_r)
            End If


        Next

    End Sub

    ''' <summary>
    ''' Creates the archive panel once, hidden and docked left; a second call returns at once
    ''' because the field is already set.
    ''' </summary>
    Private Sub creaArchivioRad()
        On Error Resume Next

        If Not CtrRadiatori1 Is Nothing Then Exit Sub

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
    ''' Splits the width left over by the fixed visible columns evenly between NOME and TIPO.
    ''' Example: grid width 1200 and scrollbar 17 give 1178; minus L, H, P (3 × 70), LOCALE 300,
    ''' DIAMETRO 100 and ATTACCHI, PROTEZIONE, VERNICE (3 × 120) leaves 208, so each column gets
    ''' 104.
    ''' </summary>
    Public Sub sistemaColonne()
        On Error Resume Next

        Dim spazio As Single

        ' The scrollbar width and 5 pixels are held back so the columns fit without a horizontal
        ' scrollbar when the vertical one shows.
        spazio = foglio.Width - SystemInformation.VerticalScrollBarWidth - 5
        spazio -= foglio.ColWidths(8)
        spazio -= foglio.ColWidths(9)
        spazio -= foglio.ColWidths(10)
        spazio -= foglio.ColWidths(1)
        spazio -= foglio.ColWidths(12)

        spazio -= foglio.ColWidths(5)
        spazio -= foglio.ColWidths(7)
        spazio -= foglio.ColWidths(6)


        ' The same remainder goes to both NOME and TIPO.
        spazio /= 2

        foglio.ColWidths(2) = spazio
        foglio.ColWidths(4) = spazio

        ' Borders are redrawn because the width change is applied to the same cells.
        BordoSinistroGriglia()
    End Sub

    ''' <summary>
    ''' Returns the first name "Rad n" with n from 1 to 1000 not already used in the NOME column,
    ''' e.g. with "Rad 1" and "Rad 3" present it returns "Rad 2". If every name up to 1000 is taken,
    ''' the last candidate tried, "Rad 1000", is returned.
    ''' </summary>
    Private Function calcolaNome(ByVal riga As Integer) As String
        On Error Resume Next
        Dim come As String = "Rad 1"
        Dim lista As List(Of String) = New List(Of String)

        ' Names are collected from every row, including rows of other rooms, so names stay unique
        ' across the grid.
        For i As Integer = 1 To foglio.RowCount
            If foglio.Item(i, 2).Text = "" Then Continue For
            lista.Add(foglio.Item(i, 2).Text)
        Next

        For i = 1 To 1000
            come = String.Format("Rad {0}", i.ToString)
            If Not lista.Contains(come) Then Exit For
        Next

        Return come
    End Function
    ''' <summary>
    ''' Fills the empty cells of a row with the nearest non-empty value found above it in each
    ''' column, then applies fixed defaults to whatever is still empty. Example: if row 1 has L = 60
    ''' and row 2 has no L, filling row 3 copies 60 from row 1.
    ''' </summary>
    Private Function rigaDaCompilare(ByVal riga As Integer)
        On Error Resume Next
        'completo la riga con i valori delle righe precedenti

        For l As Integer = riga - 1 To 1 Step -1
            ' Going upward, the first non-empty row above is the nearest one; once the target cell
            ' is filled, rows further up no longer change it.
            If foglio.Item(l, 4).Text <> "" Then
                If foglio.Item(riga, 4).Text = "" Then foglio.Item(riga, 4).Text = foglio.Item(l, 4).Text
            End If
            If foglio.Item(l, 8).Text <> "" Then
                If foglio.Item(riga, 8).Text = "" Then foglio.Item(riga, 8).Text = foglio.Item(l, 8).Text
            End If
            If foglio.Item(l, 9).Text <> "" Then
                If foglio.Item(riga, 9).Text = "" Then foglio.Item(riga, 9).Text = foglio.Item(l, 9).Text
            End If
            If foglio.Item(l, 13).Text <> "" Then
                If foglio.Item(riga, 13).Text = "" Then foglio.Item(riga, 13).Text = foglio.Item(l, 13).Text
            End If
            If foglio.Item(l, 10).Text <> "" Then
                If foglio.Item(riga, 10).Text = "" Then foglio.Item(riga, 10).Text = foglio.Item(l, 10).Text
            End If
            If foglio.Item(l, 12).Text <> "" Then
                If foglio.Item(riga, 12).Text = "" Then foglio.Item(riga, 12).Text = foglio.Item(l, 12).Text
            End If
            If foglio.Item(l, 5).Text <> "" Then
                If foglio.Item(riga, 5).Text = "" Then foglio.Item(riga, 5).Text = foglio.Item(l, 5).Text
            End If
            If foglio.Item(l, 7).Text <> "" Then
                If foglio.Item(riga, 7).Text = "" Then foglio.Item(riga, 7).Text = foglio.Item(l, 7).Text
            End If
            If foglio.Item(l, 6).Text <> "" Then
                If foglio.Item(riga, 6).Text = "" Then foglio.Item(riga, 6).Text = foglio.Item(l, 6).Text
            End If
            If foglio.Item(l, 14).Text <> "" Then
                If foglio.Item(riga, 14).Text = "" Then foglio.Item(riga, 14).Text = foglio.Item(l, 14).Text
            End If
        Next

        ' Defaults for a row with nothing above: first body type, a unique name, 1 element, "12
        ' mm" pipe, exponent 1.2, ΔT 55 and "-" for connections, protection and paint.
        If foglio.Item(riga, 4).Text = "" Then foglio.Item(riga, 4).Text = listaTipi(0)
        If foglio.Item(riga, 2).Text = "" Then foglio.Item(riga, 2).Text = calcolaNome(riga)


        If foglio.Item(riga, ECOL.NEL).Text = "" Then foglio.Item(riga, ECOL.NEL).Text = "1"
        If foglio.Item(riga, 12).Text = "" Then foglio.Item(riga, 12).Text = "12 mm"
        If foglio.Item(riga, 13).Text = "" Then foglio.Item(riga, 13).Text = 1.2
        If foglio.Item(riga, 14).Text = "" Then foglio.Item(riga, 14).Text = 55

        If foglio.Item(riga, ECOL.ATTACCHI).Text = "" Then foglio.Item(riga, ECOL.ATTACCHI).Text = "-"
        If foglio.Item(riga, ECOL.PROTEZIONE).Text = "" Then foglio.Item(riga, ECOL.PROTEZIONE).Text = "-"
        If foglio.Item(riga, ECOL.VERNICE).Text = "" Then foglio.Item(riga, ECOL.VERNICE).Text = "-"

    End Function

    ''' <summary>
    ''' Draws the left border of the LOCALE column and the right border of DIAMETRO on all rows
    ''' including the header; it must be called again after rows are added, since new rows carry no
    ''' border.
    ''' </summary>
    Private Sub BordoSinistroGriglia()
        On Error Resume Next

        For i As Integer = 0 To foglio.RowCount
            foglio.Item(i, 1).Borders.Left = bordoGrigio220
            ' The right border is set only where none exists yet.
            If Not foglio.Item(i, 12).Borders.HasRight Then foglio.Item(i, 12).Borders.Right = bordoGrigio220
        Next

    End Sub

    ''' <summary>
    ''' A row is protected only when it lies outside 1 to RowCount, which keeps the header and
    ''' non-existent rows from being moved or removed.
    ''' </summary>
    Private Function rigaProtetta(ByVal riga As Integer) As Boolean

        If riga <= 0 Or riga > foglio.RowCount Then Return True



        Return False
    End Function

    ''' <summary>
    ''' Moves the current row up one place; row 1 cannot go higher and plays a warning sound
    ''' instead.
    ''' </summary>
    Private Sub UpRiga()
        On Error Resume Next
        Dim Da As Integer
        If foglio.CurrentCell Is Nothing Then Exit Sub

        'determino riga correntemente selezionata
        Da = foglio.CurrentCell.RowIndex

        If Da <= 0 Then Exit Sub
        If Da > 1 Then
            ' MoveRange swaps the row into the slot above, so the room index in column 16 travels
            ' with it.
            foglio.Rows.MoveRange(Da, Da - 1)
        Else
            My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Exclamation)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Moves the current row down one place, but only if the next row has a room, so filled rows
    ''' never sink among the blank rows at the end.
    ''' </summary>
    Private Sub DownRiga()
        On Error Resume Next
        Dim riga As Integer
        If foglio.CurrentCell Is Nothing Then Exit Sub

        'determino riga correntemente selezionata
        riga = foglio.CurrentCell.RowIndex


        If riga <= 0 Then Exit Sub


        'controllo che non sia l'ultima riga
        If foglio.Item(riga + 1, ECOL.LOCALE).Text.Trim = "" Then Exit Sub

        ' The moved row keeps its cells, including the hidden room index and archive id.
        foglio.Rows.MoveRange(riga, riga + 1)


    End Sub

    ''' <summary>
    ''' Returns the rows to act on: the top and bottom of the first selection range, or the current
    ''' row alone when nothing is selected.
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
    ''' Hides the row buttons without touching vis, so accendiPulsanti can show them again as they
    ''' were.
    ''' </summary>
    Private Sub spegniPulsanti()
        btnhoverElimina.Visible = False
        btnHoverDuplica.Visible = False
        btnHoverUp.Visible = False
        btnHoverDown.Visible = False
    End Sub

    ''' <summary>
    ''' Restores the row buttons to the states last recorded by spostaPulsanti.
    ''' </summary>
    Public Sub accendiPulsanti()
        btnhoverElimina.Visible = vis(0)
        btnHoverDuplica.Visible = vis(1)
        btnHoverUp.Visible = vis(2)
        btnHoverDown.Visible = vis(3)
    End Sub

    ''' <summary>
    ''' Places the row buttons inside the right end of the row's LOCALE cell, laid out right to left
    ''' as Elimina, Up, Down, Duplica, and records their visibility in vis.
    ''' </summary>
    Private Sub spostaPulsanti(ByVal riga As Integer, ByVal col As Integer)


        ' Without a current cell renderer the cell bounds cannot be measured, so the buttons stay
        ' where they are.
        If foglio.CurrentCellRenderer Is Nothing Then Exit Sub
        Dim r As Rectangle = foglio.CurrentCellRenderer.GetCellBoundsCore(riga, ECOL.LOCALE)
        ' The rectangle is moved 20 pixels in from the cell's right edge, then into the control's
        ' coordinates by adding the grid location.
        r.Offset(r.Width - 20, 0)
        r.Offset(foglio.Location)

        btnhoverElimina.Height = r.Height - 3
        ' The delete button's left edge is measured with the Down button's width, and each next
        ' button is placed one button width further left.
        btnhoverElimina.Left = r.Left - btnHoverDown.Width - 1
        btnhoverElimina.Top = r.Top + 1
        btnhoverElimina.Visible = True
        btnhoverElimina.BringToFront()
        vis(0) = True

        btnHoverUp.Height = btnhoverElimina.Height
        btnHoverUp.Location = New Syncfusion.Windows.Forms.Tools.Win32API.POINT(btnhoverElimina.Location.X - btnhoverElimina.Width, btnhoverElimina.Location.Y)
        ' Up, Down and Duplica are shown according to tipoRiga converted to Boolean, while Elimina
        ' is always shown.
        btnHoverUp.Visible = tipoRiga(riga)
        btnHoverUp.BringToFront()
        vis(2) = btnHoverUp.Visible

        btnHoverDown.Height = btnhoverElimina.Height
        btnHoverDown.Location = New Syncfusion.Windows.Forms.Tools.Win32API.POINT(btnHoverUp.Location.X - btnHoverUp.Width, btnHoverUp.Location.Y)
        btnHoverDown.Visible = tipoRiga(riga)
        btnHoverDown.BringToFront()
        vis(3) = btnHoverDown.Visible

        btnHoverDuplica.Height = btnhoverElimina.Height
        btnHoverDuplica.Location = New Syncfusion.Windows.Forms.Tools.Win32API.POINT(btnHoverDown.Location.X - btnHoverDown.Width, btnHoverDown.Location.Y)
        btnHoverDuplica.Visible = btnHoverDown.Visible
        btnHoverDuplica.BringToFront()
        vis(1) = btnHoverDuplica.Visible

    End Sub

    ''' <summary>
    ''' Classifies a row: Nulla when it is out of range or has no room, Elemento otherwise.
    ''' </summary>
    Private Function tipoRiga(ByVal riga As Integer) As ctrStrutture.E_RIGA
        If riga <= 0 OrElse riga > foglio.RowCount Then Return ctrStrutture.E_RIGA.Nulla
        If foglio.Item(riga, 1).Text = "" Then Return ctrStrutture.E_RIGA.Nulla

        Return ctrStrutture.E_RIGA.Elemento

    End Function

    ''' <summary>
    ''' Gives a row a room. With a single room it uses that room; otherwise it copies the room and
    ''' room index from the nearest row above that has one, or, failing that, from the nearest row
    ''' below.
    ''' </summary>
    Private Sub setLocale(ByVal riga As Integer)
        On Error Resume Next
        'cerco il locale


        If listaLocali.Count = 1 Then
            ' The index comes from listaIDLocali, keyed by the room name.
            foglio.Item(riga, ECOL.LOCALE).Text = listaLocali(0)
            foglio.Item(riga, ECOL.GUIDLOCALE).Text = listaIDLocali(listaLocali(0))
        Else
            ' Rows above are searched first so a dropped radiator joins the room of the group it
            ' lands under.
            For r As Integer = riga - 1 To 1 Step -1
                If foglio.Item(r, ECOL.LOCALE).Text <> "" Then
                    foglio.Item(riga, ECOL.LOCALE).Text = foglio.Item(r, ECOL.LOCALE).Text
                    foglio.Item(riga, ECOL.GUIDLOCALE).Text = foglio.Item(r, ECOL.GUIDLOCALE).Text
                    Exit Sub
                End If
            Next

            ' If no row has a room, the row is left without one and Registra will skip it.
            For r As Integer = riga + 1 To foglio.RowCount
                If foglio.Item(r, ECOL.LOCALE).Text <> "" Then
                    foglio.Item(riga, ECOL.LOCALE).Text = foglio.Item(r, ECOL.LOCALE).Text
                    foglio.Item(riga, ECOL.GUIDLOCALE).Text = foglio.Item(r, ECOL.GUIDLOCALE).Text
                    Exit For
                End If
            Next

        End If

    End Sub
    ''' <summary>
    ''' Shows or hides the archive panel and its splitter, then re-splits the free width, since the
    ''' grid area changes with the panel.
    ''' </summary>
    Public Sub MostraArchivio(ByVal mostra As Boolean)
        On Error Resume Next


        CtrRadiatori1.Visible = mostra
        Splitter1.Visible = mostra
        ' Called after the visibility change so the new grid width is used.
        sistemaColonne()
        btnHoverArchivio.Visible = False

    End Sub
#Region "   GRIGLIA"

    ''' <summary>
    ''' Before a combo opens, hides the row buttons so they do not cover the list and limits the
    ''' list to 15 visible rows, or fewer when there are fewer items.
    ''' </summary>
    Private Sub foglio_CurrentCellShowingDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellShowingDropDownEventArgs) Handles foglio.CurrentCellShowingDropDown
        spegniPulsanti()
        Dim control As GridControlBase
        control = TryCast(sender, GridControlBase)
        If control IsNot Nothing Then
            Dim currentCell As GridCurrentCell
            currentCell = control.CurrentCell

            Dim rendererCombo As GridComboBoxCellRenderer
            rendererCombo = TryCast(currentCell.Renderer, GridComboBoxCellRenderer)

            ' The count is read from the list box part so short lists open without empty space.
            Dim n_item As Integer = rendererCombo.ListBoxPart.Items.Count
            rendererCombo.StyleInfo.Font = New GridFontInfo(fontNuovo)


            If n_item > 15 Then
                rendererCombo.ListBoxPart.DropDownRows = 15
            Else
                rendererCombo.ListBoxPart.DropDownRows = n_item
            End If

            rendererCombo.ListBoxPart.Font = fontNuovo
        End If

    End Sub

    ''' <summary>
    ''' Moves the row buttons to a newly activated cell, but only for data rows from 1 to RowCount.
    ''' </summary>
    Private Sub foglio_CurrentCellActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles foglio.CurrentCellActivated
        If pEsci Then Exit Sub

        If foglio.CurrentCell.RowIndex > 0 AndAlso foglio.CurrentCell.RowIndex <= foglio.RowCount Then
            spostaPulsanti(foglio.CurrentCell.RowIndex, foglio.CurrentCell.ColIndex)
        End If

    End Sub

    ''' <summary>
    ''' Replaces a typed "." or "," with the culture's decimal separator, so either key enters a
    ''' valid decimal, e.g. "." typed under an Italian culture becomes ",".
    ''' </summary>
    Private Sub foglio_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles foglio.CurrentCellKeyPress

        If pEsci Then Exit Sub

        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            ' A key that already matches the separator is left to the grid.
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(sepDec)) Then
                'sostituisco il simbolo
                Modificato = True
                ' Marking the key handled stops the original character, and the separator is
                ' appended at the end of the text with the caret moved there.
                e.Handled = True
                Dim _RENDER As GridTextBoxCellRenderer = CType(foglio.CurrentCell.Renderer, GridTextBoxCellRenderer)
                _RENDER.ControlText = _RENDER.ControlText & sepDec
                _RENDER.TextBox.SelectionStart = _RENDER.TextBox.TextLength
                _RENDER.TextBox.SelectionLength = 1
            End If
        End If
        Modificato = True

    End Sub

    ''' <summary>
    ''' Runs when a combo closes with a value chosen. A room choice stores the room's index and, on
    ''' the last row, adds five more rows. Then the row's empty cells are filled from the rows
    ''' above, and after a room choice editing moves on to the next column.
    ''' </summary>
    Private Sub foglio_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles foglio.CurrentCellCloseDropDown
        On Error Resume Next

        ' A closed combo with no value leaves the row unchanged.
        If foglio.CurrentCell.Renderer.ControlText = "" Then Exit Sub


        Select Case True
            Case foglio.CurrentCell.ColIndex = ECOL.METODO

            ' The room index is looked up by the chosen name; this is how a new row becomes
            ' eligible for Registra.
            Case foglio.CurrentCell.ColIndex = ECOL.LOCALE
                foglio.Item(foglio.CurrentCell.RowIndex, ECOL.GUIDLOCALE).Text = listaIDLocali(foglio.CurrentCell.Renderer.ControlText)
                ' Choosing a room on the last row grows the grid by five so there is always
                ' somewhere to type, and the new rows get their borders.
                If foglio.CurrentCell.RowIndex = foglio.RowCount Then
                    foglio.RowCount += 5
                    BordoSinistroGriglia()
                End If

        End Select

        ' Defaults are applied to the row on every combo close, not only for the room column.
        rigaDaCompilare(foglio.CurrentCell.RowIndex)

        If foglio.Item(foglio.CurrentCell.RowIndex, ECOL.NOME).Text = "" Then foglio.Item(foglio.CurrentCell.RowIndex, ECOL.NOME).Text = calcolaNome(foglio.CurrentCell.RowIndex)

        ' After picking a room, the cursor goes straight to the next column in edit mode.
        If foglio.CurrentCell.ColIndex = ECOL.LOCALE Then
            foglio.CurrentCell.MoveRight(1)
            foglio.CurrentCell.BeginEdit()
        End If

        ' From now on, activating a cell selects its text and a double click on the cell activates
        ' it, replacing the SetCurrent behaviour set in initform.
        foglio.ActivateCurrentCellBehavior = GridCellActivateAction.SelectAll Or GridCellActivateAction.DblClickOnCell
    End Sub


    ''' <summary>
    ''' Hover feedback for all floating buttons; the colour is set late-bound on sender, so every
    ''' button wired here must have a symbolcolor property.
    ''' </summary>
    Private Sub btnHoverUp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHoverDuplica.MouseEnter, btnHoverDown.MouseEnter, btnhoverElimina.MouseEnter, btnHoverUp.MouseEnter, btnhoverNuovaRiga.MouseEnter, btnHoverArchivio.MouseEnter
        sender.symbolcolor = Color.FromArgb(80, 80, 80)
    End Sub

    Private Sub btnHoverUp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHoverDuplica.MouseLeave, btnHoverDown.MouseLeave, btnhoverElimina.MouseLeave, btnHoverUp.MouseLeave, btnhoverNuovaRiga.MouseLeave, btnHoverArchivio.MouseLeave
        sender.symbolcolor = Color.Gray

    End Sub

    ''' <summary>
    ''' Shared click handler for every floating button and for the context menu and Delete key,
    ''' which pass the matching button as sender. It acts on the current row, which must lie between
    ''' 1 and RowCount - 1, so the last grid row is excluded as well.
    ''' </summary>
    Private Sub btnhoverElimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHoverDuplica.Click, btnHoverDown.Click, btnhoverElimina.Click, btnHoverUp.Click, btnhoverNuovaRiga.Click, btnHoverArchivio.Click

        Dim riga As Integer
        Dim Da As Integer
        Dim A As Integer

        If foglio.CurrentCell Is Nothing Then Exit Sub

        'determino riga correntemente selezionata

        riga = foglio.CurrentCell.RowIndex


        If riga <= 0 Or riga >= foglio.RowCount Then Exit Sub

        Select Case True
            Case sender Is btnHoverUp
                If Not rigaProtetta(riga) Then UpRiga()
            Case sender Is btnHoverDown
                If Not rigaProtetta(riga) Then DownRiga()
            Case sender Is btnhoverNuovaRiga
                'determino la riga su cui inserirlo
                If IsNumeric(btnhoverNuovaRiga.Tag) Then
                    ' The insert position comes from the Tag set by the mouse-move handler; the
                    ' new blank row is inserted before that row.
                    riga = btnhoverNuovaRiga.Tag
                    foglio.Rows.InsertRange(riga, 1)
                    foglio.Item(riga, 1).Borders.Left = bordoGrigio220
                End If
            Case sender Is btnhoverElimina
                ' Deletion always asks for confirmation, also when triggered by the Delete key.
                If MsgBox("Vuoi eliminare gli elementi selezionati?", MsgBoxStyle.Question + vbYesNo, My.Resources.Attenzione) = vbNo Then Exit Sub
                getDaA(Da, A)
                ' Rows from Da through A are removed, i.e. the whole first selection range or the
                ' current row alone.
                If Not rigaProtetta(riga) Then foglio.Rows.RemoveRange(Da, A)
            Case sender Is btnHoverDuplica
                ' The copy is inserted right after the source row, so it keeps the same room and
                ' position in that room's list.
                foglio.Rows.InsertRange(riga + 1, 1)
                BordoSinistroGriglia()
                foglio.Item(riga + 1, ECOL.LOCALE).Tag = foglio.Item(riga, ECOL.LOCALE).Tag

                ' Every column is copied, hidden ones included, so the copy keeps the room index
                ' and the archive id of the source row.
                For i As Integer = 1 To foglio.ColCount
                    foglio.Item(riga + 1, i).Text = foglio.Item(riga, i).Text
                    foglio.Item(riga + 1, i).CellType = foglio.Item(riga, i).CellType
                    foglio.Item(riga + 1, i).TextMargins = foglio.Item(riga, i).TextMargins
                    foglio.Item(riga + 1, i).ChoiceList = foglio.Item(riga, i).ChoiceList
                    foglio.Item(riga + 1, i).AutoCompleteInEditMode = GridComboSelectionOptions.None
                    foglio.Item(riga + 1, i).DropDownStyle = GridDropDownStyle.Editable
                    foglio.Item(riga + 1, i).ShowButtons = GridShowButtons.ShowCurrentCell
                Next
            ' Toggles the archive panel, whichever state it is in.
            Case sender Is btnHoverArchivio
                MostraArchivio(Not CtrRadiatori1.Visible)


        End Select
        foglio.Refresh()
    End Sub

    ''' <summary>
    ''' Any drag over the grid is offered as a copy; the drop handler decides whether the data is
    ''' usable.
    ''' </summary>
    Private Sub foglio_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles foglio.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub foglio_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles foglio.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Dropping an archive tree node on a row loads the archive radiator whose id is the node's Tag
    ''' and writes its data into that row with the Standard method. Drops on the header or outside
    ''' the rows are ignored.
    ''' </summary>
    Private Sub foglio_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles foglio.DragDrop
        On Error Resume Next

        ' Only tree nodes are accepted; any other dragged data is ignored.
        If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            Dim nodo As DevComponents.AdvTree.Node = CType(e.Data.GetData("DevComponents.AdvTree.Node"), DevComponents.AdvTree.Node)
            Dim _rad As TERMOLOG.Archivi.clRadiatore = New TERMOLOG.Archivi.clRadiatore
            ' The node's Tag must hold the archive id; readFromDB then loads the record.
            Dim _id As Integer = nodo.Tag
            Dim p As Point
            Dim riga As Integer
            Dim col As Integer
            _rad.readFromDB(_id, Nothing)

            ' Screen coordinates are turned into grid coordinates before the row is found.
            p = foglio.PointToClient(New Point(e.X, e.Y))
            foglio.PointToRowCol(p, riga, col)

            ' The room is set before the other cells, so an empty row gets the room of the nearest
            ' row above or below.
            If riga > 0 Then
                setLocale(riga)
                foglio.Item(riga, 2).Text = _rad.ToString

                ' Archive radiators use method 1 ("Standard"), so the body type is replaced by a
                ' static "-".
                foglio.Item(riga, 3).Text = listaMetodi(1)
                foglio.Item(riga, 4).Text = "-"
                foglio.Item(riga, 4).CellType = GridCellTypeName.Static
                foglio.Item(riga, 4).HorizontalAlignment = GridHorizontalAlignment.Center
                ' Archive fields map onto the grid as a to L, d to P, b to H and n to the
                ' exponent.
                foglio.Item(riga, ECOL.L).Text = _rad.a
                foglio.Item(riga, ECOL.p).Text = _rad.d
                foglio.Item(riga, ECOL.H).Text = _rad.b
                foglio.Item(riga, ECOL.E).Text = _rad.n

                ' An element count of 0 is shown as 1, so the row always has at least one element.
                foglio.Item(riga, ECOL.NEL).Text = IIf(_rad.numElementi = 0, 1, _rad.numElementi)
                foglio.Item(riga, ECOL.DT).Text = _rad.DTTest
                foglio.Item(riga, ECOL.ID).Text = _rad.idDB

                foglio.Item(riga, ECOL.DIAMETRO).Text = "12 mm"

            End If


        End If

    End Sub

    ''' <summary>
    ''' Tracks the mouse to show or hide the row buttons and to place the "new row" button on the
    ''' row boundary nearest the pointer; its Tag records the row before which a click will insert.
    ''' </summary>
    Private Sub foglio_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles foglio.MouseMove
        On Error Resume Next

        Dim riga As Integer
        Dim col As Integer
        Dim p As Point = New Point(e.X, e.Y)

        ' The first lookup is overwritten below; only the shifted point decides the row.
        foglio.PointToRowCol(p, riga, col)

        'punto relativo alla cella
        p.Offset(0, foglio.DefaultRowHeight / 2)
        ' Moving the point down half a row snaps it to the nearest boundary: in the lower half of
        ' row 4 it lands in row 5, whose top edge is the line between rows 4 and 5.
        foglio.PointToRowCol(p, riga, col)
        If col <> ECOL.LOCALE Then
            If tipoRiga(riga) = ctrStrutture.E_RIGA.Nulla Then
                spegniPulsanti()
            Else
                accendiPulsanti()
            End If
        Else
            accendiPulsanti()
        End If

        ' Bounds of the row header cell of the chosen row, used for the left-half test and for the
        ' button's vertical position.
        Dim r = foglio.RangeInfoToRectangle(GridRangeInfo.Cell(riga, 0))

        ' In the left half of the row header column the insert button is hidden.
        If col = 0 Then ' verifico di essere a sinistra oppure a destra
            If e.X < r.Left + r.Width / 2 Then
                'spegni tutto
                riga = 0
                btnhoverNuovaRiga.Visible = False
                Exit Sub
            End If
        End If


        ' The insert button is centred on Panel1 and straddles the top edge of the chosen row,
        ' except while the left button is held down over the row header.
        btnhoverNuovaRiga.Visible = True

        If e.Button = MouseButtons.Left And col = 0 Then

        Else

            If riga > 0 Then
                btnhoverNuovaRiga.Left = Panel1.Width / 2 - btnhoverNuovaRiga.Width / 2
                btnhoverNuovaRiga.Top = r.Top - btnhoverNuovaRiga.Height / 2

                btnhoverNuovaRiga.Visible = True
                btnhoverNuovaRiga.Tag = riga
                btnhoverNuovaRiga.BringToFront()
            End If

        End If

        ' trovo la posizione della prima cella
        r = foglio.RangeInfoToRectangle(GridRangeInfo.Cell(0, 0))
        ' The archive button is hidden here and placed over the header corner cell.
        btnHoverArchivio.Visible = False

        btnHoverArchivio.Left = foglio.Left + r.Width / 2 - btnHoverArchivio.Width / 2
        btnHoverArchivio.Top = (foglio.RowHeights(0) + r.Top + r.Height / 2 - btnHoverArchivio.Height / 2)
        btnHoverArchivio.BringToFront()

    End Sub

    ''' <summary>
    ''' A row whose method cell is left empty after editing gets "UNI 10200".
    ''' </summary>
    Private Sub foglio_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles foglio.CurrentCellEditingComplete
        If foglio.Item(foglio.CurrentCell.RowIndex, ECOL.METODO).Text = "" Then foglio.Item(foglio.CurrentCell.RowIndex, ECOL.METODO).Text = "UNI 10200"
    End Sub

    ''' <summary>
    ''' Keeps rows filled in order: a data cell can be activated only once the row has a room, and
    ''' the room cell only once the row above has one. Row 1 is always open.
    ''' </summary>
    Private Sub foglio_CurrentCellActivating(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles foglio.CurrentCellActivating
        If e.ColIndex > 1 Then
            If foglio.Item(e.RowIndex, 1).Text = "" Then e.Cancel = True
        Else
            If e.RowIndex > 1 Then
                If foglio.Item(e.RowIndex - 1, 1).Text = "" Then e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Whole-column selection is blocked; row and cell selections go through.
    ''' </summary>
    Private Sub foglio_SelectionChanging(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridSelectionChangingEventArgs) Handles foglio.SelectionChanging
        On Error Resume Next

        If e.ClickRange.IsCols Then
            e.Cancel = True
        Else

        End If
    End Sub

    ''' <summary>
    ''' The context menu entries reuse the button click handler, with the matching button as sender.
    ''' </summary>
    Private Sub AggiungiRigaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AggiungiRigaToolStripMenuItem.Click
        btnhoverElimina_Click(btnhoverNuovaRiga, e)
    End Sub

    Private Sub EliminaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EliminaToolStripMenuItem.Click
        btnhoverElimina_Click(btnhoverElimina, e)
    End Sub

    Private Sub DuplicaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DuplicaToolStripMenuItem.Click
        btnhoverElimina_Click(btnHoverDuplica, e)
    End Sub


    ''' <summary>
    ''' Delete deletes rows, after confirmation, instead of clearing cell text.
    ''' </summary>
    Private Sub foglio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles foglio.KeyDown
        If e.KeyCode = Keys.Delete Then
            btnhoverElimina_Click(btnhoverElimina, e)
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Scrolling moves the rows away from the buttons, so every recorded state is reset to False
    ''' and the buttons are hidden until a cell is activated again.
    ''' </summary>
    Private Sub foglio_TopRowChanged(sender As Object, e As GridRowColIndexChangedEventArgs) Handles foglio.TopRowChanged
        ReDim vis(4)
        spegniPulsanti()
    End Sub


#End Region

End Class
