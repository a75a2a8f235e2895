Partial Class frm_Precalcolate
    Inherits RensaTra.LogicalForm

#Region "Codice generato da Progettazione Windows Form"
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Precalcolate))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butLibreria = New System.Windows.Forms.Button()
        Me.btnColore = New System.Windows.Forms.Button()
        Me.butMinimoNormativo = New System.Windows.Forms.Button()
        Me.chkTrasmittanza = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Checkprf = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbAmbienteConfinante_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ButLucchetto = New DevComponents.DotNetBar.ButtonX()
        Me.PanelVerifiche = New System.Windows.Forms.Panel()
        Me.lblVerifica = New System.Windows.Forms.Label()
        Me.pctVerifica = New System.Windows.Forms.PictureBox()
        Me.PanelImmagine = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.pctImmagine = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnScegliImg = New System.Windows.Forms.ToolStripButton()
        Me.btnModificaImg = New System.Windows.Forms.ToolStripButton()
        Me.btnCancellaImg = New System.Windows.Forms.ToolStripButton()
        Me.txtImmagineAlternativa = New System.Windows.Forms.TextBox()
        Me.PanelDatiGenerali = New System.Windows.Forms.Panel()
        Me.ExpandablePanelComputo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelMite = New System.Windows.Forms.Panel()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.txtCostoTotale = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.txtCostoIVA = New RensaTra.Controlli.LogicalTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtCostoNonMite = New RensaTra.Controlli.LogicalTextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtCostoMite = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbMite = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtMite = New System.Windows.Forms.Label()
        Me.lblMite = New System.Windows.Forms.Label()
        Me.ExpandablePanelTrasmittanza = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelTrasmittanza = New System.Windows.Forms.Panel()
        Me.cmbLimiti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbAnno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cmbComune = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.PanelHprimoT = New System.Windows.Forms.Panel()
        Me.tipIntervento = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkIntervento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CmbIsolamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblisolamento = New System.Windows.Forms.Label()
        Me.PanelU = New System.Windows.Forms.Panel()
        Me.tipVerificheAuto = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtboxUprima = New System.Windows.Forms.TextBox()
        Me.LabelUprima = New System.Windows.Forms.Label()
        Me.LabelUPrimaW = New System.Windows.Forms.Label()
        Me.ExpandablePanelDatiGenerali = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblDatiGenerali = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelNote = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtPercorso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.GroupBoxPavimento_btrg = New System.Windows.Forms.Panel()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.txtBtrg_11300 = New System.Windows.Forms.TextBox()
        Me.PanelArea = New System.Windows.Forms.Panel()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtB = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtHn = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.cmbColore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label37 = New System.Windows.Forms.Label()
        Me._Label1_0 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me._Label3_0 = New System.Windows.Forms.Label()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbDisperdeVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbDisposizione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PanelStrutturaComposta = New System.Windows.Forms.Panel()
        Me.cmbComposta_StruInclusa = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbComposta_StruPrincipale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtErrore = New System.Windows.Forms.TextBox()
        Me.txtU = New System.Windows.Forms.TextBox()
        Me.txtH = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtd = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtL3 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtL2 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtL1 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.CheckBoxX1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtSpessore = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtValoreRicavatoDa = New System.Windows.Forms.TextBox()
        Me.PanelTrasmittanzaMensile = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTProgettoSorgenteFredda0 = New System.Windows.Forms.Label()
        Me.lblTProgettoSorgenteFredda1 = New System.Windows.Forms.Label()
        Me.txtU0 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtU1 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblTProgettoSorgenteFredda2 = New System.Windows.Forms.Label()
        Me.txtU2 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblTProgettoSorgenteFredda3 = New System.Windows.Forms.Label()
        Me.txtU3 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblTProgettoSorgenteFredda4 = New System.Windows.Forms.Label()
        Me.txtU4 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblTProgettoSorgenteFredda5 = New System.Windows.Forms.Label()
        Me.lblTProgettoSorgenteFredda6 = New System.Windows.Forms.Label()
        Me.txtU6 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblTProgettoSorgenteFredda7 = New System.Windows.Forms.Label()
        Me.txtU7 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblTProgettoSorgenteFredda8 = New System.Windows.Forms.Label()
        Me.txtU8 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblTProgettoSorgenteFredda9 = New System.Windows.Forms.Label()
        Me.txtU9 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblTProgettoSorgenteFredda10 = New System.Windows.Forms.Label()
        Me.txtU10 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblTProgettoSorgenteFredda11 = New System.Windows.Forms.Label()
        Me.txtU5 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtU11 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtValore = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.cmbTipoTransimttanza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.lblValore = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtCapacita = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblYie = New System.Windows.Forms.Label()
        Me.lblC = New System.Windows.Forms.Label()
        Me.txtYie = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelMotoreOrario = New System.Windows.Forms.Panel()
        Me.chkAlfaSol = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblAlfaSol = New System.Windows.Forms.Label()
        Me.txtAlfaSol = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbClasse = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.sfondo_KEli5 = New System.Windows.Forms.Label()
        Me.sfondo_KEli4 = New System.Windows.Forms.Label()
        Me.sfondo_KEli3 = New System.Windows.Forms.Label()
        Me.sfondo_KEli2 = New System.Windows.Forms.Label()
        Me.sfondo_KEli1 = New System.Windows.Forms.Label()
        Me.sfondo_Heli4 = New System.Windows.Forms.Label()
        Me.sfondo_Heli3 = New System.Windows.Forms.Label()
        Me.sfondo_Heli2 = New System.Windows.Forms.Label()
        Me.sfondo_Heli1 = New System.Windows.Forms.Label()
        Me.sfondo_hri = New System.Windows.Forms.Label()
        Me.sfondo_hci = New System.Windows.Forms.Label()
        Me.sfondo_hce = New System.Windows.Forms.Label()
        Me.sfondo_hre = New System.Windows.Forms.Label()
        Me.PicSchemaRC = New System.Windows.Forms.PictureBox()
        Me.btnCalcolaRC = New DevComponents.DotNetBar.ButtonX()
        Me.btnCalcolaRC_Interna = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolaRC_esterna = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolaRC_distribuita = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolaRC_centrale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolaRC_ie = New DevComponents.DotNetBar.ButtonItem()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.txtKEli1 = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.txtKEli2 = New System.Windows.Forms.TextBox()
        Me.txtKEli3 = New System.Windows.Forms.TextBox()
        Me.txtKEli4 = New System.Windows.Forms.TextBox()
        Me.txtKEli5 = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.txtHeli1 = New System.Windows.Forms.TextBox()
        Me.txtHeli2 = New System.Windows.Forms.TextBox()
        Me.txtHeli3 = New System.Windows.Forms.TextBox()
        Me.txtHeli4 = New System.Windows.Forms.TextBox()
        Me.chkOrario_SchemaUtente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txthci = New System.Windows.Forms.TextBox()
        Me.txthri = New System.Windows.Forms.TextBox()
        Me.txthce = New System.Windows.Forms.TextBox()
        Me.txthre = New System.Windows.Forms.TextBox()
        Me.RadioStrutturaComposta = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioConoscoU = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelBottom = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lblS = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblU = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.RibbonBarFile = New DevComponents.DotNetBar.RibbonBar()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.cmdRegistra = New DevComponents.DotNetBar.ButtonItem()
        Me.butElimina = New DevComponents.DotNetBar.ButtonItem()
        Me.butDuplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondividi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCENED2 = New DevComponents.DotNetBar.ButtonItem()
        Me.butStampa = New DevComponents.DotNetBar.ButtonItem()
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv2 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv3 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv4 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelVerifiche.SuspendLayout()
        CType(Me.pctVerifica, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelImmagine.SuspendLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelDatiGenerali.SuspendLayout()
        Me.ExpandablePanelComputo.SuspendLayout()
        Me.PanelMite.SuspendLayout()
        Me.ExpandablePanelTrasmittanza.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelTrasmittanza.SuspendLayout()
        Me.PanelHprimoT.SuspendLayout()
        CType(Me.tipIntervento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelU.SuspendLayout()
        CType(Me.tipVerificheAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelDatiGenerali.SuspendLayout()
        Me.tblDatiGenerali.SuspendLayout()
        Me.PanelNote.SuspendLayout()
        Me.GroupBoxPavimento_btrg.SuspendLayout()
        Me.PanelArea.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelStrutturaComposta.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTrasmittanzaMensile.SuspendLayout()
        Me.PanelMotoreOrario.SuspendLayout()
        CType(Me.PicSchemaRC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBottom.SuspendLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.TabPageAdv1.SuspendLayout()
        Me.TabPageAdv2.SuspendLayout()
        Me.TabPageAdv3.SuspendLayout()
        Me.SuspendLayout()
        '
        'butLibreria
        '
        Me.butLibreria.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.butLibreria, "butLibreria")
        Me.butLibreria.Name = "butLibreria"
        Me.ToolTip1.SetToolTip(Me.butLibreria, resources.GetString("butLibreria.ToolTip"))
        Me.butLibreria.UseVisualStyleBackColor = True
        '
        'btnColore
        '
        Me.btnColore.BackColor = System.Drawing.Color.White
        Me.btnColore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnColore.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnColore, "btnColore")
        Me.btnColore.Name = "btnColore"
        Me.ToolTip1.SetToolTip(Me.btnColore, resources.GetString("btnColore.ToolTip"))
        Me.btnColore.UseVisualStyleBackColor = False
        '
        'butMinimoNormativo
        '
        Me.butMinimoNormativo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.butMinimoNormativo, "butMinimoNormativo")
        Me.butMinimoNormativo.Name = "butMinimoNormativo"
        Me.ToolTip1.SetToolTip(Me.butMinimoNormativo, resources.GetString("butMinimoNormativo.ToolTip"))
        Me.butMinimoNormativo.UseVisualStyleBackColor = True
        '
        'chkTrasmittanza
        '
        resources.ApplyResources(Me.chkTrasmittanza, "chkTrasmittanza")
        Me.chkTrasmittanza.BackColor = System.Drawing.Color.Transparent
        Me.chkTrasmittanza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTrasmittanza.Name = "chkTrasmittanza"
        Me.chkTrasmittanza.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.chkTrasmittanza, resources.GetString("chkTrasmittanza.ToolTip"))
        '
        'Checkprf
        '
        Me.Checkprf.BackColor = System.Drawing.Color.Transparent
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
        'cmbAmbienteConfinante_11300
        '
        Me.cmbAmbienteConfinante_11300.DisplayMember = "Text"
        Me.cmbAmbienteConfinante_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAmbienteConfinante_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAmbienteConfinante_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbAmbienteConfinante_11300.FormattingEnabled = True
        resources.ApplyResources(Me.cmbAmbienteConfinante_11300, "cmbAmbienteConfinante_11300")
        Me.cmbAmbienteConfinante_11300.Name = "cmbAmbienteConfinante_11300"
        Me.cmbAmbienteConfinante_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.cmbAmbienteConfinante_11300, resources.GetString("cmbAmbienteConfinante_11300.ToolTip"))
        '
        'ButLucchetto
        '
        Me.ButLucchetto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButLucchetto.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButLucchetto.FocusCuesEnabled = False
        Me.ButLucchetto.Image = My.Resources.Resources.lock_16
        resources.ApplyResources(Me.ButLucchetto, "ButLucchetto")
        Me.ButLucchetto.Name = "ButLucchetto"
        Me.ButLucchetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.ButLucchetto, resources.GetString("ButLucchetto.ToolTip"))
        '
        'PanelVerifiche
        '
        Me.PanelVerifiche.BackColor = System.Drawing.Color.White
        Me.PanelVerifiche.Controls.Add(Me.lblVerifica)
        Me.PanelVerifiche.Controls.Add(Me.pctVerifica)
        resources.ApplyResources(Me.PanelVerifiche, "PanelVerifiche")
        Me.PanelVerifiche.Name = "PanelVerifiche"
        '
        'lblVerifica
        '
        Me.lblVerifica.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblVerifica, "lblVerifica")
        Me.lblVerifica.Name = "lblVerifica"
        '
        'pctVerifica
        '
        Me.pctVerifica.Image = My.Resources.Resources.verifica_32
        resources.ApplyResources(Me.pctVerifica, "pctVerifica")
        Me.pctVerifica.Name = "pctVerifica"
        Me.pctVerifica.TabStop = False
        '
        'PanelImmagine
        '
        Me.PanelImmagine.Border3DStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.PanelImmagine.BorderSingle = System.Windows.Forms.ButtonBorderStyle.None
        Me.PanelImmagine.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PanelImmagine.Controls.Add(Me.pctImmagine)
        Me.PanelImmagine.Controls.Add(Me.ToolStrip1)
        Me.PanelImmagine.Controls.Add(Me.txtImmagineAlternativa)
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
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnScegliImg, Me.btnModificaImg, Me.btnCancellaImg})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnScegliImg
        '
        Me.btnScegliImg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnScegliImg, "btnScegliImg")
        Me.btnScegliImg.Name = "btnScegliImg"
        '
        'btnModificaImg
        '
        Me.btnModificaImg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnModificaImg, "btnModificaImg")
        Me.btnModificaImg.Name = "btnModificaImg"
        '
        'btnCancellaImg
        '
        Me.btnCancellaImg.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancellaImg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnCancellaImg, "btnCancellaImg")
        Me.btnCancellaImg.Name = "btnCancellaImg"
        '
        'txtImmagineAlternativa
        '
        resources.ApplyResources(Me.txtImmagineAlternativa, "txtImmagineAlternativa")
        Me.txtImmagineAlternativa.Name = "txtImmagineAlternativa"
        '
        'PanelDatiGenerali
        '
        resources.ApplyResources(Me.PanelDatiGenerali, "PanelDatiGenerali")
        Me.PanelDatiGenerali.Controls.Add(Me.ExpandablePanelComputo)
        Me.PanelDatiGenerali.Controls.Add(Me.ExpandablePanelTrasmittanza)
        Me.PanelDatiGenerali.Controls.Add(Me.ExpandablePanelDatiGenerali)
        Me.PanelDatiGenerali.Name = "PanelDatiGenerali"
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
        Me.PanelMite.BackColor = System.Drawing.Color.Transparent
        Me.PanelMite.Controls.Add(Me.Label113)
        Me.PanelMite.Controls.Add(Me.Label116)
        Me.PanelMite.Controls.Add(Me.Label115)
        Me.PanelMite.Controls.Add(Me.txtCostoTotale)
        Me.PanelMite.Controls.Add(Me.Label112)
        Me.PanelMite.Controls.Add(Me.txtCostoIVA)
        Me.PanelMite.Controls.Add(Me.Label6)
        Me.PanelMite.Controls.Add(Me.Label38)
        Me.PanelMite.Controls.Add(Me.txtCostoNonMite)
        Me.PanelMite.Controls.Add(Me.Label39)
        Me.PanelMite.Controls.Add(Me.Label40)
        Me.PanelMite.Controls.Add(Me.txtCostoMite)
        Me.PanelMite.Controls.Add(Me.cmbMite)
        Me.PanelMite.Controls.Add(Me.txtMite)
        Me.PanelMite.Controls.Add(Me.lblMite)
        resources.ApplyResources(Me.PanelMite, "PanelMite")
        Me.PanelMite.Name = "PanelMite"
        '
        'Label113
        '
        resources.ApplyResources(Me.Label113, "Label113")
        Me.Label113.BackColor = System.Drawing.Color.Transparent
        Me.Label113.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label113.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label113.Name = "Label113"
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
        'txtCostoIVA
        '
        Me.txtCostoIVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoIVA, "txtCostoIVA")
        Me.txtCostoIVA.Name = "txtCostoIVA"
        Me.txtCostoIVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtCostoIVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtCostoIVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoIVA.ValoreMaxValidazione = CType(0R, Double)
        Me.txtCostoIVA.ValoreMinValidazione = CType(0R, Double)
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Name = "Label6"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Name = "Label38"
        '
        'txtCostoNonMite
        '
        Me.txtCostoNonMite.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoNonMite, "txtCostoNonMite")
        Me.txtCostoNonMite.Name = "txtCostoNonMite"
        Me.txtCostoNonMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtCostoNonMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtCostoNonMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoNonMite.ValoreMaxValidazione = CType(0R, Double)
        Me.txtCostoNonMite.ValoreMinValidazione = CType(0R, Double)
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label39.Name = "Label39"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Name = "Label40"
        '
        'txtCostoMite
        '
        Me.txtCostoMite.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoMite, "txtCostoMite")
        Me.txtCostoMite.Name = "txtCostoMite"
        Me.txtCostoMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtCostoMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtCostoMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoMite.ValoreMaxValidazione = CType(0R, Double)
        Me.txtCostoMite.ValoreMinValidazione = CType(0R, Double)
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
        Me.cmbMite.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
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
        resources.ApplyResources(Me.ExpandablePanelTrasmittanza, "ExpandablePanelTrasmittanza")
        Me.ExpandablePanelTrasmittanza.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelTrasmittanza.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelTrasmittanza.Controls.Add(Me.TableLayoutPanel2)
        Me.ExpandablePanelTrasmittanza.DisabledBackColor = System.Drawing.Color.Empty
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
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.Controls.Add(Me.PanelTrasmittanza, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelHprimoT, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelU, 0, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'PanelTrasmittanza
        '
        resources.ApplyResources(Me.PanelTrasmittanza, "PanelTrasmittanza")
        Me.PanelTrasmittanza.BackColor = System.Drawing.Color.Transparent
        Me.PanelTrasmittanza.Controls.Add(Me.cmbLimiti)
        Me.PanelTrasmittanza.Controls.Add(Me.cmbAnno)
        Me.PanelTrasmittanza.Controls.Add(Me.Label31)
        Me.PanelTrasmittanza.Controls.Add(Me.Label33)
        Me.PanelTrasmittanza.Controls.Add(Me.cmbComune)
        Me.PanelTrasmittanza.Controls.Add(Me.Label35)
        Me.PanelTrasmittanza.Name = "PanelTrasmittanza"
        '
        'cmbLimiti
        '
        Me.cmbLimiti.DisplayMember = "Text"
        Me.cmbLimiti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLimiti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLimiti.ForeColor = System.Drawing.Color.Black
        Me.cmbLimiti.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLimiti, "cmbLimiti")
        Me.cmbLimiti.Name = "cmbLimiti"
        Me.cmbLimiti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbAnno
        '
        Me.cmbAnno.DisplayMember = "Text"
        Me.cmbAnno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAnno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnno.ForeColor = System.Drawing.Color.Black
        Me.cmbAnno.FormattingEnabled = True
        resources.ApplyResources(Me.cmbAnno, "cmbAnno")
        Me.cmbAnno.Name = "cmbAnno"
        Me.cmbAnno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'cmbComune
        '
        Me.cmbComune.FormattingEnabled = True
        resources.ApplyResources(Me.cmbComune, "cmbComune")
        Me.cmbComune.Name = "cmbComune"
        Me.cmbComune.Sorted = True
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'PanelHprimoT
        '
        resources.ApplyResources(Me.PanelHprimoT, "PanelHprimoT")
        Me.PanelHprimoT.Controls.Add(Me.tipIntervento)
        Me.PanelHprimoT.Controls.Add(Me.chkIntervento)
        Me.PanelHprimoT.Controls.Add(Me.CmbIsolamento)
        Me.PanelHprimoT.Controls.Add(Me.lblisolamento)
        Me.PanelHprimoT.Name = "PanelHprimoT"
        '
        'tipIntervento
        '
        Me.tipIntervento.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipIntervento, "tipIntervento")
        Me.tipIntervento.Name = "tipIntervento"
        Me.tipIntervento.TabStop = False
        '
        'chkIntervento
        '
        resources.ApplyResources(Me.chkIntervento, "chkIntervento")
        Me.chkIntervento.BackColor = System.Drawing.Color.Transparent
        Me.chkIntervento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIntervento.Name = "chkIntervento"
        Me.chkIntervento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'CmbIsolamento
        '
        Me.CmbIsolamento.DisplayMember = "Text"
        Me.CmbIsolamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        resources.ApplyResources(Me.CmbIsolamento, "CmbIsolamento")
        Me.CmbIsolamento.ForeColor = System.Drawing.Color.Black
        Me.CmbIsolamento.FormattingEnabled = True
        Me.CmbIsolamento.Name = "CmbIsolamento"
        Me.CmbIsolamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblisolamento
        '
        resources.ApplyResources(Me.lblisolamento, "lblisolamento")
        Me.lblisolamento.BackColor = System.Drawing.Color.Transparent
        Me.lblisolamento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblisolamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblisolamento.Name = "lblisolamento"
        '
        'PanelU
        '
        resources.ApplyResources(Me.PanelU, "PanelU")
        Me.PanelU.Controls.Add(Me.tipVerificheAuto)
        Me.PanelU.Controls.Add(Me.chkTrasmittanza)
        Me.PanelU.Controls.Add(Me.txtboxUprima)
        Me.PanelU.Controls.Add(Me.LabelUprima)
        Me.PanelU.Controls.Add(Me.LabelUPrimaW)
        Me.PanelU.Name = "PanelU"
        '
        'tipVerificheAuto
        '
        Me.tipVerificheAuto.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipVerificheAuto, "tipVerificheAuto")
        Me.tipVerificheAuto.Name = "tipVerificheAuto"
        Me.tipVerificheAuto.TabStop = False
        '
        'txtboxUprima
        '
        Me.txtboxUprima.BackColor = System.Drawing.SystemColors.Window
        Me.txtboxUprima.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtboxUprima, "txtboxUprima")
        Me.txtboxUprima.ForeColor = System.Drawing.Color.Black
        Me.txtboxUprima.Name = "txtboxUprima"
        '
        'LabelUprima
        '
        resources.ApplyResources(Me.LabelUprima, "LabelUprima")
        Me.LabelUprima.BackColor = System.Drawing.Color.Transparent
        Me.LabelUprima.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUprima.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUprima.Name = "LabelUprima"
        '
        'LabelUPrimaW
        '
        resources.ApplyResources(Me.LabelUPrimaW, "LabelUPrimaW")
        Me.LabelUPrimaW.BackColor = System.Drawing.Color.Transparent
        Me.LabelUPrimaW.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUPrimaW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUPrimaW.Name = "LabelUPrimaW"
        '
        'ExpandablePanelDatiGenerali
        '
        resources.ApplyResources(Me.ExpandablePanelDatiGenerali, "ExpandablePanelDatiGenerali")
        Me.ExpandablePanelDatiGenerali.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDatiGenerali.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelDatiGenerali.Controls.Add(Me.tblDatiGenerali)
        Me.ExpandablePanelDatiGenerali.Controls.Add(Me.Panel3)
        Me.ExpandablePanelDatiGenerali.DisabledBackColor = System.Drawing.Color.Empty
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
        'tblDatiGenerali
        '
        resources.ApplyResources(Me.tblDatiGenerali, "tblDatiGenerali")
        Me.tblDatiGenerali.BackColor = System.Drawing.Color.Transparent
        Me.tblDatiGenerali.Controls.Add(Me.PanelNote, 0, 3)
        Me.tblDatiGenerali.Controls.Add(Me.GroupBoxPavimento_btrg, 0, 0)
        Me.tblDatiGenerali.Controls.Add(Me.PanelArea, 0, 1)
        Me.tblDatiGenerali.Name = "tblDatiGenerali"
        '
        'PanelNote
        '
        resources.ApplyResources(Me.PanelNote, "PanelNote")
        Me.PanelNote.Controls.Add(Me.Label13)
        Me.PanelNote.Controls.Add(Me.txtPercorso)
        Me.PanelNote.Controls.Add(Me.Label42)
        Me.PanelNote.Controls.Add(Me.txtNote)
        Me.PanelNote.Name = "PanelNote"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtPercorso
        '
        Me.txtPercorso.DisplayMember = "Text"
        Me.txtPercorso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtPercorso.DropDownWidth = 250
        Me.txtPercorso.ForeColor = System.Drawing.Color.Black
        Me.txtPercorso.FormattingEnabled = True
        resources.ApplyResources(Me.txtPercorso, "txtPercorso")
        Me.txtPercorso.Name = "txtPercorso"
        Me.txtPercorso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.txtPercorso.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonMatching
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label42.Name = "Label42"
        '
        'txtNote
        '
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.Name = "txtNote"
        '
        'GroupBoxPavimento_btrg
        '
        resources.ApplyResources(Me.GroupBoxPavimento_btrg, "GroupBoxPavimento_btrg")
        Me.GroupBoxPavimento_btrg.Controls.Add(Me.cmbAmbienteConfinante_11300)
        Me.GroupBoxPavimento_btrg.Controls.Add(Me.Label68)
        Me.GroupBoxPavimento_btrg.Controls.Add(Me.Label69)
        Me.GroupBoxPavimento_btrg.Controls.Add(Me.txtBtrg_11300)
        Me.GroupBoxPavimento_btrg.Name = "GroupBoxPavimento_btrg"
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
        'txtBtrg_11300
        '
        resources.ApplyResources(Me.txtBtrg_11300, "txtBtrg_11300")
        Me.txtBtrg_11300.Name = "txtBtrg_11300"
        '
        'PanelArea
        '
        resources.ApplyResources(Me.PanelArea, "PanelArea")
        Me.PanelArea.Controls.Add(Me.txtArea)
        Me.PanelArea.Controls.Add(Me.Label4)
        Me.PanelArea.Controls.Add(Me.Label12)
        Me.PanelArea.Controls.Add(Me.txtB)
        Me.PanelArea.Controls.Add(Me.Label7)
        Me.PanelArea.Controls.Add(Me.txtHn)
        Me.PanelArea.Controls.Add(Me.Label5)
        Me.PanelArea.Controls.Add(Me.Label2)
        Me.PanelArea.Name = "PanelArea"
        '
        'txtArea
        '
        Me.txtArea.AcceptsReturn = True
        Me.txtArea.BackColor = System.Drawing.SystemColors.Window
        Me.txtArea.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtArea, "txtArea")
        Me.txtArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArea.Name = "txtArea"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Name = "Label4"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Name = "Label12"
        '
        'txtB
        '
        Me.txtB.AcceptsReturn = True
        Me.txtB.BackColor = System.Drawing.SystemColors.Window
        Me.txtB.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtB, "txtB")
        Me.txtB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtB.Name = "txtB"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtHn
        '
        Me.txtHn.AcceptsReturn = True
        Me.txtHn.BackColor = System.Drawing.SystemColors.Window
        Me.txtHn.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtHn, "txtHn")
        Me.txtHn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHn.Name = "txtHn"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Name = "Label2"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.ButLucchetto)
        Me.Panel3.Controls.Add(Me.txtCodice)
        Me.Panel3.Controls.Add(Me.cmbColore)
        Me.Panel3.Controls.Add(Me.Label37)
        Me.Panel3.Controls.Add(Me._Label1_0)
        Me.Panel3.Controls.Add(Me.txtNome)
        Me.Panel3.Controls.Add(Me._Label3_0)
        Me.Panel3.Controls.Add(Me.cmbTipo)
        Me.Panel3.Controls.Add(Me.btnColore)
        Me.Panel3.Controls.Add(Me.Checkprf)
        Me.Panel3.Controls.Add(Me.cmbDisperdeVerso)
        Me.Panel3.Controls.Add(Me.cmbDisposizione)
        Me.Panel3.Controls.Add(Me.Label34)
        Me.Panel3.Name = "Panel3"
        '
        'txtCodice
        '
        Me.txtCodice.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtCodice.AutoCompleteCustomSource"), resources.GetString("txtCodice.AutoCompleteCustomSource1"), resources.GetString("txtCodice.AutoCompleteCustomSource2"), resources.GetString("txtCodice.AutoCompleteCustomSource3"), resources.GetString("txtCodice.AutoCompleteCustomSource4"), resources.GetString("txtCodice.AutoCompleteCustomSource5"), resources.GetString("txtCodice.AutoCompleteCustomSource6"), resources.GetString("txtCodice.AutoCompleteCustomSource7"), resources.GetString("txtCodice.AutoCompleteCustomSource8"), resources.GetString("txtCodice.AutoCompleteCustomSource9"), resources.GetString("txtCodice.AutoCompleteCustomSource10"), resources.GetString("txtCodice.AutoCompleteCustomSource11"), resources.GetString("txtCodice.AutoCompleteCustomSource12"), resources.GetString("txtCodice.AutoCompleteCustomSource13"), resources.GetString("txtCodice.AutoCompleteCustomSource14")})
        Me.txtCodice.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCodice.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCodice.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodice.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodice.Name = "txtCodice"
        '
        'cmbColore
        '
        Me.cmbColore.DisplayMember = "Text"
        Me.cmbColore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbColore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColore.ForeColor = System.Drawing.Color.Black
        Me.cmbColore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbColore, "cmbColore")
        Me.cmbColore.Name = "cmbColore"
        Me.cmbColore.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.BackColor = System.Drawing.Color.White
        Me.Label37.Name = "Label37"
        '
        '_Label1_0
        '
        resources.ApplyResources(Me._Label1_0, "_Label1_0")
        Me._Label1_0.BackColor = System.Drawing.Color.Transparent
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_0.Name = "_Label1_0"
        '
        'txtNome
        '
        Me.txtNome.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtNome.AutoCompleteCustomSource"), resources.GetString("txtNome.AutoCompleteCustomSource1"), resources.GetString("txtNome.AutoCompleteCustomSource2"), resources.GetString("txtNome.AutoCompleteCustomSource3"), resources.GetString("txtNome.AutoCompleteCustomSource4"), resources.GetString("txtNome.AutoCompleteCustomSource5"), resources.GetString("txtNome.AutoCompleteCustomSource6"), resources.GetString("txtNome.AutoCompleteCustomSource7"), resources.GetString("txtNome.AutoCompleteCustomSource8"), resources.GetString("txtNome.AutoCompleteCustomSource9"), resources.GetString("txtNome.AutoCompleteCustomSource10"), resources.GetString("txtNome.AutoCompleteCustomSource11"), resources.GetString("txtNome.AutoCompleteCustomSource12"), resources.GetString("txtNome.AutoCompleteCustomSource13"), resources.GetString("txtNome.AutoCompleteCustomSource14")})
        Me.txtNome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtNome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtNome.BackColor = System.Drawing.SystemColors.Window
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNome.Name = "txtNome"
        '
        '_Label3_0
        '
        resources.ApplyResources(Me._Label3_0, "_Label3_0")
        Me._Label3_0.BackColor = System.Drawing.Color.Transparent
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_0.Name = "_Label3_0"
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbDisperdeVerso
        '
        Me.cmbDisperdeVerso.DisplayMember = "Text"
        Me.cmbDisperdeVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisperdeVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisperdeVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbDisperdeVerso.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDisperdeVerso, "cmbDisperdeVerso")
        Me.cmbDisperdeVerso.Name = "cmbDisperdeVerso"
        Me.cmbDisperdeVerso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbDisposizione
        '
        Me.cmbDisposizione.DisplayMember = "Text"
        Me.cmbDisposizione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisposizione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisposizione.ForeColor = System.Drawing.Color.Black
        Me.cmbDisposizione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDisposizione, "cmbDisposizione")
        Me.cmbDisposizione.Name = "cmbDisposizione"
        Me.cmbDisposizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Name = "Label34"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelStrutturaComposta, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBoxX1, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSpessore, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtValoreRicavatoDa, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelTrasmittanzaMensile, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtValore, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label45, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipoTransimttanza, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblValore, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label46, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label30, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label43, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label36, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCapacita, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblYie, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblC, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtYie, 1, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.butMinimoNormativo)
        Me.Panel2.Controls.Add(Me.butLibreria)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label11.Name = "Label11"
        '
        'PanelStrutturaComposta
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelStrutturaComposta, 5)
        Me.PanelStrutturaComposta.Controls.Add(Me.cmbComposta_StruInclusa)
        Me.PanelStrutturaComposta.Controls.Add(Me.cmbComposta_StruPrincipale)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label29)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label28)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label27)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label26)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label25)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label24)
        Me.PanelStrutturaComposta.Controls.Add(Me.PictureBox1)
        Me.PanelStrutturaComposta.Controls.Add(Me.txtErrore)
        Me.PanelStrutturaComposta.Controls.Add(Me.txtU)
        Me.PanelStrutturaComposta.Controls.Add(Me.txtH)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label14)
        Me.PanelStrutturaComposta.Controls.Add(Me.txtd)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label15)
        Me.PanelStrutturaComposta.Controls.Add(Me.txtL3)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label16)
        Me.PanelStrutturaComposta.Controls.Add(Me.txtL2)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label17)
        Me.PanelStrutturaComposta.Controls.Add(Me.txtL1)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label18)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label19)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label20)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label21)
        Me.PanelStrutturaComposta.Controls.Add(Me.Label22)
        resources.ApplyResources(Me.PanelStrutturaComposta, "PanelStrutturaComposta")
        Me.PanelStrutturaComposta.Name = "PanelStrutturaComposta"
        '
        'cmbComposta_StruInclusa
        '
        Me.cmbComposta_StruInclusa.DisplayMember = "Text"
        Me.cmbComposta_StruInclusa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbComposta_StruInclusa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbComposta_StruInclusa.ForeColor = System.Drawing.Color.Black
        Me.cmbComposta_StruInclusa.FormattingEnabled = True
        resources.ApplyResources(Me.cmbComposta_StruInclusa, "cmbComposta_StruInclusa")
        Me.cmbComposta_StruInclusa.Name = "cmbComposta_StruInclusa"
        Me.cmbComposta_StruInclusa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbComposta_StruPrincipale
        '
        Me.cmbComposta_StruPrincipale.DisplayMember = "Text"
        Me.cmbComposta_StruPrincipale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbComposta_StruPrincipale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbComposta_StruPrincipale.ForeColor = System.Drawing.Color.Black
        Me.cmbComposta_StruPrincipale.FormattingEnabled = True
        resources.ApplyResources(Me.cmbComposta_StruPrincipale, "cmbComposta_StruPrincipale")
        Me.cmbComposta_StruPrincipale.Name = "cmbComposta_StruPrincipale"
        Me.cmbComposta_StruPrincipale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label29.Name = "Label29"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label28.Name = "Label28"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label27.Name = "Label27"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label26.Name = "Label26"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label25.Name = "Label25"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label24.Name = "Label24"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'txtErrore
        '
        Me.txtErrore.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.txtErrore, "txtErrore")
        Me.txtErrore.Name = "txtErrore"
        Me.txtErrore.ReadOnly = True
        '
        'txtU
        '
        Me.txtU.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.txtU, "txtU")
        Me.txtU.Name = "txtU"
        Me.txtU.ReadOnly = True
        '
        'txtH
        '
        Me.txtH.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.Name = "txtH"
        Me.txtH.ReadOnly = True
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'txtd
        '
        resources.ApplyResources(Me.txtd, "txtd")
        Me.txtd.Name = "txtd"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'txtL3
        '
        resources.ApplyResources(Me.txtL3, "txtL3")
        Me.txtL3.Name = "txtL3"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'txtL2
        '
        resources.ApplyResources(Me.txtL2, "txtL2")
        Me.txtL2.Name = "txtL2"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txtL1
        '
        resources.ApplyResources(Me.txtL1, "txtL1")
        Me.txtL1.Name = "txtL1"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'CheckBoxX1
        '
        resources.ApplyResources(Me.CheckBoxX1, "CheckBoxX1")
        Me.CheckBoxX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX1.Name = "CheckBoxX1"
        Me.CheckBoxX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'txtSpessore
        '
        resources.ApplyResources(Me.txtSpessore, "txtSpessore")
        Me.txtSpessore.BackColor = System.Drawing.Color.White
        Me.txtSpessore.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpessore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessore.Name = "txtSpessore"
        Me.txtSpessore.TipDistanza = 5
        Me.txtSpessore.TipVisibile = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label10.Name = "Label10"
        '
        'txtValoreRicavatoDa
        '
        Me.txtValoreRicavatoDa.AcceptsReturn = True
        resources.ApplyResources(Me.txtValoreRicavatoDa, "txtValoreRicavatoDa")
        Me.txtValoreRicavatoDa.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtValoreRicavatoDa, 3)
        Me.txtValoreRicavatoDa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValoreRicavatoDa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValoreRicavatoDa.Name = "txtValoreRicavatoDa"
        '
        'PanelTrasmittanzaMensile
        '
        resources.ApplyResources(Me.PanelTrasmittanzaMensile, "PanelTrasmittanzaMensile")
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelTrasmittanzaMensile, 5)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.lblTProgettoSorgenteFredda0, 0, 0)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.lblTProgettoSorgenteFredda1, 2, 0)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.txtU0, 1, 0)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.txtU1, 3, 0)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.lblTProgettoSorgenteFredda2, 4, 0)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.txtU2, 5, 0)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.lblTProgettoSorgenteFredda3, 6, 0)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.txtU3, 7, 0)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.lblTProgettoSorgenteFredda4, 8, 0)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.txtU4, 9, 0)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.lblTProgettoSorgenteFredda5, 10, 0)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.lblTProgettoSorgenteFredda6, 0, 1)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.txtU6, 1, 1)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.lblTProgettoSorgenteFredda7, 2, 1)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.txtU7, 3, 1)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.lblTProgettoSorgenteFredda8, 4, 1)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.txtU8, 5, 1)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.lblTProgettoSorgenteFredda9, 6, 1)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.txtU9, 7, 1)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.lblTProgettoSorgenteFredda10, 8, 1)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.txtU10, 9, 1)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.lblTProgettoSorgenteFredda11, 10, 1)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.txtU5, 11, 0)
        Me.PanelTrasmittanzaMensile.Controls.Add(Me.txtU11, 11, 1)
        Me.PanelTrasmittanzaMensile.Name = "PanelTrasmittanzaMensile"
        '
        'lblTProgettoSorgenteFredda0
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda0, "lblTProgettoSorgenteFredda0")
        Me.lblTProgettoSorgenteFredda0.Name = "lblTProgettoSorgenteFredda0"
        '
        'lblTProgettoSorgenteFredda1
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda1, "lblTProgettoSorgenteFredda1")
        Me.lblTProgettoSorgenteFredda1.Name = "lblTProgettoSorgenteFredda1"
        '
        'txtU0
        '
        resources.ApplyResources(Me.txtU0, "txtU0")
        Me.txtU0.BackColor = System.Drawing.Color.White
        Me.txtU0.Name = "txtU0"
        Me.txtU0.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtU0.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtU0.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtU0.ValoreMaxValidazione = CType(0R, Double)
        Me.txtU0.ValoreMinValidazione = CType(0R, Double)
        '
        'txtU1
        '
        resources.ApplyResources(Me.txtU1, "txtU1")
        Me.txtU1.BackColor = System.Drawing.Color.White
        Me.txtU1.Name = "txtU1"
        Me.txtU1.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtU1.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtU1.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtU1.ValoreMaxValidazione = CType(0R, Double)
        Me.txtU1.ValoreMinValidazione = CType(0R, Double)
        '
        'lblTProgettoSorgenteFredda2
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda2, "lblTProgettoSorgenteFredda2")
        Me.lblTProgettoSorgenteFredda2.Name = "lblTProgettoSorgenteFredda2"
        '
        'txtU2
        '
        resources.ApplyResources(Me.txtU2, "txtU2")
        Me.txtU2.BackColor = System.Drawing.Color.White
        Me.txtU2.Name = "txtU2"
        Me.txtU2.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtU2.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtU2.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtU2.ValoreMaxValidazione = CType(0R, Double)
        Me.txtU2.ValoreMinValidazione = CType(0R, Double)
        '
        'lblTProgettoSorgenteFredda3
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda3, "lblTProgettoSorgenteFredda3")
        Me.lblTProgettoSorgenteFredda3.Name = "lblTProgettoSorgenteFredda3"
        '
        'txtU3
        '
        resources.ApplyResources(Me.txtU3, "txtU3")
        Me.txtU3.BackColor = System.Drawing.Color.White
        Me.txtU3.Name = "txtU3"
        Me.txtU3.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtU3.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtU3.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtU3.ValoreMaxValidazione = CType(0R, Double)
        Me.txtU3.ValoreMinValidazione = CType(0R, Double)
        '
        'lblTProgettoSorgenteFredda4
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda4, "lblTProgettoSorgenteFredda4")
        Me.lblTProgettoSorgenteFredda4.Name = "lblTProgettoSorgenteFredda4"
        '
        'txtU4
        '
        resources.ApplyResources(Me.txtU4, "txtU4")
        Me.txtU4.BackColor = System.Drawing.Color.White
        Me.txtU4.Name = "txtU4"
        Me.txtU4.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtU4.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtU4.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtU4.ValoreMaxValidazione = CType(0R, Double)
        Me.txtU4.ValoreMinValidazione = CType(0R, Double)
        '
        'lblTProgettoSorgenteFredda5
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda5, "lblTProgettoSorgenteFredda5")
        Me.lblTProgettoSorgenteFredda5.Name = "lblTProgettoSorgenteFredda5"
        '
        'lblTProgettoSorgenteFredda6
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda6, "lblTProgettoSorgenteFredda6")
        Me.lblTProgettoSorgenteFredda6.Name = "lblTProgettoSorgenteFredda6"
        '
        'txtU6
        '
        resources.ApplyResources(Me.txtU6, "txtU6")
        Me.txtU6.BackColor = System.Drawing.Color.White
        Me.txtU6.Name = "txtU6"
        Me.txtU6.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtU6.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtU6.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtU6.ValoreMaxValidazione = CType(0R, Double)
        Me.txtU6.ValoreMinValidazione = CType(0R, Double)
        '
        'lblTProgettoSorgenteFredda7
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda7, "lblTProgettoSorgenteFredda7")
        Me.lblTProgettoSorgenteFredda7.Name = "lblTProgettoSorgenteFredda7"
        '
        'txtU7
        '
        resources.ApplyResources(Me.txtU7, "txtU7")
        Me.txtU7.BackColor = System.Drawing.Color.White
        Me.txtU7.Name = "txtU7"
        Me.txtU7.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtU7.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtU7.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtU7.ValoreMaxValidazione = CType(0R, Double)
        Me.txtU7.ValoreMinValidazione = CType(0R, Double)
        '
        'lblTProgettoSorgenteFredda8
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda8, "lblTProgettoSorgenteFredda8")
        Me.lblTProgettoSorgenteFredda8.Name = "lblTProgettoSorgenteFredda8"
        '
        'txtU8
        '
        resources.ApplyResources(Me.txtU8, "txtU8")
        Me.txtU8.BackColor = System.Drawing.Color.White
        Me.txtU8.Name = "txtU8"
        Me.txtU8.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtU8.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtU8.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtU8.ValoreMaxValidazione = CType(0R, Double)
        Me.txtU8.ValoreMinValidazione = CType(0R, Double)
        '
        'lblTProgettoSorgenteFredda9
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda9, "lblTProgettoSorgenteFredda9")
        Me.lblTProgettoSorgenteFredda9.Name = "lblTProgettoSorgenteFredda9"
        '
        'txtU9
        '
        resources.ApplyResources(Me.txtU9, "txtU9")
        Me.txtU9.BackColor = System.Drawing.Color.White
        Me.txtU9.Name = "txtU9"
        Me.txtU9.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtU9.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtU9.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtU9.ValoreMaxValidazione = CType(0R, Double)
        Me.txtU9.ValoreMinValidazione = CType(0R, Double)
        '
        'lblTProgettoSorgenteFredda10
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda10, "lblTProgettoSorgenteFredda10")
        Me.lblTProgettoSorgenteFredda10.Name = "lblTProgettoSorgenteFredda10"
        '
        'txtU10
        '
        resources.ApplyResources(Me.txtU10, "txtU10")
        Me.txtU10.BackColor = System.Drawing.Color.White
        Me.txtU10.Name = "txtU10"
        Me.txtU10.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtU10.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtU10.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtU10.ValoreMaxValidazione = CType(0R, Double)
        Me.txtU10.ValoreMinValidazione = CType(0R, Double)
        '
        'lblTProgettoSorgenteFredda11
        '
        resources.ApplyResources(Me.lblTProgettoSorgenteFredda11, "lblTProgettoSorgenteFredda11")
        Me.lblTProgettoSorgenteFredda11.Name = "lblTProgettoSorgenteFredda11"
        '
        'txtU5
        '
        resources.ApplyResources(Me.txtU5, "txtU5")
        Me.txtU5.BackColor = System.Drawing.Color.White
        Me.txtU5.Name = "txtU5"
        Me.txtU5.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtU5.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtU5.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtU5.ValoreMaxValidazione = CType(0R, Double)
        Me.txtU5.ValoreMinValidazione = CType(0R, Double)
        '
        'txtU11
        '
        resources.ApplyResources(Me.txtU11, "txtU11")
        Me.txtU11.BackColor = System.Drawing.Color.White
        Me.txtU11.Name = "txtU11"
        Me.txtU11.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtU11.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtU11.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtU11.ValoreMaxValidazione = CType(0R, Double)
        Me.txtU11.ValoreMinValidazione = CType(0R, Double)
        '
        'txtValore
        '
        resources.ApplyResources(Me.txtValore, "txtValore")
        Me.txtValore.BackColor = System.Drawing.Color.White
        Me.txtValore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValore.Name = "txtValore"
        Me.txtValore.TipDistanza = 5
        Me.txtValore.TipVisibile = False
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label45.Name = "Label45"
        '
        'cmbTipoTransimttanza
        '
        resources.ApplyResources(Me.cmbTipoTransimttanza, "cmbTipoTransimttanza")
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbTipoTransimttanza, 3)
        Me.cmbTipoTransimttanza.DisplayMember = "Text"
        Me.cmbTipoTransimttanza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoTransimttanza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoTransimttanza.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoTransimttanza.FormattingEnabled = True
        Me.cmbTipoTransimttanza.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbTipoTransimttanza.Name = "cmbTipoTransimttanza"
        Me.cmbTipoTransimttanza.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'lblValore
        '
        resources.ApplyResources(Me.lblValore, "lblValore")
        Me.lblValore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblValore.Name = "lblValore"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label46.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label46.Name = "Label46"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label30.Name = "Label30"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label43.Name = "Label43"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label36.Name = "Label36"
        '
        'txtCapacita
        '
        resources.ApplyResources(Me.txtCapacita, "txtCapacita")
        Me.txtCapacita.BackColor = System.Drawing.SystemColors.Window
        Me.txtCapacita.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCapacita.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCapacita.Name = "txtCapacita"
        Me.txtCapacita.TipDistanza = 5
        Me.txtCapacita.TipVisibile = False
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Name = "Label8"
        '
        'lblYie
        '
        resources.ApplyResources(Me.lblYie, "lblYie")
        Me.lblYie.BackColor = System.Drawing.Color.Transparent
        Me.lblYie.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblYie.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblYie.Name = "lblYie"
        '
        'lblC
        '
        resources.ApplyResources(Me.lblC, "lblC")
        Me.lblC.BackColor = System.Drawing.Color.Transparent
        Me.lblC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblC.Name = "lblC"
        '
        'txtYie
        '
        resources.ApplyResources(Me.txtYie, "txtYie")
        Me.txtYie.BackColor = System.Drawing.Color.White
        Me.txtYie.Name = "txtYie"
        Me.txtYie.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtYie.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtYie.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtYie.ValoreMaxValidazione = CType(0R, Double)
        Me.txtYie.ValoreMinValidazione = CType(0R, Double)
        '
        'PanelMotoreOrario
        '
        Me.PanelMotoreOrario.Controls.Add(Me.chkAlfaSol)
        Me.PanelMotoreOrario.Controls.Add(Me.lblAlfaSol)
        Me.PanelMotoreOrario.Controls.Add(Me.txtAlfaSol)
        Me.PanelMotoreOrario.Controls.Add(Me.Label23)
        Me.PanelMotoreOrario.Controls.Add(Me.cmbClasse)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli5)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli4)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli3)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli2)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli1)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_Heli4)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_Heli3)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_Heli2)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_Heli1)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_hri)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_hci)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_hce)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_hre)
        Me.PanelMotoreOrario.Controls.Add(Me.PicSchemaRC)
        Me.PanelMotoreOrario.Controls.Add(Me.btnCalcolaRC)
        Me.PanelMotoreOrario.Controls.Add(Me.Label91)
        Me.PanelMotoreOrario.Controls.Add(Me.Label92)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli1)
        Me.PanelMotoreOrario.Controls.Add(Me.Label83)
        Me.PanelMotoreOrario.Controls.Add(Me.Label84)
        Me.PanelMotoreOrario.Controls.Add(Me.Label85)
        Me.PanelMotoreOrario.Controls.Add(Me.Label86)
        Me.PanelMotoreOrario.Controls.Add(Me.Label87)
        Me.PanelMotoreOrario.Controls.Add(Me.Label88)
        Me.PanelMotoreOrario.Controls.Add(Me.Label89)
        Me.PanelMotoreOrario.Controls.Add(Me.Label90)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli2)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli3)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli4)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli5)
        Me.PanelMotoreOrario.Controls.Add(Me.Label74)
        Me.PanelMotoreOrario.Controls.Add(Me.Label75)
        Me.PanelMotoreOrario.Controls.Add(Me.Label76)
        Me.PanelMotoreOrario.Controls.Add(Me.Label77)
        Me.PanelMotoreOrario.Controls.Add(Me.Label79)
        Me.PanelMotoreOrario.Controls.Add(Me.Label80)
        Me.PanelMotoreOrario.Controls.Add(Me.Label81)
        Me.PanelMotoreOrario.Controls.Add(Me.Label82)
        Me.PanelMotoreOrario.Controls.Add(Me.txtHeli1)
        Me.PanelMotoreOrario.Controls.Add(Me.txtHeli2)
        Me.PanelMotoreOrario.Controls.Add(Me.txtHeli3)
        Me.PanelMotoreOrario.Controls.Add(Me.txtHeli4)
        Me.PanelMotoreOrario.Controls.Add(Me.chkOrario_SchemaUtente)
        Me.PanelMotoreOrario.Controls.Add(Me.Label53)
        Me.PanelMotoreOrario.Controls.Add(Me.Label1)
        Me.PanelMotoreOrario.Controls.Add(Me.Label3)
        Me.PanelMotoreOrario.Controls.Add(Me.Label73)
        Me.PanelMotoreOrario.Controls.Add(Me.Label72)
        Me.PanelMotoreOrario.Controls.Add(Me.Label71)
        Me.PanelMotoreOrario.Controls.Add(Me.Label54)
        Me.PanelMotoreOrario.Controls.Add(Me.Label44)
        Me.PanelMotoreOrario.Controls.Add(Me.txthci)
        Me.PanelMotoreOrario.Controls.Add(Me.txthri)
        Me.PanelMotoreOrario.Controls.Add(Me.txthce)
        Me.PanelMotoreOrario.Controls.Add(Me.txthre)
        resources.ApplyResources(Me.PanelMotoreOrario, "PanelMotoreOrario")
        Me.PanelMotoreOrario.Name = "PanelMotoreOrario"
        '
        'chkAlfaSol
        '
        resources.ApplyResources(Me.chkAlfaSol, "chkAlfaSol")
        Me.chkAlfaSol.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAlfaSol.Name = "chkAlfaSol"
        Me.chkAlfaSol.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblAlfaSol
        '
        resources.ApplyResources(Me.lblAlfaSol, "lblAlfaSol")
        Me.lblAlfaSol.Name = "lblAlfaSol"
        '
        'txtAlfaSol
        '
        resources.ApplyResources(Me.txtAlfaSol, "txtAlfaSol")
        Me.txtAlfaSol.Name = "txtAlfaSol"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label23.Name = "Label23"
        '
        'cmbClasse
        '
        resources.ApplyResources(Me.cmbClasse, "cmbClasse")
        Me.cmbClasse.DisplayMember = "Text"
        Me.cmbClasse.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbClasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClasse.ForeColor = System.Drawing.Color.Black
        Me.cmbClasse.FormattingEnabled = True
        Me.cmbClasse.Items.AddRange(New Object() {Me.ComboItem3, Me.ComboItem4, Me.ComboItem7, Me.ComboItem5, Me.ComboItem6})
        Me.cmbClasse.Name = "cmbClasse"
        Me.cmbClasse.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'ComboItem4
        '
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        '
        'ComboItem7
        '
        resources.ApplyResources(Me.ComboItem7, "ComboItem7")
        '
        'ComboItem5
        '
        resources.ApplyResources(Me.ComboItem5, "ComboItem5")
        '
        'ComboItem6
        '
        resources.ApplyResources(Me.ComboItem6, "ComboItem6")
        '
        'sfondo_KEli5
        '
        Me.sfondo_KEli5.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.sfondo_KEli5, "sfondo_KEli5")
        Me.sfondo_KEli5.Name = "sfondo_KEli5"
        '
        'sfondo_KEli4
        '
        Me.sfondo_KEli4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.sfondo_KEli4, "sfondo_KEli4")
        Me.sfondo_KEli4.Name = "sfondo_KEli4"
        '
        'sfondo_KEli3
        '
        Me.sfondo_KEli3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.sfondo_KEli3, "sfondo_KEli3")
        Me.sfondo_KEli3.Name = "sfondo_KEli3"
        '
        'sfondo_KEli2
        '
        Me.sfondo_KEli2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.sfondo_KEli2, "sfondo_KEli2")
        Me.sfondo_KEli2.Name = "sfondo_KEli2"
        '
        'sfondo_KEli1
        '
        Me.sfondo_KEli1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.sfondo_KEli1, "sfondo_KEli1")
        Me.sfondo_KEli1.Name = "sfondo_KEli1"
        '
        'sfondo_Heli4
        '
        Me.sfondo_Heli4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.sfondo_Heli4, "sfondo_Heli4")
        Me.sfondo_Heli4.Name = "sfondo_Heli4"
        '
        'sfondo_Heli3
        '
        Me.sfondo_Heli3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.sfondo_Heli3, "sfondo_Heli3")
        Me.sfondo_Heli3.Name = "sfondo_Heli3"
        '
        'sfondo_Heli2
        '
        Me.sfondo_Heli2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.sfondo_Heli2, "sfondo_Heli2")
        Me.sfondo_Heli2.Name = "sfondo_Heli2"
        '
        'sfondo_Heli1
        '
        Me.sfondo_Heli1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.sfondo_Heli1, "sfondo_Heli1")
        Me.sfondo_Heli1.Name = "sfondo_Heli1"
        '
        'sfondo_hri
        '
        Me.sfondo_hri.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.sfondo_hri, "sfondo_hri")
        Me.sfondo_hri.Name = "sfondo_hri"
        '
        'sfondo_hci
        '
        Me.sfondo_hci.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.sfondo_hci, "sfondo_hci")
        Me.sfondo_hci.Name = "sfondo_hci"
        '
        'sfondo_hce
        '
        Me.sfondo_hce.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.sfondo_hce, "sfondo_hce")
        Me.sfondo_hce.Name = "sfondo_hce"
        '
        'sfondo_hre
        '
        Me.sfondo_hre.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.sfondo_hre, "sfondo_hre")
        Me.sfondo_hre.Name = "sfondo_hre"
        '
        'PicSchemaRC
        '
        Me.PicSchemaRC.Image = My.Resources.Resources.schemaRC
        resources.ApplyResources(Me.PicSchemaRC, "PicSchemaRC")
        Me.PicSchemaRC.Name = "PicSchemaRC"
        Me.PicSchemaRC.TabStop = False
        '
        'btnCalcolaRC
        '
        Me.btnCalcolaRC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCalcolaRC.AutoExpandOnClick = True
        Me.btnCalcolaRC.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCalcolaRC, "btnCalcolaRC")
        Me.btnCalcolaRC.Name = "btnCalcolaRC"
        Me.btnCalcolaRC.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnCalcolaRC.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolaRC_Interna, Me.btnCalcolaRC_esterna, Me.btnCalcolaRC_distribuita, Me.btnCalcolaRC_centrale, Me.btnCalcolaRC_ie})
        '
        'btnCalcolaRC_Interna
        '
        Me.btnCalcolaRC_Interna.GlobalItem = False
        Me.btnCalcolaRC_Interna.Name = "btnCalcolaRC_Interna"
        resources.ApplyResources(Me.btnCalcolaRC_Interna, "btnCalcolaRC_Interna")
        '
        'btnCalcolaRC_esterna
        '
        Me.btnCalcolaRC_esterna.GlobalItem = False
        Me.btnCalcolaRC_esterna.Name = "btnCalcolaRC_esterna"
        resources.ApplyResources(Me.btnCalcolaRC_esterna, "btnCalcolaRC_esterna")
        '
        'btnCalcolaRC_distribuita
        '
        Me.btnCalcolaRC_distribuita.GlobalItem = False
        Me.btnCalcolaRC_distribuita.Name = "btnCalcolaRC_distribuita"
        resources.ApplyResources(Me.btnCalcolaRC_distribuita, "btnCalcolaRC_distribuita")
        '
        'btnCalcolaRC_centrale
        '
        Me.btnCalcolaRC_centrale.GlobalItem = False
        Me.btnCalcolaRC_centrale.Name = "btnCalcolaRC_centrale"
        resources.ApplyResources(Me.btnCalcolaRC_centrale, "btnCalcolaRC_centrale")
        '
        'btnCalcolaRC_ie
        '
        Me.btnCalcolaRC_ie.GlobalItem = False
        Me.btnCalcolaRC_ie.Name = "btnCalcolaRC_ie"
        resources.ApplyResources(Me.btnCalcolaRC_ie, "btnCalcolaRC_ie")
        '
        'Label91
        '
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.Name = "Label91"
        '
        'Label92
        '
        resources.ApplyResources(Me.Label92, "Label92")
        Me.Label92.Name = "Label92"
        '
        'txtKEli1
        '
        resources.ApplyResources(Me.txtKEli1, "txtKEli1")
        Me.txtKEli1.Name = "txtKEli1"
        '
        'Label83
        '
        resources.ApplyResources(Me.Label83, "Label83")
        Me.Label83.Name = "Label83"
        '
        'Label84
        '
        resources.ApplyResources(Me.Label84, "Label84")
        Me.Label84.Name = "Label84"
        '
        'Label85
        '
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.Name = "Label85"
        '
        'Label86
        '
        resources.ApplyResources(Me.Label86, "Label86")
        Me.Label86.Name = "Label86"
        '
        'Label87
        '
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.Name = "Label87"
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.Name = "Label88"
        '
        'Label89
        '
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.Name = "Label89"
        '
        'Label90
        '
        resources.ApplyResources(Me.Label90, "Label90")
        Me.Label90.Name = "Label90"
        '
        'txtKEli2
        '
        resources.ApplyResources(Me.txtKEli2, "txtKEli2")
        Me.txtKEli2.Name = "txtKEli2"
        '
        'txtKEli3
        '
        resources.ApplyResources(Me.txtKEli3, "txtKEli3")
        Me.txtKEli3.Name = "txtKEli3"
        '
        'txtKEli4
        '
        resources.ApplyResources(Me.txtKEli4, "txtKEli4")
        Me.txtKEli4.Name = "txtKEli4"
        '
        'txtKEli5
        '
        resources.ApplyResources(Me.txtKEli5, "txtKEli5")
        Me.txtKEli5.Name = "txtKEli5"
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
        'Label79
        '
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.Name = "Label79"
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.Name = "Label80"
        '
        'Label81
        '
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.Name = "Label81"
        '
        'Label82
        '
        resources.ApplyResources(Me.Label82, "Label82")
        Me.Label82.Name = "Label82"
        '
        'txtHeli1
        '
        resources.ApplyResources(Me.txtHeli1, "txtHeli1")
        Me.txtHeli1.Name = "txtHeli1"
        '
        'txtHeli2
        '
        resources.ApplyResources(Me.txtHeli2, "txtHeli2")
        Me.txtHeli2.Name = "txtHeli2"
        '
        'txtHeli3
        '
        resources.ApplyResources(Me.txtHeli3, "txtHeli3")
        Me.txtHeli3.Name = "txtHeli3"
        '
        'txtHeli4
        '
        resources.ApplyResources(Me.txtHeli4, "txtHeli4")
        Me.txtHeli4.Name = "txtHeli4"
        '
        'chkOrario_SchemaUtente
        '
        resources.ApplyResources(Me.chkOrario_SchemaUtente, "chkOrario_SchemaUtente")
        Me.chkOrario_SchemaUtente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOrario_SchemaUtente.Name = "chkOrario_SchemaUtente"
        Me.chkOrario_SchemaUtente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label73
        '
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.Name = "Label73"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.Name = "Label72"
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.Name = "Label71"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'txthci
        '
        resources.ApplyResources(Me.txthci, "txthci")
        Me.txthci.Name = "txthci"
        '
        'txthri
        '
        resources.ApplyResources(Me.txthri, "txthri")
        Me.txthri.Name = "txthri"
        '
        'txthce
        '
        resources.ApplyResources(Me.txthce, "txthce")
        Me.txthce.Name = "txthce"
        '
        'txthre
        '
        resources.ApplyResources(Me.txthre, "txthre")
        Me.txthre.Name = "txthre"
        '
        'RadioStrutturaComposta
        '
        resources.ApplyResources(Me.RadioStrutturaComposta, "RadioStrutturaComposta")
        Me.RadioStrutturaComposta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioStrutturaComposta.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioStrutturaComposta.Name = "RadioStrutturaComposta"
        Me.RadioStrutturaComposta.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'RadioConoscoU
        '
        resources.ApplyResources(Me.RadioConoscoU, "RadioConoscoU")
        Me.RadioConoscoU.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioConoscoU.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioConoscoU.Checked = True
        Me.RadioConoscoU.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RadioConoscoU.CheckValue = "Y"
        Me.RadioConoscoU.Name = "RadioConoscoU"
        Me.RadioConoscoU.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PanelBottom
        '
        Me.PanelBottom.BackColor = System.Drawing.Color.White
        Me.PanelBottom.Border3DStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.PanelBottom.Controls.Add(Me.PanelVerifiche)
        Me.PanelBottom.Controls.Add(Me.RadioStrutturaComposta)
        Me.PanelBottom.Controls.Add(Me.lblS)
        Me.PanelBottom.Controls.Add(Me.RadioConoscoU)
        Me.PanelBottom.Controls.Add(Me.Label9)
        Me.PanelBottom.Controls.Add(Me.lblU)
        Me.PanelBottom.Controls.Add(Me.Label32)
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.Name = "PanelBottom"
        '
        'lblS
        '
        resources.ApplyResources(Me.lblS, "lblS")
        Me.lblS.Name = "lblS"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'lblU
        '
        resources.ApplyResources(Me.lblU, "lblU")
        Me.lblU.Name = "lblU"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'RibbonBarFile
        '
        Me.RibbonBarFile.AutoOverflowEnabled = True
        Me.RibbonBarFile.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFile.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarFile, "RibbonBarFile")
        Me.RibbonBarFile.DragDropSupport = True
        Me.RibbonBarFile.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnNuovo, Me.cmdRegistra, Me.butElimina, Me.butDuplica, Me.btnCondividi, Me.btnCENED2, Me.butStampa})
        Me.RibbonBarFile.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarFile.Name = "RibbonBarFile"
        Me.RibbonBarFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarFile.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFile.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFile.TitleVisible = False
        '
        'btnNuovo
        '
        Me.btnNuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        '
        'cmdRegistra
        '
        Me.cmdRegistra.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cmdRegistra.Name = "cmdRegistra"
        Me.cmdRegistra.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.cmdRegistra, "cmdRegistra")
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
        'btnCondividi
        '
        Me.btnCondividi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondividi.Name = "btnCondividi"
        Me.btnCondividi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCondividi, "btnCondividi")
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
        Me.butStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butStampa.Name = "butStampa"
        Me.butStampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampa, "butStampa")
        '
        'TabControlAdv1
        '
        Me.TabControlAdv1.ActiveTabColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.BackColor = System.Drawing.Color.White
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(866, 511)
        Me.TabControlAdv1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdv1.BorderVisible = True
        Me.TabControlAdv1.BorderWidth = 1
        Me.TabControlAdv1.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseTabOnMiddleClick = False
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv1)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv2)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv3)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv4)
        resources.ApplyResources(Me.TabControlAdv1, "TabControlAdv1")
        Me.TabControlAdv1.FocusOnTabClick = False
        Me.TabControlAdv1.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdv1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv1.ShowSeparator = False
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv1.ThemeName = "TabRendererMetro"
        Me.TabControlAdv1.ThemeStyle.TabStyle.ActiveBorderColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.ThemeStyle.TabStyle.ActiveFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'TabPageAdv1
        '
        resources.ApplyResources(Me.TabPageAdv1, "TabPageAdv1")
        Me.TabPageAdv1.Controls.Add(Me.PanelImmagine)
        Me.TabPageAdv1.Controls.Add(Me.PanelDatiGenerali)
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.ShowCloseButton = True
        Me.TabPageAdv1.TabBackColor = System.Drawing.SystemColors.Control
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'TabPageAdv2
        '
        Me.TabPageAdv2.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPageAdv2.Image = Nothing
        Me.TabPageAdv2.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv2, "TabPageAdv2")
        Me.TabPageAdv2.Name = "TabPageAdv2"
        Me.TabPageAdv2.ShowCloseButton = True
        Me.TabPageAdv2.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdv2.ThemesEnabled = False
        '
        'TabPageAdv3
        '
        Me.TabPageAdv3.Controls.Add(Me.PanelMotoreOrario)
        Me.TabPageAdv3.Image = Nothing
        Me.TabPageAdv3.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv3, "TabPageAdv3")
        Me.TabPageAdv3.Name = "TabPageAdv3"
        Me.TabPageAdv3.ShowCloseButton = True
        Me.TabPageAdv3.ThemesEnabled = False
        '
        'TabPageAdv4
        '
        Me.TabPageAdv4.Image = Nothing
        Me.TabPageAdv4.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv4, "TabPageAdv4")
        Me.TabPageAdv4.Name = "TabPageAdv4"
        Me.TabPageAdv4.ShowCloseButton = True
        Me.TabPageAdv4.ThemesEnabled = False
        '
        'frm_Precalcolate
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TabControlAdv1)
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.RibbonBarFile)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Precalcolate"
        Me.PanelVerifiche.ResumeLayout(False)
        Me.PanelVerifiche.PerformLayout()
        CType(Me.pctVerifica, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelImmagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelImmagine.ResumeLayout(False)
        Me.PanelImmagine.PerformLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelDatiGenerali.ResumeLayout(False)
        Me.PanelDatiGenerali.PerformLayout()
        Me.ExpandablePanelComputo.ResumeLayout(False)
        Me.PanelMite.ResumeLayout(False)
        Me.PanelMite.PerformLayout()
        Me.ExpandablePanelTrasmittanza.ResumeLayout(False)
        Me.ExpandablePanelTrasmittanza.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.PanelTrasmittanza.ResumeLayout(False)
        Me.PanelTrasmittanza.PerformLayout()
        Me.PanelHprimoT.ResumeLayout(False)
        Me.PanelHprimoT.PerformLayout()
        CType(Me.tipIntervento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelU.ResumeLayout(False)
        Me.PanelU.PerformLayout()
        CType(Me.tipVerificheAuto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelDatiGenerali.ResumeLayout(False)
        Me.ExpandablePanelDatiGenerali.PerformLayout()
        Me.tblDatiGenerali.ResumeLayout(False)
        Me.tblDatiGenerali.PerformLayout()
        Me.PanelNote.ResumeLayout(False)
        Me.PanelNote.PerformLayout()
        Me.GroupBoxPavimento_btrg.ResumeLayout(False)
        Me.GroupBoxPavimento_btrg.PerformLayout()
        Me.PanelArea.ResumeLayout(False)
        Me.PanelArea.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.PanelStrutturaComposta.ResumeLayout(False)
        Me.PanelStrutturaComposta.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTrasmittanzaMensile.ResumeLayout(False)
        Me.PanelTrasmittanzaMensile.PerformLayout()
        Me.PanelMotoreOrario.ResumeLayout(False)
        Me.PanelMotoreOrario.PerformLayout()
        CType(Me.PicSchemaRC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.TabPageAdv1.ResumeLayout(False)
        Me.TabPageAdv2.ResumeLayout(False)
        Me.TabPageAdv3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
