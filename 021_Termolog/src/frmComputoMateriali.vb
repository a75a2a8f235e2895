' Shows a building's quantity take-off in three grid tabs: quantities per structure type spread
' over orientation columns, structure quantities grouped by zone and room with totals, and
' material volumes and weights. One clComputo, built in the Shown handler from a
' clCollezioneDispersioni_11300 loaded from the database, does the calculation. Each tab's fill
' method calls one of its Calcola methods and then writes rows into that tab's grid. Tabs are
' filled on first selection, tracked by three Boolean flags, while the filter combos clear the
' type flag and refill the type tab directly. A progress bar replaces the tabs during a fill and
' advances on each ProcessataUnaStruttura event. The current tab's grid can be searched, saved as
' XLS or written out as RTF.
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Itaca.clComputo
Imports TERMOLOG.Itaca.clVoce
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.GridHelperClasses
Imports TERMOLOG.Itaca.ElementoTecnico
Imports TERMOLOG.Archivi
Imports System.Windows.Forms
Imports RensaTra
Imports TERMOLOG.Archivi.Edificio
Imports System.Data.SqlServerCe
Imports TERMOLOG.Itaca

Public Class frmComputoMateriali
    Inherits LogicalForm
    ''' <summary>
    ''' Set True once gridComputo has been filled; the tab-change handler fills the materials tab
    ''' only while this is False, and nothing in this form clears it, so that tab is computed once
    ''' per form.
    ''' </summary>
    Dim pComputoFatto As Boolean
    ''' <summary>
    ''' Same role for gridStrutture: set at the end of ComputoStrutture and never cleared here, so
    ''' the structures tab is computed once.
    ''' </summary>
    Dim pStruttureFatte As Boolean
    ''' <summary>
    ''' Cleared by each filter combo handler and set again at the end of ComputoTipologia; while
    ''' True, selecting the first tab does not recompute.
    ''' </summary>
    Dim pTipologieFatte As Boolean

    ''' <summary>
    ''' Created in the Shown handler, not in the constructor, so every Computo* method depends on
    ''' Shown having run first; WithEvents lets ProcessataUnaStruttura step the progress bar.
    ''' </summary>
    WithEvents pComputo As Itaca.clComputo
    Dim pNomeDB As String = ""
    Dim pFolderTemp As String

    ''' <summary>
    ''' Passed to the heat-loss collection built in the Shown handler.
    ''' </summary>
    Dim pProgettoCorrente As clProgetto

    ''' <summary>
    ''' Under On Error Resume Next any failing step is skipped and construction carries on. Combos
    ''' are filled before grids are laid out, and no calculation runs here because pComputo only
    ''' exists after Shown.
    ''' </summary>
    Public Sub New(nomeDB As String, folderT As String, progetto As clProgetto)
        MyBase.New()

        On Error Resume Next

        ' This call is required by the designer.
        InitializeComponent()
        pProgettoCorrente = progetto
        ' Add any initialization after the InitializeComponent() call.
        pNomeDB = nomeDB
        pFolderTemp = folderT
        Me.btnEsporta.Image = My.Resources.Resources.modifica_24
        Me.btnstampa.Image = My.Resources.Resources.stampa_rilievo_24
        Me.btnSalva.Image = Archivi.My.Resources.Resources.salva
        Me.btnEsporta.Image = My.Resources.Resources.xml_24
        Me.btnEsporta.Tooltip = My.Resources.Esporta_il_computo_in_formato_
        Me.btnSalva.Tooltip = My.Resources.Esporta_il_computo_in_formato_0
        Me.btnstampa.Tooltip = My.Resources.Stampa_il_computo

        strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBar3)
        Me.txtCercaGenerale.Visible = False

        txtCercaGenerale.Focus()
        InitCombo()
        Initgrid()
    End Sub

    ''' <summary>
    ''' After the units list is filled, index 0 (the whole-building entry) is selected and the zone
    ''' and room combos are disabled, since they only apply once a single unit is chosen;
    ''' cmbFiltra1_SelectionChangeCommitted enables them again.
    ''' </summary>
    Private Sub InitCombo()
        AggiornaComboUI()

        cmbFiltra1.SelectedIndex = 0
        cmbFiltra2.Enabled = False
        cmbFiltra3.Enabled = False

    End Sub

    ''' <summary>
    ''' Item 0 is the whole-building entry, so unit i of UnitàImmobiliari sits at combo index i + 1,
    ''' an offset AggiornaComboZone relies on. Example: with units A and B the combo holds the
    ''' whole-building entry, A, B, and index 2 maps back to UnitàImmobiliari(1), which is B.
    ''' </summary>
    Private Sub AggiornaComboUI()
        cmbFiltra1.Items.Clear()
        cmbFiltra1.BeginUpdate()
        cmbFiltra1.Items.Add("Intero edificio")
        For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            cmbFiltra1.Items.Add(ClGlobal.edificio.UnitàImmobiliari(i).Nome)
        Next
        cmbFiltra1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Lists the zones whose GUIDUI_ZR equals the GUID of the unit chosen in cmbFiltra1, using the
    ''' index-minus-one mapping from AggiornaComboUI. With the whole-building entry or no selection
    ''' (index 0 or -1) the zone list stays empty.
    ''' </summary>
    Private Sub AggiornaComboZone()
        cmbFiltra2.Items.Clear()
        cmbFiltra2.Text = ""
        If cmbFiltra1.SelectedIndex <= 0 Then
        Else
            cmbFiltra2.BeginUpdate()
            ' gb_Zone is read from 1 to gb_numZone inclusive, so zones are treated as 1-based.
            For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                If ClGlobal.prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR = ClGlobal.edificio.UnitàImmobiliari(cmbFiltra1.SelectedIndex - 1).GUID Then
                    cmbFiltra2.Items.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Nome)
                End If
            Next
            cmbFiltra2.EndUpdate()
        End If
        ' Selecting the first zone also sets cmbFiltra2.Text, which the caller then hands to
        ' AggiornaComboLocali.
        cmbFiltra2.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Fills the room combo for the zone whose Nome equals selectedText; only the first zone with
    ''' that name is used (Exit For). Item 0 is the all-rooms entry, so room names take indices 1
    ''' onward.
    ''' </summary>
    Private Sub AggiornaComboLocali(selectedText As String)
        cmbFiltra3.Items.Clear()
        cmbFiltra3.Text = ""
        If cmbFiltra2.SelectedIndex = -1 Then
        Else
            cmbFiltra3.BeginUpdate()
            cmbFiltra3.Items.Add("Tutti i locali")
            For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                If ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Nome = selectedText Then
                    ' Locali_Nomi is read from index 1, so its entry at index 0 is not listed.
                    For j = 1 To ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Locali_Nomi.Count - 1
                        cmbFiltra3.Items.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Locali_Nomi(j))
                    Next
                    Exit For
                End If
            Next
            cmbFiltra3.EndUpdate()
        End If
        cmbFiltra3.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Lays out the three grids with header row 0 and no data rows; the Computo* methods later set
    ''' RowCount and write from row 1. On Error Resume Next lets a failing style call be skipped
    ''' without stopping the rest of the layout.
    ''' </summary>
    Private Sub InitGrid()
        On Error Resume Next

        'Tipologia
        Me.gridTipologia.BeginUpdate()
        TERMOLOG.strumenti.Griglia.InitGriglia(Me.gridTipologia, Color.White, New Syncfusion.Drawing.BrushInfo(Color.White))
        TERMOLOG.strumenti.Griglia.PulisciGriglia(Me.gridTipologia)
        ' Fifteen columns: number, structure name, then thirteen quantity columns whose order must
        ' match the order in which ComputoTipologia writes values from column 3 onward.
        Me.gridTipologia.ColCount = 15
        Me.gridTipologia.RowCount = 0
        Me.gridTipologia.Properties.GridLineColor = Color.FromArgb(230, 230, 230)
        Me.gridTipologia.Properties.RowHeaders = False
        Me.gridTipologia.Properties.ColHeaders = True
        Me.gridTipologia.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        Me.gridTipologia.ListBoxSelectionMode = SelectionMode.One

        'LARGHEZZE COLONNE
        Me.gridTipologia.Item(0, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)

        Me.gridTipologia.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)
        Me.gridTipologia.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.gridTipologia.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Left
        Me.gridTipologia.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridTipologia.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridTipologia.ColStyles(5).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridTipologia.ColStyles(6).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridTipologia.ColStyles(7).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridTipologia.ColStyles(8).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridTipologia.ColStyles(9).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridTipologia.ColStyles(10).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridTipologia.ColStyles(11).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridTipologia.ColStyles(12).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridTipologia.ColStyles(13).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridTipologia.ColStyles(14).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridTipologia.ColStyles(15).HorizontalAlignment = GridHorizontalAlignment.Right

        ' Static cells show text without an editor, so users cannot type into the grid.
        Me.gridTipologia.ColStyles(1).CellType = "Static"
        Me.gridTipologia.ColStyles(2).CellType = "Static"
        Me.gridTipologia.ColStyles(3).CellType = "Static"
        Me.gridTipologia.ColStyles(4).CellType = "Static"
        Me.gridTipologia.ColStyles(5).CellType = "Static"
        Me.gridTipologia.ColStyles(6).CellType = "Static"
        Me.gridTipologia.ColStyles(7).CellType = "Static"
        Me.gridTipologia.ColStyles(8).CellType = "Static"
        Me.gridTipologia.ColStyles(9).CellType = "Static"
        Me.gridTipologia.ColStyles(10).CellType = "Static"
        Me.gridTipologia.ColStyles(11).CellType = "Static"
        Me.gridTipologia.ColStyles(12).CellType = "Static"
        Me.gridTipologia.ColStyles(13).CellType = "Static"
        Me.gridTipologia.ColStyles(14).CellType = "Static"
        Me.gridTipologia.ColStyles(15).CellType = "Static"

        ' Headers 3 to 15 are literal codes; ColCount must stay 15 for the header loop below and
        ' for the merged ranges in ComputoTipologia.
        Me.gridTipologia(0, 1).Text = My.Resources.Num
        Me.gridTipologia(0, 2).Text = My.Resources.Struttura
        Me.gridTipologia(0, 3).Text = "EXT"
        Me.gridTipologia(0, 4).Text = "EXT N"
        Me.gridTipologia(0, 5).Text = "EXT S"
        Me.gridTipologia(0, 6).Text = "EXT E"
        Me.gridTipologia(0, 7).Text = "EXT W"
        Me.gridTipologia(0, 8).Text = "EXT NE"
        Me.gridTipologia(0, 9).Text = "EXT NW"
        Me.gridTipologia(0, 10).Text = "EXT SE"
        Me.gridTipologia(0, 11).Text = "EXT SW"
        Me.gridTipologia(0, 12).Text = "INT"
        Me.gridTipologia(0, 13).Text = "ZNR"
        Me.gridTipologia(0, 14).Text = "TERR"
        Me.gridTipologia(0, 15).Text = "CONF"
        For i = 1 To 15
            Me.gridTipologia(0, i).Font.Bold = True
            Me.gridTipologia(0, i).TextColor = Color.Gray
        Next
        Me.gridTipologia.ColWidths(1) = 60
        Me.gridTipologia.ColWidths(3) = 60
        Me.gridTipologia.ColWidths(4) = 60
        Me.gridTipologia.ColWidths(5) = 60
        Me.gridTipologia.ColWidths(6) = 60
        Me.gridTipologia.ColWidths(7) = 60
        Me.gridTipologia.ColWidths(8) = 60
        Me.gridTipologia.ColWidths(9) = 60
        Me.gridTipologia.ColWidths(10) = 60
        Me.gridTipologia.ColWidths(11) = 60
        Me.gridTipologia.ColWidths(12) = 60
        Me.gridTipologia.ColWidths(13) = 60
        Me.gridTipologia.ColWidths(14) = 60
        Me.gridTipologia.ColWidths(15) = 60
        ' Column 2 takes the width left after the other fourteen fixed columns and a 20-unit
        ' margin. Example: fourteen columns of 60 give L = 840, so a grid 1000 wide gives column 2
        ' a width of 1000 - 840 - 20 = 140.
        Dim L As Single = 0
        For i = 1 To Me.gridTipologia.ColCount
            If i <> 2 Then L += Me.gridTipologia.ColWidths(i)
        Next
        Me.gridTipologia.ColWidths(2) = Me.gridTipologia.GridBounds.Width - L - 20

        Me.gridTipologia.EndUpdate()

        'STRUTTURE
        Me.gridStrutture.BeginUpdate()
        TERMOLOG.strumenti.Griglia.InitGriglia(Me.gridStrutture, Color.White, New Syncfusion.Drawing.BrushInfo(Color.White))
        TERMOLOG.strumenti.Griglia.PulisciGriglia(Me.gridStrutture)

        ' Four columns: number, structure or formula text, surface quantity, count.
        Me.gridStrutture.ColCount = 4
        Me.gridStrutture.RowCount = 0
        Me.gridStrutture.Properties.GridLineColor = Color.FromArgb(230, 230, 230)
        Me.gridStrutture.Properties.RowHeaders = False
        Me.gridStrutture.Properties.ColHeaders = True
        Me.gridStrutture.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        Me.gridStrutture.ListBoxSelectionMode = SelectionMode.One

        '-----
        Me.gridStrutture.Item(0, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)

        Me.gridStrutture.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)
        Me.gridStrutture.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        Me.gridStrutture.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridStrutture.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.gridStrutture.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Center

        Me.gridStrutture.ColStyles(1).CellType = "Static"
        Me.gridStrutture.ColStyles(2).CellType = "Static"
        Me.gridStrutture.ColStyles(3).CellType = "Static"
        Me.gridStrutture.ColStyles(4).CellType = "Static"

        gridStrutture(0, 1).Text = My.Resources.Num
        gridStrutture(0, 2).Text = My.Resources.Struttura
        gridStrutture(0, 3).Text = My.Resources.Superficie_m
        gridStrutture(0, 4).Text = My.Resources.Quantità
        For i = 1 To 4
            gridStrutture(0, i).Font.Bold = True
            gridStrutture(0, i).TextColor = Color.Gray
        Next
        Me.gridStrutture.ColWidths(1) = 50
        Me.gridStrutture.ColWidths(3) = 100
        Me.gridStrutture.ColWidths(4) = 100
        ' Same stretch rule: 50 + 100 + 100 = 250 fixed, so a grid 800 wide gives column 2 a width
        ' of 800 - 250 - 20 = 530.
        L = 0
        For i = 1 To Me.gridStrutture.ColCount
            If i <> 2 Then L += Me.gridStrutture.ColWidths(i)
        Next
        Me.gridStrutture.ColWidths(2) = Me.gridStrutture.GridBounds.Width - L - 20

        Me.gridStrutture.EndUpdate()

        'MATERIALI
        Me.gridComputo.BeginUpdate()
        TERMOLOG.strumenti.Griglia.InitGriglia(Me.gridComputo, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        TERMOLOG.strumenti.Griglia.PulisciGriglia(Me.gridComputo)

        Me.gridComputo.ColCount = 3
        Me.gridComputo.RowCount = 0
        Me.gridComputo.Properties.RowHeaders = False
        ' With no column headers, ComputoMateriali writes its own title and header as ordinary
        ' rows 1 and 2.
        Me.gridComputo.Properties.ColHeaders = False
        Me.gridComputo.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        Me.gridComputo.ListBoxSelectionMode = SelectionMode.One

        'LARGHEZZE COLONNE
        Me.gridComputo(0, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)

        Me.gridComputo.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)
        Me.gridComputo.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridComputo.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.gridComputo.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center

        Me.gridComputo.ColStyles(1).CellType = "Static"
        Me.gridComputo.ColStyles(2).CellType = "Static"
        Me.gridComputo.ColStyles(3).CellType = "Static"

        Me.gridComputo.ColWidths(2) = 100
        Me.gridComputo.ColWidths(3) = 100
        ' Here column 1 is the stretch column: the two fixed columns of 100 plus the 20 margin are
        ' taken from the grid width.
        L = 0
        For i = 2 To 3
            L += Me.gridComputo.ColWidths(i)
        Next
        Me.gridComputo.ColWidths(1) = Me.gridComputo.GridBounds.Width - L - 20

        Me.gridComputo.EndUpdate()
    End Sub

    ''' <summary>
    ''' Resets the bar, which ProcessataUnaStruttura events then step up, and hides the tabs while a
    ''' calculation runs. DoEvents lets the bar and the hidden tabs repaint before the calculation
    ''' holds the UI thread.
    ''' </summary>
    Private Sub MostraProgress()
        On Error Resume Next
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        ProgressBar1.Refresh()
        Me.TabControlAdv2.Visible = False
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Each Computo* method calls this last; under their On Error Resume Next, a failure earlier in
    ''' the method still reaches this call, so the tabs come back.
    ''' </summary>
    Private Sub NascondiProgress()
        ProgressBar1.Visible = False
        Me.TabControlAdv2.Visible = True
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Searches the grid of the selected tab (0 types, 1 structures, 2 materials). Matching is a
    ''' case-insensitive substring test over rows 1 to RowCount, so header row 0 is never marked. A
    ''' new search only adds yellow: cells marked by an earlier search stay marked until the box is
    ''' emptied, which paints every cell white.
    ''' </summary>
    Private Sub Cerca()
        On Error Resume Next
        Dim MyGrid As GridControl = Nothing

        Select Case Me.TabControlAdv2.SelectedIndex
            Case 0
                MyGrid = Me.gridTipologia
            Case 1
                MyGrid = Me.gridStrutture
            Case 2
                MyGrid = Me.gridComputo
        End Select

        Dim TestoDaCercare As String

        If Me.txtCercaGenerale.Text = "" Then
            'Annulla evidenziato
            For r = 1 To MyGrid.RowCount
                For c = 1 To MyGrid.ColCount
                    MyGrid(r, c).BackColor = Color.White
                Next
            Next
        Else
            TestoDaCercare = Me.txtCercaGenerale.Text.ToLower
            For r = 1 To MyGrid.RowCount
                For c = 1 To MyGrid.ColCount
                    If MyGrid(r, c).Text.ToLower.Contains(TestoDaCercare) Then
                        MyGrid(r, c).BackColor = Color.LightYellow
                    End If
                Next
            Next
        End If
    End Sub


    ''' <summary>
    ''' Runs CalcolaPerTipologia with the unit GUID, zone and room filters and redraws gridTipologia
    ''' from VociTipologia. Each entry yields a shaded header row with its running number and key,
    ''' then one row per item of its listaProp, and a grey top border on the row after the group.
    ''' Example: two types with two rows each use rows 1-3 and 4-6; r leaves the loop at 7, is
    ''' bumped to 8, and RowCount becomes 8.
    ''' </summary>
    Private Sub ComputoTipologia(guidUI As String, Zona As String, Locale As String)
        'tabella e funzioni fisse
        On Error Resume Next

        'ATTIVA progress bar
        MostraProgress()

        pComputo.CalcolaPerTipologia(guidUI, Zona, Locale)

        Me.gridTipologia.BeginUpdate()

        ' 3000 is a working ceiling so cells can be written before the real count is known;
        ' RowCount is cut down to r once the rows are written.
        Me.gridTipologia.RowCount = 3000
        Dim r As Integer = 1 ' indice di excel e riga della griglia
        Dim c As Integer = 1 ' indice della struttura (numerazione)

        Dim vocestrutt As KeyValuePair(Of String, Object)
        Dim stripetipol As KeyValuePair(Of String, Object)

        For Each vocestrutt In pComputo.VociTipologia
            Me.gridTipologia(r, 1).Text = c.ToString
            Me.gridTipologia(r, 1).HorizontalAlignment = GridHorizontalAlignment.Center
            Me.gridTipologia(r, 2).Text = vocestrutt.Key
            Me.gridTipologia(r, 2).HorizontalAlignment = GridHorizontalAlignment.Left

            ' Merging columns 2 to 15 lets a long type name run across the quantity columns of its
            ' header row.
            Me.gridTipologia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(r, 2, r, Me.gridTipologia.ColCount))

            Me.gridTipologia.RowStyles(r).BackColor = Color.WhiteSmoke
            r += 1

            ' vocestrutt.Value is typed Object, so listaProp is resolved by late binding at run
            ' time.
            For Each stripetipol In vocestrutt.Value.listaProp
                Me.gridTipologia(r, 2).Text = stripetipol.Key
                Me.gridTipologia(r, 2).HorizontalAlignment = GridHorizontalAlignment.Left
                'SELECT CASE PERCHE LE INDICI Dl ORIENTAMENTO SONO TUTTI UGUALI.
                'LI DISTINGUAMO PER OGGETTO C0nTENUT0

                Select Case True
                    Case TypeOf stripetipol.Value Is OrientamentoQTOsng
                        ' Value i goes to column 3 + i, so a listaProp of 13 values fills columns
                        ' 3 to 15 in dictionary order. Single values show two decimals, e.g.
                        ' 12.345 as 12.35, with the separator set by the current culture.
                        For i As Integer = 0 To CType(stripetipol.Value, OrientamentoQTOsng).listaProp.Count - 1
                            Me.gridTipologia(r, 3 + i).Text = CType(stripetipol.Value, OrientamentoQTOsng).listaProp.Values(i).ToString("N2")
                            Me.gridTipologia(r, 4).HorizontalAlignment = GridHorizontalAlignment.Right
                        Next
                    Case TypeOf stripetipol.Value Is OrientamentoQTOint
                        ' Integer lists use plain ToString, with no grouping or decimals.
                        For i As Integer = 0 To CType(stripetipol.Value, OrientamentoQTOint).listaProp.Count - 1
                            Me.gridTipologia(r, 3 + i).Text = CType(stripetipol.Value, OrientamentoQTOint).listaProp.Values(i).ToString
                            Me.gridTipologia(r, 4).HorizontalAlignment = GridHorizontalAlignment.Right
                        Next
                End Select
                r += 1

            Next

            Me.gridTipologia.RowStyles(r).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Gray, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)
            c += 1
        Next
        r += 1

        ' Trims the grid to the rows used plus one empty closing row that carries the bottom
        ' border. With no types at all, r is 2 and only empty rows remain.
        Me.gridTipologia.RowCount = r
        Me.gridTipologia.RowStyles(1).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)
        Me.gridTipologia.RowStyles(Me.gridTipologia.RowCount).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)

        Me.gridTipologia.EndUpdate()
        Me.gridTipologia.Refresh()

        ' Reached even when a step above failed, since On Error Resume Next runs on to here.
        pTipologieFatte = True

        'DISATTIVA progress bar
        NascondiProgress()
    End Sub

    ''' <summary>
    ''' Runs CalcolaPerComputo, then writes gridStrutture in two parts: the VociComputo entries
    ''' grouped under zone-room headings, and a summary of Dizionario_Strutture. A heading is
    ''' written whenever the zone or room differs from the previous entry, so entries of one
    ''' zone-room pair must sit next to each other in VociComputo to share a heading.
    ''' </summary>
    Private Sub ComputoStrutture()
        'tabella e funzioni fisse
        On Error Resume Next

        'ATTIVA progress bar
        MostraProgress()

        pComputo.CalcolaPerComputo()

        Me.gridStrutture.BeginUpdate()

        ' 6000 is a working ceiling; RowCount is cut to the rows used at the end.
        Me.gridStrutture.RowCount = 6000
        Dim r As Integer = 1 ' indice di excel e riga della griglia
        Dim c As Integer = 1 ' indice della struttura (numerazione)
        Dim ZoneT As String = String.Empty
        Dim LocaliT As String = String.Empty

        Dim v As clVoceComputo
        ' Trace for a first entry in zone Z1, room L1 with two formulas: heading on row 1, blank
        ' row 2, structure row 3, formula rows 4 and 5, SOMMANO row 6, merged spacer row 7, and
        ' the next entry starts at row 8.
        For Each v In pComputo.VociComputo.Values
            'Intestazione strutture raggruppate per zona e locale
            If ZoneT <> v.Zone Or LocaliT <> v.Locale Then
                ' The spacer row before a heading is skipped only while both trackers are still
                ' empty, that is before the first heading.
                If Not (LocaliT = "" And ZoneT = "") Then
                    Me.gridStrutture.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(r, 1, r, Me.gridStrutture.ColCount))
                    r += 1
                End If
                RigaStrutturaZona(r, v.Zone, v.Locale)
                ' Moves past the heading and leaves one blank row under it.
                r += 2
            End If

            'Struttura
            Me.gridStrutture(r, 1).Text = c.ToString
            Me.gridStrutture(r, 1).HorizontalAlignment = GridHorizontalAlignment.Center
            Me.gridStrutture(r, 2).Text = v.Struttura
            Me.gridStrutture(r, 2).HorizontalAlignment = GridHorizontalAlignment.Left

            Me.gridStrutture.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(r, 2, r, Me.gridStrutture.ColCount))

            r += 1

            ' Each formula row adds its quantity and count to these sums for the SOMMANO row.
            ' Example: formulas of 12.5 and 7.5 with counts 2 and 1 give a total row of 20.00 and
            ' 3. Formula, Quantità and Numero are read with the same index, so they must have
            ' equal lengths.
            Dim sommaarea As Double = 0
            Dim sommaN As Integer = 0
            For j As Integer = 0 To v.Formula.Count - 1
                RigaStruttura(r, " ▪ " & v.Formula(j), v.Quantità(j), v.Numero(j))
                r += 1
                sommaarea += v.Quantità(j)
                sommaN += v.Numero(j)
            Next

            RigaStruttura(r, My.Resources.SOMMANO, sommaarea, sommaN)
            Me.gridStrutture(r, 2).HorizontalAlignment = GridHorizontalAlignment.Right
            Me.gridStrutture.RowStyles(r).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Gray, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)

            ' A merged blank row separates this structure from the next.
            r += 1
            Me.gridStrutture.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(r, 1, r, Me.gridStrutture.ColCount))
            r += 1
            c += 1
            ' Remembered so the next entry can tell whether it needs a new heading.
            LocaliT = v.Locale
            ZoneT = v.Zone
        Next
        r += 2

        RigaTitolo(Me.gridStrutture, r, My.Resources.Riassunto_strutture)

        r += 1
        c = 1

        Dim s As KeyValuePair(Of String, TERMOLOG.Itaca.clNumQta)

        For Each s In pComputo.Dizionario_Strutture
            Me.gridStrutture(r, 1).Text = c.ToString
            Me.gridStrutture(r, 1).HorizontalAlignment = GridHorizontalAlignment.Center
            ' Keys are split on '|' and the part after the first '|' is shown, so each key needs
            ' at least one '|'; a key without one raises an error, On Error Resume Next moves on,
            ' and the row keeps only its number.
            RigaStruttura(r, s.Key.Split("|"c)(1), s.Value.Area, s.Value.Numero)
            r += 1
            c += 1
        Next

        r += 1
        Me.gridStrutture.RowCount = r
        Me.gridStrutture.RowStyles(1).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)
        Me.gridStrutture.RowStyles(Me.gridStrutture.RowCount).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)

        Me.gridStrutture.EndUpdate()
        Me.gridStrutture.Refresh()

        pStruttureFatte = True

        'DISATTIVA progress bar
        NascondiProgress()
    End Sub

    ''' <summary>
    ''' Writes a bold heading 'zona - locale' in column 2, merged to the last column, on a shaded
    ''' row 1.5 times the default height; column 1 is left empty.
    ''' </summary>
    Private Sub RigaStrutturaZona(riga As Integer, zona As String, locale As String)
        On Error Resume Next

        Me.gridStrutture(riga, 2).Text = zona & " - " & locale
        Me.gridStrutture(riga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
        Me.gridStrutture(riga, 2).VerticalAlignment = GridVerticalAlignment.Middle
        Me.gridStrutture(riga, 2).Font.Bold = True

        Me.gridStrutture.RowHeights(riga) = Me.gridStrutture.DefaultRowHeight * 1.5

        Me.gridStrutture.RowStyles(riga).BackColor = Color.WhiteSmoke
        Me.gridStrutture.RowStyles(riga).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Gray, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)

        Me.gridStrutture.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(riga, 2, riga, Me.gridStrutture.ColCount))
    End Sub

    ''' <summary>
    ''' Fills columns 2 to 4 of one structures row: quantity with two decimals, count with group
    ''' separators and no decimals, e.g. 1234 as 1,234 in an English culture. Column 1 is left to
    ''' the caller.
    ''' </summary>
    Private Sub RigaStruttura(riga As Integer, descr As String, qta As Double, nr As Integer)
        On Error Resume Next
        Me.gridStrutture(riga, 2).Text = descr
        Me.gridStrutture(riga, 3).Text = qta.ToString("N2")
        Me.gridStrutture(riga, 4).Text = nr.ToString("N0")
        Me.gridStrutture(riga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
        Me.gridStrutture(riga, 3).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridStrutture(riga, 4).HorizontalAlignment = GridHorizontalAlignment.Right
    End Sub

    ''' <summary>
    ''' Runs Calcola and writes gridComputo: a title, a header row and one row per Dizionario_Opache
    ''' entry with volume and weight. When AbilitatoCerOPro(True) holds, recycled and renewable
    ''' sections follow, each drawing from both Dizionario_Opache and Dizionario_Finestre, so
    ''' windows appear only in those sections.
    ''' </summary>
    Private Sub ComputoMateriali()
        'tabella e funzioni fisse
        On Error Resume Next

        'ATTIVA progress bar
        MostraProgress()

        '----------
        pComputo.Calcola(False, False)
        '-----------

        Me.gridComputo.BeginUpdate()

        ' Starting size: title, header and one row per opaque material, plus an estimate for the
        ' optional sections; the RowCount = r at the end replaces it with the rows actually used.
        ' Example: 3 opaque and 2 window entries with the option on give 5 + (4 + 5) = 14.
        Me.gridComputo.RowCount = 2 + pComputo.Dizionario_Opache.Count

        If strumenti.AbilitazioneCache.Cache.AbilitatoCerOPro(True) Then
            Me.gridComputo.RowCount += IIf(pComputo.Dizionario_Opache.Count + pComputo.Dizionario_Finestre.Count = 0, 6, 4 + pComputo.Dizionario_Opache.Count + pComputo.Dizionario_Finestre.Count)
        End If
        Dim r As Integer = 1

        RigaTitolo(Me.gridComputo, r, My.Resources.COMPUTO_TOTALE_DEI_MATERIALI_U)

        r += 1

        Me.gridComputo(r, 1).Text = My.Resources.Materiale
        Me.gridComputo(r, 2).Text = My.Resources.Volume_m
        Me.gridComputo(r, 3).Text = My.Resources.Peso_kg
        ' The header is styled through RowStyles because this grid has no column headers.
        Me.gridComputo.RowStyles(r).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.gridComputo.RowStyles(r).TextColor = Color.Gray
        Me.gridComputo.RowStyles(r).Font.Bold = True
        Me.gridComputo.RowStyles(r).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)

        r += 1

        Dim v As clVoce

        For Each v In pComputo.Dizionario_Opache.Values
            RigaMateriale(r, v.Descrizione, v.Volume, v.Peso)
            r += 1
        Next

        ' Example without the option: 3 materials fill rows 3 to 5, r leaves the loop at 6,
        ' becomes 7 here, and RowCount ends at 7.
        r += 1

        If strumenti.AbilitazioneCache.Cache.AbilitatoCerOPro(True) Then
            r += 1
            RigaTitolo(Me.gridComputo, r, My.Resources.USO_DI_MATERIALI_DI_RECUPERO_O)

            r += 1
            ' The placeholder goes on the row the first qualifying material would use;
            ' RigaMateriale overwrites column 1 of that same row, so the placeholder shows only
            ' when no material has recycled volume.
            Me.gridComputo(r, 1).Text = My.Resources.Nessun_materiale_riciclato_o_r
            Me.gridComputo(r, 1).HorizontalAlignment = GridHorizontalAlignment.Left


            For Each v In pComputo.Dizionario_Opache.Values
                ' Only entries with a positive recycled volume are listed; zero or negative ones
                ' are skipped.
                If v.VolumeRiciclato > 0 Then
                    RigaMateriale(r, v.Descrizione, v.VolumeRiciclato, v.PesoRiciclato)
                    r += 1
                End If

            Next

            For Each v In pComputo.Dizionario_Finestre.Values
                If v.VolumeRiciclato > 0 Then
                    RigaMateriale(r, v.Descrizione, v.VolumeRiciclato, v.PesoRiciclato)
                    r += 1
                End If
            Next

            r += 1
            r += 1
            RigaTitolo(Me.gridComputo, r, My.Resources.USO_DI_MATERIALI_DA_FONTE_RINN)

            r += 1
            ' Same placeholder rule for renewable material: it stays visible only if no entry has
            ' a positive VolumeRinnovabili.
            Me.gridComputo(r, 1).Text = My.Resources.Nessun_materiale_proveniente_d
            Me.gridComputo(r, 1).HorizontalAlignment = GridHorizontalAlignment.Left


            For Each v In pComputo.Dizionario_Opache.Values
                If v.VolumeRinnovabili > 0 Then
                    RigaMateriale(r, v.Descrizione, v.VolumeRinnovabili, v.PesoRinnovabili)
                    r += 1
                End If

            Next

            For Each v In pComputo.Dizionario_Finestre.Values
                If v.VolumeRinnovabili > 0 Then
                    RigaMateriale(r, v.Descrizione, v.VolumeRinnovabili, v.PesoRinnovabili)
                    r += 1
                End If
            Next
            r += 1
        End If

        Me.gridComputo.RowCount = r
        Me.gridComputo.RowStyles(1).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)
        Me.gridComputo.RowStyles(Me.gridComputo.RowCount).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)

        Me.gridComputo.EndUpdate()
        Me.gridComputo.Refresh()

        ' Set even if a step failed, so a later tab change does not retry the calculation.
        pComputoFatto = True
        'DISATTIVA progress bar
        NascondiProgress()
    End Sub

    ''' <summary>
    ''' Writes a title in column 1 of any of the three grids and merges it across all columns, on a
    ''' shaded row 1.5 times the default height with a grey bottom border.
    ''' </summary>
    Private Sub RigaTitolo(ByRef grid As GridControl, riga As Integer, titolo As String)
        On Error Resume Next
        grid(riga, 1).Text = titolo
        grid(riga, 1).HorizontalAlignment = GridHorizontalAlignment.Left
        grid(riga, 1).VerticalAlignment = GridVerticalAlignment.Middle
        grid.RowHeights(riga) = grid.DefaultRowHeight * 1.5

        grid.RowStyles(riga).BackColor = Color.WhiteSmoke
        grid.RowStyles(riga).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Gray, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)
        'la riga di titolo deve avere una riga unita. 2023.0.13
        grid.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(riga, 1, riga, grid.ColCount))
    End Sub

    ''' <summary>
    ''' Writes one materials row; volume and weight both use two decimals.
    ''' </summary>
    Private Sub RigaMateriale(riga As Integer, descr As String, vol As Double, peso As Double)
        On Error Resume Next
        Me.gridComputo(riga, 1).Text = descr
        Me.gridComputo(riga, 2).Text = vol.ToString("N2")
        Me.gridComputo(riga, 3).Text = peso.ToString("N2")
        Me.gridComputo(riga, 1).HorizontalAlignment = GridHorizontalAlignment.Left
        Me.gridComputo(riga, 2).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridComputo(riga, 3).HorizontalAlignment = GridHorizontalAlignment.Right
    End Sub

    ''' <summary>
    ''' Each event advances the bar by the Step of 1 set in the Shown handler, against a Maximum of
    ''' Dispersioni.Count; MostraProgress resets it to 0 before each calculation.
    ''' </summary>
    Private Sub pComputo_ProcessataUnaStruttura() Handles pComputo.ProcessataUnaStruttura
        ProgressBar1.PerformStep()
        ProgressBar1.Refresh()
    End Sub

    ''' <summary>
    ''' Emptying the text and calling Cerca removes every highlight, because Cerca paints all cells
    ''' white when the text is empty.
    ''' </summary>
    Private Sub txtCercaGenerale_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtCercaGenerale.ButtonCustomClick
        Me.txtCercaGenerale.Text = ""
        Cerca()
    End Sub
    ''' <summary>
    ''' The search runs only on Enter, not on each keystroke.
    ''' </summary>
    Private Sub txtCercaGenerale_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCercaGenerale.KeyDown
        If e.KeyCode = Keys.Enter Then
            Cerca()
        End If
    End Sub

    ''' <summary>
    ''' The print button produces the RTF export; nothing is sent to a printer here.
    ''' </summary>
    Private Sub btnstampa_Click(sender As Object, e As EventArgs) Handles btnstampa.Click

        Esporta_WP()

    End Sub

    ''' <summary>
    ''' The save button writes the current tab to XLS.
    ''' </summary>
    Private Sub btnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click
        Esporta_XLS()
    End Sub

    ''' <summary>
    ''' Index 2 is materials, 1 structures, anything else the type tab. Each tab is computed only
    ''' while its flag is False, so returning to a filled tab just shows the rows already there.
    ''' </summary>
    Private Sub TabControlAdv2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlAdv2.SelectedIndexChanged
        If TabControlAdv2.SelectedIndex = 2 Then
            If Not pComputoFatto Then
                ComputoMateriali()
            End If
        ElseIf TabControlAdv2.SelectedIndex = 1 Then
            If Not pStruttureFatte Then
                ComputoStrutture()
            End If
        Else
            ' Looks up the GUID of the unit whose name matches the first combo; if none matches,
            ' as with the whole-building entry, "" is passed. With no Exit For, the last unit with
            ' a matching name wins.
            Dim GuidUICorrente As String = ""
            For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                If ClGlobal.edificio.UnitàImmobiliari(i).Nome = Me.cmbFiltra1.SelectedItem Then
                    GuidUICorrente = ClGlobal.edificio.UnitàImmobiliari(i).GUID
                End If
            Next

            If Not pTipologieFatte Then
                ' The zone and room combos may have no selection here, in which case their
                ' SelectedItem is Nothing.
                ComputoTipologia(GuidUICorrente, Me.cmbFiltra2.SelectedItem, Me.cmbFiltra3.SelectedItem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the heat-loss collection, builds pComputo from it and the current report database
    ''' name, sizes and centres the progress bar, then fills the type tab with no filter. Doing this
    ''' in Shown means the form is already visible while the first calculation runs.
    ''' </summary>
    Private Sub frmComputoMateriali_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next

        Dim Dispersioni As New clCollezioneDispersioni_11300(pProgettoCorrente, pFolderTemp)
        Dispersioni.RetrieveFromDB_TutteLeDispersioniDiZonaRiscaldata(0, Nothing)

        pComputo = New Itaca.clComputo(strumenti.Programma.Nome_dbRelazioneCorrente(pFolderTemp), Dispersioni)

        ' Centres the bar: with a form 800 wide and a bar 300 wide, Left = 400 - 150 = 250. The
        ' Double result is converted to Integer when assigned.
        ProgressBar1.Left = (Me.Width / 2) - (ProgressBar1.Width / 2)
        ProgressBar1.Top = (Me.Height / 2) - (ProgressBar1.Height / 2)

        ProgressBar1.Value = 0
        ProgressBar1.Maximum = Dispersioni.Count
        ProgressBar1.Step = 1

        ' Empty unit, zone and room mean no filter, the same call cmbFiltra1 makes when no unit
        ' name matches.
        ComputoTipologia("", "", "")
    End Sub

    ''' <summary>
    ''' Writes the selected tab's grid to an .xls file named after the tab text in the projects
    ''' folder, with no file dialog; the Case order differs from Cerca but the tab-to-grid mapping
    ''' is the same.
    ''' </summary>
    Public Sub Esporta_XLS()
        On Error Resume Next

        Dim MyGrid As GridControl = Nothing

        Select Case TabControlAdv2.SelectedIndex
            Case 0
                MyGrid = gridTipologia
            Case 2
                MyGrid = gridComputo
            Case 1
                MyGrid = gridStrutture
        End Select
        Dim XLSout As String = Path.Combine(strumenti.Programma.Folder_Progetti, TabControlAdv2.SelectedTab.Text & ".xls")
        TERMOLOG.strumenti.Griglia.EsportaXLS(MyGrid, XLSout, strumenti.Programma.Folder_Progetti, False, True)

    End Sub

    ''' <summary>
    ''' Rebuilds the selected grid as tab-separated lines in RichTextBoxEx1 and saves it as RTF
    ''' where the user chooses. Rows 0 to RowCount are written, so the column header row comes
    ''' first, and each cell is followed by three tabs.
    ''' </summary>
    Private Sub Esporta_WP()
        On Error Resume Next

        Dim MyGrid As GridControl = Nothing

        Select Case TabControlAdv2.SelectedIndex
            Case 0
                MyGrid = gridTipologia
            Case 1
                MyGrid = gridStrutture
            Case 2
                MyGrid = gridComputo
        End Select

        Dim FileOut As String = Path.Combine(strumenti.Programma.Folder_Progetti, TabControlAdv2.SelectedTab.Text & ".rtf")

        Dim dlgFile As New System.Windows.Forms.SaveFileDialog

        dlgFile.Filter = My.Resources.File_Word_compatibile_rtf_rtf
        dlgFile.FileName = FileOut
        dlgFile.OverwritePrompt = True
        dlgFile.Title = My.Resources.Esporta_in_formato_Word_compat
        dlgFile.InitialDirectory = Strumenti.Programma.Folder_Progetti
        Dim ris As DialogResult = dlgFile.ShowDialog()
        If ris = DialogResult.OK Then
            RichTextBoxEx1.Text = ""
            Dim LineaDaVerificare As String = ""

            For r = 0 To MyGrid.RowCount
                LineaDaVerificare = ""
                For c = 1 To MyGrid.ColCount

                    LineaDaVerificare &= MyGrid(r, c).Text & vbTab & vbTab & vbTab
                Next
                ' Each line takes the font of its first cell, so a row is styled as a whole and
                ' fonts of other cells are not carried over.
                RichTextBoxEx1.SelectionFont = MyGrid(r, 1).Font.GdipFont
                RichTextBoxEx1.AppendText(LineaDaVerificare & vbNewLine)
            Next
            Me.Cursor = Cursors.WaitCursor
            ' dlgFile.FileName is a full path, and Path.Combine returns its second argument when
            ' that is rooted, so the file lands where the dialog chose rather than in pFolderTemp.
            Me.RichTextBoxEx1.SaveFile(Path.Combine(pFolderTemp, dlgFile.FileName), RichTextBoxStreamType.RichText)
            If System.IO.File.Exists(dlgFile.FileName) Then
                Dim rr As MsgBoxResult = MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)
                If rr = MsgBoxResult.Yes Then
                    ' Process.Start with a file path opens it in the program associated with its
                    ' extension.
                    System.Diagnostics.Process.Start(dlgFile.FileName)
                Else
                End If
            End If
            Me.Cursor = Cursors.Arrow
        End If
        dlgFile = Nothing
    End Sub

    ''' <summary>
    ''' Any unit choice clears the type flag and recomputes the type tab. For a single unit it
    ''' enables and refills zones and rooms, passing the zone text set by AggiornaComboZone, then
    ''' computes with that unit's GUID and empty zone and room; GoTo finecomp skips the unfiltered
    ''' call. If no unit name matches, the call with three empty strings runs instead.
    ''' </summary>
    Private Sub cmbFiltra1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbFiltra1.SelectionChangeCommitted
        On Error Resume Next
        pTipologieFatte = False
        If sender.selectedindex <> 0 Then
            cmbFiltra2.Enabled = True
            cmbFiltra3.Enabled = True
            AggiornaComboZone()
            AggiornaComboLocali(Me.cmbFiltra2.Text)
        Else
            cmbFiltra2.Enabled = False
            cmbFiltra2.Text = ""
            cmbFiltra3.Enabled = False
            cmbFiltra3.Text = ""
        End If
        For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            If ClGlobal.edificio.UnitàImmobiliari(i).Nome = sender.selectedItem Then
                ComputoTipologia(ClGlobal.edificio.UnitàImmobiliari(i).GUID, "", "")
                GoTo finecomp
            End If
        Next

        ComputoTipologia("", "", "")
finecomp:
    End Sub

    ''' <summary>
    ''' A zone choice refills the rooms and recomputes with "-" for unit and room, keeping only the
    ''' zone name as filter.
    ''' </summary>
    Private Sub cmbFiltra2_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbFiltra2.SelectionChangeCommitted
        On Error Resume Next
        pTipologieFatte = False
        AggiornaComboLocali(sender.selectedItem)
        ComputoTipologia("-", sender.selectedItem, "-")

    End Sub

    ''' <summary>
    ''' The zone filter is read from cmbFiltra2's current item, so a room is always computed
    ''' together with the zone shown there.
    ''' </summary>
    Private Sub cmbFiltra3_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbFiltra3.SelectionChangeCommitted
        pTipologieFatte = False
        ' Item 0 stands for all rooms of the zone, so "-" is passed as the room.
        ComputoTipologia("-", Me.cmbFiltra2.SelectedItem, If(sender.SelectedIndex = 0, "-", sender.selectedItem))
    End Sub

    Private Sub cmbFiltra1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFiltra1.SelectedIndexChanged
    End Sub
End Class
