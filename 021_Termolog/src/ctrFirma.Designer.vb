<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFirma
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrFirma))
        Dim ChartSeries1 As Syncfusion.Windows.Forms.Chart.ChartSeries = New Syncfusion.Windows.Forms.Chart.ChartSeries
        Dim ChartCustomShapeInfo1 As Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo = New Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo
        Dim ChartLineInfo1 As Syncfusion.Windows.Forms.Chart.ChartLineInfo = New Syncfusion.Windows.Forms.Chart.ChartLineInfo
        Dim ChartSeries2 As Syncfusion.Windows.Forms.Chart.ChartSeries = New Syncfusion.Windows.Forms.Chart.ChartSeries
        Dim ChartCustomShapeInfo2 As Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo = New Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo
        Dim ChartSeries3 As Syncfusion.Windows.Forms.Chart.ChartSeries = New Syncfusion.Windows.Forms.Chart.ChartSeries
        Dim ChartCustomShapeInfo3 As Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo = New Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo
        Me.gridLetture = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.chkConoscoConsumoEnergia = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.chkGGAuto = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.cmbMetodoLettura = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.PanelRiscaldamento = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPageAdv2 = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TextControl1 = New TXTextControl.TextControl
        Me.cmbCurva = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ToolStrip_Firma = New System.Windows.Forms.ToolStrip
        Me.btnNuova_Firma = New System.Windows.Forms.ToolStripButton
        Me.btnAggiungi_Firma = New System.Windows.Forms.ToolStripButton
        Me.btnDuplica_Firma = New System.Windows.Forms.ToolStripButton
        Me.btnElimina_Firma = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnImporta_Firma = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnEsporta_Firma = New System.Windows.Forms.ToolStripButton
        Me.btnStampa_Firma = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line
        Me.PanelGrafico = New System.Windows.Forms.Panel
        Me.ChartControl1 = New Syncfusion.Windows.Forms.Chart.ChartControl
        Me.PanelInfo = New System.Windows.Forms.Panel
        Me.PanelLetture = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbCosa = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ComboItem1 = New DevComponents.Editors.ComboItem
        Me.ComboItem2 = New DevComponents.Editors.ComboItem
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line
        CType(Me.gridLetture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRiscaldamento.SuspendLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.TabPageAdv1.SuspendLayout()
        Me.ToolStrip_Firma.SuspendLayout()
        Me.PanelGrafico.SuspendLayout()
        Me.PanelInfo.SuspendLayout()
        Me.PanelLetture.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridLetture
        '
        Me.gridLetture.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.gridLetture.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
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
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(3, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridLetture.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridLetture.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridLetture.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridLetture.DefaultRowHeight = 18
        resources.ApplyResources(Me.gridLetture, "gridLetture")
        Me.gridLetture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridLetture.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.gridLetture.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.gridLetture.Name = "gridLetture"
        Me.gridLetture.OptimizeInsertRemoveCells = True
        Me.gridLetture.Properties.BackgroundColor = System.Drawing.Color.White
        Me.gridLetture.Properties.ColHeaders = False
        Me.gridLetture.RowCount = 0
        Me.gridLetture.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.gridLetture.ShowColumnHeaders = False
        Me.gridLetture.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.gridLetture.SmartSizeBox = False
        Me.gridLetture.ThemeName = "Office2007Silver"
        Me.gridLetture.ThemesEnabled = True
        '
        'chkConoscoConsumoEnergia
        '
        resources.ApplyResources(Me.chkConoscoConsumoEnergia, "chkConoscoConsumoEnergia")
        Me.chkConoscoConsumoEnergia.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkConoscoConsumoEnergia.Name = "chkConoscoConsumoEnergia"
        Me.chkConoscoConsumoEnergia.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'LabelX1
        '
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Name = "LabelX1"
        '
        'chkGGAuto
        '
        resources.ApplyResources(Me.chkGGAuto, "chkGGAuto")
        Me.chkGGAuto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkGGAuto.Name = "chkGGAuto"
        Me.chkGGAuto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbMetodoLettura
        '
        resources.ApplyResources(Me.cmbMetodoLettura, "cmbMetodoLettura")
        Me.cmbMetodoLettura.DisplayMember = "Text"
        Me.cmbMetodoLettura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMetodoLettura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetodoLettura.ForeColor = System.Drawing.Color.Black
        Me.cmbMetodoLettura.FormattingEnabled = True
        Me.cmbMetodoLettura.Name = "cmbMetodoLettura"
        Me.cmbMetodoLettura.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbCombustibile
        '
        resources.ApplyResources(Me.cmbCombustibile, "cmbCombustibile")
        Me.cmbCombustibile.DisplayMember = "Text"
        Me.cmbCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCombustibile.ForeColor = System.Drawing.Color.Black
        Me.cmbCombustibile.FormattingEnabled = True
        Me.cmbCombustibile.Name = "cmbCombustibile"
        Me.cmbCombustibile.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'PanelRiscaldamento
        '
        Me.PanelRiscaldamento.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.PanelRiscaldamento, "PanelRiscaldamento")
        Me.PanelRiscaldamento.Name = "PanelRiscaldamento"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Name = "Label3"
        '
        'TabControlAdv1
        '
        resources.ApplyResources(Me.TabControlAdv1, "TabControlAdv1")
        Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(1251, 698)
        Me.TabControlAdv1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdv1.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseTabOnMiddleClick = False
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv1)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv2)
        Me.TabControlAdv1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv1.ShowSeparator = False
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        Me.TabControlAdv1.ThemeName = "TabRendererDockingWhidbey"
        '
        'TabPageAdv1
        '
        Me.TabPageAdv1.Controls.Add(Me.PanelRiscaldamento)
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv1, "TabPageAdv1")
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.ShowCloseButton = True
        Me.TabPageAdv1.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'TabPageAdv2
        '
        Me.TabPageAdv2.Image = Nothing
        Me.TabPageAdv2.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv2, "TabPageAdv2")
        Me.TabPageAdv2.Name = "TabPageAdv2"
        Me.TabPageAdv2.ShowCloseButton = True
        Me.TabPageAdv2.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdv2.ThemesEnabled = False
        '
        'TextControl1
        '
        resources.ApplyResources(Me.TextControl1, "TextControl1")
        Me.TextControl1.Name = "TextControl1"
        Me.TextControl1.UserNames = Nothing
        '
        'cmbCurva
        '
        resources.ApplyResources(Me.cmbCurva, "cmbCurva")
        Me.cmbCurva.DisplayMember = "Text"
        Me.cmbCurva.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCurva.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurva.ForeColor = System.Drawing.Color.Black
        Me.cmbCurva.FormattingEnabled = True
        Me.cmbCurva.Name = "cmbCurva"
        Me.cmbCurva.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'ToolStrip_Firma
        '
        resources.ApplyResources(Me.ToolStrip_Firma, "ToolStrip_Firma")
        Me.ToolStrip_Firma.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Firma.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuova_Firma, Me.btnAggiungi_Firma, Me.btnDuplica_Firma, Me.btnElimina_Firma, Me.ToolStripSeparator1, Me.btnImporta_Firma, Me.ToolStripSeparator2, Me.btnEsporta_Firma, Me.btnStampa_Firma, Me.ToolStripSeparator3})
        Me.ToolStrip_Firma.Name = "ToolStrip_Firma"
        '
        'btnNuova_Firma
        '
        Me.btnNuova_Firma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnNuova_Firma, "btnNuova_Firma")
        Me.btnNuova_Firma.Name = "btnNuova_Firma"
        '
        'btnAggiungi_Firma
        '
        Me.btnAggiungi_Firma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnAggiungi_Firma, "btnAggiungi_Firma")
        Me.btnAggiungi_Firma.Name = "btnAggiungi_Firma"
        '
        'btnDuplica_Firma
        '
        Me.btnDuplica_Firma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDuplica_Firma, "btnDuplica_Firma")
        Me.btnDuplica_Firma.Name = "btnDuplica_Firma"
        '
        'btnElimina_Firma
        '
        Me.btnElimina_Firma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnElimina_Firma, "btnElimina_Firma")
        Me.btnElimina_Firma.Name = "btnElimina_Firma"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'btnImporta_Firma
        '
        Me.btnImporta_Firma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnImporta_Firma, "btnImporta_Firma")
        Me.btnImporta_Firma.Name = "btnImporta_Firma"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'btnEsporta_Firma
        '
        Me.btnEsporta_Firma.AutoToolTip = False
        Me.btnEsporta_Firma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEsporta_Firma, "btnEsporta_Firma")
        Me.btnEsporta_Firma.Name = "btnEsporta_Firma"
        '
        'btnStampa_Firma
        '
        Me.btnStampa_Firma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnStampa_Firma, "btnStampa_Firma")
        Me.btnStampa_Firma.Name = "btnStampa_Firma"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'PanelGrafico
        '
        Me.PanelGrafico.Controls.Add(Me.ChartControl1)
        Me.PanelGrafico.Controls.Add(Me.PanelInfo)
        resources.ApplyResources(Me.PanelGrafico, "PanelGrafico")
        Me.PanelGrafico.Name = "PanelGrafico"
        '
        'ChartControl1
        '
        Me.ChartControl1.AddRandomSeries = False
        Me.ChartControl1.AutoHighlight = True
        Me.ChartControl1.BackInterior = New Syncfusion.Drawing.BrushInfo
        Me.ChartControl1.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.Transparent)
        Me.ChartControl1.ChartArea.BorderColor = System.Drawing.Color.Silver
        Me.ChartControl1.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl1.ChartArea.CursorReDraw = False
        Me.ChartControl1.CustomPalette = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(164, Byte), Integer), CType(CType(51, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(187, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(48, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(54, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(106, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(66, Byte), Integer))}
        resources.ApplyResources(Me.ChartControl1, "ChartControl1")
        Me.ChartControl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.ChartControl1.IsWindowLess = False
        Me.ChartControl1.Legend.Font = CType(resources.GetObject("ChartControl1.Legend.Font"), System.Drawing.Font)
        Me.ChartControl1.Legend.Location = CType(resources.GetObject("ChartControl1.Legend.Location"), System.Drawing.Point)
        Me.ChartControl1.Legend.RepresentationType = CType(5, Syncfusion.Windows.Forms.Chart.ChartLegendRepresentationType)
        Me.ChartControl1.Legend.ShowSymbol = True
        Me.ChartControl1.Legend.VisibleCheckBox = True
        Me.ChartControl1.Localize = Nothing
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.Palette = CType(18, Syncfusion.Windows.Forms.Chart.ChartColorPalette)
        Me.ChartControl1.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryXAxis.LineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryXAxis.LogLabelsDisplayMode = CType(0, Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode)
        Me.ChartControl1.PrimaryXAxis.Margin = True
        Me.ChartControl1.PrimaryXAxis.TickColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryXAxis.TitleColor = System.Drawing.SystemColors.ControlText
        Me.ChartControl1.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryYAxis.LineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryYAxis.LogLabelsDisplayMode = CType(0, Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode)
        Me.ChartControl1.PrimaryYAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.TickColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryYAxis.TitleColor = System.Drawing.SystemColors.ControlText
        ChartSeries1.FancyToolTip.ResizeInsideSymbol = True
        ChartSeries1.Name = "Default0"
        ChartSeries1.Resolution = 0.0R
        ChartSeries1.StackingGroup = "Default Group"
        ChartSeries1.Style.AltTagFormat = ""
        ChartSeries1.Style.DrawTextShape = False
        ChartLineInfo1.Alignment = System.Drawing.Drawing2D.PenAlignment.Center
        ChartLineInfo1.Color = System.Drawing.SystemColors.ControlText
        ChartLineInfo1.DashPattern = Nothing
        ChartLineInfo1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        ChartLineInfo1.Width = 1.0!
        ChartCustomShapeInfo1.Border = ChartLineInfo1
        ChartCustomShapeInfo1.Color = System.Drawing.SystemColors.HighlightText
        ChartCustomShapeInfo1.Type = CType(1, Syncfusion.Windows.Forms.Chart.ChartCustomShape)
        ChartSeries1.Style.TextShape = ChartCustomShapeInfo1
        ChartSeries1.Text = "Default0"
        ChartSeries1.Type = CType(3, Syncfusion.Windows.Forms.Chart.ChartSeriesType)
        ChartSeries2.FancyToolTip.ResizeInsideSymbol = True
        ChartSeries2.Name = "Default1"
        ChartSeries2.Resolution = 0.0R
        ChartSeries2.StackingGroup = "Default Group"
        ChartSeries2.Style.AltTagFormat = ""
        ChartSeries2.Style.DrawTextShape = False
        ChartCustomShapeInfo2.Border = ChartLineInfo1
        ChartCustomShapeInfo2.Color = System.Drawing.SystemColors.HighlightText
        ChartCustomShapeInfo2.Type = CType(1, Syncfusion.Windows.Forms.Chart.ChartCustomShape)
        ChartSeries2.Style.TextShape = ChartCustomShapeInfo2
        ChartSeries2.Text = "Default1"
        ChartSeries2.Type = CType(3, Syncfusion.Windows.Forms.Chart.ChartSeriesType)
        ChartSeries3.FancyToolTip.ResizeInsideSymbol = True
        ChartSeries3.Name = "Default2"
        ChartSeries3.Resolution = 0.0R
        ChartSeries3.StackingGroup = "Default Group"
        ChartSeries3.Style.AltTagFormat = ""
        ChartSeries3.Style.DrawTextShape = False
        ChartCustomShapeInfo3.Border = ChartLineInfo1
        ChartCustomShapeInfo3.Color = System.Drawing.SystemColors.HighlightText
        ChartCustomShapeInfo3.Type = CType(1, Syncfusion.Windows.Forms.Chart.ChartCustomShape)
        ChartSeries3.Style.TextShape = ChartCustomShapeInfo3
        ChartSeries3.Text = "Default2"
        ChartSeries3.Type = CType(3, Syncfusion.Windows.Forms.Chart.ChartSeriesType)
        Me.ChartControl1.Series.Add(ChartSeries1)
        Me.ChartControl1.Series.Add(ChartSeries2)
        Me.ChartControl1.Series.Add(ChartSeries3)
        Me.ChartControl1.Title.Font = CType(resources.GetObject("ChartControl1.Title.Font"), System.Drawing.Font)
        Me.ChartControl1.Title.Name = "Default"
        Me.ChartControl1.Titles.Add(Me.ChartControl1.Title)
        Me.ChartControl1.VisualTheme = ""
        '
        'PanelInfo
        '
        resources.ApplyResources(Me.PanelInfo, "PanelInfo")
        Me.PanelInfo.Controls.Add(Me.LabelX1)
        Me.PanelInfo.Name = "PanelInfo"
        '
        'PanelLetture
        '
        Me.PanelLetture.Controls.Add(Me.gridLetture)
        Me.PanelLetture.Controls.Add(Me.ToolStrip_Firma)
        resources.ApplyResources(Me.PanelLetture, "PanelLetture")
        Me.PanelLetture.Name = "PanelLetture"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmbCosa)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmbCombustibile)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmbMetodoLettura)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmbCurva)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkGGAuto)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkConoscoConsumoEnergia)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmbCosa
        '
        resources.ApplyResources(Me.cmbCosa, "cmbCosa")
        Me.cmbCosa.DisplayMember = "Text"
        Me.cmbCosa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCosa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCosa.ForeColor = System.Drawing.Color.Black
        Me.cmbCosa.FormattingEnabled = True
        Me.cmbCosa.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbCosa.Name = "cmbCosa"
        Me.cmbCosa.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Name = "Line2"
        '
        'ctrFirma
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelGrafico)
        Me.Controls.Add(Me.PanelLetture)
        Me.Controls.Add(Me.Line2)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.TextControl1)
        Me.Controls.Add(Me.TabControlAdv1)
        Me.Name = "ctrFirma"
        CType(Me.gridLetture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRiscaldamento.ResumeLayout(False)
        Me.PanelRiscaldamento.PerformLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.TabPageAdv1.ResumeLayout(False)
        Me.ToolStrip_Firma.ResumeLayout(False)
        Me.ToolStrip_Firma.PerformLayout()
        Me.PanelGrafico.ResumeLayout(False)
        Me.PanelGrafico.PerformLayout()
        Me.PanelInfo.ResumeLayout(False)
        Me.PanelInfo.PerformLayout()
        Me.PanelLetture.ResumeLayout(False)
        Me.PanelLetture.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents gridLetture As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents cmbMetodoLettura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents chkConoscoConsumoEnergia As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkGGAuto As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents PanelRiscaldamento As System.Windows.Forms.Panel
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Private WithEvents TabPageAdv1 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Private WithEvents TabPageAdv2 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Private WithEvents TextControl1 As TXTextControl.TextControl
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ToolStrip_Firma As System.Windows.Forms.ToolStrip
    Friend WithEvents btnEsporta_Firma As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnStampa_Firma As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNuova_Firma As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAggiungi_Firma As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDuplica_Firma As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnElimina_Firma As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImporta_Firma As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents cmbCurva As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelGrafico As System.Windows.Forms.Panel
    Friend WithEvents PanelInfo As System.Windows.Forms.Panel
    Friend WithEvents PanelLetture As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents cmbCosa As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents ChartControl1 As Syncfusion.Windows.Forms.Chart.ChartControl

End Class
