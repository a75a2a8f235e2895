Partial Class ctrUI
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrUI))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkTuttiUguali = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbServizio_C = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbServizio_W = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbServizio_H = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtMillAsc = New RensaTra.Controlli.LogicalTextBox()
        Me.txtMill = New RensaTra.Controlli.LogicalTextBox()
        Me.txtScala = New System.Windows.Forms.TextBox()
        Me.txtInterno = New System.Windows.Forms.TextBox()
        Me.txtn50Blower = New RensaTra.Controlli.LogicalTextBox()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.txtMillCont = New RensaTra.Controlli.LogicalTextBox()
        Me.txtMillInv = New RensaTra.Controlli.LogicalTextBox()
        Me.txtMillImp = New RensaTra.Controlli.LogicalTextBox()
        Me.txtSubalt = New RensaTra.Controlli.LogicalHighlighted()
        Me.cmbTelaio_APE_Legge90 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtTelaio_ALTRO_APE_Legge90 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtOmbreggiatura_ALTRO_APE_Legge90 = New System.Windows.Forms.TextBox()
        Me.cmbOmbreggiatura_APE_Legge90 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmbVetro_APE_Legge90 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtVetro_ALTRO_APE_Legge90 = New System.Windows.Forms.TextBox()
        Me.PictureBoxInfissiFinestre = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkDatiProgetto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ExpandablePanelCont = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelContab = New System.Windows.Forms.Panel()
        Me.pctHelpMillesimiCont = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmbEdificio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PictureBoxEdificio = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ExpandablePanelUI = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelMainData = New System.Windows.Forms.Panel()
        Me.CtrProprietari1 = New Termolog.ctrBeneficiari()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.txtProprietario = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PanelMainSuperbonus = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CtrBeneficiari1 = New Termolog.ctrBeneficiari()
        Me.chkStrumentale = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.pctHelpStrumentale = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPertinenze = New System.Windows.Forms.Label()
        Me.pctHelpPertinenze = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtPertinenze = New System.Windows.Forms.NumericUpDown()
        Me.pctHelpSuperbonus = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkIRPEF = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.pctHelpIRPEF = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkSuperbonus = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.tblUI = New System.Windows.Forms.TableLayoutPanel()
        Me.panelBlower = New System.Windows.Forms.Panel()
        Me.pctHelpBlower = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.DateBlower = New System.Windows.Forms.DateTimePicker()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtTecnicoBlower = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.chkBlower = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.panelAmministratore = New System.Windows.Forms.Panel()
        Me.txtAmministratore = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.panelResponsabile = New System.Windows.Forms.Panel()
        Me.txtResponsabile = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.panelMillesimi = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pctHelpMillesimiUI = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.pctHelpMillesimiTrasporto = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnGraffati = New System.Windows.Forms.Button()
        Me.cmbPiani = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPiano = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtSezUrb = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtSezAmm = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtParticella = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtFoglio = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ExpandablePanelDoc = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelDatiAggiuntiviCompilazioneDocumenti = New System.Windows.Forms.Panel()
        Me.LinkLabelMiglioramentoEnergetico = New System.Windows.Forms.LinkLabel()
        Me.CtrInterventi1 = New Termolog.ctrInterventi()
        Me.CtrSopralluoghi1 = New Termolog.ctrSopralluoghi()
        Me.txtInfoMiglioramentoPrestazioneEnergetica_APE_Legge90 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ExpandablePanelCatastali = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pctHelpSezUrb = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.cmbCatCatastale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.pctHelpCatCatastale = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ExpandablePanelSuperBonus = New DevComponents.DotNetBar.ExpandablePanel()
        CType(Me.PictureBoxInfissiFinestre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelCont.SuspendLayout()
        Me.PanelContab.SuspendLayout()
        CType(Me.pctHelpMillesimiCont, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxEdificio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelUI.SuspendLayout()
        Me.PanelMainData.SuspendLayout()
        Me.PanelMainSuperbonus.SuspendLayout()
        CType(Me.pctHelpStrumentale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctHelpPertinenze, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPertinenze, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctHelpSuperbonus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctHelpIRPEF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblUI.SuspendLayout()
        Me.panelBlower.SuspendLayout()
        CType(Me.pctHelpBlower, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelAmministratore.SuspendLayout()
        Me.panelResponsabile.SuspendLayout()
        Me.panelMillesimi.SuspendLayout()
        CType(Me.pctHelpMillesimiUI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctHelpMillesimiTrasporto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelDoc.SuspendLayout()
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.SuspendLayout()
        Me.ExpandablePanelCatastali.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.pctHelpSezUrb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctHelpCatCatastale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelSuperBonus.SuspendLayout()
        Me.SuspendLayout()
        'Button1
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        'chkTuttiUguali
        resources.ApplyResources(Me.chkTuttiUguali, "chkTuttiUguali")
        Me.chkTuttiUguali.BackColor = System.Drawing.Color.White
        Me.chkTuttiUguali.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTuttiUguali.Name = "chkTuttiUguali"
        Me.chkTuttiUguali.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'cmbServizio_C
        Me.cmbServizio_C.DisplayMember = "Text"
        Me.cmbServizio_C.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio_C.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbServizio_C, "cmbServizio_C")
        Me.cmbServizio_C.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio_C.FormattingEnabled = True
        Me.cmbServizio_C.Name = "cmbServizio_C"
        Me.cmbServizio_C.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'cmbServizio_W
        Me.cmbServizio_W.DisplayMember = "Text"
        Me.cmbServizio_W.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio_W.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbServizio_W, "cmbServizio_W")
        Me.cmbServizio_W.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio_W.FormattingEnabled = True
        Me.cmbServizio_W.Name = "cmbServizio_W"
        Me.cmbServizio_W.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'cmbServizio_H
        Me.cmbServizio_H.DisplayMember = "Text"
        Me.cmbServizio_H.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio_H.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbServizio_H, "cmbServizio_H")
        Me.cmbServizio_H.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio_H.FormattingEnabled = True
        Me.cmbServizio_H.Name = "cmbServizio_H"
        Me.cmbServizio_H.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'Label3
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        'Label4
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        'Label5
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        'Label6
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        'txtMillAsc
        Me.txtMillAsc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtMillAsc, "txtMillAsc")
        Me.txtMillAsc.Name = "txtMillAsc"
        Me.txtMillAsc.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtMillAsc.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtMillAsc.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Codice
        Me.ToolTip1.SetToolTip(Me.txtMillAsc, resources.GetString("txtMillAsc.ToolTip"))
        Me.txtMillAsc.ValoreMaxValidazione = 0R
        Me.txtMillAsc.ValoreMinValidazione = 0R
        'txtMill
        Me.txtMill.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtMill, "txtMill")
        Me.txtMill.Name = "txtMill"
        Me.txtMill.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtMill.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtMill.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Codice
        Me.ToolTip1.SetToolTip(Me.txtMill, resources.GetString("txtMill.ToolTip"))
        Me.txtMill.ValoreMaxValidazione = 0R
        Me.txtMill.ValoreMinValidazione = 0R
        'txtScala
        resources.ApplyResources(Me.txtScala, "txtScala")
        Me.txtScala.Name = "txtScala"
        Me.ToolTip1.SetToolTip(Me.txtScala, resources.GetString("txtScala.ToolTip"))
        'txtInterno
        resources.ApplyResources(Me.txtInterno, "txtInterno")
        Me.txtInterno.Name = "txtInterno"
        Me.ToolTip1.SetToolTip(Me.txtInterno, resources.GetString("txtInterno.ToolTip"))
        'txtn50Blower
        Me.txtn50Blower.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtn50Blower, "txtn50Blower")
        Me.txtn50Blower.Name = "txtn50Blower"
        Me.txtn50Blower.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtn50Blower.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtn50Blower.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Codice
        Me.ToolTip1.SetToolTip(Me.txtn50Blower, resources.GetString("txtn50Blower.ToolTip"))
        Me.txtn50Blower.ValoreMaxValidazione = 0R
        Me.txtn50Blower.ValoreMinValidazione = 0R
        'ButtonX2
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonX2.Image = My.Resources.Resources._112_RightArrowLong_Grey_16x16_72
        Me.ButtonX2.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        resources.ApplyResources(Me.ButtonX2, "ButtonX2")
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.ButtonX2, resources.GetString("ButtonX2.ToolTip"))
        'txtMillCont
        Me.txtMillCont.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtMillCont, "txtMillCont")
        Me.txtMillCont.Name = "txtMillCont"
        Me.txtMillCont.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtMillCont.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtMillCont.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Codice
        Me.ToolTip1.SetToolTip(Me.txtMillCont, resources.GetString("txtMillCont.ToolTip"))
        Me.txtMillCont.ValoreMaxValidazione = 0R
        Me.txtMillCont.ValoreMinValidazione = 0R
        'txtMillInv
        Me.txtMillInv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtMillInv, "txtMillInv")
        Me.txtMillInv.Name = "txtMillInv"
        Me.txtMillInv.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtMillInv.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtMillInv.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Codice
        Me.ToolTip1.SetToolTip(Me.txtMillInv, resources.GetString("txtMillInv.ToolTip"))
        Me.txtMillInv.ValoreMaxValidazione = 0R
        Me.txtMillInv.ValoreMinValidazione = 0R
        'txtMillImp
        Me.txtMillImp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtMillImp, "txtMillImp")
        Me.txtMillImp.Name = "txtMillImp"
        Me.txtMillImp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtMillImp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtMillImp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Codice
        Me.ToolTip1.SetToolTip(Me.txtMillImp, resources.GetString("txtMillImp.ToolTip"))
        Me.txtMillImp.ValoreMaxValidazione = 0R
        Me.txtMillImp.ValoreMinValidazione = 0R
        'txtSubalt
        Me.txtSubalt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtSubalt, "txtSubalt")
        Me.txtSubalt.Name = "txtSubalt"
        Me.txtSubalt.TipDistanza = 5
        Me.txtSubalt.TipVisibile = False
        'cmbTelaio_APE_Legge90
        Me.cmbTelaio_APE_Legge90.DisplayMember = "Text"
        Me.cmbTelaio_APE_Legge90.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTelaio_APE_Legge90.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTelaio_APE_Legge90.ForeColor = System.Drawing.Color.Black
        Me.cmbTelaio_APE_Legge90.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTelaio_APE_Legge90, "cmbTelaio_APE_Legge90")
        Me.cmbTelaio_APE_Legge90.Name = "cmbTelaio_APE_Legge90"
        Me.cmbTelaio_APE_Legge90.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'txtTelaio_ALTRO_APE_Legge90
        resources.ApplyResources(Me.txtTelaio_ALTRO_APE_Legge90, "txtTelaio_ALTRO_APE_Legge90")
        Me.txtTelaio_ALTRO_APE_Legge90.Name = "txtTelaio_ALTRO_APE_Legge90"
        'Label18
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Name = "Label18"
        'Label19
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.White
        Me.Label19.Name = "Label19"
        'txtOmbreggiatura_ALTRO_APE_Legge90
        resources.ApplyResources(Me.txtOmbreggiatura_ALTRO_APE_Legge90, "txtOmbreggiatura_ALTRO_APE_Legge90")
        Me.txtOmbreggiatura_ALTRO_APE_Legge90.Name = "txtOmbreggiatura_ALTRO_APE_Legge90"
        'cmbOmbreggiatura_APE_Legge90
        Me.cmbOmbreggiatura_APE_Legge90.DisplayMember = "Text"
        Me.cmbOmbreggiatura_APE_Legge90.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOmbreggiatura_APE_Legge90.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOmbreggiatura_APE_Legge90.ForeColor = System.Drawing.Color.Black
        Me.cmbOmbreggiatura_APE_Legge90.FormattingEnabled = True
        resources.ApplyResources(Me.cmbOmbreggiatura_APE_Legge90, "cmbOmbreggiatura_APE_Legge90")
        Me.cmbOmbreggiatura_APE_Legge90.Name = "cmbOmbreggiatura_APE_Legge90"
        Me.cmbOmbreggiatura_APE_Legge90.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'Label20
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.BackColor = System.Drawing.Color.White
        Me.Label20.Name = "Label20"
        'Label21
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.BackColor = System.Drawing.Color.White
        Me.Label21.Name = "Label21"
        'cmbVetro_APE_Legge90
        Me.cmbVetro_APE_Legge90.DisplayMember = "Text"
        Me.cmbVetro_APE_Legge90.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVetro_APE_Legge90.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVetro_APE_Legge90.ForeColor = System.Drawing.Color.Black
        Me.cmbVetro_APE_Legge90.FormattingEnabled = True
        resources.ApplyResources(Me.cmbVetro_APE_Legge90, "cmbVetro_APE_Legge90")
        Me.cmbVetro_APE_Legge90.Name = "cmbVetro_APE_Legge90"
        Me.cmbVetro_APE_Legge90.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'txtVetro_ALTRO_APE_Legge90
        resources.ApplyResources(Me.txtVetro_ALTRO_APE_Legge90, "txtVetro_ALTRO_APE_Legge90")
        Me.txtVetro_ALTRO_APE_Legge90.Name = "txtVetro_ALTRO_APE_Legge90"
        'PictureBoxInfissiFinestre
        Me.PictureBoxInfissiFinestre.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxInfissiFinestre, "PictureBoxInfissiFinestre")
        Me.PictureBoxInfissiFinestre.Name = "PictureBoxInfissiFinestre"
        Me.PictureBoxInfissiFinestre.TabStop = False
        'chkDatiProgetto
        resources.ApplyResources(Me.chkDatiProgetto, "chkDatiProgetto")
        Me.chkDatiProgetto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDatiProgetto.Name = "chkDatiProgetto"
        Me.chkDatiProgetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'ExpandablePanelCont
        Me.ExpandablePanelCont.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelCont, "ExpandablePanelCont")
        Me.ExpandablePanelCont.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelCont.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelCont.Controls.Add(Me.PanelContab)
        Me.ExpandablePanelCont.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelCont.HideControlsWhenCollapsed = True
        Me.ExpandablePanelCont.Name = "ExpandablePanelCont"
        Me.ExpandablePanelCont.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCont.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCont.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCont.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelCont.Style.GradientAngle = 90
        Me.ExpandablePanelCont.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCont.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCont.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCont.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelCont.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCont.TitleStyle.GradientAngle = 90
        'PanelContab
        resources.ApplyResources(Me.PanelContab, "PanelContab")
        Me.PanelContab.BackColor = System.Drawing.Color.White
        Me.PanelContab.Controls.Add(Me.pctHelpMillesimiCont)
        Me.PanelContab.Controls.Add(Me.txtMillCont)
        Me.PanelContab.Controls.Add(Me.Label31)
        Me.PanelContab.Controls.Add(Me.chkTuttiUguali)
        Me.PanelContab.Controls.Add(Me.Label5)
        Me.PanelContab.Controls.Add(Me.Label4)
        Me.PanelContab.Controls.Add(Me.Label3)
        Me.PanelContab.Controls.Add(Me.cmbServizio_H)
        Me.PanelContab.Controls.Add(Me.cmbServizio_W)
        Me.PanelContab.Controls.Add(Me.cmbServizio_C)
        Me.PanelContab.Name = "PanelContab"
        'pctHelpMillesimiCont
        Me.pctHelpMillesimiCont.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctHelpMillesimiCont, "pctHelpMillesimiCont")
        Me.pctHelpMillesimiCont.Name = "pctHelpMillesimiCont"
        Me.pctHelpMillesimiCont.TabStop = False
        'Label31
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.BackColor = System.Drawing.Color.White
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Name = "Label31"
        'cmbEdificio
        Me.cmbEdificio.DisplayMember = "Text"
        Me.cmbEdificio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEdificio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEdificio.ForeColor = System.Drawing.Color.Black
        Me.cmbEdificio.FormattingEnabled = True
        resources.ApplyResources(Me.cmbEdificio, "cmbEdificio")
        Me.cmbEdificio.Name = "cmbEdificio"
        Me.cmbEdificio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'PictureBoxEdificio
        Me.PictureBoxEdificio.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxEdificio, "PictureBoxEdificio")
        Me.PictureBoxEdificio.Name = "PictureBoxEdificio"
        Me.PictureBoxEdificio.TabStop = False
        'ExpandablePanelUI
        Me.ExpandablePanelUI.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelUI, "ExpandablePanelUI")
        Me.ExpandablePanelUI.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelUI.Controls.Add(Me.PanelMainData)
        Me.ExpandablePanelUI.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelUI.HideControlsWhenCollapsed = True
        Me.ExpandablePanelUI.Name = "ExpandablePanelUI"
        Me.ExpandablePanelUI.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelUI.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelUI.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelUI.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelUI.Style.GradientAngle = 90
        Me.ExpandablePanelUI.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelUI.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelUI.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelUI.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelUI.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelUI.TitleStyle.GradientAngle = 90
        'PanelMainData
        resources.ApplyResources(Me.PanelMainData, "PanelMainData")
        Me.PanelMainData.BackColor = System.Drawing.Color.White
        Me.PanelMainData.Controls.Add(Me.CtrProprietari1)
        Me.PanelMainData.Controls.Add(Me.ButtonX2)
        Me.PanelMainData.Controls.Add(Me.txtNome)
        Me.PanelMainData.Controls.Add(Me.ButtonX1)
        Me.PanelMainData.Controls.Add(Me.cmbEdificio)
        Me.PanelMainData.Controls.Add(Me.PictureBoxEdificio)
        Me.PanelMainData.Controls.Add(Me.Label6)
        Me.PanelMainData.Controls.Add(Me.txtProprietario)
        Me.PanelMainData.Controls.Add(Me.Label1)
        Me.PanelMainData.Controls.Add(Me.Label8)
        Me.PanelMainData.Controls.Add(Me.Button1)
        Me.PanelMainData.Name = "PanelMainData"
        'CtrProprietari1
        Me.CtrProprietari1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrProprietari1, "CtrProprietari1")
        Me.CtrProprietari1.Modificato = False
        Me.CtrProprietari1.Name = "CtrProprietari1"
        'txtNome
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        'ButtonX1
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.AutoExpandOnClick = True
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.ShowSubItems = False
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4, Me.ButtonItem5, Me.ButtonItem6, Me.ButtonItem7})
        'ButtonItem1
        Me.ButtonItem1.GlobalItem = False
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        'ButtonItem2
        Me.ButtonItem2.GlobalItem = False
        Me.ButtonItem2.Name = "ButtonItem2"
        resources.ApplyResources(Me.ButtonItem2, "ButtonItem2")
        'ButtonItem3
        Me.ButtonItem3.GlobalItem = False
        Me.ButtonItem3.Name = "ButtonItem3"
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        'ButtonItem4
        Me.ButtonItem4.GlobalItem = False
        Me.ButtonItem4.Name = "ButtonItem4"
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        'ButtonItem5
        Me.ButtonItem5.GlobalItem = False
        Me.ButtonItem5.Name = "ButtonItem5"
        resources.ApplyResources(Me.ButtonItem5, "ButtonItem5")
        'ButtonItem6
        Me.ButtonItem6.GlobalItem = False
        Me.ButtonItem6.Name = "ButtonItem6"
        resources.ApplyResources(Me.ButtonItem6, "ButtonItem6")
        'ButtonItem7
        Me.ButtonItem7.Name = "ButtonItem7"
        resources.ApplyResources(Me.ButtonItem7, "ButtonItem7")
        'txtProprietario
        resources.ApplyResources(Me.txtProprietario, "txtProprietario")
        Me.txtProprietario.BackColor = System.Drawing.Color.White
        Me.txtProprietario.CampoID = "IDAnagrafica"
        Me.txtProprietario.CampoRicerca = "Anagrafica"
        Me.txtProprietario.Highlighted = True
        Me.txtProprietario.ID = -1
        Me.txtProprietario.Name = "txtProprietario"
        Me.txtProprietario.TextRicerca = Nothing
        'Label1
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        'Label8
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        'PanelMainSuperbonus
        resources.ApplyResources(Me.PanelMainSuperbonus, "PanelMainSuperbonus")
        Me.PanelMainSuperbonus.BackColor = System.Drawing.Color.White
        Me.PanelMainSuperbonus.Controls.Add(Me.txtMillImp)
        Me.PanelMainSuperbonus.Controls.Add(Me.txtMillInv)
        Me.PanelMainSuperbonus.Controls.Add(Me.Label14)
        Me.PanelMainSuperbonus.Controls.Add(Me.Label13)
        Me.PanelMainSuperbonus.Controls.Add(Me.CtrBeneficiari1)
        Me.PanelMainSuperbonus.Controls.Add(Me.chkStrumentale)
        Me.PanelMainSuperbonus.Controls.Add(Me.pctHelpStrumentale)
        Me.PanelMainSuperbonus.Controls.Add(Me.Label12)
        Me.PanelMainSuperbonus.Controls.Add(Me.Label7)
        Me.PanelMainSuperbonus.Controls.Add(Me.Label2)
        Me.PanelMainSuperbonus.Controls.Add(Me.lblPertinenze)
        Me.PanelMainSuperbonus.Controls.Add(Me.pctHelpPertinenze)
        Me.PanelMainSuperbonus.Controls.Add(Me.txtPertinenze)
        Me.PanelMainSuperbonus.Controls.Add(Me.pctHelpSuperbonus)
        Me.PanelMainSuperbonus.Controls.Add(Me.chkIRPEF)
        Me.PanelMainSuperbonus.Controls.Add(Me.pctHelpIRPEF)
        Me.PanelMainSuperbonus.Controls.Add(Me.chkSuperbonus)
        Me.PanelMainSuperbonus.Name = "PanelMainSuperbonus"
        'Label14
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Name = "Label14"
        'Label13
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        'CtrBeneficiari1
        Me.CtrBeneficiari1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrBeneficiari1, "CtrBeneficiari1")
        Me.CtrBeneficiari1.Modificato = False
        Me.CtrBeneficiari1.Name = "CtrBeneficiari1"
        'chkStrumentale
        resources.ApplyResources(Me.chkStrumentale, "chkStrumentale")
        Me.chkStrumentale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStrumentale.Name = "chkStrumentale"
        Me.chkStrumentale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'pctHelpStrumentale
        Me.pctHelpStrumentale.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctHelpStrumentale, "pctHelpStrumentale")
        Me.pctHelpStrumentale.Name = "pctHelpStrumentale"
        Me.pctHelpStrumentale.TabStop = False
        'Label12
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.Name = "Label12"
        'Label7
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Name = "Label7"
        'Label2
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        'lblPertinenze
        resources.ApplyResources(Me.lblPertinenze, "lblPertinenze")
        Me.lblPertinenze.BackColor = System.Drawing.Color.White
        Me.lblPertinenze.Name = "lblPertinenze"
        'pctHelpPertinenze
        Me.pctHelpPertinenze.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctHelpPertinenze, "pctHelpPertinenze")
        Me.pctHelpPertinenze.Name = "pctHelpPertinenze"
        Me.pctHelpPertinenze.TabStop = False
        'txtPertinenze
        resources.ApplyResources(Me.txtPertinenze, "txtPertinenze")
        Me.txtPertinenze.Name = "txtPertinenze"
        'pctHelpSuperbonus
        Me.pctHelpSuperbonus.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctHelpSuperbonus, "pctHelpSuperbonus")
        Me.pctHelpSuperbonus.Name = "pctHelpSuperbonus"
        Me.pctHelpSuperbonus.TabStop = False
        'chkIRPEF
        resources.ApplyResources(Me.chkIRPEF, "chkIRPEF")
        Me.chkIRPEF.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIRPEF.Name = "chkIRPEF"
        Me.chkIRPEF.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'pctHelpIRPEF
        Me.pctHelpIRPEF.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctHelpIRPEF, "pctHelpIRPEF")
        Me.pctHelpIRPEF.Name = "pctHelpIRPEF"
        Me.pctHelpIRPEF.TabStop = False
        'chkSuperbonus
        resources.ApplyResources(Me.chkSuperbonus, "chkSuperbonus")
        Me.chkSuperbonus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSuperbonus.Name = "chkSuperbonus"
        Me.chkSuperbonus.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'tblUI
        resources.ApplyResources(Me.tblUI, "tblUI")
        Me.tblUI.BackColor = System.Drawing.Color.White
        Me.tblUI.Controls.Add(Me.panelBlower, 0, 3)
        Me.tblUI.Controls.Add(Me.panelAmministratore, 0, 1)
        Me.tblUI.Controls.Add(Me.panelResponsabile, 0, 0)
        Me.tblUI.Controls.Add(Me.panelMillesimi, 0, 2)
        Me.tblUI.Name = "tblUI"
        'panelBlower
        resources.ApplyResources(Me.panelBlower, "panelBlower")
        Me.panelBlower.BackColor = System.Drawing.Color.White
        Me.panelBlower.Controls.Add(Me.pctHelpBlower)
        Me.panelBlower.Controls.Add(Me.DateBlower)
        Me.panelBlower.Controls.Add(Me.Label34)
        Me.panelBlower.Controls.Add(Me.Label33)
        Me.panelBlower.Controls.Add(Me.txtTecnicoBlower)
        Me.panelBlower.Controls.Add(Me.chkBlower)
        Me.panelBlower.Controls.Add(Me.Label32)
        Me.panelBlower.Controls.Add(Me.txtn50Blower)
        Me.panelBlower.Name = "panelBlower"
        'pctHelpBlower
        Me.pctHelpBlower.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctHelpBlower, "pctHelpBlower")
        Me.pctHelpBlower.Name = "pctHelpBlower"
        Me.pctHelpBlower.TabStop = False
        'DateBlower
        resources.ApplyResources(Me.DateBlower, "DateBlower")
        Me.DateBlower.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateBlower.Name = "DateBlower"
        'Label34
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.BackColor = System.Drawing.Color.White
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Name = "Label34"
        'Label33
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.BackColor = System.Drawing.Color.White
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Name = "Label33"
        'txtTecnicoBlower
        resources.ApplyResources(Me.txtTecnicoBlower, "txtTecnicoBlower")
        Me.txtTecnicoBlower.BackColor = System.Drawing.Color.White
        Me.txtTecnicoBlower.CampoID = "IDAnagrafica"
        Me.txtTecnicoBlower.CampoRicerca = "Anagrafica"
        Me.txtTecnicoBlower.Highlighted = True
        Me.txtTecnicoBlower.ID = -1
        Me.txtTecnicoBlower.Name = "txtTecnicoBlower"
        Me.txtTecnicoBlower.TextRicerca = Nothing
        'chkBlower
        resources.ApplyResources(Me.chkBlower, "chkBlower")
        Me.chkBlower.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkBlower.Name = "chkBlower"
        Me.chkBlower.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'Label32
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.White
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Name = "Label32"
        'panelAmministratore
        resources.ApplyResources(Me.panelAmministratore, "panelAmministratore")
        Me.panelAmministratore.BackColor = System.Drawing.Color.White
        Me.panelAmministratore.Controls.Add(Me.txtAmministratore)
        Me.panelAmministratore.Controls.Add(Me.Label9)
        Me.panelAmministratore.Controls.Add(Me.Label15)
        Me.panelAmministratore.Name = "panelAmministratore"
        'txtAmministratore
        resources.ApplyResources(Me.txtAmministratore, "txtAmministratore")
        Me.txtAmministratore.BackColor = System.Drawing.Color.White
        Me.txtAmministratore.CampoID = "IDAnagrafica"
        Me.txtAmministratore.CampoRicerca = "Anagrafica"
        Me.txtAmministratore.ID = -1
        Me.txtAmministratore.Name = "txtAmministratore"
        Me.txtAmministratore.TextRicerca = Nothing
        'Label9
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        'Label15
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Name = "Label15"
        'panelResponsabile
        resources.ApplyResources(Me.panelResponsabile, "panelResponsabile")
        Me.panelResponsabile.BackColor = System.Drawing.Color.White
        Me.panelResponsabile.Controls.Add(Me.txtResponsabile)
        Me.panelResponsabile.Controls.Add(Me.Label11)
        Me.panelResponsabile.Name = "panelResponsabile"
        'txtResponsabile
        resources.ApplyResources(Me.txtResponsabile, "txtResponsabile")
        Me.txtResponsabile.BackColor = System.Drawing.Color.White
        Me.txtResponsabile.CampoID = "IDAnagrafica"
        Me.txtResponsabile.CampoRicerca = "Anagrafica"
        Me.txtResponsabile.ID = -1
        Me.txtResponsabile.Name = "txtResponsabile"
        Me.txtResponsabile.TextRicerca = Nothing
        'Label11
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Name = "Label11"
        'panelMillesimi
        resources.ApplyResources(Me.panelMillesimi, "panelMillesimi")
        Me.panelMillesimi.BackColor = System.Drawing.Color.White
        Me.panelMillesimi.Controls.Add(Me.txtMillAsc)
        Me.panelMillesimi.Controls.Add(Me.Label10)
        Me.panelMillesimi.Controls.Add(Me.pctHelpMillesimiUI)
        Me.panelMillesimi.Controls.Add(Me.txtMill)
        Me.panelMillesimi.Controls.Add(Me.pctHelpMillesimiTrasporto)
        Me.panelMillesimi.Controls.Add(Me.Label16)
        Me.panelMillesimi.Name = "panelMillesimi"
        'Label10
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        'pctHelpMillesimiUI
        Me.pctHelpMillesimiUI.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctHelpMillesimiUI, "pctHelpMillesimiUI")
        Me.pctHelpMillesimiUI.Name = "pctHelpMillesimiUI"
        Me.pctHelpMillesimiUI.TabStop = False
        'pctHelpMillesimiTrasporto
        Me.pctHelpMillesimiTrasporto.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctHelpMillesimiTrasporto, "pctHelpMillesimiTrasporto")
        Me.pctHelpMillesimiTrasporto.Name = "pctHelpMillesimiTrasporto"
        Me.pctHelpMillesimiTrasporto.TabStop = False
        'Label16
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Name = "Label16"
        'btnGraffati
        Me.btnGraffati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGraffati.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnGraffati, "btnGraffati")
        Me.btnGraffati.Name = "btnGraffati"
        Me.btnGraffati.UseVisualStyleBackColor = True
        'cmbPiani
        Me.cmbPiani.DisplayMember = "Text"
        Me.cmbPiani.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        resources.ApplyResources(Me.cmbPiani, "cmbPiani")
        Me.cmbPiani.ForeColor = System.Drawing.Color.Black
        Me.cmbPiani.FormattingEnabled = True
        Me.cmbPiani.Name = "cmbPiani"
        Me.cmbPiani.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'cmbPiano
        Me.cmbPiano.DisplayMember = "Text"
        Me.cmbPiano.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        resources.ApplyResources(Me.cmbPiano, "cmbPiano")
        Me.cmbPiano.ForeColor = System.Drawing.Color.Black
        Me.cmbPiano.FormattingEnabled = True
        Me.cmbPiano.Name = "cmbPiano"
        Me.cmbPiano.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'Label30
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Name = "Label30"
        'Label27
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.White
        Me.Label27.Name = "Label27"
        'Label28
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.BackColor = System.Drawing.Color.White
        Me.Label28.Name = "Label28"
        'Label29
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.White
        Me.Label29.Name = "Label29"
        'Label24
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Name = "Label24"
        'txtSezUrb
        resources.ApplyResources(Me.txtSezUrb, "txtSezUrb")
        Me.txtSezUrb.Name = "txtSezUrb"
        'Label25
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Name = "Label25"
        'txtSezAmm
        resources.ApplyResources(Me.txtSezAmm, "txtSezAmm")
        Me.txtSezAmm.Name = "txtSezAmm"
        'Label26
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.White
        Me.Label26.Name = "Label26"
        'Label17
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.Name = "Label17"
        'txtParticella
        Me.txtParticella.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtParticella, "txtParticella")
        Me.txtParticella.Name = "txtParticella"
        Me.txtParticella.TipDistanza = 5
        Me.txtParticella.TipVisibile = False
        'Label22
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.Name = "Label22"
        'txtFoglio
        Me.txtFoglio.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtFoglio, "txtFoglio")
        Me.txtFoglio.Name = "txtFoglio"
        Me.txtFoglio.TipDistanza = 5
        Me.txtFoglio.TipVisibile = False
        'Label23
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.White
        Me.Label23.Name = "Label23"
        'ExpandablePanelDoc
        Me.ExpandablePanelDoc.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelDoc, "ExpandablePanelDoc")
        Me.ExpandablePanelDoc.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDoc.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelDoc.Controls.Add(Me.PanelDatiAggiuntiviCompilazioneDocumenti)
        Me.ExpandablePanelDoc.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelDoc.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDoc.Name = "ExpandablePanelDoc"
        Me.ExpandablePanelDoc.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDoc.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDoc.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDoc.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDoc.Style.GradientAngle = 90
        Me.ExpandablePanelDoc.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDoc.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDoc.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDoc.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDoc.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDoc.TitleStyle.GradientAngle = 90
        'PanelDatiAggiuntiviCompilazioneDocumenti
        resources.ApplyResources(Me.PanelDatiAggiuntiviCompilazioneDocumenti, "PanelDatiAggiuntiviCompilazioneDocumenti")
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.BackColor = System.Drawing.Color.White
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.LinkLabelMiglioramentoEnergetico)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.PictureBoxInfissiFinestre)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.chkDatiProgetto)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.CtrInterventi1)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.CtrSopralluoghi1)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.cmbTelaio_APE_Legge90)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.txtTelaio_ALTRO_APE_Legge90)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.Label18)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.Label19)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.txtOmbreggiatura_ALTRO_APE_Legge90)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.cmbOmbreggiatura_APE_Legge90)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.Label20)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.Label21)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.cmbVetro_APE_Legge90)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.txtVetro_ALTRO_APE_Legge90)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Controls.Add(Me.txtInfoMiglioramentoPrestazioneEnergetica_APE_Legge90)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.Name = "PanelDatiAggiuntiviCompilazioneDocumenti"
        'LinkLabelMiglioramentoEnergetico
        resources.ApplyResources(Me.LinkLabelMiglioramentoEnergetico, "LinkLabelMiglioramentoEnergetico")
        Me.LinkLabelMiglioramentoEnergetico.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelMiglioramentoEnergetico.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelMiglioramentoEnergetico.Name = "LinkLabelMiglioramentoEnergetico"
        Me.LinkLabelMiglioramentoEnergetico.TabStop = True
        'CtrInterventi1
        Me.CtrInterventi1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrInterventi1, "CtrInterventi1")
        Me.CtrInterventi1.Modificato = False
        Me.CtrInterventi1.Name = "CtrInterventi1"
        'CtrSopralluoghi1
        Me.CtrSopralluoghi1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrSopralluoghi1, "CtrSopralluoghi1")
        Me.CtrSopralluoghi1.Modificato = False
        Me.CtrSopralluoghi1.Name = "CtrSopralluoghi1"
        'txtInfoMiglioramentoPrestazioneEnergetica_APE_Legge90
        Me.txtInfoMiglioramentoPrestazioneEnergetica_APE_Legge90.Border.Class = "TextBoxBorder"
        Me.txtInfoMiglioramentoPrestazioneEnergetica_APE_Legge90.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtInfoMiglioramentoPrestazioneEnergetica_APE_Legge90, "txtInfoMiglioramentoPrestazioneEnergetica_APE_Legge90")
        Me.txtInfoMiglioramentoPrestazioneEnergetica_APE_Legge90.Name = "txtInfoMiglioramentoPrestazioneEnergetica_APE_Legge90"
        Me.txtInfoMiglioramentoPrestazioneEnergetica_APE_Legge90.PreventEnterBeep = True
        'ExpandablePanelCatastali
        resources.ApplyResources(Me.ExpandablePanelCatastali, "ExpandablePanelCatastali")
        Me.ExpandablePanelCatastali.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelCatastali.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelCatastali.Controls.Add(Me.tblUI)
        Me.ExpandablePanelCatastali.Controls.Add(Me.Panel1)
        Me.ExpandablePanelCatastali.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelCatastali.ExpandOnTitleClick = True
        Me.ExpandablePanelCatastali.HideControlsWhenCollapsed = True
        Me.ExpandablePanelCatastali.Name = "ExpandablePanelCatastali"
        Me.ExpandablePanelCatastali.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCatastali.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCatastali.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCatastali.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelCatastali.Style.GradientAngle = 90
        Me.ExpandablePanelCatastali.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCatastali.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCatastali.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCatastali.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelCatastali.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCatastali.TitleStyle.GradientAngle = 90
        'Panel1
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.pctHelpSezUrb)
        Me.Panel1.Controls.Add(Me.cmbCatCatastale)
        Me.Panel1.Controls.Add(Me.pctHelpCatCatastale)
        Me.Panel1.Controls.Add(Me.btnGraffati)
        Me.Panel1.Controls.Add(Me.cmbPiani)
        Me.Panel1.Controls.Add(Me.cmbPiano)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.txtInterno)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.txtScala)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.txtSezUrb)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.txtSezAmm)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.txtSubalt)
        Me.Panel1.Controls.Add(Me.txtParticella)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.txtFoglio)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Name = "Panel1"
        'pctHelpSezUrb
        Me.pctHelpSezUrb.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctHelpSezUrb, "pctHelpSezUrb")
        Me.pctHelpSezUrb.Name = "pctHelpSezUrb"
        Me.pctHelpSezUrb.TabStop = False
        'cmbCatCatastale
        Me.cmbCatCatastale.DisplayMember = "Text"
        Me.cmbCatCatastale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        resources.ApplyResources(Me.cmbCatCatastale, "cmbCatCatastale")
        Me.cmbCatCatastale.ForeColor = System.Drawing.Color.Black
        Me.cmbCatCatastale.FormattingEnabled = True
        Me.cmbCatCatastale.Name = "cmbCatCatastale"
        Me.cmbCatCatastale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'pctHelpCatCatastale
        Me.pctHelpCatCatastale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctHelpCatCatastale.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.pctHelpCatCatastale, "pctHelpCatCatastale")
        Me.pctHelpCatCatastale.Name = "pctHelpCatCatastale"
        Me.pctHelpCatCatastale.TabStop = False
        'ExpandablePanelSuperBonus
        resources.ApplyResources(Me.ExpandablePanelSuperBonus, "ExpandablePanelSuperBonus")
        Me.ExpandablePanelSuperBonus.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelSuperBonus.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelSuperBonus.Controls.Add(Me.PanelMainSuperbonus)
        Me.ExpandablePanelSuperBonus.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelSuperBonus.HideControlsWhenCollapsed = True
        Me.ExpandablePanelSuperBonus.Name = "ExpandablePanelSuperBonus"
        Me.ExpandablePanelSuperBonus.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSuperBonus.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSuperBonus.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelSuperBonus.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelSuperBonus.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelSuperBonus.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelSuperBonus.Style.GradientAngle = 90
        Me.ExpandablePanelSuperBonus.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSuperBonus.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSuperBonus.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelSuperBonus.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelSuperBonus.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelSuperBonus.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelSuperBonus.TitleStyle.GradientAngle = 90
        'ctrUI
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanelCont)
        Me.Controls.Add(Me.ExpandablePanelDoc)
        Me.Controls.Add(Me.ExpandablePanelCatastali)
        Me.Controls.Add(Me.ExpandablePanelSuperBonus)
        Me.Controls.Add(Me.ExpandablePanelUI)
        Me.Name = "ctrUI"
        CType(Me.PictureBoxInfissiFinestre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelCont.ResumeLayout(False)
        Me.ExpandablePanelCont.PerformLayout()
        Me.PanelContab.ResumeLayout(False)
        Me.PanelContab.PerformLayout()
        CType(Me.pctHelpMillesimiCont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxEdificio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelUI.ResumeLayout(False)
        Me.ExpandablePanelUI.PerformLayout()
        Me.PanelMainData.ResumeLayout(False)
        Me.PanelMainData.PerformLayout()
        Me.PanelMainSuperbonus.ResumeLayout(False)
        Me.PanelMainSuperbonus.PerformLayout()
        CType(Me.pctHelpStrumentale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctHelpPertinenze, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPertinenze, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctHelpSuperbonus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctHelpIRPEF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblUI.ResumeLayout(False)
        Me.tblUI.PerformLayout()
        Me.panelBlower.ResumeLayout(False)
        Me.panelBlower.PerformLayout()
        CType(Me.pctHelpBlower, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelAmministratore.ResumeLayout(False)
        Me.panelAmministratore.PerformLayout()
        Me.panelResponsabile.ResumeLayout(False)
        Me.panelResponsabile.PerformLayout()
        Me.panelMillesimi.ResumeLayout(False)
        Me.panelMillesimi.PerformLayout()
        CType(Me.pctHelpMillesimiUI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctHelpMillesimiTrasporto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelDoc.ResumeLayout(False)
        Me.ExpandablePanelDoc.PerformLayout()
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.ResumeLayout(False)
        Me.PanelDatiAggiuntiviCompilazioneDocumenti.PerformLayout()
        Me.ExpandablePanelCatastali.ResumeLayout(False)
        Me.ExpandablePanelCatastali.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pctHelpSezUrb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctHelpCatCatastale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelSuperBonus.ResumeLayout(False)
        Me.ExpandablePanelSuperBonus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
