Partial Class frmView
    Inherits DevComponents.DotNetBar.RibbonForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Si può modificare usando Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmView))
        Me.BarItem1 = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.ParentBarItem1 = New Syncfusion.Windows.Forms.Tools.XPMenus.ParentBarItem()
        Me.DropDownBarItem1 = New Syncfusion.Windows.Forms.Tools.XPMenus.DropDownBarItem()
        Me.ComboBoxBarItem1 = New Syncfusion.Windows.Forms.Tools.XPMenus.ComboBoxBarItem()
        Me.BarItem2 = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNomeStruttura = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ELiminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelezionaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CondividiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControlCOSA = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPARETI = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPONTI = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabCASSONETTI = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabCOPERTURE = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPAVIMENTI = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabSoffitti = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPORTE = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabFINESTRE = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPRECALCOLATE = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabVETRI = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabCOMBUSTIBILI = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabMATERIALI = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabADDUTTANZE = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelBottom = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblUM_S = New System.Windows.Forms.Label()
        Me.lblTit_S = New System.Windows.Forms.Label()
        Me.lblTit_U = New System.Windows.Forms.Label()
        Me.lblTit_R = New System.Windows.Forms.Label()
        Me.lblC1 = New System.Windows.Forms.Label()
        Me.lblC2 = New System.Windows.Forms.Label()
        Me.lblYIE = New System.Windows.Forms.Label()
        Me.lblTit_C1 = New System.Windows.Forms.Label()
        Me.lblTit_C2 = New System.Windows.Forms.Label()
        Me.lblTit_YIE = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblU = New System.Windows.Forms.Label()
        Me.lblS = New System.Windows.Forms.Label()
        Me.lblUM_R = New System.Windows.Forms.Label()
        Me.lblR = New System.Windows.Forms.Label()
        Me.lblUM_YIE = New System.Windows.Forms.Label()
        Me.lblUM_C2 = New System.Windows.Forms.Label()
        Me.lblUM_C1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.PanelElementi = New System.Windows.Forms.Panel()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader7 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader8 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader9 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader10 = New DevComponents.AdvTree.ColumnHeader()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.txtCercaGenerale = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanel1 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarSeleziona = New DevComponents.DotNetBar.RibbonBar()
        Me.btnSeleziona = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarStampa = New DevComponents.DotNetBar.RibbonBar()
        Me.btnstampa = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarImporta = New DevComponents.DotNetBar.RibbonBar()
        Me.btnImporta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImporta_TERMOLOG = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImporta_OCR = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImportaCened = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondividi = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarStrumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnModifica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnElimina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnduplica = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel2 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar7 = New DevComponents.DotNetBar.RibbonBar()
        Me.btnCloud_View = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCloud_ViewTutti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCloud_ViewCreatiDaMe = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCloud_ViewCreatiPerMe = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar8 = New DevComponents.DotNetBar.RibbonBar()
        Me.btnCloud_Aggiorna = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCloud_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCloud_Modifica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCloud_Scarica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCloud_Gruppi = New DevComponents.DotNetBar.ButtonItem()
        Me.TABAnagrafica = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TABCloud = New DevComponents.DotNetBar.RibbonTabItem()
        Me.btnCloudNew = New DevComponents.DotNetBar.ButtonItem()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.CtrCloud1 = New TERMOLOG.Archivi.ctrCloud()
        Me.PanelCloud = New System.Windows.Forms.Panel()
        Me.PanelCloud_Top = New System.Windows.Forms.Panel()
        Me.btnCloud_Chiudi = New DevComponents.DotNetBar.ButtonX()
        Me.PanelCerca = New System.Windows.Forms.Panel()
        Me.btnGrafica = New DevComponents.DotNetBar.ButtonX()
        Me.btnPreferito = New DevComponents.DotNetBar.ButtonX()
        Me.btnFiltro = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem8 = New DevComponents.DotNetBar.ButtonItem()
        Me.CircularProgressItem1 = New DevComponents.DotNetBar.CircularProgressItem()
        CType(Me.ComboBoxBarItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.TabControlCOSA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlCOSA.SuspendLayout()
        CType(Me.PanelBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBottom.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelElementi.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonControl1.SuspendLayout()
        Me.RibbonPanel1.SuspendLayout()
        Me.RibbonPanel2.SuspendLayout()
        Me.PanelCloud.SuspendLayout()
        Me.PanelCloud_Top.SuspendLayout()
        Me.PanelCerca.SuspendLayout()
        Me.SuspendLayout()
        '
        'BarItem1
        '
        Me.BarItem1.BarName = "BarItem1"
        Me.BarItem1.ID = "shrsthwrth"
        Me.BarItem1.ShowToolTipInPopUp = False
        Me.BarItem1.SizeToFit = True
        resources.ApplyResources(Me.BarItem1, "BarItem1")
        '
        'ParentBarItem1
        '
        Me.ParentBarItem1.BarName = "ParentBarItem1"
        Me.ParentBarItem1.ID = "wrthwrthwrth"
        Me.ParentBarItem1.MetroColor = System.Drawing.Color.LightSkyBlue
        Me.ParentBarItem1.ShowToolTipInPopUp = False
        Me.ParentBarItem1.SizeToFit = True
        Me.ParentBarItem1.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        resources.ApplyResources(Me.ParentBarItem1, "ParentBarItem1")
        Me.ParentBarItem1.WrapLength = 20
        '
        'DropDownBarItem1
        '
        Me.DropDownBarItem1.BarName = "DropDownBarItem1"
        Me.DropDownBarItem1.ID = "BarItem"
        Me.DropDownBarItem1.ShowToolTipInPopUp = False
        Me.DropDownBarItem1.SizeToFit = True
        '
        'ComboBoxBarItem1
        '
        Me.ComboBoxBarItem1.BarName = "ComboBoxBarItem1"
        Me.ComboBoxBarItem1.ID = "BarItem"
        Me.ComboBoxBarItem1.ShowToolTipInPopUp = False
        Me.ComboBoxBarItem1.SizeToFit = True
        '
        'BarItem2
        '
        Me.BarItem2.BarName = "BarItem2"
        Me.BarItem2.ID = "BarItem"
        Me.BarItem2.ShowToolTipInPopUp = False
        Me.BarItem2.SizeToFit = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.AutoEllipsis = True
        Me.Label1.Name = "Label1"
        '
        'lblNomeStruttura
        '
        resources.ApplyResources(Me.lblNomeStruttura, "lblNomeStruttura")
        Me.lblNomeStruttura.Name = "lblNomeStruttura"
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.White
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14})
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.ListView1, "ListView1")
        Me.ListView1.HideSelection = False
        Me.ListView1.LargeImageList = Me.ImageList1
        Me.ListView1.Name = "ListView1"
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ColumnHeader3
        '
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovaToolStripMenuItem, Me.ModificaToolStripMenuItem, Me.DuplicaToolStripMenuItem, Me.ELiminaToolStripMenuItem, Me.StampaToolStripMenuItem, Me.SelezionaToolStripMenuItem, Me.ToolStripMenuItem1, Me.CondividiToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'NuovaToolStripMenuItem
        '
        resources.ApplyResources(Me.NuovaToolStripMenuItem, "NuovaToolStripMenuItem")
        Me.NuovaToolStripMenuItem.Name = "NuovaToolStripMenuItem"
        '
        'ModificaToolStripMenuItem
        '
        resources.ApplyResources(Me.ModificaToolStripMenuItem, "ModificaToolStripMenuItem")
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        '
        'DuplicaToolStripMenuItem
        '
        resources.ApplyResources(Me.DuplicaToolStripMenuItem, "DuplicaToolStripMenuItem")
        Me.DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
        '
        'ELiminaToolStripMenuItem
        '
        resources.ApplyResources(Me.ELiminaToolStripMenuItem, "ELiminaToolStripMenuItem")
        Me.ELiminaToolStripMenuItem.Name = "ELiminaToolStripMenuItem"
        '
        'StampaToolStripMenuItem
        '
        resources.ApplyResources(Me.StampaToolStripMenuItem, "StampaToolStripMenuItem")
        Me.StampaToolStripMenuItem.Name = "StampaToolStripMenuItem"
        '
        'SelezionaToolStripMenuItem
        '
        Me.SelezionaToolStripMenuItem.Image = My.Resources.Resources._112_RightArrowLong_Grey_16x16_72
        Me.SelezionaToolStripMenuItem.Name = "SelezionaToolStripMenuItem"
        resources.ApplyResources(Me.SelezionaToolStripMenuItem, "SelezionaToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'CondividiToolStripMenuItem
        '
        Me.CondividiToolStripMenuItem.Name = "CondividiToolStripMenuItem"
        resources.ApplyResources(Me.CondividiToolStripMenuItem, "CondividiToolStripMenuItem")
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.ImageList1, "ImageList1")
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'TabControlCOSA
        '
        Me.TabControlCOSA.ActiveTabColor = System.Drawing.Color.Silver
        Me.TabControlCOSA.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlCOSA.AdjustTopGap = 2
        Me.TabControlCOSA.BeforeTouchSize = New System.Drawing.Size(1079, 27)
        Me.TabControlCOSA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlCOSA.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlCOSA.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlCOSA.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlCOSA.CloseTabOnMiddleClick = False
        Me.TabControlCOSA.Controls.Add(Me.TabPARETI)
        Me.TabControlCOSA.Controls.Add(Me.TabPONTI)
        Me.TabControlCOSA.Controls.Add(Me.TabCASSONETTI)
        Me.TabControlCOSA.Controls.Add(Me.TabCOPERTURE)
        Me.TabControlCOSA.Controls.Add(Me.TabPAVIMENTI)
        Me.TabControlCOSA.Controls.Add(Me.TabSoffitti)
        Me.TabControlCOSA.Controls.Add(Me.TabPORTE)
        Me.TabControlCOSA.Controls.Add(Me.TabFINESTRE)
        Me.TabControlCOSA.Controls.Add(Me.TabPRECALCOLATE)
        Me.TabControlCOSA.Controls.Add(Me.TabVETRI)
        Me.TabControlCOSA.Controls.Add(Me.TabCOMBUSTIBILI)
        Me.TabControlCOSA.Controls.Add(Me.TabMATERIALI)
        Me.TabControlCOSA.Controls.Add(Me.TabADDUTTANZE)
        resources.ApplyResources(Me.TabControlCOSA, "TabControlCOSA")
        Me.TabControlCOSA.FocusOnTabClick = False
        Me.TabControlCOSA.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlCOSA.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlCOSA.Name = "TabControlCOSA"
        Me.TabControlCOSA.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlCOSA.ShowSeparator = False
        Me.TabControlCOSA.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlCOSA.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlCOSA.ThemeName = "TabRendererMetro"
        '
        'TabPARETI
        '
        Me.TabPARETI.Image = Nothing
        Me.TabPARETI.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPARETI, "TabPARETI")
        Me.TabPARETI.Name = "TabPARETI"
        Me.TabPARETI.ShowCloseButton = True
        Me.TabPARETI.TabBackColor = System.Drawing.Color.White
        Me.TabPARETI.ThemesEnabled = False
        '
        'TabPONTI
        '
        Me.TabPONTI.Image = Nothing
        Me.TabPONTI.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPONTI, "TabPONTI")
        Me.TabPONTI.Name = "TabPONTI"
        Me.TabPONTI.ShowCloseButton = True
        Me.TabPONTI.ThemesEnabled = False
        '
        'TabCASSONETTI
        '
        Me.TabCASSONETTI.Image = Nothing
        Me.TabCASSONETTI.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabCASSONETTI, "TabCASSONETTI")
        Me.TabCASSONETTI.Name = "TabCASSONETTI"
        Me.TabCASSONETTI.ShowCloseButton = True
        Me.TabCASSONETTI.ThemesEnabled = False
        '
        'TabCOPERTURE
        '
        Me.TabCOPERTURE.Image = Nothing
        Me.TabCOPERTURE.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabCOPERTURE, "TabCOPERTURE")
        Me.TabCOPERTURE.Name = "TabCOPERTURE"
        Me.TabCOPERTURE.ShowCloseButton = True
        Me.TabCOPERTURE.ThemesEnabled = False
        '
        'TabPAVIMENTI
        '
        Me.TabPAVIMENTI.Image = Nothing
        Me.TabPAVIMENTI.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPAVIMENTI, "TabPAVIMENTI")
        Me.TabPAVIMENTI.Name = "TabPAVIMENTI"
        Me.TabPAVIMENTI.ShowCloseButton = True
        Me.TabPAVIMENTI.ThemesEnabled = False
        '
        'TabSoffitti
        '
        Me.TabSoffitti.Image = Nothing
        Me.TabSoffitti.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabSoffitti, "TabSoffitti")
        Me.TabSoffitti.Name = "TabSoffitti"
        Me.TabSoffitti.ShowCloseButton = True
        Me.TabSoffitti.ThemesEnabled = False
        '
        'TabPORTE
        '
        Me.TabPORTE.Image = Nothing
        Me.TabPORTE.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPORTE, "TabPORTE")
        Me.TabPORTE.Name = "TabPORTE"
        Me.TabPORTE.ShowCloseButton = True
        Me.TabPORTE.ThemesEnabled = False
        '
        'TabFINESTRE
        '
        Me.TabFINESTRE.Image = Nothing
        Me.TabFINESTRE.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabFINESTRE, "TabFINESTRE")
        Me.TabFINESTRE.Name = "TabFINESTRE"
        Me.TabFINESTRE.ShowCloseButton = True
        Me.TabFINESTRE.ThemesEnabled = False
        '
        'TabPRECALCOLATE
        '
        Me.TabPRECALCOLATE.Image = Nothing
        Me.TabPRECALCOLATE.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPRECALCOLATE, "TabPRECALCOLATE")
        Me.TabPRECALCOLATE.Name = "TabPRECALCOLATE"
        Me.TabPRECALCOLATE.ShowCloseButton = True
        Me.TabPRECALCOLATE.TabBackColor = System.Drawing.Color.White
        Me.TabPRECALCOLATE.ThemesEnabled = False
        '
        'TabVETRI
        '
        Me.TabVETRI.Image = Nothing
        Me.TabVETRI.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabVETRI, "TabVETRI")
        Me.TabVETRI.Name = "TabVETRI"
        Me.TabVETRI.ShowCloseButton = True
        Me.TabVETRI.ThemesEnabled = False
        '
        'TabCOMBUSTIBILI
        '
        Me.TabCOMBUSTIBILI.Image = Nothing
        Me.TabCOMBUSTIBILI.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabCOMBUSTIBILI, "TabCOMBUSTIBILI")
        Me.TabCOMBUSTIBILI.Name = "TabCOMBUSTIBILI"
        Me.TabCOMBUSTIBILI.ShowCloseButton = True
        Me.TabCOMBUSTIBILI.ThemesEnabled = False
        '
        'TabMATERIALI
        '
        Me.TabMATERIALI.Image = Nothing
        Me.TabMATERIALI.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabMATERIALI, "TabMATERIALI")
        Me.TabMATERIALI.Name = "TabMATERIALI"
        Me.TabMATERIALI.ShowCloseButton = True
        Me.TabMATERIALI.ThemesEnabled = False
        '
        'TabADDUTTANZE
        '
        Me.TabADDUTTANZE.Image = Nothing
        Me.TabADDUTTANZE.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabADDUTTANZE, "TabADDUTTANZE")
        Me.TabADDUTTANZE.Name = "TabADDUTTANZE"
        Me.TabADDUTTANZE.ShowCloseButton = True
        Me.TabADDUTTANZE.ThemesEnabled = False
        '
        'PanelBottom
        '
        Me.PanelBottom.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.PanelBottom.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelBottom.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.Name = "PanelBottom"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.lblUM_S, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNomeStruttura, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTit_S, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTit_U, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTit_R, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblC1, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblC2, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblYIE, 5, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTit_C1, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTit_C2, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTit_YIE, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblU, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblS, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUM_R, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblR, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUM_YIE, 6, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUM_C2, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUM_C1, 6, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'lblUM_S
        '
        resources.ApplyResources(Me.lblUM_S, "lblUM_S")
        Me.lblUM_S.Name = "lblUM_S"
        '
        'lblTit_S
        '
        resources.ApplyResources(Me.lblTit_S, "lblTit_S")
        Me.lblTit_S.Name = "lblTit_S"
        '
        'lblTit_U
        '
        resources.ApplyResources(Me.lblTit_U, "lblTit_U")
        Me.lblTit_U.Name = "lblTit_U"
        '
        'lblTit_R
        '
        resources.ApplyResources(Me.lblTit_R, "lblTit_R")
        Me.lblTit_R.Name = "lblTit_R"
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
        'lblTit_C1
        '
        resources.ApplyResources(Me.lblTit_C1, "lblTit_C1")
        Me.lblTit_C1.Name = "lblTit_C1"
        '
        'lblTit_C2
        '
        resources.ApplyResources(Me.lblTit_C2, "lblTit_C2")
        Me.lblTit_C2.Name = "lblTit_C2"
        '
        'lblTit_YIE
        '
        resources.ApplyResources(Me.lblTit_YIE, "lblTit_YIE")
        Me.lblTit_YIE.Name = "lblTit_YIE"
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
        'lblUM_R
        '
        resources.ApplyResources(Me.lblUM_R, "lblUM_R")
        Me.lblUM_R.Name = "lblUM_R"
        '
        'lblR
        '
        resources.ApplyResources(Me.lblR, "lblR")
        Me.lblR.Name = "lblR"
        '
        'lblUM_YIE
        '
        resources.ApplyResources(Me.lblUM_YIE, "lblUM_YIE")
        Me.lblUM_YIE.Name = "lblUM_YIE"
        '
        'lblUM_C2
        '
        resources.ApplyResources(Me.lblUM_C2, "lblUM_C2")
        Me.lblUM_C2.Name = "lblUM_C2"
        '
        'lblUM_C1
        '
        resources.ApplyResources(Me.lblUM_C1, "lblUM_C1")
        Me.lblUM_C1.Name = "lblUM_C1"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'PanelElementi
        '
        Me.PanelElementi.Controls.Add(Me.ProgressBar1)
        Me.PanelElementi.Controls.Add(Me.AdvTree1)
        Me.PanelElementi.Controls.Add(Me.ListView1)
        resources.ApplyResources(Me.PanelElementi, "PanelElementi")
        Me.PanelElementi.Name = "PanelElementi"
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.Color.White
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader4)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader5)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader6)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader7)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader8)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader9)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader10)
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        Me.ColumnHeader4.Width.Absolute = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Name = "ColumnHeader5"
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        Me.ColumnHeader5.Width.Absolute = 150
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Name = "ColumnHeader6"
        resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
        Me.ColumnHeader6.Width.Absolute = 150
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Name = "ColumnHeader7"
        resources.ApplyResources(Me.ColumnHeader7, "ColumnHeader7")
        Me.ColumnHeader7.Width.Absolute = 150
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Name = "ColumnHeader8"
        resources.ApplyResources(Me.ColumnHeader8, "ColumnHeader8")
        Me.ColumnHeader8.Width.Absolute = 150
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Name = "ColumnHeader9"
        resources.ApplyResources(Me.ColumnHeader9, "ColumnHeader9")
        Me.ColumnHeader9.Width.Absolute = 150
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Name = "ColumnHeader10"
        resources.ApplyResources(Me.ColumnHeader10, "ColumnHeader10")
        Me.ColumnHeader10.Width.Absolute = 150
        '
        'Node1
        '
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        resources.ApplyResources(Me.Node1, "Node1")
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
        'txtCercaGenerale
        '
        resources.ApplyResources(Me.txtCercaGenerale, "txtCercaGenerale")
        Me.txtCercaGenerale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCercaGenerale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCercaGenerale.BackColor = System.Drawing.Color.White
        Me.txtCercaGenerale.Border.BackgroundImage = My.Resources.Resources.search_glyph
        Me.txtCercaGenerale.Border.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopRight
        Me.txtCercaGenerale.Border.Class = "TextBoxBorder"
        Me.txtCercaGenerale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtCercaGenerale.DisabledBackColor = System.Drawing.Color.White
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.txtCercaGenerale, DevComponents.DotNetBar.eAmbientSettings.ColorTable Or DevComponents.DotNetBar.eAmbientSettings.ColorScheme)
        Me.txtCercaGenerale.ForeColor = System.Drawing.Color.Black
        Me.txtCercaGenerale.Name = "txtCercaGenerale"
        Me.txtCercaGenerale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCercaGenerale.WatermarkFont = New System.Drawing.Font("Segoe UI", 8.25!)
        '
        'RibbonControl1
        '
        Me.RibbonControl1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RibbonControl1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonControl1.CaptionVisible = True
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel1)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel2)
        resources.ApplyResources(Me.RibbonControl1, "RibbonControl1")
        Me.RibbonControl1.ForeColor = System.Drawing.Color.Black
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.TABAnagrafica, Me.TABCloud, Me.btnCloudNew})
        Me.RibbonControl1.KeyTipsFont = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.RibbonControl1.Name = "RibbonControl1"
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
        Me.RibbonControl1.TabGroupHeight = 14
        Me.RibbonControl1.TitleText = "Archivio"
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanel1.Controls.Add(Me.RibbonBarSeleziona)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBarStampa)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBarImporta)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBarStrumenti)
        resources.ApplyResources(Me.RibbonPanel1, "RibbonPanel1")
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.StretchLastRibbonBar = True
        Me.RibbonPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarSeleziona
        '
        Me.RibbonBarSeleziona.AutoOverflowEnabled = True
        Me.RibbonBarSeleziona.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarSeleziona.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarSeleziona.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarSeleziona, "RibbonBarSeleziona")
        Me.RibbonBarSeleziona.DragDropSupport = True
        Me.RibbonBarSeleziona.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.RibbonBarSeleziona.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSeleziona})
        Me.RibbonBarSeleziona.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarSeleziona.Name = "RibbonBarSeleziona"
        Me.RibbonBarSeleziona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarSeleziona.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarSeleziona.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarSeleziona.TitleVisible = False
        '
        'btnSeleziona
        '
        Me.btnSeleziona.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnSeleziona.Name = "btnSeleziona"
        Me.btnSeleziona.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnSeleziona, "btnSeleziona")
        '
        'RibbonBarStampa
        '
        Me.RibbonBarStampa.AutoOverflowEnabled = True
        Me.RibbonBarStampa.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa, "RibbonBarStampa")
        Me.RibbonBarStampa.DragDropSupport = True
        Me.RibbonBarStampa.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnstampa})
        Me.RibbonBarStampa.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa.Name = "RibbonBarStampa"
        Me.RibbonBarStampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarStampa.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa.TitleVisible = False
        '
        'btnstampa
        '
        Me.btnstampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnstampa.Name = "btnstampa"
        Me.btnstampa.SubItemsExpandWidth = 14
        '
        'RibbonBarImporta
        '
        Me.RibbonBarImporta.AutoOverflowEnabled = True
        Me.RibbonBarImporta.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImporta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImporta.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarImporta, "RibbonBarImporta")
        Me.RibbonBarImporta.DragDropSupport = True
        Me.RibbonBarImporta.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImporta, Me.btnImportaCened, Me.btnCondividi})
        Me.RibbonBarImporta.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarImporta.Name = "RibbonBarImporta"
        Me.RibbonBarImporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarImporta.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImporta.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarImporta.TitleVisible = False
        '
        'btnImporta
        '
        Me.btnImporta.AutoExpandOnClick = True
        Me.btnImporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnImporta.Name = "btnImporta"
        Me.btnImporta.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImporta_TERMOLOG, Me.btnImporta_OCR})
        Me.btnImporta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImporta, "btnImporta")
        '
        'btnImporta_TERMOLOG
        '
        Me.btnImporta_TERMOLOG.Name = "btnImporta_TERMOLOG"
        resources.ApplyResources(Me.btnImporta_TERMOLOG, "btnImporta_TERMOLOG")
        '
        'btnImporta_OCR
        '
        Me.btnImporta_OCR.Name = "btnImporta_OCR"
        resources.ApplyResources(Me.btnImporta_OCR, "btnImporta_OCR")
        '
        'btnImportaCened
        '
        Me.btnImportaCened.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnImportaCened.Name = "btnImportaCened"
        resources.ApplyResources(Me.btnImportaCened, "btnImportaCened")
        Me.btnImportaCened.SubItemsExpandWidth = 14
        '
        'btnCondividi
        '
        Me.btnCondividi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondividi.Name = "btnCondividi"
        Me.btnCondividi.SubItemsExpandWidth = 14
        '
        'RibbonBarStrumenti
        '
        Me.RibbonBarStrumenti.AutoOverflowEnabled = True
        Me.RibbonBarStrumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStrumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStrumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStrumenti, "RibbonBarStrumenti")
        Me.RibbonBarStrumenti.DragDropSupport = True
        Me.RibbonBarStrumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnNuovo, Me.btnModifica, Me.btnElimina, Me.btnduplica})
        Me.RibbonBarStrumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStrumenti.Name = "RibbonBarStrumenti"
        Me.RibbonBarStrumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarStrumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStrumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStrumenti.TitleVisible = False
        '
        'btnNuovo
        '
        Me.btnNuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.SubItemsExpandWidth = 14
        '
        'btnModifica
        '
        Me.btnModifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.SubItemsExpandWidth = 14
        '
        'btnElimina
        '
        Me.btnElimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.SubItemsExpandWidth = 14
        '
        'btnduplica
        '
        Me.btnduplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnduplica.Name = "btnduplica"
        Me.btnduplica.SubItemsExpandWidth = 14
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanel2.Controls.Add(Me.RibbonBar7)
        Me.RibbonPanel2.Controls.Add(Me.RibbonBar8)
        resources.ApplyResources(Me.RibbonPanel2, "RibbonPanel2")
        Me.RibbonPanel2.Name = "RibbonPanel2"
        Me.RibbonPanel2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBar7
        '
        Me.RibbonBar7.AutoOverflowEnabled = True
        Me.RibbonBar7.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar7, "RibbonBar7")
        Me.RibbonBar7.DragDropSupport = True
        Me.RibbonBar7.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCloud_View})
        Me.RibbonBar7.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar7.Name = "RibbonBar7"
        Me.RibbonBar7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.TitleVisible = False
        '
        'btnCloud_View
        '
        Me.btnCloud_View.Name = "btnCloud_View"
        Me.btnCloud_View.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCloud_ViewTutti, Me.btnCloud_ViewCreatiDaMe, Me.btnCloud_ViewCreatiPerMe})
        Me.btnCloud_View.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCloud_View, "btnCloud_View")
        '
        'btnCloud_ViewTutti
        '
        Me.btnCloud_ViewTutti.Name = "btnCloud_ViewTutti"
        Me.btnCloud_ViewTutti.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCloud_ViewTutti, "btnCloud_ViewTutti")
        '
        'btnCloud_ViewCreatiDaMe
        '
        Me.btnCloud_ViewCreatiDaMe.Name = "btnCloud_ViewCreatiDaMe"
        Me.btnCloud_ViewCreatiDaMe.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCloud_ViewCreatiDaMe, "btnCloud_ViewCreatiDaMe")
        '
        'btnCloud_ViewCreatiPerMe
        '
        Me.btnCloud_ViewCreatiPerMe.Name = "btnCloud_ViewCreatiPerMe"
        Me.btnCloud_ViewCreatiPerMe.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCloud_ViewCreatiPerMe, "btnCloud_ViewCreatiPerMe")
        '
        'RibbonBar8
        '
        Me.RibbonBar8.AutoOverflowEnabled = True
        Me.RibbonBar8.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar8.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar8, "RibbonBar8")
        Me.RibbonBar8.DragDropSupport = True
        Me.RibbonBar8.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCloud_Aggiorna, Me.btnCloud_Elimina, Me.btnCloud_Modifica, Me.btnCloud_Scarica, Me.btnCloud_Gruppi})
        Me.RibbonBar8.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar8.Name = "RibbonBar8"
        Me.RibbonBar8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar8.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar8.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar8.TitleVisible = False
        '
        'btnCloud_Aggiorna
        '
        Me.btnCloud_Aggiorna.Name = "btnCloud_Aggiorna"
        Me.btnCloud_Aggiorna.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCloud_Aggiorna, "btnCloud_Aggiorna")
        '
        'btnCloud_Elimina
        '
        Me.btnCloud_Elimina.Name = "btnCloud_Elimina"
        Me.btnCloud_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCloud_Elimina, "btnCloud_Elimina")
        '
        'btnCloud_Modifica
        '
        Me.btnCloud_Modifica.Name = "btnCloud_Modifica"
        Me.btnCloud_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCloud_Modifica, "btnCloud_Modifica")
        '
        'btnCloud_Scarica
        '
        Me.btnCloud_Scarica.Name = "btnCloud_Scarica"
        Me.btnCloud_Scarica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCloud_Scarica, "btnCloud_Scarica")
        '
        'btnCloud_Gruppi
        '
        Me.btnCloud_Gruppi.Name = "btnCloud_Gruppi"
        Me.btnCloud_Gruppi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCloud_Gruppi, "btnCloud_Gruppi")
        '
        'TABAnagrafica
        '
        Me.TABAnagrafica.Checked = True
        Me.TABAnagrafica.Name = "TABAnagrafica"
        Me.TABAnagrafica.Panel = Me.RibbonPanel1
        resources.ApplyResources(Me.TABAnagrafica, "TABAnagrafica")
        '
        'TABCloud
        '
        Me.TABCloud.Name = "TABCloud"
        Me.TABCloud.Panel = Me.RibbonPanel2
        resources.ApplyResources(Me.TABCloud, "TABCloud")
        '
        'btnCloudNew
        '
        Me.btnCloudNew.Name = "btnCloudNew"
        resources.ApplyResources(Me.btnCloudNew, "btnCloudNew")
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
        'CtrCloud1
        '
        Me.CtrCloud1.BackColor = System.Drawing.Color.White
        Me.CtrCloud1.DataElemento = New Date(CType(0, Long))
        resources.ApplyResources(Me.CtrCloud1, "CtrCloud1")
        Me.CtrCloud1.Filtro = Nothing
        Me.CtrCloud1.Name = "CtrCloud1"
        '
        'PanelCloud
        '
        Me.PanelCloud.Controls.Add(Me.CtrCloud1)
        Me.PanelCloud.Controls.Add(Me.PanelCloud_Top)
        resources.ApplyResources(Me.PanelCloud, "PanelCloud")
        Me.PanelCloud.Name = "PanelCloud"
        '
        'PanelCloud_Top
        '
        resources.ApplyResources(Me.PanelCloud_Top, "PanelCloud_Top")
        Me.PanelCloud_Top.Controls.Add(Me.btnCloud_Chiudi)
        Me.PanelCloud_Top.Name = "PanelCloud_Top"
        '
        'btnCloud_Chiudi
        '
        Me.btnCloud_Chiudi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCloud_Chiudi.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        resources.ApplyResources(Me.btnCloud_Chiudi, "btnCloud_Chiudi")
        Me.btnCloud_Chiudi.Name = "btnCloud_Chiudi"
        Me.btnCloud_Chiudi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelCerca
        '
        Me.PanelCerca.Controls.Add(Me.btnGrafica)
        Me.PanelCerca.Controls.Add(Me.btnPreferito)
        Me.PanelCerca.Controls.Add(Me.btnFiltro)
        Me.PanelCerca.Controls.Add(Me.txtCercaGenerale)
        resources.ApplyResources(Me.PanelCerca, "PanelCerca")
        Me.PanelCerca.Name = "PanelCerca"
        '
        'btnGrafica
        '
        Me.btnGrafica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnGrafica, "btnGrafica")
        Me.btnGrafica.AutoCheckOnClick = True
        Me.btnGrafica.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnGrafica.Name = "btnGrafica"
        Me.btnGrafica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnPreferito
        '
        Me.btnPreferito.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnPreferito, "btnPreferito")
        Me.btnPreferito.AutoCheckOnClick = True
        Me.btnPreferito.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnPreferito.Name = "btnPreferito"
        Me.btnPreferito.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnFiltro
        '
        Me.btnFiltro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnFiltro, "btnFiltro")
        Me.btnFiltro.AutoExpandOnClick = True
        Me.btnFiltro.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnFiltro.Name = "btnFiltro"
        Me.btnFiltro.ShowSubItems = False
        Me.btnFiltro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFiltro.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4, Me.ButtonItem5, Me.ButtonItem6, Me.ButtonItem7, Me.ButtonItem8})
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Checked = True
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        resources.ApplyResources(Me.ButtonItem2, "ButtonItem2")
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        '
        'ButtonItem4
        '
        Me.ButtonItem4.Name = "ButtonItem4"
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        '
        'ButtonItem5
        '
        Me.ButtonItem5.Name = "ButtonItem5"
        resources.ApplyResources(Me.ButtonItem5, "ButtonItem5")
        '
        'ButtonItem6
        '
        Me.ButtonItem6.Name = "ButtonItem6"
        resources.ApplyResources(Me.ButtonItem6, "ButtonItem6")
        '
        'ButtonItem7
        '
        Me.ButtonItem7.Name = "ButtonItem7"
        resources.ApplyResources(Me.ButtonItem7, "ButtonItem7")
        '
        'ButtonItem8
        '
        Me.ButtonItem8.Name = "ButtonItem8"
        resources.ApplyResources(Me.ButtonItem8, "ButtonItem8")
        '
        'CircularProgressItem1
        '
        Me.CircularProgressItem1.BeginGroup = True
        Me.CircularProgressItem1.Name = "CircularProgressItem1"
        Me.CircularProgressItem1.ShowSubItems = False
        Me.CircularProgressItem1.TextVisible = False
        Me.CircularProgressItem1.Value = 100
        Me.CircularProgressItem1.Visible = False
        '
        'frmView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelElementi)
        Me.Controls.Add(Me.PanelCerca)
        Me.Controls.Add(Me.TabControlCOSA)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Me.PanelCloud)
        Me.Controls.Add(Me.PanelBottom)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmView"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.ComboBoxBarItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.TabControlCOSA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlCOSA.ResumeLayout(False)
        CType(Me.PanelBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBottom.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelElementi.ResumeLayout(False)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonControl1.ResumeLayout(False)
        Me.RibbonControl1.PerformLayout()
        Me.RibbonPanel1.ResumeLayout(False)
        Me.RibbonPanel2.ResumeLayout(False)
        Me.PanelCloud.ResumeLayout(False)
        Me.PanelCloud.PerformLayout()
        Me.PanelCloud_Top.ResumeLayout(False)
        Me.PanelCerca.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
