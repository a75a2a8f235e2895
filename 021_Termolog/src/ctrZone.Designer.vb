Partial Class ctrZone
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata mediante Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrZone))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle11 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle13 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle14 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle15 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle16 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle17 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle18 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle19 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle20 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle21 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle22 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle23 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle24 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridBaseStyle25 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle26 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle27 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle28 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.trvZone = New DevComponents.AdvTree.AdvTree
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeader7 = New DevComponents.AdvTree.ColumnHeader
        Me.ElementStyle5 = New DevComponents.DotNetBar.ElementStyle
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector
        Me.ElementStyleNormale = New DevComponents.DotNetBar.ElementStyle
        Me.ElementStyleBold = New DevComponents.DotNetBar.ElementStyle
        Me.LogicalToolStrip1 = New RensaTra.Controlli.LogicalToolStrip(Me.components)
        Me.PanelZona = New System.Windows.Forms.Panel
        Me.ExpandablePanelL = New DevComponents.DotNetBar.ExpandablePanel
        Me.PanelIlluminazione = New System.Windows.Forms.Panel
        Me.Panel14 = New System.Windows.Forms.Panel
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.txtWp = New RensaTra.Controlli.LogicalTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.gridOreL = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.Panel18 = New System.Windows.Forms.Panel
        Me.LinkCopiaL = New System.Windows.Forms.LinkLabel
        Me.chkOreL = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.LinkZonaL = New System.Windows.Forms.LinkLabel
        Me.ExpandablePanelApportiFabbisogni = New DevComponents.DotNetBar.ExpandablePanel
        Me.tblApportiFabbisogni = New System.Windows.Forms.TableLayoutPanel
        Me.cmbNAria = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.txtVentAria = New RensaTra.Controlli.LogicalTextBox
        Me.cmbQintInterni = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtQHW_ACS = New RensaTra.Controlli.LogicalTextBox
        Me.btnFabbisognoACS = New System.Windows.Forms.Button
        Me.btnCalcolaRicambiAria = New System.Windows.Forms.Button
        Me.txtQintInterni = New RensaTra.Controlli.LogicalTextBox
        Me.btnApportiInterni = New System.Windows.Forms.Button
        Me.lblQintStd = New System.Windows.Forms.Label
        Me.lblUMQint = New System.Windows.Forms.Label
        Me.lblQHWStd = New System.Windows.Forms.Label
        Me.lblVentStd = New System.Windows.Forms.Label
        Me.chkRicambiAria = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkApportiInterni = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkQHW_ACS = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.btnApplicaTutto = New System.Windows.Forms.Button
        Me.lblMaxSup = New System.Windows.Forms.Label
        Me.pctInfoApporti = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.LinkCopiaRicambi = New System.Windows.Forms.LinkLabel
        Me.LinkCopiaApporti = New System.Windows.Forms.LinkLabel
        Me.LinkCopiaFabb = New System.Windows.Forms.LinkLabel
        Me.ExpandablePanelC = New DevComponents.DotNetBar.ExpandablePanel
        Me.PanelRaffrescamento = New System.Windows.Forms.Panel
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.PanelGrafico_Raff = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.lblTPesataEstiva = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.gridTempInt2_Raff = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.gridTempInt_Raff = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.cmbDoppioProfilo_Raff = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.chkDoppioProfilo_Raff = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.LinkCopiaC = New System.Windows.Forms.LinkLabel
        Me.chkTint_Raff = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.LinkZonaC = New System.Windows.Forms.LinkLabel
        Me.ExpandablePanelH = New DevComponents.DotNetBar.ExpandablePanel
        Me.PanelHQhr = New System.Windows.Forms.Panel
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.chkHQhr = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.PanelRiscaldamento = New System.Windows.Forms.Panel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.PanelGrafico = New System.Windows.Forms.Panel
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.lblTPesata = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.txtWarn520162 = New DevComponents.DotNetBar.LabelX
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkDoppioProfilo = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.cmbDoppioProfilo = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.gridTempInt2 = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.txtWarn52016 = New DevComponents.DotNetBar.LabelX
        Me.gridTempInt = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.lblTitolo = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbCambiaT = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ComboItem14 = New DevComponents.Editors.ComboItem
        Me.ComboItem15 = New DevComponents.Editors.ComboItem
        Me.ComboItem16 = New DevComponents.Editors.ComboItem
        Me.cmbA = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ComboItem8 = New DevComponents.Editors.ComboItem
        Me.ComboItem9 = New DevComponents.Editors.ComboItem
        Me.ComboItem10 = New DevComponents.Editors.ComboItem
        Me.ComboItem11 = New DevComponents.Editors.ComboItem
        Me.ComboItem12 = New DevComponents.Editors.ComboItem
        Me.ComboItem13 = New DevComponents.Editors.ComboItem
        Me.cmbDa = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ComboItem1 = New DevComponents.Editors.ComboItem
        Me.ComboItem2 = New DevComponents.Editors.ComboItem
        Me.ComboItem3 = New DevComponents.Editors.ComboItem
        Me.ComboItem4 = New DevComponents.Editors.ComboItem
        Me.ComboItem5 = New DevComponents.Editors.ComboItem
        Me.ComboItem6 = New DevComponents.Editors.ComboItem
        Me.ComboItem7 = New DevComponents.Editors.ComboItem
        Me.chkH52016 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.LinkCopiaH = New System.Windows.Forms.LinkLabel
        Me.chkTint = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.LinkZonaH = New System.Windows.Forms.LinkLabel
        Me.PanelTempiCaldaia = New System.Windows.Forms.Panel
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.LinkLabelTempiStandard = New System.Windows.Forms.LinkLabel
        Me.chkTempiCentrale = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.gridTempiCentrale = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.PanelClima = New System.Windows.Forms.Panel
        Me.ExpandablePanelT = New DevComponents.DotNetBar.ExpandablePanel
        Me.PanelHome_T = New System.Windows.Forms.Panel
        Me.pctInfoTMedie = New System.Windows.Forms.PictureBox
        Me.gridLetture = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.chkDatiClimatici = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.PanelEdificio = New System.Windows.Forms.Panel
        Me.ExpandablePanelGeo = New DevComponents.DotNetBar.ExpandablePanel
        Me.PanelGeo = New System.Windows.Forms.Panel
        Me.PanelUI = New System.Windows.Forms.Panel
        Me.ExpandablePanelGeoUI = New DevComponents.DotNetBar.ExpandablePanel
        Me.PanelGeoUI = New System.Windows.Forms.Panel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.trvZone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelZona.SuspendLayout()
        Me.ExpandablePanelL.SuspendLayout()
        Me.PanelIlluminazione.SuspendLayout()
        Me.Panel17.SuspendLayout()
        CType(Me.gridOreL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel18.SuspendLayout()
        Me.ExpandablePanelApportiFabbisogni.SuspendLayout()
        Me.tblApportiFabbisogni.SuspendLayout()
        CType(Me.pctInfoApporti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelC.SuspendLayout()
        Me.PanelRaffrescamento.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.gridTempInt2_Raff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridTempInt_Raff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.ExpandablePanelH.SuspendLayout()
        Me.PanelHQhr.SuspendLayout()
        Me.PanelRiscaldamento.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel16.SuspendLayout()
        CType(Me.gridTempInt2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel15.SuspendLayout()
        CType(Me.gridTempInt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.PanelTempiCaldaia.SuspendLayout()
        CType(Me.gridTempiCentrale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelClima.SuspendLayout()
        Me.ExpandablePanelT.SuspendLayout()
        Me.PanelHome_T.SuspendLayout()
        CType(Me.pctInfoTMedie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridLetture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEdificio.SuspendLayout()
        Me.ExpandablePanelGeo.SuspendLayout()
        Me.PanelUI.SuspendLayout()
        Me.ExpandablePanelGeoUI.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.trvZone)
        Me.SplitContainer1.Panel1.Controls.Add(Me.LogicalToolStrip1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelZona)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelTempiCaldaia)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelClima)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelEdificio)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelUI)
        '
        'trvZone
        '
        Me.trvZone.AllowDrop = True
        Me.trvZone.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.trvZone.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.trvZone.BackgroundStyle.Class = "TreeBorderKey"
        Me.trvZone.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.trvZone.Columns.Add(Me.ColumnHeader1)
        Me.trvZone.Columns.Add(Me.ColumnHeader2)
        Me.trvZone.Columns.Add(Me.ColumnHeader3)
        Me.trvZone.Columns.Add(Me.ColumnHeader4)
        Me.trvZone.Columns.Add(Me.ColumnHeader5)
        Me.trvZone.Columns.Add(Me.ColumnHeader6)
        Me.trvZone.Columns.Add(Me.ColumnHeader7)
        Me.trvZone.ColumnsBackgroundStyle = Me.ElementStyle5
        Me.trvZone.ColumnStyleNormal = Me.ElementStyle5
        Me.trvZone.ColumnsVisible = False
        resources.ApplyResources(Me.trvZone, "trvZone")
        Me.trvZone.DragDropEnabled = False
        Me.trvZone.ExpandWidth = 16
        Me.trvZone.ImageIndex = 0
        Me.trvZone.ImageList = Me.ImageList1
        Me.trvZone.Indent = 10
        Me.trvZone.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.trvZone.Name = "trvZone"
        Me.trvZone.NodesConnector = Me.NodeConnector1
        Me.trvZone.NodeSpacing = 6
        Me.trvZone.NodeStyle = Me.ElementStyleNormale
        Me.trvZone.PathSeparator = ";"
        Me.trvZone.ScrollBarAppearance = DevComponents.DotNetBar.eScrollBarAppearance.ApplicationScroll
        Me.trvZone.Styles.Add(Me.ElementStyleNormale)
        Me.trvZone.Styles.Add(Me.ElementStyle5)
        Me.trvZone.Styles.Add(Me.ElementStyleBold)
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.StretchToFill = True
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = 18
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        Me.ColumnHeader3.Width.Absolute = 18
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        Me.ColumnHeader4.Width.Absolute = 18
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Name = "ColumnHeader5"
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        Me.ColumnHeader5.Width.Absolute = 18
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Name = "ColumnHeader6"
        resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
        Me.ColumnHeader6.Width.Absolute = 18
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Name = "ColumnHeader7"
        resources.ApplyResources(Me.ColumnHeader7, "ColumnHeader7")
        Me.ColumnHeader7.Width.Absolute = 18
        '
        'ElementStyle5
        '
        Me.ElementStyle5.BackColor = System.Drawing.Color.White
        Me.ElementStyle5.BackColor2 = System.Drawing.Color.White
        Me.ElementStyle5.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle5.BorderBottomColor = System.Drawing.Color.Silver
        Me.ElementStyle5.BorderBottomWidth = 1
        Me.ElementStyle5.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyle5.MaximumHeight = 20
        Me.ElementStyle5.Name = "ElementStyle5"
        Me.ElementStyle5.PaddingBottom = 5
        Me.ElementStyle5.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ElementStyle5.TextColor = System.Drawing.Color.Black
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "zone_16.png")
        Me.ImageList1.Images.SetKeyName(1, "generica_TV.png")
        '
        'NodeConnector1
        '
        Me.NodeConnector1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyleNormale
        '
        Me.ElementStyleNormale.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
        Me.ElementStyleNormale.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyleNormale.BorderBottomColor = System.Drawing.Color.Silver
        Me.ElementStyleNormale.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyleNormale.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyleNormale.Name = "ElementStyleNormale"
        Me.ElementStyleNormale.TextColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyleBold
        '
        Me.ElementStyleBold.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
        Me.ElementStyleBold.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyleBold.BorderBottomColor = System.Drawing.Color.Silver
        Me.ElementStyleBold.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyleBold.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyleBold.Name = "ElementStyleBold"
        Me.ElementStyleBold.TextColor = System.Drawing.SystemColors.ControlText
        '
        'LogicalToolStrip1
        '
        resources.ApplyResources(Me.LogicalToolStrip1, "LogicalToolStrip1")
        Me.LogicalToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.LogicalToolStrip1.Name = "LogicalToolStrip1"
        '
        'PanelZona
        '
        resources.ApplyResources(Me.PanelZona, "PanelZona")
        Me.PanelZona.BackColor = System.Drawing.Color.White
        Me.PanelZona.Controls.Add(Me.ExpandablePanelL)
        Me.PanelZona.Controls.Add(Me.ExpandablePanelApportiFabbisogni)
        Me.PanelZona.Controls.Add(Me.ExpandablePanelC)
        Me.PanelZona.Controls.Add(Me.ExpandablePanelH)
        Me.PanelZona.Name = "PanelZona"
        '
        'ExpandablePanelL
        '
        resources.ApplyResources(Me.ExpandablePanelL, "ExpandablePanelL")
        Me.ExpandablePanelL.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelL.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelL.Controls.Add(Me.PanelIlluminazione)
        Me.ExpandablePanelL.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelL.Name = "ExpandablePanelL"
        Me.ExpandablePanelL.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelL.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelL.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelL.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelL.Style.GradientAngle = 90
        Me.ExpandablePanelL.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelL.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelL.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelL.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelL.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelL.TitleStyle.GradientAngle = 90
        '
        'PanelIlluminazione
        '
        resources.ApplyResources(Me.PanelIlluminazione, "PanelIlluminazione")
        Me.PanelIlluminazione.BackColor = System.Drawing.Color.White
        Me.PanelIlluminazione.Controls.Add(Me.Panel14)
        Me.PanelIlluminazione.Controls.Add(Me.Panel17)
        Me.PanelIlluminazione.Controls.Add(Me.Panel18)
        Me.PanelIlluminazione.Name = "PanelIlluminazione"
        '
        'Panel14
        '
        resources.ApplyResources(Me.Panel14, "Panel14")
        Me.Panel14.Name = "Panel14"
        '
        'Panel17
        '
        resources.ApplyResources(Me.Panel17, "Panel17")
        Me.Panel17.Controls.Add(Me.txtWp)
        Me.Panel17.Controls.Add(Me.Label8)
        Me.Panel17.Controls.Add(Me.Label7)
        Me.Panel17.Controls.Add(Me.Label6)
        Me.Panel17.Controls.Add(Me.gridOreL)
        Me.Panel17.Name = "Panel17"
        '
        'txtWp
        '
        Me.txtWp.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtWp, "txtWp")
        Me.txtWp.Name = "txtWp"
        Me.txtWp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtWp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtWp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtWp.ValoreMaxValidazione = 0
        Me.txtWp.ValoreMinValidazione = 0
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Name = "Label6"
        '
        'gridOreL
        '
        Me.gridOreL.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Immediate
        Me.gridOreL.AllowDrop = True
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
        Me.gridOreL.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridOreL.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridOreL.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridOreL.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridOreL.DefaultRowHeight = 21
        Me.gridOreL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridOreL.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridOreL.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridOreL.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        resources.ApplyResources(Me.gridOreL, "gridOreL")
        Me.gridOreL.Name = "gridOreL"
        Me.gridOreL.OptimizeInsertRemoveCells = True
        Me.gridOreL.Properties.BackgroundColor = System.Drawing.Color.White
        Me.gridOreL.Properties.ColHeaders = False
        Me.gridOreL.Properties.RowHeaders = False
        Me.gridOreL.RowCount = 2
        Me.gridOreL.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridOreL.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridOreL.ShowColumnHeaders = False
        Me.gridOreL.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideAlways
        Me.gridOreL.ShowRowHeaders = False
        Me.gridOreL.SmartSizeBox = False
        Me.gridOreL.ThemeName = "Office2007Silver"
        Me.gridOreL.ThemesEnabled = True
        Me.gridOreL.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel18
        '
        resources.ApplyResources(Me.Panel18, "Panel18")
        Me.Panel18.Controls.Add(Me.LinkCopiaL)
        Me.Panel18.Controls.Add(Me.chkOreL)
        Me.Panel18.Controls.Add(Me.LinkZonaL)
        Me.Panel18.Name = "Panel18"
        '
        'LinkCopiaL
        '
        resources.ApplyResources(Me.LinkCopiaL, "LinkCopiaL")
        Me.LinkCopiaL.BackColor = System.Drawing.Color.White
        Me.LinkCopiaL.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkCopiaL.LinkColor = System.Drawing.Color.Black
        Me.LinkCopiaL.Name = "LinkCopiaL"
        Me.LinkCopiaL.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkCopiaL, resources.GetString("LinkCopiaL.ToolTip"))
        '
        'chkOreL
        '
        resources.ApplyResources(Me.chkOreL, "chkOreL")
        Me.chkOreL.BackColor = System.Drawing.Color.White
        Me.chkOreL.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOreL.Name = "chkOreL"
        Me.chkOreL.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.chkOreL, resources.GetString("chkOreL.ToolTip"))
        '
        'LinkZonaL
        '
        resources.ApplyResources(Me.LinkZonaL, "LinkZonaL")
        Me.LinkZonaL.BackColor = System.Drawing.Color.White
        Me.LinkZonaL.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkZonaL.LinkColor = System.Drawing.Color.Black
        Me.LinkZonaL.Name = "LinkZonaL"
        Me.LinkZonaL.TabStop = True
        '
        'ExpandablePanelApportiFabbisogni
        '
        resources.ApplyResources(Me.ExpandablePanelApportiFabbisogni, "ExpandablePanelApportiFabbisogni")
        Me.ExpandablePanelApportiFabbisogni.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelApportiFabbisogni.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelApportiFabbisogni.Controls.Add(Me.tblApportiFabbisogni)
        Me.ExpandablePanelApportiFabbisogni.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelApportiFabbisogni.Expanded = False
        Me.ExpandablePanelApportiFabbisogni.ExpandedBounds = New System.Drawing.Rectangle(5, 185, 1023, 170)
        Me.ExpandablePanelApportiFabbisogni.HideControlsWhenCollapsed = True
        Me.ExpandablePanelApportiFabbisogni.Name = "ExpandablePanelApportiFabbisogni"
        Me.ExpandablePanelApportiFabbisogni.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelApportiFabbisogni.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelApportiFabbisogni.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelApportiFabbisogni.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelApportiFabbisogni.Style.GradientAngle = 90
        Me.ExpandablePanelApportiFabbisogni.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelApportiFabbisogni.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelApportiFabbisogni.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelApportiFabbisogni.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelApportiFabbisogni.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelApportiFabbisogni.TitleStyle.GradientAngle = 90
        '
        'tblApportiFabbisogni
        '
        resources.ApplyResources(Me.tblApportiFabbisogni, "tblApportiFabbisogni")
        Me.tblApportiFabbisogni.BackColor = System.Drawing.Color.White
        Me.tblApportiFabbisogni.Controls.Add(Me.cmbNAria, 1, 1)
        Me.tblApportiFabbisogni.Controls.Add(Me.txtVentAria, 3, 1)
        Me.tblApportiFabbisogni.Controls.Add(Me.cmbQintInterni, 1, 2)
        Me.tblApportiFabbisogni.Controls.Add(Me.Label2, 2, 3)
        Me.tblApportiFabbisogni.Controls.Add(Me.Label1, 4, 1)
        Me.tblApportiFabbisogni.Controls.Add(Me.txtQHW_ACS, 1, 3)
        Me.tblApportiFabbisogni.Controls.Add(Me.btnFabbisognoACS, 7, 3)
        Me.tblApportiFabbisogni.Controls.Add(Me.btnCalcolaRicambiAria, 7, 1)
        Me.tblApportiFabbisogni.Controls.Add(Me.txtQintInterni, 3, 2)
        Me.tblApportiFabbisogni.Controls.Add(Me.btnApportiInterni, 7, 2)
        Me.tblApportiFabbisogni.Controls.Add(Me.lblQintStd, 8, 2)
        Me.tblApportiFabbisogni.Controls.Add(Me.lblUMQint, 4, 2)
        Me.tblApportiFabbisogni.Controls.Add(Me.lblQHWStd, 8, 3)
        Me.tblApportiFabbisogni.Controls.Add(Me.lblVentStd, 8, 1)
        Me.tblApportiFabbisogni.Controls.Add(Me.chkRicambiAria, 0, 1)
        Me.tblApportiFabbisogni.Controls.Add(Me.chkApportiInterni, 0, 2)
        Me.tblApportiFabbisogni.Controls.Add(Me.chkQHW_ACS, 0, 3)
        Me.tblApportiFabbisogni.Controls.Add(Me.btnApplicaTutto, 0, 4)
        Me.tblApportiFabbisogni.Controls.Add(Me.lblMaxSup, 6, 2)
        Me.tblApportiFabbisogni.Controls.Add(Me.pctInfoApporti, 5, 2)
        Me.tblApportiFabbisogni.Controls.Add(Me.Label5, 8, 0)
        Me.tblApportiFabbisogni.Controls.Add(Me.LinkCopiaRicambi, 9, 1)
        Me.tblApportiFabbisogni.Controls.Add(Me.LinkCopiaApporti, 9, 2)
        Me.tblApportiFabbisogni.Controls.Add(Me.LinkCopiaFabb, 9, 3)
        Me.tblApportiFabbisogni.Name = "tblApportiFabbisogni"
        '
        'cmbNAria
        '
        Me.tblApportiFabbisogni.SetColumnSpan(Me.cmbNAria, 2)
        Me.cmbNAria.DisplayMember = "Text"
        Me.cmbNAria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNAria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbNAria, "cmbNAria")
        Me.cmbNAria.ForeColor = System.Drawing.Color.Black
        Me.cmbNAria.FormattingEnabled = True
        Me.cmbNAria.Name = "cmbNAria"
        Me.cmbNAria.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.cmbNAria, resources.GetString("cmbNAria.ToolTip"))
        '
        'txtVentAria
        '
        Me.txtVentAria.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtVentAria, "txtVentAria")
        Me.txtVentAria.Name = "txtVentAria"
        Me.txtVentAria.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtVentAria.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtVentAria.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtVentAria.ValoreMaxValidazione = 0
        Me.txtVentAria.ValoreMinValidazione = 0
        '
        'cmbQintInterni
        '
        Me.tblApportiFabbisogni.SetColumnSpan(Me.cmbQintInterni, 2)
        Me.cmbQintInterni.DisplayMember = "Text"
        Me.cmbQintInterni.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbQintInterni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbQintInterni, "cmbQintInterni")
        Me.cmbQintInterni.ForeColor = System.Drawing.Color.Black
        Me.cmbQintInterni.FormattingEnabled = True
        Me.cmbQintInterni.Name = "cmbQintInterni"
        Me.cmbQintInterni.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtQHW_ACS
        '
        Me.txtQHW_ACS.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtQHW_ACS, "txtQHW_ACS")
        Me.txtQHW_ACS.Name = "txtQHW_ACS"
        Me.txtQHW_ACS.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtQHW_ACS.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtQHW_ACS.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtQHW_ACS.ValoreMaxValidazione = 0
        Me.txtQHW_ACS.ValoreMinValidazione = 0
        '
        'btnFabbisognoACS
        '
        resources.ApplyResources(Me.btnFabbisognoACS, "btnFabbisognoACS")
        Me.btnFabbisognoACS.Name = "btnFabbisognoACS"
        Me.ToolTip1.SetToolTip(Me.btnFabbisognoACS, resources.GetString("btnFabbisognoACS.ToolTip"))
        '
        'btnCalcolaRicambiAria
        '
        resources.ApplyResources(Me.btnCalcolaRicambiAria, "btnCalcolaRicambiAria")
        Me.btnCalcolaRicambiAria.Name = "btnCalcolaRicambiAria"
        Me.ToolTip1.SetToolTip(Me.btnCalcolaRicambiAria, resources.GetString("btnCalcolaRicambiAria.ToolTip"))
        '
        'txtQintInterni
        '
        Me.txtQintInterni.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtQintInterni, "txtQintInterni")
        Me.txtQintInterni.Name = "txtQintInterni"
        Me.txtQintInterni.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtQintInterni.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtQintInterni.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtQintInterni.ValoreMaxValidazione = 0
        Me.txtQintInterni.ValoreMinValidazione = 0
        '
        'btnApportiInterni
        '
        resources.ApplyResources(Me.btnApportiInterni, "btnApportiInterni")
        Me.btnApportiInterni.Name = "btnApportiInterni"
        Me.ToolTip1.SetToolTip(Me.btnApportiInterni, resources.GetString("btnApportiInterni.ToolTip"))
        '
        'lblQintStd
        '
        resources.ApplyResources(Me.lblQintStd, "lblQintStd")
        Me.lblQintStd.Name = "lblQintStd"
        '
        'lblUMQint
        '
        resources.ApplyResources(Me.lblUMQint, "lblUMQint")
        Me.lblUMQint.Name = "lblUMQint"
        '
        'lblQHWStd
        '
        resources.ApplyResources(Me.lblQHWStd, "lblQHWStd")
        Me.lblQHWStd.Name = "lblQHWStd"
        '
        'lblVentStd
        '
        resources.ApplyResources(Me.lblVentStd, "lblVentStd")
        Me.lblVentStd.Name = "lblVentStd"
        '
        'chkRicambiAria
        '
        resources.ApplyResources(Me.chkRicambiAria, "chkRicambiAria")
        Me.chkRicambiAria.BackColor = System.Drawing.Color.White
        Me.chkRicambiAria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRicambiAria.Name = "chkRicambiAria"
        Me.chkRicambiAria.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkApportiInterni
        '
        resources.ApplyResources(Me.chkApportiInterni, "chkApportiInterni")
        Me.chkApportiInterni.BackColor = System.Drawing.Color.White
        Me.chkApportiInterni.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkApportiInterni.Name = "chkApportiInterni"
        Me.chkApportiInterni.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkQHW_ACS
        '
        resources.ApplyResources(Me.chkQHW_ACS, "chkQHW_ACS")
        Me.chkQHW_ACS.BackColor = System.Drawing.Color.White
        Me.chkQHW_ACS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkQHW_ACS.Name = "chkQHW_ACS"
        Me.chkQHW_ACS.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'btnApplicaTutto
        '
        resources.ApplyResources(Me.btnApplicaTutto, "btnApplicaTutto")
        Me.btnApplicaTutto.Name = "btnApplicaTutto"
        Me.ToolTip1.SetToolTip(Me.btnApplicaTutto, resources.GetString("btnApplicaTutto.ToolTip"))
        '
        'lblMaxSup
        '
        resources.ApplyResources(Me.lblMaxSup, "lblMaxSup")
        Me.lblMaxSup.Name = "lblMaxSup"
        '
        'pctInfoApporti
        '
        Me.pctInfoApporti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctInfoApporti.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.pctInfoApporti, "pctInfoApporti")
        Me.pctInfoApporti.Name = "pctInfoApporti"
        Me.pctInfoApporti.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'LinkCopiaRicambi
        '
        Me.LinkCopiaRicambi.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.LinkCopiaRicambi, "LinkCopiaRicambi")
        Me.LinkCopiaRicambi.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkCopiaRicambi.LinkColor = System.Drawing.Color.Black
        Me.LinkCopiaRicambi.Name = "LinkCopiaRicambi"
        Me.LinkCopiaRicambi.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkCopiaRicambi, resources.GetString("LinkCopiaRicambi.ToolTip"))
        '
        'LinkCopiaApporti
        '
        Me.LinkCopiaApporti.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.LinkCopiaApporti, "LinkCopiaApporti")
        Me.LinkCopiaApporti.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkCopiaApporti.LinkColor = System.Drawing.Color.Black
        Me.LinkCopiaApporti.Name = "LinkCopiaApporti"
        Me.LinkCopiaApporti.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkCopiaApporti, resources.GetString("LinkCopiaApporti.ToolTip"))
        '
        'LinkCopiaFabb
        '
        Me.LinkCopiaFabb.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.LinkCopiaFabb, "LinkCopiaFabb")
        Me.LinkCopiaFabb.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkCopiaFabb.LinkColor = System.Drawing.Color.Black
        Me.LinkCopiaFabb.Name = "LinkCopiaFabb"
        Me.LinkCopiaFabb.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkCopiaFabb, resources.GetString("LinkCopiaFabb.ToolTip"))
        '
        'ExpandablePanelC
        '
        resources.ApplyResources(Me.ExpandablePanelC, "ExpandablePanelC")
        Me.ExpandablePanelC.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelC.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelC.Controls.Add(Me.PanelRaffrescamento)
        Me.ExpandablePanelC.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelC.HideControlsWhenCollapsed = True
        Me.ExpandablePanelC.Name = "ExpandablePanelC"
        Me.ExpandablePanelC.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelC.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelC.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelC.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelC.Style.GradientAngle = 90
        Me.ExpandablePanelC.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelC.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelC.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelC.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelC.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelC.TitleStyle.GradientAngle = 90
        '
        'PanelRaffrescamento
        '
        resources.ApplyResources(Me.PanelRaffrescamento, "PanelRaffrescamento")
        Me.PanelRaffrescamento.BackColor = System.Drawing.Color.White
        Me.PanelRaffrescamento.Controls.Add(Me.Panel11)
        Me.PanelRaffrescamento.Controls.Add(Me.Panel6)
        Me.PanelRaffrescamento.Controls.Add(Me.Panel4)
        Me.PanelRaffrescamento.Name = "PanelRaffrescamento"
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.PanelGrafico_Raff)
        Me.Panel11.Controls.Add(Me.Panel9)
        resources.ApplyResources(Me.Panel11, "Panel11")
        Me.Panel11.Name = "Panel11"
        '
        'PanelGrafico_Raff
        '
        resources.ApplyResources(Me.PanelGrafico_Raff, "PanelGrafico_Raff")
        Me.PanelGrafico_Raff.Name = "PanelGrafico_Raff"
        '
        'Panel9
        '
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Controls.Add(Me.lblTPesataEstiva)
        Me.Panel9.Name = "Panel9"
        '
        'lblTPesataEstiva
        '
        resources.ApplyResources(Me.lblTPesataEstiva, "lblTPesataEstiva")
        Me.lblTPesataEstiva.BackColor = System.Drawing.Color.White
        Me.lblTPesataEstiva.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblTPesataEstiva.Name = "lblTPesataEstiva"
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Controls.Add(Me.gridTempInt2_Raff)
        Me.Panel6.Controls.Add(Me.gridTempInt_Raff)
        Me.Panel6.Controls.Add(Me.cmbDoppioProfilo_Raff)
        Me.Panel6.Controls.Add(Me.chkDoppioProfilo_Raff)
        Me.Panel6.Controls.Add(Me.Label4)
        Me.Panel6.Name = "Panel6"
        '
        'gridTempInt2_Raff
        '
        Me.gridTempInt2_Raff.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Immediate
        Me.gridTempInt2_Raff.AllowDrop = True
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
        Me.gridTempInt2_Raff.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.gridTempInt2_Raff.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridTempInt2_Raff.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridTempInt2_Raff.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridTempInt2_Raff.DefaultRowHeight = 21
        Me.gridTempInt2_Raff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridTempInt2_Raff.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridTempInt2_Raff.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridTempInt2_Raff.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        resources.ApplyResources(Me.gridTempInt2_Raff, "gridTempInt2_Raff")
        Me.gridTempInt2_Raff.Name = "gridTempInt2_Raff"
        Me.gridTempInt2_Raff.OptimizeInsertRemoveCells = True
        Me.gridTempInt2_Raff.Properties.BackgroundColor = System.Drawing.Color.White
        Me.gridTempInt2_Raff.Properties.ColHeaders = False
        Me.gridTempInt2_Raff.Properties.RowHeaders = False
        Me.gridTempInt2_Raff.RowCount = 2
        Me.gridTempInt2_Raff.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridTempInt2_Raff.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridTempInt2_Raff.ShowColumnHeaders = False
        Me.gridTempInt2_Raff.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideAlways
        Me.gridTempInt2_Raff.ShowRowHeaders = False
        Me.gridTempInt2_Raff.SmartSizeBox = False
        Me.gridTempInt2_Raff.ThemeName = "Office2007Silver"
        Me.gridTempInt2_Raff.ThemesEnabled = True
        Me.gridTempInt2_Raff.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'gridTempInt_Raff
        '
        Me.gridTempInt_Raff.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Immediate
        Me.gridTempInt_Raff.AllowDrop = True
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
        Me.gridTempInt_Raff.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle9, GridBaseStyle10, GridBaseStyle11, GridBaseStyle12})
        Me.gridTempInt_Raff.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridTempInt_Raff.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridTempInt_Raff.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridTempInt_Raff.DefaultRowHeight = 21
        Me.gridTempInt_Raff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridTempInt_Raff.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridTempInt_Raff.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridTempInt_Raff.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        resources.ApplyResources(Me.gridTempInt_Raff, "gridTempInt_Raff")
        Me.gridTempInt_Raff.Name = "gridTempInt_Raff"
        Me.gridTempInt_Raff.OptimizeInsertRemoveCells = True
        Me.gridTempInt_Raff.Properties.BackgroundColor = System.Drawing.Color.White
        Me.gridTempInt_Raff.Properties.ColHeaders = False
        Me.gridTempInt_Raff.Properties.RowHeaders = False
        Me.gridTempInt_Raff.RowCount = 2
        Me.gridTempInt_Raff.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridTempInt_Raff.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridTempInt_Raff.ShowColumnHeaders = False
        Me.gridTempInt_Raff.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideAlways
        Me.gridTempInt_Raff.ShowRowHeaders = False
        Me.gridTempInt_Raff.SmartSizeBox = False
        Me.gridTempInt_Raff.ThemeName = "Office2007Silver"
        Me.gridTempInt_Raff.ThemesEnabled = True
        Me.gridTempInt_Raff.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'cmbDoppioProfilo_Raff
        '
        Me.cmbDoppioProfilo_Raff.DisplayMember = "Text"
        Me.cmbDoppioProfilo_Raff.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDoppioProfilo_Raff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDoppioProfilo_Raff, "cmbDoppioProfilo_Raff")
        Me.cmbDoppioProfilo_Raff.ForeColor = System.Drawing.Color.Black
        Me.cmbDoppioProfilo_Raff.FormattingEnabled = True
        Me.cmbDoppioProfilo_Raff.Name = "cmbDoppioProfilo_Raff"
        Me.cmbDoppioProfilo_Raff.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.cmbDoppioProfilo_Raff, resources.GetString("cmbDoppioProfilo_Raff.ToolTip"))
        '
        'chkDoppioProfilo_Raff
        '
        resources.ApplyResources(Me.chkDoppioProfilo_Raff, "chkDoppioProfilo_Raff")
        Me.chkDoppioProfilo_Raff.BackColor = System.Drawing.Color.White
        Me.chkDoppioProfilo_Raff.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDoppioProfilo_Raff.FocusCuesEnabled = False
        Me.chkDoppioProfilo_Raff.Name = "chkDoppioProfilo_Raff"
        Me.chkDoppioProfilo_Raff.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.chkDoppioProfilo_Raff, resources.GetString("chkDoppioProfilo_Raff.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Controls.Add(Me.LinkCopiaC)
        Me.Panel4.Controls.Add(Me.chkTint_Raff)
        Me.Panel4.Controls.Add(Me.LinkZonaC)
        Me.Panel4.Name = "Panel4"
        '
        'LinkCopiaC
        '
        resources.ApplyResources(Me.LinkCopiaC, "LinkCopiaC")
        Me.LinkCopiaC.BackColor = System.Drawing.Color.White
        Me.LinkCopiaC.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkCopiaC.LinkColor = System.Drawing.Color.Black
        Me.LinkCopiaC.Name = "LinkCopiaC"
        Me.LinkCopiaC.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkCopiaC, resources.GetString("LinkCopiaC.ToolTip"))
        '
        'chkTint_Raff
        '
        resources.ApplyResources(Me.chkTint_Raff, "chkTint_Raff")
        Me.chkTint_Raff.BackColor = System.Drawing.Color.White
        Me.chkTint_Raff.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTint_Raff.Name = "chkTint_Raff"
        Me.chkTint_Raff.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.chkTint_Raff, resources.GetString("chkTint_Raff.ToolTip"))
        '
        'LinkZonaC
        '
        resources.ApplyResources(Me.LinkZonaC, "LinkZonaC")
        Me.LinkZonaC.BackColor = System.Drawing.Color.White
        Me.LinkZonaC.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkZonaC.LinkColor = System.Drawing.Color.Black
        Me.LinkZonaC.Name = "LinkZonaC"
        Me.LinkZonaC.TabStop = True
        '
        'ExpandablePanelH
        '
        resources.ApplyResources(Me.ExpandablePanelH, "ExpandablePanelH")
        Me.ExpandablePanelH.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelH.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelH.Controls.Add(Me.PanelHQhr)
        Me.ExpandablePanelH.Controls.Add(Me.PanelRiscaldamento)
        Me.ExpandablePanelH.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelH.Expanded = False
        Me.ExpandablePanelH.ExpandedBounds = New System.Drawing.Rectangle(5, 5, 1023, 444)
        Me.ExpandablePanelH.HideControlsWhenCollapsed = True
        Me.ExpandablePanelH.Name = "ExpandablePanelH"
        Me.ExpandablePanelH.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelH.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelH.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelH.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelH.Style.GradientAngle = 90
        Me.ExpandablePanelH.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelH.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelH.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelH.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelH.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelH.TitleStyle.GradientAngle = 90
        '
        'PanelHQhr
        '
        resources.ApplyResources(Me.PanelHQhr, "PanelHQhr")
        Me.PanelHQhr.BackColor = System.Drawing.Color.White
        Me.PanelHQhr.Controls.Add(Me.LinkLabel1)
        Me.PanelHQhr.Controls.Add(Me.chkHQhr)
        Me.PanelHQhr.Name = "PanelHQhr"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.BackColor = System.Drawing.Color.White
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, resources.GetString("LinkLabel1.ToolTip"))
        '
        'chkHQhr
        '
        resources.ApplyResources(Me.chkHQhr, "chkHQhr")
        Me.chkHQhr.BackColor = System.Drawing.Color.White
        Me.chkHQhr.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkHQhr.Name = "chkHQhr"
        Me.chkHQhr.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.chkHQhr, resources.GetString("chkHQhr.ToolTip"))
        '
        'PanelRiscaldamento
        '
        resources.ApplyResources(Me.PanelRiscaldamento, "PanelRiscaldamento")
        Me.PanelRiscaldamento.BackColor = System.Drawing.Color.White
        Me.PanelRiscaldamento.Controls.Add(Me.Panel7)
        Me.PanelRiscaldamento.Controls.Add(Me.Panel3)
        Me.PanelRiscaldamento.Controls.Add(Me.Panel2)
        Me.PanelRiscaldamento.Name = "PanelRiscaldamento"
        '
        'Panel7
        '
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Controls.Add(Me.PanelGrafico)
        Me.Panel7.Controls.Add(Me.Panel8)
        Me.Panel7.Name = "Panel7"
        '
        'PanelGrafico
        '
        resources.ApplyResources(Me.PanelGrafico, "PanelGrafico")
        Me.PanelGrafico.Name = "PanelGrafico"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.lblTPesata)
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Name = "Panel8"
        '
        'lblTPesata
        '
        resources.ApplyResources(Me.lblTPesata, "lblTPesata")
        Me.lblTPesata.BackColor = System.Drawing.Color.White
        Me.lblTPesata.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblTPesata.Name = "lblTPesata"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.Panel16)
        Me.Panel3.Controls.Add(Me.Panel15)
        Me.Panel3.Name = "Panel3"
        '
        'Panel16
        '
        resources.ApplyResources(Me.Panel16, "Panel16")
        Me.Panel16.Controls.Add(Me.txtWarn520162)
        Me.Panel16.Controls.Add(Me.Label3)
        Me.Panel16.Controls.Add(Me.chkDoppioProfilo)
        Me.Panel16.Controls.Add(Me.cmbDoppioProfilo)
        Me.Panel16.Controls.Add(Me.gridTempInt2)
        Me.Panel16.Name = "Panel16"
        '
        'txtWarn520162
        '
        Me.txtWarn520162.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtWarn520162, "txtWarn520162")
        Me.txtWarn520162.Name = "txtWarn520162"
        Me.txtWarn520162.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Name = "Label3"
        '
        'chkDoppioProfilo
        '
        resources.ApplyResources(Me.chkDoppioProfilo, "chkDoppioProfilo")
        Me.chkDoppioProfilo.BackColor = System.Drawing.Color.White
        Me.chkDoppioProfilo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDoppioProfilo.FocusCuesEnabled = False
        Me.chkDoppioProfilo.Name = "chkDoppioProfilo"
        Me.chkDoppioProfilo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.chkDoppioProfilo, resources.GetString("chkDoppioProfilo.ToolTip"))
        '
        'cmbDoppioProfilo
        '
        Me.cmbDoppioProfilo.DisplayMember = "Text"
        Me.cmbDoppioProfilo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDoppioProfilo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDoppioProfilo, "cmbDoppioProfilo")
        Me.cmbDoppioProfilo.ForeColor = System.Drawing.Color.Black
        Me.cmbDoppioProfilo.FormattingEnabled = True
        Me.cmbDoppioProfilo.Name = "cmbDoppioProfilo"
        Me.cmbDoppioProfilo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.cmbDoppioProfilo, resources.GetString("cmbDoppioProfilo.ToolTip"))
        '
        'gridTempInt2
        '
        Me.gridTempInt2.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Immediate
        Me.gridTempInt2.AllowDrop = True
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
        Me.gridTempInt2.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle13, GridBaseStyle14, GridBaseStyle15, GridBaseStyle16})
        Me.gridTempInt2.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridTempInt2.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridTempInt2.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridTempInt2.DefaultRowHeight = 21
        Me.gridTempInt2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridTempInt2.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridTempInt2.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridTempInt2.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        resources.ApplyResources(Me.gridTempInt2, "gridTempInt2")
        Me.gridTempInt2.Name = "gridTempInt2"
        Me.gridTempInt2.OptimizeInsertRemoveCells = True
        Me.gridTempInt2.Properties.BackgroundColor = System.Drawing.Color.White
        Me.gridTempInt2.Properties.ColHeaders = False
        Me.gridTempInt2.Properties.RowHeaders = False
        Me.gridTempInt2.RowCount = 2
        Me.gridTempInt2.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridTempInt2.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridTempInt2.ShowColumnHeaders = False
        Me.gridTempInt2.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideAlways
        Me.gridTempInt2.ShowRowHeaders = False
        Me.gridTempInt2.SmartSizeBox = False
        Me.gridTempInt2.ThemeName = "Office2007Silver"
        Me.gridTempInt2.ThemesEnabled = True
        Me.gridTempInt2.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel15
        '
        resources.ApplyResources(Me.Panel15, "Panel15")
        Me.Panel15.Controls.Add(Me.txtWarn52016)
        Me.Panel15.Controls.Add(Me.gridTempInt)
        Me.Panel15.Controls.Add(Me.lblTitolo)
        Me.Panel15.Name = "Panel15"
        '
        'txtWarn52016
        '
        Me.txtWarn52016.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtWarn52016, "txtWarn52016")
        Me.txtWarn52016.Name = "txtWarn52016"
        Me.txtWarn52016.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'gridTempInt
        '
        Me.gridTempInt.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Immediate
        Me.gridTempInt.AllowDrop = True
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
        Me.gridTempInt.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle17, GridBaseStyle18, GridBaseStyle19, GridBaseStyle20})
        Me.gridTempInt.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridTempInt.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridTempInt.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridTempInt.DefaultRowHeight = 21
        Me.gridTempInt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridTempInt.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridTempInt.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridTempInt.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        resources.ApplyResources(Me.gridTempInt, "gridTempInt")
        Me.gridTempInt.Name = "gridTempInt"
        Me.gridTempInt.OptimizeInsertRemoveCells = True
        Me.gridTempInt.Properties.BackgroundColor = System.Drawing.Color.White
        Me.gridTempInt.Properties.ColHeaders = False
        Me.gridTempInt.Properties.RowHeaders = False
        Me.gridTempInt.RowCount = 2
        Me.gridTempInt.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridTempInt.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridTempInt.ShowColumnHeaders = False
        Me.gridTempInt.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideAlways
        Me.gridTempInt.ShowRowHeaders = False
        Me.gridTempInt.SmartSizeBox = False
        Me.gridTempInt.ThemeName = "Office2007Silver"
        Me.gridTempInt.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.cmbCambiaT)
        Me.Panel2.Controls.Add(Me.cmbA)
        Me.Panel2.Controls.Add(Me.cmbDa)
        Me.Panel2.Controls.Add(Me.chkH52016)
        Me.Panel2.Controls.Add(Me.LinkCopiaH)
        Me.Panel2.Controls.Add(Me.chkTint)
        Me.Panel2.Controls.Add(Me.LinkZonaH)
        Me.Panel2.Name = "Panel2"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmbCambiaT
        '
        Me.cmbCambiaT.DisplayMember = "Text"
        Me.cmbCambiaT.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCambiaT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbCambiaT, "cmbCambiaT")
        Me.cmbCambiaT.ForeColor = System.Drawing.Color.Black
        Me.cmbCambiaT.FormattingEnabled = True
        Me.cmbCambiaT.Items.AddRange(New Object() {Me.ComboItem14, Me.ComboItem15, Me.ComboItem16})
        Me.cmbCambiaT.Name = "cmbCambiaT"
        Me.cmbCambiaT.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.cmbCambiaT, resources.GetString("cmbCambiaT.ToolTip"))
        '
        'ComboItem14
        '
        resources.ApplyResources(Me.ComboItem14, "ComboItem14")
        '
        'ComboItem15
        '
        resources.ApplyResources(Me.ComboItem15, "ComboItem15")
        '
        'ComboItem16
        '
        resources.ApplyResources(Me.ComboItem16, "ComboItem16")
        '
        'cmbA
        '
        Me.cmbA.DisplayMember = "Text"
        Me.cmbA.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbA, "cmbA")
        Me.cmbA.ForeColor = System.Drawing.Color.Black
        Me.cmbA.FormattingEnabled = True
        Me.cmbA.Items.AddRange(New Object() {Me.ComboItem8, Me.ComboItem9, Me.ComboItem10, Me.ComboItem11, Me.ComboItem12, Me.ComboItem13})
        Me.cmbA.Name = "cmbA"
        Me.cmbA.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.cmbA, resources.GetString("cmbA.ToolTip"))
        '
        'ComboItem8
        '
        resources.ApplyResources(Me.ComboItem8, "ComboItem8")
        '
        'ComboItem9
        '
        resources.ApplyResources(Me.ComboItem9, "ComboItem9")
        '
        'ComboItem10
        '
        resources.ApplyResources(Me.ComboItem10, "ComboItem10")
        '
        'ComboItem11
        '
        resources.ApplyResources(Me.ComboItem11, "ComboItem11")
        '
        'ComboItem12
        '
        resources.ApplyResources(Me.ComboItem12, "ComboItem12")
        '
        'ComboItem13
        '
        resources.ApplyResources(Me.ComboItem13, "ComboItem13")
        '
        'cmbDa
        '
        Me.cmbDa.DisplayMember = "Text"
        Me.cmbDa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDa, "cmbDa")
        Me.cmbDa.ForeColor = System.Drawing.Color.Black
        Me.cmbDa.FormattingEnabled = True
        Me.cmbDa.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4, Me.ComboItem5, Me.ComboItem6, Me.ComboItem7})
        Me.cmbDa.Name = "cmbDa"
        Me.cmbDa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.cmbDa, resources.GetString("cmbDa.ToolTip"))
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'ComboItem4
        '
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        '
        'ComboItem5
        '
        resources.ApplyResources(Me.ComboItem5, "ComboItem5")
        '
        'ComboItem6
        '
        resources.ApplyResources(Me.ComboItem6, "ComboItem6")
        '
        'ComboItem7
        '
        resources.ApplyResources(Me.ComboItem7, "ComboItem7")
        '
        'chkH52016
        '
        resources.ApplyResources(Me.chkH52016, "chkH52016")
        Me.chkH52016.BackColor = System.Drawing.Color.White
        Me.chkH52016.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH52016.Name = "chkH52016"
        Me.chkH52016.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.chkH52016, resources.GetString("chkH52016.ToolTip"))
        '
        'LinkCopiaH
        '
        resources.ApplyResources(Me.LinkCopiaH, "LinkCopiaH")
        Me.LinkCopiaH.BackColor = System.Drawing.Color.White
        Me.LinkCopiaH.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkCopiaH.LinkColor = System.Drawing.Color.Black
        Me.LinkCopiaH.Name = "LinkCopiaH"
        Me.LinkCopiaH.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkCopiaH, resources.GetString("LinkCopiaH.ToolTip"))
        '
        'chkTint
        '
        resources.ApplyResources(Me.chkTint, "chkTint")
        Me.chkTint.BackColor = System.Drawing.Color.White
        Me.chkTint.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTint.Name = "chkTint"
        Me.chkTint.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.chkTint, resources.GetString("chkTint.ToolTip"))
        '
        'LinkZonaH
        '
        resources.ApplyResources(Me.LinkZonaH, "LinkZonaH")
        Me.LinkZonaH.BackColor = System.Drawing.Color.White
        Me.LinkZonaH.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkZonaH.LinkColor = System.Drawing.Color.Black
        Me.LinkZonaH.Name = "LinkZonaH"
        Me.LinkZonaH.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkZonaH, resources.GetString("LinkZonaH.ToolTip"))
        '
        'PanelTempiCaldaia
        '
        Me.PanelTempiCaldaia.Controls.Add(Me.LabelX1)
        Me.PanelTempiCaldaia.Controls.Add(Me.LinkLabelTempiStandard)
        Me.PanelTempiCaldaia.Controls.Add(Me.chkTempiCentrale)
        Me.PanelTempiCaldaia.Controls.Add(Me.gridTempiCentrale)
        resources.ApplyResources(Me.PanelTempiCaldaia, "PanelTempiCaldaia")
        Me.PanelTempiCaldaia.Name = "PanelTempiCaldaia"
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        Me.LabelX1.Name = "LabelX1"
        '
        'LinkLabelTempiStandard
        '
        resources.ApplyResources(Me.LinkLabelTempiStandard, "LinkLabelTempiStandard")
        Me.LinkLabelTempiStandard.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelTempiStandard.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelTempiStandard.Name = "LinkLabelTempiStandard"
        Me.LinkLabelTempiStandard.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabelTempiStandard, resources.GetString("LinkLabelTempiStandard.ToolTip"))
        '
        'chkTempiCentrale
        '
        resources.ApplyResources(Me.chkTempiCentrale, "chkTempiCentrale")
        Me.chkTempiCentrale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTempiCentrale.Name = "chkTempiCentrale"
        Me.chkTempiCentrale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.chkTempiCentrale, resources.GetString("chkTempiCentrale.ToolTip"))
        '
        'gridTempiCentrale
        '
        Me.gridTempiCentrale.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Immediate
        GridBaseStyle21.Name = "Standard"
        GridBaseStyle21.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle21.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle22.Name = "Header"
        GridBaseStyle22.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle22.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle22.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle22.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle22.StyleInfo.CellType = "Header"
        GridBaseStyle22.StyleInfo.Font.Bold = True
        GridBaseStyle22.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle22.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle23.Name = "Row Header"
        GridBaseStyle23.StyleInfo.BaseStyle = "Header"
        GridBaseStyle23.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle23.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle24.Name = "Column Header"
        GridBaseStyle24.StyleInfo.BaseStyle = "Header"
        GridBaseStyle24.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridTempiCentrale.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle21, GridBaseStyle22, GridBaseStyle23, GridBaseStyle24})
        Me.gridTempiCentrale.ColCount = 12
        Me.gridTempiCentrale.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridTempiCentrale.DefaultColWidth = 50
        resources.ApplyResources(Me.gridTempiCentrale, "gridTempiCentrale")
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 8.25!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridTempiCentrale.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1})
        Me.gridTempiCentrale.Name = "gridTempiCentrale"
        Me.gridTempiCentrale.RowCount = 2
        Me.gridTempiCentrale.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridTempiCentrale.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridTempiCentrale.SmartSizeBox = False
        Me.gridTempiCentrale.UseRightToLeftCompatibleTextBox = True
        '
        'PanelClima
        '
        Me.PanelClima.Controls.Add(Me.ExpandablePanelT)
        resources.ApplyResources(Me.PanelClima, "PanelClima")
        Me.PanelClima.Name = "PanelClima"
        '
        'ExpandablePanelT
        '
        Me.ExpandablePanelT.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelT.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelT.Controls.Add(Me.PanelHome_T)
        Me.ExpandablePanelT.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelT, "ExpandablePanelT")
        Me.ExpandablePanelT.HideControlsWhenCollapsed = True
        Me.ExpandablePanelT.Name = "ExpandablePanelT"
        Me.ExpandablePanelT.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelT.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelT.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelT.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelT.Style.GradientAngle = 90
        Me.ExpandablePanelT.TitleHeight = 20
        Me.ExpandablePanelT.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelT.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelT.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelT.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelT.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelT.TitleStyle.GradientAngle = 90
        '
        'PanelHome_T
        '
        resources.ApplyResources(Me.PanelHome_T, "PanelHome_T")
        Me.PanelHome_T.BackColor = System.Drawing.Color.Transparent
        Me.PanelHome_T.Controls.Add(Me.pctInfoTMedie)
        Me.PanelHome_T.Controls.Add(Me.gridLetture)
        Me.PanelHome_T.Controls.Add(Me.chkDatiClimatici)
        Me.PanelHome_T.Name = "PanelHome_T"
        '
        'pctInfoTMedie
        '
        Me.pctInfoTMedie.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctInfoTMedie.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.pctInfoTMedie, "pctInfoTMedie")
        Me.pctInfoTMedie.Name = "pctInfoTMedie"
        Me.pctInfoTMedie.TabStop = False
        '
        'gridLetture
        '
        Me.gridLetture.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Immediate
        Me.gridLetture.AllowDrop = True
        GridBaseStyle25.Name = "Standard"
        GridBaseStyle25.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle25.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle26.Name = "Header"
        GridBaseStyle26.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle26.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle26.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle26.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle26.StyleInfo.CellType = "Header"
        GridBaseStyle26.StyleInfo.Font.Bold = True
        GridBaseStyle26.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle26.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle27.Name = "Row Header"
        GridBaseStyle27.StyleInfo.BaseStyle = "Header"
        GridBaseStyle27.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle27.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle28.Name = "Column Header"
        GridBaseStyle28.StyleInfo.BaseStyle = "Header"
        GridBaseStyle28.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridLetture.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle25, GridBaseStyle26, GridBaseStyle27, GridBaseStyle28})
        Me.gridLetture.ColCount = 3
        Me.gridLetture.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridLetture.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridLetture.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridLetture.DefaultRowHeight = 18
        Me.gridLetture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridLetture.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridLetture.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridLetture.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        resources.ApplyResources(Me.gridLetture, "gridLetture")
        Me.gridLetture.Name = "gridLetture"
        Me.gridLetture.OptimizeInsertRemoveCells = True
        Me.gridLetture.Properties.BackgroundColor = System.Drawing.Color.White
        Me.gridLetture.Properties.RowHeaders = False
        Me.gridLetture.RowCount = 2
        Me.gridLetture.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridLetture.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridLetture.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideAlways
        Me.gridLetture.ShowRowHeaders = False
        Me.gridLetture.SmartSizeBox = False
        Me.gridLetture.ThemeName = "Office2007Silver"
        Me.gridLetture.ThemesEnabled = True
        Me.gridLetture.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'chkDatiClimatici
        '
        resources.ApplyResources(Me.chkDatiClimatici, "chkDatiClimatici")
        Me.chkDatiClimatici.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDatiClimatici.Name = "chkDatiClimatici"
        Me.chkDatiClimatici.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PanelEdificio
        '
        Me.PanelEdificio.Controls.Add(Me.ExpandablePanelGeo)
        resources.ApplyResources(Me.PanelEdificio, "PanelEdificio")
        Me.PanelEdificio.Name = "PanelEdificio"
        '
        'ExpandablePanelGeo
        '
        Me.ExpandablePanelGeo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelGeo.Controls.Add(Me.PanelGeo)
        Me.ExpandablePanelGeo.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelGeo, "ExpandablePanelGeo")
        Me.ExpandablePanelGeo.HideControlsWhenCollapsed = True
        Me.ExpandablePanelGeo.Name = "ExpandablePanelGeo"
        Me.ExpandablePanelGeo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelGeo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelGeo.Style.GradientAngle = 90
        Me.ExpandablePanelGeo.TitleHeight = 20
        Me.ExpandablePanelGeo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelGeo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelGeo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelGeo.TitleStyle.GradientAngle = 90
        '
        'PanelGeo
        '
        Me.PanelGeo.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelGeo, "PanelGeo")
        Me.PanelGeo.Name = "PanelGeo"
        '
        'PanelUI
        '
        Me.PanelUI.Controls.Add(Me.ExpandablePanelGeoUI)
        resources.ApplyResources(Me.PanelUI, "PanelUI")
        Me.PanelUI.Name = "PanelUI"
        '
        'ExpandablePanelGeoUI
        '
        Me.ExpandablePanelGeoUI.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelGeoUI.Controls.Add(Me.PanelGeoUI)
        Me.ExpandablePanelGeoUI.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelGeoUI, "ExpandablePanelGeoUI")
        Me.ExpandablePanelGeoUI.HideControlsWhenCollapsed = True
        Me.ExpandablePanelGeoUI.Name = "ExpandablePanelGeoUI"
        Me.ExpandablePanelGeoUI.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeoUI.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeoUI.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelGeoUI.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelGeoUI.Style.GradientAngle = 90
        Me.ExpandablePanelGeoUI.TitleHeight = 20
        Me.ExpandablePanelGeoUI.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeoUI.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeoUI.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelGeoUI.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelGeoUI.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelGeoUI.TitleStyle.GradientAngle = 90
        '
        'PanelGeoUI
        '
        Me.PanelGeoUI.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelGeoUI, "PanelGeoUI")
        Me.PanelGeoUI.Name = "PanelGeoUI"
        '
        'ctrZone
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ctrZone"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.trvZone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelZona.ResumeLayout(False)
        Me.PanelZona.PerformLayout()
        Me.ExpandablePanelL.ResumeLayout(False)
        Me.ExpandablePanelL.PerformLayout()
        Me.PanelIlluminazione.ResumeLayout(False)
        Me.PanelIlluminazione.PerformLayout()
        Me.Panel17.ResumeLayout(False)
        Me.Panel17.PerformLayout()
        CType(Me.gridOreL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        Me.ExpandablePanelApportiFabbisogni.ResumeLayout(False)
        Me.ExpandablePanelApportiFabbisogni.PerformLayout()
        Me.tblApportiFabbisogni.ResumeLayout(False)
        Me.tblApportiFabbisogni.PerformLayout()
        CType(Me.pctInfoApporti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelC.ResumeLayout(False)
        Me.ExpandablePanelC.PerformLayout()
        Me.PanelRaffrescamento.ResumeLayout(False)
        Me.PanelRaffrescamento.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.gridTempInt2_Raff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridTempInt_Raff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ExpandablePanelH.ResumeLayout(False)
        Me.ExpandablePanelH.PerformLayout()
        Me.PanelHQhr.ResumeLayout(False)
        Me.PanelHQhr.PerformLayout()
        Me.PanelRiscaldamento.ResumeLayout(False)
        Me.PanelRiscaldamento.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        CType(Me.gridTempInt2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        CType(Me.gridTempInt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelTempiCaldaia.ResumeLayout(False)
        Me.PanelTempiCaldaia.PerformLayout()
        CType(Me.gridTempiCentrale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelClima.ResumeLayout(False)
        Me.ExpandablePanelT.ResumeLayout(False)
        Me.ExpandablePanelT.PerformLayout()
        Me.PanelHome_T.ResumeLayout(False)
        Me.PanelHome_T.PerformLayout()
        CType(Me.pctInfoTMedie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridLetture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEdificio.ResumeLayout(False)
        Me.ExpandablePanelGeo.ResumeLayout(False)
        Me.PanelUI.ResumeLayout(False)
        Me.ExpandablePanelGeoUI.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
