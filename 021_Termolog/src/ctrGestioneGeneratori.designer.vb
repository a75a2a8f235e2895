Partial Class ctrGestioneGeneratori
    Inherits UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    '  Può essere modificata in Progettazione Windows Form.  
    '  Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(ctrGestioneGeneratori))
        ToolStrip_Confronta = New ToolStrip()
        butNuovo = New ToolStripButton()
        butModifica = New ToolStripButton()
        btnUp = New ToolStripButton()
        btnDown = New ToolStripButton()
        btnDuplica = New ToolStripButton()
        butElimina = New ToolStripButton()
        ToolStripSeparatorSF = New ToolStripSeparator()
        btnComeSF = New ToolStripButton()
        ToolStripSeparatorAccumulo = New ToolStripSeparator()
        butAccumuloNuovo = New ToolStripButton()
        butAccumuloModifica = New ToolStripButton()
        butAccumuloElimina = New ToolStripButton()
        ImageList1 = New ImageList(components)
        PanelFunzionamentoGen = New Panel()
        PanelDescrizione = New Panel()
        lblDescrizione = New Label()
        PanelFunzionamento = New Panel()
        tipGeneratori = New RensaTra.Controlli.LogicalTipBox(components)
        cmbPriorità = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        lblPriorità = New Label()
        ExpandablePanelServizioSI = New DevComponents.DotNetBar.ExpandablePanel()
        PanelServizioSI = New TableLayoutPanel()
        lblValoreRipartizionePotenze = New Label()
        cmbRipartizionePotenze = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Label1 = New Label()
        txtNomeCentrale = New TextBox()
        Label5 = New Label()
        cmb2014_Servizio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        cmbUTA = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        chkUTA = New DevComponents.DotNetBar.Controls.CheckBoxX()
        cmbPrioritàCT = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        LabelFunz = New Label()
        LabelH = New Label()
        cmb2014_SIH = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        LabelW1 = New Label()
        cmb2014_SIW = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        lblTipoH = New Label()
        lblTipoC = New Label()
        cmb2014_SIC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        lblPrioritaAcs = New Label()
        cmb2014_PrioritaAcs = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        LabelC = New Label()
        tipCollegamentoCentrale = New RensaTra.Controlli.LogicalTipBox(components)
        tipGeneratori2 = New RensaTra.Controlli.LogicalTipBox(components)
        chkRipartisciImpianto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        PanelRipartizione = New Panel()
        lblUM = New Label()
        txtValoreRipartizionePotenze = New RensaTra.Controlli.LogicalTextBox()
        ExpandablePanelGeneratori = New DevComponents.DotNetBar.ExpandablePanel()
        PanelGeneratori = New Panel()
        PanelElencoGeneratori = New Panel()
        AdvTree1 = New DevComponents.AdvTree.AdvTree()
        NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        ExpandablePanelComputo = New DevComponents.DotNetBar.ExpandablePanel()
        PanelMite = New Panel()
        TableLayoutPanel1 = New TableLayoutPanel()
        lblMite = New Label()
        Label116 = New Label()
        Label113 = New Label()
        txtCostoTotale = New Label()
        Label115 = New Label()
        Label112 = New Label()
        lblCostoMite = New Label()
        txtCostoIVA = New RensaTra.Controlli.LogicalTextBox()
        lblCostoNonMite = New Label()
        txtCostoNonMite = New RensaTra.Controlli.LogicalTextBox()
        lblUMCostoNonMite = New Label()
        cmbMite = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        txtMite = New Label()
        lblUMCostoMite = New Label()
        txtCostoMite = New RensaTra.Controlli.LogicalTextBox()
        ToolTip1 = New ToolTip(components)
        ExpandablePanelUI = New DevComponents.DotNetBar.ExpandablePanel()
        PanelUI = New Panel()
        lstUI = New ListView()
        ColumnHeader1 = CType(New ColumnHeader(), ColumnHeader)
        ColumnHeader2 = CType(New ColumnHeader(), ColumnHeader)
        ColumnHeader3 = CType(New ColumnHeader(), ColumnHeader)
        ColumnHeader4 = CType(New ColumnHeader(), ColumnHeader)
        ContextMenuStrip1 = New ContextMenuStrip(components)
        NuovoToolStripMenuItem = New ToolStripMenuItem()
        NuovoGeneratoreToolStripMenuItem = New ToolStripMenuItem()
        EliminaToolStripMenuItem = New ToolStripMenuItem()
        DuplicaToolStripMenuItem = New ToolStripMenuItem()
        ToolStripMenuItem1 = New ToolStripSeparator()
        PrimaToolStripMenuItem = New ToolStripMenuItem()
        DopoToolStripMenuItem = New ToolStripMenuItem()
        ToolStrip_Confronta.SuspendLayout()
        PanelFunzionamentoGen.SuspendLayout()
        PanelDescrizione.SuspendLayout()
        PanelFunzionamento.SuspendLayout()
        CType(tipGeneratori, ComponentModel.ISupportInitialize).BeginInit()
        ExpandablePanelServizioSI.SuspendLayout()
        PanelServizioSI.SuspendLayout()
        CType(tipCollegamentoCentrale, ComponentModel.ISupportInitialize).BeginInit()
        CType(tipGeneratori2, ComponentModel.ISupportInitialize).BeginInit()
        PanelRipartizione.SuspendLayout()
        ExpandablePanelGeneratori.SuspendLayout()
        PanelGeneratori.SuspendLayout()
        PanelElencoGeneratori.SuspendLayout()
        CType(AdvTree1, ComponentModel.ISupportInitialize).BeginInit()
        ExpandablePanelComputo.SuspendLayout()
        PanelMite.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        ExpandablePanelUI.SuspendLayout()
        PanelUI.SuspendLayout()
        ContextMenuStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' ToolStrip_Confronta
        ' 
        resources.ApplyResources(ToolStrip_Confronta, "ToolStrip_Confronta")
        ToolStrip_Confronta.GripStyle = ToolStripGripStyle.Hidden
        ToolStrip_Confronta.Items.AddRange(New ToolStripItem() {butNuovo, butModifica, btnUp, btnDown, btnDuplica, butElimina, ToolStripSeparatorSF, btnComeSF, ToolStripSeparatorAccumulo, butAccumuloNuovo, butAccumuloModifica, butAccumuloElimina})
        ToolStrip_Confronta.Name = "ToolStrip_Confronta"
        ' 
        ' butNuovo
        ' 
        resources.ApplyResources(butNuovo, "butNuovo")
        butNuovo.Name = "butNuovo"
        ' 
        ' butModifica
        ' 
        resources.ApplyResources(butModifica, "butModifica")
        butModifica.Name = "butModifica"
        ' 
        ' btnUp
        ' 
        btnUp.DisplayStyle = ToolStripItemDisplayStyle.Image
        resources.ApplyResources(btnUp, "btnUp")
        btnUp.Image = My.Resources.Resources._112_UpArrowLong_Grey_16x16_72
        btnUp.Name = "btnUp"
        ' 
        ' btnDown
        ' 
        btnDown.DisplayStyle = ToolStripItemDisplayStyle.Image
        resources.ApplyResources(btnDown, "btnDown")
        btnDown.Image = My.Resources.Resources._112_DownArrowLong_Grey_16x16_72
        btnDown.Name = "btnDown"
        ' 
        ' btnDuplica
        ' 
        resources.ApplyResources(btnDuplica, "btnDuplica")
        btnDuplica.Name = "btnDuplica"
        ' 
        ' butElimina
        ' 
        resources.ApplyResources(butElimina, "butElimina")
        butElimina.Name = "butElimina"
        ' 
        ' ToolStripSeparatorSF
        ' 
        ToolStripSeparatorSF.Name = "ToolStripSeparatorSF"
        resources.ApplyResources(ToolStripSeparatorSF, "ToolStripSeparatorSF")
        ' 
        ' btnComeSF
        ' 
        resources.ApplyResources(btnComeSF, "btnComeSF")
        btnComeSF.Name = "btnComeSF"
        ' 
        ' ToolStripSeparatorAccumulo
        ' 
        ToolStripSeparatorAccumulo.Name = "ToolStripSeparatorAccumulo"
        resources.ApplyResources(ToolStripSeparatorAccumulo, "ToolStripSeparatorAccumulo")
        ' 
        ' butAccumuloNuovo
        ' 
        resources.ApplyResources(butAccumuloNuovo, "butAccumuloNuovo")
        butAccumuloNuovo.Name = "butAccumuloNuovo"
        ' 
        ' butAccumuloModifica
        ' 
        resources.ApplyResources(butAccumuloModifica, "butAccumuloModifica")
        butAccumuloModifica.Name = "butAccumuloModifica"
        ' 
        ' butAccumuloElimina
        ' 
        resources.ApplyResources(butAccumuloElimina, "butAccumuloElimina")
        butAccumuloElimina.Name = "butAccumuloElimina"
        ' 
        ' ImageList1
        ' 
        ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), ImageListStreamer)
        ImageList1.TransparentColor = Color.Transparent
        ImageList1.Images.SetKeyName(0, "FolderOpen_16x16_72.png")
        ImageList1.Images.SetKeyName(1, "Folder_16x16.png")
        ImageList1.Images.SetKeyName(2, "element_fire.png")
        ' 
        ' PanelFunzionamentoGen
        ' 
        PanelFunzionamentoGen.BackColor = Color.White
        PanelFunzionamentoGen.Controls.Add(PanelDescrizione)
        PanelFunzionamentoGen.Controls.Add(PanelFunzionamento)
        resources.ApplyResources(PanelFunzionamentoGen, "PanelFunzionamentoGen")
        PanelFunzionamentoGen.Name = "PanelFunzionamentoGen"
        ' 
        ' PanelDescrizione
        ' 
        PanelDescrizione.Controls.Add(lblDescrizione)
        resources.ApplyResources(PanelDescrizione, "PanelDescrizione")
        PanelDescrizione.Name = "PanelDescrizione"
        ' 
        ' lblDescrizione
        ' 
        lblDescrizione.AutoEllipsis = True
        lblDescrizione.BackColor = Color.White
        resources.ApplyResources(lblDescrizione, "lblDescrizione")
        lblDescrizione.ForeColor = Color.Gray
        lblDescrizione.Name = "lblDescrizione"
        ' 
        ' PanelFunzionamento
        ' 
        PanelFunzionamento.Controls.Add(tipGeneratori)
        PanelFunzionamento.Controls.Add(cmbPriorità)
        PanelFunzionamento.Controls.Add(lblPriorità)
        resources.ApplyResources(PanelFunzionamento, "PanelFunzionamento")
        PanelFunzionamento.Name = "PanelFunzionamento"
        ' 
        ' tipGeneratori
        ' 
        tipGeneratori.Cursor = Cursors.Hand
        resources.ApplyResources(tipGeneratori, "tipGeneratori")
        tipGeneratori.Name = "tipGeneratori"
        tipGeneratori.TabStop = False
        ' 
        ' cmbPriorità
        ' 
        cmbPriorità.DisplayMember = "Text"
        cmbPriorità.DrawMode = DrawMode.OwnerDrawFixed
        cmbPriorità.DropDownStyle = ComboBoxStyle.DropDownList
        resources.ApplyResources(cmbPriorità, "cmbPriorità")
        cmbPriorità.ForeColor = Color.Black
        cmbPriorità.FormattingEnabled = True
        cmbPriorità.Name = "cmbPriorità"
        cmbPriorità.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ' 
        ' lblPriorità
        ' 
        resources.ApplyResources(lblPriorità, "lblPriorità")
        lblPriorità.Name = "lblPriorità"
        ' 
        ' ExpandablePanelServizioSI
        ' 
        resources.ApplyResources(ExpandablePanelServizioSI, "ExpandablePanelServizioSI")
        ExpandablePanelServizioSI.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ExpandablePanelServizioSI.Controls.Add(PanelServizioSI)
        ExpandablePanelServizioSI.DisabledBackColor = Color.Empty
        ExpandablePanelServizioSI.Name = "ExpandablePanelServizioSI"
        ExpandablePanelServizioSI.Style.Alignment = StringAlignment.Center
        ExpandablePanelServizioSI.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandablePanelServizioSI.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        ExpandablePanelServizioSI.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        ExpandablePanelServizioSI.Style.GradientAngle = 90
        ExpandablePanelServizioSI.TitleStyle.Alignment = StringAlignment.Center
        ExpandablePanelServizioSI.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandablePanelServizioSI.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        ExpandablePanelServizioSI.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        ExpandablePanelServizioSI.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        ExpandablePanelServizioSI.TitleStyle.GradientAngle = 90
        ' 
        ' PanelServizioSI
        ' 
        resources.ApplyResources(PanelServizioSI, "PanelServizioSI")
        PanelServizioSI.BackColor = Color.White
        PanelServizioSI.Controls.Add(lblValoreRipartizionePotenze, 0, 9)
        PanelServizioSI.Controls.Add(cmbRipartizionePotenze, 1, 8)
        PanelServizioSI.Controls.Add(Label1, 0, 0)
        PanelServizioSI.Controls.Add(txtNomeCentrale, 1, 0)
        PanelServizioSI.Controls.Add(Label5, 0, 1)
        PanelServizioSI.Controls.Add(cmb2014_Servizio, 1, 1)
        PanelServizioSI.Controls.Add(cmbUTA, 1, 7)
        PanelServizioSI.Controls.Add(chkUTA, 0, 7)
        PanelServizioSI.Controls.Add(cmbPrioritàCT, 1, 6)
        PanelServizioSI.Controls.Add(LabelFunz, 0, 6)
        PanelServizioSI.Controls.Add(LabelH, 0, 2)
        PanelServizioSI.Controls.Add(cmb2014_SIH, 1, 2)
        PanelServizioSI.Controls.Add(LabelW1, 0, 3)
        PanelServizioSI.Controls.Add(cmb2014_SIW, 1, 3)
        PanelServizioSI.Controls.Add(lblTipoH, 2, 2)
        PanelServizioSI.Controls.Add(lblTipoC, 2, 5)
        PanelServizioSI.Controls.Add(cmb2014_SIC, 1, 5)
        PanelServizioSI.Controls.Add(lblPrioritaAcs, 0, 4)
        PanelServizioSI.Controls.Add(cmb2014_PrioritaAcs, 1, 4)
        PanelServizioSI.Controls.Add(LabelC, 0, 5)
        PanelServizioSI.Controls.Add(tipCollegamentoCentrale, 2, 4)
        PanelServizioSI.Controls.Add(tipGeneratori2, 2, 6)
        PanelServizioSI.Controls.Add(chkRipartisciImpianto, 0, 8)
        PanelServizioSI.Controls.Add(PanelRipartizione, 1, 9)
        PanelServizioSI.Name = "PanelServizioSI"
        ' 
        ' lblValoreRipartizionePotenze
        ' 
        resources.ApplyResources(lblValoreRipartizionePotenze, "lblValoreRipartizionePotenze")
        lblValoreRipartizionePotenze.BackColor = Color.White
        lblValoreRipartizionePotenze.Name = "lblValoreRipartizionePotenze"
        ' 
        ' cmbRipartizionePotenze
        ' 
        cmbRipartizionePotenze.DisplayMember = "Text"
        resources.ApplyResources(cmbRipartizionePotenze, "cmbRipartizionePotenze")
        cmbRipartizionePotenze.DrawMode = DrawMode.OwnerDrawFixed
        cmbRipartizionePotenze.DropDownStyle = ComboBoxStyle.DropDownList
        cmbRipartizionePotenze.ForeColor = Color.Black
        cmbRipartizionePotenze.FormattingEnabled = True
        cmbRipartizionePotenze.Name = "cmbRipartizionePotenze"
        cmbRipartizionePotenze.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ' 
        ' Label1
        ' 
        resources.ApplyResources(Label1, "Label1")
        Label1.BackColor = Color.White
        Label1.Name = "Label1"
        ' 
        ' txtNomeCentrale
        ' 
        txtNomeCentrale.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtNomeCentrale.AutoCompleteCustomSource"), resources.GetString("txtNomeCentrale.AutoCompleteCustomSource1"), resources.GetString("txtNomeCentrale.AutoCompleteCustomSource2")})
        txtNomeCentrale.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtNomeCentrale.AutoCompleteSource = AutoCompleteSource.CustomSource
        resources.ApplyResources(txtNomeCentrale, "txtNomeCentrale")
        txtNomeCentrale.Name = "txtNomeCentrale"
        ' 
        ' Label5
        ' 
        resources.ApplyResources(Label5, "Label5")
        Label5.BackColor = Color.White
        Label5.Name = "Label5"
        ' 
        ' cmb2014_Servizio
        ' 
        cmb2014_Servizio.DisplayMember = "Text"
        resources.ApplyResources(cmb2014_Servizio, "cmb2014_Servizio")
        cmb2014_Servizio.DrawMode = DrawMode.OwnerDrawFixed
        cmb2014_Servizio.DropDownStyle = ComboBoxStyle.DropDownList
        cmb2014_Servizio.ForeColor = Color.Black
        cmb2014_Servizio.FormattingEnabled = True
        cmb2014_Servizio.Name = "cmb2014_Servizio"
        cmb2014_Servizio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ' 
        ' cmbUTA
        ' 
        cmbUTA.DisplayMember = "Text"
        resources.ApplyResources(cmbUTA, "cmbUTA")
        cmbUTA.DrawMode = DrawMode.OwnerDrawFixed
        cmbUTA.DropDownStyle = ComboBoxStyle.DropDownList
        cmbUTA.ForeColor = Color.Black
        cmbUTA.FormattingEnabled = True
        cmbUTA.Name = "cmbUTA"
        cmbUTA.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ' 
        ' chkUTA
        ' 
        resources.ApplyResources(chkUTA, "chkUTA")
        chkUTA.BackColor = Color.White
        chkUTA.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        chkUTA.Name = "chkUTA"
        chkUTA.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ' 
        ' cmbPrioritàCT
        ' 
        cmbPrioritàCT.DisplayMember = "Text"
        resources.ApplyResources(cmbPrioritàCT, "cmbPrioritàCT")
        cmbPrioritàCT.DrawMode = DrawMode.OwnerDrawFixed
        cmbPrioritàCT.DropDownStyle = ComboBoxStyle.DropDownList
        cmbPrioritàCT.ForeColor = Color.Black
        cmbPrioritàCT.FormattingEnabled = True
        cmbPrioritàCT.Name = "cmbPrioritàCT"
        cmbPrioritàCT.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ' 
        ' LabelFunz
        ' 
        resources.ApplyResources(LabelFunz, "LabelFunz")
        LabelFunz.BackColor = Color.White
        LabelFunz.Name = "LabelFunz"
        ' 
        ' LabelH
        ' 
        resources.ApplyResources(LabelH, "LabelH")
        LabelH.BackColor = Color.White
        LabelH.Name = "LabelH"
        ' 
        ' cmb2014_SIH
        ' 
        cmb2014_SIH.DisplayMember = "Text"
        resources.ApplyResources(cmb2014_SIH, "cmb2014_SIH")
        cmb2014_SIH.DrawMode = DrawMode.OwnerDrawFixed
        cmb2014_SIH.DropDownStyle = ComboBoxStyle.DropDownList
        cmb2014_SIH.ForeColor = Color.Black
        cmb2014_SIH.FormattingEnabled = True
        cmb2014_SIH.Name = "cmb2014_SIH"
        cmb2014_SIH.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ' 
        ' LabelW1
        ' 
        resources.ApplyResources(LabelW1, "LabelW1")
        LabelW1.BackColor = Color.White
        LabelW1.Name = "LabelW1"
        ' 
        ' cmb2014_SIW
        ' 
        cmb2014_SIW.DisplayMember = "Text"
        resources.ApplyResources(cmb2014_SIW, "cmb2014_SIW")
        cmb2014_SIW.DrawMode = DrawMode.OwnerDrawFixed
        cmb2014_SIW.DropDownStyle = ComboBoxStyle.DropDownList
        cmb2014_SIW.ForeColor = Color.Black
        cmb2014_SIW.FormattingEnabled = True
        cmb2014_SIW.Name = "cmb2014_SIW"
        cmb2014_SIW.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ' 
        ' lblTipoH
        ' 
        resources.ApplyResources(lblTipoH, "lblTipoH")
        lblTipoH.BackColor = Color.White
        lblTipoH.Name = "lblTipoH"
        ' 
        ' lblTipoC
        ' 
        resources.ApplyResources(lblTipoC, "lblTipoC")
        lblTipoC.BackColor = Color.White
        lblTipoC.Name = "lblTipoC"
        ' 
        ' cmb2014_SIC
        ' 
        cmb2014_SIC.DisplayMember = "Text"
        resources.ApplyResources(cmb2014_SIC, "cmb2014_SIC")
        cmb2014_SIC.DrawMode = DrawMode.OwnerDrawFixed
        cmb2014_SIC.DropDownStyle = ComboBoxStyle.DropDownList
        cmb2014_SIC.ForeColor = Color.Black
        cmb2014_SIC.FormattingEnabled = True
        cmb2014_SIC.Name = "cmb2014_SIC"
        cmb2014_SIC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ' 
        ' lblPrioritaAcs
        ' 
        resources.ApplyResources(lblPrioritaAcs, "lblPrioritaAcs")
        lblPrioritaAcs.BackColor = Color.White
        lblPrioritaAcs.Name = "lblPrioritaAcs"
        ' 
        ' cmb2014_PrioritaAcs
        ' 
        cmb2014_PrioritaAcs.DisplayMember = "Text"
        resources.ApplyResources(cmb2014_PrioritaAcs, "cmb2014_PrioritaAcs")
        cmb2014_PrioritaAcs.DrawMode = DrawMode.OwnerDrawFixed
        cmb2014_PrioritaAcs.DropDownStyle = ComboBoxStyle.DropDownList
        cmb2014_PrioritaAcs.ForeColor = Color.Black
        cmb2014_PrioritaAcs.FormattingEnabled = True
        cmb2014_PrioritaAcs.Name = "cmb2014_PrioritaAcs"
        cmb2014_PrioritaAcs.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ' 
        ' LabelC
        ' 
        resources.ApplyResources(LabelC, "LabelC")
        LabelC.BackColor = Color.White
        LabelC.Name = "LabelC"
        ' 
        ' tipCollegamentoCentrale
        ' 
        tipCollegamentoCentrale.Cursor = Cursors.Hand
        resources.ApplyResources(tipCollegamentoCentrale, "tipCollegamentoCentrale")
        tipCollegamentoCentrale.Name = "tipCollegamentoCentrale"
        tipCollegamentoCentrale.TabStop = False
        ' 
        ' tipGeneratori2
        ' 
        tipGeneratori2.Cursor = Cursors.Hand
        resources.ApplyResources(tipGeneratori2, "tipGeneratori2")
        tipGeneratori2.Name = "tipGeneratori2"
        tipGeneratori2.TabStop = False
        ' 
        ' chkRipartisciImpianto
        ' 
        resources.ApplyResources(chkRipartisciImpianto, "chkRipartisciImpianto")
        chkRipartisciImpianto.BackColor = Color.White
        chkRipartisciImpianto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        chkRipartisciImpianto.Name = "chkRipartisciImpianto"
        chkRipartisciImpianto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ' 
        ' PanelRipartizione
        ' 
        PanelRipartizione.Controls.Add(lblUM)
        PanelRipartizione.Controls.Add(txtValoreRipartizionePotenze)
        resources.ApplyResources(PanelRipartizione, "PanelRipartizione")
        PanelRipartizione.Name = "PanelRipartizione"
        ' 
        ' lblUM
        ' 
        lblUM.BackColor = Color.White
        resources.ApplyResources(lblUM, "lblUM")
        lblUM.Name = "lblUM"
        ' 
        ' txtValoreRipartizionePotenze
        ' 
        txtValoreRipartizionePotenze.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        resources.ApplyResources(txtValoreRipartizionePotenze, "txtValoreRipartizionePotenze")
        txtValoreRipartizionePotenze.Name = "txtValoreRipartizionePotenze"
        txtValoreRipartizionePotenze.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        txtValoreRipartizionePotenze.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        txtValoreRipartizionePotenze.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        txtValoreRipartizionePotenze.ValoreMaxValidazione = 0R
        txtValoreRipartizionePotenze.ValoreMinValidazione = 0R
        ' 
        ' ExpandablePanelGeneratori
        ' 
        ExpandablePanelGeneratori.CanvasColor = SystemColors.Control
        ExpandablePanelGeneratori.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ExpandablePanelGeneratori.Controls.Add(PanelGeneratori)
        ExpandablePanelGeneratori.DisabledBackColor = Color.Empty
        resources.ApplyResources(ExpandablePanelGeneratori, "ExpandablePanelGeneratori")
        ExpandablePanelGeneratori.Name = "ExpandablePanelGeneratori"
        ExpandablePanelGeneratori.Style.Alignment = StringAlignment.Center
        ExpandablePanelGeneratori.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandablePanelGeneratori.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        ExpandablePanelGeneratori.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        ExpandablePanelGeneratori.Style.GradientAngle = 90
        ExpandablePanelGeneratori.TitleStyle.Alignment = StringAlignment.Center
        ExpandablePanelGeneratori.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandablePanelGeneratori.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        ExpandablePanelGeneratori.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        ExpandablePanelGeneratori.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        ExpandablePanelGeneratori.TitleStyle.GradientAngle = 90
        ' 
        ' PanelGeneratori
        ' 
        resources.ApplyResources(PanelGeneratori, "PanelGeneratori")
        PanelGeneratori.BackColor = Color.White
        PanelGeneratori.Controls.Add(PanelElencoGeneratori)
        PanelGeneratori.Controls.Add(PanelFunzionamentoGen)
        PanelGeneratori.Name = "PanelGeneratori"
        ' 
        ' PanelElencoGeneratori
        ' 
        resources.ApplyResources(PanelElencoGeneratori, "PanelElencoGeneratori")
        PanelElencoGeneratori.BackColor = Color.White
        PanelElencoGeneratori.Controls.Add(ToolStrip_Confronta)
        PanelElencoGeneratori.Controls.Add(AdvTree1)
        PanelElencoGeneratori.Name = "PanelElencoGeneratori"
        ' 
        ' AdvTree1
        ' 
        AdvTree1.AccessibleRole = AccessibleRole.Outline
        AdvTree1.AllowDrop = True
        AdvTree1.BackColor = SystemColors.Window
        AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(AdvTree1, "AdvTree1")
        AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        AdvTree1.Name = "AdvTree1"
        AdvTree1.NodesConnector = NodeConnector1
        AdvTree1.NodeStyle = ElementStyle1
        AdvTree1.PathSeparator = ";"
        AdvTree1.Styles.Add(ElementStyle1)
        ' 
        ' NodeConnector1
        ' 
        NodeConnector1.LineColor = SystemColors.ControlText
        ' 
        ' ElementStyle1
        ' 
        ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ElementStyle1.Name = "ElementStyle1"
        ElementStyle1.TextColor = SystemColors.ControlText
        ' 
        ' ExpandablePanelComputo
        ' 
        resources.ApplyResources(ExpandablePanelComputo, "ExpandablePanelComputo")
        ExpandablePanelComputo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ExpandablePanelComputo.Controls.Add(PanelMite)
        ExpandablePanelComputo.DisabledBackColor = Color.Empty
        ExpandablePanelComputo.Name = "ExpandablePanelComputo"
        ExpandablePanelComputo.Style.Alignment = StringAlignment.Center
        ExpandablePanelComputo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandablePanelComputo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        ExpandablePanelComputo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        ExpandablePanelComputo.Style.GradientAngle = 90
        ExpandablePanelComputo.TitleStyle.Alignment = StringAlignment.Center
        ExpandablePanelComputo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandablePanelComputo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        ExpandablePanelComputo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        ExpandablePanelComputo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        ExpandablePanelComputo.TitleStyle.GradientAngle = 90
        ' 
        ' PanelMite
        ' 
        resources.ApplyResources(PanelMite, "PanelMite")
        PanelMite.BackColor = Color.Transparent
        PanelMite.Controls.Add(TableLayoutPanel1)
        PanelMite.Name = "PanelMite"
        ' 
        ' TableLayoutPanel1
        ' 
        resources.ApplyResources(TableLayoutPanel1, "TableLayoutPanel1")
        TableLayoutPanel1.BackColor = Color.White
        TableLayoutPanel1.Controls.Add(lblMite, 0, 0)
        TableLayoutPanel1.Controls.Add(Label116, 2, 4)
        TableLayoutPanel1.Controls.Add(Label113, 0, 3)
        TableLayoutPanel1.Controls.Add(txtCostoTotale, 1, 4)
        TableLayoutPanel1.Controls.Add(Label115, 0, 4)
        TableLayoutPanel1.Controls.Add(Label112, 2, 3)
        TableLayoutPanel1.Controls.Add(lblCostoMite, 0, 1)
        TableLayoutPanel1.Controls.Add(txtCostoIVA, 1, 3)
        TableLayoutPanel1.Controls.Add(lblCostoNonMite, 0, 2)
        TableLayoutPanel1.Controls.Add(txtCostoNonMite, 1, 2)
        TableLayoutPanel1.Controls.Add(lblUMCostoNonMite, 2, 2)
        TableLayoutPanel1.Controls.Add(cmbMite, 1, 0)
        TableLayoutPanel1.Controls.Add(txtMite, 3, 0)
        TableLayoutPanel1.Controls.Add(lblUMCostoMite, 2, 1)
        TableLayoutPanel1.Controls.Add(txtCostoMite, 1, 1)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        ' 
        ' lblMite
        ' 
        resources.ApplyResources(lblMite, "lblMite")
        lblMite.Cursor = Cursors.Default
        lblMite.ForeColor = SystemColors.ControlText
        lblMite.Name = "lblMite"
        ' 
        ' Label116
        ' 
        resources.ApplyResources(Label116, "Label116")
        Label116.BackColor = Color.Transparent
        Label116.Cursor = Cursors.Default
        Label116.ForeColor = SystemColors.WindowText
        Label116.Name = "Label116"
        ' 
        ' Label113
        ' 
        resources.ApplyResources(Label113, "Label113")
        Label113.Cursor = Cursors.Default
        Label113.ForeColor = SystemColors.ControlText
        Label113.Name = "Label113"
        ' 
        ' txtCostoTotale
        ' 
        resources.ApplyResources(txtCostoTotale, "txtCostoTotale")
        txtCostoTotale.BackColor = Color.Transparent
        txtCostoTotale.Cursor = Cursors.Default
        txtCostoTotale.ForeColor = SystemColors.ControlText
        txtCostoTotale.Name = "txtCostoTotale"
        ' 
        ' Label115
        ' 
        resources.ApplyResources(Label115, "Label115")
        Label115.Cursor = Cursors.Default
        Label115.ForeColor = SystemColors.ControlText
        Label115.Name = "Label115"
        ' 
        ' Label112
        ' 
        resources.ApplyResources(Label112, "Label112")
        Label112.BackColor = Color.Transparent
        Label112.Cursor = Cursors.Default
        Label112.ForeColor = SystemColors.WindowText
        Label112.Name = "Label112"
        ' 
        ' lblCostoMite
        ' 
        resources.ApplyResources(lblCostoMite, "lblCostoMite")
        lblCostoMite.Cursor = Cursors.Default
        lblCostoMite.ForeColor = SystemColors.ControlText
        lblCostoMite.Name = "lblCostoMite"
        ' 
        ' txtCostoIVA
        ' 
        txtCostoIVA.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        resources.ApplyResources(txtCostoIVA, "txtCostoIVA")
        txtCostoIVA.Name = "txtCostoIVA"
        txtCostoIVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        txtCostoIVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        txtCostoIVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        txtCostoIVA.ValoreMaxValidazione = 0R
        txtCostoIVA.ValoreMinValidazione = 0R
        ' 
        ' lblCostoNonMite
        ' 
        resources.ApplyResources(lblCostoNonMite, "lblCostoNonMite")
        lblCostoNonMite.Cursor = Cursors.Default
        lblCostoNonMite.ForeColor = SystemColors.ControlText
        lblCostoNonMite.Name = "lblCostoNonMite"
        ' 
        ' txtCostoNonMite
        ' 
        txtCostoNonMite.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        resources.ApplyResources(txtCostoNonMite, "txtCostoNonMite")
        txtCostoNonMite.Name = "txtCostoNonMite"
        txtCostoNonMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        txtCostoNonMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        txtCostoNonMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        txtCostoNonMite.ValoreMaxValidazione = 0R
        txtCostoNonMite.ValoreMinValidazione = 0R
        ' 
        ' lblUMCostoNonMite
        ' 
        resources.ApplyResources(lblUMCostoNonMite, "lblUMCostoNonMite")
        lblUMCostoNonMite.BackColor = Color.Transparent
        lblUMCostoNonMite.Cursor = Cursors.Default
        lblUMCostoNonMite.ForeColor = SystemColors.WindowText
        lblUMCostoNonMite.Name = "lblUMCostoNonMite"
        ' 
        ' cmbMite
        ' 
        TableLayoutPanel1.SetColumnSpan(cmbMite, 2)
        cmbMite.DisplayMember = "Text"
        resources.ApplyResources(cmbMite, "cmbMite")
        cmbMite.DrawMode = DrawMode.OwnerDrawFixed
        cmbMite.DropDownStyle = ComboBoxStyle.DropDownList
        cmbMite.ForeColor = Color.Black
        cmbMite.FormattingEnabled = True
        cmbMite.Name = "cmbMite"
        cmbMite.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ' 
        ' txtMite
        ' 
        resources.ApplyResources(txtMite, "txtMite")
        txtMite.BackColor = Color.Transparent
        txtMite.Cursor = Cursors.Default
        txtMite.ForeColor = SystemColors.ControlText
        txtMite.Name = "txtMite"
        ' 
        ' lblUMCostoMite
        ' 
        resources.ApplyResources(lblUMCostoMite, "lblUMCostoMite")
        lblUMCostoMite.BackColor = Color.Transparent
        lblUMCostoMite.Cursor = Cursors.Default
        lblUMCostoMite.ForeColor = SystemColors.WindowText
        lblUMCostoMite.Name = "lblUMCostoMite"
        ' 
        ' txtCostoMite
        ' 
        txtCostoMite.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        resources.ApplyResources(txtCostoMite, "txtCostoMite")
        txtCostoMite.Name = "txtCostoMite"
        txtCostoMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        txtCostoMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        txtCostoMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        txtCostoMite.ValoreMaxValidazione = 0R
        txtCostoMite.ValoreMinValidazione = 0R
        ' 
        ' ExpandablePanelUI
        ' 
        ExpandablePanelUI.CanvasColor = SystemColors.Control
        ExpandablePanelUI.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        ExpandablePanelUI.Controls.Add(PanelUI)
        ExpandablePanelUI.DisabledBackColor = Color.Empty
        resources.ApplyResources(ExpandablePanelUI, "ExpandablePanelUI")
        ExpandablePanelUI.HideControlsWhenCollapsed = True
        ExpandablePanelUI.Name = "ExpandablePanelUI"
        ExpandablePanelUI.Style.Alignment = StringAlignment.Center
        ExpandablePanelUI.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandablePanelUI.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        ExpandablePanelUI.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        ExpandablePanelUI.Style.GradientAngle = 90
        ExpandablePanelUI.TitleStyle.Alignment = StringAlignment.Center
        ExpandablePanelUI.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandablePanelUI.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        ExpandablePanelUI.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        ExpandablePanelUI.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        ExpandablePanelUI.TitleStyle.GradientAngle = 90
        ' 
        ' PanelUI
        ' 
        PanelUI.BackColor = Color.White
        PanelUI.Controls.Add(lstUI)
        resources.ApplyResources(PanelUI, "PanelUI")
        PanelUI.Name = "PanelUI"
        ' 
        ' lstUI
        ' 
        lstUI.Columns.AddRange(New ColumnHeader() {ColumnHeader1, ColumnHeader2, ColumnHeader3, ColumnHeader4})
        resources.ApplyResources(lstUI, "lstUI")
        lstUI.FullRowSelect = True
        lstUI.GridLines = True
        lstUI.HeaderStyle = ColumnHeaderStyle.Nonclickable
        lstUI.HideSelection = False
        lstUI.Name = "lstUI"
        lstUI.UseCompatibleStateImageBehavior = False
        lstUI.View = View.Details
        ' 
        ' ColumnHeader1
        ' 
        resources.ApplyResources(ColumnHeader1, "ColumnHeader1")
        ' 
        ' ColumnHeader2
        ' 
        resources.ApplyResources(ColumnHeader2, "ColumnHeader2")
        ' 
        ' ColumnHeader3
        ' 
        resources.ApplyResources(ColumnHeader3, "ColumnHeader3")
        ' 
        ' ColumnHeader4
        ' 
        resources.ApplyResources(ColumnHeader4, "ColumnHeader4")
        ' 
        ' ContextMenuStrip1
        ' 
        resources.ApplyResources(ContextMenuStrip1, "ContextMenuStrip1")
        ContextMenuStrip1.Items.AddRange(New ToolStripItem() {NuovoToolStripMenuItem, NuovoGeneratoreToolStripMenuItem, EliminaToolStripMenuItem, DuplicaToolStripMenuItem, ToolStripMenuItem1, PrimaToolStripMenuItem, DopoToolStripMenuItem})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ' 
        ' NuovoToolStripMenuItem
        ' 
        NuovoToolStripMenuItem.Name = "NuovoToolStripMenuItem"
        resources.ApplyResources(NuovoToolStripMenuItem, "NuovoToolStripMenuItem")
        ' 
        ' NuovoGeneratoreToolStripMenuItem
        ' 
        NuovoGeneratoreToolStripMenuItem.Name = "NuovoGeneratoreToolStripMenuItem"
        resources.ApplyResources(NuovoGeneratoreToolStripMenuItem, "NuovoGeneratoreToolStripMenuItem")
        ' 
        ' EliminaToolStripMenuItem
        ' 
        EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        resources.ApplyResources(EliminaToolStripMenuItem, "EliminaToolStripMenuItem")
        ' 
        ' DuplicaToolStripMenuItem
        ' 
        DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
        resources.ApplyResources(DuplicaToolStripMenuItem, "DuplicaToolStripMenuItem")
        ' 
        ' ToolStripMenuItem1
        ' 
        ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(ToolStripMenuItem1, "ToolStripMenuItem1")
        ' 
        ' PrimaToolStripMenuItem
        ' 
        PrimaToolStripMenuItem.Name = "PrimaToolStripMenuItem"
        resources.ApplyResources(PrimaToolStripMenuItem, "PrimaToolStripMenuItem")
        ' 
        ' DopoToolStripMenuItem
        ' 
        DopoToolStripMenuItem.Name = "DopoToolStripMenuItem"
        resources.ApplyResources(DopoToolStripMenuItem, "DopoToolStripMenuItem")
        ' 
        ' ctrGestioneGeneratori
        ' 
        resources.ApplyResources(Me, "$this")
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.White
        Controls.Add(ExpandablePanelGeneratori)
        Controls.Add(ExpandablePanelComputo)
        Controls.Add(ExpandablePanelUI)
        Controls.Add(ExpandablePanelServizioSI)
        Name = "ctrGestioneGeneratori"
        ToolStrip_Confronta.ResumeLayout(False)
        ToolStrip_Confronta.PerformLayout()
        PanelFunzionamentoGen.ResumeLayout(False)
        PanelDescrizione.ResumeLayout(False)
        PanelFunzionamento.ResumeLayout(False)
        PanelFunzionamento.PerformLayout()
        CType(tipGeneratori, ComponentModel.ISupportInitialize).EndInit()
        ExpandablePanelServizioSI.ResumeLayout(False)
        ExpandablePanelServizioSI.PerformLayout()
        PanelServizioSI.ResumeLayout(False)
        PanelServizioSI.PerformLayout()
        CType(tipCollegamentoCentrale, ComponentModel.ISupportInitialize).EndInit()
        CType(tipGeneratori2, ComponentModel.ISupportInitialize).EndInit()
        PanelRipartizione.ResumeLayout(False)
        PanelRipartizione.PerformLayout()
        ExpandablePanelGeneratori.ResumeLayout(False)
        ExpandablePanelGeneratori.PerformLayout()
        PanelGeneratori.ResumeLayout(False)
        PanelGeneratori.PerformLayout()
        PanelElencoGeneratori.ResumeLayout(False)
        CType(AdvTree1, ComponentModel.ISupportInitialize).EndInit()
        ExpandablePanelComputo.ResumeLayout(False)
        ExpandablePanelComputo.PerformLayout()
        PanelMite.ResumeLayout(False)
        PanelMite.PerformLayout()
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        ExpandablePanelUI.ResumeLayout(False)
        PanelUI.ResumeLayout(False)
        ContextMenuStrip1.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub


End Class
