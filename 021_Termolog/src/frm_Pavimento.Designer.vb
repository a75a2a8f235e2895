Partial Class frm_Pavimento
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Pavimento))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnColore = New System.Windows.Forms.Button()
        Me.ChkPreferito = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblSpessIsB = New System.Windows.Forms.Label()
        Me.lblMSpessIsB = New System.Windows.Forms.Label()
        Me.lblLarghIsB = New System.Windows.Forms.Label()
        Me.lblWLambdaIsol = New System.Windows.Forms.Label()
        Me.lblLambdaIsol = New System.Windows.Forms.Label()
        Me.lblMLarghIsB = New System.Windows.Forms.Label()
        Me._Label3_1 = New System.Windows.Forms.Label()
        Me._Label1_18 = New System.Windows.Forms.Label()
        Me._Label1_3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me._Label6_1 = New System.Windows.Forms.Label()
        Me._Label1_4 = New System.Windows.Forms.Label()
        Me._Label1_23 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdFormule = New System.Windows.Forms.Button()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.txtVelMediaVento = New System.Windows.Forms.TextBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txth = New System.Windows.Forms.TextBox()
        Me.txtEpsilon = New System.Windows.Forms.TextBox()
        Me._Label1_8 = New System.Windows.Forms.Label()
        Me._Label1_9 = New System.Windows.Forms.Label()
        Me._Label1_10 = New System.Windows.Forms.Label()
        Me._Label1_11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me._Label6_0 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ExpandablePanelComputo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelMite = New System.Windows.Forms.Panel()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.txtCostoTotale = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtCostoIVA = New RensaTra.Controlli.LogicalTextBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.txtCostoNonMite = New RensaTra.Controlli.LogicalTextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.txtCostoMite = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbMite = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtMite = New System.Windows.Forms.Label()
        Me.lblMite = New System.Windows.Forms.Label()
        Me.ExpandablePanelTrasmittanza = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelTrasmittanza = New System.Windows.Forms.Panel()
        Me.tipIntervento = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipVerificheAuto = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LabelUprimaW = New System.Windows.Forms.Label()
        Me.txtboxUprima = New System.Windows.Forms.TextBox()
        Me.chkIntervento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelUprima = New System.Windows.Forms.Label()
        Me.chkTrasmittanza = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ExpandablePanelIsolamento = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelIsolamento = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbTipoIsol = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.tipLarghezzaIsolamento = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtdn = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtLambda_Isol = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtD = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me.ExpandablePanelDatiGenerali = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ListViewLambda = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.PanelDatiGenerali = New System.Windows.Forms.TableLayoutPanel()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.PanelPorzioneInterrata = New System.Windows.Forms.Panel()
        Me.cmbParetePerimetraleControterra = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtz = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.chkPorzioneInterrataAssente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me._Label1_0 = New System.Windows.Forms.Label()
        Me.cmbPavimentoControterra = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me._Label1_21 = New System.Windows.Forms.Label()
        Me.PanelAe = New System.Windows.Forms.Panel()
        Me.tipLarghezzaPerimetrale = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipAreaPerimetrale = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtb = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtAe = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.chkRipartizioneUperAmbientiSingoli = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelSpessoreParetiPerimetrali = New System.Windows.Forms.Panel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtw = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.tipPerimetro = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipProfonditaFalda = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipAreaPavimento = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.cmbGw = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtP = New System.Windows.Forms.TextBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me._Label1_19 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me._Label1_22 = New System.Windows.Forms.Label()
        Me._Label1_20 = New System.Windows.Forms.Label()
        Me.txtA = New System.Windows.Forms.TextBox()
        Me._Label1_6 = New System.Windows.Forms.Label()
        Me.txtLambda_Terreno = New System.Windows.Forms.TextBox()
        Me._Label1_7 = New System.Windows.Forms.Label()
        Me.cmdAiuto = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tipEscludiLambda = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkEscludiLambda = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.TabElementiVersoEsterno = New System.Windows.Forms.TabPage()
        Me.panelElementi = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_1_3_4_5 = New System.Windows.Forms.Panel()
        Me.cmbSolettaSospesa = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPareteVsEsternoSopraTerreno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel_3_4_5 = New System.Windows.Forms.Panel()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.txtVolume = New System.Windows.Forms.TextBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.txtn = New System.Windows.Forms.TextBox()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Panel_1 = New System.Windows.Forms.Panel()
        Me.tipVelocitaVento = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.cmbProtezioneVento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel_4 = New System.Windows.Forms.Panel()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtzh = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Panel_5 = New System.Windows.Forms.Panel()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtAr = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TabPageDinamico = New System.Windows.Forms.TabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtD_w_e = New System.Windows.Forms.TextBox()
        Me.txtf_f = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtR_f = New System.Windows.Forms.TextBox()
        Me.txtlambdag = New System.Windows.Forms.TextBox()
        Me.txtA_f_tot = New System.Windows.Forms.TextBox()
        Me.txttheta_e_amp = New System.Windows.Forms.TextBox()
        Me.txttheta_e_an = New System.Windows.Forms.TextBox()
        Me.txttheta_int_amp = New System.Windows.Forms.TextBox()
        Me.txttheta_int_an = New System.Windows.Forms.TextBox()
        Me.txttau = New System.Windows.Forms.TextBox()
        Me.txtbeta = New System.Windows.Forms.TextBox()
        Me.txtalpha = New System.Windows.Forms.TextBox()
        Me.txtR_s_i = New System.Windows.Forms.TextBox()
        Me.txtR_s_e = New System.Windows.Forms.TextBox()
        Me.txtdelta = New System.Windows.Forms.TextBox()
        Me.txtpsi_wf = New System.Windows.Forms.TextBox()
        Me.txtrhoc = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CtrDocs1 = New TERMOLOG.Archivi.ctrDocs()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me._Label1_2 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.CtrImage1 = New TERMOLOG.Archivi.ctrImage()
        Me.PictureBoxTipo = New System.Windows.Forms.PictureBox()
        Me.PanelVerifiche = New System.Windows.Forms.Panel()
        Me.PictureOV = New System.Windows.Forms.PictureBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PanelBOTTOM = New System.Windows.Forms.Panel()
        Me.Panel_Ub = New System.Windows.Forms.Panel()
        Me.lblUb = New System.Windows.Forms.Label()
        Me.lblPediceTrasmittanza1 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.lblTrasmittanza1 = New System.Windows.Forms.Label()
        Me._Label1_5 = New System.Windows.Forms.Label()
        Me.Panel_Ube_Ubi = New System.Windows.Forms.Panel()
        Me.lblUbi = New System.Windows.Forms.Label()
        Me.lblUbe = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblTrasmittanza2 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.GradientPanel1 = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.cmdRegistra = New DevComponents.DotNetBar.ButtonItem()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.butElimina = New DevComponents.DotNetBar.ButtonItem()
        Me.butDuplica = New DevComponents.DotNetBar.ButtonItem()
        Me.butRisultati = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCENED2 = New DevComponents.DotNetBar.ButtonItem()
        Me.butStampa = New DevComponents.DotNetBar.ButtonItem()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ExpandablePanelComputo.SuspendLayout()
        Me.PanelMite.SuspendLayout()
        Me.ExpandablePanelTrasmittanza.SuspendLayout()
        Me.PanelTrasmittanza.SuspendLayout()
        CType(Me.tipIntervento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipVerificheAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelIsolamento.SuspendLayout()
        Me.PanelIsolamento.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.tipLarghezzaIsolamento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelDatiGenerali.SuspendLayout()
        Me.PanelDatiGenerali.SuspendLayout()
        Me.PanelPorzioneInterrata.SuspendLayout()
        Me.PanelAe.SuspendLayout()
        CType(Me.tipLarghezzaPerimetrale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipAreaPerimetrale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSpessoreParetiPerimetrali.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.tipPerimetro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipProfonditaFalda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipAreaPavimento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.tipEscludiLambda, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabElementiVersoEsterno.SuspendLayout()
        Me.panelElementi.SuspendLayout()
        Me.Panel_1_3_4_5.SuspendLayout()
        Me.Panel_3_4_5.SuspendLayout()
        Me.Panel_1.SuspendLayout()
        CType(Me.tipVelocitaVento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_4.SuspendLayout()
        Me.Panel_5.SuspendLayout()
        Me.TabPageDinamico.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.PictureBoxTipo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureOV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.PanelBOTTOM.SuspendLayout()
        Me.Panel_Ub.SuspendLayout()
        Me.Panel_Ube_Ubi.SuspendLayout()
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GradientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnColore
        '
        resources.ApplyResources(Me.btnColore, "btnColore")
        Me.btnColore.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnColore.Name = "btnColore"
        Me.ToolTip1.SetToolTip(Me.btnColore, resources.GetString("btnColore.ToolTip"))
        Me.btnColore.UseVisualStyleBackColor = True
        '
        'ChkPreferito
        '
        Me.ChkPreferito.BackColor = System.Drawing.Color.White
        Me.ChkPreferito.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkPreferito.CheckBoxImageChecked = My.Resources.Resources.FavoriteStar_16x16
        Me.ChkPreferito.CheckBoxImageUnChecked = My.Resources.Resources.NOFavoriteStar_16x16
        Me.ChkPreferito.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.ChkPreferito, "ChkPreferito")
        Me.ChkPreferito.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPreferito.Name = "ChkPreferito"
        Me.ChkPreferito.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.ChkPreferito, resources.GetString("ChkPreferito.ToolTip"))
        '
        'lblSpessIsB
        '
        resources.ApplyResources(Me.lblSpessIsB, "lblSpessIsB")
        Me.lblSpessIsB.BackColor = System.Drawing.Color.Transparent
        Me.lblSpessIsB.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpessIsB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSpessIsB.Name = "lblSpessIsB"
        '
        'lblMSpessIsB
        '
        resources.ApplyResources(Me.lblMSpessIsB, "lblMSpessIsB")
        Me.lblMSpessIsB.BackColor = System.Drawing.Color.Transparent
        Me.lblMSpessIsB.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMSpessIsB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblMSpessIsB.Name = "lblMSpessIsB"
        '
        'lblLarghIsB
        '
        resources.ApplyResources(Me.lblLarghIsB, "lblLarghIsB")
        Me.lblLarghIsB.BackColor = System.Drawing.Color.Transparent
        Me.lblLarghIsB.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLarghIsB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLarghIsB.Name = "lblLarghIsB"
        '
        'lblWLambdaIsol
        '
        resources.ApplyResources(Me.lblWLambdaIsol, "lblWLambdaIsol")
        Me.lblWLambdaIsol.BackColor = System.Drawing.Color.Transparent
        Me.lblWLambdaIsol.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWLambdaIsol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblWLambdaIsol.Name = "lblWLambdaIsol"
        '
        'lblLambdaIsol
        '
        resources.ApplyResources(Me.lblLambdaIsol, "lblLambdaIsol")
        Me.lblLambdaIsol.BackColor = System.Drawing.Color.Transparent
        Me.lblLambdaIsol.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLambdaIsol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLambdaIsol.Name = "lblLambdaIsol"
        '
        'lblMLarghIsB
        '
        resources.ApplyResources(Me.lblMLarghIsB, "lblMLarghIsB")
        Me.lblMLarghIsB.BackColor = System.Drawing.Color.Transparent
        Me.lblMLarghIsB.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMLarghIsB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblMLarghIsB.Name = "lblMLarghIsB"
        '
        '_Label3_1
        '
        resources.ApplyResources(Me._Label3_1, "_Label3_1")
        Me._Label3_1.BackColor = System.Drawing.Color.Transparent
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_1.Name = "_Label3_1"
        '
        '_Label1_18
        '
        resources.ApplyResources(Me._Label1_18, "_Label1_18")
        Me._Label1_18.BackColor = System.Drawing.Color.Transparent
        Me._Label1_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_18.Name = "_Label1_18"
        '
        '_Label1_3
        '
        resources.ApplyResources(Me._Label1_3, "_Label1_3")
        Me._Label1_3.BackColor = System.Drawing.Color.Transparent
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_3.Name = "_Label1_3"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Name = "Label8"
        '
        '_Label6_1
        '
        resources.ApplyResources(Me._Label6_1, "_Label6_1")
        Me._Label6_1.BackColor = System.Drawing.Color.Transparent
        Me._Label6_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label6_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label6_1.Name = "_Label6_1"
        '
        '_Label1_4
        '
        resources.ApplyResources(Me._Label1_4, "_Label1_4")
        Me._Label1_4.BackColor = System.Drawing.Color.Transparent
        Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_4.Name = "_Label1_4"
        '
        '_Label1_23
        '
        resources.ApplyResources(Me._Label1_23, "_Label1_23")
        Me._Label1_23.BackColor = System.Drawing.Color.Transparent
        Me._Label1_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_23.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_23.Name = "_Label1_23"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label10.Name = "Label10"
        '
        'cmdFormule
        '
        Me.cmdFormule.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdFormule.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFormule.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.cmdFormule, "cmdFormule")
        Me.cmdFormule.Name = "cmdFormule"
        Me.cmdFormule.UseVisualStyleBackColor = False
        '
        'Label104
        '
        resources.ApplyResources(Me.Label104, "Label104")
        Me.Label104.BackColor = System.Drawing.Color.Transparent
        Me.Label104.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label104.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label104.Name = "Label104"
        '
        'txtVelMediaVento
        '
        Me.txtVelMediaVento.BackColor = System.Drawing.Color.White
        Me.txtVelMediaVento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVelMediaVento.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtVelMediaVento, "txtVelMediaVento")
        Me.txtVelMediaVento.Name = "txtVelMediaVento"
        '
        'Label105
        '
        resources.ApplyResources(Me.Label105, "Label105")
        Me.Label105.BackColor = System.Drawing.Color.Transparent
        Me.Label105.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label105.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label105.Name = "Label105"
        '
        'Label110
        '
        resources.ApplyResources(Me.Label110, "Label110")
        Me.Label110.BackColor = System.Drawing.Color.Transparent
        Me.Label110.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label110.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label110.Name = "Label110"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label50.Name = "Label50"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label44.Name = "Label44"
        '
        'txth
        '
        Me.txth.BackColor = System.Drawing.Color.White
        Me.txth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txth.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txth, "txth")
        Me.txth.Name = "txth"
        '
        'txtEpsilon
        '
        Me.txtEpsilon.BackColor = System.Drawing.Color.White
        Me.txtEpsilon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEpsilon.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtEpsilon, "txtEpsilon")
        Me.txtEpsilon.Name = "txtEpsilon"
        '
        '_Label1_8
        '
        resources.ApplyResources(Me._Label1_8, "_Label1_8")
        Me._Label1_8.BackColor = System.Drawing.Color.Transparent
        Me._Label1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_8.Name = "_Label1_8"
        '
        '_Label1_9
        '
        resources.ApplyResources(Me._Label1_9, "_Label1_9")
        Me._Label1_9.BackColor = System.Drawing.Color.Transparent
        Me._Label1_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_9.Name = "_Label1_9"
        '
        '_Label1_10
        '
        resources.ApplyResources(Me._Label1_10, "_Label1_10")
        Me._Label1_10.BackColor = System.Drawing.Color.Transparent
        Me._Label1_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_10.Name = "_Label1_10"
        '
        '_Label1_11
        '
        resources.ApplyResources(Me._Label1_11, "_Label1_11")
        Me._Label1_11.BackColor = System.Drawing.Color.Transparent
        Me._Label1_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_11.Name = "_Label1_11"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Name = "Label7"
        '
        '_Label6_0
        '
        resources.ApplyResources(Me._Label6_0, "_Label6_0")
        Me._Label6_0.BackColor = System.Drawing.Color.Transparent
        Me._Label6_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label6_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label6_0.Name = "_Label6_0"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Name = "Label9"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabElementiVersoEsterno)
        Me.TabControl1.Controls.Add(Me.TabPageDinamico)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Controls.Add(Me.ExpandablePanelComputo)
        Me.TabPage1.Controls.Add(Me.ExpandablePanelTrasmittanza)
        Me.TabPage1.Controls.Add(Me.ExpandablePanelIsolamento)
        Me.TabPage1.Controls.Add(Me.ExpandablePanelDatiGenerali)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ExpandablePanelComputo
        '
        Me.ExpandablePanelComputo.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelComputo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        Me.PanelMite.BackColor = System.Drawing.Color.Transparent
        Me.PanelMite.Controls.Add(Me.Label82)
        Me.PanelMite.Controls.Add(Me.Label115)
        Me.PanelMite.Controls.Add(Me.txtCostoTotale)
        Me.PanelMite.Controls.Add(Me.Label83)
        Me.PanelMite.Controls.Add(Me.Label84)
        Me.PanelMite.Controls.Add(Me.txtCostoIVA)
        Me.PanelMite.Controls.Add(Me.Label86)
        Me.PanelMite.Controls.Add(Me.Label87)
        Me.PanelMite.Controls.Add(Me.txtCostoNonMite)
        Me.PanelMite.Controls.Add(Me.Label88)
        Me.PanelMite.Controls.Add(Me.Label89)
        Me.PanelMite.Controls.Add(Me.txtCostoMite)
        Me.PanelMite.Controls.Add(Me.cmbMite)
        Me.PanelMite.Controls.Add(Me.txtMite)
        Me.PanelMite.Controls.Add(Me.lblMite)
        resources.ApplyResources(Me.PanelMite, "PanelMite")
        Me.PanelMite.Name = "PanelMite"
        '
        'Label82
        '
        resources.ApplyResources(Me.Label82, "Label82")
        Me.Label82.BackColor = System.Drawing.Color.Transparent
        Me.Label82.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label82.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label82.Name = "Label82"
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
        'Label83
        '
        resources.ApplyResources(Me.Label83, "Label83")
        Me.Label83.BackColor = System.Drawing.Color.Transparent
        Me.Label83.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label83.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label83.Name = "Label83"
        '
        'Label84
        '
        resources.ApplyResources(Me.Label84, "Label84")
        Me.Label84.BackColor = System.Drawing.Color.Transparent
        Me.Label84.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label84.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label84.Name = "Label84"
        '
        'txtCostoIVA
        '
        Me.txtCostoIVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoIVA, "txtCostoIVA")
        Me.txtCostoIVA.Name = "txtCostoIVA"
        Me.txtCostoIVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCostoIVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PrimaDecimale
        Me.txtCostoIVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoIVA.ValoreMaxValidazione = 0R
        Me.txtCostoIVA.ValoreMinValidazione = 0R
        '
        'Label86
        '
        resources.ApplyResources(Me.Label86, "Label86")
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label86.Name = "Label86"
        '
        'Label87
        '
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.BackColor = System.Drawing.Color.Transparent
        Me.Label87.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label87.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label87.Name = "Label87"
        '
        'txtCostoNonMite
        '
        Me.txtCostoNonMite.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoNonMite, "txtCostoNonMite")
        Me.txtCostoNonMite.Name = "txtCostoNonMite"
        Me.txtCostoNonMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCostoNonMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PrimaDecimale
        Me.txtCostoNonMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoNonMite.ValoreMaxValidazione = 0R
        Me.txtCostoNonMite.ValoreMinValidazione = 0R
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.BackColor = System.Drawing.Color.Transparent
        Me.Label88.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label88.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label88.Name = "Label88"
        '
        'Label89
        '
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.BackColor = System.Drawing.Color.Transparent
        Me.Label89.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label89.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label89.Name = "Label89"
        '
        'txtCostoMite
        '
        Me.txtCostoMite.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoMite, "txtCostoMite")
        Me.txtCostoMite.Name = "txtCostoMite"
        Me.txtCostoMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCostoMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PrimaDecimale
        Me.txtCostoMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoMite.ValoreMaxValidazione = 0R
        Me.txtCostoMite.ValoreMinValidazione = 0R
        '
        'cmbMite
        '
        Me.cmbMite.DisplayMember = "Text"
        Me.cmbMite.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMite.ForeColor = System.Drawing.Color.Black
        Me.cmbMite.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMite, "cmbMite")
        Me.cmbMite.Name = "cmbMite"
        Me.cmbMite.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtMite
        '
        resources.ApplyResources(Me.txtMite, "txtMite")
        Me.txtMite.BackColor = System.Drawing.Color.Transparent
        Me.txtMite.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMite.Name = "txtMite"
        '
        'lblMite
        '
        resources.ApplyResources(Me.lblMite, "lblMite")
        Me.lblMite.BackColor = System.Drawing.Color.Transparent
        Me.lblMite.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMite.Name = "lblMite"
        '
        'ExpandablePanelTrasmittanza
        '
        Me.ExpandablePanelTrasmittanza.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelTrasmittanza.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelTrasmittanza.Controls.Add(Me.PanelTrasmittanza)
        Me.ExpandablePanelTrasmittanza.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelTrasmittanza, "ExpandablePanelTrasmittanza")
        Me.ExpandablePanelTrasmittanza.HideControlsWhenCollapsed = True
        Me.ExpandablePanelTrasmittanza.Name = "ExpandablePanelTrasmittanza"
        Me.ExpandablePanelTrasmittanza.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTrasmittanza.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelTrasmittanza.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelTrasmittanza.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelTrasmittanza.Style.GradientAngle = 90
        Me.ExpandablePanelTrasmittanza.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTrasmittanza.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelTrasmittanza.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelTrasmittanza.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelTrasmittanza.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelTrasmittanza.TitleStyle.GradientAngle = 90
        '
        'PanelTrasmittanza
        '
        Me.PanelTrasmittanza.BackColor = System.Drawing.Color.Transparent
        Me.PanelTrasmittanza.Controls.Add(Me.tipIntervento)
        Me.PanelTrasmittanza.Controls.Add(Me.tipVerificheAuto)
        Me.PanelTrasmittanza.Controls.Add(Me.LabelUprimaW)
        Me.PanelTrasmittanza.Controls.Add(Me.txtboxUprima)
        Me.PanelTrasmittanza.Controls.Add(Me.chkIntervento)
        Me.PanelTrasmittanza.Controls.Add(Me.LabelUprima)
        Me.PanelTrasmittanza.Controls.Add(Me.chkTrasmittanza)
        resources.ApplyResources(Me.PanelTrasmittanza, "PanelTrasmittanza")
        Me.PanelTrasmittanza.Name = "PanelTrasmittanza"
        '
        'tipIntervento
        '
        Me.tipIntervento.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipIntervento, "tipIntervento")
        Me.tipIntervento.Name = "tipIntervento"
        Me.tipIntervento.TabStop = False
        '
        'tipVerificheAuto
        '
        Me.tipVerificheAuto.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipVerificheAuto, "tipVerificheAuto")
        Me.tipVerificheAuto.Name = "tipVerificheAuto"
        Me.tipVerificheAuto.TabStop = False
        '
        'LabelUprimaW
        '
        resources.ApplyResources(Me.LabelUprimaW, "LabelUprimaW")
        Me.LabelUprimaW.BackColor = System.Drawing.Color.Transparent
        Me.LabelUprimaW.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUprimaW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUprimaW.Name = "LabelUprimaW"
        '
        'txtboxUprima
        '
        Me.txtboxUprima.BackColor = System.Drawing.SystemColors.Window
        Me.txtboxUprima.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtboxUprima, "txtboxUprima")
        Me.txtboxUprima.ForeColor = System.Drawing.Color.Black
        Me.txtboxUprima.Name = "txtboxUprima"
        '
        'chkIntervento
        '
        resources.ApplyResources(Me.chkIntervento, "chkIntervento")
        Me.chkIntervento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIntervento.Name = "chkIntervento"
        Me.chkIntervento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LabelUprima
        '
        resources.ApplyResources(Me.LabelUprima, "LabelUprima")
        Me.LabelUprima.BackColor = System.Drawing.Color.Transparent
        Me.LabelUprima.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUprima.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUprima.Name = "LabelUprima"
        '
        'chkTrasmittanza
        '
        resources.ApplyResources(Me.chkTrasmittanza, "chkTrasmittanza")
        Me.chkTrasmittanza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTrasmittanza.Name = "chkTrasmittanza"
        Me.chkTrasmittanza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ExpandablePanelIsolamento
        '
        Me.ExpandablePanelIsolamento.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelIsolamento.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelIsolamento.Controls.Add(Me.PanelIsolamento)
        Me.ExpandablePanelIsolamento.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelIsolamento, "ExpandablePanelIsolamento")
        Me.ExpandablePanelIsolamento.HideControlsWhenCollapsed = True
        Me.ExpandablePanelIsolamento.Name = "ExpandablePanelIsolamento"
        Me.ExpandablePanelIsolamento.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIsolamento.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIsolamento.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelIsolamento.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelIsolamento.Style.GradientAngle = 90
        Me.ExpandablePanelIsolamento.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIsolamento.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIsolamento.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelIsolamento.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelIsolamento.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelIsolamento.TitleStyle.GradientAngle = 90
        '
        'PanelIsolamento
        '
        Me.PanelIsolamento.BackColor = System.Drawing.Color.Transparent
        Me.PanelIsolamento.Controls.Add(Me.Label16)
        Me.PanelIsolamento.Controls.Add(Me.cmbTipoIsol)
        Me.PanelIsolamento.Controls.Add(Me.Panel4)
        resources.ApplyResources(Me.PanelIsolamento, "PanelIsolamento")
        Me.PanelIsolamento.Name = "PanelIsolamento"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label16.Name = "Label16"
        '
        'cmbTipoIsol
        '
        Me.cmbTipoIsol.DisplayMember = "Text"
        Me.cmbTipoIsol.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoIsol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoIsol.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoIsol.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoIsol, "cmbTipoIsol")
        Me.cmbTipoIsol.Name = "cmbTipoIsol"
        Me.cmbTipoIsol.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Controls.Add(Me.tipLarghezzaIsolamento)
        Me.Panel4.Controls.Add(Me.txtdn)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.Label37)
        Me.Panel4.Controls.Add(Me.Label36)
        Me.Panel4.Controls.Add(Me.Label38)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.txtLambda_Isol)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.txtD)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me._Label1_1)
        Me.Panel4.Name = "Panel4"
        '
        'tipLarghezzaIsolamento
        '
        Me.tipLarghezzaIsolamento.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipLarghezzaIsolamento, "tipLarghezzaIsolamento")
        Me.tipLarghezzaIsolamento.Name = "tipLarghezzaIsolamento"
        Me.tipLarghezzaIsolamento.TabStop = False
        '
        'txtdn
        '
        Me.txtdn.AcceptsReturn = True
        Me.txtdn.BackColor = System.Drawing.Color.White
        Me.txtdn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdn.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtdn, "txtdn")
        Me.txtdn.Name = "txtdn"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Name = "Label5"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label37.Name = "Label37"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label36.Name = "Label36"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label38.Name = "Label38"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label14.Name = "Label14"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label11.Name = "Label11"
        '
        'txtLambda_Isol
        '
        Me.txtLambda_Isol.AcceptsReturn = True
        Me.txtLambda_Isol.BackColor = System.Drawing.Color.White
        Me.txtLambda_Isol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLambda_Isol.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtLambda_Isol, "txtLambda_Isol")
        Me.txtLambda_Isol.Name = "txtLambda_Isol"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Name = "Label12"
        '
        'txtD
        '
        Me.txtD.AcceptsReturn = True
        Me.txtD.BackColor = System.Drawing.Color.White
        Me.txtD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtD.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtD, "txtD")
        Me.txtD.Name = "txtD"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label13.Name = "Label13"
        '
        '_Label1_1
        '
        resources.ApplyResources(Me._Label1_1, "_Label1_1")
        Me._Label1_1.BackColor = System.Drawing.Color.Transparent
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_1.Name = "_Label1_1"
        '
        'ExpandablePanelDatiGenerali
        '
        Me.ExpandablePanelDatiGenerali.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDatiGenerali.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelDatiGenerali.Controls.Add(Me.ListViewLambda)
        Me.ExpandablePanelDatiGenerali.Controls.Add(Me.PanelDatiGenerali)
        Me.ExpandablePanelDatiGenerali.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelDatiGenerali, "ExpandablePanelDatiGenerali")
        Me.ExpandablePanelDatiGenerali.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDatiGenerali.Name = "ExpandablePanelDatiGenerali"
        Me.ExpandablePanelDatiGenerali.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDatiGenerali.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDatiGenerali.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDatiGenerali.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDatiGenerali.Style.GradientAngle = 90
        Me.ExpandablePanelDatiGenerali.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDatiGenerali.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDatiGenerali.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDatiGenerali.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDatiGenerali.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDatiGenerali.TitleStyle.GradientAngle = 90
        '
        'ListViewLambda
        '
        Me.ListViewLambda.BackColor = System.Drawing.Color.White
        Me.ListViewLambda.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListViewLambda.DisabledBackColor = System.Drawing.Color.Empty
        Me.ListViewLambda.ForeColor = System.Drawing.Color.Black
        Me.ListViewLambda.HideSelection = False
        resources.ApplyResources(Me.ListViewLambda, "ListViewLambda")
        Me.ListViewLambda.Name = "ListViewLambda"
        Me.ListViewLambda.UseCompatibleStateImageBehavior = False
        '
        'PanelDatiGenerali
        '
        Me.PanelDatiGenerali.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PanelDatiGenerali, "PanelDatiGenerali")
        Me.PanelDatiGenerali.Controls.Add(Me.Label81, 0, 1)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelPorzioneInterrata, 1, 5)
        Me.PanelDatiGenerali.Controls.Add(Me.ChkPreferito, 4, 0)
        Me.PanelDatiGenerali.Controls.Add(Me.chkPorzioneInterrataAssente, 0, 4)
        Me.PanelDatiGenerali.Controls.Add(Me.btnColore, 3, 0)
        Me.PanelDatiGenerali.Controls.Add(Me._Label1_0, 0, 0)
        Me.PanelDatiGenerali.Controls.Add(Me.cmbPavimentoControterra, 2, 3)
        Me.PanelDatiGenerali.Controls.Add(Me._Label1_21, 0, 2)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelAe, 1, 10)
        Me.PanelDatiGenerali.Controls.Add(Me.chkRipartizioneUperAmbientiSingoli, 0, 9)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelSpessoreParetiPerimetrali, 1, 6)
        Me.PanelDatiGenerali.Controls.Add(Me.Label19, 0, 3)
        Me.PanelDatiGenerali.Controls.Add(Me.txtNome, 1, 0)
        Me.PanelDatiGenerali.Controls.Add(Me.cmbTipo, 1, 2)
        Me.PanelDatiGenerali.Controls.Add(Me.Panel3, 0, 7)
        Me.PanelDatiGenerali.Controls.Add(Me.Panel1, 0, 8)
        Me.PanelDatiGenerali.Controls.Add(Me.txtCodice, 1, 1)
        Me.PanelDatiGenerali.Name = "PanelDatiGenerali"
        '
        'Label81
        '
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.BackColor = System.Drawing.Color.Transparent
        Me.Label81.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label81.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label81.Name = "Label81"
        '
        'PanelPorzioneInterrata
        '
        Me.PanelDatiGenerali.SetColumnSpan(Me.PanelPorzioneInterrata, 4)
        Me.PanelPorzioneInterrata.Controls.Add(Me.cmbParetePerimetraleControterra)
        Me.PanelPorzioneInterrata.Controls.Add(Me.Label51)
        Me.PanelPorzioneInterrata.Controls.Add(Me.txtz)
        Me.PanelPorzioneInterrata.Controls.Add(Me.Label21)
        Me.PanelPorzioneInterrata.Controls.Add(Me.Label22)
        Me.PanelPorzioneInterrata.Controls.Add(Me.Label94)
        resources.ApplyResources(Me.PanelPorzioneInterrata, "PanelPorzioneInterrata")
        Me.PanelPorzioneInterrata.Name = "PanelPorzioneInterrata"
        '
        'cmbParetePerimetraleControterra
        '
        resources.ApplyResources(Me.cmbParetePerimetraleControterra, "cmbParetePerimetraleControterra")
        Me.cmbParetePerimetraleControterra.DisplayMember = "Text"
        Me.cmbParetePerimetraleControterra.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbParetePerimetraleControterra.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParetePerimetraleControterra.ForeColor = System.Drawing.Color.Black
        Me.cmbParetePerimetraleControterra.FormattingEnabled = True
        Me.cmbParetePerimetraleControterra.Name = "cmbParetePerimetraleControterra"
        Me.cmbParetePerimetraleControterra.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label51.Name = "Label51"
        '
        'txtz
        '
        Me.txtz.AcceptsReturn = True
        Me.txtz.BackColor = System.Drawing.Color.White
        Me.txtz.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtz.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtz, "txtz")
        Me.txtz.Name = "txtz"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label22.Name = "Label22"
        '
        'Label94
        '
        resources.ApplyResources(Me.Label94, "Label94")
        Me.Label94.BackColor = System.Drawing.Color.Transparent
        Me.Label94.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label94.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label94.Name = "Label94"
        '
        'chkPorzioneInterrataAssente
        '
        resources.ApplyResources(Me.chkPorzioneInterrataAssente, "chkPorzioneInterrataAssente")
        Me.chkPorzioneInterrataAssente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PanelDatiGenerali.SetColumnSpan(Me.chkPorzioneInterrataAssente, 3)
        Me.chkPorzioneInterrataAssente.Name = "chkPorzioneInterrataAssente"
        Me.chkPorzioneInterrataAssente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '_Label1_0
        '
        resources.ApplyResources(Me._Label1_0, "_Label1_0")
        Me._Label1_0.BackColor = System.Drawing.Color.Transparent
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_0.Name = "_Label1_0"
        '
        'cmbPavimentoControterra
        '
        Me.cmbPavimentoControterra.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbPavimentoControterra, "cmbPavimentoControterra")
        Me.cmbPavimentoControterra.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPavimentoControterra.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPavimentoControterra.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimentoControterra.FormattingEnabled = True
        Me.cmbPavimentoControterra.Name = "cmbPavimentoControterra"
        Me.cmbPavimentoControterra.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '_Label1_21
        '
        resources.ApplyResources(Me._Label1_21, "_Label1_21")
        Me._Label1_21.BackColor = System.Drawing.Color.Transparent
        Me._Label1_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_21.Name = "_Label1_21"
        '
        'PanelAe
        '
        Me.PanelDatiGenerali.SetColumnSpan(Me.PanelAe, 4)
        Me.PanelAe.Controls.Add(Me.tipLarghezzaPerimetrale)
        Me.PanelAe.Controls.Add(Me.tipAreaPerimetrale)
        Me.PanelAe.Controls.Add(Me.Label35)
        Me.PanelAe.Controls.Add(Me.txtb)
        Me.PanelAe.Controls.Add(Me.Label45)
        Me.PanelAe.Controls.Add(Me.Label47)
        Me.PanelAe.Controls.Add(Me.Label23)
        Me.PanelAe.Controls.Add(Me.Label24)
        Me.PanelAe.Controls.Add(Me.txtAe)
        Me.PanelAe.Controls.Add(Me.Label4)
        Me.PanelAe.Controls.Add(Me.Label20)
        resources.ApplyResources(Me.PanelAe, "PanelAe")
        Me.PanelAe.Name = "PanelAe"
        '
        'tipLarghezzaPerimetrale
        '
        Me.tipLarghezzaPerimetrale.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipLarghezzaPerimetrale, "tipLarghezzaPerimetrale")
        Me.tipLarghezzaPerimetrale.Name = "tipLarghezzaPerimetrale"
        Me.tipLarghezzaPerimetrale.TabStop = False
        '
        'tipAreaPerimetrale
        '
        Me.tipAreaPerimetrale.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipAreaPerimetrale, "tipAreaPerimetrale")
        Me.tipAreaPerimetrale.Name = "tipAreaPerimetrale"
        Me.tipAreaPerimetrale.TabStop = False
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label35.Name = "Label35"
        '
        'txtb
        '
        Me.txtb.AcceptsReturn = True
        Me.txtb.BackColor = System.Drawing.Color.White
        Me.txtb.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtb, "txtb")
        Me.txtb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtb.Name = "txtb"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label45.Name = "Label45"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label47.Name = "Label47"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label23.Name = "Label23"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label24.Name = "Label24"
        '
        'txtAe
        '
        Me.txtAe.AcceptsReturn = True
        Me.txtAe.BackColor = System.Drawing.Color.White
        Me.txtAe.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtAe, "txtAe")
        Me.txtAe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAe.Name = "txtAe"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Name = "Label4"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label20.Name = "Label20"
        '
        'chkRipartizioneUperAmbientiSingoli
        '
        resources.ApplyResources(Me.chkRipartizioneUperAmbientiSingoli, "chkRipartizioneUperAmbientiSingoli")
        Me.chkRipartizioneUperAmbientiSingoli.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PanelDatiGenerali.SetColumnSpan(Me.chkRipartizioneUperAmbientiSingoli, 3)
        Me.chkRipartizioneUperAmbientiSingoli.Name = "chkRipartizioneUperAmbientiSingoli"
        Me.chkRipartizioneUperAmbientiSingoli.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelSpessoreParetiPerimetrali
        '
        Me.PanelDatiGenerali.SetColumnSpan(Me.PanelSpessoreParetiPerimetrali, 4)
        Me.PanelSpessoreParetiPerimetrali.Controls.Add(Me.Label31)
        Me.PanelSpessoreParetiPerimetrali.Controls.Add(Me.txtw)
        Me.PanelSpessoreParetiPerimetrali.Controls.Add(Me.Label17)
        Me.PanelSpessoreParetiPerimetrali.Controls.Add(Me.Label18)
        resources.ApplyResources(Me.PanelSpessoreParetiPerimetrali, "PanelSpessoreParetiPerimetrali")
        Me.PanelSpessoreParetiPerimetrali.Name = "PanelSpessoreParetiPerimetrali"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label31.Name = "Label31"
        '
        'txtw
        '
        Me.txtw.AcceptsReturn = True
        Me.txtw.BackColor = System.Drawing.Color.White
        Me.txtw.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtw.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtw, "txtw")
        Me.txtw.Name = "txtw"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label17.Name = "Label17"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.PanelDatiGenerali.SetColumnSpan(Me.Label19, 2)
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label19.Name = "Label19"
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.BackColor = System.Drawing.SystemColors.Window
        Me.PanelDatiGenerali.SetColumnSpan(Me.txtNome, 2)
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNome.Name = "txtNome"
        '
        'cmbTipo
        '
        Me.PanelDatiGenerali.SetColumnSpan(Me.cmbTipo, 2)
        Me.cmbTipo.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.DropDownWidth = 450
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel3
        '
        Me.PanelDatiGenerali.SetColumnSpan(Me.Panel3, 5)
        Me.Panel3.Controls.Add(Me.tipPerimetro)
        Me.Panel3.Controls.Add(Me.tipProfonditaFalda)
        Me.Panel3.Controls.Add(Me.tipAreaPavimento)
        Me.Panel3.Controls.Add(Me.cmbGw)
        Me.Panel3.Controls.Add(Me.txtP)
        Me.Panel3.Controls.Add(Me.Label106)
        Me.Panel3.Controls.Add(Me.Label117)
        Me.Panel3.Controls.Add(Me._Label1_19)
        Me.Panel3.Controls.Add(Me.Label116)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me._Label1_22)
        Me.Panel3.Controls.Add(Me._Label1_20)
        Me.Panel3.Controls.Add(Me.txtA)
        Me.Panel3.Controls.Add(Me._Label1_6)
        Me.Panel3.Controls.Add(Me.txtLambda_Terreno)
        Me.Panel3.Controls.Add(Me._Label1_7)
        Me.Panel3.Controls.Add(Me.cmdAiuto)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'tipPerimetro
        '
        Me.tipPerimetro.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipPerimetro, "tipPerimetro")
        Me.tipPerimetro.Name = "tipPerimetro"
        Me.tipPerimetro.TabStop = False
        '
        'tipProfonditaFalda
        '
        Me.tipProfonditaFalda.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipProfonditaFalda, "tipProfonditaFalda")
        Me.tipProfonditaFalda.Name = "tipProfonditaFalda"
        Me.tipProfonditaFalda.TabStop = False
        '
        'tipAreaPavimento
        '
        Me.tipAreaPavimento.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipAreaPavimento, "tipAreaPavimento")
        Me.tipAreaPavimento.Name = "tipAreaPavimento"
        Me.tipAreaPavimento.TabStop = False
        '
        'cmbGw
        '
        Me.cmbGw.DisplayMember = "Text"
        Me.cmbGw.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGw.ForeColor = System.Drawing.Color.Black
        Me.cmbGw.FormattingEnabled = True
        resources.ApplyResources(Me.cmbGw, "cmbGw")
        Me.cmbGw.Name = "cmbGw"
        Me.cmbGw.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtP
        '
        Me.txtP.AcceptsReturn = True
        Me.txtP.BackColor = System.Drawing.Color.White
        Me.txtP.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtP, "txtP")
        Me.txtP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtP.Name = "txtP"
        '
        'Label106
        '
        resources.ApplyResources(Me.Label106, "Label106")
        Me.Label106.BackColor = System.Drawing.Color.Transparent
        Me.Label106.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label106.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label106.Name = "Label106"
        '
        'Label117
        '
        resources.ApplyResources(Me.Label117, "Label117")
        Me.Label117.BackColor = System.Drawing.Color.Transparent
        Me.Label117.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label117.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label117.Name = "Label117"
        '
        '_Label1_19
        '
        resources.ApplyResources(Me._Label1_19, "_Label1_19")
        Me._Label1_19.BackColor = System.Drawing.Color.Transparent
        Me._Label1_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_19.Name = "_Label1_19"
        '
        'Label116
        '
        resources.ApplyResources(Me.Label116, "Label116")
        Me.Label116.BackColor = System.Drawing.Color.Transparent
        Me.Label116.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label116.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label116.Name = "Label116"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label15.Name = "Label15"
        '
        '_Label1_22
        '
        resources.ApplyResources(Me._Label1_22, "_Label1_22")
        Me._Label1_22.BackColor = System.Drawing.Color.Transparent
        Me._Label1_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_22.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_22.Name = "_Label1_22"
        '
        '_Label1_20
        '
        resources.ApplyResources(Me._Label1_20, "_Label1_20")
        Me._Label1_20.BackColor = System.Drawing.Color.Transparent
        Me._Label1_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_20.Name = "_Label1_20"
        '
        'txtA
        '
        Me.txtA.AcceptsReturn = True
        Me.txtA.BackColor = System.Drawing.Color.White
        Me.txtA.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtA, "txtA")
        Me.txtA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtA.Name = "txtA"
        '
        '_Label1_6
        '
        resources.ApplyResources(Me._Label1_6, "_Label1_6")
        Me._Label1_6.BackColor = System.Drawing.Color.Transparent
        Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_6.Name = "_Label1_6"
        '
        'txtLambda_Terreno
        '
        Me.txtLambda_Terreno.AcceptsReturn = True
        Me.txtLambda_Terreno.BackColor = System.Drawing.Color.White
        Me.txtLambda_Terreno.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtLambda_Terreno, "txtLambda_Terreno")
        Me.txtLambda_Terreno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambda_Terreno.Name = "txtLambda_Terreno"
        '
        '_Label1_7
        '
        resources.ApplyResources(Me._Label1_7, "_Label1_7")
        Me._Label1_7.BackColor = System.Drawing.Color.Transparent
        Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_7.Name = "_Label1_7"
        '
        'cmdAiuto
        '
        Me.cmdAiuto.BackColor = System.Drawing.Color.Transparent
        Me.cmdAiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAiuto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdAiuto, "cmdAiuto")
        Me.cmdAiuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAiuto.Name = "cmdAiuto"
        Me.cmdAiuto.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.PanelDatiGenerali.SetColumnSpan(Me.Panel1, 5)
        Me.Panel1.Controls.Add(Me.tipEscludiLambda)
        Me.Panel1.Controls.Add(Me.chkEscludiLambda)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'tipEscludiLambda
        '
        Me.tipEscludiLambda.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipEscludiLambda, "tipEscludiLambda")
        Me.tipEscludiLambda.Name = "tipEscludiLambda"
        Me.tipEscludiLambda.TabStop = False
        '
        'chkEscludiLambda
        '
        resources.ApplyResources(Me.chkEscludiLambda, "chkEscludiLambda")
        Me.chkEscludiLambda.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEscludiLambda.Name = "chkEscludiLambda"
        Me.chkEscludiLambda.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtCodice
        '
        Me.txtCodice.AcceptsReturn = True
        Me.txtCodice.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodice.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodice.Name = "txtCodice"
        '
        'TabElementiVersoEsterno
        '
        Me.TabElementiVersoEsterno.Controls.Add(Me.panelElementi)
        resources.ApplyResources(Me.TabElementiVersoEsterno, "TabElementiVersoEsterno")
        Me.TabElementiVersoEsterno.Name = "TabElementiVersoEsterno"
        Me.TabElementiVersoEsterno.UseVisualStyleBackColor = True
        '
        'panelElementi
        '
        resources.ApplyResources(Me.panelElementi, "panelElementi")
        Me.panelElementi.Controls.Add(Me.Panel_1_3_4_5, 0, 0)
        Me.panelElementi.Controls.Add(Me.Panel_3_4_5, 0, 2)
        Me.panelElementi.Controls.Add(Me.Panel_1, 0, 1)
        Me.panelElementi.Controls.Add(Me.Panel_4, 0, 3)
        Me.panelElementi.Controls.Add(Me.Panel_5, 0, 4)
        Me.panelElementi.Name = "panelElementi"
        '
        'Panel_1_3_4_5
        '
        Me.Panel_1_3_4_5.Controls.Add(Me.cmbSolettaSospesa)
        Me.Panel_1_3_4_5.Controls.Add(Me.cmbPareteVsEsternoSopraTerreno)
        Me.Panel_1_3_4_5.Controls.Add(Me._Label1_8)
        Me.Panel_1_3_4_5.Controls.Add(Me._Label6_0)
        Me.Panel_1_3_4_5.Controls.Add(Me.Label9)
        Me.Panel_1_3_4_5.Controls.Add(Me.txth)
        Me.Panel_1_3_4_5.Controls.Add(Me.Label44)
        Me.Panel_1_3_4_5.Controls.Add(Me._Label1_9)
        resources.ApplyResources(Me.Panel_1_3_4_5, "Panel_1_3_4_5")
        Me.Panel_1_3_4_5.Name = "Panel_1_3_4_5"
        '
        'cmbSolettaSospesa
        '
        Me.cmbSolettaSospesa.DisplayMember = "Text"
        Me.cmbSolettaSospesa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSolettaSospesa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSolettaSospesa.ForeColor = System.Drawing.Color.Black
        Me.cmbSolettaSospesa.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSolettaSospesa, "cmbSolettaSospesa")
        Me.cmbSolettaSospesa.Name = "cmbSolettaSospesa"
        Me.cmbSolettaSospesa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbPareteVsEsternoSopraTerreno
        '
        Me.cmbPareteVsEsternoSopraTerreno.DisplayMember = "Text"
        Me.cmbPareteVsEsternoSopraTerreno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPareteVsEsternoSopraTerreno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPareteVsEsternoSopraTerreno.ForeColor = System.Drawing.Color.Black
        Me.cmbPareteVsEsternoSopraTerreno.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPareteVsEsternoSopraTerreno, "cmbPareteVsEsternoSopraTerreno")
        Me.cmbPareteVsEsternoSopraTerreno.Name = "cmbPareteVsEsternoSopraTerreno"
        Me.cmbPareteVsEsternoSopraTerreno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel_3_4_5
        '
        Me.Panel_3_4_5.Controls.Add(Me.Label107)
        Me.Panel_3_4_5.Controls.Add(Me.txtVolume)
        Me.Panel_3_4_5.Controls.Add(Me.Label108)
        Me.Panel_3_4_5.Controls.Add(Me.Label109)
        Me.Panel_3_4_5.Controls.Add(Me.Label111)
        Me.Panel_3_4_5.Controls.Add(Me.txtn)
        Me.Panel_3_4_5.Controls.Add(Me.Label112)
        Me.Panel_3_4_5.Controls.Add(Me.Label113)
        resources.ApplyResources(Me.Panel_3_4_5, "Panel_3_4_5")
        Me.Panel_3_4_5.Name = "Panel_3_4_5"
        '
        'Label107
        '
        resources.ApplyResources(Me.Label107, "Label107")
        Me.Label107.BackColor = System.Drawing.Color.Transparent
        Me.Label107.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label107.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label107.Name = "Label107"
        '
        'txtVolume
        '
        Me.txtVolume.AcceptsReturn = True
        Me.txtVolume.BackColor = System.Drawing.Color.White
        Me.txtVolume.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtVolume, "txtVolume")
        Me.txtVolume.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVolume.Name = "txtVolume"
        '
        'Label108
        '
        resources.ApplyResources(Me.Label108, "Label108")
        Me.Label108.BackColor = System.Drawing.Color.Transparent
        Me.Label108.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label108.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label108.Name = "Label108"
        '
        'Label109
        '
        resources.ApplyResources(Me.Label109, "Label109")
        Me.Label109.BackColor = System.Drawing.Color.Transparent
        Me.Label109.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label109.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label109.Name = "Label109"
        '
        'Label111
        '
        resources.ApplyResources(Me.Label111, "Label111")
        Me.Label111.BackColor = System.Drawing.Color.Transparent
        Me.Label111.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label111.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label111.Name = "Label111"
        '
        'txtn
        '
        Me.txtn.AcceptsReturn = True
        Me.txtn.BackColor = System.Drawing.Color.White
        Me.txtn.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtn, "txtn")
        Me.txtn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtn.Name = "txtn"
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
        Me.Label113.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label113.Name = "Label113"
        '
        'Panel_1
        '
        Me.Panel_1.Controls.Add(Me.tipVelocitaVento)
        Me.Panel_1.Controls.Add(Me.cmbProtezioneVento)
        Me.Panel_1.Controls.Add(Me.Label104)
        Me.Panel_1.Controls.Add(Me.Label7)
        Me.Panel_1.Controls.Add(Me.txtVelMediaVento)
        Me.Panel_1.Controls.Add(Me._Label1_11)
        Me.Panel_1.Controls.Add(Me.Label105)
        Me.Panel_1.Controls.Add(Me._Label1_10)
        Me.Panel_1.Controls.Add(Me.Label110)
        Me.Panel_1.Controls.Add(Me.Label50)
        Me.Panel_1.Controls.Add(Me.txtEpsilon)
        resources.ApplyResources(Me.Panel_1, "Panel_1")
        Me.Panel_1.Name = "Panel_1"
        '
        'tipVelocitaVento
        '
        Me.tipVelocitaVento.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipVelocitaVento, "tipVelocitaVento")
        Me.tipVelocitaVento.Name = "tipVelocitaVento"
        Me.tipVelocitaVento.TabStop = False
        '
        'cmbProtezioneVento
        '
        Me.cmbProtezioneVento.DisplayMember = "Text"
        Me.cmbProtezioneVento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbProtezioneVento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProtezioneVento.ForeColor = System.Drawing.Color.Black
        Me.cmbProtezioneVento.FormattingEnabled = True
        resources.ApplyResources(Me.cmbProtezioneVento, "cmbProtezioneVento")
        Me.cmbProtezioneVento.Name = "cmbProtezioneVento"
        Me.cmbProtezioneVento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel_4
        '
        Me.Panel_4.Controls.Add(Me.Label53)
        Me.Panel_4.Controls.Add(Me.Label49)
        Me.Panel_4.Controls.Add(Me.Label48)
        Me.Panel_4.Controls.Add(Me.txtzh)
        Me.Panel_4.Controls.Add(Me.Label52)
        resources.ApplyResources(Me.Panel_4, "Panel_4")
        Me.Panel_4.Name = "Panel_4"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label53.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label53.Name = "Label53"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label49.Name = "Label49"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label48.Name = "Label48"
        '
        'txtzh
        '
        Me.txtzh.AcceptsReturn = True
        Me.txtzh.BackColor = System.Drawing.Color.White
        Me.txtzh.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtzh, "txtzh")
        Me.txtzh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtzh.Name = "txtzh"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label52.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label52.Name = "Label52"
        '
        'Panel_5
        '
        Me.Panel_5.Controls.Add(Me.Label54)
        Me.Panel_5.Controls.Add(Me.Label55)
        Me.Panel_5.Controls.Add(Me.Label56)
        Me.Panel_5.Controls.Add(Me.txtAr)
        Me.Panel_5.Controls.Add(Me.Label57)
        resources.ApplyResources(Me.Panel_5, "Panel_5")
        Me.Panel_5.Name = "Panel_5"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label54.Name = "Label54"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label55.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label55.Name = "Label55"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label56.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label56.Name = "Label56"
        '
        'txtAr
        '
        Me.txtAr.AcceptsReturn = True
        Me.txtAr.BackColor = System.Drawing.Color.White
        Me.txtAr.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtAr, "txtAr")
        Me.txtAr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAr.Name = "txtAr"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label57.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label57.Name = "Label57"
        '
        'TabPageDinamico
        '
        Me.TabPageDinamico.Controls.Add(Me.Panel5)
        resources.ApplyResources(Me.TabPageDinamico, "TabPageDinamico")
        Me.TabPageDinamico.Name = "TabPageDinamico"
        Me.TabPageDinamico.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.txtD_w_e)
        Me.Panel5.Controls.Add(Me.txtf_f)
        Me.Panel5.Controls.Add(Me.TextBox1)
        Me.Panel5.Controls.Add(Me.Label60)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.txtR_f)
        Me.Panel5.Controls.Add(Me.txtlambdag)
        Me.Panel5.Controls.Add(Me.txtA_f_tot)
        Me.Panel5.Controls.Add(Me.txttheta_e_amp)
        Me.Panel5.Controls.Add(Me.txttheta_e_an)
        Me.Panel5.Controls.Add(Me.txttheta_int_amp)
        Me.Panel5.Controls.Add(Me.txttheta_int_an)
        Me.Panel5.Controls.Add(Me.txttau)
        Me.Panel5.Controls.Add(Me.txtbeta)
        Me.Panel5.Controls.Add(Me.txtalpha)
        Me.Panel5.Controls.Add(Me.txtR_s_i)
        Me.Panel5.Controls.Add(Me.txtR_s_e)
        Me.Panel5.Controls.Add(Me.txtdelta)
        Me.Panel5.Controls.Add(Me.txtpsi_wf)
        Me.Panel5.Controls.Add(Me.txtrhoc)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.Label59)
        Me.Panel5.Controls.Add(Me.Label58)
        Me.Panel5.Controls.Add(Me.Label25)
        Me.Panel5.Controls.Add(Me.Label39)
        Me.Panel5.Controls.Add(Me.Label40)
        Me.Panel5.Controls.Add(Me.Label27)
        Me.Panel5.Controls.Add(Me.Label46)
        Me.Panel5.Controls.Add(Me.Label61)
        Me.Panel5.Controls.Add(Me.Label62)
        Me.Panel5.Controls.Add(Me.Label63)
        Me.Panel5.Controls.Add(Me.Label64)
        Me.Panel5.Controls.Add(Me.Label65)
        Me.Panel5.Controls.Add(Me.Label66)
        Me.Panel5.Controls.Add(Me.Label67)
        Me.Panel5.Controls.Add(Me.Label68)
        Me.Panel5.Controls.Add(Me.Label69)
        Me.Panel5.Controls.Add(Me.Label70)
        Me.Panel5.Controls.Add(Me.Label71)
        Me.Panel5.Controls.Add(Me.Label72)
        Me.Panel5.Controls.Add(Me.Label80)
        Me.Panel5.Controls.Add(Me.Label73)
        Me.Panel5.Controls.Add(Me.Label74)
        Me.Panel5.Controls.Add(Me.Label75)
        Me.Panel5.Controls.Add(Me.Label76)
        Me.Panel5.Controls.Add(Me.Label77)
        Me.Panel5.Controls.Add(Me.Label78)
        Me.Panel5.Controls.Add(Me.Label79)
        Me.Panel5.Name = "Panel5"
        '
        'txtD_w_e
        '
        resources.ApplyResources(Me.txtD_w_e, "txtD_w_e")
        Me.txtD_w_e.Name = "txtD_w_e"
        '
        'txtf_f
        '
        resources.ApplyResources(Me.txtf_f, "txtf_f")
        Me.txtf_f.Name = "txtf_f"
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtR_f
        '
        resources.ApplyResources(Me.txtR_f, "txtR_f")
        Me.txtR_f.Name = "txtR_f"
        '
        'txtlambdag
        '
        resources.ApplyResources(Me.txtlambdag, "txtlambdag")
        Me.txtlambdag.Name = "txtlambdag"
        '
        'txtA_f_tot
        '
        resources.ApplyResources(Me.txtA_f_tot, "txtA_f_tot")
        Me.txtA_f_tot.Name = "txtA_f_tot"
        '
        'txttheta_e_amp
        '
        resources.ApplyResources(Me.txttheta_e_amp, "txttheta_e_amp")
        Me.txttheta_e_amp.Name = "txttheta_e_amp"
        '
        'txttheta_e_an
        '
        resources.ApplyResources(Me.txttheta_e_an, "txttheta_e_an")
        Me.txttheta_e_an.Name = "txttheta_e_an"
        '
        'txttheta_int_amp
        '
        resources.ApplyResources(Me.txttheta_int_amp, "txttheta_int_amp")
        Me.txttheta_int_amp.Name = "txttheta_int_amp"
        '
        'txttheta_int_an
        '
        resources.ApplyResources(Me.txttheta_int_an, "txttheta_int_an")
        Me.txttheta_int_an.Name = "txttheta_int_an"
        '
        'txttau
        '
        resources.ApplyResources(Me.txttau, "txttau")
        Me.txttau.Name = "txttau"
        '
        'txtbeta
        '
        resources.ApplyResources(Me.txtbeta, "txtbeta")
        Me.txtbeta.Name = "txtbeta"
        '
        'txtalpha
        '
        resources.ApplyResources(Me.txtalpha, "txtalpha")
        Me.txtalpha.Name = "txtalpha"
        '
        'txtR_s_i
        '
        resources.ApplyResources(Me.txtR_s_i, "txtR_s_i")
        Me.txtR_s_i.Name = "txtR_s_i"
        '
        'txtR_s_e
        '
        resources.ApplyResources(Me.txtR_s_e, "txtR_s_e")
        Me.txtR_s_e.Name = "txtR_s_e"
        '
        'txtdelta
        '
        resources.ApplyResources(Me.txtdelta, "txtdelta")
        Me.txtdelta.Name = "txtdelta"
        '
        'txtpsi_wf
        '
        resources.ApplyResources(Me.txtpsi_wf, "txtpsi_wf")
        Me.txtpsi_wf.Name = "txtpsi_wf"
        '
        'txtrhoc
        '
        resources.ApplyResources(Me.txtrhoc, "txtrhoc")
        Me.txtrhoc.Name = "txtrhoc"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.Name = "Label61"
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.Name = "Label62"
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.Name = "Label63"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.Name = "Label65"
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.Name = "Label66"
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.Name = "Label67"
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.Name = "Label68"
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.Name = "Label69"
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.Name = "Label70"
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.Name = "Label71"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.Name = "Label72"
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.Name = "Label80"
        '
        'Label73
        '
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.Name = "Label73"
        '
        'Label74
        '
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.Name = "Label74"
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.Name = "Label75"
        '
        'Label76
        '
        resources.ApplyResources(Me.Label76, "Label76")
        Me.Label76.Name = "Label76"
        '
        'Label77
        '
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.Name = "Label77"
        '
        'Label78
        '
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.Name = "Label78"
        '
        'Label79
        '
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.Name = "Label79"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CtrDocs1)
        Me.TabPage3.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CtrDocs1
        '
        Me.CtrDocs1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrDocs1, "CtrDocs1")
        Me.CtrDocs1.Elemento = TERMOLOG.Archivi.Elementi.Documenti.E_ELEMENTO.E_PAVIMENTOSUTERRENO
        Me.CtrDocs1.IdElemento = 0
        Me.CtrDocs1.Name = "CtrDocs1"
        Me.CtrDocs1.NomeDB = Nothing
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtNote)
        Me.Panel2.Controls.Add(Me._Label1_2)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'txtNote
        '
        Me.txtNote.AcceptsReturn = True
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.BackColor = System.Drawing.SystemColors.Window
        Me.txtNote.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNote.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNote.Name = "txtNote"
        Me.txtNote.TabStop = False
        '
        '_Label1_2
        '
        resources.ApplyResources(Me._Label1_2, "_Label1_2")
        Me._Label1_2.BackColor = System.Drawing.Color.Transparent
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_2.Name = "_Label1_2"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.CtrImage1)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'CtrImage1
        '
        Me.CtrImage1.AllowDrop = True
        Me.CtrImage1.BackColor = System.Drawing.Color.White
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.Copertina = True
        resources.ApplyResources(Me.CtrImage1, "CtrImage1")
        Me.CtrImage1.Modificato = False
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = ""
        '
        'PictureBoxTipo
        '
        resources.ApplyResources(Me.PictureBoxTipo, "PictureBoxTipo")
        Me.PictureBoxTipo.Name = "PictureBoxTipo"
        Me.PictureBoxTipo.TabStop = False
        '
        'PanelVerifiche
        '
        Me.PanelVerifiche.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelVerifiche, "PanelVerifiche")
        Me.PanelVerifiche.Name = "PanelVerifiche"
        '
        'PictureOV
        '
        resources.ApplyResources(Me.PictureOV, "PictureOV")
        Me.PictureOV.Name = "PictureOV"
        Me.PictureOV.TabStop = False
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelBOTTOM)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GradientPanel1)
        '
        'PanelBOTTOM
        '
        Me.PanelBOTTOM.Controls.Add(Me.Panel_Ub)
        Me.PanelBOTTOM.Controls.Add(Me.Panel_Ube_Ubi)
        resources.ApplyResources(Me.PanelBOTTOM, "PanelBOTTOM")
        Me.PanelBOTTOM.Name = "PanelBOTTOM"
        '
        'Panel_Ub
        '
        Me.Panel_Ub.Controls.Add(Me.lblUb)
        Me.Panel_Ub.Controls.Add(Me.lblPediceTrasmittanza1)
        Me.Panel_Ub.Controls.Add(Me.Label85)
        Me.Panel_Ub.Controls.Add(Me.lblTrasmittanza1)
        Me.Panel_Ub.Controls.Add(Me._Label1_5)
        resources.ApplyResources(Me.Panel_Ub, "Panel_Ub")
        Me.Panel_Ub.Name = "Panel_Ub"
        '
        'lblUb
        '
        Me.lblUb.BackColor = System.Drawing.Color.Transparent
        Me.lblUb.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUb.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.lblUb, "lblUb")
        Me.lblUb.Name = "lblUb"
        '
        'lblPediceTrasmittanza1
        '
        resources.ApplyResources(Me.lblPediceTrasmittanza1, "lblPediceTrasmittanza1")
        Me.lblPediceTrasmittanza1.BackColor = System.Drawing.Color.Transparent
        Me.lblPediceTrasmittanza1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPediceTrasmittanza1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPediceTrasmittanza1.Name = "lblPediceTrasmittanza1"
        '
        'Label85
        '
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.BackColor = System.Drawing.Color.Transparent
        Me.Label85.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label85.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label85.Name = "Label85"
        '
        'lblTrasmittanza1
        '
        resources.ApplyResources(Me.lblTrasmittanza1, "lblTrasmittanza1")
        Me.lblTrasmittanza1.BackColor = System.Drawing.Color.Transparent
        Me.lblTrasmittanza1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrasmittanza1.ForeColor = System.Drawing.Color.Black
        Me.lblTrasmittanza1.Name = "lblTrasmittanza1"
        '
        '_Label1_5
        '
        resources.ApplyResources(Me._Label1_5, "_Label1_5")
        Me._Label1_5.BackColor = System.Drawing.Color.Transparent
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.ForeColor = System.Drawing.Color.Black
        Me._Label1_5.Name = "_Label1_5"
        '
        'Panel_Ube_Ubi
        '
        Me.Panel_Ube_Ubi.Controls.Add(Me.lblUbi)
        Me.Panel_Ube_Ubi.Controls.Add(Me.lblUbe)
        Me.Panel_Ube_Ubi.Controls.Add(Me.Label30)
        Me.Panel_Ube_Ubi.Controls.Add(Me.Label32)
        Me.Panel_Ube_Ubi.Controls.Add(Me.Label33)
        Me.Panel_Ube_Ubi.Controls.Add(Me.Label34)
        Me.Panel_Ube_Ubi.Controls.Add(Me.Label28)
        Me.Panel_Ube_Ubi.Controls.Add(Me.Label26)
        Me.Panel_Ube_Ubi.Controls.Add(Me.lblTrasmittanza2)
        Me.Panel_Ube_Ubi.Controls.Add(Me.Label29)
        resources.ApplyResources(Me.Panel_Ube_Ubi, "Panel_Ube_Ubi")
        Me.Panel_Ube_Ubi.Name = "Panel_Ube_Ubi"
        '
        'lblUbi
        '
        Me.lblUbi.BackColor = System.Drawing.Color.Transparent
        Me.lblUbi.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUbi.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.lblUbi, "lblUbi")
        Me.lblUbi.Name = "lblUbi"
        '
        'lblUbe
        '
        Me.lblUbe.BackColor = System.Drawing.Color.Transparent
        Me.lblUbe.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUbe.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.lblUbe, "lblUbe")
        Me.lblUbe.Name = "lblUbe"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label30.Name = "Label30"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label32.Name = "Label32"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Name = "Label33"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Name = "Label34"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label28.Name = "Label28"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label26.Name = "Label26"
        '
        'lblTrasmittanza2
        '
        resources.ApplyResources(Me.lblTrasmittanza2, "lblTrasmittanza2")
        Me.lblTrasmittanza2.BackColor = System.Drawing.Color.Transparent
        Me.lblTrasmittanza2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrasmittanza2.ForeColor = System.Drawing.Color.Black
        Me.lblTrasmittanza2.Name = "lblTrasmittanza2"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Name = "Label29"
        '
        'GradientPanel1
        '
        Me.GradientPanel1.Border3DStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.GradientPanel1.Controls.Add(Me.PanelVerifiche)
        Me.GradientPanel1.Controls.Add(Me.PictureOV)
        Me.GradientPanel1.Controls.Add(Me.PictureBoxTipo)
        resources.ApplyResources(Me.GradientPanel1, "GradientPanel1")
        Me.GradientPanel1.Name = "GradientPanel1"
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar1, "RibbonBar1")
        Me.RibbonBar1.DragDropSupport = True
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmdRegistra, Me.btnNuovo, Me.butElimina, Me.butDuplica, Me.butRisultati, Me.btnCENED2, Me.butStampa})
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleVisible = False
        '
        'cmdRegistra
        '
        Me.cmdRegistra.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cmdRegistra.Name = "cmdRegistra"
        Me.cmdRegistra.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.cmdRegistra, "cmdRegistra")
        '
        'btnNuovo
        '
        Me.btnNuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        '
        'butElimina
        '
        Me.butElimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butElimina.Name = "butElimina"
        Me.butElimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butElimina, "butElimina")
        '
        'butDuplica
        '
        Me.butDuplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butDuplica.Name = "butDuplica"
        Me.butDuplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butDuplica, "butDuplica")
        '
        'butRisultati
        '
        Me.butRisultati.BeginGroup = True
        Me.butRisultati.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butRisultati.Name = "butRisultati"
        Me.butRisultati.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butRisultati, "butRisultati")
        '
        'btnCENED2
        '
        Me.btnCENED2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCENED2.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCENED2.Name = "btnCENED2"
        resources.ApplyResources(Me.btnCENED2, "btnCENED2")
        Me.btnCENED2.SubItemsExpandWidth = 14
        '
        'butStampa
        '
        Me.butStampa.BeginGroup = True
        Me.butStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butStampa.Name = "butStampa"
        Me.butStampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampa, "butStampa")
        '
        'frm_Pavimento
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.RibbonBar1)
        Me.Controls.Add(Me.cmdFormule)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Pavimento"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ExpandablePanelComputo.ResumeLayout(False)
        Me.PanelMite.ResumeLayout(False)
        Me.PanelMite.PerformLayout()
        Me.ExpandablePanelTrasmittanza.ResumeLayout(False)
        Me.PanelTrasmittanza.ResumeLayout(False)
        Me.PanelTrasmittanza.PerformLayout()
        CType(Me.tipIntervento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipVerificheAuto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelIsolamento.ResumeLayout(False)
        Me.PanelIsolamento.ResumeLayout(False)
        Me.PanelIsolamento.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.tipLarghezzaIsolamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelDatiGenerali.ResumeLayout(False)
        Me.PanelDatiGenerali.ResumeLayout(False)
        Me.PanelDatiGenerali.PerformLayout()
        Me.PanelPorzioneInterrata.ResumeLayout(False)
        Me.PanelPorzioneInterrata.PerformLayout()
        Me.PanelAe.ResumeLayout(False)
        Me.PanelAe.PerformLayout()
        CType(Me.tipLarghezzaPerimetrale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipAreaPerimetrale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSpessoreParetiPerimetrali.ResumeLayout(False)
        Me.PanelSpessoreParetiPerimetrali.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.tipPerimetro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipProfonditaFalda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipAreaPavimento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.tipEscludiLambda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabElementiVersoEsterno.ResumeLayout(False)
        Me.panelElementi.ResumeLayout(False)
        Me.Panel_1_3_4_5.ResumeLayout(False)
        Me.Panel_1_3_4_5.PerformLayout()
        Me.Panel_3_4_5.ResumeLayout(False)
        Me.Panel_3_4_5.PerformLayout()
        Me.Panel_1.ResumeLayout(False)
        Me.Panel_1.PerformLayout()
        CType(Me.tipVelocitaVento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_4.ResumeLayout(False)
        Me.Panel_4.PerformLayout()
        Me.Panel_5.ResumeLayout(False)
        Me.Panel_5.PerformLayout()
        Me.TabPageDinamico.ResumeLayout(False)
        Me.TabPageDinamico.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.PictureBoxTipo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureOV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.PanelBOTTOM.ResumeLayout(False)
        Me.Panel_Ub.ResumeLayout(False)
        Me.Panel_Ub.PerformLayout()
        Me.Panel_Ube_Ubi.ResumeLayout(False)
        Me.Panel_Ube_Ubi.PerformLayout()
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GradientPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
