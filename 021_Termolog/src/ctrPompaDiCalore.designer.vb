Partial Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPompaDiCalore))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle11 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle13 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle14 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle15 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle16 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle17 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle18 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle19 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle20 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle21 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle22 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle23 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle24 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle25 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle26 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle27 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle28 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle29 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle30 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle31 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle32 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle33 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle34 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle35 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle36 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.PanelTOL_CutOff = New System.Windows.Forms.Panel()
        Me.tipTCutOffMax = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtTCutOffmax = New RensaTra.Controlli.LogicalTextBox()
        Me.lblTCutOffmax = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.tipTCutOff = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipTmin = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtTCutOffmin = New RensaTra.Controlli.LogicalTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblTCutOffmin = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtTMin = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelCC_Endo = New System.Windows.Forms.Panel()
        Me.gridCCEndo = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelCC_Cd = New System.Windows.Forms.Panel()
        Me.gridCd = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelCC = New System.Windows.Forms.Panel()
        Me.lblTipCalcolo14825 = New System.Windows.Forms.Label()
        Me.grid14825 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PaneltxtCc = New System.Windows.Forms.Panel()
        Me.txtCc = New RensaTra.Controlli.LogicalTextBox()
        Me.lblCc = New System.Windows.Forms.Label()
        Me.chkCcLock = New RensaTra.Controlli.LogicalLock(Me.components)
        Me.lblCcTip = New System.Windows.Forms.Label()
        Me.PanelCC_scelta = New System.Windows.Forms.Panel()
        Me.RadioButtonCalcolo14825 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCcDichiarato = New System.Windows.Forms.RadioButton()
        Me.RadioButtonFCopDichiarato = New System.Windows.Forms.RadioButton()
        Me.gridCc = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.LabelCorrezione = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.Panel()
        Me.txtCENED2_AnnoCostruzione = New RensaTra.Controlli.LogicalTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tipCombustibile = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.PictureBoxPDF = New System.Windows.Forms.PictureBox()
        Me.pctArchivioComb = New System.Windows.Forms.PictureBox()
        Me.cmbTipoCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btnCircuitoGeneratoreUTA = New System.Windows.Forms.Button()
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo = New System.Windows.Forms.Button()
        Me.lblUTA = New System.Windows.Forms.Label()
        Me.lblAUx = New System.Windows.Forms.Label()
        Me.PanelCOPGUERisc = New System.Windows.Forms.Panel()
        Me.gridCopGue = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.gridPutile = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridPTU = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridAUX = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LinkCopiaT = New System.Windows.Forms.LinkLabel()
        Me.txtAef = New RensaTra.Controlli.LogicalTextBox()
        Me.txtCOPRiscsempl = New RensaTra.Controlli.LogicalTextBox()
        Me.txtPsempl = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelFunzionamentoDown = New System.Windows.Forms.Panel()
        Me.tipSorgenteFredda = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.cmbTipoPozzoCaldo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSorgenteFredda = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipologia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTipologia = New System.Windows.Forms.Label()
        Me.lblSorgenteFredda = New System.Windows.Forms.Label()
        Me.PanelTProgettoSorgenteFredda = New System.Windows.Forms.Panel()
        Me.lblTProgettoSorgenteFredda11 = New System.Windows.Forms.Label()
        Me.lblTProgettoSorgenteFredda10 = New System.Windows.Forms.Label()
        Me.lblTProgettoSorgenteFredda9 = New System.Windows.Forms.Label()
        Me.lblTProgettoSorgenteFredda8 = New System.Windows.Forms.Label()
        Me.lblTProgettoSorgenteFredda7 = New System.Windows.Forms.Label()
        Me.lblTProgettoSorgenteFredda6 = New System.Windows.Forms.Label()
        Me.lblTProgettoSorgenteFredda5 = New System.Windows.Forms.Label()
        Me.lblTProgettoSorgenteFredda4 = New System.Windows.Forms.Label()
        Me.lblTProgettoSorgenteFredda3 = New System.Windows.Forms.Label()
        Me.lblTProgettoSorgenteFredda2 = New System.Windows.Forms.Label()
        Me.lblTProgettoSorgenteFredda1 = New System.Windows.Forms.Label()
        Me.lblTProgettoSorgenteFredda0 = New System.Windows.Forms.Label()
        Me.lblGradi2 = New System.Windows.Forms.Label()
        Me.txtTProgettoSorgenteFredda11 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTProgettoSorgenteFredda10 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTProgettoSorgenteFredda9 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTProgettoSorgenteFredda8 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTProgettoSorgenteFredda7 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTProgettoSorgenteFredda6 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTProgettoSorgenteFredda5 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTProgettoSorgenteFredda4 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTProgettoSorgenteFredda3 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblGradi1 = New System.Windows.Forms.Label()
        Me.txtTProgettoSorgenteFredda0 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTProgettoSorgenteFredda1 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTProgettoSorgenteFredda2 = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelEndotermico = New System.Windows.Forms.Panel()
        Me.PanelSiEndotermico = New System.Windows.Forms.Panel()
        Me.tipPercentualeRecuperabile = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.lblPercentualeRecuperabile = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtPercentualeRecuperabile = New RensaTra.Controlli.LogicalTextBox()
        Me.chkEndotermico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PanelFunzionamento = New System.Windows.Forms.Panel()
        Me.PanelCaricoMinimoModulazione = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tipCaricoMinimoMod = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtCaricoMinimoMod = New RensaTra.Controlli.LogicalTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbFunzionamentoPompa = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ExpandablePanelFunzionamento = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblFunzionamento = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelTerrenoScelta = New System.Windows.Forms.Panel()
        Me.RadioButtonTemperatureSorgenteFredda = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTerreno = New System.Windows.Forms.RadioButton()
        Me.PanelTerreno = New System.Windows.Forms.Panel()
        Me.txtQuota = New RensaTra.Controlli.LogicalTextBox()
        Me.tipTipoTerreno = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbTipoTerreno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PanelTGen = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtTGen = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbTipoMacchina = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PanelTemperatureSorgenteFredda = New System.Windows.Forms.Panel()
        Me.ExpandablePanelRISC_Potenze = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelRISC_Potenze = New System.Windows.Forms.Panel()
        Me.PanelEfficienzaPotenze = New System.Windows.Forms.Panel()
        Me.tblEfficienzaPotenze = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOpzioniPU = New DevComponents.DotNetBar.ButtonX()
        Me.ItemContainerFredda = New DevComponents.DotNetBar.ItemContainer()
        Me.LabelItemFredda = New DevComponents.DotNetBar.LabelItem()
        Me.btnPU_NuovaFredda = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPU_EliminaFredda = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainerCalda = New DevComponents.DotNetBar.ItemContainer()
        Me.LabelItemCalda = New DevComponents.DotNetBar.LabelItem()
        Me.btnPU_NuovaCalda = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPU_EliminaCalda = New DevComponents.DotNetBar.ButtonItem()
        Me.butPU_CreazioneRapida = New DevComponents.DotNetBar.ButtonItem()
        Me.TabControlPotenze = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPagePotTermicaUtile = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPagePotTermicaUtileACS = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPagePotAusiliari = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabControlEfficienza = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageCOPGUE = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelRISC_PotenzeCalcolo = New System.Windows.Forms.Panel()
        Me.PanelPotenzaSemplificato = New System.Windows.Forms.Panel()
        Me.chkSemplificatoLock = New RensaTra.Controlli.LogicalLock(Me.components)
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PanelRISC_PotenzeCalcolo_scelta = New System.Windows.Forms.Panel()
        Me.RadioButtonCalcoloSemplificato = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCalcoloAnalitico = New System.Windows.Forms.RadioButton()
        Me.ExpandablePanelAltriDettagli = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelAEF = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PanelWAux = New System.Windows.Forms.Panel()
        Me.tipWAux = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtWAux = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelCorrezione = New System.Windows.Forms.Panel()
        Me.ExpandablePanelRAFF = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelD = New System.Windows.Forms.Panel()
        Me.PanelD3 = New System.Windows.Forms.Panel()
        Me.txt_D_3_4 = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_3_3 = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_3_2 = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_3_1b = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_3_1 = New RensaTra.Controlli.LogicalHighlighted()
        Me.labelTIT_D1 = New System.Windows.Forms.Label()
        Me.lbl_D_3_3 = New System.Windows.Forms.Label()
        Me.chk_D_3_4 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbl_D_3_4 = New System.Windows.Forms.Label()
        Me.chk_D_3_3 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk_D_3_2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbl_D_3_2 = New System.Windows.Forms.Label()
        Me.chk_D_3_1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbl_D_3_1b = New System.Windows.Forms.Label()
        Me.lbl_D_3_1 = New System.Windows.Forms.Label()
        Me.PanelD4 = New System.Windows.Forms.Panel()
        Me.txt_D_4_4 = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_4_3b = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_4_3 = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_4_2 = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_4_1b = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_4_1 = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.chk_D_4_5 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbl_D_4_3 = New System.Windows.Forms.Label()
        Me.chk_D_4_4 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbl_D_4_4b = New System.Windows.Forms.Label()
        Me.lbl_D_4_3b = New System.Windows.Forms.Label()
        Me.chk_D_4_3 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk_D_4_2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbl_D_4_2 = New System.Windows.Forms.Label()
        Me.chk_D_4_1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbl_D_4_1b = New System.Windows.Forms.Label()
        Me.lbl_D_4_1 = New System.Windows.Forms.Label()
        Me.PanelD2 = New System.Windows.Forms.Panel()
        Me.tipD_2_1 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txt_D_2_5 = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_2_4b = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_2_4 = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_2_3 = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_2_2 = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lbl_D_2_4b = New System.Windows.Forms.Label()
        Me.chkD_2_5 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkD_2_6 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbl_D_2_5 = New System.Windows.Forms.Label()
        Me.chkD_2_4 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkD_2_3 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbl_D_2_4 = New System.Windows.Forms.Label()
        Me.chkD_2_2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbl_D_2_3 = New System.Windows.Forms.Label()
        Me.cmbD_2_1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.lbl_D_2_2 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.PanelD1 = New System.Windows.Forms.Panel()
        Me.tipD_1_1 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txt_D_1_3 = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_1_4 = New RensaTra.Controlli.LogicalHighlighted()
        Me.txt_D_1_2 = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.chkD_1_4 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkD_1_3 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblD_1_4 = New System.Windows.Forms.Label()
        Me.chkD_1_2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblD_1_3 = New System.Windows.Forms.Label()
        Me.cmbD_1_1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.lblD_1_2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PanelEER = New System.Windows.Forms.Panel()
        Me.gridEER = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelEERtitolo = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PanelGUE = New System.Windows.Forms.Panel()
        Me.txtCdRaff = New RensaTra.Controlli.LogicalTextBox()
        Me.chkImponiCdRaff = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblCdRaff = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtGUERaff = New RensaTra.Controlli.LogicalHighlighted()
        Me.PanelPnRaffrescamento = New System.Windows.Forms.Panel()
        Me.tipFunzionamento_RAFF = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.cmbFunzionamentoPompa_RAFF = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtPMacchinaFrigo = New RensaTra.Controlli.LogicalHighlighted()
        Me.ExpandablePanelCircuiti = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelUTA = New System.Windows.Forms.Panel()
        Me.PanelCircuiti = New System.Windows.Forms.Panel()
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev = New System.Windows.Forms.Button()
        Me.lblAUxRev = New System.Windows.Forms.Label()
        Me.ExpandablePanelRISC_Nominale = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblCOPRisc = New System.Windows.Forms.Label()
        Me.txtCOPRisc = New RensaTra.Controlli.LogicalHighlighted()
        Me.lblPnominale = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtPnominale = New RensaTra.Controlli.LogicalHighlighted()
        Me.CtrGEN_DatiAggiuntiviDocumenti1 = New Termolog.ctrGEN_DatiAggiuntiviDocumenti()
        Me.PanelTOL_CutOff.SuspendLayout()
        CType(Me.tipTCutOffMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipTCutOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipTmin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCC_Endo.SuspendLayout()
        CType(Me.gridCCEndo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCC_Cd.SuspendLayout()
        CType(Me.gridCd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCC.SuspendLayout()
        CType(Me.grid14825, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PaneltxtCc.SuspendLayout()
        Me.PanelCC_scelta.SuspendLayout()
        CType(Me.gridCc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.tipCombustibile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxPDF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctArchivioComb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCOPGUERisc.SuspendLayout()
        CType(Me.gridCopGue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.gridPutile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridPTU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAUX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFunzionamentoDown.SuspendLayout()
        CType(Me.tipSorgenteFredda, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTProgettoSorgenteFredda.SuspendLayout()
        Me.PanelEndotermico.SuspendLayout()
        Me.PanelSiEndotermico.SuspendLayout()
        CType(Me.tipPercentualeRecuperabile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFunzionamento.SuspendLayout()
        Me.PanelCaricoMinimoModulazione.SuspendLayout()
        CType(Me.tipCaricoMinimoMod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelFunzionamento.SuspendLayout()
        Me.tblFunzionamento.SuspendLayout()
        Me.PanelTerrenoScelta.SuspendLayout()
        Me.PanelTerreno.SuspendLayout()
        CType(Me.tipTipoTerreno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTGen.SuspendLayout()
        Me.PanelTemperatureSorgenteFredda.SuspendLayout()
        Me.ExpandablePanelRISC_Potenze.SuspendLayout()
        Me.PanelRISC_Potenze.SuspendLayout()
        Me.PanelEfficienzaPotenze.SuspendLayout()
        Me.tblEfficienzaPotenze.SuspendLayout()
        CType(Me.TabControlPotenze, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPotenze.SuspendLayout()
        Me.TabPagePotTermicaUtile.SuspendLayout()
        Me.TabPagePotTermicaUtileACS.SuspendLayout()
        Me.TabPagePotAusiliari.SuspendLayout()
        CType(Me.TabControlEfficienza, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlEfficienza.SuspendLayout()
        Me.TabPageCOPGUE.SuspendLayout()
        Me.PanelRISC_PotenzeCalcolo.SuspendLayout()
        Me.PanelPotenzaSemplificato.SuspendLayout()
        Me.PanelRISC_PotenzeCalcolo_scelta.SuspendLayout()
        Me.ExpandablePanelAltriDettagli.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelAEF.SuspendLayout()
        Me.PanelWAux.SuspendLayout()
        CType(Me.tipWAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCorrezione.SuspendLayout()
        Me.ExpandablePanelRAFF.SuspendLayout()
        Me.PanelD.SuspendLayout()
        Me.PanelD3.SuspendLayout()
        Me.PanelD4.SuspendLayout()
        Me.PanelD2.SuspendLayout()
        CType(Me.tipD_2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelD1.SuspendLayout()
        CType(Me.tipD_1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEER.SuspendLayout()
        CType(Me.gridEER, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEERtitolo.SuspendLayout()
        Me.PanelGUE.SuspendLayout()
        Me.PanelPnRaffrescamento.SuspendLayout()
        CType(Me.tipFunzionamento_RAFF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelCircuiti.SuspendLayout()
        Me.PanelUTA.SuspendLayout()
        Me.PanelCircuiti.SuspendLayout()
        Me.ExpandablePanelRISC_Nominale.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTOL_CutOff
        '
        resources.ApplyResources(Me.PanelTOL_CutOff, "PanelTOL_CutOff")
        Me.PanelTOL_CutOff.Controls.Add(Me.tipTCutOffMax)
        Me.PanelTOL_CutOff.Controls.Add(Me.Label26)
        Me.PanelTOL_CutOff.Controls.Add(Me.txtTCutOffmax)
        Me.PanelTOL_CutOff.Controls.Add(Me.lblTCutOffmax)
        Me.PanelTOL_CutOff.Controls.Add(Me.Label35)
        Me.PanelTOL_CutOff.Controls.Add(Me.tipTCutOff)
        Me.PanelTOL_CutOff.Controls.Add(Me.tipTmin)
        Me.PanelTOL_CutOff.Controls.Add(Me.Label17)
        Me.PanelTOL_CutOff.Controls.Add(Me.txtTCutOffmin)
        Me.PanelTOL_CutOff.Controls.Add(Me.Label7)
        Me.PanelTOL_CutOff.Controls.Add(Me.lblTCutOffmin)
        Me.PanelTOL_CutOff.Controls.Add(Me.Label8)
        Me.PanelTOL_CutOff.Controls.Add(Me.Label27)
        Me.PanelTOL_CutOff.Controls.Add(Me.txtTMin)
        Me.PanelTOL_CutOff.Name = "PanelTOL_CutOff"
        '
        'tipTCutOffMax
        '
        Me.tipTCutOffMax.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipTCutOffMax, "tipTCutOffMax")
        Me.tipTCutOffMax.Name = "tipTCutOffMax"
        Me.tipTCutOffMax.TabStop = False
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'txtTCutOffmax
        '
        Me.txtTCutOffmax.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtTCutOffmax, "txtTCutOffmax")
        Me.txtTCutOffmax.Name = "txtTCutOffmax"
        Me.txtTCutOffmax.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTCutOffmax.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTCutOffmax.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTCutOffmax.ValoreMaxValidazione = 0.0R
        Me.txtTCutOffmax.ValoreMinValidazione = 0.0R
        '
        'lblTCutOffmax
        '
        resources.ApplyResources(Me.lblTCutOffmax, "lblTCutOffmax")
        Me.lblTCutOffmax.Name = "lblTCutOffmax"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'tipTCutOff
        '
        Me.tipTCutOff.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipTCutOff, "tipTCutOff")
        Me.tipTCutOff.Name = "tipTCutOff"
        Me.tipTCutOff.TabStop = False
        '
        'tipTmin
        '
        Me.tipTmin.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipTmin, "tipTmin")
        Me.tipTmin.Name = "tipTmin"
        Me.tipTmin.TabStop = False
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txtTCutOffmin
        '
        Me.txtTCutOffmin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtTCutOffmin, "txtTCutOffmin")
        Me.txtTCutOffmin.Name = "txtTCutOffmin"
        Me.txtTCutOffmin.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTCutOffmin.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTCutOffmin.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTCutOffmin.ValoreMaxValidazione = 0.0R
        Me.txtTCutOffmin.ValoreMinValidazione = 0.0R
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'lblTCutOffmin
        '
        resources.ApplyResources(Me.lblTCutOffmin, "lblTCutOffmin")
        Me.lblTCutOffmin.Name = "lblTCutOffmin"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'txtTMin
        '
        Me.txtTMin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtTMin, "txtTMin")
        Me.txtTMin.Name = "txtTMin"
        Me.txtTMin.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTMin.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTMin.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTMin.ValoreMaxValidazione = 0.0R
        Me.txtTMin.ValoreMinValidazione = 0.0R
        '
        'PanelCC_Endo
        '
        resources.ApplyResources(Me.PanelCC_Endo, "PanelCC_Endo")
        Me.PanelCC_Endo.BackColor = System.Drawing.Color.White
        Me.PanelCC_Endo.Controls.Add(Me.gridCCEndo)
        Me.PanelCC_Endo.Name = "PanelCC_Endo"
        '
        'gridCCEndo
        '
        Me.gridCCEndo.ActivateCurrentCellBehavior = CType((Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell Or Syncfusion.Windows.Forms.Grid.GridCellActivateAction.PositionCaret), Syncfusion.Windows.Forms.Grid.GridCellActivateAction)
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
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridCCEndo.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridCCEndo.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridCCEndo.DefaultColWidth = 51
        resources.ApplyResources(Me.gridCCEndo, "gridCCEndo")
        Me.gridCCEndo.Name = "gridCCEndo"
        Me.gridCCEndo.RowCount = 1
        Me.gridCCEndo.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridCCEndo.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridCCEndo.SmartSizeBox = False
        Me.gridCCEndo.UseRightToLeftCompatibleTextBox = True
        '
        'PanelCC_Cd
        '
        resources.ApplyResources(Me.PanelCC_Cd, "PanelCC_Cd")
        Me.PanelCC_Cd.BackColor = System.Drawing.Color.White
        Me.PanelCC_Cd.Controls.Add(Me.gridCd)
        Me.PanelCC_Cd.Name = "PanelCC_Cd"
        '
        'gridCd
        '
        Me.gridCd.ActivateCurrentCellBehavior = CType((Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell Or Syncfusion.Windows.Forms.Grid.GridCellActivateAction.PositionCaret), Syncfusion.Windows.Forms.Grid.GridCellActivateAction)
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
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridCd.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.gridCd.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridCd.DefaultColWidth = 51
        resources.ApplyResources(Me.gridCd, "gridCd")
        Me.gridCd.Name = "gridCd"
        Me.gridCd.RowCount = 1
        Me.gridCd.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridCd.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridCd.SmartSizeBox = False
        Me.gridCd.UseRightToLeftCompatibleTextBox = True
        '
        'PanelCC
        '
        resources.ApplyResources(Me.PanelCC, "PanelCC")
        Me.PanelCC.BackColor = System.Drawing.Color.White
        Me.PanelCC.Controls.Add(Me.lblTipCalcolo14825)
        Me.PanelCC.Controls.Add(Me.grid14825)
        Me.PanelCC.Controls.Add(Me.PaneltxtCc)
        Me.PanelCC.Controls.Add(Me.PanelCC_scelta)
        Me.PanelCC.Controls.Add(Me.gridCc)
        Me.PanelCC.Name = "PanelCC"
        '
        'lblTipCalcolo14825
        '
        resources.ApplyResources(Me.lblTipCalcolo14825, "lblTipCalcolo14825")
        Me.lblTipCalcolo14825.Name = "lblTipCalcolo14825"
        '
        'grid14825
        '
        Me.grid14825.ActivateCurrentCellBehavior = CType((Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell Or Syncfusion.Windows.Forms.Grid.GridCellActivateAction.PositionCaret), Syncfusion.Windows.Forms.Grid.GridCellActivateAction)
        GridBaseStyle9.Name = "Standard"
        GridBaseStyle9.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle9.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle10.Name = "Header"
        GridBaseStyle10.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle10.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle10.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle10.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle10.StyleInfo.CellType = "Header"
        GridBaseStyle10.StyleInfo.Font.Bold = True
        GridBaseStyle10.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle10.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle11.Name = "Row Header"
        GridBaseStyle11.StyleInfo.BaseStyle = "Header"
        GridBaseStyle11.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle11.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle12.Name = "Column Header"
        GridBaseStyle12.StyleInfo.BaseStyle = "Header"
        GridBaseStyle12.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.grid14825.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle9, GridBaseStyle10, GridBaseStyle11, GridBaseStyle12})
        Me.grid14825.ColCount = 4
        Me.grid14825.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.grid14825, "grid14825")
        Me.grid14825.Name = "grid14825"
        Me.grid14825.RowCount = 7
        Me.grid14825.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.grid14825.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.grid14825.SmartSizeBox = False
        Me.grid14825.UseRightToLeftCompatibleTextBox = True
        '
        'PaneltxtCc
        '
        resources.ApplyResources(Me.PaneltxtCc, "PaneltxtCc")
        Me.PaneltxtCc.Controls.Add(Me.txtCc)
        Me.PaneltxtCc.Controls.Add(Me.lblCc)
        Me.PaneltxtCc.Controls.Add(Me.chkCcLock)
        Me.PaneltxtCc.Controls.Add(Me.lblCcTip)
        Me.PaneltxtCc.Name = "PaneltxtCc"
        '
        'txtCc
        '
        Me.txtCc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCc, "txtCc")
        Me.txtCc.Name = "txtCc"
        Me.txtCc.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCc.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtCc.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.ToolTip1.SetToolTip(Me.txtCc, resources.GetString("txtCc.ToolTip"))
        Me.txtCc.ValoreMaxValidazione = 0.0R
        Me.txtCc.ValoreMinValidazione = 0.0R
        '
        'lblCc
        '
        resources.ApplyResources(Me.lblCc, "lblCc")
        Me.lblCc.Name = "lblCc"
        '
        'chkCcLock
        '
        resources.ApplyResources(Me.chkCcLock, "chkCcLock")
        Me.chkCcLock.BackColor = System.Drawing.Color.Transparent
        Me.chkCcLock.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCcLock.CheckBoxImageChecked = CType(resources.GetObject("chkCcLock.CheckBoxImageChecked"), System.Drawing.Image)
        Me.chkCcLock.CheckBoxImageUnChecked = CType(resources.GetObject("chkCcLock.CheckBoxImageUnChecked"), System.Drawing.Image)
        Me.chkCcLock.Checked = True
        Me.chkCcLock.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCcLock.CheckValue = "Y"
        Me.chkCcLock.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkCcLock.Modalità = RensaTra.Controlli.LogicalLock.Modalita.Lucchetto
        Me.chkCcLock.Name = "chkCcLock"
        Me.chkCcLock.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkCcLock.TextVisible = False
        '
        'lblCcTip
        '
        resources.ApplyResources(Me.lblCcTip, "lblCcTip")
        Me.lblCcTip.Name = "lblCcTip"
        '
        'PanelCC_scelta
        '
        resources.ApplyResources(Me.PanelCC_scelta, "PanelCC_scelta")
        Me.PanelCC_scelta.Controls.Add(Me.RadioButtonCalcolo14825)
        Me.PanelCC_scelta.Controls.Add(Me.RadioButtonCcDichiarato)
        Me.PanelCC_scelta.Controls.Add(Me.RadioButtonFCopDichiarato)
        Me.PanelCC_scelta.Name = "PanelCC_scelta"
        '
        'RadioButtonCalcolo14825
        '
        resources.ApplyResources(Me.RadioButtonCalcolo14825, "RadioButtonCalcolo14825")
        Me.RadioButtonCalcolo14825.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonCalcolo14825.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.RadioButtonCalcolo14825.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButtonCalcolo14825.Name = "RadioButtonCalcolo14825"
        Me.RadioButtonCalcolo14825.UseVisualStyleBackColor = True
        '
        'RadioButtonCcDichiarato
        '
        resources.ApplyResources(Me.RadioButtonCcDichiarato, "RadioButtonCcDichiarato")
        Me.RadioButtonCcDichiarato.Checked = True
        Me.RadioButtonCcDichiarato.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonCcDichiarato.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.RadioButtonCcDichiarato.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButtonCcDichiarato.Name = "RadioButtonCcDichiarato"
        Me.RadioButtonCcDichiarato.TabStop = True
        Me.RadioButtonCcDichiarato.UseVisualStyleBackColor = True
        '
        'RadioButtonFCopDichiarato
        '
        resources.ApplyResources(Me.RadioButtonFCopDichiarato, "RadioButtonFCopDichiarato")
        Me.RadioButtonFCopDichiarato.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonFCopDichiarato.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.RadioButtonFCopDichiarato.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButtonFCopDichiarato.Name = "RadioButtonFCopDichiarato"
        Me.RadioButtonFCopDichiarato.UseVisualStyleBackColor = True
        '
        'gridCc
        '
        Me.gridCc.ActivateCurrentCellBehavior = CType((Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell Or Syncfusion.Windows.Forms.Grid.GridCellActivateAction.PositionCaret), Syncfusion.Windows.Forms.Grid.GridCellActivateAction)
        GridBaseStyle13.Name = "Standard"
        GridBaseStyle13.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle13.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle14.Name = "Header"
        GridBaseStyle14.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle14.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle14.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle14.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle14.StyleInfo.CellType = "Header"
        GridBaseStyle14.StyleInfo.Font.Bold = True
        GridBaseStyle14.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle14.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle15.Name = "Row Header"
        GridBaseStyle15.StyleInfo.BaseStyle = "Header"
        GridBaseStyle15.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle15.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle16.Name = "Column Header"
        GridBaseStyle16.StyleInfo.BaseStyle = "Header"
        GridBaseStyle16.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridCc.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle13, GridBaseStyle14, GridBaseStyle15, GridBaseStyle16})
        Me.gridCc.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridCc.DefaultColWidth = 51
        resources.ApplyResources(Me.gridCc, "gridCc")
        Me.gridCc.Name = "gridCc"
        Me.gridCc.RowCount = 1
        Me.gridCc.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridCc.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridCc.SmartSizeBox = False
        Me.gridCc.UseRightToLeftCompatibleTextBox = True
        '
        'LabelCorrezione
        '
        resources.ApplyResources(Me.LabelCorrezione, "LabelCorrezione")
        Me.LabelCorrezione.ForeColor = System.Drawing.Color.Black
        Me.LabelCorrezione.Name = "LabelCorrezione"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.txtCENED2_AnnoCostruzione)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.tipCombustibile)
        Me.GroupBox1.Controls.Add(Me.PictureBoxPDF)
        Me.GroupBox1.Controls.Add(Me.pctArchivioComb)
        Me.GroupBox1.Controls.Add(Me.cmbTipoCombustibile)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtNome)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Name = "GroupBox1"
        '
        'txtCENED2_AnnoCostruzione
        '
        Me.txtCENED2_AnnoCostruzione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCENED2_AnnoCostruzione, "txtCENED2_AnnoCostruzione")
        Me.txtCENED2_AnnoCostruzione.Name = "txtCENED2_AnnoCostruzione"
        Me.txtCENED2_AnnoCostruzione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCENED2_AnnoCostruzione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtCENED2_AnnoCostruzione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCENED2_AnnoCostruzione.ValoreMaxValidazione = 0.0R
        Me.txtCENED2_AnnoCostruzione.ValoreMinValidazione = 0.0R
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'tipCombustibile
        '
        Me.tipCombustibile.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipCombustibile, "tipCombustibile")
        Me.tipCombustibile.Name = "tipCombustibile"
        Me.tipCombustibile.TabStop = False
        '
        'PictureBoxPDF
        '
        Me.PictureBoxPDF.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxPDF, "PictureBoxPDF")
        Me.PictureBoxPDF.Name = "PictureBoxPDF"
        Me.PictureBoxPDF.TabStop = False
        '
        'pctArchivioComb
        '
        Me.pctArchivioComb.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctArchivioComb, "pctArchivioComb")
        Me.pctArchivioComb.Name = "pctArchivioComb"
        Me.pctArchivioComb.TabStop = False
        '
        'cmbTipoCombustibile
        '
        Me.cmbTipoCombustibile.DisplayMember = "Text"
        Me.cmbTipoCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCombustibile.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCombustibile.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoCombustibile, "cmbTipoCombustibile")
        Me.cmbTipoCombustibile.Name = "cmbTipoCombustibile"
        Me.cmbTipoCombustibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbTipoCombustibile, resources.GetString("cmbTipoCombustibile.ToolTip"))
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'btnCircuitoGeneratoreUTA
        '
        Me.btnCircuitoGeneratoreUTA.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCircuitoGeneratoreUTA.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnCircuitoGeneratoreUTA, "btnCircuitoGeneratoreUTA")
        Me.btnCircuitoGeneratoreUTA.Image = My.Resources.Resources._037_Colorize_16x16_72
        Me.btnCircuitoGeneratoreUTA.Name = "btnCircuitoGeneratoreUTA"
        Me.btnCircuitoGeneratoreUTA.UseVisualStyleBackColor = False
        '
        'btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo
        '
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo, "btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo")
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Name = "btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo"
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.UseVisualStyleBackColor = False
        '
        'lblUTA
        '
        resources.ApplyResources(Me.lblUTA, "lblUTA")
        Me.lblUTA.Name = "lblUTA"
        '
        'lblAUx
        '
        resources.ApplyResources(Me.lblAUx, "lblAUx")
        Me.lblAUx.Name = "lblAUx"
        '
        'PanelCOPGUERisc
        '
        Me.PanelCOPGUERisc.Controls.Add(Me.gridCopGue)
        resources.ApplyResources(Me.PanelCOPGUERisc, "PanelCOPGUERisc")
        Me.PanelCOPGUERisc.Name = "PanelCOPGUERisc"
        '
        'gridCopGue
        '
        Me.gridCopGue.ActivateCurrentCellBehavior = CType((Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell Or Syncfusion.Windows.Forms.Grid.GridCellActivateAction.PositionCaret), Syncfusion.Windows.Forms.Grid.GridCellActivateAction)
        GridBaseStyle17.Name = "Standard"
        GridBaseStyle17.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle17.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle18.Name = "Header"
        GridBaseStyle18.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle18.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle18.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle18.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle18.StyleInfo.CellType = "Header"
        GridBaseStyle18.StyleInfo.Font.Bold = True
        GridBaseStyle18.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle18.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle19.Name = "Row Header"
        GridBaseStyle19.StyleInfo.BaseStyle = "Header"
        GridBaseStyle19.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle19.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle20.Name = "Column Header"
        GridBaseStyle20.StyleInfo.BaseStyle = "Header"
        GridBaseStyle20.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridCopGue.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle17, GridBaseStyle18, GridBaseStyle19, GridBaseStyle20})
        Me.gridCopGue.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridCopGue, "gridCopGue")
        Me.gridCopGue.Name = "gridCopGue"
        Me.gridCopGue.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridCopGue.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridCopGue.SmartSizeBox = False
        Me.gridCopGue.UseRightToLeftCompatibleTextBox = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.gridPutile)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'gridPutile
        '
        Me.gridPutile.ActivateCurrentCellBehavior = CType((Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell Or Syncfusion.Windows.Forms.Grid.GridCellActivateAction.PositionCaret), Syncfusion.Windows.Forms.Grid.GridCellActivateAction)
        GridBaseStyle21.Name = "Standard"
        GridBaseStyle21.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle21.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle22.Name = "Header"
        GridBaseStyle22.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle22.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle22.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle22.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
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
        Me.gridPutile.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle21, GridBaseStyle22, GridBaseStyle23, GridBaseStyle24})
        Me.gridPutile.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridPutile, "gridPutile")
        Me.gridPutile.Name = "gridPutile"
        Me.gridPutile.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridPutile.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridPutile.SmartSizeBox = False
        Me.gridPutile.UseRightToLeftCompatibleTextBox = True
        '
        'gridPTU
        '
        Me.gridPTU.ActivateCurrentCellBehavior = CType((Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell Or Syncfusion.Windows.Forms.Grid.GridCellActivateAction.PositionCaret), Syncfusion.Windows.Forms.Grid.GridCellActivateAction)
        GridBaseStyle25.Name = "Standard"
        GridBaseStyle25.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle25.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle26.Name = "Header"
        GridBaseStyle26.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle26.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle26.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle26.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle26.StyleInfo.CellType = "Header"
        GridBaseStyle26.StyleInfo.Font.Bold = True
        GridBaseStyle26.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle26.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle27.Name = "Row Header"
        GridBaseStyle27.StyleInfo.BaseStyle = "Header"
        GridBaseStyle27.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle27.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle28.Name = "Column Header"
        GridBaseStyle28.StyleInfo.BaseStyle = "Header"
        GridBaseStyle28.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridPTU.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle25, GridBaseStyle26, GridBaseStyle27, GridBaseStyle28})
        Me.gridPTU.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridPTU, "gridPTU")
        Me.gridPTU.Name = "gridPTU"
        Me.gridPTU.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridPTU.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridPTU.SmartSizeBox = False
        Me.gridPTU.UseRightToLeftCompatibleTextBox = True
        '
        'gridAUX
        '
        Me.gridAUX.ActivateCurrentCellBehavior = CType((Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell Or Syncfusion.Windows.Forms.Grid.GridCellActivateAction.PositionCaret), Syncfusion.Windows.Forms.Grid.GridCellActivateAction)
        GridBaseStyle29.Name = "Standard"
        GridBaseStyle29.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle29.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle30.Name = "Header"
        GridBaseStyle30.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle30.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle30.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle30.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle30.StyleInfo.CellType = "Header"
        GridBaseStyle30.StyleInfo.Font.Bold = True
        GridBaseStyle30.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle30.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle31.Name = "Row Header"
        GridBaseStyle31.StyleInfo.BaseStyle = "Header"
        GridBaseStyle31.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle31.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle32.Name = "Column Header"
        GridBaseStyle32.StyleInfo.BaseStyle = "Header"
        GridBaseStyle32.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridAUX.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle29, GridBaseStyle30, GridBaseStyle31, GridBaseStyle32})
        Me.gridAUX.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridAUX, "gridAUX")
        Me.gridAUX.Name = "gridAUX"
        Me.gridAUX.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridAUX.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridAUX.SmartSizeBox = False
        Me.gridAUX.UseRightToLeftCompatibleTextBox = True
        '
        'LinkCopiaT
        '
        resources.ApplyResources(Me.LinkCopiaT, "LinkCopiaT")
        Me.LinkCopiaT.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkCopiaT.LinkColor = System.Drawing.Color.Black
        Me.LinkCopiaT.Name = "LinkCopiaT"
        Me.LinkCopiaT.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkCopiaT, resources.GetString("LinkCopiaT.ToolTip"))
        '
        'txtAef
        '
        Me.txtAef.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtAef, "txtAef")
        Me.txtAef.Name = "txtAef"
        Me.txtAef.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtAef.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtAef.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.ToolTip1.SetToolTip(Me.txtAef, resources.GetString("txtAef.ToolTip"))
        Me.txtAef.ValoreMaxValidazione = 0.0R
        Me.txtAef.ValoreMinValidazione = 0.0R
        '
        'txtCOPRiscsempl
        '
        Me.txtCOPRiscsempl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCOPRiscsempl, "txtCOPRiscsempl")
        Me.txtCOPRiscsempl.Name = "txtCOPRiscsempl"
        Me.txtCOPRiscsempl.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCOPRiscsempl.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtCOPRiscsempl.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCOPRiscsempl.ValoreMaxValidazione = 0.0R
        Me.txtCOPRiscsempl.ValoreMinValidazione = 0.0R
        '
        'txtPsempl
        '
        Me.txtPsempl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtPsempl, "txtPsempl")
        Me.txtPsempl.Name = "txtPsempl"
        Me.txtPsempl.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtPsempl.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtPsempl.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPsempl.ValoreMaxValidazione = 0.0R
        Me.txtPsempl.ValoreMinValidazione = 0.0R
        '
        'PanelFunzionamentoDown
        '
        resources.ApplyResources(Me.PanelFunzionamentoDown, "PanelFunzionamentoDown")
        Me.PanelFunzionamentoDown.BackColor = System.Drawing.Color.White
        Me.PanelFunzionamentoDown.Controls.Add(Me.tipSorgenteFredda)
        Me.PanelFunzionamentoDown.Controls.Add(Me.cmbTipoPozzoCaldo)
        Me.PanelFunzionamentoDown.Controls.Add(Me.cmbSorgenteFredda)
        Me.PanelFunzionamentoDown.Controls.Add(Me.cmbTipologia)
        Me.PanelFunzionamentoDown.Controls.Add(Me.lblTipologia)
        Me.PanelFunzionamentoDown.Controls.Add(Me.lblSorgenteFredda)
        Me.PanelFunzionamentoDown.Name = "PanelFunzionamentoDown"
        '
        'tipSorgenteFredda
        '
        Me.tipSorgenteFredda.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipSorgenteFredda, "tipSorgenteFredda")
        Me.tipSorgenteFredda.Name = "tipSorgenteFredda"
        Me.tipSorgenteFredda.TabStop = False
        '
        'cmbTipoPozzoCaldo
        '
        Me.cmbTipoPozzoCaldo.DisplayMember = "Text"
        Me.cmbTipoPozzoCaldo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoPozzoCaldo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoPozzoCaldo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoPozzoCaldo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoPozzoCaldo, "cmbTipoPozzoCaldo")
        Me.cmbTipoPozzoCaldo.Name = "cmbTipoPozzoCaldo"
        Me.cmbTipoPozzoCaldo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbSorgenteFredda
        '
        Me.cmbSorgenteFredda.DisplayMember = "Text"
        Me.cmbSorgenteFredda.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSorgenteFredda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSorgenteFredda.ForeColor = System.Drawing.Color.Black
        Me.cmbSorgenteFredda.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSorgenteFredda, "cmbSorgenteFredda")
        Me.cmbSorgenteFredda.Name = "cmbSorgenteFredda"
        Me.cmbSorgenteFredda.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbTipologia
        '
        Me.cmbTipologia.DisplayMember = "Text"
        Me.cmbTipologia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologia.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologia.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipologia, "cmbTipologia")
        Me.cmbTipologia.Name = "cmbTipologia"
        Me.cmbTipologia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblTipologia
        '
        resources.ApplyResources(Me.lblTipologia, "lblTipologia")
        Me.lblTipologia.Name = "lblTipologia"
        '
        'lblSorgenteFredda
        '
        resources.ApplyResources(Me.lblSorgenteFredda, "lblSorgenteFredda")
        Me.lblSorgenteFredda.Name = "lblSorgenteFredda"
        '
        'PanelTProgettoSorgenteFredda
        '
        resources.ApplyResources(Me.PanelTProgettoSorgenteFredda, "PanelTProgettoSorgenteFredda")
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.lblTProgettoSorgenteFredda11)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.lblTProgettoSorgenteFredda10)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.lblTProgettoSorgenteFredda9)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.lblTProgettoSorgenteFredda8)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.lblTProgettoSorgenteFredda7)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.lblTProgettoSorgenteFredda6)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.lblTProgettoSorgenteFredda5)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.lblTProgettoSorgenteFredda4)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.lblTProgettoSorgenteFredda3)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.lblTProgettoSorgenteFredda2)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.lblTProgettoSorgenteFredda1)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.lblTProgettoSorgenteFredda0)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.lblGradi2)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.txtTProgettoSorgenteFredda11)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.txtTProgettoSorgenteFredda10)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.txtTProgettoSorgenteFredda9)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.txtTProgettoSorgenteFredda8)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.txtTProgettoSorgenteFredda7)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.txtTProgettoSorgenteFredda6)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.txtTProgettoSorgenteFredda5)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.txtTProgettoSorgenteFredda4)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.txtTProgettoSorgenteFredda3)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.lblGradi1)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.txtTProgettoSorgenteFredda0)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.txtTProgettoSorgenteFredda1)
        Me.PanelTProgettoSorgenteFredda.Controls.Add(Me.txtTProgettoSorgenteFredda2)
        Me.PanelTProgettoSorgenteFredda.Name = "PanelTProgettoSorgenteFredda"
        '
        'lblTProgettoSorgenteFredda11
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda11, "lblTProgettoSorgenteFredda11")
        Me.lblTProgettoSorgenteFredda11.Name = "lblTProgettoSorgenteFredda11"
        '
        'lblTProgettoSorgenteFredda10
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda10, "lblTProgettoSorgenteFredda10")
        Me.lblTProgettoSorgenteFredda10.Name = "lblTProgettoSorgenteFredda10"
        '
        'lblTProgettoSorgenteFredda9
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda9, "lblTProgettoSorgenteFredda9")
        Me.lblTProgettoSorgenteFredda9.Name = "lblTProgettoSorgenteFredda9"
        '
        'lblTProgettoSorgenteFredda8
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda8, "lblTProgettoSorgenteFredda8")
        Me.lblTProgettoSorgenteFredda8.Name = "lblTProgettoSorgenteFredda8"
        '
        'lblTProgettoSorgenteFredda7
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda7, "lblTProgettoSorgenteFredda7")
        Me.lblTProgettoSorgenteFredda7.Name = "lblTProgettoSorgenteFredda7"
        '
        'lblTProgettoSorgenteFredda6
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda6, "lblTProgettoSorgenteFredda6")
        Me.lblTProgettoSorgenteFredda6.Name = "lblTProgettoSorgenteFredda6"
        '
        'lblTProgettoSorgenteFredda5
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda5, "lblTProgettoSorgenteFredda5")
        Me.lblTProgettoSorgenteFredda5.Name = "lblTProgettoSorgenteFredda5"
        '
        'lblTProgettoSorgenteFredda4
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda4, "lblTProgettoSorgenteFredda4")
        Me.lblTProgettoSorgenteFredda4.Name = "lblTProgettoSorgenteFredda4"
        '
        'lblTProgettoSorgenteFredda3
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda3, "lblTProgettoSorgenteFredda3")
        Me.lblTProgettoSorgenteFredda3.Name = "lblTProgettoSorgenteFredda3"
        '
        'lblTProgettoSorgenteFredda2
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda2, "lblTProgettoSorgenteFredda2")
        Me.lblTProgettoSorgenteFredda2.Name = "lblTProgettoSorgenteFredda2"
        '
        'lblTProgettoSorgenteFredda1
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda1, "lblTProgettoSorgenteFredda1")
        Me.lblTProgettoSorgenteFredda1.Name = "lblTProgettoSorgenteFredda1"
        '
        'lblTProgettoSorgenteFredda0
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda0, "lblTProgettoSorgenteFredda0")
        Me.lblTProgettoSorgenteFredda0.Name = "lblTProgettoSorgenteFredda0"
        '
        'lblGradi2
        '
        resources.ApplyResources(Me.lblGradi2, "lblGradi2")
        Me.lblGradi2.Name = "lblGradi2"
        '
        'txtTProgettoSorgenteFredda11
        '
        Me.txtTProgettoSorgenteFredda11.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTProgettoSorgenteFredda11, "txtTProgettoSorgenteFredda11")
        Me.txtTProgettoSorgenteFredda11.Name = "txtTProgettoSorgenteFredda11"
        Me.txtTProgettoSorgenteFredda11.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTProgettoSorgenteFredda11.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTProgettoSorgenteFredda11.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgettoSorgenteFredda11.ValoreMaxValidazione = 0.0R
        Me.txtTProgettoSorgenteFredda11.ValoreMinValidazione = 0.0R
        '
        'txtTProgettoSorgenteFredda10
        '
        Me.txtTProgettoSorgenteFredda10.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTProgettoSorgenteFredda10, "txtTProgettoSorgenteFredda10")
        Me.txtTProgettoSorgenteFredda10.Name = "txtTProgettoSorgenteFredda10"
        Me.txtTProgettoSorgenteFredda10.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTProgettoSorgenteFredda10.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTProgettoSorgenteFredda10.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgettoSorgenteFredda10.ValoreMaxValidazione = 0.0R
        Me.txtTProgettoSorgenteFredda10.ValoreMinValidazione = 0.0R
        '
        'txtTProgettoSorgenteFredda9
        '
        Me.txtTProgettoSorgenteFredda9.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTProgettoSorgenteFredda9, "txtTProgettoSorgenteFredda9")
        Me.txtTProgettoSorgenteFredda9.Name = "txtTProgettoSorgenteFredda9"
        Me.txtTProgettoSorgenteFredda9.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTProgettoSorgenteFredda9.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTProgettoSorgenteFredda9.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgettoSorgenteFredda9.ValoreMaxValidazione = 0.0R
        Me.txtTProgettoSorgenteFredda9.ValoreMinValidazione = 0.0R
        '
        'txtTProgettoSorgenteFredda8
        '
        Me.txtTProgettoSorgenteFredda8.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTProgettoSorgenteFredda8, "txtTProgettoSorgenteFredda8")
        Me.txtTProgettoSorgenteFredda8.Name = "txtTProgettoSorgenteFredda8"
        Me.txtTProgettoSorgenteFredda8.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTProgettoSorgenteFredda8.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTProgettoSorgenteFredda8.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgettoSorgenteFredda8.ValoreMaxValidazione = 0.0R
        Me.txtTProgettoSorgenteFredda8.ValoreMinValidazione = 0.0R
        '
        'txtTProgettoSorgenteFredda7
        '
        Me.txtTProgettoSorgenteFredda7.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTProgettoSorgenteFredda7, "txtTProgettoSorgenteFredda7")
        Me.txtTProgettoSorgenteFredda7.Name = "txtTProgettoSorgenteFredda7"
        Me.txtTProgettoSorgenteFredda7.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTProgettoSorgenteFredda7.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTProgettoSorgenteFredda7.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgettoSorgenteFredda7.ValoreMaxValidazione = 0.0R
        Me.txtTProgettoSorgenteFredda7.ValoreMinValidazione = 0.0R
        '
        'txtTProgettoSorgenteFredda6
        '
        Me.txtTProgettoSorgenteFredda6.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTProgettoSorgenteFredda6, "txtTProgettoSorgenteFredda6")
        Me.txtTProgettoSorgenteFredda6.Name = "txtTProgettoSorgenteFredda6"
        Me.txtTProgettoSorgenteFredda6.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTProgettoSorgenteFredda6.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTProgettoSorgenteFredda6.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgettoSorgenteFredda6.ValoreMaxValidazione = 0.0R
        Me.txtTProgettoSorgenteFredda6.ValoreMinValidazione = 0.0R
        '
        'txtTProgettoSorgenteFredda5
        '
        Me.txtTProgettoSorgenteFredda5.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTProgettoSorgenteFredda5, "txtTProgettoSorgenteFredda5")
        Me.txtTProgettoSorgenteFredda5.Name = "txtTProgettoSorgenteFredda5"
        Me.txtTProgettoSorgenteFredda5.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTProgettoSorgenteFredda5.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTProgettoSorgenteFredda5.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgettoSorgenteFredda5.ValoreMaxValidazione = 0.0R
        Me.txtTProgettoSorgenteFredda5.ValoreMinValidazione = 0.0R
        '
        'txtTProgettoSorgenteFredda4
        '
        Me.txtTProgettoSorgenteFredda4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTProgettoSorgenteFredda4, "txtTProgettoSorgenteFredda4")
        Me.txtTProgettoSorgenteFredda4.Name = "txtTProgettoSorgenteFredda4"
        Me.txtTProgettoSorgenteFredda4.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTProgettoSorgenteFredda4.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTProgettoSorgenteFredda4.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgettoSorgenteFredda4.ValoreMaxValidazione = 0.0R
        Me.txtTProgettoSorgenteFredda4.ValoreMinValidazione = 0.0R
        '
        'txtTProgettoSorgenteFredda3
        '
        Me.txtTProgettoSorgenteFredda3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTProgettoSorgenteFredda3, "txtTProgettoSorgenteFredda3")
        Me.txtTProgettoSorgenteFredda3.Name = "txtTProgettoSorgenteFredda3"
        Me.txtTProgettoSorgenteFredda3.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTProgettoSorgenteFredda3.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTProgettoSorgenteFredda3.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgettoSorgenteFredda3.ValoreMaxValidazione = 0.0R
        Me.txtTProgettoSorgenteFredda3.ValoreMinValidazione = 0.0R
        '
        'lblGradi1
        '
        resources.ApplyResources(Me.lblGradi1, "lblGradi1")
        Me.lblGradi1.Name = "lblGradi1"
        '
        'txtTProgettoSorgenteFredda0
        '
        Me.txtTProgettoSorgenteFredda0.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTProgettoSorgenteFredda0, "txtTProgettoSorgenteFredda0")
        Me.txtTProgettoSorgenteFredda0.Name = "txtTProgettoSorgenteFredda0"
        Me.txtTProgettoSorgenteFredda0.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTProgettoSorgenteFredda0.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTProgettoSorgenteFredda0.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgettoSorgenteFredda0.ValoreMaxValidazione = 0.0R
        Me.txtTProgettoSorgenteFredda0.ValoreMinValidazione = 0.0R
        '
        'txtTProgettoSorgenteFredda1
        '
        Me.txtTProgettoSorgenteFredda1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTProgettoSorgenteFredda1, "txtTProgettoSorgenteFredda1")
        Me.txtTProgettoSorgenteFredda1.Name = "txtTProgettoSorgenteFredda1"
        Me.txtTProgettoSorgenteFredda1.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTProgettoSorgenteFredda1.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTProgettoSorgenteFredda1.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgettoSorgenteFredda1.ValoreMaxValidazione = 0.0R
        Me.txtTProgettoSorgenteFredda1.ValoreMinValidazione = 0.0R
        '
        'txtTProgettoSorgenteFredda2
        '
        Me.txtTProgettoSorgenteFredda2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTProgettoSorgenteFredda2, "txtTProgettoSorgenteFredda2")
        Me.txtTProgettoSorgenteFredda2.Name = "txtTProgettoSorgenteFredda2"
        Me.txtTProgettoSorgenteFredda2.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTProgettoSorgenteFredda2.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTProgettoSorgenteFredda2.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgettoSorgenteFredda2.ValoreMaxValidazione = 0.0R
        Me.txtTProgettoSorgenteFredda2.ValoreMinValidazione = 0.0R
        '
        'PanelEndotermico
        '
        resources.ApplyResources(Me.PanelEndotermico, "PanelEndotermico")
        Me.PanelEndotermico.BackColor = System.Drawing.Color.White
        Me.PanelEndotermico.Controls.Add(Me.PanelSiEndotermico)
        Me.PanelEndotermico.Controls.Add(Me.chkEndotermico)
        Me.PanelEndotermico.Name = "PanelEndotermico"
        '
        'PanelSiEndotermico
        '
        resources.ApplyResources(Me.PanelSiEndotermico, "PanelSiEndotermico")
        Me.PanelSiEndotermico.Controls.Add(Me.tipPercentualeRecuperabile)
        Me.PanelSiEndotermico.Controls.Add(Me.lblPercentualeRecuperabile)
        Me.PanelSiEndotermico.Controls.Add(Me.Label23)
        Me.PanelSiEndotermico.Controls.Add(Me.txtPercentualeRecuperabile)
        Me.PanelSiEndotermico.Name = "PanelSiEndotermico"
        '
        'tipPercentualeRecuperabile
        '
        Me.tipPercentualeRecuperabile.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipPercentualeRecuperabile, "tipPercentualeRecuperabile")
        Me.tipPercentualeRecuperabile.Name = "tipPercentualeRecuperabile"
        Me.tipPercentualeRecuperabile.TabStop = False
        '
        'lblPercentualeRecuperabile
        '
        resources.ApplyResources(Me.lblPercentualeRecuperabile, "lblPercentualeRecuperabile")
        Me.lblPercentualeRecuperabile.Name = "lblPercentualeRecuperabile"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'txtPercentualeRecuperabile
        '
        Me.txtPercentualeRecuperabile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtPercentualeRecuperabile, "txtPercentualeRecuperabile")
        Me.txtPercentualeRecuperabile.Name = "txtPercentualeRecuperabile"
        Me.txtPercentualeRecuperabile.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtPercentualeRecuperabile.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtPercentualeRecuperabile.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPercentualeRecuperabile.ValoreMaxValidazione = 0.0R
        Me.txtPercentualeRecuperabile.ValoreMinValidazione = 0.0R
        '
        'chkEndotermico
        '
        resources.ApplyResources(Me.chkEndotermico, "chkEndotermico")
        Me.chkEndotermico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEndotermico.Name = "chkEndotermico"
        Me.chkEndotermico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'PanelFunzionamento
        '
        resources.ApplyResources(Me.PanelFunzionamento, "PanelFunzionamento")
        Me.PanelFunzionamento.BackColor = System.Drawing.Color.White
        Me.PanelFunzionamento.Controls.Add(Me.PanelCaricoMinimoModulazione)
        Me.PanelFunzionamento.Controls.Add(Me.cmbFunzionamentoPompa)
        Me.PanelFunzionamento.Controls.Add(Me.Label9)
        Me.PanelFunzionamento.Name = "PanelFunzionamento"
        '
        'PanelCaricoMinimoModulazione
        '
        resources.ApplyResources(Me.PanelCaricoMinimoModulazione, "PanelCaricoMinimoModulazione")
        Me.PanelCaricoMinimoModulazione.Controls.Add(Me.Label10)
        Me.PanelCaricoMinimoModulazione.Controls.Add(Me.tipCaricoMinimoMod)
        Me.PanelCaricoMinimoModulazione.Controls.Add(Me.txtCaricoMinimoMod)
        Me.PanelCaricoMinimoModulazione.Controls.Add(Me.Label14)
        Me.PanelCaricoMinimoModulazione.Name = "PanelCaricoMinimoModulazione"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'tipCaricoMinimoMod
        '
        Me.tipCaricoMinimoMod.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipCaricoMinimoMod, "tipCaricoMinimoMod")
        Me.tipCaricoMinimoMod.Name = "tipCaricoMinimoMod"
        Me.tipCaricoMinimoMod.TabStop = False
        '
        'txtCaricoMinimoMod
        '
        Me.txtCaricoMinimoMod.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCaricoMinimoMod, "txtCaricoMinimoMod")
        Me.txtCaricoMinimoMod.Name = "txtCaricoMinimoMod"
        Me.txtCaricoMinimoMod.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCaricoMinimoMod.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtCaricoMinimoMod.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCaricoMinimoMod.ValoreMaxValidazione = 0.0R
        Me.txtCaricoMinimoMod.ValoreMinValidazione = 0.0R
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'cmbFunzionamentoPompa
        '
        Me.cmbFunzionamentoPompa.DisplayMember = "Text"
        Me.cmbFunzionamentoPompa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFunzionamentoPompa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFunzionamentoPompa.ForeColor = System.Drawing.Color.Black
        Me.cmbFunzionamentoPompa.FormattingEnabled = True
        resources.ApplyResources(Me.cmbFunzionamentoPompa, "cmbFunzionamentoPompa")
        Me.cmbFunzionamentoPompa.Name = "cmbFunzionamentoPompa"
        Me.cmbFunzionamentoPompa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'ExpandablePanelFunzionamento
        '
        Me.ExpandablePanelFunzionamento.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelFunzionamento, "ExpandablePanelFunzionamento")
        Me.ExpandablePanelFunzionamento.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelFunzionamento.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelFunzionamento.Controls.Add(Me.tblFunzionamento)
        Me.ExpandablePanelFunzionamento.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelFunzionamento.ExpandOnTitleClick = True
        Me.ExpandablePanelFunzionamento.Name = "ExpandablePanelFunzionamento"
        Me.ExpandablePanelFunzionamento.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFunzionamento.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFunzionamento.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelFunzionamento.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelFunzionamento.Style.GradientAngle = 90
        Me.ExpandablePanelFunzionamento.TitleHeight = 66
        Me.ExpandablePanelFunzionamento.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFunzionamento.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFunzionamento.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelFunzionamento.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelFunzionamento.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelFunzionamento.TitleStyle.GradientAngle = 90
        '
        'tblFunzionamento
        '
        resources.ApplyResources(Me.tblFunzionamento, "tblFunzionamento")
        Me.tblFunzionamento.BackColor = System.Drawing.Color.White
        Me.tblFunzionamento.Controls.Add(Me.PanelTerrenoScelta, 0, 5)
        Me.tblFunzionamento.Controls.Add(Me.PanelTerreno, 0, 7)
        Me.tblFunzionamento.Controls.Add(Me.PanelTGen, 0, 3)
        Me.tblFunzionamento.Controls.Add(Me.PanelFunzionamento, 0, 1)
        Me.tblFunzionamento.Controls.Add(Me.GroupBox1, 0, 0)
        Me.tblFunzionamento.Controls.Add(Me.PanelFunzionamentoDown, 0, 2)
        Me.tblFunzionamento.Controls.Add(Me.PanelEndotermico, 0, 4)
        Me.tblFunzionamento.Controls.Add(Me.PanelTemperatureSorgenteFredda, 0, 6)
        Me.tblFunzionamento.Name = "tblFunzionamento"
        '
        'PanelTerrenoScelta
        '
        resources.ApplyResources(Me.PanelTerrenoScelta, "PanelTerrenoScelta")
        Me.PanelTerrenoScelta.Controls.Add(Me.RadioButtonTemperatureSorgenteFredda)
        Me.PanelTerrenoScelta.Controls.Add(Me.RadioButtonTerreno)
        Me.PanelTerrenoScelta.Name = "PanelTerrenoScelta"
        '
        'RadioButtonTemperatureSorgenteFredda
        '
        resources.ApplyResources(Me.RadioButtonTemperatureSorgenteFredda, "RadioButtonTemperatureSorgenteFredda")
        Me.RadioButtonTemperatureSorgenteFredda.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonTemperatureSorgenteFredda.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.RadioButtonTemperatureSorgenteFredda.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButtonTemperatureSorgenteFredda.Name = "RadioButtonTemperatureSorgenteFredda"
        Me.RadioButtonTemperatureSorgenteFredda.UseVisualStyleBackColor = True
        '
        'RadioButtonTerreno
        '
        resources.ApplyResources(Me.RadioButtonTerreno, "RadioButtonTerreno")
        Me.RadioButtonTerreno.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonTerreno.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.RadioButtonTerreno.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButtonTerreno.Name = "RadioButtonTerreno"
        Me.RadioButtonTerreno.UseVisualStyleBackColor = True
        '
        'PanelTerreno
        '
        resources.ApplyResources(Me.PanelTerreno, "PanelTerreno")
        Me.PanelTerreno.BackColor = System.Drawing.Color.White
        Me.PanelTerreno.Controls.Add(Me.txtQuota)
        Me.PanelTerreno.Controls.Add(Me.tipTipoTerreno)
        Me.PanelTerreno.Controls.Add(Me.Label22)
        Me.PanelTerreno.Controls.Add(Me.Label16)
        Me.PanelTerreno.Controls.Add(Me.cmbTipoTerreno)
        Me.PanelTerreno.Controls.Add(Me.Label20)
        Me.PanelTerreno.Name = "PanelTerreno"
        '
        'txtQuota
        '
        Me.txtQuota.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtQuota, "txtQuota")
        Me.txtQuota.Name = "txtQuota"
        Me.txtQuota.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtQuota.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtQuota.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtQuota.ValoreMaxValidazione = 0.0R
        Me.txtQuota.ValoreMinValidazione = 0.0R
        '
        'tipTipoTerreno
        '
        Me.tipTipoTerreno.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipTipoTerreno, "tipTipoTerreno")
        Me.tipTipoTerreno.Name = "tipTipoTerreno"
        Me.tipTipoTerreno.TabStop = False
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'cmbTipoTerreno
        '
        Me.cmbTipoTerreno.DisplayMember = "Text"
        Me.cmbTipoTerreno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoTerreno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoTerreno.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoTerreno.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoTerreno, "cmbTipoTerreno")
        Me.cmbTipoTerreno.Name = "cmbTipoTerreno"
        Me.cmbTipoTerreno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'PanelTGen
        '
        resources.ApplyResources(Me.PanelTGen, "PanelTGen")
        Me.PanelTGen.BackColor = System.Drawing.Color.White
        Me.PanelTGen.Controls.Add(Me.Label13)
        Me.PanelTGen.Controls.Add(Me.txtTGen)
        Me.PanelTGen.Controls.Add(Me.cmbTipoMacchina)
        Me.PanelTGen.Controls.Add(Me.Label15)
        Me.PanelTGen.Name = "PanelTGen"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtTGen
        '
        Me.txtTGen.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTGen, "txtTGen")
        Me.txtTGen.Name = "txtTGen"
        Me.txtTGen.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTGen.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtTGen.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTGen.ValoreMaxValidazione = 0.0R
        Me.txtTGen.ValoreMinValidazione = 0.0R
        '
        'cmbTipoMacchina
        '
        Me.cmbTipoMacchina.DisplayMember = "Text"
        Me.cmbTipoMacchina.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoMacchina.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMacchina.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoMacchina.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoMacchina, "cmbTipoMacchina")
        Me.cmbTipoMacchina.Name = "cmbTipoMacchina"
        Me.cmbTipoMacchina.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'PanelTemperatureSorgenteFredda
        '
        resources.ApplyResources(Me.PanelTemperatureSorgenteFredda, "PanelTemperatureSorgenteFredda")
        Me.PanelTemperatureSorgenteFredda.BackColor = System.Drawing.Color.White
        Me.PanelTemperatureSorgenteFredda.Controls.Add(Me.LinkCopiaT)
        Me.PanelTemperatureSorgenteFredda.Controls.Add(Me.Label21)
        Me.PanelTemperatureSorgenteFredda.Controls.Add(Me.PanelTProgettoSorgenteFredda)
        Me.PanelTemperatureSorgenteFredda.Name = "PanelTemperatureSorgenteFredda"
        '
        'ExpandablePanelRISC_Potenze
        '
        Me.ExpandablePanelRISC_Potenze.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelRISC_Potenze, "ExpandablePanelRISC_Potenze")
        Me.ExpandablePanelRISC_Potenze.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelRISC_Potenze.Controls.Add(Me.PanelRISC_Potenze)
        Me.ExpandablePanelRISC_Potenze.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelRISC_Potenze.ExpandOnTitleClick = True
        Me.ExpandablePanelRISC_Potenze.Name = "ExpandablePanelRISC_Potenze"
        Me.ExpandablePanelRISC_Potenze.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRISC_Potenze.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRISC_Potenze.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelRISC_Potenze.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelRISC_Potenze.Style.GradientAngle = 90
        Me.ExpandablePanelRISC_Potenze.TitleHeight = 66
        Me.ExpandablePanelRISC_Potenze.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRISC_Potenze.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRISC_Potenze.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelRISC_Potenze.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelRISC_Potenze.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelRISC_Potenze.TitleStyle.GradientAngle = 90
        '
        'PanelRISC_Potenze
        '
        resources.ApplyResources(Me.PanelRISC_Potenze, "PanelRISC_Potenze")
        Me.PanelRISC_Potenze.BackColor = System.Drawing.Color.White
        Me.PanelRISC_Potenze.Controls.Add(Me.PanelEfficienzaPotenze)
        Me.PanelRISC_Potenze.Controls.Add(Me.PanelRISC_PotenzeCalcolo)
        Me.PanelRISC_Potenze.Name = "PanelRISC_Potenze"
        '
        'PanelEfficienzaPotenze
        '
        resources.ApplyResources(Me.PanelEfficienzaPotenze, "PanelEfficienzaPotenze")
        Me.PanelEfficienzaPotenze.Controls.Add(Me.tblEfficienzaPotenze)
        Me.PanelEfficienzaPotenze.Name = "PanelEfficienzaPotenze"
        '
        'tblEfficienzaPotenze
        '
        resources.ApplyResources(Me.tblEfficienzaPotenze, "tblEfficienzaPotenze")
        Me.tblEfficienzaPotenze.Controls.Add(Me.btnOpzioniPU, 4, 0)
        Me.tblEfficienzaPotenze.Controls.Add(Me.TabControlPotenze, 2, 0)
        Me.tblEfficienzaPotenze.Controls.Add(Me.TabControlEfficienza, 0, 0)
        Me.tblEfficienzaPotenze.Name = "tblEfficienzaPotenze"
        '
        'btnOpzioniPU
        '
        Me.btnOpzioniPU.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOpzioniPU.AutoExpandOnClick = True
        Me.btnOpzioniPU.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOpzioniPU.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpzioniPU.FocusCuesEnabled = False
        resources.ApplyResources(Me.btnOpzioniPU, "btnOpzioniPU")
        Me.btnOpzioniPU.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnOpzioniPU.Image = My.Resources.Resources.modifica_16
        Me.btnOpzioniPU.Name = "btnOpzioniPU"
        Me.btnOpzioniPU.ShowSubItems = False
        Me.btnOpzioniPU.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnOpzioniPU.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainerFredda, Me.ItemContainerCalda, Me.butPU_CreazioneRapida})
        '
        'ItemContainerFredda
        '
        Me.ItemContainerFredda.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerFredda.Name = "ItemContainerFredda"
        Me.ItemContainerFredda.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItemFredda, Me.btnPU_NuovaFredda, Me.btnPU_EliminaFredda})
        Me.ItemContainerFredda.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'LabelItemFredda
        '
        Me.LabelItemFredda.Name = "LabelItemFredda"
        resources.ApplyResources(Me.LabelItemFredda, "LabelItemFredda")
        Me.LabelItemFredda.Width = 140
        '
        'btnPU_NuovaFredda
        '
        Me.btnPU_NuovaFredda.Image = CType(resources.GetObject("btnPU_NuovaFredda.Image"), System.Drawing.Image)
        Me.btnPU_NuovaFredda.Name = "btnPU_NuovaFredda"
        '
        'btnPU_EliminaFredda
        '
        Me.btnPU_EliminaFredda.Image = CType(resources.GetObject("btnPU_EliminaFredda.Image"), System.Drawing.Image)
        Me.btnPU_EliminaFredda.Name = "btnPU_EliminaFredda"
        '
        'ItemContainerCalda
        '
        Me.ItemContainerCalda.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerCalda.Name = "ItemContainerCalda"
        Me.ItemContainerCalda.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItemCalda, Me.btnPU_NuovaCalda, Me.btnPU_EliminaCalda})
        Me.ItemContainerCalda.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'LabelItemCalda
        '
        Me.LabelItemCalda.Name = "LabelItemCalda"
        resources.ApplyResources(Me.LabelItemCalda, "LabelItemCalda")
        Me.LabelItemCalda.Width = 140
        '
        'btnPU_NuovaCalda
        '
        Me.btnPU_NuovaCalda.Image = CType(resources.GetObject("btnPU_NuovaCalda.Image"), System.Drawing.Image)
        Me.btnPU_NuovaCalda.Name = "btnPU_NuovaCalda"
        '
        'btnPU_EliminaCalda
        '
        Me.btnPU_EliminaCalda.Image = CType(resources.GetObject("btnPU_EliminaCalda.Image"), System.Drawing.Image)
        Me.btnPU_EliminaCalda.Name = "btnPU_EliminaCalda"
        '
        'butPU_CreazioneRapida
        '
        Me.butPU_CreazioneRapida.GlobalItem = False
        Me.butPU_CreazioneRapida.Image = CType(resources.GetObject("butPU_CreazioneRapida.Image"), System.Drawing.Image)
        Me.butPU_CreazioneRapida.Name = "butPU_CreazioneRapida"
        resources.ApplyResources(Me.butPU_CreazioneRapida, "butPU_CreazioneRapida")
        '
        'TabControlPotenze
        '
        Me.TabControlPotenze.ActiveTabColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        resources.ApplyResources(Me.TabControlPotenze, "TabControlPotenze")
        Me.TabControlPotenze.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlPotenze.BeforeTouchSize = New System.Drawing.Size(734, 426)
        Me.TabControlPotenze.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlPotenze.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlPotenze.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlPotenze.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlPotenze.CloseTabOnMiddleClick = False
        Me.TabControlPotenze.Controls.Add(Me.TabPagePotTermicaUtile)
        Me.TabControlPotenze.Controls.Add(Me.TabPagePotTermicaUtileACS)
        Me.TabControlPotenze.Controls.Add(Me.TabPagePotAusiliari)
        Me.TabControlPotenze.FocusOnTabClick = False
        Me.TabControlPotenze.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlPotenze.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlPotenze.Name = "TabControlPotenze"
        Me.TabControlPotenze.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlPotenze.ShowSeparator = False
        Me.TabControlPotenze.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlPotenze.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlPotenze.ThemeName = "TabRendererMetro"
        Me.TabControlPotenze.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        '
        'TabPagePotTermicaUtile
        '
        Me.TabPagePotTermicaUtile.Controls.Add(Me.Panel2)
        Me.TabPagePotTermicaUtile.Image = Nothing
        Me.TabPagePotTermicaUtile.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPagePotTermicaUtile, "TabPagePotTermicaUtile")
        Me.TabPagePotTermicaUtile.Name = "TabPagePotTermicaUtile"
        Me.TabPagePotTermicaUtile.ShowCloseButton = True
        Me.TabPagePotTermicaUtile.ThemesEnabled = False
        '
        'TabPagePotTermicaUtileACS
        '
        Me.TabPagePotTermicaUtileACS.Controls.Add(Me.gridPTU)
        Me.TabPagePotTermicaUtileACS.Image = Nothing
        Me.TabPagePotTermicaUtileACS.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPagePotTermicaUtileACS, "TabPagePotTermicaUtileACS")
        Me.TabPagePotTermicaUtileACS.Name = "TabPagePotTermicaUtileACS"
        Me.TabPagePotTermicaUtileACS.ShowCloseButton = True
        Me.TabPagePotTermicaUtileACS.ThemesEnabled = False
        '
        'TabPagePotAusiliari
        '
        Me.TabPagePotAusiliari.Controls.Add(Me.gridAUX)
        Me.TabPagePotAusiliari.Image = Nothing
        Me.TabPagePotAusiliari.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPagePotAusiliari, "TabPagePotAusiliari")
        Me.TabPagePotAusiliari.Name = "TabPagePotAusiliari"
        Me.TabPagePotAusiliari.ShowCloseButton = True
        Me.TabPagePotAusiliari.ThemesEnabled = False
        '
        'TabControlEfficienza
        '
        Me.TabControlEfficienza.ActiveTabColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        resources.ApplyResources(Me.TabControlEfficienza, "TabControlEfficienza")
        Me.TabControlEfficienza.ActiveTabForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.TabControlEfficienza.BeforeTouchSize = New System.Drawing.Size(734, 426)
        Me.TabControlEfficienza.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlEfficienza.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlEfficienza.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlEfficienza.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlEfficienza.CloseTabOnMiddleClick = False
        Me.TabControlEfficienza.Controls.Add(Me.TabPageCOPGUE)
        Me.TabControlEfficienza.FocusOnTabClick = False
        Me.TabControlEfficienza.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlEfficienza.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlEfficienza.Name = "TabControlEfficienza"
        Me.TabControlEfficienza.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlEfficienza.ShowSeparator = False
        Me.TabControlEfficienza.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlEfficienza.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlEfficienza.ThemeName = "TabRendererMetro"
        Me.TabControlEfficienza.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        '
        'TabPageCOPGUE
        '
        Me.TabPageCOPGUE.Controls.Add(Me.PanelCOPGUERisc)
        Me.TabPageCOPGUE.Image = Nothing
        Me.TabPageCOPGUE.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageCOPGUE, "TabPageCOPGUE")
        Me.TabPageCOPGUE.Name = "TabPageCOPGUE"
        Me.TabPageCOPGUE.ShowCloseButton = True
        Me.TabPageCOPGUE.TabBackColor = System.Drawing.Color.White
        Me.TabPageCOPGUE.ThemesEnabled = False
        '
        'PanelRISC_PotenzeCalcolo
        '
        resources.ApplyResources(Me.PanelRISC_PotenzeCalcolo, "PanelRISC_PotenzeCalcolo")
        Me.PanelRISC_PotenzeCalcolo.Controls.Add(Me.PanelPotenzaSemplificato)
        Me.PanelRISC_PotenzeCalcolo.Controls.Add(Me.PanelRISC_PotenzeCalcolo_scelta)
        Me.PanelRISC_PotenzeCalcolo.Name = "PanelRISC_PotenzeCalcolo"
        '
        'PanelPotenzaSemplificato
        '
        resources.ApplyResources(Me.PanelPotenzaSemplificato, "PanelPotenzaSemplificato")
        Me.PanelPotenzaSemplificato.Controls.Add(Me.chkSemplificatoLock)
        Me.PanelPotenzaSemplificato.Controls.Add(Me.txtCOPRiscsempl)
        Me.PanelPotenzaSemplificato.Controls.Add(Me.Label37)
        Me.PanelPotenzaSemplificato.Controls.Add(Me.Label36)
        Me.PanelPotenzaSemplificato.Controls.Add(Me.txtPsempl)
        Me.PanelPotenzaSemplificato.Controls.Add(Me.Label19)
        Me.PanelPotenzaSemplificato.Name = "PanelPotenzaSemplificato"
        '
        'chkSemplificatoLock
        '
        resources.ApplyResources(Me.chkSemplificatoLock, "chkSemplificatoLock")
        Me.chkSemplificatoLock.BackColor = System.Drawing.Color.Transparent
        Me.chkSemplificatoLock.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSemplificatoLock.CheckBoxImageChecked = CType(resources.GetObject("chkSemplificatoLock.CheckBoxImageChecked"), System.Drawing.Image)
        Me.chkSemplificatoLock.CheckBoxImageUnChecked = CType(resources.GetObject("chkSemplificatoLock.CheckBoxImageUnChecked"), System.Drawing.Image)
        Me.chkSemplificatoLock.Checked = True
        Me.chkSemplificatoLock.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSemplificatoLock.CheckValue = "Y"
        Me.chkSemplificatoLock.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSemplificatoLock.Modalità = RensaTra.Controlli.LogicalLock.Modalita.Lucchetto
        Me.chkSemplificatoLock.Name = "chkSemplificatoLock"
        Me.chkSemplificatoLock.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSemplificatoLock.TextVisible = False
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'PanelRISC_PotenzeCalcolo_scelta
        '
        resources.ApplyResources(Me.PanelRISC_PotenzeCalcolo_scelta, "PanelRISC_PotenzeCalcolo_scelta")
        Me.PanelRISC_PotenzeCalcolo_scelta.Controls.Add(Me.RadioButtonCalcoloSemplificato)
        Me.PanelRISC_PotenzeCalcolo_scelta.Controls.Add(Me.RadioButtonCalcoloAnalitico)
        Me.PanelRISC_PotenzeCalcolo_scelta.Name = "PanelRISC_PotenzeCalcolo_scelta"
        '
        'RadioButtonCalcoloSemplificato
        '
        resources.ApplyResources(Me.RadioButtonCalcoloSemplificato, "RadioButtonCalcoloSemplificato")
        Me.RadioButtonCalcoloSemplificato.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonCalcoloSemplificato.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.RadioButtonCalcoloSemplificato.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButtonCalcoloSemplificato.Name = "RadioButtonCalcoloSemplificato"
        Me.RadioButtonCalcoloSemplificato.UseVisualStyleBackColor = True
        '
        'RadioButtonCalcoloAnalitico
        '
        resources.ApplyResources(Me.RadioButtonCalcoloAnalitico, "RadioButtonCalcoloAnalitico")
        Me.RadioButtonCalcoloAnalitico.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonCalcoloAnalitico.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.RadioButtonCalcoloAnalitico.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButtonCalcoloAnalitico.Name = "RadioButtonCalcoloAnalitico"
        Me.RadioButtonCalcoloAnalitico.UseVisualStyleBackColor = True
        '
        'ExpandablePanelAltriDettagli
        '
        Me.ExpandablePanelAltriDettagli.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelAltriDettagli, "ExpandablePanelAltriDettagli")
        Me.ExpandablePanelAltriDettagli.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelAltriDettagli.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelAltriDettagli.Controls.Add(Me.TableLayoutPanel1)
        Me.ExpandablePanelAltriDettagli.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelAltriDettagli.ExpandOnTitleClick = True
        Me.ExpandablePanelAltriDettagli.Name = "ExpandablePanelAltriDettagli"
        Me.ExpandablePanelAltriDettagli.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAltriDettagli.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAltriDettagli.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelAltriDettagli.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelAltriDettagli.Style.GradientAngle = 90
        Me.ExpandablePanelAltriDettagli.Style.MarginBottom = 1
        Me.ExpandablePanelAltriDettagli.Style.MarginLeft = 1
        Me.ExpandablePanelAltriDettagli.Style.MarginRight = 1
        Me.ExpandablePanelAltriDettagli.Style.MarginTop = 1
        Me.ExpandablePanelAltriDettagli.TitleHeight = 66
        Me.ExpandablePanelAltriDettagli.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAltriDettagli.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAltriDettagli.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelAltriDettagli.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelAltriDettagli.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelAltriDettagli.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.Controls.Add(Me.PanelAEF, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelCC, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelCC_Cd, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelCC_Endo, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelWAux, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelCorrezione, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelTOL_CutOff, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'PanelAEF
        '
        resources.ApplyResources(Me.PanelAEF, "PanelAEF")
        Me.PanelAEF.BackColor = System.Drawing.Color.White
        Me.PanelAEF.Controls.Add(Me.txtAef)
        Me.PanelAEF.Controls.Add(Me.Label1)
        Me.PanelAEF.Controls.Add(Me.Label2)
        Me.PanelAEF.Name = "PanelAEF"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'PanelWAux
        '
        resources.ApplyResources(Me.PanelWAux, "PanelWAux")
        Me.PanelWAux.Controls.Add(Me.tipWAux)
        Me.PanelWAux.Controls.Add(Me.txtWAux)
        Me.PanelWAux.Controls.Add(Me.Label5)
        Me.PanelWAux.Controls.Add(Me.Label6)
        Me.PanelWAux.Name = "PanelWAux"
        '
        'tipWAux
        '
        Me.tipWAux.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipWAux, "tipWAux")
        Me.tipWAux.Name = "tipWAux"
        Me.tipWAux.TabStop = False
        '
        'txtWAux
        '
        Me.txtWAux.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtWAux, "txtWAux")
        Me.txtWAux.Name = "txtWAux"
        Me.txtWAux.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtWAux.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtWAux.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtWAux.ValoreMaxValidazione = 0.0R
        Me.txtWAux.ValoreMinValidazione = 0.0R
        '
        'PanelCorrezione
        '
        resources.ApplyResources(Me.PanelCorrezione, "PanelCorrezione")
        Me.PanelCorrezione.Controls.Add(Me.LabelCorrezione)
        Me.PanelCorrezione.Name = "PanelCorrezione"
        '
        'ExpandablePanelRAFF
        '
        resources.ApplyResources(Me.ExpandablePanelRAFF, "ExpandablePanelRAFF")
        Me.ExpandablePanelRAFF.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelRAFF.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelRAFF.Controls.Add(Me.PanelD)
        Me.ExpandablePanelRAFF.Controls.Add(Me.PanelEER)
        Me.ExpandablePanelRAFF.Controls.Add(Me.PanelGUE)
        Me.ExpandablePanelRAFF.Controls.Add(Me.PanelPnRaffrescamento)
        Me.ExpandablePanelRAFF.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelRAFF.Name = "ExpandablePanelRAFF"
        Me.ExpandablePanelRAFF.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRAFF.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRAFF.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelRAFF.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelRAFF.Style.GradientAngle = 90
        Me.ExpandablePanelRAFF.TitleHeight = 66
        Me.ExpandablePanelRAFF.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRAFF.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRAFF.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelRAFF.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelRAFF.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelRAFF.TitleStyle.GradientAngle = 90
        '
        'PanelD
        '
        resources.ApplyResources(Me.PanelD, "PanelD")
        Me.PanelD.BackColor = System.Drawing.Color.White
        Me.PanelD.Controls.Add(Me.PanelD3)
        Me.PanelD.Controls.Add(Me.PanelD4)
        Me.PanelD.Controls.Add(Me.PanelD2)
        Me.PanelD.Controls.Add(Me.PanelD1)
        Me.PanelD.Name = "PanelD"
        '
        'PanelD3
        '
        resources.ApplyResources(Me.PanelD3, "PanelD3")
        Me.PanelD3.BackColor = System.Drawing.Color.White
        Me.PanelD3.Controls.Add(Me.txt_D_3_4)
        Me.PanelD3.Controls.Add(Me.txt_D_3_3)
        Me.PanelD3.Controls.Add(Me.txt_D_3_2)
        Me.PanelD3.Controls.Add(Me.txt_D_3_1b)
        Me.PanelD3.Controls.Add(Me.txt_D_3_1)
        Me.PanelD3.Controls.Add(Me.labelTIT_D1)
        Me.PanelD3.Controls.Add(Me.lbl_D_3_3)
        Me.PanelD3.Controls.Add(Me.chk_D_3_4)
        Me.PanelD3.Controls.Add(Me.lbl_D_3_4)
        Me.PanelD3.Controls.Add(Me.chk_D_3_3)
        Me.PanelD3.Controls.Add(Me.chk_D_3_2)
        Me.PanelD3.Controls.Add(Me.lbl_D_3_2)
        Me.PanelD3.Controls.Add(Me.chk_D_3_1)
        Me.PanelD3.Controls.Add(Me.lbl_D_3_1b)
        Me.PanelD3.Controls.Add(Me.lbl_D_3_1)
        Me.PanelD3.Name = "PanelD3"
        '
        'txt_D_3_4
        '
        Me.txt_D_3_4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_3_4, "txt_D_3_4")
        Me.txt_D_3_4.Highlighted = False
        Me.txt_D_3_4.Name = "txt_D_3_4"
        Me.txt_D_3_4.TipDistanza = 6
        '
        'txt_D_3_3
        '
        Me.txt_D_3_3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_3_3, "txt_D_3_3")
        Me.txt_D_3_3.Highlighted = False
        Me.txt_D_3_3.Name = "txt_D_3_3"
        Me.txt_D_3_3.TipDistanza = 6
        '
        'txt_D_3_2
        '
        Me.txt_D_3_2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_3_2, "txt_D_3_2")
        Me.txt_D_3_2.Highlighted = False
        Me.txt_D_3_2.Name = "txt_D_3_2"
        Me.txt_D_3_2.TipDistanza = 6
        '
        'txt_D_3_1b
        '
        Me.txt_D_3_1b.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_3_1b, "txt_D_3_1b")
        Me.txt_D_3_1b.Highlighted = False
        Me.txt_D_3_1b.Name = "txt_D_3_1b"
        Me.txt_D_3_1b.TipDistanza = 6
        '
        'txt_D_3_1
        '
        Me.txt_D_3_1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_3_1, "txt_D_3_1")
        Me.txt_D_3_1.Highlighted = False
        Me.txt_D_3_1.Name = "txt_D_3_1"
        Me.txt_D_3_1.TipDistanza = 6
        '
        'labelTIT_D1
        '
        resources.ApplyResources(Me.labelTIT_D1, "labelTIT_D1")
        Me.labelTIT_D1.ForeColor = System.Drawing.Color.Black
        Me.labelTIT_D1.Name = "labelTIT_D1"
        '
        'lbl_D_3_3
        '
        resources.ApplyResources(Me.lbl_D_3_3, "lbl_D_3_3")
        Me.lbl_D_3_3.Name = "lbl_D_3_3"
        '
        'chk_D_3_4
        '
        resources.ApplyResources(Me.chk_D_3_4, "chk_D_3_4")
        Me.chk_D_3_4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_D_3_4.Name = "chk_D_3_4"
        Me.chk_D_3_4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lbl_D_3_4
        '
        resources.ApplyResources(Me.lbl_D_3_4, "lbl_D_3_4")
        Me.lbl_D_3_4.Name = "lbl_D_3_4"
        '
        'chk_D_3_3
        '
        resources.ApplyResources(Me.chk_D_3_3, "chk_D_3_3")
        Me.chk_D_3_3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_D_3_3.Name = "chk_D_3_3"
        Me.chk_D_3_3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chk_D_3_2
        '
        resources.ApplyResources(Me.chk_D_3_2, "chk_D_3_2")
        Me.chk_D_3_2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_D_3_2.Name = "chk_D_3_2"
        Me.chk_D_3_2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lbl_D_3_2
        '
        resources.ApplyResources(Me.lbl_D_3_2, "lbl_D_3_2")
        Me.lbl_D_3_2.Name = "lbl_D_3_2"
        '
        'chk_D_3_1
        '
        resources.ApplyResources(Me.chk_D_3_1, "chk_D_3_1")
        Me.chk_D_3_1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_D_3_1.Name = "chk_D_3_1"
        Me.chk_D_3_1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lbl_D_3_1b
        '
        resources.ApplyResources(Me.lbl_D_3_1b, "lbl_D_3_1b")
        Me.lbl_D_3_1b.Name = "lbl_D_3_1b"
        '
        'lbl_D_3_1
        '
        resources.ApplyResources(Me.lbl_D_3_1, "lbl_D_3_1")
        Me.lbl_D_3_1.Name = "lbl_D_3_1"
        '
        'PanelD4
        '
        resources.ApplyResources(Me.PanelD4, "PanelD4")
        Me.PanelD4.BackColor = System.Drawing.Color.White
        Me.PanelD4.Controls.Add(Me.txt_D_4_4)
        Me.PanelD4.Controls.Add(Me.txt_D_4_3b)
        Me.PanelD4.Controls.Add(Me.txt_D_4_3)
        Me.PanelD4.Controls.Add(Me.txt_D_4_2)
        Me.PanelD4.Controls.Add(Me.txt_D_4_1b)
        Me.PanelD4.Controls.Add(Me.txt_D_4_1)
        Me.PanelD4.Controls.Add(Me.Label34)
        Me.PanelD4.Controls.Add(Me.chk_D_4_5)
        Me.PanelD4.Controls.Add(Me.lbl_D_4_3)
        Me.PanelD4.Controls.Add(Me.chk_D_4_4)
        Me.PanelD4.Controls.Add(Me.lbl_D_4_4b)
        Me.PanelD4.Controls.Add(Me.lbl_D_4_3b)
        Me.PanelD4.Controls.Add(Me.chk_D_4_3)
        Me.PanelD4.Controls.Add(Me.chk_D_4_2)
        Me.PanelD4.Controls.Add(Me.lbl_D_4_2)
        Me.PanelD4.Controls.Add(Me.chk_D_4_1)
        Me.PanelD4.Controls.Add(Me.lbl_D_4_1b)
        Me.PanelD4.Controls.Add(Me.lbl_D_4_1)
        Me.PanelD4.Name = "PanelD4"
        '
        'txt_D_4_4
        '
        Me.txt_D_4_4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_4_4, "txt_D_4_4")
        Me.txt_D_4_4.Highlighted = False
        Me.txt_D_4_4.Name = "txt_D_4_4"
        Me.txt_D_4_4.TipDistanza = 6
        '
        'txt_D_4_3b
        '
        Me.txt_D_4_3b.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_4_3b, "txt_D_4_3b")
        Me.txt_D_4_3b.Highlighted = False
        Me.txt_D_4_3b.Name = "txt_D_4_3b"
        Me.txt_D_4_3b.TipDistanza = 6
        '
        'txt_D_4_3
        '
        Me.txt_D_4_3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_4_3, "txt_D_4_3")
        Me.txt_D_4_3.Highlighted = False
        Me.txt_D_4_3.Name = "txt_D_4_3"
        Me.txt_D_4_3.TipDistanza = 6
        '
        'txt_D_4_2
        '
        Me.txt_D_4_2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_4_2, "txt_D_4_2")
        Me.txt_D_4_2.Highlighted = False
        Me.txt_D_4_2.Name = "txt_D_4_2"
        Me.txt_D_4_2.TipDistanza = 6
        '
        'txt_D_4_1b
        '
        Me.txt_D_4_1b.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_4_1b, "txt_D_4_1b")
        Me.txt_D_4_1b.Highlighted = False
        Me.txt_D_4_1b.Name = "txt_D_4_1b"
        Me.txt_D_4_1b.TipDistanza = 6
        '
        'txt_D_4_1
        '
        Me.txt_D_4_1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_4_1, "txt_D_4_1")
        Me.txt_D_4_1.Highlighted = False
        Me.txt_D_4_1.Name = "txt_D_4_1"
        Me.txt_D_4_1.TipDistanza = 6
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Name = "Label34"
        '
        'chk_D_4_5
        '
        resources.ApplyResources(Me.chk_D_4_5, "chk_D_4_5")
        Me.chk_D_4_5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_D_4_5.Name = "chk_D_4_5"
        Me.chk_D_4_5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lbl_D_4_3
        '
        resources.ApplyResources(Me.lbl_D_4_3, "lbl_D_4_3")
        Me.lbl_D_4_3.Name = "lbl_D_4_3"
        '
        'chk_D_4_4
        '
        resources.ApplyResources(Me.chk_D_4_4, "chk_D_4_4")
        Me.chk_D_4_4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_D_4_4.Name = "chk_D_4_4"
        Me.chk_D_4_4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lbl_D_4_4b
        '
        resources.ApplyResources(Me.lbl_D_4_4b, "lbl_D_4_4b")
        Me.lbl_D_4_4b.Name = "lbl_D_4_4b"
        '
        'lbl_D_4_3b
        '
        resources.ApplyResources(Me.lbl_D_4_3b, "lbl_D_4_3b")
        Me.lbl_D_4_3b.Name = "lbl_D_4_3b"
        '
        'chk_D_4_3
        '
        resources.ApplyResources(Me.chk_D_4_3, "chk_D_4_3")
        Me.chk_D_4_3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_D_4_3.Name = "chk_D_4_3"
        Me.chk_D_4_3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chk_D_4_2
        '
        resources.ApplyResources(Me.chk_D_4_2, "chk_D_4_2")
        Me.chk_D_4_2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_D_4_2.Name = "chk_D_4_2"
        Me.chk_D_4_2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lbl_D_4_2
        '
        resources.ApplyResources(Me.lbl_D_4_2, "lbl_D_4_2")
        Me.lbl_D_4_2.Name = "lbl_D_4_2"
        '
        'chk_D_4_1
        '
        resources.ApplyResources(Me.chk_D_4_1, "chk_D_4_1")
        Me.chk_D_4_1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_D_4_1.Name = "chk_D_4_1"
        Me.chk_D_4_1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lbl_D_4_1b
        '
        resources.ApplyResources(Me.lbl_D_4_1b, "lbl_D_4_1b")
        Me.lbl_D_4_1b.Name = "lbl_D_4_1b"
        '
        'lbl_D_4_1
        '
        resources.ApplyResources(Me.lbl_D_4_1, "lbl_D_4_1")
        Me.lbl_D_4_1.Name = "lbl_D_4_1"
        '
        'PanelD2
        '
        resources.ApplyResources(Me.PanelD2, "PanelD2")
        Me.PanelD2.BackColor = System.Drawing.Color.White
        Me.PanelD2.Controls.Add(Me.tipD_2_1)
        Me.PanelD2.Controls.Add(Me.txt_D_2_5)
        Me.PanelD2.Controls.Add(Me.txt_D_2_4b)
        Me.PanelD2.Controls.Add(Me.txt_D_2_4)
        Me.PanelD2.Controls.Add(Me.txt_D_2_3)
        Me.PanelD2.Controls.Add(Me.txt_D_2_2)
        Me.PanelD2.Controls.Add(Me.Label24)
        Me.PanelD2.Controls.Add(Me.lbl_D_2_4b)
        Me.PanelD2.Controls.Add(Me.chkD_2_5)
        Me.PanelD2.Controls.Add(Me.chkD_2_6)
        Me.PanelD2.Controls.Add(Me.lbl_D_2_5)
        Me.PanelD2.Controls.Add(Me.chkD_2_4)
        Me.PanelD2.Controls.Add(Me.chkD_2_3)
        Me.PanelD2.Controls.Add(Me.lbl_D_2_4)
        Me.PanelD2.Controls.Add(Me.chkD_2_2)
        Me.PanelD2.Controls.Add(Me.lbl_D_2_3)
        Me.PanelD2.Controls.Add(Me.cmbD_2_1)
        Me.PanelD2.Controls.Add(Me.lbl_D_2_2)
        Me.PanelD2.Controls.Add(Me.Label29)
        Me.PanelD2.Name = "PanelD2"
        '
        'tipD_2_1
        '
        Me.tipD_2_1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipD_2_1, "tipD_2_1")
        Me.tipD_2_1.Name = "tipD_2_1"
        Me.tipD_2_1.TabStop = False
        '
        'txt_D_2_5
        '
        Me.txt_D_2_5.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_2_5, "txt_D_2_5")
        Me.txt_D_2_5.Highlighted = False
        Me.txt_D_2_5.Name = "txt_D_2_5"
        Me.txt_D_2_5.TipDistanza = 6
        '
        'txt_D_2_4b
        '
        Me.txt_D_2_4b.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_2_4b, "txt_D_2_4b")
        Me.txt_D_2_4b.Highlighted = False
        Me.txt_D_2_4b.Name = "txt_D_2_4b"
        Me.txt_D_2_4b.TipDistanza = 6
        '
        'txt_D_2_4
        '
        Me.txt_D_2_4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_2_4, "txt_D_2_4")
        Me.txt_D_2_4.Highlighted = False
        Me.txt_D_2_4.Name = "txt_D_2_4"
        Me.txt_D_2_4.TipDistanza = 6
        '
        'txt_D_2_3
        '
        Me.txt_D_2_3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_2_3, "txt_D_2_3")
        Me.txt_D_2_3.Highlighted = False
        Me.txt_D_2_3.Name = "txt_D_2_3"
        Me.txt_D_2_3.TipDistanza = 6
        '
        'txt_D_2_2
        '
        Me.txt_D_2_2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_2_2, "txt_D_2_2")
        Me.txt_D_2_2.Highlighted = False
        Me.txt_D_2_2.Name = "txt_D_2_2"
        Me.txt_D_2_2.TipDistanza = 6
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Name = "Label24"
        '
        'lbl_D_2_4b
        '
        resources.ApplyResources(Me.lbl_D_2_4b, "lbl_D_2_4b")
        Me.lbl_D_2_4b.Name = "lbl_D_2_4b"
        '
        'chkD_2_5
        '
        resources.ApplyResources(Me.chkD_2_5, "chkD_2_5")
        Me.chkD_2_5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkD_2_5.Name = "chkD_2_5"
        Me.chkD_2_5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkD_2_6
        '
        resources.ApplyResources(Me.chkD_2_6, "chkD_2_6")
        Me.chkD_2_6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkD_2_6.Name = "chkD_2_6"
        Me.chkD_2_6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lbl_D_2_5
        '
        resources.ApplyResources(Me.lbl_D_2_5, "lbl_D_2_5")
        Me.lbl_D_2_5.Name = "lbl_D_2_5"
        '
        'chkD_2_4
        '
        resources.ApplyResources(Me.chkD_2_4, "chkD_2_4")
        Me.chkD_2_4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkD_2_4.Name = "chkD_2_4"
        Me.chkD_2_4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkD_2_3
        '
        resources.ApplyResources(Me.chkD_2_3, "chkD_2_3")
        Me.chkD_2_3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkD_2_3.Name = "chkD_2_3"
        Me.chkD_2_3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lbl_D_2_4
        '
        resources.ApplyResources(Me.lbl_D_2_4, "lbl_D_2_4")
        Me.lbl_D_2_4.Name = "lbl_D_2_4"
        '
        'chkD_2_2
        '
        resources.ApplyResources(Me.chkD_2_2, "chkD_2_2")
        Me.chkD_2_2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkD_2_2.Name = "chkD_2_2"
        Me.chkD_2_2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lbl_D_2_3
        '
        resources.ApplyResources(Me.lbl_D_2_3, "lbl_D_2_3")
        Me.lbl_D_2_3.Name = "lbl_D_2_3"
        '
        'cmbD_2_1
        '
        Me.cmbD_2_1.DisplayMember = "Text"
        Me.cmbD_2_1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbD_2_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbD_2_1.ForeColor = System.Drawing.Color.Black
        Me.cmbD_2_1.FormattingEnabled = True
        resources.ApplyResources(Me.cmbD_2_1, "cmbD_2_1")
        Me.cmbD_2_1.Items.AddRange(New Object() {Me.ComboItem4, Me.ComboItem5, Me.ComboItem6})
        Me.cmbD_2_1.Name = "cmbD_2_1"
        Me.cmbD_2_1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        'lbl_D_2_2
        '
        resources.ApplyResources(Me.lbl_D_2_2, "lbl_D_2_2")
        Me.lbl_D_2_2.Name = "lbl_D_2_2"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'PanelD1
        '
        resources.ApplyResources(Me.PanelD1, "PanelD1")
        Me.PanelD1.BackColor = System.Drawing.Color.White
        Me.PanelD1.Controls.Add(Me.tipD_1_1)
        Me.PanelD1.Controls.Add(Me.txt_D_1_3)
        Me.PanelD1.Controls.Add(Me.txt_D_1_4)
        Me.PanelD1.Controls.Add(Me.txt_D_1_2)
        Me.PanelD1.Controls.Add(Me.Label25)
        Me.PanelD1.Controls.Add(Me.chkD_1_4)
        Me.PanelD1.Controls.Add(Me.chkD_1_3)
        Me.PanelD1.Controls.Add(Me.lblD_1_4)
        Me.PanelD1.Controls.Add(Me.chkD_1_2)
        Me.PanelD1.Controls.Add(Me.lblD_1_3)
        Me.PanelD1.Controls.Add(Me.cmbD_1_1)
        Me.PanelD1.Controls.Add(Me.lblD_1_2)
        Me.PanelD1.Controls.Add(Me.Label3)
        Me.PanelD1.Name = "PanelD1"
        '
        'tipD_1_1
        '
        Me.tipD_1_1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipD_1_1, "tipD_1_1")
        Me.tipD_1_1.Name = "tipD_1_1"
        Me.tipD_1_1.TabStop = False
        '
        'txt_D_1_3
        '
        Me.txt_D_1_3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_1_3, "txt_D_1_3")
        Me.txt_D_1_3.Highlighted = False
        Me.txt_D_1_3.Name = "txt_D_1_3"
        Me.txt_D_1_3.TipDistanza = 6
        '
        'txt_D_1_4
        '
        Me.txt_D_1_4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_1_4, "txt_D_1_4")
        Me.txt_D_1_4.Highlighted = False
        Me.txt_D_1_4.Name = "txt_D_1_4"
        Me.txt_D_1_4.TipDistanza = 6
        '
        'txt_D_1_2
        '
        Me.txt_D_1_2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txt_D_1_2, "txt_D_1_2")
        Me.txt_D_1_2.Highlighted = False
        Me.txt_D_1_2.Name = "txt_D_1_2"
        Me.txt_D_1_2.TipDistanza = 6
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Name = "Label25"
        '
        'chkD_1_4
        '
        resources.ApplyResources(Me.chkD_1_4, "chkD_1_4")
        Me.chkD_1_4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkD_1_4.Name = "chkD_1_4"
        Me.chkD_1_4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkD_1_3
        '
        resources.ApplyResources(Me.chkD_1_3, "chkD_1_3")
        Me.chkD_1_3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkD_1_3.Name = "chkD_1_3"
        Me.chkD_1_3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblD_1_4
        '
        resources.ApplyResources(Me.lblD_1_4, "lblD_1_4")
        Me.lblD_1_4.Name = "lblD_1_4"
        '
        'chkD_1_2
        '
        resources.ApplyResources(Me.chkD_1_2, "chkD_1_2")
        Me.chkD_1_2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkD_1_2.Name = "chkD_1_2"
        Me.chkD_1_2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblD_1_3
        '
        resources.ApplyResources(Me.lblD_1_3, "lblD_1_3")
        Me.lblD_1_3.Name = "lblD_1_3"
        '
        'cmbD_1_1
        '
        Me.cmbD_1_1.DisplayMember = "Text"
        Me.cmbD_1_1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbD_1_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbD_1_1.ForeColor = System.Drawing.Color.Black
        Me.cmbD_1_1.FormattingEnabled = True
        resources.ApplyResources(Me.cmbD_1_1, "cmbD_1_1")
        Me.cmbD_1_1.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbD_1_1.Name = "cmbD_1_1"
        Me.cmbD_1_1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        'lblD_1_2
        '
        resources.ApplyResources(Me.lblD_1_2, "lblD_1_2")
        Me.lblD_1_2.Name = "lblD_1_2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'PanelEER
        '
        Me.PanelEER.BackColor = System.Drawing.Color.White
        Me.PanelEER.Controls.Add(Me.gridEER)
        Me.PanelEER.Controls.Add(Me.PanelEERtitolo)
        resources.ApplyResources(Me.PanelEER, "PanelEER")
        Me.PanelEER.Name = "PanelEER"
        '
        'gridEER
        '
        Me.gridEER.ActivateCurrentCellBehavior = CType((Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell Or Syncfusion.Windows.Forms.Grid.GridCellActivateAction.PositionCaret), Syncfusion.Windows.Forms.Grid.GridCellActivateAction)
        GridBaseStyle33.Name = "Standard"
        GridBaseStyle33.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle33.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle34.Name = "Header"
        GridBaseStyle34.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle34.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle34.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle34.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle34.StyleInfo.CellType = "Header"
        GridBaseStyle34.StyleInfo.Font.Bold = True
        GridBaseStyle34.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle34.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle35.Name = "Row Header"
        GridBaseStyle35.StyleInfo.BaseStyle = "Header"
        GridBaseStyle35.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle35.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle36.Name = "Column Header"
        GridBaseStyle36.StyleInfo.BaseStyle = "Header"
        GridBaseStyle36.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridEER.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle33, GridBaseStyle34, GridBaseStyle35, GridBaseStyle36})
        Me.gridEER.ColCount = 4
        Me.gridEER.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridEER.DefaultColWidth = 55
        resources.ApplyResources(Me.gridEER, "gridEER")
        Me.gridEER.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridEER.Name = "gridEER"
        Me.gridEER.RowCount = 4
        Me.gridEER.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridEER.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridEER.SmartSizeBox = False
        Me.gridEER.UseRightToLeftCompatibleTextBox = True
        '
        'PanelEERtitolo
        '
        Me.PanelEERtitolo.Controls.Add(Me.Label12)
        resources.ApplyResources(Me.PanelEERtitolo, "PanelEERtitolo")
        Me.PanelEERtitolo.Name = "PanelEERtitolo"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Name = "Label12"
        '
        'PanelGUE
        '
        resources.ApplyResources(Me.PanelGUE, "PanelGUE")
        Me.PanelGUE.BackColor = System.Drawing.Color.White
        Me.PanelGUE.Controls.Add(Me.txtCdRaff)
        Me.PanelGUE.Controls.Add(Me.chkImponiCdRaff)
        Me.PanelGUE.Controls.Add(Me.lblCdRaff)
        Me.PanelGUE.Controls.Add(Me.Label33)
        Me.PanelGUE.Controls.Add(Me.txtGUERaff)
        Me.PanelGUE.Name = "PanelGUE"
        '
        'txtCdRaff
        '
        Me.txtCdRaff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCdRaff, "txtCdRaff")
        Me.txtCdRaff.Name = "txtCdRaff"
        Me.txtCdRaff.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCdRaff.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Default
        Me.txtCdRaff.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCdRaff.ValoreMaxValidazione = 0.0R
        Me.txtCdRaff.ValoreMinValidazione = 0.0R
        '
        'chkImponiCdRaff
        '
        resources.ApplyResources(Me.chkImponiCdRaff, "chkImponiCdRaff")
        Me.chkImponiCdRaff.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkImponiCdRaff.Name = "chkImponiCdRaff"
        Me.chkImponiCdRaff.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblCdRaff
        '
        resources.ApplyResources(Me.lblCdRaff, "lblCdRaff")
        Me.lblCdRaff.Name = "lblCdRaff"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'txtGUERaff
        '
        Me.txtGUERaff.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtGUERaff, "txtGUERaff")
        Me.txtGUERaff.Name = "txtGUERaff"
        Me.txtGUERaff.TipDistanza = 6
        Me.txtGUERaff.TipVisibile = False
        '
        'PanelPnRaffrescamento
        '
        resources.ApplyResources(Me.PanelPnRaffrescamento, "PanelPnRaffrescamento")
        Me.PanelPnRaffrescamento.BackColor = System.Drawing.Color.White
        Me.PanelPnRaffrescamento.Controls.Add(Me.tipFunzionamento_RAFF)
        Me.PanelPnRaffrescamento.Controls.Add(Me.cmbFunzionamentoPompa_RAFF)
        Me.PanelPnRaffrescamento.Controls.Add(Me.Label4)
        Me.PanelPnRaffrescamento.Controls.Add(Me.Label28)
        Me.PanelPnRaffrescamento.Controls.Add(Me.Label30)
        Me.PanelPnRaffrescamento.Controls.Add(Me.txtPMacchinaFrigo)
        Me.PanelPnRaffrescamento.Name = "PanelPnRaffrescamento"
        '
        'tipFunzionamento_RAFF
        '
        Me.tipFunzionamento_RAFF.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipFunzionamento_RAFF, "tipFunzionamento_RAFF")
        Me.tipFunzionamento_RAFF.Name = "tipFunzionamento_RAFF"
        Me.tipFunzionamento_RAFF.TabStop = False
        '
        'cmbFunzionamentoPompa_RAFF
        '
        Me.cmbFunzionamentoPompa_RAFF.DisplayMember = "Text"
        Me.cmbFunzionamentoPompa_RAFF.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFunzionamentoPompa_RAFF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFunzionamentoPompa_RAFF.ForeColor = System.Drawing.Color.Black
        Me.cmbFunzionamentoPompa_RAFF.FormattingEnabled = True
        resources.ApplyResources(Me.cmbFunzionamentoPompa_RAFF, "cmbFunzionamentoPompa_RAFF")
        Me.cmbFunzionamentoPompa_RAFF.Name = "cmbFunzionamentoPompa_RAFF"
        Me.cmbFunzionamentoPompa_RAFF.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'txtPMacchinaFrigo
        '
        Me.txtPMacchinaFrigo.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtPMacchinaFrigo, "txtPMacchinaFrigo")
        Me.txtPMacchinaFrigo.Name = "txtPMacchinaFrigo"
        Me.txtPMacchinaFrigo.TipDistanza = 6
        Me.txtPMacchinaFrigo.TipVisibile = False
        '
        'ExpandablePanelCircuiti
        '
        resources.ApplyResources(Me.ExpandablePanelCircuiti, "ExpandablePanelCircuiti")
        Me.ExpandablePanelCircuiti.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelCircuiti.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelCircuiti.Controls.Add(Me.PanelUTA)
        Me.ExpandablePanelCircuiti.Controls.Add(Me.PanelCircuiti)
        Me.ExpandablePanelCircuiti.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelCircuiti.HideControlsWhenCollapsed = True
        Me.ExpandablePanelCircuiti.Name = "ExpandablePanelCircuiti"
        Me.ExpandablePanelCircuiti.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCircuiti.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCircuiti.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelCircuiti.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCircuiti.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelCircuiti.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelCircuiti.Style.GradientAngle = 90
        Me.ExpandablePanelCircuiti.TitleHeight = 66
        Me.ExpandablePanelCircuiti.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCircuiti.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCircuiti.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelCircuiti.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCircuiti.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelCircuiti.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCircuiti.TitleStyle.GradientAngle = 90
        '
        'PanelUTA
        '
        resources.ApplyResources(Me.PanelUTA, "PanelUTA")
        Me.PanelUTA.BackColor = System.Drawing.Color.White
        Me.PanelUTA.Controls.Add(Me.btnCircuitoGeneratoreUTA)
        Me.PanelUTA.Controls.Add(Me.lblUTA)
        Me.PanelUTA.Name = "PanelUTA"
        '
        'PanelCircuiti
        '
        resources.ApplyResources(Me.PanelCircuiti, "PanelCircuiti")
        Me.PanelCircuiti.BackColor = System.Drawing.Color.White
        Me.PanelCircuiti.Controls.Add(Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev)
        Me.PanelCircuiti.Controls.Add(Me.lblAUxRev)
        Me.PanelCircuiti.Controls.Add(Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo)
        Me.PanelCircuiti.Controls.Add(Me.lblAUx)
        Me.PanelCircuiti.Name = "PanelCircuiti"
        '
        'btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev
        '
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev, "btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev")
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev.Name = "btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev"
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev.UseVisualStyleBackColor = False
        '
        'lblAUxRev
        '
        resources.ApplyResources(Me.lblAUxRev, "lblAUxRev")
        Me.lblAUxRev.Name = "lblAUxRev"
        '
        'ExpandablePanelRISC_Nominale
        '
        Me.ExpandablePanelRISC_Nominale.AnimationTime = 0
        Me.ExpandablePanelRISC_Nominale.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelRISC_Nominale.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelRISC_Nominale.Controls.Add(Me.Panel3)
        Me.ExpandablePanelRISC_Nominale.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelRISC_Nominale, "ExpandablePanelRISC_Nominale")
        Me.ExpandablePanelRISC_Nominale.ExpandOnTitleClick = True
        Me.ExpandablePanelRISC_Nominale.Name = "ExpandablePanelRISC_Nominale"
        Me.ExpandablePanelRISC_Nominale.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRISC_Nominale.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRISC_Nominale.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelRISC_Nominale.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelRISC_Nominale.Style.GradientAngle = 90
        Me.ExpandablePanelRISC_Nominale.TitleHeight = 66
        Me.ExpandablePanelRISC_Nominale.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRISC_Nominale.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRISC_Nominale.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelRISC_Nominale.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelRISC_Nominale.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelRISC_Nominale.TitleStyle.GradientAngle = 90
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.Label31)
        Me.Panel3.Controls.Add(Me.lblCOPRisc)
        Me.Panel3.Controls.Add(Me.txtCOPRisc)
        Me.Panel3.Controls.Add(Me.lblPnominale)
        Me.Panel3.Controls.Add(Me.Label38)
        Me.Panel3.Controls.Add(Me.txtPnominale)
        Me.Panel3.Name = "Panel3"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'lblCOPRisc
        '
        resources.ApplyResources(Me.lblCOPRisc, "lblCOPRisc")
        Me.lblCOPRisc.Name = "lblCOPRisc"
        '
        'txtCOPRisc
        '
        resources.ApplyResources(Me.txtCOPRisc, "txtCOPRisc")
        Me.txtCOPRisc.BackColor = System.Drawing.Color.White
        Me.txtCOPRisc.Name = "txtCOPRisc"
        Me.txtCOPRisc.TipDistanza = 10
        Me.txtCOPRisc.TipVisibile = False
        '
        'lblPnominale
        '
        resources.ApplyResources(Me.lblPnominale, "lblPnominale")
        Me.lblPnominale.Name = "lblPnominale"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'txtPnominale
        '
        Me.txtPnominale.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtPnominale, "txtPnominale")
        Me.txtPnominale.Name = "txtPnominale"
        Me.txtPnominale.TipDistanza = 10
        Me.txtPnominale.TipVisibile = False
        '
        'CtrGEN_DatiAggiuntiviDocumenti1
        '
        resources.ApplyResources(Me.CtrGEN_DatiAggiuntiviDocumenti1, "CtrGEN_DatiAggiuntiviDocumenti1")
        Me.CtrGEN_DatiAggiuntiviDocumenti1.BackColor = System.Drawing.Color.White
        Me.CtrGEN_DatiAggiuntiviDocumenti1.Name = "CtrGEN_DatiAggiuntiviDocumenti1"
        Me.CtrGEN_DatiAggiuntiviDocumenti1.UbicazioneVisibile = True
        '
        'ctrPompaDiCalore
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrGEN_DatiAggiuntiviDocumenti1)
        Me.Controls.Add(Me.ExpandablePanelCircuiti)
        Me.Controls.Add(Me.ExpandablePanelAltriDettagli)
        Me.Controls.Add(Me.ExpandablePanelRAFF)
        Me.Controls.Add(Me.ExpandablePanelRISC_Potenze)
        Me.Controls.Add(Me.ExpandablePanelRISC_Nominale)
        Me.Controls.Add(Me.ExpandablePanelFunzionamento)
        Me.Name = "ctrPompaDiCalore"
        Me.PanelTOL_CutOff.ResumeLayout(False)
        Me.PanelTOL_CutOff.PerformLayout()
        CType(Me.tipTCutOffMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipTCutOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipTmin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCC_Endo.ResumeLayout(False)
        CType(Me.gridCCEndo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCC_Cd.ResumeLayout(False)
        CType(Me.gridCd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCC.ResumeLayout(False)
        Me.PanelCC.PerformLayout()
        CType(Me.grid14825, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PaneltxtCc.ResumeLayout(False)
        Me.PaneltxtCc.PerformLayout()
        Me.PanelCC_scelta.ResumeLayout(False)
        CType(Me.gridCc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.tipCombustibile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxPDF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctArchivioComb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCOPGUERisc.ResumeLayout(False)
        CType(Me.gridCopGue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.gridPutile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridPTU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAUX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFunzionamentoDown.ResumeLayout(False)
        Me.PanelFunzionamentoDown.PerformLayout()
        CType(Me.tipSorgenteFredda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTProgettoSorgenteFredda.ResumeLayout(False)
        Me.PanelTProgettoSorgenteFredda.PerformLayout()
        Me.PanelEndotermico.ResumeLayout(False)
        Me.PanelEndotermico.PerformLayout()
        Me.PanelSiEndotermico.ResumeLayout(False)
        Me.PanelSiEndotermico.PerformLayout()
        CType(Me.tipPercentualeRecuperabile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFunzionamento.ResumeLayout(False)
        Me.PanelFunzionamento.PerformLayout()
        Me.PanelCaricoMinimoModulazione.ResumeLayout(False)
        Me.PanelCaricoMinimoModulazione.PerformLayout()
        CType(Me.tipCaricoMinimoMod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelFunzionamento.ResumeLayout(False)
        Me.ExpandablePanelFunzionamento.PerformLayout()
        Me.tblFunzionamento.ResumeLayout(False)
        Me.tblFunzionamento.PerformLayout()
        Me.PanelTerrenoScelta.ResumeLayout(False)
        Me.PanelTerreno.ResumeLayout(False)
        Me.PanelTerreno.PerformLayout()
        CType(Me.tipTipoTerreno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTGen.ResumeLayout(False)
        Me.PanelTGen.PerformLayout()
        Me.PanelTemperatureSorgenteFredda.ResumeLayout(False)
        Me.PanelTemperatureSorgenteFredda.PerformLayout()
        Me.ExpandablePanelRISC_Potenze.ResumeLayout(False)
        Me.ExpandablePanelRISC_Potenze.PerformLayout()
        Me.PanelRISC_Potenze.ResumeLayout(False)
        Me.PanelRISC_Potenze.PerformLayout()
        Me.PanelEfficienzaPotenze.ResumeLayout(False)
        Me.PanelEfficienzaPotenze.PerformLayout()
        Me.tblEfficienzaPotenze.ResumeLayout(False)
        CType(Me.TabControlPotenze, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPotenze.ResumeLayout(False)
        Me.TabPagePotTermicaUtile.ResumeLayout(False)
        Me.TabPagePotTermicaUtileACS.ResumeLayout(False)
        Me.TabPagePotAusiliari.ResumeLayout(False)
        CType(Me.TabControlEfficienza, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlEfficienza.ResumeLayout(False)
        Me.TabPageCOPGUE.ResumeLayout(False)
        Me.PanelRISC_PotenzeCalcolo.ResumeLayout(False)
        Me.PanelRISC_PotenzeCalcolo.PerformLayout()
        Me.PanelPotenzaSemplificato.ResumeLayout(False)
        Me.PanelPotenzaSemplificato.PerformLayout()
        Me.PanelRISC_PotenzeCalcolo_scelta.ResumeLayout(False)
        Me.ExpandablePanelAltriDettagli.ResumeLayout(False)
        Me.ExpandablePanelAltriDettagli.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelAEF.ResumeLayout(False)
        Me.PanelAEF.PerformLayout()
        Me.PanelWAux.ResumeLayout(False)
        Me.PanelWAux.PerformLayout()
        CType(Me.tipWAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCorrezione.ResumeLayout(False)
        Me.PanelCorrezione.PerformLayout()
        Me.ExpandablePanelRAFF.ResumeLayout(False)
        Me.ExpandablePanelRAFF.PerformLayout()
        Me.PanelD.ResumeLayout(False)
        Me.PanelD.PerformLayout()
        Me.PanelD3.ResumeLayout(False)
        Me.PanelD3.PerformLayout()
        Me.PanelD4.ResumeLayout(False)
        Me.PanelD4.PerformLayout()
        Me.PanelD2.ResumeLayout(False)
        Me.PanelD2.PerformLayout()
        CType(Me.tipD_2_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelD1.ResumeLayout(False)
        Me.PanelD1.PerformLayout()
        CType(Me.tipD_1_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEER.ResumeLayout(False)
        CType(Me.gridEER, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEERtitolo.ResumeLayout(False)
        Me.PanelEERtitolo.PerformLayout()
        Me.PanelGUE.ResumeLayout(False)
        Me.PanelGUE.PerformLayout()
        Me.PanelPnRaffrescamento.ResumeLayout(False)
        Me.PanelPnRaffrescamento.PerformLayout()
        CType(Me.tipFunzionamento_RAFF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelCircuiti.ResumeLayout(False)
        Me.ExpandablePanelCircuiti.PerformLayout()
        Me.PanelUTA.ResumeLayout(False)
        Me.PanelUTA.PerformLayout()
        Me.PanelCircuiti.ResumeLayout(False)
        Me.PanelCircuiti.PerformLayout()
        Me.ExpandablePanelRISC_Nominale.ResumeLayout(False)
        Me.ExpandablePanelRISC_Nominale.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
