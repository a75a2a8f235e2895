Namespace MotoreOrario
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMotoreOrario_DatiClimatici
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
    'E' possibile modificarla in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrMotoreOrario_DatiClimatici))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim ChartSeries1 As Syncfusion.Windows.Forms.Chart.ChartSeries = New Syncfusion.Windows.Forms.Chart.ChartSeries()
        Dim ChartCustomShapeInfo1 As Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo = New Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo()
        Dim ChartLineInfo1 As Syncfusion.Windows.Forms.Chart.ChartLineInfo = New Syncfusion.Windows.Forms.Chart.ChartLineInfo()
        Dim ChartSeries2 As Syncfusion.Windows.Forms.Chart.ChartSeries = New Syncfusion.Windows.Forms.Chart.ChartSeries()
        Dim ChartCustomShapeInfo2 As Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo = New Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo()
        Dim ChartSeries3 As Syncfusion.Windows.Forms.Chart.ChartSeries = New Syncfusion.Windows.Forms.Chart.ChartSeries()
        Dim ChartCustomShapeInfo3 As Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo = New Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo()
        Dim ChartLineInfo2 As Syncfusion.Windows.Forms.Chart.ChartLineInfo = New Syncfusion.Windows.Forms.Chart.ChartLineInfo()
        Dim ChartSeries4 As Syncfusion.Windows.Forms.Chart.ChartSeries = New Syncfusion.Windows.Forms.Chart.ChartSeries()
        Dim ChartCustomShapeInfo4 As Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo = New Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.LinkGgFreddo = New System.Windows.Forms.LinkLabel()
        Me.LinkGgCaldo = New System.Windows.Forms.LinkLabel()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.gridClima = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelDataChart = New System.Windows.Forms.Panel()
        Me.ChartControl2 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.ChartTitle1 = New Syncfusion.Windows.Forms.Chart.ChartTitle()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.PanelChartNavigate = New System.Windows.Forms.Panel()
        Me.chkMin = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkMedio = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkMax = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.MonthCalendar3 = New System.Windows.Forms.MonthCalendar()
        Me.MonthCalendar2 = New System.Windows.Forms.MonthCalendar()
        Me.cmbGraph = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ChartControl1 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.ChartTitle2 = New Syncfusion.Windows.Forms.Chart.ChartTitle()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelDatiTop = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnDatiOrari_Load = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDatiOrari_Esporta = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDatiOrari_Print = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDatiOrari_Chart = New System.Windows.Forms.ToolStripButton()
        Me.btnDatiOrari_Jump = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDatiOrari_Check = New System.Windows.Forms.ToolStripButton()
        Me.TabPageAdv2 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelStatus = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblDatiOrari_Origine = New System.Windows.Forms.ToolStripLabel()
        Me.btnDatiOrari_Elimina = New System.Windows.Forms.ToolStripButton()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.gridClima, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDataChart.SuspendLayout()
        Me.ChartControl2.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.PanelChartNavigate.SuspendLayout()
        Me.ChartControl1.SuspendLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.TabPageAdv1.SuspendLayout()
        Me.PanelDatiTop.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPageAdv2.SuspendLayout()
        Me.PanelStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        resources.ApplyResources(Me.SplitContainer1.Panel1, "SplitContainer1.Panel1")
        Me.SplitContainer1.Panel1.Controls.Add(Me.LinkGgFreddo)
        Me.SplitContainer1.Panel1.Controls.Add(Me.LinkGgCaldo)
        Me.SplitContainer1.Panel1.Controls.Add(Me.MonthCalendar1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        '
        'LinkGgFreddo
        '
        resources.ApplyResources(Me.LinkGgFreddo, "LinkGgFreddo")
        Me.LinkGgFreddo.LinkColor = System.Drawing.Color.Black
        Me.LinkGgFreddo.Name = "LinkGgFreddo"
        Me.LinkGgFreddo.TabStop = True
        '
        'LinkGgCaldo
        '
        resources.ApplyResources(Me.LinkGgCaldo, "LinkGgCaldo")
        Me.LinkGgCaldo.LinkColor = System.Drawing.Color.Black
        Me.LinkGgCaldo.Name = "LinkGgCaldo"
        Me.LinkGgCaldo.TabStop = True
        '
        'MonthCalendar1
        '
        resources.ApplyResources(Me.MonthCalendar1, "MonthCalendar1")
        Me.MonthCalendar1.MaxSelectionCount = 1
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.ShowToday = False
        Me.MonthCalendar1.ShowTodayCircle = False
        '
        'SplitContainer2
        '
        resources.ApplyResources(Me.SplitContainer2, "SplitContainer2")
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.gridClima)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.PanelDataChart)
        '
        'gridClima
        '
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
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridClima.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridClima.ColCount = 13
        Me.gridClima.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 0)})
        resources.ApplyResources(Me.gridClima, "gridClima")
        Me.gridClima.ForeColor = System.Drawing.SystemColors.ControlText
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
        Me.gridClima.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1, GridCellInfo2})
        Me.gridClima.Name = "gridClima"
        Me.gridClima.NumberedRowHeaders = False
        Me.gridClima.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridClima.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridClima.SmartSizeBox = False
        Me.gridClima.UseRightToLeftCompatibleTextBox = True
        Me.gridClima.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'PanelDataChart
        '
        Me.PanelDataChart.Controls.Add(Me.ChartControl2)
        resources.ApplyResources(Me.PanelDataChart, "PanelDataChart")
        Me.PanelDataChart.Name = "PanelDataChart"
        '
        'ChartControl2
        '
        Me.ChartControl2.AddRandomSeries = False
        Me.ChartControl2.AutoHighlight = True
        Me.ChartControl2.BackInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.White)
        Me.ChartControl2.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.Transparent)
        Me.ChartControl2.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl2.ChartArea.CursorReDraw = False
        Me.ChartControl2.CustomPalette = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(164, Byte), Integer), CType(CType(51, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(187, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(48, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(54, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(106, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(66, Byte), Integer))}
        Me.ChartControl2.DataSourceName = "[none]"
        resources.ApplyResources(Me.ChartControl2, "ChartControl2")
        Me.ChartControl2.DropSeriesPoints = True
        Me.ChartControl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.ChartControl2.IsWindowLess = False
        Me.ChartControl2.Legend.Font = CType(resources.GetObject("ChartControl2.Legend.Font"), System.Drawing.Font)
        Me.ChartControl2.Legend.Location = CType(resources.GetObject("ChartControl2.Legend.Location"), System.Drawing.Point)
        Me.ChartControl2.Legend.Visible = CType(resources.GetObject("ChartControl2.Legend.Visible"), Boolean)
        Me.ChartControl2.Localize = Nothing
        Me.ChartControl2.Name = "ChartControl2"
        Me.ChartControl2.Palette = Syncfusion.Windows.Forms.Chart.ChartColorPalette.GradientPastels
        Me.ChartControl2.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChartControl2.PrimaryXAxis.LabelRotate = True
        Me.ChartControl2.PrimaryXAxis.LabelRotateAngle = -90
        Me.ChartControl2.PrimaryXAxis.LineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl2.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Plain
        Me.ChartControl2.PrimaryXAxis.Margin = True
        Me.ChartControl2.PrimaryXAxis.Range = New Syncfusion.Windows.Forms.Chart.MinMaxInfo(0.0R, 8.0R, 1.0R)
        Me.ChartControl2.PrimaryXAxis.RangeType = Syncfusion.Windows.Forms.Chart.ChartAxisRangeType.[Set]
        Me.ChartControl2.PrimaryXAxis.TickColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl2.PrimaryXAxis.TitleColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.ChartControl2.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl2.PrimaryYAxis.LineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl2.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Plain
        Me.ChartControl2.PrimaryYAxis.Margin = True
        Me.ChartControl2.PrimaryYAxis.TickColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl2.PrimaryYAxis.TitleColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(133, Byte), Integer))
        ChartSeries1.FancyToolTip.ResizeInsideSymbol = True
        ChartSeries1.Name = "Default0"
        ChartSeries1.Resolution = 0.0R
        ChartSeries1.StackingGroup = "Default Group"
        ChartSeries1.Style.AltTagFormat = ""
        ChartSeries1.Style.Border.Width = 1.0!
        ChartSeries1.Style.DrawTextShape = False
        ChartLineInfo1.Alignment = System.Drawing.Drawing2D.PenAlignment.Center
        ChartLineInfo1.Color = System.Drawing.SystemColors.ControlText
        ChartLineInfo1.DashPattern = Nothing
        ChartLineInfo1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        ChartLineInfo1.Width = 1.0!
        ChartCustomShapeInfo1.Border = ChartLineInfo1
        ChartCustomShapeInfo1.Color = System.Drawing.SystemColors.HighlightText
        ChartCustomShapeInfo1.Type = Syncfusion.Windows.Forms.Chart.ChartCustomShape.Square
        ChartSeries1.Style.TextShape = ChartCustomShapeInfo1
        ChartSeries1.Text = "Default0"
        ChartSeries1.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
        ChartSeries2.FancyToolTip.ResizeInsideSymbol = True
        ChartSeries2.Name = "Default1"
        ChartSeries2.Resolution = 0.0R
        ChartSeries2.StackingGroup = "Default Group"
        ChartSeries2.Style.AltTagFormat = ""
        ChartSeries2.Style.Border.Width = 1.0!
        ChartSeries2.Style.DrawTextShape = False
        ChartCustomShapeInfo2.Border = ChartLineInfo1
        ChartCustomShapeInfo2.Color = System.Drawing.SystemColors.HighlightText
        ChartCustomShapeInfo2.Type = Syncfusion.Windows.Forms.Chart.ChartCustomShape.Square
        ChartSeries2.Style.TextShape = ChartCustomShapeInfo2
        ChartSeries2.Text = "Default1"
        ChartSeries2.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
        Me.ChartControl2.Series.Add(ChartSeries1)
        Me.ChartControl2.Series.Add(ChartSeries2)
        Me.ChartControl2.ShowToolTips = True
        Me.ChartControl2.Title.Font = CType(resources.GetObject("ChartControl2.Title.Font"), System.Drawing.Font)
        Me.ChartControl2.Title.Name = "Default"
        Me.ChartControl2.Titles.Add(Me.ChartTitle1)
        Me.ChartControl2.VisualTheme = ""
        '
        'ChartTitle1
        '
        resources.ApplyResources(Me.ChartTitle1, "ChartTitle1")
        Me.ChartTitle1.ForeColor = System.Drawing.Color.Black
        Me.ChartTitle1.Name = "ChartTitle1"
        '
        'SplitContainer3
        '
        resources.ApplyResources(Me.SplitContainer3, "SplitContainer3")
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.PanelChartNavigate)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.ChartControl1)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Button1)
        '
        'PanelChartNavigate
        '
        Me.PanelChartNavigate.Controls.Add(Me.chkMin)
        Me.PanelChartNavigate.Controls.Add(Me.chkMedio)
        Me.PanelChartNavigate.Controls.Add(Me.chkMax)
        Me.PanelChartNavigate.Controls.Add(Me.LinkLabel4)
        Me.PanelChartNavigate.Controls.Add(Me.LinkLabel3)
        Me.PanelChartNavigate.Controls.Add(Me.LinkLabel2)
        Me.PanelChartNavigate.Controls.Add(Me.LinkLabel1)
        Me.PanelChartNavigate.Controls.Add(Me.MonthCalendar3)
        Me.PanelChartNavigate.Controls.Add(Me.MonthCalendar2)
        Me.PanelChartNavigate.Controls.Add(Me.cmbGraph)
        Me.PanelChartNavigate.Controls.Add(Me.Label2)
        Me.PanelChartNavigate.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.PanelChartNavigate, "PanelChartNavigate")
        Me.PanelChartNavigate.Name = "PanelChartNavigate"
        '
        'chkMin
        '
        resources.ApplyResources(Me.chkMin, "chkMin")
        '
        '
        '
        Me.chkMin.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMin.Checked = True
        Me.chkMin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMin.CheckValue = "Y"
        Me.chkMin.Name = "chkMin"
        Me.chkMin.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkMedio
        '
        resources.ApplyResources(Me.chkMedio, "chkMedio")
        '
        '
        '
        Me.chkMedio.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMedio.Checked = True
        Me.chkMedio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMedio.CheckValue = "Y"
        Me.chkMedio.Name = "chkMedio"
        Me.chkMedio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkMax
        '
        resources.ApplyResources(Me.chkMax, "chkMax")
        '
        '
        '
        Me.chkMax.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMax.Checked = True
        Me.chkMax.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMax.CheckValue = "Y"
        Me.chkMax.Name = "chkMax"
        Me.chkMax.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LinkLabel4
        '
        resources.ApplyResources(Me.LinkLabel4, "LinkLabel4")
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.TabStop = True
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'MonthCalendar3
        '
        resources.ApplyResources(Me.MonthCalendar3, "MonthCalendar3")
        Me.MonthCalendar3.MaxSelectionCount = 1
        Me.MonthCalendar3.Name = "MonthCalendar3"
        Me.MonthCalendar3.ShowToday = False
        Me.MonthCalendar3.ShowTodayCircle = False
        '
        'MonthCalendar2
        '
        resources.ApplyResources(Me.MonthCalendar2, "MonthCalendar2")
        Me.MonthCalendar2.MaxSelectionCount = 1
        Me.MonthCalendar2.Name = "MonthCalendar2"
        Me.MonthCalendar2.ShowToday = False
        Me.MonthCalendar2.ShowTodayCircle = False
        '
        'cmbGraph
        '
        Me.cmbGraph.DisplayMember = "Text"
        Me.cmbGraph.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGraph.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGraph.ForeColor = System.Drawing.Color.Black
        Me.cmbGraph.FormattingEnabled = True
        resources.ApplyResources(Me.cmbGraph, "cmbGraph")
        Me.cmbGraph.Name = "cmbGraph"
        Me.cmbGraph.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'ChartControl1
        '
        Me.ChartControl1.BackInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.White)
        Me.ChartControl1.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.Transparent)
        Me.ChartControl1.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl1.ChartArea.CursorReDraw = False
        Me.ChartControl1.CustomPalette = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(164, Byte), Integer), CType(CType(51, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(187, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(48, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(54, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(106, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(66, Byte), Integer))}
        Me.ChartControl1.DataSourceName = "[none]"
        resources.ApplyResources(Me.ChartControl1, "ChartControl1")
        Me.ChartControl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.ChartControl1.IsWindowLess = False
        Me.ChartControl1.Legend.Font = CType(resources.GetObject("ChartControl1.Legend.Font"), System.Drawing.Font)
        Me.ChartControl1.Legend.Location = CType(resources.GetObject("ChartControl1.Legend.Location"), System.Drawing.Point)
        Me.ChartControl1.Legend.Visible = CType(resources.GetObject("ChartControl1.Legend.Visible"), Boolean)
        Me.ChartControl1.Localize = Nothing
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.Palette = Syncfusion.Windows.Forms.Chart.ChartColorPalette.GradientPastels
        Me.ChartControl1.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChartControl1.PrimaryXAxis.LabelRotate = True
        Me.ChartControl1.PrimaryXAxis.LabelRotateAngle = -90
        Me.ChartControl1.PrimaryXAxis.LineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Plain
        Me.ChartControl1.PrimaryXAxis.Margin = True
        Me.ChartControl1.PrimaryXAxis.Range = New Syncfusion.Windows.Forms.Chart.MinMaxInfo(0.0R, 8.0R, 1.0R)
        Me.ChartControl1.PrimaryXAxis.RangeType = Syncfusion.Windows.Forms.Chart.ChartAxisRangeType.[Set]
        Me.ChartControl1.PrimaryXAxis.TickColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryXAxis.TitleColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.ChartControl1.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryYAxis.LineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Plain
        Me.ChartControl1.PrimaryYAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.TickColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryYAxis.TitleColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(133, Byte), Integer))
        ChartSeries3.FancyToolTip.ResizeInsideSymbol = True
        ChartSeries3.Name = "Default0"
        ChartSeries3.Resolution = 0.0R
        ChartSeries3.StackingGroup = "Default Group"
        ChartSeries3.Style.AltTagFormat = ""
        ChartSeries3.Style.Border.Width = 1.0!
        ChartSeries3.Style.DrawTextShape = False
        ChartLineInfo2.Alignment = System.Drawing.Drawing2D.PenAlignment.Center
        ChartLineInfo2.Color = System.Drawing.SystemColors.ControlText
        ChartLineInfo2.DashPattern = Nothing
        ChartLineInfo2.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        ChartLineInfo2.Width = 1.0!
        ChartCustomShapeInfo3.Border = ChartLineInfo2
        ChartCustomShapeInfo3.Color = System.Drawing.SystemColors.HighlightText
        ChartCustomShapeInfo3.Type = Syncfusion.Windows.Forms.Chart.ChartCustomShape.Square
        ChartSeries3.Style.TextShape = ChartCustomShapeInfo3
        ChartSeries3.Text = "Default0"
        ChartSeries3.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
        ChartSeries4.FancyToolTip.ResizeInsideSymbol = True
        ChartSeries4.Name = "Default1"
        ChartSeries4.Resolution = 0.0R
        ChartSeries4.StackingGroup = "Default Group"
        ChartSeries4.Style.AltTagFormat = ""
        ChartSeries4.Style.Border.Width = 1.0!
        ChartSeries4.Style.DrawTextShape = False
        ChartCustomShapeInfo4.Border = ChartLineInfo2
        ChartCustomShapeInfo4.Color = System.Drawing.SystemColors.HighlightText
        ChartCustomShapeInfo4.Type = Syncfusion.Windows.Forms.Chart.ChartCustomShape.Square
        ChartSeries4.Style.TextShape = ChartCustomShapeInfo4
        ChartSeries4.Text = "Default1"
        ChartSeries4.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
        Me.ChartControl1.Series.Add(ChartSeries3)
        Me.ChartControl1.Series.Add(ChartSeries4)
        Me.ChartControl1.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.ChartControl1.Title.Font = CType(resources.GetObject("ChartControl1.Title.Font"), System.Drawing.Font)
        Me.ChartControl1.Title.Name = "Default"
        Me.ChartControl1.Titles.Add(Me.ChartTitle2)
        Me.ChartControl1.VisualTheme = ""
        '
        'ChartTitle2
        '
        resources.ApplyResources(Me.ChartTitle2, "ChartTitle2")
        Me.ChartTitle2.ForeColor = System.Drawing.Color.Black
        Me.ChartTitle2.Name = "ChartTitle2"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabControlAdv1
        '
        Me.TabControlAdv1.ActiveTabColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(1034, 594)
        Me.TabControlAdv1.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseTabOnMiddleClick = False
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv1)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv2)
        resources.ApplyResources(Me.TabControlAdv1, "TabControlAdv1")
        Me.TabControlAdv1.FocusOnTabClick = False
        Me.TabControlAdv1.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdv1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv1.ShowSeparator = False
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv1.ThemeName = "TabRendererMetro"
        '
        'TabPageAdv1
        '
        Me.TabPageAdv1.Controls.Add(Me.SplitContainer1)
        Me.TabPageAdv1.Controls.Add(Me.PanelDatiTop)
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv1, "TabPageAdv1")
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.ShowCloseButton = True
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'PanelDatiTop
        '
        resources.ApplyResources(Me.PanelDatiTop, "PanelDatiTop")
        Me.PanelDatiTop.Controls.Add(Me.ToolStrip1)
        Me.PanelDatiTop.Name = "PanelDatiTop"
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDatiOrari_Load, Me.ToolStripSeparator1, Me.btnDatiOrari_Esporta, Me.btnDatiOrari_Print, Me.ToolStripSeparator2, Me.btnDatiOrari_Chart, Me.btnDatiOrari_Jump, Me.ToolStripSeparator3, Me.btnDatiOrari_Check, Me.ToolStripSeparator4, Me.lblDatiOrari_Origine, Me.btnDatiOrari_Elimina})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnDatiOrari_Load
        '
        Me.btnDatiOrari_Load.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDatiOrari_Load, "btnDatiOrari_Load")
        Me.btnDatiOrari_Load.Name = "btnDatiOrari_Load"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'btnDatiOrari_Esporta
        '
        Me.btnDatiOrari_Esporta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDatiOrari_Esporta.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TableToolStripMenuItem, Me.ChartToolStripMenuItem})
        resources.ApplyResources(Me.btnDatiOrari_Esporta, "btnDatiOrari_Esporta")
        Me.btnDatiOrari_Esporta.Name = "btnDatiOrari_Esporta"
        '
        'TableToolStripMenuItem
        '
        Me.TableToolStripMenuItem.Name = "TableToolStripMenuItem"
        resources.ApplyResources(Me.TableToolStripMenuItem, "TableToolStripMenuItem")
        '
        'ChartToolStripMenuItem
        '
        Me.ChartToolStripMenuItem.Name = "ChartToolStripMenuItem"
        resources.ApplyResources(Me.ChartToolStripMenuItem, "ChartToolStripMenuItem")
        '
        'btnDatiOrari_Print
        '
        Me.btnDatiOrari_Print.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDatiOrari_Print, "btnDatiOrari_Print")
        Me.btnDatiOrari_Print.Name = "btnDatiOrari_Print"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'btnDatiOrari_Chart
        '
        Me.btnDatiOrari_Chart.CheckOnClick = True
        Me.btnDatiOrari_Chart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDatiOrari_Chart, "btnDatiOrari_Chart")
        Me.btnDatiOrari_Chart.Name = "btnDatiOrari_Chart"
        '
        'btnDatiOrari_Jump
        '
        Me.btnDatiOrari_Jump.CheckOnClick = True
        Me.btnDatiOrari_Jump.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDatiOrari_Jump, "btnDatiOrari_Jump")
        Me.btnDatiOrari_Jump.Name = "btnDatiOrari_Jump"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'btnDatiOrari_Check
        '
        Me.btnDatiOrari_Check.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDatiOrari_Check, "btnDatiOrari_Check")
        Me.btnDatiOrari_Check.Name = "btnDatiOrari_Check"
        '
        'TabPageAdv2
        '
        Me.TabPageAdv2.Controls.Add(Me.SplitContainer3)
        Me.TabPageAdv2.Image = Nothing
        Me.TabPageAdv2.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv2, "TabPageAdv2")
        Me.TabPageAdv2.Name = "TabPageAdv2"
        Me.TabPageAdv2.ShowCloseButton = True
        Me.TabPageAdv2.ThemesEnabled = False
        '
        'PanelStatus
        '
        Me.PanelStatus.BackColor = System.Drawing.Color.White
        Me.PanelStatus.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.PanelStatus, "PanelStatus")
        Me.PanelStatus.Name = "PanelStatus"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'lblDatiOrari_Origine
        '
        Me.lblDatiOrari_Origine.Name = "lblDatiOrari_Origine"
        resources.ApplyResources(Me.lblDatiOrari_Origine, "lblDatiOrari_Origine")
        '
        'btnDatiOrari_Elimina
        '
        Me.btnDatiOrari_Elimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDatiOrari_Elimina, "btnDatiOrari_Elimina")
        Me.btnDatiOrari_Elimina.Name = "btnDatiOrari_Elimina"
        '
        'ctrMotoreOrario_DatiClimatici
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TabControlAdv1)
        Me.Controls.Add(Me.PanelStatus)
        Me.Name = "ctrMotoreOrario_DatiClimatici"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.gridClima, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDataChart.ResumeLayout(False)
        Me.ChartControl2.ResumeLayout(False)
        Me.ChartControl2.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.PanelChartNavigate.ResumeLayout(False)
        Me.PanelChartNavigate.PerformLayout()
        Me.ChartControl1.ResumeLayout(False)
        Me.ChartControl1.PerformLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.TabPageAdv1.ResumeLayout(False)
        Me.TabPageAdv1.PerformLayout()
        Me.PanelDatiTop.ResumeLayout(False)
        Me.PanelDatiTop.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPageAdv2.ResumeLayout(False)
        Me.PanelStatus.ResumeLayout(False)
        Me.PanelStatus.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChartTitle2 As Syncfusion.Windows.Forms.Chart.ChartTitle
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents btnDatiOrari_Print As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents btnDatiOrari_Esporta As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents TableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ChartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents ChartControl2 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents ChartTitle1 As Syncfusion.Windows.Forms.Chart.ChartTitle
    Friend WithEvents gridClima As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv1 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv2 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents cmbGraph As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ChartControl1 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents PanelStatus As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PanelDatiTop As System.Windows.Forms.Panel
    Friend WithEvents PanelDataChart As System.Windows.Forms.Panel
    Friend WithEvents btnDatiOrari_Jump As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDatiOrari_Chart As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDatiOrari_Check As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelChartNavigate As System.Windows.Forms.Panel
    Friend WithEvents MonthCalendar3 As System.Windows.Forms.MonthCalendar
    Friend WithEvents MonthCalendar2 As System.Windows.Forms.MonthCalendar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkMin As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkMedio As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkMax As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents btnDatiOrari_Load As System.Windows.Forms.ToolStripButton
    Friend WithEvents LinkGgFreddo As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkGgCaldo As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblDatiOrari_Origine As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnDatiOrari_Elimina As System.Windows.Forms.ToolStripButton

End Class
End Namespace
