Partial Class ctrLeZone_Centrali
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrLeZone_Centrali))
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ExpandablePanelArchivio = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelArchivioGeneratori = New System.Windows.Forms.Panel()
        Me.AdvTree2 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader7 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader9 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader10 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader11 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader12 = New DevComponents.AdvTree.ColumnHeader()
        Me.ElementStyle6 = New DevComponents.DotNetBar.ElementStyle()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle7 = New DevComponents.DotNetBar.ElementStyle()
        Me.CircularProgress1 = New DevComponents.DotNetBar.Controls.CircularProgress()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnFiltro = New DevComponents.DotNetBar.ButtonX()
        Me.btnFiltro_H = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltro_HW = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltro_W = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltro_C = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltro_HC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltro_HCW = New DevComponents.DotNetBar.ButtonItem()
        Me.cmbTipoGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnArchivio = New DevComponents.DotNetBar.ButtonX()
        Me.btnPreferiti = New DevComponents.DotNetBar.ButtonX()
        Me.txtCercaGenerale = New System.Windows.Forms.TextBox()
        Me.chkPreferiti = New System.Windows.Forms.CheckBox()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ElementStyle5 = New DevComponents.DotNetBar.ElementStyle()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle3 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle4 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.CtrGestioneGeneratori1 = New Termolog.ctrGestioneGeneratori()
        Me.Panel_Registra_Annulla = New System.Windows.Forms.Panel()
        Me.butANNULLA = New System.Windows.Forms.Button()
        Me.butREGISTRA = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovoGeneratoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrimaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DopoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ExpandablePanelArchivio.SuspendLayout()
        Me.PanelArchivioGeneratori.SuspendLayout()
        CType(Me.AdvTree2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRight.SuspendLayout()
        Me.Panel_Registra_Annulla.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        resources.ApplyResources(Me.SplitContainerMain, "SplitContainerMain")
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.SplitContainer1)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelRight)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.Panel_Registra_Annulla)
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ExpandablePanelArchivio)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.AdvTree1)
        '
        'ExpandablePanelArchivio
        '
        Me.ExpandablePanelArchivio.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelArchivio.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.TopToBottom
        Me.ExpandablePanelArchivio.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelArchivio.Controls.Add(Me.PanelArchivioGeneratori)
        Me.ExpandablePanelArchivio.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelArchivio, "ExpandablePanelArchivio")
        Me.ExpandablePanelArchivio.Expanded = False
        Me.ExpandablePanelArchivio.ExpandedBounds = New System.Drawing.Rectangle(0, 0, 35, 773)
        Me.ExpandablePanelArchivio.HideControlsWhenCollapsed = True
        Me.ExpandablePanelArchivio.Name = "ExpandablePanelArchivio"
        Me.ExpandablePanelArchivio.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelArchivio.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelArchivio.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelArchivio.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelArchivio.Style.GradientAngle = 90
        Me.ExpandablePanelArchivio.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelArchivio.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelArchivio.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelArchivio.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelArchivio.TitleStyle.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.ExpandablePanelArchivio.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelArchivio.TitleStyle.GradientAngle = 90
        '
        'PanelArchivioGeneratori
        '
        Me.PanelArchivioGeneratori.Controls.Add(Me.AdvTree2)
        Me.PanelArchivioGeneratori.Controls.Add(Me.CircularProgress1)
        Me.PanelArchivioGeneratori.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.PanelArchivioGeneratori, "PanelArchivioGeneratori")
        Me.PanelArchivioGeneratori.Name = "PanelArchivioGeneratori"
        '
        'AdvTree2
        '
        Me.AdvTree2.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree2.AllowDrop = True
        Me.AdvTree2.AllowExternalDrop = False
        Me.AdvTree2.BackColor = System.Drawing.Color.White
        Me.AdvTree2.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTree2.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTree2.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree2.Columns.Add(Me.ColumnHeader7)
        Me.AdvTree2.Columns.Add(Me.ColumnHeader9)
        Me.AdvTree2.Columns.Add(Me.ColumnHeader10)
        Me.AdvTree2.Columns.Add(Me.ColumnHeader11)
        Me.AdvTree2.Columns.Add(Me.ColumnHeader3)
        Me.AdvTree2.Columns.Add(Me.ColumnHeader12)
        Me.AdvTree2.ColumnsBackgroundStyle = Me.ElementStyle6
        Me.AdvTree2.ColumnsVisible = False
        resources.ApplyResources(Me.AdvTree2, "AdvTree2")
        Me.AdvTree2.DragDropNodeCopyEnabled = False
        Me.AdvTree2.GridLinesColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.AdvTree2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree2.MultiNodeDragCountVisible = False
        Me.AdvTree2.MultiNodeDragDropAllowed = False
        Me.AdvTree2.Name = "AdvTree2"
        Me.AdvTree2.NodesConnector = Me.NodeConnector2
        Me.AdvTree2.NodeStyle = Me.ElementStyle6
        Me.AdvTree2.PathSeparator = ";"
        Me.AdvTree2.Styles.Add(Me.ElementStyle6)
        Me.AdvTree2.Styles.Add(Me.ElementStyle7)
        Me.AdvTree2.TileGroupLineColor = System.Drawing.Color.Silver
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.CellsBackColor = System.Drawing.Color.White
        Me.ColumnHeader7.Name = "ColumnHeader7"
        resources.ApplyResources(Me.ColumnHeader7, "ColumnHeader7")
        Me.ColumnHeader7.Width.Absolute = 150
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Name = "ColumnHeader9"
        resources.ApplyResources(Me.ColumnHeader9, "ColumnHeader9")
        Me.ColumnHeader9.Width.Absolute = 150
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Name = "ColumnHeader10"
        resources.ApplyResources(Me.ColumnHeader10, "ColumnHeader10")
        Me.ColumnHeader10.Width.Absolute = 150
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Name = "ColumnHeader11"
        resources.ApplyResources(Me.ColumnHeader11, "ColumnHeader11")
        Me.ColumnHeader11.Width.Absolute = 150
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Name = "ColumnHeader12"
        resources.ApplyResources(Me.ColumnHeader12, "ColumnHeader12")
        Me.ColumnHeader12.Width.Absolute = 150
        '
        'ElementStyle6
        '
        Me.ElementStyle6.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle6.Name = "ElementStyle6"
        Me.ElementStyle6.TextColor = System.Drawing.SystemColors.ControlText
        '
        'NodeConnector2
        '
        Me.NodeConnector2.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector2.LineColor = System.Drawing.Color.Silver
        '
        'ElementStyle7
        '
        Me.ElementStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ElementStyle7.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.ElementStyle7.BackColorGradientAngle = 90
        Me.ElementStyle7.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle7.BorderBottomWidth = 1
        Me.ElementStyle7.BorderColor = System.Drawing.Color.DarkGray
        Me.ElementStyle7.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle7.BorderLeftWidth = 1
        Me.ElementStyle7.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle7.BorderRightWidth = 1
        Me.ElementStyle7.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle7.BorderTopWidth = 1
        Me.ElementStyle7.CornerDiameter = 4
        Me.ElementStyle7.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle7.Description = "Green"
        Me.ElementStyle7.Name = "ElementStyle7"
        Me.ElementStyle7.PaddingBottom = 1
        Me.ElementStyle7.PaddingLeft = 1
        Me.ElementStyle7.PaddingRight = 1
        Me.ElementStyle7.PaddingTop = 1
        Me.ElementStyle7.TextColor = System.Drawing.Color.Black
        '
        'CircularProgress1
        '
        Me.CircularProgress1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CircularProgress1, "CircularProgress1")
        Me.CircularProgress1.Name = "CircularProgress1"
        Me.CircularProgress1.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.btnFiltro)
        Me.Panel1.Controls.Add(Me.cmbTipoGeneratore)
        Me.Panel1.Controls.Add(Me.btnArchivio)
        Me.Panel1.Controls.Add(Me.btnPreferiti)
        Me.Panel1.Controls.Add(Me.txtCercaGenerale)
        Me.Panel1.Controls.Add(Me.chkPreferiti)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'btnFiltro
        '
        Me.btnFiltro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnFiltro, "btnFiltro")
        Me.btnFiltro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnFiltro.FocusCuesEnabled = False
        Me.btnFiltro.Name = "btnFiltro"
        Me.btnFiltro.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFiltro_H, Me.btnFiltro_HW, Me.btnFiltro_W, Me.btnFiltro_C, Me.btnFiltro_HC, Me.btnFiltro_HCW})
        '
        'btnFiltro_H
        '
        Me.btnFiltro_H.Name = "btnFiltro_H"
        resources.ApplyResources(Me.btnFiltro_H, "btnFiltro_H")
        '
        'btnFiltro_HW
        '
        Me.btnFiltro_HW.Name = "btnFiltro_HW"
        resources.ApplyResources(Me.btnFiltro_HW, "btnFiltro_HW")
        '
        'btnFiltro_W
        '
        Me.btnFiltro_W.Name = "btnFiltro_W"
        resources.ApplyResources(Me.btnFiltro_W, "btnFiltro_W")
        '
        'btnFiltro_C
        '
        Me.btnFiltro_C.Name = "btnFiltro_C"
        resources.ApplyResources(Me.btnFiltro_C, "btnFiltro_C")
        '
        'btnFiltro_HC
        '
        Me.btnFiltro_HC.Name = "btnFiltro_HC"
        resources.ApplyResources(Me.btnFiltro_HC, "btnFiltro_HC")
        '
        'btnFiltro_HCW
        '
        Me.btnFiltro_HCW.Name = "btnFiltro_HCW"
        resources.ApplyResources(Me.btnFiltro_HCW, "btnFiltro_HCW")
        '
        'cmbTipoGeneratore
        '
        resources.ApplyResources(Me.cmbTipoGeneratore, "cmbTipoGeneratore")
        Me.cmbTipoGeneratore.DisplayMember = "Text"
        Me.cmbTipoGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGeneratore.FormattingEnabled = True
        Me.cmbTipoGeneratore.Name = "cmbTipoGeneratore"
        Me.cmbTipoGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnArchivio
        '
        Me.btnArchivio.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnArchivio, "btnArchivio")
        Me.btnArchivio.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnArchivio.FocusCuesEnabled = False
        Me.btnArchivio.Name = "btnArchivio"
        '
        'btnPreferiti
        '
        Me.btnPreferiti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnPreferiti, "btnPreferiti")
        Me.btnPreferiti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPreferiti.FocusCuesEnabled = False
        Me.btnPreferiti.Name = "btnPreferiti"
        '
        'txtCercaGenerale
        '
        resources.ApplyResources(Me.txtCercaGenerale, "txtCercaGenerale")
        Me.txtCercaGenerale.Name = "txtCercaGenerale"
        Me.ToolTip1.SetToolTip(Me.txtCercaGenerale, resources.GetString("txtCercaGenerale.ToolTip"))
        '
        'chkPreferiti
        '
        resources.ApplyResources(Me.chkPreferiti, "chkPreferiti")
        Me.chkPreferiti.Name = "chkPreferiti"
        Me.ToolTip1.SetToolTip(Me.chkPreferiti, resources.GetString("chkPreferiti.ToolTip"))
        Me.chkPreferiti.UseVisualStyleBackColor = True
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.AllowUserToResizeColumns = False
        Me.AdvTree1.BackColor = System.Drawing.Color.White
        Me.AdvTree1.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTree1.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
        Me.AdvTree1.ColumnsBackgroundStyle = Me.ElementStyle5
        Me.AdvTree1.ColumnStyleNormal = Me.ElementStyle5
        Me.AdvTree1.ColumnsVisible = False
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.DragDropEnabled = False
        Me.AdvTree1.Indent = 20
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeSpacing = 6
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.ScrollBarAppearance = DevComponents.DotNetBar.eScrollBarAppearance.ApplicationScroll
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.Styles.Add(Me.ElementStyle2)
        Me.AdvTree1.Styles.Add(Me.ElementStyle3)
        Me.AdvTree1.Styles.Add(Me.ElementStyle4)
        Me.AdvTree1.Styles.Add(Me.ElementStyle5)
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 280
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.CellsBackColor = System.Drawing.Color.White
        Me.ColumnHeader2.Name = "ColumnHeader2"
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = 130
        '
        'ElementStyle5
        '
        Me.ElementStyle5.BackColor = System.Drawing.Color.White
        Me.ElementStyle5.BackColor2 = System.Drawing.Color.White
        Me.ElementStyle5.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle5.BorderBottomColor = System.Drawing.Color.Silver
        Me.ElementStyle5.BorderBottomWidth = 1
        Me.ElementStyle5.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyle5.MaximumHeight = 20
        Me.ElementStyle5.Name = "ElementStyle5"
        Me.ElementStyle5.PaddingBottom = 5
        Me.ElementStyle5.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ElementStyle5.TextColor = System.Drawing.Color.Black
        '
        'NodeConnector1
        '
        Me.NodeConnector1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
        Me.ElementStyle1.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle1.BorderBottomColor = System.Drawing.Color.Silver
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle2
        '
        Me.ElementStyle2.BackColor = System.Drawing.Color.White
        Me.ElementStyle2.BackColor2 = System.Drawing.Color.White
        Me.ElementStyle2.BackColorGradientAngle = 90
        Me.ElementStyle2.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderBottomWidth = 1
        Me.ElementStyle2.BorderColor = System.Drawing.Color.DarkGray
        Me.ElementStyle2.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderLeftWidth = 1
        Me.ElementStyle2.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderRightWidth = 1
        Me.ElementStyle2.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderTopWidth = 1
        Me.ElementStyle2.CornerDiameter = 4
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Description = "Blue"
        Me.ElementStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.PaddingBottom = 1
        Me.ElementStyle2.PaddingLeft = 1
        Me.ElementStyle2.PaddingRight = 1
        Me.ElementStyle2.PaddingTop = 1
        Me.ElementStyle2.TextColor = System.Drawing.Color.Black
        '
        'ElementStyle3
        '
        Me.ElementStyle3.BackColor = System.Drawing.Color.White
        Me.ElementStyle3.BackColor2 = System.Drawing.Color.White
        Me.ElementStyle3.BackColorGradientAngle = 90
        Me.ElementStyle3.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderBottomWidth = 1
        Me.ElementStyle3.BorderColor = System.Drawing.Color.DarkGray
        Me.ElementStyle3.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderLeftWidth = 1
        Me.ElementStyle3.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderRightWidth = 1
        Me.ElementStyle3.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderTopWidth = 1
        Me.ElementStyle3.CornerDiameter = 4
        Me.ElementStyle3.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle3.Description = "Apple"
        Me.ElementStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyle3.Name = "ElementStyle3"
        Me.ElementStyle3.PaddingBottom = 1
        Me.ElementStyle3.PaddingLeft = 1
        Me.ElementStyle3.PaddingRight = 1
        Me.ElementStyle3.PaddingTop = 1
        Me.ElementStyle3.TextColor = System.Drawing.Color.Black
        '
        'ElementStyle4
        '
        Me.ElementStyle4.BackColor = System.Drawing.Color.White
        Me.ElementStyle4.BackColor2 = System.Drawing.Color.White
        Me.ElementStyle4.BackColorGradientAngle = 90
        Me.ElementStyle4.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle4.BorderBottomWidth = 1
        Me.ElementStyle4.BorderColor = System.Drawing.Color.DarkGray
        Me.ElementStyle4.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle4.BorderLeftWidth = 1
        Me.ElementStyle4.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle4.BorderRightWidth = 1
        Me.ElementStyle4.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle4.BorderTopWidth = 1
        Me.ElementStyle4.CornerDiameter = 4
        Me.ElementStyle4.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle4.Description = "Silver"
        Me.ElementStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ElementStyle4.Name = "ElementStyle4"
        Me.ElementStyle4.PaddingBottom = 1
        Me.ElementStyle4.PaddingLeft = 1
        Me.ElementStyle4.PaddingRight = 1
        Me.ElementStyle4.PaddingTop = 1
        Me.ElementStyle4.TextColor = System.Drawing.Color.Black
        '
        'PanelRight
        '
        Me.PanelRight.Controls.Add(Me.CtrGestioneGeneratori1)
        resources.ApplyResources(Me.PanelRight, "PanelRight")
        Me.PanelRight.Name = "PanelRight"
        '
        'CtrGestioneGeneratori1
        '
        Me.CtrGestioneGeneratori1.BackColor = System.Drawing.Color.White
        Me.CtrGestioneGeneratori1.Centrale = Nothing
        resources.ApplyResources(Me.CtrGestioneGeneratori1, "CtrGestioneGeneratori1")
        Me.CtrGestioneGeneratori1.Name = "CtrGestioneGeneratori1"
        '
        'Panel_Registra_Annulla
        '
        Me.Panel_Registra_Annulla.Controls.Add(Me.butANNULLA)
        Me.Panel_Registra_Annulla.Controls.Add(Me.butREGISTRA)
        resources.ApplyResources(Me.Panel_Registra_Annulla, "Panel_Registra_Annulla")
        Me.Panel_Registra_Annulla.Name = "Panel_Registra_Annulla"
        '
        'butANNULLA
        '
        resources.ApplyResources(Me.butANNULLA, "butANNULLA")
        Me.butANNULLA.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.butANNULLA.Name = "butANNULLA"
        Me.butANNULLA.UseVisualStyleBackColor = True
        '
        'butREGISTRA
        '
        resources.ApplyResources(Me.butREGISTRA, "butREGISTRA")
        Me.butREGISTRA.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.butREGISTRA.Name = "butREGISTRA"
        Me.butREGISTRA.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "FolderOpen_16x16_72.png")
        Me.ImageList1.Images.SetKeyName(1, "Folder_16x16.png")
        Me.ImageList1.Images.SetKeyName(2, "ZoneR.png")
        Me.ImageList1.Images.SetKeyName(3, "rosso.png")
        Me.ImageList1.Images.SetKeyName(4, "verdechiaro.png")
        Me.ImageList1.Images.SetKeyName(5, "verde.png")
        Me.ImageList1.Images.SetKeyName(6, "element_fire.png")
        '
        'Node1
        '
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        resources.ApplyResources(Me.Node1, "Node1")
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoToolStripMenuItem, Me.NuovoGeneratoreToolStripMenuItem, Me.EliminaToolStripMenuItem, Me.DuplicaToolStripMenuItem, Me.ToolStripMenuItem1, Me.PrimaToolStripMenuItem, Me.DopoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'NuovoToolStripMenuItem
        '
        Me.NuovoToolStripMenuItem.Name = "NuovoToolStripMenuItem"
        resources.ApplyResources(Me.NuovoToolStripMenuItem, "NuovoToolStripMenuItem")
        '
        'NuovoGeneratoreToolStripMenuItem
        '
        Me.NuovoGeneratoreToolStripMenuItem.Name = "NuovoGeneratoreToolStripMenuItem"
        resources.ApplyResources(Me.NuovoGeneratoreToolStripMenuItem, "NuovoGeneratoreToolStripMenuItem")
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        resources.ApplyResources(Me.EliminaToolStripMenuItem, "EliminaToolStripMenuItem")
        '
        'DuplicaToolStripMenuItem
        '
        Me.DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
        resources.ApplyResources(Me.DuplicaToolStripMenuItem, "DuplicaToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'PrimaToolStripMenuItem
        '
        Me.PrimaToolStripMenuItem.Name = "PrimaToolStripMenuItem"
        resources.ApplyResources(Me.PrimaToolStripMenuItem, "PrimaToolStripMenuItem")
        '
        'DopoToolStripMenuItem
        '
        Me.DopoToolStripMenuItem.Name = "DopoToolStripMenuItem"
        resources.ApplyResources(Me.DopoToolStripMenuItem, "DopoToolStripMenuItem")
        '
        'ctrLeZone_Centrali
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Name = "ctrLeZone_Centrali"
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ExpandablePanelArchivio.ResumeLayout(False)
        Me.PanelArchivioGeneratori.ResumeLayout(False)
        CType(Me.AdvTree2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRight.ResumeLayout(False)
        Me.Panel_Registra_Annulla.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
