Partial Class frmSingoloGeneratore
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSingoloGeneratore))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PanelCombDatiGenerali = New System.Windows.Forms.Panel()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.cmbSistemaGenerazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkDetagliComb = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.txtPnTarga = New System.Windows.Forms.TextBox()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.cmbTipoBiomassa2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.cmbTipoVentilatore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtMarca = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtModello = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbFunzionamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbBruciatore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbClassificazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipologia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelCombAltriDatiGenerali = New System.Windows.Forms.Panel()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.cmbIsolamentoInvolucro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtMateriale = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtPeso = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbPosizione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbInstallazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbUtilizzo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.PanelParametri = New System.Windows.Forms.Panel()
        Me.PanelCombCondens = New System.Windows.Forms.Panel()
        Me.CtrArchivioTitolino6 = New ctrArchivioTitolino()
        Me.txtEtaS = New System.Windows.Forms.TextBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.txtTMaxScaricoFiumi_Nom = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtCO2gas_Min = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.cmbTipoModulazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtTMaxScaricoFiumi_Min = New System.Windows.Forms.TextBox()
        Me.txtCO2gas_Nom = New System.Windows.Forms.TextBox()
        Me.PanelCombAUX = New System.Windows.Forms.Panel()
        Me.CtrArchivioTitolino5 = New ctrArchivioTitolino()
        Me.PanelAux0 = New System.Windows.Forms.Panel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txt0W = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Panel100NONSeparati = New System.Windows.Forms.Panel()
        Me.txt30Wtot = New System.Windows.Forms.TextBox()
        Me.txt100Wtot = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Panel100Separati = New System.Windows.Forms.Panel()
        Me.txt30Wp = New System.Windows.Forms.TextBox()
        Me.txt100Wbr = New System.Windows.Forms.TextBox()
        Me.txt30Wbr = New System.Windows.Forms.TextBox()
        Me.txt100Wp = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.chkContributiSeparati100 = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PanelCombPerdite = New System.Windows.Forms.Panel()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txt30Pch = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txt100Pch = New System.Windows.Forms.TextBox()
        Me.txtPerditeMantelloCaricoMinimo = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txt100Pm = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtOStandBy = New System.Windows.Forms.TextBox()
        Me.txt0Pch = New System.Windows.Forms.TextBox()
        Me.PanelCombACS = New System.Windows.Forms.Panel()
        Me.CtrArchivioTitolino4 = New ctrArchivioTitolino()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtACS_Portata_Intermedia = New System.Windows.Forms.TextBox()
        Me.txtACS_Portata_Minima = New System.Windows.Forms.TextBox()
        Me.txtACS_Portata_Nom = New System.Windows.Forms.TextBox()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtACS_Potenza_Utile = New System.Windows.Forms.TextBox()
        Me.txtACS_Potenza_Minima = New System.Windows.Forms.TextBox()
        Me.txtACS_Potenza_Nom = New System.Windows.Forms.TextBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.PanelCombH = New System.Windows.Forms.Panel()
        Me.CtrArchivioTitolino3 = New ctrArchivioTitolino()
        Me.txt1Pu100 = New System.Windows.Forms.TextBox()
        Me.txt3Eta100 = New System.Windows.Forms.TextBox()
        Me.txtEta3_Min = New System.Windows.Forms.TextBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.txtEta2_Min = New System.Windows.Forms.TextBox()
        Me.txt2Eta100 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.txtPuNomMin_3 = New System.Windows.Forms.TextBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.txtPuNomMin_2 = New System.Windows.Forms.TextBox()
        Me.txt3Eta30 = New System.Windows.Forms.TextBox()
        Me.txt2Pu100 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txt3Pu100 = New System.Windows.Forms.TextBox()
        Me.txt1Eta100 = New System.Windows.Forms.TextBox()
        Me.txt2Eta30 = New System.Windows.Forms.TextBox()
        Me.txtEta1_Min = New System.Windows.Forms.TextBox()
        Me.txtPuNomMin_1 = New System.Windows.Forms.TextBox()
        Me.txt1Eta30 = New System.Windows.Forms.TextBox()
        Me.txt3Pu30 = New System.Windows.Forms.TextBox()
        Me.txt1Pu30 = New System.Windows.Forms.TextBox()
        Me.txt2Pu30 = New System.Windows.Forms.TextBox()
        Me.txt1Portata100 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txt1Portata30 = New System.Windows.Forms.TextBox()
        Me.PanelCombUso = New System.Windows.Forms.Panel()
        Me.CtrArchivioTitolino2 = New ctrArchivioTitolino()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PanelCombTRif = New System.Windows.Forms.Panel()
        Me.PanelCaso3 = New System.Windows.Forms.Panel()
        Me.txtTRitornoRiferimento3 = New System.Windows.Forms.TextBox()
        Me.txtTMandataRiferimento3 = New System.Windows.Forms.TextBox()
        Me.txtTMediaProva3 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Panelcaso2 = New System.Windows.Forms.Panel()
        Me.txtTMediaProva2 = New System.Windows.Forms.TextBox()
        Me.txtTMandataRiferimento2 = New System.Windows.Forms.TextBox()
        Me.txtTRitornoRiferimento2 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.PanelCaso1 = New System.Windows.Forms.Panel()
        Me.txtTMandataRiferimento1 = New System.Windows.Forms.TextBox()
        Me.txtTRitornoRiferimento1 = New System.Windows.Forms.TextBox()
        Me.txtTMediaProva1 = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.PanelCaso = New System.Windows.Forms.Panel()
        Me.cmbCaso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CtrArchivioTitolino1 = New ctrArchivioTitolino()
        Me.cmbFiammaPilotaACS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.cmbTipoProduzioneACS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoApparecchioACS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtRendStagACS = New System.Windows.Forms.TextBox()
        Me.cmbTipologiaBollitoreACS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelCombDatiGenerali.SuspendLayout()
        Me.PanelCombAltriDatiGenerali.SuspendLayout()
        Me.PanelParametri.SuspendLayout()
        Me.PanelCombCondens.SuspendLayout()
        Me.PanelCombAUX.SuspendLayout()
        Me.PanelAux0.SuspendLayout()
        Me.Panel100NONSeparati.SuspendLayout()
        Me.Panel100Separati.SuspendLayout()
        Me.PanelCombPerdite.SuspendLayout()
        Me.PanelCombACS.SuspendLayout()
        Me.PanelCombH.SuspendLayout()
        Me.PanelCombUso.SuspendLayout()
        Me.PanelCombTRif.SuspendLayout()
        Me.PanelCaso3.SuspendLayout()
        Me.Panelcaso2.SuspendLayout()
        Me.PanelCaso1.SuspendLayout()
        Me.PanelCaso.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelTitolo.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'TableLayoutPanel1
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        'OK_Button
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        'Cancel_Button
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        'PanelCombDatiGenerali
        resources.ApplyResources(Me.PanelCombDatiGenerali, "PanelCombDatiGenerali")
        Me.PanelCombDatiGenerali.Controls.Add(Me.SymbolBox1)
        Me.PanelCombDatiGenerali.Controls.Add(Me.cmbSistemaGenerazione)
        Me.PanelCombDatiGenerali.Controls.Add(Me.Label1)
        Me.PanelCombDatiGenerali.Controls.Add(Me.chkDetagliComb)
        Me.PanelCombDatiGenerali.Controls.Add(Me.Label100)
        Me.PanelCombDatiGenerali.Controls.Add(Me.txtPnTarga)
        Me.PanelCombDatiGenerali.Controls.Add(Me.Label101)
        Me.PanelCombDatiGenerali.Controls.Add(Me.cmbTipoBiomassa2)
        Me.PanelCombDatiGenerali.Controls.Add(Me.Label72)
        Me.PanelCombDatiGenerali.Controls.Add(Me.cmbTipoVentilatore)
        Me.PanelCombDatiGenerali.Controls.Add(Me.txtMarca)
        Me.PanelCombDatiGenerali.Controls.Add(Me.Label5)
        Me.PanelCombDatiGenerali.Controls.Add(Me.txtModello)
        Me.PanelCombDatiGenerali.Controls.Add(Me.Label13)
        Me.PanelCombDatiGenerali.Controls.Add(Me.Label17)
        Me.PanelCombDatiGenerali.Controls.Add(Me.Label16)
        Me.PanelCombDatiGenerali.Controls.Add(Me.Label15)
        Me.PanelCombDatiGenerali.Controls.Add(Me.Label14)
        Me.PanelCombDatiGenerali.Controls.Add(Me.cmbFunzionamento)
        Me.PanelCombDatiGenerali.Controls.Add(Me.cmbBruciatore)
        Me.PanelCombDatiGenerali.Controls.Add(Me.cmbCombustibile)
        Me.PanelCombDatiGenerali.Controls.Add(Me.cmbClassificazione)
        Me.PanelCombDatiGenerali.Controls.Add(Me.cmbTipologia)
        Me.PanelCombDatiGenerali.Name = "PanelCombDatiGenerali"
        'SymbolBox1
        Me.SymbolBox1.BackColor = System.Drawing.Color.White
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SymbolBox1, "SymbolBox1")
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Symbol = ChrW(61445)
        Me.SymbolBox1.SymbolColor = System.Drawing.Color.Gold
        Me.ToolTip1.SetToolTip(Me.SymbolBox1, resources.GetString("SymbolBox1.ToolTip"))
        'cmbSistemaGenerazione
        Me.cmbSistemaGenerazione.DisplayMember = "Text"
        Me.cmbSistemaGenerazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSistemaGenerazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbSistemaGenerazione, "cmbSistemaGenerazione")
        Me.cmbSistemaGenerazione.ForeColor = System.Drawing.Color.Black
        Me.cmbSistemaGenerazione.FormattingEnabled = True
        Me.cmbSistemaGenerazione.Name = "cmbSistemaGenerazione"
        Me.cmbSistemaGenerazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.cmbSistemaGenerazione, resources.GetString("cmbSistemaGenerazione.ToolTip"))
        'Label1
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        'chkDetagliComb
        Me.chkDetagliComb.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDetagliComb.FocusCuesEnabled = False
        resources.ApplyResources(Me.chkDetagliComb, "chkDetagliComb")
        Me.chkDetagliComb.Name = "chkDetagliComb"
        Me.chkDetagliComb.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        'Label100
        resources.ApplyResources(Me.Label100, "Label100")
        Me.Label100.Name = "Label100"
        'txtPnTarga
        resources.ApplyResources(Me.txtPnTarga, "txtPnTarga")
        Me.txtPnTarga.Name = "txtPnTarga"
        'Label101
        resources.ApplyResources(Me.Label101, "Label101")
        Me.Label101.Name = "Label101"
        'cmbTipoBiomassa2
        Me.cmbTipoBiomassa2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoBiomassa2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoBiomassa2.DropDownWidth = 583
        resources.ApplyResources(Me.cmbTipoBiomassa2, "cmbTipoBiomassa2")
        Me.cmbTipoBiomassa2.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoBiomassa2.FormattingEnabled = True
        Me.cmbTipoBiomassa2.Items.AddRange(New Object() {resources.GetString("cmbTipoBiomassa2.Items"), resources.GetString("cmbTipoBiomassa2.Items1"), resources.GetString("cmbTipoBiomassa2.Items2"), resources.GetString("cmbTipoBiomassa2.Items3")})
        Me.cmbTipoBiomassa2.Name = "cmbTipoBiomassa2"
        'Label72
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.Name = "Label72"
        'cmbTipoVentilatore
        Me.cmbTipoVentilatore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoVentilatore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoVentilatore.DropDownWidth = 400
        resources.ApplyResources(Me.cmbTipoVentilatore, "cmbTipoVentilatore")
        Me.cmbTipoVentilatore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoVentilatore.FormattingEnabled = True
        Me.cmbTipoVentilatore.Items.AddRange(New Object() {resources.GetString("cmbTipoVentilatore.Items"), resources.GetString("cmbTipoVentilatore.Items1"), resources.GetString("cmbTipoVentilatore.Items2"), resources.GetString("cmbTipoVentilatore.Items3"), resources.GetString("cmbTipoVentilatore.Items4")})
        Me.cmbTipoVentilatore.Name = "cmbTipoVentilatore"
        'txtMarca
        Me.txtMarca.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        resources.ApplyResources(Me.txtMarca, "txtMarca")
        Me.txtMarca.Name = "txtMarca"
        Me.ToolTip1.SetToolTip(Me.txtMarca, resources.GetString("txtMarca.ToolTip"))
        'Label5
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        'txtModello
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.txtModello.Name = "txtModello"
        Me.ToolTip1.SetToolTip(Me.txtModello, resources.GetString("txtModello.ToolTip"))
        'Label13
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        'Label17
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        'Label16
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        'Label15
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        'Label14
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        'cmbFunzionamento
        Me.cmbFunzionamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFunzionamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFunzionamento, "cmbFunzionamento")
        Me.cmbFunzionamento.ForeColor = System.Drawing.Color.Black
        Me.cmbFunzionamento.FormattingEnabled = True
        Me.cmbFunzionamento.Items.AddRange(New Object() {resources.GetString("cmbFunzionamento.Items"), resources.GetString("cmbFunzionamento.Items1")})
        Me.cmbFunzionamento.Name = "cmbFunzionamento"
        'cmbBruciatore
        Me.cmbBruciatore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbBruciatore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbBruciatore, "cmbBruciatore")
        Me.cmbBruciatore.ForeColor = System.Drawing.Color.Black
        Me.cmbBruciatore.FormattingEnabled = True
        Me.cmbBruciatore.Items.AddRange(New Object() {resources.GetString("cmbBruciatore.Items"), resources.GetString("cmbBruciatore.Items1")})
        Me.cmbBruciatore.Name = "cmbBruciatore"
        'cmbCombustibile
        Me.cmbCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbCombustibile, "cmbCombustibile")
        Me.cmbCombustibile.ForeColor = System.Drawing.Color.Black
        Me.cmbCombustibile.FormattingEnabled = True
        Me.cmbCombustibile.Items.AddRange(New Object() {resources.GetString("cmbCombustibile.Items"), resources.GetString("cmbCombustibile.Items1"), resources.GetString("cmbCombustibile.Items2"), resources.GetString("cmbCombustibile.Items3"), resources.GetString("cmbCombustibile.Items4"), resources.GetString("cmbCombustibile.Items5"), resources.GetString("cmbCombustibile.Items6"), resources.GetString("cmbCombustibile.Items7")})
        Me.cmbCombustibile.Name = "cmbCombustibile"
        'cmbClassificazione
        Me.cmbClassificazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbClassificazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbClassificazione, "cmbClassificazione")
        Me.cmbClassificazione.ForeColor = System.Drawing.Color.Black
        Me.cmbClassificazione.FormattingEnabled = True
        Me.cmbClassificazione.Items.AddRange(New Object() {resources.GetString("cmbClassificazione.Items"), resources.GetString("cmbClassificazione.Items1"), resources.GetString("cmbClassificazione.Items2"), resources.GetString("cmbClassificazione.Items3")})
        Me.cmbClassificazione.Name = "cmbClassificazione"
        'cmbTipologia
        Me.cmbTipologia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipologia, "cmbTipologia")
        Me.cmbTipologia.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologia.FormattingEnabled = True
        Me.cmbTipologia.Items.AddRange(New Object() {resources.GetString("cmbTipologia.Items"), resources.GetString("cmbTipologia.Items1"), resources.GetString("cmbTipologia.Items2")})
        Me.cmbTipologia.Name = "cmbTipologia"
        'PanelCombAltriDatiGenerali
        resources.ApplyResources(Me.PanelCombAltriDatiGenerali, "PanelCombAltriDatiGenerali")
        Me.PanelCombAltriDatiGenerali.Controls.Add(Me.Label73)
        Me.PanelCombAltriDatiGenerali.Controls.Add(Me.Label71)
        Me.PanelCombAltriDatiGenerali.Controls.Add(Me.cmbIsolamentoInvolucro)
        Me.PanelCombAltriDatiGenerali.Controls.Add(Me.txtMateriale)
        Me.PanelCombAltriDatiGenerali.Controls.Add(Me.Label11)
        Me.PanelCombAltriDatiGenerali.Controls.Add(Me.txtPeso)
        Me.PanelCombAltriDatiGenerali.Controls.Add(Me.Label10)
        Me.PanelCombAltriDatiGenerali.Controls.Add(Me.txtDescrizione)
        Me.PanelCombAltriDatiGenerali.Controls.Add(Me.Label6)
        Me.PanelCombAltriDatiGenerali.Controls.Add(Me.Label8)
        Me.PanelCombAltriDatiGenerali.Controls.Add(Me.cmbPosizione)
        Me.PanelCombAltriDatiGenerali.Controls.Add(Me.cmbInstallazione)
        Me.PanelCombAltriDatiGenerali.Controls.Add(Me.Label9)
        Me.PanelCombAltriDatiGenerali.Name = "PanelCombAltriDatiGenerali"
        'Label73
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.Name = "Label73"
        'Label71
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.Name = "Label71"
        'cmbIsolamentoInvolucro
        Me.cmbIsolamentoInvolucro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIsolamentoInvolucro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbIsolamentoInvolucro, "cmbIsolamentoInvolucro")
        Me.cmbIsolamentoInvolucro.ForeColor = System.Drawing.Color.Black
        Me.cmbIsolamentoInvolucro.FormattingEnabled = True
        Me.cmbIsolamentoInvolucro.Items.AddRange(New Object() {resources.GetString("cmbIsolamentoInvolucro.Items"), resources.GetString("cmbIsolamentoInvolucro.Items1"), resources.GetString("cmbIsolamentoInvolucro.Items2"), resources.GetString("cmbIsolamentoInvolucro.Items3"), resources.GetString("cmbIsolamentoInvolucro.Items4")})
        Me.cmbIsolamentoInvolucro.Name = "cmbIsolamentoInvolucro"
        'txtMateriale
        Me.txtMateriale.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtMateriale.AutoCompleteCustomSource"), resources.GetString("txtMateriale.AutoCompleteCustomSource1")})
        Me.txtMateriale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtMateriale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        resources.ApplyResources(Me.txtMateriale, "txtMateriale")
        Me.txtMateriale.Name = "txtMateriale"
        'Label11
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        'txtPeso
        resources.ApplyResources(Me.txtPeso, "txtPeso")
        Me.txtPeso.Name = "txtPeso"
        'Label10
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        'txtDescrizione
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
        'Label6
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        'Label8
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        'cmbPosizione
        Me.cmbPosizione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbPosizione, "cmbPosizione")
        Me.cmbPosizione.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizione.FormattingEnabled = True
        Me.cmbPosizione.Items.AddRange(New Object() {resources.GetString("cmbPosizione.Items"), resources.GetString("cmbPosizione.Items1")})
        Me.cmbPosizione.Name = "cmbPosizione"
        'cmbInstallazione
        Me.cmbInstallazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbInstallazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbInstallazione, "cmbInstallazione")
        Me.cmbInstallazione.ForeColor = System.Drawing.Color.Black
        Me.cmbInstallazione.FormattingEnabled = True
        Me.cmbInstallazione.Items.AddRange(New Object() {resources.GetString("cmbInstallazione.Items"), resources.GetString("cmbInstallazione.Items1"), resources.GetString("cmbInstallazione.Items2"), resources.GetString("cmbInstallazione.Items3")})
        Me.cmbInstallazione.Name = "cmbInstallazione"
        'Label9
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        'cmbUtilizzo
        Me.cmbUtilizzo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUtilizzo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbUtilizzo, "cmbUtilizzo")
        Me.cmbUtilizzo.ForeColor = System.Drawing.Color.Black
        Me.cmbUtilizzo.FormattingEnabled = True
        Me.cmbUtilizzo.Items.AddRange(New Object() {Me.ComboItem4, Me.ComboItem5, Me.ComboItem6})
        Me.cmbUtilizzo.Name = "cmbUtilizzo"
        'ComboItem4
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        'ComboItem5
        resources.ApplyResources(Me.ComboItem5, "ComboItem5")
        'ComboItem6
        resources.ApplyResources(Me.ComboItem6, "ComboItem6")
        'PanelParametri
        resources.ApplyResources(Me.PanelParametri, "PanelParametri")
        Me.PanelParametri.Controls.Add(Me.PanelCombCondens)
        Me.PanelParametri.Controls.Add(Me.PanelCombAUX)
        Me.PanelParametri.Controls.Add(Me.PanelCombPerdite)
        Me.PanelParametri.Controls.Add(Me.PanelCombACS)
        Me.PanelParametri.Controls.Add(Me.PanelCombH)
        Me.PanelParametri.Controls.Add(Me.PanelCombUso)
        Me.PanelParametri.Name = "PanelParametri"
        'PanelCombCondens
        resources.ApplyResources(Me.PanelCombCondens, "PanelCombCondens")
        Me.PanelCombCondens.Controls.Add(Me.CtrArchivioTitolino6)
        Me.PanelCombCondens.Controls.Add(Me.txtEtaS)
        Me.PanelCombCondens.Controls.Add(Me.Label105)
        Me.PanelCombCondens.Controls.Add(Me.Label130)
        Me.PanelCombCondens.Controls.Add(Me.Label129)
        Me.PanelCombCondens.Controls.Add(Me.txtTMaxScaricoFiumi_Nom)
        Me.PanelCombCondens.Controls.Add(Me.Label45)
        Me.PanelCombCondens.Controls.Add(Me.Label48)
        Me.PanelCombCondens.Controls.Add(Me.txtCO2gas_Min)
        Me.PanelCombCondens.Controls.Add(Me.Label42)
        Me.PanelCombCondens.Controls.Add(Me.cmbTipoModulazione)
        Me.PanelCombCondens.Controls.Add(Me.Label52)
        Me.PanelCombCondens.Controls.Add(Me.Label53)
        Me.PanelCombCondens.Controls.Add(Me.txtTMaxScaricoFiumi_Min)
        Me.PanelCombCondens.Controls.Add(Me.txtCO2gas_Nom)
        Me.PanelCombCondens.Name = "PanelCombCondens"
        'CtrArchivioTitolino6
        Me.CtrArchivioTitolino6.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrArchivioTitolino6, "CtrArchivioTitolino6")
        Me.CtrArchivioTitolino6.Name = "CtrArchivioTitolino6"
        Me.CtrArchivioTitolino6.Titolo = "Parametri CONDENSAZIONE"
        'txtEtaS
        resources.ApplyResources(Me.txtEtaS, "txtEtaS")
        Me.txtEtaS.Name = "txtEtaS"
        'Label105
        resources.ApplyResources(Me.Label105, "Label105")
        Me.Label105.Name = "Label105"
        'Label130
        resources.ApplyResources(Me.Label130, "Label130")
        Me.Label130.ForeColor = System.Drawing.Color.Gray
        Me.Label130.Name = "Label130"
        'Label129
        resources.ApplyResources(Me.Label129, "Label129")
        Me.Label129.ForeColor = System.Drawing.Color.Gray
        Me.Label129.Name = "Label129"
        'txtTMaxScaricoFiumi_Nom
        resources.ApplyResources(Me.txtTMaxScaricoFiumi_Nom, "txtTMaxScaricoFiumi_Nom")
        Me.txtTMaxScaricoFiumi_Nom.Name = "txtTMaxScaricoFiumi_Nom"
        'Label45
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        'Label48
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        'txtCO2gas_Min
        resources.ApplyResources(Me.txtCO2gas_Min, "txtCO2gas_Min")
        Me.txtCO2gas_Min.Name = "txtCO2gas_Min"
        'Label42
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        'cmbTipoModulazione
        Me.cmbTipoModulazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoModulazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoModulazione, "cmbTipoModulazione")
        Me.cmbTipoModulazione.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoModulazione.FormattingEnabled = True
        Me.cmbTipoModulazione.Items.AddRange(New Object() {resources.GetString("cmbTipoModulazione.Items"), resources.GetString("cmbTipoModulazione.Items1")})
        Me.cmbTipoModulazione.Name = "cmbTipoModulazione"
        'Label52
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        'Label53
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        'txtTMaxScaricoFiumi_Min
        resources.ApplyResources(Me.txtTMaxScaricoFiumi_Min, "txtTMaxScaricoFiumi_Min")
        Me.txtTMaxScaricoFiumi_Min.Name = "txtTMaxScaricoFiumi_Min"
        'txtCO2gas_Nom
        resources.ApplyResources(Me.txtCO2gas_Nom, "txtCO2gas_Nom")
        Me.txtCO2gas_Nom.Name = "txtCO2gas_Nom"
        'PanelCombAUX
        resources.ApplyResources(Me.PanelCombAUX, "PanelCombAUX")
        Me.PanelCombAUX.Controls.Add(Me.CtrArchivioTitolino5)
        Me.PanelCombAUX.Controls.Add(Me.PanelAux0)
        Me.PanelCombAUX.Controls.Add(Me.Panel100NONSeparati)
        Me.PanelCombAUX.Controls.Add(Me.Panel100Separati)
        Me.PanelCombAUX.Controls.Add(Me.Label26)
        Me.PanelCombAUX.Controls.Add(Me.chkContributiSeparati100)
        Me.PanelCombAUX.Controls.Add(Me.Label24)
        Me.PanelCombAUX.Name = "PanelCombAUX"
        'CtrArchivioTitolino5
        Me.CtrArchivioTitolino5.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrArchivioTitolino5, "CtrArchivioTitolino5")
        Me.CtrArchivioTitolino5.Name = "CtrArchivioTitolino5"
        Me.CtrArchivioTitolino5.Titolo = "Potenze AUSILIARI"
        'PanelAux0
        resources.ApplyResources(Me.PanelAux0, "PanelAux0")
        Me.PanelAux0.Controls.Add(Me.Label41)
        Me.PanelAux0.Controls.Add(Me.txt0W)
        Me.PanelAux0.Controls.Add(Me.Label60)
        Me.PanelAux0.Name = "PanelAux0"
        'Label41
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        'txt0W
        resources.ApplyResources(Me.txt0W, "txt0W")
        Me.txt0W.Name = "txt0W"
        'Label60
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        'Panel100NONSeparati
        resources.ApplyResources(Me.Panel100NONSeparati, "Panel100NONSeparati")
        Me.Panel100NONSeparati.Controls.Add(Me.txt30Wtot)
        Me.Panel100NONSeparati.Controls.Add(Me.txt100Wtot)
        Me.Panel100NONSeparati.Controls.Add(Me.Label21)
        Me.Panel100NONSeparati.Controls.Add(Me.Label58)
        Me.Panel100NONSeparati.Name = "Panel100NONSeparati"
        'txt30Wtot
        resources.ApplyResources(Me.txt30Wtot, "txt30Wtot")
        Me.txt30Wtot.Name = "txt30Wtot"
        'txt100Wtot
        resources.ApplyResources(Me.txt100Wtot, "txt100Wtot")
        Me.txt100Wtot.Name = "txt100Wtot"
        'Label21
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        'Label58
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        'Panel100Separati
        resources.ApplyResources(Me.Panel100Separati, "Panel100Separati")
        Me.Panel100Separati.Controls.Add(Me.txt30Wp)
        Me.Panel100Separati.Controls.Add(Me.txt100Wbr)
        Me.Panel100Separati.Controls.Add(Me.txt30Wbr)
        Me.Panel100Separati.Controls.Add(Me.txt100Wp)
        Me.Panel100Separati.Controls.Add(Me.Label27)
        Me.Panel100Separati.Controls.Add(Me.Label25)
        Me.Panel100Separati.Controls.Add(Me.Label56)
        Me.Panel100Separati.Name = "Panel100Separati"
        'txt30Wp
        resources.ApplyResources(Me.txt30Wp, "txt30Wp")
        Me.txt30Wp.Name = "txt30Wp"
        'txt100Wbr
        resources.ApplyResources(Me.txt100Wbr, "txt100Wbr")
        Me.txt100Wbr.Name = "txt100Wbr"
        'txt30Wbr
        resources.ApplyResources(Me.txt30Wbr, "txt30Wbr")
        Me.txt30Wbr.Name = "txt30Wbr"
        'txt100Wp
        resources.ApplyResources(Me.txt100Wp, "txt100Wp")
        Me.txt100Wp.Name = "txt100Wp"
        'Label27
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        'Label25
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        'Label56
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        'Label26
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.Gray
        Me.Label26.Name = "Label26"
        'chkContributiSeparati100
        resources.ApplyResources(Me.chkContributiSeparati100, "chkContributiSeparati100")
        Me.chkContributiSeparati100.Name = "chkContributiSeparati100"
        Me.chkContributiSeparati100.UseVisualStyleBackColor = True
        'Label24
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.ForeColor = System.Drawing.Color.Gray
        Me.Label24.Name = "Label24"
        'PanelCombPerdite
        resources.ApplyResources(Me.PanelCombPerdite, "PanelCombPerdite")
        Me.PanelCombPerdite.Controls.Add(Me.Label50)
        Me.PanelCombPerdite.Controls.Add(Me.Label51)
        Me.PanelCombPerdite.Controls.Add(Me.Line1)
        Me.PanelCombPerdite.Controls.Add(Me.Label23)
        Me.PanelCombPerdite.Controls.Add(Me.txt30Pch)
        Me.PanelCombPerdite.Controls.Add(Me.Label61)
        Me.PanelCombPerdite.Controls.Add(Me.txt100Pch)
        Me.PanelCombPerdite.Controls.Add(Me.txtPerditeMantelloCaricoMinimo)
        Me.PanelCombPerdite.Controls.Add(Me.Label57)
        Me.PanelCombPerdite.Controls.Add(Me.txt100Pm)
        Me.PanelCombPerdite.Controls.Add(Me.Label39)
        Me.PanelCombPerdite.Controls.Add(Me.Label55)
        Me.PanelCombPerdite.Controls.Add(Me.Label49)
        Me.PanelCombPerdite.Controls.Add(Me.Label47)
        Me.PanelCombPerdite.Controls.Add(Me.Label46)
        Me.PanelCombPerdite.Controls.Add(Me.Label59)
        Me.PanelCombPerdite.Controls.Add(Me.txtOStandBy)
        Me.PanelCombPerdite.Controls.Add(Me.txt0Pch)
        Me.PanelCombPerdite.Name = "PanelCombPerdite"
        'Label50
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.ForeColor = System.Drawing.Color.Gray
        Me.Label50.Name = "Label50"
        'Label51
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.ForeColor = System.Drawing.Color.Gray
        Me.Label51.Name = "Label51"
        'Line1
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.Name = "Line1"
        'Label23
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label23.Name = "Label23"
        'txt30Pch
        resources.ApplyResources(Me.txt30Pch, "txt30Pch")
        Me.txt30Pch.Name = "txt30Pch"
        'Label61
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.Name = "Label61"
        'txt100Pch
        resources.ApplyResources(Me.txt100Pch, "txt100Pch")
        Me.txt100Pch.Name = "txt100Pch"
        'txtPerditeMantelloCaricoMinimo
        resources.ApplyResources(Me.txtPerditeMantelloCaricoMinimo, "txtPerditeMantelloCaricoMinimo")
        Me.txtPerditeMantelloCaricoMinimo.Name = "txtPerditeMantelloCaricoMinimo"
        'Label57
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        'txt100Pm
        resources.ApplyResources(Me.txt100Pm, "txt100Pm")
        Me.txt100Pm.Name = "txt100Pm"
        'Label39
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        'Label55
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        'Label49
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        'Label47
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        'Label46
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        'Label59
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        'txtOStandBy
        resources.ApplyResources(Me.txtOStandBy, "txtOStandBy")
        Me.txtOStandBy.Name = "txtOStandBy"
        'txt0Pch
        resources.ApplyResources(Me.txt0Pch, "txt0Pch")
        Me.txt0Pch.Name = "txt0Pch"
        'PanelCombACS
        resources.ApplyResources(Me.PanelCombACS, "PanelCombACS")
        Me.PanelCombACS.Controls.Add(Me.CtrArchivioTitolino4)
        Me.PanelCombACS.Controls.Add(Me.Label28)
        Me.PanelCombACS.Controls.Add(Me.Label32)
        Me.PanelCombACS.Controls.Add(Me.Label33)
        Me.PanelCombACS.Controls.Add(Me.txtACS_Portata_Intermedia)
        Me.PanelCombACS.Controls.Add(Me.txtACS_Portata_Minima)
        Me.PanelCombACS.Controls.Add(Me.txtACS_Portata_Nom)
        Me.PanelCombACS.Controls.Add(Me.Label134)
        Me.PanelCombACS.Controls.Add(Me.Label40)
        Me.PanelCombACS.Controls.Add(Me.Label38)
        Me.PanelCombACS.Controls.Add(Me.txtACS_Potenza_Utile)
        Me.PanelCombACS.Controls.Add(Me.txtACS_Potenza_Minima)
        Me.PanelCombACS.Controls.Add(Me.txtACS_Potenza_Nom)
        Me.PanelCombACS.Controls.Add(Me.Label115)
        Me.PanelCombACS.Name = "PanelCombACS"
        'CtrArchivioTitolino4
        Me.CtrArchivioTitolino4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrArchivioTitolino4, "CtrArchivioTitolino4")
        Me.CtrArchivioTitolino4.Name = "CtrArchivioTitolino4"
        Me.CtrArchivioTitolino4.Titolo = "Potenze e portate per ACS"
        'Label28
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.ForeColor = System.Drawing.Color.Gray
        Me.Label28.Name = "Label28"
        'Label32
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.ForeColor = System.Drawing.Color.Gray
        Me.Label32.Name = "Label32"
        'Label33
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.ForeColor = System.Drawing.Color.Gray
        Me.Label33.Name = "Label33"
        'txtACS_Portata_Intermedia
        resources.ApplyResources(Me.txtACS_Portata_Intermedia, "txtACS_Portata_Intermedia")
        Me.txtACS_Portata_Intermedia.Name = "txtACS_Portata_Intermedia"
        'txtACS_Portata_Minima
        resources.ApplyResources(Me.txtACS_Portata_Minima, "txtACS_Portata_Minima")
        Me.txtACS_Portata_Minima.Name = "txtACS_Portata_Minima"
        'txtACS_Portata_Nom
        resources.ApplyResources(Me.txtACS_Portata_Nom, "txtACS_Portata_Nom")
        Me.txtACS_Portata_Nom.Name = "txtACS_Portata_Nom"
        'Label134
        resources.ApplyResources(Me.Label134, "Label134")
        Me.Label134.Name = "Label134"
        'Label40
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        'Label38
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        'txtACS_Potenza_Utile
        resources.ApplyResources(Me.txtACS_Potenza_Utile, "txtACS_Potenza_Utile")
        Me.txtACS_Potenza_Utile.Name = "txtACS_Potenza_Utile"
        'txtACS_Potenza_Minima
        resources.ApplyResources(Me.txtACS_Potenza_Minima, "txtACS_Potenza_Minima")
        Me.txtACS_Potenza_Minima.Name = "txtACS_Potenza_Minima"
        'txtACS_Potenza_Nom
        resources.ApplyResources(Me.txtACS_Potenza_Nom, "txtACS_Potenza_Nom")
        Me.txtACS_Potenza_Nom.Name = "txtACS_Potenza_Nom"
        'Label115
        resources.ApplyResources(Me.Label115, "Label115")
        Me.Label115.Name = "Label115"
        'PanelCombH
        resources.ApplyResources(Me.PanelCombH, "PanelCombH")
        Me.PanelCombH.Controls.Add(Me.CtrArchivioTitolino3)
        Me.PanelCombH.Controls.Add(Me.txt1Pu100)
        Me.PanelCombH.Controls.Add(Me.txt3Eta100)
        Me.PanelCombH.Controls.Add(Me.txtEta3_Min)
        Me.PanelCombH.Controls.Add(Me.Label108)
        Me.PanelCombH.Controls.Add(Me.txtEta2_Min)
        Me.PanelCombH.Controls.Add(Me.txt2Eta100)
        Me.PanelCombH.Controls.Add(Me.Label31)
        Me.PanelCombH.Controls.Add(Me.Label37)
        Me.PanelCombH.Controls.Add(Me.Label29)
        Me.PanelCombH.Controls.Add(Me.Label107)
        Me.PanelCombH.Controls.Add(Me.txtPuNomMin_3)
        Me.PanelCombH.Controls.Add(Me.Label106)
        Me.PanelCombH.Controls.Add(Me.txtPuNomMin_2)
        Me.PanelCombH.Controls.Add(Me.txt3Eta30)
        Me.PanelCombH.Controls.Add(Me.txt2Pu100)
        Me.PanelCombH.Controls.Add(Me.Label18)
        Me.PanelCombH.Controls.Add(Me.Label20)
        Me.PanelCombH.Controls.Add(Me.txt3Pu100)
        Me.PanelCombH.Controls.Add(Me.txt1Eta100)
        Me.PanelCombH.Controls.Add(Me.txt2Eta30)
        Me.PanelCombH.Controls.Add(Me.txtEta1_Min)
        Me.PanelCombH.Controls.Add(Me.txtPuNomMin_1)
        Me.PanelCombH.Controls.Add(Me.txt1Eta30)
        Me.PanelCombH.Controls.Add(Me.txt3Pu30)
        Me.PanelCombH.Controls.Add(Me.txt1Pu30)
        Me.PanelCombH.Controls.Add(Me.txt2Pu30)
        Me.PanelCombH.Controls.Add(Me.txt1Portata100)
        Me.PanelCombH.Controls.Add(Me.Label30)
        Me.PanelCombH.Controls.Add(Me.txt1Portata30)
        Me.PanelCombH.Name = "PanelCombH"
        'CtrArchivioTitolino3
        Me.CtrArchivioTitolino3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrArchivioTitolino3, "CtrArchivioTitolino3")
        Me.CtrArchivioTitolino3.Name = "CtrArchivioTitolino3"
        Me.CtrArchivioTitolino3.Titolo = "Potenze e portate per RISCALDAMENTO"
        'txt1Pu100
        resources.ApplyResources(Me.txt1Pu100, "txt1Pu100")
        Me.txt1Pu100.Name = "txt1Pu100"
        'txt3Eta100
        resources.ApplyResources(Me.txt3Eta100, "txt3Eta100")
        Me.txt3Eta100.Name = "txt3Eta100"
        'txtEta3_Min
        resources.ApplyResources(Me.txtEta3_Min, "txtEta3_Min")
        Me.txtEta3_Min.Name = "txtEta3_Min"
        'Label108
        resources.ApplyResources(Me.Label108, "Label108")
        Me.Label108.ForeColor = System.Drawing.Color.Gray
        Me.Label108.Name = "Label108"
        'txtEta2_Min
        resources.ApplyResources(Me.txtEta2_Min, "txtEta2_Min")
        Me.txtEta2_Min.Name = "txtEta2_Min"
        'txt2Eta100
        resources.ApplyResources(Me.txt2Eta100, "txt2Eta100")
        Me.txt2Eta100.Name = "txt2Eta100"
        'Label31
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        'Label37
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        'Label29
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        'Label107
        resources.ApplyResources(Me.Label107, "Label107")
        Me.Label107.ForeColor = System.Drawing.Color.Gray
        Me.Label107.Name = "Label107"
        'txtPuNomMin_3
        resources.ApplyResources(Me.txtPuNomMin_3, "txtPuNomMin_3")
        Me.txtPuNomMin_3.Name = "txtPuNomMin_3"
        'Label106
        resources.ApplyResources(Me.Label106, "Label106")
        Me.Label106.ForeColor = System.Drawing.Color.Gray
        Me.Label106.Name = "Label106"
        'txtPuNomMin_2
        resources.ApplyResources(Me.txtPuNomMin_2, "txtPuNomMin_2")
        Me.txtPuNomMin_2.Name = "txtPuNomMin_2"
        'txt3Eta30
        resources.ApplyResources(Me.txt3Eta30, "txt3Eta30")
        Me.txt3Eta30.Name = "txt3Eta30"
        'txt2Pu100
        resources.ApplyResources(Me.txt2Pu100, "txt2Pu100")
        Me.txt2Pu100.Name = "txt2Pu100"
        'Label18
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        'Label20
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        'txt3Pu100
        resources.ApplyResources(Me.txt3Pu100, "txt3Pu100")
        Me.txt3Pu100.Name = "txt3Pu100"
        'txt1Eta100
        resources.ApplyResources(Me.txt1Eta100, "txt1Eta100")
        Me.txt1Eta100.Name = "txt1Eta100"
        'txt2Eta30
        resources.ApplyResources(Me.txt2Eta30, "txt2Eta30")
        Me.txt2Eta30.Name = "txt2Eta30"
        'txtEta1_Min
        resources.ApplyResources(Me.txtEta1_Min, "txtEta1_Min")
        Me.txtEta1_Min.Name = "txtEta1_Min"
        'txtPuNomMin_1
        resources.ApplyResources(Me.txtPuNomMin_1, "txtPuNomMin_1")
        Me.txtPuNomMin_1.Name = "txtPuNomMin_1"
        'txt1Eta30
        resources.ApplyResources(Me.txt1Eta30, "txt1Eta30")
        Me.txt1Eta30.Name = "txt1Eta30"
        'txt3Pu30
        resources.ApplyResources(Me.txt3Pu30, "txt3Pu30")
        Me.txt3Pu30.Name = "txt3Pu30"
        'txt1Pu30
        resources.ApplyResources(Me.txt1Pu30, "txt1Pu30")
        Me.txt1Pu30.Name = "txt1Pu30"
        'txt2Pu30
        resources.ApplyResources(Me.txt2Pu30, "txt2Pu30")
        Me.txt2Pu30.Name = "txt2Pu30"
        'txt1Portata100
        resources.ApplyResources(Me.txt1Portata100, "txt1Portata100")
        Me.txt1Portata100.Name = "txt1Portata100"
        'Label30
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        'txt1Portata30
        resources.ApplyResources(Me.txt1Portata30, "txt1Portata30")
        Me.txt1Portata30.Name = "txt1Portata30"
        'PanelCombUso
        resources.ApplyResources(Me.PanelCombUso, "PanelCombUso")
        Me.PanelCombUso.Controls.Add(Me.CtrArchivioTitolino2)
        Me.PanelCombUso.Controls.Add(Me.cmbUtilizzo)
        Me.PanelCombUso.Controls.Add(Me.Label12)
        Me.PanelCombUso.Name = "PanelCombUso"
        'CtrArchivioTitolino2
        Me.CtrArchivioTitolino2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrArchivioTitolino2, "CtrArchivioTitolino2")
        Me.CtrArchivioTitolino2.Name = "CtrArchivioTitolino2"
        Me.CtrArchivioTitolino2.Titolo = "Servizi"
        'Label12
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        'PanelCombTRif
        resources.ApplyResources(Me.PanelCombTRif, "PanelCombTRif")
        Me.PanelCombTRif.Controls.Add(Me.PanelCaso3)
        Me.PanelCombTRif.Controls.Add(Me.Panelcaso2)
        Me.PanelCombTRif.Controls.Add(Me.PanelCaso1)
        Me.PanelCombTRif.Controls.Add(Me.PanelCaso)
        Me.PanelCombTRif.Controls.Add(Me.CtrArchivioTitolino1)
        Me.PanelCombTRif.Name = "PanelCombTRif"
        'PanelCaso3
        resources.ApplyResources(Me.PanelCaso3, "PanelCaso3")
        Me.PanelCaso3.Controls.Add(Me.txtTRitornoRiferimento3)
        Me.PanelCaso3.Controls.Add(Me.txtTMandataRiferimento3)
        Me.PanelCaso3.Controls.Add(Me.txtTMediaProva3)
        Me.PanelCaso3.Controls.Add(Me.Label36)
        Me.PanelCaso3.Name = "PanelCaso3"
        'txtTRitornoRiferimento3
        resources.ApplyResources(Me.txtTRitornoRiferimento3, "txtTRitornoRiferimento3")
        Me.txtTRitornoRiferimento3.Name = "txtTRitornoRiferimento3"
        'txtTMandataRiferimento3
        resources.ApplyResources(Me.txtTMandataRiferimento3, "txtTMandataRiferimento3")
        Me.txtTMandataRiferimento3.Name = "txtTMandataRiferimento3"
        'txtTMediaProva3
        Me.txtTMediaProva3.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.txtTMediaProva3, "txtTMediaProva3")
        Me.txtTMediaProva3.Name = "txtTMediaProva3"
        Me.txtTMediaProva3.ReadOnly = True
        'Label36
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        'Panelcaso2
        resources.ApplyResources(Me.Panelcaso2, "Panelcaso2")
        Me.Panelcaso2.Controls.Add(Me.txtTMediaProva2)
        Me.Panelcaso2.Controls.Add(Me.txtTMandataRiferimento2)
        Me.Panelcaso2.Controls.Add(Me.txtTRitornoRiferimento2)
        Me.Panelcaso2.Controls.Add(Me.Label35)
        Me.Panelcaso2.Name = "Panelcaso2"
        'txtTMediaProva2
        Me.txtTMediaProva2.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.txtTMediaProva2, "txtTMediaProva2")
        Me.txtTMediaProva2.Name = "txtTMediaProva2"
        Me.txtTMediaProva2.ReadOnly = True
        'txtTMandataRiferimento2
        resources.ApplyResources(Me.txtTMandataRiferimento2, "txtTMandataRiferimento2")
        Me.txtTMandataRiferimento2.Name = "txtTMandataRiferimento2"
        'txtTRitornoRiferimento2
        resources.ApplyResources(Me.txtTRitornoRiferimento2, "txtTRitornoRiferimento2")
        Me.txtTRitornoRiferimento2.Name = "txtTRitornoRiferimento2"
        'Label35
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        'PanelCaso1
        resources.ApplyResources(Me.PanelCaso1, "PanelCaso1")
        Me.PanelCaso1.Controls.Add(Me.txtTMandataRiferimento1)
        Me.PanelCaso1.Controls.Add(Me.txtTRitornoRiferimento1)
        Me.PanelCaso1.Controls.Add(Me.txtTMediaProva1)
        Me.PanelCaso1.Controls.Add(Me.Label77)
        Me.PanelCaso1.Name = "PanelCaso1"
        'txtTMandataRiferimento1
        resources.ApplyResources(Me.txtTMandataRiferimento1, "txtTMandataRiferimento1")
        Me.txtTMandataRiferimento1.Name = "txtTMandataRiferimento1"
        'txtTRitornoRiferimento1
        resources.ApplyResources(Me.txtTRitornoRiferimento1, "txtTRitornoRiferimento1")
        Me.txtTRitornoRiferimento1.Name = "txtTRitornoRiferimento1"
        'txtTMediaProva1
        Me.txtTMediaProva1.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.txtTMediaProva1, "txtTMediaProva1")
        Me.txtTMediaProva1.Name = "txtTMediaProva1"
        Me.txtTMediaProva1.ReadOnly = True
        'Label77
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.Name = "Label77"
        'PanelCaso
        resources.ApplyResources(Me.PanelCaso, "PanelCaso")
        Me.PanelCaso.Controls.Add(Me.cmbCaso)
        Me.PanelCaso.Controls.Add(Me.Label3)
        Me.PanelCaso.Name = "PanelCaso"
        'cmbCaso
        Me.cmbCaso.DisplayMember = "Text"
        Me.cmbCaso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCaso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbCaso, "cmbCaso")
        Me.cmbCaso.FormattingEnabled = True
        Me.cmbCaso.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbCaso.Name = "cmbCaso"
        Me.cmbCaso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        'ComboItem1
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        'ComboItem2
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        'ComboItem3
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        'Label3
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        'CtrArchivioTitolino1
        Me.CtrArchivioTitolino1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrArchivioTitolino1, "CtrArchivioTitolino1")
        Me.CtrArchivioTitolino1.Name = "CtrArchivioTitolino1"
        Me.CtrArchivioTitolino1.Titolo = "Temperature di funzionamento"
        'cmbFiammaPilotaACS
        Me.cmbFiammaPilotaACS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFiammaPilotaACS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFiammaPilotaACS, "cmbFiammaPilotaACS")
        Me.cmbFiammaPilotaACS.ForeColor = System.Drawing.Color.Black
        Me.cmbFiammaPilotaACS.FormattingEnabled = True
        Me.cmbFiammaPilotaACS.Items.AddRange(New Object() {resources.GetString("cmbFiammaPilotaACS.Items"), resources.GetString("cmbFiammaPilotaACS.Items1")})
        Me.cmbFiammaPilotaACS.Name = "cmbFiammaPilotaACS"
        'Label84
        resources.ApplyResources(Me.Label84, "Label84")
        Me.Label84.Name = "Label84"
        'Label67
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.Name = "Label67"
        'cmbTipoProduzioneACS
        Me.cmbTipoProduzioneACS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoProduzioneACS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoProduzioneACS, "cmbTipoProduzioneACS")
        Me.cmbTipoProduzioneACS.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoProduzioneACS.FormattingEnabled = True
        Me.cmbTipoProduzioneACS.Items.AddRange(New Object() {resources.GetString("cmbTipoProduzioneACS.Items"), resources.GetString("cmbTipoProduzioneACS.Items1")})
        Me.cmbTipoProduzioneACS.Name = "cmbTipoProduzioneACS"
        'cmbTipoApparecchioACS
        Me.cmbTipoApparecchioACS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoApparecchioACS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoApparecchioACS, "cmbTipoApparecchioACS")
        Me.cmbTipoApparecchioACS.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoApparecchioACS.FormattingEnabled = True
        Me.cmbTipoApparecchioACS.Items.AddRange(New Object() {resources.GetString("cmbTipoApparecchioACS.Items"), resources.GetString("cmbTipoApparecchioACS.Items1")})
        Me.cmbTipoApparecchioACS.Name = "cmbTipoApparecchioACS"
        'Label69
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.Name = "Label69"
        'Label68
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.Name = "Label68"
        'txtRendStagACS
        resources.ApplyResources(Me.txtRendStagACS, "txtRendStagACS")
        Me.txtRendStagACS.Name = "txtRendStagACS"
        'cmbTipologiaBollitoreACS
        Me.cmbTipologiaBollitoreACS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaBollitoreACS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipologiaBollitoreACS, "cmbTipologiaBollitoreACS")
        Me.cmbTipologiaBollitoreACS.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaBollitoreACS.FormattingEnabled = True
        Me.cmbTipologiaBollitoreACS.Items.AddRange(New Object() {resources.GetString("cmbTipologiaBollitoreACS.Items"), resources.GetString("cmbTipologiaBollitoreACS.Items1"), resources.GetString("cmbTipologiaBollitoreACS.Items2")})
        Me.cmbTipologiaBollitoreACS.Name = "cmbTipologiaBollitoreACS"
        'Label123
        resources.ApplyResources(Me.Label123, "Label123")
        Me.Label123.Name = "Label123"
        'Label65
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.Name = "Label65"
        'Panel2
        Me.Panel2.Controls.Add(Me.cmbFiammaPilotaACS)
        Me.Panel2.Controls.Add(Me.Label84)
        Me.Panel2.Controls.Add(Me.cmbTipoProduzioneACS)
        Me.Panel2.Controls.Add(Me.Label67)
        Me.Panel2.Controls.Add(Me.Label69)
        Me.Panel2.Controls.Add(Me.cmbTipoApparecchioACS)
        Me.Panel2.Controls.Add(Me.Label68)
        Me.Panel2.Controls.Add(Me.txtRendStagACS)
        Me.Panel2.Controls.Add(Me.Label65)
        Me.Panel2.Controls.Add(Me.cmbTipologiaBollitoreACS)
        Me.Panel2.Controls.Add(Me.Label123)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        'PanelMain
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Controls.Add(Me.PanelParametri)
        Me.PanelMain.Controls.Add(Me.PanelCombTRif)
        Me.PanelMain.Controls.Add(Me.PanelCombAltriDatiGenerali)
        Me.PanelMain.Controls.Add(Me.PanelCombDatiGenerali)
        Me.PanelMain.Controls.Add(Me.PanelTitolo)
        Me.PanelMain.Name = "PanelMain"
        'PanelTitolo
        Me.PanelTitolo.BackColor = System.Drawing.Color.White
        Me.PanelTitolo.Controls.Add(Me.lblTitolo)
        Me.PanelTitolo.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.PanelTitolo, "PanelTitolo")
        Me.PanelTitolo.Name = "PanelTitolo"
        'lblTitolo
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.lblTitolo.Name = "lblTitolo"
        'PictureBox1
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Image = My.Resources.Resources.caldaia
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        'frmSingoloGeneratore
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSingoloGeneratore"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelCombDatiGenerali.ResumeLayout(False)
        Me.PanelCombDatiGenerali.PerformLayout()
        Me.PanelCombAltriDatiGenerali.ResumeLayout(False)
        Me.PanelCombAltriDatiGenerali.PerformLayout()
        Me.PanelParametri.ResumeLayout(False)
        Me.PanelParametri.PerformLayout()
        Me.PanelCombCondens.ResumeLayout(False)
        Me.PanelCombCondens.PerformLayout()
        Me.PanelCombAUX.ResumeLayout(False)
        Me.PanelCombAUX.PerformLayout()
        Me.PanelAux0.ResumeLayout(False)
        Me.PanelAux0.PerformLayout()
        Me.Panel100NONSeparati.ResumeLayout(False)
        Me.Panel100NONSeparati.PerformLayout()
        Me.Panel100Separati.ResumeLayout(False)
        Me.Panel100Separati.PerformLayout()
        Me.PanelCombPerdite.ResumeLayout(False)
        Me.PanelCombPerdite.PerformLayout()
        Me.PanelCombACS.ResumeLayout(False)
        Me.PanelCombACS.PerformLayout()
        Me.PanelCombH.ResumeLayout(False)
        Me.PanelCombH.PerformLayout()
        Me.PanelCombUso.ResumeLayout(False)
        Me.PanelCombUso.PerformLayout()
        Me.PanelCombTRif.ResumeLayout(False)
        Me.PanelCombTRif.PerformLayout()
        Me.PanelCaso3.ResumeLayout(False)
        Me.PanelCaso3.PerformLayout()
        Me.Panelcaso2.ResumeLayout(False)
        Me.Panelcaso2.PerformLayout()
        Me.PanelCaso1.ResumeLayout(False)
        Me.PanelCaso1.PerformLayout()
        Me.PanelCaso.ResumeLayout(False)
        Me.PanelCaso.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
