Imports DevComponents.DotNetBar

Partial Class frmMain
    Inherits DevComponents.DotNetBar.RibbonForm

    'NOTE: il codice che segue è richiesto da Progettazione Windows Form
    'Può essere modificato in Progettazione Windows Form.  
    'Non modificarlo mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim SuperTabColorTable1 As DevComponents.DotNetBar.Rendering.SuperTabColorTable = New DevComponents.DotNetBar.Rendering.SuperTabColorTable()
        Dim SuperTabLinearGradientColorTable1 As DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable = New DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripSnaps = New System.Windows.Forms.ToolStripSplitButton()
        Me.GrigliaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OggettiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrtoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MagneticoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFAQ = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderTutorials = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderProgramma = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderProgetti = New System.Windows.Forms.ToolStripStatusLabel()
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanel1 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarRelazione_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarRelazione_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnRelazione_Anagrafica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRelazione_DatiStudio = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelContabilizzazione = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarStampa_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarStampa_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnStampa_Relazione = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.butStampa_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelTermoregolazione = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarCalcolo_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCalcolo_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnCalcolo_Analizza = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Esporta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Esporta_XLS = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Esporta_DXF = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Esporta_EMF = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Relazione = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Stampa_Raster = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Stampa_vector = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Img = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarCalcolo_Visualizza = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnCalcolo_Calcolo_PSI = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Calcolo_Muffa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Visualizza_T = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Visualizza_T_Temp = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Visualizza_T_FiX = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Visualizza_T_FiY = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Visualizza_Mesh_T = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Visualizza_Mesh = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Visualizza_Frecce = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Visualizza_Function_Plot = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarCalcolo_Calcolo = New DevComponents.DotNetBar.RibbonBar()
        Me.btnCalcolo_Condizioni = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Calcolo = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelCondo = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarDisegna_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarDisegno_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnDisegno_Analizza = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Importa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Multi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Print = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Stampa_Raster = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Stampa_Vector = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Esporta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Esporta_XLS = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Esporta_DWG = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Esporta_EMF = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Archivio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_SalvaImg = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarDisegno_Calcolo = New DevComponents.DotNetBar.RibbonBar()
        Me.btnDisegno_CC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_CC_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_CC_Inverti = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarDisegno_Visualizza = New DevComponents.DotNetBar.RibbonBar()
        Me.btnDisegno_Visualizza = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Visualizza_ColoriReali = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Visualizza_ColoriLambda = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Visualizza_ColoriMu = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Visualizza_NonAssegnati = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Visualizza_ColoriWireFrame = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Visualizza_ScalaQuote_cm = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Visualizza_ScalaQuote_m = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Visualizza_ScalaQuote_mm = New DevComponents.DotNetBar.ButtonItem()
        Me.SliderItem1 = New DevComponents.DotNetBar.SliderItem()
        Me.RibbonBarDisegna_Disegna = New DevComponents.DotNetBar.RibbonBar()
        Me.btnDisegno_disegna_Poligono = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_disegna_Poligono_Qualunque = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_disegna_Poligono_rettangolo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_disegna_Poligono_T = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_disegna_Poligono_L = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_disegna_Poligono_Cerchio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_disegna_Poligono_U = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_disegna_Poligono_LineaCostruzione = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Disegna_LCalcolo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Disegna_LCalcolo_Elle = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Disegna_LCalcolo_U = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Disegna_LCalcolo_VideTutorial = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Disegna_CC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Disegna_Infittimento = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Callout = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Testo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Strumenti_Unisci = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Strumenti_Taglia = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Strumenti_Taglia_due = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Strumenti_Taglia_uno = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Strumenti_Taglia_segmento = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Strumenti_Taglia_segmento_video = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Misura = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_MisuraU = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Snap = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Snap_Griglia = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Snap_Disegno = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Snap_Ortho = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Snap_XY = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Snap_Vicino = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarDisegno_Modifica = New DevComponents.DotNetBar.RibbonBar()
        Me.btnDisegno_Seleziona = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Seleziona_Uno = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Seleziona_Tutto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Seleziona_Finestra = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Seleziona_Rettangolo = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer5 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnDisegno_Modifica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnDisegno_Undo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Redo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Copia = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Copia_Strati = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Copia_Attributi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Incolla = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Incolla_Elemento = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Incolla_Proprietà = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Ruota = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Ruota_90 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Ruota_meno90 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Ruota_Angolo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Specchia = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Specchia_X = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Specchia_Y = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Specchia_45 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Specchia_meno_45 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Specchia_Generico = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Trasla = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Trasla_PuntoPunto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Trasla_Dati = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Estendi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Estendi_Estendi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Estendi_videoTutorial = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarDisegno_Nuovo = New DevComponents.DotNetBar.RibbonBar()
        Me.btnDisegno_Wizard = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRelazione_Filmato = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelHome = New DevComponents.DotNetBar.RibbonPanel()
        Me.Ribbonbar_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarHome_Supporto = New DevComponents.DotNetBar.RibbonBar()
        Me.btnHome_Manuale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_FreqAQ = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_NewsSito = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_Videocorso = New DevComponents.DotNetBar.ButtonItem()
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
        Me.btnSuperTab_Condividi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_VideoCORSO = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Note = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem()
        Me.btnSuperTab_Licenza = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Esci = New DevComponents.DotNetBar.ButtonItem()
        Me.TABHome = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABRelazione = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABDisegno = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABCalcolo = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABStampa = New DevComponents.DotNetBar.RibbonTabItem()
        Me.btnHelp = New DevComponents.DotNetBar.ButtonItem()
        Me.btnQuick_Precedente = New DevComponents.DotNetBar.ButtonItem()
        Me.btnQuick_Next = New DevComponents.DotNetBar.ButtonItem()
        Me.btnQuick_Elenco = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_New = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ItemPanelHelp = New DevComponents.DotNetBar.ItemPanel()
        Me.ItemPanelNav = New DevComponents.DotNetBar.ItemPanel()
        Me.ItemPanel1 = New DevComponents.DotNetBar.ItemPanel()
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer8 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer9 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer10 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer11 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer12 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer13 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer14 = New DevComponents.DotNetBar.ItemContainer()
        Me.PanelNavMain = New System.Windows.Forms.Panel()
        Me.PanelNavTop = New System.Windows.Forms.Panel()
        Me.PanelNavFilters = New System.Windows.Forms.Panel()
        Me.ButtonX10 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX9 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX8 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX7 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX6 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX5 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX4 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX3 = New DevComponents.DotNetBar.ButtonX()
        Me.btnNavFiltro = New DevComponents.DotNetBar.ButtonX()
        Me.btnFiltro_Tutti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltro_Nessuno = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltro_Inverti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnNavAZ = New DevComponents.DotNetBar.ButtonX()
        Me.PanelNavTopTop = New System.Windows.Forms.Panel()
        Me.btnNavClose = New DevComponents.DotNetBar.ButtonX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CtrErrori1 = New PONTITERMICI.ctrErrori()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusStrip1.SuspendLayout()
        Me.RibbonControl1.SuspendLayout()
        Me.RibbonPanel1.SuspendLayout()
        Me.RibbonPanelContabilizzazione.SuspendLayout()
        Me.RibbonPanelTermoregolazione.SuspendLayout()
        Me.RibbonPanelCondo.SuspendLayout()
        Me.RibbonPanelHome.SuspendLayout()
        CType(Me.superTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.superTabControl1.SuspendLayout()
        Me.superTabControlPanel1.SuspendLayout()
        Me.panelEx2.SuspendLayout()
        Me.panelEx1.SuspendLayout()
        Me.ItemPanelNav.SuspendLayout()
        Me.PanelNavMain.SuspendLayout()
        Me.PanelNavTop.SuspendLayout()
        Me.PanelNavFilters.SuspendLayout()
        Me.PanelNavTopTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lblStatus, Me.ProgressBar, Me.ToolStripSnaps, Me.ToolStripStatusLabel2, Me.linkFAQ, Me.linkFolderTutorials, Me.linkFolderProgramma, Me.linkFolderProgetti})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabel1.LinkColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Spring = True
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.ForeColor = System.Drawing.Color.Black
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
        'ToolStripSnaps
        '
        Me.ToolStripSnaps.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GrigliaToolStripMenuItem, Me.OggettiToolStripMenuItem, Me.OrtoToolStripMenuItem, Me.MagneticoToolStripMenuItem, Me.AltroToolStripMenuItem})
        resources.ApplyResources(Me.ToolStripSnaps, "ToolStripSnaps")
        Me.ToolStripSnaps.Name = "ToolStripSnaps"
        '
        'GrigliaToolStripMenuItem
        '
        resources.ApplyResources(Me.GrigliaToolStripMenuItem, "GrigliaToolStripMenuItem")
        Me.GrigliaToolStripMenuItem.Name = "GrigliaToolStripMenuItem"
        '
        'OggettiToolStripMenuItem
        '
        Me.OggettiToolStripMenuItem.Name = "OggettiToolStripMenuItem"
        resources.ApplyResources(Me.OggettiToolStripMenuItem, "OggettiToolStripMenuItem")
        '
        'OrtoToolStripMenuItem
        '
        Me.OrtoToolStripMenuItem.Name = "OrtoToolStripMenuItem"
        resources.ApplyResources(Me.OrtoToolStripMenuItem, "OrtoToolStripMenuItem")
        '
        'MagneticoToolStripMenuItem
        '
        Me.MagneticoToolStripMenuItem.Name = "MagneticoToolStripMenuItem"
        resources.ApplyResources(Me.MagneticoToolStripMenuItem, "MagneticoToolStripMenuItem")
        '
        'AltroToolStripMenuItem
        '
        Me.AltroToolStripMenuItem.Name = "AltroToolStripMenuItem"
        resources.ApplyResources(Me.AltroToolStripMenuItem, "AltroToolStripMenuItem")
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        '
        'linkFAQ
        '
        Me.linkFAQ.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFAQ, "linkFAQ")
        Me.linkFAQ.ForeColor = System.Drawing.Color.Black
        Me.linkFAQ.IsLink = True
        Me.linkFAQ.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFAQ.LinkColor = System.Drawing.Color.Black
        Me.linkFAQ.Name = "linkFAQ"
        '
        'linkFolderTutorials
        '
        Me.linkFolderTutorials.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFolderTutorials, "linkFolderTutorials")
        Me.linkFolderTutorials.ForeColor = System.Drawing.Color.Black
        Me.linkFolderTutorials.IsLink = True
        Me.linkFolderTutorials.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFolderTutorials.LinkColor = System.Drawing.Color.Black
        Me.linkFolderTutorials.Name = "linkFolderTutorials"
        '
        'linkFolderProgramma
        '
        Me.linkFolderProgramma.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFolderProgramma, "linkFolderProgramma")
        Me.linkFolderProgramma.ForeColor = System.Drawing.Color.Black
        Me.linkFolderProgramma.IsLink = True
        Me.linkFolderProgramma.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFolderProgramma.LinkColor = System.Drawing.Color.Black
        Me.linkFolderProgramma.Name = "linkFolderProgramma"
        '
        'linkFolderProgetti
        '
        Me.linkFolderProgetti.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFolderProgetti, "linkFolderProgetti")
        Me.linkFolderProgetti.ForeColor = System.Drawing.Color.Black
        Me.linkFolderProgetti.IsLink = True
        Me.linkFolderProgetti.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFolderProgetti.LinkColor = System.Drawing.Color.Black
        Me.linkFolderProgetti.Name = "linkFolderProgetti"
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
        Me.RibbonControl1.CaptionFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.RibbonControl1.CaptionVisible = True
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel1)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelContabilizzazione)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelTermoregolazione)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelCondo)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelHome)
        Me.RibbonControl1.FadeEffect = False
        Me.RibbonControl1.ForeColor = System.Drawing.Color.Black
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ApplicationButton1, Me.TABHome, Me.TABRelazione, Me.TABDisegno, Me.TABCalcolo, Me.TABStampa, Me.btnHelp, Me.btnQuick_Precedente, Me.btnQuick_Next, Me.btnQuick_Elenco})
        Me.RibbonControl1.KeyTipsFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.RibbonControl1.MouseWheelTabScrollEnabled = False
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.QuickToolbarItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnTop_New, Me.btnTop_Apri, Me.btnTop_Salva})
        Me.RibbonControl1.RibbonStripFont = New System.Drawing.Font("Segoe UI", 10.0!)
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
        Me.RibbonControl1.TabGroupHeight = 22
        Me.RibbonControl1.TitleText = "TERMOLOG - Modulo PONTI TERMICI"
        Me.RibbonControl1.UseCustomizeDialog = False
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanel1.Controls.Add(Me.RibbonBarRelazione_Last)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBarRelazione_Strumenti)
        resources.ApplyResources(Me.RibbonPanel1, "RibbonPanel1")
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.StretchLastRibbonBar = True
        '
        '
        '
        Me.RibbonPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarRelazione_Last
        '
        Me.RibbonBarRelazione_Last.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarRelazione_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarRelazione_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarRelazione_Last, "RibbonBarRelazione_Last")
        Me.RibbonBarRelazione_Last.DragDropSupport = True
        Me.RibbonBarRelazione_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarRelazione_Last.Name = "RibbonBarRelazione_Last"
        Me.RibbonBarRelazione_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarRelazione_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarRelazione_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarRelazione_Strumenti
        '
        Me.RibbonBarRelazione_Strumenti.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarRelazione_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarRelazione_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarRelazione_Strumenti, "RibbonBarRelazione_Strumenti")
        Me.RibbonBarRelazione_Strumenti.DragDropSupport = True
        Me.RibbonBarRelazione_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_Anagrafica, Me.btnRelazione_DatiStudio})
        Me.RibbonBarRelazione_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarRelazione_Strumenti.Name = "RibbonBarRelazione_Strumenti"
        Me.RibbonBarRelazione_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarRelazione_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarRelazione_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_Anagrafica
        '
        Me.btnRelazione_Anagrafica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRelazione_Anagrafica.Image = CType(resources.GetObject("btnRelazione_Anagrafica.Image"), System.Drawing.Image)
        Me.btnRelazione_Anagrafica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRelazione_Anagrafica.Name = "btnRelazione_Anagrafica"
        Me.btnRelazione_Anagrafica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnRelazione_Anagrafica, "btnRelazione_Anagrafica")
        '
        'btnRelazione_DatiStudio
        '
        Me.btnRelazione_DatiStudio.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRelazione_DatiStudio.Image = CType(resources.GetObject("btnRelazione_DatiStudio.Image"), System.Drawing.Image)
        Me.btnRelazione_DatiStudio.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRelazione_DatiStudio.Name = "btnRelazione_DatiStudio"
        resources.ApplyResources(Me.btnRelazione_DatiStudio, "btnRelazione_DatiStudio")
        Me.btnRelazione_DatiStudio.SubItemsExpandWidth = 14
        '
        'RibbonPanelContabilizzazione
        '
        Me.RibbonPanelContabilizzazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanelContabilizzazione.Controls.Add(Me.RibbonBarStampa_Last)
        Me.RibbonPanelContabilizzazione.Controls.Add(Me.RibbonBarStampa_Strumenti)
        resources.ApplyResources(Me.RibbonPanelContabilizzazione, "RibbonPanelContabilizzazione")
        Me.RibbonPanelContabilizzazione.Name = "RibbonPanelContabilizzazione"
        Me.RibbonPanelContabilizzazione.StretchLastRibbonBar = True
        '
        '
        '
        Me.RibbonPanelContabilizzazione.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonPanelContabilizzazione.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonPanelContabilizzazione.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarStampa_Last
        '
        Me.RibbonBarStampa_Last.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarStampa_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarStampa_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_Last, "RibbonBarStampa_Last")
        Me.RibbonBarStampa_Last.DragDropSupport = True
        Me.RibbonBarStampa_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_Last.Name = "RibbonBarStampa_Last"
        Me.RibbonBarStampa_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarStampa_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarStampa_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarStampa_Strumenti
        '
        Me.RibbonBarStampa_Strumenti.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarStampa_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarStampa_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_Strumenti, "RibbonBarStampa_Strumenti")
        Me.RibbonBarStampa_Strumenti.DragDropSupport = True
        Me.RibbonBarStampa_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampa_Relazione, Me.btnStampa_Salva, Me.btnStampa_Elimina, Me.btnStampa_Stampa, Me.butStampa_Opzioni})
        Me.RibbonBarStampa_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_Strumenti.Name = "RibbonBarStampa_Strumenti"
        Me.RibbonBarStampa_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarStampa_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarStampa_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnStampa_Relazione
        '
        Me.btnStampa_Relazione.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_Relazione.Image = CType(resources.GetObject("btnStampa_Relazione.Image"), System.Drawing.Image)
        Me.btnStampa_Relazione.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Relazione.Name = "btnStampa_Relazione"
        resources.ApplyResources(Me.btnStampa_Relazione, "btnStampa_Relazione")
        Me.btnStampa_Relazione.SubItemsExpandWidth = 14
        '
        'btnStampa_Salva
        '
        Me.btnStampa_Salva.BeginGroup = True
        Me.btnStampa_Salva.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_Salva.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Salva.Name = "btnStampa_Salva"
        Me.btnStampa_Salva.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Salva, "btnStampa_Salva")
        '
        'btnStampa_Elimina
        '
        Me.btnStampa_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Elimina.Name = "btnStampa_Elimina"
        Me.btnStampa_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Elimina, "btnStampa_Elimina")
        '
        'btnStampa_Stampa
        '
        Me.btnStampa_Stampa.BeginGroup = True
        Me.btnStampa_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Stampa.Name = "btnStampa_Stampa"
        Me.btnStampa_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Stampa, "btnStampa_Stampa")
        '
        'butStampa_Opzioni
        '
        Me.butStampa_Opzioni.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampa_Opzioni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butStampa_Opzioni.Name = "butStampa_Opzioni"
        Me.butStampa_Opzioni.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampa_Opzioni, "butStampa_Opzioni")
        '
        'RibbonPanelTermoregolazione
        '
        Me.RibbonPanelTermoregolazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanelTermoregolazione.Controls.Add(Me.RibbonBarCalcolo_Last)
        Me.RibbonPanelTermoregolazione.Controls.Add(Me.RibbonBarCalcolo_Strumenti)
        Me.RibbonPanelTermoregolazione.Controls.Add(Me.RibbonBarCalcolo_Visualizza)
        Me.RibbonPanelTermoregolazione.Controls.Add(Me.RibbonBarCalcolo_Calcolo)
        resources.ApplyResources(Me.RibbonPanelTermoregolazione, "RibbonPanelTermoregolazione")
        Me.RibbonPanelTermoregolazione.Name = "RibbonPanelTermoregolazione"
        Me.RibbonPanelTermoregolazione.StretchLastRibbonBar = True
        '
        '
        '
        Me.RibbonPanelTermoregolazione.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonPanelTermoregolazione.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonPanelTermoregolazione.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarCalcolo_Last
        '
        Me.RibbonBarCalcolo_Last.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarCalcolo_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCalcolo_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCalcolo_Last, "RibbonBarCalcolo_Last")
        Me.RibbonBarCalcolo_Last.DragDropSupport = True
        Me.RibbonBarCalcolo_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCalcolo_Last.Name = "RibbonBarCalcolo_Last"
        Me.RibbonBarCalcolo_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarCalcolo_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCalcolo_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarCalcolo_Strumenti
        '
        Me.RibbonBarCalcolo_Strumenti.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarCalcolo_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCalcolo_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCalcolo_Strumenti, "RibbonBarCalcolo_Strumenti")
        Me.RibbonBarCalcolo_Strumenti.DragDropSupport = True
        Me.RibbonBarCalcolo_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolo_Analizza, Me.btnCalcolo_Esporta, Me.btnCalcolo_Relazione, Me.btnCalcolo_Stampa, Me.btnCalcolo_Img})
        Me.RibbonBarCalcolo_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCalcolo_Strumenti.Name = "RibbonBarCalcolo_Strumenti"
        Me.RibbonBarCalcolo_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarCalcolo_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCalcolo_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCalcolo_Analizza
        '
        Me.btnCalcolo_Analizza.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Analizza.Image = CType(resources.GetObject("btnCalcolo_Analizza.Image"), System.Drawing.Image)
        Me.btnCalcolo_Analizza.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Analizza.Name = "btnCalcolo_Analizza"
        resources.ApplyResources(Me.btnCalcolo_Analizza, "btnCalcolo_Analizza")
        Me.btnCalcolo_Analizza.SubItemsExpandWidth = 14
        '
        'btnCalcolo_Esporta
        '
        Me.btnCalcolo_Esporta.AutoExpandOnClick = True
        Me.btnCalcolo_Esporta.BeginGroup = True
        Me.btnCalcolo_Esporta.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Esporta.Image = CType(resources.GetObject("btnCalcolo_Esporta.Image"), System.Drawing.Image)
        Me.btnCalcolo_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Esporta.Name = "btnCalcolo_Esporta"
        resources.ApplyResources(Me.btnCalcolo_Esporta, "btnCalcolo_Esporta")
        Me.btnCalcolo_Esporta.ShowSubItems = False
        Me.btnCalcolo_Esporta.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolo_Esporta_XLS, Me.btnCalcolo_Esporta_DXF, Me.btnCalcolo_Esporta_EMF})
        Me.btnCalcolo_Esporta.SubItemsExpandWidth = 14
        '
        'btnCalcolo_Esporta_XLS
        '
        Me.btnCalcolo_Esporta_XLS.Name = "btnCalcolo_Esporta_XLS"
        resources.ApplyResources(Me.btnCalcolo_Esporta_XLS, "btnCalcolo_Esporta_XLS")
        '
        'btnCalcolo_Esporta_DXF
        '
        Me.btnCalcolo_Esporta_DXF.Name = "btnCalcolo_Esporta_DXF"
        resources.ApplyResources(Me.btnCalcolo_Esporta_DXF, "btnCalcolo_Esporta_DXF")
        '
        'btnCalcolo_Esporta_EMF
        '
        Me.btnCalcolo_Esporta_EMF.Name = "btnCalcolo_Esporta_EMF"
        resources.ApplyResources(Me.btnCalcolo_Esporta_EMF, "btnCalcolo_Esporta_EMF")
        '
        'btnCalcolo_Relazione
        '
        Me.btnCalcolo_Relazione.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Relazione.Image = CType(resources.GetObject("btnCalcolo_Relazione.Image"), System.Drawing.Image)
        Me.btnCalcolo_Relazione.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Relazione.Name = "btnCalcolo_Relazione"
        resources.ApplyResources(Me.btnCalcolo_Relazione, "btnCalcolo_Relazione")
        Me.btnCalcolo_Relazione.SubItemsExpandWidth = 14
        '
        'btnCalcolo_Stampa
        '
        Me.btnCalcolo_Stampa.AutoExpandOnClick = True
        Me.btnCalcolo_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Stampa.Image = CType(resources.GetObject("btnCalcolo_Stampa.Image"), System.Drawing.Image)
        Me.btnCalcolo_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Stampa.Name = "btnCalcolo_Stampa"
        resources.ApplyResources(Me.btnCalcolo_Stampa, "btnCalcolo_Stampa")
        Me.btnCalcolo_Stampa.ShowSubItems = False
        Me.btnCalcolo_Stampa.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolo_Stampa_Raster, Me.btnCalcolo_Stampa_vector})
        Me.btnCalcolo_Stampa.SubItemsExpandWidth = 14
        '
        'btnCalcolo_Stampa_Raster
        '
        Me.btnCalcolo_Stampa_Raster.Name = "btnCalcolo_Stampa_Raster"
        resources.ApplyResources(Me.btnCalcolo_Stampa_Raster, "btnCalcolo_Stampa_Raster")
        '
        'btnCalcolo_Stampa_vector
        '
        Me.btnCalcolo_Stampa_vector.Name = "btnCalcolo_Stampa_vector"
        resources.ApplyResources(Me.btnCalcolo_Stampa_vector, "btnCalcolo_Stampa_vector")
        '
        'btnCalcolo_Img
        '
        Me.btnCalcolo_Img.BeginGroup = True
        Me.btnCalcolo_Img.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Img.Image = CType(resources.GetObject("btnCalcolo_Img.Image"), System.Drawing.Image)
        Me.btnCalcolo_Img.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Img.Name = "btnCalcolo_Img"
        resources.ApplyResources(Me.btnCalcolo_Img, "btnCalcolo_Img")
        Me.btnCalcolo_Img.SubItemsExpandWidth = 14
        '
        'RibbonBarCalcolo_Visualizza
        '
        Me.RibbonBarCalcolo_Visualizza.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarCalcolo_Visualizza.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCalcolo_Visualizza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Visualizza.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCalcolo_Visualizza, "RibbonBarCalcolo_Visualizza")
        Me.RibbonBarCalcolo_Visualizza.DragDropSupport = True
        Me.RibbonBarCalcolo_Visualizza.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer1, Me.btnCalcolo_Visualizza_T, Me.btnCalcolo_Visualizza_Mesh_T, Me.btnCalcolo_Visualizza_Mesh, Me.btnCalcolo_Visualizza_Frecce, Me.btnCalcolo_Visualizza_Function_Plot})
        Me.RibbonBarCalcolo_Visualizza.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCalcolo_Visualizza.Name = "RibbonBarCalcolo_Visualizza"
        Me.RibbonBarCalcolo_Visualizza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarCalcolo_Visualizza.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCalcolo_Visualizza.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer1
        '
        '
        '
        '
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolo_Calcolo_PSI, Me.btnCalcolo_Calcolo_Muffa})
        '
        '
        '
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.TitleVisible = False
        '
        'btnCalcolo_Calcolo_PSI
        '
        Me.btnCalcolo_Calcolo_PSI.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Calcolo_PSI.Checked = True
        Me.btnCalcolo_Calcolo_PSI.Image = CType(resources.GetObject("btnCalcolo_Calcolo_PSI.Image"), System.Drawing.Image)
        Me.btnCalcolo_Calcolo_PSI.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Calcolo_PSI.Name = "btnCalcolo_Calcolo_PSI"
        Me.btnCalcolo_Calcolo_PSI.OptionGroup = "Visualizza"
        resources.ApplyResources(Me.btnCalcolo_Calcolo_PSI, "btnCalcolo_Calcolo_PSI")
        Me.btnCalcolo_Calcolo_PSI.Stretch = True
        Me.btnCalcolo_Calcolo_PSI.SubItemsExpandWidth = 14
        '
        'btnCalcolo_Calcolo_Muffa
        '
        Me.btnCalcolo_Calcolo_Muffa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Calcolo_Muffa.Image = CType(resources.GetObject("btnCalcolo_Calcolo_Muffa.Image"), System.Drawing.Image)
        Me.btnCalcolo_Calcolo_Muffa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Calcolo_Muffa.Name = "btnCalcolo_Calcolo_Muffa"
        Me.btnCalcolo_Calcolo_Muffa.OptionGroup = "Visualizza"
        resources.ApplyResources(Me.btnCalcolo_Calcolo_Muffa, "btnCalcolo_Calcolo_Muffa")
        Me.btnCalcolo_Calcolo_Muffa.Stretch = True
        Me.btnCalcolo_Calcolo_Muffa.SubItemsExpandWidth = 14
        '
        'btnCalcolo_Visualizza_T
        '
        Me.btnCalcolo_Visualizza_T.AutoCheckOnClick = True
        Me.btnCalcolo_Visualizza_T.AutoExpandOnClick = True
        Me.btnCalcolo_Visualizza_T.BeginGroup = True
        Me.btnCalcolo_Visualizza_T.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Visualizza_T.Checked = True
        Me.btnCalcolo_Visualizza_T.Image = CType(resources.GetObject("btnCalcolo_Visualizza_T.Image"), System.Drawing.Image)
        Me.btnCalcolo_Visualizza_T.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Visualizza_T.Name = "btnCalcolo_Visualizza_T"
        Me.btnCalcolo_Visualizza_T.OptionGroup = "Visualizza"
        resources.ApplyResources(Me.btnCalcolo_Visualizza_T, "btnCalcolo_Visualizza_T")
        Me.btnCalcolo_Visualizza_T.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolo_Visualizza_T_Temp, Me.btnCalcolo_Visualizza_T_FiX, Me.btnCalcolo_Visualizza_T_FiY})
        Me.btnCalcolo_Visualizza_T.SubItemsExpandWidth = 14
        '
        'btnCalcolo_Visualizza_T_Temp
        '
        Me.btnCalcolo_Visualizza_T_Temp.Checked = True
        Me.btnCalcolo_Visualizza_T_Temp.Name = "btnCalcolo_Visualizza_T_Temp"
        resources.ApplyResources(Me.btnCalcolo_Visualizza_T_Temp, "btnCalcolo_Visualizza_T_Temp")
        '
        'btnCalcolo_Visualizza_T_FiX
        '
        Me.btnCalcolo_Visualizza_T_FiX.Name = "btnCalcolo_Visualizza_T_FiX"
        resources.ApplyResources(Me.btnCalcolo_Visualizza_T_FiX, "btnCalcolo_Visualizza_T_FiX")
        '
        'btnCalcolo_Visualizza_T_FiY
        '
        Me.btnCalcolo_Visualizza_T_FiY.Name = "btnCalcolo_Visualizza_T_FiY"
        resources.ApplyResources(Me.btnCalcolo_Visualizza_T_FiY, "btnCalcolo_Visualizza_T_FiY")
        '
        'btnCalcolo_Visualizza_Mesh_T
        '
        Me.btnCalcolo_Visualizza_Mesh_T.AutoCheckOnClick = True
        Me.btnCalcolo_Visualizza_Mesh_T.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Visualizza_Mesh_T.Image = CType(resources.GetObject("btnCalcolo_Visualizza_Mesh_T.Image"), System.Drawing.Image)
        Me.btnCalcolo_Visualizza_Mesh_T.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Visualizza_Mesh_T.Name = "btnCalcolo_Visualizza_Mesh_T"
        Me.btnCalcolo_Visualizza_Mesh_T.OptionGroup = "Visualizza"
        resources.ApplyResources(Me.btnCalcolo_Visualizza_Mesh_T, "btnCalcolo_Visualizza_Mesh_T")
        Me.btnCalcolo_Visualizza_Mesh_T.SubItemsExpandWidth = 14
        '
        'btnCalcolo_Visualizza_Mesh
        '
        Me.btnCalcolo_Visualizza_Mesh.AutoCheckOnClick = True
        Me.btnCalcolo_Visualizza_Mesh.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Visualizza_Mesh.Image = CType(resources.GetObject("btnCalcolo_Visualizza_Mesh.Image"), System.Drawing.Image)
        Me.btnCalcolo_Visualizza_Mesh.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Visualizza_Mesh.Name = "btnCalcolo_Visualizza_Mesh"
        Me.btnCalcolo_Visualizza_Mesh.OptionGroup = "Visualizza"
        resources.ApplyResources(Me.btnCalcolo_Visualizza_Mesh, "btnCalcolo_Visualizza_Mesh")
        Me.btnCalcolo_Visualizza_Mesh.SubItemsExpandWidth = 14
        '
        'btnCalcolo_Visualizza_Frecce
        '
        Me.btnCalcolo_Visualizza_Frecce.AutoCheckOnClick = True
        Me.btnCalcolo_Visualizza_Frecce.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Visualizza_Frecce.Image = CType(resources.GetObject("btnCalcolo_Visualizza_Frecce.Image"), System.Drawing.Image)
        Me.btnCalcolo_Visualizza_Frecce.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Visualizza_Frecce.Name = "btnCalcolo_Visualizza_Frecce"
        resources.ApplyResources(Me.btnCalcolo_Visualizza_Frecce, "btnCalcolo_Visualizza_Frecce")
        Me.btnCalcolo_Visualizza_Frecce.SubItemsExpandWidth = 14
        '
        'btnCalcolo_Visualizza_Function_Plot
        '
        Me.btnCalcolo_Visualizza_Function_Plot.AutoCheckOnClick = True
        Me.btnCalcolo_Visualizza_Function_Plot.BeginGroup = True
        Me.btnCalcolo_Visualizza_Function_Plot.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Visualizza_Function_Plot.Image = CType(resources.GetObject("btnCalcolo_Visualizza_Function_Plot.Image"), System.Drawing.Image)
        Me.btnCalcolo_Visualizza_Function_Plot.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Visualizza_Function_Plot.Name = "btnCalcolo_Visualizza_Function_Plot"
        Me.btnCalcolo_Visualizza_Function_Plot.OptionGroup = "Visualizza"
        resources.ApplyResources(Me.btnCalcolo_Visualizza_Function_Plot, "btnCalcolo_Visualizza_Function_Plot")
        Me.btnCalcolo_Visualizza_Function_Plot.SubItemsExpandWidth = 14
        '
        'RibbonBarCalcolo_Calcolo
        '
        Me.RibbonBarCalcolo_Calcolo.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarCalcolo_Calcolo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCalcolo_Calcolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Calcolo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCalcolo_Calcolo, "RibbonBarCalcolo_Calcolo")
        Me.RibbonBarCalcolo_Calcolo.DragDropSupport = True
        Me.RibbonBarCalcolo_Calcolo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolo_Condizioni, Me.btnCalcolo_Calcolo})
        Me.RibbonBarCalcolo_Calcolo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCalcolo_Calcolo.Name = "RibbonBarCalcolo_Calcolo"
        Me.RibbonBarCalcolo_Calcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarCalcolo_Calcolo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCalcolo_Calcolo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCalcolo_Condizioni
        '
        Me.btnCalcolo_Condizioni.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Condizioni.Image = CType(resources.GetObject("btnCalcolo_Condizioni.Image"), System.Drawing.Image)
        Me.btnCalcolo_Condizioni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Condizioni.Name = "btnCalcolo_Condizioni"
        Me.btnCalcolo_Condizioni.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_Condizioni, "btnCalcolo_Condizioni")
        '
        'btnCalcolo_Calcolo
        '
        Me.btnCalcolo_Calcolo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Calcolo.Image = CType(resources.GetObject("btnCalcolo_Calcolo.Image"), System.Drawing.Image)
        Me.btnCalcolo_Calcolo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Calcolo.Name = "btnCalcolo_Calcolo"
        Me.btnCalcolo_Calcolo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_Calcolo, "btnCalcolo_Calcolo")
        '
        'RibbonPanelCondo
        '
        Me.RibbonPanelCondo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanelCondo.Controls.Add(Me.RibbonBarDisegna_Last)
        Me.RibbonPanelCondo.Controls.Add(Me.RibbonBarDisegno_Strumenti)
        Me.RibbonPanelCondo.Controls.Add(Me.RibbonBarDisegno_Calcolo)
        Me.RibbonPanelCondo.Controls.Add(Me.RibbonBarDisegno_Visualizza)
        Me.RibbonPanelCondo.Controls.Add(Me.RibbonBarDisegna_Disegna)
        Me.RibbonPanelCondo.Controls.Add(Me.RibbonBarDisegno_Modifica)
        Me.RibbonPanelCondo.Controls.Add(Me.RibbonBarDisegno_Nuovo)
        resources.ApplyResources(Me.RibbonPanelCondo, "RibbonPanelCondo")
        Me.RibbonPanelCondo.Name = "RibbonPanelCondo"
        Me.RibbonPanelCondo.StretchLastRibbonBar = True
        '
        '
        '
        Me.RibbonPanelCondo.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonPanelCondo.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonPanelCondo.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarDisegna_Last
        '
        Me.RibbonBarDisegna_Last.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarDisegna_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDisegna_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDisegna_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarDisegna_Last, "RibbonBarDisegna_Last")
        Me.RibbonBarDisegna_Last.DragDropSupport = True
        Me.RibbonBarDisegna_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarDisegna_Last.Name = "RibbonBarDisegna_Last"
        Me.RibbonBarDisegna_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarDisegna_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDisegna_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarDisegno_Strumenti
        '
        Me.RibbonBarDisegno_Strumenti.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarDisegno_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDisegno_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDisegno_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarDisegno_Strumenti, "RibbonBarDisegno_Strumenti")
        Me.RibbonBarDisegno_Strumenti.DragDropSupport = True
        Me.RibbonBarDisegno_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Analizza, Me.btnDisegno_Importa, Me.btnDisegno_Multi, Me.btnDisegno_Archivio, Me.btnDisegno_SalvaImg})
        Me.RibbonBarDisegno_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarDisegno_Strumenti.Name = "RibbonBarDisegno_Strumenti"
        Me.RibbonBarDisegno_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarDisegno_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDisegno_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnDisegno_Analizza
        '
        Me.btnDisegno_Analizza.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Analizza.Image = CType(resources.GetObject("btnDisegno_Analizza.Image"), System.Drawing.Image)
        Me.btnDisegno_Analizza.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Analizza.Name = "btnDisegno_Analizza"
        resources.ApplyResources(Me.btnDisegno_Analizza, "btnDisegno_Analizza")
        Me.btnDisegno_Analizza.SubItemsExpandWidth = 14
        '
        'btnDisegno_Importa
        '
        Me.btnDisegno_Importa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Importa.Image = CType(resources.GetObject("btnDisegno_Importa.Image"), System.Drawing.Image)
        Me.btnDisegno_Importa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Importa.Name = "btnDisegno_Importa"
        resources.ApplyResources(Me.btnDisegno_Importa, "btnDisegno_Importa")
        Me.btnDisegno_Importa.SubItemsExpandWidth = 14
        '
        'btnDisegno_Multi
        '
        Me.btnDisegno_Multi.AutoExpandOnClick = True
        Me.btnDisegno_Multi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Multi.Name = "btnDisegno_Multi"
        Me.btnDisegno_Multi.ShowSubItems = False
        Me.btnDisegno_Multi.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Stampa, Me.btnDisegno_Print, Me.btnDisegno_Esporta})
        Me.btnDisegno_Multi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDisegno_Multi, "btnDisegno_Multi")
        '
        'btnDisegno_Stampa
        '
        Me.btnDisegno_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Stampa.Image = CType(resources.GetObject("btnDisegno_Stampa.Image"), System.Drawing.Image)
        Me.btnDisegno_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Stampa.Name = "btnDisegno_Stampa"
        resources.ApplyResources(Me.btnDisegno_Stampa, "btnDisegno_Stampa")
        Me.btnDisegno_Stampa.SubItemsExpandWidth = 14
        '
        'btnDisegno_Print
        '
        Me.btnDisegno_Print.AutoExpandOnClick = True
        Me.btnDisegno_Print.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Print.Image = CType(resources.GetObject("btnDisegno_Print.Image"), System.Drawing.Image)
        Me.btnDisegno_Print.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Print.Name = "btnDisegno_Print"
        resources.ApplyResources(Me.btnDisegno_Print, "btnDisegno_Print")
        Me.btnDisegno_Print.ShowSubItems = False
        Me.btnDisegno_Print.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Stampa_Raster, Me.btnDisegno_Stampa_Vector})
        Me.btnDisegno_Print.SubItemsExpandWidth = 14
        '
        'btnDisegno_Stampa_Raster
        '
        Me.btnDisegno_Stampa_Raster.Name = "btnDisegno_Stampa_Raster"
        resources.ApplyResources(Me.btnDisegno_Stampa_Raster, "btnDisegno_Stampa_Raster")
        '
        'btnDisegno_Stampa_Vector
        '
        Me.btnDisegno_Stampa_Vector.Name = "btnDisegno_Stampa_Vector"
        resources.ApplyResources(Me.btnDisegno_Stampa_Vector, "btnDisegno_Stampa_Vector")
        '
        'btnDisegno_Esporta
        '
        Me.btnDisegno_Esporta.AutoCollapseOnClick = False
        Me.btnDisegno_Esporta.AutoExpandOnClick = True
        Me.btnDisegno_Esporta.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Esporta.Image = CType(resources.GetObject("btnDisegno_Esporta.Image"), System.Drawing.Image)
        Me.btnDisegno_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Esporta.Name = "btnDisegno_Esporta"
        resources.ApplyResources(Me.btnDisegno_Esporta, "btnDisegno_Esporta")
        Me.btnDisegno_Esporta.ShowSubItems = False
        Me.btnDisegno_Esporta.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Esporta_XLS, Me.btnDisegno_Esporta_DWG, Me.btnDisegno_Esporta_EMF})
        Me.btnDisegno_Esporta.SubItemsExpandWidth = 14
        '
        'btnDisegno_Esporta_XLS
        '
        Me.btnDisegno_Esporta_XLS.Name = "btnDisegno_Esporta_XLS"
        resources.ApplyResources(Me.btnDisegno_Esporta_XLS, "btnDisegno_Esporta_XLS")
        '
        'btnDisegno_Esporta_DWG
        '
        Me.btnDisegno_Esporta_DWG.Name = "btnDisegno_Esporta_DWG"
        resources.ApplyResources(Me.btnDisegno_Esporta_DWG, "btnDisegno_Esporta_DWG")
        '
        'btnDisegno_Esporta_EMF
        '
        Me.btnDisegno_Esporta_EMF.Name = "btnDisegno_Esporta_EMF"
        resources.ApplyResources(Me.btnDisegno_Esporta_EMF, "btnDisegno_Esporta_EMF")
        '
        'btnDisegno_Archivio
        '
        Me.btnDisegno_Archivio.BeginGroup = True
        Me.btnDisegno_Archivio.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Archivio.Image = CType(resources.GetObject("btnDisegno_Archivio.Image"), System.Drawing.Image)
        Me.btnDisegno_Archivio.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Archivio.Name = "btnDisegno_Archivio"
        resources.ApplyResources(Me.btnDisegno_Archivio, "btnDisegno_Archivio")
        Me.btnDisegno_Archivio.SubItemsExpandWidth = 14
        '
        'btnDisegno_SalvaImg
        '
        Me.btnDisegno_SalvaImg.BeginGroup = True
        Me.btnDisegno_SalvaImg.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_SalvaImg.Image = CType(resources.GetObject("btnDisegno_SalvaImg.Image"), System.Drawing.Image)
        Me.btnDisegno_SalvaImg.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_SalvaImg.Name = "btnDisegno_SalvaImg"
        resources.ApplyResources(Me.btnDisegno_SalvaImg, "btnDisegno_SalvaImg")
        Me.btnDisegno_SalvaImg.SubItemsExpandWidth = 14
        '
        'RibbonBarDisegno_Calcolo
        '
        Me.RibbonBarDisegno_Calcolo.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarDisegno_Calcolo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDisegno_Calcolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDisegno_Calcolo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarDisegno_Calcolo, "RibbonBarDisegno_Calcolo")
        Me.RibbonBarDisegno_Calcolo.DragDropSupport = True
        Me.RibbonBarDisegno_Calcolo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_CC})
        Me.RibbonBarDisegno_Calcolo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarDisegno_Calcolo.Name = "RibbonBarDisegno_Calcolo"
        Me.RibbonBarDisegno_Calcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarDisegno_Calcolo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDisegno_Calcolo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnDisegno_CC
        '
        Me.btnDisegno_CC.AutoExpandOnClick = True
        Me.btnDisegno_CC.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_CC.Image = CType(resources.GetObject("btnDisegno_CC.Image"), System.Drawing.Image)
        Me.btnDisegno_CC.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_CC.Name = "btnDisegno_CC"
        Me.btnDisegno_CC.ShowSubItems = False
        Me.btnDisegno_CC.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_CC_Opzioni, Me.btnDisegno_CC_Inverti})
        Me.btnDisegno_CC.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDisegno_CC, "btnDisegno_CC")
        '
        'btnDisegno_CC_Opzioni
        '
        Me.btnDisegno_CC_Opzioni.Name = "btnDisegno_CC_Opzioni"
        resources.ApplyResources(Me.btnDisegno_CC_Opzioni, "btnDisegno_CC_Opzioni")
        '
        'btnDisegno_CC_Inverti
        '
        Me.btnDisegno_CC_Inverti.Name = "btnDisegno_CC_Inverti"
        resources.ApplyResources(Me.btnDisegno_CC_Inverti, "btnDisegno_CC_Inverti")
        '
        'RibbonBarDisegno_Visualizza
        '
        Me.RibbonBarDisegno_Visualizza.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarDisegno_Visualizza.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDisegno_Visualizza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDisegno_Visualizza.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarDisegno_Visualizza, "RibbonBarDisegno_Visualizza")
        Me.RibbonBarDisegno_Visualizza.DragDropSupport = True
        Me.RibbonBarDisegno_Visualizza.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Visualizza, Me.SliderItem1})
        Me.RibbonBarDisegno_Visualizza.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarDisegno_Visualizza.Name = "RibbonBarDisegno_Visualizza"
        Me.RibbonBarDisegno_Visualizza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarDisegno_Visualizza.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDisegno_Visualizza.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnDisegno_Visualizza
        '
        Me.btnDisegno_Visualizza.AutoExpandOnClick = True
        Me.btnDisegno_Visualizza.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Visualizza.Image = CType(resources.GetObject("btnDisegno_Visualizza.Image"), System.Drawing.Image)
        Me.btnDisegno_Visualizza.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Visualizza.Name = "btnDisegno_Visualizza"
        resources.ApplyResources(Me.btnDisegno_Visualizza, "btnDisegno_Visualizza")
        Me.btnDisegno_Visualizza.ShowSubItems = False
        Me.btnDisegno_Visualizza.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Visualizza_ColoriReali, Me.btnDisegno_Visualizza_ColoriLambda, Me.btnDisegno_Visualizza_ColoriMu, Me.btnDisegno_Visualizza_NonAssegnati, Me.btnDisegno_Visualizza_ColoriWireFrame, Me.btnDisegno_Visualizza_ScalaQuote_cm, Me.btnDisegno_Visualizza_ScalaQuote_m, Me.btnDisegno_Visualizza_ScalaQuote_mm})
        Me.btnDisegno_Visualizza.SubItemsExpandWidth = 14
        '
        'btnDisegno_Visualizza_ColoriReali
        '
        Me.btnDisegno_Visualizza_ColoriReali.AutoCheckOnClick = True
        Me.btnDisegno_Visualizza_ColoriReali.Checked = True
        Me.btnDisegno_Visualizza_ColoriReali.Image = Global.PONTITERMICI.My.Resources.Resources.colori_materiale_16
        Me.btnDisegno_Visualizza_ColoriReali.Name = "btnDisegno_Visualizza_ColoriReali"
        resources.ApplyResources(Me.btnDisegno_Visualizza_ColoriReali, "btnDisegno_Visualizza_ColoriReali")
        '
        'btnDisegno_Visualizza_ColoriLambda
        '
        Me.btnDisegno_Visualizza_ColoriLambda.AutoCheckOnClick = True
        Me.btnDisegno_Visualizza_ColoriLambda.Image = Global.PONTITERMICI.My.Resources.Resources.colori_condutt_16
        Me.btnDisegno_Visualizza_ColoriLambda.Name = "btnDisegno_Visualizza_ColoriLambda"
        resources.ApplyResources(Me.btnDisegno_Visualizza_ColoriLambda, "btnDisegno_Visualizza_ColoriLambda")
        '
        'btnDisegno_Visualizza_ColoriMu
        '
        Me.btnDisegno_Visualizza_ColoriMu.AutoCheckOnClick = True
        Me.btnDisegno_Visualizza_ColoriMu.Image = Global.PONTITERMICI.My.Resources.Resources.colori_vapore_16
        Me.btnDisegno_Visualizza_ColoriMu.Name = "btnDisegno_Visualizza_ColoriMu"
        resources.ApplyResources(Me.btnDisegno_Visualizza_ColoriMu, "btnDisegno_Visualizza_ColoriMu")
        '
        'btnDisegno_Visualizza_NonAssegnati
        '
        Me.btnDisegno_Visualizza_NonAssegnati.AutoCheckOnClick = True
        Me.btnDisegno_Visualizza_NonAssegnati.Image = Global.PONTITERMICI.My.Resources.Resources.colori_no
        Me.btnDisegno_Visualizza_NonAssegnati.Name = "btnDisegno_Visualizza_NonAssegnati"
        resources.ApplyResources(Me.btnDisegno_Visualizza_NonAssegnati, "btnDisegno_Visualizza_NonAssegnati")
        '
        'btnDisegno_Visualizza_ColoriWireFrame
        '
        Me.btnDisegno_Visualizza_ColoriWireFrame.AutoCheckOnClick = True
        Me.btnDisegno_Visualizza_ColoriWireFrame.Image = Global.PONTITERMICI.My.Resources.Resources.colori_nessuno_16
        Me.btnDisegno_Visualizza_ColoriWireFrame.Name = "btnDisegno_Visualizza_ColoriWireFrame"
        resources.ApplyResources(Me.btnDisegno_Visualizza_ColoriWireFrame, "btnDisegno_Visualizza_ColoriWireFrame")
        '
        'btnDisegno_Visualizza_ScalaQuote_cm
        '
        Me.btnDisegno_Visualizza_ScalaQuote_cm.BeginGroup = True
        Me.btnDisegno_Visualizza_ScalaQuote_cm.Name = "btnDisegno_Visualizza_ScalaQuote_cm"
        resources.ApplyResources(Me.btnDisegno_Visualizza_ScalaQuote_cm, "btnDisegno_Visualizza_ScalaQuote_cm")
        '
        'btnDisegno_Visualizza_ScalaQuote_m
        '
        Me.btnDisegno_Visualizza_ScalaQuote_m.Name = "btnDisegno_Visualizza_ScalaQuote_m"
        resources.ApplyResources(Me.btnDisegno_Visualizza_ScalaQuote_m, "btnDisegno_Visualizza_ScalaQuote_m")
        '
        'btnDisegno_Visualizza_ScalaQuote_mm
        '
        Me.btnDisegno_Visualizza_ScalaQuote_mm.Name = "btnDisegno_Visualizza_ScalaQuote_mm"
        resources.ApplyResources(Me.btnDisegno_Visualizza_ScalaQuote_mm, "btnDisegno_Visualizza_ScalaQuote_mm")
        '
        'SliderItem1
        '
        resources.ApplyResources(Me.SliderItem1, "SliderItem1")
        Me.SliderItem1.LabelVisible = False
        Me.SliderItem1.Name = "SliderItem1"
        Me.SliderItem1.Step = 10
        Me.SliderItem1.Value = 40
        Me.SliderItem1.Width = 70
        '
        'RibbonBarDisegna_Disegna
        '
        Me.RibbonBarDisegna_Disegna.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarDisegna_Disegna.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDisegna_Disegna.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDisegna_Disegna.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarDisegna_Disegna, "RibbonBarDisegna_Disegna")
        Me.RibbonBarDisegna_Disegna.DragDropSupport = True
        Me.RibbonBarDisegna_Disegna.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_disegna_Poligono, Me.btnDisegno_Disegna_LCalcolo, Me.btnDisegno_Disegna_CC, Me.btnDisegno_Disegna_Infittimento, Me.btnDisegno_Callout, Me.btnDisegno_Testo, Me.btnDisegno_Strumenti_Unisci, Me.btnDisegno_Strumenti_Taglia, Me.btnDisegno_Misura, Me.btnDisegno_MisuraU, Me.btnDisegno_Snap})
        Me.RibbonBarDisegna_Disegna.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarDisegna_Disegna.Name = "RibbonBarDisegna_Disegna"
        Me.RibbonBarDisegna_Disegna.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarDisegna_Disegna.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDisegna_Disegna.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnDisegno_disegna_Poligono
        '
        Me.btnDisegno_disegna_Poligono.AutoCheckOnClick = True
        Me.btnDisegno_disegna_Poligono.AutoExpandOnClick = True
        Me.btnDisegno_disegna_Poligono.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_disegna_Poligono.Image = Global.PONTITERMICI.My.Resources.Resources.poligono_disegna_24
        Me.btnDisegno_disegna_Poligono.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_disegna_Poligono.Name = "btnDisegno_disegna_Poligono"
        Me.btnDisegno_disegna_Poligono.ShowSubItems = False
        Me.btnDisegno_disegna_Poligono.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_disegna_Poligono_Qualunque, Me.btnDisegno_disegna_Poligono_rettangolo, Me.btnDisegno_disegna_Poligono_T, Me.btnDisegno_disegna_Poligono_L, Me.btnDisegno_disegna_Poligono_Cerchio, Me.btnDisegno_disegna_Poligono_U, Me.btnDisegno_disegna_Poligono_LineaCostruzione})
        resources.ApplyResources(Me.btnDisegno_disegna_Poligono, "btnDisegno_disegna_Poligono")
        '
        'btnDisegno_disegna_Poligono_Qualunque
        '
        Me.btnDisegno_disegna_Poligono_Qualunque.Name = "btnDisegno_disegna_Poligono_Qualunque"
        resources.ApplyResources(Me.btnDisegno_disegna_Poligono_Qualunque, "btnDisegno_disegna_Poligono_Qualunque")
        '
        'btnDisegno_disegna_Poligono_rettangolo
        '
        Me.btnDisegno_disegna_Poligono_rettangolo.Name = "btnDisegno_disegna_Poligono_rettangolo"
        resources.ApplyResources(Me.btnDisegno_disegna_Poligono_rettangolo, "btnDisegno_disegna_Poligono_rettangolo")
        '
        'btnDisegno_disegna_Poligono_T
        '
        Me.btnDisegno_disegna_Poligono_T.Name = "btnDisegno_disegna_Poligono_T"
        resources.ApplyResources(Me.btnDisegno_disegna_Poligono_T, "btnDisegno_disegna_Poligono_T")
        '
        'btnDisegno_disegna_Poligono_L
        '
        Me.btnDisegno_disegna_Poligono_L.Name = "btnDisegno_disegna_Poligono_L"
        resources.ApplyResources(Me.btnDisegno_disegna_Poligono_L, "btnDisegno_disegna_Poligono_L")
        '
        'btnDisegno_disegna_Poligono_Cerchio
        '
        Me.btnDisegno_disegna_Poligono_Cerchio.Name = "btnDisegno_disegna_Poligono_Cerchio"
        resources.ApplyResources(Me.btnDisegno_disegna_Poligono_Cerchio, "btnDisegno_disegna_Poligono_Cerchio")
        '
        'btnDisegno_disegna_Poligono_U
        '
        Me.btnDisegno_disegna_Poligono_U.Name = "btnDisegno_disegna_Poligono_U"
        resources.ApplyResources(Me.btnDisegno_disegna_Poligono_U, "btnDisegno_disegna_Poligono_U")
        '
        'btnDisegno_disegna_Poligono_LineaCostruzione
        '
        Me.btnDisegno_disegna_Poligono_LineaCostruzione.Name = "btnDisegno_disegna_Poligono_LineaCostruzione"
        resources.ApplyResources(Me.btnDisegno_disegna_Poligono_LineaCostruzione, "btnDisegno_disegna_Poligono_LineaCostruzione")
        '
        'btnDisegno_Disegna_LCalcolo
        '
        Me.btnDisegno_Disegna_LCalcolo.AutoCheckOnClick = True
        Me.btnDisegno_Disegna_LCalcolo.AutoExpandOnClick = True
        Me.btnDisegno_Disegna_LCalcolo.BeginGroup = True
        Me.btnDisegno_Disegna_LCalcolo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Disegna_LCalcolo.Image = CType(resources.GetObject("btnDisegno_Disegna_LCalcolo.Image"), System.Drawing.Image)
        Me.btnDisegno_Disegna_LCalcolo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Disegna_LCalcolo.Name = "btnDisegno_Disegna_LCalcolo"
        resources.ApplyResources(Me.btnDisegno_Disegna_LCalcolo, "btnDisegno_Disegna_LCalcolo")
        Me.btnDisegno_Disegna_LCalcolo.ShowSubItems = False
        Me.btnDisegno_Disegna_LCalcolo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Disegna_LCalcolo_Elle, Me.btnDisegno_Disegna_LCalcolo_U, Me.btnDisegno_Disegna_LCalcolo_VideTutorial})
        Me.btnDisegno_Disegna_LCalcolo.SubItemsExpandWidth = 14
        '
        'btnDisegno_Disegna_LCalcolo_Elle
        '
        Me.btnDisegno_Disegna_LCalcolo_Elle.Name = "btnDisegno_Disegna_LCalcolo_Elle"
        resources.ApplyResources(Me.btnDisegno_Disegna_LCalcolo_Elle, "btnDisegno_Disegna_LCalcolo_Elle")
        '
        'btnDisegno_Disegna_LCalcolo_U
        '
        Me.btnDisegno_Disegna_LCalcolo_U.Name = "btnDisegno_Disegna_LCalcolo_U"
        resources.ApplyResources(Me.btnDisegno_Disegna_LCalcolo_U, "btnDisegno_Disegna_LCalcolo_U")
        '
        'btnDisegno_Disegna_LCalcolo_VideTutorial
        '
        Me.btnDisegno_Disegna_LCalcolo_VideTutorial.BeginGroup = True
        Me.btnDisegno_Disegna_LCalcolo_VideTutorial.FontItalic = True
        Me.btnDisegno_Disegna_LCalcolo_VideTutorial.Name = "btnDisegno_Disegna_LCalcolo_VideTutorial"
        resources.ApplyResources(Me.btnDisegno_Disegna_LCalcolo_VideTutorial, "btnDisegno_Disegna_LCalcolo_VideTutorial")
        '
        'btnDisegno_Disegna_CC
        '
        Me.btnDisegno_Disegna_CC.AutoCheckOnClick = True
        Me.btnDisegno_Disegna_CC.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Disegna_CC.Image = CType(resources.GetObject("btnDisegno_Disegna_CC.Image"), System.Drawing.Image)
        Me.btnDisegno_Disegna_CC.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Disegna_CC.Name = "btnDisegno_Disegna_CC"
        resources.ApplyResources(Me.btnDisegno_Disegna_CC, "btnDisegno_Disegna_CC")
        Me.btnDisegno_Disegna_CC.SubItemsExpandWidth = 14
        '
        'btnDisegno_Disegna_Infittimento
        '
        Me.btnDisegno_Disegna_Infittimento.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Disegna_Infittimento.Image = CType(resources.GetObject("btnDisegno_Disegna_Infittimento.Image"), System.Drawing.Image)
        Me.btnDisegno_Disegna_Infittimento.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Disegna_Infittimento.Name = "btnDisegno_Disegna_Infittimento"
        resources.ApplyResources(Me.btnDisegno_Disegna_Infittimento, "btnDisegno_Disegna_Infittimento")
        Me.btnDisegno_Disegna_Infittimento.SubItemsExpandWidth = 14
        '
        'btnDisegno_Callout
        '
        Me.btnDisegno_Callout.AutoCheckOnClick = True
        Me.btnDisegno_Callout.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Callout.Image = CType(resources.GetObject("btnDisegno_Callout.Image"), System.Drawing.Image)
        Me.btnDisegno_Callout.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Callout.Name = "btnDisegno_Callout"
        resources.ApplyResources(Me.btnDisegno_Callout, "btnDisegno_Callout")
        Me.btnDisegno_Callout.SubItemsExpandWidth = 14
        '
        'btnDisegno_Testo
        '
        Me.btnDisegno_Testo.AutoCheckOnClick = True
        Me.btnDisegno_Testo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Testo.Image = CType(resources.GetObject("btnDisegno_Testo.Image"), System.Drawing.Image)
        Me.btnDisegno_Testo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Testo.Name = "btnDisegno_Testo"
        resources.ApplyResources(Me.btnDisegno_Testo, "btnDisegno_Testo")
        Me.btnDisegno_Testo.SubItemsExpandWidth = 14
        '
        'btnDisegno_Strumenti_Unisci
        '
        Me.btnDisegno_Strumenti_Unisci.BeginGroup = True
        Me.btnDisegno_Strumenti_Unisci.Image = Global.PONTITERMICI.My.Resources.Resources.poligono_unisci_24
        Me.btnDisegno_Strumenti_Unisci.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Strumenti_Unisci.Name = "btnDisegno_Strumenti_Unisci"
        resources.ApplyResources(Me.btnDisegno_Strumenti_Unisci, "btnDisegno_Strumenti_Unisci")
        '
        'btnDisegno_Strumenti_Taglia
        '
        Me.btnDisegno_Strumenti_Taglia.Image = Global.PONTITERMICI.My.Resources.Resources.poligono_taglio_24
        Me.btnDisegno_Strumenti_Taglia.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Strumenti_Taglia.Name = "btnDisegno_Strumenti_Taglia"
        Me.btnDisegno_Strumenti_Taglia.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Strumenti_Taglia_due, Me.btnDisegno_Strumenti_Taglia_uno, Me.btnDisegno_Strumenti_Taglia_segmento, Me.btnDisegno_Strumenti_Taglia_segmento_video})
        resources.ApplyResources(Me.btnDisegno_Strumenti_Taglia, "btnDisegno_Strumenti_Taglia")
        '
        'btnDisegno_Strumenti_Taglia_due
        '
        Me.btnDisegno_Strumenti_Taglia_due.Name = "btnDisegno_Strumenti_Taglia_due"
        resources.ApplyResources(Me.btnDisegno_Strumenti_Taglia_due, "btnDisegno_Strumenti_Taglia_due")
        '
        'btnDisegno_Strumenti_Taglia_uno
        '
        Me.btnDisegno_Strumenti_Taglia_uno.Name = "btnDisegno_Strumenti_Taglia_uno"
        resources.ApplyResources(Me.btnDisegno_Strumenti_Taglia_uno, "btnDisegno_Strumenti_Taglia_uno")
        '
        'btnDisegno_Strumenti_Taglia_segmento
        '
        Me.btnDisegno_Strumenti_Taglia_segmento.Name = "btnDisegno_Strumenti_Taglia_segmento"
        resources.ApplyResources(Me.btnDisegno_Strumenti_Taglia_segmento, "btnDisegno_Strumenti_Taglia_segmento")
        '
        'btnDisegno_Strumenti_Taglia_segmento_video
        '
        Me.btnDisegno_Strumenti_Taglia_segmento_video.BeginGroup = True
        Me.btnDisegno_Strumenti_Taglia_segmento_video.FontItalic = True
        Me.btnDisegno_Strumenti_Taglia_segmento_video.Name = "btnDisegno_Strumenti_Taglia_segmento_video"
        resources.ApplyResources(Me.btnDisegno_Strumenti_Taglia_segmento_video, "btnDisegno_Strumenti_Taglia_segmento_video")
        '
        'btnDisegno_Misura
        '
        Me.btnDisegno_Misura.AutoCheckOnClick = True
        Me.btnDisegno_Misura.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Misura.Image = CType(resources.GetObject("btnDisegno_Misura.Image"), System.Drawing.Image)
        Me.btnDisegno_Misura.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Misura.Name = "btnDisegno_Misura"
        resources.ApplyResources(Me.btnDisegno_Misura, "btnDisegno_Misura")
        Me.btnDisegno_Misura.SubItemsExpandWidth = 14
        '
        'btnDisegno_MisuraU
        '
        Me.btnDisegno_MisuraU.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_MisuraU.Image = CType(resources.GetObject("btnDisegno_MisuraU.Image"), System.Drawing.Image)
        Me.btnDisegno_MisuraU.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_MisuraU.Name = "btnDisegno_MisuraU"
        resources.ApplyResources(Me.btnDisegno_MisuraU, "btnDisegno_MisuraU")
        Me.btnDisegno_MisuraU.SubItemsExpandWidth = 14
        '
        'btnDisegno_Snap
        '
        Me.btnDisegno_Snap.AutoExpandOnClick = True
        Me.btnDisegno_Snap.BeginGroup = True
        Me.btnDisegno_Snap.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Snap.Image = CType(resources.GetObject("btnDisegno_Snap.Image"), System.Drawing.Image)
        Me.btnDisegno_Snap.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Snap.Name = "btnDisegno_Snap"
        resources.ApplyResources(Me.btnDisegno_Snap, "btnDisegno_Snap")
        Me.btnDisegno_Snap.ShowSubItems = False
        Me.btnDisegno_Snap.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Snap_Griglia, Me.btnDisegno_Snap_Disegno, Me.btnDisegno_Snap_Ortho, Me.btnDisegno_Snap_XY, Me.btnDisegno_Snap_Vicino})
        Me.btnDisegno_Snap.SubItemsExpandWidth = 14
        '
        'btnDisegno_Snap_Griglia
        '
        Me.btnDisegno_Snap_Griglia.AutoCheckOnClick = True
        Me.btnDisegno_Snap_Griglia.Name = "btnDisegno_Snap_Griglia"
        resources.ApplyResources(Me.btnDisegno_Snap_Griglia, "btnDisegno_Snap_Griglia")
        '
        'btnDisegno_Snap_Disegno
        '
        Me.btnDisegno_Snap_Disegno.AutoCheckOnClick = True
        Me.btnDisegno_Snap_Disegno.Checked = True
        Me.btnDisegno_Snap_Disegno.Name = "btnDisegno_Snap_Disegno"
        resources.ApplyResources(Me.btnDisegno_Snap_Disegno, "btnDisegno_Snap_Disegno")
        '
        'btnDisegno_Snap_Ortho
        '
        Me.btnDisegno_Snap_Ortho.AutoCheckOnClick = True
        Me.btnDisegno_Snap_Ortho.Name = "btnDisegno_Snap_Ortho"
        resources.ApplyResources(Me.btnDisegno_Snap_Ortho, "btnDisegno_Snap_Ortho")
        '
        'btnDisegno_Snap_XY
        '
        Me.btnDisegno_Snap_XY.AutoCheckOnClick = True
        Me.btnDisegno_Snap_XY.Name = "btnDisegno_Snap_XY"
        resources.ApplyResources(Me.btnDisegno_Snap_XY, "btnDisegno_Snap_XY")
        '
        'btnDisegno_Snap_Vicino
        '
        Me.btnDisegno_Snap_Vicino.AutoCheckOnClick = True
        Me.btnDisegno_Snap_Vicino.Name = "btnDisegno_Snap_Vicino"
        resources.ApplyResources(Me.btnDisegno_Snap_Vicino, "btnDisegno_Snap_Vicino")
        '
        'RibbonBarDisegno_Modifica
        '
        Me.RibbonBarDisegno_Modifica.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarDisegno_Modifica.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDisegno_Modifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDisegno_Modifica.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarDisegno_Modifica, "RibbonBarDisegno_Modifica")
        Me.RibbonBarDisegno_Modifica.DragDropSupport = True
        Me.RibbonBarDisegno_Modifica.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Seleziona, Me.ItemContainer5, Me.ItemContainer2, Me.btnDisegno_Copia, Me.btnDisegno_Incolla, Me.btnDisegno_Ruota, Me.btnDisegno_Specchia, Me.btnDisegno_Trasla, Me.btnDisegno_Estendi})
        Me.RibbonBarDisegno_Modifica.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarDisegno_Modifica.Name = "RibbonBarDisegno_Modifica"
        Me.RibbonBarDisegno_Modifica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarDisegno_Modifica.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDisegno_Modifica.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnDisegno_Seleziona
        '
        Me.btnDisegno_Seleziona.AutoCheckOnClick = True
        Me.btnDisegno_Seleziona.Checked = True
        Me.btnDisegno_Seleziona.Image = CType(resources.GetObject("btnDisegno_Seleziona.Image"), System.Drawing.Image)
        Me.btnDisegno_Seleziona.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Seleziona.Name = "btnDisegno_Seleziona"
        Me.btnDisegno_Seleziona.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Seleziona_Uno, Me.btnDisegno_Seleziona_Tutto, Me.btnDisegno_Seleziona_Finestra, Me.btnDisegno_Seleziona_Rettangolo})
        Me.btnDisegno_Seleziona.SubItemsExpandWidth = 14
        '
        'btnDisegno_Seleziona_Uno
        '
        Me.btnDisegno_Seleziona_Uno.Name = "btnDisegno_Seleziona_Uno"
        resources.ApplyResources(Me.btnDisegno_Seleziona_Uno, "btnDisegno_Seleziona_Uno")
        '
        'btnDisegno_Seleziona_Tutto
        '
        Me.btnDisegno_Seleziona_Tutto.Name = "btnDisegno_Seleziona_Tutto"
        resources.ApplyResources(Me.btnDisegno_Seleziona_Tutto, "btnDisegno_Seleziona_Tutto")
        '
        'btnDisegno_Seleziona_Finestra
        '
        Me.btnDisegno_Seleziona_Finestra.Name = "btnDisegno_Seleziona_Finestra"
        resources.ApplyResources(Me.btnDisegno_Seleziona_Finestra, "btnDisegno_Seleziona_Finestra")
        '
        'btnDisegno_Seleziona_Rettangolo
        '
        Me.btnDisegno_Seleziona_Rettangolo.Name = "btnDisegno_Seleziona_Rettangolo"
        resources.ApplyResources(Me.btnDisegno_Seleziona_Rettangolo, "btnDisegno_Seleziona_Rettangolo")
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
        Me.ItemContainer5.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Modifica, Me.btnDisegno_Elimina})
        '
        '
        '
        Me.ItemContainer5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnDisegno_Modifica
        '
        Me.btnDisegno_Modifica.Image = CType(resources.GetObject("btnDisegno_Modifica.Image"), System.Drawing.Image)
        Me.btnDisegno_Modifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Modifica.Name = "btnDisegno_Modifica"
        Me.btnDisegno_Modifica.SubItemsExpandWidth = 14
        '
        'btnDisegno_Elimina
        '
        Me.btnDisegno_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Elimina.Image = CType(resources.GetObject("btnDisegno_Elimina.Image"), System.Drawing.Image)
        Me.btnDisegno_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Elimina.Name = "btnDisegno_Elimina"
        Me.btnDisegno_Elimina.SubItemsExpandWidth = 14
        '
        'ItemContainer2
        '
        '
        '
        '
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.BeginGroup = True
        Me.ItemContainer2.ItemSpacing = 0
        Me.ItemContainer2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Undo, Me.btnDisegno_Redo})
        '
        '
        '
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnDisegno_Undo
        '
        Me.btnDisegno_Undo.Image = CType(resources.GetObject("btnDisegno_Undo.Image"), System.Drawing.Image)
        Me.btnDisegno_Undo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Undo.Name = "btnDisegno_Undo"
        Me.btnDisegno_Undo.SubItemsExpandWidth = 14
        '
        'btnDisegno_Redo
        '
        Me.btnDisegno_Redo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Redo.Image = CType(resources.GetObject("btnDisegno_Redo.Image"), System.Drawing.Image)
        Me.btnDisegno_Redo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Redo.Name = "btnDisegno_Redo"
        Me.btnDisegno_Redo.SubItemsExpandWidth = 14
        '
        'btnDisegno_Copia
        '
        Me.btnDisegno_Copia.AutoExpandOnClick = True
        Me.btnDisegno_Copia.BeginGroup = True
        Me.btnDisegno_Copia.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Copia.Image = CType(resources.GetObject("btnDisegno_Copia.Image"), System.Drawing.Image)
        Me.btnDisegno_Copia.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Copia.Name = "btnDisegno_Copia"
        Me.btnDisegno_Copia.ShowSubItems = False
        Me.btnDisegno_Copia.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Copia_Strati, Me.btnDisegno_Copia_Attributi})
        Me.btnDisegno_Copia.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDisegno_Copia, "btnDisegno_Copia")
        '
        'btnDisegno_Copia_Strati
        '
        Me.btnDisegno_Copia_Strati.Name = "btnDisegno_Copia_Strati"
        resources.ApplyResources(Me.btnDisegno_Copia_Strati, "btnDisegno_Copia_Strati")
        '
        'btnDisegno_Copia_Attributi
        '
        Me.btnDisegno_Copia_Attributi.Name = "btnDisegno_Copia_Attributi"
        resources.ApplyResources(Me.btnDisegno_Copia_Attributi, "btnDisegno_Copia_Attributi")
        '
        'btnDisegno_Incolla
        '
        Me.btnDisegno_Incolla.AutoExpandOnClick = True
        Me.btnDisegno_Incolla.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Incolla.Image = CType(resources.GetObject("btnDisegno_Incolla.Image"), System.Drawing.Image)
        Me.btnDisegno_Incolla.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Incolla.Name = "btnDisegno_Incolla"
        Me.btnDisegno_Incolla.ShowSubItems = False
        Me.btnDisegno_Incolla.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Incolla_Elemento, Me.btnDisegno_Incolla_Proprietà})
        Me.btnDisegno_Incolla.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDisegno_Incolla, "btnDisegno_Incolla")
        '
        'btnDisegno_Incolla_Elemento
        '
        Me.btnDisegno_Incolla_Elemento.Name = "btnDisegno_Incolla_Elemento"
        resources.ApplyResources(Me.btnDisegno_Incolla_Elemento, "btnDisegno_Incolla_Elemento")
        '
        'btnDisegno_Incolla_Proprietà
        '
        Me.btnDisegno_Incolla_Proprietà.Name = "btnDisegno_Incolla_Proprietà"
        resources.ApplyResources(Me.btnDisegno_Incolla_Proprietà, "btnDisegno_Incolla_Proprietà")
        '
        'btnDisegno_Ruota
        '
        Me.btnDisegno_Ruota.AutoExpandOnClick = True
        Me.btnDisegno_Ruota.BeginGroup = True
        Me.btnDisegno_Ruota.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Ruota.Image = CType(resources.GetObject("btnDisegno_Ruota.Image"), System.Drawing.Image)
        Me.btnDisegno_Ruota.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Ruota.Name = "btnDisegno_Ruota"
        Me.btnDisegno_Ruota.ShowSubItems = False
        Me.btnDisegno_Ruota.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Ruota_90, Me.btnDisegno_Ruota_meno90, Me.btnDisegno_Ruota_Angolo})
        Me.btnDisegno_Ruota.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDisegno_Ruota, "btnDisegno_Ruota")
        '
        'btnDisegno_Ruota_90
        '
        Me.btnDisegno_Ruota_90.Name = "btnDisegno_Ruota_90"
        resources.ApplyResources(Me.btnDisegno_Ruota_90, "btnDisegno_Ruota_90")
        '
        'btnDisegno_Ruota_meno90
        '
        Me.btnDisegno_Ruota_meno90.Name = "btnDisegno_Ruota_meno90"
        resources.ApplyResources(Me.btnDisegno_Ruota_meno90, "btnDisegno_Ruota_meno90")
        '
        'btnDisegno_Ruota_Angolo
        '
        Me.btnDisegno_Ruota_Angolo.Name = "btnDisegno_Ruota_Angolo"
        resources.ApplyResources(Me.btnDisegno_Ruota_Angolo, "btnDisegno_Ruota_Angolo")
        '
        'btnDisegno_Specchia
        '
        Me.btnDisegno_Specchia.AutoExpandOnClick = True
        Me.btnDisegno_Specchia.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Specchia.Image = CType(resources.GetObject("btnDisegno_Specchia.Image"), System.Drawing.Image)
        Me.btnDisegno_Specchia.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Specchia.Name = "btnDisegno_Specchia"
        Me.btnDisegno_Specchia.ShowSubItems = False
        Me.btnDisegno_Specchia.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Specchia_X, Me.btnDisegno_Specchia_Y, Me.btnDisegno_Specchia_45, Me.btnDisegno_Specchia_meno_45, Me.btnDisegno_Specchia_Generico})
        Me.btnDisegno_Specchia.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDisegno_Specchia, "btnDisegno_Specchia")
        '
        'btnDisegno_Specchia_X
        '
        Me.btnDisegno_Specchia_X.Name = "btnDisegno_Specchia_X"
        resources.ApplyResources(Me.btnDisegno_Specchia_X, "btnDisegno_Specchia_X")
        '
        'btnDisegno_Specchia_Y
        '
        Me.btnDisegno_Specchia_Y.Name = "btnDisegno_Specchia_Y"
        resources.ApplyResources(Me.btnDisegno_Specchia_Y, "btnDisegno_Specchia_Y")
        '
        'btnDisegno_Specchia_45
        '
        Me.btnDisegno_Specchia_45.Name = "btnDisegno_Specchia_45"
        resources.ApplyResources(Me.btnDisegno_Specchia_45, "btnDisegno_Specchia_45")
        '
        'btnDisegno_Specchia_meno_45
        '
        Me.btnDisegno_Specchia_meno_45.Name = "btnDisegno_Specchia_meno_45"
        resources.ApplyResources(Me.btnDisegno_Specchia_meno_45, "btnDisegno_Specchia_meno_45")
        '
        'btnDisegno_Specchia_Generico
        '
        Me.btnDisegno_Specchia_Generico.Name = "btnDisegno_Specchia_Generico"
        resources.ApplyResources(Me.btnDisegno_Specchia_Generico, "btnDisegno_Specchia_Generico")
        '
        'btnDisegno_Trasla
        '
        Me.btnDisegno_Trasla.AutoExpandOnClick = True
        Me.btnDisegno_Trasla.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Trasla.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Trasla.Name = "btnDisegno_Trasla"
        Me.btnDisegno_Trasla.ShowSubItems = False
        Me.btnDisegno_Trasla.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Trasla_PuntoPunto, Me.btnDisegno_Trasla_Dati})
        Me.btnDisegno_Trasla.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDisegno_Trasla, "btnDisegno_Trasla")
        '
        'btnDisegno_Trasla_PuntoPunto
        '
        Me.btnDisegno_Trasla_PuntoPunto.Name = "btnDisegno_Trasla_PuntoPunto"
        resources.ApplyResources(Me.btnDisegno_Trasla_PuntoPunto, "btnDisegno_Trasla_PuntoPunto")
        '
        'btnDisegno_Trasla_Dati
        '
        Me.btnDisegno_Trasla_Dati.Name = "btnDisegno_Trasla_Dati"
        resources.ApplyResources(Me.btnDisegno_Trasla_Dati, "btnDisegno_Trasla_Dati")
        '
        'btnDisegno_Estendi
        '
        Me.btnDisegno_Estendi.AutoCheckOnClick = True
        Me.btnDisegno_Estendi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Estendi.Image = Global.PONTITERMICI.My.Resources.Resources.poligono_disegna_24
        Me.btnDisegno_Estendi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Estendi.Name = "btnDisegno_Estendi"
        Me.btnDisegno_Estendi.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Estendi_Estendi, Me.btnDisegno_Estendi_videoTutorial})
        resources.ApplyResources(Me.btnDisegno_Estendi, "btnDisegno_Estendi")
        '
        'btnDisegno_Estendi_Estendi
        '
        Me.btnDisegno_Estendi_Estendi.Name = "btnDisegno_Estendi_Estendi"
        resources.ApplyResources(Me.btnDisegno_Estendi_Estendi, "btnDisegno_Estendi_Estendi")
        '
        'btnDisegno_Estendi_videoTutorial
        '
        Me.btnDisegno_Estendi_videoTutorial.BeginGroup = True
        Me.btnDisegno_Estendi_videoTutorial.FontItalic = True
        Me.btnDisegno_Estendi_videoTutorial.Name = "btnDisegno_Estendi_videoTutorial"
        resources.ApplyResources(Me.btnDisegno_Estendi_videoTutorial, "btnDisegno_Estendi_videoTutorial")
        '
        'RibbonBarDisegno_Nuovo
        '
        Me.RibbonBarDisegno_Nuovo.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarDisegno_Nuovo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDisegno_Nuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDisegno_Nuovo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarDisegno_Nuovo, "RibbonBarDisegno_Nuovo")
        Me.RibbonBarDisegno_Nuovo.DragDropSupport = True
        Me.RibbonBarDisegno_Nuovo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegno_Wizard, Me.btnRelazione_Filmato})
        Me.RibbonBarDisegno_Nuovo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarDisegno_Nuovo.Name = "RibbonBarDisegno_Nuovo"
        Me.RibbonBarDisegno_Nuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarDisegno_Nuovo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDisegno_Nuovo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnDisegno_Wizard
        '
        Me.btnDisegno_Wizard.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDisegno_Wizard.Image = CType(resources.GetObject("btnDisegno_Wizard.Image"), System.Drawing.Image)
        Me.btnDisegno_Wizard.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Wizard.Name = "btnDisegno_Wizard"
        Me.btnDisegno_Wizard.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDisegno_Wizard, "btnDisegno_Wizard")
        '
        'btnRelazione_Filmato
        '
        Me.btnRelazione_Filmato.BeginGroup = True
        Me.btnRelazione_Filmato.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRelazione_Filmato.Image = CType(resources.GetObject("btnRelazione_Filmato.Image"), System.Drawing.Image)
        Me.btnRelazione_Filmato.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRelazione_Filmato.Name = "btnRelazione_Filmato"
        resources.ApplyResources(Me.btnRelazione_Filmato, "btnRelazione_Filmato")
        Me.btnRelazione_Filmato.SubItemsExpandWidth = 14
        '
        'RibbonPanelHome
        '
        Me.RibbonPanelHome.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanelHome.Controls.Add(Me.Ribbonbar_Last)
        Me.RibbonPanelHome.Controls.Add(Me.RibbonBarHome_Supporto)
        Me.RibbonPanelHome.Controls.Add(Me.RibbonBarHome_Licenza)
        Me.RibbonPanelHome.Controls.Add(Me.RibbonBarHome_Termotab)
        Me.RibbonPanelHome.Controls.Add(Me.RibbonBarHome_Nuovo)
        resources.ApplyResources(Me.RibbonPanelHome, "RibbonPanelHome")
        Me.RibbonPanelHome.Name = "RibbonPanelHome"
        Me.RibbonPanelHome.StretchLastRibbonBar = True
        '
        '
        '
        Me.RibbonPanelHome.Style.BackColor = System.Drawing.Color.White
        Me.RibbonPanelHome.Style.BackColor2 = System.Drawing.Color.White
        Me.RibbonPanelHome.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonPanelHome.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonPanelHome.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Ribbonbar_Last
        '
        Me.Ribbonbar_Last.AutoOverflowEnabled = True
        '
        '
        '
        Me.Ribbonbar_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.Ribbonbar_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ribbonbar_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.Ribbonbar_Last, "Ribbonbar_Last")
        Me.Ribbonbar_Last.DragDropSupport = True
        Me.Ribbonbar_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Ribbonbar_Last.Name = "Ribbonbar_Last"
        Me.Ribbonbar_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.Ribbonbar_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.Ribbonbar_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarHome_Supporto
        '
        Me.RibbonBarHome_Supporto.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarHome_Supporto.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarHome_Supporto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Supporto.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarHome_Supporto, "RibbonBarHome_Supporto")
        Me.RibbonBarHome_Supporto.DragDropSupport = True
        Me.RibbonBarHome_Supporto.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnHome_Manuale, Me.btnHome_FreqAQ, Me.btnHome_NewsSito, Me.btnHome_Videocorso})
        Me.RibbonBarHome_Supporto.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarHome_Supporto.Name = "RibbonBarHome_Supporto"
        Me.RibbonBarHome_Supporto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarHome_Supporto.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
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
        'RibbonBarHome_Licenza
        '
        Me.RibbonBarHome_Licenza.AutoOverflowEnabled = True
        Me.RibbonBarHome_Licenza.BackColor = System.Drawing.Color.White
        '
        '
        '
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
        '
        '
        '
        Me.RibbonBarHome_Licenza.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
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
        '
        '
        '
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
        '
        '
        '
        Me.RibbonBarHome_Termotab.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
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
        '
        '
        '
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
        '
        '
        '
        Me.RibbonBarHome_Nuovo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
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
        Me.ApplicationButton1.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ApplicationButton1.FixedSize = New System.Drawing.Size(60, 0)
        Me.ApplicationButton1.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.ApplicationButton1.Image = CType(resources.GetObject("ApplicationButton1.Image"), System.Drawing.Image)
        Me.ApplicationButton1.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.ApplicationButton1.ImageListSizeSelection = DevComponents.DotNetBar.eButtonImageListSelection.Default
        Me.ApplicationButton1.ImagePaddingHorizontal = 0
        Me.ApplicationButton1.ImagePaddingVertical = 1
        Me.ApplicationButton1.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.ApplicationButton1.Name = "ApplicationButton1"
        Me.ApplicationButton1.PopupType = DevComponents.DotNetBar.ePopupType.ToolBar
        Me.ApplicationButton1.ShowSubItems = False
        resources.ApplyResources(Me.ApplicationButton1, "ApplicationButton1")
        '
        'superTabControl1
        '
        resources.ApplyResources(Me.superTabControl1, "superTabControl1")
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
        Me.superTabControl1.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.superTabControl1.TabHorizontalSpacing = 16
        Me.superTabControl1.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSupertab_Nuovo, Me.btnSuperTab_Apri, Me.superTabItem1, Me.btnSuperTab_Salva, Me.btnSupertab_SalvaConNome, Me.btnSuperTab_Condividi, Me.btnSuperTab_VideoCORSO, Me.btnSuperTab_Note, Me.LabelItem3, Me.btnSuperTab_Licenza, Me.btnSuperTab_Opzioni, Me.btnSuperTab_Esci})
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
        Me.labelX2.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Dotted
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
        Me.labelX1.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Dotted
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
        Me.btnSupertab_Nuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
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
        Me.btnSuperTab_Apri.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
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
        Me.btnSuperTab_Salva.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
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
        Me.btnSupertab_SalvaConNome.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSupertab_SalvaConNome.ImagePaddingHorizontal = 18
        Me.btnSupertab_SalvaConNome.ImagePaddingVertical = 10
        Me.btnSupertab_SalvaConNome.KeyTips = "O"
        Me.btnSupertab_SalvaConNome.Name = "btnSupertab_SalvaConNome"
        Me.btnSupertab_SalvaConNome.Stretch = True
        resources.ApplyResources(Me.btnSupertab_SalvaConNome, "btnSupertab_SalvaConNome")
        '
        'btnSuperTab_Condividi
        '
        Me.btnSuperTab_Condividi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Condividi.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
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
        Me.btnSuperTab_VideoCORSO.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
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
        Me.btnSuperTab_Note.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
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
        '
        'btnSuperTab_Licenza
        '
        Me.btnSuperTab_Licenza.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Licenza.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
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
        Me.btnSuperTab_Opzioni.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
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
        Me.btnSuperTab_Esci.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSuperTab_Esci.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Esci.ImagePaddingVertical = 10
        Me.btnSuperTab_Esci.KeyTips = "X"
        Me.btnSuperTab_Esci.Name = "btnSuperTab_Esci"
        Me.btnSuperTab_Esci.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Esci, "btnSuperTab_Esci")
        '
        'TABHome
        '
        Me.TABHome.Name = "TABHome"
        Me.TABHome.Panel = Me.RibbonPanelHome
        resources.ApplyResources(Me.TABHome, "TABHome")
        '
        'TABRelazione
        '
        Me.TABRelazione.Checked = True
        Me.TABRelazione.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TABRelazione.Name = "TABRelazione"
        Me.TABRelazione.Panel = Me.RibbonPanel1
        resources.ApplyResources(Me.TABRelazione, "TABRelazione")
        '
        'TABDisegno
        '
        Me.TABDisegno.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TABDisegno.Name = "TABDisegno"
        Me.TABDisegno.Panel = Me.RibbonPanelCondo
        resources.ApplyResources(Me.TABDisegno, "TABDisegno")
        '
        'TABCalcolo
        '
        Me.TABCalcolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TABCalcolo.Name = "TABCalcolo"
        Me.TABCalcolo.Panel = Me.RibbonPanelTermoregolazione
        resources.ApplyResources(Me.TABCalcolo, "TABCalcolo")
        '
        'TABStampa
        '
        Me.TABStampa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TABStampa.Name = "TABStampa"
        Me.TABStampa.Panel = Me.RibbonPanelContabilizzazione
        resources.ApplyResources(Me.TABStampa, "TABStampa")
        '
        'btnHelp
        '
        Me.btnHelp.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.Name = "btnHelp"
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        '
        'btnQuick_Precedente
        '
        Me.btnQuick_Precedente.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnQuick_Precedente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnQuick_Precedente.ImagePaddingHorizontal = 0
        Me.btnQuick_Precedente.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Center
        Me.btnQuick_Precedente.Name = "btnQuick_Precedente"
        Me.btnQuick_Precedente.Symbol = "58820"
        Me.btnQuick_Precedente.SymbolColor = System.Drawing.Color.White
        Me.btnQuick_Precedente.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnQuick_Precedente.SymbolSize = 20.0!
        resources.ApplyResources(Me.btnQuick_Precedente, "btnQuick_Precedente")
        '
        'btnQuick_Next
        '
        Me.btnQuick_Next.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnQuick_Next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnQuick_Next.ImagePaddingHorizontal = 0
        Me.btnQuick_Next.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Center
        Me.btnQuick_Next.Name = "btnQuick_Next"
        Me.btnQuick_Next.Symbol = "58824"
        Me.btnQuick_Next.SymbolColor = System.Drawing.Color.White
        Me.btnQuick_Next.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnQuick_Next.SymbolSize = 20.0!
        resources.ApplyResources(Me.btnQuick_Next, "btnQuick_Next")
        '
        'btnQuick_Elenco
        '
        Me.btnQuick_Elenco.BeginGroup = True
        Me.btnQuick_Elenco.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnQuick_Elenco.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnQuick_Elenco.ImagePaddingHorizontal = 0
        Me.btnQuick_Elenco.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Center
        Me.btnQuick_Elenco.Name = "btnQuick_Elenco"
        Me.btnQuick_Elenco.Symbol = "58819"
        Me.btnQuick_Elenco.SymbolColor = System.Drawing.Color.White
        Me.btnQuick_Elenco.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnQuick_Elenco.SymbolSize = 20.0!
        resources.ApplyResources(Me.btnQuick_Elenco, "btnQuick_Elenco")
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
        'StyleManager1
        '
        Me.StyleManager1.ManagerColorTint = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.OliveDrab)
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
        'ItemPanelNav
        '
        resources.ApplyResources(Me.ItemPanelNav, "ItemPanelNav")
        '
        '
        '
        Me.ItemPanelNav.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemPanelNav.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.ItemPanelNav.BackgroundStyle.BorderBottomWidth = 1
        Me.ItemPanelNav.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanelNav.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanelNav.ContainerControlProcessDialogKey = True
        Me.ItemPanelNav.Controls.Add(Me.ItemPanel1)
        Me.ItemPanelNav.DragDropSupport = True
        Me.ItemPanelNav.ItemSpacing = 10
        Me.ItemPanelNav.MultiLine = True
        Me.ItemPanelNav.Name = "ItemPanelNav"
        Me.ItemPanelNav.ResizeItemsToFit = False
        '
        'ItemPanel1
        '
        resources.ApplyResources(Me.ItemPanel1, "ItemPanel1")
        '
        '
        '
        Me.ItemPanel1.BackgroundStyle.Class = "MetroTilePanel"
        Me.ItemPanel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel1.ContainerControlProcessDialogKey = True
        Me.ItemPanel1.DragDropSupport = True
        Me.ItemPanel1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer3, Me.ItemContainer4, Me.ItemContainer6, Me.ItemContainer7, Me.ItemContainer8, Me.ItemContainer9, Me.ItemContainer10, Me.ItemContainer11, Me.ItemContainer12, Me.ItemContainer13, Me.ItemContainer14})
        Me.ItemPanel1.ItemSpacing = 10
        Me.ItemPanel1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanel1.Name = "ItemPanel1"
        Me.ItemPanel1.ResizeItemsToFit = False
        '
        'ItemContainer3
        '
        '
        '
        '
        Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer3.Name = "ItemContainer3"
        '
        '
        '
        Me.ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer4
        '
        '
        '
        '
        Me.ItemContainer4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer4.Name = "ItemContainer4"
        '
        '
        '
        Me.ItemContainer4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer6
        '
        '
        '
        '
        Me.ItemContainer6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.Name = "ItemContainer6"
        '
        '
        '
        Me.ItemContainer6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer7
        '
        '
        '
        '
        Me.ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.Name = "ItemContainer7"
        '
        '
        '
        Me.ItemContainer7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer8
        '
        '
        '
        '
        Me.ItemContainer8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer8.Name = "ItemContainer8"
        '
        '
        '
        Me.ItemContainer8.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer9
        '
        '
        '
        '
        Me.ItemContainer9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer9.Name = "ItemContainer9"
        '
        '
        '
        Me.ItemContainer9.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer10
        '
        '
        '
        '
        Me.ItemContainer10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer10.Name = "ItemContainer10"
        '
        '
        '
        Me.ItemContainer10.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer11
        '
        '
        '
        '
        Me.ItemContainer11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer11.Name = "ItemContainer11"
        '
        '
        '
        Me.ItemContainer11.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer12
        '
        '
        '
        '
        Me.ItemContainer12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer12.Name = "ItemContainer12"
        '
        '
        '
        Me.ItemContainer12.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer13
        '
        '
        '
        '
        Me.ItemContainer13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer13.Name = "ItemContainer13"
        '
        '
        '
        Me.ItemContainer13.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer14
        '
        '
        '
        '
        Me.ItemContainer14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer14.Name = "ItemContainer14"
        '
        '
        '
        Me.ItemContainer14.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelNavMain
        '
        Me.PanelNavMain.Controls.Add(Me.ItemPanelNav)
        Me.PanelNavMain.Controls.Add(Me.PanelNavTop)
        Me.PanelNavMain.Controls.Add(Me.PanelNavTopTop)
        resources.ApplyResources(Me.PanelNavMain, "PanelNavMain")
        Me.PanelNavMain.Name = "PanelNavMain"
        '
        'PanelNavTop
        '
        Me.PanelNavTop.BackColor = System.Drawing.Color.White
        Me.PanelNavTop.Controls.Add(Me.PanelNavFilters)
        Me.PanelNavTop.Controls.Add(Me.btnNavFiltro)
        Me.PanelNavTop.Controls.Add(Me.btnNavAZ)
        resources.ApplyResources(Me.PanelNavTop, "PanelNavTop")
        Me.PanelNavTop.Name = "PanelNavTop"
        '
        'PanelNavFilters
        '
        resources.ApplyResources(Me.PanelNavFilters, "PanelNavFilters")
        Me.PanelNavFilters.Controls.Add(Me.ButtonX10)
        Me.PanelNavFilters.Controls.Add(Me.ButtonX9)
        Me.PanelNavFilters.Controls.Add(Me.ButtonX8)
        Me.PanelNavFilters.Controls.Add(Me.ButtonX7)
        Me.PanelNavFilters.Controls.Add(Me.ButtonX6)
        Me.PanelNavFilters.Controls.Add(Me.ButtonX5)
        Me.PanelNavFilters.Controls.Add(Me.ButtonX4)
        Me.PanelNavFilters.Controls.Add(Me.ButtonX2)
        Me.PanelNavFilters.Controls.Add(Me.ButtonX3)
        Me.PanelNavFilters.Name = "PanelNavFilters"
        '
        'ButtonX10
        '
        Me.ButtonX10.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX10, "ButtonX10")
        Me.ButtonX10.Checked = True
        Me.ButtonX10.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX10.FocusCuesEnabled = False
        Me.ButtonX10.Name = "ButtonX10"
        Me.ButtonX10.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.ButtonX10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX10.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'ButtonX9
        '
        Me.ButtonX9.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX9, "ButtonX9")
        Me.ButtonX9.Checked = True
        Me.ButtonX9.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX9.FocusCuesEnabled = False
        Me.ButtonX9.Name = "ButtonX9"
        Me.ButtonX9.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.ButtonX9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX9.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'ButtonX8
        '
        Me.ButtonX8.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX8, "ButtonX8")
        Me.ButtonX8.Checked = True
        Me.ButtonX8.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX8.FocusCuesEnabled = False
        Me.ButtonX8.Name = "ButtonX8"
        Me.ButtonX8.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.ButtonX8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX8.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'ButtonX7
        '
        Me.ButtonX7.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX7, "ButtonX7")
        Me.ButtonX7.Checked = True
        Me.ButtonX7.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX7.FocusCuesEnabled = False
        Me.ButtonX7.Name = "ButtonX7"
        Me.ButtonX7.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.ButtonX7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX7.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'ButtonX6
        '
        Me.ButtonX6.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX6, "ButtonX6")
        Me.ButtonX6.Checked = True
        Me.ButtonX6.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX6.FocusCuesEnabled = False
        Me.ButtonX6.Name = "ButtonX6"
        Me.ButtonX6.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.ButtonX6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX6.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'ButtonX5
        '
        Me.ButtonX5.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX5, "ButtonX5")
        Me.ButtonX5.Checked = True
        Me.ButtonX5.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX5.FocusCuesEnabled = False
        Me.ButtonX5.Name = "ButtonX5"
        Me.ButtonX5.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.ButtonX5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX5.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'ButtonX4
        '
        Me.ButtonX4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX4, "ButtonX4")
        Me.ButtonX4.Checked = True
        Me.ButtonX4.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX4.FocusCuesEnabled = False
        Me.ButtonX4.Name = "ButtonX4"
        Me.ButtonX4.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.ButtonX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX4.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX2, "ButtonX2")
        Me.ButtonX2.Checked = True
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX2.FocusCuesEnabled = False
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX2.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'ButtonX3
        '
        Me.ButtonX3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX3, "ButtonX3")
        Me.ButtonX3.Checked = True
        Me.ButtonX3.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX3.FocusCuesEnabled = False
        Me.ButtonX3.Name = "ButtonX3"
        Me.ButtonX3.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.ButtonX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX3.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'btnNavFiltro
        '
        Me.btnNavFiltro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNavFiltro.AutoExpandOnClick = True
        Me.btnNavFiltro.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnNavFiltro.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNavFiltro, "btnNavFiltro")
        Me.btnNavFiltro.FocusCuesEnabled = False
        Me.btnNavFiltro.Name = "btnNavFiltro"
        Me.btnNavFiltro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNavFiltro.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFiltro_Tutti, Me.btnFiltro_Nessuno, Me.btnFiltro_Inverti})
        Me.btnNavFiltro.Symbol = "58409"
        Me.btnNavFiltro.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnNavFiltro.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnNavFiltro.SymbolSize = 20.0!
        '
        'btnFiltro_Tutti
        '
        Me.btnFiltro_Tutti.Name = "btnFiltro_Tutti"
        resources.ApplyResources(Me.btnFiltro_Tutti, "btnFiltro_Tutti")
        '
        'btnFiltro_Nessuno
        '
        Me.btnFiltro_Nessuno.Name = "btnFiltro_Nessuno"
        resources.ApplyResources(Me.btnFiltro_Nessuno, "btnFiltro_Nessuno")
        '
        'btnFiltro_Inverti
        '
        Me.btnFiltro_Inverti.Name = "btnFiltro_Inverti"
        resources.ApplyResources(Me.btnFiltro_Inverti, "btnFiltro_Inverti")
        '
        'btnNavAZ
        '
        Me.btnNavAZ.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNavAZ.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnNavAZ.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNavAZ, "btnNavAZ")
        Me.btnNavAZ.FocusCuesEnabled = False
        Me.btnNavAZ.Name = "btnNavAZ"
        Me.btnNavAZ.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNavAZ.Symbol = "57427"
        Me.btnNavAZ.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnNavAZ.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnNavAZ.SymbolSize = 20.0!
        '
        'PanelNavTopTop
        '
        Me.PanelNavTopTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.PanelNavTopTop.Controls.Add(Me.btnNavClose)
        Me.PanelNavTopTop.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.PanelNavTopTop, "PanelNavTopTop")
        Me.PanelNavTopTop.Name = "PanelNavTopTop"
        '
        'btnNavClose
        '
        Me.btnNavClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNavClose.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnNavClose.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNavClose, "btnNavClose")
        Me.btnNavClose.FocusCuesEnabled = False
        Me.btnNavClose.Name = "btnNavClose"
        Me.btnNavClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNavClose.Symbol = "57676"
        Me.btnNavClose.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnNavClose.SymbolSize = 16.0!
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'CtrErrori1
        '
        resources.ApplyResources(Me.CtrErrori1, "CtrErrori1")
        Me.CtrErrori1.Errori = Nothing
        Me.CtrErrori1.Name = "CtrErrori1"
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelNavMain)
        Me.Controls.Add(Me.superTabControl1)
        Me.Controls.Add(Me.ItemPanelHelp)
        Me.Controls.Add(Me.CtrErrori1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.RibbonControl1.ResumeLayout(False)
        Me.RibbonControl1.PerformLayout()
        Me.RibbonPanel1.ResumeLayout(False)
        Me.RibbonPanelContabilizzazione.ResumeLayout(False)
        Me.RibbonPanelTermoregolazione.ResumeLayout(False)
        Me.RibbonPanelCondo.ResumeLayout(False)
        Me.RibbonPanelHome.ResumeLayout(False)
        CType(Me.superTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.superTabControl1.ResumeLayout(False)
        Me.superTabControlPanel1.ResumeLayout(False)
        Me.panelEx2.ResumeLayout(False)
        Me.panelEx1.ResumeLayout(False)
        Me.ItemPanelNav.ResumeLayout(False)
        Me.PanelNavMain.ResumeLayout(False)
        Me.PanelNavTop.ResumeLayout(False)
        Me.PanelNavTop.PerformLayout()
        Me.PanelNavFilters.ResumeLayout(False)
        Me.PanelNavFilters.PerformLayout()
        Me.PanelNavTopTop.ResumeLayout(False)
        Me.PanelNavTopTop.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
