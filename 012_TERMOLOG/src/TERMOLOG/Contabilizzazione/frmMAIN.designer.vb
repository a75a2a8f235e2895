Imports DevComponents.DotNetBar.Metro
Imports DevComponents.DotNetBar
Imports System.Text

Namespace TERMOLOG.Contabilizzazione
Partial Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMAIN))
        Dim SuperTabColorTable1 As DevComponents.DotNetBar.Rendering.SuperTabColorTable = New DevComponents.DotNetBar.Rendering.SuperTabColorTable()
        Dim SuperTabLinearGradientColorTable1 As DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable = New DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.superTabControl1 = New DevComponents.DotNetBar.SuperTabControl()
        Me.superTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.panelEx2 = New DevComponents.DotNetBar.PanelEx()
        Me.recentPlacesItemsPanel = New DevComponents.DotNetBar.ItemPanel()
        Me.labelX2 = New DevComponents.DotNetBar.LabelX()
        Me.panelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.recentDocsItemPane = New DevComponents.DotNetBar.ItemPanel()
        Me.ItemPanel3 = New DevComponents.DotNetBar.ItemPanel()
        Me.btnRecenti_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRecenti_Cartella = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRecenti_Aggiorna = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRecenti_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.labelX1 = New DevComponents.DotNetBar.LabelX()
        Me.superTabItem1 = New DevComponents.DotNetBar.SuperTabItem()
        Me.btnSupertab_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSupertab_SalvaConNome = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_daEpiX = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_XLS = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Condividi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_VideoCORSO = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Note = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem()
        Me.btnSuperTab_Licenza = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Esci = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.GalleryContainer1 = New DevComponents.DotNetBar.GalleryContainer()
        Me.labelItem8 = New DevComponents.DotNetBar.LabelItem()
        Me.ButtonItem8 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem9 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem10 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem11 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem12 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem13 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer()
        Me.GalleryContainer2 = New DevComponents.DotNetBar.GalleryContainer()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanelCondo = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarCondo_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCondo_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnCondominio_EsportaXls = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Archivio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_ImportaTermolog = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_ImportaExcel = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Aggiorna = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_Videocorso = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarCondo_Modifica = New DevComponents.DotNetBar.RibbonBar()
        Me.btnCondominio_Duplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer5 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnCondominio_Prima = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Dopo = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarCondo_Nuovo = New DevComponents.DotNetBar.RibbonBar()
        Me.btnCondominio_Wizard = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Edificio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Edificio_Uno = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Edificio_Due = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Edificio_Tre = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Edificio_n = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Appartamento = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Locale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Locale_Generico = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Locale_Soggiorno = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Locale_Cucina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Locale_Camera_Letto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Locale_Bagno = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Locale_Corridoio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Locale_Monolocale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Locale_Bilocale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Locale_TriLocale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondominio_Nuovo_Radiatore = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelRipartizioneSpese = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarStagioni_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarStagioni_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnStagioni_Esporta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStagioni_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStagioni_Bolletta = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarStagioni_Modifica = New DevComponents.DotNetBar.RibbonBar()
        Me.btnStagioni_Duplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStagioni_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStagioni_Aggiorna = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarStagioni_Nuovo = New DevComponents.DotNetBar.RibbonBar()
        Me.btnStagioni_Nuova = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelTermoregolazione = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarTermoreg_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarTermoreg_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnTermoReg_Calcola = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTermoReg_EsportaXLS = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTermoReg_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarTermoreg_Modifica = New DevComponents.DotNetBar.RibbonBar()
        Me.btnTermoReg_Duplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTermoReg_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnTermoReg_Su = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTermoReg_giu = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarTermoreg_Nuovo = New DevComponents.DotNetBar.RibbonBar()
        Me.btnTermoReg_DistH_Nuova = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTermoReg_Colonne_Nuova = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTermoReg_Terminali_Nuova = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelContabilizzazione = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarContabilizzazione_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarContabilizzazione_Salva = New DevComponents.DotNetBar.RibbonBar()
        Me.btnContabilizzazione_EsportaXLS = New DevComponents.DotNetBar.ButtonItem()
        Me.btnContabilizzazione_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarContabilizzazione_Modifica = New DevComponents.DotNetBar.RibbonBar()
        Me.btnContabilizzazione_Duplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnContabilizzazione_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarContabilizzazione_Nuovo = New DevComponents.DotNetBar.RibbonBar()
        Me.btnContabilizzazione_Nuovo_Vettore = New DevComponents.DotNetBar.ButtonItem()
        Me.btnContabilizzazione_Nuovo_Generatore = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelHome = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarHome_Supporto = New DevComponents.DotNetBar.RibbonBar()
        Me.btnHome_Manuale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_FreqAQ = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_NewsSito = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarHome_Licenza = New DevComponents.DotNetBar.RibbonBar()
        Me.btnHome_License = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_softwarea = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarHome_Termotab = New DevComponents.DotNetBar.RibbonBar()
        Me.btnHome_TERMOTAB = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarHome_Nuovo = New DevComponents.DotNetBar.RibbonBar()
        Me.btnHome_New = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_New_Contabilizzazione = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_New_Legge10 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_New_Certifica = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_New_SolareT = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_New_Solare_F = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_New_TURBO = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_New_Impianto = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_New_Diagnosi = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_New_Libretto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_Open = New DevComponents.DotNetBar.ButtonItem()
        Me.ApplicationButton1 = New DevComponents.DotNetBar.ApplicationButton()
        Me.TABHome = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABCondominio = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABContabilizzazione = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABSpese = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABTermoregolazione = New DevComponents.DotNetBar.RibbonTabItem()
        Me.btnHelp = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Schermata = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_FAQ = New DevComponents.DotNetBar.ButtonItem()
        Me.txtSearchForHelp = New DevComponents.DotNetBar.TextBoxItem()
        Me.btnHelp_YouTube = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem14 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_VideoCORSO = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_DatiStudio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Abbonamento = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Cloud = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Proxy = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem15 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem16 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_PrintScreen = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_ZIPArchivio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_ReportABug = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Java = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_HaspLog = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Autoupdate = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_News = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_AssistenzaRemota = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_UpLoad = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_New = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer()
        Me.GalleryContainer3 = New DevComponents.DotNetBar.GalleryContainer()
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.linkFAQ = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderTutorials = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderProgramma = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderProgetti = New System.Windows.Forms.ToolStripStatusLabel()
        Me.gridAppa = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.CtrAlbero1 = New TERMOLOG.Contabilizzazione.ctrAlbero()
        Me.PanelTermoregolazione_Risultati = New System.Windows.Forms.Panel()
        Me.CtrTermoregolazione_Calcolo1 = New TERMOLOG.Contabilizzazione.ctrTermoregolazione_Calcolo()
        Me.PanelColonna = New System.Windows.Forms.Panel()
        Me.CtrColonna1 = New TERMOLOG.Contabilizzazione.ctrTermoregolazione_Colonna()
        Me.PanelTerminaleEmissione = New System.Windows.Forms.Panel()
        Me.CtrTerminaliDiPiano1 = New TERMOLOG.Contabilizzazione.ctrTermoregolazione_TerminaliDiPiano()
        Me.PanelDistribuzione = New System.Windows.Forms.Panel()
        Me.CtrDistribuzione1 = New TERMOLOG.Contabilizzazione.ctrTermoregolazione_Distribuzione()
        Me.PanelStagione_TutteUI = New System.Windows.Forms.Panel()
        Me.CtrStagione_TutteUI1 = New TERMOLOG.Contabilizzazione.ctrStagione_TutteUI()
        Me.PanelContabilizzazione_Millesimi = New System.Windows.Forms.Panel()
        Me.CtrContabilizzazione_Millesimi1 = New TERMOLOG.Contabilizzazione.ctrContabilizzazione_Millesimi()
        Me.PanelContabilizzazione_UI = New System.Windows.Forms.Panel()
        Me.CtrContabilizzazione_UI1 = New TERMOLOG.Contabilizzazione.ctrContabilizzazione_UI()
        Me.PanelStagione_LocaliCollettivi = New System.Windows.Forms.Panel()
        Me.CtrStagione_UI_Collettivi1 = New TERMOLOG.Contabilizzazione.ctrStagione_UI()
        Me.PanelStagione_UI = New System.Windows.Forms.Panel()
        Me.CtrStagione_UI1 = New TERMOLOG.Contabilizzazione.ctrStagione_UI()
        Me.PanelStagione_Generatori = New System.Windows.Forms.Panel()
        Me.CtrStagione_Generatori1 = New TERMOLOG.Contabilizzazione.ctrStagione_Generatori()
        Me.PanelStagione_Vettori = New System.Windows.Forms.Panel()
        Me.CtrStagione_Vettori1 = New TERMOLOG.Contabilizzazione.ctrStagione_Vettori()
        Me.PanelStagione = New System.Windows.Forms.Panel()
        Me.CtrStagione1 = New TERMOLOG.Contabilizzazione.ctrStagione()
        Me.PanelGeneratore = New System.Windows.Forms.Panel()
        Me.CtrContabilizzazione_Generatore1 = New TERMOLOG.Contabilizzazione.ctrContabilizzazione_Generatore()
        Me.PanelVettore = New System.Windows.Forms.Panel()
        Me.CtrContabilizzazione_Vettore1 = New TERMOLOG.Contabilizzazione.ctrContabilizzazione_Vettore()
        Me.PanelContabilizzazione_Contabilizzazione = New System.Windows.Forms.Panel()
        Me.CtrContabilizzazione_Contabilizzazione1 = New TERMOLOG.Contabilizzazione.ctrContabilizzazione_Contabilizzazione()
        Me.PanelContabilizzazione = New System.Windows.Forms.Panel()
        Me.CtrContabilizzazione_DatiGenerali1 = New TERMOLOG.Contabilizzazione.ctrContabilizzazione_DatiGenerali()
        Me.PanelAmbiente = New System.Windows.Forms.Panel()
        Me.CtrAmbiente1 = New TERMOLOG.Contabilizzazione.ctrAmbiente()
        Me.PanelEdificio = New System.Windows.Forms.Panel()
        Me.CtrEdificio1 = New TERMOLOG.Contabilizzazione.ctrEdificio()
        Me.PanelAppartamento = New System.Windows.Forms.Panel()
        Me.CtrAppartamento1 = New TERMOLOG.Contabilizzazione.ctrAppartamento()
        Me.PanelRadiatori = New System.Windows.Forms.Panel()
        Me.CtrRadiatore1 = New TERMOLOG.Contabilizzazione.ctrRadiatore()
        Me.PanelRadiatori_Titolo = New System.Windows.Forms.Panel()
        Me.lblLocale = New System.Windows.Forms.Label()
        Me.PanelCondominio = New System.Windows.Forms.Panel()
        Me.CtrCondominio1 = New TERMOLOG.Contabilizzazione.ctrCondominio()
        Me.PanelSpese = New System.Windows.Forms.Panel()
        Me.CtrStagione_Risultati1 = New TERMOLOG.Contabilizzazione.ctrStagione_Risultati()
        Me.PanelTermoregolazione = New System.Windows.Forms.Panel()
        Me.CtrTermoregolazione1 = New TERMOLOG.Contabilizzazione.ctrTermoregolazione()
        Me.ItemPanelHelp = New DevComponents.DotNetBar.ItemPanel()
        CType(Me.superTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.superTabControl1.SuspendLayout()
        Me.superTabControlPanel1.SuspendLayout()
        Me.panelEx2.SuspendLayout()
        Me.panelEx1.SuspendLayout()
        Me.RibbonControl1.SuspendLayout()
        Me.RibbonPanelCondo.SuspendLayout()
        Me.RibbonPanelRipartizioneSpese.SuspendLayout()
        Me.RibbonPanelTermoregolazione.SuspendLayout()
        Me.RibbonPanelContabilizzazione.SuspendLayout()
        Me.RibbonPanelHome.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.gridAppa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        Me.PanelTermoregolazione_Risultati.SuspendLayout()
        Me.PanelColonna.SuspendLayout()
        Me.PanelTerminaleEmissione.SuspendLayout()
        Me.PanelDistribuzione.SuspendLayout()
        Me.PanelStagione_TutteUI.SuspendLayout()
        Me.PanelContabilizzazione_Millesimi.SuspendLayout()
        Me.PanelContabilizzazione_UI.SuspendLayout()
        Me.PanelStagione_LocaliCollettivi.SuspendLayout()
        Me.PanelStagione_UI.SuspendLayout()
        Me.PanelStagione_Generatori.SuspendLayout()
        Me.PanelStagione_Vettori.SuspendLayout()
        Me.PanelStagione.SuspendLayout()
        Me.PanelGeneratore.SuspendLayout()
        Me.PanelVettore.SuspendLayout()
        Me.PanelContabilizzazione_Contabilizzazione.SuspendLayout()
        Me.PanelContabilizzazione.SuspendLayout()
        Me.PanelAmbiente.SuspendLayout()
        Me.PanelEdificio.SuspendLayout()
        Me.PanelAppartamento.SuspendLayout()
        Me.PanelRadiatori.SuspendLayout()
        Me.PanelRadiatori_Titolo.SuspendLayout()
        Me.PanelCondominio.SuspendLayout()
        Me.PanelSpese.SuspendLayout()
        Me.PanelTermoregolazione.SuspendLayout()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerColorTint = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.OliveDrab)
        '
        'superTabControl1
        '
        resources.ApplyResources(Me.superTabControl1, "superTabControl1")
        Me.superTabControl1.AntiAlias = False
        Me.superTabControl1.BackColor = System.Drawing.Color.White
        Me.superTabControl1.CloseButtonPosition = DevComponents.DotNetBar.eTabCloseButtonPosition.Left
        '
        '
        '
        Me.superTabControl1.ControlBox.CloseBox.Name = ""
        '
        '
        '
        Me.superTabControl1.ControlBox.MenuBox.Name = ""
        Me.superTabControl1.ControlBox.Name = ""
        Me.superTabControl1.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.superTabControl1.ControlBox.MenuBox, Me.superTabControl1.ControlBox.CloseBox})
        Me.superTabControl1.ControlBox.Visible = False
        Me.superTabControl1.Controls.Add(Me.superTabControlPanel1)
        Me.superTabControl1.ForeColor = System.Drawing.Color.Black
        Me.superTabControl1.ImageAlignment = DevComponents.DotNetBar.ImageAlignment.NotSet
        Me.superTabControl1.ItemPadding.Left = 6
        Me.superTabControl1.ItemPadding.Right = 4
        Me.superTabControl1.ItemPadding.Top = 4
        Me.superTabControl1.Name = "superTabControl1"
        Me.superTabControl1.ReorderTabsEnabled = False
        Me.superTabControl1.SelectedTabIndex = 3
        Me.superTabControl1.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Top
        Me.superTabControl1.TabHorizontalSpacing = 16
        Me.superTabControl1.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSupertab_Nuovo, Me.btnSuperTab_Apri, Me.superTabItem1, Me.btnSuperTab_Salva, Me.btnSupertab_SalvaConNome, Me.btnSuperTab_daEpiX, Me.btnSuperTab_XLS, Me.btnSuperTab_Condividi, Me.btnSuperTab_VideoCORSO, Me.btnSuperTab_Note, Me.LabelItem3, Me.btnSuperTab_Licenza, Me.btnSuperTab_Opzioni, Me.btnSuperTab_Esci})
        SuperTabLinearGradientColorTable1.AdaptiveGradient = New System.Nullable(Of Boolean)(True)
        SuperTabLinearGradientColorTable1.Colors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(183, Byte), Integer))}
        SuperTabLinearGradientColorTable1.Positions = New Single(0) {}
        SuperTabColorTable1.Background = SuperTabLinearGradientColorTable1
        Me.superTabControl1.TabStripColor = SuperTabColorTable1
        Me.superTabControl1.TabStyle = DevComponents.DotNetBar.eSuperTabStyle.Office2010BackstageBlue
        Me.superTabControl1.TabVerticalSpacing = 8
        '
        'superTabControlPanel1
        '
        Me.superTabControlPanel1.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.BottomRight
        Me.superTabControlPanel1.Controls.Add(Me.panelEx2)
        Me.superTabControlPanel1.Controls.Add(Me.panelEx1)
        resources.ApplyResources(Me.superTabControlPanel1, "superTabControlPanel1")
        Me.superTabControlPanel1.Name = "superTabControlPanel1"
        Me.superTabControlPanel1.TabItem = Me.superTabItem1
        '
        'panelEx2
        '
        Me.panelEx2.CanvasColor = System.Drawing.SystemColors.Control
        Me.panelEx2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.panelEx2.Controls.Add(Me.recentPlacesItemsPanel)
        Me.panelEx2.Controls.Add(Me.labelX2)
        Me.panelEx2.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.panelEx2, "panelEx2")
        Me.panelEx2.Name = "panelEx2"
        Me.panelEx2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panelEx2.Style.BackColor1.Color = System.Drawing.Color.Transparent
        Me.panelEx2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panelEx2.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Right
        Me.panelEx2.Style.GradientAngle = 90
        '
        'recentPlacesItemsPanel
        '
        resources.ApplyResources(Me.recentPlacesItemsPanel, "recentPlacesItemsPanel")
        '
        '
        '
        Me.recentPlacesItemsPanel.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.recentPlacesItemsPanel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.recentPlacesItemsPanel.ContainerControlProcessDialogKey = True
        Me.recentPlacesItemsPanel.DragDropSupport = True
        Me.recentPlacesItemsPanel.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.recentPlacesItemsPanel.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.recentPlacesItemsPanel.Name = "recentPlacesItemsPanel"
        '
        'labelX2
        '
        '
        '
        '
        Me.labelX2.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.labelX2.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Gray
        Me.labelX2.BackgroundStyle.BorderBottomWidth = 1
        Me.labelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.labelX2, "labelX2")
        Me.labelX2.ForeColor = System.Drawing.Color.DimGray
        Me.labelX2.Name = "labelX2"
        '
        'panelEx1
        '
        Me.panelEx1.CanvasColor = System.Drawing.SystemColors.Control
        Me.panelEx1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.panelEx1.Controls.Add(Me.recentDocsItemPane)
        Me.panelEx1.Controls.Add(Me.ItemPanel3)
        Me.panelEx1.Controls.Add(Me.labelX1)
        Me.panelEx1.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.panelEx1, "panelEx1")
        Me.panelEx1.Name = "panelEx1"
        Me.panelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panelEx1.Style.BackColor1.Color = System.Drawing.Color.Transparent
        Me.panelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panelEx1.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Right
        Me.panelEx1.Style.GradientAngle = 90
        '
        'recentDocsItemPane
        '
        resources.ApplyResources(Me.recentDocsItemPane, "recentDocsItemPane")
        '
        '
        '
        Me.recentDocsItemPane.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.recentDocsItemPane.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.recentDocsItemPane.ContainerControlProcessDialogKey = True
        Me.recentDocsItemPane.DragDropSupport = True
        Me.recentDocsItemPane.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.recentDocsItemPane.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.recentDocsItemPane.Name = "recentDocsItemPane"
        '
        'ItemPanel3
        '
        resources.ApplyResources(Me.ItemPanel3, "ItemPanel3")
        '
        '
        '
        Me.ItemPanel3.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ItemPanel3.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemPanel3.BackgroundStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemPanel3.BackgroundStyle.BorderTopWidth = 1
        Me.ItemPanel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel3.ContainerControlProcessDialogKey = True
        Me.ItemPanel3.DragDropSupport = True
        Me.ItemPanel3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRecenti_Apri, Me.btnRecenti_Cartella, Me.btnRecenti_Aggiorna, Me.btnRecenti_Elimina})
        Me.ItemPanel3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanel3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanel3.Name = "ItemPanel3"
        '
        'btnRecenti_Apri
        '
        Me.btnRecenti_Apri.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRecenti_Apri.Image = CType(resources.GetObject("btnRecenti_Apri.Image"), System.Drawing.Image)
        Me.btnRecenti_Apri.Name = "btnRecenti_Apri"
        resources.ApplyResources(Me.btnRecenti_Apri, "btnRecenti_Apri")
        '
        'btnRecenti_Cartella
        '
        Me.btnRecenti_Cartella.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRecenti_Cartella.Image = CType(resources.GetObject("btnRecenti_Cartella.Image"), System.Drawing.Image)
        Me.btnRecenti_Cartella.Name = "btnRecenti_Cartella"
        resources.ApplyResources(Me.btnRecenti_Cartella, "btnRecenti_Cartella")
        '
        'btnRecenti_Aggiorna
        '
        Me.btnRecenti_Aggiorna.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRecenti_Aggiorna.Image = CType(resources.GetObject("btnRecenti_Aggiorna.Image"), System.Drawing.Image)
        Me.btnRecenti_Aggiorna.Name = "btnRecenti_Aggiorna"
        resources.ApplyResources(Me.btnRecenti_Aggiorna, "btnRecenti_Aggiorna")
        '
        'btnRecenti_Elimina
        '
        Me.btnRecenti_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRecenti_Elimina.Image = CType(resources.GetObject("btnRecenti_Elimina.Image"), System.Drawing.Image)
        Me.btnRecenti_Elimina.Name = "btnRecenti_Elimina"
        resources.ApplyResources(Me.btnRecenti_Elimina, "btnRecenti_Elimina")
        '
        'labelX1
        '
        '
        '
        '
        Me.labelX1.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.labelX1.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Gray
        Me.labelX1.BackgroundStyle.BorderBottomWidth = 1
        Me.labelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.labelX1, "labelX1")
        Me.labelX1.ForeColor = System.Drawing.Color.DimGray
        Me.labelX1.Name = "labelX1"
        '
        'superTabItem1
        '
        Me.superTabItem1.AttachedControl = Me.superTabControlPanel1
        Me.superTabItem1.GlobalItem = False
        Me.superTabItem1.KeyTips = "R"
        Me.superTabItem1.Name = "superTabItem1"
        resources.ApplyResources(Me.superTabItem1, "superTabItem1")
        '
        'btnSupertab_Nuovo
        '
        Me.btnSupertab_Nuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSupertab_Nuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSupertab_Nuovo.ImagePaddingHorizontal = 18
        Me.btnSupertab_Nuovo.ImagePaddingVertical = 10
        Me.btnSupertab_Nuovo.KeyTips = "O"
        Me.btnSupertab_Nuovo.Name = "btnSupertab_Nuovo"
        Me.btnSupertab_Nuovo.Stretch = True
        resources.ApplyResources(Me.btnSupertab_Nuovo, "btnSupertab_Nuovo")
        '
        'btnSuperTab_Apri
        '
        Me.btnSuperTab_Apri.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Apri.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSuperTab_Apri.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Apri.ImagePaddingVertical = 10
        Me.btnSuperTab_Apri.KeyTips = "O"
        Me.btnSuperTab_Apri.Name = "btnSuperTab_Apri"
        Me.btnSuperTab_Apri.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Apri, "btnSuperTab_Apri")
        '
        'btnSuperTab_Salva
        '
        Me.btnSuperTab_Salva.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Salva.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSuperTab_Salva.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Salva.ImagePaddingVertical = 10
        Me.btnSuperTab_Salva.KeyTips = "O"
        Me.btnSuperTab_Salva.Name = "btnSuperTab_Salva"
        Me.btnSuperTab_Salva.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Salva, "btnSuperTab_Salva")
        '
        'btnSupertab_SalvaConNome
        '
        Me.btnSupertab_SalvaConNome.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSupertab_SalvaConNome.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSupertab_SalvaConNome.ImagePaddingHorizontal = 18
        Me.btnSupertab_SalvaConNome.ImagePaddingVertical = 10
        Me.btnSupertab_SalvaConNome.KeyTips = "O"
        Me.btnSupertab_SalvaConNome.Name = "btnSupertab_SalvaConNome"
        Me.btnSupertab_SalvaConNome.Stretch = True
        resources.ApplyResources(Me.btnSupertab_SalvaConNome, "btnSupertab_SalvaConNome")
        '
        'btnSuperTab_daEpiX
        '
        Me.btnSuperTab_daEpiX.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_daEpiX.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSuperTab_daEpiX.ForeColor = System.Drawing.Color.Black
        Me.btnSuperTab_daEpiX.ImagePaddingHorizontal = 18
        Me.btnSuperTab_daEpiX.ImagePaddingVertical = 10
        Me.btnSuperTab_daEpiX.Name = "btnSuperTab_daEpiX"
        resources.ApplyResources(Me.btnSuperTab_daEpiX, "btnSuperTab_daEpiX")
        '
        'btnSuperTab_XLS
        '
        Me.btnSuperTab_XLS.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_XLS.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSuperTab_XLS.ForeColor = System.Drawing.Color.Black
        Me.btnSuperTab_XLS.ImagePaddingHorizontal = 18
        Me.btnSuperTab_XLS.ImagePaddingVertical = 10
        Me.btnSuperTab_XLS.Name = "btnSuperTab_XLS"
        resources.ApplyResources(Me.btnSuperTab_XLS, "btnSuperTab_XLS")
        '
        'btnSuperTab_Condividi
        '
        Me.btnSuperTab_Condividi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Condividi.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSuperTab_Condividi.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Condividi.ImagePaddingVertical = 10
        Me.btnSuperTab_Condividi.KeyTips = "T"
        Me.btnSuperTab_Condividi.Name = "btnSuperTab_Condividi"
        Me.btnSuperTab_Condividi.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Condividi, "btnSuperTab_Condividi")
        '
        'btnSuperTab_VideoCORSO
        '
        Me.btnSuperTab_VideoCORSO.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_VideoCORSO.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSuperTab_VideoCORSO.ImagePaddingHorizontal = 18
        Me.btnSuperTab_VideoCORSO.ImagePaddingVertical = 10
        Me.btnSuperTab_VideoCORSO.KeyTips = "T"
        Me.btnSuperTab_VideoCORSO.Name = "btnSuperTab_VideoCORSO"
        Me.btnSuperTab_VideoCORSO.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_VideoCORSO, "btnSuperTab_VideoCORSO")
        '
        'btnSuperTab_Note
        '
        Me.btnSuperTab_Note.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Note.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSuperTab_Note.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Note.ImagePaddingVertical = 10
        Me.btnSuperTab_Note.KeyTips = "T"
        Me.btnSuperTab_Note.Name = "btnSuperTab_Note"
        Me.btnSuperTab_Note.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Note, "btnSuperTab_Note")
        '
        'LabelItem3
        '
        Me.LabelItem3.BeginGroup = True
        Me.LabelItem3.ForeColor = System.Drawing.Color.Silver
        Me.LabelItem3.Name = "LabelItem3"
        resources.ApplyResources(Me.LabelItem3, "LabelItem3")
        '
        'btnSuperTab_Licenza
        '
        Me.btnSuperTab_Licenza.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Licenza.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSuperTab_Licenza.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Licenza.ImagePaddingVertical = 10
        Me.btnSuperTab_Licenza.KeyTips = "T"
        Me.btnSuperTab_Licenza.Name = "btnSuperTab_Licenza"
        Me.btnSuperTab_Licenza.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Licenza, "btnSuperTab_Licenza")
        '
        'btnSuperTab_Opzioni
        '
        Me.btnSuperTab_Opzioni.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Opzioni.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSuperTab_Opzioni.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Opzioni.ImagePaddingVertical = 10
        Me.btnSuperTab_Opzioni.KeyTips = "T"
        Me.btnSuperTab_Opzioni.Name = "btnSuperTab_Opzioni"
        Me.btnSuperTab_Opzioni.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Opzioni, "btnSuperTab_Opzioni")
        '
        'btnSuperTab_Esci
        '
        Me.btnSuperTab_Esci.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Esci.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSuperTab_Esci.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Esci.ImagePaddingVertical = 10
        Me.btnSuperTab_Esci.KeyTips = "X"
        Me.btnSuperTab_Esci.Name = "btnSuperTab_Esci"
        Me.btnSuperTab_Esci.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Esci, "btnSuperTab_Esci")
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'ItemContainer2
        '
        '
        '
        '
        Me.ItemContainer2.BackgroundStyle.Class = "RibbonFileMenuTwoColumnContainer"
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.ItemSpacing = 0
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer3, Me.GalleryContainer1})
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer3
        '
        '
        '
        '
        Me.ItemContainer3.BackgroundStyle.Class = "RibbonFileMenuColumnOneContainer"
        Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer3.MinimumSize = New System.Drawing.Size(120, 0)
        Me.ItemContainer3.Name = "ItemContainer3"
        Me.ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4, Me.ButtonItem5, Me.ButtonItem6, Me.ButtonItem7})
        Me.ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem2
        '
        Me.ButtonItem2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem2.Image = CType(resources.GetObject("ButtonItem2.Image"), System.Drawing.Image)
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem2, "ButtonItem2")
        '
        'ButtonItem3
        '
        Me.ButtonItem3.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem3.Image = CType(resources.GetObject("ButtonItem3.Image"), System.Drawing.Image)
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        '
        'ButtonItem4
        '
        Me.ButtonItem4.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem4.Image = CType(resources.GetObject("ButtonItem4.Image"), System.Drawing.Image)
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        '
        'ButtonItem5
        '
        Me.ButtonItem5.BeginGroup = True
        Me.ButtonItem5.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem5.Image = CType(resources.GetObject("ButtonItem5.Image"), System.Drawing.Image)
        Me.ButtonItem5.Name = "ButtonItem5"
        Me.ButtonItem5.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem5, "ButtonItem5")
        '
        'ButtonItem6
        '
        Me.ButtonItem6.BeginGroup = True
        Me.ButtonItem6.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem6.Image = CType(resources.GetObject("ButtonItem6.Image"), System.Drawing.Image)
        Me.ButtonItem6.Name = "ButtonItem6"
        Me.ButtonItem6.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem6, "ButtonItem6")
        '
        'ButtonItem7
        '
        Me.ButtonItem7.BeginGroup = True
        Me.ButtonItem7.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem7.Image = CType(resources.GetObject("ButtonItem7.Image"), System.Drawing.Image)
        Me.ButtonItem7.Name = "ButtonItem7"
        Me.ButtonItem7.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem7, "ButtonItem7")
        '
        'GalleryContainer1
        '
        '
        '
        '
        Me.GalleryContainer1.BackgroundStyle.Class = "RibbonFileMenuColumnTwoContainer"
        Me.GalleryContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GalleryContainer1.EnableGalleryPopup = False
        Me.GalleryContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.GalleryContainer1.MinimumSize = New System.Drawing.Size(180, 240)
        Me.GalleryContainer1.MultiLine = False
        Me.GalleryContainer1.Name = "GalleryContainer1"
        Me.GalleryContainer1.PopupUsesStandardScrollbars = False
        Me.GalleryContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.labelItem8, Me.ButtonItem8, Me.ButtonItem9, Me.ButtonItem10, Me.ButtonItem11})
        Me.GalleryContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'labelItem8
        '
        Me.labelItem8.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.labelItem8.BorderType = DevComponents.DotNetBar.eBorderType.Etched
        Me.labelItem8.CanCustomize = False
        Me.labelItem8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelItem8.Name = "labelItem8"
        Me.labelItem8.PaddingBottom = 2
        Me.labelItem8.PaddingTop = 2
        Me.labelItem8.Stretch = True
        resources.ApplyResources(Me.labelItem8, "labelItem8")
        '
        'ButtonItem8
        '
        Me.ButtonItem8.Name = "ButtonItem8"
        resources.ApplyResources(Me.ButtonItem8, "ButtonItem8")
        '
        'ButtonItem9
        '
        Me.ButtonItem9.Name = "ButtonItem9"
        resources.ApplyResources(Me.ButtonItem9, "ButtonItem9")
        '
        'ButtonItem10
        '
        Me.ButtonItem10.Name = "ButtonItem10"
        resources.ApplyResources(Me.ButtonItem10, "ButtonItem10")
        '
        'ButtonItem11
        '
        Me.ButtonItem11.Name = "ButtonItem11"
        resources.ApplyResources(Me.ButtonItem11, "ButtonItem11")
        '
        'ItemContainer4
        '
        '
        '
        '
        Me.ItemContainer4.BackgroundStyle.Class = "RibbonFileMenuBottomContainer"
        Me.ItemContainer4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer4.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.ItemContainer4.Name = "ItemContainer4"
        Me.ItemContainer4.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem12, Me.ButtonItem13})
        Me.ItemContainer4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem12
        '
        Me.ButtonItem12.BeginGroup = True
        Me.ButtonItem12.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem12.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonItem12.Image = CType(resources.GetObject("ButtonItem12.Image"), System.Drawing.Image)
        Me.ButtonItem12.Name = "ButtonItem12"
        Me.ButtonItem12.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem12, "ButtonItem12")
        '
        'ButtonItem13
        '
        Me.ButtonItem13.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem13.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonItem13.Image = CType(resources.GetObject("ButtonItem13.Image"), System.Drawing.Image)
        Me.ButtonItem13.Name = "ButtonItem13"
        Me.ButtonItem13.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem13, "ButtonItem13")
        '
        'ItemContainer6
        '
        '
        '
        '
        Me.ItemContainer6.BackgroundStyle.Class = "RibbonFileMenuColumnOneContainer"
        Me.ItemContainer6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer6.MinimumSize = New System.Drawing.Size(120, 0)
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'GalleryContainer2
        '
        '
        '
        '
        Me.GalleryContainer2.BackgroundStyle.Class = "RibbonFileMenuColumnTwoContainer"
        Me.GalleryContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GalleryContainer2.EnableGalleryPopup = False
        Me.GalleryContainer2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.GalleryContainer2.MinimumSize = New System.Drawing.Size(180, 240)
        Me.GalleryContainer2.MultiLine = False
        Me.GalleryContainer2.Name = "GalleryContainer2"
        Me.GalleryContainer2.PopupUsesStandardScrollbars = False
        Me.GalleryContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'LabelItem1
        '
        Me.LabelItem1.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.LabelItem1.BorderType = DevComponents.DotNetBar.eBorderType.Etched
        Me.LabelItem1.CanCustomize = False
        Me.LabelItem1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelItem1.Name = "LabelItem1"
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AutoUpdatePadding = False
        Me.RibbonControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(183, Byte), Integer))
        resources.ApplyResources(Me.RibbonControl1, "RibbonControl1")
        '
        '
        '
        Me.RibbonControl1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonControl1.CanCustomize = False
        Me.RibbonControl1.CaptionFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.RibbonControl1.CaptionVisible = True
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelCondo)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelRipartizioneSpese)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelTermoregolazione)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelContabilizzazione)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelHome)
        Me.RibbonControl1.FadeEffect = False
        Me.RibbonControl1.ForeColor = System.Drawing.Color.Black
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ApplicationButton1, Me.TABHome, Me.TABCondominio, Me.TABContabilizzazione, Me.TABSpese, Me.TABTermoregolazione, Me.btnHelp})
        Me.RibbonControl1.KeyTipsFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.RibbonControl1.MouseWheelTabScrollEnabled = False
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.QuickToolbarItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnTop_New, Me.btnTop_Apri, Me.btnTop_Salva})
        Me.RibbonControl1.RibbonStripFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RibbonControl1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonControl1.SystemText.MaximizeRibbonText = resources.GetString("RibbonControl1.SystemText.MaximizeRibbonText")
        Me.RibbonControl1.SystemText.MinimizeRibbonText = resources.GetString("RibbonControl1.SystemText.MinimizeRibbonText")
        Me.RibbonControl1.SystemText.QatAddItemText = resources.GetString("RibbonControl1.SystemText.QatAddItemText")
        Me.RibbonControl1.SystemText.QatCustomizeMenuLabel = resources.GetString("RibbonControl1.SystemText.QatCustomizeMenuLabel")
        Me.RibbonControl1.SystemText.QatCustomizeText = resources.GetString("RibbonControl1.SystemText.QatCustomizeText")
        Me.RibbonControl1.SystemText.QatDialogAddButton = resources.GetString("RibbonControl1.SystemText.QatDialogAddButton")
        Me.RibbonControl1.SystemText.QatDialogCancelButton = resources.GetString("RibbonControl1.SystemText.QatDialogCancelButton")
        Me.RibbonControl1.SystemText.QatDialogCaption = resources.GetString("RibbonControl1.SystemText.QatDialogCaption")
        Me.RibbonControl1.SystemText.QatDialogCategoriesLabel = resources.GetString("RibbonControl1.SystemText.QatDialogCategoriesLabel")
        Me.RibbonControl1.SystemText.QatDialogOkButton = resources.GetString("RibbonControl1.SystemText.QatDialogOkButton")
        Me.RibbonControl1.SystemText.QatDialogPlacementCheckbox = resources.GetString("RibbonControl1.SystemText.QatDialogPlacementCheckbox")
        Me.RibbonControl1.SystemText.QatDialogRemoveButton = resources.GetString("RibbonControl1.SystemText.QatDialogRemoveButton")
        Me.RibbonControl1.SystemText.QatPlaceAboveRibbonText = resources.GetString("RibbonControl1.SystemText.QatPlaceAboveRibbonText")
        Me.RibbonControl1.SystemText.QatPlaceBelowRibbonText = resources.GetString("RibbonControl1.SystemText.QatPlaceBelowRibbonText")
        Me.RibbonControl1.SystemText.QatRemoveItemText = resources.GetString("RibbonControl1.SystemText.QatRemoveItemText")
        Me.RibbonControl1.TabGroupHeight = 24
        Me.RibbonControl1.TitleText = "TERMOLOG - Modulo CONTABILIZZAZIONE"
        Me.RibbonControl1.UseCustomizeDialog = False
        '
        'RibbonPanelCondo
        '
        Me.RibbonPanelCondo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanelCondo.Controls.Add(Me.RibbonBarCondo_Last)
        Me.RibbonPanelCondo.Controls.Add(Me.RibbonBarCondo_Strumenti)
        Me.RibbonPanelCondo.Controls.Add(Me.RibbonBarCondo_Modifica)
        Me.RibbonPanelCondo.Controls.Add(Me.RibbonBarCondo_Nuovo)
        resources.ApplyResources(Me.RibbonPanelCondo, "RibbonPanelCondo")
        Me.RibbonPanelCondo.Name = "RibbonPanelCondo"
        Me.RibbonPanelCondo.StretchLastRibbonBar = True
        Me.RibbonPanelCondo.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelCondo.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelCondo.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarCondo_Last
        '
        Me.RibbonBarCondo_Last.AutoOverflowEnabled = True
        Me.RibbonBarCondo_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCondo_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCondo_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCondo_Last, "RibbonBarCondo_Last")
        Me.RibbonBarCondo_Last.DragDropSupport = True
        Me.RibbonBarCondo_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCondo_Last.Name = "RibbonBarCondo_Last"
        Me.RibbonBarCondo_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarCondo_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCondo_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarCondo_Strumenti
        '
        Me.RibbonBarCondo_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarCondo_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCondo_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCondo_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCondo_Strumenti, "RibbonBarCondo_Strumenti")
        Me.RibbonBarCondo_Strumenti.DragDropSupport = True
        Me.RibbonBarCondo_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCondominio_EsportaXls, Me.btnCondominio_Stampa, Me.btnCondominio_Archivio, Me.btnCondominio_ImportaTermolog, Me.btnCondominio_ImportaExcel, Me.btnCondominio_Aggiorna, Me.btnHome_Videocorso})
        Me.RibbonBarCondo_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCondo_Strumenti.Name = "RibbonBarCondo_Strumenti"
        Me.RibbonBarCondo_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarCondo_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCondo_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCondominio_EsportaXls
        '
        Me.btnCondominio_EsportaXls.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCondominio_EsportaXls.Image = CType(resources.GetObject("btnCondominio_EsportaXls.Image"), System.Drawing.Image)
        Me.btnCondominio_EsportaXls.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_EsportaXls.Name = "btnCondominio_EsportaXls"
        resources.ApplyResources(Me.btnCondominio_EsportaXls, "btnCondominio_EsportaXls")
        Me.btnCondominio_EsportaXls.SubItemsExpandWidth = 14
        '
        'btnCondominio_Stampa
        '
        Me.btnCondominio_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCondominio_Stampa.Image = CType(resources.GetObject("btnCondominio_Stampa.Image"), System.Drawing.Image)
        Me.btnCondominio_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_Stampa.Name = "btnCondominio_Stampa"
        resources.ApplyResources(Me.btnCondominio_Stampa, "btnCondominio_Stampa")
        Me.btnCondominio_Stampa.SubItemsExpandWidth = 14
        '
        'btnCondominio_Archivio
        '
        Me.btnCondominio_Archivio.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCondominio_Archivio.Image = CType(resources.GetObject("btnCondominio_Archivio.Image"), System.Drawing.Image)
        Me.btnCondominio_Archivio.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_Archivio.Name = "btnCondominio_Archivio"
        resources.ApplyResources(Me.btnCondominio_Archivio, "btnCondominio_Archivio")
        Me.btnCondominio_Archivio.SubItemsExpandWidth = 14
        '
        'btnCondominio_ImportaTermolog
        '
        Me.btnCondominio_ImportaTermolog.BeginGroup = True
        Me.btnCondominio_ImportaTermolog.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCondominio_ImportaTermolog.Image = CType(resources.GetObject("btnCondominio_ImportaTermolog.Image"), System.Drawing.Image)
        Me.btnCondominio_ImportaTermolog.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_ImportaTermolog.Name = "btnCondominio_ImportaTermolog"
        resources.ApplyResources(Me.btnCondominio_ImportaTermolog, "btnCondominio_ImportaTermolog")
        Me.btnCondominio_ImportaTermolog.SubItemsExpandWidth = 14
        '
        'btnCondominio_ImportaExcel
        '
        Me.btnCondominio_ImportaExcel.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCondominio_ImportaExcel.Image = CType(resources.GetObject("btnCondominio_ImportaExcel.Image"), System.Drawing.Image)
        Me.btnCondominio_ImportaExcel.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_ImportaExcel.Name = "btnCondominio_ImportaExcel"
        resources.ApplyResources(Me.btnCondominio_ImportaExcel, "btnCondominio_ImportaExcel")
        Me.btnCondominio_ImportaExcel.SubItemsExpandWidth = 14
        '
        'btnCondominio_Aggiorna
        '
        Me.btnCondominio_Aggiorna.BeginGroup = True
        Me.btnCondominio_Aggiorna.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCondominio_Aggiorna.Image = CType(resources.GetObject("btnCondominio_Aggiorna.Image"), System.Drawing.Image)
        Me.btnCondominio_Aggiorna.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_Aggiorna.Name = "btnCondominio_Aggiorna"
        resources.ApplyResources(Me.btnCondominio_Aggiorna, "btnCondominio_Aggiorna")
        Me.btnCondominio_Aggiorna.SubItemsExpandWidth = 14
        '
        'btnHome_Videocorso
        '
        Me.btnHome_Videocorso.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnHome_Videocorso.Image = CType(resources.GetObject("btnHome_Videocorso.Image"), System.Drawing.Image)
        Me.btnHome_Videocorso.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_Videocorso.Name = "btnHome_Videocorso"
        Me.btnHome_Videocorso.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_Videocorso, "btnHome_Videocorso")
        Me.btnHome_Videocorso.Visible = False
        '
        'RibbonBarCondo_Modifica
        '
        Me.RibbonBarCondo_Modifica.AutoOverflowEnabled = True
        Me.RibbonBarCondo_Modifica.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCondo_Modifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCondo_Modifica.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCondo_Modifica, "RibbonBarCondo_Modifica")
        Me.RibbonBarCondo_Modifica.DragDropSupport = True
        Me.RibbonBarCondo_Modifica.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCondominio_Duplica, Me.btnCondominio_Elimina, Me.ItemContainer5})
        Me.RibbonBarCondo_Modifica.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCondo_Modifica.Name = "RibbonBarCondo_Modifica"
        Me.RibbonBarCondo_Modifica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarCondo_Modifica.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCondo_Modifica.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCondominio_Duplica
        '
        Me.btnCondominio_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCondominio_Duplica.Image = CType(resources.GetObject("btnCondominio_Duplica.Image"), System.Drawing.Image)
        Me.btnCondominio_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_Duplica.Name = "btnCondominio_Duplica"
        Me.btnCondominio_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCondominio_Duplica, "btnCondominio_Duplica")
        '
        'btnCondominio_Elimina
        '
        Me.btnCondominio_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCondominio_Elimina.Image = CType(resources.GetObject("btnCondominio_Elimina.Image"), System.Drawing.Image)
        Me.btnCondominio_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_Elimina.Name = "btnCondominio_Elimina"
        Me.btnCondominio_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCondominio_Elimina, "btnCondominio_Elimina")
        '
        'ItemContainer5
        '
        '
        '
        '
        Me.ItemContainer5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.ItemSpacing = 0
        Me.ItemContainer5.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer5.Name = "ItemContainer5"
        Me.ItemContainer5.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCondominio_Prima, Me.btnCondominio_Dopo})
        Me.ItemContainer5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCondominio_Prima
        '
        Me.btnCondominio_Prima.Image = CType(resources.GetObject("btnCondominio_Prima.Image"), System.Drawing.Image)
        Me.btnCondominio_Prima.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_Prima.Name = "btnCondominio_Prima"
        Me.btnCondominio_Prima.SubItemsExpandWidth = 14
        '
        'btnCondominio_Dopo
        '
        Me.btnCondominio_Dopo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCondominio_Dopo.Image = CType(resources.GetObject("btnCondominio_Dopo.Image"), System.Drawing.Image)
        Me.btnCondominio_Dopo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_Dopo.Name = "btnCondominio_Dopo"
        Me.btnCondominio_Dopo.SubItemsExpandWidth = 14
        '
        'RibbonBarCondo_Nuovo
        '
        Me.RibbonBarCondo_Nuovo.AutoOverflowEnabled = True
        Me.RibbonBarCondo_Nuovo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCondo_Nuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCondo_Nuovo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCondo_Nuovo, "RibbonBarCondo_Nuovo")
        Me.RibbonBarCondo_Nuovo.DragDropSupport = True
        Me.RibbonBarCondo_Nuovo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCondominio_Wizard, Me.btnCondominio_Nuovo_Edificio, Me.btnCondominio_Nuovo_Appartamento, Me.btnCondominio_Nuovo_Locale, Me.btnCondominio_Nuovo_Radiatore})
        Me.RibbonBarCondo_Nuovo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCondo_Nuovo.Name = "RibbonBarCondo_Nuovo"
        Me.RibbonBarCondo_Nuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarCondo_Nuovo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCondo_Nuovo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCondominio_Wizard
        '
        Me.btnCondominio_Wizard.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCondominio_Wizard.Image = CType(resources.GetObject("btnCondominio_Wizard.Image"), System.Drawing.Image)
        Me.btnCondominio_Wizard.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_Wizard.Name = "btnCondominio_Wizard"
        Me.btnCondominio_Wizard.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCondominio_Wizard, "btnCondominio_Wizard")
        '
        'btnCondominio_Nuovo_Edificio
        '
        Me.btnCondominio_Nuovo_Edificio.AutoExpandOnClick = True
        Me.btnCondominio_Nuovo_Edificio.BeginGroup = True
        Me.btnCondominio_Nuovo_Edificio.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCondominio_Nuovo_Edificio.Image = CType(resources.GetObject("btnCondominio_Nuovo_Edificio.Image"), System.Drawing.Image)
        Me.btnCondominio_Nuovo_Edificio.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_Nuovo_Edificio.Name = "btnCondominio_Nuovo_Edificio"
        Me.btnCondominio_Nuovo_Edificio.ShowSubItems = False
        Me.btnCondominio_Nuovo_Edificio.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCondominio_Nuovo_Edificio_Uno, Me.btnCondominio_Nuovo_Edificio_Due, Me.btnCondominio_Nuovo_Edificio_Tre, Me.btnCondominio_Nuovo_Edificio_n})
        Me.btnCondominio_Nuovo_Edificio.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCondominio_Nuovo_Edificio, "btnCondominio_Nuovo_Edificio")
        '
        'btnCondominio_Nuovo_Edificio_Uno
        '
        Me.btnCondominio_Nuovo_Edificio_Uno.Name = "btnCondominio_Nuovo_Edificio_Uno"
        resources.ApplyResources(Me.btnCondominio_Nuovo_Edificio_Uno, "btnCondominio_Nuovo_Edificio_Uno")
        '
        'btnCondominio_Nuovo_Edificio_Due
        '
        Me.btnCondominio_Nuovo_Edificio_Due.Name = "btnCondominio_Nuovo_Edificio_Due"
        resources.ApplyResources(Me.btnCondominio_Nuovo_Edificio_Due, "btnCondominio_Nuovo_Edificio_Due")
        '
        'btnCondominio_Nuovo_Edificio_Tre
        '
        Me.btnCondominio_Nuovo_Edificio_Tre.Name = "btnCondominio_Nuovo_Edificio_Tre"
        resources.ApplyResources(Me.btnCondominio_Nuovo_Edificio_Tre, "btnCondominio_Nuovo_Edificio_Tre")
        '
        'btnCondominio_Nuovo_Edificio_n
        '
        Me.btnCondominio_Nuovo_Edificio_n.Name = "btnCondominio_Nuovo_Edificio_n"
        resources.ApplyResources(Me.btnCondominio_Nuovo_Edificio_n, "btnCondominio_Nuovo_Edificio_n")
        '
        'btnCondominio_Nuovo_Appartamento
        '
        Me.btnCondominio_Nuovo_Appartamento.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCondominio_Nuovo_Appartamento.Image = CType(resources.GetObject("btnCondominio_Nuovo_Appartamento.Image"), System.Drawing.Image)
        Me.btnCondominio_Nuovo_Appartamento.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_Nuovo_Appartamento.Name = "btnCondominio_Nuovo_Appartamento"
        Me.btnCondominio_Nuovo_Appartamento.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCondominio_Nuovo_Appartamento, "btnCondominio_Nuovo_Appartamento")
        '
        'btnCondominio_Nuovo_Locale
        '
        Me.btnCondominio_Nuovo_Locale.AutoExpandOnClick = True
        Me.btnCondominio_Nuovo_Locale.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCondominio_Nuovo_Locale.Image = CType(resources.GetObject("btnCondominio_Nuovo_Locale.Image"), System.Drawing.Image)
        Me.btnCondominio_Nuovo_Locale.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_Nuovo_Locale.Name = "btnCondominio_Nuovo_Locale"
        Me.btnCondominio_Nuovo_Locale.ShowSubItems = False
        Me.btnCondominio_Nuovo_Locale.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCondominio_Nuovo_Locale_Generico, Me.btnCondominio_Nuovo_Locale_Soggiorno, Me.btnCondominio_Nuovo_Locale_Cucina, Me.btnCondominio_Nuovo_Locale_Camera_Letto, Me.btnCondominio_Nuovo_Locale_Bagno, Me.btnCondominio_Nuovo_Locale_Corridoio, Me.btnCondominio_Nuovo_Locale_Monolocale, Me.btnCondominio_Nuovo_Locale_Bilocale, Me.btnCondominio_Nuovo_Locale_TriLocale})
        Me.btnCondominio_Nuovo_Locale.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCondominio_Nuovo_Locale, "btnCondominio_Nuovo_Locale")
        '
        'btnCondominio_Nuovo_Locale_Generico
        '
        Me.btnCondominio_Nuovo_Locale_Generico.Name = "btnCondominio_Nuovo_Locale_Generico"
        resources.ApplyResources(Me.btnCondominio_Nuovo_Locale_Generico, "btnCondominio_Nuovo_Locale_Generico")
        '
        'btnCondominio_Nuovo_Locale_Soggiorno
        '
        Me.btnCondominio_Nuovo_Locale_Soggiorno.Name = "btnCondominio_Nuovo_Locale_Soggiorno"
        resources.ApplyResources(Me.btnCondominio_Nuovo_Locale_Soggiorno, "btnCondominio_Nuovo_Locale_Soggiorno")
        '
        'btnCondominio_Nuovo_Locale_Cucina
        '
        Me.btnCondominio_Nuovo_Locale_Cucina.Name = "btnCondominio_Nuovo_Locale_Cucina"
        resources.ApplyResources(Me.btnCondominio_Nuovo_Locale_Cucina, "btnCondominio_Nuovo_Locale_Cucina")
        '
        'btnCondominio_Nuovo_Locale_Camera_Letto
        '
        Me.btnCondominio_Nuovo_Locale_Camera_Letto.Name = "btnCondominio_Nuovo_Locale_Camera_Letto"
        resources.ApplyResources(Me.btnCondominio_Nuovo_Locale_Camera_Letto, "btnCondominio_Nuovo_Locale_Camera_Letto")
        '
        'btnCondominio_Nuovo_Locale_Bagno
        '
        Me.btnCondominio_Nuovo_Locale_Bagno.Name = "btnCondominio_Nuovo_Locale_Bagno"
        resources.ApplyResources(Me.btnCondominio_Nuovo_Locale_Bagno, "btnCondominio_Nuovo_Locale_Bagno")
        '
        'btnCondominio_Nuovo_Locale_Corridoio
        '
        Me.btnCondominio_Nuovo_Locale_Corridoio.Name = "btnCondominio_Nuovo_Locale_Corridoio"
        resources.ApplyResources(Me.btnCondominio_Nuovo_Locale_Corridoio, "btnCondominio_Nuovo_Locale_Corridoio")
        '
        'btnCondominio_Nuovo_Locale_Monolocale
        '
        Me.btnCondominio_Nuovo_Locale_Monolocale.BeginGroup = True
        Me.btnCondominio_Nuovo_Locale_Monolocale.Name = "btnCondominio_Nuovo_Locale_Monolocale"
        resources.ApplyResources(Me.btnCondominio_Nuovo_Locale_Monolocale, "btnCondominio_Nuovo_Locale_Monolocale")
        '
        'btnCondominio_Nuovo_Locale_Bilocale
        '
        Me.btnCondominio_Nuovo_Locale_Bilocale.Name = "btnCondominio_Nuovo_Locale_Bilocale"
        resources.ApplyResources(Me.btnCondominio_Nuovo_Locale_Bilocale, "btnCondominio_Nuovo_Locale_Bilocale")
        '
        'btnCondominio_Nuovo_Locale_TriLocale
        '
        Me.btnCondominio_Nuovo_Locale_TriLocale.Name = "btnCondominio_Nuovo_Locale_TriLocale"
        resources.ApplyResources(Me.btnCondominio_Nuovo_Locale_TriLocale, "btnCondominio_Nuovo_Locale_TriLocale")
        '
        'btnCondominio_Nuovo_Radiatore
        '
        Me.btnCondominio_Nuovo_Radiatore.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCondominio_Nuovo_Radiatore.Image = CType(resources.GetObject("btnCondominio_Nuovo_Radiatore.Image"), System.Drawing.Image)
        Me.btnCondominio_Nuovo_Radiatore.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondominio_Nuovo_Radiatore.Name = "btnCondominio_Nuovo_Radiatore"
        Me.btnCondominio_Nuovo_Radiatore.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCondominio_Nuovo_Radiatore, "btnCondominio_Nuovo_Radiatore")
        '
        'RibbonPanelRipartizioneSpese
        '
        Me.RibbonPanelRipartizioneSpese.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanelRipartizioneSpese.Controls.Add(Me.RibbonBarStagioni_Last)
        Me.RibbonPanelRipartizioneSpese.Controls.Add(Me.RibbonBarStagioni_Strumenti)
        Me.RibbonPanelRipartizioneSpese.Controls.Add(Me.RibbonBarStagioni_Modifica)
        Me.RibbonPanelRipartizioneSpese.Controls.Add(Me.RibbonBarStagioni_Nuovo)
        resources.ApplyResources(Me.RibbonPanelRipartizioneSpese, "RibbonPanelRipartizioneSpese")
        Me.RibbonPanelRipartizioneSpese.Name = "RibbonPanelRipartizioneSpese"
        Me.RibbonPanelRipartizioneSpese.StretchLastRibbonBar = True
        Me.RibbonPanelRipartizioneSpese.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelRipartizioneSpese.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelRipartizioneSpese.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarStagioni_Last
        '
        Me.RibbonBarStagioni_Last.AutoOverflowEnabled = True
        Me.RibbonBarStagioni_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarStagioni_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStagioni_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStagioni_Last, "RibbonBarStagioni_Last")
        Me.RibbonBarStagioni_Last.DragDropSupport = True
        Me.RibbonBarStagioni_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStagioni_Last.Name = "RibbonBarStagioni_Last"
        Me.RibbonBarStagioni_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarStagioni_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStagioni_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarStagioni_Strumenti
        '
        Me.RibbonBarStagioni_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarStagioni_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarStagioni_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStagioni_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStagioni_Strumenti, "RibbonBarStagioni_Strumenti")
        Me.RibbonBarStagioni_Strumenti.DragDropSupport = True
        Me.RibbonBarStagioni_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStagioni_Esporta, Me.btnStagioni_Stampa, Me.btnStagioni_Bolletta})
        Me.RibbonBarStagioni_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStagioni_Strumenti.Name = "RibbonBarStagioni_Strumenti"
        Me.RibbonBarStagioni_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarStagioni_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStagioni_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnStagioni_Esporta
        '
        Me.btnStagioni_Esporta.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStagioni_Esporta.Image = CType(resources.GetObject("btnStagioni_Esporta.Image"), System.Drawing.Image)
        Me.btnStagioni_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStagioni_Esporta.Name = "btnStagioni_Esporta"
        Me.btnStagioni_Esporta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStagioni_Esporta, "btnStagioni_Esporta")
        '
        'btnStagioni_Stampa
        '
        Me.btnStagioni_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStagioni_Stampa.Image = CType(resources.GetObject("btnStagioni_Stampa.Image"), System.Drawing.Image)
        Me.btnStagioni_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStagioni_Stampa.Name = "btnStagioni_Stampa"
        Me.btnStagioni_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStagioni_Stampa, "btnStagioni_Stampa")
        '
        'btnStagioni_Bolletta
        '
        Me.btnStagioni_Bolletta.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStagioni_Bolletta.Image = CType(resources.GetObject("btnStagioni_Bolletta.Image"), System.Drawing.Image)
        Me.btnStagioni_Bolletta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStagioni_Bolletta.Name = "btnStagioni_Bolletta"
        Me.btnStagioni_Bolletta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStagioni_Bolletta, "btnStagioni_Bolletta")
        '
        'RibbonBarStagioni_Modifica
        '
        Me.RibbonBarStagioni_Modifica.AutoOverflowEnabled = True
        Me.RibbonBarStagioni_Modifica.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarStagioni_Modifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStagioni_Modifica.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStagioni_Modifica, "RibbonBarStagioni_Modifica")
        Me.RibbonBarStagioni_Modifica.DragDropSupport = True
        Me.RibbonBarStagioni_Modifica.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStagioni_Duplica, Me.btnStagioni_Elimina, Me.btnStagioni_Aggiorna})
        Me.RibbonBarStagioni_Modifica.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStagioni_Modifica.Name = "RibbonBarStagioni_Modifica"
        Me.RibbonBarStagioni_Modifica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarStagioni_Modifica.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStagioni_Modifica.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnStagioni_Duplica
        '
        Me.btnStagioni_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStagioni_Duplica.Image = CType(resources.GetObject("btnStagioni_Duplica.Image"), System.Drawing.Image)
        Me.btnStagioni_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStagioni_Duplica.Name = "btnStagioni_Duplica"
        Me.btnStagioni_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStagioni_Duplica, "btnStagioni_Duplica")
        '
        'btnStagioni_Elimina
        '
        Me.btnStagioni_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStagioni_Elimina.Image = CType(resources.GetObject("btnStagioni_Elimina.Image"), System.Drawing.Image)
        Me.btnStagioni_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStagioni_Elimina.Name = "btnStagioni_Elimina"
        Me.btnStagioni_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStagioni_Elimina, "btnStagioni_Elimina")
        '
        'btnStagioni_Aggiorna
        '
        Me.btnStagioni_Aggiorna.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStagioni_Aggiorna.Image = CType(resources.GetObject("btnStagioni_Aggiorna.Image"), System.Drawing.Image)
        Me.btnStagioni_Aggiorna.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStagioni_Aggiorna.Name = "btnStagioni_Aggiorna"
        Me.btnStagioni_Aggiorna.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStagioni_Aggiorna, "btnStagioni_Aggiorna")
        '
        'RibbonBarStagioni_Nuovo
        '
        Me.RibbonBarStagioni_Nuovo.AutoOverflowEnabled = True
        Me.RibbonBarStagioni_Nuovo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarStagioni_Nuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStagioni_Nuovo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStagioni_Nuovo, "RibbonBarStagioni_Nuovo")
        Me.RibbonBarStagioni_Nuovo.DragDropSupport = True
        Me.RibbonBarStagioni_Nuovo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStagioni_Nuova})
        Me.RibbonBarStagioni_Nuovo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStagioni_Nuovo.Name = "RibbonBarStagioni_Nuovo"
        Me.RibbonBarStagioni_Nuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarStagioni_Nuovo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStagioni_Nuovo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnStagioni_Nuova
        '
        Me.btnStagioni_Nuova.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStagioni_Nuova.Image = CType(resources.GetObject("btnStagioni_Nuova.Image"), System.Drawing.Image)
        Me.btnStagioni_Nuova.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStagioni_Nuova.Name = "btnStagioni_Nuova"
        Me.btnStagioni_Nuova.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStagioni_Nuova, "btnStagioni_Nuova")
        '
        'RibbonPanelTermoregolazione
        '
        Me.RibbonPanelTermoregolazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanelTermoregolazione.Controls.Add(Me.RibbonBarTermoreg_Last)
        Me.RibbonPanelTermoregolazione.Controls.Add(Me.RibbonBarTermoreg_Strumenti)
        Me.RibbonPanelTermoregolazione.Controls.Add(Me.RibbonBarTermoreg_Modifica)
        Me.RibbonPanelTermoregolazione.Controls.Add(Me.RibbonBarTermoreg_Nuovo)
        resources.ApplyResources(Me.RibbonPanelTermoregolazione, "RibbonPanelTermoregolazione")
        Me.RibbonPanelTermoregolazione.Name = "RibbonPanelTermoregolazione"
        Me.RibbonPanelTermoregolazione.StretchLastRibbonBar = True
        Me.RibbonPanelTermoregolazione.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelTermoregolazione.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelTermoregolazione.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarTermoreg_Last
        '
        Me.RibbonBarTermoreg_Last.AutoOverflowEnabled = True
        Me.RibbonBarTermoreg_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarTermoreg_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarTermoreg_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarTermoreg_Last, "RibbonBarTermoreg_Last")
        Me.RibbonBarTermoreg_Last.DragDropSupport = True
        Me.RibbonBarTermoreg_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarTermoreg_Last.Name = "RibbonBarTermoreg_Last"
        Me.RibbonBarTermoreg_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarTermoreg_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarTermoreg_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarTermoreg_Strumenti
        '
        Me.RibbonBarTermoreg_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarTermoreg_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarTermoreg_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarTermoreg_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarTermoreg_Strumenti, "RibbonBarTermoreg_Strumenti")
        Me.RibbonBarTermoreg_Strumenti.DragDropSupport = True
        Me.RibbonBarTermoreg_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnTermoReg_Calcola, Me.btnTermoReg_EsportaXLS, Me.btnTermoReg_Stampa})
        Me.RibbonBarTermoreg_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarTermoreg_Strumenti.Name = "RibbonBarTermoreg_Strumenti"
        Me.RibbonBarTermoreg_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarTermoreg_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarTermoreg_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnTermoReg_Calcola
        '
        Me.btnTermoReg_Calcola.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTermoReg_Calcola.Image = CType(resources.GetObject("btnTermoReg_Calcola.Image"), System.Drawing.Image)
        Me.btnTermoReg_Calcola.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTermoReg_Calcola.Name = "btnTermoReg_Calcola"
        resources.ApplyResources(Me.btnTermoReg_Calcola, "btnTermoReg_Calcola")
        Me.btnTermoReg_Calcola.SubItemsExpandWidth = 14
        '
        'btnTermoReg_EsportaXLS
        '
        Me.btnTermoReg_EsportaXLS.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTermoReg_EsportaXLS.Image = CType(resources.GetObject("btnTermoReg_EsportaXLS.Image"), System.Drawing.Image)
        Me.btnTermoReg_EsportaXLS.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTermoReg_EsportaXLS.Name = "btnTermoReg_EsportaXLS"
        resources.ApplyResources(Me.btnTermoReg_EsportaXLS, "btnTermoReg_EsportaXLS")
        Me.btnTermoReg_EsportaXLS.SubItemsExpandWidth = 14
        '
        'btnTermoReg_Stampa
        '
        Me.btnTermoReg_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTermoReg_Stampa.Image = CType(resources.GetObject("btnTermoReg_Stampa.Image"), System.Drawing.Image)
        Me.btnTermoReg_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTermoReg_Stampa.Name = "btnTermoReg_Stampa"
        resources.ApplyResources(Me.btnTermoReg_Stampa, "btnTermoReg_Stampa")
        Me.btnTermoReg_Stampa.SubItemsExpandWidth = 14
        '
        'RibbonBarTermoreg_Modifica
        '
        Me.RibbonBarTermoreg_Modifica.AutoOverflowEnabled = True
        Me.RibbonBarTermoreg_Modifica.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarTermoreg_Modifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarTermoreg_Modifica.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarTermoreg_Modifica, "RibbonBarTermoreg_Modifica")
        Me.RibbonBarTermoreg_Modifica.DragDropSupport = True
        Me.RibbonBarTermoreg_Modifica.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnTermoReg_Duplica, Me.btnTermoReg_Elimina, Me.ItemContainer1})
        Me.RibbonBarTermoreg_Modifica.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarTermoreg_Modifica.Name = "RibbonBarTermoreg_Modifica"
        Me.RibbonBarTermoreg_Modifica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarTermoreg_Modifica.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarTermoreg_Modifica.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnTermoReg_Duplica
        '
        Me.btnTermoReg_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTermoReg_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTermoReg_Duplica.Name = "btnTermoReg_Duplica"
        Me.btnTermoReg_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnTermoReg_Duplica, "btnTermoReg_Duplica")
        '
        'btnTermoReg_Elimina
        '
        Me.btnTermoReg_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTermoReg_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTermoReg_Elimina.Name = "btnTermoReg_Elimina"
        Me.btnTermoReg_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnTermoReg_Elimina, "btnTermoReg_Elimina")
        '
        'ItemContainer1
        '
        '
        '
        '
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnTermoReg_Su, Me.btnTermoReg_giu})
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnTermoReg_Su
        '
        Me.btnTermoReg_Su.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTermoReg_Su.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTermoReg_Su.Name = "btnTermoReg_Su"
        Me.btnTermoReg_Su.SubItemsExpandWidth = 14
        '
        'btnTermoReg_giu
        '
        Me.btnTermoReg_giu.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTermoReg_giu.Name = "btnTermoReg_giu"
        Me.btnTermoReg_giu.SubItemsExpandWidth = 14
        '
        'RibbonBarTermoreg_Nuovo
        '
        Me.RibbonBarTermoreg_Nuovo.AutoOverflowEnabled = True
        Me.RibbonBarTermoreg_Nuovo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarTermoreg_Nuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarTermoreg_Nuovo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarTermoreg_Nuovo, "RibbonBarTermoreg_Nuovo")
        Me.RibbonBarTermoreg_Nuovo.DragDropSupport = True
        Me.RibbonBarTermoreg_Nuovo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnTermoReg_DistH_Nuova, Me.btnTermoReg_Colonne_Nuova, Me.btnTermoReg_Terminali_Nuova})
        Me.RibbonBarTermoreg_Nuovo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarTermoreg_Nuovo.Name = "RibbonBarTermoreg_Nuovo"
        Me.RibbonBarTermoreg_Nuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarTermoreg_Nuovo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarTermoreg_Nuovo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnTermoReg_DistH_Nuova
        '
        Me.btnTermoReg_DistH_Nuova.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTermoReg_DistH_Nuova.Image = CType(resources.GetObject("btnTermoReg_DistH_Nuova.Image"), System.Drawing.Image)
        Me.btnTermoReg_DistH_Nuova.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTermoReg_DistH_Nuova.Name = "btnTermoReg_DistH_Nuova"
        Me.btnTermoReg_DistH_Nuova.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnTermoReg_DistH_Nuova, "btnTermoReg_DistH_Nuova")
        '
        'btnTermoReg_Colonne_Nuova
        '
        Me.btnTermoReg_Colonne_Nuova.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTermoReg_Colonne_Nuova.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTermoReg_Colonne_Nuova.Name = "btnTermoReg_Colonne_Nuova"
        Me.btnTermoReg_Colonne_Nuova.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnTermoReg_Colonne_Nuova, "btnTermoReg_Colonne_Nuova")
        '
        'btnTermoReg_Terminali_Nuova
        '
        Me.btnTermoReg_Terminali_Nuova.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTermoReg_Terminali_Nuova.Image = CType(resources.GetObject("btnTermoReg_Terminali_Nuova.Image"), System.Drawing.Image)
        Me.btnTermoReg_Terminali_Nuova.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTermoReg_Terminali_Nuova.Name = "btnTermoReg_Terminali_Nuova"
        Me.btnTermoReg_Terminali_Nuova.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnTermoReg_Terminali_Nuova, "btnTermoReg_Terminali_Nuova")
        '
        'RibbonPanelContabilizzazione
        '
        Me.RibbonPanelContabilizzazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanelContabilizzazione.Controls.Add(Me.RibbonBarContabilizzazione_Last)
        Me.RibbonPanelContabilizzazione.Controls.Add(Me.RibbonBarContabilizzazione_Salva)
        Me.RibbonPanelContabilizzazione.Controls.Add(Me.RibbonBarContabilizzazione_Modifica)
        Me.RibbonPanelContabilizzazione.Controls.Add(Me.RibbonBarContabilizzazione_Nuovo)
        resources.ApplyResources(Me.RibbonPanelContabilizzazione, "RibbonPanelContabilizzazione")
        Me.RibbonPanelContabilizzazione.Name = "RibbonPanelContabilizzazione"
        Me.RibbonPanelContabilizzazione.StretchLastRibbonBar = True
        Me.RibbonPanelContabilizzazione.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelContabilizzazione.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelContabilizzazione.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarContabilizzazione_Last
        '
        Me.RibbonBarContabilizzazione_Last.AutoOverflowEnabled = True
        Me.RibbonBarContabilizzazione_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarContabilizzazione_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarContabilizzazione_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarContabilizzazione_Last, "RibbonBarContabilizzazione_Last")
        Me.RibbonBarContabilizzazione_Last.DragDropSupport = True
        Me.RibbonBarContabilizzazione_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarContabilizzazione_Last.Name = "RibbonBarContabilizzazione_Last"
        Me.RibbonBarContabilizzazione_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarContabilizzazione_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarContabilizzazione_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarContabilizzazione_Salva
        '
        Me.RibbonBarContabilizzazione_Salva.AutoOverflowEnabled = True
        Me.RibbonBarContabilizzazione_Salva.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarContabilizzazione_Salva.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarContabilizzazione_Salva.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarContabilizzazione_Salva, "RibbonBarContabilizzazione_Salva")
        Me.RibbonBarContabilizzazione_Salva.DragDropSupport = True
        Me.RibbonBarContabilizzazione_Salva.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnContabilizzazione_EsportaXLS, Me.btnContabilizzazione_Stampa})
        Me.RibbonBarContabilizzazione_Salva.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarContabilizzazione_Salva.Name = "RibbonBarContabilizzazione_Salva"
        Me.RibbonBarContabilizzazione_Salva.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarContabilizzazione_Salva.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarContabilizzazione_Salva.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnContabilizzazione_EsportaXLS
        '
        Me.btnContabilizzazione_EsportaXLS.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnContabilizzazione_EsportaXLS.Image = CType(resources.GetObject("btnContabilizzazione_EsportaXLS.Image"), System.Drawing.Image)
        Me.btnContabilizzazione_EsportaXLS.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnContabilizzazione_EsportaXLS.Name = "btnContabilizzazione_EsportaXLS"
        resources.ApplyResources(Me.btnContabilizzazione_EsportaXLS, "btnContabilizzazione_EsportaXLS")
        Me.btnContabilizzazione_EsportaXLS.SubItemsExpandWidth = 14
        '
        'btnContabilizzazione_Stampa
        '
        Me.btnContabilizzazione_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnContabilizzazione_Stampa.Image = CType(resources.GetObject("btnContabilizzazione_Stampa.Image"), System.Drawing.Image)
        Me.btnContabilizzazione_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnContabilizzazione_Stampa.Name = "btnContabilizzazione_Stampa"
        resources.ApplyResources(Me.btnContabilizzazione_Stampa, "btnContabilizzazione_Stampa")
        Me.btnContabilizzazione_Stampa.SubItemsExpandWidth = 14
        '
        'RibbonBarContabilizzazione_Modifica
        '
        Me.RibbonBarContabilizzazione_Modifica.AutoOverflowEnabled = True
        Me.RibbonBarContabilizzazione_Modifica.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarContabilizzazione_Modifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarContabilizzazione_Modifica.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarContabilizzazione_Modifica, "RibbonBarContabilizzazione_Modifica")
        Me.RibbonBarContabilizzazione_Modifica.DragDropSupport = True
        Me.RibbonBarContabilizzazione_Modifica.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnContabilizzazione_Duplica, Me.btnContabilizzazione_Elimina})
        Me.RibbonBarContabilizzazione_Modifica.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarContabilizzazione_Modifica.Name = "RibbonBarContabilizzazione_Modifica"
        Me.RibbonBarContabilizzazione_Modifica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarContabilizzazione_Modifica.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarContabilizzazione_Modifica.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnContabilizzazione_Duplica
        '
        Me.btnContabilizzazione_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnContabilizzazione_Duplica.Image = CType(resources.GetObject("btnContabilizzazione_Duplica.Image"), System.Drawing.Image)
        Me.btnContabilizzazione_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnContabilizzazione_Duplica.Name = "btnContabilizzazione_Duplica"
        Me.btnContabilizzazione_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnContabilizzazione_Duplica, "btnContabilizzazione_Duplica")
        '
        'btnContabilizzazione_Elimina
        '
        Me.btnContabilizzazione_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnContabilizzazione_Elimina.Image = CType(resources.GetObject("btnContabilizzazione_Elimina.Image"), System.Drawing.Image)
        Me.btnContabilizzazione_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnContabilizzazione_Elimina.Name = "btnContabilizzazione_Elimina"
        Me.btnContabilizzazione_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnContabilizzazione_Elimina, "btnContabilizzazione_Elimina")
        '
        'RibbonBarContabilizzazione_Nuovo
        '
        Me.RibbonBarContabilizzazione_Nuovo.AutoOverflowEnabled = True
        Me.RibbonBarContabilizzazione_Nuovo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarContabilizzazione_Nuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarContabilizzazione_Nuovo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarContabilizzazione_Nuovo, "RibbonBarContabilizzazione_Nuovo")
        Me.RibbonBarContabilizzazione_Nuovo.DragDropSupport = True
        Me.RibbonBarContabilizzazione_Nuovo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnContabilizzazione_Nuovo_Vettore, Me.btnContabilizzazione_Nuovo_Generatore})
        Me.RibbonBarContabilizzazione_Nuovo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarContabilizzazione_Nuovo.Name = "RibbonBarContabilizzazione_Nuovo"
        Me.RibbonBarContabilizzazione_Nuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarContabilizzazione_Nuovo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarContabilizzazione_Nuovo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnContabilizzazione_Nuovo_Vettore
        '
        Me.btnContabilizzazione_Nuovo_Vettore.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnContabilizzazione_Nuovo_Vettore.Image = CType(resources.GetObject("btnContabilizzazione_Nuovo_Vettore.Image"), System.Drawing.Image)
        Me.btnContabilizzazione_Nuovo_Vettore.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnContabilizzazione_Nuovo_Vettore.Name = "btnContabilizzazione_Nuovo_Vettore"
        Me.btnContabilizzazione_Nuovo_Vettore.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnContabilizzazione_Nuovo_Vettore, "btnContabilizzazione_Nuovo_Vettore")
        '
        'btnContabilizzazione_Nuovo_Generatore
        '
        Me.btnContabilizzazione_Nuovo_Generatore.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnContabilizzazione_Nuovo_Generatore.Image = CType(resources.GetObject("btnContabilizzazione_Nuovo_Generatore.Image"), System.Drawing.Image)
        Me.btnContabilizzazione_Nuovo_Generatore.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnContabilizzazione_Nuovo_Generatore.Name = "btnContabilizzazione_Nuovo_Generatore"
        Me.btnContabilizzazione_Nuovo_Generatore.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnContabilizzazione_Nuovo_Generatore, "btnContabilizzazione_Nuovo_Generatore")
        '
        'RibbonPanelHome
        '
        Me.RibbonPanelHome.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanelHome.Controls.Add(Me.RibbonBarHome_Supporto)
        Me.RibbonPanelHome.Controls.Add(Me.RibbonBarHome_Licenza)
        Me.RibbonPanelHome.Controls.Add(Me.RibbonBarHome_Termotab)
        Me.RibbonPanelHome.Controls.Add(Me.RibbonBarHome_Nuovo)
        resources.ApplyResources(Me.RibbonPanelHome, "RibbonPanelHome")
        Me.RibbonPanelHome.Name = "RibbonPanelHome"
        Me.RibbonPanelHome.StretchLastRibbonBar = True
        Me.RibbonPanelHome.Style.BackColor = System.Drawing.Color.White
        Me.RibbonPanelHome.Style.BackColor2 = System.Drawing.Color.White
        Me.RibbonPanelHome.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelHome.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelHome.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarHome_Supporto
        '
        Me.RibbonBarHome_Supporto.AutoOverflowEnabled = True
        Me.RibbonBarHome_Supporto.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarHome_Supporto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Supporto.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarHome_Supporto, "RibbonBarHome_Supporto")
        Me.RibbonBarHome_Supporto.DragDropSupport = True
        Me.RibbonBarHome_Supporto.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnHome_Manuale, Me.btnHome_FreqAQ, Me.btnHome_NewsSito})
        Me.RibbonBarHome_Supporto.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarHome_Supporto.Name = "RibbonBarHome_Supporto"
        Me.RibbonBarHome_Supporto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarHome_Supporto.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Supporto.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnHome_Manuale
        '
        Me.btnHome_Manuale.Image = CType(resources.GetObject("btnHome_Manuale.Image"), System.Drawing.Image)
        Me.btnHome_Manuale.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_Manuale.Name = "btnHome_Manuale"
        Me.btnHome_Manuale.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_Manuale, "btnHome_Manuale")
        '
        'btnHome_FreqAQ
        '
        Me.btnHome_FreqAQ.Image = CType(resources.GetObject("btnHome_FreqAQ.Image"), System.Drawing.Image)
        Me.btnHome_FreqAQ.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_FreqAQ.Name = "btnHome_FreqAQ"
        Me.btnHome_FreqAQ.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_FreqAQ, "btnHome_FreqAQ")
        '
        'btnHome_NewsSito
        '
        Me.btnHome_NewsSito.Image = CType(resources.GetObject("btnHome_NewsSito.Image"), System.Drawing.Image)
        Me.btnHome_NewsSito.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_NewsSito.Name = "btnHome_NewsSito"
        Me.btnHome_NewsSito.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_NewsSito, "btnHome_NewsSito")
        '
        'RibbonBarHome_Licenza
        '
        Me.RibbonBarHome_Licenza.AutoOverflowEnabled = True
        Me.RibbonBarHome_Licenza.BackColor = System.Drawing.Color.White
        Me.RibbonBarHome_Licenza.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarHome_Licenza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Licenza.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarHome_Licenza, "RibbonBarHome_Licenza")
        Me.RibbonBarHome_Licenza.DragDropSupport = True
        Me.RibbonBarHome_Licenza.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnHome_License, Me.btnHome_softwarea, Me.btnHome_Opzioni})
        Me.RibbonBarHome_Licenza.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarHome_Licenza.Name = "RibbonBarHome_Licenza"
        Me.RibbonBarHome_Licenza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarHome_Licenza.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Licenza.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnHome_License
        '
        Me.btnHome_License.Image = CType(resources.GetObject("btnHome_License.Image"), System.Drawing.Image)
        Me.btnHome_License.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_License.Name = "btnHome_License"
        Me.btnHome_License.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_License, "btnHome_License")
        '
        'btnHome_softwarea
        '
        Me.btnHome_softwarea.Image = CType(resources.GetObject("btnHome_softwarea.Image"), System.Drawing.Image)
        Me.btnHome_softwarea.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_softwarea.Name = "btnHome_softwarea"
        Me.btnHome_softwarea.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_softwarea, "btnHome_softwarea")
        '
        'btnHome_Opzioni
        '
        Me.btnHome_Opzioni.Image = CType(resources.GetObject("btnHome_Opzioni.Image"), System.Drawing.Image)
        Me.btnHome_Opzioni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_Opzioni.Name = "btnHome_Opzioni"
        Me.btnHome_Opzioni.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_Opzioni, "btnHome_Opzioni")
        '
        'RibbonBarHome_Termotab
        '
        Me.RibbonBarHome_Termotab.AutoOverflowEnabled = True
        Me.RibbonBarHome_Termotab.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarHome_Termotab.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Termotab.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarHome_Termotab, "RibbonBarHome_Termotab")
        Me.RibbonBarHome_Termotab.DragDropSupport = True
        Me.RibbonBarHome_Termotab.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnHome_TERMOTAB})
        Me.RibbonBarHome_Termotab.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarHome_Termotab.Name = "RibbonBarHome_Termotab"
        Me.RibbonBarHome_Termotab.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarHome_Termotab.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Termotab.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Termotab.TitleVisible = False
        '
        'btnHome_TERMOTAB
        '
        Me.btnHome_TERMOTAB.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnHome_TERMOTAB.Image = CType(resources.GetObject("btnHome_TERMOTAB.Image"), System.Drawing.Image)
        Me.btnHome_TERMOTAB.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_TERMOTAB.Name = "btnHome_TERMOTAB"
        Me.btnHome_TERMOTAB.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_TERMOTAB, "btnHome_TERMOTAB")
        '
        'RibbonBarHome_Nuovo
        '
        Me.RibbonBarHome_Nuovo.AutoOverflowEnabled = True
        Me.RibbonBarHome_Nuovo.BackColor = System.Drawing.Color.White
        Me.RibbonBarHome_Nuovo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarHome_Nuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Nuovo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarHome_Nuovo, "RibbonBarHome_Nuovo")
        Me.RibbonBarHome_Nuovo.DragDropSupport = True
        Me.RibbonBarHome_Nuovo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnHome_New, Me.btnHome_Open})
        Me.RibbonBarHome_Nuovo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarHome_Nuovo.Name = "RibbonBarHome_Nuovo"
        Me.RibbonBarHome_Nuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarHome_Nuovo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Nuovo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnHome_New
        '
        Me.btnHome_New.Image = CType(resources.GetObject("btnHome_New.Image"), System.Drawing.Image)
        Me.btnHome_New.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_New.Name = "btnHome_New"
        Me.btnHome_New.ShowSubItems = False
        Me.btnHome_New.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_New_Contabilizzazione, Me.btn_New_Legge10, Me.btn_New_Certifica, Me.btn_New_SolareT, Me.btn_New_Solare_F, Me.btn_New_TURBO, Me.btn_New_Impianto, Me.btn_New_Diagnosi, Me.btn_New_Libretto})
        Me.btnHome_New.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_New, "btnHome_New")
        '
        'btn_New_Contabilizzazione
        '
        Me.btn_New_Contabilizzazione.Name = "btn_New_Contabilizzazione"
        resources.ApplyResources(Me.btn_New_Contabilizzazione, "btn_New_Contabilizzazione")
        '
        'btn_New_Legge10
        '
        Me.btn_New_Legge10.Name = "btn_New_Legge10"
        resources.ApplyResources(Me.btn_New_Legge10, "btn_New_Legge10")
        '
        'btn_New_Certifica
        '
        Me.btn_New_Certifica.Name = "btn_New_Certifica"
        resources.ApplyResources(Me.btn_New_Certifica, "btn_New_Certifica")
        '
        'btn_New_SolareT
        '
        Me.btn_New_SolareT.Name = "btn_New_SolareT"
        resources.ApplyResources(Me.btn_New_SolareT, "btn_New_SolareT")
        '
        'btn_New_Solare_F
        '
        Me.btn_New_Solare_F.Name = "btn_New_Solare_F"
        resources.ApplyResources(Me.btn_New_Solare_F, "btn_New_Solare_F")
        '
        'btn_New_TURBO
        '
        Me.btn_New_TURBO.Name = "btn_New_TURBO"
        resources.ApplyResources(Me.btn_New_TURBO, "btn_New_TURBO")
        '
        'btn_New_Impianto
        '
        Me.btn_New_Impianto.Name = "btn_New_Impianto"
        resources.ApplyResources(Me.btn_New_Impianto, "btn_New_Impianto")
        '
        'btn_New_Diagnosi
        '
        Me.btn_New_Diagnosi.Name = "btn_New_Diagnosi"
        resources.ApplyResources(Me.btn_New_Diagnosi, "btn_New_Diagnosi")
        '
        'btn_New_Libretto
        '
        Me.btn_New_Libretto.Name = "btn_New_Libretto"
        resources.ApplyResources(Me.btn_New_Libretto, "btn_New_Libretto")
        '
        'btnHome_Open
        '
        Me.btnHome_Open.Image = CType(resources.GetObject("btnHome_Open.Image"), System.Drawing.Image)
        Me.btnHome_Open.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_Open.Name = "btnHome_Open"
        Me.btnHome_Open.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_Open, "btnHome_Open")
        '
        'ApplicationButton1
        '
        Me.ApplicationButton1.AutoExpandOnClick = True
        Me.ApplicationButton1.BackstageTab = Me.superTabControl1
        Me.ApplicationButton1.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ApplicationButton1.CanCustomize = False
        Me.ApplicationButton1.ColorTable = DevComponents.DotNetBar.eButtonColor.Blue
        Me.ApplicationButton1.FixedSize = New System.Drawing.Size(60, 0)
        Me.ApplicationButton1.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.ApplicationButton1.Image = CType(resources.GetObject("ApplicationButton1.Image"), System.Drawing.Image)
        Me.ApplicationButton1.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.ApplicationButton1.ImageListSizeSelection = DevComponents.DotNetBar.eButtonImageListSelection.NotSet
        Me.ApplicationButton1.ImagePaddingHorizontal = 0
        Me.ApplicationButton1.ImagePaddingVertical = 1
        Me.ApplicationButton1.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.ApplicationButton1.Name = "ApplicationButton1"
        Me.ApplicationButton1.PopupType = DevComponents.DotNetBar.ePopupType.Menu
        Me.ApplicationButton1.ShowSubItems = False
        resources.ApplyResources(Me.ApplicationButton1, "ApplicationButton1")
        '
        'TABHome
        '
        Me.TABHome.Name = "TABHome"
        Me.TABHome.Panel = Me.RibbonPanelHome
        resources.ApplyResources(Me.TABHome, "TABHome")
        '
        'TABCondominio
        '
        Me.TABCondominio.Checked = True
        Me.TABCondominio.Name = "TABCondominio"
        Me.TABCondominio.Panel = Me.RibbonPanelCondo
        resources.ApplyResources(Me.TABCondominio, "TABCondominio")
        '
        'TABContabilizzazione
        '
        Me.TABContabilizzazione.Name = "TABContabilizzazione"
        Me.TABContabilizzazione.Panel = Me.RibbonPanelContabilizzazione
        resources.ApplyResources(Me.TABContabilizzazione, "TABContabilizzazione")
        '
        'TABSpese
        '
        Me.TABSpese.Name = "TABSpese"
        Me.TABSpese.Panel = Me.RibbonPanelRipartizioneSpese
        resources.ApplyResources(Me.TABSpese, "TABSpese")
        '
        'TABTermoregolazione
        '
        Me.TABTermoregolazione.Name = "TABTermoregolazione"
        Me.TABTermoregolazione.Panel = Me.RibbonPanelTermoregolazione
        resources.ApplyResources(Me.TABTermoregolazione, "TABTermoregolazione")
        '
        'btnHelp
        '
        Me.btnHelp.AutoExpandOnClick = True
        Me.btnHelp.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnHelp_Schermata, Me.btnHelp_FAQ, Me.txtSearchForHelp, Me.btnHelp_YouTube, Me.ButtonItem14, Me.btnHelp_VideoCORSO, Me.btnHelp_DatiStudio, Me.btnHelp_Abbonamento, Me.btnHelp_Cloud, Me.btnHelp_Proxy, Me.ButtonItem15, Me.ButtonItem16, Me.btnHelp_PrintScreen, Me.btnHelp_ZIPArchivio, Me.btnHelp_ReportABug, Me.btnHelp_Java, Me.btnHelp_HaspLog, Me.btnHelp_Autoupdate, Me.btnHelp_News, Me.btnHelp_AssistenzaRemota, Me.btnHelp_UpLoad})
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        '
        'btnHelp_Schermata
        '
        Me.btnHelp_Schermata.FontBold = True
        Me.btnHelp_Schermata.Name = "btnHelp_Schermata"
        Me.btnHelp_Schermata.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.btnHelp_Schermata.SubItemsExpandWidth = 8
        resources.ApplyResources(Me.btnHelp_Schermata, "btnHelp_Schermata")
        '
        'btnHelp_FAQ
        '
        Me.btnHelp_FAQ.BeginGroup = True
        Me.btnHelp_FAQ.Name = "btnHelp_FAQ"
        Me.btnHelp_FAQ.SymbolSize = 16.0!
        resources.ApplyResources(Me.btnHelp_FAQ, "btnHelp_FAQ")
        '
        'txtSearchForHelp
        '
        resources.ApplyResources(Me.txtSearchForHelp, "txtSearchForHelp")
        Me.txtSearchForHelp.Name = "txtSearchForHelp"
        Me.txtSearchForHelp.TextBoxWidth = 250
        Me.txtSearchForHelp.WatermarkColor = System.Drawing.SystemColors.GrayText
        Me.txtSearchForHelp.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'btnHelp_YouTube
        '
        Me.btnHelp_YouTube.Name = "btnHelp_YouTube"
        resources.ApplyResources(Me.btnHelp_YouTube, "btnHelp_YouTube")
        '
        'ButtonItem14
        '
        Me.ButtonItem14.Name = "ButtonItem14"
        resources.ApplyResources(Me.ButtonItem14, "ButtonItem14")
        '
        'btnHelp_VideoCORSO
        '
        Me.btnHelp_VideoCORSO.Name = "btnHelp_VideoCORSO"
        resources.ApplyResources(Me.btnHelp_VideoCORSO, "btnHelp_VideoCORSO")
        '
        'btnHelp_DatiStudio
        '
        Me.btnHelp_DatiStudio.BeginGroup = True
        Me.btnHelp_DatiStudio.Name = "btnHelp_DatiStudio"
        resources.ApplyResources(Me.btnHelp_DatiStudio, "btnHelp_DatiStudio")
        '
        'btnHelp_Abbonamento
        '
        Me.btnHelp_Abbonamento.Name = "btnHelp_Abbonamento"
        Me.btnHelp_Abbonamento.SymbolColor = System.Drawing.Color.Red
        Me.btnHelp_Abbonamento.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        resources.ApplyResources(Me.btnHelp_Abbonamento, "btnHelp_Abbonamento")
        '
        'btnHelp_Cloud
        '
        Me.btnHelp_Cloud.Name = "btnHelp_Cloud"
        resources.ApplyResources(Me.btnHelp_Cloud, "btnHelp_Cloud")
        '
        'btnHelp_Proxy
        '
        Me.btnHelp_Proxy.Name = "btnHelp_Proxy"
        resources.ApplyResources(Me.btnHelp_Proxy, "btnHelp_Proxy")
        '
        'ButtonItem15
        '
        Me.ButtonItem15.BeginGroup = True
        Me.ButtonItem15.Name = "ButtonItem15"
        resources.ApplyResources(Me.ButtonItem15, "ButtonItem15")
        '
        'ButtonItem16
        '
        Me.ButtonItem16.Name = "ButtonItem16"
        resources.ApplyResources(Me.ButtonItem16, "ButtonItem16")
        '
        'btnHelp_PrintScreen
        '
        Me.btnHelp_PrintScreen.Name = "btnHelp_PrintScreen"
        resources.ApplyResources(Me.btnHelp_PrintScreen, "btnHelp_PrintScreen")
        '
        'btnHelp_ZIPArchivio
        '
        Me.btnHelp_ZIPArchivio.Name = "btnHelp_ZIPArchivio"
        resources.ApplyResources(Me.btnHelp_ZIPArchivio, "btnHelp_ZIPArchivio")
        '
        'btnHelp_ReportABug
        '
        Me.btnHelp_ReportABug.Name = "btnHelp_ReportABug"
        resources.ApplyResources(Me.btnHelp_ReportABug, "btnHelp_ReportABug")
        Me.btnHelp_ReportABug.Visible = False
        '
        'btnHelp_Java
        '
        Me.btnHelp_Java.Name = "btnHelp_Java"
        resources.ApplyResources(Me.btnHelp_Java, "btnHelp_Java")
        '
        'btnHelp_HaspLog
        '
        Me.btnHelp_HaspLog.Name = "btnHelp_HaspLog"
        resources.ApplyResources(Me.btnHelp_HaspLog, "btnHelp_HaspLog")
        '
        'btnHelp_Autoupdate
        '
        Me.btnHelp_Autoupdate.BeginGroup = True
        Me.btnHelp_Autoupdate.Name = "btnHelp_Autoupdate"
        resources.ApplyResources(Me.btnHelp_Autoupdate, "btnHelp_Autoupdate")
        '
        'btnHelp_News
        '
        Me.btnHelp_News.BeginGroup = True
        Me.btnHelp_News.Name = "btnHelp_News"
        resources.ApplyResources(Me.btnHelp_News, "btnHelp_News")
        '
        'btnHelp_AssistenzaRemota
        '
        Me.btnHelp_AssistenzaRemota.BeginGroup = True
        Me.btnHelp_AssistenzaRemota.Name = "btnHelp_AssistenzaRemota"
        resources.ApplyResources(Me.btnHelp_AssistenzaRemota, "btnHelp_AssistenzaRemota")
        '
        'btnHelp_UpLoad
        '
        Me.btnHelp_UpLoad.Name = "btnHelp_UpLoad"
        resources.ApplyResources(Me.btnHelp_UpLoad, "btnHelp_UpLoad")
        '
        'btnTop_New
        '
        Me.btnTop_New.Name = "btnTop_New"
        resources.ApplyResources(Me.btnTop_New, "btnTop_New")
        '
        'btnTop_Apri
        '
        Me.btnTop_Apri.Name = "btnTop_Apri"
        resources.ApplyResources(Me.btnTop_Apri, "btnTop_Apri")
        '
        'btnTop_Salva
        '
        Me.btnTop_Salva.Name = "btnTop_Salva"
        resources.ApplyResources(Me.btnTop_Salva, "btnTop_Salva")
        '
        'ItemContainer7
        '
        '
        '
        '
        Me.ItemContainer7.BackgroundStyle.Class = "RibbonFileMenuColumnOneContainer"
        Me.ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer7.MinimumSize = New System.Drawing.Size(120, 0)
        Me.ItemContainer7.Name = "ItemContainer7"
        Me.ItemContainer7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'GalleryContainer3
        '
        '
        '
        '
        Me.GalleryContainer3.BackgroundStyle.Class = "RibbonFileMenuColumnTwoContainer"
        Me.GalleryContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GalleryContainer3.EnableGalleryPopup = False
        Me.GalleryContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.GalleryContainer3.MinimumSize = New System.Drawing.Size(180, 240)
        Me.GalleryContainer3.MultiLine = False
        Me.GalleryContainer3.Name = "GalleryContainer3"
        Me.GalleryContainer3.PopupUsesStandardScrollbars = False
        Me.GalleryContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'LabelItem2
        '
        Me.LabelItem2.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.LabelItem2.BorderType = DevComponents.DotNetBar.eBorderType.Etched
        Me.LabelItem2.CanCustomize = False
        Me.LabelItem2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelItem2.Name = "LabelItem2"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lblStatus, Me.ProgressBar, Me.linkFAQ, Me.linkFolderTutorials, Me.linkFolderProgramma, Me.linkFolderProgetti})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.ToolStripStatusLabel1.LinkColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Spring = True
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Name = "lblStatus"
        '
        'ProgressBar
        '
        Me.ProgressBar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        resources.ApplyResources(Me.ProgressBar, "ProgressBar")
        Me.ProgressBar.Margin = New System.Windows.Forms.Padding(1, 5, 1, 5)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'linkFAQ
        '
        Me.linkFAQ.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFAQ, "linkFAQ")
        Me.linkFAQ.ForeColor = System.Drawing.Color.White
        Me.linkFAQ.IsLink = True
        Me.linkFAQ.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFAQ.LinkColor = System.Drawing.Color.White
        Me.linkFAQ.Name = "linkFAQ"
        '
        'linkFolderTutorials
        '
        Me.linkFolderTutorials.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFolderTutorials, "linkFolderTutorials")
        Me.linkFolderTutorials.ForeColor = System.Drawing.Color.White
        Me.linkFolderTutorials.IsLink = True
        Me.linkFolderTutorials.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFolderTutorials.LinkColor = System.Drawing.Color.White
        Me.linkFolderTutorials.Name = "linkFolderTutorials"
        '
        'linkFolderProgramma
        '
        Me.linkFolderProgramma.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFolderProgramma, "linkFolderProgramma")
        Me.linkFolderProgramma.ForeColor = System.Drawing.Color.White
        Me.linkFolderProgramma.IsLink = True
        Me.linkFolderProgramma.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFolderProgramma.LinkColor = System.Drawing.Color.White
        Me.linkFolderProgramma.Name = "linkFolderProgramma"
        '
        'linkFolderProgetti
        '
        Me.linkFolderProgetti.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFolderProgetti, "linkFolderProgetti")
        Me.linkFolderProgetti.ForeColor = System.Drawing.Color.White
        Me.linkFolderProgetti.IsLink = True
        Me.linkFolderProgetti.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFolderProgetti.LinkColor = System.Drawing.Color.White
        Me.linkFolderProgetti.Name = "linkFolderProgetti"
        '
        'GridBaseStyle1
        '
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        '
        'GridBaseStyle2
        '
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        '
        'GridBaseStyle3
        '
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        '
        'GridBaseStyle4
        '
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        '
        'gridAppa
        '
        Me.gridAppa.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridAppa.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridAppa, "gridAppa")
        Me.gridAppa.Name = "gridAppa"
        Me.gridAppa.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridAppa.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridAppa.SmartSizeBox = False
        Me.gridAppa.UseRightToLeftCompatibleTextBox = True
        '
        'SplitContainerMain
        '
        resources.ApplyResources(Me.SplitContainerMain, "SplitContainerMain")
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.CtrAlbero1)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelTermoregolazione_Risultati)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelColonna)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelTerminaleEmissione)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelDistribuzione)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelStagione_TutteUI)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelContabilizzazione_Millesimi)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelContabilizzazione_UI)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelStagione_LocaliCollettivi)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelStagione_UI)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelStagione_Generatori)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelStagione_Vettori)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelStagione)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelGeneratore)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelVettore)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelContabilizzazione_Contabilizzazione)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelContabilizzazione)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelAmbiente)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelEdificio)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelAppartamento)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelRadiatori)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelCondominio)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelSpese)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelTermoregolazione)
        '
        'CtrAlbero1
        '
        resources.ApplyResources(Me.CtrAlbero1, "CtrAlbero1")
        Me.CtrAlbero1.Modo = TERMOLOG.Contabilizzazione.ctrAlbero.E_MODO.CONDOMINIO
        Me.CtrAlbero1.Name = "CtrAlbero1"
        '
        'PanelTermoregolazione_Risultati
        '
        Me.PanelTermoregolazione_Risultati.BackColor = System.Drawing.Color.White
        Me.PanelTermoregolazione_Risultati.Controls.Add(Me.CtrTermoregolazione_Calcolo1)
        resources.ApplyResources(Me.PanelTermoregolazione_Risultati, "PanelTermoregolazione_Risultati")
        Me.PanelTermoregolazione_Risultati.Name = "PanelTermoregolazione_Risultati"
        '
        'CtrTermoregolazione_Calcolo1
        '
        resources.ApplyResources(Me.CtrTermoregolazione_Calcolo1, "CtrTermoregolazione_Calcolo1")
        Me.CtrTermoregolazione_Calcolo1.Name = "CtrTermoregolazione_Calcolo1"
        '
        'PanelColonna
        '
        Me.PanelColonna.Controls.Add(Me.CtrColonna1)
        resources.ApplyResources(Me.PanelColonna, "PanelColonna")
        Me.PanelColonna.Name = "PanelColonna"
        '
        'CtrColonna1
        '
        Me.CtrColonna1.BackColor = System.Drawing.Color.White
        Me.CtrColonna1.Distribuzione = Nothing
        resources.ApplyResources(Me.CtrColonna1, "CtrColonna1")
        Me.CtrColonna1.Edificio = Nothing
        Me.CtrColonna1.Modificato = False
        Me.CtrColonna1.Montante = Nothing
        Me.CtrColonna1.Name = "CtrColonna1"
        '
        'PanelTerminaleEmissione
        '
        Me.PanelTerminaleEmissione.Controls.Add(Me.CtrTerminaliDiPiano1)
        resources.ApplyResources(Me.PanelTerminaleEmissione, "PanelTerminaleEmissione")
        Me.PanelTerminaleEmissione.Name = "PanelTerminaleEmissione"
        '
        'CtrTerminaliDiPiano1
        '
        resources.ApplyResources(Me.CtrTerminaliDiPiano1, "CtrTerminaliDiPiano1")
        Me.CtrTerminaliDiPiano1.BackColor = System.Drawing.Color.White
        Me.CtrTerminaliDiPiano1.Edificio = Nothing
        Me.CtrTerminaliDiPiano1.Name = "CtrTerminaliDiPiano1"
        Me.CtrTerminaliDiPiano1.Terminale = Nothing
        '
        'PanelDistribuzione
        '
        Me.PanelDistribuzione.Controls.Add(Me.CtrDistribuzione1)
        resources.ApplyResources(Me.PanelDistribuzione, "PanelDistribuzione")
        Me.PanelDistribuzione.Name = "PanelDistribuzione"
        '
        'CtrDistribuzione1
        '
        Me.CtrDistribuzione1.BackColor = System.Drawing.Color.White
        Me.CtrDistribuzione1.Distribuzione = Nothing
        resources.ApplyResources(Me.CtrDistribuzione1, "CtrDistribuzione1")
        Me.CtrDistribuzione1.Edificio = Nothing
        Me.CtrDistribuzione1.Modificato = False
        Me.CtrDistribuzione1.Name = "CtrDistribuzione1"
        '
        'PanelStagione_TutteUI
        '
        Me.PanelStagione_TutteUI.BackColor = System.Drawing.Color.White
        Me.PanelStagione_TutteUI.Controls.Add(Me.CtrStagione_TutteUI1)
        resources.ApplyResources(Me.PanelStagione_TutteUI, "PanelStagione_TutteUI")
        Me.PanelStagione_TutteUI.Name = "PanelStagione_TutteUI"
        '
        'CtrStagione_TutteUI1
        '
        resources.ApplyResources(Me.CtrStagione_TutteUI1, "CtrStagione_TutteUI1")
        Me.CtrStagione_TutteUI1.BackColor = System.Drawing.Color.White
        Me.CtrStagione_TutteUI1.Edificio = Nothing
        Me.CtrStagione_TutteUI1.Modificato = False
        Me.CtrStagione_TutteUI1.Name = "CtrStagione_TutteUI1"
        Me.CtrStagione_TutteUI1.Stagione = Nothing
        '
        'PanelContabilizzazione_Millesimi
        '
        Me.PanelContabilizzazione_Millesimi.Controls.Add(Me.CtrContabilizzazione_Millesimi1)
        resources.ApplyResources(Me.PanelContabilizzazione_Millesimi, "PanelContabilizzazione_Millesimi")
        Me.PanelContabilizzazione_Millesimi.Name = "PanelContabilizzazione_Millesimi"
        '
        'CtrContabilizzazione_Millesimi1
        '
        resources.ApplyResources(Me.CtrContabilizzazione_Millesimi1, "CtrContabilizzazione_Millesimi1")
        Me.CtrContabilizzazione_Millesimi1.Name = "CtrContabilizzazione_Millesimi1"
        '
        'PanelContabilizzazione_UI
        '
        Me.PanelContabilizzazione_UI.Controls.Add(Me.CtrContabilizzazione_UI1)
        resources.ApplyResources(Me.PanelContabilizzazione_UI, "PanelContabilizzazione_UI")
        Me.PanelContabilizzazione_UI.Name = "PanelContabilizzazione_UI"
        '
        'CtrContabilizzazione_UI1
        '
        Me.CtrContabilizzazione_UI1.Appartamento = Nothing
        resources.ApplyResources(Me.CtrContabilizzazione_UI1, "CtrContabilizzazione_UI1")
        Me.CtrContabilizzazione_UI1.BackColor = System.Drawing.Color.White
        Me.CtrContabilizzazione_UI1.Name = "CtrContabilizzazione_UI1"
        '
        'PanelStagione_LocaliCollettivi
        '
        Me.PanelStagione_LocaliCollettivi.Controls.Add(Me.CtrStagione_UI_Collettivi1)
        resources.ApplyResources(Me.PanelStagione_LocaliCollettivi, "PanelStagione_LocaliCollettivi")
        Me.PanelStagione_LocaliCollettivi.Name = "PanelStagione_LocaliCollettivi"
        '
        'CtrStagione_UI_Collettivi1
        '
        Me.CtrStagione_UI_Collettivi1.Appartamento = Nothing
        resources.ApplyResources(Me.CtrStagione_UI_Collettivi1, "CtrStagione_UI_Collettivi1")
        Me.CtrStagione_UI_Collettivi1.BackColor = System.Drawing.Color.White
        Me.CtrStagione_UI_Collettivi1.Name = "CtrStagione_UI_Collettivi1"
        Me.CtrStagione_UI_Collettivi1.Stagione = Nothing
        '
        'PanelStagione_UI
        '
        Me.PanelStagione_UI.Controls.Add(Me.CtrStagione_UI1)
        resources.ApplyResources(Me.PanelStagione_UI, "PanelStagione_UI")
        Me.PanelStagione_UI.Name = "PanelStagione_UI"
        '
        'CtrStagione_UI1
        '
        Me.CtrStagione_UI1.Appartamento = Nothing
        resources.ApplyResources(Me.CtrStagione_UI1, "CtrStagione_UI1")
        Me.CtrStagione_UI1.BackColor = System.Drawing.Color.White
        Me.CtrStagione_UI1.Name = "CtrStagione_UI1"
        Me.CtrStagione_UI1.Stagione = Nothing
        '
        'PanelStagione_Generatori
        '
        Me.PanelStagione_Generatori.Controls.Add(Me.CtrStagione_Generatori1)
        resources.ApplyResources(Me.PanelStagione_Generatori, "PanelStagione_Generatori")
        Me.PanelStagione_Generatori.Name = "PanelStagione_Generatori"
        '
        'CtrStagione_Generatori1
        '
        resources.ApplyResources(Me.CtrStagione_Generatori1, "CtrStagione_Generatori1")
        Me.CtrStagione_Generatori1.BackColor = System.Drawing.Color.White
        Me.CtrStagione_Generatori1.Generatore = Nothing
        Me.CtrStagione_Generatori1.Name = "CtrStagione_Generatori1"
        Me.CtrStagione_Generatori1.Stagione = Nothing
        '
        'PanelStagione_Vettori
        '
        Me.PanelStagione_Vettori.Controls.Add(Me.CtrStagione_Vettori1)
        resources.ApplyResources(Me.PanelStagione_Vettori, "PanelStagione_Vettori")
        Me.PanelStagione_Vettori.Name = "PanelStagione_Vettori"
        '
        'CtrStagione_Vettori1
        '
        resources.ApplyResources(Me.CtrStagione_Vettori1, "CtrStagione_Vettori1")
        Me.CtrStagione_Vettori1.BackColor = System.Drawing.Color.White
        Me.CtrStagione_Vettori1.Name = "CtrStagione_Vettori1"
        Me.CtrStagione_Vettori1.Stagione = Nothing
        Me.CtrStagione_Vettori1.Vettore = Nothing
        '
        'PanelStagione
        '
        Me.PanelStagione.Controls.Add(Me.CtrStagione1)
        resources.ApplyResources(Me.PanelStagione, "PanelStagione")
        Me.PanelStagione.Name = "PanelStagione"
        '
        'CtrStagione1
        '
        resources.ApplyResources(Me.CtrStagione1, "CtrStagione1")
        Me.CtrStagione1.BackColor = System.Drawing.Color.White
        Me.CtrStagione1.Name = "CtrStagione1"
        Me.CtrStagione1.Stagione = Nothing
        '
        'PanelGeneratore
        '
        Me.PanelGeneratore.Controls.Add(Me.CtrContabilizzazione_Generatore1)
        resources.ApplyResources(Me.PanelGeneratore, "PanelGeneratore")
        Me.PanelGeneratore.Name = "PanelGeneratore"
        '
        'CtrContabilizzazione_Generatore1
        '
        resources.ApplyResources(Me.CtrContabilizzazione_Generatore1, "CtrContabilizzazione_Generatore1")
        Me.CtrContabilizzazione_Generatore1.BackColor = System.Drawing.Color.White
        Me.CtrContabilizzazione_Generatore1.Generatore = Nothing
        Me.CtrContabilizzazione_Generatore1.Name = "CtrContabilizzazione_Generatore1"
        '
        'PanelVettore
        '
        Me.PanelVettore.Controls.Add(Me.CtrContabilizzazione_Vettore1)
        resources.ApplyResources(Me.PanelVettore, "PanelVettore")
        Me.PanelVettore.Name = "PanelVettore"
        '
        'CtrContabilizzazione_Vettore1
        '
        resources.ApplyResources(Me.CtrContabilizzazione_Vettore1, "CtrContabilizzazione_Vettore1")
        Me.CtrContabilizzazione_Vettore1.BackColor = System.Drawing.Color.White
        Me.CtrContabilizzazione_Vettore1.Name = "CtrContabilizzazione_Vettore1"
        Me.CtrContabilizzazione_Vettore1.Vettore = Nothing
        '
        'PanelContabilizzazione_Contabilizzazione
        '
        Me.PanelContabilizzazione_Contabilizzazione.Controls.Add(Me.CtrContabilizzazione_Contabilizzazione1)
        resources.ApplyResources(Me.PanelContabilizzazione_Contabilizzazione, "PanelContabilizzazione_Contabilizzazione")
        Me.PanelContabilizzazione_Contabilizzazione.Name = "PanelContabilizzazione_Contabilizzazione"
        '
        'CtrContabilizzazione_Contabilizzazione1
        '
        resources.ApplyResources(Me.CtrContabilizzazione_Contabilizzazione1, "CtrContabilizzazione_Contabilizzazione1")
        Me.CtrContabilizzazione_Contabilizzazione1.BackColor = System.Drawing.Color.White
        Me.CtrContabilizzazione_Contabilizzazione1.Name = "CtrContabilizzazione_Contabilizzazione1"
        '
        'PanelContabilizzazione
        '
        Me.PanelContabilizzazione.Controls.Add(Me.CtrContabilizzazione_DatiGenerali1)
        resources.ApplyResources(Me.PanelContabilizzazione, "PanelContabilizzazione")
        Me.PanelContabilizzazione.Name = "PanelContabilizzazione"
        '
        'CtrContabilizzazione_DatiGenerali1
        '
        resources.ApplyResources(Me.CtrContabilizzazione_DatiGenerali1, "CtrContabilizzazione_DatiGenerali1")
        Me.CtrContabilizzazione_DatiGenerali1.BackColor = System.Drawing.Color.White
        Me.CtrContabilizzazione_DatiGenerali1.Condominio = Nothing
        Me.CtrContabilizzazione_DatiGenerali1.Name = "CtrContabilizzazione_DatiGenerali1"
        '
        'PanelAmbiente
        '
        Me.PanelAmbiente.Controls.Add(Me.CtrAmbiente1)
        resources.ApplyResources(Me.PanelAmbiente, "PanelAmbiente")
        Me.PanelAmbiente.Name = "PanelAmbiente"
        '
        'CtrAmbiente1
        '
        Me.CtrAmbiente1.Ambiente = Nothing
        resources.ApplyResources(Me.CtrAmbiente1, "CtrAmbiente1")
        Me.CtrAmbiente1.BackColor = System.Drawing.Color.White
        Me.CtrAmbiente1.Name = "CtrAmbiente1"
        '
        'PanelEdificio
        '
        Me.PanelEdificio.Controls.Add(Me.CtrEdificio1)
        resources.ApplyResources(Me.PanelEdificio, "PanelEdificio")
        Me.PanelEdificio.Name = "PanelEdificio"
        '
        'CtrEdificio1
        '
        resources.ApplyResources(Me.CtrEdificio1, "CtrEdificio1")
        Me.CtrEdificio1.BackColor = System.Drawing.Color.White
        Me.CtrEdificio1.Edificio = Nothing
        Me.CtrEdificio1.Name = "CtrEdificio1"
        '
        'PanelAppartamento
        '
        Me.PanelAppartamento.Controls.Add(Me.CtrAppartamento1)
        resources.ApplyResources(Me.PanelAppartamento, "PanelAppartamento")
        Me.PanelAppartamento.Name = "PanelAppartamento"
        '
        'CtrAppartamento1
        '
        Me.CtrAppartamento1.Appartamento = Nothing
        resources.ApplyResources(Me.CtrAppartamento1, "CtrAppartamento1")
        Me.CtrAppartamento1.BackColor = System.Drawing.Color.White
        Me.CtrAppartamento1.Edificio = Nothing
        Me.CtrAppartamento1.Name = "CtrAppartamento1"
        '
        'PanelRadiatori
        '
        Me.PanelRadiatori.Controls.Add(Me.CtrRadiatore1)
        Me.PanelRadiatori.Controls.Add(Me.PanelRadiatori_Titolo)
        resources.ApplyResources(Me.PanelRadiatori, "PanelRadiatori")
        Me.PanelRadiatori.Name = "PanelRadiatori"
        '
        'CtrRadiatore1
        '
        resources.ApplyResources(Me.CtrRadiatore1, "CtrRadiatore1")
        Me.CtrRadiatore1.BackColor = System.Drawing.Color.White
        Me.CtrRadiatore1.Name = "CtrRadiatore1"
        Me.CtrRadiatore1.Radiatore = Nothing
        '
        'PanelRadiatori_Titolo
        '
        Me.PanelRadiatori_Titolo.BackColor = System.Drawing.Color.White
        Me.PanelRadiatori_Titolo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRadiatori_Titolo.Controls.Add(Me.lblLocale)
        resources.ApplyResources(Me.PanelRadiatori_Titolo, "PanelRadiatori_Titolo")
        Me.PanelRadiatori_Titolo.Name = "PanelRadiatori_Titolo"
        '
        'lblLocale
        '
        resources.ApplyResources(Me.lblLocale, "lblLocale")
        Me.lblLocale.BackColor = System.Drawing.Color.Transparent
        Me.lblLocale.ForeColor = System.Drawing.Color.Gray
        Me.lblLocale.Name = "lblLocale"
        '
        'PanelCondominio
        '
        Me.PanelCondominio.Controls.Add(Me.CtrCondominio1)
        resources.ApplyResources(Me.PanelCondominio, "PanelCondominio")
        Me.PanelCondominio.Name = "PanelCondominio"
        '
        'CtrCondominio1
        '
        resources.ApplyResources(Me.CtrCondominio1, "CtrCondominio1")
        Me.CtrCondominio1.BackColor = System.Drawing.Color.White
        Me.CtrCondominio1.Name = "CtrCondominio1"
        '
        'PanelSpese
        '
        Me.PanelSpese.Controls.Add(Me.CtrStagione_Risultati1)
        resources.ApplyResources(Me.PanelSpese, "PanelSpese")
        Me.PanelSpese.Name = "PanelSpese"
        '
        'CtrStagione_Risultati1
        '
        resources.ApplyResources(Me.CtrStagione_Risultati1, "CtrStagione_Risultati1")
        Me.CtrStagione_Risultati1.BackColor = System.Drawing.Color.White
        Me.CtrStagione_Risultati1.Name = "CtrStagione_Risultati1"
        Me.CtrStagione_Risultati1.Stagione = Nothing
        '
        'PanelTermoregolazione
        '
        Me.PanelTermoregolazione.Controls.Add(Me.CtrTermoregolazione1)
        resources.ApplyResources(Me.PanelTermoregolazione, "PanelTermoregolazione")
        Me.PanelTermoregolazione.Name = "PanelTermoregolazione"
        '
        'CtrTermoregolazione1
        '
        resources.ApplyResources(Me.CtrTermoregolazione1, "CtrTermoregolazione1")
        Me.CtrTermoregolazione1.BackColor = System.Drawing.Color.White
        Me.CtrTermoregolazione1.Name = "CtrTermoregolazione1"
        '
        'ItemPanelHelp
        '
        '
        '
        '
        Me.ItemPanelHelp.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanelHelp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanelHelp.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ItemPanelHelp, "ItemPanelHelp")
        Me.ItemPanelHelp.DragDropSupport = True
        Me.ItemPanelHelp.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanelHelp.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanelHelp.Name = "ItemPanelHelp"
        '
        'frmMAIN
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BottomLeftCornerSize = 0
        Me.BottomRightCornerSize = 0
        Me.Controls.Add(Me.superTabControl1)
        Me.Controls.Add(Me.ItemPanelHelp)
        Me.Controls.Add(Me.gridAppa)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.EnableGlass = False
        Me.KeyPreview = True
        Me.Name = "frmMAIN"
        Me.TopLeftCornerSize = 0
        Me.TopRightCornerSize = 0
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.superTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.superTabControl1.ResumeLayout(False)
        Me.superTabControlPanel1.ResumeLayout(False)
        Me.panelEx2.ResumeLayout(False)
        Me.panelEx1.ResumeLayout(False)
        Me.RibbonControl1.ResumeLayout(False)
        Me.RibbonControl1.PerformLayout()
        Me.RibbonPanelCondo.ResumeLayout(False)
        Me.RibbonPanelRipartizioneSpese.ResumeLayout(False)
        Me.RibbonPanelTermoregolazione.ResumeLayout(False)
        Me.RibbonPanelContabilizzazione.ResumeLayout(False)
        Me.RibbonPanelHome.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.gridAppa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.PanelTermoregolazione_Risultati.ResumeLayout(False)
        Me.PanelColonna.ResumeLayout(False)
        Me.PanelTerminaleEmissione.ResumeLayout(False)
        Me.PanelDistribuzione.ResumeLayout(False)
        Me.PanelStagione_TutteUI.ResumeLayout(False)
        Me.PanelContabilizzazione_Millesimi.ResumeLayout(False)
        Me.PanelContabilizzazione_UI.ResumeLayout(False)
        Me.PanelStagione_LocaliCollettivi.ResumeLayout(False)
        Me.PanelStagione_UI.ResumeLayout(False)
        Me.PanelStagione_Generatori.ResumeLayout(False)
        Me.PanelStagione_Vettori.ResumeLayout(False)
        Me.PanelStagione.ResumeLayout(False)
        Me.PanelGeneratore.ResumeLayout(False)
        Me.PanelVettore.ResumeLayout(False)
        Me.PanelContabilizzazione_Contabilizzazione.ResumeLayout(False)
        Me.PanelContabilizzazione.ResumeLayout(False)
        Me.PanelAmbiente.ResumeLayout(False)
        Me.PanelEdificio.ResumeLayout(False)
        Me.PanelAppartamento.ResumeLayout(False)
        Me.PanelRadiatori.ResumeLayout(False)
        Me.PanelRadiatori_Titolo.ResumeLayout(False)
        Me.PanelRadiatori_Titolo.PerformLayout()
        Me.PanelCondominio.ResumeLayout(False)
        Me.PanelSpese.ResumeLayout(False)
        Me.PanelTermoregolazione.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
