Namespace TERMOLOG.CanneFumarie
Partial Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMAIN))
        Dim superTabColorTable1 As DevComponents.DotNetBar.Rendering.SuperTabColorTable = New DevComponents.DotNetBar.Rendering.SuperTabColorTable()
        Dim superTabLinearGradientColorTable1 As DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable = New DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.superTabControl1 = New DevComponents.DotNetBar.SuperTabControl()
        Me.superTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.panelEx2 = New DevComponents.DotNetBar.PanelEx()
        Me.recentPlacesItemsPanel = New DevComponents.DotNetBar.ItemPanel()
        Me.labelX2 = New DevComponents.DotNetBar.LabelX()
        Me.panelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.recentDocsItemPane = New DevComponents.DotNetBar.ItemPanel()
        Me.ItemPanel3 = New DevComponents.DotNetBar.ItemPanel()
        Me.btnRecenti_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRecenti_Cartella = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRecenti_Aggiorna = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRecenti_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.labelX1 = New DevComponents.DotNetBar.LabelX()
        Me.superTabItem1 = New DevComponents.DotNetBar.SuperTabItem()
        Me.btnSuperTab_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSupertab_SalvaConNome = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Condividi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_VideoCORSO = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Note = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem()
        Me.btnSuperTab_Licenza = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Esci = New DevComponents.DotNetBar.ButtonItem()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.CtrAlbero1 = New TERMOLOG.CanneFumarie.ctrAlbero()
        Me.PanelCalcolo = New System.Windows.Forms.Panel()
        Me.PanelGeneratori = New System.Windows.Forms.Panel()
        Me.CtrGeneratoreCamino1 = New TERMOLOG.CanneFumarie.ctrGeneratoreCamino()
        Me.CtrGeneratoreSingolo1 = New TERMOLOG.CanneFumarie.ctrGeneratoreSingolo()
        Me.PanelStampa = New System.Windows.Forms.Panel()
        Me.PanelComignolo = New System.Windows.Forms.Panel()
        Me.CtrComignolo1 = New TERMOLOG.CanneFumarie.ctrComignolo()
        Me.PanelCamino = New System.Windows.Forms.Panel()
        Me.CtrCamino1 = New TERMOLOG.CanneFumarie.ctrCamino()
        Me.PanelAria = New System.Windows.Forms.Panel()
        Me.CtrDatiAmbiente1 = New TERMOLOG.CanneFumarie.ctrDatiAmbiente()
        Me.PanelCanaleFumo = New System.Windows.Forms.Panel()
        Me.CtrCanaleFumo1 = New TERMOLOG.CanneFumarie.ctrCanale()
        Me.PanelVerifiche = New System.Windows.Forms.Panel()
        Me.PanelDatiGenerali = New System.Windows.Forms.Panel()
        Me.CtrDatiGenerali1 = New TERMOLOG.CanneFumarie.ctrDatiGenerali()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.linkFAQ = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderTutorials = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderProgramma = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderProgetti = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PanelPaddingTop = New System.Windows.Forms.Panel()
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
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
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem12 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem13 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanelCondo = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarDatiGenerali_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBar_Pratica_Archivio = New DevComponents.DotNetBar.RibbonBar()
        Me.butAnagrafica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivio_Generatori = New DevComponents.DotNetBar.ButtonItem()
        Me.btnArchivio_Canali = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarDatiGenerali_Generatori = New DevComponents.DotNetBar.RibbonBar()
        Me.btnGeneratori_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnGeneratori_Duplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnGeneratori_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel1 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarStampa_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarStampa_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnStampa_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarStampa_Relazioni = New DevComponents.DotNetBar.RibbonBar()
        Me.btnStampa_RelazioneTecnica = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel2 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarCalcolo_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCalcolo_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnCalcolo_Calcola = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Esporta = New DevComponents.DotNetBar.ButtonItem()
        Me.ApplicationButton1 = New DevComponents.DotNetBar.ApplicationButton()
        Me.TABDatiGenerali = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABCalcolo = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABStampa = New DevComponents.DotNetBar.RibbonTabItem()
        Me.btnHelp = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_New = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.btnQuick2Autosave = New DevComponents.DotNetBar.ButtonItem()
        Me.btnQuickAutosave = New DevComponents.DotNetBar.SwitchButtonItem()
        Me.btnQuickDatiStudio = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer5 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer()
        Me.GalleryContainer2 = New DevComponents.DotNetBar.GalleryContainer()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ItemPanelHelp = New DevComponents.DotNetBar.ItemPanel()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker3 = New System.ComponentModel.BackgroundWorker()
        CType(Me.superTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.superTabControl1.SuspendLayout()
        Me.superTabControlPanel1.SuspendLayout()
        Me.panelEx2.SuspendLayout()
        Me.panelEx1.SuspendLayout()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.PanelGeneratori.SuspendLayout()
        Me.PanelComignolo.SuspendLayout()
        Me.PanelCamino.SuspendLayout()
        Me.PanelAria.SuspendLayout()
        Me.PanelCanaleFumo.SuspendLayout()
        Me.PanelDatiGenerali.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.RibbonControl1.SuspendLayout()
        Me.RibbonPanelCondo.SuspendLayout()
        Me.RibbonPanel1.SuspendLayout()
        Me.RibbonPanel2.SuspendLayout()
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
        Me.superTabControl1.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.superTabControl1.TabHorizontalSpacing = 16
        Me.superTabControl1.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSuperTab_Nuovo, Me.btnSuperTab_Apri, Me.superTabItem1, Me.btnSuperTab_Salva, Me.btnSupertab_SalvaConNome, Me.btnSuperTab_Stampa, Me.btnSuperTab_Condividi, Me.btnSuperTab_VideoCORSO, Me.btnSuperTab_Note, Me.LabelItem3, Me.btnSuperTab_Licenza, Me.btnSuperTab_Opzioni, Me.btnSuperTab_Esci})
        superTabLinearGradientColorTable1.AdaptiveGradient = New System.Nullable(Of Boolean)(True)
        superTabLinearGradientColorTable1.Colors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(120, Byte), Integer))}
        superTabLinearGradientColorTable1.Positions = New Single(0) {}
        superTabColorTable1.Background = superTabLinearGradientColorTable1
        Me.superTabControl1.TabStripColor = superTabColorTable1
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
        Me.labelX2.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etch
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
        Me.panelEx1.Controls.Add(Me.Panel1)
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
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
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
        '
        '
        '
        Me.labelX1.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etch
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
        'btnSuperTab_Nuovo
        '
        Me.btnSuperTab_Nuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Nuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSuperTab_Nuovo.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Nuovo.ImagePaddingVertical = 10
        Me.btnSuperTab_Nuovo.KeyTips = "O"
        Me.btnSuperTab_Nuovo.Name = "btnSuperTab_Nuovo"
        Me.btnSuperTab_Nuovo.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Nuovo, "btnSuperTab_Nuovo")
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
        'btnSuperTab_Stampa
        '
        Me.btnSuperTab_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Stampa.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSuperTab_Stampa.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Stampa.ImagePaddingVertical = 10
        Me.btnSuperTab_Stampa.KeyTips = "T"
        Me.btnSuperTab_Stampa.Name = "btnSuperTab_Stampa"
        Me.btnSuperTab_Stampa.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Stampa, "btnSuperTab_Stampa")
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
        Me.btnSuperTab_VideoCORSO.Name = "btnSuperTab_VideoCORSO"
        resources.ApplyResources(Me.btnSuperTab_VideoCORSO, "btnSuperTab_VideoCORSO")
        '
        'btnSuperTab_Note
        '
        Me.btnSuperTab_Note.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Note.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSuperTab_Note.Name = "btnSuperTab_Note"
        resources.ApplyResources(Me.btnSuperTab_Note, "btnSuperTab_Note")
        '
        'LabelItem3
        '
        Me.LabelItem3.BeginGroup = True
        Me.LabelItem3.Name = "LabelItem3"
        '
        'btnSuperTab_Licenza
        '
        Me.btnSuperTab_Licenza.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnSuperTab_Licenza.Name = "btnSuperTab_Licenza"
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
        'SplitContainerMain
        '
        resources.ApplyResources(Me.SplitContainerMain, "SplitContainerMain")
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.PanelLeft)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelCalcolo)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelGeneratori)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelStampa)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelComignolo)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelCamino)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelAria)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelCanaleFumo)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelVerifiche)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelDatiGenerali)
        '
        'PanelLeft
        '
        Me.PanelLeft.Controls.Add(Me.CtrAlbero1)
        resources.ApplyResources(Me.PanelLeft, "PanelLeft")
        Me.PanelLeft.Name = "PanelLeft"
        '
        'CtrAlbero1
        '
        Me.CtrAlbero1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrAlbero1, "CtrAlbero1")
        Me.CtrAlbero1.Modo = TERMOLOG.CanneFumarie.ctrAlbero.E_MODO.DATIGENERALI
        Me.CtrAlbero1.Name = "CtrAlbero1"
        '
        'PanelCalcolo
        '
        resources.ApplyResources(Me.PanelCalcolo, "PanelCalcolo")
        Me.PanelCalcolo.Name = "PanelCalcolo"
        '
        'PanelGeneratori
        '
        Me.PanelGeneratori.Controls.Add(Me.CtrGeneratoreCamino1)
        Me.PanelGeneratori.Controls.Add(Me.CtrGeneratoreSingolo1)
        resources.ApplyResources(Me.PanelGeneratori, "PanelGeneratori")
        Me.PanelGeneratori.Name = "PanelGeneratori"
        '
        'CtrGeneratoreCamino1
        '
        Me.CtrGeneratoreCamino1.BackColor = System.Drawing.Color.White
        Me.CtrGeneratoreCamino1.Depressione = False
        resources.ApplyResources(Me.CtrGeneratoreCamino1, "CtrGeneratoreCamino1")
        Me.CtrGeneratoreCamino1.Generatore = Nothing
        Me.CtrGeneratoreCamino1.Modificato = False
        Me.CtrGeneratoreCamino1.Name = "CtrGeneratoreCamino1"
        '
        'CtrGeneratoreSingolo1
        '
        Me.CtrGeneratoreSingolo1.BackColor = System.Drawing.Color.White
        Me.CtrGeneratoreSingolo1.Depressione = False
        resources.ApplyResources(Me.CtrGeneratoreSingolo1, "CtrGeneratoreSingolo1")
        Me.CtrGeneratoreSingolo1.Generatore = Nothing
        Me.CtrGeneratoreSingolo1.Modificato = False
        Me.CtrGeneratoreSingolo1.Name = "CtrGeneratoreSingolo1"
        '
        'PanelStampa
        '
        resources.ApplyResources(Me.PanelStampa, "PanelStampa")
        Me.PanelStampa.Name = "PanelStampa"
        '
        'PanelComignolo
        '
        Me.PanelComignolo.Controls.Add(Me.CtrComignolo1)
        resources.ApplyResources(Me.PanelComignolo, "PanelComignolo")
        Me.PanelComignolo.Name = "PanelComignolo"
        '
        'CtrComignolo1
        '
        Me.CtrComignolo1.BackColor = System.Drawing.Color.White
        Me.CtrComignolo1.Camino = Nothing
        Me.CtrComignolo1.Comignolo = Nothing
        resources.ApplyResources(Me.CtrComignolo1, "CtrComignolo1")
        Me.CtrComignolo1.Modificato = False
        Me.CtrComignolo1.Name = "CtrComignolo1"
        '
        'PanelCamino
        '
        Me.PanelCamino.Controls.Add(Me.CtrCamino1)
        resources.ApplyResources(Me.PanelCamino, "PanelCamino")
        Me.PanelCamino.Name = "PanelCamino"
        '
        'CtrCamino1
        '
        resources.ApplyResources(Me.CtrCamino1, "CtrCamino1")
        Me.CtrCamino1.BackColor = System.Drawing.Color.White
        Me.CtrCamino1.Camino = Nothing
        Me.CtrCamino1.Modificato = False
        Me.CtrCamino1.Name = "CtrCamino1"
        '
        'PanelAria
        '
        Me.PanelAria.Controls.Add(Me.CtrDatiAmbiente1)
        resources.ApplyResources(Me.PanelAria, "PanelAria")
        Me.PanelAria.Name = "PanelAria"
        '
        'CtrDatiAmbiente1
        '
        Me.CtrDatiAmbiente1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrDatiAmbiente1, "CtrDatiAmbiente1")
        Me.CtrDatiAmbiente1.Modificato = False
        Me.CtrDatiAmbiente1.Name = "CtrDatiAmbiente1"
        '
        'PanelCanaleFumo
        '
        Me.PanelCanaleFumo.Controls.Add(Me.CtrCanaleFumo1)
        resources.ApplyResources(Me.PanelCanaleFumo, "PanelCanaleFumo")
        Me.PanelCanaleFumo.Name = "PanelCanaleFumo"
        '
        'CtrCanaleFumo1
        '
        resources.ApplyResources(Me.CtrCanaleFumo1, "CtrCanaleFumo1")
        Me.CtrCanaleFumo1.BackColor = System.Drawing.Color.White
        Me.CtrCanaleFumo1.Canale = Nothing
        Me.CtrCanaleFumo1.Modificato = False
        Me.CtrCanaleFumo1.Name = "CtrCanaleFumo1"
        '
        'PanelVerifiche
        '
        resources.ApplyResources(Me.PanelVerifiche, "PanelVerifiche")
        Me.PanelVerifiche.Name = "PanelVerifiche"
        '
        'PanelDatiGenerali
        '
        Me.PanelDatiGenerali.Controls.Add(Me.CtrDatiGenerali1)
        resources.ApplyResources(Me.PanelDatiGenerali, "PanelDatiGenerali")
        Me.PanelDatiGenerali.Name = "PanelDatiGenerali"
        '
        'CtrDatiGenerali1
        '
        Me.CtrDatiGenerali1.AllowDrop = True
        resources.ApplyResources(Me.CtrDatiGenerali1, "CtrDatiGenerali1")
        Me.CtrDatiGenerali1.BackColor = System.Drawing.Color.White
        Me.CtrDatiGenerali1.Modificato = True
        Me.CtrDatiGenerali1.Name = "CtrDatiGenerali1"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.White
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
        'PanelPaddingTop
        '
        resources.ApplyResources(Me.PanelPaddingTop, "PanelPaddingTop")
        Me.PanelPaddingTop.Name = "PanelPaddingTop"
        '
        'StyleManagerAmbient1
        '
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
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
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel1)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel2)
        Me.RibbonControl1.ForeColor = System.Drawing.Color.Black
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ApplicationButton1, Me.TABDatiGenerali, Me.TABCalcolo, Me.TABStampa, Me.btnHelp})
        Me.RibbonControl1.KeyTipsFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.RibbonControl1.MouseWheelTabScrollEnabled = False
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.QuickToolbarItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnTop_New, Me.btnTop_Apri, Me.btnTop_Salva, Me.LabelItem2, Me.btnQuick2Autosave, Me.btnQuickAutosave, Me.btnQuickDatiStudio})
        Me.RibbonControl1.RibbonStripFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.RibbonControl1.TabGroupHeight = 20
        Me.RibbonControl1.TitleText = "TERMOLOG - Modulo CANNE FUMARIE"
        Me.RibbonControl1.UseCustomizeDialog = False
        '
        'RibbonPanelCondo
        '
        Me.RibbonPanelCondo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanelCondo.Controls.Add(Me.RibbonBarDatiGenerali_Last)
        Me.RibbonPanelCondo.Controls.Add(Me.RibbonBar_Pratica_Archivio)
        Me.RibbonPanelCondo.Controls.Add(Me.RibbonBarDatiGenerali_Generatori)
        resources.ApplyResources(Me.RibbonPanelCondo, "RibbonPanelCondo")
        Me.RibbonPanelCondo.Name = "RibbonPanelCondo"
        Me.RibbonPanelCondo.StretchLastRibbonBar = True
        Me.RibbonPanelCondo.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelCondo.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelCondo.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarDatiGenerali_Last
        '
        Me.RibbonBarDatiGenerali_Last.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarDatiGenerali_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDatiGenerali_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDatiGenerali_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarDatiGenerali_Last, "RibbonBarDatiGenerali_Last")
        Me.RibbonBarDatiGenerali_Last.DragDropSupport = True
        Me.RibbonBarDatiGenerali_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarDatiGenerali_Last.Name = "RibbonBarDatiGenerali_Last"
        Me.RibbonBarDatiGenerali_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarDatiGenerali_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDatiGenerali_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBar_Pratica_Archivio
        '
        Me.RibbonBar_Pratica_Archivio.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBar_Pratica_Archivio.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_Pratica_Archivio.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Pratica_Archivio.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar_Pratica_Archivio, "RibbonBar_Pratica_Archivio")
        Me.RibbonBar_Pratica_Archivio.DragDropSupport = True
        Me.RibbonBar_Pratica_Archivio.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.butAnagrafica, Me.btnArchivio_Generatori, Me.btnArchivio_Canali})
        Me.RibbonBar_Pratica_Archivio.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Pratica_Archivio.Name = "RibbonBar_Pratica_Archivio"
        Me.RibbonBar_Pratica_Archivio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBar_Pratica_Archivio.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_Pratica_Archivio.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'butAnagrafica
        '
        Me.butAnagrafica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butAnagrafica.Name = "butAnagrafica"
        Me.butAnagrafica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butAnagrafica, "butAnagrafica")
        '
        'btnArchivio_Generatori
        '
        Me.btnArchivio_Generatori.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnArchivio_Generatori.Name = "btnArchivio_Generatori"
        Me.btnArchivio_Generatori.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnArchivio_Generatori, "btnArchivio_Generatori")
        '
        'btnArchivio_Canali
        '
        Me.btnArchivio_Canali.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnArchivio_Canali.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnArchivio_Canali.Name = "btnArchivio_Canali"
        Me.btnArchivio_Canali.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnArchivio_Canali, "btnArchivio_Canali")
        '
        'RibbonBarDatiGenerali_Generatori
        '
        Me.RibbonBarDatiGenerali_Generatori.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarDatiGenerali_Generatori.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDatiGenerali_Generatori.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDatiGenerali_Generatori.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarDatiGenerali_Generatori, "RibbonBarDatiGenerali_Generatori")
        Me.RibbonBarDatiGenerali_Generatori.DragDropSupport = True
        Me.RibbonBarDatiGenerali_Generatori.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnGeneratori_Nuovo, Me.btnGeneratori_Duplica, Me.btnGeneratori_Elimina})
        Me.RibbonBarDatiGenerali_Generatori.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarDatiGenerali_Generatori.Name = "RibbonBarDatiGenerali_Generatori"
        Me.RibbonBarDatiGenerali_Generatori.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarDatiGenerali_Generatori.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDatiGenerali_Generatori.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnGeneratori_Nuovo
        '
        Me.btnGeneratori_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnGeneratori_Nuovo.Name = "btnGeneratori_Nuovo"
        Me.btnGeneratori_Nuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnGeneratori_Nuovo, "btnGeneratori_Nuovo")
        '
        'btnGeneratori_Duplica
        '
        Me.btnGeneratori_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnGeneratori_Duplica.Name = "btnGeneratori_Duplica"
        Me.btnGeneratori_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnGeneratori_Duplica, "btnGeneratori_Duplica")
        '
        'btnGeneratori_Elimina
        '
        Me.btnGeneratori_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnGeneratori_Elimina.Name = "btnGeneratori_Elimina"
        Me.btnGeneratori_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnGeneratori_Elimina, "btnGeneratori_Elimina")
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanel1.Controls.Add(Me.RibbonBarStampa_Last)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBarStampa_Strumenti)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBarStampa_Relazioni)
        resources.ApplyResources(Me.RibbonPanel1, "RibbonPanel1")
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.StretchLastRibbonBar = True
        Me.RibbonPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        Me.RibbonBarStampa_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampa_Salva, Me.btnStampa_Elimina, Me.btnStampa_Stampa, Me.btnStampa_Opzioni})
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
        'btnStampa_Salva
        '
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
        'btnStampa_Opzioni
        '
        Me.btnStampa_Opzioni.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_Opzioni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Opzioni.Name = "btnStampa_Opzioni"
        Me.btnStampa_Opzioni.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Opzioni, "btnStampa_Opzioni")
        '
        'RibbonBarStampa_Relazioni
        '
        Me.RibbonBarStampa_Relazioni.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarStampa_Relazioni.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarStampa_Relazioni.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Relazioni.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_Relazioni, "RibbonBarStampa_Relazioni")
        Me.RibbonBarStampa_Relazioni.DragDropSupport = True
        Me.RibbonBarStampa_Relazioni.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampa_RelazioneTecnica})
        Me.RibbonBarStampa_Relazioni.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_Relazioni.Name = "RibbonBarStampa_Relazioni"
        Me.RibbonBarStampa_Relazioni.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarStampa_Relazioni.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarStampa_Relazioni.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnStampa_RelazioneTecnica
        '
        Me.btnStampa_RelazioneTecnica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_RelazioneTecnica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_RelazioneTecnica.Name = "btnStampa_RelazioneTecnica"
        Me.btnStampa_RelazioneTecnica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_RelazioneTecnica, "btnStampa_RelazioneTecnica")
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanel2.Controls.Add(Me.RibbonBarCalcolo_Last)
        Me.RibbonPanel2.Controls.Add(Me.RibbonBarCalcolo_Strumenti)
        resources.ApplyResources(Me.RibbonPanel2, "RibbonPanel2")
        Me.RibbonPanel2.Name = "RibbonPanel2"
        Me.RibbonPanel2.StretchLastRibbonBar = True
        Me.RibbonPanel2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        Me.RibbonBarCalcolo_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolo_Calcola, Me.btnCalcolo_Esporta})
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
        'btnCalcolo_Calcola
        '
        Me.btnCalcolo_Calcola.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Calcola.Name = "btnCalcolo_Calcola"
        Me.btnCalcolo_Calcola.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_Calcola, "btnCalcolo_Calcola")
        '
        'btnCalcolo_Esporta
        '
        Me.btnCalcolo_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Esporta.Name = "btnCalcolo_Esporta"
        Me.btnCalcolo_Esporta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_Esporta, "btnCalcolo_Esporta")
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
        Me.ApplicationButton1.PopupType = DevComponents.DotNetBar.ePopupType.ToolBar
        Me.ApplicationButton1.ShowSubItems = False
        resources.ApplyResources(Me.ApplicationButton1, "ApplicationButton1")
        '
        'TABDatiGenerali
        '
        Me.TABDatiGenerali.Checked = True
        Me.TABDatiGenerali.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TABDatiGenerali.Name = "TABDatiGenerali"
        Me.TABDatiGenerali.Panel = Me.RibbonPanelCondo
        resources.ApplyResources(Me.TABDatiGenerali, "TABDatiGenerali")
        '
        'TABCalcolo
        '
        Me.TABCalcolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TABCalcolo.Name = "TABCalcolo"
        Me.TABCalcolo.Panel = Me.RibbonPanel2
        resources.ApplyResources(Me.TABCalcolo, "TABCalcolo")
        Me.TABCalcolo.Visible = False
        '
        'TABStampa
        '
        Me.TABStampa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TABStampa.Name = "TABStampa"
        Me.TABStampa.Panel = Me.RibbonPanel1
        resources.ApplyResources(Me.TABStampa, "TABStampa")
        '
        'btnHelp
        '
        Me.btnHelp.AutoExpandOnClick = True
        Me.btnHelp.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHelp.Image = Global.My.Resources.Resources.help_16
        Me.btnHelp.Name = "btnHelp"
        resources.ApplyResources(Me.btnHelp, "btnHelp")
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
        'LabelItem2
        '
        Me.LabelItem2.BeginGroup = True
        Me.LabelItem2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelItem2.Name = "LabelItem2"
        resources.ApplyResources(Me.LabelItem2, "LabelItem2")
        '
        'btnQuick2Autosave
        '
        Me.btnQuick2Autosave.AutoCheckOnClick = True
        Me.btnQuick2Autosave.Name = "btnQuick2Autosave"
        resources.ApplyResources(Me.btnQuick2Autosave, "btnQuick2Autosave")
        '
        'btnQuickAutosave
        '
        Me.btnQuickAutosave.Name = "btnQuickAutosave"
        Me.btnQuickAutosave.Visible = False
        '
        'btnQuickDatiStudio
        '
        Me.btnQuickDatiStudio.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Center
        Me.btnQuickDatiStudio.Name = "btnQuickDatiStudio"
        resources.ApplyResources(Me.btnQuickDatiStudio, "btnQuickDatiStudio")
        '
        'ItemContainer5
        '
        Me.ItemContainer5.BackgroundStyle.Class = "RibbonFileMenuContainer"
        Me.ItemContainer5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer5.Name = "ItemContainer5"
        Me.ItemContainer5.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer6})
        Me.ItemContainer5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer6
        '
        Me.ItemContainer6.BackgroundStyle.Class = "RibbonFileMenuTwoColumnContainer"
        Me.ItemContainer6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.ItemSpacing = 0
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer7})
        Me.ItemContainer6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer7
        '
        Me.ItemContainer7.BackgroundStyle.Class = "RibbonFileMenuColumnOneContainer"
        Me.ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer7.MinimumSize = New System.Drawing.Size(120, 0)
        Me.ItemContainer7.Name = "ItemContainer7"
        Me.ItemContainer7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        'BackgroundWorker1
        '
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
        'BackgroundWorker2
        '
        '
        'BackgroundWorker3
        '
        '
        'frmMAIN
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.superTabControl1)
        Me.Controls.Add(Me.ItemPanelHelp)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Controls.Add(Me.PanelPaddingTop)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.KeyPreview = True
        Me.Name = "frmMAIN"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.superTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.superTabControl1.ResumeLayout(False)
        Me.superTabControlPanel1.ResumeLayout(False)
        Me.panelEx2.ResumeLayout(False)
        Me.panelEx1.ResumeLayout(False)
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.PanelLeft.ResumeLayout(False)
        Me.PanelGeneratori.ResumeLayout(False)
        Me.PanelComignolo.ResumeLayout(False)
        Me.PanelCamino.ResumeLayout(False)
        Me.PanelAria.ResumeLayout(False)
        Me.PanelCanaleFumo.ResumeLayout(False)
        Me.PanelDatiGenerali.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.RibbonControl1.ResumeLayout(False)
        Me.RibbonControl1.PerformLayout()
        Me.RibbonPanelCondo.ResumeLayout(False)
        Me.RibbonPanel1.ResumeLayout(False)
        Me.RibbonPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
