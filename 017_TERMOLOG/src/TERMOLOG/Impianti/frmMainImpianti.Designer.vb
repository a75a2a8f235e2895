Namespace TERMOLOG.Impianti
Partial Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainImpianti))
        Me.RibbonControl2 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanel6 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarImpianto_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarImpianto_Calcolo = New DevComponents.DotNetBar.RibbonBar()
        Me.btnImpianto_Calcolo = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem6 = New DevComponents.DotNetBar.LabelItem()
        Me.btnImpianto_Calcolo_Progetto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Calcolo_ProgettaEConsolida = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Calcolo_Verifica = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem7 = New DevComponents.DotNetBar.LabelItem()
        Me.btnImpianto_Calcolo_Scenario = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Calcolo_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Stampa_Esporta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Stampa_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Stampa_Relazione = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarImpianto_Elementi = New DevComponents.DotNetBar.RibbonBar()
        Me.btnImpianto_Locale_Dispersioni = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Generatore = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Tubo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Tubo_Normale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Tubo_Normale_Sec = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Tubo_Adduzione = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Tubo_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Collega = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Montante_Collega = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Montante_Proviene = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Collettore = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Radiatore = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Emettitore_Radiatore = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Emettitore_Ventilo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Emettitore_PAnnello = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Tee = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Altro_T = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Altro_Curva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Altro_Valvola = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Altro_Rubinetto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Emettitori = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Locale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Locale_PuntoInterno = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Locale_PerPunti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Locale_DXF = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegno_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarImpianto_Seleziona = New DevComponents.DotNetBar.RibbonBar()
        Me.btnImpianto_Seleziona = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer12 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnImpianto_Modifica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Cancella = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_ZoomTutto = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer11 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnImpianto_ZoomFinestra = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Pan = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Strumenti = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem4 = New DevComponents.DotNetBar.LabelItem()
        Me.btnImpianto_Disegno_Livello = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Disegno_Dispersioni = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.btnImpianto_Disegno_Griglia = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Disegna_Specchia = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Disegna_Ruota = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrienta_45 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrienta_90 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrienta_180 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrienta_Angolo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Disegno_Orienta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Disegno_Misura = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Disegno_AttivaCommenti = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem()
        Me.btnImpianto_Disegno_EliminaSfondo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Disegno_CentraSfondo = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem5 = New DevComponents.DotNetBar.LabelItem()
        Me.btnImpianto_Disegno_DisegnaSPline = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Disegno_SpezzaTubo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Disegno_Tubo_TogliPunto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Disegno_Tubi_Unisci = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Disegno_Tubi_H = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Disegno_Tubi_V = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Disegno_Tubi_Paralleli = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Annulla = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImpianto_Ripeti = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel1 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarRelazione_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarRelazione_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonPanel8 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarArchivi_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarArchivi_Archivi = New DevComponents.DotNetBar.RibbonBar()
        Me.btnArchivi_Anagrafiche = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_RAdiatori = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_Pannelli = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_Ventil = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_ValvoleTermostatiche = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_Ripartitori = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_Generatori = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_Tubi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_Collettori = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_Raccordi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_Curve = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_Rubinetti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_Valvole = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_T = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_Detentori = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivi_PAvimenti = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel5 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarHome_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarHome_Supporto = New DevComponents.DotNetBar.RibbonBar()
        Me.btnHome_Manuale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_FAQ = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_News = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarHome_Gestione = New DevComponents.DotNetBar.RibbonBar()
        Me.btnHome_Licenza = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_Info = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarHome_File = New DevComponents.DotNetBar.RibbonBar()
        Me.btnHome_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel2 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarRisultati_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarRisultati_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonPanel3 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarStampa_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarStampa_Stampa = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarStampa_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.ApplicationButton2 = New DevComponents.DotNetBar.ApplicationButton()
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
        Me.btnSuperTab_Recenti = New DevComponents.DotNetBar.SuperTabItem()
        Me.btnSuperTab_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_SalvaConNome = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_ImportaDaTERMOLOG = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Condividi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_VideoCORSO = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Note = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem9 = New DevComponents.DotNetBar.LabelItem()
        Me.btnSuperTab_Licenza = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Esci = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer8 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer9 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem36 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem37 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem38 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem39 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem40 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem41 = New DevComponents.DotNetBar.ButtonItem()
        Me.GalleryContainer2 = New DevComponents.DotNetBar.GalleryContainer()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.ButtonItem42 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem43 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem44 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem45 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem46 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer10 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem47 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem48 = New DevComponents.DotNetBar.ButtonItem()
        Me.TABHome = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABArchivi = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABRelazione = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABCalcolo = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABRisultati = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABStampa = New DevComponents.DotNetBar.RibbonTabItem()
        Me.btnHelp = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Schermata = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_FAQ = New DevComponents.DotNetBar.ButtonItem()
        Me.txtSearchForHelp = New DevComponents.DotNetBar.TextBoxItem()
        Me.btnHelp_YouTube = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Forum = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_VideoCORSO = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_DatiStudio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Abbonamento = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Cloud = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Proxy = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Manuale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Esempi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_PrintScreen = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_ZIPArchivio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_ReportABug = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_HaspLog = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Java = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Autoupdate = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_News = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_AssistenzaRemota = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_UpLoad = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_New = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Save = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Calcolo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Cloud = New DevComponents.DotNetBar.ButtonItem()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.linkFAQ = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderTutorials = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderProgramma = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderProgetti = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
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
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem12 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem13 = New DevComponents.DotNetBar.ButtonItem()
        Me.ctrArchivi1 = New DevComponents.DotNetBar.Metro.MetroTilePanel()
        Me.ItemContainerArchivi = New DevComponents.DotNetBar.ItemContainer()
        Me.MetroTileItemRubinetti = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.MetroTileItemTubi = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.MetroTileItemVentil = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.MetroTileItemCollettori = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.MetroTileItemVetro = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.MetroTileItemPavimento = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.MetroTileItemValvole = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.MetroTileItemT = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.MetroTileItemValvoleDetentori = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.MetroTileItemAnagrafica = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.MetroTileItemPannelli = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.MetroTileItemRadiatori = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.MetroTileItemGeneratore = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.MetroTileItemWeb = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.MetroTileItemCurve = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ItemPanelHelp = New DevComponents.DotNetBar.ItemPanel()
        Me.Ig1 = New TERMOLOG.IG.IG()
        Me.RibbonControl2.SuspendLayout()
        Me.RibbonPanel6.SuspendLayout()
        Me.RibbonPanel1.SuspendLayout()
        Me.RibbonPanel8.SuspendLayout()
        Me.RibbonPanel5.SuspendLayout()
        Me.RibbonPanel2.SuspendLayout()
        Me.RibbonPanel3.SuspendLayout()
        CType(Me.superTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.superTabControl1.SuspendLayout()
        Me.superTabControlPanel1.SuspendLayout()
        Me.panelEx2.SuspendLayout()
        Me.panelEx1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonControl2
        '
        Me.RibbonControl2.AntiAlias = False
        Me.RibbonControl2.AutoUpdatePadding = False
        Me.RibbonControl2.BackColor = System.Drawing.Color.White
        Me.RibbonControl2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonControl2.CaptionFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RibbonControl2.CaptionVisible = True
        Me.RibbonControl2.Controls.Add(Me.RibbonPanel6)
        Me.RibbonControl2.Controls.Add(Me.RibbonPanel1)
        Me.RibbonControl2.Controls.Add(Me.RibbonPanel8)
        Me.RibbonControl2.Controls.Add(Me.RibbonPanel5)
        Me.RibbonControl2.Controls.Add(Me.RibbonPanel2)
        Me.RibbonControl2.Controls.Add(Me.RibbonPanel3)
        resources.ApplyResources(Me.RibbonControl2, "RibbonControl2")
        Me.RibbonControl2.ForeColor = System.Drawing.Color.Black
        Me.RibbonControl2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ApplicationButton2, Me.TABHome, Me.TABArchivi, Me.TABRelazione, Me.TABCalcolo, Me.TABRisultati, Me.TABStampa, Me.btnHelp})
        Me.RibbonControl2.KeyTipsEnabled = False
        Me.RibbonControl2.KeyTipsFont = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.RibbonControl2.MouseWheelTabScrollEnabled = False
        Me.RibbonControl2.Name = "RibbonControl2"
        Me.RibbonControl2.QuickToolbarItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnTop_New, Me.btnTop_Save, Me.btnTop_Apri, Me.btnTop_Calcolo, Me.btnTop_Stampa, Me.btnTop_Cloud})
        Me.RibbonControl2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonControl2.SystemText.MaximizeRibbonText = resources.GetString("RibbonControl2.SystemText.MaximizeRibbonText")
        Me.RibbonControl2.SystemText.MinimizeRibbonText = resources.GetString("RibbonControl2.SystemText.MinimizeRibbonText")
        Me.RibbonControl2.SystemText.QatAddItemText = resources.GetString("RibbonControl2.SystemText.QatAddItemText")
        Me.RibbonControl2.SystemText.QatCustomizeMenuLabel = resources.GetString("RibbonControl2.SystemText.QatCustomizeMenuLabel")
        Me.RibbonControl2.SystemText.QatCustomizeText = resources.GetString("RibbonControl2.SystemText.QatCustomizeText")
        Me.RibbonControl2.SystemText.QatDialogAddButton = resources.GetString("RibbonControl2.SystemText.QatDialogAddButton")
        Me.RibbonControl2.SystemText.QatDialogCancelButton = resources.GetString("RibbonControl2.SystemText.QatDialogCancelButton")
        Me.RibbonControl2.SystemText.QatDialogCaption = resources.GetString("RibbonControl2.SystemText.QatDialogCaption")
        Me.RibbonControl2.SystemText.QatDialogCategoriesLabel = resources.GetString("RibbonControl2.SystemText.QatDialogCategoriesLabel")
        Me.RibbonControl2.SystemText.QatDialogOkButton = resources.GetString("RibbonControl2.SystemText.QatDialogOkButton")
        Me.RibbonControl2.SystemText.QatDialogPlacementCheckbox = resources.GetString("RibbonControl2.SystemText.QatDialogPlacementCheckbox")
        Me.RibbonControl2.SystemText.QatDialogRemoveButton = resources.GetString("RibbonControl2.SystemText.QatDialogRemoveButton")
        Me.RibbonControl2.SystemText.QatPlaceAboveRibbonText = resources.GetString("RibbonControl2.SystemText.QatPlaceAboveRibbonText")
        Me.RibbonControl2.SystemText.QatPlaceBelowRibbonText = resources.GetString("RibbonControl2.SystemText.QatPlaceBelowRibbonText")
        Me.RibbonControl2.SystemText.QatRemoveItemText = resources.GetString("RibbonControl2.SystemText.QatRemoveItemText")
        Me.RibbonControl2.TabGroupHeight = 24
        '
        'RibbonPanel6
        '
        Me.RibbonPanel6.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanel6.Controls.Add(Me.RibbonBarImpianto_Last)
        Me.RibbonPanel6.Controls.Add(Me.RibbonBarImpianto_Calcolo)
        Me.RibbonPanel6.Controls.Add(Me.RibbonBarImpianto_Elementi)
        Me.RibbonPanel6.Controls.Add(Me.RibbonBarImpianto_Seleziona)
        resources.ApplyResources(Me.RibbonPanel6, "RibbonPanel6")
        Me.RibbonPanel6.Name = "RibbonPanel6"
        Me.RibbonPanel6.StretchLastRibbonBar = True
        Me.RibbonPanel6.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel6.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel6.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarImpianto_Last
        '
        Me.RibbonBarImpianto_Last.AutoOverflowEnabled = True
        Me.RibbonBarImpianto_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImpianto_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImpianto_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarImpianto_Last, "RibbonBarImpianto_Last")
        Me.RibbonBarImpianto_Last.DragDropSupport = True
        Me.RibbonBarImpianto_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarImpianto_Last.Name = "RibbonBarImpianto_Last"
        Me.RibbonBarImpianto_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarImpianto_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImpianto_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarImpianto_Calcolo
        '
        Me.RibbonBarImpianto_Calcolo.AutoOverflowEnabled = True
        Me.RibbonBarImpianto_Calcolo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImpianto_Calcolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImpianto_Calcolo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarImpianto_Calcolo, "RibbonBarImpianto_Calcolo")
        Me.RibbonBarImpianto_Calcolo.DragDropSupport = True
        Me.RibbonBarImpianto_Calcolo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_Calcolo, Me.btnImpianto_Stampa})
        Me.RibbonBarImpianto_Calcolo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarImpianto_Calcolo.Name = "RibbonBarImpianto_Calcolo"
        Me.RibbonBarImpianto_Calcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarImpianto_Calcolo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImpianto_Calcolo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnImpianto_Calcolo
        '
        Me.btnImpianto_Calcolo.AutoExpandOnClick = True
        Me.btnImpianto_Calcolo.ImagePaddingVertical = 0
        Me.btnImpianto_Calcolo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnImpianto_Calcolo.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnImpianto_Calcolo.Name = "btnImpianto_Calcolo"
        Me.btnImpianto_Calcolo.ShowSubItems = False
        Me.btnImpianto_Calcolo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem6, Me.btnImpianto_Calcolo_Progetto, Me.btnImpianto_Calcolo_ProgettaEConsolida, Me.btnImpianto_Calcolo_Verifica, Me.LabelItem7, Me.btnImpianto_Calcolo_Scenario, Me.btnImpianto_Calcolo_Opzioni})
        Me.btnImpianto_Calcolo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Calcolo, "btnImpianto_Calcolo")
        '
        'LabelItem6
        '
        Me.LabelItem6.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelItem6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelItem6.Name = "LabelItem6"
        Me.LabelItem6.PaddingBottom = 3
        Me.LabelItem6.PaddingLeft = 30
        Me.LabelItem6.PaddingTop = 3
        resources.ApplyResources(Me.LabelItem6, "LabelItem6")
        '
        'btnImpianto_Calcolo_Progetto
        '
        Me.btnImpianto_Calcolo_Progetto.Name = "btnImpianto_Calcolo_Progetto"
        resources.ApplyResources(Me.btnImpianto_Calcolo_Progetto, "btnImpianto_Calcolo_Progetto")
        '
        'btnImpianto_Calcolo_ProgettaEConsolida
        '
        Me.btnImpianto_Calcolo_ProgettaEConsolida.Name = "btnImpianto_Calcolo_ProgettaEConsolida"
        resources.ApplyResources(Me.btnImpianto_Calcolo_ProgettaEConsolida, "btnImpianto_Calcolo_ProgettaEConsolida")
        '
        'btnImpianto_Calcolo_Verifica
        '
        Me.btnImpianto_Calcolo_Verifica.Name = "btnImpianto_Calcolo_Verifica"
        resources.ApplyResources(Me.btnImpianto_Calcolo_Verifica, "btnImpianto_Calcolo_Verifica")
        '
        'LabelItem7
        '
        Me.LabelItem7.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelItem7.BeginGroup = True
        Me.LabelItem7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelItem7.Name = "LabelItem7"
        Me.LabelItem7.PaddingBottom = 3
        Me.LabelItem7.PaddingLeft = 30
        Me.LabelItem7.PaddingTop = 3
        resources.ApplyResources(Me.LabelItem7, "LabelItem7")
        '
        'btnImpianto_Calcolo_Scenario
        '
        Me.btnImpianto_Calcolo_Scenario.Name = "btnImpianto_Calcolo_Scenario"
        resources.ApplyResources(Me.btnImpianto_Calcolo_Scenario, "btnImpianto_Calcolo_Scenario")
        '
        'btnImpianto_Calcolo_Opzioni
        '
        Me.btnImpianto_Calcolo_Opzioni.BeginGroup = True
        Me.btnImpianto_Calcolo_Opzioni.Name = "btnImpianto_Calcolo_Opzioni"
        resources.ApplyResources(Me.btnImpianto_Calcolo_Opzioni, "btnImpianto_Calcolo_Opzioni")
        '
        'btnImpianto_Stampa
        '
        Me.btnImpianto_Stampa.AutoExpandOnClick = True
        Me.btnImpianto_Stampa.ImagePaddingVertical = 0
        Me.btnImpianto_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnImpianto_Stampa.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnImpianto_Stampa.Name = "btnImpianto_Stampa"
        Me.btnImpianto_Stampa.ShowSubItems = False
        Me.btnImpianto_Stampa.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_Stampa_Esporta, Me.btnImpianto_Stampa_Stampa, Me.btnImpianto_Stampa_Relazione})
        Me.btnImpianto_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Stampa, "btnImpianto_Stampa")
        '
        'btnImpianto_Stampa_Esporta
        '
        Me.btnImpianto_Stampa_Esporta.Name = "btnImpianto_Stampa_Esporta"
        resources.ApplyResources(Me.btnImpianto_Stampa_Esporta, "btnImpianto_Stampa_Esporta")
        '
        'btnImpianto_Stampa_Stampa
        '
        Me.btnImpianto_Stampa_Stampa.Name = "btnImpianto_Stampa_Stampa"
        resources.ApplyResources(Me.btnImpianto_Stampa_Stampa, "btnImpianto_Stampa_Stampa")
        '
        'btnImpianto_Stampa_Relazione
        '
        Me.btnImpianto_Stampa_Relazione.Name = "btnImpianto_Stampa_Relazione"
        resources.ApplyResources(Me.btnImpianto_Stampa_Relazione, "btnImpianto_Stampa_Relazione")
        '
        'RibbonBarImpianto_Elementi
        '
        Me.RibbonBarImpianto_Elementi.AutoOverflowEnabled = True
        Me.RibbonBarImpianto_Elementi.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImpianto_Elementi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImpianto_Elementi.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarImpianto_Elementi, "RibbonBarImpianto_Elementi")
        Me.RibbonBarImpianto_Elementi.DragDropSupport = True
        Me.RibbonBarImpianto_Elementi.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_Locale_Dispersioni, Me.btnImpianto_Generatore, Me.btnImpianto_Tubo, Me.btnImpianto_Collega, Me.btnImpianto_Collettore, Me.btnImpianto_Radiatore, Me.btnImpianto_Tee, Me.btnImpianto_Emettitori, Me.btnImpianto_Locale, Me.btnDisegno_Opzioni})
        Me.RibbonBarImpianto_Elementi.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarImpianto_Elementi.Name = "RibbonBarImpianto_Elementi"
        Me.RibbonBarImpianto_Elementi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarImpianto_Elementi.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImpianto_Elementi.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnImpianto_Locale_Dispersioni
        '
        Me.btnImpianto_Locale_Dispersioni.BeginGroup = True
        Me.btnImpianto_Locale_Dispersioni.Name = "btnImpianto_Locale_Dispersioni"
        resources.ApplyResources(Me.btnImpianto_Locale_Dispersioni, "btnImpianto_Locale_Dispersioni")
        '
        'btnImpianto_Generatore
        '
        Me.btnImpianto_Generatore.BeginGroup = True
        Me.btnImpianto_Generatore.Image = Global.TERMOLOG.My.Resources.Resources.POMPA
        Me.btnImpianto_Generatore.ImagePaddingVertical = 0
        Me.btnImpianto_Generatore.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnImpianto_Generatore.Name = "btnImpianto_Generatore"
        Me.btnImpianto_Generatore.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Generatore, "btnImpianto_Generatore")
        '
        'btnImpianto_Tubo
        '
        Me.btnImpianto_Tubo.AutoExpandOnClick = True
        Me.btnImpianto_Tubo.Image = Global.TERMOLOG.My.Resources.Resources.TUBO_
        Me.btnImpianto_Tubo.ImagePaddingVertical = 0
        Me.btnImpianto_Tubo.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnImpianto_Tubo.Name = "btnImpianto_Tubo"
        Me.btnImpianto_Tubo.ShowSubItems = False
        Me.btnImpianto_Tubo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_Tubo_Normale, Me.btnImpianto_Tubo_Normale_Sec, Me.btnImpianto_Tubo_Adduzione, Me.btnImpianto_Tubo_Opzioni})
        Me.btnImpianto_Tubo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Tubo, "btnImpianto_Tubo")
        '
        'btnImpianto_Tubo_Normale
        '
        Me.btnImpianto_Tubo_Normale.Image = Global.TERMOLOG.My.Resources.Resources.TUBO_
        Me.btnImpianto_Tubo_Normale.Name = "btnImpianto_Tubo_Normale"
        resources.ApplyResources(Me.btnImpianto_Tubo_Normale, "btnImpianto_Tubo_Normale")
        '
        'btnImpianto_Tubo_Normale_Sec
        '
        Me.btnImpianto_Tubo_Normale_Sec.Name = "btnImpianto_Tubo_Normale_Sec"
        resources.ApplyResources(Me.btnImpianto_Tubo_Normale_Sec, "btnImpianto_Tubo_Normale_Sec")
        '
        'btnImpianto_Tubo_Adduzione
        '
        Me.btnImpianto_Tubo_Adduzione.BeginGroup = True
        Me.btnImpianto_Tubo_Adduzione.Image = Global.TERMOLOG.My.Resources.Resources.ADDUZIONE
        Me.btnImpianto_Tubo_Adduzione.Name = "btnImpianto_Tubo_Adduzione"
        resources.ApplyResources(Me.btnImpianto_Tubo_Adduzione, "btnImpianto_Tubo_Adduzione")
        '
        'btnImpianto_Tubo_Opzioni
        '
        Me.btnImpianto_Tubo_Opzioni.BeginGroup = True
        Me.btnImpianto_Tubo_Opzioni.Name = "btnImpianto_Tubo_Opzioni"
        resources.ApplyResources(Me.btnImpianto_Tubo_Opzioni, "btnImpianto_Tubo_Opzioni")
        '
        'btnImpianto_Collega
        '
        Me.btnImpianto_Collega.AutoExpandOnClick = True
        Me.btnImpianto_Collega.Image = Global.TERMOLOG.My.Resources.Resources.montante_giu_24
        Me.btnImpianto_Collega.ImagePaddingVertical = 0
        Me.btnImpianto_Collega.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnImpianto_Collega.Name = "btnImpianto_Collega"
        Me.btnImpianto_Collega.ShowSubItems = False
        Me.btnImpianto_Collega.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_Montante_Collega, Me.btnImpianto_Montante_Proviene})
        Me.btnImpianto_Collega.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Collega, "btnImpianto_Collega")
        '
        'btnImpianto_Montante_Collega
        '
        Me.btnImpianto_Montante_Collega.Image = Global.TERMOLOG.My.Resources.Resources.montante_24
        Me.btnImpianto_Montante_Collega.Name = "btnImpianto_Montante_Collega"
        resources.ApplyResources(Me.btnImpianto_Montante_Collega, "btnImpianto_Montante_Collega")
        '
        'btnImpianto_Montante_Proviene
        '
        Me.btnImpianto_Montante_Proviene.Image = Global.TERMOLOG.My.Resources.Resources.montante_giu_24
        Me.btnImpianto_Montante_Proviene.Name = "btnImpianto_Montante_Proviene"
        resources.ApplyResources(Me.btnImpianto_Montante_Proviene, "btnImpianto_Montante_Proviene")
        '
        'btnImpianto_Collettore
        '
        Me.btnImpianto_Collettore.Image = Global.TERMOLOG.My.Resources.Resources.COLLETTORE_
        Me.btnImpianto_Collettore.ImagePaddingVertical = 0
        Me.btnImpianto_Collettore.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnImpianto_Collettore.Name = "btnImpianto_Collettore"
        Me.btnImpianto_Collettore.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Collettore, "btnImpianto_Collettore")
        '
        'btnImpianto_Radiatore
        '
        Me.btnImpianto_Radiatore.AutoExpandOnClick = True
        Me.btnImpianto_Radiatore.Image = Global.TERMOLOG.My.Resources.Resources.RADIATORE_
        Me.btnImpianto_Radiatore.ImagePaddingVertical = 0
        Me.btnImpianto_Radiatore.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnImpianto_Radiatore.Name = "btnImpianto_Radiatore"
        Me.btnImpianto_Radiatore.ShowSubItems = False
        Me.btnImpianto_Radiatore.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_Emettitore_Radiatore, Me.btnImpianto_Emettitore_Ventilo, Me.btnImpianto_Emettitore_PAnnello})
        Me.btnImpianto_Radiatore.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Radiatore, "btnImpianto_Radiatore")
        '
        'btnImpianto_Emettitore_Radiatore
        '
        Me.btnImpianto_Emettitore_Radiatore.Name = "btnImpianto_Emettitore_Radiatore"
        resources.ApplyResources(Me.btnImpianto_Emettitore_Radiatore, "btnImpianto_Emettitore_Radiatore")
        '
        'btnImpianto_Emettitore_Ventilo
        '
        Me.btnImpianto_Emettitore_Ventilo.Name = "btnImpianto_Emettitore_Ventilo"
        resources.ApplyResources(Me.btnImpianto_Emettitore_Ventilo, "btnImpianto_Emettitore_Ventilo")
        '
        'btnImpianto_Emettitore_PAnnello
        '
        Me.btnImpianto_Emettitore_PAnnello.Name = "btnImpianto_Emettitore_PAnnello"
        resources.ApplyResources(Me.btnImpianto_Emettitore_PAnnello, "btnImpianto_Emettitore_PAnnello")
        '
        'btnImpianto_Tee
        '
        Me.btnImpianto_Tee.AutoExpandOnClick = True
        Me.btnImpianto_Tee.Image = Global.TERMOLOG.My.Resources.Resources.T_
        Me.btnImpianto_Tee.ImagePaddingVertical = 0
        Me.btnImpianto_Tee.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnImpianto_Tee.Name = "btnImpianto_Tee"
        Me.btnImpianto_Tee.ShowSubItems = False
        Me.btnImpianto_Tee.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_Altro_T, Me.btnImpianto_Altro_Curva, Me.btnImpianto_Altro_Valvola, Me.btnImpianto_Altro_Rubinetto})
        Me.btnImpianto_Tee.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Tee, "btnImpianto_Tee")
        '
        'btnImpianto_Altro_T
        '
        Me.btnImpianto_Altro_T.Name = "btnImpianto_Altro_T"
        resources.ApplyResources(Me.btnImpianto_Altro_T, "btnImpianto_Altro_T")
        '
        'btnImpianto_Altro_Curva
        '
        Me.btnImpianto_Altro_Curva.Name = "btnImpianto_Altro_Curva"
        resources.ApplyResources(Me.btnImpianto_Altro_Curva, "btnImpianto_Altro_Curva")
        '
        'btnImpianto_Altro_Valvola
        '
        Me.btnImpianto_Altro_Valvola.Name = "btnImpianto_Altro_Valvola"
        resources.ApplyResources(Me.btnImpianto_Altro_Valvola, "btnImpianto_Altro_Valvola")
        '
        'btnImpianto_Altro_Rubinetto
        '
        Me.btnImpianto_Altro_Rubinetto.Name = "btnImpianto_Altro_Rubinetto"
        resources.ApplyResources(Me.btnImpianto_Altro_Rubinetto, "btnImpianto_Altro_Rubinetto")
        '
        'btnImpianto_Emettitori
        '
        Me.btnImpianto_Emettitori.BeginGroup = True
        Me.btnImpianto_Emettitori.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnImpianto_Emettitori.Image = Global.TERMOLOG.My.Resources.Resources.radiatore_impianto_24
        Me.btnImpianto_Emettitori.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnImpianto_Emettitori.Name = "btnImpianto_Emettitori"
        resources.ApplyResources(Me.btnImpianto_Emettitori, "btnImpianto_Emettitori")
        '
        'btnImpianto_Locale
        '
        Me.btnImpianto_Locale.AutoExpandOnClick = True
        Me.btnImpianto_Locale.BeginGroup = True
        Me.btnImpianto_Locale.Image = Global.TERMOLOG.My.Resources.Resources.A16locale
        Me.btnImpianto_Locale.ImagePaddingVertical = 0
        Me.btnImpianto_Locale.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnImpianto_Locale.Name = "btnImpianto_Locale"
        Me.btnImpianto_Locale.ShowSubItems = False
        Me.btnImpianto_Locale.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_Locale_PuntoInterno, Me.btnImpianto_Locale_PerPunti, Me.btnImpianto_Locale_DXF})
        Me.btnImpianto_Locale.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Locale, "btnImpianto_Locale")
        '
        'btnImpianto_Locale_PuntoInterno
        '
        Me.btnImpianto_Locale_PuntoInterno.Name = "btnImpianto_Locale_PuntoInterno"
        resources.ApplyResources(Me.btnImpianto_Locale_PuntoInterno, "btnImpianto_Locale_PuntoInterno")
        '
        'btnImpianto_Locale_PerPunti
        '
        Me.btnImpianto_Locale_PerPunti.Name = "btnImpianto_Locale_PerPunti"
        resources.ApplyResources(Me.btnImpianto_Locale_PerPunti, "btnImpianto_Locale_PerPunti")
        '
        'btnImpianto_Locale_DXF
        '
        Me.btnImpianto_Locale_DXF.Name = "btnImpianto_Locale_DXF"
        resources.ApplyResources(Me.btnImpianto_Locale_DXF, "btnImpianto_Locale_DXF")
        '
        'btnDisegno_Opzioni
        '
        Me.btnDisegno_Opzioni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegno_Opzioni.Name = "btnDisegno_Opzioni"
        Me.btnDisegno_Opzioni.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDisegno_Opzioni, "btnDisegno_Opzioni")
        '
        'RibbonBarImpianto_Seleziona
        '
        Me.RibbonBarImpianto_Seleziona.AutoOverflowEnabled = True
        Me.RibbonBarImpianto_Seleziona.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImpianto_Seleziona.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImpianto_Seleziona.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarImpianto_Seleziona, "RibbonBarImpianto_Seleziona")
        Me.RibbonBarImpianto_Seleziona.DragDropSupport = True
        Me.RibbonBarImpianto_Seleziona.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_Seleziona, Me.ItemContainer12, Me.btnImpianto_ZoomTutto, Me.ItemContainer11, Me.btnImpianto_Strumenti, Me.btnImpianto_Annulla, Me.btnImpianto_Ripeti})
        Me.RibbonBarImpianto_Seleziona.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarImpianto_Seleziona.Name = "RibbonBarImpianto_Seleziona"
        Me.RibbonBarImpianto_Seleziona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarImpianto_Seleziona.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImpianto_Seleziona.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnImpianto_Seleziona
        '
        Me.btnImpianto_Seleziona.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnImpianto_Seleziona.Name = "btnImpianto_Seleziona"
        Me.btnImpianto_Seleziona.SubItemsExpandWidth = 14
        '
        'ItemContainer12
        '
        Me.ItemContainer12.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainer12.BackgroundStyle.BorderRightColor = System.Drawing.Color.Silver
        Me.ItemContainer12.BackgroundStyle.BorderRightWidth = 1
        Me.ItemContainer12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer12.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer12.Name = "ItemContainer12"
        Me.ItemContainer12.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_Modifica, Me.btnImpianto_Cancella})
        Me.ItemContainer12.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnImpianto_Modifica
        '
        Me.btnImpianto_Modifica.Name = "btnImpianto_Modifica"
        Me.btnImpianto_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Modifica, "btnImpianto_Modifica")
        '
        'btnImpianto_Cancella
        '
        Me.btnImpianto_Cancella.Name = "btnImpianto_Cancella"
        Me.btnImpianto_Cancella.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Cancella, "btnImpianto_Cancella")
        '
        'btnImpianto_ZoomTutto
        '
        Me.btnImpianto_ZoomTutto.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnImpianto_ZoomTutto.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnImpianto_ZoomTutto.Name = "btnImpianto_ZoomTutto"
        resources.ApplyResources(Me.btnImpianto_ZoomTutto, "btnImpianto_ZoomTutto")
        Me.btnImpianto_ZoomTutto.SubItemsExpandWidth = 14
        '
        'ItemContainer11
        '
        Me.ItemContainer11.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainer11.BackgroundStyle.BorderRightColor = System.Drawing.Color.Silver
        Me.ItemContainer11.BackgroundStyle.BorderRightWidth = 1
        Me.ItemContainer11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer11.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer11.Name = "ItemContainer11"
        Me.ItemContainer11.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_ZoomFinestra, Me.btnImpianto_Pan})
        Me.ItemContainer11.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnImpianto_ZoomFinestra
        '
        Me.btnImpianto_ZoomFinestra.Name = "btnImpianto_ZoomFinestra"
        Me.btnImpianto_ZoomFinestra.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_ZoomFinestra, "btnImpianto_ZoomFinestra")
        '
        'btnImpianto_Pan
        '
        Me.btnImpianto_Pan.Name = "btnImpianto_Pan"
        Me.btnImpianto_Pan.SubItemsExpandWidth = 14
        '
        'btnImpianto_Strumenti
        '
        Me.btnImpianto_Strumenti.AutoExpandOnClick = True
        Me.btnImpianto_Strumenti.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnImpianto_Strumenti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnImpianto_Strumenti.Name = "btnImpianto_Strumenti"
        resources.ApplyResources(Me.btnImpianto_Strumenti, "btnImpianto_Strumenti")
        Me.btnImpianto_Strumenti.ShowSubItems = False
        Me.btnImpianto_Strumenti.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem4, Me.btnImpianto_Disegno_Livello, Me.btnImpianto_Disegno_Dispersioni, Me.LabelItem2, Me.btnImpianto_Disegno_Griglia, Me.btnImpianto_Disegna_Specchia, Me.btnImpianto_Disegna_Ruota, Me.btnImpianto_Disegno_Orienta, Me.btnImpianto_Disegno_Misura, Me.btnImpianto_Disegno_AttivaCommenti, Me.LabelItem3, Me.btnImpianto_Disegno_EliminaSfondo, Me.btnImpianto_Disegno_CentraSfondo, Me.LabelItem5, Me.btnImpianto_Disegno_DisegnaSPline, Me.btnImpianto_Disegno_SpezzaTubo, Me.btnImpianto_Disegno_Tubo_TogliPunto, Me.btnImpianto_Disegno_Tubi_Unisci, Me.btnImpianto_Disegno_Tubi_H, Me.btnImpianto_Disegno_Tubi_V, Me.btnImpianto_Disegno_Tubi_Paralleli})
        Me.btnImpianto_Strumenti.SubItemsExpandWidth = 14
        '
        'LabelItem4
        '
        Me.LabelItem4.FontBold = True
        Me.LabelItem4.Name = "LabelItem4"
        Me.LabelItem4.PaddingTop = 3
        resources.ApplyResources(Me.LabelItem4, "LabelItem4")
        '
        'btnImpianto_Disegno_Livello
        '
        Me.btnImpianto_Disegno_Livello.Name = "btnImpianto_Disegno_Livello"
        resources.ApplyResources(Me.btnImpianto_Disegno_Livello, "btnImpianto_Disegno_Livello")
        '
        'btnImpianto_Disegno_Dispersioni
        '
        Me.btnImpianto_Disegno_Dispersioni.Name = "btnImpianto_Disegno_Dispersioni"
        resources.ApplyResources(Me.btnImpianto_Disegno_Dispersioni, "btnImpianto_Disegno_Dispersioni")
        '
        'LabelItem2
        '
        Me.LabelItem2.BeginGroup = True
        Me.LabelItem2.FontBold = True
        Me.LabelItem2.Name = "LabelItem2"
        Me.LabelItem2.PaddingTop = 3
        resources.ApplyResources(Me.LabelItem2, "LabelItem2")
        '
        'btnImpianto_Disegno_Griglia
        '
        Me.btnImpianto_Disegno_Griglia.Name = "btnImpianto_Disegno_Griglia"
        Me.btnImpianto_Disegno_Griglia.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Disegno_Griglia, "btnImpianto_Disegno_Griglia")
        '
        'btnImpianto_Disegna_Specchia
        '
        Me.btnImpianto_Disegna_Specchia.Name = "btnImpianto_Disegna_Specchia"
        Me.btnImpianto_Disegna_Specchia.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Disegna_Specchia, "btnImpianto_Disegna_Specchia")
        '
        'btnImpianto_Disegna_Ruota
        '
        Me.btnImpianto_Disegna_Ruota.AutoExpandOnClick = True
        Me.btnImpianto_Disegna_Ruota.Name = "btnImpianto_Disegna_Ruota"
        Me.btnImpianto_Disegna_Ruota.ShowSubItems = False
        Me.btnImpianto_Disegna_Ruota.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnOrienta_45, Me.btnOrienta_90, Me.btnOrienta_180, Me.btnOrienta_Angolo})
        Me.btnImpianto_Disegna_Ruota.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Disegna_Ruota, "btnImpianto_Disegna_Ruota")
        '
        'btnOrienta_45
        '
        Me.btnOrienta_45.Name = "btnOrienta_45"
        resources.ApplyResources(Me.btnOrienta_45, "btnOrienta_45")
        '
        'btnOrienta_90
        '
        Me.btnOrienta_90.Name = "btnOrienta_90"
        resources.ApplyResources(Me.btnOrienta_90, "btnOrienta_90")
        '
        'btnOrienta_180
        '
        Me.btnOrienta_180.Name = "btnOrienta_180"
        resources.ApplyResources(Me.btnOrienta_180, "btnOrienta_180")
        '
        'btnOrienta_Angolo
        '
        Me.btnOrienta_Angolo.Name = "btnOrienta_Angolo"
        resources.ApplyResources(Me.btnOrienta_Angolo, "btnOrienta_Angolo")
        '
        'btnImpianto_Disegno_Orienta
        '
        Me.btnImpianto_Disegno_Orienta.Name = "btnImpianto_Disegno_Orienta"
        Me.btnImpianto_Disegno_Orienta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Disegno_Orienta, "btnImpianto_Disegno_Orienta")
        '
        'btnImpianto_Disegno_Misura
        '
        Me.btnImpianto_Disegno_Misura.Name = "btnImpianto_Disegno_Misura"
        resources.ApplyResources(Me.btnImpianto_Disegno_Misura, "btnImpianto_Disegno_Misura")
        '
        'btnImpianto_Disegno_AttivaCommenti
        '
        Me.btnImpianto_Disegno_AttivaCommenti.Name = "btnImpianto_Disegno_AttivaCommenti"
        resources.ApplyResources(Me.btnImpianto_Disegno_AttivaCommenti, "btnImpianto_Disegno_AttivaCommenti")
        '
        'LabelItem3
        '
        Me.LabelItem3.BeginGroup = True
        Me.LabelItem3.FontBold = True
        Me.LabelItem3.Name = "LabelItem3"
        Me.LabelItem3.PaddingTop = 3
        resources.ApplyResources(Me.LabelItem3, "LabelItem3")
        '
        'btnImpianto_Disegno_EliminaSfondo
        '
        Me.btnImpianto_Disegno_EliminaSfondo.Name = "btnImpianto_Disegno_EliminaSfondo"
        resources.ApplyResources(Me.btnImpianto_Disegno_EliminaSfondo, "btnImpianto_Disegno_EliminaSfondo")
        '
        'btnImpianto_Disegno_CentraSfondo
        '
        Me.btnImpianto_Disegno_CentraSfondo.Name = "btnImpianto_Disegno_CentraSfondo"
        resources.ApplyResources(Me.btnImpianto_Disegno_CentraSfondo, "btnImpianto_Disegno_CentraSfondo")
        '
        'LabelItem5
        '
        Me.LabelItem5.BeginGroup = True
        Me.LabelItem5.FontBold = True
        Me.LabelItem5.Name = "LabelItem5"
        Me.LabelItem5.PaddingTop = 3
        resources.ApplyResources(Me.LabelItem5, "LabelItem5")
        '
        'btnImpianto_Disegno_DisegnaSPline
        '
        Me.btnImpianto_Disegno_DisegnaSPline.AutoCheckOnClick = True
        Me.btnImpianto_Disegno_DisegnaSPline.Name = "btnImpianto_Disegno_DisegnaSPline"
        resources.ApplyResources(Me.btnImpianto_Disegno_DisegnaSPline, "btnImpianto_Disegno_DisegnaSPline")
        '
        'btnImpianto_Disegno_SpezzaTubo
        '
        Me.btnImpianto_Disegno_SpezzaTubo.Name = "btnImpianto_Disegno_SpezzaTubo"
        resources.ApplyResources(Me.btnImpianto_Disegno_SpezzaTubo, "btnImpianto_Disegno_SpezzaTubo")
        '
        'btnImpianto_Disegno_Tubo_TogliPunto
        '
        Me.btnImpianto_Disegno_Tubo_TogliPunto.Name = "btnImpianto_Disegno_Tubo_TogliPunto"
        resources.ApplyResources(Me.btnImpianto_Disegno_Tubo_TogliPunto, "btnImpianto_Disegno_Tubo_TogliPunto")
        '
        'btnImpianto_Disegno_Tubi_Unisci
        '
        Me.btnImpianto_Disegno_Tubi_Unisci.Name = "btnImpianto_Disegno_Tubi_Unisci"
        resources.ApplyResources(Me.btnImpianto_Disegno_Tubi_Unisci, "btnImpianto_Disegno_Tubi_Unisci")
        '
        'btnImpianto_Disegno_Tubi_H
        '
        Me.btnImpianto_Disegno_Tubi_H.Name = "btnImpianto_Disegno_Tubi_H"
        resources.ApplyResources(Me.btnImpianto_Disegno_Tubi_H, "btnImpianto_Disegno_Tubi_H")
        '
        'btnImpianto_Disegno_Tubi_V
        '
        Me.btnImpianto_Disegno_Tubi_V.Name = "btnImpianto_Disegno_Tubi_V"
        resources.ApplyResources(Me.btnImpianto_Disegno_Tubi_V, "btnImpianto_Disegno_Tubi_V")
        '
        'btnImpianto_Disegno_Tubi_Paralleli
        '
        Me.btnImpianto_Disegno_Tubi_Paralleli.Name = "btnImpianto_Disegno_Tubi_Paralleli"
        resources.ApplyResources(Me.btnImpianto_Disegno_Tubi_Paralleli, "btnImpianto_Disegno_Tubi_Paralleli")
        '
        'btnImpianto_Annulla
        '
        Me.btnImpianto_Annulla.BeginGroup = True
        Me.btnImpianto_Annulla.ImagePaddingVertical = 0
        Me.btnImpianto_Annulla.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnImpianto_Annulla.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnImpianto_Annulla.Name = "btnImpianto_Annulla"
        Me.btnImpianto_Annulla.SubItemsExpandWidth = 14
        '
        'btnImpianto_Ripeti
        '
        Me.btnImpianto_Ripeti.ImagePaddingVertical = 0
        Me.btnImpianto_Ripeti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnImpianto_Ripeti.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnImpianto_Ripeti.Name = "btnImpianto_Ripeti"
        Me.btnImpianto_Ripeti.SubItemsExpandWidth = 14
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanel1.Controls.Add(Me.RibbonBarRelazione_Last)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBarRelazione_Strumenti)
        resources.ApplyResources(Me.RibbonPanel1, "RibbonPanel1")
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.StretchLastRibbonBar = True
        Me.RibbonPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarRelazione_Last
        '
        Me.RibbonBarRelazione_Last.AutoOverflowEnabled = True
        Me.RibbonBarRelazione_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarRelazione_Last, "RibbonBarRelazione_Last")
        Me.RibbonBarRelazione_Last.DragDropSupport = True
        Me.RibbonBarRelazione_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarRelazione_Last.Name = "RibbonBarRelazione_Last"
        Me.RibbonBarRelazione_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarRelazione_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarRelazione_Strumenti
        '
        Me.RibbonBarRelazione_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarRelazione_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarRelazione_Strumenti, "RibbonBarRelazione_Strumenti")
        Me.RibbonBarRelazione_Strumenti.DragDropSupport = True
        Me.RibbonBarRelazione_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarRelazione_Strumenti.Name = "RibbonBarRelazione_Strumenti"
        Me.RibbonBarRelazione_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarRelazione_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonPanel8
        '
        Me.RibbonPanel8.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanel8.Controls.Add(Me.RibbonBarArchivi_Last)
        Me.RibbonPanel8.Controls.Add(Me.RibbonBarArchivi_Archivi)
        resources.ApplyResources(Me.RibbonPanel8, "RibbonPanel8")
        Me.RibbonPanel8.Name = "RibbonPanel8"
        Me.RibbonPanel8.StretchLastRibbonBar = True
        Me.RibbonPanel8.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel8.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel8.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarArchivi_Last
        '
        Me.RibbonBarArchivi_Last.AutoOverflowEnabled = True
        Me.RibbonBarArchivi_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarArchivi_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarArchivi_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarArchivi_Last, "RibbonBarArchivi_Last")
        Me.RibbonBarArchivi_Last.DragDropSupport = True
        Me.RibbonBarArchivi_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarArchivi_Last.Name = "RibbonBarArchivi_Last"
        Me.RibbonBarArchivi_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarArchivi_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarArchivi_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarArchivi_Archivi
        '
        Me.RibbonBarArchivi_Archivi.AutoOverflowEnabled = True
        Me.RibbonBarArchivi_Archivi.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarArchivi_Archivi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarArchivi_Archivi.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarArchivi_Archivi, "RibbonBarArchivi_Archivi")
        Me.RibbonBarArchivi_Archivi.DragDropSupport = True
        Me.RibbonBarArchivi_Archivi.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnArchivi_Anagrafiche, Me.btnArchivi_RAdiatori, Me.btnArchivi_Pannelli, Me.btnArchivi_Ventil, Me.btnArchivi_ValvoleTermostatiche, Me.btnArchivi_Ripartitori, Me.btnArchivi_Generatori, Me.btnArchivi_Tubi, Me.btnArchivi_Collettori, Me.btnArchivi_Raccordi, Me.btnArchivi_PAvimenti})
        Me.RibbonBarArchivi_Archivi.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarArchivi_Archivi.Name = "RibbonBarArchivi_Archivi"
        Me.RibbonBarArchivi_Archivi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarArchivi_Archivi.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarArchivi_Archivi.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnArchivi_Anagrafiche
        '
        Me.btnArchivi_Anagrafiche.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnArchivi_Anagrafiche.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnArchivi_Anagrafiche.Name = "btnArchivi_Anagrafiche"
        Me.btnArchivi_Anagrafiche.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnArchivi_Anagrafiche, "btnArchivi_Anagrafiche")
        '
        'btnArchivi_RAdiatori
        '
        Me.btnArchivi_RAdiatori.BeginGroup = True
        Me.btnArchivi_RAdiatori.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnArchivi_RAdiatori.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnArchivi_RAdiatori.Name = "btnArchivi_RAdiatori"
        Me.btnArchivi_RAdiatori.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnArchivi_RAdiatori, "btnArchivi_RAdiatori")
        '
        'btnArchivi_Pannelli
        '
        Me.btnArchivi_Pannelli.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnArchivi_Pannelli.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnArchivi_Pannelli.Name = "btnArchivi_Pannelli"
        Me.btnArchivi_Pannelli.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnArchivi_Pannelli, "btnArchivi_Pannelli")
        '
        'btnArchivi_Ventil
        '
        Me.btnArchivi_Ventil.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnArchivi_Ventil.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnArchivi_Ventil.Name = "btnArchivi_Ventil"
        Me.btnArchivi_Ventil.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnArchivi_Ventil, "btnArchivi_Ventil")
        '
        'btnArchivi_ValvoleTermostatiche
        '
        Me.btnArchivi_ValvoleTermostatiche.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnArchivi_ValvoleTermostatiche.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnArchivi_ValvoleTermostatiche.Name = "btnArchivi_ValvoleTermostatiche"
        Me.btnArchivi_ValvoleTermostatiche.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnArchivi_ValvoleTermostatiche, "btnArchivi_ValvoleTermostatiche")
        '
        'btnArchivi_Ripartitori
        '
        Me.btnArchivi_Ripartitori.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnArchivi_Ripartitori.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnArchivi_Ripartitori.Name = "btnArchivi_Ripartitori"
        Me.btnArchivi_Ripartitori.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnArchivi_Ripartitori, "btnArchivi_Ripartitori")
        '
        'btnArchivi_Generatori
        '
        Me.btnArchivi_Generatori.BeginGroup = True
        Me.btnArchivi_Generatori.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnArchivi_Generatori.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnArchivi_Generatori.Name = "btnArchivi_Generatori"
        Me.btnArchivi_Generatori.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnArchivi_Generatori, "btnArchivi_Generatori")
        '
        'btnArchivi_Tubi
        '
        Me.btnArchivi_Tubi.BeginGroup = True
        Me.btnArchivi_Tubi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnArchivi_Tubi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnArchivi_Tubi.Name = "btnArchivi_Tubi"
        Me.btnArchivi_Tubi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnArchivi_Tubi, "btnArchivi_Tubi")
        '
        'btnArchivi_Collettori
        '
        Me.btnArchivi_Collettori.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnArchivi_Collettori.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnArchivi_Collettori.Name = "btnArchivi_Collettori"
        Me.btnArchivi_Collettori.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnArchivi_Collettori, "btnArchivi_Collettori")
        '
        'btnArchivi_Raccordi
        '
        Me.btnArchivi_Raccordi.AutoExpandOnClick = True
        Me.btnArchivi_Raccordi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnArchivi_Raccordi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnArchivi_Raccordi.Name = "btnArchivi_Raccordi"
        Me.btnArchivi_Raccordi.ShowSubItems = False
        Me.btnArchivi_Raccordi.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnArchivi_Curve, Me.btnArchivi_Rubinetti, Me.btnArchivi_Valvole, Me.btnArchivi_T, Me.btnArchivi_Detentori})
        Me.btnArchivi_Raccordi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnArchivi_Raccordi, "btnArchivi_Raccordi")
        '
        'btnArchivi_Curve
        '
        Me.btnArchivi_Curve.Name = "btnArchivi_Curve"
        resources.ApplyResources(Me.btnArchivi_Curve, "btnArchivi_Curve")
        '
        'btnArchivi_Rubinetti
        '
        Me.btnArchivi_Rubinetti.Name = "btnArchivi_Rubinetti"
        resources.ApplyResources(Me.btnArchivi_Rubinetti, "btnArchivi_Rubinetti")
        '
        'btnArchivi_Valvole
        '
        Me.btnArchivi_Valvole.Name = "btnArchivi_Valvole"
        resources.ApplyResources(Me.btnArchivi_Valvole, "btnArchivi_Valvole")
        '
        'btnArchivi_T
        '
        Me.btnArchivi_T.Name = "btnArchivi_T"
        resources.ApplyResources(Me.btnArchivi_T, "btnArchivi_T")
        '
        'btnArchivi_Detentori
        '
        Me.btnArchivi_Detentori.Name = "btnArchivi_Detentori"
        resources.ApplyResources(Me.btnArchivi_Detentori, "btnArchivi_Detentori")
        '
        'btnArchivi_PAvimenti
        '
        Me.btnArchivi_PAvimenti.BeginGroup = True
        Me.btnArchivi_PAvimenti.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnArchivi_PAvimenti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnArchivi_PAvimenti.Name = "btnArchivi_PAvimenti"
        Me.btnArchivi_PAvimenti.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnArchivi_PAvimenti, "btnArchivi_PAvimenti")
        '
        'RibbonPanel5
        '
        Me.RibbonPanel5.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarHome_Last)
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarHome_Supporto)
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarHome_Gestione)
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarHome_File)
        resources.ApplyResources(Me.RibbonPanel5, "RibbonPanel5")
        Me.RibbonPanel5.Name = "RibbonPanel5"
        Me.RibbonPanel5.StretchLastRibbonBar = True
        Me.RibbonPanel5.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel5.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel5.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarHome_Last
        '
        Me.RibbonBarHome_Last.AutoOverflowEnabled = True
        Me.RibbonBarHome_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarHome_Last, "RibbonBarHome_Last")
        Me.RibbonBarHome_Last.DragDropSupport = True
        Me.RibbonBarHome_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarHome_Last.Name = "RibbonBarHome_Last"
        Me.RibbonBarHome_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarHome_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarHome_Supporto
        '
        Me.RibbonBarHome_Supporto.AutoOverflowEnabled = True
        Me.RibbonBarHome_Supporto.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Supporto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Supporto.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarHome_Supporto, "RibbonBarHome_Supporto")
        Me.RibbonBarHome_Supporto.DragDropSupport = True
        Me.RibbonBarHome_Supporto.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnHome_Manuale, Me.btnHome_FAQ, Me.btnHome_News})
        Me.RibbonBarHome_Supporto.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarHome_Supporto.Name = "RibbonBarHome_Supporto"
        Me.RibbonBarHome_Supporto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarHome_Supporto.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Supporto.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnHome_Manuale
        '
        Me.btnHome_Manuale.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_Manuale.Name = "btnHome_Manuale"
        Me.btnHome_Manuale.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_Manuale, "btnHome_Manuale")
        '
        'btnHome_FAQ
        '
        Me.btnHome_FAQ.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_FAQ.Name = "btnHome_FAQ"
        Me.btnHome_FAQ.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_FAQ, "btnHome_FAQ")
        '
        'btnHome_News
        '
        Me.btnHome_News.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_News.Name = "btnHome_News"
        Me.btnHome_News.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_News, "btnHome_News")
        '
        'RibbonBarHome_Gestione
        '
        Me.RibbonBarHome_Gestione.AutoOverflowEnabled = True
        Me.RibbonBarHome_Gestione.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Gestione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Gestione.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarHome_Gestione, "RibbonBarHome_Gestione")
        Me.RibbonBarHome_Gestione.DragDropSupport = True
        Me.RibbonBarHome_Gestione.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnHome_Licenza, Me.btnHome_Info, Me.btnHome_Opzioni})
        Me.RibbonBarHome_Gestione.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarHome_Gestione.Name = "RibbonBarHome_Gestione"
        Me.RibbonBarHome_Gestione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarHome_Gestione.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Gestione.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnHome_Licenza
        '
        Me.btnHome_Licenza.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_Licenza.Name = "btnHome_Licenza"
        Me.btnHome_Licenza.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_Licenza, "btnHome_Licenza")
        '
        'btnHome_Info
        '
        Me.btnHome_Info.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_Info.Name = "btnHome_Info"
        Me.btnHome_Info.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_Info, "btnHome_Info")
        '
        'btnHome_Opzioni
        '
        Me.btnHome_Opzioni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_Opzioni.Name = "btnHome_Opzioni"
        Me.btnHome_Opzioni.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_Opzioni, "btnHome_Opzioni")
        Me.btnHome_Opzioni.Visible = False
        '
        'RibbonBarHome_File
        '
        Me.RibbonBarHome_File.AutoOverflowEnabled = True
        Me.RibbonBarHome_File.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_File.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_File.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarHome_File, "RibbonBarHome_File")
        Me.RibbonBarHome_File.DragDropSupport = True
        Me.RibbonBarHome_File.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnHome_Nuovo, Me.btnHome_Apri})
        Me.RibbonBarHome_File.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarHome_File.Name = "RibbonBarHome_File"
        Me.RibbonBarHome_File.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarHome_File.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_File.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnHome_Nuovo
        '
        Me.btnHome_Nuovo.Image = Global.TERMOLOG.My.Resources.Resources.radiatore_impianto_24
        Me.btnHome_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_Nuovo.Name = "btnHome_Nuovo"
        Me.btnHome_Nuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_Nuovo, "btnHome_Nuovo")
        '
        'btnHome_Apri
        '
        Me.btnHome_Apri.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHome_Apri.Name = "btnHome_Apri"
        Me.btnHome_Apri.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnHome_Apri, "btnHome_Apri")
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanel2.Controls.Add(Me.RibbonBarRisultati_Last)
        Me.RibbonPanel2.Controls.Add(Me.RibbonBarRisultati_Strumenti)
        resources.ApplyResources(Me.RibbonPanel2, "RibbonPanel2")
        Me.RibbonPanel2.Name = "RibbonPanel2"
        Me.RibbonPanel2.StretchLastRibbonBar = True
        Me.RibbonPanel2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarRisultati_Last
        '
        Me.RibbonBarRisultati_Last.AutoOverflowEnabled = True
        Me.RibbonBarRisultati_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRisultati_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRisultati_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarRisultati_Last, "RibbonBarRisultati_Last")
        Me.RibbonBarRisultati_Last.DragDropSupport = True
        Me.RibbonBarRisultati_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarRisultati_Last.Name = "RibbonBarRisultati_Last"
        Me.RibbonBarRisultati_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarRisultati_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRisultati_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarRisultati_Strumenti
        '
        Me.RibbonBarRisultati_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarRisultati_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRisultati_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRisultati_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarRisultati_Strumenti, "RibbonBarRisultati_Strumenti")
        Me.RibbonBarRisultati_Strumenti.DragDropSupport = True
        Me.RibbonBarRisultati_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarRisultati_Strumenti.Name = "RibbonBarRisultati_Strumenti"
        Me.RibbonBarRisultati_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarRisultati_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRisultati_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonPanel3
        '
        Me.RibbonPanel3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanel3.Controls.Add(Me.RibbonBarStampa_Last)
        Me.RibbonPanel3.Controls.Add(Me.RibbonBarStampa_Stampa)
        Me.RibbonPanel3.Controls.Add(Me.RibbonBarStampa_Strumenti)
        resources.ApplyResources(Me.RibbonPanel3, "RibbonPanel3")
        Me.RibbonPanel3.Name = "RibbonPanel3"
        Me.RibbonPanel3.StretchLastRibbonBar = True
        Me.RibbonPanel3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarStampa_Last
        '
        Me.RibbonBarStampa_Last.AutoOverflowEnabled = True
        Me.RibbonBarStampa_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_Last, "RibbonBarStampa_Last")
        Me.RibbonBarStampa_Last.DragDropSupport = True
        Me.RibbonBarStampa_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_Last.Name = "RibbonBarStampa_Last"
        Me.RibbonBarStampa_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarStampa_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarStampa_Stampa
        '
        Me.RibbonBarStampa_Stampa.AutoOverflowEnabled = True
        Me.RibbonBarStampa_Stampa.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Stampa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Stampa.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_Stampa, "RibbonBarStampa_Stampa")
        Me.RibbonBarStampa_Stampa.DragDropSupport = True
        Me.RibbonBarStampa_Stampa.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_Stampa.Name = "RibbonBarStampa_Stampa"
        Me.RibbonBarStampa_Stampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarStampa_Stampa.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Stampa.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarStampa_Strumenti
        '
        Me.RibbonBarStampa_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarStampa_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_Strumenti, "RibbonBarStampa_Strumenti")
        Me.RibbonBarStampa_Strumenti.DragDropSupport = True
        Me.RibbonBarStampa_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_Strumenti.Name = "RibbonBarStampa_Strumenti"
        Me.RibbonBarStampa_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarStampa_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ApplicationButton2
        '
        Me.ApplicationButton2.AutoExpandOnClick = True
        Me.ApplicationButton2.BackstageTab = Me.superTabControl1
        Me.ApplicationButton2.CanCustomize = False
        Me.ApplicationButton2.ColorTable = DevComponents.DotNetBar.eButtonColor.Blue
        Me.ApplicationButton2.ForeColor = System.Drawing.Color.Black
        Me.ApplicationButton2.HotFontBold = True
        Me.ApplicationButton2.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.ApplicationButton2.Image = Global.TERMOLOG.My.Resources.Resources.A16locale
        Me.ApplicationButton2.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.ApplicationButton2.ImagePaddingHorizontal = 0
        Me.ApplicationButton2.ImagePaddingVertical = 1
        Me.ApplicationButton2.Name = "ApplicationButton2"
        Me.ApplicationButton2.NotificationMarkOffset = New System.Drawing.Point(0, 0)
        Me.ApplicationButton2.PopupFont = New System.Drawing.Font("Segoe UI", 8.25!)
        resources.ApplyResources(Me.ApplicationButton2, "ApplicationButton2")
        Me.ApplicationButton2.ShowSubItems = False
        Me.ApplicationButton2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer7})
        Me.ApplicationButton2.SubItemsExpandWidth = 0
        '
        'superTabControl1
        '
        resources.ApplyResources(Me.superTabControl1, "superTabControl1")
        Me.superTabControl1.BackColor = System.Drawing.Color.White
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
        Me.superTabControl1.Name = "superTabControl1"
        Me.superTabControl1.ReorderTabsEnabled = False
        Me.superTabControl1.SelectedTabIndex = 0
        Me.superTabControl1.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.superTabControl1.TabHorizontalSpacing = 16
        Me.superTabControl1.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSuperTab_Nuovo, Me.btnSuperTab_Apri, Me.btnSuperTab_Recenti, Me.btnSuperTab_Salva, Me.btnSuperTab_SalvaConNome, Me.btnSuperTab_ImportaDaTERMOLOG, Me.btnSuperTab_Condividi, Me.btnSuperTab_Stampa, Me.btnSuperTab_VideoCORSO, Me.btnSuperTab_Note, Me.LabelItem9, Me.btnSuperTab_Licenza, Me.btnSuperTab_Opzioni, Me.btnSuperTab_Esci})
        Me.superTabControl1.TabStyle = DevComponents.DotNetBar.eSuperTabStyle.Office2010BackstageBlue
        Me.superTabControl1.TabVerticalSpacing = 5
        '
        'superTabControlPanel1
        '
        Me.superTabControlPanel1.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.BottomRight
        Me.superTabControlPanel1.Controls.Add(Me.panelEx2)
        Me.superTabControlPanel1.Controls.Add(Me.panelEx1)
        resources.ApplyResources(Me.superTabControlPanel1, "superTabControlPanel1")
        Me.superTabControlPanel1.Name = "superTabControlPanel1"
        Me.superTabControlPanel1.TabItem = Me.btnSuperTab_Recenti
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
        Me.recentPlacesItemsPanel.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.recentPlacesItemsPanel.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.recentPlacesItemsPanel.BackgroundStyle.BorderLeftColor = System.Drawing.Color.Silver
        Me.recentPlacesItemsPanel.BackgroundStyle.BorderLeftWidth = 1
        Me.recentPlacesItemsPanel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.recentPlacesItemsPanel.ContainerControlProcessDialogKey = True
        Me.recentPlacesItemsPanel.DragDropSupport = True
        Me.recentPlacesItemsPanel.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.recentPlacesItemsPanel.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.recentPlacesItemsPanel.Name = "recentPlacesItemsPanel"
        '
        'labelX2
        '
        Me.labelX2.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Dash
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
        Me.btnRecenti_Apri.Name = "btnRecenti_Apri"
        resources.ApplyResources(Me.btnRecenti_Apri, "btnRecenti_Apri")
        '
        'btnRecenti_Cartella
        '
        Me.btnRecenti_Cartella.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRecenti_Cartella.Name = "btnRecenti_Cartella"
        resources.ApplyResources(Me.btnRecenti_Cartella, "btnRecenti_Cartella")
        '
        'btnRecenti_Aggiorna
        '
        Me.btnRecenti_Aggiorna.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRecenti_Aggiorna.Name = "btnRecenti_Aggiorna"
        resources.ApplyResources(Me.btnRecenti_Aggiorna, "btnRecenti_Aggiorna")
        '
        'btnRecenti_Elimina
        '
        Me.btnRecenti_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRecenti_Elimina.Name = "btnRecenti_Elimina"
        resources.ApplyResources(Me.btnRecenti_Elimina, "btnRecenti_Elimina")
        '
        'labelX1
        '
        Me.labelX1.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Dash
        Me.labelX1.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Gray
        Me.labelX1.BackgroundStyle.BorderBottomWidth = 1
        Me.labelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.labelX1, "labelX1")
        Me.labelX1.ForeColor = System.Drawing.Color.DimGray
        Me.labelX1.Name = "labelX1"
        '
        'btnSuperTab_Recenti
        '
        Me.btnSuperTab_Recenti.AttachedControl = Me.superTabControlPanel1
        Me.btnSuperTab_Recenti.GlobalItem = False
        Me.btnSuperTab_Recenti.KeyTips = "R"
        Me.btnSuperTab_Recenti.Name = "btnSuperTab_Recenti"
        resources.ApplyResources(Me.btnSuperTab_Recenti, "btnSuperTab_Recenti")
        '
        'btnSuperTab_Nuovo
        '
        Me.btnSuperTab_Nuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Nuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSuperTab_Nuovo.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Nuovo.ImagePaddingVertical = 10
        Me.btnSuperTab_Nuovo.Name = "btnSuperTab_Nuovo"
        Me.btnSuperTab_Nuovo.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Nuovo, "btnSuperTab_Nuovo")
        '
        'btnSuperTab_Apri
        '
        Me.btnSuperTab_Apri.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Apri.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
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
        Me.btnSuperTab_Salva.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSuperTab_Salva.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Salva.ImagePaddingVertical = 10
        Me.btnSuperTab_Salva.Name = "btnSuperTab_Salva"
        Me.btnSuperTab_Salva.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Salva, "btnSuperTab_Salva")
        '
        'btnSuperTab_SalvaConNome
        '
        Me.btnSuperTab_SalvaConNome.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_SalvaConNome.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSuperTab_SalvaConNome.ImagePaddingHorizontal = 18
        Me.btnSuperTab_SalvaConNome.ImagePaddingVertical = 10
        Me.btnSuperTab_SalvaConNome.Name = "btnSuperTab_SalvaConNome"
        Me.btnSuperTab_SalvaConNome.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_SalvaConNome, "btnSuperTab_SalvaConNome")
        '
        'btnSuperTab_ImportaDaTERMOLOG
        '
        Me.btnSuperTab_ImportaDaTERMOLOG.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_ImportaDaTERMOLOG.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSuperTab_ImportaDaTERMOLOG.ImagePaddingHorizontal = 18
        Me.btnSuperTab_ImportaDaTERMOLOG.ImagePaddingVertical = 10
        Me.btnSuperTab_ImportaDaTERMOLOG.Name = "btnSuperTab_ImportaDaTERMOLOG"
        Me.btnSuperTab_ImportaDaTERMOLOG.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_ImportaDaTERMOLOG, "btnSuperTab_ImportaDaTERMOLOG")
        '
        'btnSuperTab_Condividi
        '
        Me.btnSuperTab_Condividi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Condividi.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSuperTab_Condividi.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Condividi.ImagePaddingVertical = 10
        Me.btnSuperTab_Condividi.KeyTips = "T"
        Me.btnSuperTab_Condividi.Name = "btnSuperTab_Condividi"
        Me.btnSuperTab_Condividi.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Condividi, "btnSuperTab_Condividi")
        '
        'btnSuperTab_Stampa
        '
        Me.btnSuperTab_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Stampa.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSuperTab_Stampa.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Stampa.ImagePaddingVertical = 10
        Me.btnSuperTab_Stampa.Name = "btnSuperTab_Stampa"
        Me.btnSuperTab_Stampa.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Stampa, "btnSuperTab_Stampa")
        Me.btnSuperTab_Stampa.Visible = False
        '
        'btnSuperTab_VideoCORSO
        '
        Me.btnSuperTab_VideoCORSO.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_VideoCORSO.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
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
        Me.btnSuperTab_Note.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSuperTab_Note.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Note.ImagePaddingVertical = 10
        Me.btnSuperTab_Note.KeyTips = "T"
        Me.btnSuperTab_Note.Name = "btnSuperTab_Note"
        Me.btnSuperTab_Note.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Note, "btnSuperTab_Note")
        '
        'LabelItem9
        '
        Me.LabelItem9.BeginGroup = True
        Me.LabelItem9.ForeColor = System.Drawing.Color.Silver
        Me.LabelItem9.Name = "LabelItem9"
        resources.ApplyResources(Me.LabelItem9, "LabelItem9")
        '
        'btnSuperTab_Licenza
        '
        Me.btnSuperTab_Licenza.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Licenza.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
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
        Me.btnSuperTab_Opzioni.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSuperTab_Opzioni.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Opzioni.ImagePaddingVertical = 10
        Me.btnSuperTab_Opzioni.KeyTips = "T"
        Me.btnSuperTab_Opzioni.Name = "btnSuperTab_Opzioni"
        Me.btnSuperTab_Opzioni.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Opzioni, "btnSuperTab_Opzioni")
        Me.btnSuperTab_Opzioni.Visible = False
        '
        'btnSuperTab_Esci
        '
        Me.btnSuperTab_Esci.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Esci.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSuperTab_Esci.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Esci.ImagePaddingVertical = 10
        Me.btnSuperTab_Esci.KeyTips = "X"
        Me.btnSuperTab_Esci.Name = "btnSuperTab_Esci"
        Me.btnSuperTab_Esci.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Esci, "btnSuperTab_Esci")
        '
        'ItemContainer7
        '
        Me.ItemContainer7.BackgroundStyle.Class = "RibbonFileMenuContainer"
        Me.ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer7.Name = "ItemContainer7"
        Me.ItemContainer7.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer8, Me.ItemContainer10})
        Me.ItemContainer7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer8
        '
        Me.ItemContainer8.BackgroundStyle.Class = "RibbonFileMenuTwoColumnContainer"
        Me.ItemContainer8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer8.ItemSpacing = 0
        Me.ItemContainer8.Name = "ItemContainer8"
        Me.ItemContainer8.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer9, Me.GalleryContainer2})
        Me.ItemContainer8.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer9
        '
        Me.ItemContainer9.BackgroundStyle.Class = "RibbonFileMenuColumnOneContainer"
        Me.ItemContainer9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer9.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer9.MinimumSize = New System.Drawing.Size(120, 0)
        Me.ItemContainer9.Name = "ItemContainer9"
        Me.ItemContainer9.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem36, Me.ButtonItem37, Me.ButtonItem38, Me.ButtonItem39, Me.ButtonItem40, Me.ButtonItem41})
        Me.ItemContainer9.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem36
        '
        Me.ButtonItem36.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem36.Name = "ButtonItem36"
        Me.ButtonItem36.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem36, "ButtonItem36")
        '
        'ButtonItem37
        '
        Me.ButtonItem37.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem37.Name = "ButtonItem37"
        Me.ButtonItem37.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem37, "ButtonItem37")
        '
        'ButtonItem38
        '
        Me.ButtonItem38.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem38.Name = "ButtonItem38"
        Me.ButtonItem38.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem38, "ButtonItem38")
        '
        'ButtonItem39
        '
        Me.ButtonItem39.BeginGroup = True
        Me.ButtonItem39.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem39.Name = "ButtonItem39"
        Me.ButtonItem39.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem39, "ButtonItem39")
        '
        'ButtonItem40
        '
        Me.ButtonItem40.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem40.Name = "ButtonItem40"
        Me.ButtonItem40.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem40, "ButtonItem40")
        '
        'ButtonItem41
        '
        Me.ButtonItem41.BeginGroup = True
        Me.ButtonItem41.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem41.Name = "ButtonItem41"
        Me.ButtonItem41.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem41, "ButtonItem41")
        '
        'GalleryContainer2
        '
        Me.GalleryContainer2.BackgroundStyle.Class = "RibbonFileMenuColumnTwoContainer"
        Me.GalleryContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GalleryContainer2.EnableGalleryPopup = False
        Me.GalleryContainer2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.GalleryContainer2.MinimumSize = New System.Drawing.Size(180, 240)
        Me.GalleryContainer2.MultiLine = False
        Me.GalleryContainer2.Name = "GalleryContainer2"
        Me.GalleryContainer2.PopupUsesStandardScrollbars = False
        Me.GalleryContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.ButtonItem42, Me.ButtonItem43, Me.ButtonItem44, Me.ButtonItem45, Me.ButtonItem46})
        Me.GalleryContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'LabelItem1
        '
        Me.LabelItem1.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.LabelItem1.BorderType = DevComponents.DotNetBar.eBorderType.Etched
        Me.LabelItem1.CanCustomize = False
        Me.LabelItem1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelItem1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.PaddingBottom = 2
        Me.LabelItem1.PaddingTop = 2
        Me.LabelItem1.Stretch = True
        resources.ApplyResources(Me.LabelItem1, "LabelItem1")
        '
        'ButtonItem42
        '
        Me.ButtonItem42.Name = "ButtonItem42"
        resources.ApplyResources(Me.ButtonItem42, "ButtonItem42")
        '
        'ButtonItem43
        '
        Me.ButtonItem43.Name = "ButtonItem43"
        resources.ApplyResources(Me.ButtonItem43, "ButtonItem43")
        '
        'ButtonItem44
        '
        Me.ButtonItem44.Name = "ButtonItem44"
        resources.ApplyResources(Me.ButtonItem44, "ButtonItem44")
        '
        'ButtonItem45
        '
        Me.ButtonItem45.Name = "ButtonItem45"
        resources.ApplyResources(Me.ButtonItem45, "ButtonItem45")
        '
        'ButtonItem46
        '
        Me.ButtonItem46.Name = "ButtonItem46"
        resources.ApplyResources(Me.ButtonItem46, "ButtonItem46")
        '
        'ItemContainer10
        '
        Me.ItemContainer10.BackgroundStyle.Class = "RibbonFileMenuBottomContainer"
        Me.ItemContainer10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer10.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.ItemContainer10.Name = "ItemContainer10"
        Me.ItemContainer10.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem47, Me.ButtonItem48})
        Me.ItemContainer10.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem47
        '
        Me.ButtonItem47.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem47.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonItem47.Image = CType(resources.GetObject("ButtonItem47.Image"), System.Drawing.Image)
        Me.ButtonItem47.Name = "ButtonItem47"
        Me.ButtonItem47.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem47, "ButtonItem47")
        '
        'ButtonItem48
        '
        Me.ButtonItem48.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem48.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonItem48.Image = CType(resources.GetObject("ButtonItem48.Image"), System.Drawing.Image)
        Me.ButtonItem48.Name = "ButtonItem48"
        Me.ButtonItem48.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem48, "ButtonItem48")
        '
        'TABHome
        '
        Me.TABHome.Name = "TABHome"
        Me.TABHome.Panel = Me.RibbonPanel5
        resources.ApplyResources(Me.TABHome, "TABHome")
        Me.TABHome.Visible = False
        '
        'TABArchivi
        '
        Me.TABArchivi.Name = "TABArchivi"
        Me.TABArchivi.Panel = Me.RibbonPanel8
        resources.ApplyResources(Me.TABArchivi, "TABArchivi")
        '
        'TABRelazione
        '
        Me.TABRelazione.Name = "TABRelazione"
        Me.TABRelazione.Panel = Me.RibbonPanel1
        resources.ApplyResources(Me.TABRelazione, "TABRelazione")
        '
        'TABCalcolo
        '
        Me.TABCalcolo.Checked = True
        Me.TABCalcolo.Name = "TABCalcolo"
        Me.TABCalcolo.Panel = Me.RibbonPanel6
        Me.TABCalcolo.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(6, 6, 2, 2)
        resources.ApplyResources(Me.TABCalcolo, "TABCalcolo")
        '
        'TABRisultati
        '
        Me.TABRisultati.Name = "TABRisultati"
        Me.TABRisultati.Panel = Me.RibbonPanel2
        resources.ApplyResources(Me.TABRisultati, "TABRisultati")
        '
        'TABStampa
        '
        Me.TABStampa.Name = "TABStampa"
        Me.TABStampa.Panel = Me.RibbonPanel3
        resources.ApplyResources(Me.TABStampa, "TABStampa")
        '
        'btnHelp
        '
        Me.btnHelp.AutoExpandOnClick = True
        Me.btnHelp.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnHelp_Schermata, Me.btnHelp_FAQ, Me.txtSearchForHelp, Me.btnHelp_YouTube, Me.btnHelp_Forum, Me.btnHelp_VideoCORSO, Me.btnHelp_DatiStudio, Me.btnHelp_Abbonamento, Me.btnHelp_Cloud, Me.btnHelp_Proxy, Me.btnHelp_Manuale, Me.btnHelp_Esempi, Me.btnHelp_PrintScreen, Me.btnHelp_ZIPArchivio, Me.btnHelp_ReportABug, Me.btnHelp_HaspLog, Me.btnHelp_Java, Me.btnHelp_Autoupdate, Me.btnHelp_News, Me.btnHelp_AssistenzaRemota, Me.btnHelp_UpLoad})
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
        Me.txtSearchForHelp.WatermarkFont = New System.Drawing.Font("Segoe UI", 8.25!)
        '
        'btnHelp_YouTube
        '
        Me.btnHelp_YouTube.Name = "btnHelp_YouTube"
        resources.ApplyResources(Me.btnHelp_YouTube, "btnHelp_YouTube")
        '
        'btnHelp_Forum
        '
        Me.btnHelp_Forum.Name = "btnHelp_Forum"
        resources.ApplyResources(Me.btnHelp_Forum, "btnHelp_Forum")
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
        'btnHelp_Manuale
        '
        Me.btnHelp_Manuale.BeginGroup = True
        Me.btnHelp_Manuale.Name = "btnHelp_Manuale"
        resources.ApplyResources(Me.btnHelp_Manuale, "btnHelp_Manuale")
        '
        'btnHelp_Esempi
        '
        Me.btnHelp_Esempi.Name = "btnHelp_Esempi"
        resources.ApplyResources(Me.btnHelp_Esempi, "btnHelp_Esempi")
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
        'btnHelp_HaspLog
        '
        Me.btnHelp_HaspLog.Name = "btnHelp_HaspLog"
        resources.ApplyResources(Me.btnHelp_HaspLog, "btnHelp_HaspLog")
        '
        'btnHelp_Java
        '
        Me.btnHelp_Java.Name = "btnHelp_Java"
        resources.ApplyResources(Me.btnHelp_Java, "btnHelp_Java")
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
        Me.btnTop_New.Image = CType(resources.GetObject("btnTop_New.Image"), System.Drawing.Image)
        Me.btnTop_New.Name = "btnTop_New"
        resources.ApplyResources(Me.btnTop_New, "btnTop_New")
        '
        'btnTop_Save
        '
        Me.btnTop_Save.Image = CType(resources.GetObject("btnTop_Save.Image"), System.Drawing.Image)
        Me.btnTop_Save.Name = "btnTop_Save"
        resources.ApplyResources(Me.btnTop_Save, "btnTop_Save")
        '
        'btnTop_Apri
        '
        Me.btnTop_Apri.Image = CType(resources.GetObject("btnTop_Apri.Image"), System.Drawing.Image)
        Me.btnTop_Apri.Name = "btnTop_Apri"
        resources.ApplyResources(Me.btnTop_Apri, "btnTop_Apri")
        '
        'btnTop_Calcolo
        '
        Me.btnTop_Calcolo.Image = CType(resources.GetObject("btnTop_Calcolo.Image"), System.Drawing.Image)
        Me.btnTop_Calcolo.Name = "btnTop_Calcolo"
        resources.ApplyResources(Me.btnTop_Calcolo, "btnTop_Calcolo")
        '
        'btnTop_Stampa
        '
        Me.btnTop_Stampa.Image = CType(resources.GetObject("btnTop_Stampa.Image"), System.Drawing.Image)
        Me.btnTop_Stampa.Name = "btnTop_Stampa"
        resources.ApplyResources(Me.btnTop_Stampa, "btnTop_Stampa")
        '
        'btnTop_Cloud
        '
        Me.btnTop_Cloud.Name = "btnTop_Cloud"
        resources.ApplyResources(Me.btnTop_Cloud, "btnTop_Cloud")
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerColorTint = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.OliveDrab)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.StatusStrip1, DevComponents.DotNetBar.eAmbientSettings.None)
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lblStatus, Me.ProgressBar, Me.linkFAQ, Me.linkFolderTutorials, Me.linkFolderProgramma, Me.linkFolderProgetti})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.White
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
        'ItemContainer1
        '
        Me.ItemContainer1.BackgroundStyle.Class = "RibbonFileMenuContainer"
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2, Me.ItemContainer4})
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer2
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
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem2, "ButtonItem2")
        '
        'ButtonItem3
        '
        Me.ButtonItem3.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        '
        'ButtonItem4
        '
        Me.ButtonItem4.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        '
        'ButtonItem5
        '
        Me.ButtonItem5.BeginGroup = True
        Me.ButtonItem5.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem5.Name = "ButtonItem5"
        Me.ButtonItem5.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem5, "ButtonItem5")
        '
        'ButtonItem6
        '
        Me.ButtonItem6.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem6.Name = "ButtonItem6"
        Me.ButtonItem6.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem6, "ButtonItem6")
        '
        'ButtonItem7
        '
        Me.ButtonItem7.BeginGroup = True
        Me.ButtonItem7.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem7.Name = "ButtonItem7"
        Me.ButtonItem7.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem7, "ButtonItem7")
        '
        'GalleryContainer1
        '
        Me.GalleryContainer1.BackgroundStyle.Class = "RibbonFileMenuColumnTwoContainer"
        Me.GalleryContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GalleryContainer1.EnableGalleryPopup = False
        Me.GalleryContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.GalleryContainer1.MinimumSize = New System.Drawing.Size(180, 240)
        Me.GalleryContainer1.MultiLine = False
        Me.GalleryContainer1.Name = "GalleryContainer1"
        Me.GalleryContainer1.PopupUsesStandardScrollbars = False
        Me.GalleryContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.labelItem8, Me.ButtonItem8, Me.ButtonItem9, Me.ButtonItem10, Me.ButtonItem11, Me.ButtonItem1})
        Me.GalleryContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'labelItem8
        '
        Me.labelItem8.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.labelItem8.BorderType = DevComponents.DotNetBar.eBorderType.Etched
        Me.labelItem8.CanCustomize = False
        Me.labelItem8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'ItemContainer4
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
        'ctrArchivi1
        '
        Me.ctrArchivi1.BackgroundStyle.Class = "MetroTilePanel"
        Me.ctrArchivi1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ctrArchivi1.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ctrArchivi1, "ctrArchivi1")
        Me.ctrArchivi1.DragDropSupport = True
        Me.ctrArchivi1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainerArchivi})
        Me.ctrArchivi1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ctrArchivi1.Name = "ctrArchivi1"
        '
        'ItemContainerArchivi
        '
        Me.ItemContainerArchivi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerArchivi.FixedSize = New System.Drawing.Size(1000, 0)
        Me.ItemContainerArchivi.ItemSpacing = 6
        Me.ItemContainerArchivi.MultiLine = True
        Me.ItemContainerArchivi.Name = "ItemContainerArchivi"
        Me.ItemContainerArchivi.ResizeItemsToFit = False
        Me.ItemContainerArchivi.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.MetroTileItemRubinetti, Me.MetroTileItemTubi, Me.MetroTileItemVentil, Me.MetroTileItemCollettori, Me.MetroTileItemVetro, Me.MetroTileItemPavimento, Me.MetroTileItemValvole, Me.MetroTileItemT, Me.MetroTileItemValvoleDetentori, Me.MetroTileItemAnagrafica, Me.MetroTileItemPannelli, Me.MetroTileItemRadiatori, Me.MetroTileItemGeneratore, Me.MetroTileItemWeb, Me.MetroTileItemCurve})
        Me.ItemContainerArchivi.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerArchivi.TitleStyle.PaddingBottom = 20
        Me.ItemContainerArchivi.TitleText = "Crea un elemento d'archivio"
        '
        'MetroTileItemRubinetti
        '
        resources.ApplyResources(Me.MetroTileItemRubinetti, "MetroTileItemRubinetti")
        Me.MetroTileItemRubinetti.ImageTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.MetroTileItemRubinetti.Name = "MetroTileItemRubinetti"
        Me.MetroTileItemRubinetti.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemRubinetti.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemRubinetti.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemRubinetti.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemRubinetti.TileStyle.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.MetroTileItemRubinetti.TitleText = "Parete"
        Me.MetroTileItemRubinetti.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroTileItemTubi
        '
        resources.ApplyResources(Me.MetroTileItemTubi, "MetroTileItemTubi")
        Me.MetroTileItemTubi.Name = "MetroTileItemTubi"
        Me.MetroTileItemTubi.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemTubi.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemTubi.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemTubi.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemTubi.TitleText = "Finestra"
        Me.MetroTileItemTubi.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroTileItemVentil
        '
        resources.ApplyResources(Me.MetroTileItemVentil, "MetroTileItemVentil")
        Me.MetroTileItemVentil.Name = "MetroTileItemVentil"
        Me.MetroTileItemVentil.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemVentil.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemVentil.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemVentil.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemVentil.TitleText = "Copertura"
        Me.MetroTileItemVentil.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroTileItemCollettori
        '
        resources.ApplyResources(Me.MetroTileItemCollettori, "MetroTileItemCollettori")
        Me.MetroTileItemCollettori.Name = "MetroTileItemCollettori"
        Me.MetroTileItemCollettori.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemCollettori.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemCollettori.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemCollettori.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemCollettori.TitleText = "Porta"
        Me.MetroTileItemCollettori.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroTileItemVetro
        '
        resources.ApplyResources(Me.MetroTileItemVetro, "MetroTileItemVetro")
        Me.MetroTileItemVetro.Name = "MetroTileItemVetro"
        Me.MetroTileItemVetro.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemVetro.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemVetro.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemVetro.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemVetro.TitleText = "Vetro"
        Me.MetroTileItemVetro.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroTileItemPavimento
        '
        resources.ApplyResources(Me.MetroTileItemPavimento, "MetroTileItemPavimento")
        Me.MetroTileItemPavimento.Name = "MetroTileItemPavimento"
        Me.MetroTileItemPavimento.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemPavimento.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemPavimento.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemPavimento.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemPavimento.TitleText = "Pavimento"
        Me.MetroTileItemPavimento.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroTileItemValvole
        '
        resources.ApplyResources(Me.MetroTileItemValvole, "MetroTileItemValvole")
        Me.MetroTileItemValvole.Name = "MetroTileItemValvole"
        Me.MetroTileItemValvole.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemValvole.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemValvole.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemValvole.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemValvole.TitleText = "Ponte termico"
        Me.MetroTileItemValvole.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroTileItemT
        '
        resources.ApplyResources(Me.MetroTileItemT, "MetroTileItemT")
        Me.MetroTileItemT.Name = "MetroTileItemT"
        Me.MetroTileItemT.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemT.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemT.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemT.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemT.TitleText = "Materiale"
        Me.MetroTileItemT.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroTileItemValvoleDetentori
        '
        resources.ApplyResources(Me.MetroTileItemValvoleDetentori, "MetroTileItemValvoleDetentori")
        Me.MetroTileItemValvoleDetentori.Name = "MetroTileItemValvoleDetentori"
        Me.MetroTileItemValvoleDetentori.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemValvoleDetentori.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemValvoleDetentori.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemValvoleDetentori.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemValvoleDetentori.TitleText = "Precalcolata"
        Me.MetroTileItemValvoleDetentori.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroTileItemAnagrafica
        '
        resources.ApplyResources(Me.MetroTileItemAnagrafica, "MetroTileItemAnagrafica")
        Me.MetroTileItemAnagrafica.Name = "MetroTileItemAnagrafica"
        Me.MetroTileItemAnagrafica.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemAnagrafica.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemAnagrafica.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemAnagrafica.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemAnagrafica.TitleText = "Anagrafica"
        Me.MetroTileItemAnagrafica.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroTileItemPannelli
        '
        resources.ApplyResources(Me.MetroTileItemPannelli, "MetroTileItemPannelli")
        Me.MetroTileItemPannelli.Name = "MetroTileItemPannelli"
        Me.MetroTileItemPannelli.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemPannelli.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemPannelli.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemPannelli.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemPannelli.TitleText = "Comuni"
        Me.MetroTileItemPannelli.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroTileItemRadiatori
        '
        resources.ApplyResources(Me.MetroTileItemRadiatori, "MetroTileItemRadiatori")
        Me.MetroTileItemRadiatori.Name = "MetroTileItemRadiatori"
        Me.MetroTileItemRadiatori.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemRadiatori.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemRadiatori.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemRadiatori.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemRadiatori.TitleText = "Radiatori"
        Me.MetroTileItemRadiatori.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroTileItemGeneratore
        '
        resources.ApplyResources(Me.MetroTileItemGeneratore, "MetroTileItemGeneratore")
        Me.MetroTileItemGeneratore.Name = "MetroTileItemGeneratore"
        Me.MetroTileItemGeneratore.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemGeneratore.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemGeneratore.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemGeneratore.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemGeneratore.TitleText = "Generatore"
        Me.MetroTileItemGeneratore.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroTileItemWeb
        '
        resources.ApplyResources(Me.MetroTileItemWeb, "MetroTileItemWeb")
        Me.MetroTileItemWeb.Name = "MetroTileItemWeb"
        Me.MetroTileItemWeb.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemWeb.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemWeb.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemWeb.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemWeb.TitleText = "WEB"
        Me.MetroTileItemWeb.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroTileItemCurve
        '
        resources.ApplyResources(Me.MetroTileItemCurve, "MetroTileItemCurve")
        Me.MetroTileItemCurve.Name = "MetroTileItemCurve"
        Me.MetroTileItemCurve.SymbolColor = System.Drawing.Color.Empty
        Me.MetroTileItemCurve.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.MetroTileItemCurve.TileSize = New System.Drawing.Size(300, 75)
        Me.MetroTileItemCurve.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroTileItemCurve.TitleText = "Limiti normativi"
        Me.MetroTileItemCurve.TitleTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ItemPanelHelp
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
        'Ig1
        '
        Me.Ig1.apertureGBXML = Nothing
        Me.Ig1.BackColor = System.Drawing.Color.White
        Me.Ig1.btnInvolucro_3D_Checked = False
        resources.ApplyResources(Me.Ig1, "Ig1")
        Me.Ig1.EsecutivoPannelli = False
        Me.Ig1.idDBSelezionato = 0
        Me.Ig1.InputSpessoreStruttura = 0!
        Me.Ig1.InputVersoStruttura = "Esterno"
        Me.Ig1.Modificato = False
        Me.Ig1.MostraSconnessi = False
        Me.Ig1.Name = "Ig1"
        Me.Ig1.OttimizzaPerImpianti = False
        Me.Ig1.p_idLivelloCorrente = -1
        Me.Ig1.pDizInter = Nothing
        Me.Ig1.pEsci = False
        Me.Ig1.pEsciPerValori = False
        Me.Ig1.pInputAreaFinestra = 0!
        Me.Ig1.pInputBfinestra = 0!
        Me.Ig1.pInputFinestraNonRettangolare = False
        Me.Ig1.pInputHfinestra = 0!
        Me.Ig1.pInputIDStruttura = 0
        Me.Ig1.pInputTabellaDB = Nothing
        Me.Ig1.pInputTrasmittanza = 0!
        Me.Ig1.ProfPannello = 0.0R
        Me.Ig1.progettoCorrente = Nothing
        Me.Ig1.StopRedraw = False
        '
        'frmMainImpianti
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.superTabControl1)
        Me.Controls.Add(Me.ItemPanelHelp)
        Me.Controls.Add(Me.Ig1)
        Me.Controls.Add(Me.ctrArchivi1)
        Me.Controls.Add(Me.RibbonControl2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.KeyPreview = True
        Me.Name = "frmMainImpianti"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.RibbonControl2.ResumeLayout(False)
        Me.RibbonControl2.PerformLayout()
        Me.RibbonPanel6.ResumeLayout(False)
        Me.RibbonPanel1.ResumeLayout(False)
        Me.RibbonPanel8.ResumeLayout(False)
        Me.RibbonPanel5.ResumeLayout(False)
        Me.RibbonPanel2.ResumeLayout(False)
        Me.RibbonPanel3.ResumeLayout(False)
        CType(Me.superTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.superTabControl1.ResumeLayout(False)
        Me.superTabControlPanel1.ResumeLayout(False)
        Me.panelEx2.ResumeLayout(False)
        Me.panelEx1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
