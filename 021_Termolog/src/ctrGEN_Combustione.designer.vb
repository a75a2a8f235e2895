Partial Class ctrGEN_Combustione
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGEN_Combustione))
        Me.FrameTACS_B2_B3 = New System.Windows.Forms.Panel()
        Me.txtTeta_w_gn_w = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.FrameTMandata_Ritorno = New System.Windows.Forms.Panel()
        Me.tipArchivioGeneratori = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.btnArchivioGeneratori = New System.Windows.Forms.Button()
        Me.lblTMediaProva = New System.Windows.Forms.Label()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.txtTRitornoProgetto = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.txtTMandataProgetto = New RensaTra.Controlli.LogicalHighlighted()
        Me.PanelNome = New System.Windows.Forms.Panel()
        Me.tip31 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipCombustibile = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipMetodoDiCalcolo = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtCENED2_AnnoCostruzione = New RensaTra.Controlli.LogicalTextBox()
        Me.chk31 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.cmbMetodoDiCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbCENED2_FunzionamentoFiamma = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.pctComb = New System.Windows.Forms.PictureBox()
        Me.cmbTipoCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmbTipoGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtNomeGen = New System.Windows.Forms.TextBox()
        Me.btnCircuitoGeneratoreUTA = New System.Windows.Forms.Button()
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo = New System.Windows.Forms.Button()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.FrameB2 = New System.Windows.Forms.Panel()
        Me.cmbB2AtmoAriaSoff = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtKgn = New RensaTra.Controlli.LogicalTextBox()
        Me.txtP_gn_env = New RensaTra.Controlli.LogicalTextBox()
        Me.Label216 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.FrameSemplificato = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelPnSempEtaS = New System.Windows.Forms.Panel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtEtaS_Semp = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelPnCasiPrioritaACS_SEMP = New System.Windows.Forms.Panel()
        Me.Label277 = New System.Windows.Forms.Label()
        Me.Label274 = New System.Windows.Forms.Label()
        Me.Label275 = New System.Windows.Forms.Label()
        Me.lblUMPnSempMINW = New System.Windows.Forms.Label()
        Me.txtFi_gn_Pn_SempMINW = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtFi_gn_Pn_SempW = New RensaTra.Controlli.LogicalHighlighted()
        Me.PanelPnSempW = New System.Windows.Forms.Panel()
        Me.txtWgn_Po_Semp = New RensaTra.Controlli.LogicalTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtWaux_Pn_Semp = New RensaTra.Controlli.LogicalTextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.PanelPnSempEta = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtEta30_Semp = New RensaTra.Controlli.LogicalTextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtEta100_Semp = New RensaTra.Controlli.LogicalTextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.PanelPnSempNominale = New System.Windows.Forms.Panel()
        Me.lockPn_Semp = New RensaTra.Controlli.LogicalLock(Me.components)
        Me.txtFi_gn_Pn_Semp = New RensaTra.Controlli.LogicalHighlighted()
        Me.lblPnSemplificato = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label187 = New System.Windows.Forms.Label()
        Me.lblUMPnSempMIN = New System.Windows.Forms.Label()
        Me.txtFi_gn_Pn_SempMIN = New RensaTra.Controlli.LogicalHighlighted()
        Me.PanelPnSempMinMax = New System.Windows.Forms.Panel()
        Me.chkModulante = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblPnSempMax = New System.Windows.Forms.Label()
        Me.lblPnSempMin = New System.Windows.Forms.Label()
        Me.FrameProspetto31 = New System.Windows.Forms.Panel()
        Me.cmbVersioneACS_31 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label263 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label272 = New System.Windows.Forms.Label()
        Me.Label264 = New System.Windows.Forms.Label()
        Me.Label266 = New System.Windows.Forms.Label()
        Me.txtPn_ACS_31 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label271 = New System.Windows.Forms.Label()
        Me.Label270 = New System.Windows.Forms.Label()
        Me.txtRendimentoSistemaGenerazioneACS_31 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label208 = New System.Windows.Forms.Label()
        Me.Label209 = New System.Windows.Forms.Label()
        Me.txtWgn_PoACS_31 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label210 = New System.Windows.Forms.Label()
        Me.Label261 = New System.Windows.Forms.Label()
        Me.txtWaux_PnACS_31 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label262 = New System.Windows.Forms.Label()
        Me.PanelPotenzeAusiliari = New System.Windows.Forms.Panel()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.txtB3_kaf = New RensaTra.Controlli.LogicalTextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtB3_waf = New RensaTra.Controlli.LogicalTextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.txtB3_kbr = New RensaTra.Controlli.LogicalTextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.cmbB3_Wbr_min = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbB3_B18 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label188 = New System.Windows.Forms.Label()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.txtB3_wbrmin = New RensaTra.Controlli.LogicalTextBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.txtB3_wbr = New RensaTra.Controlli.LogicalTextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.lockB3_ficn = New RensaTra.Controlli.LogicalLock(Me.components)
        Me.txtB3_ficnminW = New RensaTra.Controlli.LogicalTextBox()
        Me.txtB3_ficnW = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtB3_firefW = New RensaTra.Controlli.LogicalTextBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.txtB3_ficnmin = New RensaTra.Controlli.LogicalTextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtB3_ficn = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtB3_firef = New RensaTra.Controlli.LogicalTextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.PanelCondensazione = New System.Windows.Forms.Panel()
        Me.cmbB3_O2_Pm = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label300 = New System.Windows.Forms.Label()
        Me.Label299 = New System.Windows.Forms.Label()
        Me.Label189 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.txtB3_HUMfl = New RensaTra.Controlli.LogicalTextBox()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.txtB3_HumAir = New RensaTra.Controlli.LogicalTextBox()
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
        Me.txtB3_o2fldrymin = New RensaTra.Controlli.LogicalTextBox()
        Me.txtB3_deltatwfl = New RensaTra.Controlli.LogicalTextBox()
        Me.txtB3_deltatwflmin = New RensaTra.Controlli.LogicalTextBox()
        Me.txtB3_o2fldry = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelCondensazioneRendimenti = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.lockB3_Eta = New RensaTra.Controlli.LogicalLock(Me.components)
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.txtB3_Eta30 = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtB3_Eta100 = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.PanelPnCasiPrioritaACS_B2Nominale = New System.Windows.Forms.Panel()
        Me.Label280 = New System.Windows.Forms.Label()
        Me.Label281 = New System.Windows.Forms.Label()
        Me.Label282 = New System.Windows.Forms.Label()
        Me.txtFi_gn_PnW = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label279 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtW_aux_Pn = New RensaTra.Controlli.LogicalTextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.txtf_cor_Pn = New RensaTra.Controlli.LogicalTextBox()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.txtTeta_gn_test_Pn = New RensaTra.Controlli.LogicalTextBox()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.txtEta_gn_Pn = New RensaTra.Controlli.LogicalTextBox()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.txtFi_gn_Pn = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.PanelPnCasiPrioritaACS_B2Intermedia = New System.Windows.Forms.Panel()
        Me.Label286 = New System.Windows.Forms.Label()
        Me.Label283 = New System.Windows.Forms.Label()
        Me.Label284 = New System.Windows.Forms.Label()
        Me.Label285 = New System.Windows.Forms.Label()
        Me.txtFi_gn_PintW = New RensaTra.Controlli.LogicalTextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtW_aux_Pint = New RensaTra.Controlli.LogicalTextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.txtf_cor_Pint = New RensaTra.Controlli.LogicalTextBox()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.Label178 = New System.Windows.Forms.Label()
        Me.txtTeta_gn_test_Pint = New RensaTra.Controlli.LogicalTextBox()
        Me.Label179 = New System.Windows.Forms.Label()
        Me.Label180 = New System.Windows.Forms.Label()
        Me.Label181 = New System.Windows.Forms.Label()
        Me.Label182 = New System.Windows.Forms.Label()
        Me.Label183 = New System.Windows.Forms.Label()
        Me.txtEta_gn_Pint = New RensaTra.Controlli.LogicalTextBox()
        Me.Label184 = New System.Windows.Forms.Label()
        Me.Label185 = New System.Windows.Forms.Label()
        Me.txtFi_gn_Pint = New RensaTra.Controlli.LogicalTextBox()
        Me.Label186 = New System.Windows.Forms.Label()
        Me.PanelPotenzaCaricoNullo = New System.Windows.Forms.Panel()
        Me.chkImponi_Teta_a_gn = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label201 = New System.Windows.Forms.Label()
        Me.Label196 = New System.Windows.Forms.Label()
        Me.Label199 = New System.Windows.Forms.Label()
        Me.Label200 = New System.Windows.Forms.Label()
        Me.txtTeta_a_gn = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbUbicazioneGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtW_aux_Po = New RensaTra.Controlli.LogicalTextBox()
        Me.Label213 = New System.Windows.Forms.Label()
        Me.Label195 = New System.Windows.Forms.Label()
        Me.Label197 = New System.Windows.Forms.Label()
        Me.txtb_gn = New RensaTra.Controlli.LogicalTextBox()
        Me.Label198 = New System.Windows.Forms.Label()
        Me.Label194 = New System.Windows.Forms.Label()
        Me.Label211 = New System.Windows.Forms.Label()
        Me.Label212 = New System.Windows.Forms.Label()
        Me.Label214 = New System.Windows.Forms.Label()
        Me.txtFi_gn_l_Po = New RensaTra.Controlli.LogicalTextBox()
        Me.Label215 = New System.Windows.Forms.Label()
        Me.PanelCheckGen = New System.Windows.Forms.Panel()
        Me.cmbSempAtmoAriaSoff = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chkGenUnaStella = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkGenPrima1996 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label204 = New System.Windows.Forms.Label()
        Me.PanelF7 = New System.Windows.Forms.Panel()
        Me.cmbSaltoTermicoF7 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbF7 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label206 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.PanelF4 = New System.Windows.Forms.Panel()
        Me.cmbF4 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.PanelF3_F6 = New System.Windows.Forms.Panel()
        Me.cmbF3_F6 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.PanelF2 = New System.Windows.Forms.Panel()
        Me.cmbF2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.chkF2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label205 = New System.Windows.Forms.Label()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtB3_tetaagntest = New RensaTra.Controlli.LogicalTextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.txtB3_tetagnwtest = New RensaTra.Controlli.LogicalTextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.PanelPerdite = New System.Windows.Forms.Panel()
        Me.cmbB3_B15 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbB3_B14 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbB3_B16 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbB3_B17 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbB3_B13 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbB3_B12 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.txtB3_PchonMin = New RensaTra.Controlli.LogicalTextBox()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtB3_pchon = New RensaTra.Controlli.LogicalTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.txtB3_pgnenv = New RensaTra.Controlli.LogicalTextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtB3_Pchoff = New RensaTra.Controlli.LogicalTextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lockPn = New RensaTra.Controlli.LogicalLock(Me.components)
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.ExpandablePanelArchivio = New DevComponents.DotNetBar.ExpandablePanel()
        Me.lblTITOLO = New System.Windows.Forms.Label()
        Me.ExpandablePanelCaratteristicheGenerali = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelDettagliTecnici = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelPotenzeAusiliari = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblPotenzeAusiliari = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelPnFocolare = New System.Windows.Forms.Panel()
        Me.PanelPotenzeAusiliariHW = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PanelPnMinFocolare = New System.Windows.Forms.Panel()
        Me.PanelPnRifFocolare = New System.Windows.Forms.Panel()
        Me.PanelPotenzeAusiliariWbrmin = New System.Windows.Forms.Panel()
        Me.PanelPotenzeAusiliariWbr = New System.Windows.Forms.Panel()
        Me.ExpandablePanelRendimentiCondensazione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelCondensazioneEtaS = New System.Windows.Forms.Panel()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtB3_EtaS = New RensaTra.Controlli.LogicalTextBox()
        Me.ExpandablePanelPotenzaNominale = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelPotenzaNominale = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelPn_B2Nominale = New System.Windows.Forms.Panel()
        Me.PanelPnEta_B2Nominale = New System.Windows.Forms.Panel()
        Me.PanelPnB2EtaS = New System.Windows.Forms.Panel()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.txtB2_EtaS = New RensaTra.Controlli.LogicalTextBox()
        Me.ExpandablePanelPotenzaIntermedia = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelPotenzaIntermedia = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelPn_B2Intermedia = New System.Windows.Forms.Panel()
        Me.PanelPnEta_B2Intermedia = New System.Windows.Forms.Panel()
        Me.ExpandablePanelPotenzaCaricoNullo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelInstallazione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelInstallazione_Semplificato = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelCheckF2 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelPerdite = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelB2 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelProspetto31 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelProspetto31W = New System.Windows.Forms.Panel()
        Me.ExpandablePanelCircuiti = New DevComponents.DotNetBar.ExpandablePanel()
        Me.CtrGEN_DatiAggiuntiviDocumenti1 = New Termolog.ctrGEN_DatiAggiuntiviDocumenti()
        Me.CtrGEN_DatiIntervento1 = New Termolog.ctrGEN_DatiIntervento()
        Me.FrameTACS_B2_B3.SuspendLayout()
        Me.FrameTMandata_Ritorno.SuspendLayout()
        CType(Me.tipArchivioGeneratori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelNome.SuspendLayout()
        CType(Me.tip31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipCombustibile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipMetodoDiCalcolo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctComb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrameB2.SuspendLayout()
        Me.FrameSemplificato.SuspendLayout()
        Me.PanelPnSempEtaS.SuspendLayout()
        Me.PanelPnCasiPrioritaACS_SEMP.SuspendLayout()
        Me.PanelPnSempW.SuspendLayout()
        Me.PanelPnSempEta.SuspendLayout()
        Me.PanelPnSempNominale.SuspendLayout()
        Me.PanelPnSempMinMax.SuspendLayout()
        Me.FrameProspetto31.SuspendLayout()
        Me.PanelPotenzeAusiliari.SuspendLayout()
        Me.PanelCondensazione.SuspendLayout()
        Me.PanelCondensazioneRendimenti.SuspendLayout()
        Me.PanelPnCasiPrioritaACS_B2Nominale.SuspendLayout()
        Me.PanelPnCasiPrioritaACS_B2Intermedia.SuspendLayout()
        Me.PanelPotenzaCaricoNullo.SuspendLayout()
        Me.PanelCheckGen.SuspendLayout()
        Me.PanelF7.SuspendLayout()
        Me.PanelF4.SuspendLayout()
        Me.PanelF3_F6.SuspendLayout()
        Me.PanelF2.SuspendLayout()
        Me.PanelPerdite.SuspendLayout()
        Me.ExpandablePanelArchivio.SuspendLayout()
        Me.ExpandablePanelCaratteristicheGenerali.SuspendLayout()
        Me.ExpandablePanelDettagliTecnici.SuspendLayout()
        Me.ExpandablePanelPotenzeAusiliari.SuspendLayout()
        Me.tblPotenzeAusiliari.SuspendLayout()
        Me.PanelPnFocolare.SuspendLayout()
        Me.PanelPotenzeAusiliariHW.SuspendLayout()
        Me.PanelPnMinFocolare.SuspendLayout()
        Me.PanelPnRifFocolare.SuspendLayout()
        Me.PanelPotenzeAusiliariWbrmin.SuspendLayout()
        Me.PanelPotenzeAusiliariWbr.SuspendLayout()
        Me.ExpandablePanelRendimentiCondensazione.SuspendLayout()
        Me.PanelCondensazioneEtaS.SuspendLayout()
        Me.ExpandablePanelPotenzaNominale.SuspendLayout()
        Me.PanelPotenzaNominale.SuspendLayout()
        Me.PanelPn_B2Nominale.SuspendLayout()
        Me.PanelPnEta_B2Nominale.SuspendLayout()
        Me.PanelPnB2EtaS.SuspendLayout()
        Me.ExpandablePanelPotenzaIntermedia.SuspendLayout()
        Me.PanelPotenzaIntermedia.SuspendLayout()
        Me.PanelPn_B2Intermedia.SuspendLayout()
        Me.PanelPnEta_B2Intermedia.SuspendLayout()
        Me.ExpandablePanelPotenzaCaricoNullo.SuspendLayout()
        Me.ExpandablePanelInstallazione.SuspendLayout()
        Me.PanelInstallazione_Semplificato.SuspendLayout()
        Me.PanelCheckF2.SuspendLayout()
        Me.ExpandablePanelPerdite.SuspendLayout()
        Me.ExpandablePanelB2.SuspendLayout()
        Me.ExpandablePanelProspetto31.SuspendLayout()
        Me.PanelProspetto31W.SuspendLayout()
        Me.ExpandablePanelCircuiti.SuspendLayout()
        Me.SuspendLayout()
        'FrameTACS_B2_B3
        resources.ApplyResources(Me.FrameTACS_B2_B3, "FrameTACS_B2_B3")
        Me.FrameTACS_B2_B3.BackColor = System.Drawing.Color.White
        Me.FrameTACS_B2_B3.Controls.Add(Me.txtTeta_w_gn_w)
        Me.FrameTACS_B2_B3.Controls.Add(Me.Label57)
        Me.FrameTACS_B2_B3.Controls.Add(Me.Label141)
        Me.FrameTACS_B2_B3.Controls.Add(Me.Label60)
        Me.FrameTACS_B2_B3.Controls.Add(Me.Label99)
        Me.FrameTACS_B2_B3.Name = "FrameTACS_B2_B3"
        'txtTeta_w_gn_w
        Me.txtTeta_w_gn_w.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTeta_w_gn_w, "txtTeta_w_gn_w")
        Me.txtTeta_w_gn_w.Highlighted = False
        Me.txtTeta_w_gn_w.Name = "txtTeta_w_gn_w"
        Me.txtTeta_w_gn_w.TipDistanza = 5
        Me.txtTeta_w_gn_w.TipVisibile = False
        'Label57
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        'Label141
        resources.ApplyResources(Me.Label141, "Label141")
        Me.Label141.Name = "Label141"
        'Label60
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        'Label99
        resources.ApplyResources(Me.Label99, "Label99")
        Me.Label99.Name = "Label99"
        'FrameTMandata_Ritorno
        resources.ApplyResources(Me.FrameTMandata_Ritorno, "FrameTMandata_Ritorno")
        Me.FrameTMandata_Ritorno.BackColor = System.Drawing.Color.White
        Me.FrameTMandata_Ritorno.Controls.Add(Me.tipArchivioGeneratori)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.btnArchivioGeneratori)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.lblTMediaProva)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.Label172)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.Label171)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.Label168)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.Label56)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.Label167)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.txtTRitornoProgetto)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.Label164)
        Me.FrameTMandata_Ritorno.Controls.Add(Me.txtTMandataProgetto)
        Me.FrameTMandata_Ritorno.Name = "FrameTMandata_Ritorno"
        'tipArchivioGeneratori
        Me.tipArchivioGeneratori.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipArchivioGeneratori, "tipArchivioGeneratori")
        Me.tipArchivioGeneratori.Name = "tipArchivioGeneratori"
        Me.tipArchivioGeneratori.TabStop = False
        'btnArchivioGeneratori
        Me.btnArchivioGeneratori.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnArchivioGeneratori.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnArchivioGeneratori, "btnArchivioGeneratori")
        Me.btnArchivioGeneratori.Name = "btnArchivioGeneratori"
        Me.ToolTip1.SetToolTip(Me.btnArchivioGeneratori, resources.GetString("btnArchivioGeneratori.ToolTip"))
        Me.btnArchivioGeneratori.UseVisualStyleBackColor = False
        'lblTMediaProva
        resources.ApplyResources(Me.lblTMediaProva, "lblTMediaProva")
        Me.lblTMediaProva.Name = "lblTMediaProva"
        'Label172
        resources.ApplyResources(Me.Label172, "Label172")
        Me.Label172.Name = "Label172"
        'Label171
        resources.ApplyResources(Me.Label171, "Label171")
        Me.Label171.Name = "Label171"
        'Label168
        resources.ApplyResources(Me.Label168, "Label168")
        Me.Label168.Name = "Label168"
        'Label56
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        'Label167
        resources.ApplyResources(Me.Label167, "Label167")
        Me.Label167.Name = "Label167"
        'txtTRitornoProgetto
        Me.txtTRitornoProgetto.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTRitornoProgetto, "txtTRitornoProgetto")
        Me.txtTRitornoProgetto.Highlighted = False
        Me.txtTRitornoProgetto.Name = "txtTRitornoProgetto"
        Me.txtTRitornoProgetto.TipDistanza = 5
        Me.txtTRitornoProgetto.TipVisibile = False
        'Label164
        resources.ApplyResources(Me.Label164, "Label164")
        Me.Label164.Name = "Label164"
        'txtTMandataProgetto
        Me.txtTMandataProgetto.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTMandataProgetto, "txtTMandataProgetto")
        Me.txtTMandataProgetto.Highlighted = False
        Me.txtTMandataProgetto.Name = "txtTMandataProgetto"
        Me.txtTMandataProgetto.TipDistanza = 5
        Me.txtTMandataProgetto.TipVisibile = False
        'PanelNome
        resources.ApplyResources(Me.PanelNome, "PanelNome")
        Me.PanelNome.BackColor = System.Drawing.Color.White
        Me.PanelNome.Controls.Add(Me.tip31)
        Me.PanelNome.Controls.Add(Me.tipCombustibile)
        Me.PanelNome.Controls.Add(Me.tipMetodoDiCalcolo)
        Me.PanelNome.Controls.Add(Me.txtCENED2_AnnoCostruzione)
        Me.PanelNome.Controls.Add(Me.chk31)
        Me.PanelNome.Controls.Add(Me.Label122)
        Me.PanelNome.Controls.Add(Me.cmbMetodoDiCalcolo)
        Me.PanelNome.Controls.Add(Me.Label11)
        Me.PanelNome.Controls.Add(Me.cmbCENED2_FunzionamentoFiamma)
        Me.PanelNome.Controls.Add(Me.pctComb)
        Me.PanelNome.Controls.Add(Me.cmbTipoCombustibile)
        Me.PanelNome.Controls.Add(Me.Label22)
        Me.PanelNome.Controls.Add(Me.cmbTipoGeneratore)
        Me.PanelNome.Controls.Add(Me.Label80)
        Me.PanelNome.Controls.Add(Me.Label61)
        Me.PanelNome.Controls.Add(Me.txtNomeGen)
        Me.PanelNome.Name = "PanelNome"
        'tip31
        Me.tip31.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tip31, "tip31")
        Me.tip31.Name = "tip31"
        Me.tip31.TabStop = False
        'tipCombustibile
        Me.tipCombustibile.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipCombustibile, "tipCombustibile")
        Me.tipCombustibile.Name = "tipCombustibile"
        Me.tipCombustibile.TabStop = False
        'tipMetodoDiCalcolo
        Me.tipMetodoDiCalcolo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipMetodoDiCalcolo, "tipMetodoDiCalcolo")
        Me.tipMetodoDiCalcolo.Name = "tipMetodoDiCalcolo"
        Me.tipMetodoDiCalcolo.TabStop = False
        'txtCENED2_AnnoCostruzione
        Me.txtCENED2_AnnoCostruzione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCENED2_AnnoCostruzione, "txtCENED2_AnnoCostruzione")
        Me.txtCENED2_AnnoCostruzione.Name = "txtCENED2_AnnoCostruzione"
        Me.txtCENED2_AnnoCostruzione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtCENED2_AnnoCostruzione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtCENED2_AnnoCostruzione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCENED2_AnnoCostruzione.ValoreMaxValidazione = 0R
        Me.txtCENED2_AnnoCostruzione.ValoreMinValidazione = 0R
        'chk31
        resources.ApplyResources(Me.chk31, "chk31")
        Me.chk31.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk31.Name = "chk31"
        Me.chk31.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'Label122
        resources.ApplyResources(Me.Label122, "Label122")
        Me.Label122.Name = "Label122"
        'cmbMetodoDiCalcolo
        Me.cmbMetodoDiCalcolo.DisplayMember = "Text"
        Me.cmbMetodoDiCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMetodoDiCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetodoDiCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbMetodoDiCalcolo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMetodoDiCalcolo, "cmbMetodoDiCalcolo")
        Me.cmbMetodoDiCalcolo.Name = "cmbMetodoDiCalcolo"
        Me.cmbMetodoDiCalcolo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbMetodoDiCalcolo, resources.GetString("cmbMetodoDiCalcolo.ToolTip"))
        'Label11
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        'cmbCENED2_FunzionamentoFiamma
        Me.cmbCENED2_FunzionamentoFiamma.DisplayMember = "Text"
        Me.cmbCENED2_FunzionamentoFiamma.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCENED2_FunzionamentoFiamma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCENED2_FunzionamentoFiamma.ForeColor = System.Drawing.Color.Black
        Me.cmbCENED2_FunzionamentoFiamma.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCENED2_FunzionamentoFiamma, "cmbCENED2_FunzionamentoFiamma")
        Me.cmbCENED2_FunzionamentoFiamma.Name = "cmbCENED2_FunzionamentoFiamma"
        Me.cmbCENED2_FunzionamentoFiamma.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'pctComb
        Me.pctComb.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctComb, "pctComb")
        Me.pctComb.Name = "pctComb"
        Me.pctComb.TabStop = False
        'cmbTipoCombustibile
        Me.cmbTipoCombustibile.DisplayMember = "Text"
        Me.cmbTipoCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCombustibile.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCombustibile.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoCombustibile, "cmbTipoCombustibile")
        Me.cmbTipoCombustibile.Name = "cmbTipoCombustibile"
        Me.cmbTipoCombustibile.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'Label22
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        'cmbTipoGeneratore
        Me.cmbTipoGeneratore.DisplayMember = "Text"
        Me.cmbTipoGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGeneratore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoGeneratore, "cmbTipoGeneratore")
        Me.cmbTipoGeneratore.Name = "cmbTipoGeneratore"
        Me.cmbTipoGeneratore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'Label80
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.Name = "Label80"
        'Label61
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.Name = "Label61"
        'txtNomeGen
        resources.ApplyResources(Me.txtNomeGen, "txtNomeGen")
        Me.txtNomeGen.Name = "txtNomeGen"
        'btnCircuitoGeneratoreUTA
        Me.btnCircuitoGeneratoreUTA.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCircuitoGeneratoreUTA.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnCircuitoGeneratoreUTA, "btnCircuitoGeneratoreUTA")
        Me.btnCircuitoGeneratoreUTA.Image = My.Resources.Resources._037_Colorize_16x16_72
        Me.btnCircuitoGeneratoreUTA.Name = "btnCircuitoGeneratoreUTA"
        Me.btnCircuitoGeneratoreUTA.UseVisualStyleBackColor = False
        'btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo, "btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo")
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Name = "btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo"
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.UseVisualStyleBackColor = False
        'Label116
        resources.ApplyResources(Me.Label116, "Label116")
        Me.Label116.BackColor = System.Drawing.Color.White
        Me.Label116.Name = "Label116"
        'Label114
        resources.ApplyResources(Me.Label114, "Label114")
        Me.Label114.BackColor = System.Drawing.Color.White
        Me.Label114.Name = "Label114"
        'FrameB2
        resources.ApplyResources(Me.FrameB2, "FrameB2")
        Me.FrameB2.BackColor = System.Drawing.Color.White
        Me.FrameB2.Controls.Add(Me.cmbB2AtmoAriaSoff)
        Me.FrameB2.Controls.Add(Me.Label17)
        Me.FrameB2.Controls.Add(Me.Label53)
        Me.FrameB2.Controls.Add(Me.Label52)
        Me.FrameB2.Controls.Add(Me.txtKgn)
        Me.FrameB2.Controls.Add(Me.txtP_gn_env)
        Me.FrameB2.Controls.Add(Me.Label216)
        Me.FrameB2.Controls.Add(Me.Label36)
        Me.FrameB2.Name = "FrameB2"
        'cmbB2AtmoAriaSoff
        Me.cmbB2AtmoAriaSoff.DisplayMember = "Text"
        Me.cmbB2AtmoAriaSoff.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB2AtmoAriaSoff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB2AtmoAriaSoff.ForeColor = System.Drawing.Color.Black
        Me.cmbB2AtmoAriaSoff.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB2AtmoAriaSoff, "cmbB2AtmoAriaSoff")
        Me.cmbB2AtmoAriaSoff.Name = "cmbB2AtmoAriaSoff"
        Me.cmbB2AtmoAriaSoff.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'Label17
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Name = "Label17"
        'Label53
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        'Label52
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        'txtKgn
        Me.txtKgn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtKgn, "txtKgn")
        Me.txtKgn.Name = "txtKgn"
        Me.txtKgn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtKgn.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtKgn.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtKgn.ValoreMaxValidazione = 0R
        Me.txtKgn.ValoreMinValidazione = 0R
        'txtP_gn_env
        Me.txtP_gn_env.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtP_gn_env, "txtP_gn_env")
        Me.txtP_gn_env.Name = "txtP_gn_env"
        Me.txtP_gn_env.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtP_gn_env.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtP_gn_env.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtP_gn_env.ValoreMaxValidazione = 0R
        Me.txtP_gn_env.ValoreMinValidazione = 0R
        'Label216
        resources.ApplyResources(Me.Label216, "Label216")
        Me.Label216.Name = "Label216"
        'Label36
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        'FrameSemplificato
        resources.ApplyResources(Me.FrameSemplificato, "FrameSemplificato")
        Me.FrameSemplificato.BackColor = System.Drawing.Color.White
        Me.FrameSemplificato.Controls.Add(Me.PanelPnSempEtaS, 0, 5)
        Me.FrameSemplificato.Controls.Add(Me.PanelPnCasiPrioritaACS_SEMP, 0, 2)
        Me.FrameSemplificato.Controls.Add(Me.PanelPnSempW, 0, 3)
        Me.FrameSemplificato.Controls.Add(Me.PanelPnSempEta, 0, 4)
        Me.FrameSemplificato.Controls.Add(Me.PanelPnSempNominale, 0, 1)
        Me.FrameSemplificato.Controls.Add(Me.PanelPnSempMinMax, 0, 0)
        Me.FrameSemplificato.Name = "FrameSemplificato"
        'PanelPnSempEtaS
        resources.ApplyResources(Me.PanelPnSempEtaS, "PanelPnSempEtaS")
        Me.PanelPnSempEtaS.BackColor = System.Drawing.Color.White
        Me.PanelPnSempEtaS.Controls.Add(Me.Label35)
        Me.PanelPnSempEtaS.Controls.Add(Me.Label44)
        Me.PanelPnSempEtaS.Controls.Add(Me.Label45)
        Me.PanelPnSempEtaS.Controls.Add(Me.txtEtaS_Semp)
        Me.PanelPnSempEtaS.Name = "PanelPnSempEtaS"
        'Label35
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        'Label44
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.Name = "Label44"
        'Label45
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Name = "Label45"
        'txtEtaS_Semp
        Me.txtEtaS_Semp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtEtaS_Semp, "txtEtaS_Semp")
        Me.txtEtaS_Semp.Name = "txtEtaS_Semp"
        Me.txtEtaS_Semp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtEtaS_Semp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtEtaS_Semp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtEtaS_Semp.ValoreMaxValidazione = 0R
        Me.txtEtaS_Semp.ValoreMinValidazione = 0R
        'PanelPnCasiPrioritaACS_SEMP
        resources.ApplyResources(Me.PanelPnCasiPrioritaACS_SEMP, "PanelPnCasiPrioritaACS_SEMP")
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.Label277)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.Label274)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.Label275)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.lblUMPnSempMINW)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.txtFi_gn_Pn_SempMINW)
        Me.PanelPnCasiPrioritaACS_SEMP.Controls.Add(Me.txtFi_gn_Pn_SempW)
        Me.PanelPnCasiPrioritaACS_SEMP.Name = "PanelPnCasiPrioritaACS_SEMP"
        'Label277
        resources.ApplyResources(Me.Label277, "Label277")
        Me.Label277.Name = "Label277"
        'Label274
        resources.ApplyResources(Me.Label274, "Label274")
        Me.Label274.BackColor = System.Drawing.Color.Transparent
        Me.Label274.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label274.ForeColor = System.Drawing.Color.Black
        Me.Label274.Name = "Label274"
        'Label275
        resources.ApplyResources(Me.Label275, "Label275")
        Me.Label275.BackColor = System.Drawing.Color.Transparent
        Me.Label275.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label275.ForeColor = System.Drawing.Color.Black
        Me.Label275.Name = "Label275"
        'lblUMPnSempMINW
        resources.ApplyResources(Me.lblUMPnSempMINW, "lblUMPnSempMINW")
        Me.lblUMPnSempMINW.Name = "lblUMPnSempMINW"
        'txtFi_gn_Pn_SempMINW
        Me.txtFi_gn_Pn_SempMINW.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtFi_gn_Pn_SempMINW, "txtFi_gn_Pn_SempMINW")
        Me.txtFi_gn_Pn_SempMINW.Name = "txtFi_gn_Pn_SempMINW"
        Me.txtFi_gn_Pn_SempMINW.TipDistanza = 5
        Me.txtFi_gn_Pn_SempMINW.TipVisibile = False
        'txtFi_gn_Pn_SempW
        Me.txtFi_gn_Pn_SempW.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtFi_gn_Pn_SempW, "txtFi_gn_Pn_SempW")
        Me.txtFi_gn_Pn_SempW.Name = "txtFi_gn_Pn_SempW"
        Me.txtFi_gn_Pn_SempW.TipDistanza = 5
        Me.txtFi_gn_Pn_SempW.TipVisibile = False
        'PanelPnSempW
        resources.ApplyResources(Me.PanelPnSempW, "PanelPnSempW")
        Me.PanelPnSempW.Controls.Add(Me.txtWgn_Po_Semp)
        Me.PanelPnSempW.Controls.Add(Me.Label8)
        Me.PanelPnSempW.Controls.Add(Me.Label50)
        Me.PanelPnSempW.Controls.Add(Me.txtWaux_Pn_Semp)
        Me.PanelPnSempW.Controls.Add(Me.Label49)
        Me.PanelPnSempW.Controls.Add(Me.Label27)
        Me.PanelPnSempW.Controls.Add(Me.Label48)
        Me.PanelPnSempW.Controls.Add(Me.Label3)
        Me.PanelPnSempW.Controls.Add(Me.Label26)
        Me.PanelPnSempW.Controls.Add(Me.Label33)
        Me.PanelPnSempW.Name = "PanelPnSempW"
        'txtWgn_Po_Semp
        Me.txtWgn_Po_Semp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtWgn_Po_Semp, "txtWgn_Po_Semp")
        Me.txtWgn_Po_Semp.Name = "txtWgn_Po_Semp"
        Me.txtWgn_Po_Semp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtWgn_Po_Semp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtWgn_Po_Semp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtWgn_Po_Semp.ValoreMaxValidazione = 0R
        Me.txtWgn_Po_Semp.ValoreMinValidazione = 0R
        'Label8
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        'Label50
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.ForeColor = System.Drawing.Color.Black
        Me.Label50.Name = "Label50"
        'txtWaux_Pn_Semp
        Me.txtWaux_Pn_Semp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtWaux_Pn_Semp, "txtWaux_Pn_Semp")
        Me.txtWaux_Pn_Semp.Name = "txtWaux_Pn_Semp"
        Me.txtWaux_Pn_Semp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtWaux_Pn_Semp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtWaux_Pn_Semp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtWaux_Pn_Semp.ValoreMaxValidazione = 0R
        Me.txtWaux_Pn_Semp.ValoreMinValidazione = 0R
        'Label49
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Name = "Label49"
        'Label27
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        'Label48
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        'Label3
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        'Label26
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        'Label33
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        'PanelPnSempEta
        resources.ApplyResources(Me.PanelPnSempEta, "PanelPnSempEta")
        Me.PanelPnSempEta.Controls.Add(Me.Label10)
        Me.PanelPnSempEta.Controls.Add(Me.Label21)
        Me.PanelPnSempEta.Controls.Add(Me.txtEta30_Semp)
        Me.PanelPnSempEta.Controls.Add(Me.Label58)
        Me.PanelPnSempEta.Controls.Add(Me.Label23)
        Me.PanelPnSempEta.Controls.Add(Me.txtEta100_Semp)
        Me.PanelPnSempEta.Controls.Add(Me.Label59)
        Me.PanelPnSempEta.Name = "PanelPnSempEta"
        'Label10
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        'Label21
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Name = "Label21"
        'txtEta30_Semp
        Me.txtEta30_Semp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtEta30_Semp, "txtEta30_Semp")
        Me.txtEta30_Semp.Name = "txtEta30_Semp"
        Me.txtEta30_Semp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtEta30_Semp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtEta30_Semp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtEta30_Semp.ValoreMaxValidazione = 0R
        Me.txtEta30_Semp.ValoreMinValidazione = 0R
        'Label58
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Name = "Label58"
        'Label23
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Name = "Label23"
        'txtEta100_Semp
        Me.txtEta100_Semp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtEta100_Semp, "txtEta100_Semp")
        Me.txtEta100_Semp.Name = "txtEta100_Semp"
        Me.txtEta100_Semp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtEta100_Semp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtEta100_Semp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtEta100_Semp.ValoreMaxValidazione = 0R
        Me.txtEta100_Semp.ValoreMinValidazione = 0R
        'Label59
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.Name = "Label59"
        'PanelPnSempNominale
        resources.ApplyResources(Me.PanelPnSempNominale, "PanelPnSempNominale")
        Me.PanelPnSempNominale.Controls.Add(Me.lockPn_Semp)
        Me.PanelPnSempNominale.Controls.Add(Me.txtFi_gn_Pn_Semp)
        Me.PanelPnSempNominale.Controls.Add(Me.lblPnSemplificato)
        Me.PanelPnSempNominale.Controls.Add(Me.Label5)
        Me.PanelPnSempNominale.Controls.Add(Me.Label187)
        Me.PanelPnSempNominale.Controls.Add(Me.lblUMPnSempMIN)
        Me.PanelPnSempNominale.Controls.Add(Me.txtFi_gn_Pn_SempMIN)
        Me.PanelPnSempNominale.Name = "PanelPnSempNominale"
        'lockPn_Semp
        Me.lockPn_Semp.BackColor = System.Drawing.Color.Transparent
        Me.lockPn_Semp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lockPn_Semp.CheckBoxImageChecked = CType(resources.GetObject("lockPn_Semp.CheckBoxImageChecked"), System.Drawing.Image)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub
End Class
