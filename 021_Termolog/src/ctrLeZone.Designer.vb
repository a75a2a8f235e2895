Partial Class ctrLeZone
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrLeZone))
        Me.SplitContainerPrincipale = New System.Windows.Forms.SplitContainer()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader()
        Me.ElementStyle5 = New DevComponents.DotNetBar.ElementStyle()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopiaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncollaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuovoEdificioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovaUnitàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovaZonaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovoLocaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovaConfinanteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle3 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle4 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelFiltro = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnEspandiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnComprimiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnEspandiSoloSelezione = New System.Windows.Forms.ToolStripButton()
        Me.SeparatorOrdinamento = New System.Windows.Forms.ToolStripSeparator()
        Me.lblOrdinamento = New System.Windows.Forms.ToolStripLabel()
        Me.cmbOrdinamento = New System.Windows.Forms.ToolStripComboBox()
        Me.btnFiltro = New System.Windows.Forms.ToolStripSplitButton()
        Me.EdificiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitàImmobiliariToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoneClimatizzateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocaliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelPrincipale = New System.Windows.Forms.Panel()
        Me.Panel_Registra_Annulla = New System.Windows.Forms.Panel()
        Me.butANNULLA = New System.Windows.Forms.Button()
        Me.butREGISTRA = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainerPrincipale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerPrincipale.Panel1.SuspendLayout()
        Me.SplitContainerPrincipale.Panel2.SuspendLayout()
        Me.SplitContainerPrincipale.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.PanelFiltro.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel_Registra_Annulla.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerPrincipale
        '
        Me.SplitContainerPrincipale.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        resources.ApplyResources(Me.SplitContainerPrincipale, "SplitContainerPrincipale")
        Me.SplitContainerPrincipale.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerPrincipale.Name = "SplitContainerPrincipale"
        '
        'SplitContainerPrincipale.Panel1
        '
        Me.SplitContainerPrincipale.Panel1.Controls.Add(Me.AdvTree1)
        Me.SplitContainerPrincipale.Panel1.Controls.Add(Me.PanelFiltro)
        Me.SplitContainerPrincipale.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainerPrincipale.Panel2
        '
        Me.SplitContainerPrincipale.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.SplitContainerPrincipale.Panel2.Controls.Add(Me.PanelPrincipale)
        Me.SplitContainerPrincipale.Panel2.Controls.Add(Me.Panel_Registra_Annulla)
        resources.ApplyResources(Me.SplitContainerPrincipale.Panel2, "SplitContainerPrincipale.Panel2")
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.AllowUserToResizeColumns = False
        Me.AdvTree1.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AdvTree1.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTree1.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader3)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader4)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader5)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader6)
        Me.AdvTree1.ColumnsBackgroundStyle = Me.ElementStyle5
        Me.AdvTree1.ColumnStyleNormal = Me.ElementStyle5
        Me.AdvTree1.ColumnsVisible = False
        Me.AdvTree1.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.DragDropEnabled = False
        Me.AdvTree1.Indent = 20
        Me.AdvTree1.LicenseKey = "YOUR-LICENSE-KEY"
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
        Me.ColumnHeader1.StretchToFill = True
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 265
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.CellsBackColor = System.Drawing.Color.White
        Me.ColumnHeader2.Name = "ColumnHeader2"
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = 130
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        Me.ColumnHeader4.Width.Absolute = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Name = "ColumnHeader5"
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        Me.ColumnHeader5.Width.Absolute = 150
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Name = "ColumnHeader6"
        resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
        Me.ColumnHeader6.Width.Absolute = 150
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
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopiaToolStripMenuItem, Me.IncollaToolStripMenuItem, Me.ToolStripMenuItem1, Me.NuovoEdificioToolStripMenuItem, Me.NuovaUnitàToolStripMenuItem, Me.NuovaZonaToolStripMenuItem, Me.NuovoLocaleToolStripMenuItem, Me.NuovaConfinanteToolStripMenuItem, Me.ToolStripMenuItem2, Me.DuplicaToolStripMenuItem, Me.EliminaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'CopiaToolStripMenuItem
        '
        Me.CopiaToolStripMenuItem.Name = "CopiaToolStripMenuItem"
        resources.ApplyResources(Me.CopiaToolStripMenuItem, "CopiaToolStripMenuItem")
        '
        'IncollaToolStripMenuItem
        '
        Me.IncollaToolStripMenuItem.Name = "IncollaToolStripMenuItem"
        resources.ApplyResources(Me.IncollaToolStripMenuItem, "IncollaToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'NuovoEdificioToolStripMenuItem
        '
        Me.NuovoEdificioToolStripMenuItem.Name = "NuovoEdificioToolStripMenuItem"
        resources.ApplyResources(Me.NuovoEdificioToolStripMenuItem, "NuovoEdificioToolStripMenuItem")
        '
        'NuovaUnitàToolStripMenuItem
        '
        Me.NuovaUnitàToolStripMenuItem.Name = "NuovaUnitàToolStripMenuItem"
        resources.ApplyResources(Me.NuovaUnitàToolStripMenuItem, "NuovaUnitàToolStripMenuItem")
        '
        'NuovaZonaToolStripMenuItem
        '
        Me.NuovaZonaToolStripMenuItem.Name = "NuovaZonaToolStripMenuItem"
        resources.ApplyResources(Me.NuovaZonaToolStripMenuItem, "NuovaZonaToolStripMenuItem")
        '
        'NuovoLocaleToolStripMenuItem
        '
        Me.NuovoLocaleToolStripMenuItem.Name = "NuovoLocaleToolStripMenuItem"
        resources.ApplyResources(Me.NuovoLocaleToolStripMenuItem, "NuovoLocaleToolStripMenuItem")
        '
        'NuovaConfinanteToolStripMenuItem
        '
        Me.NuovaConfinanteToolStripMenuItem.Name = "NuovaConfinanteToolStripMenuItem"
        resources.ApplyResources(Me.NuovaConfinanteToolStripMenuItem, "NuovaConfinanteToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'DuplicaToolStripMenuItem
        '
        Me.DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
        resources.ApplyResources(Me.DuplicaToolStripMenuItem, "DuplicaToolStripMenuItem")
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        resources.ApplyResources(Me.EliminaToolStripMenuItem, "EliminaToolStripMenuItem")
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
        'PanelFiltro
        '
        Me.PanelFiltro.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelFiltro.Controls.Add(Me.LinkLabel1)
        resources.ApplyResources(Me.PanelFiltro, "PanelFiltro")
        Me.PanelFiltro.Name = "PanelFiltro"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEspandiTutto, Me.btnComprimiTutto, Me.btnEspandiSoloSelezione, Me.SeparatorOrdinamento, Me.lblOrdinamento, Me.cmbOrdinamento, Me.btnFiltro})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnEspandiTutto
        '
        Me.btnEspandiTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEspandiTutto, "btnEspandiTutto")
        Me.btnEspandiTutto.Name = "btnEspandiTutto"
        '
        'btnComprimiTutto
        '
        Me.btnComprimiTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnComprimiTutto, "btnComprimiTutto")
        Me.btnComprimiTutto.Name = "btnComprimiTutto"
        '
        'btnEspandiSoloSelezione
        '
        Me.btnEspandiSoloSelezione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEspandiSoloSelezione, "btnEspandiSoloSelezione")
        Me.btnEspandiSoloSelezione.Name = "btnEspandiSoloSelezione"
        '
        'SeparatorOrdinamento
        '
        Me.SeparatorOrdinamento.Name = "SeparatorOrdinamento"
        resources.ApplyResources(Me.SeparatorOrdinamento, "SeparatorOrdinamento")
        '
        'lblOrdinamento
        '
        Me.lblOrdinamento.Name = "lblOrdinamento"
        resources.ApplyResources(Me.lblOrdinamento, "lblOrdinamento")
        '
        'cmbOrdinamento
        '
        Me.cmbOrdinamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbOrdinamento, "cmbOrdinamento")
        Me.cmbOrdinamento.Name = "cmbOrdinamento"
        '
        'btnFiltro
        '
        Me.btnFiltro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFiltro.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EdificiToolStripMenuItem, Me.UnitàImmobiliariToolStripMenuItem, Me.ZoneClimatizzateToolStripMenuItem, Me.LocaliToolStripMenuItem})
        Me.btnFiltro.Image = My.Resources.Resources.lampadina
        resources.ApplyResources(Me.btnFiltro, "btnFiltro")
        Me.btnFiltro.Name = "btnFiltro"
        '
        'EdificiToolStripMenuItem
        '
        Me.EdificiToolStripMenuItem.Checked = True
        Me.EdificiToolStripMenuItem.CheckOnClick = True
        Me.EdificiToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EdificiToolStripMenuItem.Name = "EdificiToolStripMenuItem"
        resources.ApplyResources(Me.EdificiToolStripMenuItem, "EdificiToolStripMenuItem")
        '
        'UnitàImmobiliariToolStripMenuItem
        '
        Me.UnitàImmobiliariToolStripMenuItem.Checked = True
        Me.UnitàImmobiliariToolStripMenuItem.CheckOnClick = True
        Me.UnitàImmobiliariToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UnitàImmobiliariToolStripMenuItem.Name = "UnitàImmobiliariToolStripMenuItem"
        resources.ApplyResources(Me.UnitàImmobiliariToolStripMenuItem, "UnitàImmobiliariToolStripMenuItem")
        '
        'ZoneClimatizzateToolStripMenuItem
        '
        Me.ZoneClimatizzateToolStripMenuItem.Checked = True
        Me.ZoneClimatizzateToolStripMenuItem.CheckOnClick = True
        Me.ZoneClimatizzateToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ZoneClimatizzateToolStripMenuItem.Name = "ZoneClimatizzateToolStripMenuItem"
        resources.ApplyResources(Me.ZoneClimatizzateToolStripMenuItem, "ZoneClimatizzateToolStripMenuItem")
        '
        'LocaliToolStripMenuItem
        '
        Me.LocaliToolStripMenuItem.Checked = True
        Me.LocaliToolStripMenuItem.CheckOnClick = True
        Me.LocaliToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LocaliToolStripMenuItem.Name = "LocaliToolStripMenuItem"
        resources.ApplyResources(Me.LocaliToolStripMenuItem, "LocaliToolStripMenuItem")
        '
        'PanelPrincipale
        '
        Me.PanelPrincipale.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        resources.ApplyResources(Me.PanelPrincipale, "PanelPrincipale")
        Me.PanelPrincipale.Name = "PanelPrincipale"
        '
        'Panel_Registra_Annulla
        '
        Me.Panel_Registra_Annulla.BackColor = System.Drawing.Color.White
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
        'ctrLeZone
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Controls.Add(Me.SplitContainerPrincipale)
        Me.Name = "ctrLeZone"
        Me.SplitContainerPrincipale.Panel1.ResumeLayout(False)
        Me.SplitContainerPrincipale.Panel1.PerformLayout()
        Me.SplitContainerPrincipale.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerPrincipale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerPrincipale.ResumeLayout(False)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.PanelFiltro.ResumeLayout(False)
        Me.PanelFiltro.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel_Registra_Annulla.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SplitContainerPrincipale As System.Windows.Forms.SplitContainer
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle3 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
End Class
