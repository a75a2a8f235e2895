Namespace TERMOLOG.Contabilizzazione
Partial Class ctrRadiatore
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbMetodoCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txta = New RensaTra.Controlli.LogicalTextBox()
        Me.txtb = New RensaTra.Controlli.LogicalTextBox()
        Me.txtc = New RensaTra.Controlli.LogicalTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbPosizioneValvola = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbTipologiaValvola = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbDiametroTuboValvola = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtLunghezzaTuboValvola = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbMaterialeTuboValvola = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.cmbTipoRadiatoreDim = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtcDim = New RensaTra.Controlli.LogicalTextBox()
        Me.txtbDim = New RensaTra.Controlli.LogicalTextBox()
        Me.txtaDim = New RensaTra.Controlli.LogicalTextBox()
        Me.txtCoeffDim = New RensaTra.Controlli.LogicalTextBox()
        Me.txtCoeff442 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtQn = New RensaTra.Controlli.LogicalTextBox()
        Me.txtNumElem = New System.Windows.Forms.NumericUpDown()
        Me.txtEsp = New RensaTra.Controlli.LogicalTextBox()
        Me.txtRip_NumeroSerie = New System.Windows.Forms.TextBox()
        Me.cmbRip_Sensori = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbRip_Lettura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtRip_Kc = New RensaTra.Controlli.LogicalTextBox()
        Me.txtRip_Kq = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbRip_Installazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtRip_Dis = New RensaTra.Controlli.LogicalTextBox()
        Me.txtRip_h = New RensaTra.Controlli.LogicalTextBox()
        Me.txtRip_Perc = New RensaTra.Controlli.LogicalTextBox()
        Me.txtRip_Hmont = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTestina_Altezza = New System.Windows.Forms.TextBox()
        Me.txtTestina_Distanza = New System.Windows.Forms.TextBox()
        Me.cmbTestina_Montaggio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtDeltaT = New RensaTra.Controlli.LogicalTextBox()
        Me.lookupRipartitore = New TERMOLOG.Archivi.Lookup.LookupRipartitore()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtLunghezzaTuboDetentore = New System.Windows.Forms.TextBox()
        Me.cmbMaterialeTuboDetentore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbDiametroTuboDetentore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbTipologiaDetentore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPosizioneDetentore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ExpandablePanelValvola = New DevComponents.DotNetBar.ExpandablePanel()
        Me.lookupValvola = New TERMOLOG.Archivi.Lookup.LookupValvolaTermostatica()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.btnValvolaTermostatica_Imposta = New DevComponents.DotNetBar.ButtonX()
        Me.btnValvolaTermostatica_Imposta_Condominio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnValvolaTermostatica_Imposta_Edificio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnValvolaTermostatica_Imposta_Appartamento = New DevComponents.DotNetBar.ButtonItem()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.ExpandablePanelDetentore = New DevComponents.DotNetBar.ExpandablePanel()
        Me.lookupDetentore = New TERMOLOG.Impianti.Lookup.LookupValvoleDetentori()
        Me.btnDetentore_Imposta = New DevComponents.DotNetBar.ButtonX()
        Me.btnDetentore_Imposta_Condominio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDetentore_Imposta_Edificio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDetentore_Imposta_Appartamento = New DevComponents.DotNetBar.ButtonItem()
        Me.ExpandablePanelRadiatore = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtPtot = New RensaTra.Controlli.LogicalTextBox()
        Me.txtPTuboDetent = New RensaTra.Controlli.LogicalTextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtPTuboValvola = New RensaTra.Controlli.LogicalTextBox()
        Me.txtPrad = New RensaTra.Controlli.LogicalTextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.PanelDimensionale = New System.Windows.Forms.Panel()
        Me.btnRadiatore10200_Imposta = New DevComponents.DotNetBar.ButtonX()
        Me.btnRadiatore10200_Imposta_Condominio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRadiatore10200_Imposta_Edificio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRadiatore10200_Imposta_Appartamento = New DevComponents.DotNetBar.ButtonItem()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.chkmontanteDim = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.pctTipologia = New System.Windows.Forms.PictureBox()
        Me.Panel442 = New System.Windows.Forms.Panel()
        Me.lookupRadiatore = New TERMOLOG.Impianti.Lookup.LookupRadiatori()
        Me.btnRadiatore_Imposta = New DevComponents.DotNetBar.ButtonX()
        Me.btnRadiatore_Imposta_Condominio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRadiatore_Imposta_Edificio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRadiatore_Imposta_Appartamento = New DevComponents.DotNetBar.ButtonItem()
        Me.chkScaldasalviette = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkmontante442 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.PanelMetodo = New System.Windows.Forms.Panel()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.ExpandablePanelRipartitore = New DevComponents.DotNetBar.ExpandablePanel()
        Me.btnRipartitore_Imposta = New DevComponents.DotNetBar.ButtonX()
        Me.btnRipartitore_Imposta_Condominio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRipartitore_Imposta_Edificio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRipartitore_Imposta_Appartamento = New DevComponents.DotNetBar.ButtonItem()
        Me.pctRip_Montaggio = New System.Windows.Forms.PictureBox()
        Me.lblRip_Hremm = New System.Windows.Forms.Label()
        Me.lblRip_Distmm = New System.Windows.Forms.Label()
        Me.lblRip_hmm = New System.Windows.Forms.Label()
        Me.lblRip_Hmont = New System.Windows.Forms.Label()
        Me.lblRip_HPerc = New System.Windows.Forms.Label()
        Me.lblRip_H = New System.Windows.Forms.Label()
        Me.lblRip_Dis = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        CType(Me.txtNumElem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelValvola.SuspendLayout()
        Me.ExpandablePanelDetentore.SuspendLayout()
        Me.ExpandablePanelRadiatore.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.PanelDimensionale.SuspendLayout()
        CType(Me.pctTipologia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel442.SuspendLayout()
        Me.PanelMetodo.SuspendLayout()
        Me.ExpandablePanelRipartitore.SuspendLayout()
        CType(Me.pctRip_Montaggio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(17, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Metodo di calcolo"
        '
        'cmbMetodoCalcolo
        '
        Me.cmbMetodoCalcolo.DisplayMember = "Text"
        Me.cmbMetodoCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMetodoCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetodoCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbMetodoCalcolo.FormattingEnabled = True
        Me.cmbMetodoCalcolo.ItemHeight = 15
        Me.cmbMetodoCalcolo.Location = New System.Drawing.Point(120, 11)
        Me.cmbMetodoCalcolo.Name = "cmbMetodoCalcolo"
        Me.cmbMetodoCalcolo.Size = New System.Drawing.Size(302, 21)
        Me.cmbMetodoCalcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbMetodoCalcolo.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbMetodoCalcolo, "Metodi di calcolo previsti dalla UNI 10200:2013")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(17, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Larghezza"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(535, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Tipologia di radiatore"
        '
        'txta
        '
        Me.txta.Location = New System.Drawing.Point(120, 29)
        Me.txta.Name = "txta"
        Me.txta.Size = New System.Drawing.Size(50, 21)
        Me.txta.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txta.TabIndex = 11
        Me.txta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txta.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txta.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txta, "Larghezza in mm di un elemento del radiatore")
        Me.txta.ValoreMaxValidazione = 0R
        Me.txta.ValoreMinValidazione = 0R
        '
        'txtb
        '
        Me.txtb.Location = New System.Drawing.Point(120, 56)
        Me.txtb.Name = "txtb"
        Me.txtb.Size = New System.Drawing.Size(50, 21)
        Me.txtb.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtb.TabIndex = 12
        Me.txtb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtb.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtb.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtb, "Altezza in mm di un elemento del radiatore")
        Me.txtb.ValoreMaxValidazione = 0R
        Me.txtb.ValoreMinValidazione = 0R
        '
        'txtc
        '
        Me.txtc.Location = New System.Drawing.Point(120, 83)
        Me.txtc.Name = "txtc"
        Me.txtc.Size = New System.Drawing.Size(50, 21)
        Me.txtc.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtc.TabIndex = 13
        Me.txtc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtc.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtc.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtc, "Profondità in mm di un elemento del radiatore")
        Me.txtc.ValoreMaxValidazione = 0R
        Me.txtc.ValoreMinValidazione = 0R
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(14, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Marca/Modello"
        '
        'cmbPosizioneValvola
        '
        Me.cmbPosizioneValvola.DisplayMember = "Text"
        Me.cmbPosizioneValvola.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizioneValvola.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosizioneValvola.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizioneValvola.FormattingEnabled = True
        Me.cmbPosizioneValvola.ItemHeight = 15
        Me.cmbPosizioneValvola.Location = New System.Drawing.Point(117, 39)
        Me.cmbPosizioneValvola.Name = "cmbPosizioneValvola"
        Me.cmbPosizioneValvola.Size = New System.Drawing.Size(302, 21)
        Me.cmbPosizioneValvola.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPosizioneValvola.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(14, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Posizione"
        '
        'cmbTipologiaValvola
        '
        Me.cmbTipologiaValvola.DisplayMember = "Text"
        Me.cmbTipologiaValvola.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaValvola.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaValvola.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaValvola.FormattingEnabled = True
        Me.cmbTipologiaValvola.ItemHeight = 15
        Me.cmbTipologiaValvola.Location = New System.Drawing.Point(117, 66)
        Me.cmbTipologiaValvola.Name = "cmbTipologiaValvola"
        Me.cmbTipologiaValvola.Size = New System.Drawing.Size(302, 21)
        Me.cmbTipologiaValvola.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipologiaValvola.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(14, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Tipologia"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(14, 123)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Ø Tubo"
        '
        'cmbDiametroTuboValvola
        '
        Me.cmbDiametroTuboValvola.DisplayMember = "Text"
        Me.cmbDiametroTuboValvola.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDiametroTuboValvola.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiametroTuboValvola.ForeColor = System.Drawing.Color.Black
        Me.cmbDiametroTuboValvola.FormattingEnabled = True
        Me.cmbDiametroTuboValvola.ItemHeight = 15
        Me.cmbDiametroTuboValvola.Location = New System.Drawing.Point(117, 120)
        Me.cmbDiametroTuboValvola.Name = "cmbDiametroTuboValvola"
        Me.cmbDiametroTuboValvola.Size = New System.Drawing.Size(82, 21)
        Me.cmbDiametroTuboValvola.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbDiametroTuboValvola.TabIndex = 5
        '
        'txtLunghezzaTuboValvola
        '
        Me.txtLunghezzaTuboValvola.Location = New System.Drawing.Point(303, 120)
        Me.txtLunghezzaTuboValvola.Name = "txtLunghezzaTuboValvola"
        Me.txtLunghezzaTuboValvola.Size = New System.Drawing.Size(50, 21)
        Me.txtLunghezzaTuboValvola.TabIndex = 6
        Me.txtLunghezzaTuboValvola.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(214, 123)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Lunghezza tubo"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(359, 123)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(23, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "mm"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(176, 33)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(23, 13)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "mm"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(14, 97)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 13)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Materiale tubo"
        '
        'cmbMaterialeTuboValvola
        '
        Me.cmbMaterialeTuboValvola.DisplayMember = "Text"
        Me.cmbMaterialeTuboValvola.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMaterialeTuboValvola.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaterialeTuboValvola.ForeColor = System.Drawing.Color.Black
        Me.cmbMaterialeTuboValvola.FormattingEnabled = True
        Me.cmbMaterialeTuboValvola.ItemHeight = 15
        Me.cmbMaterialeTuboValvola.Location = New System.Drawing.Point(117, 93)
        Me.cmbMaterialeTuboValvola.Name = "cmbMaterialeTuboValvola"
        Me.cmbMaterialeTuboValvola.Size = New System.Drawing.Size(302, 21)
        Me.cmbMaterialeTuboValvola.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbMaterialeTuboValvola.TabIndex = 4
        '
        'txtCodice
        '
        Me.txtCodice.Location = New System.Drawing.Point(120, 38)
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.Size = New System.Drawing.Size(192, 21)
        Me.txtCodice.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCodice, "Codice opevlarix del radiatore")
        '
        'cmbTipoRadiatoreDim
        '
        Me.cmbTipoRadiatoreDim.DisplayMember = "Text"
        Me.cmbTipoRadiatoreDim.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoRadiatoreDim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoRadiatoreDim.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoRadiatoreDim.FormattingEnabled = True
        Me.cmbTipoRadiatoreDim.ItemHeight = 15
        Me.cmbTipoRadiatoreDim.Location = New System.Drawing.Point(120, 84)
        Me.cmbTipoRadiatoreDim.Name = "cmbTipoRadiatoreDim"
        Me.cmbTipoRadiatoreDim.Size = New System.Drawing.Size(302, 21)
        Me.cmbTipoRadiatoreDim.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoRadiatoreDim.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.cmbTipoRadiatoreDim, "Tipologia del radiatore (prospetto D.1 UNI 10200:2013)")
        '
        'txtcDim
        '
        Me.txtcDim.Location = New System.Drawing.Point(120, 57)
        Me.txtcDim.Name = "txtcDim"
        Me.txtcDim.Size = New System.Drawing.Size(50, 21)
        Me.txtcDim.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtcDim.TabIndex = 31
        Me.txtcDim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtcDim.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtcDim.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtcDim, "Profondità in mm del radiatore")
        Me.txtcDim.ValoreMaxValidazione = 0R
        Me.txtcDim.ValoreMinValidazione = 0R
        '
        'txtbDim
        '
        Me.txtbDim.Location = New System.Drawing.Point(120, 30)
        Me.txtbDim.Name = "txtbDim"
        Me.txtbDim.Size = New System.Drawing.Size(50, 21)
        Me.txtbDim.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtbDim.TabIndex = 30
        Me.txtbDim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtbDim.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtbDim.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtbDim, "Altezza in mm del radiatore")
        Me.txtbDim.ValoreMaxValidazione = 0R
        Me.txtbDim.ValoreMinValidazione = 0R
        '
        'txtaDim
        '
        Me.txtaDim.Location = New System.Drawing.Point(120, 3)
        Me.txtaDim.Name = "txtaDim"
        Me.txtaDim.Size = New System.Drawing.Size(50, 21)
        Me.txtaDim.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtaDim.TabIndex = 29
        Me.txtaDim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtaDim.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtaDim.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtaDim, "Larghezza in mm del radiatore")
        Me.txtaDim.ValoreMaxValidazione = 0R
        Me.txtaDim.ValoreMinValidazione = 0R
        '
        'txtCoeffDim
        '
        Me.txtCoeffDim.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtCoeffDim.IsReadonly = True
        Me.txtCoeffDim.Location = New System.Drawing.Point(120, 111)
        Me.txtCoeffDim.Name = "txtCoeffDim"
        Me.txtCoeffDim.ReadOnly = True
        Me.txtCoeffDim.Size = New System.Drawing.Size(50, 21)
        Me.txtCoeffDim.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtCoeffDim.TabIndex = 33
        Me.txtCoeffDim.TabStop = False
        Me.txtCoeffDim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCoeffDim.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtCoeffDim.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtCoeffDim, "Coefficiente caratteristico del corpo scaldante")
        Me.txtCoeffDim.ValoreMaxValidazione = 0R
        Me.txtCoeffDim.ValoreMinValidazione = 0R
        '
        'txtCoeff442
        '
        Me.txtCoeff442.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtCoeff442.IsReadonly = True
        Me.txtCoeff442.Location = New System.Drawing.Point(120, 191)
        Me.txtCoeff442.Name = "txtCoeff442"
        Me.txtCoeff442.ReadOnly = True
        Me.txtCoeff442.Size = New System.Drawing.Size(50, 21)
        Me.txtCoeff442.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtCoeff442.TabIndex = 18
        Me.txtCoeff442.TabStop = False
        Me.txtCoeff442.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCoeff442.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtCoeff442.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtCoeff442, "Coefficiente caratteristico del corpo scaldante")
        Me.txtCoeff442.ValoreMaxValidazione = 0R
        Me.txtCoeff442.ValoreMinValidazione = 0R
        '
        'txtQn
        '
        Me.txtQn.Location = New System.Drawing.Point(120, 137)
        Me.txtQn.Name = "txtQn"
        Me.txtQn.Size = New System.Drawing.Size(50, 21)
        Me.txtQn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtQn.TabIndex = 15
        Me.txtQn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtQn.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtQn.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtQn, "Potenza caratteristica del corpo scaldante")
        Me.txtQn.ValoreMaxValidazione = 0R
        Me.txtQn.ValoreMinValidazione = 0R
        '
        'txtNumElem
        '
        Me.txtNumElem.Location = New System.Drawing.Point(120, 164)
        Me.txtNumElem.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumElem.Name = "txtNumElem"
        Me.txtNumElem.Size = New System.Drawing.Size(50, 21)
        Me.txtNumElem.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.txtNumElem, "Numero di elementi")
        Me.txtNumElem.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtEsp
        '
        Me.txtEsp.Location = New System.Drawing.Point(120, 110)
        Me.txtEsp.Name = "txtEsp"
        Me.txtEsp.Size = New System.Drawing.Size(50, 21)
        Me.txtEsp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtEsp.TabIndex = 14
        Me.txtEsp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEsp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtEsp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtEsp, "Esponente caratteristico del corpo scaldante (UNI EN 442-2)")
        Me.txtEsp.ValoreMaxValidazione = 0R
        Me.txtEsp.ValoreMinValidazione = 0R
        '
        'txtRip_NumeroSerie
        '
        Me.txtRip_NumeroSerie.Location = New System.Drawing.Point(117, 43)
        Me.txtRip_NumeroSerie.MaxLength = 10
        Me.txtRip_NumeroSerie.Name = "txtRip_NumeroSerie"
        Me.txtRip_NumeroSerie.Size = New System.Drawing.Size(192, 21)
        Me.txtRip_NumeroSerie.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtRip_NumeroSerie, "Numero di serie del ripartitore")
        '
        'cmbRip_Sensori
        '
        Me.cmbRip_Sensori.DisplayMember = "Text"
        Me.cmbRip_Sensori.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRip_Sensori.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRip_Sensori.ForeColor = System.Drawing.Color.Black
        Me.cmbRip_Sensori.FormattingEnabled = True
        Me.cmbRip_Sensori.ItemHeight = 15
        Me.cmbRip_Sensori.Location = New System.Drawing.Point(117, 124)
        Me.cmbRip_Sensori.Name = "cmbRip_Sensori"
        Me.cmbRip_Sensori.Size = New System.Drawing.Size(238, 21)
        Me.cmbRip_Sensori.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRip_Sensori.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmbRip_Sensori, "Disposizione del sensore")
        '
        'cmbRip_Lettura
        '
        Me.cmbRip_Lettura.DisplayMember = "Text"
        Me.cmbRip_Lettura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRip_Lettura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRip_Lettura.ForeColor = System.Drawing.Color.Black
        Me.cmbRip_Lettura.FormattingEnabled = True
        Me.cmbRip_Lettura.ItemHeight = 15
        Me.cmbRip_Lettura.Location = New System.Drawing.Point(117, 151)
        Me.cmbRip_Lettura.Name = "cmbRip_Lettura"
        Me.cmbRip_Lettura.Size = New System.Drawing.Size(238, 21)
        Me.cmbRip_Lettura.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRip_Lettura.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cmbRip_Lettura, "Tipo di lettura")
        '
        'txtRip_Kc
        '
        Me.txtRip_Kc.Location = New System.Drawing.Point(117, 70)
        Me.txtRip_Kc.Name = "txtRip_Kc"
        Me.txtRip_Kc.Size = New System.Drawing.Size(70, 21)
        Me.txtRip_Kc.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtRip_Kc.TabIndex = 3
        Me.txtRip_Kc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRip_Kc.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtRip_Kc.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtRip_Kc, "Coefficiente Kc di correzione del ripartitore")
        Me.txtRip_Kc.ValoreMaxValidazione = 0R
        Me.txtRip_Kc.ValoreMinValidazione = 0R
        '
        'txtRip_Kq
        '
        Me.txtRip_Kq.Location = New System.Drawing.Point(117, 97)
        Me.txtRip_Kq.Name = "txtRip_Kq"
        Me.txtRip_Kq.Size = New System.Drawing.Size(70, 21)
        Me.txtRip_Kq.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtRip_Kq.TabIndex = 4
        Me.txtRip_Kq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRip_Kq.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtRip_Kq.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtRip_Kq, "Fattore di correzione del coefficiente calorifero del termosifone")
        Me.txtRip_Kq.ValoreMaxValidazione = 0R
        Me.txtRip_Kq.ValoreMinValidazione = 0R
        '
        'cmbRip_Installazione
        '
        Me.cmbRip_Installazione.DisplayMember = "Text"
        Me.cmbRip_Installazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRip_Installazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRip_Installazione.ForeColor = System.Drawing.Color.Black
        Me.cmbRip_Installazione.FormattingEnabled = True
        Me.cmbRip_Installazione.ItemHeight = 15
        Me.cmbRip_Installazione.Location = New System.Drawing.Point(117, 178)
        Me.cmbRip_Installazione.Name = "cmbRip_Installazione"
        Me.cmbRip_Installazione.Size = New System.Drawing.Size(238, 21)
        Me.cmbRip_Installazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRip_Installazione.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmbRip_Installazione, "Installazione del ripartitore")
        '
        'txtRip_Dis
        '
        Me.txtRip_Dis.Location = New System.Drawing.Point(117, 259)
        Me.txtRip_Dis.Name = "txtRip_Dis"
        Me.txtRip_Dis.Size = New System.Drawing.Size(70, 21)
        Me.txtRip_Dis.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtRip_Dis.TabIndex = 10
        Me.txtRip_Dis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRip_Dis.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtRip_Dis.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtRip_Dis, "Distanza di installazione dal radiatore (a destra o a sinistra)")
        Me.txtRip_Dis.ValoreMaxValidazione = 0R
        Me.txtRip_Dis.ValoreMinValidazione = 0R
        Me.txtRip_Dis.Visible = False
        '
        'txtRip_h
        '
        Me.txtRip_h.Location = New System.Drawing.Point(117, 286)
        Me.txtRip_h.Name = "txtRip_h"
        Me.txtRip_h.Size = New System.Drawing.Size(70, 21)
        Me.txtRip_h.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtRip_h.TabIndex = 11
        Me.txtRip_h.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRip_h.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtRip_h.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtRip_h, "Altezza h da terra di montaggio del ripartitore")
        Me.txtRip_h.ValoreMaxValidazione = 0R
        Me.txtRip_h.ValoreMinValidazione = 0R
        Me.txtRip_h.Visible = False
        '
        'txtRip_Perc
        '
        Me.txtRip_Perc.Location = New System.Drawing.Point(117, 205)
        Me.txtRip_Perc.Name = "txtRip_Perc"
        Me.txtRip_Perc.Size = New System.Drawing.Size(70, 21)
        Me.txtRip_Perc.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtRip_Perc.TabIndex = 8
        Me.txtRip_Perc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRip_Perc.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtRip_Perc.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtRip_Perc, "Altezza % di montaggio sul radiatore")
        Me.txtRip_Perc.ValoreMaxValidazione = 0R
        Me.txtRip_Perc.ValoreMinValidazione = 0R
        '
        'txtRip_Hmont
        '
        Me.txtRip_Hmont.Enabled = False
        Me.txtRip_Hmont.Location = New System.Drawing.Point(117, 232)
        Me.txtRip_Hmont.Name = "txtRip_Hmont"
        Me.txtRip_Hmont.Size = New System.Drawing.Size(70, 21)
        Me.txtRip_Hmont.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtRip_Hmont.TabIndex = 9
        Me.txtRip_Hmont.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRip_Hmont.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtRip_Hmont.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtRip_Hmont, "Altezza reale di montaggio")
        Me.txtRip_Hmont.ValoreMaxValidazione = 0R
        Me.txtRip_Hmont.ValoreMinValidazione = 0R
        '
        'txtTestina_Altezza
        '
        Me.txtTestina_Altezza.Enabled = False
        Me.txtTestina_Altezza.Location = New System.Drawing.Point(117, 227)
        Me.txtTestina_Altezza.Name = "txtTestina_Altezza"
        Me.txtTestina_Altezza.Size = New System.Drawing.Size(70, 21)
        Me.txtTestina_Altezza.TabIndex = 9
        Me.txtTestina_Altezza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTestina_Altezza, "Altezza del sensore o del comando da terra")
        '
        'txtTestina_Distanza
        '
        Me.txtTestina_Distanza.Enabled = False
        Me.txtTestina_Distanza.Location = New System.Drawing.Point(117, 200)
        Me.txtTestina_Distanza.Name = "txtTestina_Distanza"
        Me.txtTestina_Distanza.Size = New System.Drawing.Size(70, 21)
        Me.txtTestina_Distanza.TabIndex = 8
        Me.txtTestina_Distanza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTestina_Distanza, "Distanza del sensore o del comando in orizzontale dal radiatore")
        '
        'cmbTestina_Montaggio
        '
        Me.cmbTestina_Montaggio.DisplayMember = "Text"
        Me.cmbTestina_Montaggio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTestina_Montaggio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTestina_Montaggio.ForeColor = System.Drawing.Color.Black
        Me.cmbTestina_Montaggio.FormattingEnabled = True
        Me.cmbTestina_Montaggio.ItemHeight = 15
        Me.cmbTestina_Montaggio.Location = New System.Drawing.Point(117, 172)
        Me.cmbTestina_Montaggio.Name = "cmbTestina_Montaggio"
        Me.cmbTestina_Montaggio.Size = New System.Drawing.Size(302, 21)
        Me.cmbTestina_Montaggio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTestina_Montaggio.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmbTestina_Montaggio, "Montaggio della valvola")
        '
        'txtDeltaT
        '
        Me.txtDeltaT.Location = New System.Drawing.Point(234, 137)
        Me.txtDeltaT.Name = "txtDeltaT"
        Me.txtDeltaT.Size = New System.Drawing.Size(50, 21)
        Me.txtDeltaT.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtDeltaT.TabIndex = 16
        Me.txtDeltaT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDeltaT.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtDeltaT.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.ToolTip1.SetToolTip(Me.txtDeltaT, "Salto termico di riferimento per la misura di Qn")
        Me.txtDeltaT.ValoreMaxValidazione = 0R
        Me.txtDeltaT.ValoreMinValidazione = 0R
        '
        'lookupRipartitore
        '
        Me.lookupRipartitore.BackColor = System.Drawing.Color.White
        Me.lookupRipartitore.CampoID = "IdRipartitore"
        Me.lookupRipartitore.CampoRicerca = "Descrizione"
        Me.lookupRipartitore.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lookupRipartitore.ForeColor = System.Drawing.Color.Black
        Me.lookupRipartitore.ID = -1
        Me.lookupRipartitore.Location = New System.Drawing.Point(117, 15)
        Me.lookupRipartitore.MinimumSize = New System.Drawing.Size(60, 25)
        Me.lookupRipartitore.ModalitaDropDown = RensaTra.Controlli.LogicalLookup.Modalità.SQLCompact
        Me.lookupRipartitore.Name = "lookupRipartitore"
        Me.lookupRipartitore.Size = New System.Drawing.Size(302, 25)
        Me.lookupRipartitore.TabIndex = 32
        Me.lookupRipartitore.TextRicerca = Nothing
        Me.ToolTip1.SetToolTip(Me.lookupRipartitore, "Seleziona un radiatore dall'archivio")
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(17, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(76, 13)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Marca/Modello"
        '
        'txtLunghezzaTuboDetentore
        '
        Me.txtLunghezzaTuboDetentore.Location = New System.Drawing.Point(303, 123)
        Me.txtLunghezzaTuboDetentore.Name = "txtLunghezzaTuboDetentore"
        Me.txtLunghezzaTuboDetentore.Size = New System.Drawing.Size(50, 21)
        Me.txtLunghezzaTuboDetentore.TabIndex = 6
        Me.txtLunghezzaTuboDetentore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbMaterialeTuboDetentore
        '
        Me.cmbMaterialeTuboDetentore.DisplayMember = "Text"
        Me.cmbMaterialeTuboDetentore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMaterialeTuboDetentore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaterialeTuboDetentore.ForeColor = System.Drawing.Color.Black
        Me.cmbMaterialeTuboDetentore.FormattingEnabled = True
        Me.cmbMaterialeTuboDetentore.ItemHeight = 15
        Me.cmbMaterialeTuboDetentore.Location = New System.Drawing.Point(117, 96)
        Me.cmbMaterialeTuboDetentore.Name = "cmbMaterialeTuboDetentore"
        Me.cmbMaterialeTuboDetentore.Size = New System.Drawing.Size(302, 21)
        Me.cmbMaterialeTuboDetentore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbMaterialeTuboDetentore.TabIndex = 4
        '
        'cmbDiametroTuboDetentore
        '
        Me.cmbDiametroTuboDetentore.DisplayMember = "Text"
        Me.cmbDiametroTuboDetentore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDiametroTuboDetentore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiametroTuboDetentore.ForeColor = System.Drawing.Color.Black
        Me.cmbDiametroTuboDetentore.FormattingEnabled = True
        Me.cmbDiametroTuboDetentore.ItemHeight = 15
        Me.cmbDiametroTuboDetentore.Location = New System.Drawing.Point(117, 123)
        Me.cmbDiametroTuboDetentore.Name = "cmbDiametroTuboDetentore"
        Me.cmbDiametroTuboDetentore.Size = New System.Drawing.Size(82, 21)
        Me.cmbDiametroTuboDetentore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbDiametroTuboDetentore.TabIndex = 5
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(359, 126)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(23, 13)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "mm"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(214, 126)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(83, 13)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Lunghezza tubo"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(14, 100)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 13)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "Materiale tubo"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(14, 126)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(42, 13)
        Me.Label18.TabIndex = 19
        Me.Label18.Text = "Ø Tubo"
        '
        'cmbTipologiaDetentore
        '
        Me.cmbTipologiaDetentore.DisplayMember = "Text"
        Me.cmbTipologiaDetentore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaDetentore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaDetentore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaDetentore.FormattingEnabled = True
        Me.cmbTipologiaDetentore.ItemHeight = 15
        Me.cmbTipologiaDetentore.Location = New System.Drawing.Point(117, 69)
        Me.cmbTipologiaDetentore.Name = "cmbTipologiaDetentore"
        Me.cmbTipologiaDetentore.Size = New System.Drawing.Size(302, 21)
        Me.cmbTipologiaDetentore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipologiaDetentore.TabIndex = 3
        '
        'cmbPosizioneDetentore
        '
        Me.cmbPosizioneDetentore.DisplayMember = "Text"
        Me.cmbPosizioneDetentore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizioneDetentore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosizioneDetentore.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizioneDetentore.FormattingEnabled = True
        Me.cmbPosizioneDetentore.ItemHeight = 15
        Me.cmbPosizioneDetentore.Location = New System.Drawing.Point(117, 42)
        Me.cmbPosizioneDetentore.Name = "cmbPosizioneDetentore"
        Me.cmbPosizioneDetentore.Size = New System.Drawing.Size(302, 21)
        Me.cmbPosizioneDetentore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPosizioneDetentore.TabIndex = 2
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(14, 73)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(49, 13)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "Tipologia"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(14, 46)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(51, 13)
        Me.Label20.TabIndex = 13
        Me.Label20.Text = "Posizione"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(14, 19)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(76, 13)
        Me.Label21.TabIndex = 14
        Me.Label21.Text = "Marca/Modello"
        '
        'ExpandablePanelValvola
        '
        Me.ExpandablePanelValvola.AutoSize = True
        Me.ExpandablePanelValvola.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelValvola.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelValvola.Controls.Add(Me.Panel1)
        Me.ExpandablePanelValvola.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelValvola.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelValvola.HideControlsWhenCollapsed = True
        Me.ExpandablePanelValvola.Location = New System.Drawing.Point(0, 516)
        Me.ExpandablePanelValvola.Name = "ExpandablePanelValvola"
        Me.ExpandablePanelValvola.Size = New System.Drawing.Size(757, 287)
        Me.ExpandablePanelValvola.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelValvola.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelValvola.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelValvola.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelValvola.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelValvola.Style.GradientAngle = 90
        Me.ExpandablePanelValvola.TabIndex = 30
        Me.ExpandablePanelValvola.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelValvola.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelValvola.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelValvola.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelValvola.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelValvola.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelValvola.TitleText = "Valvola e testina termostatica"
        '
        'lookupValvola
        '
        Me.lookupValvola.BackColor = System.Drawing.Color.White
        Me.lookupValvola.CampoID = "IdValvola"
        Me.lookupValvola.CampoRicerca = "Descrizione"
        Me.lookupValvola.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lookupValvola.ID = -1
        Me.lookupValvola.Location = New System.Drawing.Point(117, 11)
        Me.lookupValvola.MinimumSize = New System.Drawing.Size(60, 25)
        Me.lookupValvola.ModalitaDropDown = RensaTra.Controlli.LogicalLookup.Modalità.SQLCompact
        Me.lookupValvola.Name = "lookupValvola"
        Me.lookupValvola.Size = New System.Drawing.Size(302, 25)
        Me.lookupValvola.TabIndex = 39
        Me.lookupValvola.TextRicerca = Nothing
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.BackColor = System.Drawing.Color.White
        Me.Label60.Location = New System.Drawing.Point(203, 203)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(23, 13)
        Me.Label60.TabIndex = 32
        Me.Label60.Text = "mm"
        '
        'btnValvolaTermostatica_Imposta
        '
        Me.btnValvolaTermostatica_Imposta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnValvolaTermostatica_Imposta.AutoExpandOnClick = True
        Me.btnValvolaTermostatica_Imposta.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnValvolaTermostatica_Imposta.Location = New System.Drawing.Point(445, 12)
        Me.btnValvolaTermostatica_Imposta.Name = "btnValvolaTermostatica_Imposta"
        Me.btnValvolaTermostatica_Imposta.Size = New System.Drawing.Size(80, 23)
        Me.btnValvolaTermostatica_Imposta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnValvolaTermostatica_Imposta.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnValvolaTermostatica_Imposta_Condominio, Me.btnValvolaTermostatica_Imposta_Edificio, Me.btnValvolaTermostatica_Imposta_Appartamento})
        Me.btnValvolaTermostatica_Imposta.TabIndex = 37
        Me.btnValvolaTermostatica_Imposta.Text = "Imposta"
        '
        'btnValvolaTermostatica_Imposta_Condominio
        '
        Me.btnValvolaTermostatica_Imposta_Condominio.GlobalItem = False
        Me.btnValvolaTermostatica_Imposta_Condominio.Name = "btnValvolaTermostatica_Imposta_Condominio"
        Me.btnValvolaTermostatica_Imposta_Condominio.Text = "Questa valvola a tutti i radiatori del condominio"
        '
        'btnValvolaTermostatica_Imposta_Edificio
        '
        Me.btnValvolaTermostatica_Imposta_Edificio.GlobalItem = False
        Me.btnValvolaTermostatica_Imposta_Edificio.Name = "btnValvolaTermostatica_Imposta_Edificio"
        Me.btnValvolaTermostatica_Imposta_Edificio.Text = "Questa valvola a tutti i radiatori dell'edificio"
        '
        'btnValvolaTermostatica_Imposta_Appartamento
        '
        Me.btnValvolaTermostatica_Imposta_Appartamento.GlobalItem = False
        Me.btnValvolaTermostatica_Imposta_Appartamento.Name = "btnValvolaTermostatica_Imposta_Appartamento"
        Me.btnValvolaTermostatica_Imposta_Appartamento.Text = "Questa valvola a tutti i radiatori dell'appartamento"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.White
        Me.Label61.Location = New System.Drawing.Point(203, 230)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(23, 13)
        Me.Label61.TabIndex = 33
        Me.Label61.Text = "mm"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.BackColor = System.Drawing.Color.White
        Me.Label62.Location = New System.Drawing.Point(14, 230)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(51, 13)
        Me.Label62.TabIndex = 30
        Me.Label62.Text = "Altezza h"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.White
        Me.Label63.Location = New System.Drawing.Point(14, 203)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(86, 13)
        Me.Label63.TabIndex = 28
        Me.Label63.Text = "Distanza da rad."
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.White
        Me.Label54.Location = New System.Drawing.Point(14, 152)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(105, 13)
        Me.Label54.TabIndex = 10
        Me.Label54.Text = "Testina termostatica"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.White
        Me.Label59.Location = New System.Drawing.Point(14, 177)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(57, 13)
        Me.Label59.TabIndex = 10
        Me.Label59.Text = "Montaggio"
        '
        'ExpandablePanelDetentore
        '
        Me.ExpandablePanelDetentore.AutoSize = True
        Me.ExpandablePanelDetentore.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDetentore.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelDetentore.Controls.Add(Me.Panel2)
        Me.ExpandablePanelDetentore.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelDetentore.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelDetentore.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDetentore.Location = New System.Drawing.Point(0, 803)
        Me.ExpandablePanelDetentore.Name = "ExpandablePanelDetentore"
        Me.ExpandablePanelDetentore.Size = New System.Drawing.Size(757, 183)
        Me.ExpandablePanelDetentore.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDetentore.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDetentore.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDetentore.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDetentore.Style.GradientAngle = 90
        Me.ExpandablePanelDetentore.TabIndex = 31
        Me.ExpandablePanelDetentore.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDetentore.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDetentore.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDetentore.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDetentore.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDetentore.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelDetentore.TitleText = "Detentore"
        '
        'lookupDetentore
        '
        Me.lookupDetentore.BackColor = System.Drawing.Color.White
        Me.lookupDetentore.CampoID = "IdValvola"
        Me.lookupDetentore.CampoRicerca = "Descrizione"
        Me.lookupDetentore.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lookupDetentore.ID = -1
        Me.lookupDetentore.Location = New System.Drawing.Point(117, 13)
        Me.lookupDetentore.MinimumSize = New System.Drawing.Size(60, 25)
        Me.lookupDetentore.ModalitaDropDown = RensaTra.Controlli.LogicalLookup.Modalità.SQLCompact
        Me.lookupDetentore.Name = "lookupDetentore"
        Me.lookupDetentore.Size = New System.Drawing.Size(302, 25)
        Me.lookupDetentore.TabIndex = 32
        Me.lookupDetentore.TextRicerca = Nothing
        '
        'btnDetentore_Imposta
        '
        Me.btnDetentore_Imposta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDetentore_Imposta.AutoExpandOnClick = True
        Me.btnDetentore_Imposta.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnDetentore_Imposta.Location = New System.Drawing.Point(445, 15)
        Me.btnDetentore_Imposta.Name = "btnDetentore_Imposta"
        Me.btnDetentore_Imposta.Size = New System.Drawing.Size(80, 23)
        Me.btnDetentore_Imposta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnDetentore_Imposta.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDetentore_Imposta_Condominio, Me.btnDetentore_Imposta_Edificio, Me.btnDetentore_Imposta_Appartamento})
        Me.btnDetentore_Imposta.TabIndex = 23
        Me.btnDetentore_Imposta.Text = "Imposta"
        '
        'btnDetentore_Imposta_Condominio
        '
        Me.btnDetentore_Imposta_Condominio.GlobalItem = False
        Me.btnDetentore_Imposta_Condominio.Name = "btnDetentore_Imposta_Condominio"
        Me.btnDetentore_Imposta_Condominio.Text = "Questo detentore a tutti i radiatori del condominio"
        '
        'btnDetentore_Imposta_Edificio
        '
        Me.btnDetentore_Imposta_Edificio.GlobalItem = False
        Me.btnDetentore_Imposta_Edificio.Name = "btnDetentore_Imposta_Edificio"
        Me.btnDetentore_Imposta_Edificio.Text = "Questo detentore a tutti i radiatori dell'edificio"
        '
        'btnDetentore_Imposta_Appartamento
        '
        Me.btnDetentore_Imposta_Appartamento.GlobalItem = False
        Me.btnDetentore_Imposta_Appartamento.Name = "btnDetentore_Imposta_Appartamento"
        Me.btnDetentore_Imposta_Appartamento.Text = "Questo detentore a tutti i radiatori dell'appartamento"
        '
        'ExpandablePanelRadiatore
        '
        Me.ExpandablePanelRadiatore.AutoSize = True
        Me.ExpandablePanelRadiatore.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelRadiatore.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelRadiatore.Controls.Add(Me.PanelBottom)
        Me.ExpandablePanelRadiatore.Controls.Add(Me.PanelDimensionale)
        Me.ExpandablePanelRadiatore.Controls.Add(Me.Panel442)
        Me.ExpandablePanelRadiatore.Controls.Add(Me.PanelMetodo)
        Me.ExpandablePanelRadiatore.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelRadiatore.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelRadiatore.HideControlsWhenCollapsed = True
        Me.ExpandablePanelRadiatore.Location = New System.Drawing.Point(0, 0)
        Me.ExpandablePanelRadiatore.Name = "ExpandablePanelRadiatore"
        Me.ExpandablePanelRadiatore.Size = New System.Drawing.Size(757, 516)
        Me.ExpandablePanelRadiatore.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRadiatore.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRadiatore.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelRadiatore.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelRadiatore.Style.GradientAngle = 90
        Me.ExpandablePanelRadiatore.TabIndex = 29
        Me.ExpandablePanelRadiatore.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRadiatore.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRadiatore.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelRadiatore.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelRadiatore.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelRadiatore.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelRadiatore.TitleText = "Dati generali del radiatore"
        '
        'PanelBottom
        '
        Me.PanelBottom.AutoSize = True
        Me.PanelBottom.BackColor = System.Drawing.Color.White
        Me.PanelBottom.Controls.Add(Me.Label71)
        Me.PanelBottom.Controls.Add(Me.Label70)
        Me.PanelBottom.Controls.Add(Me.Label41)
        Me.PanelBottom.Controls.Add(Me.txtPtot)
        Me.PanelBottom.Controls.Add(Me.txtPTuboDetent)
        Me.PanelBottom.Controls.Add(Me.Label68)
        Me.PanelBottom.Controls.Add(Me.Label67)
        Me.PanelBottom.Controls.Add(Me.Label39)
        Me.PanelBottom.Controls.Add(Me.txtPTuboValvola)
        Me.PanelBottom.Controls.Add(Me.txtPrad)
        Me.PanelBottom.Controls.Add(Me.Label66)
        Me.PanelBottom.Controls.Add(Me.Label69)
        Me.PanelBottom.Controls.Add(Me.Label40)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBottom.Location = New System.Drawing.Point(0, 443)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Padding = New System.Windows.Forms.Padding(10, 0, 0, 10)
        Me.PanelBottom.Size = New System.Drawing.Size(757, 73)
        Me.PanelBottom.TabIndex = 24
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.White
        Me.Label41.Location = New System.Drawing.Point(399, 8)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(27, 13)
        Me.Label41.TabIndex = 11
        Me.Label41.Text = "Ptot"
        '
        'txtPtot
        '
        Me.txtPtot.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtPtot.IsReadonly = True
        Me.txtPtot.Location = New System.Drawing.Point(432, 4)
        Me.txtPtot.Name = "txtPtot"
        Me.txtPtot.ReadOnly = True
        Me.txtPtot.Size = New System.Drawing.Size(50, 21)
        Me.txtPtot.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtPtot.TabIndex = 37
        Me.txtPtot.TabStop = False
        Me.txtPtot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPtot.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtPtot.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.txtPtot.ValoreMaxValidazione = 0R
        Me.txtPtot.ValoreMinValidazione = 0R
        '
        'txtPTuboDetent
        '
        Me.txtPTuboDetent.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtPTuboDetent.IsReadonly = True
        Me.txtPTuboDetent.Location = New System.Drawing.Point(298, 4)
        Me.txtPTuboDetent.Name = "txtPTuboDetent"
        Me.txtPTuboDetent.ReadOnly = True
        Me.txtPTuboDetent.Size = New System.Drawing.Size(50, 21)
        Me.txtPTuboDetent.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtPTuboDetent.TabIndex = 36
        Me.txtPTuboDetent.TabStop = False
        Me.txtPTuboDetent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPTuboDetent.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtPTuboDetent.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.txtPTuboDetent.ValoreMaxValidazione = 0R
        Me.txtPTuboDetent.ValoreMinValidazione = 0R
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(488, 8)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(17, 13)
        Me.Label39.TabIndex = 8
        Me.Label39.Text = "W"
        '
        'txtPTuboValvola
        '
        Me.txtPTuboValvola.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtPTuboValvola.IsReadonly = True
        Me.txtPTuboValvola.Location = New System.Drawing.Point(242, 4)
        Me.txtPTuboValvola.Name = "txtPTuboValvola"
        Me.txtPTuboValvola.ReadOnly = True
        Me.txtPTuboValvola.Size = New System.Drawing.Size(50, 21)
        Me.txtPTuboValvola.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtPTuboValvola.TabIndex = 35
        Me.txtPTuboValvola.TabStop = False
        Me.txtPTuboValvola.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPTuboValvola.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtPTuboValvola.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.txtPTuboValvola.ValoreMaxValidazione = 0R
        Me.txtPTuboValvola.ValoreMinValidazione = 0R
        '
        'txtPrad
        '
        Me.txtPrad.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtPrad.IsReadonly = True
        Me.txtPrad.Location = New System.Drawing.Point(120, 4)
        Me.txtPrad.Name = "txtPrad"
        Me.txtPrad.ReadOnly = True
        Me.txtPrad.Size = New System.Drawing.Size(50, 21)
        Me.txtPrad.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtPrad.TabIndex = 34
        Me.txtPrad.TabStop = False
        Me.txtPrad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPrad.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtPrad.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri
        Me.txtPrad.ValoreMaxValidazione = 0R
        Me.txtPrad.ValoreMinValidazione = 0R
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.White
        Me.Label40.Location = New System.Drawing.Point(17, 8)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(46, 13)
        Me.Label40.TabIndex = 6
        Me.Label40.Text = "Potenze"
        '
        'PanelDimensionale
        '
        Me.PanelDimensionale.AutoSize = True
        Me.PanelDimensionale.BackColor = System.Drawing.Color.White
        Me.PanelDimensionale.Controls.Add(Me.btnRadiatore10200_Imposta)
        Me.PanelDimensionale.Controls.Add(Me.cmbTipoRadiatoreDim)
        Me.PanelDimensionale.Controls.Add(Me.Label42)
        Me.PanelDimensionale.Controls.Add(Me.Label32)
        Me.PanelDimensionale.Controls.Add(Me.Label33)
        Me.PanelDimensionale.Controls.Add(Me.Label65)
        Me.PanelDimensionale.Controls.Add(Me.Label64)
        Me.PanelDimensionale.Controls.Add(Me.Label58)
        Me.PanelDimensionale.Controls.Add(Me.Label34)
        Me.PanelDimensionale.Controls.Add(Me.txtcDim)
        Me.PanelDimensionale.Controls.Add(Me.txtbDim)
        Me.PanelDimensionale.Controls.Add(Me.txtaDim)
        Me.PanelDimensionale.Controls.Add(Me.Label35)
        Me.PanelDimensionale.Controls.Add(Me.Label36)
        Me.PanelDimensionale.Controls.Add(Me.Label37)
        Me.PanelDimensionale.Controls.Add(Me.chkmontanteDim)
        Me.PanelDimensionale.Controls.Add(Me.txtCoeffDim)
        Me.PanelDimensionale.Controls.Add(Me.Label30)
        Me.PanelDimensionale.Controls.Add(Me.Label31)
        Me.PanelDimensionale.Controls.Add(Me.Label3)
        Me.PanelDimensionale.Controls.Add(Me.pctTipologia)
        Me.PanelDimensionale.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDimensionale.Location = New System.Drawing.Point(0, 303)
        Me.PanelDimensionale.Name = "PanelDimensionale"
        Me.PanelDimensionale.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.PanelDimensionale.Size = New System.Drawing.Size(757, 140)
        Me.PanelDimensionale.TabIndex = 23
        '
        'btnRadiatore10200_Imposta
        '
        Me.btnRadiatore10200_Imposta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRadiatore10200_Imposta.AutoExpandOnClick = True
        Me.btnRadiatore10200_Imposta.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnRadiatore10200_Imposta.Location = New System.Drawing.Point(445, 7)
        Me.btnRadiatore10200_Imposta.Name = "btnRadiatore10200_Imposta"
        Me.btnRadiatore10200_Imposta.Size = New System.Drawing.Size(80, 23)
        Me.btnRadiatore10200_Imposta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRadiatore10200_Imposta.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRadiatore10200_Imposta_Condominio, Me.btnRadiatore10200_Imposta_Edificio, Me.btnRadiatore10200_Imposta_Appartamento})
        Me.btnRadiatore10200_Imposta.TabIndex = 36
        Me.btnRadiatore10200_Imposta.Text = "Imposta"
        '
        'btnRadiatore10200_Imposta_Condominio
        '
        Me.btnRadiatore10200_Imposta_Condominio.GlobalItem = False
        Me.btnRadiatore10200_Imposta_Condominio.Name = "btnRadiatore10200_Imposta_Condominio"
        Me.btnRadiatore10200_Imposta_Condominio.Text = "Questi dati a tutti i radiatori del condominio"
        '
        'btnRadiatore10200_Imposta_Edificio
        '
        Me.btnRadiatore10200_Imposta_Edificio.GlobalItem = False
        Me.btnRadiatore10200_Imposta_Edificio.Name = "btnRadiatore10200_Imposta_Edificio"
        Me.btnRadiatore10200_Imposta_Edificio.Text = "Questi dati e modello a tutti i radiatori dell'edificio"
        '
        'btnRadiatore10200_Imposta_Appartamento
        '
        Me.btnRadiatore10200_Imposta_Appartamento.GlobalItem = False
        Me.btnRadiatore10200_Imposta_Appartamento.Name = "btnRadiatore10200_Imposta_Appartamento"
        Me.btnRadiatore10200_Imposta_Appartamento.Text = "Questi dati a tutti i radiatori dell'appartamento"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.White
        Me.Label42.Location = New System.Drawing.Point(17, 87)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(49, 13)
        Me.Label42.TabIndex = 35
        Me.Label42.Text = "Tipologia"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(176, 60)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(23, 13)
        Me.Label32.TabIndex = 32
        Me.Label32.Text = "mm"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.White
        Me.Label33.Location = New System.Drawing.Point(176, 33)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(23, 13)
        Me.Label33.TabIndex = 33
        Me.Label33.Text = "mm"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.BackColor = System.Drawing.Color.White
        Me.Label65.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label65.Location = New System.Drawing.Point(105, 33)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(13, 13)
        Me.Label65.TabIndex = 34
        Me.Label65.Text = "h"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.BackColor = System.Drawing.Color.White
        Me.Label64.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label64.Location = New System.Drawing.Point(105, 60)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(13, 13)
        Me.Label64.TabIndex = 34
        Me.Label64.Text = "p"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.Color.White
        Me.Label58.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label58.Location = New System.Drawing.Point(105, 7)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(9, 13)
        Me.Label58.TabIndex = 34
        Me.Label58.Text = "l"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.White
        Me.Label34.Location = New System.Drawing.Point(176, 7)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(23, 13)
        Me.Label34.TabIndex = 34
        Me.Label34.Text = "mm"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.White
        Me.Label35.Location = New System.Drawing.Point(17, 60)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(57, 13)
        Me.Label35.TabIndex = 26
        Me.Label35.Text = "Profondità"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.White
        Me.Label36.Location = New System.Drawing.Point(17, 33)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(42, 13)
        Me.Label36.TabIndex = 27
        Me.Label36.Text = "Altezza"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.White
        Me.Label37.Location = New System.Drawing.Point(17, 7)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(56, 13)
        Me.Label37.TabIndex = 28
        Me.Label37.Text = "Larghezza"
        '
        'chkmontanteDim
        '
        Me.chkmontanteDim.AutoSize = True
        Me.chkmontanteDim.BackColor = System.Drawing.Color.White
        Me.chkmontanteDim.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkmontanteDim.Location = New System.Drawing.Point(404, 45)
        Me.chkmontanteDim.Name = "chkmontanteDim"
        Me.chkmontanteDim.Size = New System.Drawing.Size(128, 15)
        Me.chkmontanteDim.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkmontanteDim.TabIndex = 25
        Me.chkmontanteDim.Text = "Il montante è a vista"
        Me.chkmontanteDim.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Location = New System.Drawing.Point(17, 114)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(14, 13)
        Me.Label30.TabIndex = 23
        Me.Label30.Text = "C"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(176, 114)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(34, 13)
        Me.Label31.TabIndex = 22
        Me.Label31.Text = "W/m³"
        '
        'pctTipologia
        '
        Me.pctTipologia.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctTipologia.Image = Global.TERMOLOG.My.Resources.Resources.ABCD
        Me.pctTipologia.Location = New System.Drawing.Point(528, 25)
        Me.pctTipologia.Name = "pctTipologia"
        Me.pctTipologia.Size = New System.Drawing.Size(164, 112)
        Me.pctTipologia.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctTipologia.TabIndex = 2
        Me.pctTipologia.TabStop = False
        '
        'Panel442
        '
        Me.Panel442.AutoSize = True
        Me.Panel442.BackColor = System.Drawing.Color.White
        Me.Panel442.Controls.Add(Me.lookupRadiatore)
        Me.Panel442.Controls.Add(Me.btnRadiatore_Imposta)
        Me.Panel442.Controls.Add(Me.txtDeltaT)
        Me.Panel442.Controls.Add(Me.chkScaldasalviette)
        Me.Panel442.Controls.Add(Me.chkmontante442)
        Me.Panel442.Controls.Add(Me.txtCoeff442)
        Me.Panel442.Controls.Add(Me.Label28)
        Me.Panel442.Controls.Add(Me.Label29)
        Me.Panel442.Controls.Add(Me.txtQn)
        Me.Panel442.Controls.Add(Me.Label51)
        Me.Panel442.Controls.Add(Me.Label50)
        Me.Panel442.Controls.Add(Me.Label26)
        Me.Panel442.Controls.Add(Me.txtNumElem)
        Me.Panel442.Controls.Add(Me.Label24)
        Me.Panel442.Controls.Add(Me.txtEsp)
        Me.Panel442.Controls.Add(Me.Label25)
        Me.Panel442.Controls.Add(Me.Label13)
        Me.Panel442.Controls.Add(Me.Label27)
        Me.Panel442.Controls.Add(Me.Label14)
        Me.Panel442.Controls.Add(Me.Label12)
        Me.Panel442.Controls.Add(Me.Label57)
        Me.Panel442.Controls.Add(Me.Label56)
        Me.Panel442.Controls.Add(Me.Label55)
        Me.Panel442.Controls.Add(Me.Label10)
        Me.Panel442.Controls.Add(Me.txtc)
        Me.Panel442.Controls.Add(Me.txtb)
        Me.Panel442.Controls.Add(Me.txta)
        Me.Panel442.Controls.Add(Me.Label23)
        Me.Panel442.Controls.Add(Me.Label22)
        Me.Panel442.Controls.Add(Me.Label2)
        Me.Panel442.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel442.Location = New System.Drawing.Point(0, 88)
        Me.Panel442.Name = "Panel442"
        Me.Panel442.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Panel442.Size = New System.Drawing.Size(757, 215)
        Me.Panel442.TabIndex = 22
        '
        'lookupRadiatore
        '
        Me.lookupRadiatore.BackColor = System.Drawing.Color.White
        Me.lookupRadiatore.CampoID = "IdRadiatore"
        Me.lookupRadiatore.CampoRicerca = "Descrizione"
        Me.lookupRadiatore.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lookupRadiatore.ID = -1
        Me.lookupRadiatore.Location = New System.Drawing.Point(120, 2)
        Me.lookupRadiatore.MinimumSize = New System.Drawing.Size(60, 25)
        Me.lookupRadiatore.ModalitaDropDown = RensaTra.Controlli.LogicalLookup.Modalità.SQLCompact
        Me.lookupRadiatore.Name = "lookupRadiatore"
        Me.lookupRadiatore.Size = New System.Drawing.Size(302, 25)
        Me.lookupRadiatore.TabIndex = 25
        Me.lookupRadiatore.TextRicerca = Nothing
        '
        'btnRadiatore_Imposta
        '
        Me.btnRadiatore_Imposta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRadiatore_Imposta.AutoExpandOnClick = True
        Me.btnRadiatore_Imposta.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnRadiatore_Imposta.Location = New System.Drawing.Point(445, 0)
        Me.btnRadiatore_Imposta.Name = "btnRadiatore_Imposta"
        Me.btnRadiatore_Imposta.Size = New System.Drawing.Size(80, 23)
        Me.btnRadiatore_Imposta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRadiatore_Imposta.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRadiatore_Imposta_Condominio, Me.btnRadiatore_Imposta_Edificio, Me.btnRadiatore_Imposta_Appartamento})
        Me.btnRadiatore_Imposta.TabIndex = 22
        Me.btnRadiatore_Imposta.Text = "Imposta"
        '
        'btnRadiatore_Imposta_Condominio
        '
        Me.btnRadiatore_Imposta_Condominio.GlobalItem = False
        Me.btnRadiatore_Imposta_Condominio.Name = "btnRadiatore_Imposta_Condominio"
        Me.btnRadiatore_Imposta_Condominio.Text = "Questo modello  a tutti i radiatori del condominio"
        '
        'btnRadiatore_Imposta_Edificio
        '
        Me.btnRadiatore_Imposta_Edificio.GlobalItem = False
        Me.btnRadiatore_Imposta_Edificio.Name = "btnRadiatore_Imposta_Edificio"
        Me.btnRadiatore_Imposta_Edificio.Text = "Questo modello a tutti i radiatori dell'edificio"
        '
        'btnRadiatore_Imposta_Appartamento
        '
        Me.btnRadiatore_Imposta_Appartamento.GlobalItem = False
        Me.btnRadiatore_Imposta_Appartamento.Name = "btnRadiatore_Imposta_Appartamento"
        Me.btnRadiatore_Imposta_Appartamento.Text = "Questo modello a tutti i radiatori dell'appartamento"
        '
        'chkScaldasalviette
        '
        Me.chkScaldasalviette.AutoSize = True
        Me.chkScaldasalviette.BackColor = System.Drawing.Color.White
        Me.chkScaldasalviette.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkScaldasalviette.Location = New System.Drawing.Point(242, 31)
        Me.chkScaldasalviette.Name = "chkScaldasalviette"
        Me.chkScaldasalviette.Size = New System.Drawing.Size(166, 15)
        Me.chkScaldasalviette.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkScaldasalviette.TabIndex = 18
        Me.chkScaldasalviette.Text = "Termoarredo/scaldasalviette"
        '
        'chkmontante442
        '
        Me.chkmontante442.AutoSize = True
        Me.chkmontante442.BackColor = System.Drawing.Color.White
        Me.chkmontante442.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkmontante442.Location = New System.Drawing.Point(473, 31)
        Me.chkmontante442.Name = "chkmontante442"
        Me.chkmontante442.Size = New System.Drawing.Size(128, 15)
        Me.chkmontante442.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkmontante442.TabIndex = 21
        Me.chkmontante442.Text = "Il montante è a vista"
        Me.chkmontante442.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.White
        Me.Label28.Location = New System.Drawing.Point(17, 194)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(14, 13)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "C"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.White
        Me.Label29.Location = New System.Drawing.Point(173, 194)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(34, 13)
        Me.Label29.TabIndex = 18
        Me.Label29.Text = "W/m³"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.White
        Me.Label51.Location = New System.Drawing.Point(293, 140)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(19, 13)
        Me.Label51.TabIndex = 16
        Me.Label51.Text = "°C"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.Color.White
        Me.Label50.Location = New System.Drawing.Point(207, 140)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(21, 13)
        Me.Label50.TabIndex = 16
        Me.Label50.Text = "Qn"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(17, 140)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(21, 13)
        Me.Label26.TabIndex = 16
        Me.Label26.Text = "Qn"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(17, 166)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(61, 13)
        Me.Label24.TabIndex = 14
        Me.Label24.Text = "n° elementi"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(17, 113)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(58, 13)
        Me.Label25.TabIndex = 12
        Me.Label25.Text = "Esponente"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(173, 140)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(17, 13)
        Me.Label27.TabIndex = 5
        Me.Label27.Text = "W"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(176, 86)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(23, 13)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "mm"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(176, 59)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(23, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "mm"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.Color.White
        Me.Label57.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label57.Location = New System.Drawing.Point(97, 86)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(21, 13)
        Me.Label57.TabIndex = 5
        Me.Label57.Text = "pel"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.White
        Me.Label56.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label56.Location = New System.Drawing.Point(97, 59)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(21, 13)
        Me.Label56.TabIndex = 5
        Me.Label56.Text = "hel"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.Color.White
        Me.Label55.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label55.Location = New System.Drawing.Point(97, 34)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(17, 13)
        Me.Label55.TabIndex = 5
        Me.Label55.Text = "lel"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(17, 86)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(57, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Profondità"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(17, 59)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(42, 13)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Altezza"
        '
        'PanelMetodo
        '
        Me.PanelMetodo.AutoSize = True
        Me.PanelMetodo.BackColor = System.Drawing.Color.White
        Me.PanelMetodo.Controls.Add(Me.txtCodice)
        Me.PanelMetodo.Controls.Add(Me.Label38)
        Me.PanelMetodo.Controls.Add(Me.Label1)
        Me.PanelMetodo.Controls.Add(Me.cmbMetodoCalcolo)
        Me.PanelMetodo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMetodo.Location = New System.Drawing.Point(0, 26)
        Me.PanelMetodo.Name = "PanelMetodo"
        Me.PanelMetodo.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.PanelMetodo.Size = New System.Drawing.Size(757, 62)
        Me.PanelMetodo.TabIndex = 22
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.White
        Me.Label38.Location = New System.Drawing.Point(17, 42)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(86, 13)
        Me.Label38.TabIndex = 4
        Me.Label38.Text = "Codice radiatore"
        '
        'ExpandablePanelRipartitore
        '
        Me.ExpandablePanelRipartitore.AutoSize = True
        Me.ExpandablePanelRipartitore.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelRipartitore.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelRipartitore.Controls.Add(Me.Panel3)
        Me.ExpandablePanelRipartitore.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelRipartitore.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelRipartitore.HideControlsWhenCollapsed = True
        Me.ExpandablePanelRipartitore.Location = New System.Drawing.Point(0, 986)
        Me.ExpandablePanelRipartitore.Name = "ExpandablePanelRipartitore"
        Me.ExpandablePanelRipartitore.Size = New System.Drawing.Size(757, 346)
        Me.ExpandablePanelRipartitore.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRipartitore.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRipartitore.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelRipartitore.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelRipartitore.Style.GradientAngle = 90
        Me.ExpandablePanelRipartitore.TabIndex = 33
        Me.ExpandablePanelRipartitore.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRipartitore.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRipartitore.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelRipartitore.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelRipartitore.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelRipartitore.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelRipartitore.TitleText = "Ripartitore"
        '
        'btnRipartitore_Imposta
        '
        Me.btnRipartitore_Imposta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRipartitore_Imposta.AutoExpandOnClick = True
        Me.btnRipartitore_Imposta.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnRipartitore_Imposta.Location = New System.Drawing.Point(445, 16)
        Me.btnRipartitore_Imposta.Name = "btnRipartitore_Imposta"
        Me.btnRipartitore_Imposta.Size = New System.Drawing.Size(80, 23)
        Me.btnRipartitore_Imposta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRipartitore_Imposta.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRipartitore_Imposta_Condominio, Me.btnRipartitore_Imposta_Edificio, Me.btnRipartitore_Imposta_Appartamento})
        Me.btnRipartitore_Imposta.TabIndex = 33
        Me.btnRipartitore_Imposta.Text = "Imposta"
        '
        'btnRipartitore_Imposta_Condominio
        '
        Me.btnRipartitore_Imposta_Condominio.GlobalItem = False
        Me.btnRipartitore_Imposta_Condominio.Name = "btnRipartitore_Imposta_Condominio"
        Me.btnRipartitore_Imposta_Condominio.Text = "Questo ripartitore a tutti i radiatori del condominio"
        '
        'btnRipartitore_Imposta_Edificio
        '
        Me.btnRipartitore_Imposta_Edificio.GlobalItem = False
        Me.btnRipartitore_Imposta_Edificio.Name = "btnRipartitore_Imposta_Edificio"
        Me.btnRipartitore_Imposta_Edificio.Text = "Questo ripartitore a tutti i radiatori dell'edificio"
        '
        'btnRipartitore_Imposta_Appartamento
        '
        Me.btnRipartitore_Imposta_Appartamento.GlobalItem = False
        Me.btnRipartitore_Imposta_Appartamento.Name = "btnRipartitore_Imposta_Appartamento"
        Me.btnRipartitore_Imposta_Appartamento.Text = "Questo ripartitore a tutti i radiatori dell'appartamento"
        '
        'pctRip_Montaggio
        '
        Me.pctRip_Montaggio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctRip_Montaggio.Image = My.Resources.Resources.misure1
        Me.pctRip_Montaggio.Location = New System.Drawing.Point(374, 107)
        Me.pctRip_Montaggio.Name = "pctRip_Montaggio"
        Me.pctRip_Montaggio.Size = New System.Drawing.Size(300, 200)
        Me.pctRip_Montaggio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctRip_Montaggio.TabIndex = 29
        Me.pctRip_Montaggio.TabStop = False
        '
        'lblRip_Hremm
        '
        Me.lblRip_Hremm.AutoSize = True
        Me.lblRip_Hremm.BackColor = System.Drawing.Color.White
        Me.lblRip_Hremm.Location = New System.Drawing.Point(193, 235)
        Me.lblRip_Hremm.Name = "lblRip_Hremm"
        Me.lblRip_Hremm.Size = New System.Drawing.Size(23, 13)
        Me.lblRip_Hremm.TabIndex = 27
        Me.lblRip_Hremm.Text = "mm"
        '
        'lblRip_Distmm
        '
        Me.lblRip_Distmm.AutoSize = True
        Me.lblRip_Distmm.BackColor = System.Drawing.Color.White
        Me.lblRip_Distmm.Location = New System.Drawing.Point(193, 262)
        Me.lblRip_Distmm.Name = "lblRip_Distmm"
        Me.lblRip_Distmm.Size = New System.Drawing.Size(23, 13)
        Me.lblRip_Distmm.TabIndex = 27
        Me.lblRip_Distmm.Text = "mm"
        Me.lblRip_Distmm.Visible = False
        '
        'lblRip_hmm
        '
        Me.lblRip_hmm.AutoSize = True
        Me.lblRip_hmm.BackColor = System.Drawing.Color.White
        Me.lblRip_hmm.Location = New System.Drawing.Point(193, 289)
        Me.lblRip_hmm.Name = "lblRip_hmm"
        Me.lblRip_hmm.Size = New System.Drawing.Size(23, 13)
        Me.lblRip_hmm.TabIndex = 27
        Me.lblRip_hmm.Text = "mm"
        Me.lblRip_hmm.Visible = False
        '
        'lblRip_Hmont
        '
        Me.lblRip_Hmont.AutoSize = True
        Me.lblRip_Hmont.BackColor = System.Drawing.Color.White
        Me.lblRip_Hmont.Location = New System.Drawing.Point(14, 235)
        Me.lblRip_Hmont.Name = "lblRip_Hmont"
        Me.lblRip_Hmont.Size = New System.Drawing.Size(82, 13)
        Me.lblRip_Hmont.TabIndex = 27
        Me.lblRip_Hmont.Text = "Altezza mont. h"
        '
        'lblRip_HPerc
        '
        Me.lblRip_HPerc.AutoSize = True
        Me.lblRip_HPerc.BackColor = System.Drawing.Color.White
        Me.lblRip_HPerc.Location = New System.Drawing.Point(14, 208)
        Me.lblRip_HPerc.Name = "lblRip_HPerc"
        Me.lblRip_HPerc.Size = New System.Drawing.Size(56, 13)
        Me.lblRip_HPerc.TabIndex = 25
        Me.lblRip_HPerc.Text = "Altezza %"
        '
        'lblRip_H
        '
        Me.lblRip_H.AutoSize = True
        Me.lblRip_H.BackColor = System.Drawing.Color.White
        Me.lblRip_H.Location = New System.Drawing.Point(14, 289)
        Me.lblRip_H.Name = "lblRip_H"
        Me.lblRip_H.Size = New System.Drawing.Size(51, 13)
        Me.lblRip_H.TabIndex = 23
        Me.lblRip_H.Text = "Altezza h"
        Me.lblRip_H.Visible = False
        '
        'lblRip_Dis
        '
        Me.lblRip_Dis.AutoSize = True
        Me.lblRip_Dis.BackColor = System.Drawing.Color.White
        Me.lblRip_Dis.Location = New System.Drawing.Point(14, 262)
        Me.lblRip_Dis.Name = "lblRip_Dis"
        Me.lblRip_Dis.Size = New System.Drawing.Size(86, 13)
        Me.lblRip_Dis.TabIndex = 21
        Me.lblRip_Dis.Text = "Distanza da rad."
        Me.lblRip_Dis.Visible = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.Color.White
        Me.Label49.Location = New System.Drawing.Point(14, 183)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(67, 13)
        Me.Label49.TabIndex = 19
        Me.Label49.Text = "Installazione"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.White
        Me.Label53.Location = New System.Drawing.Point(193, 100)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(22, 13)
        Me.Label53.TabIndex = 17
        Me.Label53.Text = "kW"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.Color.White
        Me.Label48.Location = New System.Drawing.Point(14, 100)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(19, 13)
        Me.Label48.TabIndex = 17
        Me.Label48.Text = "Kq"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.White
        Me.Label47.Location = New System.Drawing.Point(14, 73)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(18, 13)
        Me.Label47.TabIndex = 15
        Me.Label47.Text = "Kc"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.White
        Me.Label46.Location = New System.Drawing.Point(14, 157)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(42, 13)
        Me.Label46.TabIndex = 13
        Me.Label46.Text = "Lettura"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.White
        Me.Label45.Location = New System.Drawing.Point(14, 46)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(81, 13)
        Me.Label45.TabIndex = 10
        Me.Label45.Text = "Codice/N° serie"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.White
        Me.Label52.Location = New System.Drawing.Point(375, 91)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(57, 13)
        Me.Label52.TabIndex = 8
        Me.Label52.Text = "Montaggio"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(14, 129)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(42, 13)
        Me.Label44.TabIndex = 8
        Me.Label44.Text = "Sensori"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.White
        Me.Label43.Location = New System.Drawing.Point(14, 19)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(76, 13)
        Me.Label43.TabIndex = 6
        Me.Label43.Text = "Marca/Modello"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lookupValvola)
        Me.Panel1.Controls.Add(Me.Label60)
        Me.Panel1.Controls.Add(Me.btnValvolaTermostatica_Imposta)
        Me.Panel1.Controls.Add(Me.Label61)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtTestina_Altezza)
        Me.Panel1.Controls.Add(Me.Label62)
        Me.Panel1.Controls.Add(Me.txtTestina_Distanza)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label63)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label54)
        Me.Panel1.Controls.Add(Me.Label59)
        Me.Panel1.Controls.Add(Me.cmbPosizioneValvola)
        Me.Panel1.Controls.Add(Me.cmbTestina_Montaggio)
        Me.Panel1.Controls.Add(Me.cmbTipologiaValvola)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.cmbDiametroTuboValvola)
        Me.Panel1.Controls.Add(Me.cmbMaterialeTuboValvola)
        Me.Panel1.Controls.Add(Me.txtLunghezzaTuboValvola)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 26)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10, 0, 0, 10)
        Me.Panel1.Size = New System.Drawing.Size(757, 261)
        Me.Panel1.TabIndex = 40
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.lookupDetentore)
        Me.Panel2.Controls.Add(Me.btnDetentore_Imposta)
        Me.Panel2.Controls.Add(Me.txtLunghezzaTuboDetentore)
        Me.Panel2.Controls.Add(Me.cmbMaterialeTuboDetentore)
        Me.Panel2.Controls.Add(Me.cmbDiametroTuboDetentore)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.cmbTipologiaDetentore)
        Me.Panel2.Controls.Add(Me.cmbPosizioneDetentore)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(10, 0, 0, 10)
        Me.Panel2.Size = New System.Drawing.Size(757, 157)
        Me.Panel2.TabIndex = 33
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.btnRipartitore_Imposta)
        Me.Panel3.Controls.Add(Me.lookupRipartitore)
        Me.Panel3.Controls.Add(Me.pctRip_Montaggio)
        Me.Panel3.Controls.Add(Me.txtRip_Hmont)
        Me.Panel3.Controls.Add(Me.lblRip_Hremm)
        Me.Panel3.Controls.Add(Me.lblRip_Distmm)
        Me.Panel3.Controls.Add(Me.lblRip_hmm)
        Me.Panel3.Controls.Add(Me.lblRip_Hmont)
        Me.Panel3.Controls.Add(Me.txtRip_Perc)
        Me.Panel3.Controls.Add(Me.lblRip_HPerc)
        Me.Panel3.Controls.Add(Me.txtRip_h)
        Me.Panel3.Controls.Add(Me.lblRip_H)
        Me.Panel3.Controls.Add(Me.txtRip_Dis)
        Me.Panel3.Controls.Add(Me.lblRip_Dis)
        Me.Panel3.Controls.Add(Me.cmbRip_Installazione)
        Me.Panel3.Controls.Add(Me.Label49)
        Me.Panel3.Controls.Add(Me.txtRip_Kq)
        Me.Panel3.Controls.Add(Me.Label53)
        Me.Panel3.Controls.Add(Me.Label48)
        Me.Panel3.Controls.Add(Me.txtRip_Kc)
        Me.Panel3.Controls.Add(Me.Label47)
        Me.Panel3.Controls.Add(Me.cmbRip_Lettura)
        Me.Panel3.Controls.Add(Me.Label46)
        Me.Panel3.Controls.Add(Me.cmbRip_Sensori)
        Me.Panel3.Controls.Add(Me.txtRip_NumeroSerie)
        Me.Panel3.Controls.Add(Me.Label45)
        Me.Panel3.Controls.Add(Me.Label52)
        Me.Panel3.Controls.Add(Me.Label44)
        Me.Panel3.Controls.Add(Me.Label43)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 26)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(10, 0, 0, 10)
        Me.Panel3.Size = New System.Drawing.Size(757, 320)
        Me.Panel3.TabIndex = 34
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.BackColor = System.Drawing.Color.White
        Me.Label66.Location = New System.Drawing.Point(207, 8)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(29, 13)
        Me.Label66.TabIndex = 6
        Me.Label66.Text = "Ptub"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.BackColor = System.Drawing.Color.White
        Me.Label67.Location = New System.Drawing.Point(354, 8)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(17, 13)
        Me.Label67.TabIndex = 8
        Me.Label67.Text = "W"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.BackColor = System.Drawing.Color.White
        Me.Label68.Location = New System.Drawing.Point(176, 8)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(17, 13)
        Me.Label68.TabIndex = 8
        Me.Label68.Text = "W"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.BackColor = System.Drawing.Color.White
        Me.Label69.Location = New System.Drawing.Point(85, 8)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(29, 13)
        Me.Label69.TabIndex = 6
        Me.Label69.Text = "Prad"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.BackColor = System.Drawing.Color.White
        Me.Label70.Location = New System.Drawing.Point(17, 34)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(298, 13)
        Me.Label70.TabIndex = 38
        Me.Label70.Text = "Nota 1. Prad è utilizzato per la programmazione dei ripartitori"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.BackColor = System.Drawing.Color.White
        Me.Label71.Location = New System.Drawing.Point(17, 50)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(511, 13)
        Me.Label71.TabIndex = 38
        Me.Label71.Text = "Nota 2. Ptot è utilizzato per determinare i millesimi di potenza nel caso di edif" &
    "icio privo di termoregolazione"
        '
        'ctrRadiatore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(710, 0)
        Me.Controls.Add(Me.ExpandablePanelRipartitore)
        Me.Controls.Add(Me.ExpandablePanelDetentore)
        Me.Controls.Add(Me.ExpandablePanelValvola)
        Me.Controls.Add(Me.ExpandablePanelRadiatore)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrRadiatore"
        Me.Size = New System.Drawing.Size(757, 812)
        CType(Me.txtNumElem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelValvola.ResumeLayout(False)
        Me.ExpandablePanelValvola.PerformLayout()
        Me.ExpandablePanelDetentore.ResumeLayout(False)
        Me.ExpandablePanelDetentore.PerformLayout()
        Me.ExpandablePanelRadiatore.ResumeLayout(False)
        Me.ExpandablePanelRadiatore.PerformLayout()
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        Me.PanelDimensionale.ResumeLayout(False)
        Me.PanelDimensionale.PerformLayout()
        CType(Me.pctTipologia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel442.ResumeLayout(False)
        Me.Panel442.PerformLayout()
        Me.PanelMetodo.ResumeLayout(False)
        Me.PanelMetodo.PerformLayout()
        Me.ExpandablePanelRipartitore.ResumeLayout(False)
        Me.ExpandablePanelRipartitore.PerformLayout()
        CType(Me.pctRip_Montaggio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
