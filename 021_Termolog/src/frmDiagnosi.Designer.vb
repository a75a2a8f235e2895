Partial Class frmDiagnosi
    Inherits DevComponents.DotNetBar.RibbonForm

    'NOTA: la procedura che segue è richiesta da Progettazione moduli Windows Form
    'Può essere modificata in Progettazione moduli Windows Form.  
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiagnosi))
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanelFinta = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanelScenari = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarConfronta_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarConfronta_Stampa = New DevComponents.DotNetBar.RibbonBar()
        Me.btnConfronta_Esporta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_Stampa15459 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarConfronta_Calcola = New DevComponents.DotNetBar.RibbonBar()
        Me.btnConfronta_EsportaRelx = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_Risultati = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_Calcola = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_Normalizza = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarConfronta_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnConfronta_Wizard = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_NuovoREN1 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_NuovoREN2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_NuovoREN3 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_NuovoREN4 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_NuovoREN5 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_NuovoREN6 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_Nuovo15459 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_Modifica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_Duplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_Raccolta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnConfronta_Modifica15459 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelStampa = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarStampa_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarStampa_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnStampa_Relazione = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_3D = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Compensi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Modifica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Esporta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Esporta_DOC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Esporta_PDF = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelHome = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarHome_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarHome_File = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainerComboUI = New DevComponents.DotNetBar.ItemContainer()
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.cmbEI = New DevComponents.DotNetBar.ComboBoxItem()
        Me.btnManuale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnVideoTutorial = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelFirma = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarFirma_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarFirma_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnFirma_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFirma_Esporta = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarFirma_File = New DevComponents.DotNetBar.RibbonBar()
        Me.btnFirma_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFirma_Aggiungi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFirma_Duplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFirma_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFirma_importa = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelDiagnosi = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarDiagnosi_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarDiagnosi_Esporta = New DevComponents.DotNetBar.RibbonBar()
        Me.btnDiagnosi_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDiagnosi_Esporta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDiagnosi_EsportaIFC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDiagnosi_EsportaXLS = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarDiagnosi_Calcolo = New DevComponents.DotNetBar.RibbonBar()
        Me.btnDiagnosi_Calcola = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDiagnosi_Dettagli = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDiagnosi_Combu = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelZone = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarZone_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarZone_Esporta = New DevComponents.DotNetBar.RibbonBar()
        Me.btnZone_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnZone_Esporta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnZone_Importa = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarZone_Copia = New DevComponents.DotNetBar.RibbonBar()
        Me.btnZone_CopiaProfilo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnZone_CopiaRicambi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnZone_CopiaApporti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnZone_CopiaFabbisogno = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarRelazione_TRA = New DevComponents.DotNetBar.RibbonBar()
        Me.btnRelazione_TRA_NOimpianto = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarRelazione_ILL = New DevComponents.DotNetBar.RibbonBar()
        Me.btnRelazione_ILL_NOimpianto = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarRelazione_VENT = New DevComponents.DotNetBar.RibbonBar()
        Me.btnRelazione_VENT_NOimpianto = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarRelazione_RAFF = New DevComponents.DotNetBar.RibbonBar()
        Me.btnRelazione_RAFF_NOimpianto = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarRelazione_ACS = New DevComponents.DotNetBar.RibbonBar()
        Me.btnRelazione_ACS_NOimpianto = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarRelazione_RISC = New DevComponents.DotNetBar.RibbonBar()
        Me.btnRelazione_RISC_NOimpianto = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanelBollette = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarBollette_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarBollette_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnBollette_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBollette_Esporta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBollette_Importa = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarBolette_Registra = New DevComponents.DotNetBar.RibbonBar()
        Me.btnBollette_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBollette_Aggiungi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBollette_Modifica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBollette_Duplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBollette_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBollette_BiOraria = New DevComponents.DotNetBar.ButtonItem()
        Me.TAB_Finta = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TAB_Home = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TAB_Zone = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TAB_Bollette = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TAB_Diagnosi = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TAB_Scenari = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TAB_Firma = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TAB_Stampa = New DevComponents.DotNetBar.RibbonTabItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.TextControl1 = New TXTextControl.TextControl()
        Me.TextControl2 = New TXTextControl.TextControl()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.SplitContainerBollette = New System.Windows.Forms.SplitContainer()
        Me.CtrHome = New Termolog.ctrHomeDiagnosi()
        Me.CtrConfronta1 = New Termolog.ctrTabConfronta()
        Me.CtrZone1 = New Termolog.ctrZone()
        Me.CtrDiagnosi1 = New Termolog.ctrDiagnosi()
        Me.SuperToolTip2 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.RibbonControl1.SuspendLayout()
        Me.RibbonPanelScenari.SuspendLayout()
        Me.RibbonPanelStampa.SuspendLayout()
        Me.RibbonPanelHome.SuspendLayout()
        Me.RibbonPanelFirma.SuspendLayout()
        Me.RibbonPanelDiagnosi.SuspendLayout()
        Me.RibbonPanelZone.SuspendLayout()
        Me.RibbonPanelBollette.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerBollette, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerBollette.Panel1.SuspendLayout()
        Me.SplitContainerBollette.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.RibbonControl1, "RibbonControl1")
        Me.RibbonControl1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonControl1.CaptionFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.RibbonControl1.CaptionVisible = True
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelBollette)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelFinta)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelScenari)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelStampa)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelHome)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelFirma)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelDiagnosi)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelZone)
        Me.RibbonControl1.FadeEffect = False
        Me.RibbonControl1.ForeColor = System.Drawing.Color.Black
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.TAB_Finta, Me.TAB_Home, Me.TAB_Zone, Me.TAB_Bollette, Me.TAB_Diagnosi, Me.TAB_Scenari, Me.TAB_Firma, Me.TAB_Stampa})
        Me.RibbonControl1.KeyTipsFont = New System.Drawing.Font("Tahoma", 7.0!)
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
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
        Me.RibbonControl1.UseCustomizeDialog = False
        Me.RibbonControl1.UseExternalCustomization = True
        '
        'RibbonPanelFinta
        '
        Me.RibbonPanelFinta.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        resources.ApplyResources(Me.RibbonPanelFinta, "RibbonPanelFinta")
        Me.RibbonPanelFinta.Name = "RibbonPanelFinta"
        Me.RibbonPanelFinta.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelFinta.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelFinta.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonPanelScenari
        '
        Me.RibbonPanelScenari.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonPanelScenari.Controls.Add(Me.RibbonBarConfronta_Last)
        Me.RibbonPanelScenari.Controls.Add(Me.RibbonBarConfronta_Stampa)
        Me.RibbonPanelScenari.Controls.Add(Me.RibbonBarConfronta_Calcola)
        Me.RibbonPanelScenari.Controls.Add(Me.RibbonBarConfronta_Strumenti)
        resources.ApplyResources(Me.RibbonPanelScenari, "RibbonPanelScenari")
        Me.RibbonPanelScenari.Name = "RibbonPanelScenari"
        Me.RibbonPanelScenari.StretchLastRibbonBar = True
        Me.RibbonPanelScenari.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelScenari.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelScenari.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarConfronta_Last
        '
        Me.RibbonBarConfronta_Last.AutoOverflowEnabled = True
        Me.RibbonBarConfronta_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarConfronta_Last, "RibbonBarConfronta_Last")
        Me.RibbonBarConfronta_Last.DragDropSupport = True
        Me.RibbonBarConfronta_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarConfronta_Last.Name = "RibbonBarConfronta_Last"
        Me.RibbonBarConfronta_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarConfronta_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarConfronta_Stampa
        '
        Me.RibbonBarConfronta_Stampa.AutoOverflowEnabled = True
        Me.RibbonBarConfronta_Stampa.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Stampa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Stampa.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarConfronta_Stampa, "RibbonBarConfronta_Stampa")
        Me.RibbonBarConfronta_Stampa.DragDropSupport = True
        Me.RibbonBarConfronta_Stampa.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnConfronta_Esporta, Me.btnConfronta_Stampa, Me.btnConfronta_Stampa15459})
        Me.RibbonBarConfronta_Stampa.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarConfronta_Stampa.Name = "RibbonBarConfronta_Stampa"
        Me.RibbonBarConfronta_Stampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarConfronta_Stampa.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Stampa.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnConfronta_Esporta
        '
        Me.btnConfronta_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnConfronta_Esporta.Name = "btnConfronta_Esporta"
        resources.ApplyResources(Me.btnConfronta_Esporta, "btnConfronta_Esporta")
        Me.btnConfronta_Esporta.SubItemsExpandWidth = 14
        Me.btnConfronta_Esporta.Visible = False
        '
        'btnConfronta_Stampa
        '
        Me.btnConfronta_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnConfronta_Stampa.Name = "btnConfronta_Stampa"
        resources.ApplyResources(Me.btnConfronta_Stampa, "btnConfronta_Stampa")
        Me.btnConfronta_Stampa.SubItemsExpandWidth = 14
        '
        'btnConfronta_Stampa15459
        '
        Me.btnConfronta_Stampa15459.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_Stampa15459.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnConfronta_Stampa15459.Name = "btnConfronta_Stampa15459"
        resources.ApplyResources(Me.btnConfronta_Stampa15459, "btnConfronta_Stampa15459")
        Me.btnConfronta_Stampa15459.SubItemsExpandWidth = 14
        '
        'RibbonBarConfronta_Calcola
        '
        Me.RibbonBarConfronta_Calcola.AutoOverflowEnabled = True
        Me.RibbonBarConfronta_Calcola.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Calcola.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Calcola.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarConfronta_Calcola, "RibbonBarConfronta_Calcola")
        Me.RibbonBarConfronta_Calcola.DragDropSupport = True
        Me.RibbonBarConfronta_Calcola.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnConfronta_EsportaRelx, Me.btnConfronta_Risultati, Me.btnConfronta_Calcola, Me.btnConfronta_Normalizza})
        Me.RibbonBarConfronta_Calcola.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarConfronta_Calcola.Name = "RibbonBarConfronta_Calcola"
        Me.RibbonBarConfronta_Calcola.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarConfronta_Calcola.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Calcola.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnConfronta_EsportaRelx
        '
        Me.btnConfronta_EsportaRelx.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnConfronta_EsportaRelx.Name = "btnConfronta_EsportaRelx"
        resources.ApplyResources(Me.btnConfronta_EsportaRelx, "btnConfronta_EsportaRelx")
        Me.btnConfronta_EsportaRelx.ShowSubItems = False
        Me.btnConfronta_EsportaRelx.SubItemsExpandWidth = 14
        '
        'btnConfronta_Risultati
        '
        Me.btnConfronta_Risultati.BeginGroup = True
        Me.btnConfronta_Risultati.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnConfronta_Risultati.Name = "btnConfronta_Risultati"
        resources.ApplyResources(Me.btnConfronta_Risultati, "btnConfronta_Risultati")
        Me.btnConfronta_Risultati.ShowSubItems = False
        Me.btnConfronta_Risultati.SubItemsExpandWidth = 14
        '
        'btnConfronta_Calcola
        '
        Me.btnConfronta_Calcola.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnConfronta_Calcola.Name = "btnConfronta_Calcola"
        resources.ApplyResources(Me.btnConfronta_Calcola, "btnConfronta_Calcola")
        Me.btnConfronta_Calcola.ShowSubItems = False
        Me.btnConfronta_Calcola.SubItemsExpandWidth = 14
        '
        'btnConfronta_Normalizza
        '
        Me.btnConfronta_Normalizza.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnConfronta_Normalizza.Name = "btnConfronta_Normalizza"
        resources.ApplyResources(Me.btnConfronta_Normalizza, "btnConfronta_Normalizza")
        Me.btnConfronta_Normalizza.ShowSubItems = False
        Me.btnConfronta_Normalizza.SubItemsExpandWidth = 14
        '
        'RibbonBarConfronta_Strumenti
        '
        Me.RibbonBarConfronta_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarConfronta_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarConfronta_Strumenti, "RibbonBarConfronta_Strumenti")
        Me.RibbonBarConfronta_Strumenti.DragDropSupport = True
        Me.RibbonBarConfronta_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnConfronta_Wizard, Me.btnConfronta_Nuovo, Me.btnConfronta_Modifica, Me.btnConfronta_Elimina, Me.btnConfronta_Duplica, Me.btnConfronta_Raccolta, Me.btnConfronta_Modifica15459})
        Me.RibbonBarConfronta_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarConfronta_Strumenti.Name = "RibbonBarConfronta_Strumenti"
        Me.RibbonBarConfronta_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarConfronta_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnConfronta_Wizard
        '
        Me.btnConfronta_Wizard.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_Wizard.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnConfronta_Wizard.Name = "btnConfronta_Wizard"
        Me.btnConfronta_Wizard.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_Wizard, "btnConfronta_Wizard")
        '
        'btnConfronta_Nuovo
        '
        Me.btnConfronta_Nuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnConfronta_Nuovo.Name = "btnConfronta_Nuovo"
        Me.btnConfronta_Nuovo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnConfronta_NuovoREN1, Me.btnConfronta_NuovoREN2, Me.btnConfronta_NuovoREN3, Me.btnConfronta_NuovoREN4, Me.btnConfronta_NuovoREN5, Me.btnConfronta_NuovoREN6, Me.btnConfronta_Nuovo15459})
        Me.btnConfronta_Nuovo.SubItemsExpandWidth = 14
        '
        'btnConfronta_NuovoREN1
        '
        Me.btnConfronta_NuovoREN1.Name = "btnConfronta_NuovoREN1"
        resources.ApplyResources(Me.btnConfronta_NuovoREN1, "btnConfronta_NuovoREN1")
        '
        'btnConfronta_NuovoREN2
        '
        Me.btnConfronta_NuovoREN2.Name = "btnConfronta_NuovoREN2"
        resources.ApplyResources(Me.btnConfronta_NuovoREN2, "btnConfronta_NuovoREN2")
        '
        'btnConfronta_NuovoREN3
        '
        Me.btnConfronta_NuovoREN3.Name = "btnConfronta_NuovoREN3"
        resources.ApplyResources(Me.btnConfronta_NuovoREN3, "btnConfronta_NuovoREN3")
        '
        'btnConfronta_NuovoREN4
        '
        Me.btnConfronta_NuovoREN4.Name = "btnConfronta_NuovoREN4"
        resources.ApplyResources(Me.btnConfronta_NuovoREN4, "btnConfronta_NuovoREN4")
        '
        'btnConfronta_NuovoREN5
        '
        Me.btnConfronta_NuovoREN5.Name = "btnConfronta_NuovoREN5"
        resources.ApplyResources(Me.btnConfronta_NuovoREN5, "btnConfronta_NuovoREN5")
        '
        'btnConfronta_NuovoREN6
        '
        Me.btnConfronta_NuovoREN6.Name = "btnConfronta_NuovoREN6"
        resources.ApplyResources(Me.btnConfronta_NuovoREN6, "btnConfronta_NuovoREN6")
        '
        'btnConfronta_Nuovo15459
        '
        Me.btnConfronta_Nuovo15459.BeginGroup = True
        Me.btnConfronta_Nuovo15459.Name = "btnConfronta_Nuovo15459"
        resources.ApplyResources(Me.btnConfronta_Nuovo15459, "btnConfronta_Nuovo15459")
        '
        'btnConfronta_Modifica
        '
        Me.btnConfronta_Modifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnConfronta_Modifica.Name = "btnConfronta_Modifica"
        Me.btnConfronta_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_Modifica, "btnConfronta_Modifica")
        '
        'btnConfronta_Elimina
        '
        Me.btnConfronta_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnConfronta_Elimina.Name = "btnConfronta_Elimina"
        Me.btnConfronta_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_Elimina, "btnConfronta_Elimina")
        '
        'btnConfronta_Duplica
        '
        Me.btnConfronta_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnConfronta_Duplica.Name = "btnConfronta_Duplica"
        Me.btnConfronta_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_Duplica, "btnConfronta_Duplica")
        '
        'btnConfronta_Raccolta
        '
        Me.btnConfronta_Raccolta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnConfronta_Raccolta.Name = "btnConfronta_Raccolta"
        Me.btnConfronta_Raccolta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_Raccolta, "btnConfronta_Raccolta")
        '
        'btnConfronta_Modifica15459
        '
        Me.btnConfronta_Modifica15459.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_Modifica15459.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnConfronta_Modifica15459.Name = "btnConfronta_Modifica15459"
        Me.btnConfronta_Modifica15459.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_Modifica15459, "btnConfronta_Modifica15459")
        '
        'RibbonPanelStampa
        '
        Me.RibbonPanelStampa.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonPanelStampa.Controls.Add(Me.RibbonBarStampa_Last)
        Me.RibbonPanelStampa.Controls.Add(Me.RibbonBarStampa_Strumenti)
        resources.ApplyResources(Me.RibbonPanelStampa, "RibbonPanelStampa")
        Me.RibbonPanelStampa.Name = "RibbonPanelStampa"
        Me.RibbonPanelStampa.StretchLastRibbonBar = True
        Me.RibbonPanelStampa.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelStampa.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelStampa.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        Me.RibbonBarStampa_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarStampa_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarStampa_Strumenti
        '
        Me.RibbonBarStampa_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarStampa_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_Strumenti, "RibbonBarStampa_Strumenti")
        Me.RibbonBarStampa_Strumenti.DragDropSupport = True
        Me.RibbonBarStampa_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampa_Relazione, Me.btnStampa_3D, Me.btnStampa_Compensi, Me.btnStampa_Modifica, Me.btnStampa_Salva, Me.btnStampa_Esporta, Me.btnStampa_Elimina, Me.btnStampa_Stampa, Me.btnStampa_Opzioni})
        Me.RibbonBarStampa_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_Strumenti.Name = "RibbonBarStampa_Strumenti"
        Me.RibbonBarStampa_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarStampa_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnStampa_Relazione
        '
        Me.btnStampa_Relazione.FontBold = True
        Me.btnStampa_Relazione.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Relazione.Name = "btnStampa_Relazione"
        resources.ApplyResources(Me.btnStampa_Relazione, "btnStampa_Relazione")
        Me.btnStampa_Relazione.SubItemsExpandWidth = 14
        '
        'btnStampa_3D
        '
        Me.btnStampa_3D.BeginGroup = True
        Me.btnStampa_3D.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_3D.Name = "btnStampa_3D"
        Me.btnStampa_3D.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_3D, "btnStampa_3D")
        '
        'btnStampa_Compensi
        '
        Me.btnStampa_Compensi.BeginGroup = True
        Me.btnStampa_Compensi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_Compensi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Compensi.Name = "btnStampa_Compensi"
        Me.btnStampa_Compensi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Compensi, "btnStampa_Compensi")
        '
        'btnStampa_Modifica
        '
        Me.btnStampa_Modifica.AutoCheckOnClick = True
        Me.btnStampa_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_Modifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Modifica.Name = "btnStampa_Modifica"
        Me.btnStampa_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Modifica, "btnStampa_Modifica")
        '
        'btnStampa_Salva
        '
        Me.btnStampa_Salva.Enabled = False
        Me.btnStampa_Salva.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Salva.Name = "btnStampa_Salva"
        Me.btnStampa_Salva.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Salva, "btnStampa_Salva")
        '
        'btnStampa_Esporta
        '
        Me.btnStampa_Esporta.AutoExpandOnClick = True
        Me.btnStampa_Esporta.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Esporta.Name = "btnStampa_Esporta"
        Me.btnStampa_Esporta.ShowSubItems = False
        Me.btnStampa_Esporta.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampa_Esporta_DOC, Me.btnStampa_Esporta_PDF})
        Me.btnStampa_Esporta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Esporta, "btnStampa_Esporta")
        '
        'btnStampa_Esporta_DOC
        '
        Me.btnStampa_Esporta_DOC.Name = "btnStampa_Esporta_DOC"
        resources.ApplyResources(Me.btnStampa_Esporta_DOC, "btnStampa_Esporta_DOC")
        '
        'btnStampa_Esporta_PDF
        '
        Me.btnStampa_Esporta_PDF.Name = "btnStampa_Esporta_PDF"
        resources.ApplyResources(Me.btnStampa_Esporta_PDF, "btnStampa_Esporta_PDF")
        '
        'btnStampa_Elimina
        '
        Me.btnStampa_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Elimina.Name = "btnStampa_Elimina"
        Me.btnStampa_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Elimina, "btnStampa_Elimina")
        '
        'btnStampa_Stampa
        '
        Me.btnStampa_Stampa.BeginGroup = True
        Me.btnStampa_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Stampa.Name = "btnStampa_Stampa"
        Me.btnStampa_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Stampa, "btnStampa_Stampa")
        '
        'btnStampa_Opzioni
        '
        Me.btnStampa_Opzioni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Opzioni.Name = "btnStampa_Opzioni"
        Me.btnStampa_Opzioni.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Opzioni, "btnStampa_Opzioni")
        '
        'RibbonPanelHome
        '
        Me.RibbonPanelHome.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonPanelHome.Controls.Add(Me.RibbonBarHome_Last)
        Me.RibbonPanelHome.Controls.Add(Me.RibbonBarHome_File)
        resources.ApplyResources(Me.RibbonPanelHome, "RibbonPanelHome")
        Me.RibbonPanelHome.Name = "RibbonPanelHome"
        Me.RibbonPanelHome.StretchLastRibbonBar = True
        Me.RibbonPanelHome.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelHome.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelHome.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        Me.RibbonBarHome_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarHome_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarHome_File
        '
        Me.RibbonBarHome_File.AutoOverflowEnabled = True
        Me.RibbonBarHome_File.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_File.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_File.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarHome_File, "RibbonBarHome_File")
        Me.RibbonBarHome_File.DragDropSupport = True
        Me.RibbonBarHome_File.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainerComboUI, Me.btnManuale, Me.btnVideoTutorial})
        Me.RibbonBarHome_File.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarHome_File.Name = "RibbonBarHome_File"
        Me.RibbonBarHome_File.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarHome_File.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarHome_File.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainerComboUI
        '
        Me.ItemContainerComboUI.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerComboUI.BackgroundStyle.BorderLeftColor = System.Drawing.Color.Silver
        Me.ItemContainerComboUI.BackgroundStyle.BorderLeftWidth = 1
        Me.ItemContainerComboUI.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainerComboUI.BackgroundStyle.BorderRightColor = System.Drawing.Color.Silver
        Me.ItemContainerComboUI.BackgroundStyle.BorderRightWidth = 1
        Me.ItemContainerComboUI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerComboUI.Name = "ItemContainerComboUI"
        Me.ItemContainerComboUI.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem2, Me.cmbEI})
        Me.ItemContainerComboUI.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'LabelItem2
        '
        Me.LabelItem2.Name = "LabelItem2"
        resources.ApplyResources(Me.LabelItem2, "LabelItem2")
        '
        'cmbEI
        '
        Me.cmbEI.ComboWidth = 250
        Me.cmbEI.DropDownHeight = 106
        Me.cmbEI.DropDownWidth = 250
        Me.cmbEI.ItemHeight = 16
        Me.cmbEI.Name = "cmbEI"
        '
        'btnManuale
        '
        Me.btnManuale.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnManuale.Name = "btnManuale"
        Me.btnManuale.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnManuale, "btnManuale")
        '
        'btnVideoTutorial
        '
        Me.btnVideoTutorial.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnVideoTutorial.Name = "btnVideoTutorial"
        resources.ApplyResources(Me.btnVideoTutorial, "btnVideoTutorial")
        Me.btnVideoTutorial.SubItemsExpandWidth = 14
        '
        'RibbonPanelFirma
        '
        Me.RibbonPanelFirma.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonPanelFirma.Controls.Add(Me.RibbonBarFirma_Last)
        Me.RibbonPanelFirma.Controls.Add(Me.RibbonBarFirma_Strumenti)
        Me.RibbonPanelFirma.Controls.Add(Me.RibbonBarFirma_File)
        resources.ApplyResources(Me.RibbonPanelFirma, "RibbonPanelFirma")
        Me.RibbonPanelFirma.Name = "RibbonPanelFirma"
        Me.RibbonPanelFirma.StretchLastRibbonBar = True
        Me.RibbonPanelFirma.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelFirma.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelFirma.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarFirma_Last
        '
        Me.RibbonBarFirma_Last.AutoOverflowEnabled = True
        Me.RibbonBarFirma_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFirma_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFirma_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarFirma_Last, "RibbonBarFirma_Last")
        Me.RibbonBarFirma_Last.DragDropSupport = True
        Me.RibbonBarFirma_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarFirma_Last.Name = "RibbonBarFirma_Last"
        Me.RibbonBarFirma_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarFirma_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFirma_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarFirma_Strumenti
        '
        Me.RibbonBarFirma_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarFirma_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFirma_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFirma_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarFirma_Strumenti, "RibbonBarFirma_Strumenti")
        Me.RibbonBarFirma_Strumenti.DragDropSupport = True
        Me.RibbonBarFirma_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFirma_Stampa, Me.btnFirma_Esporta})
        Me.RibbonBarFirma_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarFirma_Strumenti.Name = "RibbonBarFirma_Strumenti"
        Me.RibbonBarFirma_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarFirma_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFirma_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnFirma_Stampa
        '
        Me.btnFirma_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFirma_Stampa.Name = "btnFirma_Stampa"
        Me.btnFirma_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnFirma_Stampa, "btnFirma_Stampa")
        '
        'btnFirma_Esporta
        '
        Me.btnFirma_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFirma_Esporta.Name = "btnFirma_Esporta"
        Me.btnFirma_Esporta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnFirma_Esporta, "btnFirma_Esporta")
        '
        'RibbonBarFirma_File
        '
        Me.RibbonBarFirma_File.AutoOverflowEnabled = True
        Me.RibbonBarFirma_File.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFirma_File.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFirma_File.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarFirma_File, "RibbonBarFirma_File")
        Me.RibbonBarFirma_File.DragDropSupport = True
        Me.RibbonBarFirma_File.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFirma_Nuovo, Me.btnFirma_Aggiungi, Me.btnFirma_Duplica, Me.btnFirma_Elimina, Me.btnFirma_importa})
        Me.RibbonBarFirma_File.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarFirma_File.Name = "RibbonBarFirma_File"
        Me.RibbonBarFirma_File.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarFirma_File.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFirma_File.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnFirma_Nuovo
        '
        Me.btnFirma_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFirma_Nuovo.Name = "btnFirma_Nuovo"
        Me.btnFirma_Nuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnFirma_Nuovo, "btnFirma_Nuovo")
        '
        'btnFirma_Aggiungi
        '
        Me.btnFirma_Aggiungi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFirma_Aggiungi.Name = "btnFirma_Aggiungi"
        Me.btnFirma_Aggiungi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnFirma_Aggiungi, "btnFirma_Aggiungi")
        '
        'btnFirma_Duplica
        '
        Me.btnFirma_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFirma_Duplica.Name = "btnFirma_Duplica"
        Me.btnFirma_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnFirma_Duplica, "btnFirma_Duplica")
        '
        'btnFirma_Elimina
        '
        Me.btnFirma_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFirma_Elimina.Name = "btnFirma_Elimina"
        Me.btnFirma_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnFirma_Elimina, "btnFirma_Elimina")
        '
        'btnFirma_importa
        '
        Me.btnFirma_importa.BeginGroup = True
        Me.btnFirma_importa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFirma_importa.Name = "btnFirma_importa"
        Me.btnFirma_importa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnFirma_importa, "btnFirma_importa")
        '
        'RibbonPanelDiagnosi
        '
        Me.RibbonPanelDiagnosi.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonPanelDiagnosi.Controls.Add(Me.RibbonBarDiagnosi_Last)
        Me.RibbonPanelDiagnosi.Controls.Add(Me.RibbonBarDiagnosi_Esporta)
        Me.RibbonPanelDiagnosi.Controls.Add(Me.RibbonBarDiagnosi_Calcolo)
        resources.ApplyResources(Me.RibbonPanelDiagnosi, "RibbonPanelDiagnosi")
        Me.RibbonPanelDiagnosi.Name = "RibbonPanelDiagnosi"
        Me.RibbonPanelDiagnosi.StretchLastRibbonBar = True
        Me.RibbonPanelDiagnosi.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelDiagnosi.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelDiagnosi.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarDiagnosi_Last
        '
        Me.RibbonBarDiagnosi_Last.AutoOverflowEnabled = True
        Me.RibbonBarDiagnosi_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDiagnosi_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDiagnosi_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarDiagnosi_Last, "RibbonBarDiagnosi_Last")
        Me.RibbonBarDiagnosi_Last.DragDropSupport = True
        Me.RibbonBarDiagnosi_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarDiagnosi_Last.Name = "RibbonBarDiagnosi_Last"
        Me.RibbonBarDiagnosi_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarDiagnosi_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDiagnosi_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarDiagnosi_Esporta
        '
        Me.RibbonBarDiagnosi_Esporta.AutoOverflowEnabled = True
        Me.RibbonBarDiagnosi_Esporta.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDiagnosi_Esporta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDiagnosi_Esporta.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarDiagnosi_Esporta, "RibbonBarDiagnosi_Esporta")
        Me.RibbonBarDiagnosi_Esporta.DragDropSupport = True
        Me.RibbonBarDiagnosi_Esporta.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDiagnosi_Stampa, Me.btnDiagnosi_Esporta})
        Me.RibbonBarDiagnosi_Esporta.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarDiagnosi_Esporta.Name = "RibbonBarDiagnosi_Esporta"
        Me.RibbonBarDiagnosi_Esporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarDiagnosi_Esporta.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDiagnosi_Esporta.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnDiagnosi_Stampa
        '
        Me.btnDiagnosi_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDiagnosi_Stampa.Name = "btnDiagnosi_Stampa"
        resources.ApplyResources(Me.btnDiagnosi_Stampa, "btnDiagnosi_Stampa")
        Me.btnDiagnosi_Stampa.SubItemsExpandWidth = 14
        '
        'btnDiagnosi_Esporta
        '
        Me.btnDiagnosi_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDiagnosi_Esporta.Name = "btnDiagnosi_Esporta"
        resources.ApplyResources(Me.btnDiagnosi_Esporta, "btnDiagnosi_Esporta")
        Me.btnDiagnosi_Esporta.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDiagnosi_EsportaIFC, Me.btnDiagnosi_EsportaXLS})
        Me.btnDiagnosi_Esporta.SubItemsExpandWidth = 14
        '
        'btnDiagnosi_EsportaIFC
        '
        Me.btnDiagnosi_EsportaIFC.Name = "btnDiagnosi_EsportaIFC"
        resources.ApplyResources(Me.btnDiagnosi_EsportaIFC, "btnDiagnosi_EsportaIFC")
        '
        'btnDiagnosi_EsportaXLS
        '
        Me.btnDiagnosi_EsportaXLS.Name = "btnDiagnosi_EsportaXLS"
        resources.ApplyResources(Me.btnDiagnosi_EsportaXLS, "btnDiagnosi_EsportaXLS")
        '
        'RibbonBarDiagnosi_Calcolo
        '
        Me.RibbonBarDiagnosi_Calcolo.AutoOverflowEnabled = True
        Me.RibbonBarDiagnosi_Calcolo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDiagnosi_Calcolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDiagnosi_Calcolo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarDiagnosi_Calcolo, "RibbonBarDiagnosi_Calcolo")
        Me.RibbonBarDiagnosi_Calcolo.DragDropSupport = True
        Me.RibbonBarDiagnosi_Calcolo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDiagnosi_Calcola, Me.btnDiagnosi_Dettagli, Me.btnDiagnosi_Combu})
        Me.RibbonBarDiagnosi_Calcolo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarDiagnosi_Calcolo.Name = "RibbonBarDiagnosi_Calcolo"
        Me.RibbonBarDiagnosi_Calcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarDiagnosi_Calcolo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDiagnosi_Calcolo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnDiagnosi_Calcola
        '
        Me.btnDiagnosi_Calcola.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDiagnosi_Calcola.Name = "btnDiagnosi_Calcola"
        resources.ApplyResources(Me.btnDiagnosi_Calcola, "btnDiagnosi_Calcola")
        Me.btnDiagnosi_Calcola.ShowSubItems = False
        Me.btnDiagnosi_Calcola.SubItemsExpandWidth = 14
        '
        'btnDiagnosi_Dettagli
        '
        Me.btnDiagnosi_Dettagli.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDiagnosi_Dettagli.Name = "btnDiagnosi_Dettagli"
        resources.ApplyResources(Me.btnDiagnosi_Dettagli, "btnDiagnosi_Dettagli")
        Me.btnDiagnosi_Dettagli.ShowSubItems = False
        Me.btnDiagnosi_Dettagli.SubItemsExpandWidth = 14
        '
        'btnDiagnosi_Combu
        '
        Me.btnDiagnosi_Combu.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDiagnosi_Combu.Name = "btnDiagnosi_Combu"
        resources.ApplyResources(Me.btnDiagnosi_Combu, "btnDiagnosi_Combu")
        Me.btnDiagnosi_Combu.SubItemsExpandWidth = 14
        '
        'RibbonPanelZone
        '
        Me.RibbonPanelZone.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonPanelZone.Controls.Add(Me.RibbonBarZone_Last)
        Me.RibbonPanelZone.Controls.Add(Me.RibbonBarZone_Esporta)
        Me.RibbonPanelZone.Controls.Add(Me.RibbonBarZone_Copia)
        Me.RibbonPanelZone.Controls.Add(Me.RibbonBarRelazione_TRA)
        Me.RibbonPanelZone.Controls.Add(Me.RibbonBarRelazione_ILL)
        Me.RibbonPanelZone.Controls.Add(Me.RibbonBarRelazione_VENT)
        Me.RibbonPanelZone.Controls.Add(Me.RibbonBarRelazione_RAFF)
        Me.RibbonPanelZone.Controls.Add(Me.RibbonBarRelazione_ACS)
        Me.RibbonPanelZone.Controls.Add(Me.RibbonBarRelazione_RISC)
        resources.ApplyResources(Me.RibbonPanelZone, "RibbonPanelZone")
        Me.RibbonPanelZone.Name = "RibbonPanelZone"
        Me.RibbonPanelZone.StretchLastRibbonBar = True
        Me.RibbonPanelZone.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelZone.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelZone.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarZone_Last
        '
        Me.RibbonBarZone_Last.AutoOverflowEnabled = True
        Me.RibbonBarZone_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarZone_Last, "RibbonBarZone_Last")
        Me.RibbonBarZone_Last.DragDropSupport = True
        Me.RibbonBarZone_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarZone_Last.Name = "RibbonBarZone_Last"
        Me.RibbonBarZone_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarZone_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarZone_Esporta
        '
        Me.RibbonBarZone_Esporta.AutoOverflowEnabled = True
        Me.RibbonBarZone_Esporta.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Esporta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Esporta.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarZone_Esporta, "RibbonBarZone_Esporta")
        Me.RibbonBarZone_Esporta.DragDropSupport = True
        Me.RibbonBarZone_Esporta.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnZone_Stampa, Me.btnZone_Esporta, Me.btnZone_Importa})
        Me.RibbonBarZone_Esporta.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarZone_Esporta.Name = "RibbonBarZone_Esporta"
        Me.RibbonBarZone_Esporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarZone_Esporta.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Esporta.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnZone_Stampa
        '
        Me.btnZone_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZone_Stampa.Name = "btnZone_Stampa"
        Me.btnZone_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZone_Stampa, "btnZone_Stampa")
        '
        'btnZone_Esporta
        '
        Me.btnZone_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZone_Esporta.Name = "btnZone_Esporta"
        Me.btnZone_Esporta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZone_Esporta, "btnZone_Esporta")
        '
        'btnZone_Importa
        '
        Me.btnZone_Importa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZone_Importa.Name = "btnZone_Importa"
        Me.btnZone_Importa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZone_Importa, "btnZone_Importa")
        '
        'RibbonBarZone_Copia
        '
        Me.RibbonBarZone_Copia.AutoOverflowEnabled = True
        Me.RibbonBarZone_Copia.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Copia.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Copia.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarZone_Copia, "RibbonBarZone_Copia")
        Me.RibbonBarZone_Copia.DragDropSupport = True
        Me.RibbonBarZone_Copia.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnZone_CopiaProfilo, Me.btnZone_CopiaRicambi, Me.btnZone_CopiaApporti, Me.btnZone_CopiaFabbisogno})
        Me.RibbonBarZone_Copia.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarZone_Copia.Name = "RibbonBarZone_Copia"
        Me.RibbonBarZone_Copia.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarZone_Copia.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Copia.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnZone_CopiaProfilo
        '
        Me.btnZone_CopiaProfilo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZone_CopiaProfilo.Name = "btnZone_CopiaProfilo"
        Me.btnZone_CopiaProfilo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZone_CopiaProfilo, "btnZone_CopiaProfilo")
        '
        'btnZone_CopiaRicambi
        '
        Me.btnZone_CopiaRicambi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZone_CopiaRicambi.Name = "btnZone_CopiaRicambi"
        Me.btnZone_CopiaRicambi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZone_CopiaRicambi, "btnZone_CopiaRicambi")
        '
        'btnZone_CopiaApporti
        '
        Me.btnZone_CopiaApporti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZone_CopiaApporti.Name = "btnZone_CopiaApporti"
        Me.btnZone_CopiaApporti.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZone_CopiaApporti, "btnZone_CopiaApporti")
        '
        'btnZone_CopiaFabbisogno
        '
        Me.btnZone_CopiaFabbisogno.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZone_CopiaFabbisogno.Name = "btnZone_CopiaFabbisogno"
        Me.btnZone_CopiaFabbisogno.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZone_CopiaFabbisogno, "btnZone_CopiaFabbisogno")
        '
        'RibbonBarRelazione_TRA
        '
        Me.RibbonBarRelazione_TRA.AutoOverflowEnabled = True
        Me.RibbonBarRelazione_TRA.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_TRA.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_TRA.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarRelazione_TRA, "RibbonBarRelazione_TRA")
        Me.RibbonBarRelazione_TRA.DragDropSupport = True
        Me.RibbonBarRelazione_TRA.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_TRA_NOimpianto})
        Me.RibbonBarRelazione_TRA.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarRelazione_TRA.MaximumOverflowTextLength = 100
        Me.RibbonBarRelazione_TRA.Name = "RibbonBarRelazione_TRA"
        Me.RibbonBarRelazione_TRA.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarRelazione_TRA.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_TRA.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_TRA_NOimpianto
        '
        Me.btnRelazione_TRA_NOimpianto.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRelazione_TRA_NOimpianto.CanCustomize = False
        Me.btnRelazione_TRA_NOimpianto.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRelazione_TRA_NOimpianto.Name = "btnRelazione_TRA_NOimpianto"
        Me.btnRelazione_TRA_NOimpianto.SubItemsExpandWidth = 14
        '
        'RibbonBarRelazione_ILL
        '
        Me.RibbonBarRelazione_ILL.AutoOverflowEnabled = True
        Me.RibbonBarRelazione_ILL.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_ILL.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_ILL.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarRelazione_ILL, "RibbonBarRelazione_ILL")
        Me.RibbonBarRelazione_ILL.DragDropSupport = True
        Me.RibbonBarRelazione_ILL.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_ILL_NOimpianto})
        Me.RibbonBarRelazione_ILL.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarRelazione_ILL.MaximumOverflowTextLength = 100
        Me.RibbonBarRelazione_ILL.Name = "RibbonBarRelazione_ILL"
        Me.RibbonBarRelazione_ILL.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarRelazione_ILL.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_ILL.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_ILL_NOimpianto
        '
        Me.btnRelazione_ILL_NOimpianto.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRelazione_ILL_NOimpianto.CanCustomize = False
        Me.btnRelazione_ILL_NOimpianto.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRelazione_ILL_NOimpianto.Name = "btnRelazione_ILL_NOimpianto"
        Me.btnRelazione_ILL_NOimpianto.SubItemsExpandWidth = 14
        '
        'RibbonBarRelazione_VENT
        '
        Me.RibbonBarRelazione_VENT.AutoOverflowEnabled = True
        Me.RibbonBarRelazione_VENT.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_VENT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_VENT.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarRelazione_VENT, "RibbonBarRelazione_VENT")
        Me.RibbonBarRelazione_VENT.DragDropSupport = True
        Me.RibbonBarRelazione_VENT.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_VENT_NOimpianto})
        Me.RibbonBarRelazione_VENT.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarRelazione_VENT.MaximumOverflowTextLength = 100
        Me.RibbonBarRelazione_VENT.Name = "RibbonBarRelazione_VENT"
        Me.RibbonBarRelazione_VENT.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarRelazione_VENT.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_VENT.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_VENT_NOimpianto
        '
        Me.btnRelazione_VENT_NOimpianto.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRelazione_VENT_NOimpianto.CanCustomize = False
        Me.btnRelazione_VENT_NOimpianto.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRelazione_VENT_NOimpianto.Name = "btnRelazione_VENT_NOimpianto"
        Me.btnRelazione_VENT_NOimpianto.SubItemsExpandWidth = 14
        '
        'RibbonBarRelazione_RAFF
        '
        Me.RibbonBarRelazione_RAFF.AutoOverflowEnabled = True
        Me.RibbonBarRelazione_RAFF.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_RAFF.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_RAFF.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarRelazione_RAFF, "RibbonBarRelazione_RAFF")
        Me.RibbonBarRelazione_RAFF.DragDropSupport = True
        Me.RibbonBarRelazione_RAFF.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_RAFF_NOimpianto})
        Me.RibbonBarRelazione_RAFF.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarRelazione_RAFF.MaximumOverflowTextLength = 100
        Me.RibbonBarRelazione_RAFF.Name = "RibbonBarRelazione_RAFF"
        Me.RibbonBarRelazione_RAFF.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarRelazione_RAFF.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_RAFF.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_RAFF_NOimpianto
        '
        Me.btnRelazione_RAFF_NOimpianto.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRelazione_RAFF_NOimpianto.CanCustomize = False
        Me.btnRelazione_RAFF_NOimpianto.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRelazione_RAFF_NOimpianto.Name = "btnRelazione_RAFF_NOimpianto"
        Me.btnRelazione_RAFF_NOimpianto.SubItemsExpandWidth = 14
        '
        'RibbonBarRelazione_ACS
        '
        Me.RibbonBarRelazione_ACS.AutoOverflowEnabled = True
        Me.RibbonBarRelazione_ACS.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_ACS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_ACS.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarRelazione_ACS, "RibbonBarRelazione_ACS")
        Me.RibbonBarRelazione_ACS.DragDropSupport = True
        Me.RibbonBarRelazione_ACS.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_ACS_NOimpianto})
        Me.RibbonBarRelazione_ACS.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarRelazione_ACS.MaximumOverflowTextLength = 100
        Me.RibbonBarRelazione_ACS.Name = "RibbonBarRelazione_ACS"
        Me.RibbonBarRelazione_ACS.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarRelazione_ACS.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_ACS.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_ACS_NOimpianto
        '
        Me.btnRelazione_ACS_NOimpianto.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRelazione_ACS_NOimpianto.CanCustomize = False
        Me.btnRelazione_ACS_NOimpianto.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRelazione_ACS_NOimpianto.Name = "btnRelazione_ACS_NOimpianto"
        Me.btnRelazione_ACS_NOimpianto.SubItemsExpandWidth = 14
        '
        'RibbonBarRelazione_RISC
        '
        Me.RibbonBarRelazione_RISC.AutoOverflowEnabled = True
        Me.RibbonBarRelazione_RISC.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_RISC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_RISC.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarRelazione_RISC, "RibbonBarRelazione_RISC")
        Me.RibbonBarRelazione_RISC.DragDropSupport = True
        Me.RibbonBarRelazione_RISC.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_RISC_NOimpianto})
        Me.RibbonBarRelazione_RISC.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarRelazione_RISC.MaximumOverflowTextLength = 100
        Me.RibbonBarRelazione_RISC.Name = "RibbonBarRelazione_RISC"
        Me.RibbonBarRelazione_RISC.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarRelazione_RISC.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_RISC.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_RISC_NOimpianto
        '
        Me.btnRelazione_RISC_NOimpianto.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRelazione_RISC_NOimpianto.CanCustomize = False
        Me.btnRelazione_RISC_NOimpianto.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRelazione_RISC_NOimpianto.Name = "btnRelazione_RISC_NOimpianto"
        Me.btnRelazione_RISC_NOimpianto.SubItemsExpandWidth = 14
        '
        'RibbonPanelBollette
        '
        Me.RibbonPanelBollette.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonPanelBollette.Controls.Add(Me.RibbonBarBollette_Last)
        Me.RibbonPanelBollette.Controls.Add(Me.RibbonBarBollette_Strumenti)
        Me.RibbonPanelBollette.Controls.Add(Me.RibbonBarBolette_Registra)
        resources.ApplyResources(Me.RibbonPanelBollette, "RibbonPanelBollette")
        Me.RibbonPanelBollette.Name = "RibbonPanelBollette"
        Me.RibbonPanelBollette.StretchLastRibbonBar = True
        Me.RibbonPanelBollette.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelBollette.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelBollette.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarBollette_Last
        '
        Me.RibbonBarBollette_Last.AutoOverflowEnabled = True
        Me.RibbonBarBollette_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarBollette_Last, "RibbonBarBollette_Last")
        Me.RibbonBarBollette_Last.DragDropSupport = True
        Me.RibbonBarBollette_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarBollette_Last.Name = "RibbonBarBollette_Last"
        Me.RibbonBarBollette_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarBollette_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarBollette_Strumenti
        '
        Me.RibbonBarBollette_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarBollette_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarBollette_Strumenti, "RibbonBarBollette_Strumenti")
        Me.RibbonBarBollette_Strumenti.DragDropSupport = True
        Me.RibbonBarBollette_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnBollette_Stampa, Me.btnBollette_Esporta, Me.btnBollette_Importa})
        Me.RibbonBarBollette_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarBollette_Strumenti.Name = "RibbonBarBollette_Strumenti"
        Me.RibbonBarBollette_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarBollette_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnBollette_Stampa
        '
        Me.btnBollette_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBollette_Stampa.Name = "btnBollette_Stampa"
        Me.btnBollette_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnBollette_Stampa, "btnBollette_Stampa")
        '
        'btnBollette_Esporta
        '
        Me.btnBollette_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBollette_Esporta.Name = "btnBollette_Esporta"
        Me.btnBollette_Esporta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnBollette_Esporta, "btnBollette_Esporta")
        '
        'btnBollette_Importa
        '
        Me.btnBollette_Importa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBollette_Importa.Name = "btnBollette_Importa"
        Me.btnBollette_Importa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnBollette_Importa, "btnBollette_Importa")
        '
        'RibbonBarBolette_Registra
        '
        Me.RibbonBarBolette_Registra.AutoOverflowEnabled = True
        Me.RibbonBarBolette_Registra.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBolette_Registra.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBolette_Registra.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarBolette_Registra, "RibbonBarBolette_Registra")
        Me.RibbonBarBolette_Registra.DragDropSupport = True
        Me.RibbonBarBolette_Registra.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnBollette_Nuovo, Me.btnBollette_Aggiungi, Me.btnBollette_Modifica, Me.btnBollette_Duplica, Me.btnBollette_Elimina, Me.btnBollette_BiOraria})
        Me.RibbonBarBolette_Registra.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarBolette_Registra.Name = "RibbonBarBolette_Registra"
        Me.RibbonBarBolette_Registra.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBarBolette_Registra.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBolette_Registra.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnBollette_Nuovo
        '
        Me.btnBollette_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBollette_Nuovo.Name = "btnBollette_Nuovo"
        Me.btnBollette_Nuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnBollette_Nuovo, "btnBollette_Nuovo")
        '
        'btnBollette_Aggiungi
        '
        Me.btnBollette_Aggiungi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBollette_Aggiungi.Name = "btnBollette_Aggiungi"
        Me.btnBollette_Aggiungi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnBollette_Aggiungi, "btnBollette_Aggiungi")
        '
        'btnBollette_Modifica
        '
        Me.btnBollette_Modifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBollette_Modifica.Name = "btnBollette_Modifica"
        Me.btnBollette_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnBollette_Modifica, "btnBollette_Modifica")
        '
        'btnBollette_Duplica
        '
        Me.btnBollette_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBollette_Duplica.Name = "btnBollette_Duplica"
        Me.btnBollette_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnBollette_Duplica, "btnBollette_Duplica")
        '
        'btnBollette_Elimina
        '
        Me.btnBollette_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBollette_Elimina.Name = "btnBollette_Elimina"
        Me.btnBollette_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnBollette_Elimina, "btnBollette_Elimina")
        '
        'btnBollette_BiOraria
        '
        Me.btnBollette_BiOraria.AutoCheckOnClick = True
        Me.btnBollette_BiOraria.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBollette_BiOraria.Name = "btnBollette_BiOraria"
        Me.btnBollette_BiOraria.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnBollette_BiOraria, "btnBollette_BiOraria")
        '
        'TAB_Finta
        '
        Me.TAB_Finta.Name = "TAB_Finta"
        Me.TAB_Finta.Panel = Me.RibbonPanelFinta
        resources.ApplyResources(Me.TAB_Finta, "TAB_Finta")
        '
        'TAB_Home
        '
        Me.TAB_Home.Name = "TAB_Home"
        Me.TAB_Home.Panel = Me.RibbonPanelHome
        resources.ApplyResources(Me.TAB_Home, "TAB_Home")
        '
        'TAB_Zone
        '
        Me.TAB_Zone.Name = "TAB_Zone"
        Me.TAB_Zone.Panel = Me.RibbonPanelZone
        resources.ApplyResources(Me.TAB_Zone, "TAB_Zone")
        '
        'TAB_Bollette
        '
        Me.TAB_Bollette.Checked = True
        Me.TAB_Bollette.Name = "TAB_Bollette"
        Me.TAB_Bollette.Panel = Me.RibbonPanelBollette
        resources.ApplyResources(Me.TAB_Bollette, "TAB_Bollette")
        '
        'TAB_Diagnosi
        '
        Me.TAB_Diagnosi.Name = "TAB_Diagnosi"
        Me.TAB_Diagnosi.Panel = Me.RibbonPanelDiagnosi
        resources.ApplyResources(Me.TAB_Diagnosi, "TAB_Diagnosi")
        '
        'TAB_Scenari
        '
        Me.TAB_Scenari.Name = "TAB_Scenari"
        Me.TAB_Scenari.Panel = Me.RibbonPanelScenari
        resources.ApplyResources(Me.TAB_Scenari, "TAB_Scenari")
        '
        'TAB_Firma
        '
        Me.TAB_Firma.Name = "TAB_Firma"
        Me.TAB_Firma.Panel = Me.RibbonPanelFirma
        resources.ApplyResources(Me.TAB_Firma, "TAB_Firma")
        '
        'TAB_Stampa
        '
        Me.TAB_Stampa.Name = "TAB_Stampa"
        Me.TAB_Stampa.Panel = Me.RibbonPanelStampa
        resources.ApplyResources(Me.TAB_Stampa, "TAB_Stampa")
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader3)
        Me.AdvTree1.ColumnsVisible = False
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.ToolTip1.SetToolTip(Me.AdvTree1, resources.GetString("AdvTree1.ToolTip"))
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 250
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = 20
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'TextControl1
        '
        resources.ApplyResources(Me.TextControl1, "TextControl1")
        Me.TextControl1.Name = "TextControl1"
        Me.TextControl1.UserNames = Nothing
        '
        'TextControl2
        '
        resources.ApplyResources(Me.TextControl2, "TextControl2")
        Me.TextControl2.Name = "TextControl2"
        Me.TextControl2.UserNames = Nothing
        '
        'SplitContainerBollette
        '
        resources.ApplyResources(Me.SplitContainerBollette, "SplitContainerBollette")
        Me.SplitContainerBollette.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerBollette.Name = "SplitContainerBollette"
        Me.SplitContainerBollette.Panel1.Controls.Add(Me.AdvTree1)
        '
        'CtrHome
        '
        resources.ApplyResources(Me.CtrHome, "CtrHome")
        Me.CtrHome.BackColor = System.Drawing.Color.White
        Me.CtrHome.cmbEI = Nothing
        Me.CtrHome.Diagnosi = Nothing
        Me.CtrHome.Edificio = Nothing
        Me.CtrHome.FolderTemp = Nothing
        Me.CtrHome.Name = "CtrHome"
        Me.CtrHome.ProgettoCorrente = Nothing
        '
        'CtrConfronta1
        '
        Me.CtrConfronta1.BackColor = System.Drawing.Color.White
        Me.CtrConfronta1.Calcolato = False
        Me.CtrConfronta1.Diagnosi = False
        resources.ApplyResources(Me.CtrConfronta1, "CtrConfronta1")
        Me.CtrConfronta1.LaDiagnosi = Nothing
        Me.CtrConfronta1.MotoreOrario = Nothing
        Me.CtrConfronta1.Name = "CtrConfronta1"
        Me.CtrConfronta1.Normalizza = False
        Me.CtrConfronta1.ScenarioSelezionato = Nothing
        Me.CtrConfronta1.SpesaBollette = 0R
        '
        'CtrZone1
        '
        Me.CtrZone1.cmbEI = Nothing
        Me.CtrZone1.Diagnosi = Nothing
        resources.ApplyResources(Me.CtrZone1, "CtrZone1")
        Me.CtrZone1.Edificio = Nothing
        Me.CtrZone1.FolderTemp = Nothing
        Me.CtrZone1.GUID_CERTIFICAZIONE = Nothing
        Me.CtrZone1.GUIDEI = Nothing
        Me.CtrZone1.GUIDZone = Nothing
        Me.CtrZone1.Name = "CtrZone1"
        Me.CtrZone1.ProgettoCorrente = Nothing
        '
        'CtrDiagnosi1
        '
        Me.CtrDiagnosi1.BackColor = System.Drawing.Color.White
        Me.CtrDiagnosi1.Diagnosi = Nothing
        Me.CtrDiagnosi1.Dinamico = False
        resources.ApplyResources(Me.CtrDiagnosi1, "CtrDiagnosi1")
        Me.CtrDiagnosi1.GUIDEI = Nothing
        Me.CtrDiagnosi1.istanzaINVOLUCRO_SDF_TAILORED = Nothing
        Me.CtrDiagnosi1.Name = "CtrDiagnosi1"
        '
        'SuperToolTip2
        '
        Me.SuperToolTip2.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Tahoma", 8.25!)
        resources.ApplyResources(Me.SuperTooltip1, "SuperTooltip1")
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.SuperTooltip1.ShowTooltipImmediately = True
        Me.SuperTooltip1.TooltipDuration = 30
        '
        'frmDiagnosi
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrHome)
        Me.Controls.Add(Me.SplitContainerBollette)
        Me.Controls.Add(Me.TextControl2)
        Me.Controls.Add(Me.TextControl1)
        Me.Controls.Add(Me.CtrZone1)
        Me.Controls.Add(Me.CtrDiagnosi1)
        Me.Controls.Add(Me.CtrConfronta1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.KeyPreview = True
        Me.Name = "frmDiagnosi"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.RibbonControl1.ResumeLayout(False)
        Me.RibbonControl1.PerformLayout()
        Me.RibbonPanelScenari.ResumeLayout(False)
        Me.RibbonPanelStampa.ResumeLayout(False)
        Me.RibbonPanelHome.ResumeLayout(False)
        Me.RibbonPanelFirma.ResumeLayout(False)
        Me.RibbonPanelDiagnosi.ResumeLayout(False)
        Me.RibbonPanelZone.ResumeLayout(False)
        Me.RibbonPanelBollette.ResumeLayout(False)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerBollette.Panel1.ResumeLayout(False)
        CType(Me.SplitContainerBollette, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerBollette.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
