Imports Syncfusion.Windows.Forms.Grid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDiagnosi
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrDiagnosi))
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle11 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle13 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle14 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle15 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle16 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle17 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle18 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle19 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle20 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.gridDiagnosi = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.WarningBox1 = New DevComponents.DotNetBar.Controls.WarningBox()
        Me.gridCondominio = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TextControl1 = New TXTextControl.TextControl()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.Node2 = New DevComponents.AdvTree.Node()
        Me.Node4 = New DevComponents.AdvTree.Node()
        Me.Node5 = New DevComponents.AdvTree.Node()
        Me.Node3 = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.PanelCalibrazione = New System.Windows.Forms.Panel()
        Me.PanelProgress = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.gridComb1 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridComb2 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridComb3 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelCondominio = New System.Windows.Forms.Panel()
        Me.CtrIndiciERendimenti1 = New Termolog.ctrIndiciERendimenti()
        Me.StepProgress = New TERMOLOG.Strumenti.ctrStepProgress()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        CType(Me.gridDiagnosi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCondominio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCalibrazione.SuspendLayout()
        Me.PanelProgress.SuspendLayout()
        CType(Me.gridComb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridComb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridComb3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCondominio.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridDiagnosi
        '
        Me.gridDiagnosi.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.gridDiagnosi.AllowDrop = True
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
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridDiagnosi.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridDiagnosi.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridDiagnosi.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridDiagnosi.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridDiagnosi.DefaultRowHeight = 18
        Me.gridDiagnosi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridDiagnosi.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridDiagnosi.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridDiagnosi.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        resources.ApplyResources(Me.gridDiagnosi, "gridDiagnosi")
        Me.gridDiagnosi.Name = "gridDiagnosi"
        Me.gridDiagnosi.OptimizeInsertRemoveCells = True
        Me.gridDiagnosi.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridDiagnosi.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsString
        Me.gridDiagnosi.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.ShowAlways
        Me.gridDiagnosi.SmartSizeBox = False
        Me.gridDiagnosi.ThemeName = "Office2007Silver"
        Me.gridDiagnosi.ThemesEnabled = True
        Me.gridDiagnosi.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'WarningBox1
        '
        Me.WarningBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.WarningBox1.CloseButtonVisible = False
        resources.ApplyResources(Me.WarningBox1, "WarningBox1")
        Me.WarningBox1.ForeColor = System.Drawing.Color.Black
        Me.WarningBox1.Name = "WarningBox1"
        '
        'gridCondominio
        '
        Me.gridCondominio.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.gridCondominio.AllowDrop = True
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridCondominio.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.gridCondominio.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridCondominio.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridCondominio.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridCondominio.DefaultRowHeight = 18
        resources.ApplyResources(Me.gridCondominio, "gridCondominio")
        Me.gridCondominio.ForeColor = System.Drawing.SystemColors.ControlText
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
        Me.gridCondominio.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1, GridCellInfo2})
        Me.gridCondominio.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridCondominio.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridCondominio.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.gridCondominio.Name = "gridCondominio"
        Me.gridCondominio.OptimizeInsertRemoveCells = True
        Me.gridCondominio.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridCondominio.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsString
        Me.gridCondominio.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.ShowAlways
        Me.gridCondominio.SmartSizeBox = False
        Me.gridCondominio.ThemeName = "Office2007Silver"
        Me.gridCondominio.ThemesEnabled = True
        Me.gridCondominio.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'TextControl1
        '
        resources.ApplyResources(Me.TextControl1, "TextControl1")
        Me.TextControl1.Name = "TextControl1"
        Me.TextControl1.UserNames = Nothing
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.AdvTree1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelCalibrazione)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelCondominio)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CtrIndiciERendimenti1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.WarningBox1)
        '
        'AdvTree1
        '
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTree1.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.ColumnsVisible = False
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.DragDropEnabled = False
        Me.AdvTree1.ExpandWidth = 3
        Me.AdvTree1.ImageIndex = 0
        Me.AdvTree1.Indent = 10
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1, Me.Node2, Me.Node4, Me.Node5, Me.Node3})
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeSpacing = 6
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.ScrollBarAppearance = DevComponents.DotNetBar.eScrollBarAppearance.ApplicationScroll
        '
        'Node1
        '
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        resources.ApplyResources(Me.Node1, "Node1")
        '
        'Node2
        '
        Me.Node2.Expanded = True
        Me.Node2.Name = "Node2"
        resources.ApplyResources(Me.Node2, "Node2")
        '
        'Node4
        '
        Me.Node4.Expanded = True
        Me.Node4.Name = "Node4"
        resources.ApplyResources(Me.Node4, "Node4")
        '
        'Node5
        '
        Me.Node5.Expanded = True
        Me.Node5.Name = "Node5"
        resources.ApplyResources(Me.Node5, "Node5")
        '
        'Node3
        '
        Me.Node3.Expanded = True
        Me.Node3.Name = "Node3"
        resources.ApplyResources(Me.Node3, "Node3")
        '
        'NodeConnector1
        '
        Me.NodeConnector1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'PanelCalibrazione
        '
        Me.PanelCalibrazione.Controls.Add(Me.PanelProgress)
        Me.PanelCalibrazione.Controls.Add(Me.gridComb1)
        Me.PanelCalibrazione.Controls.Add(Me.gridComb2)
        Me.PanelCalibrazione.Controls.Add(Me.gridComb3)
        Me.PanelCalibrazione.Controls.Add(Me.gridDiagnosi)
        resources.ApplyResources(Me.PanelCalibrazione, "PanelCalibrazione")
        Me.PanelCalibrazione.Name = "PanelCalibrazione"
        '
        'PanelProgress
        '
        Me.PanelProgress.Controls.Add(Me.Label1)
        Me.PanelProgress.Controls.Add(Me.ProgressBar1)
        resources.ApplyResources(Me.PanelProgress, "PanelProgress")
        Me.PanelProgress.Name = "PanelProgress"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'gridComb1
        '
        Me.gridComb1.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.gridComb1.AllowDrop = True
        GridBaseStyle9.Name = "Standard"
        GridBaseStyle9.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle9.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle10.Name = "Header"
        GridBaseStyle10.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle10.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle10.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle10.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle10.StyleInfo.CellType = "Header"
        GridBaseStyle10.StyleInfo.Font.Bold = True
        GridBaseStyle10.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle10.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle11.Name = "Row Header"
        GridBaseStyle11.StyleInfo.BaseStyle = "Header"
        GridBaseStyle11.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle11.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle12.Name = "Column Header"
        GridBaseStyle12.StyleInfo.BaseStyle = "Header"
        GridBaseStyle12.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridComb1.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle9, GridBaseStyle10, GridBaseStyle11, GridBaseStyle12})
        Me.gridComb1.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridComb1.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridComb1.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridComb1.DefaultRowHeight = 18
        Me.gridComb1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridComb1.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridComb1.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridComb1.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        resources.ApplyResources(Me.gridComb1, "gridComb1")
        Me.gridComb1.Name = "gridComb1"
        Me.gridComb1.OptimizeInsertRemoveCells = True
        Me.gridComb1.RowCount = 7
        Me.gridComb1.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridComb1.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsString
        Me.gridComb1.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.ShowAlways
        Me.gridComb1.SmartSizeBox = False
        Me.gridComb1.ThemeName = "Office2007Silver"
        Me.gridComb1.ThemesEnabled = True
        Me.gridComb1.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Always
        '
        'gridComb2
        '
        Me.gridComb2.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.gridComb2.AllowDrop = True
        GridBaseStyle13.Name = "Standard"
        GridBaseStyle13.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle13.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle14.Name = "Header"
        GridBaseStyle14.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle14.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle14.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle14.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle14.StyleInfo.CellType = "Header"
        GridBaseStyle14.StyleInfo.Font.Bold = True
        GridBaseStyle14.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle14.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle15.Name = "Row Header"
        GridBaseStyle15.StyleInfo.BaseStyle = "Header"
        GridBaseStyle15.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle15.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle16.Name = "Column Header"
        GridBaseStyle16.StyleInfo.BaseStyle = "Header"
        GridBaseStyle16.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridComb2.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle13, GridBaseStyle14, GridBaseStyle15, GridBaseStyle16})
        Me.gridComb2.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridComb2.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridComb2.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridComb2.DefaultRowHeight = 18
        Me.gridComb2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridComb2.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridComb2.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridComb2.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        resources.ApplyResources(Me.gridComb2, "gridComb2")
        Me.gridComb2.Name = "gridComb2"
        Me.gridComb2.OptimizeInsertRemoveCells = True
        Me.gridComb2.RowCount = 7
        Me.gridComb2.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridComb2.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsString
        Me.gridComb2.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.ShowAlways
        Me.gridComb2.SmartSizeBox = False
        Me.gridComb2.ThemeName = "Office2007Silver"
        Me.gridComb2.ThemesEnabled = True
        Me.gridComb2.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Always
        '
        'gridComb3
        '
        Me.gridComb3.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.gridComb3.AllowDrop = True
        GridBaseStyle17.Name = "Standard"
        GridBaseStyle17.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle17.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle18.Name = "Header"
        GridBaseStyle18.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle18.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle18.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle18.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle18.StyleInfo.CellType = "Header"
        GridBaseStyle18.StyleInfo.Font.Bold = True
        GridBaseStyle18.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle18.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle19.Name = "Row Header"
        GridBaseStyle19.StyleInfo.BaseStyle = "Header"
        GridBaseStyle19.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle19.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle20.Name = "Column Header"
        GridBaseStyle20.StyleInfo.BaseStyle = "Header"
        GridBaseStyle20.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridComb3.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle17, GridBaseStyle18, GridBaseStyle19, GridBaseStyle20})
        Me.gridComb3.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridComb3.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridComb3.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridComb3.DefaultRowHeight = 18
        Me.gridComb3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridComb3.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridComb3.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridComb3.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        resources.ApplyResources(Me.gridComb3, "gridComb3")
        Me.gridComb3.Name = "gridComb3"
        Me.gridComb3.OptimizeInsertRemoveCells = True
        Me.gridComb3.RowCount = 7
        Me.gridComb3.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridComb3.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsString
        Me.gridComb3.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.ShowAlways
        Me.gridComb3.SmartSizeBox = False
        Me.gridComb3.ThemeName = "Office2007Silver"
        Me.gridComb3.ThemesEnabled = True
        Me.gridComb3.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Always
        '
        'PanelCondominio
        '
        resources.ApplyResources(Me.PanelCondominio, "PanelCondominio")
        Me.PanelCondominio.Controls.Add(Me.gridCondominio)
        Me.PanelCondominio.Name = "PanelCondominio"
        '
        'CtrIndiciERendimenti1
        '
        Me.CtrIndiciERendimenti1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrIndiciERendimenti1, "CtrIndiciERendimenti1")
        Me.CtrIndiciERendimenti1.Name = "CtrIndiciERendimenti1"
        '
        'StepProgress
        '
        Me.StepProgress.BackColor = System.Drawing.Color.White
        Me.StepProgress.CurrentStep = 1
        resources.ApplyResources(Me.StepProgress, "StepProgress")
        Me.StepProgress.MaxStep = 2
        Me.StepProgress.Name = "StepProgress"
        Me.StepProgress.StepVisibile = True
        '
        'BackgroundWorker1
        '
        '
        'ctrDiagnosi
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.StepProgress)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TextControl1)
        Me.Name = "ctrDiagnosi"
        CType(Me.gridDiagnosi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCondominio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCalibrazione.ResumeLayout(False)
        Me.PanelProgress.ResumeLayout(False)
        Me.PanelProgress.PerformLayout()
        CType(Me.gridComb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridComb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridComb3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCondominio.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridDiagnosi As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TextControl1 As TXTextControl.TextControl
    Friend WithEvents CtrIndiciERendimenti1 As ctrIndiciERendimenti
    Friend WithEvents WarningBox1 As DevComponents.DotNetBar.Controls.WarningBox
    Friend WithEvents StepProgress As TERMOLOG.Strumenti.ctrStepProgress
    Friend WithEvents gridCondominio As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Private WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Private WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents Node2 As DevComponents.AdvTree.Node
    Friend WithEvents Node4 As DevComponents.AdvTree.Node
    Friend WithEvents Node5 As DevComponents.AdvTree.Node
    Friend WithEvents Node3 As DevComponents.AdvTree.Node
    Friend WithEvents gridComb1 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridComb2 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelCalibrazione As System.Windows.Forms.Panel
    Friend WithEvents PanelCondominio As System.Windows.Forms.Panel
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PanelProgress As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents ChartCondominio As TERMOLOG.Strumenti.Chart.ctrChartJS
    Private WithEvents Chartcomb1 As TERMOLOG.Strumenti.Chart.ctrChartJS
    Private WithEvents chartComb2 As TERMOLOG.Strumenti.Chart.ctrChartJS
    Private WithEvents ChartComb3 As TERMOLOG.Strumenti.Chart.ctrChartJS
    Friend WithEvents gridComb3 As Syncfusion.Windows.Forms.Grid.GridControl
End Class
