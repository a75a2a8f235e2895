<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMAIN))
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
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
        Me.btnSuperTab_Recenti = New DevComponents.DotNetBar.SuperTabItem()
        Me.btnSuperTab_NuovoPannello = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_SalvaConNome = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem()
        Me.btnSuperTab_Licenza = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Esci = New DevComponents.DotNetBar.ButtonItem()
        Me.TABDatiGenerali = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABStampa = New DevComponents.DotNetBar.RibbonTabItem()
        Me.btnHelp = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.linkFAQ = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderTutorials = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderProgramma = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderProgetti = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ItemPanelHelp = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        CType(Me.superTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.superTabControl1.SuspendLayout()
        Me.superTabControlPanel1.SuspendLayout()
        Me.panelEx2.SuspendLayout()
        Me.panelEx1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ItemPanelHelp.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'SuperToolTip1
        '
        Me.SuperToolTip1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'RibbonControl1
        '
        Me.RibbonControl1.BackColor = System.Drawing.Color.White
        Me.RibbonControl1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonControl1.CaptionVisible = True
        resources.ApplyResources(Me.RibbonControl1, "RibbonControl1")
        Me.RibbonControl1.ForeColor = System.Drawing.Color.Black
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ApplicationButton1, Me.TABDatiGenerali, Me.TABStampa, Me.btnHelp})
        Me.RibbonControl1.KeyTipsFont = New System.Drawing.Font("Tahoma", 7.0!)
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.QuickToolbarItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnTop_Nuovo, Me.btnTop_Apri, Me.btnTop_Salva})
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
        '
        'ApplicationButton1
        '
        Me.ApplicationButton1.AutoExpandOnClick = True
        Me.ApplicationButton1.BackstageTab = Me.superTabControl1
        Me.ApplicationButton1.CanCustomize = False
        Me.ApplicationButton1.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2010WithBackground
        Me.ApplicationButton1.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Underline
        Me.ApplicationButton1.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.ApplicationButton1.ImagePaddingHorizontal = 0
        Me.ApplicationButton1.ImagePaddingVertical = 1
        Me.ApplicationButton1.Name = "ApplicationButton1"
        Me.ApplicationButton1.ShowSubItems = False
        resources.ApplyResources(Me.ApplicationButton1, "ApplicationButton1")
        '
        'superTabControl1
        '
        resources.ApplyResources(Me.superTabControl1, "superTabControl1")
        Me.superTabControl1.BackColor = System.Drawing.Color.White
        '
        'superTabControl1.ControlBox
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
        Me.superTabControl1.ItemPadding.Right = 4
        Me.superTabControl1.ItemPadding.Top = 4
        Me.superTabControl1.Name = "superTabControl1"
        Me.superTabControl1.ReorderTabsEnabled = False
        Me.superTabControl1.SelectedTabIndex = 0
        Me.superTabControl1.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Top
        Me.superTabControl1.TabHorizontalSpacing = 16
        Me.superTabControl1.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSuperTab_NuovoPannello, Me.btnSuperTab_Apri, Me.btnSuperTab_Recenti, Me.btnSuperTab_Salva, Me.btnSuperTab_SalvaConNome, Me.LabelItem3, Me.btnSuperTab_Licenza, Me.btnSuperTab_Esci})
        Me.superTabControl1.TabStyle = DevComponents.DotNetBar.eSuperTabStyle.Office2010BackstageBlue
        Me.superTabControl1.TabVerticalSpacing = 8
        '
        'superTabControlPanel1
        '
        Me.superTabControlPanel1.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Stretch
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
        Me.panelEx2.Style.BackColor1.Color = System.Drawing.Color.White
        Me.panelEx2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panelEx2.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Right
        Me.panelEx2.Style.GradientAngle = 90
        '
        'recentPlacesItemsPanel
        '
        resources.ApplyResources(Me.recentPlacesItemsPanel, "recentPlacesItemsPanel")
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
        Me.panelEx1.Style.BackColor1.Color = System.Drawing.Color.White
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
        Me.labelX1.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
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
        Me.btnSuperTab_Recenti.SelectedTabFont = New System.Drawing.Font("Tahoma", 8.25!)
        resources.ApplyResources(Me.btnSuperTab_Recenti, "btnSuperTab_Recenti")
        '
        'btnSuperTab_NuovoPannello
        '
        Me.btnSuperTab_NuovoPannello.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_NuovoPannello.ForeColor = System.Drawing.Color.White
        Me.btnSuperTab_NuovoPannello.ImagePaddingHorizontal = 18
        Me.btnSuperTab_NuovoPannello.ImagePaddingVertical = 10
        Me.btnSuperTab_NuovoPannello.Name = "btnSuperTab_NuovoPannello"
        resources.ApplyResources(Me.btnSuperTab_NuovoPannello, "btnSuperTab_NuovoPannello")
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
        Me.btnSuperTab_Salva.Name = "btnSuperTab_Salva"
        Me.btnSuperTab_Salva.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Salva, "btnSuperTab_Salva")
        '
        'btnSuperTab_SalvaConNome
        '
        Me.btnSuperTab_SalvaConNome.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_SalvaConNome.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSuperTab_SalvaConNome.ImagePaddingHorizontal = 18
        Me.btnSuperTab_SalvaConNome.ImagePaddingVertical = 10
        Me.btnSuperTab_SalvaConNome.Name = "btnSuperTab_SalvaConNome"
        Me.btnSuperTab_SalvaConNome.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_SalvaConNome, "btnSuperTab_SalvaConNome")
        '
        'LabelItem3
        '
        Me.LabelItem3.BeginGroup = True
        Me.LabelItem3.Name = "LabelItem3"
        '
        'btnSuperTab_Licenza
        '
        Me.btnSuperTab_Licenza.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSuperTab_Licenza.Name = "btnSuperTab_Licenza"
        resources.ApplyResources(Me.btnSuperTab_Licenza, "btnSuperTab_Licenza")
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
        'TABDatiGenerali
        '
        Me.TABDatiGenerali.Checked = True
        Me.TABDatiGenerali.Name = "TABDatiGenerali"
        resources.ApplyResources(Me.TABDatiGenerali, "TABDatiGenerali")
        '
        'TABStampa
        '
        Me.TABStampa.Name = "TABStampa"
        resources.ApplyResources(Me.TABStampa, "TABStampa")
        '
        'btnHelp
        '
        Me.btnHelp.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.Name = "btnHelp"
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        '
        'btnTop_Nuovo
        '
        Me.btnTop_Nuovo.Name = "btnTop_Nuovo"
        resources.ApplyResources(Me.btnTop_Nuovo, "btnTop_Nuovo")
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
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Black
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.OliveDrab)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(40, 40)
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
        Me.lblStatus.BackColor = System.Drawing.Color.White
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
        'ItemPanelHelp
        '
        Me.ItemPanelHelp.Controls.Add(Me.Panel3)
        resources.ApplyResources(Me.ItemPanelHelp, "ItemPanelHelp")
        Me.ItemPanelHelp.Name = "ItemPanelHelp"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.SymbolBox1)
        Me.Panel3.Name = "Panel3"
        '
        'SymbolBox1
        '
        resources.ApplyResources(Me.SymbolBox1, "SymbolBox1")
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Symbol = ChrW(57676)
        Me.SymbolBox1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'FormMAIN
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.superTabControl1)
        Me.Controls.Add(Me.ItemPanelHelp)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.KeyPreview = True
        Me.Name = "FormMAIN"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.superTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.superTabControl1.ResumeLayout(False)
        Me.superTabControlPanel1.ResumeLayout(False)
        Me.panelEx2.ResumeLayout(False)
        Me.panelEx1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ItemPanelHelp.ResumeLayout(False)
        Me.ItemPanelHelp.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SuperToolTip1 As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RibbonControl1 As DevComponents.DotNetBar.RibbonControl
    Friend WithEvents ApplicationButton1 As DevComponents.DotNetBar.ApplicationButton
    Friend WithEvents TABDatiGenerali As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents btnTop_Nuovo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTop_Apri As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTop_Salva As DevComponents.DotNetBar.ButtonItem
    Private WithEvents superTabControl1 As DevComponents.DotNetBar.SuperTabControl
    Private WithEvents superTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Private WithEvents panelEx2 As DevComponents.DotNetBar.PanelEx
    Private WithEvents recentPlacesItemsPanel As DevComponents.DotNetBar.ItemPanel
    Private WithEvents labelX2 As DevComponents.DotNetBar.LabelX
    Private WithEvents panelEx1 As DevComponents.DotNetBar.PanelEx
    Private WithEvents recentDocsItemPane As DevComponents.DotNetBar.ItemPanel
    Private WithEvents ItemPanel3 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents btnRecenti_Apri As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRecenti_Cartella As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRecenti_Aggiorna As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRecenti_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents labelX1 As DevComponents.DotNetBar.LabelX
    Private WithEvents btnSuperTab_Recenti As DevComponents.DotNetBar.SuperTabItem
    Private WithEvents btnSuperTab_NuovoPannello As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Apri As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Esci As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents btnSuperTab_Salva As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSuperTab_SalvaConNome As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents linkFAQ As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderTutorials As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderProgramma As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderProgetti As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents btnHelp As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemPanelHelp As System.Windows.Forms.Panel
    Friend WithEvents LabelItem3 As DevComponents.DotNetBar.LabelItem
    Private WithEvents btnSuperTab_Licenza As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents TABStampa As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox
End Class
