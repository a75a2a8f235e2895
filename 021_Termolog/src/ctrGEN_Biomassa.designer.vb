Partial Class ctrGEN_Biomassa
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGEN_Biomassa))
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FrameTMandata_Ritorno = New System.Windows.Forms.Panel()
        Me.tipArchivioGeneratori = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtTRitornoProgetto = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtTMandataProgetto = New RensaTra.Controlli.LogicalHighlighted()
        Me.btnArchivioGeneratori = New System.Windows.Forms.Button()
        Me.lblTMediaProva = New System.Windows.Forms.Label()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.PanelCaratteristicheGenerali = New System.Windows.Forms.Panel()
        Me.btnCircuitoGeneratoreUTA = New System.Windows.Forms.Button()
        Me.txtCENED2_AnnoCostruzione = New RensaTra.Controlli.LogicalTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tipCombustibile = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo = New System.Windows.Forms.Button()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.pctComb = New System.Windows.Forms.PictureBox()
        Me.cmbTipoGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtNomeGen = New System.Windows.Forms.TextBox()
        Me.PanelPnSempW_Eta = New System.Windows.Forms.Panel()
        Me.txtValoreBase = New RensaTra.Controlli.LogicalTextBox()
        Me.txtWaux_P0_Semp = New RensaTra.Controlli.LogicalTextBox()
        Me.txtWaux_Pint_Semp = New RensaTra.Controlli.LogicalTextBox()
        Me.txtWaux_Pn_Semp = New RensaTra.Controlli.LogicalTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkValoreBaseDichiaratoFabbricante = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label225 = New System.Windows.Forms.Label()
        Me.Label224 = New System.Windows.Forms.Label()
        Me.Label223 = New System.Windows.Forms.Label()
        Me.Label220 = New System.Windows.Forms.Label()
        Me.Label221 = New System.Windows.Forms.Label()
        Me.Label222 = New System.Windows.Forms.Label()
        Me.Label208 = New System.Windows.Forms.Label()
        Me.Label209 = New System.Windows.Forms.Label()
        Me.Label210 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.PanelPnCasiPrioritaACS_SEMP = New System.Windows.Forms.Panel()
        Me.txtFi_gn_Pint_SempW = New RensaTra.Controlli.LogicalTextBox()
        Me.txtFi_gn_Pn_SempMINW = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtFi_gn_Pn_SempW = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label233 = New System.Windows.Forms.Label()
        Me.Label275 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label231 = New System.Windows.Forms.Label()
        Me.Label232 = New System.Windows.Forms.Label()
        Me.Label277 = New System.Windows.Forms.Label()
        Me.Label274 = New System.Windows.Forms.Label()
        Me.lblUMPnSempMINW = New System.Windows.Forms.Label()
        Me.chkConVentilatore = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label226 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkModulante = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblPnSempMax = New System.Windows.Forms.Label()
        Me.lblPnSempMin = New System.Windows.Forms.Label()
        Me.lblUMPnSempMIN = New System.Windows.Forms.Label()
        Me.Label187 = New System.Windows.Forms.Label()
        Me.lblPnSemplificato = New System.Windows.Forms.Label()
        Me.FrameB2 = New System.Windows.Forms.Panel()
        Me.TabControlB2 = New System.Windows.Forms.TabControl()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.Panel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.PanelPnCasiPrioritaACS_B2Nominale = New System.Windows.Forms.Panel()
        Me.Label280 = New System.Windows.Forms.Label()
        Me.Label281 = New System.Windows.Forms.Label()
        Me.Label282 = New System.Windows.Forms.Label()
        Me.txtFi_gn_PnW = New System.Windows.Forms.TextBox()
        Me.Label279 = New System.Windows.Forms.Label()
        Me.Label301 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.RadioBruciatoreAriaSoffiata = New System.Windows.Forms.RadioButton()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtKgn = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.RadioBruciatoreAtmosferico = New System.Windows.Forms.RadioButton()
        Me.txtP_gn_env = New System.Windows.Forms.TextBox()
        Me.butW_aux_Pn = New System.Windows.Forms.Button()
        Me.Label216 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtW_aux_Pn = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.txtf_cor_Pn = New System.Windows.Forms.TextBox()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.txtTeta_gn_test_Pn = New System.Windows.Forms.TextBox()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.butEta_gn_Pn = New System.Windows.Forms.Button()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.txtEta_gn_Pn = New System.Windows.Forms.TextBox()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.txtFi_gn_Pn = New System.Windows.Forms.TextBox()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.Panel()
        Me.PanelPnCasiPrioritaACS_B2Intermedia = New System.Windows.Forms.Panel()
        Me.butFi_gn_PintW = New System.Windows.Forms.Button()
        Me.Label286 = New System.Windows.Forms.Label()
        Me.Label283 = New System.Windows.Forms.Label()
        Me.Label284 = New System.Windows.Forms.Label()
        Me.Label285 = New System.Windows.Forms.Label()
        Me.txtFi_gn_PintW = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.butW_aux_Pint = New System.Windows.Forms.Button()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtW_aux_Pint = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.butEta_gn_Pint = New System.Windows.Forms.Button()
        Me.butFi_gn_Pint = New System.Windows.Forms.Button()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.txtf_cor_Pint = New System.Windows.Forms.TextBox()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.Label178 = New System.Windows.Forms.Label()
        Me.txtTeta_gn_test_Pint = New System.Windows.Forms.TextBox()
        Me.Label179 = New System.Windows.Forms.Label()
        Me.Label180 = New System.Windows.Forms.Label()
        Me.Label181 = New System.Windows.Forms.Label()
        Me.Label182 = New System.Windows.Forms.Label()
        Me.Label183 = New System.Windows.Forms.Label()
        Me.txtEta_gn_Pint = New System.Windows.Forms.TextBox()
        Me.Label184 = New System.Windows.Forms.Label()
        Me.Label185 = New System.Windows.Forms.Label()
        Me.txtFi_gn_Pint = New System.Windows.Forms.TextBox()
        Me.Label186 = New System.Windows.Forms.Label()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.Panel()
        Me.chkImponi_Teta_a_gn = New System.Windows.Forms.CheckBox()
        Me.Label196 = New System.Windows.Forms.Label()
        Me.Label199 = New System.Windows.Forms.Label()
        Me.Label200 = New System.Windows.Forms.Label()
        Me.txtTeta_a_gn = New System.Windows.Forms.TextBox()
        Me.Label201 = New System.Windows.Forms.Label()
        Me.cmbUbicazioneGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.butW_aux_Po = New System.Windows.Forms.Button()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtW_aux_Po = New System.Windows.Forms.TextBox()
        Me.Label213 = New System.Windows.Forms.Label()
        Me.Label195 = New System.Windows.Forms.Label()
        Me.Label197 = New System.Windows.Forms.Label()
        Me.txtb_gn = New System.Windows.Forms.TextBox()
        Me.Label198 = New System.Windows.Forms.Label()
        Me.Label194 = New System.Windows.Forms.Label()
        Me.butFi_gn_l_Po = New System.Windows.Forms.Button()
        Me.Label211 = New System.Windows.Forms.Label()
        Me.Label212 = New System.Windows.Forms.Label()
        Me.Label214 = New System.Windows.Forms.Label()
        Me.txtFi_gn_l_Po = New System.Windows.Forms.TextBox()
        Me.Label215 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.FrameB3 = New System.Windows.Forms.Panel()
        Me.TabControlB3 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabControlPotenze = New System.Windows.Forms.TabControl()
        Me.TabPagePotenze = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.Panel()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.txtB3_ficnmin = New System.Windows.Forms.TextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtB3_ficn = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtB3_firef = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TabPagePotenzeACS = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.Panel()
        Me.Label287 = New System.Windows.Forms.Label()
        Me.Label288 = New System.Windows.Forms.Label()
        Me.Label289 = New System.Windows.Forms.Label()
        Me.txtB3_ficnminW = New System.Windows.Forms.TextBox()
        Me.Label290 = New System.Windows.Forms.Label()
        Me.Label291 = New System.Windows.Forms.Label()
        Me.Label292 = New System.Windows.Forms.Label()
        Me.Label293 = New System.Windows.Forms.Label()
        Me.Label294 = New System.Windows.Forms.Label()
        Me.Label295 = New System.Windows.Forms.Label()
        Me.Label296 = New System.Windows.Forms.Label()
        Me.txtB3_ficnW = New System.Windows.Forms.TextBox()
        Me.Label297 = New System.Windows.Forms.Label()
        Me.txtB3_firefW = New System.Windows.Forms.TextBox()
        Me.Label298 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.Panel()
        Me.cmbB3_Wbr_min = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbB3_B18 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label307 = New System.Windows.Forms.Label()
        Me.Label306 = New System.Windows.Forms.Label()
        Me.Label188 = New System.Windows.Forms.Label()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.txtB3_wbrmin = New System.Windows.Forms.TextBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.butWaf = New System.Windows.Forms.Button()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.txtB3_kaf = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtB3_waf = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.txtB3_kbr = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txtB3_wbr = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.Panel()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.txtB3_Eta30 = New System.Windows.Forms.TextBox()
        Me.txtB3_Eta100 = New System.Windows.Forms.TextBox()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.GroupBox_Condensazione = New System.Windows.Forms.Panel()
        Me.cmbB3_O2_Pm = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label304 = New System.Windows.Forms.Label()
        Me.cmbCalcoladeltatwflmin = New System.Windows.Forms.Button()
        Me.cmbCalcoladeltatwfl = New System.Windows.Forms.Button()
        Me.Label300 = New System.Windows.Forms.Label()
        Me.Label299 = New System.Windows.Forms.Label()
        Me.Label189 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.txtB3_o2fldrymin = New System.Windows.Forms.TextBox()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.txtB3_deltatwfl = New System.Windows.Forms.TextBox()
        Me.txtB3_deltatwflmin = New System.Windows.Forms.TextBox()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.txtB3_o2fldry = New System.Windows.Forms.TextBox()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.txtB3_HUMfl = New System.Windows.Forms.TextBox()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.txtB3_HumAir = New System.Windows.Forms.TextBox()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.GroupBoxInstallazione_Semplificato = New System.Windows.Forms.Panel()
        Me.PanelF7 = New System.Windows.Forms.Panel()
        Me.cmbF7 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.PanelF5 = New System.Windows.Forms.Panel()
        Me.cmbF5 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.PanelF2 = New System.Windows.Forms.Panel()
        Me.cmbF2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.PanelF4 = New System.Windows.Forms.Panel()
        Me.cmbF4 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.PanelF3_F6 = New System.Windows.Forms.Panel()
        Me.cmbF3_F6 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.Panel()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtB3_tetaagntest = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.txtB3_tetagnwtest = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.Panel()
        Me.cmbB3_B15 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbB3_B14 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbB3_B16 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbB3_B17 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbB3_B13 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbB3_B12 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.txtB3_PchonMin = New System.Windows.Forms.TextBox()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtB3_pchon = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.txtB3_pgnenv = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtB3_Pchoff = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip_Waf = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTITOLO = New System.Windows.Forms.Label()
        Me.ExpandablePanelArchivio = New DevComponents.DotNetBar.ExpandablePanel()
        Me.FrameTACS_B2_B3 = New System.Windows.Forms.Panel()
        Me.txtTeta_w_gn_w = New RensaTra.Controlli.LogicalHighlighted()
        Me.ExpandablePanelCaratteristiche = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelDettagli = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelInstallazione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelPerdite = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelDettagliSemplificato = New DevComponents.DotNetBar.ExpandablePanel()
        Me.FrameSemplificato = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelPnSempNominale = New System.Windows.Forms.Panel()
        Me.txtFi_gn_Pint_Semp = New RensaTra.Controlli.LogicalTextBox()
        Me.txtFi_gn_Pn_SempMIN = New RensaTra.Controlli.LogicalHighlighted()
        Me.lockPn_Semp = New RensaTra.Controlli.LogicalLock(Me.components)
        Me.txtFi_gn_Pn_Semp = New RensaTra.Controlli.LogicalHighlighted()
        Me.PanelPnSempMinMax = New System.Windows.Forms.Panel()
        Me.PanelPnSempModulante = New System.Windows.Forms.Panel()
        Me.ExpandablePanelPolivalente = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelPolivalente = New System.Windows.Forms.Panel()
        Me.cmbAccumuloPolivalente = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkPolivalente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TipPolivalente = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.cmbTipologiaPolivalente = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTipologiaPolivalente = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CtrGEN_DatiAggiuntiviDocumenti1 = New ctrGEN_DatiAggiuntiviDocumenti()
        Me.CtrGEN_DatiIntervento1 = New ctrGEN_DatiIntervento()
        Me.FrameTMandata_Ritorno.SuspendLayout()
        CType(Me.tipArchivioGeneratori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCaratteristicheGenerali.SuspendLayout()
        CType(Me.tipCombustibile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctComb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPnSempW_Eta.SuspendLayout()
        Me.PanelPnCasiPrioritaACS_SEMP.SuspendLayout()
        Me.FrameB2.SuspendLayout()
        Me.TabControlB2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.PanelPnCasiPrioritaACS_B2Nominale.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.PanelPnCasiPrioritaACS_B2Intermedia.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.FrameB3.SuspendLayout()
        Me.TabControlB3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabControlPotenze.SuspendLayout()
        Me.TabPagePotenze.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPagePotenzeACS.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox_Condensazione.SuspendLayout()
        Me.GroupBoxInstallazione_Semplificato.SuspendLayout()
        Me.PanelF7.SuspendLayout()
        Me.PanelF5.SuspendLayout()
        Me.PanelF2.SuspendLayout()
        Me.PanelF4.SuspendLayout()
        Me.PanelF3_F6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ContextMenuStrip_Waf.SuspendLayout()
        Me.ExpandablePanelArchivio.SuspendLayout()
        Me.FrameTACS_B2_B3.SuspendLayout()
        Me.ExpandablePanelCaratteristiche.SuspendLayout()
        Me.ExpandablePanelDettagli.SuspendLayout()
        Me.ExpandablePanelInstallazione.SuspendLayout()
        Me.ExpandablePanelPerdite.SuspendLayout()
        Me.ExpandablePanelDettagliSemplificato.SuspendLayout()
        Me.FrameSemplificato.SuspendLayout()
        Me.PanelPnSempNominale.SuspendLayout()
        Me.PanelPnSempMinMax.SuspendLayout()
        Me.PanelPnSempModulante.SuspendLayout()
        Me.ExpandablePanelPolivalente.SuspendLayout()
        Me.PanelPolivalente.SuspendLayout()
        CType(Me.TipPolivalente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label116
        '
        resources.ApplyResources(Me.Label116, "Label116")
        Me.Label116.Name = "Label116"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'FrameTMandata_Ritorno
        '
        resources.ApplyResources(Me.FrameTMandata_Ritorno, "FrameTMandata_Ritorno")
        Me.FrameTMandata_Ritorno.BackColor = System.Drawing.Color.White
        Me.FrameTMandata_Ritorno.Controls.Add(Me.tipArchivioGeneratori)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.txtTRitornoProgetto)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.txtTMandataProgetto)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.btnArchivioGeneratori)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.lblTMediaProva)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.Label172)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.Label171)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.Label168)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.Label56)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.Label167)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.Label164)
        Me.FrameTMandata_Ritorno.Name = "FrameTMandata_Ritorno"
        '
        'tipArchivioGeneratori
        '
        Me.tipArchivioGeneratori.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipArchivioGeneratori, "tipArchivioGeneratori")
        Me.tipArchivioGeneratori.Name = "tipArchivioGeneratori"
        Me.tipArchivioGeneratori.TabStop = False
        '
        'txtTRitornoProgetto
        '
        Me.txtTRitornoProgetto.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTRitornoProgetto, "txtTRitornoProgetto")
        Me.txtTRitornoProgetto.Highlighted = False
        Me.txtTRitornoProgetto.Name = "txtTRitornoProgetto"
        Me.txtTRitornoProgetto.TipDistanza = 8
        Me.txtTRitornoProgetto.TipVisibile = False
        '
        'txtTMandataProgetto
        '
        Me.txtTMandataProgetto.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTMandataProgetto, "txtTMandataProgetto")
        Me.txtTMandataProgetto.Highlighted = False
        Me.txtTMandataProgetto.Name = "txtTMandataProgetto"
        Me.txtTMandataProgetto.TipDistanza = 8
        Me.txtTMandataProgetto.TipVisibile = False
        '
        'btnArchivioGeneratori
        '
        Me.btnArchivioGeneratori.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnArchivioGeneratori.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnArchivioGeneratori, "btnArchivioGeneratori")
        Me.btnArchivioGeneratori.Name = "btnArchivioGeneratori"
        Me.btnArchivioGeneratori.UseVisualStyleBackColor = False
        '
        'lblTMediaProva
        '
        resources.ApplyResources(Me.lblTMediaProva, "lblTMediaProva")
        Me.lblTMediaProva.Name = "lblTMediaProva"
        '
        'Label172
        '
        resources.ApplyResources(Me.Label172, "Label172")
        Me.Label172.Name = "Label172"
        '
        'Label171
        '
        resources.ApplyResources(Me.Label171, "Label171")
        Me.Label171.Name = "Label171"
        '
        'Label168
        '
        resources.ApplyResources(Me.Label168, "Label168")
        Me.Label168.Name = "Label168"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        '
        'Label167
        '
        resources.ApplyResources(Me.Label167, "Label167")
        Me.Label167.Name = "Label167"
        '
        'Label164
        '
        resources.ApplyResources(Me.Label164, "Label164")
        Me.Label164.Name = "Label164"
        '
        'PanelCaratteristicheGenerali
        '
        Me.PanelCaratteristicheGenerali.BackColor = System.Drawing.Color.White
        Me.PanelCaratteristicheGenerali.Controls.Add(Me.btnCircuitoGeneratoreUTA)
        Me.PanelCaratteristicheGenerali.Controls.Add(Me.txtCENED2_AnnoCostruzione)
        Me.PanelCaratteristicheGenerali.Controls.Add(Me.Label1)
        Me.PanelCaratteristicheGenerali.Controls.Add(Me.tipCombustibile)
        Me.PanelCaratteristicheGenerali.Controls.Add(Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo)
        Me.PanelCaratteristicheGenerali.Controls.Add(Me.Label48)
        Me.PanelCaratteristicheGenerali.Controls.Add(Me.Label49)
        Me.PanelCaratteristicheGenerali.Controls.Add(Me.pctComb)
        Me.PanelCaratteristicheGenerali.Controls.Add(Me.cmbTipoGeneratore)
        Me.PanelCaratteristicheGenerali.Controls.Add(Me.cmbTipoCombustibile)
        Me.PanelCaratteristicheGenerali.Controls.Add(Me.Label80)
        Me.PanelCaratteristicheGenerali.Controls.Add(Me.Label22)
        Me.PanelCaratteristicheGenerali.Controls.Add(Me.Label61)
        Me.PanelCaratteristicheGenerali.Controls.Add(Me.txtNomeGen)
        resources.ApplyResources(Me.PanelCaratteristicheGenerali, "PanelCaratteristicheGenerali")
        Me.PanelCaratteristicheGenerali.Name = "PanelCaratteristicheGenerali"
        '
        'btnCircuitoGeneratoreUTA
        '
        Me.btnCircuitoGeneratoreUTA.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCircuitoGeneratoreUTA.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnCircuitoGeneratoreUTA, "btnCircuitoGeneratoreUTA")
        Me.btnCircuitoGeneratoreUTA.Name = "btnCircuitoGeneratoreUTA"
        Me.btnCircuitoGeneratoreUTA.UseVisualStyleBackColor = False
        '
        'txtCENED2_AnnoCostruzione
        '
        Me.txtCENED2_AnnoCostruzione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCENED2_AnnoCostruzione, "txtCENED2_AnnoCostruzione")
        Me.txtCENED2_AnnoCostruzione.Name = "txtCENED2_AnnoCostruzione"
        Me.txtCENED2_AnnoCostruzione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtCENED2_AnnoCostruzione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtCENED2_AnnoCostruzione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Intero
        Me.txtCENED2_AnnoCostruzione.ValoreMaxValidazione = 0R
        Me.txtCENED2_AnnoCostruzione.ValoreMinValidazione = 0R
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'tipCombustibile
        '
        Me.tipCombustibile.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipCombustibile, "tipCombustibile")
        Me.tipCombustibile.Name = "tipCombustibile"
        Me.tipCombustibile.TabStop = False
        '
        'btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo
        '
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo, "btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo")
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Name = "btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo"
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.UseVisualStyleBackColor = False
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'pctComb
        '
        Me.pctComb.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctComb, "pctComb")
        Me.pctComb.Name = "pctComb"
        Me.pctComb.TabStop = False
        '
        'cmbTipoGeneratore
        '
        Me.cmbTipoGeneratore.DisplayMember = "Text"
        Me.cmbTipoGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGeneratore.DropDownWidth = 500
        Me.cmbTipoGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGeneratore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoGeneratore, "cmbTipoGeneratore")
        Me.cmbTipoGeneratore.Name = "cmbTipoGeneratore"
        Me.cmbTipoGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.Name = "Label80"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.Name = "Label61"
        '
        'txtNomeGen
        '
        resources.ApplyResources(Me.txtNomeGen, "txtNomeGen")
        Me.txtNomeGen.Name = "txtNomeGen"
        '
        'PanelPnSempW_Eta
        '
        resources.ApplyResources(Me.PanelPnSempW_Eta, "PanelPnSempW_Eta")
        Me.PanelPnSempW_Eta.Controls.Add(Me.txtValoreBase)
        Me.PanelPnSempW_Eta.Controls.Add(Me.txtWaux_P0_Semp)
        Me.PanelPnSempW_Eta.Controls.Add(Me.txtWaux_Pint_Semp)
        Me.PanelPnSempW_Eta.Controls.Add(Me.txtWaux_Pn_Semp)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label10)
        Me.PanelPnSempW_Eta.Controls.Add(Me.chkValoreBaseDichiaratoFabbricante)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label99)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label122)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label57)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label225)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label224)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label223)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label220)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label221)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label222)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label208)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label209)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label210)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label135)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label136)
        Me.PanelPnSempW_Eta.Controls.Add(Me.Label137)
        Me.PanelPnSempW_Eta.Name = "PanelPnSempW_Eta"
        '
        'txtValoreBase
        '
        Me.txtValoreBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtValoreBase, "txtValoreBase")
        Me.txtValoreBase.Name = "txtValoreBase"
        Me.txtValoreBase.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtValoreBase.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtValoreBase.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Intero
        Me.txtValoreBase.ValoreMaxValidazione = 0R
        Me.txtValoreBase.ValoreMinValidazione = 0R
        '
        'txtWaux_P0_Semp
        '
        Me.txtWaux_P0_Semp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtWaux_P0_Semp, "txtWaux_P0_Semp")
        Me.txtWaux_P0_Semp.Name = "txtWaux_P0_Semp"
        Me.txtWaux_P0_Semp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtWaux_P0_Semp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtWaux_P0_Semp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Intero
        Me.txtWaux_P0_Semp.ValoreMaxValidazione = 0R
        Me.txtWaux_P0_Semp.ValoreMinValidazione = 0R
        '
        'txtWaux_Pint_Semp
        '
        Me.txtWaux_Pint_Semp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtWaux_Pint_Semp, "txtWaux_Pint_Semp")
        Me.txtWaux_Pint_Semp.Name = "txtWaux_Pint_Semp"
        Me.txtWaux_Pint_Semp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtWaux_Pint_Semp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtWaux_Pint_Semp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Intero
        Me.txtWaux_Pint_Semp.ValoreMaxValidazione = 0R
        Me.txtWaux_Pint_Semp.ValoreMinValidazione = 0R
        '
        'txtWaux_Pn_Semp
        '
        Me.txtWaux_Pn_Semp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtWaux_Pn_Semp, "txtWaux_Pn_Semp")
        Me.txtWaux_Pn_Semp.Name = "txtWaux_Pn_Semp"
        Me.txtWaux_Pn_Semp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtWaux_Pn_Semp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtWaux_Pn_Semp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Intero
        Me.txtWaux_Pn_Semp.ValoreMaxValidazione = 0R
        Me.txtWaux_Pn_Semp.ValoreMinValidazione = 0R
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'chkValoreBaseDichiaratoFabbricante
        '
        resources.ApplyResources(Me.chkValoreBaseDichiaratoFabbricante, "chkValoreBaseDichiaratoFabbricante")
        Me.chkValoreBaseDichiaratoFabbricante.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkValoreBaseDichiaratoFabbricante.Name = "chkValoreBaseDichiaratoFabbricante"
        Me.chkValoreBaseDichiaratoFabbricante.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label99
        '
        resources.ApplyResources(Me.Label99, "Label99")
        Me.Label99.BackColor = System.Drawing.Color.Transparent
        Me.Label99.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label99.ForeColor = System.Drawing.Color.Black
        Me.Label99.Name = "Label99"
        '
        'Label122
        '
        resources.ApplyResources(Me.Label122, "Label122")
        Me.Label122.BackColor = System.Drawing.Color.Transparent
        Me.Label122.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label122.ForeColor = System.Drawing.Color.Black
        Me.Label122.Name = "Label122"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'Label225
        '
        resources.ApplyResources(Me.Label225, "Label225")
        Me.Label225.Name = "Label225"
        '
        'Label224
        '
        resources.ApplyResources(Me.Label224, "Label224")
        Me.Label224.Name = "Label224"
        '
        'Label223
        '
        resources.ApplyResources(Me.Label223, "Label223")
        Me.Label223.Name = "Label223"
        '
        'Label220
        '
        resources.ApplyResources(Me.Label220, "Label220")
        Me.Label220.Name = "Label220"
        '
        'Label221
        '
        resources.ApplyResources(Me.Label221, "Label221")
        Me.Label221.BackColor = System.Drawing.Color.Transparent
        Me.Label221.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label221.ForeColor = System.Drawing.Color.Black
        Me.Label221.Name = "Label221"
        '
        'Label222
        '
        resources.ApplyResources(Me.Label222, "Label222")
        Me.Label222.BackColor = System.Drawing.Color.Transparent
        Me.Label222.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label222.ForeColor = System.Drawing.Color.Black
        Me.Label222.Name = "Label222"
        '
        'Label208
        '
        resources.ApplyResources(Me.Label208, "Label208")
        Me.Label208.Name = "Label208"
        '
        'Label209
        '
        resources.ApplyResources(Me.Label209, "Label209")
        Me.Label209.BackColor = System.Drawing.Color.Transparent
        Me.Label209.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label209.ForeColor = System.Drawing.Color.Black
        Me.Label209.Name = "Label209"
        '
        'Label210
        '
        resources.ApplyResources(Me.Label210, "Label210")
        Me.Label210.BackColor = System.Drawing.Color.Transparent
        Me.Label210.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label210.ForeColor = System.Drawing.Color.Black
        Me.Label210.Name = "Label210"
        '
        'Label135
        '
        resources.ApplyResources(Me.Label135, "Label135")
        Me.Label135.Name = "Label135"
        '
        'Label136
        '
        resources.ApplyResources(Me.Label136, "Label136")
        Me.Label136.BackColor = System.Drawing.Color.Transparent
        Me.Label136.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label136.ForeColor = System.Drawing.Color.Black
        Me.Label136.Name = "Label136"
        '
        'Label137
        '
        resources.ApplyResources(Me.Label137, "Label137")
        Me.Label137.BackColor = System.Drawing.Color.Transparent
        Me.Label137.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label137.ForeColor = System.Drawing.Color.Black
        Me.Label137.Name = "Label137"
        '
        'PanelPnCasiPrioritaACS_SEMP
        '
        resources.ApplyResources(Me.PanelPnCasiPrioritaACS_SEMP, "PanelPnCasiPrioritaACS_SEMP")
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.txtFi_gn_Pint_SempW)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.txtFi_gn_Pn_SempMINW)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.txtFi_gn_Pn_SempW)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.Label233)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.Label275)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.Label27)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.Label231)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.Label232)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.Label277)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.Label274)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.lblUMPnSempMINW)
        Me.PanelPnCasiPrioritaACS_SEMP.Name = "PanelPnCasiPrioritaACS_SEMP"
        '
        'txtFi_gn_Pint_SempW
        '
        Me.txtFi_gn_Pint_SempW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtFi_gn_Pint_SempW, "txtFi_gn_Pint_SempW")
        Me.txtFi_gn_Pint_SempW.Name = "txtFi_gn_Pint_SempW"
        Me.txtFi_gn_Pint_SempW.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtFi_gn_Pint_SempW.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtFi_gn_Pint_SempW.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Intero
        Me.txtFi_gn_Pint_SempW.ValoreMaxValidazione = 0R
        Me.txtFi_gn_Pint_SempW.ValoreMinValidazione = 0R
        '
        'txtFi_gn_Pn_SempMINW
        '
        Me.txtFi_gn_Pn_SempMINW.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtFi_gn_Pn_SempMINW, "txtFi_gn_Pn_SempMINW")
        Me.txtFi_gn_Pn_SempMINW.Name = "txtFi_gn_Pn_SempMINW"
        Me.txtFi_gn_Pn_SempMINW.TipDistanza = 8
        Me.txtFi_gn_Pn_SempMINW.TipVisibile = False
        '
        'txtFi_gn_Pn_SempW
        '
        Me.txtFi_gn_Pn_SempW.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtFi_gn_Pn_SempW, "txtFi_gn_Pn_SempW")
        Me.txtFi_gn_Pn_SempW.Name = "txtFi_gn_Pn_SempW"
        Me.txtFi_gn_Pn_SempW.TipDistanza = 8
        Me.txtFi_gn_Pn_SempW.TipVisibile = False
        '
        'Label233
        '
        resources.ApplyResources(Me.Label233, "Label233")
        Me.Label233.BackColor = System.Drawing.Color.Transparent
        Me.Label233.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label233.ForeColor = System.Drawing.Color.Black
        Me.Label233.Name = "Label233"
        '
        'Label275
        '
        resources.ApplyResources(Me.Label275, "Label275")
        Me.Label275.BackColor = System.Drawing.Color.Transparent
        Me.Label275.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label275.ForeColor = System.Drawing.Color.Black
        Me.Label275.Name = "Label275"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label231
        '
        resources.ApplyResources(Me.Label231, "Label231")
        Me.Label231.Name = "Label231"
        '
        'Label232
        '
        resources.ApplyResources(Me.Label232, "Label232")
        Me.Label232.BackColor = System.Drawing.Color.Transparent
        Me.Label232.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label232.ForeColor = System.Drawing.Color.Black
        Me.Label232.Name = "Label232"
        '
        'Label277
        '
        resources.ApplyResources(Me.Label277, "Label277")
        Me.Label277.Name = "Label277"
        '
        'Label274
        '
        resources.ApplyResources(Me.Label274, "Label274")
        Me.Label274.BackColor = System.Drawing.Color.Transparent
        Me.Label274.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label274.ForeColor = System.Drawing.Color.Black
        Me.Label274.Name = "Label274"
        '
        'lblUMPnSempMINW
        '
        resources.ApplyResources(Me.lblUMPnSempMINW, "lblUMPnSempMINW")
        Me.lblUMPnSempMINW.Name = "lblUMPnSempMINW"
        '
        'chkConVentilatore
        '
        resources.ApplyResources(Me.chkConVentilatore, "chkConVentilatore")
        Me.chkConVentilatore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkConVentilatore.Name = "chkConVentilatore"
        Me.chkConVentilatore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Name = "Label26"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'Label226
        '
        resources.ApplyResources(Me.Label226, "Label226")
        Me.Label226.Name = "Label226"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'chkModulante
        '
        resources.ApplyResources(Me.chkModulante, "chkModulante")
        Me.chkModulante.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkModulante.Name = "chkModulante"
        Me.chkModulante.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblPnSempMax
        '
        resources.ApplyResources(Me.lblPnSempMax, "lblPnSempMax")
        Me.lblPnSempMax.Name = "lblPnSempMax"
        '
        'lblPnSempMin
        '
        resources.ApplyResources(Me.lblPnSempMin, "lblPnSempMin")
        Me.lblPnSempMin.Name = "lblPnSempMin"
        '
        'lblUMPnSempMIN
        '
        resources.ApplyResources(Me.lblUMPnSempMIN, "lblUMPnSempMIN")
        Me.lblUMPnSempMIN.Name = "lblUMPnSempMIN"
        '
        'Label187
        '
        resources.ApplyResources(Me.Label187, "Label187")
        Me.Label187.BackColor = System.Drawing.Color.Transparent
        Me.Label187.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label187.ForeColor = System.Drawing.Color.Black
        Me.Label187.Name = "Label187"
        '
        'lblPnSemplificato
        '
        resources.ApplyResources(Me.lblPnSemplificato, "lblPnSemplificato")
        Me.lblPnSemplificato.Name = "lblPnSemplificato"
        '
        'FrameB2
        '
        Me.FrameB2.BackColor = System.Drawing.Color.White
        Me.FrameB2.Controls.Add(Me.TabControlB2)
        Me.FrameB2.Controls.Add(Me.Label36)
        resources.ApplyResources(Me.FrameB2, "FrameB2")
        Me.FrameB2.Name = "FrameB2"
        '
        'TabControlB2
        '
        Me.TabControlB2.Controls.Add(Me.TabPage6)
        Me.TabControlB2.Controls.Add(Me.TabPage12)
        Me.TabControlB2.Controls.Add(Me.TabPage13)
        resources.ApplyResources(Me.TabControlB2, "TabControlB2")
        Me.TabControlB2.Name = "TabControlB2"
        Me.TabControlB2.SelectedIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox7)
        resources.ApplyResources(Me.TabPage6, "TabPage6")
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label35)
        Me.GroupBox7.Controls.Add(Me.PanelPnCasiPrioritaACS_B2Nominale)
        Me.GroupBox7.Controls.Add(Me.Label301)
        Me.GroupBox7.Controls.Add(Me.Label51)
        Me.GroupBox7.Controls.Add(Me.Label53)
        Me.GroupBox7.Controls.Add(Me.RadioBruciatoreAriaSoffiata)
        Me.GroupBox7.Controls.Add(Me.Label52)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Controls.Add(Me.txtKgn)
        Me.GroupBox7.Controls.Add(Me.Label55)
        Me.GroupBox7.Controls.Add(Me.RadioBruciatoreAtmosferico)
        Me.GroupBox7.Controls.Add(Me.txtP_gn_env)
        Me.GroupBox7.Controls.Add(Me.butW_aux_Pn)
        Me.GroupBox7.Controls.Add(Me.Label216)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Controls.Add(Me.Label19)
        Me.GroupBox7.Controls.Add(Me.txtW_aux_Pn)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.Label166)
        Me.GroupBox7.Controls.Add(Me.Label165)
        Me.GroupBox7.Controls.Add(Me.Label159)
        Me.GroupBox7.Controls.Add(Me.Label160)
        Me.GroupBox7.Controls.Add(Me.txtf_cor_Pn)
        Me.GroupBox7.Controls.Add(Me.Label161)
        Me.GroupBox7.Controls.Add(Me.Label156)
        Me.GroupBox7.Controls.Add(Me.Label157)
        Me.GroupBox7.Controls.Add(Me.txtTeta_gn_test_Pn)
        Me.GroupBox7.Controls.Add(Me.Label158)
        Me.GroupBox7.Controls.Add(Me.butEta_gn_Pn)
        Me.GroupBox7.Controls.Add(Me.Label152)
        Me.GroupBox7.Controls.Add(Me.Label153)
        Me.GroupBox7.Controls.Add(Me.Label149)
        Me.GroupBox7.Controls.Add(Me.Label155)
        Me.GroupBox7.Controls.Add(Me.txtEta_gn_Pn)
        Me.GroupBox7.Controls.Add(Me.Label154)
        Me.GroupBox7.Controls.Add(Me.Label150)
        Me.GroupBox7.Controls.Add(Me.txtFi_gn_Pn)
        Me.GroupBox7.Controls.Add(Me.Label151)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Name = "Label35"
        '
        'PanelPnCasiPrioritaACS_B2Nominale
        '
        Me.PanelPnCasiPrioritaACS_B2Nominale.Controls.Add(Me.Label280)
        Me.PanelPnCasiPrioritaACS_B2Nominale.Controls.Add(Me.Label281)
        Me.PanelPnCasiPrioritaACS_B2Nominale.Controls.Add(Me.Label282)
        Me.PanelPnCasiPrioritaACS_B2Nominale.Controls.Add(Me.txtFi_gn_PnW)
        Me.PanelPnCasiPrioritaACS_B2Nominale.Controls.Add(Me.Label279)
        resources.ApplyResources(Me.PanelPnCasiPrioritaACS_B2Nominale, "PanelPnCasiPrioritaACS_B2Nominale")
        Me.PanelPnCasiPrioritaACS_B2Nominale.Name = "PanelPnCasiPrioritaACS_B2Nominale"
        '
        'Label280
        '
        resources.ApplyResources(Me.Label280, "Label280")
        Me.Label280.BackColor = System.Drawing.Color.Transparent
        Me.Label280.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label280.ForeColor = System.Drawing.Color.Black
        Me.Label280.Name = "Label280"
        '
        'Label281
        '
        resources.ApplyResources(Me.Label281, "Label281")
        Me.Label281.BackColor = System.Drawing.Color.Transparent
        Me.Label281.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label281.ForeColor = System.Drawing.Color.Black
        Me.Label281.Name = "Label281"
        '
        'Label282
        '
        resources.ApplyResources(Me.Label282, "Label282")
        Me.Label282.Name = "Label282"
        '
        'txtFi_gn_PnW
        '
        Me.txtFi_gn_PnW.AcceptsReturn = True
        resources.ApplyResources(Me.txtFi_gn_PnW, "txtFi_gn_PnW")
        Me.txtFi_gn_PnW.Name = "txtFi_gn_PnW"
        '
        'Label279
        '
        resources.ApplyResources(Me.Label279, "Label279")
        Me.Label279.Name = "Label279"
        '
        'Label301
        '
        resources.ApplyResources(Me.Label301, "Label301")
        Me.Label301.ForeColor = System.Drawing.Color.Black
        Me.Label301.Name = "Label301"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label51.Name = "Label51"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'RadioBruciatoreAriaSoffiata
        '
        resources.ApplyResources(Me.RadioBruciatoreAriaSoffiata, "RadioBruciatoreAriaSoffiata")
        Me.RadioBruciatoreAriaSoffiata.Name = "RadioBruciatoreAriaSoffiata"
        Me.RadioBruciatoreAriaSoffiata.UseVisualStyleBackColor = True
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Name = "Label17"
        '
        'txtKgn
        '
        resources.ApplyResources(Me.txtKgn, "txtKgn")
        Me.txtKgn.Name = "txtKgn"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.ForeColor = System.Drawing.Color.Black
        Me.Label55.Name = "Label55"
        '
        'RadioBruciatoreAtmosferico
        '
        resources.ApplyResources(Me.RadioBruciatoreAtmosferico, "RadioBruciatoreAtmosferico")
        Me.RadioBruciatoreAtmosferico.Checked = True
        Me.RadioBruciatoreAtmosferico.Name = "RadioBruciatoreAtmosferico"
        Me.RadioBruciatoreAtmosferico.TabStop = True
        Me.RadioBruciatoreAtmosferico.UseVisualStyleBackColor = True
        '
        'txtP_gn_env
        '
        resources.ApplyResources(Me.txtP_gn_env, "txtP_gn_env")
        Me.txtP_gn_env.Name = "txtP_gn_env"
        '
        'butW_aux_Pn
        '
        Me.butW_aux_Pn.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butW_aux_Pn, "butW_aux_Pn")
        Me.butW_aux_Pn.Name = "butW_aux_Pn"
        Me.butW_aux_Pn.UseVisualStyleBackColor = False
        '
        'Label216
        '
        resources.ApplyResources(Me.Label216, "Label216")
        Me.Label216.Name = "Label216"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Name = "Label19"
        '
        'txtW_aux_Pn
        '
        Me.txtW_aux_Pn.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtW_aux_Pn, "txtW_aux_Pn")
        Me.txtW_aux_Pn.Name = "txtW_aux_Pn"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label166
        '
        resources.ApplyResources(Me.Label166, "Label166")
        Me.Label166.Name = "Label166"
        '
        'Label165
        '
        resources.ApplyResources(Me.Label165, "Label165")
        Me.Label165.Name = "Label165"
        '
        'Label159
        '
        resources.ApplyResources(Me.Label159, "Label159")
        Me.Label159.BackColor = System.Drawing.Color.Transparent
        Me.Label159.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label159.ForeColor = System.Drawing.Color.Black
        Me.Label159.Name = "Label159"
        '
        'Label160
        '
        resources.ApplyResources(Me.Label160, "Label160")
        Me.Label160.BackColor = System.Drawing.Color.Transparent
        Me.Label160.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label160.ForeColor = System.Drawing.Color.Black
        Me.Label160.Name = "Label160"
        '
        'txtf_cor_Pn
        '
        Me.txtf_cor_Pn.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtf_cor_Pn, "txtf_cor_Pn")
        Me.txtf_cor_Pn.Name = "txtf_cor_Pn"
        Me.txtf_cor_Pn.ReadOnly = True
        '
        'Label161
        '
        resources.ApplyResources(Me.Label161, "Label161")
        Me.Label161.Name = "Label161"
        '
        'Label156
        '
        resources.ApplyResources(Me.Label156, "Label156")
        Me.Label156.BackColor = System.Drawing.Color.Transparent
        Me.Label156.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label156.ForeColor = System.Drawing.Color.Black
        Me.Label156.Name = "Label156"
        '
        'Label157
        '
        resources.ApplyResources(Me.Label157, "Label157")
        Me.Label157.BackColor = System.Drawing.Color.Transparent
        Me.Label157.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label157.ForeColor = System.Drawing.Color.Black
        Me.Label157.Name = "Label157"
        '
        'txtTeta_gn_test_Pn
        '
        resources.ApplyResources(Me.txtTeta_gn_test_Pn, "txtTeta_gn_test_Pn")
        Me.txtTeta_gn_test_Pn.Name = "txtTeta_gn_test_Pn"
        '
        'Label158
        '
        resources.ApplyResources(Me.Label158, "Label158")
        Me.Label158.Name = "Label158"
        '
        'butEta_gn_Pn
        '
        Me.butEta_gn_Pn.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butEta_gn_Pn, "butEta_gn_Pn")
        Me.butEta_gn_Pn.Name = "butEta_gn_Pn"
        Me.butEta_gn_Pn.UseVisualStyleBackColor = False
        '
        'Label152
        '
        resources.ApplyResources(Me.Label152, "Label152")
        Me.Label152.BackColor = System.Drawing.Color.Transparent
        Me.Label152.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label152.ForeColor = System.Drawing.Color.Black
        Me.Label152.Name = "Label152"
        '
        'Label153
        '
        resources.ApplyResources(Me.Label153, "Label153")
        Me.Label153.BackColor = System.Drawing.Color.Transparent
        Me.Label153.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label153.ForeColor = System.Drawing.Color.Black
        Me.Label153.Name = "Label153"
        '
        'Label149
        '
        resources.ApplyResources(Me.Label149, "Label149")
        Me.Label149.BackColor = System.Drawing.Color.Transparent
        Me.Label149.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label149.ForeColor = System.Drawing.Color.Black
        Me.Label149.Name = "Label149"
        '
        'Label155
        '
        resources.ApplyResources(Me.Label155, "Label155")
        Me.Label155.BackColor = System.Drawing.Color.Transparent
        Me.Label155.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label155.ForeColor = System.Drawing.Color.Black
        Me.Label155.Name = "Label155"
        '
        'txtEta_gn_Pn
        '
        resources.ApplyResources(Me.txtEta_gn_Pn, "txtEta_gn_Pn")
        Me.txtEta_gn_Pn.Name = "txtEta_gn_Pn"
        '
        'Label154
        '
        resources.ApplyResources(Me.Label154, "Label154")
        Me.Label154.Name = "Label154"
        '
        'Label150
        '
        resources.ApplyResources(Me.Label150, "Label150")
        Me.Label150.Name = "Label150"
        '
        'txtFi_gn_Pn
        '
        Me.txtFi_gn_Pn.AcceptsReturn = True
        resources.ApplyResources(Me.txtFi_gn_Pn, "txtFi_gn_Pn")
        Me.txtFi_gn_Pn.Name = "txtFi_gn_Pn"
        '
        'Label151
        '
        resources.ApplyResources(Me.Label151, "Label151")
        Me.Label151.Name = "Label151"
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.GroupBox8)
        resources.ApplyResources(Me.TabPage12, "TabPage12")
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.PanelPnCasiPrioritaACS_B2Intermedia)
        Me.GroupBox8.Controls.Add(Me.Label54)
        Me.GroupBox8.Controls.Add(Me.butW_aux_Pint)
        Me.GroupBox8.Controls.Add(Me.Label38)
        Me.GroupBox8.Controls.Add(Me.Label39)
        Me.GroupBox8.Controls.Add(Me.Label40)
        Me.GroupBox8.Controls.Add(Me.txtW_aux_Pint)
        Me.GroupBox8.Controls.Add(Me.Label41)
        Me.GroupBox8.Controls.Add(Me.Label175)
        Me.GroupBox8.Controls.Add(Me.butEta_gn_Pint)
        Me.GroupBox8.Controls.Add(Me.butFi_gn_Pint)
        Me.GroupBox8.Controls.Add(Me.Label169)
        Me.GroupBox8.Controls.Add(Me.Label170)
        Me.GroupBox8.Controls.Add(Me.Label174)
        Me.GroupBox8.Controls.Add(Me.txtf_cor_Pint)
        Me.GroupBox8.Controls.Add(Me.Label176)
        Me.GroupBox8.Controls.Add(Me.Label177)
        Me.GroupBox8.Controls.Add(Me.Label178)
        Me.GroupBox8.Controls.Add(Me.txtTeta_gn_test_Pint)
        Me.GroupBox8.Controls.Add(Me.Label179)
        Me.GroupBox8.Controls.Add(Me.Label180)
        Me.GroupBox8.Controls.Add(Me.Label181)
        Me.GroupBox8.Controls.Add(Me.Label182)
        Me.GroupBox8.Controls.Add(Me.Label183)
        Me.GroupBox8.Controls.Add(Me.txtEta_gn_Pint)
        Me.GroupBox8.Controls.Add(Me.Label184)
        Me.GroupBox8.Controls.Add(Me.Label185)
        Me.GroupBox8.Controls.Add(Me.txtFi_gn_Pint)
        Me.GroupBox8.Controls.Add(Me.Label186)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        '
        'PanelPnCasiPrioritaACS_B2Intermedia
        '
        Me.PanelPnCasiPrioritaACS_B2Intermedia.Controls.Add(Me.butFi_gn_PintW)
        Me.PanelPnCasiPrioritaACS_B2Intermedia.Controls.Add(Me.Label286)
        Me.PanelPnCasiPrioritaACS_B2Intermedia.Controls.Add(Me.Label283)
        Me.PanelPnCasiPrioritaACS_B2Intermedia.Controls.Add(Me.Label284)
        Me.PanelPnCasiPrioritaACS_B2Intermedia.Controls.Add(Me.Label285)
        Me.PanelPnCasiPrioritaACS_B2Intermedia.Controls.Add(Me.txtFi_gn_PintW)
        resources.ApplyResources(Me.PanelPnCasiPrioritaACS_B2Intermedia, "PanelPnCasiPrioritaACS_B2Intermedia")
        Me.PanelPnCasiPrioritaACS_B2Intermedia.Name = "PanelPnCasiPrioritaACS_B2Intermedia"
        '
        'butFi_gn_PintW
        '
        Me.butFi_gn_PintW.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butFi_gn_PintW, "butFi_gn_PintW")
        Me.butFi_gn_PintW.Name = "butFi_gn_PintW"
        Me.butFi_gn_PintW.UseVisualStyleBackColor = False
        '
        'Label286
        '
        resources.ApplyResources(Me.Label286, "Label286")
        Me.Label286.Name = "Label286"
        '
        'Label283
        '
        resources.ApplyResources(Me.Label283, "Label283")
        Me.Label283.BackColor = System.Drawing.Color.Transparent
        Me.Label283.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label283.ForeColor = System.Drawing.Color.Black
        Me.Label283.Name = "Label283"
        '
        'Label284
        '
        resources.ApplyResources(Me.Label284, "Label284")
        Me.Label284.BackColor = System.Drawing.Color.Transparent
        Me.Label284.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label284.ForeColor = System.Drawing.Color.Black
        Me.Label284.Name = "Label284"
        '
        'Label285
        '
        resources.ApplyResources(Me.Label285, "Label285")
        Me.Label285.Name = "Label285"
        '
        'txtFi_gn_PintW
        '
        resources.ApplyResources(Me.txtFi_gn_PintW, "txtFi_gn_PintW")
        Me.txtFi_gn_PintW.Name = "txtFi_gn_PintW"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label54.Name = "Label54"
        '
        'butW_aux_Pint
        '
        Me.butW_aux_Pint.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butW_aux_Pint, "butW_aux_Pint")
        Me.butW_aux_Pint.Name = "butW_aux_Pint"
        Me.butW_aux_Pint.UseVisualStyleBackColor = False
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Name = "Label39"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Name = "Label40"
        '
        'txtW_aux_Pint
        '
        Me.txtW_aux_Pint.AcceptsTab = True
        Me.txtW_aux_Pint.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtW_aux_Pint, "txtW_aux_Pint")
        Me.txtW_aux_Pint.Name = "txtW_aux_Pint"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'Label175
        '
        resources.ApplyResources(Me.Label175, "Label175")
        Me.Label175.BackColor = System.Drawing.Color.Transparent
        Me.Label175.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label175.ForeColor = System.Drawing.Color.Black
        Me.Label175.Name = "Label175"
        '
        'butEta_gn_Pint
        '
        Me.butEta_gn_Pint.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butEta_gn_Pint, "butEta_gn_Pint")
        Me.butEta_gn_Pint.Name = "butEta_gn_Pint"
        Me.butEta_gn_Pint.UseVisualStyleBackColor = False
        '
        'butFi_gn_Pint
        '
        Me.butFi_gn_Pint.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butFi_gn_Pint, "butFi_gn_Pint")
        Me.butFi_gn_Pint.Name = "butFi_gn_Pint"
        Me.butFi_gn_Pint.UseVisualStyleBackColor = False
        '
        'Label169
        '
        resources.ApplyResources(Me.Label169, "Label169")
        Me.Label169.Name = "Label169"
        '
        'Label170
        '
        resources.ApplyResources(Me.Label170, "Label170")
        Me.Label170.Name = "Label170"
        '
        'Label174
        '
        resources.ApplyResources(Me.Label174, "Label174")
        Me.Label174.BackColor = System.Drawing.Color.Transparent
        Me.Label174.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label174.ForeColor = System.Drawing.Color.Black
        Me.Label174.Name = "Label174"
        '
        'txtf_cor_Pint
        '
        Me.txtf_cor_Pint.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtf_cor_Pint, "txtf_cor_Pint")
        Me.txtf_cor_Pint.Name = "txtf_cor_Pint"
        Me.txtf_cor_Pint.ReadOnly = True
        '
        'Label176
        '
        resources.ApplyResources(Me.Label176, "Label176")
        Me.Label176.Name = "Label176"
        '
        'Label177
        '
        resources.ApplyResources(Me.Label177, "Label177")
        Me.Label177.BackColor = System.Drawing.Color.Transparent
        Me.Label177.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label177.ForeColor = System.Drawing.Color.Black
        Me.Label177.Name = "Label177"
        '
        'Label178
        '
        resources.ApplyResources(Me.Label178, "Label178")
        Me.Label178.BackColor = System.Drawing.Color.Transparent
        Me.Label178.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label178.ForeColor = System.Drawing.Color.Black
        Me.Label178.Name = "Label178"
        '
        'txtTeta_gn_test_Pint
        '
        resources.ApplyResources(Me.txtTeta_gn_test_Pint, "txtTeta_gn_test_Pint")
        Me.txtTeta_gn_test_Pint.Name = "txtTeta_gn_test_Pint"
        '
        'Label179
        '
        resources.ApplyResources(Me.Label179, "Label179")
        Me.Label179.Name = "Label179"
        '
        'Label180
        '
        resources.ApplyResources(Me.Label180, "Label180")
        Me.Label180.BackColor = System.Drawing.Color.Transparent
        Me.Label180.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label180.ForeColor = System.Drawing.Color.Black
        Me.Label180.Name = "Label180"
        '
        'Label181
        '
        resources.ApplyResources(Me.Label181, "Label181")
        Me.Label181.BackColor = System.Drawing.Color.Transparent
        Me.Label181.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label181.ForeColor = System.Drawing.Color.Black
        Me.Label181.Name = "Label181"
        '
        'Label182
        '
        resources.ApplyResources(Me.Label182, "Label182")
        Me.Label182.BackColor = System.Drawing.Color.Transparent
        Me.Label182.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label182.ForeColor = System.Drawing.Color.Black
        Me.Label182.Name = "Label182"
        '
        'Label183
        '
        resources.ApplyResources(Me.Label183, "Label183")
        Me.Label183.BackColor = System.Drawing.Color.Transparent
        Me.Label183.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label183.ForeColor = System.Drawing.Color.Black
        Me.Label183.Name = "Label183"
        '
        'txtEta_gn_Pint
        '
        resources.ApplyResources(Me.txtEta_gn_Pint, "txtEta_gn_Pint")
        Me.txtEta_gn_Pint.Name = "txtEta_gn_Pint"
        '
        'Label184
        '
        resources.ApplyResources(Me.Label184, "Label184")
        Me.Label184.Name = "Label184"
        '
        'Label185
        '
        resources.ApplyResources(Me.Label185, "Label185")
        Me.Label185.Name = "Label185"
        '
        'txtFi_gn_Pint
        '
        resources.ApplyResources(Me.txtFi_gn_Pint, "txtFi_gn_Pint")
        Me.txtFi_gn_Pint.Name = "txtFi_gn_Pint"
        '
        'Label186
        '
        resources.ApplyResources(Me.Label186, "Label186")
        Me.Label186.Name = "Label186"
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.GroupBox9)
        resources.ApplyResources(Me.TabPage13, "TabPage13")
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.chkImponi_Teta_a_gn)
        Me.GroupBox9.Controls.Add(Me.Label196)
        Me.GroupBox9.Controls.Add(Me.Label199)
        Me.GroupBox9.Controls.Add(Me.Label200)
        Me.GroupBox9.Controls.Add(Me.txtTeta_a_gn)
        Me.GroupBox9.Controls.Add(Me.Label201)
        Me.GroupBox9.Controls.Add(Me.cmbUbicazioneGeneratore)
        Me.GroupBox9.Controls.Add(Me.butW_aux_Po)
        Me.GroupBox9.Controls.Add(Me.Label42)
        Me.GroupBox9.Controls.Add(Me.Label43)
        Me.GroupBox9.Controls.Add(Me.Label79)
        Me.GroupBox9.Controls.Add(Me.txtW_aux_Po)
        Me.GroupBox9.Controls.Add(Me.Label213)
        Me.GroupBox9.Controls.Add(Me.Label195)
        Me.GroupBox9.Controls.Add(Me.Label197)
        Me.GroupBox9.Controls.Add(Me.txtb_gn)
        Me.GroupBox9.Controls.Add(Me.Label198)
        Me.GroupBox9.Controls.Add(Me.Label194)
        Me.GroupBox9.Controls.Add(Me.butFi_gn_l_Po)
        Me.GroupBox9.Controls.Add(Me.Label211)
        Me.GroupBox9.Controls.Add(Me.Label212)
        Me.GroupBox9.Controls.Add(Me.Label214)
        Me.GroupBox9.Controls.Add(Me.txtFi_gn_l_Po)
        Me.GroupBox9.Controls.Add(Me.Label215)
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Name = "GroupBox9"
        '
        'chkImponi_Teta_a_gn
        '
        resources.ApplyResources(Me.chkImponi_Teta_a_gn, "chkImponi_Teta_a_gn")
        Me.chkImponi_Teta_a_gn.Name = "chkImponi_Teta_a_gn"
        Me.chkImponi_Teta_a_gn.UseVisualStyleBackColor = True
        '
        'Label196
        '
        resources.ApplyResources(Me.Label196, "Label196")
        Me.Label196.BackColor = System.Drawing.Color.Transparent
        Me.Label196.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label196.ForeColor = System.Drawing.Color.Black
        Me.Label196.Name = "Label196"
        '
        'Label199
        '
        resources.ApplyResources(Me.Label199, "Label199")
        Me.Label199.BackColor = System.Drawing.Color.Transparent
        Me.Label199.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label199.ForeColor = System.Drawing.Color.Black
        Me.Label199.Name = "Label199"
        '
        'Label200
        '
        resources.ApplyResources(Me.Label200, "Label200")
        Me.Label200.Name = "Label200"
        '
        'txtTeta_a_gn
        '
        Me.txtTeta_a_gn.AcceptsReturn = True
        Me.txtTeta_a_gn.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTeta_a_gn, "txtTeta_a_gn")
        Me.txtTeta_a_gn.Name = "txtTeta_a_gn"
        '
        'Label201
        '
        resources.ApplyResources(Me.Label201, "Label201")
        Me.Label201.Name = "Label201"
        '
        'cmbUbicazioneGeneratore
        '
        Me.cmbUbicazioneGeneratore.DisplayMember = "Text"
        Me.cmbUbicazioneGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUbicazioneGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUbicazioneGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbUbicazioneGeneratore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUbicazioneGeneratore, "cmbUbicazioneGeneratore")
        Me.cmbUbicazioneGeneratore.Name = "cmbUbicazioneGeneratore"
        Me.cmbUbicazioneGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'butW_aux_Po
        '
        Me.butW_aux_Po.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butW_aux_Po, "butW_aux_Po")
        Me.butW_aux_Po.Name = "butW_aux_Po"
        Me.butW_aux_Po.UseVisualStyleBackColor = False
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Name = "Label43"
        '
        'Label79
        '
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.BackColor = System.Drawing.Color.Transparent
        Me.Label79.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label79.ForeColor = System.Drawing.Color.Black
        Me.Label79.Name = "Label79"
        '
        'txtW_aux_Po
        '
        Me.txtW_aux_Po.AcceptsTab = True
        Me.txtW_aux_Po.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtW_aux_Po, "txtW_aux_Po")
        Me.txtW_aux_Po.Name = "txtW_aux_Po"
        '
        'Label213
        '
        resources.ApplyResources(Me.Label213, "Label213")
        Me.Label213.Name = "Label213"
        '
        'Label195
        '
        resources.ApplyResources(Me.Label195, "Label195")
        Me.Label195.BackColor = System.Drawing.Color.Transparent
        Me.Label195.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label195.ForeColor = System.Drawing.Color.Black
        Me.Label195.Name = "Label195"
        '
        'Label197
        '
        resources.ApplyResources(Me.Label197, "Label197")
        Me.Label197.BackColor = System.Drawing.Color.Transparent
        Me.Label197.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label197.ForeColor = System.Drawing.Color.Black
        Me.Label197.Name = "Label197"
        '
        'txtb_gn
        '
        Me.txtb_gn.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtb_gn, "txtb_gn")
        Me.txtb_gn.Name = "txtb_gn"
        Me.txtb_gn.ReadOnly = True
        '
        'Label198
        '
        resources.ApplyResources(Me.Label198, "Label198")
        Me.Label198.Name = "Label198"
        '
        'Label194
        '
        resources.ApplyResources(Me.Label194, "Label194")
        Me.Label194.Name = "Label194"
        '
        'butFi_gn_l_Po
        '
        Me.butFi_gn_l_Po.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butFi_gn_l_Po, "butFi_gn_l_Po")
        Me.butFi_gn_l_Po.Name = "butFi_gn_l_Po"
        Me.butFi_gn_l_Po.UseVisualStyleBackColor = False
        '
        'Label211
        '
        resources.ApplyResources(Me.Label211, "Label211")
        Me.Label211.BackColor = System.Drawing.Color.Transparent
        Me.Label211.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label211.ForeColor = System.Drawing.Color.Black
        Me.Label211.Name = "Label211"
        '
        'Label212
        '
        resources.ApplyResources(Me.Label212, "Label212")
        Me.Label212.BackColor = System.Drawing.Color.Transparent
        Me.Label212.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label212.ForeColor = System.Drawing.Color.Black
        Me.Label212.Name = "Label212"
        '
        'Label214
        '
        resources.ApplyResources(Me.Label214, "Label214")
        Me.Label214.Name = "Label214"
        '
        'txtFi_gn_l_Po
        '
        Me.txtFi_gn_l_Po.AcceptsReturn = True
        resources.ApplyResources(Me.txtFi_gn_l_Po, "txtFi_gn_l_Po")
        Me.txtFi_gn_l_Po.Name = "txtFi_gn_l_Po"
        '
        'Label215
        '
        resources.ApplyResources(Me.Label215, "Label215")
        Me.Label215.Name = "Label215"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'FrameB3
        '
        Me.FrameB3.BackColor = System.Drawing.Color.White
        Me.FrameB3.Controls.Add(Me.TabControlB3)
        resources.ApplyResources(Me.FrameB3, "FrameB3")
        Me.FrameB3.Name = "FrameB3"
        '
        'TabControlB3
        '
        Me.TabControlB3.Controls.Add(Me.TabPage4)
        Me.TabControlB3.Controls.Add(Me.TabPage5)
        resources.ApplyResources(Me.TabControlB3, "TabControlB3")
        Me.TabControlB3.Name = "TabControlB3"
        Me.TabControlB3.SelectedIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TabControlPotenze)
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabControlPotenze
        '
        Me.TabControlPotenze.Controls.Add(Me.TabPagePotenze)
        Me.TabControlPotenze.Controls.Add(Me.TabPagePotenzeACS)
        resources.ApplyResources(Me.TabControlPotenze, "TabControlPotenze")
        Me.TabControlPotenze.Name = "TabControlPotenze"
        Me.TabControlPotenze.SelectedIndex = 0
        '
        'TabPagePotenze
        '
        Me.TabPagePotenze.Controls.Add(Me.GroupBox4)
        resources.ApplyResources(Me.TabPagePotenze, "TabPagePotenze")
        Me.TabPagePotenze.Name = "TabPagePotenze"
        Me.TabPagePotenze.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label104)
        Me.GroupBox4.Controls.Add(Me.Label105)
        Me.GroupBox4.Controls.Add(Me.Label106)
        Me.GroupBox4.Controls.Add(Me.txtB3_ficnmin)
        Me.GroupBox4.Controls.Add(Me.Label107)
        Me.GroupBox4.Controls.Add(Me.Label66)
        Me.GroupBox4.Controls.Add(Me.Label67)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.txtB3_ficn)
        Me.GroupBox4.Controls.Add(Me.Label34)
        Me.GroupBox4.Controls.Add(Me.txtB3_firef)
        Me.GroupBox4.Controls.Add(Me.Label37)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        '
        'Label104
        '
        resources.ApplyResources(Me.Label104, "Label104")
        Me.Label104.BackColor = System.Drawing.Color.Transparent
        Me.Label104.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label104.ForeColor = System.Drawing.Color.Black
        Me.Label104.Name = "Label104"
        '
        'Label105
        '
        resources.ApplyResources(Me.Label105, "Label105")
        Me.Label105.BackColor = System.Drawing.Color.Transparent
        Me.Label105.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label105.ForeColor = System.Drawing.Color.Black
        Me.Label105.Name = "Label105"
        '
        'Label106
        '
        resources.ApplyResources(Me.Label106, "Label106")
        Me.Label106.Name = "Label106"
        '
        'txtB3_ficnmin
        '
        resources.ApplyResources(Me.txtB3_ficnmin, "txtB3_ficnmin")
        Me.txtB3_ficnmin.Name = "txtB3_ficnmin"
        '
        'Label107
        '
        resources.ApplyResources(Me.Label107, "Label107")
        Me.Label107.Name = "Label107"
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label66.ForeColor = System.Drawing.Color.Black
        Me.Label66.Name = "Label66"
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label67.ForeColor = System.Drawing.Color.Black
        Me.Label67.Name = "Label67"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'txtB3_ficn
        '
        resources.ApplyResources(Me.txtB3_ficn, "txtB3_ficn")
        Me.txtB3_ficn.Name = "txtB3_ficn"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'txtB3_firef
        '
        resources.ApplyResources(Me.txtB3_firef, "txtB3_firef")
        Me.txtB3_firef.Name = "txtB3_firef"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'TabPagePotenzeACS
        '
        Me.TabPagePotenzeACS.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.TabPagePotenzeACS, "TabPagePotenzeACS")
        Me.TabPagePotenzeACS.Name = "TabPagePotenzeACS"
        Me.TabPagePotenzeACS.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label287)
        Me.GroupBox1.Controls.Add(Me.Label288)
        Me.GroupBox1.Controls.Add(Me.Label289)
        Me.GroupBox1.Controls.Add(Me.txtB3_ficnminW)
        Me.GroupBox1.Controls.Add(Me.Label290)
        Me.GroupBox1.Controls.Add(Me.Label291)
        Me.GroupBox1.Controls.Add(Me.Label292)
        Me.GroupBox1.Controls.Add(Me.Label293)
        Me.GroupBox1.Controls.Add(Me.Label294)
        Me.GroupBox1.Controls.Add(Me.Label295)
        Me.GroupBox1.Controls.Add(Me.Label296)
        Me.GroupBox1.Controls.Add(Me.txtB3_ficnW)
        Me.GroupBox1.Controls.Add(Me.Label297)
        Me.GroupBox1.Controls.Add(Me.txtB3_firefW)
        Me.GroupBox1.Controls.Add(Me.Label298)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        '
        'Label287
        '
        resources.ApplyResources(Me.Label287, "Label287")
        Me.Label287.BackColor = System.Drawing.Color.Transparent
        Me.Label287.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label287.ForeColor = System.Drawing.Color.Black
        Me.Label287.Name = "Label287"
        '
        'Label288
        '
        resources.ApplyResources(Me.Label288, "Label288")
        Me.Label288.BackColor = System.Drawing.Color.Transparent
        Me.Label288.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label288.ForeColor = System.Drawing.Color.Black
        Me.Label288.Name = "Label288"
        '
        'Label289
        '
        resources.ApplyResources(Me.Label289, "Label289")
        Me.Label289.Name = "Label289"
        '
        'txtB3_ficnminW
        '
        resources.ApplyResources(Me.txtB3_ficnminW, "txtB3_ficnminW")
        Me.txtB3_ficnminW.Name = "txtB3_ficnminW"
        '
        'Label290
        '
        resources.ApplyResources(Me.Label290, "Label290")
        Me.Label290.Name = "Label290"
        '
        'Label291
        '
        resources.ApplyResources(Me.Label291, "Label291")
        Me.Label291.BackColor = System.Drawing.Color.Transparent
        Me.Label291.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label291.ForeColor = System.Drawing.Color.Black
        Me.Label291.Name = "Label291"
        '
        'Label292
        '
        resources.ApplyResources(Me.Label292, "Label292")
        Me.Label292.BackColor = System.Drawing.Color.Transparent
        Me.Label292.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label292.ForeColor = System.Drawing.Color.Black
        Me.Label292.Name = "Label292"
        '
        'Label293
        '
        resources.ApplyResources(Me.Label293, "Label293")
        Me.Label293.BackColor = System.Drawing.Color.Transparent
        Me.Label293.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label293.ForeColor = System.Drawing.Color.Black
        Me.Label293.Name = "Label293"
        '
        'Label294
        '
        resources.ApplyResources(Me.Label294, "Label294")
        Me.Label294.BackColor = System.Drawing.Color.Transparent
        Me.Label294.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label294.ForeColor = System.Drawing.Color.Black
        Me.Label294.Name = "Label294"
        '
        'Label295
        '
        resources.ApplyResources(Me.Label295, "Label295")
        Me.Label295.Name = "Label295"
        '
        'Label296
        '
        resources.ApplyResources(Me.Label296, "Label296")
        Me.Label296.Name = "Label296"
        '
        'txtB3_ficnW
        '
        resources.ApplyResources(Me.txtB3_ficnW, "txtB3_ficnW")
        Me.txtB3_ficnW.Name = "txtB3_ficnW"
        '
        'Label297
        '
        resources.ApplyResources(Me.Label297, "Label297")
        Me.Label297.Name = "Label297"
        '
        'txtB3_firefW
        '
        resources.ApplyResources(Me.txtB3_firefW, "txtB3_firefW")
        Me.txtB3_firefW.Name = "txtB3_firefW"
        '
        'Label298
        '
        resources.ApplyResources(Me.Label298, "Label298")
        Me.Label298.Name = "Label298"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbB3_Wbr_min)
        Me.GroupBox5.Controls.Add(Me.cmbB3_B18)
        Me.GroupBox5.Controls.Add(Me.Label307)
        Me.GroupBox5.Controls.Add(Me.Label306)
        Me.GroupBox5.Controls.Add(Me.Label188)
        Me.GroupBox5.Controls.Add(Me.Label173)
        Me.GroupBox5.Controls.Add(Me.Label144)
        Me.GroupBox5.Controls.Add(Me.Label143)
        Me.GroupBox5.Controls.Add(Me.Label142)
        Me.GroupBox5.Controls.Add(Me.Label103)
        Me.GroupBox5.Controls.Add(Me.Label94)
        Me.GroupBox5.Controls.Add(Me.txtB3_wbrmin)
        Me.GroupBox5.Controls.Add(Me.Label115)
        Me.GroupBox5.Controls.Add(Me.butWaf)
        Me.GroupBox5.Controls.Add(Me.Label78)
        Me.GroupBox5.Controls.Add(Me.Label81)
        Me.GroupBox5.Controls.Add(Me.Label76)
        Me.GroupBox5.Controls.Add(Me.Label77)
        Me.GroupBox5.Controls.Add(Me.Label74)
        Me.GroupBox5.Controls.Add(Me.Label75)
        Me.GroupBox5.Controls.Add(Me.Label72)
        Me.GroupBox5.Controls.Add(Me.Label73)
        Me.GroupBox5.Controls.Add(Me.txtB3_kaf)
        Me.GroupBox5.Controls.Add(Me.Label68)
        Me.GroupBox5.Controls.Add(Me.txtB3_waf)
        Me.GroupBox5.Controls.Add(Me.Label69)
        Me.GroupBox5.Controls.Add(Me.txtB3_kbr)
        Me.GroupBox5.Controls.Add(Me.Label64)
        Me.GroupBox5.Controls.Add(Me.txtB3_wbr)
        Me.GroupBox5.Controls.Add(Me.Label65)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        '
        'cmbB3_Wbr_min
        '
        Me.cmbB3_Wbr_min.DisplayMember = "Text"
        Me.cmbB3_Wbr_min.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_Wbr_min.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_Wbr_min.DropDownWidth = 450
        Me.cmbB3_Wbr_min.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_Wbr_min.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_Wbr_min, "cmbB3_Wbr_min")
        Me.cmbB3_Wbr_min.Name = "cmbB3_Wbr_min"
        Me.cmbB3_Wbr_min.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbB3_B18
        '
        Me.cmbB3_B18.DisplayMember = "Text"
        Me.cmbB3_B18.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_B18.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_B18.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_B18.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_B18, "cmbB3_B18")
        Me.cmbB3_B18.Name = "cmbB3_B18"
        Me.cmbB3_B18.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label307
        '
        resources.ApplyResources(Me.Label307, "Label307")
        Me.Label307.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label307.Name = "Label307"
        '
        'Label306
        '
        resources.ApplyResources(Me.Label306, "Label306")
        Me.Label306.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label306.Name = "Label306"
        '
        'Label188
        '
        resources.ApplyResources(Me.Label188, "Label188")
        Me.Label188.Name = "Label188"
        '
        'Label173
        '
        resources.ApplyResources(Me.Label173, "Label173")
        Me.Label173.Name = "Label173"
        '
        'Label144
        '
        resources.ApplyResources(Me.Label144, "Label144")
        Me.Label144.Name = "Label144"
        '
        'Label143
        '
        resources.ApplyResources(Me.Label143, "Label143")
        Me.Label143.Name = "Label143"
        '
        'Label142
        '
        resources.ApplyResources(Me.Label142, "Label142")
        Me.Label142.Name = "Label142"
        '
        'Label103
        '
        resources.ApplyResources(Me.Label103, "Label103")
        Me.Label103.BackColor = System.Drawing.Color.Transparent
        Me.Label103.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label103.ForeColor = System.Drawing.Color.Black
        Me.Label103.Name = "Label103"
        '
        'Label94
        '
        resources.ApplyResources(Me.Label94, "Label94")
        Me.Label94.BackColor = System.Drawing.Color.Transparent
        Me.Label94.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label94.ForeColor = System.Drawing.Color.Black
        Me.Label94.Name = "Label94"
        '
        'txtB3_wbrmin
        '
        resources.ApplyResources(Me.txtB3_wbrmin, "txtB3_wbrmin")
        Me.txtB3_wbrmin.Name = "txtB3_wbrmin"
        '
        'Label115
        '
        resources.ApplyResources(Me.Label115, "Label115")
        Me.Label115.Name = "Label115"
        '
        'butWaf
        '
        resources.ApplyResources(Me.butWaf, "butWaf")
        Me.butWaf.Name = "butWaf"
        Me.butWaf.UseVisualStyleBackColor = True
        '
        'Label78
        '
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.BackColor = System.Drawing.Color.Transparent
        Me.Label78.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label78.ForeColor = System.Drawing.Color.Black
        Me.Label78.Name = "Label78"
        '
        'Label81
        '
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.BackColor = System.Drawing.Color.Transparent
        Me.Label81.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label81.ForeColor = System.Drawing.Color.Black
        Me.Label81.Name = "Label81"
        '
        'Label76
        '
        resources.ApplyResources(Me.Label76, "Label76")
        Me.Label76.BackColor = System.Drawing.Color.Transparent
        Me.Label76.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label76.ForeColor = System.Drawing.Color.Black
        Me.Label76.Name = "Label76"
        '
        'Label77
        '
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.BackColor = System.Drawing.Color.Transparent
        Me.Label77.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.Name = "Label77"
        '
        'Label74
        '
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.BackColor = System.Drawing.Color.Transparent
        Me.Label74.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.Name = "Label74"
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.BackColor = System.Drawing.Color.Transparent
        Me.Label75.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label75.ForeColor = System.Drawing.Color.Black
        Me.Label75.Name = "Label75"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label72.ForeColor = System.Drawing.Color.Black
        Me.Label72.Name = "Label72"
        '
        'Label73
        '
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label73.ForeColor = System.Drawing.Color.Black
        Me.Label73.Name = "Label73"
        '
        'txtB3_kaf
        '
        resources.ApplyResources(Me.txtB3_kaf, "txtB3_kaf")
        Me.txtB3_kaf.Name = "txtB3_kaf"
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.Name = "Label68"
        '
        'txtB3_waf
        '
        resources.ApplyResources(Me.txtB3_waf, "txtB3_waf")
        Me.txtB3_waf.Name = "txtB3_waf"
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.Name = "Label69"
        '
        'txtB3_kbr
        '
        resources.ApplyResources(Me.txtB3_kbr, "txtB3_kbr")
        Me.txtB3_kbr.Name = "txtB3_kbr"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'txtB3_wbr
        '
        resources.ApplyResources(Me.txtB3_wbr, "txtB3_wbr")
        Me.txtB3_wbr.Name = "txtB3_wbr"
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.Name = "Label65"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox6)
        Me.TabPage5.Controls.Add(Me.GroupBox_Condensazione)
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label50)
        Me.GroupBox6.Controls.Add(Me.Label114)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.Label47)
        Me.GroupBox6.Controls.Add(Me.Label138)
        Me.GroupBox6.Controls.Add(Me.Label139)
        Me.GroupBox6.Controls.Add(Me.txtB3_Eta30)
        Me.GroupBox6.Controls.Add(Me.txtB3_Eta100)
        Me.GroupBox6.Controls.Add(Me.Label140)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label50.Name = "Label50"
        '
        'Label114
        '
        resources.ApplyResources(Me.Label114, "Label114")
        Me.Label114.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label114.Name = "Label114"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Name = "Label47"
        '
        'Label138
        '
        resources.ApplyResources(Me.Label138, "Label138")
        Me.Label138.BackColor = System.Drawing.Color.Transparent
        Me.Label138.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label138.ForeColor = System.Drawing.Color.Black
        Me.Label138.Name = "Label138"
        '
        'Label139
        '
        resources.ApplyResources(Me.Label139, "Label139")
        Me.Label139.BackColor = System.Drawing.Color.Transparent
        Me.Label139.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label139.ForeColor = System.Drawing.Color.Black
        Me.Label139.Name = "Label139"
        '
        'txtB3_Eta30
        '
        resources.ApplyResources(Me.txtB3_Eta30, "txtB3_Eta30")
        Me.txtB3_Eta30.Name = "txtB3_Eta30"
        '
        'txtB3_Eta100
        '
        resources.ApplyResources(Me.txtB3_Eta100, "txtB3_Eta100")
        Me.txtB3_Eta100.Name = "txtB3_Eta100"
        '
        'Label140
        '
        resources.ApplyResources(Me.Label140, "Label140")
        Me.Label140.Name = "Label140"
        '
        'GroupBox_Condensazione
        '
        Me.GroupBox_Condensazione.Controls.Add(Me.cmbB3_O2_Pm)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label304)
        Me.GroupBox_Condensazione.Controls.Add(Me.cmbCalcoladeltatwflmin)
        Me.GroupBox_Condensazione.Controls.Add(Me.cmbCalcoladeltatwfl)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label300)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label299)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label189)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label124)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label125)
        Me.GroupBox_Condensazione.Controls.Add(Me.txtB3_o2fldrymin)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label148)
        Me.GroupBox_Condensazione.Controls.Add(Me.txtB3_deltatwfl)
        Me.GroupBox_Condensazione.Controls.Add(Me.txtB3_deltatwflmin)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label147)
        Me.GroupBox_Condensazione.Controls.Add(Me.txtB3_o2fldry)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label146)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label145)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label132)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label133)
        Me.GroupBox_Condensazione.Controls.Add(Me.txtB3_HUMfl)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label134)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label129)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label130)
        Me.GroupBox_Condensazione.Controls.Add(Me.txtB3_HumAir)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label131)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label120)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label121)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label123)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label127)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label128)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label97)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label98)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label100)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label92)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label96)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label95)
        Me.GroupBox_Condensazione.Controls.Add(Me.Label93)
        resources.ApplyResources(Me.GroupBox_Condensazione, "GroupBox_Condensazione")
        Me.GroupBox_Condensazione.Name = "GroupBox_Condensazione"
        '
        'cmbB3_O2_Pm
        '
        Me.cmbB3_O2_Pm.DisplayMember = "Text"
        Me.cmbB3_O2_Pm.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_O2_Pm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_O2_Pm.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_O2_Pm.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_O2_Pm, "cmbB3_O2_Pm")
        Me.cmbB3_O2_Pm.Name = "cmbB3_O2_Pm"
        Me.cmbB3_O2_Pm.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label304
        '
        resources.ApplyResources(Me.Label304, "Label304")
        Me.Label304.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label304.Name = "Label304"
        '
        'cmbCalcoladeltatwflmin
        '
        resources.ApplyResources(Me.cmbCalcoladeltatwflmin, "cmbCalcoladeltatwflmin")
        Me.cmbCalcoladeltatwflmin.Name = "cmbCalcoladeltatwflmin"
        Me.cmbCalcoladeltatwflmin.UseVisualStyleBackColor = True
        '
        'cmbCalcoladeltatwfl
        '
        resources.ApplyResources(Me.cmbCalcoladeltatwfl, "cmbCalcoladeltatwfl")
        Me.cmbCalcoladeltatwfl.Name = "cmbCalcoladeltatwfl"
        Me.cmbCalcoladeltatwfl.UseVisualStyleBackColor = True
        '
        'Label300
        '
        resources.ApplyResources(Me.Label300, "Label300")
        Me.Label300.Name = "Label300"
        '
        'Label299
        '
        resources.ApplyResources(Me.Label299, "Label299")
        Me.Label299.Name = "Label299"
        '
        'Label189
        '
        resources.ApplyResources(Me.Label189, "Label189")
        Me.Label189.Name = "Label189"
        '
        'Label124
        '
        resources.ApplyResources(Me.Label124, "Label124")
        Me.Label124.BackColor = System.Drawing.Color.Transparent
        Me.Label124.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label124.ForeColor = System.Drawing.Color.Black
        Me.Label124.Name = "Label124"
        '
        'Label125
        '
        resources.ApplyResources(Me.Label125, "Label125")
        Me.Label125.Name = "Label125"
        '
        'txtB3_o2fldrymin
        '
        resources.ApplyResources(Me.txtB3_o2fldrymin, "txtB3_o2fldrymin")
        Me.txtB3_o2fldrymin.Name = "txtB3_o2fldrymin"
        '
        'Label148
        '
        resources.ApplyResources(Me.Label148, "Label148")
        Me.Label148.Name = "Label148"
        '
        'txtB3_deltatwfl
        '
        resources.ApplyResources(Me.txtB3_deltatwfl, "txtB3_deltatwfl")
        Me.txtB3_deltatwfl.Name = "txtB3_deltatwfl"
        '
        'txtB3_deltatwflmin
        '
        resources.ApplyResources(Me.txtB3_deltatwflmin, "txtB3_deltatwflmin")
        Me.txtB3_deltatwflmin.Name = "txtB3_deltatwflmin"
        '
        'Label147
        '
        resources.ApplyResources(Me.Label147, "Label147")
        Me.Label147.Name = "Label147"
        '
        'txtB3_o2fldry
        '
        resources.ApplyResources(Me.txtB3_o2fldry, "txtB3_o2fldry")
        Me.txtB3_o2fldry.Name = "txtB3_o2fldry"
        '
        'Label146
        '
        resources.ApplyResources(Me.Label146, "Label146")
        Me.Label146.Name = "Label146"
        '
        'Label145
        '
        resources.ApplyResources(Me.Label145, "Label145")
        Me.Label145.Name = "Label145"
        '
        'Label132
        '
        resources.ApplyResources(Me.Label132, "Label132")
        Me.Label132.BackColor = System.Drawing.Color.Transparent
        Me.Label132.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label132.ForeColor = System.Drawing.Color.Black
        Me.Label132.Name = "Label132"
        '
        'Label133
        '
        resources.ApplyResources(Me.Label133, "Label133")
        Me.Label133.BackColor = System.Drawing.Color.Transparent
        Me.Label133.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label133.ForeColor = System.Drawing.Color.Black
        Me.Label133.Name = "Label133"
        '
        'txtB3_HUMfl
        '
        resources.ApplyResources(Me.txtB3_HUMfl, "txtB3_HUMfl")
        Me.txtB3_HUMfl.Name = "txtB3_HUMfl"
        '
        'Label134
        '
        resources.ApplyResources(Me.Label134, "Label134")
        Me.Label134.Name = "Label134"
        '
        'Label129
        '
        resources.ApplyResources(Me.Label129, "Label129")
        Me.Label129.BackColor = System.Drawing.Color.Transparent
        Me.Label129.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label129.ForeColor = System.Drawing.Color.Black
        Me.Label129.Name = "Label129"
        '
        'Label130
        '
        resources.ApplyResources(Me.Label130, "Label130")
        Me.Label130.BackColor = System.Drawing.Color.Transparent
        Me.Label130.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label130.ForeColor = System.Drawing.Color.Black
        Me.Label130.Name = "Label130"
        '
        'txtB3_HumAir
        '
        resources.ApplyResources(Me.txtB3_HumAir, "txtB3_HumAir")
        Me.txtB3_HumAir.Name = "txtB3_HumAir"
        '
        'Label131
        '
        resources.ApplyResources(Me.Label131, "Label131")
        Me.Label131.Name = "Label131"
        '
        'Label120
        '
        resources.ApplyResources(Me.Label120, "Label120")
        Me.Label120.BackColor = System.Drawing.Color.Transparent
        Me.Label120.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label120.ForeColor = System.Drawing.Color.Black
        Me.Label120.Name = "Label120"
        '
        'Label121
        '
        resources.ApplyResources(Me.Label121, "Label121")
        Me.Label121.Name = "Label121"
        '
        'Label123
        '
        resources.ApplyResources(Me.Label123, "Label123")
        Me.Label123.Name = "Label123"
        '
        'Label127
        '
        resources.ApplyResources(Me.Label127, "Label127")
        Me.Label127.Name = "Label127"
        '
        'Label128
        '
        resources.ApplyResources(Me.Label128, "Label128")
        Me.Label128.BackColor = System.Drawing.Color.Transparent
        Me.Label128.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label128.ForeColor = System.Drawing.Color.Black
        Me.Label128.Name = "Label128"
        '
        'Label97
        '
        resources.ApplyResources(Me.Label97, "Label97")
        Me.Label97.BackColor = System.Drawing.Color.Transparent
        Me.Label97.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label97.ForeColor = System.Drawing.Color.Black
        Me.Label97.Name = "Label97"
        '
        'Label98
        '
        resources.ApplyResources(Me.Label98, "Label98")
        Me.Label98.Name = "Label98"
        '
        'Label100
        '
        resources.ApplyResources(Me.Label100, "Label100")
        Me.Label100.Name = "Label100"
        '
        'Label92
        '
        resources.ApplyResources(Me.Label92, "Label92")
        Me.Label92.BackColor = System.Drawing.Color.Transparent
        Me.Label92.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label92.ForeColor = System.Drawing.Color.Black
        Me.Label92.Name = "Label92"
        '
        'Label96
        '
        resources.ApplyResources(Me.Label96, "Label96")
        Me.Label96.Name = "Label96"
        '
        'Label95
        '
        resources.ApplyResources(Me.Label95, "Label95")
        Me.Label95.Name = "Label95"
        '
        'Label93
        '
        resources.ApplyResources(Me.Label93, "Label93")
        Me.Label93.BackColor = System.Drawing.Color.Transparent
        Me.Label93.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label93.ForeColor = System.Drawing.Color.Black
        Me.Label93.Name = "Label93"
        '
        'GroupBoxInstallazione_Semplificato
        '
        Me.GroupBoxInstallazione_Semplificato.BackColor = System.Drawing.Color.White
        Me.GroupBoxInstallazione_Semplificato.Controls.Add(Me.PanelF7)
        Me.GroupBoxInstallazione_Semplificato.Controls.Add(Me.PanelF5)
        Me.GroupBoxInstallazione_Semplificato.Controls.Add(Me.PanelF2)
        Me.GroupBoxInstallazione_Semplificato.Controls.Add(Me.PanelF4)
        Me.GroupBoxInstallazione_Semplificato.Controls.Add(Me.PanelF3_F6)
        resources.ApplyResources(Me.GroupBoxInstallazione_Semplificato, "GroupBoxInstallazione_Semplificato")
        Me.GroupBoxInstallazione_Semplificato.Name = "GroupBoxInstallazione_Semplificato"
        '
        'PanelF7
        '
        resources.ApplyResources(Me.PanelF7, "PanelF7")
        Me.PanelF7.Controls.Add(Me.cmbF7)
        Me.PanelF7.Controls.Add(Me.Label112)
        Me.PanelF7.Name = "PanelF7"
        '
        'cmbF7
        '
        Me.cmbF7.DisplayMember = "Text"
        Me.cmbF7.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbF7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbF7.ForeColor = System.Drawing.Color.Black
        Me.cmbF7.FormattingEnabled = True
        resources.ApplyResources(Me.cmbF7, "cmbF7")
        Me.cmbF7.Name = "cmbF7"
        Me.cmbF7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label112
        '
        resources.ApplyResources(Me.Label112, "Label112")
        Me.Label112.Name = "Label112"
        '
        'PanelF5
        '
        resources.ApplyResources(Me.PanelF5, "PanelF5")
        Me.PanelF5.Controls.Add(Me.cmbF5)
        Me.PanelF5.Controls.Add(Me.Label111)
        Me.PanelF5.Name = "PanelF5"
        '
        'cmbF5
        '
        Me.cmbF5.DisplayMember = "Text"
        Me.cmbF5.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbF5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbF5.ForeColor = System.Drawing.Color.Black
        Me.cmbF5.FormattingEnabled = True
        resources.ApplyResources(Me.cmbF5, "cmbF5")
        Me.cmbF5.Name = "cmbF5"
        Me.cmbF5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label111
        '
        resources.ApplyResources(Me.Label111, "Label111")
        Me.Label111.Name = "Label111"
        '
        'PanelF2
        '
        resources.ApplyResources(Me.PanelF2, "PanelF2")
        Me.PanelF2.Controls.Add(Me.cmbF2)
        Me.PanelF2.Controls.Add(Me.Label108)
        Me.PanelF2.Name = "PanelF2"
        '
        'cmbF2
        '
        Me.cmbF2.DisplayMember = "Text"
        Me.cmbF2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbF2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbF2.ForeColor = System.Drawing.Color.Black
        Me.cmbF2.FormattingEnabled = True
        resources.ApplyResources(Me.cmbF2, "cmbF2")
        Me.cmbF2.Name = "cmbF2"
        Me.cmbF2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label108
        '
        resources.ApplyResources(Me.Label108, "Label108")
        Me.Label108.Name = "Label108"
        '
        'PanelF4
        '
        resources.ApplyResources(Me.PanelF4, "PanelF4")
        Me.PanelF4.Controls.Add(Me.cmbF4)
        Me.PanelF4.Controls.Add(Me.Label110)
        Me.PanelF4.Name = "PanelF4"
        '
        'cmbF4
        '
        Me.cmbF4.DisplayMember = "Text"
        Me.cmbF4.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbF4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbF4.ForeColor = System.Drawing.Color.Black
        Me.cmbF4.FormattingEnabled = True
        resources.ApplyResources(Me.cmbF4, "cmbF4")
        Me.cmbF4.Name = "cmbF4"
        Me.cmbF4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label110
        '
        resources.ApplyResources(Me.Label110, "Label110")
        Me.Label110.Name = "Label110"
        '
        'PanelF3_F6
        '
        resources.ApplyResources(Me.PanelF3_F6, "PanelF3_F6")
        Me.PanelF3_F6.Controls.Add(Me.cmbF3_F6)
        Me.PanelF3_F6.Controls.Add(Me.Label109)
        Me.PanelF3_F6.Name = "PanelF3_F6"
        '
        'cmbF3_F6
        '
        Me.cmbF3_F6.DisplayMember = "Text"
        Me.cmbF3_F6.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbF3_F6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbF3_F6.ForeColor = System.Drawing.Color.Black
        Me.cmbF3_F6.FormattingEnabled = True
        resources.ApplyResources(Me.cmbF3_F6, "cmbF3_F6")
        Me.cmbF3_F6.Name = "cmbF3_F6"
        Me.cmbF3_F6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label109
        '
        resources.ApplyResources(Me.Label109, "Label109")
        Me.Label109.Name = "Label109"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.White
        Me.GroupBox3.Controls.Add(Me.Label163)
        Me.GroupBox3.Controls.Add(Me.Label162)
        Me.GroupBox3.Controls.Add(Me.Label89)
        Me.GroupBox3.Controls.Add(Me.Label90)
        Me.GroupBox3.Controls.Add(Me.Label85)
        Me.GroupBox3.Controls.Add(Me.Label86)
        Me.GroupBox3.Controls.Add(Me.txtB3_tetaagntest)
        Me.GroupBox3.Controls.Add(Me.Label70)
        Me.GroupBox3.Controls.Add(Me.txtB3_tetagnwtest)
        Me.GroupBox3.Controls.Add(Me.Label28)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        '
        'Label163
        '
        resources.ApplyResources(Me.Label163, "Label163")
        Me.Label163.Name = "Label163"
        '
        'Label162
        '
        resources.ApplyResources(Me.Label162, "Label162")
        Me.Label162.Name = "Label162"
        '
        'Label89
        '
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.BackColor = System.Drawing.Color.Transparent
        Me.Label89.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label89.ForeColor = System.Drawing.Color.Black
        Me.Label89.Name = "Label89"
        '
        'Label90
        '
        resources.ApplyResources(Me.Label90, "Label90")
        Me.Label90.BackColor = System.Drawing.Color.Transparent
        Me.Label90.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label90.ForeColor = System.Drawing.Color.Black
        Me.Label90.Name = "Label90"
        '
        'Label85
        '
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.BackColor = System.Drawing.Color.Transparent
        Me.Label85.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label85.ForeColor = System.Drawing.Color.Black
        Me.Label85.Name = "Label85"
        '
        'Label86
        '
        resources.ApplyResources(Me.Label86, "Label86")
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Name = "Label86"
        '
        'txtB3_tetaagntest
        '
        resources.ApplyResources(Me.txtB3_tetaagntest, "txtB3_tetaagntest")
        Me.txtB3_tetaagntest.Name = "txtB3_tetaagntest"
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.Name = "Label70"
        '
        'txtB3_tetagnwtest
        '
        resources.ApplyResources(Me.txtB3_tetagnwtest, "txtB3_tetagnwtest")
        Me.txtB3_tetagnwtest.Name = "txtB3_tetagnwtest"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.cmbB3_B15)
        Me.GroupBox2.Controls.Add(Me.cmbB3_B14)
        Me.GroupBox2.Controls.Add(Me.cmbB3_B16)
        Me.GroupBox2.Controls.Add(Me.cmbB3_B17)
        Me.GroupBox2.Controls.Add(Me.cmbB3_B13)
        Me.GroupBox2.Controls.Add(Me.cmbB3_B12)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label117)
        Me.GroupBox2.Controls.Add(Me.txtB3_PchonMin)
        Me.GroupBox2.Controls.Add(Me.Label118)
        Me.GroupBox2.Controls.Add(Me.Label119)
        Me.GroupBox2.Controls.Add(Me.Label102)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label62)
        Me.GroupBox2.Controls.Add(Me.Label82)
        Me.GroupBox2.Controls.Add(Me.Label84)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtB3_pchon)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.Label83)
        Me.GroupBox2.Controls.Add(Me.Label71)
        Me.GroupBox2.Controls.Add(Me.Label91)
        Me.GroupBox2.Controls.Add(Me.txtB3_pgnenv)
        Me.GroupBox2.Controls.Add(Me.Label63)
        Me.GroupBox2.Controls.Add(Me.txtB3_Pchoff)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Name = "GroupBox2"
        '
        'cmbB3_B15
        '
        Me.cmbB3_B15.DisplayMember = "Text"
        Me.cmbB3_B15.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_B15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_B15.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_B15.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_B15, "cmbB3_B15")
        Me.cmbB3_B15.Name = "cmbB3_B15"
        Me.cmbB3_B15.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbB3_B14
        '
        Me.cmbB3_B14.DisplayMember = "Text"
        Me.cmbB3_B14.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_B14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_B14.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_B14.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_B14, "cmbB3_B14")
        Me.cmbB3_B14.Name = "cmbB3_B14"
        Me.cmbB3_B14.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbB3_B16
        '
        Me.cmbB3_B16.DisplayMember = "Text"
        Me.cmbB3_B16.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_B16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_B16.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_B16.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_B16, "cmbB3_B16")
        Me.cmbB3_B16.Name = "cmbB3_B16"
        Me.cmbB3_B16.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbB3_B17
        '
        Me.cmbB3_B17.DisplayMember = "Text"
        Me.cmbB3_B17.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_B17.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_B17.DropDownWidth = 700
        Me.cmbB3_B17.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_B17.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_B17, "cmbB3_B17")
        Me.cmbB3_B17.Name = "cmbB3_B17"
        Me.cmbB3_B17.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbB3_B13
        '
        Me.cmbB3_B13.DisplayMember = "Text"
        Me.cmbB3_B13.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_B13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_B13.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_B13.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_B13, "cmbB3_B13")
        Me.cmbB3_B13.Name = "cmbB3_B13"
        Me.cmbB3_B13.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbB3_B12
        '
        Me.cmbB3_B12.DisplayMember = "Text"
        Me.cmbB3_B12.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_B12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_B12.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_B12.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_B12, "cmbB3_B12")
        Me.cmbB3_B12.Name = "cmbB3_B12"
        Me.cmbB3_B12.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label117
        '
        resources.ApplyResources(Me.Label117, "Label117")
        Me.Label117.BackColor = System.Drawing.Color.Transparent
        Me.Label117.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label117.ForeColor = System.Drawing.Color.Black
        Me.Label117.Name = "Label117"
        '
        'txtB3_PchonMin
        '
        resources.ApplyResources(Me.txtB3_PchonMin, "txtB3_PchonMin")
        Me.txtB3_PchonMin.Name = "txtB3_PchonMin"
        Me.txtB3_PchonMin.Tag = "-1"
        '
        'Label118
        '
        resources.ApplyResources(Me.Label118, "Label118")
        Me.Label118.BackColor = System.Drawing.Color.Transparent
        Me.Label118.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label118.ForeColor = System.Drawing.Color.Black
        Me.Label118.Name = "Label118"
        '
        'Label119
        '
        resources.ApplyResources(Me.Label119, "Label119")
        Me.Label119.Name = "Label119"
        '
        'Label102
        '
        resources.ApplyResources(Me.Label102, "Label102")
        Me.Label102.Name = "Label102"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.Name = "Label62"
        '
        'Label82
        '
        resources.ApplyResources(Me.Label82, "Label82")
        Me.Label82.Name = "Label82"
        '
        'Label84
        '
        resources.ApplyResources(Me.Label84, "Label84")
        Me.Label84.Name = "Label84"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Name = "Label14"
        '
        'txtB3_pchon
        '
        resources.ApplyResources(Me.txtB3_pchon, "txtB3_pchon")
        Me.txtB3_pchon.Name = "txtB3_pchon"
        Me.txtB3_pchon.Tag = "-1"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Name = "Label15"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Label83
        '
        resources.ApplyResources(Me.Label83, "Label83")
        Me.Label83.Name = "Label83"
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.Name = "Label71"
        '
        'Label91
        '
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.Name = "Label91"
        '
        'txtB3_pgnenv
        '
        resources.ApplyResources(Me.txtB3_pgnenv, "txtB3_pgnenv")
        Me.txtB3_pgnenv.Name = "txtB3_pgnenv"
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Name = "Label63"
        '
        'txtB3_Pchoff
        '
        resources.ApplyResources(Me.txtB3_Pchoff, "txtB3_Pchoff")
        Me.txtB3_Pchoff.Name = "txtB3_Pchoff"
        Me.txtB3_Pchoff.Tag = "-1"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        '
        'ContextMenuStrip_Waf
        '
        Me.ContextMenuStrip_Waf.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.ContextMenuStrip_Waf.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem})
        Me.ContextMenuStrip_Waf.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip_Waf, "ContextMenuStrip_Waf")
        '
        'PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem
        '
        Me.PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem.Name = "PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem"
        resources.ApplyResources(Me.PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem, "PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem")
        '
        'lblTITOLO
        '
        resources.ApplyResources(Me.lblTITOLO, "lblTITOLO")
        Me.lblTITOLO.ForeColor = System.Drawing.Color.Gray
        Me.lblTITOLO.Name = "lblTITOLO"
        '
        'ExpandablePanelArchivio
        '
        Me.ExpandablePanelArchivio.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelArchivio.Controls.Add(Me.FrameTACS_B2_B3)
        Me.ExpandablePanelArchivio.Controls.Add(Me.FrameTMandata_Ritorno)
        Me.ExpandablePanelArchivio.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelArchivio, "ExpandablePanelArchivio")
        Me.ExpandablePanelArchivio.ExpandOnTitleClick = True
        Me.ExpandablePanelArchivio.Name = "ExpandablePanelArchivio"
        Me.ExpandablePanelArchivio.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelArchivio.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelArchivio.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelArchivio.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelArchivio.Style.GradientAngle = 90
        Me.ExpandablePanelArchivio.TitleHeight = 51
        Me.ExpandablePanelArchivio.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelArchivio.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelArchivio.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelArchivio.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelArchivio.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelArchivio.TitleStyle.GradientAngle = 90
        '
        'FrameTACS_B2_B3
        '
        resources.ApplyResources(Me.FrameTACS_B2_B3, "FrameTACS_B2_B3")
        Me.FrameTACS_B2_B3.BackColor = System.Drawing.Color.White
        Me.FrameTACS_B2_B3.Controls.Add(Me.txtTeta_w_gn_w)
        Me.FrameTACS_B2_B3.Controls.Add(Me.Label2)
        Me.FrameTACS_B2_B3.Controls.Add(Me.Label11)
        Me.FrameTACS_B2_B3.Controls.Add(Me.Label33)
        Me.FrameTACS_B2_B3.Controls.Add(Me.Label116)
        Me.FrameTACS_B2_B3.Name = "FrameTACS_B2_B3"
        '
        'txtTeta_w_gn_w
        '
        Me.txtTeta_w_gn_w.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTeta_w_gn_w, "txtTeta_w_gn_w")
        Me.txtTeta_w_gn_w.Highlighted = False
        Me.txtTeta_w_gn_w.Name = "txtTeta_w_gn_w"
        Me.txtTeta_w_gn_w.TipDistanza = 8
        Me.txtTeta_w_gn_w.TipVisibile = False
        '
        'ExpandablePanelCaratteristiche
        '
        Me.ExpandablePanelCaratteristiche.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelCaratteristiche.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelCaratteristiche.Controls.Add(Me.PanelCaratteristicheGenerali)
        Me.ExpandablePanelCaratteristiche.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelCaratteristiche, "ExpandablePanelCaratteristiche")
        Me.ExpandablePanelCaratteristiche.ExpandOnTitleClick = True
        Me.ExpandablePanelCaratteristiche.Name = "ExpandablePanelCaratteristiche"
        Me.ExpandablePanelCaratteristiche.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCaratteristiche.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCaratteristiche.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCaratteristiche.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelCaratteristiche.Style.GradientAngle = 90
        Me.ExpandablePanelCaratteristiche.TitleHeight = 51
        Me.ExpandablePanelCaratteristiche.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCaratteristiche.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCaratteristiche.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCaratteristiche.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelCaratteristiche.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCaratteristiche.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelDettagli
        '
        resources.ApplyResources(Me.ExpandablePanelDettagli, "ExpandablePanelDettagli")
        Me.ExpandablePanelDettagli.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDettagli.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelDettagli.Controls.Add(Me.FrameB3)
        Me.ExpandablePanelDettagli.Controls.Add(Me.FrameB2)
        Me.ExpandablePanelDettagli.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelDettagli.ExpandOnTitleClick = True
        Me.ExpandablePanelDettagli.Name = "ExpandablePanelDettagli"
        Me.ExpandablePanelDettagli.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDettagli.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDettagli.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDettagli.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDettagli.Style.GradientAngle = 90
        Me.ExpandablePanelDettagli.TitleHeight = 51
        Me.ExpandablePanelDettagli.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDettagli.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDettagli.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDettagli.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDettagli.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDettagli.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelInstallazione
        '
        Me.ExpandablePanelInstallazione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelInstallazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelInstallazione.Controls.Add(Me.GroupBoxInstallazione_Semplificato)
        Me.ExpandablePanelInstallazione.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelInstallazione, "ExpandablePanelInstallazione")
        Me.ExpandablePanelInstallazione.ExpandOnTitleClick = True
        Me.ExpandablePanelInstallazione.Name = "ExpandablePanelInstallazione"
        Me.ExpandablePanelInstallazione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelInstallazione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelInstallazione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelInstallazione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelInstallazione.Style.GradientAngle = 90
        Me.ExpandablePanelInstallazione.TitleHeight = 51
        Me.ExpandablePanelInstallazione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelInstallazione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelInstallazione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelInstallazione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelInstallazione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelInstallazione.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelPerdite
        '
        Me.ExpandablePanelPerdite.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelPerdite.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelPerdite.Controls.Add(Me.GroupBox3)
        Me.ExpandablePanelPerdite.Controls.Add(Me.GroupBox2)
        Me.ExpandablePanelPerdite.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelPerdite, "ExpandablePanelPerdite")
        Me.ExpandablePanelPerdite.ExpandOnTitleClick = True
        Me.ExpandablePanelPerdite.Name = "ExpandablePanelPerdite"
        Me.ExpandablePanelPerdite.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPerdite.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPerdite.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPerdite.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPerdite.Style.GradientAngle = 90
        Me.ExpandablePanelPerdite.TitleHeight = 51
        Me.ExpandablePanelPerdite.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPerdite.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPerdite.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPerdite.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelPerdite.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPerdite.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelDettagliSemplificato
        '
        Me.ExpandablePanelDettagliSemplificato.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDettagliSemplificato.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelDettagliSemplificato.Controls.Add(Me.FrameSemplificato)
        Me.ExpandablePanelDettagliSemplificato.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelDettagliSemplificato, "ExpandablePanelDettagliSemplificato")
        Me.ExpandablePanelDettagliSemplificato.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDettagliSemplificato.Name = "ExpandablePanelDettagliSemplificato"
        Me.ExpandablePanelDettagliSemplificato.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDettagliSemplificato.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDettagliSemplificato.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDettagliSemplificato.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDettagliSemplificato.Style.GradientAngle = 90
        Me.ExpandablePanelDettagliSemplificato.TitleHeight = 66
        Me.ExpandablePanelDettagliSemplificato.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDettagliSemplificato.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDettagliSemplificato.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDettagliSemplificato.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDettagliSemplificato.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDettagliSemplificato.TitleStyle.GradientAngle = 90
        '
        'FrameSemplificato
        '
        Me.FrameSemplificato.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.FrameSemplificato, "FrameSemplificato")
        Me.FrameSemplificato.Controls.Add(Me.PanelPnSempW_Eta, 0, 4)
        Me.FrameSemplificato.Controls.Add(Me.PanelPnSempNominale, 0, 2)
        Me.FrameSemplificato.Controls.Add(Me.PanelPnCasiPrioritaACS_SEMP, 0, 3)
        Me.FrameSemplificato.Controls.Add(Me.PanelPnSempMinMax, 0, 1)
        Me.FrameSemplificato.Controls.Add(Me.PanelPnSempModulante, 0, 0)
        Me.FrameSemplificato.Name = "FrameSemplificato"
        '
        'PanelPnSempNominale
        '
        resources.ApplyResources(Me.PanelPnSempNominale, "PanelPnSempNominale")
        Me.PanelPnSempNominale.Controls.Add(Me.txtFi_gn_Pint_Semp)
        Me.PanelPnSempNominale.Controls.Add(Me.txtFi_gn_Pn_SempMIN)
        Me.PanelPnSempNominale.Controls.Add(Me.lockPn_Semp)
        Me.PanelPnSempNominale.Controls.Add(Me.txtFi_gn_Pn_Semp)
        Me.PanelPnSempNominale.Controls.Add(Me.lblPnSemplificato)
        Me.PanelPnSempNominale.Controls.Add(Me.Label26)
        Me.PanelPnSempNominale.Controls.Add(Me.Label5)
        Me.PanelPnSempNominale.Controls.Add(Me.Label187)
        Me.PanelPnSempNominale.Controls.Add(Me.Label226)
        Me.PanelPnSempNominale.Controls.Add(Me.Label3)
        Me.PanelPnSempNominale.Controls.Add(Me.Label8)
        Me.PanelPnSempNominale.Controls.Add(Me.lblUMPnSempMIN)
        Me.PanelPnSempNominale.Name = "PanelPnSempNominale"
        '
        'txtFi_gn_Pint_Semp
        '
        Me.txtFi_gn_Pint_Semp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtFi_gn_Pint_Semp, "txtFi_gn_Pint_Semp")
        Me.txtFi_gn_Pint_Semp.Name = "txtFi_gn_Pint_Semp"
        Me.txtFi_gn_Pint_Semp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtFi_gn_Pint_Semp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtFi_gn_Pint_Semp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Intero
        Me.txtFi_gn_Pint_Semp.ValoreMaxValidazione = 0R
        Me.txtFi_gn_Pint_Semp.ValoreMinValidazione = 0R
        '
        'txtFi_gn_Pn_SempMIN
        '
        Me.txtFi_gn_Pn_SempMIN.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtFi_gn_Pn_SempMIN, "txtFi_gn_Pn_SempMIN")
        Me.txtFi_gn_Pn_SempMIN.Name = "txtFi_gn_Pn_SempMIN"
        Me.txtFi_gn_Pn_SempMIN.TipDistanza = 8
        Me.txtFi_gn_Pn_SempMIN.TipVisibile = False
        '
        'lockPn_Semp
        '
        Me.lockPn_Semp.BackColor = System.Drawing.Color.Transparent
        Me.lockPn_Semp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lockPn_Semp.CheckBoxImageChecked = CType(resources.GetObject("lockPn_Semp.CheckBoxImageChecked"), System.Drawing.Image)
        Me.lockPn_Semp.CheckBoxImageUnChecked = CType(resources.GetObject("lockPn_Semp.CheckBoxImageUnChecked"), System.Drawing.Image)
        Me.lockPn_Semp.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.lockPn_Semp, "lockPn_Semp")
        Me.lockPn_Semp.Name = "lockPn_Semp"
        Me.lockPn_Semp.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lockPn_Semp.TextVisible = False
        Me.ToolTip1.SetToolTip(Me.lockPn_Semp, resources.GetString("lockPn_Semp.ToolTip"))
        '
        'txtFi_gn_Pn_Semp
        '
        Me.txtFi_gn_Pn_Semp.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtFi_gn_Pn_Semp, "txtFi_gn_Pn_Semp")
        Me.txtFi_gn_Pn_Semp.Name = "txtFi_gn_Pn_Semp"
        Me.txtFi_gn_Pn_Semp.TipDistanza = 8
        Me.txtFi_gn_Pn_Semp.TipVisibile = False
        '
        'PanelPnSempMinMax
        '
        resources.ApplyResources(Me.PanelPnSempMinMax, "PanelPnSempMinMax")
        Me.PanelPnSempMinMax.Controls.Add(Me.lblPnSempMax)
        Me.PanelPnSempMinMax.Controls.Add(Me.lblPnSempMin)
        Me.PanelPnSempMinMax.Name = "PanelPnSempMinMax"
        '
        'PanelPnSempModulante
        '
        Me.PanelPnSempModulante.Controls.Add(Me.chkModulante)
        Me.PanelPnSempModulante.Controls.Add(Me.chkConVentilatore)
        resources.ApplyResources(Me.PanelPnSempModulante, "PanelPnSempModulante")
        Me.PanelPnSempModulante.Name = "PanelPnSempModulante"
        '
        'ExpandablePanelPolivalente
        '
        Me.ExpandablePanelPolivalente.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelPolivalente.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelPolivalente.Controls.Add(Me.PanelPolivalente)
        Me.ExpandablePanelPolivalente.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelPolivalente, "ExpandablePanelPolivalente")
        Me.ExpandablePanelPolivalente.HideControlsWhenCollapsed = True
        Me.ExpandablePanelPolivalente.Name = "ExpandablePanelPolivalente"
        Me.ExpandablePanelPolivalente.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPolivalente.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPolivalente.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPolivalente.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPolivalente.Style.GradientAngle = 90
        Me.ExpandablePanelPolivalente.TitleHeight = 66
        Me.ExpandablePanelPolivalente.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPolivalente.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPolivalente.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPolivalente.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelPolivalente.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPolivalente.TitleStyle.GradientAngle = 90
        '
        'PanelPolivalente
        '
        Me.PanelPolivalente.BackColor = System.Drawing.Color.White
        Me.PanelPolivalente.Controls.Add(Me.cmbAccumuloPolivalente)
        Me.PanelPolivalente.Controls.Add(Me.chkPolivalente)
        Me.PanelPolivalente.Controls.Add(Me.TipPolivalente)
        Me.PanelPolivalente.Controls.Add(Me.cmbTipologiaPolivalente)
        Me.PanelPolivalente.Controls.Add(Me.lblTipologiaPolivalente)
        resources.ApplyResources(Me.PanelPolivalente, "PanelPolivalente")
        Me.PanelPolivalente.Name = "PanelPolivalente"
        '
        'cmbAccumuloPolivalente
        '
        Me.cmbAccumuloPolivalente.DisplayMember = "Text"
        Me.cmbAccumuloPolivalente.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAccumuloPolivalente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbAccumuloPolivalente, "cmbAccumuloPolivalente")
        Me.cmbAccumuloPolivalente.ForeColor = System.Drawing.Color.Black
        Me.cmbAccumuloPolivalente.FormattingEnabled = True
        Me.cmbAccumuloPolivalente.Name = "cmbAccumuloPolivalente"
        Me.cmbAccumuloPolivalente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPolivalente
        '
        resources.ApplyResources(Me.chkPolivalente, "chkPolivalente")
        Me.chkPolivalente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPolivalente.Name = "chkPolivalente"
        Me.chkPolivalente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'TipPolivalente
        '
        Me.TipPolivalente.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.TipPolivalente, "TipPolivalente")
        Me.TipPolivalente.Name = "TipPolivalente"
        Me.TipPolivalente.TabStop = False
        '
        'cmbTipologiaPolivalente
        '
        Me.cmbTipologiaPolivalente.DisplayMember = "Text"
        Me.cmbTipologiaPolivalente.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaPolivalente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipologiaPolivalente, "cmbTipologiaPolivalente")
        Me.cmbTipologiaPolivalente.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaPolivalente.FormattingEnabled = True
        Me.cmbTipologiaPolivalente.Name = "cmbTipologiaPolivalente"
        Me.cmbTipologiaPolivalente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblTipologiaPolivalente
        '
        resources.ApplyResources(Me.lblTipologiaPolivalente, "lblTipologiaPolivalente")
        Me.lblTipologiaPolivalente.Name = "lblTipologiaPolivalente"
        '
        'CtrGEN_DatiAggiuntiviDocumenti1
        '
        resources.ApplyResources(Me.CtrGEN_DatiAggiuntiviDocumenti1, "CtrGEN_DatiAggiuntiviDocumenti1")
        Me.CtrGEN_DatiAggiuntiviDocumenti1.BackColor = System.Drawing.Color.White
        Me.CtrGEN_DatiAggiuntiviDocumenti1.Name = "CtrGEN_DatiAggiuntiviDocumenti1"
        Me.CtrGEN_DatiAggiuntiviDocumenti1.UbicazioneVisibile = True
        '
        'CtrGEN_DatiIntervento1
        '
        resources.ApplyResources(Me.CtrGEN_DatiIntervento1, "CtrGEN_DatiIntervento1")
        Me.CtrGEN_DatiIntervento1.BackColor = System.Drawing.Color.White
        Me.CtrGEN_DatiIntervento1.Name = "CtrGEN_DatiIntervento1"
        '
        'ctrGEN_Biomassa
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrGEN_DatiAggiuntiviDocumenti1)
        Me.Controls.Add(Me.ExpandablePanelPolivalente)
        Me.Controls.Add(Me.ExpandablePanelInstallazione)
        Me.Controls.Add(Me.ExpandablePanelDettagliSemplificato)
        Me.Controls.Add(Me.ExpandablePanelPerdite)
        Me.Controls.Add(Me.ExpandablePanelDettagli)
        Me.Controls.Add(Me.ExpandablePanelCaratteristiche)
        Me.Controls.Add(Me.ExpandablePanelArchivio)
        Me.Controls.Add(Me.CtrGEN_DatiIntervento1)
        Me.Controls.Add(Me.lblTITOLO)
        Me.Name = "ctrGEN_Biomassa"
        Me.FrameTMandata_Ritorno.ResumeLayout(False)
        Me.FrameTMandata_Ritorno.PerformLayout()
        CType(Me.tipArchivioGeneratori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCaratteristicheGenerali.ResumeLayout(False)
        Me.PanelCaratteristicheGenerali.PerformLayout()
        CType(Me.tipCombustibile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctComb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPnSempW_Eta.ResumeLayout(False)
        Me.PanelPnSempW_Eta.PerformLayout()
        Me.PanelPnCasiPrioritaACS_SEMP.ResumeLayout(False)
        Me.PanelPnCasiPrioritaACS_SEMP.PerformLayout()
        Me.FrameB2.ResumeLayout(False)
        Me.FrameB2.PerformLayout()
        Me.TabControlB2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.PanelPnCasiPrioritaACS_B2Nominale.ResumeLayout(False)
        Me.PanelPnCasiPrioritaACS_B2Nominale.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.PanelPnCasiPrioritaACS_B2Intermedia.ResumeLayout(False)
        Me.PanelPnCasiPrioritaACS_B2Intermedia.PerformLayout()
        Me.TabPage13.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.FrameB3.ResumeLayout(False)
        Me.TabControlB3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabControlPotenze.ResumeLayout(False)
        Me.TabPagePotenze.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPagePotenzeACS.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox_Condensazione.ResumeLayout(False)
        Me.GroupBox_Condensazione.PerformLayout()
        Me.GroupBoxInstallazione_Semplificato.ResumeLayout(False)
        Me.GroupBoxInstallazione_Semplificato.PerformLayout()
        Me.PanelF7.ResumeLayout(False)
        Me.PanelF7.PerformLayout()
        Me.PanelF5.ResumeLayout(False)
        Me.PanelF5.PerformLayout()
        Me.PanelF2.ResumeLayout(False)
        Me.PanelF2.PerformLayout()
        Me.PanelF4.ResumeLayout(False)
        Me.PanelF4.PerformLayout()
        Me.PanelF3_F6.ResumeLayout(False)
        Me.PanelF3_F6.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ContextMenuStrip_Waf.ResumeLayout(False)
        Me.ExpandablePanelArchivio.ResumeLayout(False)
        Me.ExpandablePanelArchivio.PerformLayout()
        Me.FrameTACS_B2_B3.ResumeLayout(False)
        Me.FrameTACS_B2_B3.PerformLayout()
        Me.ExpandablePanelCaratteristiche.ResumeLayout(False)
        Me.ExpandablePanelDettagli.ResumeLayout(False)
        Me.ExpandablePanelInstallazione.ResumeLayout(False)
        Me.ExpandablePanelPerdite.ResumeLayout(False)
        Me.ExpandablePanelPerdite.PerformLayout()
        Me.ExpandablePanelDettagliSemplificato.ResumeLayout(False)
        Me.FrameSemplificato.ResumeLayout(False)
        Me.FrameSemplificato.PerformLayout()
        Me.PanelPnSempNominale.ResumeLayout(False)
        Me.PanelPnSempNominale.PerformLayout()
        Me.PanelPnSempMinMax.ResumeLayout(False)
        Me.PanelPnSempMinMax.PerformLayout()
        Me.PanelPnSempModulante.ResumeLayout(False)
        Me.PanelPnSempModulante.PerformLayout()
        Me.ExpandablePanelPolivalente.ResumeLayout(False)
        Me.PanelPolivalente.ResumeLayout(False)
        Me.PanelPolivalente.PerformLayout()
        CType(Me.TipPolivalente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
