Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Forms
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTermolog))
        Dim SuperTabColorTable2 As DevComponents.DotNetBar.Rendering.SuperTabColorTable = New DevComponents.DotNetBar.Rendering.SuperTabColorTable()
        Dim SuperTabLinearGradientColorTable1 As DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable = New DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable()
        Me.TabControlImpianti.SuspendLayout()
        Me.TabW.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.ToolStripStatusLabel1.IsLink = True
        Me.ToolStripStatusLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.ToolStripStatusLabel1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Spring = True
        '
        'StatusStrip1
        '
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lblStatus, Me.ProgressBar, Me.lblStatusModificato, Me.linkFAQ, Me.linkFolderTutorials, Me.linkFolderProgramma, Me.linkFolderProgetti, Me.linkFolderTemp, Me.btnStatusStrip_CalcoloAutomatico})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.lblStatus.LinkColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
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
        'lblStatusModificato
        '
        resources.ApplyResources(Me.lblStatusModificato, "lblStatusModificato")
        Me.lblStatusModificato.IsLink = True
        Me.lblStatusModificato.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblStatusModificato.LinkColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.lblStatusModificato.Name = "lblStatusModificato"
        '
        'linkFAQ
        '
        resources.ApplyResources(Me.linkFAQ, "linkFAQ")
        Me.linkFAQ.IsLink = True
        Me.linkFAQ.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFAQ.LinkColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.linkFAQ.Name = "linkFAQ"
        '
        'linkFolderTutorials
        '
        Me.linkFolderTutorials.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFolderTutorials, "linkFolderTutorials")
        Me.linkFolderTutorials.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.linkFolderTutorials.IsLink = True
        Me.linkFolderTutorials.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFolderTutorials.LinkColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.linkFolderTutorials.Name = "linkFolderTutorials"
        '
        'linkFolderProgramma
        '
        Me.linkFolderProgramma.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFolderProgramma, "linkFolderProgramma")
        Me.linkFolderProgramma.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.linkFolderProgramma.IsLink = True
        Me.linkFolderProgramma.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFolderProgramma.LinkColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.linkFolderProgramma.Name = "linkFolderProgramma"
        '
        'linkFolderProgetti
        '
        Me.linkFolderProgetti.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFolderProgetti, "linkFolderProgetti")
        Me.linkFolderProgetti.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.linkFolderProgetti.IsLink = True
        Me.linkFolderProgetti.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFolderProgetti.LinkColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.linkFolderProgetti.Name = "linkFolderProgetti"
        '
        'linkFolderTemp
        '
        Me.linkFolderTemp.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.None Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        resources.ApplyResources(Me.linkFolderTemp, "linkFolderTemp")
        Me.linkFolderTemp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.linkFolderTemp.IsLink = True
        Me.linkFolderTemp.LinkColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.linkFolderTemp.Name = "linkFolderTemp"
        '
        'btnStatusStrip_CalcoloAutomatico
        '
        Me.btnStatusStrip_CalcoloAutomatico.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnStatusStrip_CalcoloAutomatico, "btnStatusStrip_CalcoloAutomatico")
        Me.btnStatusStrip_CalcoloAutomatico.Margin = New System.Windows.Forms.Padding(0, 4, 0, 2)
        Me.btnStatusStrip_CalcoloAutomatico.Name = "btnStatusStrip_CalcoloAutomatico"
        '
        'superTabControl1
        '
        resources.ApplyResources(Me.superTabControl1, "superTabControl1")
        Me.superTabControl1.BackColor = System.Drawing.Color.White
        '
        '
        '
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
        Me.superTabControl1.ItemPadding.Left = 6
        Me.superTabControl1.Name = "superTabControl1"
        Me.superTabControl1.ReorderTabsEnabled = False
        Me.superTabControl1.SelectedTabIndex = 2
        Me.superTabControl1.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.superTabControl1.TabHorizontalSpacing = 16
        Me.superTabControl1.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSuperTAB_NuovoProgetto, Me.btnSuperTAB_Apri, Me.btnSuperTAB_Recents, Me.btnSuperTAB_Salva, Me.btnSuperTAB_SalvaConNome, Me.btnSuperTAB_Trasforma_L10, Me.btnSuperTAB_Trasforma_APE, Me.btnSuperTAB_Trasforma_PDC, Me.btnSuperTab_Importa, Me.btnSuperTAB_Export, Me.btnSuperTAB_ImportaAltro, Me.btnSuperTab_Condividi, Me.btnSuperTAB_Esplora, Me.btnSuperTAB_VideoCorso, Me.btnSuperTAB_Note, Me.btnSuperTAB_TERMOTAB, Me.btnSuperTAB_CambiaNormativa, Me.btnSuperTAB_Sistema, Me.btnSuperTAB_Chiudi, Me.LabelItem3, Me.btnSuperTAB_Licenza, Me.btnSuperTab_Opzioni, Me.btnSuperTAB_RipristinaFile, Me.btnSuperTab_Esci})
        SuperTabLinearGradientColorTable1.AdaptiveGradient = New Nullable(Of Boolean)(CType(True, Boolean))
        SuperTabLinearGradientColorTable1.Colors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(120, Byte), Integer))}
        SuperTabColorTable2.Background = SuperTabLinearGradientColorTable1
        Me.superTabControl1.TabStripColor = SuperTabColorTable2
        Me.superTabControl1.TabStyle = DevComponents.DotNetBar.eSuperTabStyle.Office2010BackstageBlue
        Me.superTabControl1.TabVerticalSpacing = 8
        '
        'superTabControlPanel1
        '
        Me.superTabControlPanel1.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.BottomRight
        Me.superTabControlPanel1.Controls.Add(Me.panelExFolderRecenti)
        Me.superTabControlPanel1.Controls.Add(Me.panelExFileRecenti)
        resources.ApplyResources(Me.superTabControlPanel1, "superTabControlPanel1")
        Me.superTabControlPanel1.Name = "superTabControlPanel1"
        Me.superTabControlPanel1.TabItem = Me.btnSuperTAB_Recents
        '
        'panelExFolderRecenti
        '
        Me.panelExFolderRecenti.CanvasColor = System.Drawing.SystemColors.Control
        Me.panelExFolderRecenti.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.panelExFolderRecenti.Controls.Add(Me.recentPlacesItemsPanel)
        Me.panelExFolderRecenti.Controls.Add(Me.labelRecentiTitoloFolder)
        Me.panelExFolderRecenti.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.panelExFolderRecenti, "panelExFolderRecenti")
        Me.panelExFolderRecenti.Name = "panelExFolderRecenti"
        Me.panelExFolderRecenti.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panelExFolderRecenti.Style.BackColor1.Color = System.Drawing.Color.Transparent
        Me.panelExFolderRecenti.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panelExFolderRecenti.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Right
        Me.panelExFolderRecenti.Style.GradientAngle = 90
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
        Me.recentPlacesItemsPanel.ItemSpacing = 5
        Me.recentPlacesItemsPanel.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.recentPlacesItemsPanel.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.recentPlacesItemsPanel.Name = "recentPlacesItemsPanel"
        '
        'labelRecentiTitoloFolder
        '
        '
        '
        '
        Me.labelRecentiTitoloFolder.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Dash
        Me.labelRecentiTitoloFolder.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Gray
        Me.labelRecentiTitoloFolder.BackgroundStyle.BorderBottomWidth = 1
        Me.labelRecentiTitoloFolder.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.labelRecentiTitoloFolder, "labelRecentiTitoloFolder")
        Me.labelRecentiTitoloFolder.ForeColor = System.Drawing.Color.DimGray
        Me.labelRecentiTitoloFolder.Name = "labelRecentiTitoloFolder"
        Me.labelRecentiTitoloFolder.PaddingBottom = 2
        '
        'panelExFileRecenti
        '
        Me.panelExFileRecenti.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.panelExFileRecenti.Controls.Add(Me.recentDocsItemPane)
        Me.panelExFileRecenti.Controls.Add(Me.ItemPanelRecenti)
        Me.panelExFileRecenti.Controls.Add(Me.labelRecentiTitoloFile)
        Me.panelExFileRecenti.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.panelExFileRecenti, "panelExFileRecenti")
        Me.panelExFileRecenti.Name = "panelExFileRecenti"
        Me.panelExFileRecenti.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panelExFileRecenti.Style.BackColor1.Color = System.Drawing.Color.Transparent
        Me.panelExFileRecenti.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panelExFileRecenti.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Right
        Me.panelExFileRecenti.Style.GradientAngle = 90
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
        Me.recentDocsItemPane.ItemSpacing = 5
        Me.recentDocsItemPane.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.recentDocsItemPane.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.recentDocsItemPane.Name = "recentDocsItemPane"
        '
        'ItemPanelRecenti
        '
        resources.ApplyResources(Me.ItemPanelRecenti, "ItemPanelRecenti")
        '
        '
        '
        Me.ItemPanelRecenti.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ItemPanelRecenti.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemPanelRecenti.BackgroundStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemPanelRecenti.BackgroundStyle.BorderTopWidth = 1
        Me.ItemPanelRecenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanelRecenti.ContainerControlProcessDialogKey = True
        Me.ItemPanelRecenti.DragDropSupport = True
        Me.ItemPanelRecenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRecenti_Apri, Me.btnRecenti_Cartella, Me.btnRecenti_Aggiorna, Me.btnRecenti_Elimina})
        Me.ItemPanelRecenti.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanelRecenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanelRecenti.Name = "ItemPanelRecenti"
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
        'labelRecentiTitoloFile
        '
        '
        '
        '
        Me.labelRecentiTitoloFile.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Dash
        Me.labelRecentiTitoloFile.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Gray
        Me.labelRecentiTitoloFile.BackgroundStyle.BorderBottomWidth = 1
        Me.labelRecentiTitoloFile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.labelRecentiTitoloFile, "labelRecentiTitoloFile")
        Me.labelRecentiTitoloFile.ForeColor = System.Drawing.Color.DimGray
        Me.labelRecentiTitoloFile.Name = "labelRecentiTitoloFile"
        Me.labelRecentiTitoloFile.PaddingBottom = 2
        '
        'btnSuperTAB_Recents
        '
        Me.btnSuperTAB_Recents.AttachedControl = Me.superTabControlPanel1
        Me.btnSuperTAB_Recents.GlobalItem = False
        Me.btnSuperTAB_Recents.KeyTips = "R"
        Me.btnSuperTAB_Recents.Name = "btnSuperTAB_Recents"
        Me.btnSuperTAB_Recents.SelectedTabFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSuperTAB_Recents.TabFont = New System.Drawing.Font("Tahoma", 8.25!)
        resources.ApplyResources(Me.btnSuperTAB_Recents, "btnSuperTAB_Recents")
        '
        'btnSuperTAB_NuovoProgetto
        '
        Me.btnSuperTAB_NuovoProgetto.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_NuovoProgetto.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_NuovoProgetto.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_NuovoProgetto.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_NuovoProgetto.Name = "btnSuperTAB_NuovoProgetto"
        Me.btnSuperTAB_NuovoProgetto.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_NuovoProgetto, "btnSuperTAB_NuovoProgetto")
        '
        'btnSuperTAB_Apri
        '
        Me.btnSuperTAB_Apri.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_Apri.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_Apri.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_Apri.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_Apri.KeyTips = "O"
        Me.btnSuperTAB_Apri.Name = "btnSuperTAB_Apri"
        Me.btnSuperTAB_Apri.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_Apri, "btnSuperTAB_Apri")
        '
        'btnSuperTAB_Salva
        '
        Me.btnSuperTAB_Salva.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_Salva.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_Salva.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_Salva.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_Salva.Name = "btnSuperTAB_Salva"
        Me.btnSuperTAB_Salva.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_Salva, "btnSuperTAB_Salva")
        '
        'btnSuperTAB_SalvaConNome
        '
        Me.btnSuperTAB_SalvaConNome.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_SalvaConNome.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_SalvaConNome.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_SalvaConNome.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_SalvaConNome.Name = "btnSuperTAB_SalvaConNome"
        Me.btnSuperTAB_SalvaConNome.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_SalvaConNome, "btnSuperTAB_SalvaConNome")
        '
        'btnSuperTAB_Trasforma_L10
        '
        Me.btnSuperTAB_Trasforma_L10.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_Trasforma_L10.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_Trasforma_L10.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_Trasforma_L10.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_Trasforma_L10.Name = "btnSuperTAB_Trasforma_L10"
        Me.btnSuperTAB_Trasforma_L10.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_Trasforma_L10, "btnSuperTAB_Trasforma_L10")
        '
        'btnSuperTAB_Trasforma_APE
        '
        Me.btnSuperTAB_Trasforma_APE.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_Trasforma_APE.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_Trasforma_APE.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_Trasforma_APE.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_Trasforma_APE.Name = "btnSuperTAB_Trasforma_APE"
        Me.btnSuperTAB_Trasforma_APE.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_Trasforma_APE, "btnSuperTAB_Trasforma_APE")
        '
        'btnSuperTAB_Trasforma_PDC
        '
        Me.btnSuperTAB_Trasforma_PDC.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_Trasforma_PDC.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_Trasforma_PDC.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_Trasforma_PDC.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_Trasforma_PDC.Name = "btnSuperTAB_Trasforma_PDC"
        Me.btnSuperTAB_Trasforma_PDC.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_Trasforma_PDC, "btnSuperTAB_Trasforma_PDC")
        '
        'btnSuperTab_Importa
        '
        Me.btnSuperTab_Importa.AutoExpandOnClick = True
        Me.btnSuperTab_Importa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Importa.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTab_Importa.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Importa.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTab_Importa.Name = "btnSuperTab_Importa"
        Me.btnSuperTab_Importa.Stretch = True
        Me.btnSuperTab_Importa.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSuperTAB_ImportaXMLEsteso, Me.btnSuperTAB_ImportaCENED1_2, Me.btnSuperTAB_ImportaCENED2_0, Me.btnSuperTAB_ImportaDaCAD_DXFDWG, Me.btnSuperTAB_ImportaDagbXML, Me.btnSuperTAB_ImportaIFC})
        resources.ApplyResources(Me.btnSuperTab_Importa, "btnSuperTab_Importa")
        '
        'btnSuperTAB_ImportaXMLEsteso
        '
        Me.btnSuperTAB_ImportaXMLEsteso.Name = "btnSuperTAB_ImportaXMLEsteso"
        resources.ApplyResources(Me.btnSuperTAB_ImportaXMLEsteso, "btnSuperTAB_ImportaXMLEsteso")
        Me.btnSuperTAB_ImportaXMLEsteso.Visible = False
        '
        'btnSuperTAB_ImportaCENED1_2
        '
        Me.btnSuperTAB_ImportaCENED1_2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_ImportaCENED1_2.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_ImportaCENED1_2.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_ImportaCENED1_2.KeyTips = "O"
        Me.btnSuperTAB_ImportaCENED1_2.Name = "btnSuperTAB_ImportaCENED1_2"
        Me.btnSuperTAB_ImportaCENED1_2.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_ImportaCENED1_2, "btnSuperTAB_ImportaCENED1_2")
        '
        'btnSuperTAB_ImportaCENED2_0
        '
        Me.btnSuperTAB_ImportaCENED2_0.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_ImportaCENED2_0.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_ImportaCENED2_0.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_ImportaCENED2_0.KeyTips = "O"
        Me.btnSuperTAB_ImportaCENED2_0.Name = "btnSuperTAB_ImportaCENED2_0"
        Me.btnSuperTAB_ImportaCENED2_0.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_ImportaCENED2_0, "btnSuperTAB_ImportaCENED2_0")
        '
        'btnSuperTAB_ImportaDaCAD_DXFDWG
        '
        Me.btnSuperTAB_ImportaDaCAD_DXFDWG.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        resources.ApplyResources(Me.btnSuperTAB_ImportaDaCAD_DXFDWG, "btnSuperTAB_ImportaDaCAD_DXFDWG")
        Me.btnSuperTAB_ImportaDaCAD_DXFDWG.ForeColor = System.Drawing.Color.Black
        Me.btnSuperTAB_ImportaDaCAD_DXFDWG.Name = "btnSuperTAB_ImportaDaCAD_DXFDWG"
        '
        'btnSuperTAB_ImportaDagbXML
        '
        Me.btnSuperTAB_ImportaDagbXML.Name = "btnSuperTAB_ImportaDagbXML"
        resources.ApplyResources(Me.btnSuperTAB_ImportaDagbXML, "btnSuperTAB_ImportaDagbXML")
        '
        'btnSuperTAB_ImportaIFC
        '
        Me.btnSuperTAB_ImportaIFC.Name = "btnSuperTAB_ImportaIFC"
        resources.ApplyResources(Me.btnSuperTAB_ImportaIFC, "btnSuperTAB_ImportaIFC")
        '
        'btnSuperTAB_Export
        '
        Me.btnSuperTAB_Export.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_Export.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_Export.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_Export.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_Export.Name = "btnSuperTAB_Export"
        Me.btnSuperTAB_Export.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_Export, "btnSuperTAB_Export")
        '
        'btnSuperTAB_ImportaAltro
        '
        Me.btnSuperTAB_ImportaAltro.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_ImportaAltro.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_ImportaAltro.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_ImportaAltro.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_ImportaAltro.KeyTips = "T"
        Me.btnSuperTAB_ImportaAltro.Name = "btnSuperTAB_ImportaAltro"
        Me.btnSuperTAB_ImportaAltro.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_ImportaAltro, "btnSuperTAB_ImportaAltro")
        '
        'btnSuperTab_Condividi
        '
        Me.btnSuperTab_Condividi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Condividi.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTab_Condividi.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Condividi.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTab_Condividi.KeyTips = "T"
        Me.btnSuperTab_Condividi.Name = "btnSuperTab_Condividi"
        Me.btnSuperTab_Condividi.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Condividi, "btnSuperTab_Condividi")
        '
        'btnSuperTAB_Esplora
        '
        Me.btnSuperTAB_Esplora.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_Esplora.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_Esplora.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_Esplora.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_Esplora.KeyTips = "O"
        Me.btnSuperTAB_Esplora.Name = "btnSuperTAB_Esplora"
        Me.btnSuperTAB_Esplora.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_Esplora, "btnSuperTAB_Esplora")
        '
        'btnSuperTAB_VideoCorso
        '
        Me.btnSuperTAB_VideoCorso.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_VideoCorso.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_VideoCorso.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_VideoCorso.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_VideoCorso.KeyTips = "T"
        Me.btnSuperTAB_VideoCorso.Name = "btnSuperTAB_VideoCorso"
        Me.btnSuperTAB_VideoCorso.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_VideoCorso, "btnSuperTAB_VideoCorso")
        '
        'btnSuperTAB_Note
        '
        Me.btnSuperTAB_Note.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_Note.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_Note.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_Note.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_Note.Name = "btnSuperTAB_Note"
        Me.btnSuperTAB_Note.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_Note, "btnSuperTAB_Note")
        '
        'btnSuperTAB_TERMOTAB
        '
        Me.btnSuperTAB_TERMOTAB.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_TERMOTAB.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_TERMOTAB.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_TERMOTAB.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_TERMOTAB.KeyTips = "T"
        Me.btnSuperTAB_TERMOTAB.Name = "btnSuperTAB_TERMOTAB"
        Me.btnSuperTAB_TERMOTAB.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_TERMOTAB, "btnSuperTAB_TERMOTAB")
        Me.btnSuperTAB_TERMOTAB.Visible = False
        '
        'btnSuperTAB_CambiaNormativa
        '
        Me.btnSuperTAB_CambiaNormativa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_CambiaNormativa.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_CambiaNormativa.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_CambiaNormativa.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_CambiaNormativa.Name = "btnSuperTAB_CambiaNormativa"
        Me.btnSuperTAB_CambiaNormativa.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_CambiaNormativa, "btnSuperTAB_CambiaNormativa")
        Me.btnSuperTAB_CambiaNormativa.Visible = False
        '
        'btnSuperTAB_Sistema
        '
        Me.btnSuperTAB_Sistema.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_Sistema.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_Sistema.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_Sistema.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_Sistema.KeyTips = "T"
        Me.btnSuperTAB_Sistema.Name = "btnSuperTAB_Sistema"
        Me.btnSuperTAB_Sistema.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_Sistema, "btnSuperTAB_Sistema")
        Me.btnSuperTAB_Sistema.Visible = False
        '
        'btnSuperTAB_Chiudi
        '
        Me.btnSuperTAB_Chiudi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_Chiudi.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_Chiudi.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_Chiudi.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_Chiudi.Name = "btnSuperTAB_Chiudi"
        Me.btnSuperTAB_Chiudi.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_Chiudi, "btnSuperTAB_Chiudi")
        '
        'LabelItem3
        '
        Me.LabelItem3.BeginGroup = True
        Me.LabelItem3.ForeColor = System.Drawing.Color.Silver
        Me.LabelItem3.Name = "LabelItem3"
        resources.ApplyResources(Me.LabelItem3, "LabelItem3")
        '
        'btnSuperTAB_Licenza
        '
        Me.btnSuperTAB_Licenza.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_Licenza.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_Licenza.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_Licenza.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_Licenza.KeyTips = "T"
        Me.btnSuperTAB_Licenza.Name = "btnSuperTAB_Licenza"
        Me.btnSuperTAB_Licenza.Stretch = True
        resources.ApplyResources(Me.btnSuperTAB_Licenza, "btnSuperTAB_Licenza")
        '
        'btnSuperTab_Opzioni
        '
        Me.btnSuperTab_Opzioni.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Opzioni.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTab_Opzioni.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Opzioni.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTab_Opzioni.KeyTips = "T"
        Me.btnSuperTab_Opzioni.Name = "btnSuperTab_Opzioni"
        Me.btnSuperTab_Opzioni.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Opzioni, "btnSuperTab_Opzioni")
        '
        'btnSuperTAB_RipristinaFile
        '
        Me.btnSuperTAB_RipristinaFile.AutoExpandOnClick = True
        Me.btnSuperTAB_RipristinaFile.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTAB_RipristinaFile.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTAB_RipristinaFile.ImagePaddingHorizontal = 18
        Me.btnSuperTAB_RipristinaFile.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTAB_RipristinaFile.Name = "btnSuperTAB_RipristinaFile"
        Me.btnSuperTAB_RipristinaFile.Stretch = True
        Me.btnSuperTAB_RipristinaFile.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSuperTAB_RipristinaFile_File, Me.btnSuperTAB_RipristinaFile_Archivio})
        resources.ApplyResources(Me.btnSuperTAB_RipristinaFile, "btnSuperTAB_RipristinaFile")
        '
        'btnSuperTAB_RipristinaFile_File
        '
        Me.btnSuperTAB_RipristinaFile_File.Name = "btnSuperTAB_RipristinaFile_File"
        resources.ApplyResources(Me.btnSuperTAB_RipristinaFile_File, "btnSuperTAB_RipristinaFile_File")
        '
        'btnSuperTAB_RipristinaFile_Archivio
        '
        Me.btnSuperTAB_RipristinaFile_Archivio.Name = "btnSuperTAB_RipristinaFile_Archivio"
        resources.ApplyResources(Me.btnSuperTAB_RipristinaFile_Archivio, "btnSuperTAB_RipristinaFile_Archivio")
        '
        'btnSuperTab_Esci
        '
        Me.btnSuperTab_Esci.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Esci.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSuperTab_Esci.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Esci.ImagePaddingVertical = nrUIRisultati
        Me.btnSuperTab_Esci.KeyTips = "X"
        Me.btnSuperTab_Esci.Name = "btnSuperTab_Esci"
        Me.btnSuperTab_Esci.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Esci, "btnSuperTab_Esci")
        '
        'ApplicationButton1
        '
        Me.ApplicationButton1.AutoExpandOnClick = True
        Me.ApplicationButton1.BackstageTab = Me.superTabControl1
        Me.ApplicationButton1.CanCustomize = False
        Me.ApplicationButton1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ApplicationButton1.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.ApplicationButton1.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.ApplicationButton1.ImagePaddingHorizontal = 0
        Me.ApplicationButton1.ImagePaddingVertical = 1
        Me.ApplicationButton1.Name = "ApplicationButton1"
        Me.ApplicationButton1.ShowSubItems = False
        resources.ApplyResources(Me.ApplicationButton1, "ApplicationButton1")
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AllowDrop = True
        Me.RibbonControl1.AutoExpand = False
        Me.RibbonControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(58, Byte), Integer))
        '
        '
        '
        Me.RibbonControl1.BackgroundStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.RibbonControl1.BackgroundStyle.CornerDiameter = 2
        Me.RibbonControl1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonControl1.CaptionFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.RibbonControl1.CaptionVisible = True
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelRelazione)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelInvolucro)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelStrutture)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelImpianti)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelConfronta)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelCalcolo)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelVerifiche)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelStampa)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelCAM)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelBollette)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanelZone)
        resources.ApplyResources(Me.RibbonControl1, "RibbonControl1")
        Me.RibbonControl1.FadeEffect = False
        Me.RibbonControl1.ForeColor = System.Drawing.Color.Black
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ApplicationButton1, Me.newTabRelazione, Me.newTabZone, Me.newTabStrutture, Me.newTabInvolucro, Me.NewTABImpianti, Me.NewTABBolletteN, Me.newTabCalcolo, Me.newTABConfronta, Me.newTabVerifiche, Me.newTABCam, Me.NewTABStampa, Me.btnHelp})
        Me.RibbonControl1.KeyTipsEnabled = False
        Me.RibbonControl1.KeyTipsFont = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.RibbonControl1.MouseWheelTabScrollEnabled = False
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.QuickToolbarItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnQuick_Nuovo, Me.btnQuick_Apri, Me.btnQuick_Salva, Me.btnQuick_IG, Me.btnInvolucro__Annulla, Me.btnInvolucro_Ripeti, Me.btnQuick_Calcola, Me.btnQuick_Cloud, Me.lblAutosave, Me.btnQuickAutosave, Me.btnQuick2Autosave, Me.btnQuickDatiStudio})
        Me.RibbonControl1.RibbonStripFont = New System.Drawing.Font("Segoe UI", 8.25!)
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
        Me.RibbonControl1.TabGroupHeight = 23
        '
        'RibbonPanelRelazione
        '
        Me.RibbonPanelRelazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanelRelazione.Controls.Add(Me.RibbonBarRelazione_Last)
        Me.RibbonPanelRelazione.Controls.Add(Me.RibbonBarRelazione_DatiGenerali)
        Me.RibbonPanelRelazione.Controls.Add(Me.RibbonBarRelazione_Comune)
        resources.ApplyResources(Me.RibbonPanelRelazione, "RibbonPanelRelazione")
        Me.RibbonPanelRelazione.Name = "RibbonPanelRelazione"
        Me.RibbonPanelRelazione.StretchLastRibbonBar = True
        Me.RibbonPanelRelazione.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelRelazione.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelRelazione.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarRelazione_Last
        '
        Me.RibbonBarRelazione_Last.AutoOverflowEnabled = True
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
        Me.RibbonBarRelazione_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarRelazione_DatiGenerali
        '
        Me.RibbonBarRelazione_DatiGenerali.AutoOverflowEnabled = True
        Me.RibbonBarRelazione_DatiGenerali.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarRelazione_DatiGenerali.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_DatiGenerali.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarRelazione_DatiGenerali, "RibbonBarRelazione_DatiGenerali")
        Me.RibbonBarRelazione_DatiGenerali.DragDropSupport = True
        Me.RibbonBarRelazione_DatiGenerali.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainerH, Me.ItemContainerH2, Me.ItemContainerW, Me.ItemContainerW2, Me.ItemContainerC, Me.ItemContainerC2, Me.ItemContainerV, Me.ItemContainerV2, Me.ItemContainerL, Me.ItemContainerL2, Me.ItemContainerT, Me.ItemContainerT2, Me.ItemContainerB, Me.ItemContainerB2})
        Me.RibbonBarRelazione_DatiGenerali.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarRelazione_DatiGenerali.Name = "RibbonBarRelazione_DatiGenerali"
        Me.RibbonBarRelazione_DatiGenerali.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SuperTooltip1.SetSuperTooltip(Me.RibbonBarRelazione_DatiGenerali, New DevComponents.DotNetBar.SuperTooltipInfo(resources.GetString("RibbonBarRelazione_DatiGenerali.SuperTooltip"), resources.GetString("RibbonBarRelazione_DatiGenerali.SuperTooltip1"), resources.GetString("RibbonBarRelazione_DatiGenerali.SuperTooltip2"), CType(resources.GetObject("RibbonBarRelazione_DatiGenerali.SuperTooltip3"), System.Drawing.Image), CType(resources.GetObject("RibbonBarRelazione_DatiGenerali.SuperTooltip4"), System.Drawing.Image), CType(resources.GetObject("RibbonBarRelazione_DatiGenerali.SuperTooltip5"), DevComponents.DotNetBar.eTooltipColor)))
        Me.RibbonBarRelazione_DatiGenerali.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_DatiGenerali.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainerH
        '
        '
        '
        '
        Me.ItemContainerH.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerH.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Center
        Me.ItemContainerH.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerH.Name = "ItemContainerH"
        Me.ItemContainerH.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_RISC})
        '
        '
        '
        Me.ItemContainerH.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_RISC
        '
        Me.btnRelazione_RISC.Image = My.Resources.Resources.riscaldamento_24
        Me.btnRelazione_RISC.ImageTextSpacing = 3
        Me.btnRelazione_RISC.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnRelazione_RISC.Name = "btnRelazione_RISC"
        Me.btnRelazione_RISC.PaddingLeft = 5
        Me.btnRelazione_RISC.PaddingTop = 3
        Me.btnRelazione_RISC.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'ItemContainerH2
        '
        '
        '
        '
        Me.ItemContainerH2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerH2.FixedSize = New System.Drawing.Size(90, 0)
        Me.ItemContainerH2.ItemSpacing = 0
        Me.ItemContainerH2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerH2.Name = "ItemContainerH2"
        Me.ItemContainerH2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_RISC_Centralizzato, Me.btnRelazione_RISC_Termoautonomo, Me.btnRelazione_RISC_NOimpianto})
        '
        '
        '
        Me.ItemContainerH2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerH2.TitleVisible = False
        '
        'btnRelazione_RISC_Centralizzato
        '
        Me.btnRelazione_RISC_Centralizzato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_RISC_Centralizzato.Checked = True
        Me.btnRelazione_RISC_Centralizzato.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_RISC_Centralizzato.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnRelazione_RISC_Centralizzato.Name = "btnRelazione_RISC_Centralizzato"
        resources.ApplyResources(Me.btnRelazione_RISC_Centralizzato, "btnRelazione_RISC_Centralizzato")
        '
        'btnRelazione_RISC_Termoautonomo
        '
        Me.btnRelazione_RISC_Termoautonomo.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_RISC_Termoautonomo.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_RISC_Termoautonomo.Name = "btnRelazione_RISC_Termoautonomo"
        resources.ApplyResources(Me.btnRelazione_RISC_Termoautonomo, "btnRelazione_RISC_Termoautonomo")
        '
        'btnRelazione_RISC_NOimpianto
        '
        Me.btnRelazione_RISC_NOimpianto.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_RISC_NOimpianto.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_RISC_NOimpianto.Name = "btnRelazione_RISC_NOimpianto"
        resources.ApplyResources(Me.btnRelazione_RISC_NOimpianto, "btnRelazione_RISC_NOimpianto")
        '
        'ItemContainerW
        '
        '
        '
        '
        Me.ItemContainerW.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerW.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerW.Name = "ItemContainerW"
        Me.ItemContainerW.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_ACS})
        '
        '
        '
        Me.ItemContainerW.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_ACS
        '
        Me.btnRelazione_ACS.BeginGroup = True
        Me.btnRelazione_ACS.Image = My.Resources.Resources.acs2_24
        Me.btnRelazione_ACS.ImageTextSpacing = 3
        Me.btnRelazione_ACS.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnRelazione_ACS.Name = "btnRelazione_ACS"
        Me.btnRelazione_ACS.PaddingLeft = 5
        Me.btnRelazione_ACS.PaddingTop = 3
        Me.btnRelazione_ACS.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'ItemContainerW2
        '
        '
        '
        '
        Me.ItemContainerW2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerW2.FixedSize = New System.Drawing.Size(90, 0)
        Me.ItemContainerW2.ItemSpacing = 0
        Me.ItemContainerW2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerW2.Name = "ItemContainerW2"
        Me.ItemContainerW2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_ACS_Centralizzato, Me.btnRelazione_ACS_Termoautonomo, Me.btnRelazione_ACS_NOimpianto})
        '
        '
        '
        Me.ItemContainerW2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerW2.TitleVisible = False
        '
        'btnRelazione_ACS_Centralizzato
        '
        Me.btnRelazione_ACS_Centralizzato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_ACS_Centralizzato.Checked = True
        Me.btnRelazione_ACS_Centralizzato.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_ACS_Centralizzato.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnRelazione_ACS_Centralizzato.Name = "btnRelazione_ACS_Centralizzato"
        resources.ApplyResources(Me.btnRelazione_ACS_Centralizzato, "btnRelazione_ACS_Centralizzato")
        '
        'btnRelazione_ACS_Termoautonomo
        '
        Me.btnRelazione_ACS_Termoautonomo.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_ACS_Termoautonomo.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_ACS_Termoautonomo.Name = "btnRelazione_ACS_Termoautonomo"
        resources.ApplyResources(Me.btnRelazione_ACS_Termoautonomo, "btnRelazione_ACS_Termoautonomo")
        '
        'btnRelazione_ACS_NOimpianto
        '
        Me.btnRelazione_ACS_NOimpianto.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_ACS_NOimpianto.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_ACS_NOimpianto.Name = "btnRelazione_ACS_NOimpianto"
        resources.ApplyResources(Me.btnRelazione_ACS_NOimpianto, "btnRelazione_ACS_NOimpianto")
        '
        'ItemContainerC
        '
        '
        '
        '
        Me.ItemContainerC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerC.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerC.Name = "ItemContainerC"
        Me.ItemContainerC.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_RAFF})
        '
        '
        '
        Me.ItemContainerC.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_RAFF
        '
        Me.btnRelazione_RAFF.BeginGroup = True
        Me.btnRelazione_RAFF.Image = My.Resources.Resources.raffrescamento_24
        Me.btnRelazione_RAFF.ImageTextSpacing = 3
        Me.btnRelazione_RAFF.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnRelazione_RAFF.Name = "btnRelazione_RAFF"
        Me.btnRelazione_RAFF.PaddingLeft = 5
        Me.btnRelazione_RAFF.PaddingTop = 3
        Me.btnRelazione_RAFF.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'ItemContainerC2
        '
        '
        '
        '
        Me.ItemContainerC2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerC2.FixedSize = New System.Drawing.Size(90, 0)
        Me.ItemContainerC2.ItemSpacing = 0
        Me.ItemContainerC2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerC2.Name = "ItemContainerC2"
        Me.ItemContainerC2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_RAFF_Centralizzato, Me.btnRelazione_RAFF_Termoautonomo, Me.btnRelazione_RAFF_NOimpianto})
        '
        '
        '
        Me.ItemContainerC2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerC2.TitleVisible = False
        '
        'btnRelazione_RAFF_Centralizzato
        '
        Me.btnRelazione_RAFF_Centralizzato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_RAFF_Centralizzato.Checked = True
        Me.btnRelazione_RAFF_Centralizzato.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_RAFF_Centralizzato.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnRelazione_RAFF_Centralizzato.Name = "btnRelazione_RAFF_Centralizzato"
        resources.ApplyResources(Me.btnRelazione_RAFF_Centralizzato, "btnRelazione_RAFF_Centralizzato")
    End Sub
End Class
