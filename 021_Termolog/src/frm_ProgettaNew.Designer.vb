Partial Class frm_ProgettaNew
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata mediante l'utilizzo di Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_ProgettaNew))
        Me.SplitContainerRight = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerLeft = New System.Windows.Forms.SplitContainer()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.SplitContainerGlaser = New System.Windows.Forms.SplitContainer()
        Me.PanelIgro = New System.Windows.Forms.Panel()
        Me.PanelVerifica = New System.Windows.Forms.Panel()
        Me.PanelStratigrafia = New System.Windows.Forms.Panel()
        Me.PanelMateriali_Risultati = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lblC1 = New System.Windows.Forms.Label()
        Me.lblC2 = New System.Windows.Forms.Label()
        Me.lblYIE = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblU = New System.Windows.Forms.Label()
        Me.lblS = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.lblR = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.TextControl1 = New TXTextControl.TextControl()
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.TabControlAdvMain = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdvDatiGenerali = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelNome = New System.Windows.Forms.Panel()
        Me.CtrImmagine1 = New TERMOLOG.Archivi.ctrImmagine()
        Me.ExpandablePanelComputo = New System.Windows.Forms.Panel()
        Me.ExpandablePanelDatiGenerali = New System.Windows.Forms.Panel()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.TabPageAdvGeometria = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.Line4 = New DevComponents.DotNetBar.Controls.Line()
        Me.TabPageAdvDisegno = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.ItemPanel1 = New DevComponents.DotNetBar.ItemPanel()
        Me.btnEditorRetini_2D = New DevComponents.DotNetBar.ButtonItem()
        Me.btnEditorRetini_3D = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelStrumentiDisegno = New System.Windows.Forms.Panel()
        Me.Line6 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line5 = New DevComponents.DotNetBar.Controls.Line()
        Me.TabPageAdvDocumenti = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdvSfasa = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdvCAM = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdvAcustica = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdvRC = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.RibbonBarVerifiche = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnVERIFICA = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRELAZIONE = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRelazione2D = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRelazione3D = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDocumenti = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarFile = New DevComponents.DotNetBar.RibbonBar()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCTI = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSalva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDuplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondividi = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelRibbons = New System.Windows.Forms.Panel()
        Me.tblBottoni = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        CType(Me.SplitContainerRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerRight.Panel1.SuspendLayout()
        Me.SplitContainerRight.SuspendLayout()
        CType(Me.SplitContainerLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerLeft.Panel1.SuspendLayout()
        Me.SplitContainerLeft.Panel2.SuspendLayout()
        Me.SplitContainerLeft.SuspendLayout()
        CType(Me.SplitContainerGlaser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerGlaser.Panel1.SuspendLayout()
        Me.SplitContainerGlaser.Panel2.SuspendLayout()
        Me.SplitContainerGlaser.SuspendLayout()
        Me.PanelMateriali_Risultati.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.TabControlAdvMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdvMain.SuspendLayout()
        Me.TabPageAdvDatiGenerali.SuspendLayout()
        Me.PanelNome.SuspendLayout()
        Me.TabPageAdvGeometria.SuspendLayout()
        Me.TabPageAdvDisegno.SuspendLayout()
        Me.PanelStrumentiDisegno.SuspendLayout()
        Me.PanelRibbons.SuspendLayout()
        Me.tblBottoni.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerRight
        '
        resources.ApplyResources(Me.SplitContainerRight, "SplitContainerRight")
        Me.SplitContainerRight.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerRight.Name = "SplitContainerRight"
        '
        'SplitContainerRight.Panel1
        '
        Me.SplitContainerRight.Panel1.Controls.Add(Me.SplitContainerLeft)
        '
        'SplitContainerRight.Panel2Collapsed
        '
        Me.SplitContainerRight.Panel2Collapsed = True
        '
        'SplitContainerLeft
        '
        resources.ApplyResources(Me.SplitContainerLeft, "SplitContainerLeft")
        Me.SplitContainerLeft.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerLeft.Name = "SplitContainerLeft"
        '
        'SplitContainerLeft.Panel1
        '
        Me.SplitContainerLeft.Panel1.Controls.Add(Me.Line2)
        '
        'SplitContainerLeft.Panel2
        '
        Me.SplitContainerLeft.Panel2.Controls.Add(Me.SplitContainerGlaser)
        Me.SplitContainerLeft.Panel2.Controls.Add(Me.PanelStratigrafia)
        Me.SplitContainerLeft.Panel2.Controls.Add(Me.PanelMateriali_Risultati)
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Name = "Line2"
        Me.Line2.VerticalLine = True
        '
        'SplitContainerGlaser
        '
        resources.ApplyResources(Me.SplitContainerGlaser, "SplitContainerGlaser")
        Me.SplitContainerGlaser.Name = "SplitContainerGlaser"
        '
        'SplitContainerGlaser.Panel1
        '
        Me.SplitContainerGlaser.Panel1.Controls.Add(Me.PanelIgro)
        '
        'SplitContainerGlaser.Panel2
        '
        Me.SplitContainerGlaser.Panel2.Controls.Add(Me.PanelVerifica)
        '
        'PanelIgro
        '
        resources.ApplyResources(Me.PanelIgro, "PanelIgro")
        Me.PanelIgro.Name = "PanelIgro"
        '
        'PanelVerifica
        '
        resources.ApplyResources(Me.PanelVerifica, "PanelVerifica")
        Me.PanelVerifica.Name = "PanelVerifica"
        '
        'PanelStratigrafia
        '
        resources.ApplyResources(Me.PanelStratigrafia, "PanelStratigrafia")
        Me.PanelStratigrafia.Name = "PanelStratigrafia"
        '
        'PanelMateriali_Risultati
        '
        Me.PanelMateriali_Risultati.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelMateriali_Risultati.Controls.Add(Me.TextControl1)
        resources.ApplyResources(Me.PanelMateriali_Risultati, "PanelMateriali_Risultati")
        Me.PanelMateriali_Risultati.Name = "PanelMateriali_Risultati"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label60, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label39, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label41, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblC1, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblC2, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblYIE, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label21, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label56, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblU, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblS, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label58, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblR, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label62, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label63, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label64, 6, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'lblC1
        '
        resources.ApplyResources(Me.lblC1, "lblC1")
        Me.lblC1.Name = "lblC1"
        '
        'lblC2
        '
        resources.ApplyResources(Me.lblC2, "lblC2")
        Me.lblC2.Name = "lblC2"
        '
        'lblYIE
        '
        resources.ApplyResources(Me.lblYIE, "lblYIE")
        Me.lblYIE.Name = "lblYIE"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'lblU
        '
        resources.ApplyResources(Me.lblU, "lblU")
        Me.lblU.Name = "lblU"
        '
        'lblS
        '
        resources.ApplyResources(Me.lblS, "lblS")
        Me.lblS.Name = "lblS"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        '
        'lblR
        '
        resources.ApplyResources(Me.lblR, "lblR")
        Me.lblR.Name = "lblR"
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.Name = "Label62"
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.Name = "Label63"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'TextControl1
        '
        resources.ApplyResources(Me.TextControl1, "TextControl1")
        Me.TextControl1.Name = "TextControl1"
        Me.TextControl1.UserNames = Nothing
        '
        'SuperToolTip1
        '
        Me.SuperToolTip1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'TabControlAdvMain
        '
        Me.TabControlAdvMain.ActiveTabColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.TabControlAdvMain.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvMain.AdjustTopGap = 2
        resources.ApplyResources(Me.TabControlAdvMain, "TabControlAdvMain")
        Me.TabControlAdvMain.BeforeTouchSize = New System.Drawing.Size(1150, 595)
        Me.TabControlAdvMain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdvMain.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvMain.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvMain.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvMain.CloseTabOnMiddleClick = False
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvDatiGenerali)
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvGeometria)
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvDisegno)
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvDocumenti)
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvSfasa)
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvCAM)
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvAcustica)
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvRC)
        Me.TabControlAdvMain.FocusOnTabClick = False
        Me.TabControlAdvMain.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdvMain.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvMain.Name = "TabControlAdvMain"
        Me.TabControlAdvMain.SeparatorColor = System.Drawing.Color.White
        Me.TabControlAdvMain.ShowSeparator = True
        Me.TabControlAdvMain.SizeMode = Syncfusion.Windows.Forms.Tools.TabSizeMode.FillToRight
        Me.TabControlAdvMain.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdvMain.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdvMain.ThemeName = "TabRendererMetro"
        Me.TabControlAdvMain.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        '
        'TabPageAdvDatiGenerali
        '
        Me.TabPageAdvDatiGenerali.Controls.Add(Me.PanelNome)
        Me.TabPageAdvDatiGenerali.Controls.Add(Me.Line3)
        Me.TabPageAdvDatiGenerali.Image = Nothing
        Me.TabPageAdvDatiGenerali.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvDatiGenerali, "TabPageAdvDatiGenerali")
        Me.TabPageAdvDatiGenerali.Name = "TabPageAdvDatiGenerali"
        Me.TabPageAdvDatiGenerali.ShowCloseButton = True
        Me.TabPageAdvDatiGenerali.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdvDatiGenerali.ThemesEnabled = False
        '
        'PanelNome
        '
        resources.ApplyResources(Me.PanelNome, "PanelNome")
        Me.PanelNome.Controls.Add(Me.CtrImmagine1)
        Me.PanelNome.Controls.Add(Me.ExpandablePanelComputo)
        Me.PanelNome.Controls.Add(Me.ExpandablePanelDatiGenerali)
        Me.PanelNome.Name = "PanelNome"
        '
        'CtrImmagine1
        '
        Me.CtrImmagine1.CartellaImmagine = Nothing
        resources.ApplyResources(Me.CtrImmagine1, "CtrImmagine1")
        Me.CtrImmagine1.Modificato = False
        Me.CtrImmagine1.Name = "CtrImmagine1"
        Me.CtrImmagine1.NoBorder = False
        Me.CtrImmagine1.NomeImmagine = Nothing
        '
        'ExpandablePanelComputo
        '
        resources.ApplyResources(Me.ExpandablePanelComputo, "ExpandablePanelComputo")
        Me.ExpandablePanelComputo.Name = "ExpandablePanelComputo"
        '
        'ExpandablePanelDatiGenerali
        '
        resources.ApplyResources(Me.ExpandablePanelDatiGenerali, "ExpandablePanelDatiGenerali")
        Me.ExpandablePanelDatiGenerali.Name = "ExpandablePanelDatiGenerali"
        '
        'Line3
        '
        resources.ApplyResources(Me.Line3, "Line3")
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Name = "Line3"
        Me.Line3.VerticalLine = True
        '
        'TabPageAdvGeometria
        '
        Me.TabPageAdvGeometria.Controls.Add(Me.Line4)
        Me.TabPageAdvGeometria.Controls.Add(Me.SplitContainerRight)
        Me.TabPageAdvGeometria.Image = Nothing
        Me.TabPageAdvGeometria.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvGeometria, "TabPageAdvGeometria")
        Me.TabPageAdvGeometria.Name = "TabPageAdvGeometria"
        Me.TabPageAdvGeometria.ShowCloseButton = True
        Me.TabPageAdvGeometria.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdvGeometria.ThemesEnabled = False
        '
        'Line4
        '
        resources.ApplyResources(Me.Line4, "Line4")
        Me.Line4.ForeColor = System.Drawing.Color.Silver
        Me.Line4.Name = "Line4"
        Me.Line4.VerticalLine = True
        '
        'TabPageAdvDisegno
        '
        Me.TabPageAdvDisegno.Controls.Add(Me.ItemPanel1)
        Me.TabPageAdvDisegno.Controls.Add(Me.PanelStrumentiDisegno)
        Me.TabPageAdvDisegno.Image = Nothing
        Me.TabPageAdvDisegno.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvDisegno, "TabPageAdvDisegno")
        Me.TabPageAdvDisegno.Name = "TabPageAdvDisegno"
        Me.TabPageAdvDisegno.ShowCloseButton = True
        Me.TabPageAdvDisegno.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdvDisegno.ThemesEnabled = False
        '
        'ItemPanel1
        '
        '
        '
        '
        Me.ItemPanel1.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel1.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ItemPanel1, "ItemPanel1")
        Me.ItemPanel1.DragDropSupport = True
        Me.ItemPanel1.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Center
        Me.ItemPanel1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnEditorRetini_2D, Me.btnEditorRetini_3D})
        '
        '
        '
        Me.ItemPanel1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanel1.Name = "ItemPanel1"
        Me.ItemPanel1.ResizeItemsToFit = False
        '
        'btnEditorRetini_2D
        '
        Me.btnEditorRetini_2D.AutoCheckOnClick = True
        Me.btnEditorRetini_2D.Checked = True
        Me.btnEditorRetini_2D.Name = "btnEditorRetini_2D"
        resources.ApplyResources(Me.btnEditorRetini_2D, "btnEditorRetini_2D")
        '
        'btnEditorRetini_3D
        '
        Me.btnEditorRetini_3D.AutoCheckOnClick = True
        Me.btnEditorRetini_3D.Name = "btnEditorRetini_3D"
        resources.ApplyResources(Me.btnEditorRetini_3D, "btnEditorRetini_3D")
        '
        'PanelStrumentiDisegno
        '
        Me.PanelStrumentiDisegno.Controls.Add(Me.Line6)
        Me.PanelStrumentiDisegno.Controls.Add(Me.Line5)
        resources.ApplyResources(Me.PanelStrumentiDisegno, "PanelStrumentiDisegno")
        Me.PanelStrumentiDisegno.Name = "PanelStrumentiDisegno"
        '
        'Line6
        '
        resources.ApplyResources(Me.Line6, "Line6")
        Me.Line6.ForeColor = System.Drawing.Color.Silver
        Me.Line6.Name = "Line6"
        Me.Line6.VerticalLine = True
        '
        'Line5
        '
        resources.ApplyResources(Me.Line5, "Line5")
        Me.Line5.ForeColor = System.Drawing.Color.Silver
        Me.Line5.Name = "Line5"
        Me.Line5.VerticalLine = True
        '
        'TabPageAdvDocumenti
        '
        Me.TabPageAdvDocumenti.Image = Nothing
        Me.TabPageAdvDocumenti.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvDocumenti, "TabPageAdvDocumenti")
        Me.TabPageAdvDocumenti.Name = "TabPageAdvDocumenti"
        Me.TabPageAdvDocumenti.ShowCloseButton = True
        Me.TabPageAdvDocumenti.ThemesEnabled = False
        '
        'TabPageAdvSfasa
        '
        Me.TabPageAdvSfasa.Image = Nothing
        Me.TabPageAdvSfasa.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvSfasa, "TabPageAdvSfasa")
        Me.TabPageAdvSfasa.Name = "TabPageAdvSfasa"
        Me.TabPageAdvSfasa.ShowCloseButton = True
        Me.TabPageAdvSfasa.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdvSfasa.ThemesEnabled = False
        '
        'TabPageAdvCAM
        '
        Me.TabPageAdvCAM.Image = Nothing
        Me.TabPageAdvCAM.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvCAM, "TabPageAdvCAM")
        Me.TabPageAdvCAM.Name = "TabPageAdvCAM"
        Me.TabPageAdvCAM.ShowCloseButton = True
        Me.TabPageAdvCAM.ThemesEnabled = False
        '
        'TabPageAdvAcustica
        '
        Me.TabPageAdvAcustica.Image = Nothing
        Me.TabPageAdvAcustica.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvAcustica, "TabPageAdvAcustica")
        Me.TabPageAdvAcustica.Name = "TabPageAdvAcustica"
        Me.TabPageAdvAcustica.ShowCloseButton = True
        Me.TabPageAdvAcustica.ThemesEnabled = False
        '
        'TabPageAdvRC
        '
        Me.TabPageAdvRC.Image = Nothing
        Me.TabPageAdvRC.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvRC, "TabPageAdvRC")
        Me.TabPageAdvRC.Name = "TabPageAdvRC"
        Me.TabPageAdvRC.ShowCloseButton = True
        Me.TabPageAdvRC.ThemesEnabled = False
        '
        'RibbonBarVerifiche
        '
        Me.RibbonBarVerifiche.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarVerifiche.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarVerifiche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarVerifiche.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarVerifiche, "RibbonBarVerifiche")
        Me.RibbonBarVerifiche.DragDropSupport = True
        Me.RibbonBarVerifiche.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2, Me.btnRELAZIONE, Me.btnDocumenti})
        '
        '
        '
        Me.RibbonBarVerifiche.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarVerifiche.Name = "RibbonBarVerifiche"
        Me.RibbonBarVerifiche.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarVerifiche.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarVerifiche.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarVerifiche.TitleVisible = False
        '
        'ItemContainer2
        '
        '
        '
        '
        Me.ItemContainer2.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainer2.BackgroundStyle.BorderRightColor = System.Drawing.Color.Silver
        Me.ItemContainer2.BackgroundStyle.BorderRightWidth = 1
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnVERIFICA})
        '
        '
        '
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnVERIFICA
        '
        Me.btnVERIFICA.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnVERIFICA.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnVERIFICA.Name = "btnVERIFICA"
        resources.ApplyResources(Me.btnVERIFICA, "btnVERIFICA")
        Me.btnVERIFICA.SubItemsExpandWidth = 14
        '
        'btnRELAZIONE
        '
        Me.btnRELAZIONE.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnRELAZIONE.Name = "btnRELAZIONE"
        Me.btnRELAZIONE.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione2D, Me.btnRelazione3D})
        Me.btnRELAZIONE.SubItemsExpandWidth = 14
        '
        'btnRelazione2D
        '
        Me.btnRelazione2D.Name = "btnRelazione2D"
        resources.ApplyResources(Me.btnRelazione2D, "btnRelazione2D")
        '
        'btnRelazione3D
        '
        Me.btnRelazione3D.Name = "btnRelazione3D"
        resources.ApplyResources(Me.btnRelazione3D, "btnRelazione3D")
        '
        'btnDocumenti
        '
        Me.btnDocumenti.AutoCheckOnClick = True
        Me.btnDocumenti.BeginGroup = True
        Me.btnDocumenti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnDocumenti.Name = "btnDocumenti"
        Me.btnDocumenti.SubItemsExpandWidth = 14
        '
        'RibbonBarFile
        '
        Me.RibbonBarFile.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarFile.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFile.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarFile, "RibbonBarFile")
        Me.RibbonBarFile.DragDropSupport = True
        Me.RibbonBarFile.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnNuovo, Me.btnSalva, Me.btnDuplica, Me.btnCondividi, Me.ButtonItem3, Me.ButtonItem4})
        '
        '
        '
        Me.RibbonBarFile.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarFile.Name = "RibbonBarFile"
        Me.RibbonBarFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        '
        '
        Me.RibbonBarFile.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarFile.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFile.TitleVisible = False
        '
        'btnNuovo
        '
        Me.btnNuovo.Image = CType(resources.GetObject("btnNuovo.Image"), System.Drawing.Image)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCTI})
        Me.btnNuovo.SubItemsExpandWidth = 14
        '
        'btnCTI
        '
        Me.btnCTI.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnCTI.Name = "btnCTI"
        resources.ApplyResources(Me.btnCTI, "btnCTI")
        Me.btnCTI.SubItemsExpandWidth = 14
        '
        'btnSalva
        '
        Me.btnSalva.Image = CType(resources.GetObject("btnSalva.Image"), System.Drawing.Image)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.SubItemsExpandWidth = 14
        '
        'btnDuplica
        '
        Me.btnDuplica.Image = CType(resources.GetObject("btnDuplica.Image"), System.Drawing.Image)
        Me.btnDuplica.Name = "btnDuplica"
        Me.btnDuplica.SubItemsExpandWidth = 14
        '
        'btnCondividi
        '
        Me.btnCondividi.Image = CType(resources.GetObject("btnCondividi.Image"), System.Drawing.Image)
        Me.btnCondividi.Name = "btnCondividi"
        Me.btnCondividi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCondividi, "btnCondividi")
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.SubItemsExpandWidth = 14
        Me.ButtonItem3.Symbol = "58132"
        Me.ButtonItem3.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        '
        'ButtonItem4
        '
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.SubItemsExpandWidth = 14
        Me.ButtonItem4.Symbol = "58133"
        Me.ButtonItem4.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        '
        'PanelRibbons
        '
        Me.PanelRibbons.Controls.Add(Me.RibbonBarVerifiche)
        Me.PanelRibbons.Controls.Add(Me.RibbonBarFile)
        resources.ApplyResources(Me.PanelRibbons, "PanelRibbons")
        Me.PanelRibbons.Name = "PanelRibbons"
        '
        'tblBottoni
        '
        resources.ApplyResources(Me.tblBottoni, "tblBottoni")
        Me.tblBottoni.Controls.Add(Me.OK_Button, 0, 0)
        Me.tblBottoni.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.tblBottoni.Name = "tblBottoni"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'ComboItem4
        '
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        '
        'ComboItem5
        '
        resources.ApplyResources(Me.ComboItem5, "ComboItem5")
        '
        'ComboItem6
        '
        resources.ApplyResources(Me.ComboItem6, "ComboItem6")
        '
        'ComboItem7
        '
        resources.ApplyResources(Me.ComboItem7, "ComboItem7")
        '
        'ComboItem8
        '
        resources.ApplyResources(Me.ComboItem8, "ComboItem8")
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'frm_ProgettaNew
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblBottoni)
        Me.Controls.Add(Me.TabControlAdvMain)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.PanelRibbons)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frm_ProgettaNew"
        Me.SplitContainerRight.Panel1.ResumeLayout(False)
        CType(Me.SplitContainerRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerRight.ResumeLayout(False)
        Me.SplitContainerLeft.Panel1.ResumeLayout(False)
        Me.SplitContainerLeft.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerLeft.ResumeLayout(False)
        Me.SplitContainerGlaser.Panel1.ResumeLayout(False)
        Me.SplitContainerGlaser.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerGlaser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerGlaser.ResumeLayout(False)
        Me.PanelMateriali_Risultati.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.TabControlAdvMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdvMain.ResumeLayout(False)
        Me.TabPageAdvDatiGenerali.ResumeLayout(False)
        Me.PanelNome.ResumeLayout(False)
        Me.PanelNome.PerformLayout()
        Me.TabPageAdvGeometria.ResumeLayout(False)
        Me.TabPageAdvDisegno.ResumeLayout(False)
        Me.PanelStrumentiDisegno.ResumeLayout(False)
        Me.PanelRibbons.ResumeLayout(False)
        Me.tblBottoni.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
