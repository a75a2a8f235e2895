Partial Class ctrVentilazione
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrVentilazione))
        Me.Panel_Diretta_Immissione_Estrazione_10 = New System.Windows.Forms.Panel()
        Me.cmbZNR_Serra_Diretta = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkFlussoEspulsoAmbienteNon_Diretta = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxFreeCooling = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel_qve_sup_5 = New System.Windows.Forms.Panel()
        Me.LogicalTipBox3 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LogicalTipBox1 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lblqvesupmax = New System.Windows.Forms.Label()
        Me.cmbUM = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtqve_sup = New RensaTra.Controlli.LogicalTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.PanelTipoSensore = New System.Windows.Forms.Panel()
        Me.cmbTipoSensore2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoSensore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkFreeCooling = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbTipologiaDiffusore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel_qve_ext_6 = New System.Windows.Forms.Panel()
        Me.LogicalTipBox4 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LogicalTipBox2 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.lblqveextmax = New System.Windows.Forms.Label()
        Me.cmbUM2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtqve_ext = New RensaTra.Controlli.LogicalTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbFunzionamentoVentilatori = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PanelPreRISCPreRAFF_9 = New System.Windows.Forms.Panel()
        Me.PanelTFlussoAria = New System.Windows.Forms.Panel()
        Me.txtT_ImmissioneFlussoAriac = New RensaTra.Controlli.LogicalTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtT_ImmissioneFlussoAriah = New RensaTra.Controlli.LogicalTextBox()
        Me.lblT_ImmissioneFlussoAria = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkFlussoAria = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelEtahru_eff_7 = New System.Windows.Forms.Panel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.lblEta_V = New System.Windows.Forms.Label()
        Me.lblEta_H = New System.Windows.Forms.Label()
        Me.lblEta_C = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.PictureBox_Etahrueff = New System.Windows.Forms.PictureBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtEtahru_eff_V = New RensaTra.Controlli.LogicalTextBox()
        Me.txtEtahru_eff_C = New RensaTra.Controlli.LogicalTextBox()
        Me.txtEtahru_eff = New RensaTra.Controlli.LogicalTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chkPresenteSistemaControlloPortata = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Panel_qve_night = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtqve_night = New RensaTra.Controlli.LogicalTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbTipologiaVentilazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PanelImpiantoMistoAriaAcqua_3 = New System.Windows.Forms.Panel()
        Me.cmbDescrizioneImpiantoMisto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkImpiantoMistoAriaAcqua = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBox_DescrizioneImpiantoMisto = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pctServizio = New System.Windows.Forms.PictureBox()
        Me.PanelTop_PortataDirettaMeccanica = New System.Windows.Forms.Panel()
        Me.Panel_11 = New System.Windows.Forms.Panel()
        Me.Panel_8 = New System.Windows.Forms.Panel()
        Me.Panel_4 = New System.Windows.Forms.Panel()
        Me.Panel_2 = New System.Windows.Forms.Panel()
        Me.Panel_1 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.txtNome = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbTipoVent = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelVent_Aux = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtVentAux = New RensaTra.Controlli.LogicalHighlighted()
        Me.chkPresente_PortataDiretta = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LinkLabel_INDIRETTE = New System.Windows.Forms.Button()
        Me.chkPresenti_PortateIndirette = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.PanelImponiPortateAriaIndici = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtfve_t_k = New RensaTra.Controlli.LogicalTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtIndiceAffollamento = New RensaTra.Controlli.LogicalTextBox()
        Me.txtNBase = New RensaTra.Controlli.LogicalTextBox()
        Me.txtQos = New RensaTra.Controlli.LogicalTextBox()
        Me.txtQop = New RensaTra.Controlli.LogicalTextBox()
        Me.chkImponiPortateAriaIndici = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelTop_TipoPortataDiretta = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.PanelTop_FlussiAmbConfinanti = New System.Windows.Forms.Panel()
        Me.txtA = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelTop_PortatePersonalizzate = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.pctImponi = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel_Diretta_Immissione_Estrazione_10.SuspendLayout()
        CType(Me.PictureBoxFreeCooling, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_qve_sup_5.SuspendLayout()
        CType(Me.LogicalTipBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTipoSensore.SuspendLayout()
        Me.Panel_qve_ext_6.SuspendLayout()
        CType(Me.LogicalTipBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogicalTipBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPreRISCPreRAFF_9.SuspendLayout()
        Me.PanelTFlussoAria.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelEtahru_eff_7.SuspendLayout()
        CType(Me.PictureBox_Etahrueff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_qve_night.SuspendLayout()
        Me.PanelImpiantoMistoAriaAcqua_3.SuspendLayout()
        CType(Me.PictureBox_DescrizioneImpiantoMisto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctServizio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop_PortataDirettaMeccanica.SuspendLayout()
        Me.Panel_11.SuspendLayout()
        Me.Panel_8.SuspendLayout()
        Me.Panel_4.SuspendLayout()
        Me.Panel_2.SuspendLayout()
        Me.Panel_1.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.PanelVent_Aux.SuspendLayout()
        Me.PanelImponiPortateAriaIndici.SuspendLayout()
        Me.PanelTop_TipoPortataDiretta.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelTop_FlussiAmbConfinanti.SuspendLayout()
        Me.PanelTop_PortatePersonalizzate.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.pctImponi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel_Diretta_Immissione_Estrazione_10
        '
        resources.ApplyResources(Me.Panel_Diretta_Immissione_Estrazione_10, "Panel_Diretta_Immissione_Estrazione_10")
        Me.Panel_Diretta_Immissione_Estrazione_10.Controls.Add(Me.cmbZNR_Serra_Diretta)
        Me.Panel_Diretta_Immissione_Estrazione_10.Controls.Add(Me.chkFlussoEspulsoAmbienteNon_Diretta)
        Me.Panel_Diretta_Immissione_Estrazione_10.Name = "Panel_Diretta_Immissione_Estrazione_10"
        '
        'cmbZNR_Serra_Diretta
        '
        Me.cmbZNR_Serra_Diretta.DisplayMember = "Text"
        Me.cmbZNR_Serra_Diretta.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZNR_Serra_Diretta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbZNR_Serra_Diretta, "cmbZNR_Serra_Diretta")
        Me.cmbZNR_Serra_Diretta.ForeColor = System.Drawing.Color.Black
        Me.cmbZNR_Serra_Diretta.FormattingEnabled = True
        Me.cmbZNR_Serra_Diretta.Name = "cmbZNR_Serra_Diretta"
        Me.cmbZNR_Serra_Diretta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkFlussoEspulsoAmbienteNon_Diretta
        '
        resources.ApplyResources(Me.chkFlussoEspulsoAmbienteNon_Diretta, "chkFlussoEspulsoAmbienteNon_Diretta")
        '
        '
        '
        Me.chkFlussoEspulsoAmbienteNon_Diretta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkFlussoEspulsoAmbienteNon_Diretta.Name = "chkFlussoEspulsoAmbienteNon_Diretta"
        '
        'PictureBoxFreeCooling
        '
        Me.PictureBoxFreeCooling.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxFreeCooling.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.PictureBoxFreeCooling, "PictureBoxFreeCooling")
        Me.PictureBoxFreeCooling.Name = "PictureBoxFreeCooling"
        Me.PictureBoxFreeCooling.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'Panel_qve_sup_5
        '
        resources.ApplyResources(Me.Panel_qve_sup_5, "Panel_qve_sup_5")
        Me.Panel_qve_sup_5.Controls.Add(Me.LogicalTipBox3)
        Me.Panel_qve_sup_5.Controls.Add(Me.LogicalTipBox1)
        Me.Panel_qve_sup_5.Controls.Add(Me.LinkLabel1)
        Me.Panel_qve_sup_5.Controls.Add(Me.lblqvesupmax)
        Me.Panel_qve_sup_5.Controls.Add(Me.cmbUM)
        Me.Panel_qve_sup_5.Controls.Add(Me.Label15)
        Me.Panel_qve_sup_5.Controls.Add(Me.Label16)
        Me.Panel_qve_sup_5.Controls.Add(Me.txtqve_sup)
        Me.Panel_qve_sup_5.Controls.Add(Me.Label23)
        Me.Panel_qve_sup_5.Name = "Panel_qve_sup_5"
        '
        'LogicalTipBox3
        '
        Me.LogicalTipBox3.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LogicalTipBox3, "LogicalTipBox3")
        Me.LogicalTipBox3.Name = "LogicalTipBox3"
        Me.LogicalTipBox3.TabStop = False
        '
        'LogicalTipBox1
        '
        Me.LogicalTipBox1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LogicalTipBox1, "LogicalTipBox1")
        Me.LogicalTipBox1.Name = "LogicalTipBox1"
        Me.LogicalTipBox1.TabStop = False
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'lblqvesupmax
        '
        resources.ApplyResources(Me.lblqvesupmax, "lblqvesupmax")
        Me.lblqvesupmax.BackColor = System.Drawing.Color.White
        Me.lblqvesupmax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblqvesupmax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblqvesupmax.Name = "lblqvesupmax"
        '
        'cmbUM
        '
        Me.cmbUM.DisplayMember = "Text"
        Me.cmbUM.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbUM, "cmbUM")
        Me.cmbUM.ForeColor = System.Drawing.Color.Black
        Me.cmbUM.FormattingEnabled = True
        Me.cmbUM.Name = "cmbUM"
        Me.cmbUM.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Name = "Label16"
        '
        'txtqve_sup
        '
        Me.txtqve_sup.AcceptsReturn = True
        Me.txtqve_sup.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtqve_sup.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtqve_sup, "txtqve_sup")
        Me.txtqve_sup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtqve_sup.Name = "txtqve_sup"
        Me.txtqve_sup.NumeroDecimali = 5
        Me.txtqve_sup.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtqve_sup.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtqve_sup.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.txtqve_sup.ValoreMaxValidazione = 0R
        Me.txtqve_sup.ValoreMinValidazione = 0R
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.White
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Name = "Label23"
        '
        'PanelTipoSensore
        '
        resources.ApplyResources(Me.PanelTipoSensore, "PanelTipoSensore")
        Me.PanelTipoSensore.Controls.Add(Me.cmbTipoSensore2)
        Me.PanelTipoSensore.Controls.Add(Me.cmbTipoSensore)
        Me.PanelTipoSensore.Name = "PanelTipoSensore"
        '
        'cmbTipoSensore2
        '
        Me.cmbTipoSensore2.DisplayMember = "Text"
        Me.cmbTipoSensore2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoSensore2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoSensore2, "cmbTipoSensore2")
        Me.cmbTipoSensore2.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoSensore2.FormattingEnabled = True
        Me.cmbTipoSensore2.Name = "cmbTipoSensore2"
        Me.cmbTipoSensore2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbTipoSensore
        '
        Me.cmbTipoSensore.DisplayMember = "Text"
        Me.cmbTipoSensore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoSensore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoSensore, "cmbTipoSensore")
        Me.cmbTipoSensore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoSensore.FormattingEnabled = True
        Me.cmbTipoSensore.Name = "cmbTipoSensore"
        Me.cmbTipoSensore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkFreeCooling
        '
        resources.ApplyResources(Me.chkFreeCooling, "chkFreeCooling")
        '
        '
        '
        Me.chkFreeCooling.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkFreeCooling.Name = "chkFreeCooling"
        '
        'cmbTipologiaDiffusore
        '
        Me.cmbTipologiaDiffusore.DisplayMember = "Text"
        Me.cmbTipologiaDiffusore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaDiffusore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipologiaDiffusore, "cmbTipologiaDiffusore")
        Me.cmbTipologiaDiffusore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaDiffusore.FormattingEnabled = True
        Me.cmbTipologiaDiffusore.Name = "cmbTipologiaDiffusore"
        Me.cmbTipologiaDiffusore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel_qve_ext_6
        '
        resources.ApplyResources(Me.Panel_qve_ext_6, "Panel_qve_ext_6")
        Me.Panel_qve_ext_6.Controls.Add(Me.LogicalTipBox4)
        Me.Panel_qve_ext_6.Controls.Add(Me.LogicalTipBox2)
        Me.Panel_qve_ext_6.Controls.Add(Me.LinkLabel2)
        Me.Panel_qve_ext_6.Controls.Add(Me.lblqveextmax)
        Me.Panel_qve_ext_6.Controls.Add(Me.cmbUM2)
        Me.Panel_qve_ext_6.Controls.Add(Me.Label7)
        Me.Panel_qve_ext_6.Controls.Add(Me.Label6)
        Me.Panel_qve_ext_6.Controls.Add(Me.txtqve_ext)
        Me.Panel_qve_ext_6.Controls.Add(Me.Label5)
        Me.Panel_qve_ext_6.Name = "Panel_qve_ext_6"
        '
        'LogicalTipBox4
        '
        Me.LogicalTipBox4.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LogicalTipBox4, "LogicalTipBox4")
        Me.LogicalTipBox4.Name = "LogicalTipBox4"
        Me.LogicalTipBox4.TabStop = False
        '
        'LogicalTipBox2
        '
        Me.LogicalTipBox2.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LogicalTipBox2, "LogicalTipBox2")
        Me.LogicalTipBox2.Name = "LogicalTipBox2"
        Me.LogicalTipBox2.TabStop = False
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'lblqveextmax
        '
        resources.ApplyResources(Me.lblqveextmax, "lblqveextmax")
        Me.lblqveextmax.BackColor = System.Drawing.Color.White
        Me.lblqveextmax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblqveextmax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblqveextmax.Name = "lblqveextmax"
        '
        'cmbUM2
        '
        Me.cmbUM2.DisplayMember = "Text"
        Me.cmbUM2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUM2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbUM2, "cmbUM2")
        Me.cmbUM2.ForeColor = System.Drawing.Color.Black
        Me.cmbUM2.FormattingEnabled = True
        Me.cmbUM2.Name = "cmbUM2"
        Me.cmbUM2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'txtqve_ext
        '
        Me.txtqve_ext.AcceptsReturn = True
        Me.txtqve_ext.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtqve_ext.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtqve_ext, "txtqve_ext")
        Me.txtqve_ext.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtqve_ext.Name = "txtqve_ext"
        Me.txtqve_ext.NumeroDecimali = 5
        Me.txtqve_ext.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtqve_ext.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtqve_ext.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.txtqve_ext.ValoreMaxValidazione = 0R
        Me.txtqve_ext.ValoreMinValidazione = 0R
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'cmbFunzionamentoVentilatori
        '
        Me.cmbFunzionamentoVentilatori.DisplayMember = "Text"
        Me.cmbFunzionamentoVentilatori.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFunzionamentoVentilatori.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFunzionamentoVentilatori, "cmbFunzionamentoVentilatori")
        Me.cmbFunzionamentoVentilatori.ForeColor = System.Drawing.Color.Black
        Me.cmbFunzionamentoVentilatori.FormattingEnabled = True
        Me.cmbFunzionamentoVentilatori.Name = "cmbFunzionamentoVentilatori"
        Me.cmbFunzionamentoVentilatori.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.White
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Name = "Label19"
        '
        'PanelPreRISCPreRAFF_9
        '
        resources.ApplyResources(Me.PanelPreRISCPreRAFF_9, "PanelPreRISCPreRAFF_9")
        Me.PanelPreRISCPreRAFF_9.Controls.Add(Me.PanelTFlussoAria)
        Me.PanelPreRISCPreRAFF_9.Controls.Add(Me.Panel2)
        Me.PanelPreRISCPreRAFF_9.Name = "PanelPreRISCPreRAFF_9"
        '
        'PanelTFlussoAria
        '
        resources.ApplyResources(Me.PanelTFlussoAria, "PanelTFlussoAria")
        Me.PanelTFlussoAria.Controls.Add(Me.txtT_ImmissioneFlussoAriac)
        Me.PanelTFlussoAria.Controls.Add(Me.Label25)
        Me.PanelTFlussoAria.Controls.Add(Me.txtT_ImmissioneFlussoAriah)
        Me.PanelTFlussoAria.Controls.Add(Me.lblT_ImmissioneFlussoAria)
        Me.PanelTFlussoAria.Name = "PanelTFlussoAria"
        '
        'txtT_ImmissioneFlussoAriac
        '
        Me.txtT_ImmissioneFlussoAriac.AcceptsReturn = True
        Me.txtT_ImmissioneFlussoAriac.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtT_ImmissioneFlussoAriac.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtT_ImmissioneFlussoAriac, "txtT_ImmissioneFlussoAriac")
        Me.txtT_ImmissioneFlussoAriac.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtT_ImmissioneFlussoAriac.Name = "txtT_ImmissioneFlussoAriac"
        Me.txtT_ImmissioneFlussoAriac.NumeroDecimali = 1
        Me.txtT_ImmissioneFlussoAriac.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtT_ImmissioneFlussoAriac.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtT_ImmissioneFlussoAriac.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.txtT_ImmissioneFlussoAriac.ValoreMaxValidazione = 0R
        Me.txtT_ImmissioneFlussoAriac.ValoreMinValidazione = 0R
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Name = "Label25"
        '
        'txtT_ImmissioneFlussoAriah
        '
        Me.txtT_ImmissioneFlussoAriah.AcceptsReturn = True
        Me.txtT_ImmissioneFlussoAriah.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtT_ImmissioneFlussoAriah.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtT_ImmissioneFlussoAriah, "txtT_ImmissioneFlussoAriah")
        Me.txtT_ImmissioneFlussoAriah.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtT_ImmissioneFlussoAriah.Name = "txtT_ImmissioneFlussoAriah"
        Me.txtT_ImmissioneFlussoAriah.NumeroDecimali = 1
        Me.txtT_ImmissioneFlussoAriah.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtT_ImmissioneFlussoAriah.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtT_ImmissioneFlussoAriah.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.txtT_ImmissioneFlussoAriah.ValoreMaxValidazione = 0R
        Me.txtT_ImmissioneFlussoAriah.ValoreMinValidazione = 0R
        '
        'lblT_ImmissioneFlussoAria
        '
        resources.ApplyResources(Me.lblT_ImmissioneFlussoAria, "lblT_ImmissioneFlussoAria")
        Me.lblT_ImmissioneFlussoAria.BackColor = System.Drawing.Color.White
        Me.lblT_ImmissioneFlussoAria.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblT_ImmissioneFlussoAria.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblT_ImmissioneFlussoAria.Name = "lblT_ImmissioneFlussoAria"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.chkFlussoAria)
        Me.Panel2.Name = "Panel2"
        '
        'chkFlussoAria
        '
        resources.ApplyResources(Me.chkFlussoAria, "chkFlussoAria")
        '
        '
        '
        Me.chkFlussoAria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkFlussoAria.Name = "chkFlussoAria"
        '
        'PanelEtahru_eff_7
        '
        resources.ApplyResources(Me.PanelEtahru_eff_7, "PanelEtahru_eff_7")
        Me.PanelEtahru_eff_7.Controls.Add(Me.Label34)
        Me.PanelEtahru_eff_7.Controls.Add(Me.lblEta_V)
        Me.PanelEtahru_eff_7.Controls.Add(Me.lblEta_H)
        Me.PanelEtahru_eff_7.Controls.Add(Me.lblEta_C)
        Me.PanelEtahru_eff_7.Controls.Add(Me.Label58)
        Me.PanelEtahru_eff_7.Controls.Add(Me.PictureBox_Etahrueff)
        Me.PanelEtahru_eff_7.Controls.Add(Me.Label59)
        Me.PanelEtahru_eff_7.Controls.Add(Me.txtEtahru_eff_V)
        Me.PanelEtahru_eff_7.Controls.Add(Me.txtEtahru_eff_C)
        Me.PanelEtahru_eff_7.Controls.Add(Me.txtEtahru_eff)
        Me.PanelEtahru_eff_7.Controls.Add(Me.Label18)
        Me.PanelEtahru_eff_7.Name = "PanelEtahru_eff_7"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.BackColor = System.Drawing.Color.White
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Name = "Label34"
        '
        'lblEta_V
        '
        resources.ApplyResources(Me.lblEta_V, "lblEta_V")
        Me.lblEta_V.BackColor = System.Drawing.Color.White
        Me.lblEta_V.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEta_V.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEta_V.Name = "lblEta_V"
        '
        'lblEta_H
        '
        resources.ApplyResources(Me.lblEta_H, "lblEta_H")
        Me.lblEta_H.BackColor = System.Drawing.Color.White
        Me.lblEta_H.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEta_H.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEta_H.Name = "lblEta_H"
        '
        'lblEta_C
        '
        resources.ApplyResources(Me.lblEta_C, "lblEta_C")
        Me.lblEta_C.BackColor = System.Drawing.Color.White
        Me.lblEta_C.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEta_C.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEta_C.Name = "lblEta_C"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.BackColor = System.Drawing.Color.White
        Me.Label58.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Name = "Label58"
        '
        'PictureBox_Etahrueff
        '
        Me.PictureBox_Etahrueff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox_Etahrueff.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBox_Etahrueff, "PictureBox_Etahrueff")
        Me.PictureBox_Etahrueff.Name = "PictureBox_Etahrueff"
        Me.PictureBox_Etahrueff.TabStop = False
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.BackColor = System.Drawing.Color.White
        Me.Label59.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.Name = "Label59"
        '
        'txtEtahru_eff_V
        '
        Me.txtEtahru_eff_V.AcceptsReturn = True
        Me.txtEtahru_eff_V.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEtahru_eff_V.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtEtahru_eff_V, "txtEtahru_eff_V")
        Me.txtEtahru_eff_V.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEtahru_eff_V.Name = "txtEtahru_eff_V"
        Me.txtEtahru_eff_V.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtEtahru_eff_V.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtEtahru_eff_V.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.txtEtahru_eff_V.ValoreMaxValidazione = 0R
        Me.txtEtahru_eff_V.ValoreMinValidazione = 0R
        '
        'txtEtahru_eff_C
        '
        Me.txtEtahru_eff_C.AcceptsReturn = True
        Me.txtEtahru_eff_C.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEtahru_eff_C.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtEtahru_eff_C, "txtEtahru_eff_C")
        Me.txtEtahru_eff_C.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEtahru_eff_C.Name = "txtEtahru_eff_C"
        Me.txtEtahru_eff_C.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtEtahru_eff_C.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtEtahru_eff_C.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.txtEtahru_eff_C.ValoreMaxValidazione = 0R
        Me.txtEtahru_eff_C.ValoreMinValidazione = 0R
        '
        'txtEtahru_eff
        '
        Me.txtEtahru_eff.AcceptsReturn = True
        Me.txtEtahru_eff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEtahru_eff.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtEtahru_eff, "txtEtahru_eff")
        Me.txtEtahru_eff.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEtahru_eff.Name = "txtEtahru_eff"
        Me.txtEtahru_eff.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtEtahru_eff.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtEtahru_eff.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.txtEtahru_eff.ValoreMaxValidazione = 0R
        Me.txtEtahru_eff.ValoreMinValidazione = 0R
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Name = "Label18"
        '
        'chkPresenteSistemaControlloPortata
        '
        resources.ApplyResources(Me.chkPresenteSistemaControlloPortata, "chkPresenteSistemaControlloPortata")
        '
        '
        '
        Me.chkPresenteSistemaControlloPortata.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPresenteSistemaControlloPortata.Name = "chkPresenteSistemaControlloPortata"
        '
        'Panel_qve_night
        '
        resources.ApplyResources(Me.Panel_qve_night, "Panel_qve_night")
        Me.Panel_qve_night.Controls.Add(Me.Label10)
        Me.Panel_qve_night.Controls.Add(Me.Label13)
        Me.Panel_qve_night.Controls.Add(Me.Label14)
        Me.Panel_qve_night.Controls.Add(Me.txtqve_night)
        Me.Panel_qve_night.Controls.Add(Me.Label17)
        Me.Panel_qve_night.Name = "Panel_qve_night"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Name = "Label10"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Name = "Label14"
        '
        'txtqve_night
        '
        Me.txtqve_night.AcceptsReturn = True
        Me.txtqve_night.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtqve_night.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtqve_night, "txtqve_night")
        Me.txtqve_night.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtqve_night.Name = "txtqve_night"
        Me.txtqve_night.NumeroDecimali = 5
        Me.txtqve_night.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtqve_night.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtqve_night.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.txtqve_night.ValoreMaxValidazione = 0R
        Me.txtqve_night.ValoreMinValidazione = 0R
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Name = "Label17"
        '
        'cmbTipologiaVentilazione
        '
        Me.cmbTipologiaVentilazione.DisplayMember = "Text"
        Me.cmbTipologiaVentilazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaVentilazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipologiaVentilazione, "cmbTipologiaVentilazione")
        Me.cmbTipologiaVentilazione.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaVentilazione.FormattingEnabled = True
        Me.cmbTipologiaVentilazione.Name = "cmbTipologiaVentilazione"
        Me.cmbTipologiaVentilazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'PanelImpiantoMistoAriaAcqua_3
        '
        resources.ApplyResources(Me.PanelImpiantoMistoAriaAcqua_3, "PanelImpiantoMistoAriaAcqua_3")
        Me.PanelImpiantoMistoAriaAcqua_3.Controls.Add(Me.cmbDescrizioneImpiantoMisto)
        Me.PanelImpiantoMistoAriaAcqua_3.Controls.Add(Me.chkImpiantoMistoAriaAcqua)
        Me.PanelImpiantoMistoAriaAcqua_3.Controls.Add(Me.PictureBox_DescrizioneImpiantoMisto)
        Me.PanelImpiantoMistoAriaAcqua_3.Name = "PanelImpiantoMistoAriaAcqua_3"
        '
        'cmbDescrizioneImpiantoMisto
        '
        Me.cmbDescrizioneImpiantoMisto.DisplayMember = "Text"
        Me.cmbDescrizioneImpiantoMisto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDescrizioneImpiantoMisto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDescrizioneImpiantoMisto, "cmbDescrizioneImpiantoMisto")
        Me.cmbDescrizioneImpiantoMisto.ForeColor = System.Drawing.Color.Black
        Me.cmbDescrizioneImpiantoMisto.FormattingEnabled = True
        Me.cmbDescrizioneImpiantoMisto.Name = "cmbDescrizioneImpiantoMisto"
        Me.cmbDescrizioneImpiantoMisto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkImpiantoMistoAriaAcqua
        '
        resources.ApplyResources(Me.chkImpiantoMistoAriaAcqua, "chkImpiantoMistoAriaAcqua")
        '
        '
        '
        Me.chkImpiantoMistoAriaAcqua.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkImpiantoMistoAriaAcqua.Name = "chkImpiantoMistoAriaAcqua"
        '
        'PictureBox_DescrizioneImpiantoMisto
        '
        Me.PictureBox_DescrizioneImpiantoMisto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox_DescrizioneImpiantoMisto.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.PictureBox_DescrizioneImpiantoMisto, "PictureBox_DescrizioneImpiantoMisto")
        Me.PictureBox_DescrizioneImpiantoMisto.Name = "PictureBox_DescrizioneImpiantoMisto"
        Me.PictureBox_DescrizioneImpiantoMisto.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'pctServizio
        '
        Me.pctServizio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctServizio.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.pctServizio, "pctServizio")
        Me.pctServizio.Name = "pctServizio"
        Me.pctServizio.TabStop = False
        '
        'PanelTop_PortataDirettaMeccanica
        '
        resources.ApplyResources(Me.PanelTop_PortataDirettaMeccanica, "PanelTop_PortataDirettaMeccanica")
        Me.PanelTop_PortataDirettaMeccanica.Controls.Add(Me.Panel_11)
        Me.PanelTop_PortataDirettaMeccanica.Controls.Add(Me.Panel_Diretta_Immissione_Estrazione_10)
        Me.PanelTop_PortataDirettaMeccanica.Controls.Add(Me.PanelPreRISCPreRAFF_9)
        Me.PanelTop_PortataDirettaMeccanica.Controls.Add(Me.Panel_8)
        Me.PanelTop_PortataDirettaMeccanica.Controls.Add(Me.PanelEtahru_eff_7)
        Me.PanelTop_PortataDirettaMeccanica.Controls.Add(Me.Panel_qve_ext_6)
        Me.PanelTop_PortataDirettaMeccanica.Controls.Add(Me.Panel_qve_sup_5)
        Me.PanelTop_PortataDirettaMeccanica.Controls.Add(Me.Panel_4)
        Me.PanelTop_PortataDirettaMeccanica.Controls.Add(Me.PanelImpiantoMistoAriaAcqua_3)
        Me.PanelTop_PortataDirettaMeccanica.Controls.Add(Me.Panel_2)
        Me.PanelTop_PortataDirettaMeccanica.Controls.Add(Me.Panel_1)
        Me.PanelTop_PortataDirettaMeccanica.Controls.Add(Me.Panel12)
        Me.PanelTop_PortataDirettaMeccanica.Name = "PanelTop_PortataDirettaMeccanica"
        '
        'Panel_11
        '
        resources.ApplyResources(Me.Panel_11, "Panel_11")
        Me.Panel_11.Controls.Add(Me.PictureBoxFreeCooling)
        Me.Panel_11.Controls.Add(Me.Panel_qve_night)
        Me.Panel_11.Controls.Add(Me.chkFreeCooling)
        Me.Panel_11.Name = "Panel_11"
        '
        'Panel_8
        '
        resources.ApplyResources(Me.Panel_8, "Panel_8")
        Me.Panel_8.Controls.Add(Me.PanelTipoSensore)
        Me.Panel_8.Controls.Add(Me.chkPresenteSistemaControlloPortata)
        Me.Panel_8.Name = "Panel_8"
        '
        'Panel_4
        '
        resources.ApplyResources(Me.Panel_4, "Panel_4")
        Me.Panel_4.Controls.Add(Me.Label3)
        Me.Panel_4.Controls.Add(Me.cmbFunzionamentoVentilatori)
        Me.Panel_4.Name = "Panel_4"
        '
        'Panel_2
        '
        resources.ApplyResources(Me.Panel_2, "Panel_2")
        Me.Panel_2.Controls.Add(Me.Label19)
        Me.Panel_2.Controls.Add(Me.cmbTipologiaDiffusore)
        Me.Panel_2.Name = "Panel_2"
        '
        'Panel_1
        '
        resources.ApplyResources(Me.Panel_1, "Panel_1")
        Me.Panel_1.Controls.Add(Me.cmbTipologiaVentilazione)
        Me.Panel_1.Controls.Add(Me.Label1)
        Me.Panel_1.Name = "Panel_1"
        '
        'Panel12
        '
        resources.ApplyResources(Me.Panel12, "Panel12")
        Me.Panel12.Controls.Add(Me.Label2)
        Me.Panel12.Controls.Add(Me.txtNome)
        Me.Panel12.Name = "Panel12"
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNome.Name = "txtNome"
        Me.txtNome.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Testo
        Me.txtNome.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtNome.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutto
        Me.txtNome.ValoreMaxValidazione = 0R
        Me.txtNome.ValoreMinValidazione = 0R
        '
        'cmbTipoVent
        '
        Me.cmbTipoVent.DisplayMember = "Text"
        Me.cmbTipoVent.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoVent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoVent, "cmbTipoVent")
        Me.cmbTipoVent.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoVent.FormattingEnabled = True
        Me.cmbTipoVent.Name = "cmbTipoVent"
        Me.cmbTipoVent.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelVent_Aux
        '
        resources.ApplyResources(Me.PanelVent_Aux, "PanelVent_Aux")
        Me.PanelVent_Aux.Controls.Add(Me.Label4)
        Me.PanelVent_Aux.Controls.Add(Me.txtVentAux)
        Me.PanelVent_Aux.Name = "PanelVent_Aux"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
        '
        'txtVentAux
        '
        Me.txtVentAux.BackColor = System.Drawing.SystemColors.Window
        Me.txtVentAux.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtVentAux, "txtVentAux")
        Me.txtVentAux.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVentAux.Highlighted = False
        Me.txtVentAux.Name = "txtVentAux"
        Me.txtVentAux.TipDistanza = 5
        '
        'chkPresente_PortataDiretta
        '
        resources.ApplyResources(Me.chkPresente_PortataDiretta, "chkPresente_PortataDiretta")
        '
        '
        '
        Me.chkPresente_PortataDiretta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPresente_PortataDiretta.Name = "chkPresente_PortataDiretta"
        Me.chkPresente_PortataDiretta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LinkLabel_INDIRETTE
        '
        Me.LinkLabel_INDIRETTE.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.LinkLabel_INDIRETTE, "LinkLabel_INDIRETTE")
        Me.LinkLabel_INDIRETTE.Name = "LinkLabel_INDIRETTE"
        Me.LinkLabel_INDIRETTE.UseVisualStyleBackColor = True
        '
        'chkPresenti_PortateIndirette
        '
        resources.ApplyResources(Me.chkPresenti_PortateIndirette, "chkPresenti_PortateIndirette")
        '
        '
        '
        Me.chkPresenti_PortateIndirette.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPresenti_PortateIndirette.Name = "chkPresenti_PortateIndirette"
        Me.chkPresenti_PortateIndirette.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.BackColor = System.Drawing.Color.White
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Name = "Label49"
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.BackColor = System.Drawing.Color.White
        Me.Label70.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label70.Name = "Label70"
        '
        'PanelImponiPortateAriaIndici
        '
        resources.ApplyResources(Me.PanelImponiPortateAriaIndici, "PanelImponiPortateAriaIndici")
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.Label12)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.Label21)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.Label8)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.txtfve_t_k)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.Label11)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.Label9)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.Label20)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.Label22)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.Label24)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.Label26)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.Label27)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.Label28)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.Label29)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.Label30)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.txtIndiceAffollamento)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.txtNBase)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.txtQos)
        Me.PanelImponiPortateAriaIndici.Controls.Add(Me.txtQop)
        Me.PanelImponiPortateAriaIndici.Name = "PanelImponiPortateAriaIndici"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Name = "Label12"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.BackColor = System.Drawing.Color.White
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Name = "Label21"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Name = "Label8"
        '
        'txtfve_t_k
        '
        Me.txtfve_t_k.AcceptsReturn = True
        Me.txtfve_t_k.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtfve_t_k.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtfve_t_k, "txtfve_t_k")
        Me.txtfve_t_k.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtfve_t_k.Name = "txtfve_t_k"
        Me.txtfve_t_k.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtfve_t_k.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtfve_t_k.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.txtfve_t_k.ValoreMaxValidazione = 0R
        Me.txtfve_t_k.ValoreMinValidazione = 0R
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Name = "Label11"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Name = "Label9"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.BackColor = System.Drawing.Color.White
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Name = "Label20"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Name = "Label22"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Name = "Label24"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.White
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Name = "Label26"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.White
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Name = "Label27"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.BackColor = System.Drawing.Color.White
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Name = "Label28"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.White
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Name = "Label29"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Name = "Label30"
        '
        'txtIndiceAffollamento
        '
        Me.txtIndiceAffollamento.AcceptsReturn = True
        Me.txtIndiceAffollamento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtIndiceAffollamento.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtIndiceAffollamento, "txtIndiceAffollamento")
        Me.txtIndiceAffollamento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIndiceAffollamento.Name = "txtIndiceAffollamento"
        Me.txtIndiceAffollamento.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtIndiceAffollamento.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtIndiceAffollamento.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.txtIndiceAffollamento.ValoreMaxValidazione = 0R
        Me.txtIndiceAffollamento.ValoreMinValidazione = 0R
        '
        'txtNBase
        '
        Me.txtNBase.AcceptsReturn = True
        Me.txtNBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNBase.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtNBase, "txtNBase")
        Me.txtNBase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNBase.Name = "txtNBase"
        Me.txtNBase.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtNBase.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtNBase.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.txtNBase.ValoreMaxValidazione = 0R
        Me.txtNBase.ValoreMinValidazione = 0R
        '
        'txtQos
        '
        Me.txtQos.AcceptsReturn = True
        Me.txtQos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtQos.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtQos, "txtQos")
        Me.txtQos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQos.Name = "txtQos"
        Me.txtQos.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtQos.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtQos.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.txtQos.ValoreMaxValidazione = 0R
        Me.txtQos.ValoreMinValidazione = 0R
        '
        'txtQop
        '
        Me.txtQop.AcceptsReturn = True
        Me.txtQop.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtQop.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtQop, "txtQop")
        Me.txtQop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQop.Name = "txtQop"
        Me.txtQop.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtQop.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtQop.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.txtQop.ValoreMaxValidazione = 0R
        Me.txtQop.ValoreMinValidazione = 0R
        '
        'chkImponiPortateAriaIndici
        '
        resources.ApplyResources(Me.chkImponiPortateAriaIndici, "chkImponiPortateAriaIndici")
        '
        '
        '
        Me.chkImponiPortateAriaIndici.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkImponiPortateAriaIndici.Name = "chkImponiPortateAriaIndici"
        Me.chkImponiPortateAriaIndici.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelTop_TipoPortataDiretta
        '
        resources.ApplyResources(Me.PanelTop_TipoPortataDiretta, "PanelTop_TipoPortataDiretta")
        Me.PanelTop_TipoPortataDiretta.Controls.Add(Me.Panel4)
        Me.PanelTop_TipoPortataDiretta.Controls.Add(Me.Panel1)
        Me.PanelTop_TipoPortataDiretta.Name = "PanelTop_TipoPortataDiretta"
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Controls.Add(Me.chkPresente_PortataDiretta)
        Me.Panel4.Controls.Add(Me.PanelVent_Aux)
        Me.Panel4.Name = "Panel4"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.cmbTipoVent)
        Me.Panel1.Controls.Add(Me.lblTitolo)
        Me.Panel1.Controls.Add(Me.pctServizio)
        Me.Panel1.Name = "Panel1"
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.BackColor = System.Drawing.Color.White
        Me.lblTitolo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitolo.ForeColor = System.Drawing.Color.Gray
        Me.lblTitolo.Name = "lblTitolo"
        '
        'PanelTop_FlussiAmbConfinanti
        '
        resources.ApplyResources(Me.PanelTop_FlussiAmbConfinanti, "PanelTop_FlussiAmbConfinanti")
        Me.PanelTop_FlussiAmbConfinanti.Controls.Add(Me.LinkLabel_INDIRETTE)
        Me.PanelTop_FlussiAmbConfinanti.Controls.Add(Me.chkPresenti_PortateIndirette)
        Me.PanelTop_FlussiAmbConfinanti.Controls.Add(Me.Label49)
        Me.PanelTop_FlussiAmbConfinanti.Controls.Add(Me.Label70)
        Me.PanelTop_FlussiAmbConfinanti.Controls.Add(Me.txtA)
        Me.PanelTop_FlussiAmbConfinanti.Name = "PanelTop_FlussiAmbConfinanti"
        '
        'txtA
        '
        Me.txtA.AcceptsReturn = True
        Me.txtA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtA.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtA, "txtA")
        Me.txtA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtA.Name = "txtA"
        Me.txtA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.txtA.ValoreMaxValidazione = 0R
        Me.txtA.ValoreMinValidazione = 0R
        '
        'PanelTop_PortatePersonalizzate
        '
        resources.ApplyResources(Me.PanelTop_PortatePersonalizzate, "PanelTop_PortatePersonalizzate")
        Me.PanelTop_PortatePersonalizzate.Controls.Add(Me.PanelImponiPortateAriaIndici)
        Me.PanelTop_PortatePersonalizzate.Controls.Add(Me.Panel6)
        Me.PanelTop_PortatePersonalizzate.Name = "PanelTop_PortatePersonalizzate"
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Controls.Add(Me.pctImponi)
        Me.Panel6.Controls.Add(Me.chkImponiPortateAriaIndici)
        Me.Panel6.Name = "Panel6"
        '
        'pctImponi
        '
        Me.pctImponi.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctImponi, "pctImponi")
        Me.pctImponi.Name = "pctImponi"
        Me.pctImponi.TabStop = False
        '
        'ctrVentilazione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelTop_PortatePersonalizzate)
        Me.Controls.Add(Me.PanelTop_FlussiAmbConfinanti)
        Me.Controls.Add(Me.PanelTop_PortataDirettaMeccanica)
        Me.Controls.Add(Me.PanelTop_TipoPortataDiretta)
        Me.Name = "ctrVentilazione"
        Me.Panel_Diretta_Immissione_Estrazione_10.ResumeLayout(False)
        Me.Panel_Diretta_Immissione_Estrazione_10.PerformLayout()
        CType(Me.PictureBoxFreeCooling, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_qve_sup_5.ResumeLayout(False)
        Me.Panel_qve_sup_5.PerformLayout()
        CType(Me.LogicalTipBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTipoSensore.ResumeLayout(False)
        Me.Panel_qve_ext_6.ResumeLayout(False)
        Me.Panel_qve_ext_6.PerformLayout()
        CType(Me.LogicalTipBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogicalTipBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPreRISCPreRAFF_9.ResumeLayout(False)
        Me.PanelPreRISCPreRAFF_9.PerformLayout()
        Me.PanelTFlussoAria.ResumeLayout(False)
        Me.PanelTFlussoAria.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelEtahru_eff_7.ResumeLayout(False)
        Me.PanelEtahru_eff_7.PerformLayout()
        CType(Me.PictureBox_Etahrueff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_qve_night.ResumeLayout(False)
        Me.Panel_qve_night.PerformLayout()
        Me.PanelImpiantoMistoAriaAcqua_3.ResumeLayout(False)
        Me.PanelImpiantoMistoAriaAcqua_3.PerformLayout()
        CType(Me.PictureBox_DescrizioneImpiantoMisto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctServizio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop_PortataDirettaMeccanica.ResumeLayout(False)
        Me.PanelTop_PortataDirettaMeccanica.PerformLayout()
        Me.Panel_11.ResumeLayout(False)
        Me.Panel_11.PerformLayout()
        Me.Panel_8.ResumeLayout(False)
        Me.Panel_8.PerformLayout()
        Me.Panel_4.ResumeLayout(False)
        Me.Panel_4.PerformLayout()
        Me.Panel_2.ResumeLayout(False)
        Me.Panel_2.PerformLayout()
        Me.Panel_1.ResumeLayout(False)
        Me.Panel_1.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.PanelVent_Aux.ResumeLayout(False)
        Me.PanelVent_Aux.PerformLayout()
        Me.PanelImponiPortateAriaIndici.ResumeLayout(False)
        Me.PanelImponiPortateAriaIndici.PerformLayout()
        Me.PanelTop_TipoPortataDiretta.ResumeLayout(False)
        Me.PanelTop_TipoPortataDiretta.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelTop_FlussiAmbConfinanti.ResumeLayout(False)
        Me.PanelTop_FlussiAmbConfinanti.PerformLayout()
        Me.PanelTop_PortatePersonalizzate.ResumeLayout(False)
        Me.PanelTop_PortatePersonalizzate.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.pctImponi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
