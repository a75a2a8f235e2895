Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.toolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.textControl1 = New TXTextControl.TextControl()
        Me.rulerBar2 = New TXTextControl.RulerBar()
        Me.rulerBar1 = New TXTextControl.RulerBar()
        Me.buttonBar1 = New TXTextControl.ButtonBar()
        Me.statusBar1 = New TXTextControl.StatusBar()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.toolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripButton13 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButton15 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButton16 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecentFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFile_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_SaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_Export = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFile_PageSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_PrintPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_Print = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFile_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Undo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Redo = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_SelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_Find = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Replace = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_Hyperlink = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Target = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_PageLayout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Normal = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuView_HeadersAndFooters = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuView_Toolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_ButtonBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_StatusBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_HorizontalRuler = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_VerticalRuler = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem19 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuView_Zoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Zoom_25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Zoom_50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Zoom_75 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Zoom_100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Zoom_150 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Zoom_200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Zoom_300 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsert_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TabellaComputoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsert_Image = New System.Windows.Forms.ToolStripMenuItem()
        Me.CampoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsert_TextFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuInsert_Hyperlink = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsert_Target = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuInsert_Section = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_Character = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_Paragraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_Tabs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_Attributes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_IncreaseLevel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_DecreaseLevel = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem28 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFormat_BulletsAndNumbering_ArabicNumbers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_CapitalLetters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_Letters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_RomanNumbers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_SmallRomanNumbers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_Bullets = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_HeadersAndFooters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_Styles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_Image = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_TextFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.CampoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_TextFrameMarkerLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_DocumentTargetMarkers = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem20 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFormat_TextColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_TextbackgroundColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_DocumentBackgroundColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Insert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Insert_Table = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem21 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTable_Insert_ColumnToTheLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Insert_ColumnToTheRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem24 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTable_Insert_RowAbove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Insert_RowBelow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Delete_Table = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Delete_Column = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Delete_Rows = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Split = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Split_Above = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Split_Below = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Select = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Select_Table = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Select_Row = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Select_Cell = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_GridLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Properties = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabellaComputoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InserisciToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IntestazioneColonneToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RigaDiCalcoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RigavuotaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RigacommentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancellaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabellaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RigaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProprietàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormattaAutomaticamenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptions_HTML = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptions_PDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_AboutTXTextControlWords = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_TextFrames = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenu_TextFrames_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_TextFrames_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_TextFrames_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_TextFrames_FormatTextFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Images = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenu_Images_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Images_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Images_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenu_Images_FormatImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Text = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenu_Text_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Text_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Text_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Text_Character = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Text_Paragraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Text_BulletsAndNumbering = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenu_Text_InsertTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Text_TableProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ContextMenu_Computo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InserisciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IntestazioneColonneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.RigaCalcoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TitoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.VoceImmediataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TotaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancellaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripContainer1.ContentPanel.SuspendLayout()
        Me.toolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.toolStripContainer1.SuspendLayout()
        Me.toolStrip1.SuspendLayout()
        Me.menuStrip1.SuspendLayout()
        Me.ContextMenu_TextFrames.SuspendLayout()
        Me.ContextMenu_Images.SuspendLayout()
        Me.ContextMenu_Text.SuspendLayout()
        Me.ContextMenu_Computo.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolStripContainer1
        '
        Me.toolStripContainer1.ContentPanel.Controls.Add(Me.textControl1)
        Me.toolStripContainer1.ContentPanel.Controls.Add(Me.rulerBar2)
        Me.toolStripContainer1.ContentPanel.Controls.Add(Me.rulerBar1)
        Me.toolStripContainer1.ContentPanel.Controls.Add(Me.buttonBar1)
        Me.toolStripContainer1.ContentPanel.Controls.Add(Me.statusBar1)
        resources.ApplyResources(Me.toolStripContainer1.ContentPanel, "toolStripContainer1.ContentPanel")
        resources.ApplyResources(Me.toolStripContainer1, "toolStripContainer1")
        Me.toolStripContainer1.LeftToolStripPanelVisible = False
        Me.toolStripContainer1.Name = "toolStripContainer1"
        Me.toolStripContainer1.RightToolStripPanelVisible = False
        '
        'toolStripContainer1.TopToolStripPanel
        '
        Me.toolStripContainer1.TopToolStripPanel.Controls.Add(Me.toolStrip1)
        '
        'textControl1
        '
        Me.textControl1.AllowDrop = True
        Me.textControl1.DisplayColors.DesktopColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.textControl1, "textControl1")
        Me.textControl1.DocumentTargetMarkers = True
        Me.textControl1.Name = "textControl1"
        Me.textControl1.PageMargins.Bottom = 79.03R
        Me.textControl1.PageMargins.Left = 79.03R
        Me.textControl1.PageMargins.Right = 79.03R
        Me.textControl1.PageMargins.Top = 79.03R
        '
        'rulerBar2
        '
        Me.rulerBar2.Alignment = CType(131072, TXTextControl.RulerBarAlignment)
        resources.ApplyResources(Me.rulerBar2, "rulerBar2")
        Me.rulerBar2.Name = "rulerBar2"
        '
        'rulerBar1
        '
        resources.ApplyResources(Me.rulerBar1, "rulerBar1")
        Me.rulerBar1.Name = "rulerBar1"
        '
        'buttonBar1
        '
        Me.buttonBar1.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.buttonBar1, "buttonBar1")
        Me.buttonBar1.Name = "buttonBar1"
        '
        'statusBar1
        '
        Me.statusBar1.BackColor = System.Drawing.SystemColors.Control
        Me.statusBar1.ColumnText = "Column "
        resources.ApplyResources(Me.statusBar1, "statusBar1")
        Me.statusBar1.LineText = "Line "
        Me.statusBar1.Name = "statusBar1"
        Me.statusBar1.PageCounterText = " of "
        Me.statusBar1.PageText = "Page "
        Me.statusBar1.SectionCounterText = " of "
        Me.statusBar1.SectionText = "Section "
        '
        'toolStrip1
        '
        resources.ApplyResources(Me.toolStrip1, "toolStrip1")
        Me.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripButton1, Me.toolStripButton2, Me.toolStripButton3, Me.toolStripSeparator1, Me.toolStripButton4, Me.toolStripButton5, Me.toolStripSeparator2, Me.toolStripButton6, Me.toolStripButton7, Me.toolStripButton8, Me.toolStripButton9, Me.toolStripSeparator3, Me.toolStripButton10, Me.toolStripButton11, Me.toolStripButton12, Me.toolStripSeparator4, Me.toolStripButton13, Me.toolStripButton15, Me.toolStripButton16, Me.ToolStripButton14})
        Me.toolStrip1.Name = "toolStrip1"
        '
        'toolStripButton1
        '
        Me.toolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton1, "toolStripButton1")
        Me.toolStripButton1.Name = "toolStripButton1"
        '
        'toolStripButton2
        '
        Me.toolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton2, "toolStripButton2")
        Me.toolStripButton2.Name = "toolStripButton2"
        '
        'toolStripButton3
        '
        Me.toolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton3, "toolStripButton3")
        Me.toolStripButton3.Name = "toolStripButton3"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        resources.ApplyResources(Me.toolStripSeparator1, "toolStripSeparator1")
        '
        'toolStripButton4
        '
        Me.toolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton4, "toolStripButton4")
        Me.toolStripButton4.Name = "toolStripButton4"
        '
        'toolStripButton5
        '
        Me.toolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton5, "toolStripButton5")
        Me.toolStripButton5.Name = "toolStripButton5"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        resources.ApplyResources(Me.toolStripSeparator2, "toolStripSeparator2")
        '
        'toolStripButton6
        '
        Me.toolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton6, "toolStripButton6")
        Me.toolStripButton6.Name = "toolStripButton6"
        '
        'toolStripButton7
        '
        Me.toolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton7, "toolStripButton7")
        Me.toolStripButton7.Name = "toolStripButton7"
        '
        'toolStripButton8
        '
        Me.toolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton8, "toolStripButton8")
        Me.toolStripButton8.Name = "toolStripButton8"
        '
        'toolStripButton9
        '
        Me.toolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton9, "toolStripButton9")
        Me.toolStripButton9.Name = "toolStripButton9"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        resources.ApplyResources(Me.toolStripSeparator3, "toolStripSeparator3")
        '
        'toolStripButton10
        '
        Me.toolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton10, "toolStripButton10")
        Me.toolStripButton10.Name = "toolStripButton10"
        '
        'toolStripButton11
        '
        Me.toolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton11, "toolStripButton11")
        Me.toolStripButton11.Name = "toolStripButton11"
        '
        'toolStripButton12
        '
        Me.toolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton12, "toolStripButton12")
        Me.toolStripButton12.Name = "toolStripButton12"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        resources.ApplyResources(Me.toolStripSeparator4, "toolStripSeparator4")
        '
        'toolStripButton13
        '
        Me.toolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton13, "toolStripButton13")
        Me.toolStripButton13.Name = "toolStripButton13"
        '
        'toolStripButton15
        '
        Me.toolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton15, "toolStripButton15")
        Me.toolStripButton15.Name = "toolStripButton15"
        '
        'toolStripButton16
        '
        Me.toolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.toolStripButton16, "toolStripButton16")
        Me.toolStripButton16.Name = "toolStripButton16"
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton14, "ToolStripButton14")
        Me.ToolStripButton14.Name = "ToolStripButton14"
        '
        'menuStrip1
        '
        resources.ApplyResources(Me.menuStrip1, "menuStrip1")
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuInsert, Me.mnuFormat, Me.mnuTable, Me.TabellaComputoToolStripMenuItem1, Me.mnuOptions, Me.mnuHelp})
        Me.menuStrip1.Name = "menuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile_New, Me.mnuFile_Open, Me.RecentFilesToolStripMenuItem, Me.toolStripMenuItem1, Me.mnuFile_Save, Me.mnuFile_SaveAs, Me.mnuFile_Export, Me.menuItem6, Me.mnuFile_PageSetup, Me.mnuFile_PrintPreview, Me.mnuFile_Print, Me.menuItem10, Me.mnuFile_Exit})
        Me.mnuFile.MergeIndex = 0
        Me.mnuFile.Name = "mnuFile"
        resources.ApplyResources(Me.mnuFile, "mnuFile")
        '
        'mnuFile_New
        '
        resources.ApplyResources(Me.mnuFile_New, "mnuFile_New")
        Me.mnuFile_New.Name = "mnuFile_New"
        '
        'mnuFile_Open
        '
        resources.ApplyResources(Me.mnuFile_Open, "mnuFile_Open")
        Me.mnuFile_Open.Name = "mnuFile_Open"
        '
        'RecentFilesToolStripMenuItem
        '
        Me.RecentFilesToolStripMenuItem.Name = "RecentFilesToolStripMenuItem"
        resources.ApplyResources(Me.RecentFilesToolStripMenuItem, "RecentFilesToolStripMenuItem")
        '
        'toolStripMenuItem1
        '
        Me.toolStripMenuItem1.Name = "toolStripMenuItem1"
        resources.ApplyResources(Me.toolStripMenuItem1, "toolStripMenuItem1")
        '
        'mnuFile_Save
        '
        resources.ApplyResources(Me.mnuFile_Save, "mnuFile_Save")
        Me.mnuFile_Save.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuFile_Save.MergeIndex = 1
        Me.mnuFile_Save.Name = "mnuFile_Save"
        '
        'mnuFile_SaveAs
        '
        Me.mnuFile_SaveAs.MergeIndex = 2
        Me.mnuFile_SaveAs.Name = "mnuFile_SaveAs"
        resources.ApplyResources(Me.mnuFile_SaveAs, "mnuFile_SaveAs")
        '
        'mnuFile_Export
        '
        resources.ApplyResources(Me.mnuFile_Export, "mnuFile_Export")
        Me.mnuFile_Export.MergeIndex = 3
        Me.mnuFile_Export.Name = "mnuFile_Export"
        '
        'menuItem6
        '
        Me.menuItem6.MergeIndex = 4
        Me.menuItem6.Name = "menuItem6"
        resources.ApplyResources(Me.menuItem6, "menuItem6")
        '
        'mnuFile_PageSetup
        '
        resources.ApplyResources(Me.mnuFile_PageSetup, "mnuFile_PageSetup")
        Me.mnuFile_PageSetup.MergeIndex = 5
        Me.mnuFile_PageSetup.Name = "mnuFile_PageSetup"
        '
        'mnuFile_PrintPreview
        '
        resources.ApplyResources(Me.mnuFile_PrintPreview, "mnuFile_PrintPreview")
        Me.mnuFile_PrintPreview.MergeIndex = 6
        Me.mnuFile_PrintPreview.Name = "mnuFile_PrintPreview"
        '
        'mnuFile_Print
        '
        resources.ApplyResources(Me.mnuFile_Print, "mnuFile_Print")
        Me.mnuFile_Print.MergeIndex = 7
        Me.mnuFile_Print.Name = "mnuFile_Print"
        '
        'menuItem10
        '
        Me.menuItem10.MergeIndex = 8
        Me.menuItem10.Name = "menuItem10"
        resources.ApplyResources(Me.menuItem10, "menuItem10")
        '
        'mnuFile_Exit
        '
        resources.ApplyResources(Me.mnuFile_Exit, "mnuFile_Exit")
        Me.mnuFile_Exit.Name = "mnuFile_Exit"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit_Undo, Me.mnuEdit_Redo, Me.menuItem4, Me.mnuEdit_Cut, Me.mnuEdit_Copy, Me.mnuEdit_Paste, Me.menuItem9, Me.mnuEdit_Delete, Me.mnuEdit_SelectAll, Me.menuItem13, Me.mnuEdit_Find, Me.mnuEdit_Replace, Me.menuItem16, Me.mnuEdit_Hyperlink, Me.mnuEdit_Target})
        Me.mnuEdit.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuEdit.MergeIndex = 1
        Me.mnuEdit.Name = "mnuEdit"
        resources.ApplyResources(Me.mnuEdit, "mnuEdit")
        '
        'mnuEdit_Undo
        '
        resources.ApplyResources(Me.mnuEdit_Undo, "mnuEdit_Undo")
        Me.mnuEdit_Undo.MergeIndex = 0
        Me.mnuEdit_Undo.Name = "mnuEdit_Undo"
        '
        'mnuEdit_Redo
        '
        resources.ApplyResources(Me.mnuEdit_Redo, "mnuEdit_Redo")
        Me.mnuEdit_Redo.MergeIndex = 1
        Me.mnuEdit_Redo.Name = "mnuEdit_Redo"
        '
        'menuItem4
        '
        Me.menuItem4.MergeIndex = 2
        Me.menuItem4.Name = "menuItem4"
        resources.ApplyResources(Me.menuItem4, "menuItem4")
        '
        'mnuEdit_Cut
        '
        resources.ApplyResources(Me.mnuEdit_Cut, "mnuEdit_Cut")
        Me.mnuEdit_Cut.MergeIndex = 3
        Me.mnuEdit_Cut.Name = "mnuEdit_Cut"
        '
        'mnuEdit_Copy
        '
        resources.ApplyResources(Me.mnuEdit_Copy, "mnuEdit_Copy")
        Me.mnuEdit_Copy.MergeIndex = 4
        Me.mnuEdit_Copy.Name = "mnuEdit_Copy"
        '
        'mnuEdit_Paste
        '
        resources.ApplyResources(Me.mnuEdit_Paste, "mnuEdit_Paste")
        Me.mnuEdit_Paste.MergeIndex = 5
        Me.mnuEdit_Paste.Name = "mnuEdit_Paste"
        '
        'menuItem9
        '
        Me.menuItem9.MergeIndex = 6
        Me.menuItem9.Name = "menuItem9"
        resources.ApplyResources(Me.menuItem9, "menuItem9")
        '
        'mnuEdit_Delete
        '
        resources.ApplyResources(Me.mnuEdit_Delete, "mnuEdit_Delete")
        Me.mnuEdit_Delete.MergeIndex = 7
        Me.mnuEdit_Delete.Name = "mnuEdit_Delete"
        '
        'mnuEdit_SelectAll
        '
        Me.mnuEdit_SelectAll.MergeIndex = 8
        Me.mnuEdit_SelectAll.Name = "mnuEdit_SelectAll"
        resources.ApplyResources(Me.mnuEdit_SelectAll, "mnuEdit_SelectAll")
        '
        'menuItem13
        '
        Me.menuItem13.MergeIndex = 9
        Me.menuItem13.Name = "menuItem13"
        resources.ApplyResources(Me.menuItem13, "menuItem13")
        '
        'mnuEdit_Find
        '
        resources.ApplyResources(Me.mnuEdit_Find, "mnuEdit_Find")
        Me.mnuEdit_Find.MergeIndex = 10
        Me.mnuEdit_Find.Name = "mnuEdit_Find"
        '
        'mnuEdit_Replace
        '
        Me.mnuEdit_Replace.MergeIndex = 11
        Me.mnuEdit_Replace.Name = "mnuEdit_Replace"
        resources.ApplyResources(Me.mnuEdit_Replace, "mnuEdit_Replace")
        '
        'menuItem16
        '
        Me.menuItem16.MergeIndex = 12
        Me.menuItem16.Name = "menuItem16"
        resources.ApplyResources(Me.menuItem16, "menuItem16")
        '
        'mnuEdit_Hyperlink
        '
        resources.ApplyResources(Me.mnuEdit_Hyperlink, "mnuEdit_Hyperlink")
        Me.mnuEdit_Hyperlink.MergeIndex = 13
        Me.mnuEdit_Hyperlink.Name = "mnuEdit_Hyperlink"
        '
        'mnuEdit_Target
        '
        Me.mnuEdit_Target.MergeIndex = 14
        Me.mnuEdit_Target.Name = "mnuEdit_Target"
        resources.ApplyResources(Me.mnuEdit_Target, "mnuEdit_Target")
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView_PageLayout, Me.mnuView_Normal, Me.menuItem8, Me.mnuView_HeadersAndFooters, Me.menuItem12, Me.mnuView_Toolbar, Me.mnuView_ButtonBar, Me.mnuView_StatusBar, Me.mnuView_HorizontalRuler, Me.mnuView_VerticalRuler, Me.menuItem19, Me.mnuView_Zoom})
        Me.mnuView.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuView.MergeIndex = 2
        Me.mnuView.Name = "mnuView"
        resources.ApplyResources(Me.mnuView, "mnuView")
        '
        'mnuView_PageLayout
        '
        Me.mnuView_PageLayout.MergeIndex = 1
        Me.mnuView_PageLayout.Name = "mnuView_PageLayout"
        resources.ApplyResources(Me.mnuView_PageLayout, "mnuView_PageLayout")
        '
        'mnuView_Normal
        '
        Me.mnuView_Normal.MergeIndex = 0
        Me.mnuView_Normal.Name = "mnuView_Normal"
        resources.ApplyResources(Me.mnuView_Normal, "mnuView_Normal")
        '
        'menuItem8
        '
        Me.menuItem8.MergeIndex = 2
        Me.menuItem8.Name = "menuItem8"
        resources.ApplyResources(Me.menuItem8, "menuItem8")
        '
        'mnuView_HeadersAndFooters
        '
        Me.mnuView_HeadersAndFooters.MergeIndex = 3
        Me.mnuView_HeadersAndFooters.Name = "mnuView_HeadersAndFooters"
        resources.ApplyResources(Me.mnuView_HeadersAndFooters, "mnuView_HeadersAndFooters")
        '
        'menuItem12
        '
        Me.menuItem12.MergeIndex = 4
        Me.menuItem12.Name = "menuItem12"
        resources.ApplyResources(Me.menuItem12, "menuItem12")
        '
        'mnuView_Toolbar
        '
        Me.mnuView_Toolbar.MergeIndex = 5
        Me.mnuView_Toolbar.Name = "mnuView_Toolbar"
        resources.ApplyResources(Me.mnuView_Toolbar, "mnuView_Toolbar")
        '
        'mnuView_ButtonBar
        '
        Me.mnuView_ButtonBar.MergeIndex = 6
        Me.mnuView_ButtonBar.Name = "mnuView_ButtonBar"
        resources.ApplyResources(Me.mnuView_ButtonBar, "mnuView_ButtonBar")
        '
        'mnuView_StatusBar
        '
        Me.mnuView_StatusBar.MergeIndex = 7
        Me.mnuView_StatusBar.Name = "mnuView_StatusBar"
        resources.ApplyResources(Me.mnuView_StatusBar, "mnuView_StatusBar")
        '
        'mnuView_HorizontalRuler
        '
        Me.mnuView_HorizontalRuler.MergeIndex = 8
        Me.mnuView_HorizontalRuler.Name = "mnuView_HorizontalRuler"
        resources.ApplyResources(Me.mnuView_HorizontalRuler, "mnuView_HorizontalRuler")
        '
        'mnuView_VerticalRuler
        '
        Me.mnuView_VerticalRuler.MergeIndex = 9
        Me.mnuView_VerticalRuler.Name = "mnuView_VerticalRuler"
        resources.ApplyResources(Me.mnuView_VerticalRuler, "mnuView_VerticalRuler")
        '
        'menuItem19
        '
        Me.menuItem19.MergeIndex = 10
        Me.menuItem19.Name = "menuItem19"
        resources.ApplyResources(Me.menuItem19, "menuItem19")
        '
        'mnuView_Zoom
        '
        Me.mnuView_Zoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView_Zoom_25, Me.mnuView_Zoom_50, Me.mnuView_Zoom_75, Me.mnuView_Zoom_100, Me.mnuView_Zoom_150, Me.mnuView_Zoom_200, Me.mnuView_Zoom_300})
        resources.ApplyResources(Me.mnuView_Zoom, "mnuView_Zoom")
        Me.mnuView_Zoom.MergeIndex = 11
        Me.mnuView_Zoom.Name = "mnuView_Zoom"
        '
        'mnuView_Zoom_25
        '
        Me.mnuView_Zoom_25.MergeIndex = 0
        Me.mnuView_Zoom_25.Name = "mnuView_Zoom_25"
        resources.ApplyResources(Me.mnuView_Zoom_25, "mnuView_Zoom_25")
        '
        'mnuView_Zoom_50
        '
        Me.mnuView_Zoom_50.MergeIndex = 1
        Me.mnuView_Zoom_50.Name = "mnuView_Zoom_50"
        resources.ApplyResources(Me.mnuView_Zoom_50, "mnuView_Zoom_50")
        '
        'mnuView_Zoom_75
        '
        Me.mnuView_Zoom_75.MergeIndex = 2
        Me.mnuView_Zoom_75.Name = "mnuView_Zoom_75"
        resources.ApplyResources(Me.mnuView_Zoom_75, "mnuView_Zoom_75")
        '
        'mnuView_Zoom_100
        '
        Me.mnuView_Zoom_100.MergeIndex = 3
        Me.mnuView_Zoom_100.Name = "mnuView_Zoom_100"
        resources.ApplyResources(Me.mnuView_Zoom_100, "mnuView_Zoom_100")
        '
        'mnuView_Zoom_150
        '
        Me.mnuView_Zoom_150.MergeIndex = 4
        Me.mnuView_Zoom_150.Name = "mnuView_Zoom_150"
        resources.ApplyResources(Me.mnuView_Zoom_150, "mnuView_Zoom_150")
        '
        'mnuView_Zoom_200
        '
        Me.mnuView_Zoom_200.MergeIndex = 5
        Me.mnuView_Zoom_200.Name = "mnuView_Zoom_200"
        resources.ApplyResources(Me.mnuView_Zoom_200, "mnuView_Zoom_200")
        '
        'mnuView_Zoom_300
        '
        Me.mnuView_Zoom_300.MergeIndex = 6
        Me.mnuView_Zoom_300.Name = "mnuView_Zoom_300"
        resources.ApplyResources(Me.mnuView_Zoom_300, "mnuView_Zoom_300")
        '
        'mnuInsert
        '
        Me.mnuInsert.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInsert_File, Me.menuItem3, Me.TabellaComputoToolStripMenuItem, Me.mnuInsert_Image, Me.CampoToolStripMenuItem, Me.mnuInsert_TextFrame, Me.menuItem11, Me.mnuInsert_Hyperlink, Me.mnuInsert_Target, Me.menuItem17, Me.mnuInsert_Section})
        Me.mnuInsert.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuInsert.MergeIndex = 3
        Me.mnuInsert.Name = "mnuInsert"
        resources.ApplyResources(Me.mnuInsert, "mnuInsert")
        '
        'mnuInsert_File
        '
        resources.ApplyResources(Me.mnuInsert_File, "mnuInsert_File")
        Me.mnuInsert_File.MergeIndex = 0
        Me.mnuInsert_File.Name = "mnuInsert_File"
        '
        'menuItem3
        '
        Me.menuItem3.MergeIndex = 1
        Me.menuItem3.Name = "menuItem3"
        resources.ApplyResources(Me.menuItem3, "menuItem3")
        '
        'TabellaComputoToolStripMenuItem
        '
        Me.TabellaComputoToolStripMenuItem.Name = "TabellaComputoToolStripMenuItem"
        resources.ApplyResources(Me.TabellaComputoToolStripMenuItem, "TabellaComputoToolStripMenuItem")
        '
        'mnuInsert_Image
        '
        resources.ApplyResources(Me.mnuInsert_Image, "mnuInsert_Image")
        Me.mnuInsert_Image.MergeIndex = 2
        Me.mnuInsert_Image.Name = "mnuInsert_Image"
        '
        'CampoToolStripMenuItem
        '
        Me.CampoToolStripMenuItem.Name = "CampoToolStripMenuItem"
        resources.ApplyResources(Me.CampoToolStripMenuItem, "CampoToolStripMenuItem")
        '
        'mnuInsert_TextFrame
        '
        resources.ApplyResources(Me.mnuInsert_TextFrame, "mnuInsert_TextFrame")
        Me.mnuInsert_TextFrame.MergeIndex = 3
        Me.mnuInsert_TextFrame.Name = "mnuInsert_TextFrame"
        '
        'menuItem11
        '
        Me.menuItem11.MergeIndex = 4
        Me.menuItem11.Name = "menuItem11"
        resources.ApplyResources(Me.menuItem11, "menuItem11")
        '
        'mnuInsert_Hyperlink
        '
        resources.ApplyResources(Me.mnuInsert_Hyperlink, "mnuInsert_Hyperlink")
        Me.mnuInsert_Hyperlink.MergeIndex = 5
        Me.mnuInsert_Hyperlink.Name = "mnuInsert_Hyperlink"
        '
        'mnuInsert_Target
        '
        Me.mnuInsert_Target.MergeIndex = 6
        Me.mnuInsert_Target.Name = "mnuInsert_Target"
        resources.ApplyResources(Me.mnuInsert_Target, "mnuInsert_Target")
        '
        'menuItem17
        '
        Me.menuItem17.MergeIndex = 7
        Me.menuItem17.Name = "menuItem17"
        resources.ApplyResources(Me.menuItem17, "menuItem17")
        '
        'mnuInsert_Section
        '
        resources.ApplyResources(Me.mnuInsert_Section, "mnuInsert_Section")
        Me.mnuInsert_Section.Name = "mnuInsert_Section"
        '
        'mnuFormat
        '
        Me.mnuFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFormat_Character, Me.mnuFormat_Paragraph, Me.mnuFormat_Tabs, Me.mnuFormat_BulletsAndNumbering, Me.mnuFormat_HeadersAndFooters, Me.mnuFormat_Styles, Me.mnuFormat_Image, Me.mnuFormat_TextFrame, Me.CampoToolStripMenuItem1, Me.mnuFormat_TextFrameMarkerLines, Me.mnuFormat_DocumentTargetMarkers, Me.menuItem20, Me.mnuFormat_TextColor, Me.mnuFormat_TextbackgroundColor, Me.mnuFormat_DocumentBackgroundColor})
        Me.mnuFormat.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuFormat.MergeIndex = 4
        Me.mnuFormat.Name = "mnuFormat"
        resources.ApplyResources(Me.mnuFormat, "mnuFormat")
        '
        'mnuFormat_Character
        '
        resources.ApplyResources(Me.mnuFormat_Character, "mnuFormat_Character")
        Me.mnuFormat_Character.MergeIndex = 0
        Me.mnuFormat_Character.Name = "mnuFormat_Character"
        '
        'mnuFormat_Paragraph
        '
        Me.mnuFormat_Paragraph.MergeIndex = 1
        Me.mnuFormat_Paragraph.Name = "mnuFormat_Paragraph"
        resources.ApplyResources(Me.mnuFormat_Paragraph, "mnuFormat_Paragraph")
        '
        'mnuFormat_Tabs
        '
        Me.mnuFormat_Tabs.MergeIndex = 2
        Me.mnuFormat_Tabs.Name = "mnuFormat_Tabs"
        resources.ApplyResources(Me.mnuFormat_Tabs, "mnuFormat_Tabs")
        '
        'mnuFormat_BulletsAndNumbering
        '
        Me.mnuFormat_BulletsAndNumbering.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFormat_BulletsAndNumbering_Attributes, Me.mnuFormat_BulletsAndNumbering_IncreaseLevel, Me.mnuFormat_BulletsAndNumbering_DecreaseLevel, Me.menuItem28, Me.mnuFormat_BulletsAndNumbering_ArabicNumbers, Me.mnuFormat_BulletsAndNumbering_CapitalLetters, Me.mnuFormat_BulletsAndNumbering_Letters, Me.mnuFormat_BulletsAndNumbering_RomanNumbers, Me.mnuFormat_BulletsAndNumbering_SmallRomanNumbers, Me.mnuFormat_BulletsAndNumbering_Bullets})
        resources.ApplyResources(Me.mnuFormat_BulletsAndNumbering, "mnuFormat_BulletsAndNumbering")
        Me.mnuFormat_BulletsAndNumbering.MergeIndex = 3
        Me.mnuFormat_BulletsAndNumbering.Name = "mnuFormat_BulletsAndNumbering"
        '
        'mnuFormat_BulletsAndNumbering_Attributes
        '
        Me.mnuFormat_BulletsAndNumbering_Attributes.MergeIndex = 0
        Me.mnuFormat_BulletsAndNumbering_Attributes.Name = "mnuFormat_BulletsAndNumbering_Attributes"
        resources.ApplyResources(Me.mnuFormat_BulletsAndNumbering_Attributes, "mnuFormat_BulletsAndNumbering_Attributes")
        '
        'mnuFormat_BulletsAndNumbering_IncreaseLevel
        '
        resources.ApplyResources(Me.mnuFormat_BulletsAndNumbering_IncreaseLevel, "mnuFormat_BulletsAndNumbering_IncreaseLevel")
        Me.mnuFormat_BulletsAndNumbering_IncreaseLevel.MergeIndex = 1
        Me.mnuFormat_BulletsAndNumbering_IncreaseLevel.Name = "mnuFormat_BulletsAndNumbering_IncreaseLevel"
        '
        'mnuFormat_BulletsAndNumbering_DecreaseLevel
        '
        resources.ApplyResources(Me.mnuFormat_BulletsAndNumbering_DecreaseLevel, "mnuFormat_BulletsAndNumbering_DecreaseLevel")
        Me.mnuFormat_BulletsAndNumbering_DecreaseLevel.MergeIndex = 2
        Me.mnuFormat_BulletsAndNumbering_DecreaseLevel.Name = "mnuFormat_BulletsAndNumbering_DecreaseLevel"
        '
        'menuItem28
        '
        Me.menuItem28.MergeIndex = 3
        Me.menuItem28.Name = "menuItem28"
        resources.ApplyResources(Me.menuItem28, "menuItem28")
        '
        'mnuFormat_BulletsAndNumbering_ArabicNumbers
        '
        Me.mnuFormat_BulletsAndNumbering_ArabicNumbers.MergeIndex = 4
        Me.mnuFormat_BulletsAndNumbering_ArabicNumbers.Name = "mnuFormat_BulletsAndNumbering_ArabicNumbers"
        resources.ApplyResources(Me.mnuFormat_BulletsAndNumbering_ArabicNumbers, "mnuFormat_BulletsAndNumbering_ArabicNumbers")
        '
        'mnuFormat_BulletsAndNumbering_CapitalLetters
        '
        Me.mnuFormat_BulletsAndNumbering_CapitalLetters.MergeIndex = 5
        Me.mnuFormat_BulletsAndNumbering_CapitalLetters.Name = "mnuFormat_BulletsAndNumbering_CapitalLetters"
        resources.ApplyResources(Me.mnuFormat_BulletsAndNumbering_CapitalLetters, "mnuFormat_BulletsAndNumbering_CapitalLetters")
        '
        'mnuFormat_BulletsAndNumbering_Letters
        '
        Me.mnuFormat_BulletsAndNumbering_Letters.MergeIndex = 6
        Me.mnuFormat_BulletsAndNumbering_Letters.Name = "mnuFormat_BulletsAndNumbering_Letters"
        resources.ApplyResources(Me.mnuFormat_BulletsAndNumbering_Letters, "mnuFormat_BulletsAndNumbering_Letters")
        '
        'mnuFormat_BulletsAndNumbering_RomanNumbers
        '
        Me.mnuFormat_BulletsAndNumbering_RomanNumbers.MergeIndex = 7
        Me.mnuFormat_BulletsAndNumbering_RomanNumbers.Name = "mnuFormat_BulletsAndNumbering_RomanNumbers"
        resources.ApplyResources(Me.mnuFormat_BulletsAndNumbering_RomanNumbers, "mnuFormat_BulletsAndNumbering_RomanNumbers")
        '
        'mnuFormat_BulletsAndNumbering_SmallRomanNumbers
        '
        Me.mnuFormat_BulletsAndNumbering_SmallRomanNumbers.MergeIndex = 8
        Me.mnuFormat_BulletsAndNumbering_SmallRomanNumbers.Name = "mnuFormat_BulletsAndNumbering_SmallRomanNumbers"
        resources.ApplyResources(Me.mnuFormat_BulletsAndNumbering_SmallRomanNumbers, "mnuFormat_BulletsAndNumbering_SmallRomanNumbers")
        '
        'mnuFormat_BulletsAndNumbering_Bullets
        '
        Me.mnuFormat_BulletsAndNumbering_Bullets.MergeIndex = 9
        Me.mnuFormat_BulletsAndNumbering_Bullets.Name = "mnuFormat_BulletsAndNumbering_Bullets"
        resources.ApplyResources(Me.mnuFormat_BulletsAndNumbering_Bullets, "mnuFormat_BulletsAndNumbering_Bullets")
        '
        'mnuFormat_HeadersAndFooters
        '
        Me.mnuFormat_HeadersAndFooters.Name = "mnuFormat_HeadersAndFooters"
        resources.ApplyResources(Me.mnuFormat_HeadersAndFooters, "mnuFormat_HeadersAndFooters")
        '
        'mnuFormat_Styles
        '
        resources.ApplyResources(Me.mnuFormat_Styles, "mnuFormat_Styles")
        Me.mnuFormat_Styles.MergeIndex = 4
        Me.mnuFormat_Styles.Name = "mnuFormat_Styles"
        '
        'mnuFormat_Image
        '
        resources.ApplyResources(Me.mnuFormat_Image, "mnuFormat_Image")
        Me.mnuFormat_Image.MergeIndex = 6
        Me.mnuFormat_Image.Name = "mnuFormat_Image"
        '
        'mnuFormat_TextFrame
        '
        resources.ApplyResources(Me.mnuFormat_TextFrame, "mnuFormat_TextFrame")
        Me.mnuFormat_TextFrame.MergeIndex = 7
        Me.mnuFormat_TextFrame.Name = "mnuFormat_TextFrame"
        '
        'CampoToolStripMenuItem1
        '
        Me.CampoToolStripMenuItem1.Name = "CampoToolStripMenuItem1"
        resources.ApplyResources(Me.CampoToolStripMenuItem1, "CampoToolStripMenuItem1")
        '
        'mnuFormat_TextFrameMarkerLines
        '
        Me.mnuFormat_TextFrameMarkerLines.Checked = True
        Me.mnuFormat_TextFrameMarkerLines.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuFormat_TextFrameMarkerLines.MergeIndex = 8
        Me.mnuFormat_TextFrameMarkerLines.Name = "mnuFormat_TextFrameMarkerLines"
        resources.ApplyResources(Me.mnuFormat_TextFrameMarkerLines, "mnuFormat_TextFrameMarkerLines")
        '
        'mnuFormat_DocumentTargetMarkers
        '
        Me.mnuFormat_DocumentTargetMarkers.Name = "mnuFormat_DocumentTargetMarkers"
        resources.ApplyResources(Me.mnuFormat_DocumentTargetMarkers, "mnuFormat_DocumentTargetMarkers")
        '
        'menuItem20
        '
        Me.menuItem20.MergeIndex = 9
        Me.menuItem20.Name = "menuItem20"
        resources.ApplyResources(Me.menuItem20, "menuItem20")
        '
        'mnuFormat_TextColor
        '
        resources.ApplyResources(Me.mnuFormat_TextColor, "mnuFormat_TextColor")
        Me.mnuFormat_TextColor.MergeIndex = 10
        Me.mnuFormat_TextColor.Name = "mnuFormat_TextColor"
        '
        'mnuFormat_TextbackgroundColor
        '
        resources.ApplyResources(Me.mnuFormat_TextbackgroundColor, "mnuFormat_TextbackgroundColor")
        Me.mnuFormat_TextbackgroundColor.MergeIndex = 11
        Me.mnuFormat_TextbackgroundColor.Name = "mnuFormat_TextbackgroundColor"
        '
        'mnuFormat_DocumentBackgroundColor
        '
        resources.ApplyResources(Me.mnuFormat_DocumentBackgroundColor, "mnuFormat_DocumentBackgroundColor")
        Me.mnuFormat_DocumentBackgroundColor.MergeIndex = 12
        Me.mnuFormat_DocumentBackgroundColor.Name = "mnuFormat_DocumentBackgroundColor"
        '
        'mnuTable
        '
        Me.mnuTable.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTable_Insert, Me.mnuTable_Delete, Me.mnuTable_Split, Me.mnuTable_Select, Me.mnuTable_GridLines, Me.mnuTable_Properties})
        Me.mnuTable.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuTable.MergeIndex = 5
        Me.mnuTable.Name = "mnuTable"
        resources.ApplyResources(Me.mnuTable, "mnuTable")
        '
        'mnuTable_Insert
        '
        Me.mnuTable_Insert.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTable_Insert_Table, Me.menuItem21, Me.mnuTable_Insert_ColumnToTheLeft, Me.mnuTable_Insert_ColumnToTheRight, Me.menuItem24, Me.mnuTable_Insert_RowAbove, Me.mnuTable_Insert_RowBelow})
        resources.ApplyResources(Me.mnuTable_Insert, "mnuTable_Insert")
        Me.mnuTable_Insert.MergeIndex = 0
        Me.mnuTable_Insert.Name = "mnuTable_Insert"
        '
        'mnuTable_Insert_Table
        '
        Me.mnuTable_Insert_Table.MergeIndex = 0
        Me.mnuTable_Insert_Table.Name = "mnuTable_Insert_Table"
        resources.ApplyResources(Me.mnuTable_Insert_Table, "mnuTable_Insert_Table")
        '
        'menuItem21
        '
        Me.menuItem21.MergeIndex = 1
        Me.menuItem21.Name = "menuItem21"
        resources.ApplyResources(Me.menuItem21, "menuItem21")
        '
        'mnuTable_Insert_ColumnToTheLeft
        '
        Me.mnuTable_Insert_ColumnToTheLeft.MergeIndex = 2
        Me.mnuTable_Insert_ColumnToTheLeft.Name = "mnuTable_Insert_ColumnToTheLeft"
        resources.ApplyResources(Me.mnuTable_Insert_ColumnToTheLeft, "mnuTable_Insert_ColumnToTheLeft")
        '
        'mnuTable_Insert_ColumnToTheRight
        '
        Me.mnuTable_Insert_ColumnToTheRight.MergeIndex = 3
        Me.mnuTable_Insert_ColumnToTheRight.Name = "mnuTable_Insert_ColumnToTheRight"
        resources.ApplyResources(Me.mnuTable_Insert_ColumnToTheRight, "mnuTable_Insert_ColumnToTheRight")
        '
        'menuItem24
        '
        Me.menuItem24.MergeIndex = 4
        Me.menuItem24.Name = "menuItem24"
        resources.ApplyResources(Me.menuItem24, "menuItem24")
        '
        'mnuTable_Insert_RowAbove
        '
        Me.mnuTable_Insert_RowAbove.MergeIndex = 5
        Me.mnuTable_Insert_RowAbove.Name = "mnuTable_Insert_RowAbove"
        resources.ApplyResources(Me.mnuTable_Insert_RowAbove, "mnuTable_Insert_RowAbove")
        '
        'mnuTable_Insert_RowBelow
        '
        Me.mnuTable_Insert_RowBelow.MergeIndex = 6
        Me.mnuTable_Insert_RowBelow.Name = "mnuTable_Insert_RowBelow"
        resources.ApplyResources(Me.mnuTable_Insert_RowBelow, "mnuTable_Insert_RowBelow")
        '
        'mnuTable_Delete
        '
        Me.mnuTable_Delete.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTable_Delete_Table, Me.mnuTable_Delete_Column, Me.mnuTable_Delete_Rows})
        resources.ApplyResources(Me.mnuTable_Delete, "mnuTable_Delete")
        Me.mnuTable_Delete.MergeIndex = 1
        Me.mnuTable_Delete.Name = "mnuTable_Delete"
        '
        'mnuTable_Delete_Table
        '
        Me.mnuTable_Delete_Table.MergeIndex = 0
        Me.mnuTable_Delete_Table.Name = "mnuTable_Delete_Table"
        resources.ApplyResources(Me.mnuTable_Delete_Table, "mnuTable_Delete_Table")
        '
        'mnuTable_Delete_Column
        '
        Me.mnuTable_Delete_Column.MergeIndex = 1
        Me.mnuTable_Delete_Column.Name = "mnuTable_Delete_Column"
        resources.ApplyResources(Me.mnuTable_Delete_Column, "mnuTable_Delete_Column")
        '
        'mnuTable_Delete_Rows
        '
        Me.mnuTable_Delete_Rows.MergeIndex = 2
        Me.mnuTable_Delete_Rows.Name = "mnuTable_Delete_Rows"
        resources.ApplyResources(Me.mnuTable_Delete_Rows, "mnuTable_Delete_Rows")
        '
        'mnuTable_Split
        '
        Me.mnuTable_Split.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTable_Split_Above, Me.mnuTable_Split_Below})
        resources.ApplyResources(Me.mnuTable_Split, "mnuTable_Split")
        Me.mnuTable_Split.MergeIndex = 2
        Me.mnuTable_Split.Name = "mnuTable_Split"
        '
        'mnuTable_Split_Above
        '
        Me.mnuTable_Split_Above.MergeIndex = 0
        Me.mnuTable_Split_Above.Name = "mnuTable_Split_Above"
        resources.ApplyResources(Me.mnuTable_Split_Above, "mnuTable_Split_Above")
        '
        'mnuTable_Split_Below
        '
        Me.mnuTable_Split_Below.MergeIndex = 1
        Me.mnuTable_Split_Below.Name = "mnuTable_Split_Below"
        resources.ApplyResources(Me.mnuTable_Split_Below, "mnuTable_Split_Below")
        '
        'mnuTable_Select
        '
        Me.mnuTable_Select.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTable_Select_Table, Me.mnuTable_Select_Row, Me.mnuTable_Select_Cell})
        Me.mnuTable_Select.MergeIndex = 3
        Me.mnuTable_Select.Name = "mnuTable_Select"
        resources.ApplyResources(Me.mnuTable_Select, "mnuTable_Select")
        '
        'mnuTable_Select_Table
        '
        Me.mnuTable_Select_Table.MergeIndex = 0
        Me.mnuTable_Select_Table.Name = "mnuTable_Select_Table"
        resources.ApplyResources(Me.mnuTable_Select_Table, "mnuTable_Select_Table")
        '
        'mnuTable_Select_Row
        '
        Me.mnuTable_Select_Row.MergeIndex = 1
        Me.mnuTable_Select_Row.Name = "mnuTable_Select_Row"
        resources.ApplyResources(Me.mnuTable_Select_Row, "mnuTable_Select_Row")
        '
        'mnuTable_Select_Cell
        '
        Me.mnuTable_Select_Cell.MergeIndex = 2
        Me.mnuTable_Select_Cell.Name = "mnuTable_Select_Cell"
        resources.ApplyResources(Me.mnuTable_Select_Cell, "mnuTable_Select_Cell")
        '
        'mnuTable_GridLines
        '
        Me.mnuTable_GridLines.MergeIndex = 4
        Me.mnuTable_GridLines.Name = "mnuTable_GridLines"
        resources.ApplyResources(Me.mnuTable_GridLines, "mnuTable_GridLines")
        '
        'mnuTable_Properties
        '
        resources.ApplyResources(Me.mnuTable_Properties, "mnuTable_Properties")
        Me.mnuTable_Properties.MergeIndex = 5
        Me.mnuTable_Properties.Name = "mnuTable_Properties"
        '
        'TabellaComputoToolStripMenuItem1
        '
        Me.TabellaComputoToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InserisciToolStripMenuItem1, Me.CancellaToolStripMenuItem1, Me.ProprietàToolStripMenuItem, Me.FormattaAutomaticamenteToolStripMenuItem})
        Me.TabellaComputoToolStripMenuItem1.Name = "TabellaComputoToolStripMenuItem1"
        resources.ApplyResources(Me.TabellaComputoToolStripMenuItem1, "TabellaComputoToolStripMenuItem1")
        '
        'InserisciToolStripMenuItem1
        '
        Me.InserisciToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IntestazioneColonneToolStripMenuItem1, Me.RigaDiCalcoloToolStripMenuItem, Me.RigavuotaToolStripMenuItem, Me.RigacommentoToolStripMenuItem})
        Me.InserisciToolStripMenuItem1.Name = "InserisciToolStripMenuItem1"
        resources.ApplyResources(Me.InserisciToolStripMenuItem1, "InserisciToolStripMenuItem1")
        '
        'IntestazioneColonneToolStripMenuItem1
        '
        Me.IntestazioneColonneToolStripMenuItem1.Name = "IntestazioneColonneToolStripMenuItem1"
        resources.ApplyResources(Me.IntestazioneColonneToolStripMenuItem1, "IntestazioneColonneToolStripMenuItem1")
        '
        'RigaDiCalcoloToolStripMenuItem
        '
        Me.RigaDiCalcoloToolStripMenuItem.Name = "RigaDiCalcoloToolStripMenuItem"
        resources.ApplyResources(Me.RigaDiCalcoloToolStripMenuItem, "RigaDiCalcoloToolStripMenuItem")
        '
        'RigavuotaToolStripMenuItem
        '
        Me.RigavuotaToolStripMenuItem.Name = "RigavuotaToolStripMenuItem"
        resources.ApplyResources(Me.RigavuotaToolStripMenuItem, "RigavuotaToolStripMenuItem")
        '
        'RigacommentoToolStripMenuItem
        '
        Me.RigacommentoToolStripMenuItem.Name = "RigacommentoToolStripMenuItem"
        resources.ApplyResources(Me.RigacommentoToolStripMenuItem, "RigacommentoToolStripMenuItem")
        '
        'CancellaToolStripMenuItem1
        '
        Me.CancellaToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TabellaToolStripMenuItem, Me.RigaToolStripMenuItem})
        Me.CancellaToolStripMenuItem1.Name = "CancellaToolStripMenuItem1"
        resources.ApplyResources(Me.CancellaToolStripMenuItem1, "CancellaToolStripMenuItem1")
        '
        'TabellaToolStripMenuItem
        '
        Me.TabellaToolStripMenuItem.Name = "TabellaToolStripMenuItem"
        resources.ApplyResources(Me.TabellaToolStripMenuItem, "TabellaToolStripMenuItem")
        '
        'RigaToolStripMenuItem
        '
        Me.RigaToolStripMenuItem.Name = "RigaToolStripMenuItem"
        resources.ApplyResources(Me.RigaToolStripMenuItem, "RigaToolStripMenuItem")
        '
        'ProprietàToolStripMenuItem
        '
        Me.ProprietàToolStripMenuItem.Name = "ProprietàToolStripMenuItem"
        resources.ApplyResources(Me.ProprietàToolStripMenuItem, "ProprietàToolStripMenuItem")
        '
        'FormattaAutomaticamenteToolStripMenuItem
        '
        Me.FormattaAutomaticamenteToolStripMenuItem.Name = "FormattaAutomaticamenteToolStripMenuItem"
        resources.ApplyResources(Me.FormattaAutomaticamenteToolStripMenuItem, "FormattaAutomaticamenteToolStripMenuItem")
        '
        'mnuOptions
        '
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptions_HTML, Me.mnuOptions_PDF})
        Me.mnuOptions.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuOptions.MergeIndex = 6
        Me.mnuOptions.Name = "mnuOptions"
        resources.ApplyResources(Me.mnuOptions, "mnuOptions")
        '
        'mnuOptions_HTML
        '
        resources.ApplyResources(Me.mnuOptions_HTML, "mnuOptions_HTML")
        Me.mnuOptions_HTML.MergeIndex = 0
        Me.mnuOptions_HTML.Name = "mnuOptions_HTML"
        '
        'mnuOptions_PDF
        '
        resources.ApplyResources(Me.mnuOptions_PDF, "mnuOptions_PDF")
        Me.mnuOptions_PDF.MergeIndex = 1
        Me.mnuOptions_PDF.Name = "mnuOptions_PDF"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp_AboutTXTextControlWords})
        Me.mnuHelp.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuHelp.MergeIndex = 8
        Me.mnuHelp.Name = "mnuHelp"
        resources.ApplyResources(Me.mnuHelp, "mnuHelp")
        '
        'mnuHelp_AboutTXTextControlWords
        '
        resources.ApplyResources(Me.mnuHelp_AboutTXTextControlWords, "mnuHelp_AboutTXTextControlWords")
        Me.mnuHelp_AboutTXTextControlWords.MergeIndex = 0
        Me.mnuHelp_AboutTXTextControlWords.Name = "mnuHelp_AboutTXTextControlWords"
        '
        'ContextMenu_TextFrames
        '
        resources.ApplyResources(Me.ContextMenu_TextFrames, "ContextMenu_TextFrames")
        Me.ContextMenu_TextFrames.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextMenu_TextFrames_Cut, Me.ContextMenu_TextFrames_Copy, Me.ContextMenu_TextFrames_Paste, Me.ContextMenu_TextFrames_FormatTextFrame})
        Me.ContextMenu_TextFrames.Name = "ContextMenu_TextFrames"
        '
        'ContextMenu_TextFrames_Cut
        '
        Me.ContextMenu_TextFrames_Cut.MergeIndex = 0
        Me.ContextMenu_TextFrames_Cut.Name = "ContextMenu_TextFrames_Cut"
        resources.ApplyResources(Me.ContextMenu_TextFrames_Cut, "ContextMenu_TextFrames_Cut")
        '
        'ContextMenu_TextFrames_Copy
        '
        Me.ContextMenu_TextFrames_Copy.MergeIndex = 1
        Me.ContextMenu_TextFrames_Copy.Name = "ContextMenu_TextFrames_Copy"
        resources.ApplyResources(Me.ContextMenu_TextFrames_Copy, "ContextMenu_TextFrames_Copy")
        '
        'ContextMenu_TextFrames_Paste
        '
        Me.ContextMenu_TextFrames_Paste.MergeIndex = 2
        Me.ContextMenu_TextFrames_Paste.Name = "ContextMenu_TextFrames_Paste"
        resources.ApplyResources(Me.ContextMenu_TextFrames_Paste, "ContextMenu_TextFrames_Paste")
        '
        'ContextMenu_TextFrames_FormatTextFrame
        '
        Me.ContextMenu_TextFrames_FormatTextFrame.MergeIndex = 4
        Me.ContextMenu_TextFrames_FormatTextFrame.Name = "ContextMenu_TextFrames_FormatTextFrame"
        resources.ApplyResources(Me.ContextMenu_TextFrames_FormatTextFrame, "ContextMenu_TextFrames_FormatTextFrame")
        '
        'ContextMenu_Images
        '
        resources.ApplyResources(Me.ContextMenu_Images, "ContextMenu_Images")
        Me.ContextMenu_Images.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextMenu_Images_Cut, Me.ContextMenu_Images_Copy, Me.ContextMenu_Images_Paste, Me.menuItem2, Me.ContextMenu_Images_FormatImage})
        Me.ContextMenu_Images.Name = "ContextMenu_Images"
        '
        'ContextMenu_Images_Cut
        '
        Me.ContextMenu_Images_Cut.MergeIndex = 0
        Me.ContextMenu_Images_Cut.Name = "ContextMenu_Images_Cut"
        resources.ApplyResources(Me.ContextMenu_Images_Cut, "ContextMenu_Images_Cut")
        '
        'ContextMenu_Images_Copy
        '
        Me.ContextMenu_Images_Copy.MergeIndex = 1
        Me.ContextMenu_Images_Copy.Name = "ContextMenu_Images_Copy"
        resources.ApplyResources(Me.ContextMenu_Images_Copy, "ContextMenu_Images_Copy")
        '
        'ContextMenu_Images_Paste
        '
        Me.ContextMenu_Images_Paste.MergeIndex = 2
        Me.ContextMenu_Images_Paste.Name = "ContextMenu_Images_Paste"
        resources.ApplyResources(Me.ContextMenu_Images_Paste, "ContextMenu_Images_Paste")
        '
        'menuItem2
        '
        Me.menuItem2.MergeIndex = 3
        Me.menuItem2.Name = "menuItem2"
        resources.ApplyResources(Me.menuItem2, "menuItem2")
        '
        'ContextMenu_Images_FormatImage
        '
        Me.ContextMenu_Images_FormatImage.MergeIndex = 4
        Me.ContextMenu_Images_FormatImage.Name = "ContextMenu_Images_FormatImage"
        resources.ApplyResources(Me.ContextMenu_Images_FormatImage, "ContextMenu_Images_FormatImage")
        '
        'ContextMenu_Text
        '
        resources.ApplyResources(Me.ContextMenu_Text, "ContextMenu_Text")
        Me.ContextMenu_Text.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextMenu_Text_Cut, Me.ContextMenu_Text_Copy, Me.ContextMenu_Text_Paste, Me.ContextMenu_Text_Character, Me.ContextMenu_Text_Paragraph, Me.ContextMenu_Text_BulletsAndNumbering, Me.menuItem1, Me.ContextMenu_Text_InsertTable, Me.ContextMenu_Text_TableProperties})
        Me.ContextMenu_Text.Name = "ContextMenu_Text"
        '
        'ContextMenu_Text_Cut
        '
        Me.ContextMenu_Text_Cut.MergeIndex = 0
        Me.ContextMenu_Text_Cut.Name = "ContextMenu_Text_Cut"
        resources.ApplyResources(Me.ContextMenu_Text_Cut, "ContextMenu_Text_Cut")
        '
        'ContextMenu_Text_Copy
        '
        Me.ContextMenu_Text_Copy.MergeIndex = 1
        Me.ContextMenu_Text_Copy.Name = "ContextMenu_Text_Copy"
        resources.ApplyResources(Me.ContextMenu_Text_Copy, "ContextMenu_Text_Copy")
        '
        'ContextMenu_Text_Paste
        '
        Me.ContextMenu_Text_Paste.MergeIndex = 2
        Me.ContextMenu_Text_Paste.Name = "ContextMenu_Text_Paste"
        resources.ApplyResources(Me.ContextMenu_Text_Paste, "ContextMenu_Text_Paste")
        '
        'ContextMenu_Text_Character
        '
        Me.ContextMenu_Text_Character.MergeIndex = 4
        Me.ContextMenu_Text_Character.Name = "ContextMenu_Text_Character"
        resources.ApplyResources(Me.ContextMenu_Text_Character, "ContextMenu_Text_Character")
        '
        'ContextMenu_Text_Paragraph
        '
        Me.ContextMenu_Text_Paragraph.MergeIndex = 5
        Me.ContextMenu_Text_Paragraph.Name = "ContextMenu_Text_Paragraph"
        resources.ApplyResources(Me.ContextMenu_Text_Paragraph, "ContextMenu_Text_Paragraph")
        '
        'ContextMenu_Text_BulletsAndNumbering
        '
        Me.ContextMenu_Text_BulletsAndNumbering.MergeIndex = 6
        Me.ContextMenu_Text_BulletsAndNumbering.Name = "ContextMenu_Text_BulletsAndNumbering"
        resources.ApplyResources(Me.ContextMenu_Text_BulletsAndNumbering, "ContextMenu_Text_BulletsAndNumbering")
        '
        'menuItem1
        '
        Me.menuItem1.MergeIndex = 7
        Me.menuItem1.Name = "menuItem1"
        resources.ApplyResources(Me.menuItem1, "menuItem1")
        '
        'ContextMenu_Text_InsertTable
        '
        Me.ContextMenu_Text_InsertTable.MergeIndex = 8
        Me.ContextMenu_Text_InsertTable.Name = "ContextMenu_Text_InsertTable"
        resources.ApplyResources(Me.ContextMenu_Text_InsertTable, "ContextMenu_Text_InsertTable")
        '
        'ContextMenu_Text_TableProperties
        '
        Me.ContextMenu_Text_TableProperties.MergeIndex = 9
        Me.ContextMenu_Text_TableProperties.Name = "ContextMenu_Text_TableProperties"
        resources.ApplyResources(Me.ContextMenu_Text_TableProperties, "ContextMenu_Text_TableProperties")
        '
        'ContextMenu_Computo
        '
        resources.ApplyResources(Me.ContextMenu_Computo, "ContextMenu_Computo")
        Me.ContextMenu_Computo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InserisciToolStripMenuItem, Me.CancellaToolStripMenuItem})
        Me.ContextMenu_Computo.Name = "ContextMenu_Computo"
        '
        'InserisciToolStripMenuItem
        '
        Me.InserisciToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IntestazioneColonneToolStripMenuItem, Me.ToolStripSeparator7, Me.RigaCalcoloToolStripMenuItem, Me.TitoloToolStripMenuItem, Me.ToolStripSeparator5, Me.VoceImmediataToolStripMenuItem, Me.ToolStripSeparator6, Me.TotaleToolStripMenuItem})
        Me.InserisciToolStripMenuItem.Name = "InserisciToolStripMenuItem"
        resources.ApplyResources(Me.InserisciToolStripMenuItem, "InserisciToolStripMenuItem")
        '
        'IntestazioneColonneToolStripMenuItem
        '
        Me.IntestazioneColonneToolStripMenuItem.Name = "IntestazioneColonneToolStripMenuItem"
        resources.ApplyResources(Me.IntestazioneColonneToolStripMenuItem, "IntestazioneColonneToolStripMenuItem")
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'RigaCalcoloToolStripMenuItem
        '
        Me.RigaCalcoloToolStripMenuItem.Name = "RigaCalcoloToolStripMenuItem"
        resources.ApplyResources(Me.RigaCalcoloToolStripMenuItem, "RigaCalcoloToolStripMenuItem")
        '
        'TitoloToolStripMenuItem
        '
        Me.TitoloToolStripMenuItem.Name = "TitoloToolStripMenuItem"
        resources.ApplyResources(Me.TitoloToolStripMenuItem, "TitoloToolStripMenuItem")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'VoceImmediataToolStripMenuItem
        '
        Me.VoceImmediataToolStripMenuItem.Name = "VoceImmediataToolStripMenuItem"
        resources.ApplyResources(Me.VoceImmediataToolStripMenuItem, "VoceImmediataToolStripMenuItem")
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'TotaleToolStripMenuItem
        '
        Me.TotaleToolStripMenuItem.Name = "TotaleToolStripMenuItem"
        resources.ApplyResources(Me.TotaleToolStripMenuItem, "TotaleToolStripMenuItem")
        '
        'CancellaToolStripMenuItem
        '
        Me.CancellaToolStripMenuItem.Name = "CancellaToolStripMenuItem"
        resources.ApplyResources(Me.CancellaToolStripMenuItem, "CancellaToolStripMenuItem")
        '
        'frmMain
        '
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.toolStripContainer1)
        Me.Controls.Add(Me.menuStrip1)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "LastWindowPos", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Location = My.MySettings.Default.LastWindowPos
        Me.MainMenuStrip = Me.menuStrip1
        Me.Name = "frmMain"
        Me.ShowIcon = False
        Me.toolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.toolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.toolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.toolStripContainer1.ResumeLayout(False)
        Me.toolStripContainer1.PerformLayout()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.menuStrip1.ResumeLayout(False)
        Me.menuStrip1.PerformLayout()
        Me.ContextMenu_TextFrames.ResumeLayout(False)
        Me.ContextMenu_Images.ResumeLayout(False)
        Me.ContextMenu_Text.ResumeLayout(False)
        Me.ContextMenu_Computo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
