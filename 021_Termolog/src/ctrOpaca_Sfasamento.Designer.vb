<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOpaca_Sfasamento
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
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim ChartToolBarSaveItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarSaveItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarSaveItem()
        Dim ChartToolBarCopyItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarCopyItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarCopyItem()
        Dim ChartToolBarPrintItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarPrintItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarPrintItem()
        Dim ChartToolBarPrintPreviewItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarPrintPreviewItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarPrintPreviewItem()
        Dim ChartToolBarSplitter1 As Syncfusion.Windows.Forms.Chart.ChartToolBarSplitter = New Syncfusion.Windows.Forms.Chart.ChartToolBarSplitter()
        Dim ChartToolBarPaletteItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarPaletteItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarPaletteItem()
        Dim ChartToolBarStyleItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarStyleItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarStyleItem()
        Dim ChartToolBarTypeItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarTypeItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarTypeItem()
        Dim ChartToolBarSeries3DItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarSeries3DItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarSeries3DItem()
        Dim ChartToolBarShowLegendItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarShowLegendItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarShowLegendItem()
        Dim ChartToolBarSaveItem2 As Syncfusion.Windows.Forms.Chart.ChartToolBarSaveItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarSaveItem()
        Dim ChartToolBarCopyItem2 As Syncfusion.Windows.Forms.Chart.ChartToolBarCopyItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarCopyItem()
        Dim ChartToolBarPrintItem2 As Syncfusion.Windows.Forms.Chart.ChartToolBarPrintItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarPrintItem()
        Dim ChartToolBarPrintPreviewItem2 As Syncfusion.Windows.Forms.Chart.ChartToolBarPrintPreviewItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarPrintPreviewItem()
        Dim ChartToolBarSplitter2 As Syncfusion.Windows.Forms.Chart.ChartToolBarSplitter = New Syncfusion.Windows.Forms.Chart.ChartToolBarSplitter()
        Dim ChartToolBarPaletteItem2 As Syncfusion.Windows.Forms.Chart.ChartToolBarPaletteItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarPaletteItem()
        Dim ChartToolBarStyleItem2 As Syncfusion.Windows.Forms.Chart.ChartToolBarStyleItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarStyleItem()
        Dim ChartToolBarTypeItem2 As Syncfusion.Windows.Forms.Chart.ChartToolBarTypeItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarTypeItem()
        Dim ChartToolBarSeries3DItem2 As Syncfusion.Windows.Forms.Chart.ChartToolBarSeries3DItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarSeries3DItem()
        Dim ChartToolBarShowLegendItem2 As Syncfusion.Windows.Forms.Chart.ChartToolBarShowLegendItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarShowLegendItem()
        Me.SplitContainerSfasamento = New System.Windows.Forms.SplitContainer()
        Me.ExpandablePanelSfasamentoTabella = New DevComponents.DotNetBar.ExpandablePanel()
        Me.foglioTabellaT = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ExpandablePanelSfasamentoRisultati = New DevComponents.DotNetBar.ExpandablePanel()
        Me.foglioSfasamento = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ChartControl1 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.ChartControl2 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        CType(Me.SplitContainerSfasamento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerSfasamento.Panel1.SuspendLayout()
        Me.SplitContainerSfasamento.Panel2.SuspendLayout()
        Me.SplitContainerSfasamento.SuspendLayout()
        Me.ExpandablePanelSfasamentoTabella.SuspendLayout()
        CType(Me.foglioTabellaT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelSfasamentoRisultati.SuspendLayout()
        CType(Me.foglioSfasamento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerSfasamento
        '
        Me.SplitContainerSfasamento.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerSfasamento.Name = "SplitContainerSfasamento"
        '
        'SplitContainerSfasamento.Panel1
        '
        Me.SplitContainerSfasamento.Panel1.Controls.Add(Me.ExpandablePanelSfasamentoTabella)
        '
        'SplitContainerSfasamento.Panel2
        '
        Me.SplitContainerSfasamento.Panel2.Controls.Add(Me.ExpandablePanelSfasamentoRisultati)
        Me.SplitContainerSfasamento.Size = New System.Drawing.Size(391, 259)
        Me.SplitContainerSfasamento.SplitterDistance = 256
        Me.SplitContainerSfasamento.TabIndex = 1
        Me.SplitContainerSfasamento.Visible = False
        '
        'ExpandablePanelSfasamentoTabella
        '
        Me.ExpandablePanelSfasamentoTabella.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelSfasamentoTabella.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelSfasamentoTabella.Controls.Add(Me.foglioTabellaT)
        Me.ExpandablePanelSfasamentoTabella.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelSfasamentoTabella.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpandablePanelSfasamentoTabella.Location = New System.Drawing.Point(0, 0)
        Me.ExpandablePanelSfasamentoTabella.Name = "ExpandablePanelSfasamentoTabella"
        Me.ExpandablePanelSfasamentoTabella.Size = New System.Drawing.Size(256, 259)
        '
        '
        '
        Me.ExpandablePanelSfasamentoTabella.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSfasamentoTabella.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSfasamentoTabella.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelSfasamentoTabella.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelSfasamentoTabella.Style.GradientAngle = 90
        Me.ExpandablePanelSfasamentoTabella.TabIndex = 37
        '
        '
        '
        Me.ExpandablePanelSfasamentoTabella.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSfasamentoTabella.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSfasamentoTabella.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelSfasamentoTabella.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelSfasamentoTabella.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelSfasamentoTabella.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelSfasamentoTabella.TitleText = "Tabella delle temperature"
        '
        'foglioTabellaT
        '
        Me.foglioTabellaT.AllowSelection = Syncfusion.Windows.Forms.Grid.GridSelectionFlags.Row
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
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
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.foglioTabellaT.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.foglioTabellaT.ColCount = 3
        Me.foglioTabellaT.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.foglioTabellaT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.foglioTabellaT.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.None
        Me.foglioTabellaT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.foglioTabellaT.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.foglioTabellaT.Location = New System.Drawing.Point(0, 26)
        Me.foglioTabellaT.Name = "foglioTabellaT"
        Me.foglioTabellaT.Properties.BackgroundColor = System.Drawing.Color.White
        Me.foglioTabellaT.Properties.DisplayVertLines = False
        Me.foglioTabellaT.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.foglioTabellaT.Properties.RowHeaders = False
        Me.foglioTabellaT.ResizeRowsBehavior = Syncfusion.Windows.Forms.Grid.GridResizeCellsBehavior.None
        Me.foglioTabellaT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.foglioTabellaT.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.foglioTabellaT.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.foglioTabellaT.ShowRowHeaders = False
        Me.foglioTabellaT.Size = New System.Drawing.Size(256, 233)
        Me.foglioTabellaT.SmartSizeBox = False
        Me.foglioTabellaT.TabIndex = 36
        Me.foglioTabellaT.ThemesEnabled = True
        Me.foglioTabellaT.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'ExpandablePanelSfasamentoRisultati
        '
        Me.ExpandablePanelSfasamentoRisultati.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelSfasamentoRisultati.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelSfasamentoRisultati.Controls.Add(Me.foglioSfasamento)
        Me.ExpandablePanelSfasamentoRisultati.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelSfasamentoRisultati.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelSfasamentoRisultati.Location = New System.Drawing.Point(0, 0)
        Me.ExpandablePanelSfasamentoRisultati.Name = "ExpandablePanelSfasamentoRisultati"
        Me.ExpandablePanelSfasamentoRisultati.Size = New System.Drawing.Size(131, 421)
        '
        '
        '
        Me.ExpandablePanelSfasamentoRisultati.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSfasamentoRisultati.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSfasamentoRisultati.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelSfasamentoRisultati.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelSfasamentoRisultati.Style.GradientAngle = 90
        Me.ExpandablePanelSfasamentoRisultati.TabIndex = 36
        '
        '
        '
        Me.ExpandablePanelSfasamentoRisultati.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSfasamentoRisultati.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSfasamentoRisultati.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelSfasamentoRisultati.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelSfasamentoRisultati.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelSfasamentoRisultati.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelSfasamentoRisultati.TitleText = "Riassunto del calcolo"
        '
        'foglioSfasamento
        '
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.foglioSfasamento.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.foglioSfasamento.ColCount = 3
        Me.foglioSfasamento.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.foglioSfasamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.foglioSfasamento.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.None
        Me.foglioSfasamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.foglioSfasamento.Location = New System.Drawing.Point(0, 26)
        Me.foglioSfasamento.Name = "foglioSfasamento"
        Me.foglioSfasamento.Properties.BackgroundColor = System.Drawing.Color.White
        Me.foglioSfasamento.Properties.ColHeaders = False
        Me.foglioSfasamento.Properties.DisplayVertLines = False
        Me.foglioSfasamento.Properties.RowHeaders = False
        Me.foglioSfasamento.ResizeRowsBehavior = Syncfusion.Windows.Forms.Grid.GridResizeCellsBehavior.None
        Me.foglioSfasamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.foglioSfasamento.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.foglioSfasamento.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.foglioSfasamento.ShowColumnHeaders = False
        Me.foglioSfasamento.ShowRowHeaders = False
        Me.foglioSfasamento.Size = New System.Drawing.Size(131, 395)
        Me.foglioSfasamento.SmartSizeBox = False
        Me.foglioSfasamento.TabIndex = 35
        '
        'ChartControl1
        '
        Me.ChartControl1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ChartControl1.AutoHighlight = True
        Me.ChartControl1.BackInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(226, Byte), Integer)), System.Drawing.Color.White)
        Me.ChartControl1.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(226, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(243, Byte), Integer)))
        Me.ChartControl1.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl1.ChartArea.CursorReDraw = False
        Me.ChartControl1.ChartArea.XAxesLayoutMode = Syncfusion.Windows.Forms.Chart.ChartAxesLayoutMode.SideBySide
        Me.ChartControl1.ChartArea.YAxesLayoutMode = Syncfusion.Windows.Forms.Chart.ChartAxesLayoutMode.SideBySide
        Me.ChartControl1.ChartAreaMargins = New Syncfusion.Windows.Forms.Chart.ChartMargins(0, 10, 20, 0)
        Me.ChartControl1.ChartInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(226, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(243, Byte), Integer)))
        Me.ChartControl1.ColumnFixedWidth = 10
        Me.ChartControl1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartControl1.IsWindowLess = False
        Me.ChartControl1.Legend.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ChartControl1.Legend.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.ChartControl1.Legend.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChartControl1.Legend.ItemsSize = New System.Drawing.Size(10, 10)
        Me.ChartControl1.Legend.Location = New System.Drawing.Point(244, 64)
        Me.ChartControl1.Legend.RepresentationType = Syncfusion.Windows.Forms.Chart.ChartLegendRepresentationType.Default
        Me.ChartControl1.Legend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChartControl1.Localize = Nothing
        Me.ChartControl1.Location = New System.Drawing.Point(3, 3)
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.PrimaryXAxis.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartControl1.PrimaryXAxis.GridLineType.BackColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Default
        Me.ChartControl1.PrimaryXAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.DesiredIntervals = 10
        Me.ChartControl1.PrimaryYAxis.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartControl1.PrimaryYAxis.Format = "#,##0"
        Me.ChartControl1.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Default
        Me.ChartControl1.PrimaryYAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.Range = New Syncfusion.Windows.Forms.Chart.MinMaxInfo(-100.0R, 500.0R, 100.0R)
        Me.ChartControl1.PrimaryYAxis.RangeType = Syncfusion.Windows.Forms.Chart.ChartAxisRangeType.[Set]
        Me.ChartControl1.Size = New System.Drawing.Size(365, 514)
        Me.ChartControl1.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.ChartControl1.TabIndex = 2
        Me.ChartControl1.Text = "ChartControl1"
        Me.ChartControl1.Title.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ChartControl1.Title.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ChartControl1.Title.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ChartControl1.Title.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChartControl1.Title.Name = "Default"
        Me.ChartControl1.Title.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChartControl1.Titles.Add(Me.ChartControl1.Title)
        Me.ChartControl1.ToolBar.EnableDefaultItems = False
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarSaveItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarCopyItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarPrintItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarPrintPreviewItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarSplitter1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarPaletteItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarStyleItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarTypeItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarSeries3DItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarShowLegendItem1)
        Me.ChartControl1.VisualTheme = ""
        '
        'ChartControl2
        '
        Me.ChartControl2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ChartControl2.BackInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(226, Byte), Integer)), System.Drawing.Color.White)
        Me.ChartControl2.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(226, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(243, Byte), Integer)))
        Me.ChartControl2.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl2.ChartArea.CursorReDraw = False
        Me.ChartControl2.ChartArea.XAxesLayoutMode = Syncfusion.Windows.Forms.Chart.ChartAxesLayoutMode.SideBySide
        Me.ChartControl2.ChartArea.YAxesLayoutMode = Syncfusion.Windows.Forms.Chart.ChartAxesLayoutMode.SideBySide
        Me.ChartControl2.ChartAreaMargins = New Syncfusion.Windows.Forms.Chart.ChartMargins(0, 10, 20, 0)
        Me.ChartControl2.ChartInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(226, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(243, Byte), Integer)))
        Me.ChartControl2.ColumnFixedWidth = 10
        Me.ChartControl2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartControl2.IsWindowLess = False
        Me.ChartControl2.Legend.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ChartControl2.Legend.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.ChartControl2.Legend.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChartControl2.Legend.ItemsSize = New System.Drawing.Size(10, 10)
        Me.ChartControl2.Legend.Location = New System.Drawing.Point(244, 64)
        Me.ChartControl2.Legend.RepresentationType = Syncfusion.Windows.Forms.Chart.ChartLegendRepresentationType.Default
        Me.ChartControl2.Legend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChartControl2.Localize = Nothing
        Me.ChartControl2.Location = New System.Drawing.Point(570, 3)
        Me.ChartControl2.Name = "ChartControl2"
        Me.ChartControl2.PrimaryXAxis.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartControl2.PrimaryXAxis.GridLineType.BackColor = System.Drawing.Color.Silver
        Me.ChartControl2.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl2.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Default
        Me.ChartControl2.PrimaryXAxis.Margin = True
        Me.ChartControl2.PrimaryYAxis.DesiredIntervals = 10
        Me.ChartControl2.PrimaryYAxis.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartControl2.PrimaryYAxis.Format = "#,##0"
        Me.ChartControl2.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl2.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Default
        Me.ChartControl2.PrimaryYAxis.Margin = True
        Me.ChartControl2.PrimaryYAxis.Range = New Syncfusion.Windows.Forms.Chart.MinMaxInfo(-100.0R, 500.0R, 100.0R)
        Me.ChartControl2.PrimaryYAxis.RangeType = Syncfusion.Windows.Forms.Chart.ChartAxisRangeType.[Set]
        Me.ChartControl2.Size = New System.Drawing.Size(365, 514)
        Me.ChartControl2.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.ChartControl2.TabIndex = 2
        Me.ChartControl2.Text = "ChartControl1"
        Me.ChartControl2.Title.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ChartControl2.Title.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ChartControl2.Title.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ChartControl2.Title.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChartControl2.Title.Name = "Default"
        Me.ChartControl2.Title.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChartControl2.Titles.Add(Me.ChartControl2.Title)
        Me.ChartControl2.ToolBar.EnableDefaultItems = False
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarSaveItem2)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarCopyItem2)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarPrintItem2)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarPrintPreviewItem2)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarSplitter2)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarPaletteItem2)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarStyleItem2)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarTypeItem2)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarSeries3DItem2)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarShowLegendItem2)
        Me.ChartControl2.VisualTheme = ""
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox1.Location = New System.Drawing.Point(374, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(190, 514)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.ChartControl1)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox1)
        Me.FlowLayoutPanel1.Controls.Add(Me.ChartControl2)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(101, 76)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(938, 520)
        Me.FlowLayoutPanel1.TabIndex = 4
        '
        'ctrOpaca_Sfasamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.SplitContainerSfasamento)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrOpaca_Sfasamento"
        Me.Size = New System.Drawing.Size(1145, 673)
        Me.SplitContainerSfasamento.Panel1.ResumeLayout(False)
        Me.SplitContainerSfasamento.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerSfasamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerSfasamento.ResumeLayout(False)
        Me.ExpandablePanelSfasamentoTabella.ResumeLayout(False)
        CType(Me.foglioTabellaT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelSfasamentoRisultati.ResumeLayout(False)
        CType(Me.foglioSfasamento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainerSfasamento As System.Windows.Forms.SplitContainer
    Friend WithEvents ChartControl1 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents ExpandablePanelSfasamentoTabella As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents foglioTabellaT As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ExpandablePanelSfasamentoRisultati As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents foglioSfasamento As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ChartControl2 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel

End Class
