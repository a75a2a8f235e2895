Partial Class ctrDispersioniGriglia
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Soggiorno")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Camera da letto")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Camera matrimoniale")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Cucina")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Studio")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Bagno")
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Disimpegno")
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Camera")
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Locale")
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Altro")
        Me.btntoolbar_redo = New DevComponents.DotNetBar.ButtonX()
        Me.btntoolbar_Undo = New DevComponents.DotNetBar.ButtonX()
        Me.btnhoverIndent = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnVisGeometria = New DevComponents.DotNetBar.ButtonX()
        Me.btnHoverDuplica = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnhoverElimina = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnhoverNuovaRiga = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.foglio = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnHoverGruppo = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnHoverDown = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnHoverUp = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnVisAggetti = New DevComponents.DotNetBar.ButtonX()
        Me.PanelDivisione = New System.Windows.Forms.Panel()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnCaricaModello = New DevComponents.DotNetBar.ButtonX()
        Me.btnScaricaModello = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuovoLocale = New DevComponents.DotNetBar.ButtonX()
        Me.btnToolbarNuovoLocale = New DevComponents.DotNetBar.ButtonX()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.CtrPannelloConBordo2 = New PDC.ctrPannelloConBordo()
        Me.CtrPannelloConBordo1 = New PDC.ctrPannelloConBordo()
        Me.txtFormula = New Syncfusion.Windows.Forms.Grid.GridAwareTextBox()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.PanelToolBar = New System.Windows.Forms.Panel()
        Me.PanelFloat = New System.Windows.Forms.Panel()
        Me.PanelFoglio = New System.Windows.Forms.Panel()
        Me.PanelStruttureDD = New System.Windows.Forms.Panel()
        Me.PanelStruttureDDTop = New System.Windows.Forms.Panel()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDivisione.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.CtrPannelloConBordo2.SuspendLayout()
        Me.CtrPannelloConBordo1.SuspendLayout()
        Me.PanelToolBar.SuspendLayout()
        Me.PanelFloat.SuspendLayout()
        Me.PanelFoglio.SuspendLayout()
        Me.PanelStruttureDD.SuspendLayout()
        Me.PanelStruttureDDTop.SuspendLayout()
        Me.PanelTitolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'btntoolbar_redo
        '
        Me.btntoolbar_redo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btntoolbar_redo.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btntoolbar_redo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btntoolbar_redo.FocusCuesEnabled = False
        Me.btntoolbar_redo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btntoolbar_redo.Location = New System.Drawing.Point(498, 18)
        Me.btntoolbar_redo.Name = "btntoolbar_redo"
        Me.btntoolbar_redo.Size = New System.Drawing.Size(73, 30)
        Me.btntoolbar_redo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btntoolbar_redo.TabIndex = 29
        Me.btntoolbar_redo.Text = "redo"
        Me.btntoolbar_redo.Visible = False
        '
        'btntoolbar_Undo
        '
        Me.btntoolbar_Undo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btntoolbar_Undo.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btntoolbar_Undo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btntoolbar_Undo.FocusCuesEnabled = False
        Me.btntoolbar_Undo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btntoolbar_Undo.Location = New System.Drawing.Point(419, 18)
        Me.btntoolbar_Undo.Name = "btntoolbar_Undo"
        Me.btntoolbar_Undo.Size = New System.Drawing.Size(73, 30)
        Me.btntoolbar_Undo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btntoolbar_Undo.TabIndex = 30
        Me.btntoolbar_Undo.Text = "undo"
        Me.btntoolbar_Undo.Visible = False
        '
        'btnhoverIndent
        '
        Me.btnhoverIndent.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.btnhoverIndent.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnhoverIndent.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnhoverIndent.Location = New System.Drawing.Point(0, 0)
        Me.btnhoverIndent.Name = "btnhoverIndent"
        Me.btnhoverIndent.Size = New System.Drawing.Size(26, 26)
        Me.btnhoverIndent.Symbol = "57918"
        Me.btnhoverIndent.SymbolColor = System.Drawing.Color.Gray
        Me.btnhoverIndent.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnhoverIndent.SymbolSize = 16.0!
        Me.btnhoverIndent.TabIndex = 28
        Me.btnhoverIndent.Text = "SymbolBox3"
        Me.ToolTip1.SetToolTip(Me.btnhoverIndent, "Detrae o toglie dalla detrazione la riga corrente")
        Me.btnhoverIndent.Visible = False
        '
        'btnVisGeometria
        '
        Me.btnVisGeometria.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnVisGeometria.Checked = True
        Me.btnVisGeometria.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnVisGeometria.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVisGeometria.FocusCuesEnabled = False
        Me.btnVisGeometria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnVisGeometria.Location = New System.Drawing.Point(40, 16)
        Me.btnVisGeometria.Name = "btnVisGeometria"
        Me.btnVisGeometria.Size = New System.Drawing.Size(107, 30)
        Me.btnVisGeometria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnVisGeometria.TabIndex = 26
        Me.btnVisGeometria.Text = "GEOMETRIA"
        Me.ToolTip1.SetToolTip(Me.btnVisGeometria, "Visualizza e modifica le dimensioni delle strutture disperdenti")
        Me.btnVisGeometria.Visible = False
        '
        'btnHoverDuplica
        '
        Me.btnHoverDuplica.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.btnHoverDuplica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnHoverDuplica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHoverDuplica.Location = New System.Drawing.Point(0, 0)
        Me.btnHoverDuplica.Name = "btnHoverDuplica"
        Me.btnHoverDuplica.Size = New System.Drawing.Size(26, 26)
        Me.btnHoverDuplica.Symbol = "57677"
        Me.btnHoverDuplica.SymbolColor = System.Drawing.Color.Gray
        Me.btnHoverDuplica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnHoverDuplica.SymbolSize = 16.0!
        Me.btnHoverDuplica.TabIndex = 25
        Me.btnHoverDuplica.Text = "SymbolBox3"
        Me.ToolTip1.SetToolTip(Me.btnHoverDuplica, "Duplica la riga corrente")
        Me.btnHoverDuplica.Visible = False
        '
        'btnhoverElimina
        '
        Me.btnhoverElimina.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.btnhoverElimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnhoverElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnhoverElimina.Location = New System.Drawing.Point(0, 0)
        Me.btnhoverElimina.Name = "btnhoverElimina"
        Me.btnhoverElimina.Size = New System.Drawing.Size(26, 26)
        Me.btnhoverElimina.Symbol = "57676"
        Me.btnhoverElimina.SymbolColor = System.Drawing.Color.Gray
        Me.btnhoverElimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnhoverElimina.SymbolSize = 16.0!
        Me.btnhoverElimina.TabIndex = 24
        Me.btnhoverElimina.Text = "SymbolBox2"
        Me.ToolTip1.SetToolTip(Me.btnhoverElimina, "Elimina le righe selezionate")
        Me.btnhoverElimina.Visible = False
        '
        'btnhoverNuovaRiga
        '
        Me.btnhoverNuovaRiga.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.btnhoverNuovaRiga.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnhoverNuovaRiga.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnhoverNuovaRiga.Location = New System.Drawing.Point(0, 0)
        Me.btnhoverNuovaRiga.Name = "btnhoverNuovaRiga"
        Me.btnhoverNuovaRiga.Size = New System.Drawing.Size(32, 23)
        Me.btnhoverNuovaRiga.Symbol = "57672"
        Me.btnhoverNuovaRiga.SymbolColor = System.Drawing.Color.Gray
        Me.btnhoverNuovaRiga.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnhoverNuovaRiga.TabIndex = 23
        Me.btnhoverNuovaRiga.Text = "SymbolBox1"
        Me.ToolTip1.SetToolTip(Me.btnhoverNuovaRiga, "Aggiunge una riga in questa posizione")
        Me.btnhoverNuovaRiga.Visible = False
        '
        'foglio
        '
        Me.foglio.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell
        Me.foglio.AllowDrop = True
        Me.foglio.AlphaBlendSelectionColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(222, Byte), Integer))
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.foglio.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.foglio.ColCount = 30
        Me.foglio.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.foglio.ControllerOptions = Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader
        Me.foglio.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.foglio.DefaultRowHeight = 20
        Me.foglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.foglio.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        Me.foglio.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.foglio.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 8.25!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo2.Col = -1
        GridCellInfo2.Row = -1
        GridCellInfo2.StyleInfo.Font.Bold = False
        GridCellInfo2.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo2.StyleInfo.Font.Italic = False
        GridCellInfo2.StyleInfo.Font.Size = 8.25!
        GridCellInfo2.StyleInfo.Font.Strikeout = False
        GridCellInfo2.StyleInfo.Font.Underline = False
        GridCellInfo2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.foglio.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1, GridCellInfo2})
        Me.foglio.Location = New System.Drawing.Point(6, 6)
        Me.foglio.Name = "foglio"
        Me.foglio.OptimizeInsertRemoveCells = True
        Me.foglio.Properties.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.foglio.Properties.MarkColHeader = True
        Me.foglio.Properties.MarkRowHeader = True
        Me.foglio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.foglio.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 29)})
        Me.foglio.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.foglio.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.AlwaysVisible
        Me.foglio.Size = New System.Drawing.Size(969, 419)
        Me.foglio.SmartSizeBox = False
        Me.foglio.TabIndex = 22
        Me.foglio.UnHideColsOnDblClick = False
        '
        'ToolTip1
        '
        '
        'btnHoverGruppo
        '
        Me.btnHoverGruppo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.btnHoverGruppo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnHoverGruppo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHoverGruppo.Location = New System.Drawing.Point(0, 0)
        Me.btnHoverGruppo.Name = "btnHoverGruppo"
        Me.btnHoverGruppo.Size = New System.Drawing.Size(26, 26)
        Me.btnHoverGruppo.Symbol = "59582"
        Me.btnHoverGruppo.SymbolColor = System.Drawing.Color.Gray
        Me.btnHoverGruppo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnHoverGruppo.SymbolSize = 16.0!
        Me.btnHoverGruppo.TabIndex = 36
        Me.btnHoverGruppo.Text = "SymbolBox3"
        Me.ToolTip1.SetToolTip(Me.btnHoverGruppo, "Duplica la riga corrente")
        Me.btnHoverGruppo.Visible = False
        '
        'btnHoverDown
        '
        Me.btnHoverDown.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.btnHoverDown.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnHoverDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHoverDown.Location = New System.Drawing.Point(0, 0)
        Me.btnHoverDown.Name = "btnHoverDown"
        Me.btnHoverDown.Size = New System.Drawing.Size(26, 26)
        Me.btnHoverDown.Symbol = "57944"
        Me.btnHoverDown.SymbolColor = System.Drawing.Color.Gray
        Me.btnHoverDown.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnHoverDown.SymbolSize = 16.0!
        Me.btnHoverDown.TabIndex = 34
        Me.btnHoverDown.Text = "SymbolBox3"
        Me.ToolTip1.SetToolTip(Me.btnHoverDown, "Sposta in giu di una riga")
        Me.btnHoverDown.Visible = False
        '
        'btnHoverUp
        '
        Me.btnHoverUp.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.btnHoverUp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnHoverUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHoverUp.Location = New System.Drawing.Point(0, 0)
        Me.btnHoverUp.Name = "btnHoverUp"
        Me.btnHoverUp.Size = New System.Drawing.Size(26, 26)
        Me.btnHoverUp.Symbol = "57946"
        Me.btnHoverUp.SymbolColor = System.Drawing.Color.Gray
        Me.btnHoverUp.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnHoverUp.SymbolSize = 16.0!
        Me.btnHoverUp.TabIndex = 33
        Me.btnHoverUp.Text = "SymbolBox3"
        Me.ToolTip1.SetToolTip(Me.btnHoverUp, "Sposta in su di una riga")
        Me.btnHoverUp.Visible = False
        '
        'btnVisAggetti
        '
        Me.btnVisAggetti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnVisAggetti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnVisAggetti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVisAggetti.FocusCuesEnabled = False
        Me.btnVisAggetti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnVisAggetti.Location = New System.Drawing.Point(153, 16)
        Me.btnVisAggetti.Name = "btnVisAggetti"
        Me.btnVisAggetti.Size = New System.Drawing.Size(107, 30)
        Me.btnVisAggetti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnVisAggetti.TabIndex = 27
        Me.btnVisAggetti.Text = "AGGETTI"
        Me.ToolTip1.SetToolTip(Me.btnVisAggetti, "Visualizza e modifica gli aggetti e le ostruzioni delle strutture disperdenti")
        Me.btnVisAggetti.Visible = False
        '
        'PanelDivisione
        '
        Me.PanelDivisione.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.PanelDivisione.Controls.Add(Me.SymbolBox1)
        Me.PanelDivisione.Controls.Add(Me.btnhoverNuovaRiga)
        Me.PanelDivisione.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelDivisione.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelDivisione.Location = New System.Drawing.Point(400, 0)
        Me.PanelDivisione.Name = "PanelDivisione"
        Me.PanelDivisione.Size = New System.Drawing.Size(33, 431)
        Me.PanelDivisione.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.PanelDivisione, "Mostra/nascondi le strutture")
        '
        'SymbolBox1
        '
        Me.SymbolBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        '
        '
        '
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Location = New System.Drawing.Point(1, 166)
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Size = New System.Drawing.Size(30, 98)
        Me.SymbolBox1.Symbol = "59604"
        Me.SymbolBox1.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SymbolBox1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.SymbolBox1.SymbolSize = 24.0!
        Me.SymbolBox1.TabIndex = 24
        Me.SymbolBox1.Text = "SymbolBox1"
        Me.ToolTip1.SetToolTip(Me.SymbolBox1, "Mostra/nascondi le strutture")
        '
        'btnCaricaModello
        '
        Me.btnCaricaModello.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCaricaModello.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.btnCaricaModello.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCaricaModello.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCaricaModello.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCaricaModello.FocusCuesEnabled = False
        Me.btnCaricaModello.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnCaricaModello.Image = My.Resources.Resources.carica
        Me.btnCaricaModello.Location = New System.Drawing.Point(1, 1)
        Me.btnCaricaModello.Name = "btnCaricaModello"
        Me.btnCaricaModello.Size = New System.Drawing.Size(228, 30)
        Me.btnCaricaModello.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCaricaModello.TabIndex = 36
        Me.btnCaricaModello.Text = "Carica il modello compilato"
        Me.ToolTip1.SetToolTip(Me.btnCaricaModello, "Carica il modello compilato e lo trasforma nel formato di PDC Smart")
        '
        'btnScaricaModello
        '
        Me.btnScaricaModello.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnScaricaModello.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.btnScaricaModello.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnScaricaModello.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScaricaModello.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnScaricaModello.FocusCuesEnabled = False
        Me.btnScaricaModello.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnScaricaModello.Image = My.Resources.Resources.scarica
        Me.btnScaricaModello.Location = New System.Drawing.Point(1, 1)
        Me.btnScaricaModello.Name = "btnScaricaModello"
        Me.btnScaricaModello.Size = New System.Drawing.Size(239, 30)
        Me.btnScaricaModello.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnScaricaModello.TabIndex = 35
        Me.btnScaricaModello.Text = "Scarica il modello di raccolta dati"
        Me.ToolTip1.SetToolTip(Me.btnScaricaModello, "Scarica il modello di raccolta dati per poterlo usare durante un rilievo")
        '
        'btnNuovoLocale
        '
        Me.btnNuovoLocale.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovoLocale.BackColor = System.Drawing.SystemColors.WindowFrame
        Me.btnNuovoLocale.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnNuovoLocale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuovoLocale.FocusCuesEnabled = False
        Me.btnNuovoLocale.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnNuovoLocale.Image = My.Resources.Resources.scarica
        Me.btnNuovoLocale.Location = New System.Drawing.Point(1, 3)
        Me.btnNuovoLocale.Name = "btnNuovoLocale"
        Me.btnNuovoLocale.Size = New System.Drawing.Size(177, 35)
        Me.btnNuovoLocale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNuovoLocale.Symbol = ChrW(&HF055)
        Me.btnNuovoLocale.SymbolColor = System.Drawing.Color.Green
        Me.btnNuovoLocale.TabIndex = 36
        Me.btnNuovoLocale.Text = "Aggiungi un locale"
        '
        'btnToolbarNuovoLocale
        '
        Me.btnToolbarNuovoLocale.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnToolbarNuovoLocale.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnToolbarNuovoLocale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnToolbarNuovoLocale.FocusCuesEnabled = False
        Me.btnToolbarNuovoLocale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnToolbarNuovoLocale.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnToolbarNuovoLocale.Location = New System.Drawing.Point(408, 3)
        Me.btnToolbarNuovoLocale.Name = "btnToolbarNuovoLocale"
        Me.btnToolbarNuovoLocale.Size = New System.Drawing.Size(36, 24)
        Me.btnToolbarNuovoLocale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnToolbarNuovoLocale.Symbol = "57670"
        Me.btnToolbarNuovoLocale.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnToolbarNuovoLocale.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarNuovoLocale.TabIndex = 32
        Me.btnToolbarNuovoLocale.Tooltip = "Inizia un nuovo locale"
        Me.btnToolbarNuovoLocale.Visible = False
        '
        'PanelTop
        '
        Me.PanelTop.AutoSize = True
        Me.PanelTop.BackColor = System.Drawing.Color.White
        Me.PanelTop.Controls.Add(Me.CtrPannelloConBordo2)
        Me.PanelTop.Controls.Add(Me.CtrPannelloConBordo1)
        Me.PanelTop.Controls.Add(Me.btnToolbarNuovoLocale)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(20, 146)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Padding = New System.Windows.Forms.Padding(0, 0, 0, 20)
        Me.PanelTop.Size = New System.Drawing.Size(1414, 65)
        Me.PanelTop.TabIndex = 31
        '
        'CtrPannelloConBordo2
        '
        Me.CtrPannelloConBordo2.BackColor = System.Drawing.Color.White
        Me.CtrPannelloConBordo2.Controls.Add(Me.btnScaricaModello)
        Me.CtrPannelloConBordo2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrPannelloConBordo2.Location = New System.Drawing.Point(11, 10)
        Me.CtrPannelloConBordo2.Name = "CtrPannelloConBordo2"
        Me.CtrPannelloConBordo2.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrPannelloConBordo2.Size = New System.Drawing.Size(241, 32)
        Me.CtrPannelloConBordo2.TabIndex = 38
        '
        'CtrPannelloConBordo1
        '
        Me.CtrPannelloConBordo1.BackColor = System.Drawing.Color.White
        Me.CtrPannelloConBordo1.Controls.Add(Me.btnCaricaModello)
        Me.CtrPannelloConBordo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrPannelloConBordo1.Location = New System.Drawing.Point(257, 10)
        Me.CtrPannelloConBordo1.Name = "CtrPannelloConBordo1"
        Me.CtrPannelloConBordo1.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrPannelloConBordo1.Size = New System.Drawing.Size(230, 32)
        Me.CtrPannelloConBordo1.TabIndex = 37
        '
        'txtFormula
        '
        Me.txtFormula.AutoSuggestFormula = False
        Me.txtFormula.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFormula.DisabledBackColor = System.Drawing.SystemColors.Window
        Me.txtFormula.EnabledBackColor = System.Drawing.SystemColors.Window
        Me.txtFormula.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtFormula.Location = New System.Drawing.Point(586, 18)
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(73, 25)
        Me.txtFormula.TabIndex = 35
        Me.txtFormula.Visible = False
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnAvanti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnAvanti.Location = New System.Drawing.Point(0, 0)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(85, 33)
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAvanti.TabIndex = 37
        Me.btnAvanti.Text = "Avanti"
        Me.btnAvanti.Visible = False
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnIndietro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnIndietro.Location = New System.Drawing.Point(0, 0)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(85, 33)
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnIndietro.TabIndex = 38
        Me.btnIndietro.Text = "Indietro"
        Me.btnIndietro.Visible = False
        '
        'PanelToolBar
        '
        Me.PanelToolBar.Controls.Add(Me.btntoolbar_redo)
        Me.PanelToolBar.Controls.Add(Me.btntoolbar_Undo)
        Me.PanelToolBar.Controls.Add(Me.btnVisGeometria)
        Me.PanelToolBar.Controls.Add(Me.btnVisAggetti)
        Me.PanelToolBar.Controls.Add(Me.txtFormula)
        Me.PanelToolBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolBar.Location = New System.Drawing.Point(20, 100)
        Me.PanelToolBar.Name = "PanelToolBar"
        Me.PanelToolBar.Size = New System.Drawing.Size(1414, 46)
        Me.PanelToolBar.TabIndex = 39
        Me.PanelToolBar.Visible = False
        '
        'PanelFloat
        '
        Me.PanelFloat.Controls.Add(Me.PanelFoglio)
        Me.PanelFloat.Controls.Add(Me.PanelDivisione)
        Me.PanelFloat.Controls.Add(Me.PanelStruttureDD)
        Me.PanelFloat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFloat.Location = New System.Drawing.Point(20, 211)
        Me.PanelFloat.Name = "PanelFloat"
        Me.PanelFloat.Size = New System.Drawing.Size(1414, 431)
        Me.PanelFloat.TabIndex = 40
        '
        'PanelFoglio
        '
        Me.PanelFoglio.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.PanelFoglio.Controls.Add(Me.btnhoverIndent)
        Me.PanelFoglio.Controls.Add(Me.btnHoverDuplica)
        Me.PanelFoglio.Controls.Add(Me.btnhoverElimina)
        Me.PanelFoglio.Controls.Add(Me.btnHoverGruppo)
        Me.PanelFoglio.Controls.Add(Me.btnHoverDown)
        Me.PanelFoglio.Controls.Add(Me.btnHoverUp)
        Me.PanelFoglio.Controls.Add(Me.foglio)
        Me.PanelFoglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFoglio.Location = New System.Drawing.Point(433, 0)
        Me.PanelFoglio.Name = "PanelFoglio"
        Me.PanelFoglio.Padding = New System.Windows.Forms.Padding(6)
        Me.PanelFoglio.Size = New System.Drawing.Size(981, 431)
        Me.PanelFoglio.TabIndex = 43
        '
        'PanelStruttureDD
        '
        Me.PanelStruttureDD.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.PanelStruttureDD.Controls.Add(Me.PanelStruttureDDTop)
        Me.PanelStruttureDD.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelStruttureDD.Location = New System.Drawing.Point(0, 0)
        Me.PanelStruttureDD.Name = "PanelStruttureDD"
        Me.PanelStruttureDD.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelStruttureDD.Size = New System.Drawing.Size(400, 431)
        Me.PanelStruttureDD.TabIndex = 42
        '
        'PanelStruttureDDTop
        '
        Me.PanelStruttureDDTop.AutoSize = True
        Me.PanelStruttureDDTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.PanelStruttureDDTop.Controls.Add(Me.btnNuovoLocale)
        Me.PanelStruttureDDTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelStruttureDDTop.Location = New System.Drawing.Point(10, 10)
        Me.PanelStruttureDDTop.Name = "PanelStruttureDDTop"
        Me.PanelStruttureDDTop.Padding = New System.Windows.Forms.Padding(0, 0, 0, 8)
        Me.PanelStruttureDDTop.Size = New System.Drawing.Size(380, 49)
        Me.PanelStruttureDDTop.TabIndex = 2
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListView1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10})
        Me.ListView1.Location = New System.Drawing.Point(846, 3)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(152, 98)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.Visible = False
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Locali"
        Me.ColumnHeader1.Width = 326
        '
        'PanelTitolo
        '
        Me.PanelTitolo.Controls.Add(Me.btnIndietro)
        Me.PanelTitolo.Controls.Add(Me.ListView1)
        Me.PanelTitolo.Controls.Add(Me.btnAvanti)
        Me.PanelTitolo.Controls.Add(Me.Label6)
        Me.PanelTitolo.Controls.Add(Me.Label9)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Location = New System.Drawing.Point(20, 0)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Size = New System.Drawing.Size(1414, 100)
        Me.PanelTitolo.TabIndex = 41
        Me.PanelTitolo.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(581, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(127, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Tutte le strutture disperdenti"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(578, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(216, 25)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Le dispersioni termiche"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'ctrDispersioniGriglia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelFloat)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.PanelToolBar)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrDispersioniGriglia"
        Me.Padding = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.Size = New System.Drawing.Size(1454, 642)
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDivisione.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.CtrPannelloConBordo2.ResumeLayout(False)
        Me.CtrPannelloConBordo1.ResumeLayout(False)
        Me.PanelToolBar.ResumeLayout(False)
        Me.PanelToolBar.PerformLayout()
        Me.PanelFloat.ResumeLayout(False)
        Me.PanelFoglio.ResumeLayout(False)
        Me.PanelStruttureDD.ResumeLayout(False)
        Me.PanelStruttureDD.PerformLayout()
        Me.PanelStruttureDDTop.ResumeLayout(False)
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
