Namespace TERMOLOG.IG
Partial Class frmImportaDXFDWG
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaDXFDWG))
        ComboItem1 = New DevComponents.Editors.ComboItem()
        chkImporta = New DevComponents.DotNetBar.Controls.CheckBoxX()
        PanelAnteprima = New Panel()
        CtrDXFDWGView1 = New DXF_Viewer.ctrDXFDWGView()
        lblDestra = New Label()
        lblSinistra = New Label()
        WarningBox1 = New DevComponents.DotNetBar.Controls.WarningBox()
        Panel3 = New Panel()
        Panel4 = New Panel()
        Line2 = New DevComponents.DotNetBar.Controls.Line()
        Label4 = New Label()
        cmbUnita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        ComboItem2 = New DevComponents.Editors.ComboItem()
        txtScala = New TextBox()
        btnDuplica = New DevComponents.DotNetBar.ButtonX()
        btnModifica = New DevComponents.DotNetBar.ButtonX()
        btnApri = New DevComponents.DotNetBar.ButtonX()
        Line1 = New DevComponents.DotNetBar.Controls.Line()
        ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter()
        txtLayers = New TextBox()
        OpenFileDialog1 = New OpenFileDialog()
        btnColore = New Button()
        chkUnicoColore = New CheckBox()
        pctAnteprima3 = New PictureBox()
        TableLayoutPanel2 = New TableLayoutPanel()
        chkAddSfondo = New CheckBox()
        Panel1 = New Panel()
        WizardPage4 = New DevComponents.DotNetBar.WizardPage()
        LinkLabel1 = New LinkLabel()
        LinkLabel2 = New LinkLabel()
        ItemPanel1 = New DevComponents.DotNetBar.ItemPanel()
        Panel2 = New Panel()
        WizardPage3 = New DevComponents.DotNetBar.WizardPage()
        PanelLayers = New Panel()
        PanelUnSoloLayer = New Panel()
        cmbLayers = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        chklayer = New CheckBox()
        pctAnteprima2 = New PictureBox()
        PanelImporta = New Panel()
        FlowLayoutPanel1 = New FlowLayoutPanel()
        LabelX1 = New DevComponents.DotNetBar.LabelX()
        LogicalTipBox1 = New RensaTra.Controlli.LogicalTipBox(components)
        PanelStrutture = New TableLayoutPanel()
        LabelX2 = New DevComponents.DotNetBar.LabelX()
        LabelX3 = New DevComponents.DotNetBar.LabelX()
        chkLayers_Locali = New CheckBox()
        chkLayers_Muri = New CheckBox()
        cmbLayers_Locali = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        cmbLayers_Muri = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Label6 = New Label()
        cmbZona = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        chkLayers_Fili = New CheckBox()
        cmbLayers_Fili = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        chkLayers_Finestre = New CheckBox()
        cmbLayers_Finestre = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        chkLayers_Pavimenti = New CheckBox()
        cmbLayers_Pavimenti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        chkLayers_Soffitti = New CheckBox()
        cmbLayers_Soffitti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        chkLayers_FiloCopertura = New CheckBox()
        cmbLayers_FiloCopertura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        chkLayers_Porte = New CheckBox()
        cmbLayers_Porte = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        chklayers_Ostacoli = New CheckBox()
        cmbLayers_Ostacoli = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        chkLayers_aggettiH = New CheckBox()
        cmbLayers_AggettiH = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        chkLayers_pilastri = New CheckBox()
        cmbLayers_Pilastri = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        chkAssociaAuto = New CheckBox()
        chkLeggiStruttureDaFile = New CheckBox()
        LabelHMin = New Label()
        txtHMin = New TextBox()
        ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        WizardPage1 = New DevComponents.DotNetBar.WizardPage()
        WizardPage2 = New DevComponents.DotNetBar.WizardPage()
        Wizard1 = New DevComponents.DotNetBar.Wizard()
        WizardPage5 = New DevComponents.DotNetBar.WizardPage()
        PanelScelta = New Panel()
        ButtonX4 = New DevComponents.DotNetBar.ButtonX()
        ButtonX3 = New DevComponents.DotNetBar.ButtonX()
        Label7 = New Label()
        ToolTip1 = New ToolTip(components)
        Label3 = New Label()
        chkCentraDisegno = New CheckBox()
        PanelAnteprima.SuspendLayout()
        Panel3.SuspendLayout()
        Panel4.SuspendLayout()
        CType(pctAnteprima3, System.ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel2.SuspendLayout()
        Panel1.SuspendLayout()
        WizardPage4.SuspendLayout()
        Panel2.SuspendLayout()
        WizardPage3.SuspendLayout()
        PanelLayers.SuspendLayout()
        PanelUnSoloLayer.SuspendLayout()
        CType(pctAnteprima2, System.ComponentModel.ISupportInitialize).BeginInit()
        PanelImporta.SuspendLayout()
        FlowLayoutPanel1.SuspendLayout()
        CType(LogicalTipBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        PanelStrutture.SuspendLayout()
        WizardPage1.SuspendLayout()
        WizardPage2.SuspendLayout()
        Wizard1.SuspendLayout()
        WizardPage5.SuspendLayout()
        PanelScelta.SuspendLayout()
        SuspendLayout()
        ' ComboItem1
        ComboItem1.Text = "utente"
        ' chkImporta
        chkImporta.AutoSize = True
        chkImporta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        chkImporta.Font = New Font("Segoe UI", 10F)
        chkImporta.Location = New Point(790, 16)
        chkImporta.Name = "chkImporta"
        chkImporta.Size = New Size(250, 20)
        chkImporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        chkImporta.TabIndex = 22
        chkImporta.Text = "Importa le strutture da questo disegno"
        chkImporta.Visible = False
        ' PanelAnteprima
        PanelAnteprima.Controls.Add(CtrDXFDWGView1)
        PanelAnteprima.Controls.Add(lblDestra)
        PanelAnteprima.Controls.Add(lblSinistra)
        PanelAnteprima.Controls.Add(WarningBox1)
        PanelAnteprima.Controls.Add(Panel3)
        PanelAnteprima.Dock = DockStyle.Fill
        PanelAnteprima.Location = New Point(0, 0)
        PanelAnteprima.Name = "PanelAnteprima"
        PanelAnteprima.Size = New Size(1074, 513)
        PanelAnteprima.TabIndex = 9
        ' CtrDXFDWGView1
        CtrDXFDWGView1.BackColor = Color.White
        CtrDXFDWGView1.Dock = DockStyle.Fill
        CtrDXFDWGView1.Location = New Point(26, 70)
        CtrDXFDWGView1.modello = Nothing
        CtrDXFDWGView1.Name = "CtrDXFDWGView1"
        CtrDXFDWGView1.Size = New Size(1022, 443)
        CtrDXFDWGView1.TabIndex = 9
        ' lblDestra
        lblDestra.BackColor = Color.White
        lblDestra.Cursor = Cursors.Hand
        lblDestra.Dock = DockStyle.Right
        lblDestra.Font = New Font("Segoe UI", 20F)
        lblDestra.Location = New Point(1048, 70)
        lblDestra.Name = "lblDestra"
        lblDestra.Size = New Size(26, 443)
        lblDestra.TabIndex = 11
        lblDestra.Text = "⏵"
        lblDestra.TextAlign = ContentAlignment.MiddleCenter
        lblDestra.Visible = False
        ' lblSinistra
        lblSinistra.BackColor = Color.White
        lblSinistra.Cursor = Cursors.Hand
        lblSinistra.Dock = DockStyle.Left
        lblSinistra.Font = New Font("Segoe UI", 20F)
        lblSinistra.Location = New Point(0, 70)
        lblSinistra.Name = "lblSinistra"
        lblSinistra.Size = New Size(26, 443)
        lblSinistra.TabIndex = 10
        lblSinistra.Text = "⏴"
        lblSinistra.TextAlign = ContentAlignment.MiddleCenter
        lblSinistra.Visible = False
        ' WarningBox1
        WarningBox1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        WarningBox1.BackColor = Color.FromArgb(CByte(198), CByte(229), CByte(184))
        WarningBox1.CloseButtonVisible = False
        WarningBox1.ColorScheme = DevComponents.DotNetBar.Controls.eWarningBoxColorScheme.Green
        WarningBox1.Dock = DockStyle.Top
        WarningBox1.Font = New Font("Segoe UI", 14F)
        WarningBox1.ForeColor = Color.Black
        WarningBox1.Image = CType(resources.GetObject("WarningBox1.Image"), Image)
        WarningBox1.Location = New Point(0, 35)
        WarningBox1.Name = "WarningBox1"
        WarningBox1.OptionsText = " Risolvi... "
        WarningBox1.Size = New Size(1074, 35)
        WarningBox1.TabIndex = 0
        WarningBox1.Text = " Il disegno ha un'estensione <b>enorme</b> e potrebbe crearti problemi"
        WarningBox1.Visible = False
        ' Panel3
        Panel3.BackColor = Color.White
        Panel3.Controls.Add(Panel4)
        Panel3.Controls.Add(btnDuplica)
        Panel3.Controls.Add(btnModifica)
        Panel3.Controls.Add(btnApri)
        Panel3.Controls.Add(Line1)
        Panel3.Dock = DockStyle.Top
        Panel3.ForeColor = Color.Silver
        Panel3.Location = New Point(0, 0)
        Panel3.Name = "Panel3"
        Panel3.Size = New Size(1074, 35)
        Panel3.TabIndex = 12
        ' Panel4
        Panel4.Controls.Add(Line2)
        Panel4.Controls.Add(Label4)
        Panel4.Controls.Add(cmbUnita)
        Panel4.Controls.Add(txtScala)
        Panel4.Dock = DockStyle.Left
        Panel4.Location = New Point(93, 0)
        Panel4.Name = "Panel4"
        Panel4.Size = New Size(446, 31)
        Panel4.TabIndex = 7
        ' Line2
        Line2.Dock = DockStyle.Left
        Line2.Location = New Point(0, 0)
        Line2.Name = "Line2"
        Line2.Size = New Size(3, 31)
        Line2.TabIndex = 7
        Line2.Text = "Line2"
        Line2.VerticalLine = True
        ' Label4
        Label4.Anchor = AnchorStyles.Left
        Label4.AutoSize = True
        Label4.Font = New Font("Segoe UI", 10F)
        Label4.ForeColor = Color.Black
        Label4.ImeMode = ImeMode.NoControl
        Label4.Location = New Point(9, 7)
        Label4.Name = "Label4"
        Label4.Size = New Size(102, 19)
        Label4.TabIndex = 3
        Label4.Text = "Unità di misura"
        ' cmbUnita
        cmbUnita.Anchor = AnchorStyles.Left
        cmbUnita.DrawMode = DrawMode.OwnerDrawFixed
        cmbUnita.DropDownStyle = ComboBoxStyle.DropDownList
        cmbUnita.Font = New Font("Segoe UI", 10F)
        cmbUnita.ForeColor = Color.Black
        cmbUnita.FormattingEnabled = True
        cmbUnita.ItemHeight = 19
        cmbUnita.Items.AddRange(New Object() {"metri", "centimetri", "millimetri", ComboItem1, ComboItem2})
        cmbUnita.Location = New Point(117, 4)
        cmbUnita.Name = "cmbUnita"
        cmbUnita.Size = New Size(149, 25)
        cmbUnita.TabIndex = 6
        ToolTip1.SetToolTip(cmbUnita, "Seleziona le unità di misura in cui il disegno è stato redatto")
        ' ComboItem2
        ComboItem2.Text = "come disegnato"
        ' txtScala
        txtScala.Anchor = AnchorStyles.Left
        txtScala.Font = New Font("Segoe UI", 10F)
        txtScala.Location = New Point(277, 4)
        txtScala.Name = "txtScala"
        txtScala.Size = New Size(51, 25)
        txtScala.TabIndex = 0
        txtScala.Text = "1"
        txtScala.TextAlign = HorizontalAlignment.Right
        ToolTip1.SetToolTip(txtScala, "Moltiplicatore delle coordinate del disegno")
        txtScala.Visible = False
        ' btnDuplica
        btnDuplica.AccessibleRole = AccessibleRole.PushButton
        btnDuplica.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        btnDuplica.Cursor = Cursors.Hand
        btnDuplica.Dock = DockStyle.Left
        btnDuplica.Font = New Font("Segoe UI", 12F)
        btnDuplica.Location = New Point(62, 0)
        btnDuplica.Name = "btnDuplica"
        btnDuplica.Size = New Size(31, 31)
        btnDuplica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        btnDuplica.TabIndex = 0
        btnDuplica.Text = ChrW(&HE16F)
        btnDuplica.Tooltip = "Duplica il disegno selezionato"
        ' btnModifica
        btnModifica.AccessibleRole = AccessibleRole.PushButton
        btnModifica.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        btnModifica.Cursor = Cursors.Hand
        btnModifica.Dock = DockStyle.Left
        btnModifica.Font = New Font("Segoe UI", 12F)
        btnModifica.Location = New Point(31, 0)
        btnModifica.Name = "btnModifica"
        btnModifica.Size = New Size(31, 31)
        btnModifica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        btnModifica.TabIndex = 0
        btnModifica.Text = ChrW(&HE193)
        btnModifica.Tooltip = "Apre il disegno selezionato nel tuo CAD"
        ' btnApri
        btnApri.AccessibleRole = AccessibleRole.PushButton
        btnApri.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        btnApri.Cursor = Cursors.Hand
        btnApri.Dock = DockStyle.Left
        btnApri.Font = New Font("Segoe UI", 12F)
        btnApri.Location = New Point(0, 0)
        btnApri.Name = "btnApri"
        btnApri.Size = New Size(31, 31)
        btnApri.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        btnApri.TabIndex = 0
        btnApri.Text = ChrW(&HE1C1)
        btnApri.Tooltip = "Seleziona un file DXF o DWG"
        ' Line1
        Line1.Dock = DockStyle.Bottom
        Line1.Location = New Point(0, 31)
        Line1.Name = "Line1"
        Line1.Size = New Size(1074, 4)
        Line1.TabIndex = 1
        Line1.Text = "Line1"
        ' ExpandableSplitter1
        ExpandableSplitter1.AnimationTime = 50
        ExpandableSplitter1.BackColor = SystemColors.ControlLight
        ExpandableSplitter1.BackColor2 = Color.Empty
        ExpandableSplitter1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        ExpandableSplitter1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        ExpandableSplitter1.Dock = DockStyle.Bottom
        ExpandableSplitter1.ExpandableControl = txtLayers
        ExpandableSplitter1.Expanded = False
        ExpandableSplitter1.ExpandFillColor = Color.FromArgb(CByte(254), CByte(142), CByte(75))
        ExpandableSplitter1.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        ExpandableSplitter1.ExpandLineColor = Color.FromArgb(CByte(0), CByte(0), CByte(128))
        ExpandableSplitter1.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        ExpandableSplitter1.ForeColor = Color.Black
        ExpandableSplitter1.GripDarkColor = Color.FromArgb(CByte(0), CByte(0), CByte(128))
        ExpandableSplitter1.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        ExpandableSplitter1.GripLightColor = Color.FromArgb(CByte(246), CByte(246), CByte(246))
        ExpandableSplitter1.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.MenuBackground
        ExpandableSplitter1.HotBackColor = Color.FromArgb(CByte(255), CByte(213), CByte(140))
        ExpandableSplitter1.HotBackColor2 = Color.Empty
        ExpandableSplitter1.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        ExpandableSplitter1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground
        ExpandableSplitter1.HotExpandFillColor = Color.FromArgb(CByte(254), CByte(142), CByte(75))
        ExpandableSplitter1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        ExpandableSplitter1.HotExpandLineColor = Color.FromArgb(CByte(0), CByte(0), CByte(128))
        ExpandableSplitter1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        ExpandableSplitter1.HotGripDarkColor = Color.FromArgb(CByte(0), CByte(0), CByte(128))
        ExpandableSplitter1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        ExpandableSplitter1.HotGripLightColor = Color.FromArgb(CByte(246), CByte(246), CByte(246))
        ExpandableSplitter1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.MenuBackground
        ExpandableSplitter1.ImeMode = ImeMode.NoControl
        ExpandableSplitter1.Location = New Point(0, 501)
        ExpandableSplitter1.Name = "ExpandableSplitter1"
        ExpandableSplitter1.Size = New Size(1074, 12)
        ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Mozilla
        ExpandableSplitter1.TabIndex = 0
        ExpandableSplitter1.TabStop = False
        ToolTip1.SetToolTip(ExpandableSplitter1, "Visualizza le opzioni sui layers")
        ' txtLayers
        txtLayers.Dock = DockStyle.Bottom
        txtLayers.Location = New Point(0, 428)
        txtLayers.Multiline = True
        txtLayers.Name = "txtLayers"
        txtLayers.ScrollBars = ScrollBars.Vertical
        txtLayers.Size = New Size(970, 81)
        txtLayers.TabIndex = 0
        txtLayers.Visible = False
        ' OpenFileDialog1
        OpenFileDialog1.FileName = "OpenFileDialog1"
        ' btnColore
        btnColore.Anchor = AnchorStyles.Left
        btnColore.BackColor = Color.Silver
        btnColore.Cursor = Cursors.Hand
        btnColore.FlatAppearance.BorderColor = Color.Silver
        btnColore.FlatStyle = FlatStyle.Flat
        btnColore.ImeMode = ImeMode.NoControl
        btnColore.Location = New Point(266, 34)
        btnColore.Name = "btnColore"
        btnColore.Size = New Size(53, 21)
        btnColore.TabIndex = 4
        btnColore.UseVisualStyleBackColor = False
        ' chkUnicoColore
        chkUnicoColore.Anchor = AnchorStyles.Left
        chkUnicoColore.AutoSize = True
        chkUnicoColore.Checked = True
        chkUnicoColore.CheckState = CheckState.Checked
        chkUnicoColore.ImeMode = ImeMode.NoControl
        chkUnicoColore.Location = New Point(3, 33)
        chkUnicoColore.Name = "chkUnicoColore"
        chkUnicoColore.Size = New Size(251, 23)
        chkUnicoColore.TabIndex = 3
        chkUnicoColore.Text = "Disegna lo sfondo di un unico colore"
        chkUnicoColore.UseVisualStyleBackColor = True
        ' pctAnteprima3
        pctAnteprima3.ImeMode = ImeMode.NoControl
        pctAnteprima3.Location = New Point(532, 214)
        pctAnteprima3.Name = "pctAnteprima3"
        pctAnteprima3.Size = New Size(517, 281)
        pctAnteprima3.SizeMode = PictureBoxSizeMode.AutoSize
        pctAnteprima3.TabIndex = 24
        pctAnteprima3.TabStop = False
        pctAnteprima3.Visible = False
        ' TableLayoutPanel2
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel2.ColumnCount = 2
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(btnColore, 1, 1)
        TableLayoutPanel2.Controls.Add(chkUnicoColore, 0, 1)
        TableLayoutPanel2.Controls.Add(chkAddSfondo, 0, 0)
        TableLayoutPanel2.Font = New Font("Segoe UI", 10F)
        TableLayoutPanel2.Location = New Point(19, 29)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 3
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel2.Size = New Size(322, 90)
        TableLayoutPanel2.TabIndex = 35
        ' chkAddSfondo
        chkAddSfondo.Anchor = AnchorStyles.Left
        chkAddSfondo.AutoSize = True
        chkAddSfondo.ImeMode = ImeMode.NoControl
        chkAddSfondo.Location = New Point(3, 3)
        chkAddSfondo.Name = "chkAddSfondo"
        chkAddSfondo.Size = New Size(257, 23)
        chkAddSfondo.TabIndex = 33
        chkAddSfondo.Text = "Non cancellare lo sfondo già presente"
        chkAddSfondo.UseVisualStyleBackColor = True
        ' Panel1
        Panel1.BackColor = Color.White
        Panel1.Controls.Add(pctAnteprima3)
        Panel1.Controls.Add(TableLayoutPanel2)
        Panel1.Dock = DockStyle.Fill
        Panel1.Location = New Point(0, 0)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(1074, 513)
        Panel1.TabIndex = 34
        ' WizardPage4
        WizardPage4.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
        WizardPage4.AntiAlias = False
        WizardPage4.Controls.Add(Panel1)
        WizardPage4.Location = New Point(7, 72)
        WizardPage4.Name = "WizardPage4"
        WizardPage4.PageDescription = "Opzioni di importazione"
        WizardPage4.PageTitle = "Opzioni"
        WizardPage4.Size = New Size(1074, 513)
        WizardPage4.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage4.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage4.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage4.TabIndex = 10
        ' LinkLabel1
        LinkLabel1.AutoSize = True
        LinkLabel1.Font = New Font("Segoe UI", 10F)
        LinkLabel1.ImeMode = ImeMode.NoControl
        LinkLabel1.LinkBehavior = LinkBehavior.HoverUnderline
        LinkLabel1.LinkColor = Color.Black
        LinkLabel1.Location = New Point(5, 5)
        LinkLabel1.Name = "LinkLabel1"
        LinkLabel1.Size = New Size(132, 19)
        LinkLabel1.TabIndex = 0
        LinkLabel1.TabStop = True
        LinkLabel1.Text = "Accendi tutti i layers"
        ' LinkLabel2
        LinkLabel2.AutoSize = True
        LinkLabel2.Font = New Font("Segoe UI", 10F)
        LinkLabel2.ImeMode = ImeMode.NoControl
        LinkLabel2.LinkBehavior = LinkBehavior.HoverUnderline
        LinkLabel2.LinkColor = Color.Black
        LinkLabel2.Location = New Point(143, 5)
        LinkLabel2.Name = "LinkLabel2"
        LinkLabel2.Size = New Size(126, 19)
        LinkLabel2.TabIndex = 0
        LinkLabel2.TabStop = True
        LinkLabel2.Text = "Spegni tutti i layers"
        ' ItemPanel1
        ItemPanel1.AutoScroll = True
        ItemPanel1.BackgroundStyle.Class = "ItemPanel"
        ItemPanel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ItemPanel1.ContainerControlProcessDialogKey = True
        ItemPanel1.Dock = DockStyle.Fill
        ItemPanel1.DragDropSupport = True
        ItemPanel1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        ItemPanel1.Location = New Point(0, 28)
        ItemPanel1.MultiLine = True
        ItemPanel1.Name = "ItemPanel1"
        ItemPanel1.Size = New Size(1074, 473)
        ItemPanel1.TabIndex = 0
        ItemPanel1.Text = "ItemPanel1"
        ' Panel2
        Panel2.AutoSize = True
        Panel2.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Panel2.BackColor = Color.White
        Panel2.Controls.Add(LinkLabel2)
        Panel2.Controls.Add(LinkLabel1)
        Panel2.Dock = DockStyle.Top
        Panel2.Location = New Point(0, 0)
        Panel2.Name = "Panel2"
        Panel2.Padding = New Padding(0, 0, 0, 4)
        Panel2.Size = New Size(1074, 28)
        Panel2.TabIndex = 1
        ' WizardPage3
        WizardPage3.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
        WizardPage3.AntiAlias = False
        WizardPage3.Controls.Add(PanelLayers)
        WizardPage3.Controls.Add(PanelUnSoloLayer)
        WizardPage3.Location = New Point(7, 72)
        WizardPage3.Name = "WizardPage3"
        WizardPage3.PageDescription = "Seleziona i layers che vuoi accendere"
        WizardPage3.PageTitle = "Layers"
        WizardPage3.Size = New Size(1074, 513)
        WizardPage3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage3.TabIndex = 9
        ' PanelLayers
        PanelLayers.Controls.Add(ItemPanel1)
        PanelLayers.Controls.Add(Panel2)
        PanelLayers.Controls.Add(ExpandableSplitter1)
        PanelLayers.Controls.Add(txtLayers)
        PanelLayers.Dock = DockStyle.Fill
        PanelLayers.Location = New Point(0, 0)
        PanelLayers.Name = "PanelLayers"
        PanelLayers.Size = New Size(1074, 513)
        PanelLayers.TabIndex = 26
        ' PanelUnSoloLayer
        PanelUnSoloLayer.Controls.Add(cmbLayers)
        PanelUnSoloLayer.Controls.Add(chklayer)
        PanelUnSoloLayer.Location = New Point(417, 193)
        PanelUnSoloLayer.Name = "PanelUnSoloLayer"
        PanelUnSoloLayer.Size = New Size(412, 60)
        PanelUnSoloLayer.TabIndex = 25
        PanelUnSoloLayer.Visible = False
        ' cmbLayers
        cmbLayers.DrawMode = DrawMode.OwnerDrawFixed
        cmbLayers.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLayers.ForeColor = Color.Black
        cmbLayers.FormattingEnabled = True
        cmbLayers.ItemHeight = 16
        cmbLayers.Items.AddRange(New Object() {"metri", "centimetri", "millimetri"})
        cmbLayers.Location = New Point(128, 6)
        cmbLayers.Name = "cmbLayers"
        cmbLayers.Size = New Size(148, 22)
        cmbLayers.TabIndex = 6
        ' chklayer
        chklayer.AutoSize = True
        chklayer.ImeMode = ImeMode.NoControl
        chklayer.Location = New Point(3, 6)
        chklayer.Name = "chklayer"
        chklayer.Size = New Size(127, 17)
        chklayer.TabIndex = 5
        chklayer.Text = "Accendi solo il layer"
        chklayer.UseVisualStyleBackColor = True
        ' pctAnteprima2
        pctAnteprima2.ImeMode = ImeMode.NoControl
        pctAnteprima2.Location = New Point(549, 250)
        pctAnteprima2.Name = "pctAnteprima2"
        pctAnteprima2.Size = New Size(507, 249)
        pctAnteprima2.TabIndex = 23
        pctAnteprima2.TabStop = False
        pctAnteprima2.Visible = False
        ' PanelImporta
        PanelImporta.BackColor = Color.White
        PanelImporta.Controls.Add(FlowLayoutPanel1)
        PanelImporta.Controls.Add(chkImporta)
        PanelImporta.Controls.Add(pctAnteprima2)
        PanelImporta.Controls.Add(PanelStrutture)
        PanelImporta.Dock = DockStyle.Fill
        PanelImporta.Location = New Point(0, 0)
        PanelImporta.Name = "PanelImporta"
        PanelImporta.Size = New Size(1074, 513)
        PanelImporta.TabIndex = 5
        ' FlowLayoutPanel1
        FlowLayoutPanel1.AutoSize = True
        FlowLayoutPanel1.Controls.Add(LabelX1)
        FlowLayoutPanel1.Controls.Add(LogicalTipBox1)
        FlowLayoutPanel1.Location = New Point(25, 460)
        FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        FlowLayoutPanel1.Size = New Size(467, 26)
        FlowLayoutPanel1.TabIndex = 27
        FlowLayoutPanel1.Visible = False
        ' LabelX1
        LabelX1.Anchor = AnchorStyles.Left
        LabelX1.AutoSize = True
        LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        LabelX1.Cursor = Cursors.Hand
        LabelX1.Font = New Font("Segoe UI", 10F)
        LabelX1.Location = New Point(3, 3)
        LabelX1.Name = "LabelX1"
        LabelX1.Size = New Size(439, 20)
        LabelX1.TabIndex = 26
        LabelX1.Text = "Clicca qui per approfondire la preparazione e l'importazione di un disegno"
        LabelX1.Visible = False
        ' LogicalTipBox1
        LogicalTipBox1.Anchor = AnchorStyles.Left
        LogicalTipBox1.Cursor = Cursors.Hand
        LogicalTipBox1.Image = CType(resources.GetObject("LogicalTipBox1.Image"), Image)
        LogicalTipBox1.ImeMode = ImeMode.NoControl
        LogicalTipBox1.Location = New Point(448, 5)
        LogicalTipBox1.Name = "LogicalTipBox1"
        LogicalTipBox1.Size = New Size(16, 16)
        LogicalTipBox1.SizeMode = PictureBoxSizeMode.AutoSize
        LogicalTipBox1.TabIndex = 19
        LogicalTipBox1.TabStop = False
        LogicalTipBox1.Visible = False
        ' PanelStrutture
        PanelStrutture.AutoSize = True
        PanelStrutture.AutoSizeMode = AutoSizeMode.GrowAndShrink
        PanelStrutture.ColumnCount = 6
        PanelStrutture.ColumnStyles.Add(New ColumnStyle())
        PanelStrutture.ColumnStyles.Add(New ColumnStyle())
        PanelStrutture.ColumnStyles.Add(New ColumnStyle())
        PanelStrutture.ColumnStyles.Add(New ColumnStyle())
        PanelStrutture.ColumnStyles.Add(New ColumnStyle())
        PanelStrutture.ColumnStyles.Add(New ColumnStyle())
        PanelStrutture.Controls.Add(LabelX2, 0, 0)
        PanelStrutture.Controls.Add(LabelX3, 1, 0)
        PanelStrutture.Controls.Add(chkLayers_Locali, 0, 1)
        PanelStrutture.Controls.Add(chkLayers_Muri, 0, 2)
        PanelStrutture.Controls.Add(cmbLayers_Locali, 1, 1)
        PanelStrutture.Controls.Add(cmbLayers_Muri, 1, 2)
        PanelStrutture.Controls.Add(Label6, 2, 1)
        PanelStrutture.Controls.Add(cmbZona, 3, 1)
        PanelStrutture.Controls.Add(chkLayers_Fili, 2, 2)
        PanelStrutture.Controls.Add(cmbLayers_Fili, 3, 2)
        PanelStrutture.Controls.Add(chkLayers_Finestre, 0, 3)
        PanelStrutture.Controls.Add(cmbLayers_Finestre, 1, 3)
        PanelStrutture.Controls.Add(chkLayers_Pavimenti, 0, 4)
        PanelStrutture.Controls.Add(cmbLayers_Pavimenti, 1, 4)
        PanelStrutture.Controls.Add(chkLayers_Soffitti, 0, 5)
        PanelStrutture.Controls.Add(cmbLayers_Soffitti, 1, 5)
        PanelStrutture.Controls.Add(chkLayers_FiloCopertura, 2, 5)
        PanelStrutture.Controls.Add(cmbLayers_FiloCopertura, 3, 5)
        PanelStrutture.Controls.Add(chkLayers_Porte, 0, 6)
        PanelStrutture.Controls.Add(cmbLayers_Porte, 1, 6)
        PanelStrutture.Controls.Add(chklayers_Ostacoli, 0, 7)
        PanelStrutture.Controls.Add(cmbLayers_Ostacoli, 1, 7)
        PanelStrutture.Controls.Add(chkLayers_aggettiH, 0, 8)
        PanelStrutture.Controls.Add(cmbLayers_AggettiH, 1, 8)
        PanelStrutture.Controls.Add(chkLayers_pilastri, 0, 9)
        PanelStrutture.Controls.Add(cmbLayers_Pilastri, 1, 9)
        PanelStrutture.Controls.Add(chkAssociaAuto, 0, 11)
        PanelStrutture.Controls.Add(chkLeggiStruttureDaFile, 0, 12)
        PanelStrutture.Controls.Add(LabelHMin, 4, 5)
        PanelStrutture.Controls.Add(txtHMin, 5, 5)
        PanelStrutture.Font = New Font("Segoe UI", 10F)
        PanelStrutture.Location = New Point(25, 55)
        PanelStrutture.Name = "PanelStrutture"
        PanelStrutture.RowCount = 13
        PanelStrutture.RowStyles.Add(New RowStyle(SizeType.Absolute, 27F))
        PanelStrutture.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        PanelStrutture.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        PanelStrutture.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        PanelStrutture.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        PanelStrutture.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        PanelStrutture.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        PanelStrutture.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        PanelStrutture.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        PanelStrutture.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        PanelStrutture.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        PanelStrutture.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        PanelStrutture.RowStyles.Add(New RowStyle(SizeType.Absolute, 30F))
        PanelStrutture.Size = New Size(949, 387)
        PanelStrutture.TabIndex = 22
        PanelStrutture.Visible = False
        ' LabelX2
        LabelX2.Anchor = AnchorStyles.Left
        LabelX2.AutoSize = True
        LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        LabelX2.Font = New Font("Segoe UI", 10F, FontStyle.Bold)
        LabelX2.ForeColor = Color.Gray
        LabelX2.Location = New Point(3, 3)
        LabelX2.Name = "LabelX2"
        LabelX2.Size = New Size(53, 20)
        LabelX2.TabIndex = 33
        LabelX2.Text = "Importa"
        LabelX2.TextAlignment = StringAlignment.Center
        ' LabelX3
        LabelX3.Anchor = AnchorStyles.Left
        LabelX3.AutoSize = True
        LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        LabelX3.Font = New Font("Segoe UI", 10F, FontStyle.Bold)
        LabelX3.ForeColor = Color.Gray
        LabelX3.Location = New Point(148, 3)
        LabelX3.Name = "LabelX3"
        LabelX3.Size = New Size(58, 20)
        LabelX3.TabIndex = 33
        LabelX3.Text = "Dal layer"
        LabelX3.TextAlignment = StringAlignment.Center
        LabelX3.Visible = False
        ' chkLayers_Locali
        chkLayers_Locali.AllowDrop = True
        chkLayers_Locali.Anchor = AnchorStyles.Left
        chkLayers_Locali.AutoSize = True
        chkLayers_Locali.ImeMode = ImeMode.NoControl
        chkLayers_Locali.Location = New Point(3, 30)
        chkLayers_Locali.Name = "chkLayers_Locali"
        chkLayers_Locali.Size = New Size(62, 23)
        chkLayers_Locali.TabIndex = 7
        chkLayers_Locali.Text = "Locali"
        chkLayers_Locali.UseVisualStyleBackColor = True
        ' chkLayers_Muri
        chkLayers_Muri.AllowDrop = True
        chkLayers_Muri.Anchor = AnchorStyles.Left
        chkLayers_Muri.AutoSize = True
        chkLayers_Muri.ImeMode = ImeMode.NoControl
        chkLayers_Muri.Location = New Point(3, 60)
        chkLayers_Muri.Name = "chkLayers_Muri"
        chkLayers_Muri.Size = New Size(63, 23)
        chkLayers_Muri.TabIndex = 11
        chkLayers_Muri.Text = "Pareti"
        chkLayers_Muri.UseVisualStyleBackColor = True
        ' cmbLayers_Locali
        cmbLayers_Locali.AllowDrop = True
        cmbLayers_Locali.Anchor = AnchorStyles.Left
        cmbLayers_Locali.DrawMode = DrawMode.OwnerDrawFixed
        cmbLayers_Locali.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLayers_Locali.ForeColor = Color.Black
        cmbLayers_Locali.FormattingEnabled = True
        cmbLayers_Locali.ItemHeight = 19
        cmbLayers_Locali.Items.AddRange(New Object() {"metri", "centimetri", "millimetri"})
        cmbLayers_Locali.Location = New Point(148, 30)
        cmbLayers_Locali.Name = "cmbLayers_Locali"
        cmbLayers_Locali.Size = New Size(250, 25)
        cmbLayers_Locali.TabIndex = 8
        cmbLayers_Locali.Visible = False
        ' cmbLayers_Muri
        cmbLayers_Muri.AllowDrop = True
        cmbLayers_Muri.Anchor = AnchorStyles.Left
        cmbLayers_Muri.DrawMode = DrawMode.OwnerDrawFixed
        cmbLayers_Muri.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLayers_Muri.ForeColor = Color.Black
        cmbLayers_Muri.FormattingEnabled = True
        cmbLayers_Muri.ItemHeight = 19
        cmbLayers_Muri.Items.AddRange(New Object() {"metri", "centimetri", "millimetri"})
        cmbLayers_Muri.Location = New Point(148, 60)
        cmbLayers_Muri.Name = "cmbLayers_Muri"
        cmbLayers_Muri.Size = New Size(250, 25)
        cmbLayers_Muri.TabIndex = 12
        cmbLayers_Muri.Visible = False
        ' Label6
        Label6.Anchor = AnchorStyles.Left
        Label6.AutoSize = True
        Label6.ImeMode = ImeMode.NoControl
        Label6.Location = New Point(404, 32)
        Label6.Name = "Label6"
        Label6.Size = New Size(114, 19)
        Label6.TabIndex = 3
        Label6.Text = "Zona climatizzata"
        Label6.Visible = False
        ' cmbZona
        cmbZona.Anchor = AnchorStyles.Left
        cmbZona.DrawMode = DrawMode.OwnerDrawFixed
        cmbZona.DropDownStyle = ComboBoxStyle.DropDownList
        cmbZona.ForeColor = Color.Black
        cmbZona.FormattingEnabled = True
        cmbZona.ItemHeight = 19
        cmbZona.Items.AddRange(New Object() {"metri", "centimetri", "millimetri"})
        cmbZona.Location = New Point(524, 30)
        cmbZona.Name = "cmbZona"
        cmbZona.Size = New Size(250, 25)
        cmbZona.TabIndex = 9
        cmbZona.Visible = False
        ' chkLayers_Fili
        chkLayers_Fili.AllowDrop = True
        chkLayers_Fili.Anchor = AnchorStyles.Left
        chkLayers_Fili.AutoSize = True
        chkLayers_Fili.ImeMode = ImeMode.NoControl
        chkLayers_Fili.Location = New Point(404, 60)
        chkLayers_Fili.Name = "chkLayers_Fili"
        chkLayers_Fili.Size = New Size(99, 23)
        chkLayers_Fili.TabIndex = 13
        chkLayers_Fili.Text = "Filo esterno"
        chkLayers_Fili.UseVisualStyleBackColor = True
        chkLayers_Fili.Visible = False
        ' cmbLayers_Fili
        cmbLayers_Fili.AllowDrop = True
        cmbLayers_Fili.Anchor = AnchorStyles.Left
        cmbLayers_Fili.DrawMode = DrawMode.OwnerDrawFixed
        cmbLayers_Fili.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLayers_Fili.ForeColor = Color.Black
        cmbLayers_Fili.FormattingEnabled = True
        cmbLayers_Fili.ItemHeight = 19
        cmbLayers_Fili.Items.AddRange(New Object() {"metri", "centimetri", "millimetri"})
        cmbLayers_Fili.Location = New Point(524, 60)
        cmbLayers_Fili.Name = "cmbLayers_Fili"
        cmbLayers_Fili.Size = New Size(250, 25)
        cmbLayers_Fili.TabIndex = 14
        cmbLayers_Fili.Visible = False
        ' chkLayers_Finestre
        chkLayers_Finestre.AllowDrop = True
        chkLayers_Finestre.Anchor = AnchorStyles.Left
        chkLayers_Finestre.AutoSize = True
        chkLayers_Finestre.ImeMode = ImeMode.NoControl
        chkLayers_Finestre.Location = New Point(3, 90)
        chkLayers_Finestre.Name = "chkLayers_Finestre"
        chkLayers_Finestre.Size = New Size(94, 23)
        chkLayers_Finestre.TabIndex = 15
        chkLayers_Finestre.Text = "Serramenti"
        chkLayers_Finestre.UseVisualStyleBackColor = True
        ' cmbLayers_Finestre
        cmbLayers_Finestre.AllowDrop = True
        cmbLayers_Finestre.Anchor = AnchorStyles.Left
        cmbLayers_Finestre.DrawMode = DrawMode.OwnerDrawFixed
        cmbLayers_Finestre.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLayers_Finestre.ForeColor = Color.Black
        cmbLayers_Finestre.FormattingEnabled = True
        cmbLayers_Finestre.ItemHeight = 19
        cmbLayers_Finestre.Items.AddRange(New Object() {"metri", "centimetri", "millimetri"})
        cmbLayers_Finestre.Location = New Point(148, 90)
        cmbLayers_Finestre.Name = "cmbLayers_Finestre"
        cmbLayers_Finestre.Size = New Size(250, 25)
        cmbLayers_Finestre.TabIndex = 16
        cmbLayers_Finestre.Visible = False
        ' chkLayers_Pavimenti
        chkLayers_Pavimenti.AllowDrop = True
        chkLayers_Pavimenti.Anchor = AnchorStyles.Left
        chkLayers_Pavimenti.AutoSize = True
        chkLayers_Pavimenti.ImeMode = ImeMode.NoControl
        chkLayers_Pavimenti.Location = New Point(3, 120)
        chkLayers_Pavimenti.Name = "chkLayers_Pavimenti"
        chkLayers_Pavimenti.Size = New Size(88, 23)
        chkLayers_Pavimenti.TabIndex = 17
        chkLayers_Pavimenti.Text = "Pavimenti"
        chkLayers_Pavimenti.UseVisualStyleBackColor = True
        ' cmbLayers_Pavimenti
        cmbLayers_Pavimenti.AllowDrop = True
        cmbLayers_Pavimenti.Anchor = AnchorStyles.Left
        cmbLayers_Pavimenti.DrawMode = DrawMode.OwnerDrawFixed
        cmbLayers_Pavimenti.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLayers_Pavimenti.ForeColor = Color.Black
        cmbLayers_Pavimenti.FormattingEnabled = True
        cmbLayers_Pavimenti.ItemHeight = 19
        cmbLayers_Pavimenti.Items.AddRange(New Object() {"metri", "centimetri", "millimetri"})
        cmbLayers_Pavimenti.Location = New Point(148, 120)
        cmbLayers_Pavimenti.Name = "cmbLayers_Pavimenti"
        cmbLayers_Pavimenti.Size = New Size(250, 25)
        cmbLayers_Pavimenti.TabIndex = 18
        cmbLayers_Pavimenti.Visible = False
        ' chkLayers_Soffitti
        chkLayers_Soffitti.AllowDrop = True
        chkLayers_Soffitti.Anchor = AnchorStyles.Left
        chkLayers_Soffitti.AutoSize = True
        chkLayers_Soffitti.ImeMode = ImeMode.NoControl
        chkLayers_Soffitti.Location = New Point(3, 150)
        chkLayers_Soffitti.Name = "chkLayers_Soffitti"
        chkLayers_Soffitti.Size = New Size(131, 23)
        chkLayers_Soffitti.TabIndex = 19
        chkLayers_Soffitti.Text = "Soffitti/coperture"
        chkLayers_Soffitti.UseVisualStyleBackColor = True
        ' cmbLayers_Soffitti
        cmbLayers_Soffitti.AllowDrop = True
        cmbLayers_Soffitti.Anchor = AnchorStyles.Left
        cmbLayers_Soffitti.DrawMode = DrawMode.OwnerDrawFixed
        cmbLayers_Soffitti.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLayers_Soffitti.ForeColor = Color.Black
        cmbLayers_Soffitti.FormattingEnabled = True
        cmbLayers_Soffitti.ItemHeight = 19
        cmbLayers_Soffitti.Items.AddRange(New Object() {"metri", "centimetri", "millimetri"})
        cmbLayers_Soffitti.Location = New Point(148, 150)
        cmbLayers_Soffitti.Name = "cmbLayers_Soffitti"
        cmbLayers_Soffitti.Size = New Size(250, 25)
        cmbLayers_Soffitti.TabIndex = 20
        cmbLayers_Soffitti.Visible = False
        ' chkLayers_FiloCopertura
        chkLayers_FiloCopertura.AllowDrop = True
        chkLayers_FiloCopertura.Anchor = AnchorStyles.Left
        chkLayers_FiloCopertura.AutoSize = True
        chkLayers_FiloCopertura.ImeMode = ImeMode.NoControl
        chkLayers_FiloCopertura.Location = New Point(404, 150)
        chkLayers_FiloCopertura.Name = "chkLayers_FiloCopertura"
        chkLayers_FiloCopertura.Size = New Size(112, 23)
        chkLayers_FiloCopertura.TabIndex = 30
        chkLayers_FiloCopertura.Text = "Filo coperture"
        chkLayers_FiloCopertura.UseVisualStyleBackColor = True
        chkLayers_FiloCopertura.Visible = False
        ' cmbLayers_FiloCopertura
        cmbLayers_FiloCopertura.AllowDrop = True
        cmbLayers_FiloCopertura.Anchor = AnchorStyles.Left
        cmbLayers_FiloCopertura.DrawMode = DrawMode.OwnerDrawFixed
        cmbLayers_FiloCopertura.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLayers_FiloCopertura.ForeColor = Color.Black
        cmbLayers_FiloCopertura.FormattingEnabled = True
        cmbLayers_FiloCopertura.ItemHeight = 19
        cmbLayers_FiloCopertura.Items.AddRange(New Object() {"metri", "centimetri", "millimetri"})
        cmbLayers_FiloCopertura.Location = New Point(524, 150)
        cmbLayers_FiloCopertura.Name = "cmbLayers_FiloCopertura"
        cmbLayers_FiloCopertura.Size = New Size(250, 25)
        cmbLayers_FiloCopertura.TabIndex = 31
        cmbLayers_FiloCopertura.Visible = False
        ' chkLayers_Porte
        chkLayers_Porte.AllowDrop = True
        chkLayers_Porte.Anchor = AnchorStyles.Left
        chkLayers_Porte.AutoSize = True
        chkLayers_Porte.ImeMode = ImeMode.NoControl
        chkLayers_Porte.Location = New Point(3, 180)
        chkLayers_Porte.Name = "chkLayers_Porte"
        chkLayers_Porte.Size = New Size(60, 23)
        chkLayers_Porte.TabIndex = 21
        chkLayers_Porte.Text = "Porte"
        chkLayers_Porte.UseVisualStyleBackColor = True
        ' cmbLayers_Porte
        cmbLayers_Porte.AllowDrop = True
        cmbLayers_Porte.Anchor = AnchorStyles.Left
        cmbLayers_Porte.DrawMode = DrawMode.OwnerDrawFixed
        cmbLayers_Porte.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLayers_Porte.ForeColor = Color.Black
        cmbLayers_Porte.FormattingEnabled = True
        cmbLayers_Porte.ItemHeight = 19
        cmbLayers_Porte.Items.AddRange(New Object() {"metri", "centimetri", "millimetri"})
        cmbLayers_Porte.Location = New Point(148, 180)
        cmbLayers_Porte.Name = "cmbLayers_Porte"
        cmbLayers_Porte.Size = New Size(250, 25)
        cmbLayers_Porte.TabIndex = 22
        cmbLayers_Porte.Visible = False
        ' chklayers_Ostacoli
        chklayers_Ostacoli.AllowDrop = True
        chklayers_Ostacoli.Anchor = AnchorStyles.Left
        chklayers_Ostacoli.AutoSize = True
        chklayers_Ostacoli.ImeMode = ImeMode.NoControl
        chklayers_Ostacoli.Location = New Point(3, 210)
        chklayers_Ostacoli.Name = "chklayers_Ostacoli"
        chklayers_Ostacoli.Size = New Size(77, 23)
        chklayers_Ostacoli.TabIndex = 24
        chklayers_Ostacoli.Text = "Ostacoli"
        chklayers_Ostacoli.UseVisualStyleBackColor = True
        ' cmbLayers_Ostacoli
        cmbLayers_Ostacoli.AllowDrop = True
        cmbLayers_Ostacoli.Anchor = AnchorStyles.Left
        cmbLayers_Ostacoli.DrawMode = DrawMode.OwnerDrawFixed
        cmbLayers_Ostacoli.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLayers_Ostacoli.ForeColor = Color.Black
        cmbLayers_Ostacoli.FormattingEnabled = True
        cmbLayers_Ostacoli.ItemHeight = 19
        cmbLayers_Ostacoli.Items.AddRange(New Object() {"metri", "centimetri", "millimetri"})
        cmbLayers_Ostacoli.Location = New Point(148, 210)
        cmbLayers_Ostacoli.Name = "cmbLayers_Ostacoli"
        cmbLayers_Ostacoli.Size = New Size(250, 25)
        cmbLayers_Ostacoli.TabIndex = 25
        cmbLayers_Ostacoli.Visible = False
        ' chkLayers_aggettiH
        chkLayers_aggettiH.AllowDrop = True
        chkLayers_aggettiH.Anchor = AnchorStyles.Left
        chkLayers_aggettiH.AutoSize = True
        chkLayers_aggettiH.ImeMode = ImeMode.NoControl
        chkLayers_aggettiH.Location = New Point(3, 240)
        chkLayers_aggettiH.Name = "chkLayers_aggettiH"
        chkLayers_aggettiH.Size = New Size(139, 23)
        chkLayers_aggettiH.TabIndex = 26
        chkLayers_aggettiH.Text = "Aggetti orizzontali"
        chkLayers_aggettiH.UseVisualStyleBackColor = True
        ' cmbLayers_AggettiH
        cmbLayers_AggettiH.AllowDrop = True
        cmbLayers_AggettiH.Anchor = AnchorStyles.Left
        cmbLayers_AggettiH.DrawMode = DrawMode.OwnerDrawFixed
        cmbLayers_AggettiH.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLayers_AggettiH.ForeColor = Color.Black
        cmbLayers_AggettiH.FormattingEnabled = True
        cmbLayers_AggettiH.ItemHeight = 19
        cmbLayers_AggettiH.Items.AddRange(New Object() {"metri", "centimetri", "millimetri"})
        cmbLayers_AggettiH.Location = New Point(148, 240)
        cmbLayers_AggettiH.Name = "cmbLayers_AggettiH"
        cmbLayers_AggettiH.Size = New Size(250, 25)
        cmbLayers_AggettiH.TabIndex = 27
        cmbLayers_AggettiH.Visible = False
        ' chkLayers_pilastri
        chkLayers_pilastri.AllowDrop = True
        chkLayers_pilastri.Anchor = AnchorStyles.Left
        chkLayers_pilastri.AutoSize = True
        chkLayers_pilastri.Enabled = False
        chkLayers_pilastri.ImeMode = ImeMode.NoControl
        chkLayers_pilastri.Location = New Point(3, 270)
        chkLayers_pilastri.Name = "chkLayers_pilastri"
        chkLayers_pilastri.Size = New Size(68, 23)
        chkLayers_pilastri.TabIndex = 28
        chkLayers_pilastri.Text = "Pilastri"
        chkLayers_pilastri.UseVisualStyleBackColor = True
        chkLayers_pilastri.Visible = False
        ' cmbLayers_Pilastri
        cmbLayers_Pilastri.AllowDrop = True
        cmbLayers_Pilastri.Anchor = AnchorStyles.Left
        cmbLayers_Pilastri.DrawMode = DrawMode.OwnerDrawFixed
        cmbLayers_Pilastri.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLayers_Pilastri.Enabled = False
        cmbLayers_Pilastri.ForeColor = Color.Black
        cmbLayers_Pilastri.FormattingEnabled = True
        cmbLayers_Pilastri.ItemHeight = 19
        cmbLayers_Pilastri.Items.AddRange(New Object() {"metri", "centimetri", "millimetri"})
        cmbLayers_Pilastri.Location = New Point(148, 270)
        cmbLayers_Pilastri.Name = "cmbLayers_Pilastri"
        cmbLayers_Pilastri.Size = New Size(250, 25)
        cmbLayers_Pilastri.TabIndex = 29
        cmbLayers_Pilastri.Visible = False
        ' chkAssociaAuto
        chkAssociaAuto.Anchor = AnchorStyles.Left
        chkAssociaAuto.AutoSize = True
        PanelStrutture.SetColumnSpan(chkAssociaAuto, 4)
        chkAssociaAuto.Enabled = False
        chkAssociaAuto.ImeMode = ImeMode.NoControl
        chkAssociaAuto.Location = New Point(3, 330)
        chkAssociaAuto.Name = "chkAssociaAuto"
        chkAssociaAuto.Size = New Size(292, 23)
        chkAssociaAuto.TabIndex = 23
        chkAssociaAuto.Text = "Associa le strutture agli elementi di archivio"
        chkAssociaAuto.UseVisualStyleBackColor = True
        chkAssociaAuto.Visible = False
        ' chkLeggiStruttureDaFile
        chkLeggiStruttureDaFile.Anchor = AnchorStyles.Left
        chkLeggiStruttureDaFile.AutoSize = True
        PanelStrutture.SetColumnSpan(chkLeggiStruttureDaFile, 4)
        chkLeggiStruttureDaFile.Enabled = False
        chkLeggiStruttureDaFile.ImeMode = ImeMode.NoControl
        chkLeggiStruttureDaFile.Location = New Point(3, 360)
        chkLeggiStruttureDaFile.Name = "chkLeggiStruttureDaFile"
        chkLeggiStruttureDaFile.Size = New Size(349, 23)
        chkLeggiStruttureDaFile.TabIndex = 23
        chkLeggiStruttureDaFile.Text = "Aggiungi all'archivio le strutture presenti nel disegno"
        chkLeggiStruttureDaFile.UseVisualStyleBackColor = True
        chkLeggiStruttureDaFile.Visible = False
        ' LabelHMin
        LabelHMin.Anchor = AnchorStyles.Left
        LabelHMin.AutoSize = True
        LabelHMin.ImeMode = ImeMode.NoControl
        LabelHMin.Location = New Point(780, 152)
        LabelHMin.Name = "LabelHMin"
        LabelHMin.Size = New Size(113, 19)
        LabelHMin.TabIndex = 3
        LabelHMin.Text = "Altezza Hmin [m]"
        LabelHMin.Visible = False
        ' txtHMin
        txtHMin.Location = New Point(899, 150)
        txtHMin.Name = "txtHMin"
        txtHMin.Size = New Size(47, 25)
        txtHMin.TabIndex = 32
        txtHMin.Text = "1"
        txtHMin.TextAlign = HorizontalAlignment.Right
        ToolTip1.SetToolTip(txtHMin, "Moltiplicatore delle coordinate del disegno")
        txtHMin.Visible = False
        ' ButtonX2
        ButtonX2.AccessibleRole = AccessibleRole.PushButton
        ButtonX2.Checked = True
        ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        ButtonX2.Cursor = Cursors.Hand
        ButtonX2.FocusCuesEnabled = False
        ButtonX2.Font = New Font("Segoe UI", 12F)
        ButtonX2.Location = New Point(169, 120)
        ButtonX2.Name = "ButtonX2"
        ButtonX2.Size = New Size(351, 162)
        ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ButtonX2.TabIndex = 28
        ButtonX2.Text = "<div padding='10'>" & vbCrLf & "<b>Ricalca lo sfondo</b>" & vbCrLf & "<br/>" & vbCrLf & "Importa un disegno come sfondo e <br/>realizza il modello ricalcando <br/>le strutture." & vbCrLf & "</div>"
        ' ButtonX1
        ButtonX1.AccessibleRole = AccessibleRole.PushButton
        ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        ButtonX1.Cursor = Cursors.Hand
        ButtonX1.FocusCuesEnabled = False
        ButtonX1.Font = New Font("Segoe UI", 12F)
        ButtonX1.Location = New Point(554, 120)
        ButtonX1.Name = "ButtonX1"
        ButtonX1.Size = New Size(350, 162)
        ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ButtonX1.TabIndex = 28
        ButtonX1.Text = "<div padding='10'>" & vbCrLf & "<b>Trasforma il 2D in 3D</b>" & vbCrLf & "<br/>" & vbCrLf & "Importa il disegno, associa le <br/>strutture e ricostruisci gli aggetti e<br/> gli ostacoli. " & vbCrLf & "</div>"
        ' WizardPage1
        WizardPage1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
        WizardPage1.AntiAlias = False
        WizardPage1.Controls.Add(PanelAnteprima)
        WizardPage1.Location = New Point(7, 72)
        WizardPage1.Name = "WizardPage1"
        WizardPage1.PageDescription = "Seleziona un disegno in formato DXF o DWG"
        WizardPage1.PageTitle = "Seleziona il disegno"
        WizardPage1.Size = New Size(1074, 513)
        WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage1.TabIndex = 7
        ' WizardPage2
        WizardPage2.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
        WizardPage2.AntiAlias = False
        WizardPage2.Controls.Add(PanelImporta)
        WizardPage2.Location = New Point(7, 72)
        WizardPage2.Name = "WizardPage2"
        WizardPage2.PageDescription = "Puoi importare dal disegno anche le strutture, i locali e altro"
        WizardPage2.PageTitle = "Strutture"
        WizardPage2.Size = New Size(1074, 513)
        WizardPage2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage2.TabIndex = 8
        ' Wizard1
        Wizard1.BackButtonText = "< Indietro"
        Wizard1.CancelButtonText = "Annulla"
        Wizard1.Cursor = Cursors.Default
        Wizard1.Dock = DockStyle.Fill
        Wizard1.FinishButtonTabIndex = 3
        Wizard1.FinishButtonText = "Importa"
        Wizard1.Font = New Font("Segoe UI", 8F)
        Wizard1.FooterStyle.BackColor = SystemColors.Control
        Wizard1.FooterStyle.BackColorGradientAngle = 90
        Wizard1.FooterStyle.BorderBottomWidth = 1
        Wizard1.FooterStyle.BorderColor = SystemColors.Control
        Wizard1.FooterStyle.BorderLeftWidth = 1
        Wizard1.FooterStyle.BorderRightWidth = 1
        Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
        Wizard1.FooterStyle.BorderTopColor = SystemColors.Control
        Wizard1.FooterStyle.BorderTopWidth = 1
        Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Wizard1.HeaderCaptionFont = New Font("Segoe UI", 10F, FontStyle.Bold)
        Wizard1.HeaderDescriptionFont = New Font("Segoe UI", 10F)
        Wizard1.HeaderDescriptionIndent = 16
        Wizard1.HeaderImage = My.Resources.Resources._16_freccia_d
        Wizard1.HeaderStyle.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Wizard1.HeaderStyle.BorderBottomWidth = 1
        Wizard1.HeaderStyle.BorderColor = SystemColors.Control
        Wizard1.HeaderStyle.BorderLeftWidth = 1
        Wizard1.HeaderStyle.BorderRightWidth = 1
        Wizard1.HeaderStyle.BorderTopWidth = 1
        Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Wizard1.HelpButtonText = "Aiuto!"
        Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Wizard1.Location = New Point(0, 0)
        Wizard1.Name = "Wizard1"
        Wizard1.NextButtonText = "Avanti >"
        Wizard1.Size = New Size(1088, 643)
        Wizard1.TabIndex = 23
        Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {WizardPage1, WizardPage5, WizardPage2, WizardPage3, WizardPage4})
        ' WizardPage5
        WizardPage5.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
        WizardPage5.AntiAlias = False
        WizardPage5.Controls.Add(PanelScelta)
        WizardPage5.Location = New Point(7, 72)
        WizardPage5.Name = "WizardPage5"
        WizardPage5.PageDescription = "Scegli se ricalcare le strutture o importarle dal disegno"
        WizardPage5.PageTitle = "Cosa vuoi fare?"
        WizardPage5.Size = New Size(1074, 513)
        WizardPage5.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage5.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage5.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        WizardPage5.TabIndex = 11
        ' PanelScelta
        PanelScelta.BackColor = Color.White
        PanelScelta.Controls.Add(ButtonX4)
        PanelScelta.Controls.Add(ButtonX3)
        PanelScelta.Controls.Add(ButtonX2)
        PanelScelta.Controls.Add(ButtonX1)
        PanelScelta.Dock = DockStyle.Fill
        PanelScelta.Location = New Point(0, 0)
        PanelScelta.Name = "PanelScelta"
        PanelScelta.Size = New Size(1074, 513)
        PanelScelta.TabIndex = 0
        ' ButtonX4
        ButtonX4.AccessibleRole = AccessibleRole.PushButton
        ButtonX4.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        ButtonX4.Cursor = Cursors.Hand
        ButtonX4.FocusCuesEnabled = False
        ButtonX4.Font = New Font("Segoe UI", 10F)
        ButtonX4.Location = New Point(554, 288)
        ButtonX4.Name = "ButtonX4"
        ButtonX4.Size = New Size(350, 63)
        ButtonX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ButtonX4.TabIndex = 29
        ButtonX4.Text = "<div padding='30'>" & vbCrLf & "Consulta le regole per creare un DWG corretto >>  " & vbCrLf & "<br/>" & vbCrLf & "</div>"
        ButtonX4.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        ' ButtonX3
        ButtonX3.AccessibleRole = AccessibleRole.PushButton
        ButtonX3.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        ButtonX3.Cursor = Cursors.Hand
        ButtonX3.FocusCuesEnabled = False
        ButtonX3.Font = New Font("Segoe UI", 10F)
        ButtonX3.Location = New Point(169, 288)
        ButtonX3.Name = "ButtonX3"
        ButtonX3.Size = New Size(351, 63)
        ButtonX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ButtonX3.TabIndex = 29
        ButtonX3.Text = "<div padding='50'>" & vbCrLf & "Scopri come fare >> " & vbCrLf & "<br/>" & vbCrLf & "</div>"
        ButtonX3.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        ' Label7
        Label7.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Label7.AutoSize = True
        Label7.ImeMode = ImeMode.NoControl
        Label7.Location = New Point(40, 701)
        Label7.Name = "Label7"
        Label7.Size = New Size(266, 13)
        Label7.TabIndex = 22
        Label7.Text = "Creazione e importazione di un disegno di sfondo"
        ' Label3
        Label3.AutoSize = True
        Label3.Location = New Point(12, 12)
        Label3.Name = "Label3"
        Label3.Size = New Size(40, 13)
        Label3.TabIndex = 24
        Label3.Text = "Label1"
        Label3.Visible = False
        ' chkCentraDisegno
        chkCentraDisegno.Anchor = AnchorStyles.Left
        chkCentraDisegno.AutoSize = True
        chkCentraDisegno.ImeMode = ImeMode.NoControl
        chkCentraDisegno.Location = New Point(342, 26)
        chkCentraDisegno.Name = "chkCentraDisegno"
        chkCentraDisegno.Size = New Size(176, 17)
        chkCentraDisegno.TabIndex = 25
        chkCentraDisegno.Text = "Centra il disegno nell'origine"
        chkCentraDisegno.UseVisualStyleBackColor = True
        chkCentraDisegno.Visible = False
        ' frmImportaDXFDWG
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1088, 643)
        Controls.Add(chkCentraDisegno)
        Controls.Add(Label3)
        Controls.Add(Wizard1)
        Controls.Add(Label7)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmImportaDXFDWG"
        Text = "Importa un disegno di sfondo"
        PanelAnteprima.ResumeLayout(False)
        Panel3.ResumeLayout(False)
        Panel4.ResumeLayout(False)
        Panel4.PerformLayout()
        CType(pctAnteprima3, System.ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        WizardPage4.ResumeLayout(False)
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        WizardPage3.ResumeLayout(False)
        PanelLayers.ResumeLayout(False)
        PanelLayers.PerformLayout()
        PanelUnSoloLayer.ResumeLayout(False)
        PanelUnSoloLayer.PerformLayout()
        CType(pctAnteprima2, System.ComponentModel.ISupportInitialize).EndInit()
        PanelImporta.ResumeLayout(False)
        PanelImporta.PerformLayout()
        FlowLayoutPanel1.ResumeLayout(False)
        FlowLayoutPanel1.PerformLayout()
        CType(LogicalTipBox1, System.ComponentModel.ISupportInitialize).EndInit()
        PanelStrutture.ResumeLayout(False)
        PanelStrutture.PerformLayout()
        WizardPage1.ResumeLayout(False)
        WizardPage2.ResumeLayout(False)
        Wizard1.ResumeLayout(False)
        WizardPage5.ResumeLayout(False)
        PanelScelta.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub
End Class
End Namespace
