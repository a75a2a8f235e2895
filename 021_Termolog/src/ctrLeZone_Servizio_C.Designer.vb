Partial Class ctrLeZone_Servizio_C
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrLeZone_Servizio_C))
        Me.SplitContainerPrincipale = New System.Windows.Forms.SplitContainer()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ElementStyle5 = New DevComponents.DotNetBar.ElementStyle()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle3 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle4 = New DevComponents.DotNetBar.ElementStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnEspandiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnComprimiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnEspandiSoloSelezione = New System.Windows.Forms.ToolStripButton()
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.PanelRiassuntoZone = New System.Windows.Forms.Panel()
        Me.PanelRamificazioni = New System.Windows.Forms.Panel()
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelPrimaRamificazione = New System.Windows.Forms.Panel()
        Me.tipTerminale1 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPageAdv2 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelSecondaRamificazione = New System.Windows.Forms.Panel()
        Me.tipPrioritaRamificazioni = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipTerminale2 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPrioritaRamificazioni = New System.Windows.Forms.Label()
        Me.cmbPrioritaRamificazioni = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkAttivaRamificazione2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelZona = New System.Windows.Forms.Panel()
        Me.pctHelpSI = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkSIAttivo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelSI = New System.Windows.Forms.Panel()
        Me.Panel_Registra_Annulla = New System.Windows.Forms.Panel()
        Me.butANNULLA = New System.Windows.Forms.Button()
        Me.butREGISTRA = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovoSistemaImpiantisticoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AccendiSpegniImpiantoSullaZonaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioniDiCalcoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.SplitContainerPrincipale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerPrincipale.Panel1.SuspendLayout()
        Me.SplitContainerPrincipale.Panel2.SuspendLayout()
        Me.SplitContainerPrincipale.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        Me.PanelRamificazioni.SuspendLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.TabPageAdv1.SuspendLayout()
        Me.PanelPrimaRamificazione.SuspendLayout()
        CType(Me.tipTerminale1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAdv2.SuspendLayout()
        Me.PanelSecondaRamificazione.SuspendLayout()
        CType(Me.tipPrioritaRamificazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipTerminale2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelZona.SuspendLayout()
        CType(Me.pctHelpSI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Registra_Annulla.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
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
        Me.SplitContainerPrincipale.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainerPrincipale.Panel2
        '
        Me.SplitContainerPrincipale.Panel2.Controls.Add(Me.PanelRight)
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
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEspandiTutto, Me.btnComprimiTutto, Me.btnEspandiSoloSelezione})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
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
        'PanelRight
        '
        Me.PanelRight.BackColor = System.Drawing.Color.White
        Me.PanelRight.Controls.Add(Me.PanelRiassuntoZone)
        Me.PanelRight.Controls.Add(Me.PanelRamificazioni)
        Me.PanelRight.Controls.Add(Me.PanelZona)
        Me.PanelRight.Controls.Add(Me.PanelSI)
        resources.ApplyResources(Me.PanelRight, "PanelRight")
        Me.PanelRight.Name = "PanelRight"
        '
        'PanelRiassuntoZone
        '
        Me.PanelRiassuntoZone.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelRiassuntoZone, "PanelRiassuntoZone")
        Me.PanelRiassuntoZone.Name = "PanelRiassuntoZone"
        '
        'PanelRamificazioni
        '
        Me.PanelRamificazioni.Controls.Add(Me.TabControlAdv1)
        resources.ApplyResources(Me.PanelRamificazioni, "PanelRamificazioni")
        Me.PanelRamificazioni.Name = "PanelRamificazioni"
        '
        'TabControlAdv1
        '
        Me.TabControlAdv1.ActiveTabColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.BackColor = System.Drawing.Color.White
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(821, 560)
        Me.TabControlAdv1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdv1.BorderVisible = True
        Me.TabControlAdv1.BorderWidth = 1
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
        Me.TabControlAdv1.ThemeStyle.TabStyle.ActiveBorderColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.ThemeStyle.TabStyle.ActiveFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'TabPageAdv1
        '
        resources.ApplyResources(Me.TabPageAdv1, "TabPageAdv1")
        Me.TabPageAdv1.Controls.Add(Me.PanelPrimaRamificazione)
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.ShowCloseButton = True
        Me.TabPageAdv1.TabBackColor = System.Drawing.SystemColors.Control
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'PanelPrimaRamificazione
        '
        Me.PanelPrimaRamificazione.BackColor = System.Drawing.Color.White
        Me.PanelPrimaRamificazione.Controls.Add(Me.tipTerminale1)
        Me.PanelPrimaRamificazione.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.PanelPrimaRamificazione, "PanelPrimaRamificazione")
        Me.PanelPrimaRamificazione.Name = "PanelPrimaRamificazione"
        '
        'tipTerminale1
        '
        Me.tipTerminale1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipTerminale1.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipTerminale1, "tipTerminale1")
        Me.tipTerminale1.Name = "tipTerminale1"
        Me.tipTerminale1.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TabPageAdv2
        '
        Me.TabPageAdv2.Controls.Add(Me.PanelSecondaRamificazione)
        Me.TabPageAdv2.Image = Nothing
        Me.TabPageAdv2.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv2, "TabPageAdv2")
        Me.TabPageAdv2.Name = "TabPageAdv2"
        Me.TabPageAdv2.ShowCloseButton = True
        Me.TabPageAdv2.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdv2.ThemesEnabled = False
        '
        'PanelSecondaRamificazione
        '
        Me.PanelSecondaRamificazione.BackColor = System.Drawing.Color.White
        Me.PanelSecondaRamificazione.Controls.Add(Me.tipPrioritaRamificazioni)
        Me.PanelSecondaRamificazione.Controls.Add(Me.tipTerminale2)
        Me.PanelSecondaRamificazione.Controls.Add(Me.Label3)
        Me.PanelSecondaRamificazione.Controls.Add(Me.lblPrioritaRamificazioni)
        Me.PanelSecondaRamificazione.Controls.Add(Me.cmbPrioritaRamificazioni)
        Me.PanelSecondaRamificazione.Controls.Add(Me.chkAttivaRamificazione2)
        resources.ApplyResources(Me.PanelSecondaRamificazione, "PanelSecondaRamificazione")
        Me.PanelSecondaRamificazione.Name = "PanelSecondaRamificazione"
        '
        'tipPrioritaRamificazioni
        '
        Me.tipPrioritaRamificazioni.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipPrioritaRamificazioni, "tipPrioritaRamificazioni")
        Me.tipPrioritaRamificazioni.Name = "tipPrioritaRamificazioni"
        Me.tipPrioritaRamificazioni.TabStop = False
        '
        'tipTerminale2
        '
        Me.tipTerminale2.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipTerminale2, "tipTerminale2")
        Me.tipTerminale2.Name = "tipTerminale2"
        Me.tipTerminale2.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblPrioritaRamificazioni
        '
        resources.ApplyResources(Me.lblPrioritaRamificazioni, "lblPrioritaRamificazioni")
        Me.lblPrioritaRamificazioni.Name = "lblPrioritaRamificazioni"
        '
        'cmbPrioritaRamificazioni
        '
        Me.cmbPrioritaRamificazioni.DisplayMember = "Text"
        Me.cmbPrioritaRamificazioni.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPrioritaRamificazioni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbPrioritaRamificazioni, "cmbPrioritaRamificazioni")
        Me.cmbPrioritaRamificazioni.ForeColor = System.Drawing.Color.Black
        Me.cmbPrioritaRamificazioni.FormattingEnabled = True
        Me.cmbPrioritaRamificazioni.Name = "cmbPrioritaRamificazioni"
        Me.cmbPrioritaRamificazioni.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkAttivaRamificazione2
        '
        resources.ApplyResources(Me.chkAttivaRamificazione2, "chkAttivaRamificazione2")
        '
        '
        '
        Me.chkAttivaRamificazione2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAttivaRamificazione2.FocusCuesEnabled = False
        Me.chkAttivaRamificazione2.Name = "chkAttivaRamificazione2"
        Me.chkAttivaRamificazione2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelZona
        '
        Me.PanelZona.BackColor = System.Drawing.Color.White
        Me.PanelZona.Controls.Add(Me.pctHelpSI)
        Me.PanelZona.Controls.Add(Me.chkSIAttivo)
        resources.ApplyResources(Me.PanelZona, "PanelZona")
        Me.PanelZona.Name = "PanelZona"
        '
        'pctHelpSI
        '
        Me.pctHelpSI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctHelpSI.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.pctHelpSI, "pctHelpSI")
        Me.pctHelpSI.Name = "pctHelpSI"
        Me.pctHelpSI.TabStop = False
        '
        'chkSIAttivo
        '
        resources.ApplyResources(Me.chkSIAttivo, "chkSIAttivo")
        '
        '
        '
        Me.chkSIAttivo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSIAttivo.Name = "chkSIAttivo"
        Me.chkSIAttivo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelSI
        '
        resources.ApplyResources(Me.PanelSI, "PanelSI")
        Me.PanelSI.Name = "PanelSI"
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
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoSistemaImpiantisticoToolStripMenuItem, Me.NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem, Me.ModificaToolStripMenuItem, Me.EliminaToolStripMenuItem, Me.ToolStripMenuItem1, Me.AccendiSpegniImpiantoSullaZonaToolStripMenuItem, Me.OpzioniDiCalcoloToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'NuovoSistemaImpiantisticoToolStripMenuItem
        '
        Me.NuovoSistemaImpiantisticoToolStripMenuItem.Name = "NuovoSistemaImpiantisticoToolStripMenuItem"
        resources.ApplyResources(Me.NuovoSistemaImpiantisticoToolStripMenuItem, "NuovoSistemaImpiantisticoToolStripMenuItem")
        '
        'NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem
        '
        Me.NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem.Name = "NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem"
        resources.ApplyResources(Me.NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem, "NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem")
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        resources.ApplyResources(Me.ModificaToolStripMenuItem, "ModificaToolStripMenuItem")
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        resources.ApplyResources(Me.EliminaToolStripMenuItem, "EliminaToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'AccendiSpegniImpiantoSullaZonaToolStripMenuItem
        '
        Me.AccendiSpegniImpiantoSullaZonaToolStripMenuItem.Name = "AccendiSpegniImpiantoSullaZonaToolStripMenuItem"
        resources.ApplyResources(Me.AccendiSpegniImpiantoSullaZonaToolStripMenuItem, "AccendiSpegniImpiantoSullaZonaToolStripMenuItem")
        '
        'OpzioniDiCalcoloToolStripMenuItem
        '
        Me.OpzioniDiCalcoloToolStripMenuItem.Name = "OpzioniDiCalcoloToolStripMenuItem"
        resources.ApplyResources(Me.OpzioniDiCalcoloToolStripMenuItem, "OpzioniDiCalcoloToolStripMenuItem")
        '
        'ctrLeZone_Servizio_C
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Controls.Add(Me.SplitContainerPrincipale)
        Me.Name = "ctrLeZone_Servizio_C"
        Me.SplitContainerPrincipale.Panel1.ResumeLayout(False)
        Me.SplitContainerPrincipale.Panel1.PerformLayout()
        Me.SplitContainerPrincipale.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerPrincipale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerPrincipale.ResumeLayout(False)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelRight.ResumeLayout(False)
        Me.PanelRamificazioni.ResumeLayout(False)
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.TabPageAdv1.ResumeLayout(False)
        Me.PanelPrimaRamificazione.ResumeLayout(False)
        Me.PanelPrimaRamificazione.PerformLayout()
        CType(Me.tipTerminale1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAdv2.ResumeLayout(False)
        Me.PanelSecondaRamificazione.ResumeLayout(False)
        Me.PanelSecondaRamificazione.PerformLayout()
        CType(Me.tipPrioritaRamificazioni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipTerminale2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelZona.ResumeLayout(False)
        Me.PanelZona.PerformLayout()
        CType(Me.pctHelpSI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Registra_Annulla.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
