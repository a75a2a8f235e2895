Partial Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata mediante Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ExpPanelResistenzaTermica = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelRs = New System.Windows.Forms.Panel()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.cmbEmissivitaRs = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSpessoreIntercapedine = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtRs = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.RadioTrattate = New System.Windows.Forms.RadioButton()
        Me.RadioNonTrattate = New System.Windows.Forms.RadioButton()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.cmbTipoTapparella = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTipologia = New System.Windows.Forms.Label()
        Me.PctFshut = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtDR = New System.Windows.Forms.TextBox()
        Me.chkSenzaChiusureOscuranti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbPermeabilita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblChiusureOscuranti = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me._Label1_15 = New System.Windows.Forms.Label()
        Me._Label7_3 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblPermeabilita = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtFshut = New System.Windows.Forms.TextBox()
        Me.ExpPanelOpAvanzate = New DevComponents.DotNetBar.ExpandablePanel()
        Me.pnlOpzioniAvanzate = New System.Windows.Forms.Panel()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Panel_SchermaturaTenda = New System.Windows.Forms.Panel()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtggl_sh_SU_ggl = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Panel_SchermaturaAltro = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.txtggl_sh_d = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtggl_sh_b = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.btnCoeffTrasmVetro = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem8 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem9 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem10 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem11 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem12 = New DevComponents.DotNetBar.ButtonItem()
        Me.txtg_gl_n = New System.Windows.Forms.TextBox()
        Me._Label7_4 = New System.Windows.Forms.Label()
        Me.RadioRicavati = New System.Windows.Forms.RadioButton()
        Me.txtTauTrasm = New System.Windows.Forms.TextBox()
        Me.RadioDichiarati = New System.Windows.Forms.RadioButton()
        Me.lblCoeffTrasmVetro = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbTipoVetro_Coeff_Trasm_Solare = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelDichiarati = New System.Windows.Forms.Panel()
        Me.txtAlfa_e_d = New System.Windows.Forms.TextBox()
        Me.txtRo_e_d = New System.Windows.Forms.TextBox()
        Me.txtTau_e_d = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.txtAlfa_e_b = New System.Windows.Forms.TextBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.txtRo_e_b = New System.Windows.Forms.TextBox()
        Me.txtTau_e_b = New System.Windows.Forms.TextBox()
        Me.lblNormaRif = New System.Windows.Forms.Label()
        Me.ButLucchetto2B = New DevComponents.DotNetBar.ButtonX()
        Me._Label7_0 = New System.Windows.Forms.Label()
        Me.btnCopiaSupVetrata = New DevComponents.DotNetBar.ButtonX()
        Me.cmbTelaio_UNI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ButLucchetto2C = New DevComponents.DotNetBar.ButtonX()
        Me.txtUg = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbMaterialeTelaio_Vetro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me._Label1_41 = New System.Windows.Forms.Label()
        Me.cmbProprieta_Vetro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me._Label7_5 = New System.Windows.Forms.Label()
        Me._Label7_1 = New System.Windows.Forms.Label()
        Me._Label1_27 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me._Label1_40 = New System.Windows.Forms.Label()
        Me.ButLucchetto2A = New DevComponents.DotNetBar.ButtonX()
        Me.lblSpessoreDistanza10077 = New System.Windows.Forms.Label()
        Me._Label1_33 = New System.Windows.Forms.Label()
        Me.txtUf = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbSpessore_Telaio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtEpsilon = New System.Windows.Forms.TextBox()
        Me.PctEmissivita = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtPsi_g = New RensaTra.Controlli.LogicalTextBox()
        Me.pnlSchermature = New System.Windows.Forms.Panel()
        Me.cmbTipoTenda = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTipoTenda = New System.Windows.Forms.Label()
        Me.cmbPosizioneSchermatura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTrasmissione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTrasmissione = New System.Windows.Forms.Label()
        Me.lblTitoloApporti = New DevComponents.DotNetBar.LabelX()
        Me.cmbTrasparenza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.cmbColore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblColore = New System.Windows.Forms.Label()
        Me.cmbPosizioneTenda = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblPosizione = New System.Windows.Forms.Label()
        Me.butRimuoviChiusura = New DevComponents.DotNetBar.ButtonX()
        Me.lblSchermatura = New System.Windows.Forms.Label()
        Me.cmbTipoSchermaturaSolare = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.butRimuoviSchermatura = New DevComponents.DotNetBar.ButtonX()
        Me.chkSenzaSchermatureMobili = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LinkLabel16 = New System.Windows.Forms.LinkLabel()
        Me.lblDistanziatore = New System.Windows.Forms.Label()
        Me.cmbDistanziatore_Vetro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTipoTelaio = New System.Windows.Forms.Label()
        Me.PanelForme = New System.Windows.Forms.Panel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.ButRettangolo = New DevComponents.DotNetBar.ButtonX()
        Me.ButTrapezioSimm = New DevComponents.DotNetBar.ButtonX()
        Me.ButTrapezio = New DevComponents.DotNetBar.ButtonX()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.cmbTipoGeometria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ButTriangolo = New DevComponents.DotNetBar.ButtonX()
        Me.ButPoligono = New DevComponents.DotNetBar.ButtonX()
        Me.ButValoriUtente = New DevComponents.DotNetBar.ButtonX()
        Me.ButCerchio = New DevComponents.DotNetBar.ButtonX()
        Me.ButArcoTriangolare = New DevComponents.DotNetBar.ButtonX()
        Me.ButEllisse = New DevComponents.DotNetBar.ButtonX()
        Me.ButOvale = New DevComponents.DotNetBar.ButtonX()
        Me.ButArcoSestoRibassato = New DevComponents.DotNetBar.ButtonX()
        Me.ButArcoATuttoSesto = New DevComponents.DotNetBar.ButtonX()
        Me.ButArcoSestoAcuto = New DevComponents.DotNetBar.ButtonX()
        Me.cmbTipo_Telaio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.tblBottoni = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmbMaterialeTelaio_Telaio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblMaterialeTelaio = New System.Windows.Forms.Label()
        Me.PanelDrawVetroTelaio = New System.Windows.Forms.Panel()
        Me.PanelDatiVetroTelaio = New System.Windows.Forms.Panel()
        Me.pnlLinkOpzioni = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblTitoloVetroTelaio = New DevComponents.DotNetBar.LabelX()
        Me.butNuovoVetro = New DevComponents.DotNetBar.ButtonX()
        Me.lblStruttura = New System.Windows.Forms.Label()
        Me.cmbNomeOpaca_Vetro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.butCercaVetro = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.nudLastreVetro = New System.Windows.Forms.NumericUpDown()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.cmbRivestimentoVertro = New System.Windows.Forms.ComboBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.txtUso_hApribile = New System.Windows.Forms.NumericUpDown()
        Me.txtUso_Ore = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.txthci = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnDinamico = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.txthri = New System.Windows.Forms.TextBox()
        Me.txthce = New System.Windows.Forms.TextBox()
        Me.txthre = New System.Windows.Forms.TextBox()
        Me.ExpandablePanelCoeff = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelSchedule_Uso = New DevComponents.DotNetBar.ExpandablePanel()
        Me.btnImportaDa = New System.Windows.Forms.ToolStripButton()
        Me.btnScheduleElimina = New System.Windows.Forms.ToolStripButton()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.btnDocumenti = New DevComponents.DotNetBar.ButtonItem()
        Me.butStampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnScheduleDuplica = New System.Windows.Forms.ToolStripButton()
        Me.btnCENED2 = New DevComponents.DotNetBar.ButtonItem()
        Me.butDuplica = New DevComponents.DotNetBar.ButtonItem()
        Me.butElimina = New DevComponents.DotNetBar.ButtonItem()
        Me.cmdRegistra = New DevComponents.DotNetBar.ButtonItem()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.pnlComputo = New System.Windows.Forms.Panel()
        Me.pnlRiempimento = New System.Windows.Forms.Panel()
        Me.ExpandablePanelComputoCAM = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelComputo = New System.Windows.Forms.Panel()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.ListViewRo = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.cmdAiuto = New System.Windows.Forms.Button()
        Me.chkDisCAM = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtRiciclabile = New RensaTra.Controlli.LogicalTextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtRiciclo = New RensaTra.Controlli.LogicalTextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.txtProfonditaTelaio = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.chkTelaioRinnovabile = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.chkRiuso = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.txtRoTelaio = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.ExpandablePanelComputo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelMite = New System.Windows.Forms.Panel()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.txtCostoSchermatura = New RensaTra.Controlli.LogicalTextBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.txtCostoTotale = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.txtCostoIVA = New RensaTra.Controlli.LogicalTextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.txtCostoNonMite = New RensaTra.Controlli.LogicalTextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.txtCostoMite = New RensaTra.Controlli.LogicalTextBox()
        Me.txtMite = New System.Windows.Forms.Label()
        Me.cmbMite = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblMite = New System.Windows.Forms.Label()
        Me.pnlGeometria = New System.Windows.Forms.Panel()
        Me.PanelDrawGeometria = New System.Windows.Forms.Panel()
        Me.PanelDisegnoGeometria = New System.Windows.Forms.Panel()
        Me.PictureGeometria = New System.Windows.Forms.PictureBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlTabSerramento2 = New System.Windows.Forms.Panel()
        Me.pnlTabSerramento1 = New System.Windows.Forms.Panel()
        Me.btnSerramento2 = New DevComponents.DotNetBar.ButtonX()
        Me.btnSerramento1 = New DevComponents.DotNetBar.ButtonX()
        Me.ExpPanelInfo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me._Label1_34 = New System.Windows.Forms.Label()
        Me.txtAreaVetro = New System.Windows.Forms.TextBox()
        Me._Label1_35 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtAreaTotale = New System.Windows.Forms.TextBox()
        Me._Label1_37 = New System.Windows.Forms.Label()
        Me.txtAreaTelaio = New System.Windows.Forms.TextBox()
        Me._Label1_39 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me._Label1_31 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLunghSupVetrata = New System.Windows.Forms.TextBox()
        Me._Label1_28 = New System.Windows.Forms.Label()
        Me.PanelUCalcolata = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButLucchetto = New DevComponents.DotNetBar.ButtonX()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtUw = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtUw_corretta = New RensaTra.Controlli.LogicalHighlighted()
        Me._Label1_47 = New System.Windows.Forms.Label()
        Me.pnlSeparatoreGeometria = New System.Windows.Forms.Panel()
        Me.PanelDatiGeometria = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.TableLayoutSopraSotto = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.cmbMaterialeSopra = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblAltezzaSottoluce = New System.Windows.Forms.Label()
        Me.lblFormaSopraluce = New System.Windows.Forms.Label()
        Me.chkSopraluce = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbFormaSopraluce = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblAltezzaSopraluce = New System.Windows.Forms.Label()
        Me.lblUMSpessoreSottoluce = New System.Windows.Forms.Label()
        Me.lblSpessoreSottoluce = New System.Windows.Forms.Label()
        Me.txtAltezzaSopraluce = New System.Windows.Forms.TextBox()
        Me.chkSopraluceOpaco = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblUMAltezzaSottoluce = New System.Windows.Forms.Label()
        Me.lblLambdaSottoluce = New System.Windows.Forms.Label()
        Me.lblSpessoreSopraluce = New System.Windows.Forms.Label()
        Me.txtAltezzaSottoluce = New System.Windows.Forms.TextBox()
        Me.txtSpessoreSopraluce = New System.Windows.Forms.TextBox()
        Me.chkSottoluce = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSottoluceOpaco = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblUMSpessoreSopraluce = New System.Windows.Forms.Label()
        Me.lblUMAltezzaSopraluce = New System.Windows.Forms.Label()
        Me.txtSpessoreSottoluce = New System.Windows.Forms.TextBox()
        Me.lblLambdaSopraluce = New System.Windows.Forms.Label()
        Me.cmbMaterialeSotto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtLambdaSopraluce = New System.Windows.Forms.TextBox()
        Me.txtLambdaSottoluce = New System.Windows.Forms.TextBox()
        Me.PanelPanesGriglia = New System.Windows.Forms.Panel()
        Me.PanelPanes = New System.Windows.Forms.Panel()
        Me.chkFinestraComplessa = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelPercApribile = New System.Windows.Forms.Panel()
        Me.tipAreaApribile = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label39 = New System.Windows.Forms.Label()
        Me.labelk = New System.Windows.Forms.Label()
        Me.txtUso_Perc = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me._Label1_6 = New System.Windows.Forms.Label()
        Me._Label1_3 = New System.Windows.Forms.Label()
        Me._Label1_17 = New System.Windows.Forms.Label()
        Me._Label1_11 = New System.Windows.Forms.Label()
        Me.txtLarghezza = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.txtLarghezza2 = New System.Windows.Forms.TextBox()
        Me._Label1_5 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.txtAltezza = New System.Windows.Forms.TextBox()
        Me.txtNumLati = New System.Windows.Forms.NumericUpDown()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtAltezza2 = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.txtSpessSup = New System.Windows.Forms.TextBox()
        Me._Label1_9 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtSpessInf = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtSpessLatSinistro = New System.Windows.Forms.TextBox()
        Me._Label1_10 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtSpessLatDestro = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me._Label1_18 = New System.Windows.Forms.Label()
        Me._Label1_21 = New System.Windows.Forms.Label()
        Me.txtSpessDivOrizz = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.txtSpessDivVert = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.cmbNDivVert = New System.Windows.Forms.NumericUpDown()
        Me.cmbNDivOrizz = New System.Windows.Forms.NumericUpDown()
        Me.PanelDisegnoGeometria_Dimensioni = New System.Windows.Forms.Panel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.bi90120 = New DevComponents.DotNetBar.ButtonItem()
        Me.bi110150 = New DevComponents.DotNetBar.ButtonItem()
        Me.bi120130 = New DevComponents.DotNetBar.ButtonItem()
        Me.bi120140 = New DevComponents.DotNetBar.ButtonItem()
        Me.bi120150 = New DevComponents.DotNetBar.ButtonItem()
        Me.bi120220 = New DevComponents.DotNetBar.ButtonItem()
        Me.bi140228 = New DevComponents.DotNetBar.ButtonItem()
        Me.bi60120 = New DevComponents.DotNetBar.ButtonItem()
        Me.bi70120 = New DevComponents.DotNetBar.ButtonItem()
        Me.bi70140 = New DevComponents.DotNetBar.ButtonItem()
        Me.bi70220 = New DevComponents.DotNetBar.ButtonItem()
        Me.bi90220 = New DevComponents.DotNetBar.ButtonItem()
        Me.bi110120 = New DevComponents.DotNetBar.ButtonItem()
        Me.bi110220 = New DevComponents.DotNetBar.ButtonItem()
        Me.bi140220 = New DevComponents.DotNetBar.ButtonItem()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel9 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel10 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel11 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel12 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel13 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel14 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel15 = New System.Windows.Forms.LinkLabel()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.pnlOpzioni = New System.Windows.Forms.Panel()
        Me.PctHelpTipoSerramento = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label32 = New System.Windows.Forms.Label()
        Me.chkIndicatiDallUtente_ValoriFinali = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkIndicatiDallUtente_VetroTelaio = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtNote = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtPercorso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.pnlVerifiche = New System.Windows.Forms.Panel()
        Me.PanelTrasmittanza = New System.Windows.Forms.Panel()
        Me.PanelVerifiche = New System.Windows.Forms.Panel()
        Me.PanelPrimoSecondo = New System.Windows.Forms.Panel()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me._Label1_51 = New System.Windows.Forms.Label()
        Me._lblDoppio_0 = New System.Windows.Forms.Label()
        Me.txtUw_Secondo = New System.Windows.Forms.TextBox()
        Me.txtUw_Primo = New System.Windows.Forms.TextBox()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.chkVerificaGgl = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbClassePerm = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.tipIntervento = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipVerificheAuto = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtboxUprima = New System.Windows.Forms.TextBox()
        Me.LabelUprimaW = New System.Windows.Forms.Label()
        Me.LabelUprima = New System.Windows.Forms.Label()
        Me.cmbComune = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbLimiti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkTrasmittanzaSerramento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbAnno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.chkIntervento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.pnlVetroScherm = New System.Windows.Forms.Panel()
        Me.pnlSeparatoreVetroScherm = New System.Windows.Forms.Panel()
        Me.pnlProfiloUso = New System.Windows.Forms.Panel()
        Me.pnlLinkApertura = New System.Windows.Forms.Panel()
        Me.llApertura = New System.Windows.Forms.LinkLabel()
        Me.pnlLinkCoefficenti = New System.Windows.Forms.Panel()
        Me.llCoefficienti = New System.Windows.Forms.LinkLabel()
        Me.ExpandablePanelSchedule_Schermature = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelSchedule_Schermature = New System.Windows.Forms.Panel()
        Me.PanelSchedule_Top = New System.Windows.Forms.Panel()
        Me.lstSchedule = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.btnScheduleNew = New System.Windows.Forms.ToolStripButton()
        Me.btnScheduleModifica = New System.Windows.Forms.ToolStripButton()
        Me.pnlCalcoloDinamico = New System.Windows.Forms.Panel()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.pnlCassoPonti = New System.Windows.Forms.Panel()
        Me.PanelDrawDispersioni = New System.Windows.Forms.Panel()
        Me.pnlSeparatoreCassoPonti = New System.Windows.Forms.Panel()
        Me.PanelImmagine = New System.Windows.Forms.Panel()
        Me.pctImmagine = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNuova_copertina = New System.Windows.Forms.ToolStripButton()
        Me.btnModifica_Copertina = New System.Windows.Forms.ToolStripButton()
        Me.btnEliminaCopertina = New System.Windows.Forms.ToolStripButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.panelTabComputo = New System.Windows.Forms.Panel()
        Me.panelTabProfili = New System.Windows.Forms.Panel()
        Me.panelTabVerifiche = New System.Windows.Forms.Panel()
        Me.panelTabCassoPonti = New System.Windows.Forms.Panel()
        Me.panelTabVetroScherm = New System.Windows.Forms.Panel()
        Me.panelTabGeometria = New System.Windows.Forms.Panel()
        Me.btnTabComputo = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabProfili = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabVerifiche = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabCassoPonti = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabVetroScherm = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabGeometria = New DevComponents.DotNetBar.ButtonX()
        Me.pnlToppeira = New System.Windows.Forms.Panel()
        Me.txtCodice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Checkprf = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btnColore = New System.Windows.Forms.Button()
        Me.cmbDisperdeVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.btnCondividi = New DevComponents.DotNetBar.ButtonItem()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me._Label8_1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ExpPanelResistenzaTermica.SuspendLayout()
        Me.PanelRs.SuspendLayout()
        CType(Me.PctFshut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpPanelOpAvanzate.SuspendLayout()
        Me.pnlOpzioniAvanzate.SuspendLayout()
        Me.Panel_SchermaturaTenda.SuspendLayout()
        Me.Panel_SchermaturaAltro.SuspendLayout()
        Me.PanelDichiarati.SuspendLayout()
        CType(Me.PctEmissivita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSchermature.SuspendLayout()
        Me.PanelForme.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.tblBottoni.SuspendLayout()
        Me.PanelDatiVetroTelaio.SuspendLayout()
        Me.pnlLinkOpzioni.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.nudLastreVetro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUso_hApribile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUso_Ore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel16.SuspendLayout()
        Me.ExpandablePanelCoeff.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.ExpandablePanelSchedule_Uso.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.pnlComputo.SuspendLayout()
        Me.ExpandablePanelComputoCAM.SuspendLayout()
        Me.PanelComputo.SuspendLayout()
        Me.ExpandablePanelComputo.SuspendLayout()
        Me.PanelMite.SuspendLayout()
        Me.pnlGeometria.SuspendLayout()
        Me.PanelDrawGeometria.SuspendLayout()
        Me.PanelDisegnoGeometria.SuspendLayout()
        CType(Me.PictureGeometria, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.ExpPanelInfo.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.PanelUCalcolata.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.PanelDatiGeometria.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.TableLayoutSopraSotto.SuspendLayout()
        Me.PanelPanes.SuspendLayout()
        Me.PanelPercApribile.SuspendLayout()
        CType(Me.tipAreaApribile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUso_Perc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel18.SuspendLayout()
        CType(Me.txtNumLati, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNDivVert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNDivOrizz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDisegnoGeometria_Dimensioni.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlOpzioni.SuspendLayout()
        CType(Me.PctHelpTipoSerramento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlVerifiche.SuspendLayout()
        Me.PanelTrasmittanza.SuspendLayout()
        Me.PanelVerifiche.SuspendLayout()
        Me.PanelPrimoSecondo.SuspendLayout()
        CType(Me.tipIntervento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipVerificheAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlVetroScherm.SuspendLayout()
        Me.pnlProfiloUso.SuspendLayout()
        Me.pnlLinkApertura.SuspendLayout()
        Me.pnlLinkCoefficenti.SuspendLayout()
        Me.ExpandablePanelSchedule_Schermature.SuspendLayout()
        Me.PanelSchedule_Schermature.SuspendLayout()
        Me.PanelSchedule_Top.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.pnlCalcoloDinamico.SuspendLayout()
        Me.pnlCassoPonti.SuspendLayout()
        Me.PanelImmagine.SuspendLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlToppeira.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExpPanelResistenzaTermica
        '
        Me.ExpPanelResistenzaTermica.AutoSize = True
        Me.ExpPanelResistenzaTermica.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpPanelResistenzaTermica.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpPanelResistenzaTermica.Controls.Add(Me.PanelRs)
        Me.ExpPanelResistenzaTermica.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpPanelResistenzaTermica.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpPanelResistenzaTermica.HideControlsWhenCollapsed = True
        Me.ExpPanelResistenzaTermica.Location = New System.Drawing.Point(1, 417)
        Me.ExpPanelResistenzaTermica.Name = "ExpPanelResistenzaTermica"
        Me.ExpPanelResistenzaTermica.Size = New System.Drawing.Size(486, 191)
        '
        '
        '
        Me.ExpPanelResistenzaTermica.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelResistenzaTermica.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelResistenzaTermica.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelResistenzaTermica.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelResistenzaTermica.Style.GradientAngle = 90
        Me.ExpPanelResistenzaTermica.TabIndex = 3
        '
        '
        '
        Me.ExpPanelResistenzaTermica.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelResistenzaTermica.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelResistenzaTermica.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpPanelResistenzaTermica.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelResistenzaTermica.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelResistenzaTermica.TitleStyle.GradientAngle = 90
        Me.ExpPanelResistenzaTermica.TitleText = "Resistenza termica dell'intercapedine"
        Me.ExpPanelResistenzaTermica.Visible = False
        '
        'PanelRs
        '
        Me.PanelRs.AutoSize = True
        Me.PanelRs.BackColor = System.Drawing.Color.White
        Me.PanelRs.Controls.Add(Me.LabelX3)
        Me.PanelRs.Controls.Add(Me.cmbEmissivitaRs)
        Me.PanelRs.Controls.Add(Me.cmbSpessoreIntercapedine)
        Me.PanelRs.Controls.Add(Me.Label57)
        Me.PanelRs.Controls.Add(Me.Label49)
        Me.PanelRs.Controls.Add(Me.txtRs)
        Me.PanelRs.Controls.Add(Me.Label50)
        Me.PanelRs.Controls.Add(Me.Label45)
        Me.PanelRs.Controls.Add(Me.RadioTrattate)
        Me.PanelRs.Controls.Add(Me.RadioNonTrattate)
        Me.PanelRs.Controls.Add(Me.Label28)
        Me.PanelRs.Controls.Add(Me.Label44)
        Me.PanelRs.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRs.Location = New System.Drawing.Point(0, 26)
        Me.PanelRs.Name = "PanelRs"
        Me.PanelRs.Size = New System.Drawing.Size(486, 165)
        Me.PanelRs.TabIndex = 4
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX3.Location = New System.Drawing.Point(10, 6)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(447, 23)
        Me.LabelX3.TabIndex = 20
        Me.LabelX3.Text = "Resistenza termica dell'intercapedine"
        '
        'cmbEmissivitaRs
        '
        Me.cmbEmissivitaRs.DisplayMember = "Text"
        Me.cmbEmissivitaRs.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEmissivitaRs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmissivitaRs.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbEmissivitaRs.ForeColor = System.Drawing.Color.Black
        Me.cmbEmissivitaRs.FormattingEnabled = True
        Me.cmbEmissivitaRs.ItemHeight = 19
        Me.cmbEmissivitaRs.Location = New System.Drawing.Point(131, 100)
        Me.cmbEmissivitaRs.Name = "cmbEmissivitaRs"
        Me.cmbEmissivitaRs.Size = New System.Drawing.Size(70, 25)
        Me.cmbEmissivitaRs.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbEmissivitaRs.TabIndex = 6
        '
        'cmbSpessoreIntercapedine
        '
        Me.cmbSpessoreIntercapedine.DisplayMember = "Text"
        Me.cmbSpessoreIntercapedine.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSpessoreIntercapedine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSpessoreIntercapedine.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbSpessoreIntercapedine.ForeColor = System.Drawing.Color.Black
        Me.cmbSpessoreIntercapedine.FormattingEnabled = True
        Me.cmbSpessoreIntercapedine.ItemHeight = 19
        Me.cmbSpessoreIntercapedine.Location = New System.Drawing.Point(131, 39)
        Me.cmbSpessoreIntercapedine.Name = "cmbSpessoreIntercapedine"
        Me.cmbSpessoreIntercapedine.Size = New System.Drawing.Size(70, 25)
        Me.cmbSpessoreIntercapedine.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbSpessoreIntercapedine.TabIndex = 1
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.Color.White
        Me.Label57.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label57.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label57.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label57.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label57.Location = New System.Drawing.Point(21, 140)
        Me.Label57.Name = "Label57"
        Me.Label57.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label57.Size = New System.Drawing.Size(98, 19)
        Me.Label57.TabIndex = 7
        Me.Label57.Text = "Coefficiente Rs"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.Color.White
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label49.Location = New System.Drawing.Point(209, 140)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label49.Size = New System.Drawing.Size(52, 19)
        Me.Label49.TabIndex = 10
        Me.Label49.Text = "m²K/W"
        '
        'txtRs
        '
        Me.txtRs.AcceptsReturn = True
        Me.txtRs.BackColor = System.Drawing.Color.White
        Me.txtRs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRs.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtRs.ForeColor = System.Drawing.Color.Black
        Me.txtRs.Location = New System.Drawing.Point(131, 137)
        Me.txtRs.MaxLength = 0
        Me.txtRs.Name = "txtRs"
        Me.txtRs.ReadOnly = True
        Me.txtRs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRs.Size = New System.Drawing.Size(70, 25)
        Me.txtRs.TabIndex = 9
        Me.txtRs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Symbol", 11.25!)
        Me.Label50.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label50.Location = New System.Drawing.Point(21, 105)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(17, 19)
        Me.Label50.TabIndex = 5
        Me.Label50.Text = "e"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.White
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label45.Location = New System.Drawing.Point(21, 72)
        Me.Label45.Name = "Label45"
        Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label45.Size = New System.Drawing.Size(60, 19)
        Me.Label45.TabIndex = 2
        Me.Label45.Text = "Superfici"
        '
        'RadioTrattate
        '
        Me.RadioTrattate.AutoSize = True
        Me.RadioTrattate.BackColor = System.Drawing.Color.White
        Me.RadioTrattate.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioTrattate.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RadioTrattate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioTrattate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioTrattate.Location = New System.Drawing.Point(230, 70)
        Me.RadioTrattate.Name = "RadioTrattate"
        Me.RadioTrattate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioTrattate.Size = New System.Drawing.Size(128, 23)
        Me.RadioTrattate.TabIndex = 4
        Me.RadioTrattate.TabStop = True
        Me.RadioTrattate.Text = "una sola trattata"
        Me.RadioTrattate.UseVisualStyleBackColor = False
        '
        'RadioNonTrattate
        '
        Me.RadioNonTrattate.AutoSize = True
        Me.RadioNonTrattate.BackColor = System.Drawing.Color.White
        Me.RadioNonTrattate.Checked = True
        Me.RadioNonTrattate.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioNonTrattate.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RadioNonTrattate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioNonTrattate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioNonTrattate.Location = New System.Drawing.Point(131, 70)
        Me.RadioNonTrattate.Name = "RadioNonTrattate"
        Me.RadioNonTrattate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioNonTrattate.Size = New System.Drawing.Size(101, 23)
        Me.RadioNonTrattate.TabIndex = 3
        Me.RadioNonTrattate.TabStop = True
        Me.RadioNonTrattate.Text = "non trattate"
        Me.RadioNonTrattate.UseVisualStyleBackColor = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.White
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(217, 39)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(218, 19)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Spessore dell'intercapedine d'aria"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.White
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label44.Location = New System.Drawing.Point(21, 39)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(63, 19)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "Spessore"
        '
        'cmbTipoTapparella
        '
        Me.cmbTipoTapparella.DisplayMember = "Text"
        Me.cmbTipoTapparella.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoTapparella.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoTapparella.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoTapparella.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoTapparella.FormattingEnabled = True
        Me.cmbTipoTapparella.ItemHeight = 19
        Me.cmbTipoTapparella.Location = New System.Drawing.Point(163, 96)
        Me.cmbTipoTapparella.Name = "cmbTipoTapparella"
        Me.cmbTipoTapparella.Size = New System.Drawing.Size(266, 25)
        Me.cmbTipoTapparella.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoTapparella.TabIndex = 1
        '
        'lblTipologia
        '
        Me.lblTipologia.AutoSize = True
        Me.lblTipologia.BackColor = System.Drawing.Color.White
        Me.lblTipologia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTipologia.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblTipologia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTipologia.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTipologia.Location = New System.Drawing.Point(21, 100)
        Me.lblTipologia.Name = "lblTipologia"
        Me.lblTipologia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTipologia.Size = New System.Drawing.Size(121, 19)
        Me.lblTipologia.TabIndex = 0
        Me.lblTipologia.Text = "Materiale chiusura"
        '
        'PctFshut
        '
        Me.PctFshut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PctFshut.Image = My.Resources.Resources.help_16
        Me.PctFshut.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PctFshut.Location = New System.Drawing.Point(100, 427)
        Me.PctFshut.Name = "PctFshut"
        Me.PctFshut.Size = New System.Drawing.Size(16, 16)
        Me.PctFshut.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PctFshut.TabIndex = 729
        Me.PctFshut.TabStop = False
        '
        'txtDR
        '
        Me.txtDR.AcceptsReturn = True
        Me.txtDR.BackColor = System.Drawing.Color.White
        Me.txtDR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDR.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtDR.ForeColor = System.Drawing.Color.Black
        Me.txtDR.Location = New System.Drawing.Point(128, 455)
        Me.txtDR.MaxLength = 0
        Me.txtDR.Name = "txtDR"
        Me.txtDR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDR.Size = New System.Drawing.Size(70, 25)
        Me.txtDR.TabIndex = 8
        Me.txtDR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkSenzaChiusureOscuranti
        '
        Me.chkSenzaChiusureOscuranti.AutoSize = True
        Me.chkSenzaChiusureOscuranti.BackColor = System.Drawing.Color.White
        Me.chkSenzaChiusureOscuranti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSenzaChiusureOscuranti.Location = New System.Drawing.Point(288, 102)
        Me.chkSenzaChiusureOscuranti.Name = "chkSenzaChiusureOscuranti"
        Me.chkSenzaChiusureOscuranti.Size = New System.Drawing.Size(142, 17)
        Me.chkSenzaChiusureOscuranti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSenzaChiusureOscuranti.TabIndex = 10
        Me.chkSenzaChiusureOscuranti.Text = "Senza chiusure oscuranti"
        Me.chkSenzaChiusureOscuranti.Visible = False
        '
        'cmbPermeabilita
        '
        Me.cmbPermeabilita.DisplayMember = "Text"
        Me.cmbPermeabilita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPermeabilita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPermeabilita.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbPermeabilita.ForeColor = System.Drawing.Color.Black
        Me.cmbPermeabilita.FormattingEnabled = True
        Me.cmbPermeabilita.ItemHeight = 19
        Me.cmbPermeabilita.Location = New System.Drawing.Point(163, 127)
        Me.cmbPermeabilita.Name = "cmbPermeabilita"
        Me.cmbPermeabilita.Size = New System.Drawing.Size(266, 25)
        Me.cmbPermeabilita.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPermeabilita.TabIndex = 1
        '
        'lblChiusureOscuranti
        '
        Me.lblChiusureOscuranti.AutoSize = True
        Me.lblChiusureOscuranti.BackColor = System.Drawing.Color.White
        Me.lblChiusureOscuranti.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChiusureOscuranti.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblChiusureOscuranti.ForeColor = System.Drawing.Color.Black
        Me.lblChiusureOscuranti.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblChiusureOscuranti.Location = New System.Drawing.Point(22, 428)
        Me.lblChiusureOscuranti.Name = "lblChiusureOscuranti"
        Me.lblChiusureOscuranti.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChiusureOscuranti.Size = New System.Drawing.Size(0, 13)
        Me.lblChiusureOscuranti.TabIndex = 172
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(206, 458)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(52, 19)
        Me.Label24.TabIndex = 9
        Me.Label24.Text = "m²K/W"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(207, 426)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(275, 19)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "Frazione oraria utilizzo chiusura oscurante"
        '
        '_Label1_15
        '
        Me._Label1_15.AutoSize = True
        Me._Label1_15.BackColor = System.Drawing.Color.White
        Me._Label1_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_15.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me._Label1_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_15.Location = New System.Drawing.Point(275, 458)
        Me._Label1_15.Name = "_Label1_15"
        Me._Label1_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_15.Size = New System.Drawing.Size(197, 19)
        Me._Label1_15.TabIndex = 6
        Me._Label1_15.Text = "Resistenza termica aggiuntiva"
        '
        '_Label7_3
        '
        Me._Label7_3.AutoSize = True
        Me._Label7_3.BackColor = System.Drawing.Color.White
        Me._Label7_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me._Label7_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label7_3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label7_3.Location = New System.Drawing.Point(97, 461)
        Me._Label7_3.Name = "_Label7_3"
        Me._Label7_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_3.Size = New System.Drawing.Size(21, 13)
        Me._Label7_3.TabIndex = 7
        Me._Label7_3.Text = "ΔR"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Segoe UI", 6.75!)
        Call InitializeComponentPart2()
        Call InitializeComponentPart3()
        Call InitializeComponentPart4()
        Call InitializeComponentPart5()
        Call InitializeComponentPart6()
        Call InitializeComponentPart7()
        Call InitializeComponentPart8()
    End Sub

End Class
