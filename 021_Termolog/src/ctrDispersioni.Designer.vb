Partial Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrDispersioni))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.SplitContainerStrutture = New System.Windows.Forms.SplitContainer()
        Me.trvStruR = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AggiungiAllaTabellaDelleDispersioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AggiornaElencoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaStrutturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button4 = New System.Windows.Forms.Button()
        Me.txtCercaGenerale = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnAggiungi = New System.Windows.Forms.ToolStripButton()
        Me.btnModifica = New System.Windows.Forms.ToolStripButton()
        Me.btnInserisciInTabella = New System.Windows.Forms.ToolStripButton()
        Me.pctAnteprima = New System.Windows.Forms.PictureBox()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv_Tabellare = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.GridDispersioni = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabPageAdv_TabellareGrafico = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelFind = New System.Windows.Forms.Panel()
        Me.lblContaDispersioni = New System.Windows.Forms.Label()
        Me.btnFindNext = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFind = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.BarItem1 = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.BarItem2 = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.TabPageAdv2 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv3 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.Ig1 = New TERMOLOG.IG.IG()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainerStrutture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerStrutture.Panel1.SuspendLayout()
        Me.SplitContainerStrutture.Panel2.SuspendLayout()
        Me.SplitContainerStrutture.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.pctAnteprima, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.TabPageAdv_Tabellare.SuspendLayout()
        CType(Me.GridDispersioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFind.SuspendLayout()
        Me.TabPageAdv2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerStrutture
        '
        resources.ApplyResources(Me.SplitContainerStrutture, "SplitContainerStrutture")
        Me.SplitContainerStrutture.Name = "SplitContainerStrutture"
        '
        'SplitContainerStrutture.Panel1
        '
        Me.SplitContainerStrutture.Panel1.Controls.Add(Me.trvStruR)
        Me.SplitContainerStrutture.Panel1.Controls.Add(Me.Button4)
        Me.SplitContainerStrutture.Panel1.Controls.Add(Me.txtCercaGenerale)
        Me.SplitContainerStrutture.Panel1.Controls.Add(Me.ToolStrip2)
        '
        'SplitContainerStrutture.Panel2
        '
        Me.SplitContainerStrutture.Panel2.Controls.Add(Me.pctAnteprima)
        Me.SplitContainerStrutture.Panel2Collapsed = True
        '
        'trvStruR
        '
        Me.trvStruR.AllowDrop = True
        Me.trvStruR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.trvStruR.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.trvStruR, "trvStruR")
        Me.trvStruR.FullRowSelect = True
        Me.trvStruR.HideSelection = False
        Me.trvStruR.ImageList = Me.ImageList2
        Me.trvStruR.ItemHeight = fld_codice
        Me.trvStruR.Name = "trvStruR"
        Me.ToolTip1.SetToolTip(Me.trvStruR, resources.GetString("trvStruR.ToolTip"))
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AggiungiAllaTabellaDelleDispersioniToolStripMenuItem, Me.ToolStripMenuItem1, Me.AggiornaElencoToolStripMenuItem, Me.ModificaStrutturaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'AggiungiAllaTabellaDelleDispersioniToolStripMenuItem
        '
        Me.AggiungiAllaTabellaDelleDispersioniToolStripMenuItem.Image = My.Resources.Resources._112_RightArrowLong_Grey_16x16_72
        Me.AggiungiAllaTabellaDelleDispersioniToolStripMenuItem.Name = "AggiungiAllaTabellaDelleDispersioniToolStripMenuItem"
        resources.ApplyResources(Me.AggiungiAllaTabellaDelleDispersioniToolStripMenuItem, "AggiungiAllaTabellaDelleDispersioniToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'AggiornaElencoToolStripMenuItem
        '
        Me.AggiornaElencoToolStripMenuItem.Image = My.Resources.Resources.RefreshArrow_Green_16x16_72
        Me.AggiornaElencoToolStripMenuItem.Name = "AggiornaElencoToolStripMenuItem"
        resources.ApplyResources(Me.AggiornaElencoToolStripMenuItem, "AggiornaElencoToolStripMenuItem")
        '
        'ModificaStrutturaToolStripMenuItem
        '
        resources.ApplyResources(Me.ModificaStrutturaToolStripMenuItem, "ModificaStrutturaToolStripMenuItem")
        Me.ModificaStrutturaToolStripMenuItem.Name = "ModificaStrutturaToolStripMenuItem"
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "apri.png")
        Me.ImageList2.Images.SetKeyName(1, "precalcolate_16.png")
        Me.ImageList2.Images.SetKeyName(2, "vetri_16.png")
        Me.ImageList2.Images.SetKeyName(3, "copertura_16.png")
        Me.ImageList2.Images.SetKeyName(4, "finestra_16.png")
        Me.ImageList2.Images.SetKeyName(5, "parete_16.png")
        Me.ImageList2.Images.SetKeyName(6, "pavimento_16.png")
        Me.ImageList2.Images.SetKeyName(7, "ponte_oriz_16.png")
        Me.ImageList2.Images.SetKeyName(8, "porta_16.png")
        Me.ImageList2.Images.SetKeyName(9, "soffitto_16.png")
        Me.ImageList2.Images.SetKeyName(fld_idStruttura, "tramezzo_16.png")
        Me.ImageList2.Images.SetKeyName(fld_schermo, "generica_TV.png")
        Me.ImageList2.Images.SetKeyName(12, "ostacolo_24.png")
        Me.ImageList2.Images.SetKeyName(fld_GUIDApporti, "aggetto_oriz_24.png")
        Me.ImageList2.Images.SetKeyName(fld_GUIDGrafica, "aggetto_vert_24.png")
        Me.ImageList2.Images.SetKeyName(15, "cassonetto_16.png")
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.Image = My.Resources.Resources.APRIECHIUDI2
        Me.Button4.Name = "Button4"
        Me.ToolTip1.SetToolTip(Me.Button4, resources.GetString("Button4.ToolTip"))
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtCercaGenerale
        '
        Me.txtCercaGenerale.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtCercaGenerale.AutoCompleteCustomSource"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource1"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource2"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource3"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource4"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource5"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource6"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource7"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource8"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource9"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource10"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource11"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource12")})
        Me.txtCercaGenerale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCercaGenerale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCercaGenerale.BackColor = System.Drawing.Color.White
        Me.txtCercaGenerale.Border.Class = "TextBoxBorder"
        Me.txtCercaGenerale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCercaGenerale.ButtonCustom.Image = CType(resources.GetObject("txtCercaGenerale.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtCercaGenerale.ButtonCustom.Visible = True
        Me.txtCercaGenerale.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCercaGenerale, "txtCercaGenerale")
        Me.txtCercaGenerale.ForeColor = System.Drawing.Color.Black
        Me.txtCercaGenerale.Name = "txtCercaGenerale"
        Me.ToolTip1.SetToolTip(Me.txtCercaGenerale, resources.GetString("txtCercaGenerale.ToolTip"))
        '
        'ToolStrip2
        '
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRefresh, Me.btnAggiungi, Me.btnModifica, Me.btnInserisciInTabella})
        Me.ToolStrip2.Name = "ToolStrip2"
        '
        'btnRefresh
        '
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.Image = My.Resources.Resources.RefreshArrow_Green_16x16_72
        Me.btnRefresh.Name = "btnRefresh"
        '
        'btnAggiungi
        '
        resources.ApplyResources(Me.btnAggiungi, "btnAggiungi")
        Me.btnAggiungi.Name = "btnAggiungi"
        '
        'btnModifica
        '
        resources.ApplyResources(Me.btnModifica, "btnModifica")
        Me.btnModifica.Name = "btnModifica"
        '
        'btnInserisciInTabella
        '
        Me.btnInserisciInTabella.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        resources.ApplyResources(Me.btnInserisciInTabella, "btnInserisciInTabella")
        Me.btnInserisciInTabella.Image = My.Resources.Resources._112_RightArrowLong_Grey_16x16_72
        Me.btnInserisciInTabella.Name = "btnInserisciInTabella"
        '
        'pctAnteprima
        '
        Me.pctAnteprima.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pctAnteprima, "pctAnteprima")
        Me.pctAnteprima.Name = "pctAnteprima"
        Me.pctAnteprima.TabStop = False
        '
        'SplitContainerMain
        '
        resources.ApplyResources(Me.SplitContainerMain, "SplitContainerMain")
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.SplitContainerStrutture)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.TabControlAdv1)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelFind)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.Button2)
        '
        'TabControlAdv1
        '
        resources.ApplyResources(Me.TabControlAdv1, "TabControlAdv1")
        Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.AdjustTopGap = 1
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(623, 489)
        Me.TabControlAdv1.BorderVisible = True
        Me.TabControlAdv1.BorderWidth = 1
        Me.TabControlAdv1.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseTabOnMiddleClick = False
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv_Tabellare)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv_TabellareGrafico)
        Me.TabControlAdv1.DisableInactivePageImage = True
        Me.TabControlAdv1.InactiveTabColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.TabControlAdv1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Black
        Me.TabControlAdv1.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv1.ShowSeparator = False
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        Me.TabControlAdv1.ThemeName = "TabRendererDockingWhidbey"
        '
        'TabPageAdv_Tabellare
        '
        Me.TabPageAdv_Tabellare.Controls.Add(Me.GridDispersioni)
        Me.TabPageAdv_Tabellare.Image = Nothing
        Me.TabPageAdv_Tabellare.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv_Tabellare.IsTransparent = True
        resources.ApplyResources(Me.TabPageAdv_Tabellare, "TabPageAdv_Tabellare")
        Me.TabPageAdv_Tabellare.Name = "TabPageAdv_Tabellare"
        Me.TabPageAdv_Tabellare.ShowCloseButton = True
        Me.TabPageAdv_Tabellare.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdv_Tabellare.ThemesEnabled = False
        '
        'GridDispersioni
        '
        Me.GridDispersioni.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.GridDispersioni.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.BorderMargins.Left = 0
        GridBaseStyle4.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle4.StyleInfo.CellAppearance = Syncfusion.Windows.Forms.Grid.GridCellAppearance.Flat
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridDispersioni.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridDispersioni.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridDispersioni.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.OleDataSource) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.OleDropTarget) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridDispersioni.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridDispersioni.DefaultRowHeight = fld_nota
        resources.ApplyResources(Me.GridDispersioni, "GridDispersioni")
        Me.GridDispersioni.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        Me.GridDispersioni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridDispersioni.Name = "GridDispersioni"
        Me.GridDispersioni.OptimizeInsertRemoveCells = True
        Me.GridDispersioni.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, fld_AreaDetratta)})
        Me.GridDispersioni.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAllCells
        Me.GridDispersioni.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.ImmediateLost
        Me.GridDispersioni.SmartSizeBox = False
        '
        'TabPageAdv_TabellareGrafico
        '
        Me.TabPageAdv_TabellareGrafico.Image = Nothing
        Me.TabPageAdv_TabellareGrafico.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv_TabellareGrafico, "TabPageAdv_TabellareGrafico")
        Me.TabPageAdv_TabellareGrafico.Name = "TabPageAdv_TabellareGrafico"
        Me.TabPageAdv_TabellareGrafico.ShowCloseButton = True
        Me.TabPageAdv_TabellareGrafico.ThemesEnabled = False
        '
        'PanelFind
        '
        Me.PanelFind.Controls.Add(Me.lblContaDispersioni)
        Me.PanelFind.Controls.Add(Me.btnFindNext)
        Me.PanelFind.Controls.Add(Me.Label1)
        Me.PanelFind.Controls.Add(Me.txtFind)
        resources.ApplyResources(Me.PanelFind, "PanelFind")
        Me.PanelFind.Name = "PanelFind"
        '
        'lblContaDispersioni
        '
        resources.ApplyResources(Me.lblContaDispersioni, "lblContaDispersioni")
        Me.lblContaDispersioni.Name = "lblContaDispersioni"
        '
        'btnFindNext
        '
        Me.btnFindNext.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnFindNext, "btnFindNext")
        Me.btnFindNext.Name = "btnFindNext"
        Me.ToolTip1.SetToolTip(Me.btnFindNext, resources.GetString("btnFindNext.ToolTip"))
        Me.btnFindNext.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtFind
        '
        Me.txtFind.BackColor = System.Drawing.Color.White
        Me.txtFind.Border.Class = "TextBoxBorder"
        Me.txtFind.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtFind.ButtonCustom.Visible = True
        Me.txtFind.DisabledBackColor = System.Drawing.Color.White
        Me.txtFind.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtFind, "txtFind")
        Me.txtFind.Name = "txtFind"
        Me.txtFind.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtFind, resources.GetString("txtFind.ToolTip"))
        Me.txtFind.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.Image = My.Resources.Resources.apriechiudi
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'BarItem1
        '
        Me.BarItem1.BarName = "BarItem1"
        Me.BarItem1.ID = "BarItem"
        Me.BarItem1.ShowToolTipInPopUp = False
        Me.BarItem1.SizeToFit = True
        '
        'BarItem2
        '
        Me.BarItem2.BarName = "BarItem2"
        Me.BarItem2.ID = "BarItem"
        Me.BarItem2.ShowToolTipInPopUp = False
        Me.BarItem2.SizeToFit = True
        '
        'TabPageAdv2
        '
        resources.ApplyResources(Me.TabPageAdv2, "TabPageAdv2")
        Me.TabPageAdv2.BackColor = System.Drawing.Color.White
        Me.TabPageAdv2.Controls.Add(Me.Label2)
        Me.TabPageAdv2.Image = Nothing
        Me.TabPageAdv2.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv2.Name = "TabPageAdv2"
        Me.TabPageAdv2.ShowCloseButton = True
        Me.TabPageAdv2.ThemesEnabled = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "tabella_16.png")
        Me.ImageList1.Images.SetKeyName(1, "disegno_16.png")
        Me.ImageList1.Images.SetKeyName(2, "luna.png")
        Me.ImageList1.Images.SetKeyName(3, "sole.png")
        Me.ImageList1.Images.SetKeyName(4, "sole_nuvola.png")
        Me.ImageList1.Images.SetKeyName(5, "zone_16.png")
        '
        'TabPageAdv1
        '
        resources.ApplyResources(Me.TabPageAdv1, "TabPageAdv1")
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.ShowCloseButton = True
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'TabPageAdv3
        '
        resources.ApplyResources(Me.TabPageAdv3, "TabPageAdv3")
        Me.TabPageAdv3.Image = Nothing
        Me.TabPageAdv3.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv3.Name = "TabPageAdv3"
        Me.TabPageAdv3.ShowCloseButton = True
        Me.TabPageAdv3.ThemesEnabled = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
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
        'ctrDispersioni
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Ig1)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Name = "ctrDispersioni"
        Me.SplitContainerStrutture.Panel1.ResumeLayout(False)
        Me.SplitContainerStrutture.Panel1.PerformLayout()
        Me.SplitContainerStrutture.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerStrutture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerStrutture.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.pctAnteprima, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.TabPageAdv_Tabellare.ResumeLayout(False)
        CType(Me.GridDispersioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFind.ResumeLayout(False)
        Me.PanelFind.PerformLayout()
        Me.TabPageAdv2.ResumeLayout(False)
        Me.TabPageAdv2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarItem1 As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
    Friend WithEvents BarItem2 As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
End Class
