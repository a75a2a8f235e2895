Partial Class ctrRisultati_Legge90
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati_Legge90))
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo3 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.cmbUI_IndiciDiPrestazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TabRISULTATI_GRIGLIA_CALCOLO = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.CtrIndiciERendimenti1 = New Termolog.ctrIndiciERendimenti()
        Me.TabRISULTATI_INVOLUCRO = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.TabRISULTATI_APE_convenevlarix = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Panel_Vuoto = New System.Windows.Forms.Panel()
        Me.SplitContainer90 = New System.Windows.Forms.SplitContainer()
        Me.Panel_90 = New System.Windows.Forms.Panel()
        Me.panelNuoviRisultati = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.panelNavigazioneHead = New System.Windows.Forms.Panel()
        Me.lblNumPaginaHead = New DevComponents.DotNetBar.LabelX()
        Me.llAvantiHead = New System.Windows.Forms.LinkLabel()
        Me.llIndietroHead = New System.Windows.Forms.LinkLabel()
        Me.panelNavigazioneFoot = New System.Windows.Forms.Panel()
        Me.lblNumPaginaFoot = New DevComponents.DotNetBar.LabelX()
        Me.llAvantiFoot = New System.Windows.Forms.LinkLabel()
        Me.llIndietroFoot = New System.Windows.Forms.LinkLabel()
        Me.panelFoglioRisultati = New System.Windows.Forms.Panel()
        Me.Grid90 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStrip_Grid90 = New System.Windows.Forms.ToolStrip()
        Me.btnEsporta_Grid90 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStampa_Grid90 = New System.Windows.Forms.ToolStripButton()
        Me.PanelErrori_ApriChiudi = New System.Windows.Forms.Panel()
        Me.PanelErrori = New System.Windows.Forms.Panel()
        Me.GridErrori = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabRISULTATI_GENERAZIONE = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabRISULTATI_Consip = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabRISULTATI_FirmaEnergetica = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelWarning = New System.Windows.Forms.Panel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.TabRISULTATI_Condominio = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelUI_IndiciPrestazione = New System.Windows.Forms.Panel()
        Me.PanelRisultati = New System.Windows.Forms.Panel()
        Me.PanelProgress = New System.Windows.Forms.Panel()
        Me.btnAnnullaCalcolo = New System.Windows.Forms.Button()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblStato = New System.Windows.Forms.Label()
        Me.TabControlAdvRISULTATI = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabRISULTATI_GRIGLIA_CALCOLO.SuspendLayout()
        Me.TabRISULTATI_INVOLUCRO.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer90, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer90.Panel1.SuspendLayout()
        Me.SplitContainer90.Panel2.SuspendLayout()
        Me.SplitContainer90.SuspendLayout()
        Me.Panel_90.SuspendLayout()
        Me.panelNuoviRisultati.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panelNavigazioneHead.SuspendLayout()
        Me.panelNavigazioneFoot.SuspendLayout()
        CType(Me.Grid90, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip_Grid90.SuspendLayout()
        Me.PanelErrori.SuspendLayout()
        CType(Me.GridErrori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelWarning.SuspendLayout()
        Me.PanelUI_IndiciPrestazione.SuspendLayout()
        Me.PanelRisultati.SuspendLayout()
        Me.PanelProgress.SuspendLayout()
        CType(Me.TabControlAdvRISULTATI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdvRISULTATI.SuspendLayout()
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbUI_IndiciDiPrestazione
        '
        Me.cmbUI_IndiciDiPrestazione.DisplayMember = "Text"
        Me.cmbUI_IndiciDiPrestazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI_IndiciDiPrestazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI_IndiciDiPrestazione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbUI_IndiciDiPrestazione.ForeColor = System.Drawing.Color.Black
        Me.cmbUI_IndiciDiPrestazione.FormattingEnabled = True
        Me.cmbUI_IndiciDiPrestazione.ItemHeight = 19
        Me.cmbUI_IndiciDiPrestazione.Location = New System.Drawing.Point(127, 7)
        Me.cmbUI_IndiciDiPrestazione.Name = "cmbUI_IndiciDiPrestazione"
        Me.cmbUI_IndiciDiPrestazione.Size = New System.Drawing.Size(406, 25)
        Me.cmbUI_IndiciDiPrestazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.cmbUI_IndiciDiPrestazione.TabIndex = 71
        '
        'TabRISULTATI_GRIGLIA_CALCOLO
        '
        Me.TabRISULTATI_GRIGLIA_CALCOLO.Controls.Add(Me.CtrIndiciERendimenti1)
        Me.TabRISULTATI_GRIGLIA_CALCOLO.Image = Nothing
        Me.TabRISULTATI_GRIGLIA_CALCOLO.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabRISULTATI_GRIGLIA_CALCOLO.Location = New System.Drawing.Point(64, 0)
        Me.TabRISULTATI_GRIGLIA_CALCOLO.Name = "TabRISULTATI_GRIGLIA_CALCOLO"
        Me.TabRISULTATI_GRIGLIA_CALCOLO.ShowCloseButton = True
        Me.TabRISULTATI_GRIGLIA_CALCOLO.Size = New System.Drawing.Size(847, 697)
        Me.TabRISULTATI_GRIGLIA_CALCOLO.TabBackColor = System.Drawing.Color.White
        Me.TabRISULTATI_GRIGLIA_CALCOLO.TabIndex = 1
        Me.TabRISULTATI_GRIGLIA_CALCOLO.ThemesEnabled = False
        '
        'CtrIndiciERendimenti1
        '
        Me.CtrIndiciERendimenti1.BackColor = System.Drawing.Color.White
        Me.CtrIndiciERendimenti1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrIndiciERendimenti1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.CtrIndiciERendimenti1.Location = New System.Drawing.Point(0, 0)
        Me.CtrIndiciERendimenti1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CtrIndiciERendimenti1.Name = "CtrIndiciERendimenti1"
        Me.CtrIndiciERendimenti1.Padding = New System.Windows.Forms.Padding(20)
        Me.CtrIndiciERendimenti1.Size = New System.Drawing.Size(847, 697)
        Me.CtrIndiciERendimenti1.TabIndex = 0
        '
        'TabRISULTATI_INVOLUCRO
        '
        Me.TabRISULTATI_INVOLUCRO.Controls.Add(Me.Panel1)
        Me.TabRISULTATI_INVOLUCRO.Image = Nothing
        Me.TabRISULTATI_INVOLUCRO.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabRISULTATI_INVOLUCRO.Location = New System.Drawing.Point(64, 0)
        Me.TabRISULTATI_INVOLUCRO.Name = "TabRISULTATI_INVOLUCRO"
        Me.TabRISULTATI_INVOLUCRO.ShowCloseButton = True
        Me.TabRISULTATI_INVOLUCRO.Size = New System.Drawing.Size(847, 697)
        Me.TabRISULTATI_INVOLUCRO.TabBackColor = System.Drawing.Color.White
        Me.TabRISULTATI_INVOLUCRO.TabIndex = 11
        Me.TabRISULTATI_INVOLUCRO.ThemesEnabled = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LinkLabel4)
        Me.Panel1.Controls.Add(Me.LinkLabel3)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(847, 46)
        Me.Panel1.TabIndex = 0
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Location = New System.Drawing.Point(179, 12)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(58, 19)
        Me.LinkLabel4.TabIndex = 0
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "Stagioni"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Location = New System.Drawing.Point(96, 12)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(75, 19)
        Me.LinkLabel3.TabIndex = 0
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "Fabbisogni"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LinkLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(16, 12)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(72, 19)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Involucro"
        '
        'TabRISULTATI_APE_convenevlarix
        '
        Me.TabRISULTATI_APE_convenevlarix.Image = Nothing
        Me.TabRISULTATI_APE_convenevlarix.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabRISULTATI_APE_convenevlarix.Location = New System.Drawing.Point(64, 0)
        Me.TabRISULTATI_APE_convenevlarix.Name = "TabRISULTATI_APE_convenevlarix"
        Me.TabRISULTATI_APE_convenevlarix.ShowCloseButton = True
        Me.TabRISULTATI_APE_convenevlarix.Size = New System.Drawing.Size(847, 697)
        Me.TabRISULTATI_APE_convenevlarix.TabBackColor = System.Drawing.Color.White
        Me.TabRISULTATI_APE_convenevlarix.TabIndex = 23
        Me.TabRISULTATI_APE_convenevlarix.ThemesEnabled = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(7, 9)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(117, 19)
        Me.Label35.TabIndex = 70
        Me.Label35.Text = "Unità immobiliare"
        '
        'Panel_Vuoto
        '
        Me.Panel_Vuoto.BackColor = System.Drawing.Color.White
        Me.Panel_Vuoto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Vuoto.Location = New System.Drawing.Point(0, 35)
        Me.Panel_Vuoto.Name = "Panel_Vuoto"
        Me.Panel_Vuoto.Size = New System.Drawing.Size(847, 662)
        Me.Panel_Vuoto.TabIndex = 22
        '
        'SplitContainer90
        '
        Me.SplitContainer90.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer90.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer90.Location = New System.Drawing.Point(0, 35)
        Me.SplitContainer90.Name = "SplitContainer90"
        '
        'SplitContainer90.Panel1
        '
        Me.SplitContainer90.Panel1.Controls.Add(Me.Panel_90)
        Me.SplitContainer90.Panel1.Controls.Add(Me.ToolStrip_Grid90)
        Me.SplitContainer90.Panel1.Controls.Add(Me.PanelErrori_ApriChiudi)
        '
        'SplitContainer90.Panel2
        '
        Me.SplitContainer90.Panel2.Controls.Add(Me.PanelErrori)
        Me.SplitContainer90.Panel2Collapsed = True
        Me.SplitContainer90.Size = New System.Drawing.Size(847, 662)
        Me.SplitContainer90.SplitterDistance = 450
        Me.SplitContainer90.TabIndex = 0
        '
        'Panel_90
        '
        Me.Panel_90.Controls.Add(Me.panelNuoviRisultati)
        Me.Panel_90.Controls.Add(Me.Grid90)
        Me.Panel_90.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_90.Location = New System.Drawing.Point(0, 0)
        Me.Panel_90.Name = "Panel_90"
        Me.Panel_90.Size = New System.Drawing.Size(827, 662)
        Me.Panel_90.TabIndex = 22
        '
        'panelNuoviRisultati
        '
        Me.panelNuoviRisultati.AutoScroll = True
        Me.panelNuoviRisultati.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panelNuoviRisultati.Controls.Add(Me.TableLayoutPanel1)
        Me.panelNuoviRisultati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelNuoviRisultati.Location = New System.Drawing.Point(0, 0)
        Me.panelNuoviRisultati.Name = "panelNuoviRisultati"
        Me.panelNuoviRisultati.Padding = New System.Windows.Forms.Padding(0, 20, 0, 20)
        Me.panelNuoviRisultati.Size = New System.Drawing.Size(827, 662)
        Me.panelNuoviRisultati.TabIndex = 0
        Me.panelNuoviRisultati.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 900.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.panelNavigazioneHead, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.panelNavigazioneFoot, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.panelFoglioRisultati, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 20)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(827, 60)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'panelNavigazioneHead
        '
        Me.panelNavigazioneHead.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.panelNavigazioneHead.BackColor = System.Drawing.Color.White
        Me.panelNavigazioneHead.Controls.Add(Me.lblNumPaginaHead)
        Me.panelNavigazioneHead.Controls.Add(Me.llAvantiHead)
        Me.panelNavigazioneHead.Controls.Add(Me.llIndietroHead)
        Me.panelNavigazioneHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelNavigazioneHead.Location = New System.Drawing.Point(-33, 0)
        Me.panelNavigazioneHead.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.panelNavigazioneHead.Name = "panelNavigazioneHead"
        Me.panelNavigazioneHead.Size = New System.Drawing.Size(894, 30)
        Me.panelNavigazioneHead.TabIndex = 2
        '
        'lblNumPaginaHead
        '
        Me.lblNumPaginaHead.Anchor = System.Windows.Forms.AnchorStyles.Top
        '
        '
        '
        Me.lblNumPaginaHead.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblNumPaginaHead.Location = New System.Drawing.Point(384, 4)
        Me.lblNumPaginaHead.Name = "lblNumPaginaHead"
        Me.lblNumPaginaHead.Size = New System.Drawing.Size(126, 23)
        Me.lblNumPaginaHead.TabIndex = 2
        Me.lblNumPaginaHead.Text = "Pagina 1 di 1"
        Me.lblNumPaginaHead.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'llAvantiHead
        '
        Me.llAvantiHead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llAvantiHead.AutoSize = True
        Me.llAvantiHead.LinkColor = System.Drawing.Color.Black
        Me.llAvantiHead.Location = New System.Drawing.Point(828, 5)
        Me.llAvantiHead.Name = "llAvantiHead"
        Me.llAvantiHead.Size = New System.Drawing.Size(48, 19)
        Me.llAvantiHead.TabIndex = 1
        Me.llAvantiHead.TabStop = True
        Me.llAvantiHead.Text = "Avanti"
        '
        'llIndietroHead
        '
        Me.llIndietroHead.AutoSize = True
        Me.llIndietroHead.LinkColor = System.Drawing.Color.Black
        Me.llIndietroHead.Location = New System.Drawing.Point(16, 5)
        Me.llIndietroHead.Name = "llIndietroHead"
        Me.llIndietroHead.Size = New System.Drawing.Size(57, 19)
        Me.llIndietroHead.TabIndex = 0
        Me.llIndietroHead.TabStop = True
        Me.llIndietroHead.Text = "Indietro"
        '
        'panelNavigazioneFoot
        '
        Me.panelNavigazioneFoot.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.panelNavigazioneFoot.BackColor = System.Drawing.Color.White
        Me.panelNavigazioneFoot.Controls.Add(Me.lblNumPaginaFoot)
        Me.panelNavigazioneFoot.Controls.Add(Me.llAvantiFoot)
        Me.panelNavigazioneFoot.Controls.Add(Me.llIndietroFoot)
        Me.panelNavigazioneFoot.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelNavigazioneFoot.Location = New System.Drawing.Point(-33, 30)
        Me.panelNavigazioneFoot.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.panelNavigazioneFoot.Name = "panelNavigazioneFoot"
        Me.panelNavigazioneFoot.Size = New System.Drawing.Size(894, 30)
        Me.panelNavigazioneFoot.TabIndex = 1
        '
        'lblNumPaginaFoot
        '
        Me.lblNumPaginaFoot.Anchor = System.Windows.Forms.AnchorStyles.Top
        '
        '
        '
        Me.lblNumPaginaFoot.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblNumPaginaFoot.Location = New System.Drawing.Point(384, 4)
        Me.lblNumPaginaFoot.Name = "lblNumPaginaFoot"
        Me.lblNumPaginaFoot.Size = New System.Drawing.Size(126, 23)
        Me.lblNumPaginaFoot.TabIndex = 2
        Me.lblNumPaginaFoot.Text = "Pagina 1 di 1"
        Me.lblNumPaginaFoot.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'llAvantiFoot
        '
        Me.llAvantiFoot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llAvantiFoot.AutoSize = True
        Me.llAvantiFoot.LinkColor = System.Drawing.Color.Black
        Me.llAvantiFoot.Location = New System.Drawing.Point(828, 5)
        Me.llAvantiFoot.Name = "llAvantiFoot"
        Me.llAvantiFoot.Size = New System.Drawing.Size(48, 19)
        Me.llAvantiFoot.TabIndex = 1
        Me.llAvantiFoot.TabStop = True
        Me.llAvantiFoot.Text = "Avanti"
        '
        'llIndietroFoot
        '
        Me.llIndietroFoot.AutoSize = True
        Me.llIndietroFoot.LinkColor = System.Drawing.Color.Black
        Me.llIndietroFoot.Location = New System.Drawing.Point(16, 5)
        Me.llIndietroFoot.Name = "llIndietroFoot"
        Me.llIndietroFoot.Size = New System.Drawing.Size(57, 19)
        Me.llIndietroFoot.TabIndex = 0
        Me.llIndietroFoot.TabStop = True
        Me.llIndietroFoot.Text = "Indietro"
        '
        'panelFoglioRisultati
        '
        Me.panelFoglioRisultati.AutoSize = True
        Me.panelFoglioRisultati.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.panelFoglioRisultati.BackColor = System.Drawing.Color.White
        Me.panelFoglioRisultati.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelFoglioRisultati.Location = New System.Drawing.Point(-33, 30)
        Me.panelFoglioRisultati.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.panelFoglioRisultati.Name = "panelFoglioRisultati"
        Me.panelFoglioRisultati.Size = New System.Drawing.Size(894, 0)
        Me.panelFoglioRisultati.TabIndex = 0
        '
        'Grid90
        '
        Me.Grid90.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.VerticalAndHorizontal
        Me.Grid90.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle1.StyleInfo.Font.Size = 10.0!
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle2.StyleInfo.Font.Size = 10.0!
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.Font.Bold = True
        GridBaseStyle4.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle4.StyleInfo.Font.Italic = False
        GridBaseStyle4.StyleInfo.Font.Size = 9.75!
        GridBaseStyle4.StyleInfo.Font.Strikeout = False
        GridBaseStyle4.StyleInfo.Font.Underline = False
        GridBaseStyle4.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid90.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.Grid90.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid90.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid90.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Grid90.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid90.DefaultRowHeight = 18
        Me.Grid90.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid90.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        Me.Grid90.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid90.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Black
        Me.Grid90.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.Grid90.Location = New System.Drawing.Point(0, 0)
        Me.Grid90.Name = "Grid90"
        Me.Grid90.OptimizeInsertRemoveCells = True
        Me.Grid90.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Grid90.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid90.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.Grid90.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideKeyboard
        Me.Grid90.Size = New System.Drawing.Size(827, 662)
        Me.Grid90.SmartSizeBox = False
        Me.Grid90.TabIndex = 90
        Me.Grid90.ThemeName = "Office2007Silver"
        Me.Grid90.ThemesEnabled = True
        '
        'ToolStrip_Grid90
        '
        Me.ToolStrip_Grid90.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ToolStrip_Grid90.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Grid90.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEsporta_Grid90, Me.ToolStripSeparator3, Me.btnStampa_Grid90})
        Me.ToolStrip_Grid90.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip_Grid90.Name = "ToolStrip_Grid90"
        Me.ToolStrip_Grid90.Size = New System.Drawing.Size(827, 25)
        Me.ToolStrip_Grid90.TabIndex = 91
        Me.ToolStrip_Grid90.Text = "ToolStrip1"
        Me.ToolStrip_Grid90.Visible = False
        '
        'btnEsporta_Grid90
        '
        Me.btnEsporta_Grid90.AutoToolTip = False
        Me.btnEsporta_Grid90.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnEsporta_Grid90.Image = CType(resources.GetObject("btnEsporta_Grid90.Image"), System.Drawing.Image)
        Me.btnEsporta_Grid90.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsporta_Grid90.Name = "btnEsporta_Grid90"
        Me.btnEsporta_Grid90.Size = New System.Drawing.Size(66, 22)
        Me.btnEsporta_Grid90.Text = "Esporta"
        Me.btnEsporta_Grid90.ToolTipText = "Esporta i risultati in formato Excel compatibile"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnStampa_Grid90
        '
        Me.btnStampa_Grid90.Image = CType(resources.GetObject("btnStampa_Grid90.Image"), System.Drawing.Image)
        Me.btnStampa_Grid90.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStampa_Grid90.Name = "btnStampa_Grid90"
        Me.btnStampa_Grid90.Size = New System.Drawing.Size(65, 22)
        Me.btnStampa_Grid90.Text = "Stampa"
        Me.btnStampa_Grid90.ToolTipText = "Stampa"
        '
        'PanelErrori_ApriChiudi
        '
        Me.PanelErrori_ApriChiudi.BackgroundImage = My.Resources.Resources.apriechiudi
        Me.PanelErrori_ApriChiudi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelErrori_ApriChiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelErrori_ApriChiudi.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelErrori_ApriChiudi.Location = New System.Drawing.Point(827, 0)
        Me.PanelErrori_ApriChiudi.Name = "PanelErrori_ApriChiudi"
        Me.PanelErrori_ApriChiudi.Size = New System.Drawing.Size(20, 662)
        Me.PanelErrori_ApriChiudi.TabIndex = 91
        '
        'PanelErrori
        '
        Me.PanelErrori.Controls.Add(Me.GridErrori)
        Me.PanelErrori.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelErrori.Location = New System.Drawing.Point(0, 0)
        Me.PanelErrori.Name = "PanelErrori"
        Me.PanelErrori.Size = New System.Drawing.Size(96, 100)
        Me.PanelErrori.TabIndex = 90
        '
        'GridErrori
        '
        Me.GridErrori.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.VerticalAndHorizontal
        Me.GridErrori.AllowDrop = True
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridErrori.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.GridErrori.ColCount = 3
        Me.GridErrori.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridErrori.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridErrori.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GridErrori.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridErrori.DefaultRowHeight = 18
        Me.GridErrori.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridErrori.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        Me.GridErrori.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.GridErrori.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 9.75!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo2.Col = -1
        GridCellInfo2.Row = -1
        GridCellInfo2.StyleInfo.Font.Bold = False
        GridCellInfo2.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo2.StyleInfo.Font.Italic = False
        GridCellInfo2.StyleInfo.Font.Size = 9.75!
        GridCellInfo2.StyleInfo.Font.Strikeout = False
        GridCellInfo2.StyleInfo.Font.Underline = False
        GridCellInfo2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo3.Col = -1
        GridCellInfo3.Row = -1
        GridCellInfo3.StyleInfo.Font.Bold = False
        GridCellInfo3.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo3.StyleInfo.Font.Italic = False
        GridCellInfo3.StyleInfo.Font.Size = 9.75!
        GridCellInfo3.StyleInfo.Font.Strikeout = False
        GridCellInfo3.StyleInfo.Font.Underline = False
        GridCellInfo3.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.GridErrori.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1, GridCellInfo2, GridCellInfo3})
        Me.GridErrori.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Black
        Me.GridErrori.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridErrori.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.GridErrori.Location = New System.Drawing.Point(0, 0)
        Me.GridErrori.Name = "GridErrori"
        Me.GridErrori.OptimizeInsertRemoveCells = True
        Me.GridErrori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridErrori.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridErrori.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridErrori.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideKeyboard
        Me.GridErrori.Size = New System.Drawing.Size(96, 100)
        Me.GridErrori.SmartSizeBox = False
        Me.GridErrori.TabIndex = 89
        Me.GridErrori.ThemeName = "Office2007Silver"
        Me.GridErrori.ThemesEnabled = True
        Me.GridErrori.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'TabRISULTATI_GENERAZIONE
        '
        Me.TabRISULTATI_GENERAZIONE.Image = Nothing
        Me.TabRISULTATI_GENERAZIONE.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabRISULTATI_GENERAZIONE.Location = New System.Drawing.Point(64, 0)
        Me.TabRISULTATI_GENERAZIONE.Name = "TabRISULTATI_GENERAZIONE"
        Me.TabRISULTATI_GENERAZIONE.ShowCloseButton = True
        Me.TabRISULTATI_GENERAZIONE.Size = New System.Drawing.Size(847, 697)
        Me.TabRISULTATI_GENERAZIONE.TabBackColor = System.Drawing.Color.White
        Me.TabRISULTATI_GENERAZIONE.TabIndex = 22
        Me.TabRISULTATI_GENERAZIONE.ThemesEnabled = False
        '
        'TabRISULTATI_Consip
        '
        Me.TabRISULTATI_Consip.Image = Nothing
        Me.TabRISULTATI_Consip.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabRISULTATI_Consip.Location = New System.Drawing.Point(64, 0)
        Me.TabRISULTATI_Consip.Name = "TabRISULTATI_Consip"
        Me.TabRISULTATI_Consip.ShowCloseButton = True
        Me.TabRISULTATI_Consip.Size = New System.Drawing.Size(847, 697)
        Me.TabRISULTATI_Consip.TabIndex = 24
        Me.TabRISULTATI_Consip.ThemesEnabled = False
        '
        'TabRISULTATI_FirmaEnergetica
        '
        Me.TabRISULTATI_FirmaEnergetica.Image = Nothing
        Me.TabRISULTATI_FirmaEnergetica.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabRISULTATI_FirmaEnergetica.Location = New System.Drawing.Point(64, 0)
        Me.TabRISULTATI_FirmaEnergetica.Name = "TabRISULTATI_FirmaEnergetica"
        Me.TabRISULTATI_FirmaEnergetica.ShowCloseButton = True
        Me.TabRISULTATI_FirmaEnergetica.Size = New System.Drawing.Size(847, 697)
        Me.TabRISULTATI_FirmaEnergetica.TabIndex = 21
        Me.TabRISULTATI_FirmaEnergetica.ThemesEnabled = False
        '
        'PanelWarning
        '
        Me.PanelWarning.AutoSize = True
        Me.PanelWarning.Controls.Add(Me.LinkLabel2)
        Me.PanelWarning.Controls.Add(Me.Label7)
        Me.PanelWarning.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelWarning.Location = New System.Drawing.Point(0, 0)
        Me.PanelWarning.Name = "PanelWarning"
        Me.PanelWarning.Size = New System.Drawing.Size(911, 33)
        Me.PanelWarning.TabIndex = 93
        Me.PanelWarning.Visible = False
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(289, 4)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.LinkLabel2.Size = New System.Drawing.Size(152, 29)
        Me.LinkLabel2.TabIndex = 1
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Clicca qui per riattivarlo"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(6, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Label7.Size = New System.Drawing.Size(277, 29)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "ATTENZIONE: calcolo automatico disattivato"
        '
        'TabRISULTATI_Condominio
        '
        Me.TabRISULTATI_Condominio.Image = Nothing
        Me.TabRISULTATI_Condominio.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabRISULTATI_Condominio.Location = New System.Drawing.Point(64, 0)
        Me.TabRISULTATI_Condominio.Name = "TabRISULTATI_Condominio"
        Me.TabRISULTATI_Condominio.ShowCloseButton = True
        Me.TabRISULTATI_Condominio.Size = New System.Drawing.Size(847, 697)
        Me.TabRISULTATI_Condominio.TabIndex = 19
        Me.TabRISULTATI_Condominio.ThemesEnabled = False
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "riscaldamento_tab.png")
        Me.ImageList2.Images.SetKeyName(1, "raffrescamento_tab.png")
        Me.ImageList2.Images.SetKeyName(2, "acs_tab.png")
        Me.ImageList2.Images.SetKeyName(3, "ventilazione_tab.png")
        Me.ImageList2.Images.SetKeyName(4, "illuminazione_tab.png")
        Me.ImageList2.Images.SetKeyName(5, "ascensore_16.png")
        '
        'PanelUI_IndiciPrestazione
        '
        Me.PanelUI_IndiciPrestazione.AutoSize = True
        Me.PanelUI_IndiciPrestazione.Controls.Add(Me.cmbUI_IndiciDiPrestazione)
        Me.PanelUI_IndiciPrestazione.Controls.Add(Me.Label35)
        Me.PanelUI_IndiciPrestazione.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelUI_IndiciPrestazione.Location = New System.Drawing.Point(0, 0)
        Me.PanelUI_IndiciPrestazione.Name = "PanelUI_IndiciPrestazione"
        Me.PanelUI_IndiciPrestazione.Size = New System.Drawing.Size(847, 35)
        Me.PanelUI_IndiciPrestazione.TabIndex = 2
        '
        'PanelRisultati
        '
        Me.PanelRisultati.Controls.Add(Me.PanelProgress)
        Me.PanelRisultati.Controls.Add(Me.TabControlAdvRISULTATI)
        Me.PanelRisultati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRisultati.Location = New System.Drawing.Point(0, 0)
        Me.PanelRisultati.Name = "PanelRisultati"
        Me.PanelRisultati.Size = New System.Drawing.Size(911, 697)
        Me.PanelRisultati.TabIndex = 90
        '
        'PanelProgress
        '
        Me.PanelProgress.Controls.Add(Me.btnAnnullaCalcolo)
        Me.PanelProgress.Controls.Add(Me.lblTitolo)
        Me.PanelProgress.Controls.Add(Me.ProgressBar1)
        Me.PanelProgress.Controls.Add(Me.lblStato)
        Me.PanelProgress.Location = New System.Drawing.Point(452, 133)
        Me.PanelProgress.Name = "PanelProgress"
        Me.PanelProgress.Size = New System.Drawing.Size(323, 138)
        Me.PanelProgress.TabIndex = 91
        Me.PanelProgress.Visible = False
        '
        'btnAnnullaCalcolo
        '
        Me.btnAnnullaCalcolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnAnnullaCalcolo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAnnullaCalcolo.Location = New System.Drawing.Point(124, 101)
        Me.btnAnnullaCalcolo.Name = "btnAnnullaCalcolo"
        Me.btnAnnullaCalcolo.Size = New System.Drawing.Size(75, 27)
        Me.btnAnnullaCalcolo.TabIndex = 3
        Me.btnAnnullaCalcolo.Text = "Annulla"
        Me.btnAnnullaCalcolo.UseVisualStyleBackColor = True
        Me.btnAnnullaCalcolo.Visible = False
        '
        'lblTitolo
        '
        Me.lblTitolo.BackColor = System.Drawing.Color.Transparent
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblTitolo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitolo.Location = New System.Drawing.Point(7, 5)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(309, 28)
        Me.lblTitolo.TabIndex = 2
        Me.lblTitolo.Text = "Calcolo in corso"
        Me.lblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ProgressBar1.Location = New System.Drawing.Point(7, 68)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(308, 22)
        Me.ProgressBar1.TabIndex = 1
        '
        'lblStato
        '
        Me.lblStato.BackColor = System.Drawing.Color.Transparent
        Me.lblStato.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.lblStato.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStato.Location = New System.Drawing.Point(7, 38)
        Me.lblStato.Name = "lblStato"
        Me.lblStato.Size = New System.Drawing.Size(309, 21)
        Me.lblStato.TabIndex = 0
        Me.lblStato.Text = "Calcolo in corso"
        Me.lblStato.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControlAdvRISULTATI
        '
        Me.TabControlAdvRISULTATI.ActiveTabColor = System.Drawing.Color.Gray
        Me.TabControlAdvRISULTATI.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvRISULTATI.AdjustTopGap = 5
        Me.TabControlAdvRISULTATI.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.TabControlAdvRISULTATI.BeforeTouchSize = New System.Drawing.Size(911, 697)
        Me.TabControlAdvRISULTATI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdvRISULTATI.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvRISULTATI.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvRISULTATI.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvRISULTATI.CloseTabOnMiddleClick = False
        Me.TabControlAdvRISULTATI.Controls.Add(Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI)
        Me.TabControlAdvRISULTATI.Controls.Add(Me.TabRISULTATI_GRIGLIA_CALCOLO)
        Me.TabControlAdvRISULTATI.Controls.Add(Me.TabRISULTATI_INVOLUCRO)
        Me.TabControlAdvRISULTATI.Controls.Add(Me.TabRISULTATI_APE_convenevlarix)
        Me.TabControlAdvRISULTATI.Controls.Add(Me.TabRISULTATI_Condominio)
        Me.TabControlAdvRISULTATI.Controls.Add(Me.TabRISULTATI_GENERAZIONE)
        Me.TabControlAdvRISULTATI.Controls.Add(Me.TabRISULTATI_Consip)
        Me.TabControlAdvRISULTATI.Controls.Add(Me.TabRISULTATI_FirmaEnergetica)
        Me.TabControlAdvRISULTATI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabControlAdvRISULTATI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlAdvRISULTATI.FocusOnTabClick = False
        Me.TabControlAdvRISULTATI.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TabControlAdvRISULTATI.InActiveTabForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TabControlAdvRISULTATI.ItemSize = New System.Drawing.Size(70, 60)
        Me.TabControlAdvRISULTATI.Location = New System.Drawing.Point(0, 0)
        Me.TabControlAdvRISULTATI.Multiline = True
        Me.TabControlAdvRISULTATI.Name = "TabControlAdvRISULTATI"
        Me.TabControlAdvRISULTATI.Padding = New System.Drawing.Point(6, 4)
        Me.TabControlAdvRISULTATI.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdvRISULTATI.ShowSeparator = True
        Me.TabControlAdvRISULTATI.Size = New System.Drawing.Size(911, 697)
        Me.TabControlAdvRISULTATI.TabIndex = 89
        Me.TabControlAdvRISULTATI.TabPanelBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TabControlAdvRISULTATI.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdvRISULTATI.ThemeName = "TabRendererMetro"
        Me.TabControlAdvRISULTATI.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        '
        'TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI
        '
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.Controls.Add(Me.SplitContainer90)
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.Controls.Add(Me.Panel_Vuoto)
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.Controls.Add(Me.PanelUI_IndiciPrestazione)
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.ForeColor = System.Drawing.Color.Black
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.Image = Nothing
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.ImageSize = New System.Drawing.Size(0, 0)
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.Location = New System.Drawing.Point(64, 0)
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.Name = "TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI"
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.ShowCloseButton = True
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.Size = New System.Drawing.Size(847, 697)
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.TabBackColor = System.Drawing.Color.White
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.TabIndex = 18
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.ThemesEnabled = False
        '
        'ctrRisultati_Legge90
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelWarning)
        Me.Controls.Add(Me.PanelRisultati)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_Legge90"
        Me.Size = New System.Drawing.Size(911, 697)
        Me.TabRISULTATI_GRIGLIA_CALCOLO.ResumeLayout(False)
        Me.TabRISULTATI_INVOLUCRO.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer90.Panel1.ResumeLayout(False)
        Me.SplitContainer90.Panel1.PerformLayout()
        Me.SplitContainer90.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer90, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer90.ResumeLayout(False)
        Me.Panel_90.ResumeLayout(False)
        Me.panelNuoviRisultati.ResumeLayout(False)
        Me.panelNuoviRisultati.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.panelNavigazioneHead.ResumeLayout(False)
        Me.panelNavigazioneHead.PerformLayout()
        Me.panelNavigazioneFoot.ResumeLayout(False)
        Me.panelNavigazioneFoot.PerformLayout()
        CType(Me.Grid90, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip_Grid90.ResumeLayout(False)
        Me.ToolStrip_Grid90.PerformLayout()
        Me.PanelErrori.ResumeLayout(False)
        CType(Me.GridErrori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelWarning.ResumeLayout(False)
        Me.PanelWarning.PerformLayout()
        Me.PanelUI_IndiciPrestazione.ResumeLayout(False)
        Me.PanelUI_IndiciPrestazione.PerformLayout()
        Me.PanelRisultati.ResumeLayout(False)
        Me.PanelProgress.ResumeLayout(False)
        CType(Me.TabControlAdvRISULTATI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdvRISULTATI.ResumeLayout(False)
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.ResumeLayout(False)
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
