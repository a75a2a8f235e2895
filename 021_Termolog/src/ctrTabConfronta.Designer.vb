Partial Class ctrTabConfronta
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrTabConfronta))
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader7 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader8 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader9 = New DevComponents.AdvTree.ColumnHeader()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovoScenarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovoScenarioDiInsiemeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CalcolaLoScenarioSelezionatoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SymbolBox7 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox6 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.TabControlAdvCONFRONTA = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabScenari = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.Panel15459 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPayback = New RensaTra.Controlli.LogicalTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPeriodo = New RensaTra.Controlli.LogicalTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtRi = New RensaTra.Controlli.LogicalTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtR = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelGUID_UI_EI = New System.Windows.Forms.Panel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem17 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem18 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem8 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem9 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem10 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem11 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem13 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem14 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem15 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem16 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem12 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnInverti = New DevComponents.DotNetBar.ButtonX()
        Me.btnContraiTutto = New DevComponents.DotNetBar.ButtonX()
        Me.btnEspandi_Tutto = New DevComponents.DotNetBar.ButtonX()
        Me.cmbOrdina = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.ComboItem11 = New DevComponents.Editors.ComboItem()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.BtnMostraNascondiComputo = New DevComponents.DotNetBar.ButtonX()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TabConfronta = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.CtrRisultatiConfronta1 = New Termolog.ctrRisultatiConfronta()
        Me.PanelSceltaScenario = New System.Windows.Forms.Panel()
        Me.SymbolBox5 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox4 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox3 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox2 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.cmbMostraUnoScenario = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TabErrori = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.ListViewErrori = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelTop_Errori = New System.Windows.Forms.Panel()
        Me.GradientLabel1 = New Syncfusion.Windows.Forms.Tools.GradientLabel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TabAPEconvenevlarix = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.CtrRisultati_APE_Convenevlarix1 = New Termolog.ctrRisultati_APE_Convenevlarix()
        Me.Tab15459 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.CtrRisultati15459 = New Termolog.ctrRisultati15459()
        Me.Panel15459_2 = New System.Windows.Forms.Panel()
        Me.btnCalcola = New System.Windows.Forms.Button()
        Me.txtPayback2 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPeriodo2 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtRi2 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtR2 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabEcoBonus = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.CtrRisultatiEcoBonus = New Termolog.ctrRisultatiEcoBonus()
        Me.TabRisparmioEP = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.CtrRisultati_RisparmioSemplificato1 = New Termolog.ctrRisultati_RisparmioSemplificato()
        Me.CtrRisultati_RisparmioEP1 = New Termolog.ctrRisultati_RisparmioEP()
        Me.PanelRisparmio_Errore = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PanelRisparmio_SottoTab = New System.Windows.Forms.Panel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.TabConfrontaConfronta = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.CtrConfrontaConfronta1 = New Termolog.ctrConfrontaConfronta()
        Me.TabVAN = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnEspandiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnComprimiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnEspandiSoloSelezione = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.AdvTree2 = New DevComponents.AdvTree.AdvTree()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.StepProgress = New Termolog.Strumenti.ctrStepProgress()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdvTree1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.TabControlAdvCONFRONTA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdvCONFRONTA.SuspendLayout()
        Me.TabScenari.SuspendLayout()
        Me.Panel15459.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.PanelGUID_UI_EI.SuspendLayout()
        Me.TabConfronta.SuspendLayout()
        Me.PanelSceltaScenario.SuspendLayout()
        Me.TabErrori.SuspendLayout()
        Me.PanelTop_Errori.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabAPEconvenevlarix.SuspendLayout()
        Me.Tab15459.SuspendLayout()
        Me.Panel15459_2.SuspendLayout()
        Me.TabEcoBonus.SuspendLayout()
        Me.TabRisparmioEP.SuspendLayout()
        Me.PanelRisparmio_Errore.SuspendLayout()
        Me.PanelRisparmio_SottoTab.SuspendLayout()
        Me.TabConfrontaConfronta.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.AdvTree2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer2
        '
        resources.ApplyResources(Me.SplitContainer2, "SplitContainer2")
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.AdvTree1)
        resources.ApplyResources(Me.SplitContainer2.Panel1, "SplitContainer2.Panel1")
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2Collapsed = True
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTree1.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTree1.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'AdvTree1.Columns
        '
        Me.AdvTree1.Columns.Add(Me.ColumnHeader5)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader6)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader7)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader8)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader9)
        Me.AdvTree1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.AdvTree1.Controls.Add(Me.SymbolBox7)
        Me.AdvTree1.Controls.Add(Me.SymbolBox6)
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.DoubleClickTogglesNode = False
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.ScrollBarAppearance = DevComponents.DotNetBar.eScrollBarAppearance.ApplicationScroll
        Me.AdvTree1.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.FullRowSelect
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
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
        'ColumnHeader7
        '
        Me.ColumnHeader7.Name = "ColumnHeader7"
        resources.ApplyResources(Me.ColumnHeader7, "ColumnHeader7")
        Me.ColumnHeader7.Width.Absolute = 150
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Name = "ColumnHeader8"
        resources.ApplyResources(Me.ColumnHeader8, "ColumnHeader8")
        Me.ColumnHeader8.Width.Absolute = 150
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Name = "ColumnHeader9"
        resources.ApplyResources(Me.ColumnHeader9, "ColumnHeader9")
        Me.ColumnHeader9.Width.Absolute = 150
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoScenarioToolStripMenuItem, Me.NuovoScenarioDiInsiemeToolStripMenuItem, Me.DuplicaToolStripMenuItem, Me.EliminaToolStripMenuItem, Me.ModificaToolStripMenuItem, Me.ToolStripMenuItem1, Me.CalcolaLoScenarioSelezionatoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'NuovoScenarioToolStripMenuItem
        '
        Me.NuovoScenarioToolStripMenuItem.Name = "NuovoScenarioToolStripMenuItem"
        resources.ApplyResources(Me.NuovoScenarioToolStripMenuItem, "NuovoScenarioToolStripMenuItem")
        '
        'NuovoScenarioDiInsiemeToolStripMenuItem
        '
        Me.NuovoScenarioDiInsiemeToolStripMenuItem.Name = "NuovoScenarioDiInsiemeToolStripMenuItem"
        resources.ApplyResources(Me.NuovoScenarioDiInsiemeToolStripMenuItem, "NuovoScenarioDiInsiemeToolStripMenuItem")
        '
        'DuplicaToolStripMenuItem
        '
        resources.ApplyResources(Me.DuplicaToolStripMenuItem, "DuplicaToolStripMenuItem")
        Me.DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Image = My.Resources.Resources.errore_n
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        resources.ApplyResources(Me.EliminaToolStripMenuItem, "EliminaToolStripMenuItem")
        '
        'ModificaToolStripMenuItem
        '
        resources.ApplyResources(Me.ModificaToolStripMenuItem, "ModificaToolStripMenuItem")
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'CalcolaLoScenarioSelezionatoToolStripMenuItem
        '
        Me.CalcolaLoScenarioSelezionatoToolStripMenuItem.Name = "CalcolaLoScenarioSelezionatoToolStripMenuItem"
        resources.ApplyResources(Me.CalcolaLoScenarioSelezionatoToolStripMenuItem, "CalcolaLoScenarioSelezionatoToolStripMenuItem")
        '
        'SymbolBox7
        '
        Me.SymbolBox7.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.SymbolBox7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.SymbolBox7, "SymbolBox7")
        Me.SymbolBox7.Name = "SymbolBox7"
        Me.SymbolBox7.Symbol = ChrW(&HF00D)
        Me.SymbolBox7.SymbolColor = System.Drawing.Color.DarkGray
        Me.SymbolBox7.SymbolSize = 12.0!
        Me.ToolTip1.SetToolTip(Me.SymbolBox7, resources.GetString("SymbolBox7.ToolTip"))
        '
        'SymbolBox6
        '
        Me.SymbolBox6.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.SymbolBox6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.SymbolBox6, "SymbolBox6")
        Me.SymbolBox6.Name = "SymbolBox6"
        Me.SymbolBox6.Symbol = ChrW(&HF1EC)
        Me.SymbolBox6.SymbolColor = System.Drawing.Color.DarkGray
        Me.SymbolBox6.SymbolSize = 12.0!
        Me.ToolTip1.SetToolTip(Me.SymbolBox6, resources.GetString("SymbolBox6.ToolTip"))
        '
        'NodeConnector1
        '
        Me.NodeConnector1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector1.LineColor = System.Drawing.Color.Gray
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'TabControlAdvCONFRONTA
        '
        Me.TabControlAdvCONFRONTA.ActiveTabColor = System.Drawing.Color.Gray
        Me.TabControlAdvCONFRONTA.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvCONFRONTA.AdjustTopGap = 5
        resources.ApplyResources(Me.TabControlAdvCONFRONTA, "TabControlAdvCONFRONTA")
        Me.TabControlAdvCONFRONTA.BeforeTouchSize = New System.Drawing.Size(1343, 746)
        Me.TabControlAdvCONFRONTA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdvCONFRONTA.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvCONFRONTA.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvCONFRONTA.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvCONFRONTA.CloseTabOnMiddleClick = False
        Me.TabControlAdvCONFRONTA.Controls.Add(Me.TabScenari)
        Me.TabControlAdvCONFRONTA.Controls.Add(Me.TabConfronta)
        Me.TabControlAdvCONFRONTA.Controls.Add(Me.TabErrori)
        Me.TabControlAdvCONFRONTA.Controls.Add(Me.TabAPEconvenevlarix)
        Me.TabControlAdvCONFRONTA.Controls.Add(Me.Tab15459)
        Me.TabControlAdvCONFRONTA.Controls.Add(Me.TabEcoBonus)
        Me.TabControlAdvCONFRONTA.Controls.Add(Me.TabRisparmioEP)
        Me.TabControlAdvCONFRONTA.Controls.Add(Me.TabConfrontaConfronta)
        Me.TabControlAdvCONFRONTA.Controls.Add(Me.TabVAN)
        Me.TabControlAdvCONFRONTA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabControlAdvCONFRONTA.FocusOnTabClick = False
        Me.TabControlAdvCONFRONTA.InactiveTabColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TabControlAdvCONFRONTA.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvCONFRONTA.Name = "TabControlAdvCONFRONTA"
        Me.TabControlAdvCONFRONTA.SeparatorColor = System.Drawing.Color.White
        Me.TabControlAdvCONFRONTA.ShowSeparator = False
        Me.TabControlAdvCONFRONTA.TabPanelBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TabControlAdvCONFRONTA.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdvCONFRONTA.ThemeName = "TabRendererMetro"
        Me.TabControlAdvCONFRONTA.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        '
        'TabScenari
        '
        Me.TabScenari.Controls.Add(Me.SplitContainer2)
        Me.TabScenari.Controls.Add(Me.Panel15459)
        Me.TabScenari.Controls.Add(Me.PanelGUID_UI_EI)
        Me.TabScenari.Image = Nothing
        Me.TabScenari.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabScenari, "TabScenari")
        Me.TabScenari.Name = "TabScenari"
        Me.TabScenari.ShowCloseButton = False
        Me.TabScenari.TabBackColor = System.Drawing.Color.White
        Me.TabScenari.ThemesEnabled = False
        '
        'Panel15459
        '
        resources.ApplyResources(Me.Panel15459, "Panel15459")
        Me.Panel15459.BackColor = System.Drawing.Color.White
        Me.Panel15459.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel15459.Name = "Panel15459"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.Label9)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label5)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtPayback)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label6)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtPeriodo)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label7)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtRi)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label8)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtR)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtPayback
        '
        resources.ApplyResources(Me.txtPayback, "txtPayback")
        Me.txtPayback.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPayback.Name = "txtPayback"
        Me.txtPayback.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtPayback.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtPayback.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtPayback.ValoreMaxValidazione = 0.0R
        Me.txtPayback.ValoreMinValidazione = 0.0R
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtPeriodo
        '
        resources.ApplyResources(Me.txtPeriodo, "txtPeriodo")
        Me.txtPeriodo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPeriodo.Name = "txtPeriodo"
        Me.txtPeriodo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtPeriodo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtPeriodo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtPeriodo.ValoreMaxValidazione = 0.0R
        Me.txtPeriodo.ValoreMinValidazione = 0.0R
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtRi
        '
        resources.ApplyResources(Me.txtRi, "txtRi")
        Me.txtRi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRi.Name = "txtRi"
        Me.txtRi.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtRi.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtRi.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtRi.ValoreMaxValidazione = 0.0R
        Me.txtRi.ValoreMinValidazione = 0.0R
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtR
        '
        resources.ApplyResources(Me.txtR, "txtR")
        Me.txtR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtR.Name = "txtR"
        Me.txtR.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtR.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtR.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtR.ValoreMaxValidazione = 0.0R
        Me.txtR.ValoreMinValidazione = 0.0R
        '
        'PanelGUID_UI_EI
        '
        Me.PanelGUID_UI_EI.BackColor = System.Drawing.Color.White
        Me.PanelGUID_UI_EI.Controls.Add(Me.ButtonX1)
        Me.PanelGUID_UI_EI.Controls.Add(Me.btnInverti)
        Me.PanelGUID_UI_EI.Controls.Add(Me.btnContraiTutto)
        Me.PanelGUID_UI_EI.Controls.Add(Me.btnEspandi_Tutto)
        Me.PanelGUID_UI_EI.Controls.Add(Me.cmbOrdina)
        Me.PanelGUID_UI_EI.Controls.Add(Me.BtnMostraNascondiComputo)
        Me.PanelGUID_UI_EI.Controls.Add(Me.cmbUI)
        resources.ApplyResources(Me.PanelGUID_UI_EI, "PanelGUID_UI_EI")
        Me.PanelGUID_UI_EI.Name = "PanelGUID_UI_EI"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.AutoExpandOnClick = True
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.ShowSubItems = False
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ButtonX1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem17, Me.ButtonItem18, Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.LabelItem1, Me.ButtonItem4, Me.ButtonItem5, Me.ButtonItem6, Me.ButtonItem7, Me.ButtonItem8, Me.ButtonItem9, Me.ButtonItem10, Me.ButtonItem11, Me.ButtonItem13, Me.ButtonItem14, Me.ButtonItem15, Me.ButtonItem16, Me.ButtonItem12})
        Me.ButtonX1.Symbol = ChrW(&HF0C9)
        Me.ButtonX1.SymbolColor = System.Drawing.Color.Silver
        Me.ButtonX1.SymbolSize = 20.0!
        '
        'ButtonItem17
        '
        Me.ButtonItem17.Checked = True
        Me.ButtonItem17.Name = "ButtonItem17"
        resources.ApplyResources(Me.ButtonItem17, "ButtonItem17")
        '
        'ButtonItem18
        '
        Me.ButtonItem18.Name = "ButtonItem18"
        resources.ApplyResources(Me.ButtonItem18, "ButtonItem18")
        '
        'ButtonItem1
        '
        Me.ButtonItem1.BeginGroup = True
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        resources.ApplyResources(Me.ButtonItem2, "ButtonItem2")
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        '
        'LabelItem1
        '
        Me.LabelItem1.BeginGroup = True
        Me.LabelItem1.Name = "LabelItem1"
        resources.ApplyResources(Me.LabelItem1, "LabelItem1")
        '
        'ButtonItem4
        '
        Me.ButtonItem4.Name = "ButtonItem4"
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        '
        'ButtonItem5
        '
        Me.ButtonItem5.Name = "ButtonItem5"
        resources.ApplyResources(Me.ButtonItem5, "ButtonItem5")
        '
        'ButtonItem6
        '
        Me.ButtonItem6.Name = "ButtonItem6"
        resources.ApplyResources(Me.ButtonItem6, "ButtonItem6")
        '
        'ButtonItem7
        '
        Me.ButtonItem7.Name = "ButtonItem7"
        resources.ApplyResources(Me.ButtonItem7, "ButtonItem7")
        '
        'ButtonItem8
        '
        Me.ButtonItem8.Name = "ButtonItem8"
        resources.ApplyResources(Me.ButtonItem8, "ButtonItem8")
        '
        'ButtonItem9
        '
        Me.ButtonItem9.Name = "ButtonItem9"
        resources.ApplyResources(Me.ButtonItem9, "ButtonItem9")
        '
        'ButtonItem10
        '
        Me.ButtonItem10.Name = "ButtonItem10"
        resources.ApplyResources(Me.ButtonItem10, "ButtonItem10")
        '
        'ButtonItem11
        '
        Me.ButtonItem11.Name = "ButtonItem11"
        resources.ApplyResources(Me.ButtonItem11, "ButtonItem11")
        '
        'ButtonItem13
        '
        Me.ButtonItem13.Name = "ButtonItem13"
        resources.ApplyResources(Me.ButtonItem13, "ButtonItem13")
        '
        'ButtonItem14
        '
        Me.ButtonItem14.Name = "ButtonItem14"
        resources.ApplyResources(Me.ButtonItem14, "ButtonItem14")
        '
        'ButtonItem15
        '
        Me.ButtonItem15.Name = "ButtonItem15"
        resources.ApplyResources(Me.ButtonItem15, "ButtonItem15")
        '
        'ButtonItem16
        '
        Me.ButtonItem16.Name = "ButtonItem16"
        resources.ApplyResources(Me.ButtonItem16, "ButtonItem16")
        '
        'ButtonItem12
        '
        Me.ButtonItem12.BeginGroup = True
        Me.ButtonItem12.Name = "ButtonItem12"
        resources.ApplyResources(Me.ButtonItem12, "ButtonItem12")
        '
        'btnInverti
        '
        Me.btnInverti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnInverti, "btnInverti")
        Me.btnInverti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnInverti.Name = "btnInverti"
        Me.btnInverti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.btnInverti, resources.GetString("btnInverti.ToolTip"))
        '
        'btnContraiTutto
        '
        Me.btnContraiTutto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnContraiTutto, "btnContraiTutto")
        Me.btnContraiTutto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnContraiTutto.Name = "btnContraiTutto"
        Me.btnContraiTutto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.btnContraiTutto, resources.GetString("btnContraiTutto.ToolTip"))
        '
        'btnEspandi_Tutto
        '
        Me.btnEspandi_Tutto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEspandi_Tutto, "btnEspandi_Tutto")
        Me.btnEspandi_Tutto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnEspandi_Tutto.Name = "btnEspandi_Tutto"
        Me.btnEspandi_Tutto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.btnEspandi_Tutto, resources.GetString("btnEspandi_Tutto.ToolTip"))
        '
        'cmbOrdina
        '
        resources.ApplyResources(Me.cmbOrdina, "cmbOrdina")
        Me.cmbOrdina.DisplayMember = "Text"
        Me.cmbOrdina.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOrdina.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrdina.ForeColor = System.Drawing.Color.Black
        Me.cmbOrdina.FormattingEnabled = True
        Me.cmbOrdina.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4, Me.ComboItem5, Me.ComboItem6, Me.ComboItem7, Me.ComboItem8, Me.ComboItem9, Me.ComboItem10, Me.ComboItem11, Me.ComboItem12})
        Me.cmbOrdina.Name = "cmbOrdina"
        Me.cmbOrdina.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.cmbOrdina, resources.GetString("cmbOrdina.ToolTip"))
        Me.cmbOrdina.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbOrdina.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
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
        'BtnMostraNascondiComputo
        '
        Me.BtnMostraNascondiComputo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.BtnMostraNascondiComputo, "BtnMostraNascondiComputo")
        Me.BtnMostraNascondiComputo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.BtnMostraNascondiComputo.Name = "BtnMostraNascondiComputo"
        Me.BtnMostraNascondiComputo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.BtnMostraNascondiComputo.Symbol = ChrW(&HF080)
        Me.BtnMostraNascondiComputo.SymbolColor = System.Drawing.Color.Gray
        Me.BtnMostraNascondiComputo.SymbolSize = 20.0!
        '
        'cmbUI
        '
        resources.ApplyResources(Me.cmbUI, "cmbUI")
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'TabConfronta
        '
        Me.TabConfronta.Controls.Add(Me.CtrRisultatiConfronta1)
        Me.TabConfronta.Controls.Add(Me.PanelSceltaScenario)
        Me.TabConfronta.Image = Nothing
        Me.TabConfronta.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabConfronta, "TabConfronta")
        Me.TabConfronta.Name = "TabConfronta"
        Me.TabConfronta.ShowCloseButton = True
        Me.TabConfronta.TabBackColor = System.Drawing.Color.White
        Me.TabConfronta.ThemesEnabled = False
        '
        'CtrRisultatiConfronta1
        '
        Me.CtrRisultatiConfronta1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrRisultatiConfronta1, "CtrRisultatiConfronta1")
        Me.CtrRisultatiConfronta1.Name = "CtrRisultatiConfronta1"
        '
        'PanelSceltaScenario
        '
        Me.PanelSceltaScenario.Controls.Add(Me.SymbolBox5)
        Me.PanelSceltaScenario.Controls.Add(Me.SymbolBox4)
        Me.PanelSceltaScenario.Controls.Add(Me.SymbolBox3)
        Me.PanelSceltaScenario.Controls.Add(Me.SymbolBox2)
        Me.PanelSceltaScenario.Controls.Add(Me.SymbolBox1)
        Me.PanelSceltaScenario.Controls.Add(Me.cmbMostraUnoScenario)
        resources.ApplyResources(Me.PanelSceltaScenario, "PanelSceltaScenario")
        Me.PanelSceltaScenario.Name = "PanelSceltaScenario"
        '
        'SymbolBox5
        '
        resources.ApplyResources(Me.SymbolBox5, "SymbolBox5")
        Me.SymbolBox5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox5.ForeColor = System.Drawing.Color.Silver
        Me.SymbolBox5.Name = "SymbolBox5"
        Me.SymbolBox5.Symbol = ChrW(&HF02F)
        '
        'SymbolBox4
        '
        resources.ApplyResources(Me.SymbolBox4, "SymbolBox4")
        Me.SymbolBox4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox4.ForeColor = System.Drawing.Color.Silver
        Me.SymbolBox4.Name = "SymbolBox4"
        '
        'SymbolBox3
        '
        resources.ApplyResources(Me.SymbolBox3, "SymbolBox3")
        Me.SymbolBox3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox3.ForeColor = System.Drawing.Color.Silver
        Me.SymbolBox3.Name = "SymbolBox3"
        Me.SymbolBox3.Symbol = ChrW(&HF004)
        Me.SymbolBox3.SymbolSize = 14.0!
        '
        'SymbolBox2
        '
        resources.ApplyResources(Me.SymbolBox2, "SymbolBox2")
        Me.SymbolBox2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox2.ForeColor = System.Drawing.Color.Silver
        Me.SymbolBox2.Name = "SymbolBox2"
        Me.SymbolBox2.Symbol = ChrW(&HF104)
        '
        'SymbolBox1
        '
        resources.ApplyResources(Me.SymbolBox1, "SymbolBox1")
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.ForeColor = System.Drawing.Color.Silver
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Symbol = ChrW(&HF105)
        '
        'cmbMostraUnoScenario
        '
        resources.ApplyResources(Me.cmbMostraUnoScenario, "cmbMostraUnoScenario")
        Me.cmbMostraUnoScenario.DisplayMember = "Text"
        Me.cmbMostraUnoScenario.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMostraUnoScenario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMostraUnoScenario.ForeColor = System.Drawing.Color.Black
        Me.cmbMostraUnoScenario.FormattingEnabled = True
        Me.cmbMostraUnoScenario.Name = "cmbMostraUnoScenario"
        Me.cmbMostraUnoScenario.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.cmbMostraUnoScenario, resources.GetString("cmbMostraUnoScenario.ToolTip"))
        '
        'TabErrori
        '
        Me.TabErrori.Controls.Add(Me.ListViewErrori)
        Me.TabErrori.Controls.Add(Me.PanelTop_Errori)
        Me.TabErrori.Controls.Add(Me.TextBox1)
        Me.TabErrori.Image = Nothing
        Me.TabErrori.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabErrori, "TabErrori")
        Me.TabErrori.Name = "TabErrori"
        Me.TabErrori.ShowCloseButton = False
        Me.TabErrori.ThemesEnabled = False
        '
        'ListViewErrori
        '
        Me.ListViewErrori.BackColor = System.Drawing.Color.White
        Me.ListViewErrori.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListViewErrori.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListViewErrori.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ListViewErrori, "ListViewErrori")
        Me.ListViewErrori.ForeColor = System.Drawing.Color.Black
        Me.ListViewErrori.FullRowSelect = True
        Me.ListViewErrori.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {CType(resources.GetObject("ListViewErrori.Groups"), System.Windows.Forms.ListViewGroup), CType(resources.GetObject("ListViewErrori.Groups1"), System.Windows.Forms.ListViewGroup)})
        Me.ListViewErrori.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewErrori.HideSelection = False
        Me.ListViewErrori.Name = "ListViewErrori"
        Me.ListViewErrori.SmallImageList = Me.ImageList1
        Me.ListViewErrori.UseCompatibleStateImageBehavior = False
        Me.ListViewErrori.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader4
        '
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ColumnHeader3
        '
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "errore_n.png")
        Me.ImageList1.Images.SetKeyName(1, "WarningHS.png")
        '
        'PanelTop_Errori
        '
        resources.ApplyResources(Me.PanelTop_Errori, "PanelTop_Errori")
        Me.PanelTop_Errori.BackColor = System.Drawing.Color.White
        Me.PanelTop_Errori.Controls.Add(Me.GradientLabel1)
        Me.PanelTop_Errori.Controls.Add(Me.PictureBox2)
        Me.PanelTop_Errori.Controls.Add(Me.PictureBox1)
        Me.PanelTop_Errori.Controls.Add(Me.Label24)
        Me.PanelTop_Errori.Controls.Add(Me.Label25)
        Me.PanelTop_Errori.Name = "PanelTop_Errori"
        '
        'GradientLabel1
        '
        Me.GradientLabel1.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(247, Byte), Integer)), System.Drawing.Color.WhiteSmoke)
        Me.GradientLabel1.BeforeTouchSize = New System.Drawing.Size(1288, 21)
        Me.GradientLabel1.BorderAppearance = System.Windows.Forms.BorderStyle.None
        Me.GradientLabel1.BorderSides = CType((((System.Windows.Forms.Border3DSide.Left Or System.Windows.Forms.Border3DSide.Top) _
                    Or System.Windows.Forms.Border3DSide.Right) _
                    Or System.Windows.Forms.Border3DSide.Bottom), System.Windows.Forms.Border3DSide)
        resources.ApplyResources(Me.GradientLabel1, "GradientLabel1")
        Me.GradientLabel1.ForeColor = System.Drawing.Color.Gray
        Me.GradientLabel1.Name = "GradientLabel1"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.errore_n
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.warning_n
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        '
        'TabAPEconvenevlarix
        '
        Me.TabAPEconvenevlarix.Controls.Add(Me.CtrRisultati_APE_Convenevlarix1)
        Me.TabAPEconvenevlarix.Image = Nothing
        Me.TabAPEconvenevlarix.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabAPEconvenevlarix, "TabAPEconvenevlarix")
        Me.TabAPEconvenevlarix.Name = "TabAPEconvenevlarix"
        Me.TabAPEconvenevlarix.ShowCloseButton = True
        Me.TabAPEconvenevlarix.ThemesEnabled = False
        '
        'CtrRisultati_APE_Convenevlarix1
        '
        resources.ApplyResources(Me.CtrRisultati_APE_Convenevlarix1, "CtrRisultati_APE_Convenevlarix1")
        Me.CtrRisultati_APE_Convenevlarix1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_APE_Convenevlarix1.Name = "CtrRisultati_APE_Convenevlarix1"
        '
        'Tab15459
        '
        Me.Tab15459.Controls.Add(Me.CtrRisultati15459)
        Me.Tab15459.Controls.Add(Me.Panel15459_2)
        Me.Tab15459.Image = Nothing
        Me.Tab15459.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.Tab15459, "Tab15459")
        Me.Tab15459.Name = "Tab15459"
        Me.Tab15459.ShowCloseButton = True
        Me.Tab15459.ThemesEnabled = False
        '
        'CtrRisultati15459
        '
        Me.CtrRisultati15459.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrRisultati15459, "CtrRisultati15459")
        Me.CtrRisultati15459.Name = "CtrRisultati15459"
        '
        'Panel15459_2
        '
        Me.Panel15459_2.BackColor = System.Drawing.Color.White
        Me.Panel15459_2.Controls.Add(Me.btnCalcola)
        Me.Panel15459_2.Controls.Add(Me.txtPayback2)
        Me.Panel15459_2.Controls.Add(Me.Label4)
        Me.Panel15459_2.Controls.Add(Me.txtPeriodo2)
        Me.Panel15459_2.Controls.Add(Me.Label3)
        Me.Panel15459_2.Controls.Add(Me.txtRi2)
        Me.Panel15459_2.Controls.Add(Me.Label2)
        Me.Panel15459_2.Controls.Add(Me.txtR2)
        Me.Panel15459_2.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Panel15459_2, "Panel15459_2")
        Me.Panel15459_2.Name = "Panel15459_2"
        '
        'btnCalcola
        '
        resources.ApplyResources(Me.btnCalcola, "btnCalcola")
        Me.btnCalcola.Name = "btnCalcola"
        '
        'txtPayback2
        '
        Me.txtPayback2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtPayback2, "txtPayback2")
        Me.txtPayback2.Name = "txtPayback2"
        Me.txtPayback2.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtPayback2.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtPayback2.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtPayback2.ValoreMaxValidazione = 0.0R
        Me.txtPayback2.ValoreMinValidazione = 0.0R
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtPeriodo2
        '
        Me.txtPeriodo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtPeriodo2, "txtPeriodo2")
        Me.txtPeriodo2.Name = "txtPeriodo2"
        Me.txtPeriodo2.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtPeriodo2.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtPeriodo2.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtPeriodo2.ValoreMaxValidazione = 0.0R
        Me.txtPeriodo2.ValoreMinValidazione = 0.0R
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtRi2
        '
        Me.txtRi2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtRi2, "txtRi2")
        Me.txtRi2.Name = "txtRi2"
        Me.txtRi2.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtRi2.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtRi2.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtRi2.ValoreMaxValidazione = 0.0R
        Me.txtRi2.ValoreMinValidazione = 0.0R
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtR2
        '
        Me.txtR2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtR2, "txtR2")
        Me.txtR2.Name = "txtR2"
        Me.txtR2.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtR2.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtR2.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtR2.ValoreMaxValidazione = 0.0R
        Me.txtR2.ValoreMinValidazione = 0.0R
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TabEcoBonus
        '
        Me.TabEcoBonus.Controls.Add(Me.CtrRisultatiEcoBonus)
        Me.TabEcoBonus.Image = Nothing
        Me.TabEcoBonus.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabEcoBonus, "TabEcoBonus")
        Me.TabEcoBonus.Name = "TabEcoBonus"
        Me.TabEcoBonus.ShowCloseButton = True
        Me.TabEcoBonus.ThemesEnabled = False
        '
        'CtrRisultatiEcoBonus
        '
        Me.CtrRisultatiEcoBonus.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrRisultatiEcoBonus, "CtrRisultatiEcoBonus")
        Me.CtrRisultatiEcoBonus.Name = "CtrRisultatiEcoBonus"
        '
        'TabRisparmioEP
        '
        Me.TabRisparmioEP.Controls.Add(Me.CtrRisultati_RisparmioSemplificato1)
        Me.TabRisparmioEP.Controls.Add(Me.CtrRisultati_RisparmioEP1)
        Me.TabRisparmioEP.Controls.Add(Me.PanelRisparmio_Errore)
        Me.TabRisparmioEP.Controls.Add(Me.PanelRisparmio_SottoTab)
        Me.TabRisparmioEP.Image = Nothing
        Me.TabRisparmioEP.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabRisparmioEP, "TabRisparmioEP")
        Me.TabRisparmioEP.Name = "TabRisparmioEP"
        Me.TabRisparmioEP.ShowCloseButton = True
        Me.TabRisparmioEP.ThemesEnabled = False
        '
        'CtrRisultati_RisparmioSemplificato1
        '
        resources.ApplyResources(Me.CtrRisultati_RisparmioSemplificato1, "CtrRisultati_RisparmioSemplificato1")
        Me.CtrRisultati_RisparmioSemplificato1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_RisparmioSemplificato1.Name = "CtrRisultati_RisparmioSemplificato1"
        '
        'CtrRisultati_RisparmioEP1
        '
        resources.ApplyResources(Me.CtrRisultati_RisparmioEP1, "CtrRisultati_RisparmioEP1")
        Me.CtrRisultati_RisparmioEP1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_RisparmioEP1.Name = "CtrRisultati_RisparmioEP1"
        '
        'PanelRisparmio_Errore
        '
        resources.ApplyResources(Me.PanelRisparmio_Errore, "PanelRisparmio_Errore")
        Me.PanelRisparmio_Errore.Controls.Add(Me.Label10)
        Me.PanelRisparmio_Errore.Name = "PanelRisparmio_Errore"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'PanelRisparmio_SottoTab
        '
        Me.PanelRisparmio_SottoTab.Controls.Add(Me.LinkLabel3)
        Me.PanelRisparmio_SottoTab.Controls.Add(Me.LinkLabel2)
        resources.ApplyResources(Me.PanelRisparmio_SottoTab, "PanelRisparmio_SottoTab")
        Me.PanelRisparmio_SottoTab.Name = "PanelRisparmio_SottoTab"
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'TabConfrontaConfronta
        '
        Me.TabConfrontaConfronta.Controls.Add(Me.CtrConfrontaConfronta1)
        Me.TabConfrontaConfronta.Image = Nothing
        Me.TabConfrontaConfronta.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabConfrontaConfronta, "TabConfrontaConfronta")
        Me.TabConfrontaConfronta.Name = "TabConfrontaConfronta"
        Me.TabConfrontaConfronta.ShowCloseButton = True
        Me.TabConfrontaConfronta.ThemesEnabled = False
        '
        'CtrConfrontaConfronta1
        '
        Me.CtrConfrontaConfronta1.BackColor = System.Drawing.Color.White
        Me.CtrConfrontaConfronta1.Diagnosi = False
        Me.CtrConfrontaConfronta1.DiagnosiNormalizza = False
        resources.ApplyResources(Me.CtrConfrontaConfronta1, "CtrConfrontaConfronta1")
        Me.CtrConfrontaConfronta1.Name = "CtrConfrontaConfronta1"
        '
        'TabVAN
        '
        Me.TabVAN.Image = Nothing
        Me.TabVAN.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabVAN, "TabVAN")
        Me.TabVAN.Name = "TabVAN"
        Me.TabVAN.ShowCloseButton = True
        Me.TabVAN.ThemesEnabled = False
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
        'AdvTree2
        '
        Me.AdvTree2.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree2.AllowDrop = True
        Me.AdvTree2.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTree2.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTree2.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTree2.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree2.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.AdvTree2, "AdvTree2")
        Me.AdvTree2.DoubleClickTogglesNode = False
        Me.AdvTree2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree2.Name = "AdvTree2"
        Me.AdvTree2.NodesConnector = Me.NodeConnector2
        Me.AdvTree2.NodeStyle = Me.ElementStyle2
        Me.AdvTree2.PathSeparator = ";"
        Me.AdvTree2.ScrollBarAppearance = DevComponents.DotNetBar.eScrollBarAppearance.ApplicationScroll
        Me.AdvTree2.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.FullRowSelect
        Me.AdvTree2.Styles.Add(Me.ElementStyle2)
        '
        'NodeConnector2
        '
        Me.NodeConnector2.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector2.LineColor = System.Drawing.Color.Gray
        '
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextColor = System.Drawing.SystemColors.ControlText
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.AdvTree2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer1.Panel1Collapsed = True
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControlAdvCONFRONTA)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button1)
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.Image = My.Resources.Resources.apriechiudi
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'StepProgress
        '
        Me.StepProgress.AnnullaVisible = False
        Me.StepProgress.BackColor = System.Drawing.Color.White
        Me.StepProgress.CurrentStep = 0
        resources.ApplyResources(Me.StepProgress, "StepProgress")
        Me.StepProgress.MaxStep = 2
        Me.StepProgress.Name = "StepProgress"
        Me.StepProgress.Stato = "Attendere..."
        Me.StepProgress.StepVisibile = True
        Me.StepProgress.UseWaitCursor = True
        '
        'ctrTabConfronta
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.StepProgress)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ctrTabConfronta"
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdvTree1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.TabControlAdvCONFRONTA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdvCONFRONTA.ResumeLayout(False)
        Me.TabScenari.ResumeLayout(False)
        Me.TabScenari.PerformLayout()
        Me.Panel15459.ResumeLayout(False)
        Me.Panel15459.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.PanelGUID_UI_EI.ResumeLayout(False)
        Me.TabConfronta.ResumeLayout(False)
        Me.PanelSceltaScenario.ResumeLayout(False)
        Me.TabErrori.ResumeLayout(False)
        Me.TabErrori.PerformLayout()
        Me.PanelTop_Errori.ResumeLayout(False)
        Me.PanelTop_Errori.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabAPEconvenevlarix.ResumeLayout(False)
        Me.Tab15459.ResumeLayout(False)
        Me.Panel15459_2.ResumeLayout(False)
        Me.Panel15459_2.PerformLayout()
        Me.TabEcoBonus.ResumeLayout(False)
        Me.TabRisparmioEP.ResumeLayout(False)
        Me.TabRisparmioEP.PerformLayout()
        Me.PanelRisparmio_Errore.ResumeLayout(False)
        Me.PanelRisparmio_Errore.PerformLayout()
        Me.PanelRisparmio_SottoTab.ResumeLayout(False)
        Me.PanelRisparmio_SottoTab.PerformLayout()
        Me.TabConfrontaConfronta.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.AdvTree2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
