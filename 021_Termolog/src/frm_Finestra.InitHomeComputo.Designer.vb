Partial Class frm_Finestra
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Finestra))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Checkprf = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btnColore = New System.Windows.Forms.Button()
        Me.chkRiuso = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTelaioRinnovabile = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.chkIndicatiDallUtente_VetroTelaio = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkIndicatiDallUtente_ValoriFinali = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtSchedule_UwOFF = New System.Windows.Forms.TextBox()
        Me.txtSchedule_UwON = New System.Windows.Forms.TextBox()
        Me.txtSchedule_TauOFF = New System.Windows.Forms.TextBox()
        Me.txtSchedule_TauON = New System.Windows.Forms.TextBox()
        Me.txtProfonditaTelaio = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me._Label8_1 = New System.Windows.Forms.Label()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageHome = New System.Windows.Forms.TabPage()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.PanelImmagine = New System.Windows.Forms.Panel()
        Me.pctImmagine = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNuova_copertina = New System.Windows.Forms.ToolStripButton()
        Me.btnModifica_Copertina = New System.Windows.Forms.ToolStripButton()
        Me.btnEliminaCopertina = New System.Windows.Forms.ToolStripButton()
        Me.PanelNome = New System.Windows.Forms.Panel()
        Me.ExpandablePanelComputo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelMite = New System.Windows.Forms.Panel()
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
        Me.ExpandablePanelComputoCAM = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelComputo = New System.Windows.Forms.Panel()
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
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.txtRoTelaio = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.ExpandablePanelTrasmittanza = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelTrasmittanza = New System.Windows.Forms.Panel()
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
        Me.ExpandablePanelDatiGenerali = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelDatiGenerali = New System.Windows.Forms.Panel()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCodice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNote = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PctHelpTipoSerramento = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me._Label1_0 = New System.Windows.Forms.Label()
        Me.txtPercorso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.cmbDisperdeVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TabPageGeometria = New System.Windows.Forms.TabPage()
        Me.PanelDrawGeometria = New System.Windows.Forms.Panel()
        Me.PanelDisegnoGeometria = New System.Windows.Forms.Panel()
        Me.PictureGeometria = New System.Windows.Forms.PictureBox()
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
        Me._Label1_47 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtUw = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtUw_corretta = New RensaTra.Controlli.LogicalHighlighted()
        Me.PanelVerifiche = New System.Windows.Forms.Panel()
        Me.PanelPrimoSecondo = New System.Windows.Forms.Panel()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me._Label1_51 = New System.Windows.Forms.Label()
        Me._lblDoppio_0 = New System.Windows.Forms.Label()
        Me.txtUw_Secondo = New System.Windows.Forms.TextBox()
        Me.txtUw_Primo = New System.Windows.Forms.TextBox()
        Me.PanelPrimoSecondoGeometria = New System.Windows.Forms.Panel()
        Me.LinkLabelPrimoSecondo_GEOMETRIA = New System.Windows.Forms.LinkLabel()
        Me.lblTitolo_GEOMETRIA = New System.Windows.Forms.Label()
        Me.PanelDatiGeometria = New System.Windows.Forms.Panel()
        Me.GradientPanel3 = New System.Windows.Forms.Panel()
        Me.ExpPanelSopraSotto = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAltezzaSottoluce = New System.Windows.Forms.Label()
        Me.lblFormaSopraluce = New System.Windows.Forms.Label()
        Me.chkSopraluce = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbFormaSopraluce = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblAltezzaSopraluce = New System.Windows.Forms.Label()
        Me.lblUMSpessoreSottoluce = New System.Windows.Forms.Label()
        Me.lblSpessoreSottoluce = New System.Windows.Forms.Label()
        Me.txtAltezzaSopraluce = New System.Windows.Forms.TextBox()
        Me.lblUMLambdaSottoluce = New System.Windows.Forms.Label()
        Me.chkSopraluceOpaco = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblLambdaSopraluce = New System.Windows.Forms.Label()
        Me.txtLambdaSottoluce = New System.Windows.Forms.TextBox()
        Me.lblUMAltezzaSottoluce = New System.Windows.Forms.Label()
        Me.lblLambdaSottoluce = New System.Windows.Forms.Label()
        Me.lblSpessoreSopraluce = New System.Windows.Forms.Label()
        Me.txtAltezzaSottoluce = New System.Windows.Forms.TextBox()
        Me.txtSpessoreSopraluce = New System.Windows.Forms.TextBox()
        Me.chkSottoluce = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtLambdaSopraluce = New System.Windows.Forms.TextBox()
        Me.chkSottoluceOpaco = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblUMSpessoreSopraluce = New System.Windows.Forms.Label()
        Me.lblUMLambdaSopraluce = New System.Windows.Forms.Label()
        Me.lblUMAltezzaSopraluce = New System.Windows.Forms.Label()
        Me.txtSpessoreSottoluce = New System.Windows.Forms.TextBox()
        Me.ExpPanelForma = New DevComponents.DotNetBar.ExpandablePanel()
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
        Me.PanelForme = New System.Windows.Forms.Panel()
        Me.ButRettangolo = New DevComponents.DotNetBar.ButtonX()
        Me.ButTrapezioSimm = New DevComponents.DotNetBar.ButtonX()
        Me.ButTrapezio = New DevComponents.DotNetBar.ButtonX()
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
        Me.cmbTipoGeometria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.TabPageVetroETElaio = New System.Windows.Forms.TabPage()
        Me.PanelDrawVetroTelaio = New System.Windows.Forms.Panel()
        Me.PanelDatiVetroTelaio = New System.Windows.Forms.Panel()
        Me.ExpPanelTelaio = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ButLucchetto2C = New DevComponents.DotNetBar.ButtonX()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.cmbSpessore_Telaio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTelaio_UNI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtUf = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbTipo_Telaio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblSpessoreDistanza10077 = New System.Windows.Forms.Label()
        Me._Label1_40 = New System.Windows.Forms.Label()
        Me.cmbMaterialeTelaio_Telaio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label22 = New System.Windows.Forms.Label()
        Me._Label1_27 = New System.Windows.Forms.Label()
        Me.ExpPanelTrasmittanzaLineica = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ButLucchetto2B = New DevComponents.DotNetBar.ButtonX()
        Me._Label1_41 = New System.Windows.Forms.Label()
        Me._Label1_26 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtPsi_g = New RensaTra.Controlli.LogicalTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cmbProprieta_Vetro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbMaterialeTelaio_Vetro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbDistanziatore_Vetro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me._Label7_5 = New System.Windows.Forms.Label()
        Me.ExpPanelSuperficieVetrata = New DevComponents.DotNetBar.ExpandablePanel()
        Me.btnCopiaSupVetrata = New DevComponents.DotNetBar.ButtonX()
        Me._Label7_0 = New System.Windows.Forms.Label()
        Me.txtUg = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbNomeOpaca_Vetro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me._Label1_29 = New System.Windows.Forms.Label()
        Me._Label7_1 = New System.Windows.Forms.Label()
        Me.ButLucchetto2A = New DevComponents.DotNetBar.ButtonX()
        Me._Label1_33 = New System.Windows.Forms.Label()
        Me.PctEmissivita = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtEpsilon = New System.Windows.Forms.TextBox()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.butCercaVetro = New DevComponents.DotNetBar.ButtonX()
        Me._Label1_36 = New System.Windows.Forms.Label()
        Me.butNuovoVetro = New DevComponents.DotNetBar.ButtonX()
        Me.TabPageApportiSolari = New System.Windows.Forms.TabPage()
        Me.PanelDrawApporti = New System.Windows.Forms.Panel()
        Me.PanelApportiSolari = New System.Windows.Forms.Panel()
        Me.ExpPanelResistenzaTermica = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelRs = New System.Windows.Forms.Panel()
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
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.ExpPanelChiusure = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.butRimuoviChiusura = New DevComponents.DotNetBar.ButtonX()
        Me.chkSenzaChiusureOscuranti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelTapparelle = New System.Windows.Forms.Panel()
        Me.PctFshut = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtDR = New System.Windows.Forms.TextBox()
        Me.cmbPermeabilita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblChiusureOscuranti = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me._Label1_15 = New System.Windows.Forms.Label()
        Me._Label7_3 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtFshut = New System.Windows.Forms.TextBox()
        Me.cmbTipoTapparella = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me._Label1_30 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ExpPanelSchermature = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelSchermatureMobili = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel_SchermaturaTenda = New System.Windows.Forms.Panel()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtggl_sh_SU_ggl = New System.Windows.Forms.TextBox()
        Me.Panel_SchermaturaAltro = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.txtggl_sh_d = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtggl_sh_b = New System.Windows.Forms.TextBox()
        Me.CtrFinestraSchermature1 = New Termolog.ctrFinestraSchermature()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.cmbTipoSchermaturaSolare = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkSenzaSchermatureMobili = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.butRimuoviSchermatura = New DevComponents.DotNetBar.ButtonX()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.ExpPanelTrasmittanzaDiEnergiaSol = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel8 = New System.Windows.Forms.Panel()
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
        Me.txtTauTrasm = New System.Windows.Forms.TextBox()
        Me.lblCoeffTrasmVetro = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtg_gl_n = New System.Windows.Forms.TextBox()
        Me.cmbTipoVetro_Coeff_Trasm_Solare = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me._Label7_4 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.TabPageDispersioniAssociate = New System.Windows.Forms.TabPage()
        Me.PanelDrawDispersioni = New System.Windows.Forms.Panel()
        Me.TabPageSchedule = New System.Windows.Forms.TabPage()
        Me.ExpandablePanelSchedule_Schermature = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelSchedule_Schermature = New System.Windows.Forms.Panel()
        Me.PanelSchedule_SchermatureBottom = New System.Windows.Forms.Panel()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.PanelSchedule_Uw = New System.Windows.Forms.Panel()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.PanelSchedule_Tau = New System.Windows.Forms.Panel()
        Me.PanelSchedule_Soglia = New System.Windows.Forms.Panel()
        Me.txtTimeShift = New System.Windows.Forms.TextBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.txtISoglia_max = New System.Windows.Forms.TextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.txtISoglia_min = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.cmbSchedule_ControlloSchermature = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkTau = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dataEnd = New System.Windows.Forms.DateTimePicker()
        Me.dataStart = New System.Windows.Forms.DateTimePicker()
        Me.txtSchedule_Nome = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.gridSchedule = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelSchedule_Top = New System.Windows.Forms.Panel()
        Me.lstSchedule = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.btnScheduleNew = New System.Windows.Forms.ToolStripButton()
        Me.btnScheduleDuplica = New System.Windows.Forms.ToolStripButton()
        Me.btnScheduleElimina = New System.Windows.Forms.ToolStripButton()
        Me.btnImportaDa = New System.Windows.Forms.ToolStripButton()
        Me.ExpandablePanelSchedule_Uso = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.nudLastreVetro = New System.Windows.Forms.NumericUpDown()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.cmbRivestimentoVertro = New System.Windows.Forms.ComboBox()
        Me.txtUso_hApribile = New System.Windows.Forms.NumericUpDown()
        Me.txtUso_Ore = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ExpandablePanelCoeff = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.btnDinamico = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.txthci = New System.Windows.Forms.TextBox()
        Me.txthri = New System.Windows.Forms.TextBox()
        Me.txthce = New System.Windows.Forms.TextBox()
        Me.txthre = New System.Windows.Forms.TextBox()
        Me.TabPageEstivo = New System.Windows.Forms.TabPage()
        Me.TabPageDocumenti = New System.Windows.Forms.TabPage()
        Me.tblBottoni = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.cmdRegistra = New DevComponents.DotNetBar.ButtonItem()
        Me.butElimina = New DevComponents.DotNetBar.ButtonItem()
        Me.butDuplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondividi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCENED2 = New DevComponents.DotNetBar.ButtonItem()
        Me.butStampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDocumenti = New DevComponents.DotNetBar.ButtonItem()
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPageHome.SuspendLayout()
        Me.PanelImmagine.SuspendLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelNome.SuspendLayout()
        Me.ExpandablePanelComputo.SuspendLayout()
        Me.PanelMite.SuspendLayout()
        Me.ExpandablePanelComputoCAM.SuspendLayout()
        Me.PanelComputo.SuspendLayout()
        Me.ExpandablePanelTrasmittanza.SuspendLayout()
        Me.PanelTrasmittanza.SuspendLayout()
        CType(Me.tipIntervento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipVerificheAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelDatiGenerali.SuspendLayout()
        Me.PanelDatiGenerali.SuspendLayout()
        CType(Me.PctHelpTipoSerramento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageGeometria.SuspendLayout()
        Me.PanelDrawGeometria.SuspendLayout()
        Me.PanelDisegnoGeometria.SuspendLayout()
        CType(Me.PictureGeometria, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpPanelInfo.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.PanelUCalcolata.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.PanelVerifiche.SuspendLayout()
        Me.PanelPrimoSecondo.SuspendLayout()
        Me.PanelPrimoSecondoGeometria.SuspendLayout()
        Me.PanelDatiGeometria.SuspendLayout()
        Me.GradientPanel3.SuspendLayout()
        Me.ExpPanelSopraSotto.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ExpPanelForma.SuspendLayout()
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
        Me.PanelForme.SuspendLayout()
        Me.TabPageVetroETElaio.SuspendLayout()
        Me.PanelDatiVetroTelaio.SuspendLayout()
        Me.ExpPanelTelaio.SuspendLayout()
        Me.ExpPanelTrasmittanzaLineica.SuspendLayout()
        Me.ExpPanelSuperficieVetrata.SuspendLayout()
        CType(Me.PctEmissivita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageApportiSolari.SuspendLayout()
        Me.PanelApportiSolari.SuspendLayout()
        Me.ExpPanelResistenzaTermica.SuspendLayout()
        Me.PanelRs.SuspendLayout()
        Me.ExpPanelChiusure.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.PanelTapparelle.SuspendLayout()
        CType(Me.PctFshut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpPanelSchermature.SuspendLayout()
        Me.PanelSchermatureMobili.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel_SchermaturaTenda.SuspendLayout()
        Me.Panel_SchermaturaAltro.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.ExpPanelTrasmittanzaDiEnergiaSol.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.TabPageDispersioniAssociate.SuspendLayout()
        Me.TabPageSchedule.SuspendLayout()
        Me.ExpandablePanelSchedule_Schermature.SuspendLayout()
        Me.PanelSchedule_Schermature.SuspendLayout()
        Me.PanelSchedule_SchermatureBottom.SuspendLayout()
        Me.PanelSchedule_Uw.SuspendLayout()
        Me.PanelSchedule_Tau.SuspendLayout()
        Me.PanelSchedule_Soglia.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        CType(Me.gridSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSchedule_Top.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ExpandablePanelSchedule_Uso.SuspendLayout()
        Me.Panel15.SuspendLayout()
        CType(Me.nudLastreVetro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUso_hApribile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUso_Ore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelCoeff.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.tblBottoni.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'Checkprf
        '
        Me.Checkprf.BackColor = System.Drawing.Color.White
        Me.Checkprf.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Checkprf.CheckBoxImageChecked = My.Resources.Resources.FavoriteStar_16x16
        Me.Checkprf.CheckBoxImageUnChecked = My.Resources.Resources.NOFavoriteStar_16x16
        Me.Checkprf.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Checkprf, "Checkprf")
        Me.Checkprf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Checkprf.Name = "Checkprf"
        Me.Checkprf.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.Checkprf, resources.GetString("Checkprf.ToolTip"))
        '
        'btnColore
        '
        Me.btnColore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnColore.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnColore, "btnColore")
        Me.btnColore.Name = "btnColore"
        Me.ToolTip1.SetToolTip(Me.btnColore, resources.GetString("btnColore.ToolTip"))
        Me.btnColore.UseVisualStyleBackColor = True
        '
        'chkRiuso
        '
        resources.ApplyResources(Me.chkRiuso, "chkRiuso")
        Me.chkRiuso.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRiuso.FocusCuesEnabled = False
        Me.chkRiuso.Name = "chkRiuso"
        Me.chkRiuso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.chkRiuso, resources.GetString("chkRiuso.ToolTip"))
        '
        'chkTelaioRinnovabile
        '
        resources.ApplyResources(Me.chkTelaioRinnovabile, "chkTelaioRinnovabile")
        Me.chkTelaioRinnovabile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTelaioRinnovabile.FocusCuesEnabled = False
        Me.chkTelaioRinnovabile.Name = "chkTelaioRinnovabile"
        Me.chkTelaioRinnovabile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.chkTelaioRinnovabile, resources.GetString("chkTelaioRinnovabile.ToolTip"))
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.cmbTipo, DevComponents.DotNetBar.eAmbientSettings.All)
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Items.AddRange(New Object() {Me.ComboItem9, Me.ComboItem10})
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.cmbTipo, resources.GetString("cmbTipo.ToolTip"))
        '
        'ComboItem9
        '
        resources.ApplyResources(Me.ComboItem9, "ComboItem9")
        '
        'ComboItem10
        '
        resources.ApplyResources(Me.ComboItem10, "ComboItem10")
        '
        'chkIndicatiDallUtente_VetroTelaio
        '
        resources.ApplyResources(Me.chkIndicatiDallUtente_VetroTelaio, "chkIndicatiDallUtente_VetroTelaio")
        Me.chkIndicatiDallUtente_VetroTelaio.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIndicatiDallUtente_VetroTelaio.FocusCuesEnabled = False
        Me.chkIndicatiDallUtente_VetroTelaio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndicatiDallUtente_VetroTelaio.Name = "chkIndicatiDallUtente_VetroTelaio"
        Me.chkIndicatiDallUtente_VetroTelaio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.chkIndicatiDallUtente_VetroTelaio, resources.GetString("chkIndicatiDallUtente_VetroTelaio.ToolTip"))
        '
        'chkIndicatiDallUtente_ValoriFinali
        '
        resources.ApplyResources(Me.chkIndicatiDallUtente_ValoriFinali, "chkIndicatiDallUtente_ValoriFinali")
        Me.chkIndicatiDallUtente_ValoriFinali.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIndicatiDallUtente_ValoriFinali.FocusCuesEnabled = False
        Me.chkIndicatiDallUtente_ValoriFinali.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndicatiDallUtente_ValoriFinali.Name = "chkIndicatiDallUtente_ValoriFinali"
        Me.chkIndicatiDallUtente_ValoriFinali.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.chkIndicatiDallUtente_ValoriFinali, resources.GetString("chkIndicatiDallUtente_ValoriFinali.ToolTip"))
        '
        'txtSchedule_UwOFF
        '
        resources.ApplyResources(Me.txtSchedule_UwOFF, "txtSchedule_UwOFF")
        Me.txtSchedule_UwOFF.Name = "txtSchedule_UwOFF"
        Me.txtSchedule_UwOFF.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.txtSchedule_UwOFF, resources.GetString("txtSchedule_UwOFF.ToolTip"))
        '
        'txtSchedule_UwON
        '
        resources.ApplyResources(Me.txtSchedule_UwON, "txtSchedule_UwON")
        Me.txtSchedule_UwON.Name = "txtSchedule_UwON"
        Me.txtSchedule_UwON.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.txtSchedule_UwON, resources.GetString("txtSchedule_UwON.ToolTip"))
        '
        'txtSchedule_TauOFF
        '
        resources.ApplyResources(Me.txtSchedule_TauOFF, "txtSchedule_TauOFF")
        Me.txtSchedule_TauOFF.Name = "txtSchedule_TauOFF"
        Me.ToolTip1.SetToolTip(Me.txtSchedule_TauOFF, resources.GetString("txtSchedule_TauOFF.ToolTip"))
        '
        'txtSchedule_TauON
        '
        resources.ApplyResources(Me.txtSchedule_TauON, "txtSchedule_TauON")
        Me.txtSchedule_TauON.Name = "txtSchedule_TauON"
        Me.ToolTip1.SetToolTip(Me.txtSchedule_TauON, resources.GetString("txtSchedule_TauON.ToolTip"))
        '
        'txtProfonditaTelaio
        '
        Me.txtProfonditaTelaio.AcceptsReturn = True
        Me.txtProfonditaTelaio.BackColor = System.Drawing.SystemColors.Window
        Me.txtProfonditaTelaio.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtProfonditaTelaio, "txtProfonditaTelaio")
        Me.txtProfonditaTelaio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfonditaTelaio.Name = "txtProfonditaTelaio"
        Me.ToolTip1.SetToolTip(Me.txtProfonditaTelaio, resources.GetString("txtProfonditaTelaio.ToolTip"))
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label25.Name = "Label25"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        '_Label8_1
        '
        Me._Label8_1.BackColor = System.Drawing.Color.White
        Me._Label8_1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Label8_1, "_Label8_1")
        Me._Label8_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_1.Name = "_Label8_1"
        Me._Label8_1.UseMnemonic = False
        '
        'Image1
        '
        Me.Image1.BackColor = System.Drawing.Color.White
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = My.Resources.Resources.finestra
        resources.ApplyResources(Me.Image1, "Image1")
        Me.Image1.Name = "Image1"
        Me.Image1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageHome)
        Me.TabControl1.Controls.Add(Me.TabPageGeometria)
        Me.TabControl1.Controls.Add(Me.TabPageVetroETElaio)
        Me.TabControl1.Controls.Add(Me.TabPageApportiSolari)
        Me.TabControl1.Controls.Add(Me.TabPageDispersioniAssociate)
        Me.TabControl1.Controls.Add(Me.TabPageSchedule)
        Me.TabControl1.Controls.Add(Me.TabPageEstivo)
        Me.TabControl1.Controls.Add(Me.TabPageDocumenti)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPageHome
        '
        Me.TabPageHome.BackColor = System.Drawing.Color.White
        Me.TabPageHome.Controls.Add(Me.Label111)
        Me.TabPageHome.Controls.Add(Me.PanelImmagine)
        Me.TabPageHome.Controls.Add(Me.PanelNome)
        resources.ApplyResources(Me.TabPageHome, "TabPageHome")
        Me.TabPageHome.Name = "TabPageHome"
        Me.TabPageHome.UseVisualStyleBackColor = True
        '
        'Label111
        '
        resources.ApplyResources(Me.Label111, "Label111")
        Me.Label111.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label111.Name = "Label111"
        '
        'PanelImmagine
        '
        Me.PanelImmagine.Controls.Add(Me.pctImmagine)
        Me.PanelImmagine.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.PanelImmagine, "PanelImmagine")
        Me.PanelImmagine.Name = "PanelImmagine"
        '
        'pctImmagine
        '
        Me.pctImmagine.BackColor = System.Drawing.Color.White
        Me.pctImmagine.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctImmagine, "pctImmagine")
        Me.pctImmagine.Name = "pctImmagine"
        Me.pctImmagine.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuova_copertina, Me.btnModifica_Copertina, Me.btnEliminaCopertina})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnNuova_copertina
        '
        Me.btnNuova_copertina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnNuova_copertina, "btnNuova_copertina")
        Me.btnNuova_copertina.Name = "btnNuova_copertina"
        Me.btnNuova_copertina.Padding = New System.Windows.Forms.Padding(12, 0, 0, 0)
        '
        'btnModifica_Copertina
        '
        Me.btnModifica_Copertina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnModifica_Copertina, "btnModifica_Copertina")
        Me.btnModifica_Copertina.Name = "btnModifica_Copertina"
        '
        'btnEliminaCopertina
        '
        Me.btnEliminaCopertina.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEliminaCopertina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEliminaCopertina, "btnEliminaCopertina")
        Me.btnEliminaCopertina.Name = "btnEliminaCopertina"
        '
        'PanelNome
        '
        resources.ApplyResources(Me.PanelNome, "PanelNome")
        Me.PanelNome.Controls.Add(Me.ExpandablePanelComputo)
        Me.PanelNome.Controls.Add(Me.ExpandablePanelComputoCAM)
        Me.PanelNome.Controls.Add(Me.ExpandablePanelTrasmittanza)
        Me.PanelNome.Controls.Add(Me.ExpandablePanelDatiGenerali)
        Me.PanelNome.Name = "PanelNome"
        '
        'ExpandablePanelComputo
        '
        Me.ExpandablePanelComputo.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelComputo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelComputo.Controls.Add(Me.PanelMite)
        Me.ExpandablePanelComputo.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelComputo, "ExpandablePanelComputo")
        Me.ExpandablePanelComputo.HideControlsWhenCollapsed = True
        Me.ExpandablePanelComputo.Name = "ExpandablePanelComputo"
        Me.ExpandablePanelComputo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelComputo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelComputo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelComputo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelComputo.Style.GradientAngle = 90
        Me.ExpandablePanelComputo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelComputo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelComputo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelComputo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelComputo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelComputo.TitleStyle.GradientAngle = 90
        '
        'PanelMite
        '
        Me.PanelMite.BackColor = System.Drawing.Color.White
        Me.PanelMite.Controls.Add(Me.Label114)
        Me.PanelMite.Controls.Add(Me.Label117)
        Me.PanelMite.Controls.Add(Me.txtCostoSchermatura)
        Me.PanelMite.Controls.Add(Me.Label116)
        Me.PanelMite.Controls.Add(Me.Label115)
        Me.PanelMite.Controls.Add(Me.txtCostoTotale)
        Me.PanelMite.Controls.Add(Me.Label112)
        Me.PanelMite.Controls.Add(Me.Label113)
        Me.PanelMite.Controls.Add(Me.txtCostoIVA)
        Me.PanelMite.Controls.Add(Me.Label79)
        Me.PanelMite.Controls.Add(Me.Label80)
        Me.PanelMite.Controls.Add(Me.txtCostoNonMite)
        Me.PanelMite.Controls.Add(Me.Label73)
        Me.PanelMite.Controls.Add(Me.Label71)
        Me.PanelMite.Controls.Add(Me.txtCostoMite)
        Me.PanelMite.Controls.Add(Me.txtMite)
        Me.PanelMite.Controls.Add(Me.cmbMite)
        Me.PanelMite.Controls.Add(Me.lblMite)
        resources.ApplyResources(Me.PanelMite, "PanelMite")
        Me.PanelMite.Name = "PanelMite"
        '
        'Label114
        '
        resources.ApplyResources(Me.Label114, "Label114")
        Me.Label114.BackColor = System.Drawing.Color.Transparent
        Me.Label114.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label114.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label114.Name = "Label114"
        '
        'Label117
        '
        resources.ApplyResources(Me.Label117, "Label117")
        Me.Label117.BackColor = System.Drawing.Color.Transparent
        Me.Label117.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label117.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label117.Name = "Label117"
        '
        'txtCostoSchermatura
        '
        Me.txtCostoSchermatura.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoSchermatura, "txtCostoSchermatura")
        Me.txtCostoSchermatura.Name = "txtCostoSchermatura"
        Me.txtCostoSchermatura.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCostoSchermatura.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtCostoSchermatura.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtCostoSchermatura.ValoreMaxValidazione = 0.0R
        Me.txtCostoSchermatura.ValoreMinValidazione = 0.0R
        '
        'Label116
        '
        resources.ApplyResources(Me.Label116, "Label116")
        Me.Label116.BackColor = System.Drawing.Color.Transparent
        Me.Label116.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label116.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label116.Name = "Label116"
        '
        'Label115
        '
        resources.ApplyResources(Me.Label115, "Label115")
        Me.Label115.BackColor = System.Drawing.Color.Transparent
        Me.Label115.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label115.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label115.Name = "Label115"
        '
        'txtCostoTotale
        '
        Me.txtCostoTotale.BackColor = System.Drawing.Color.Transparent
        Me.txtCostoTotale.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtCostoTotale, "txtCostoTotale")
        Me.txtCostoTotale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCostoTotale.Name = "txtCostoTotale"
        '
        'Label112
        '
        resources.ApplyResources(Me.Label112, "Label112")
        Me.Label112.BackColor = System.Drawing.Color.Transparent
        Me.Label112.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label112.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label112.Name = "Label112"
        '
        'Label113
        '
        resources.ApplyResources(Me.Label113, "Label113")
        Me.Label113.BackColor = System.Drawing.Color.Transparent
        Me.Label113.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label113.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label113.Name = "Label113"
        '
        'txtCostoIVA
        '
        Me.txtCostoIVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoIVA, "txtCostoIVA")
        Me.txtCostoIVA.Name = "txtCostoIVA"
        Me.txtCostoIVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCostoIVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtCostoIVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtCostoIVA.ValoreMaxValidazione = 0.0R
        Me.txtCostoIVA.ValoreMinValidazione = 0.0R
        '
        'Label79
        '
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.BackColor = System.Drawing.Color.Transparent
        Me.Label79.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label79.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label79.Name = "Label79"
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.BackColor = System.Drawing.Color.Transparent
        Me.Label80.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label80.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label80.Name = "Label80"
        '
        'txtCostoNonMite
        '
        Me.txtCostoNonMite.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoNonMite, "txtCostoNonMite")
        Me.txtCostoNonMite.Name = "txtCostoNonMite"
        Me.txtCostoNonMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCostoNonMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtCostoNonMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtCostoNonMite.ValoreMaxValidazione = 0.0R
        Me.txtCostoNonMite.ValoreMinValidazione = 0.0R
        '
        'Label73
        '
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label73.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label73.Name = "Label73"
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label71.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label71.Name = "Label71"
        '
        'txtCostoMite
        '
        Me.txtCostoMite.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoMite, "txtCostoMite")
        Me.txtCostoMite.Name = "txtCostoMite"
        Me.txtCostoMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCostoMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtCostoMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtCostoMite.ValoreMaxValidazione = 0.0R
        Me.txtCostoMite.ValoreMinValidazione = 0.0R
        '
        'txtMite
        '
        resources.ApplyResources(Me.txtMite, "txtMite")
        Me.txtMite.BackColor = System.Drawing.Color.Transparent
        Me.txtMite.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMite.Name = "txtMite"
        '
        'cmbMite
        '
        Me.cmbMite.DisplayMember = "Text"
        Me.cmbMite.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbMite, "cmbMite")
        Me.cmbMite.ForeColor = System.Drawing.Color.Black
        Me.cmbMite.FormattingEnabled = True
        Me.cmbMite.Name = "cmbMite"
        Me.cmbMite.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblMite
        '
        resources.ApplyResources(Me.lblMite, "lblMite")
        Me.lblMite.BackColor = System.Drawing.Color.Transparent
        Me.lblMite.Cursor = System.Windows.Forms.Cursors.Default

        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

End Class
