Partial Class ctrCloud
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrCloud))
        Me.CircularProgress1 = New DevComponents.DotNetBar.Controls.CircularProgress()
        Me.AdvTreeGruppi = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader8 = New DevComponents.AdvTree.ColumnHeader()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelElemento = New System.Windows.Forms.Panel()
        Me.PanelElemento_Bottom = New System.Windows.Forms.Panel()
        Me.lblChiavi = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.PanelGrechina = New System.Windows.Forms.Panel()
        Me.lblDescrizione = New System.Windows.Forms.Label()
        Me.lblAutore = New System.Windows.Forms.Label()
        Me.PanelElemento_Top = New System.Windows.Forms.Panel()
        Me.lblTipologia = New System.Windows.Forms.Label()
        Me.PanelModifica = New System.Windows.Forms.Panel()
        Me.PanelElimina = New System.Windows.Forms.Panel()
        Me.PanelScarica = New System.Windows.Forms.Panel()
        Me.lblnDownload = New System.Windows.Forms.Label()
        Me.lblModello = New System.Windows.Forms.Label()
        Me.lblMarca = New System.Windows.Forms.Label()
        Me.lblNomeElemento = New System.Windows.Forms.Label()
        Me.pctImmagineElemento = New System.Windows.Forms.PictureBox()
        Me.AdvTreeElementi = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelCloud = New System.Windows.Forms.Panel()
        Me.PanelTreeviewCloud = New System.Windows.Forms.Panel()
        Me.lblDownload = New System.Windows.Forms.Label()
        Me.PanelFiltri = New System.Windows.Forms.Panel()
        Me.PanelFindOrdina = New System.Windows.Forms.Panel()
        Me.btnAutori = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX4 = New DevComponents.DotNetBar.ButtonX()
        Me.btnFiltro = New DevComponents.DotNetBar.ButtonX()
        Me.txtCerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.ButtonOrdinamento = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem8 = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelGruppi = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ButtonX5 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX6 = New DevComponents.DotNetBar.ButtonX()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ButtonX9 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX7 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX8 = New DevComponents.DotNetBar.ButtonX()
        Me.PanelIndietro = New System.Windows.Forms.Panel()
        Me.btnIndietro = New System.Windows.Forms.Button()
        Me.PanelUtente2 = New System.Windows.Forms.Panel()
        Me.pctUtente = New System.Windows.Forms.PictureBox()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.lblNumElementi = New System.Windows.Forms.Label()
        Me.ButtonX3 = New DevComponents.DotNetBar.ButtonX()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AggiornaElencoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ScaricaElementoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaElementoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaElementoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MiPiaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NonMiPiaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MessaggiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.GruppiDiDistribuzioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WarningBox1 = New DevComponents.DotNetBar.Controls.WarningBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.BackgroundWorker3 = New System.ComponentModel.BackgroundWorker()
        CType(Me.AdvTreeGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelElemento.SuspendLayout()
        Me.PanelElemento_Bottom.SuspendLayout()
        Me.PanelElemento_Top.SuspendLayout()
        CType(Me.pctImmagineElemento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AdvTreeElementi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCloud.SuspendLayout()
        Me.PanelTreeviewCloud.SuspendLayout()
        Me.PanelFiltri.SuspendLayout()
        Me.PanelFindOrdina.SuspendLayout()
        Me.PanelGruppi.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.PanelIndietro.SuspendLayout()
        Me.PanelUtente2.SuspendLayout()
        CType(Me.pctUtente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CircularProgress1
        '
        resources.ApplyResources(Me.CircularProgress1, "CircularProgress1")
        Me.CircularProgress1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CircularProgress1.FocusCuesEnabled = False
        Me.CircularProgress1.Name = "CircularProgress1"
        Me.CircularProgress1.ProgressTextColor = System.Drawing.Color.Gray
        Me.CircularProgress1.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        '
        'AdvTreeGruppi
        '
        Me.AdvTreeGruppi.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTreeGruppi.AllowDrop = True
        Me.AdvTreeGruppi.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTreeGruppi.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTreeGruppi.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTreeGruppi.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTreeGruppi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTreeGruppi.Columns.Add(Me.ColumnHeader5)
        Me.AdvTreeGruppi.Columns.Add(Me.ColumnHeader6)
        Me.AdvTreeGruppi.Columns.Add(Me.ColumnHeader8)
        Me.AdvTreeGruppi.ColumnsVisible = False
        resources.ApplyResources(Me.AdvTreeGruppi, "AdvTreeGruppi")
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.AdvTreeGruppi, DevComponents.DotNetBar.eAmbientSettings.All Xor DevComponents.DotNetBar.eAmbientSettings.Font)
        Me.AdvTreeGruppi.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.AdvTreeGruppi.GridColumnLines = False
        Me.AdvTreeGruppi.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTreeGruppi.Name = "AdvTreeGruppi"
        Me.AdvTreeGruppi.NodesConnector = Me.NodeConnector2
        Me.AdvTreeGruppi.NodeStyle = Me.ElementStyle2
        Me.AdvTreeGruppi.PathSeparator = ";"
        Me.AdvTreeGruppi.Styles.Add(Me.ElementStyle2)
        Me.AdvTreeGruppi.TileGroupLineColor = System.Drawing.Color.White
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Name = "ColumnHeader5"
        Me.ColumnHeader5.StretchToFill = True
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        Me.ColumnHeader5.Width.Absolute = 150
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Name = "ColumnHeader6"
        resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
        Me.ColumnHeader6.Width.Absolute = 130
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Name = "ColumnHeader8"
        resources.ApplyResources(Me.ColumnHeader8, "ColumnHeader8")
        Me.ColumnHeader8.Width.Absolute = 130
        '
        'NodeConnector2
        '
        Me.NodeConnector2.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextColor = System.Drawing.SystemColors.ControlText
        '
        'PanelElemento
        '
        Me.PanelElemento.BackColor = System.Drawing.Color.White
        Me.PanelElemento.Controls.Add(Me.PanelElemento_Bottom)
        Me.PanelElemento.Controls.Add(Me.PanelElemento_Top)
        resources.ApplyResources(Me.PanelElemento, "PanelElemento")
        Me.PanelElemento.Name = "PanelElemento"
        '
        'PanelElemento_Bottom
        '
        Me.PanelElemento_Bottom.Controls.Add(Me.lblChiavi)
        Me.PanelElemento_Bottom.Controls.Add(Me.lblDate)
        Me.PanelElemento_Bottom.Controls.Add(Me.PanelGrechina)
        Me.PanelElemento_Bottom.Controls.Add(Me.lblDescrizione)
        Me.PanelElemento_Bottom.Controls.Add(Me.lblAutore)
        resources.ApplyResources(Me.PanelElemento_Bottom, "PanelElemento_Bottom")
        Me.PanelElemento_Bottom.Name = "PanelElemento_Bottom"
        '
        'lblChiavi
        '
        resources.ApplyResources(Me.lblChiavi, "lblChiavi")
        Me.lblChiavi.Name = "lblChiavi"
        '
        'lblDate
        '
        resources.ApplyResources(Me.lblDate, "lblDate")
        Me.lblDate.Name = "lblDate"
        '
        'PanelGrechina
        '
        Me.PanelGrechina.BackgroundImage = Global.TERMOLOG.Archivi.My.Resources.Resources.separatore
        resources.ApplyResources(Me.PanelGrechina, "PanelGrechina")
        Me.PanelGrechina.Name = "PanelGrechina"
        '
        'lblDescrizione
        '
        resources.ApplyResources(Me.lblDescrizione, "lblDescrizione")
        Me.lblDescrizione.Name = "lblDescrizione"
        '
        'lblAutore
        '
        resources.ApplyResources(Me.lblAutore, "lblAutore")
        Me.lblAutore.Name = "lblAutore"
        '
        'PanelElemento_Top
        '
        Me.PanelElemento_Top.Controls.Add(Me.lblTipologia)
        Me.PanelElemento_Top.Controls.Add(Me.PanelModifica)
        Me.PanelElemento_Top.Controls.Add(Me.PanelElimina)
        Me.PanelElemento_Top.Controls.Add(Me.PanelScarica)
        Me.PanelElemento_Top.Controls.Add(Me.lblnDownload)
        Me.PanelElemento_Top.Controls.Add(Me.lblModello)
        Me.PanelElemento_Top.Controls.Add(Me.lblMarca)
        Me.PanelElemento_Top.Controls.Add(Me.lblNomeElemento)
        Me.PanelElemento_Top.Controls.Add(Me.pctImmagineElemento)
        resources.ApplyResources(Me.PanelElemento_Top, "PanelElemento_Top")
        Me.PanelElemento_Top.Name = "PanelElemento_Top"
        '
        'lblTipologia
        '
        resources.ApplyResources(Me.lblTipologia, "lblTipologia")
        Me.lblTipologia.Name = "lblTipologia"
        '
        'PanelModifica
        '
        Me.PanelModifica.BackColor = System.Drawing.Color.White
        Me.PanelModifica.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PanelModifica, "PanelModifica")
        Me.PanelModifica.Name = "PanelModifica"
        Me.ToolTip1.SetToolTip(Me.PanelModifica, resources.GetString("PanelModifica.ToolTip"))
        '
        'PanelElimina
        '
        Me.PanelElimina.BackColor = System.Drawing.Color.White
        Me.PanelElimina.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PanelElimina, "PanelElimina")
        Me.PanelElimina.Name = "PanelElimina"
        Me.ToolTip1.SetToolTip(Me.PanelElimina, resources.GetString("PanelElimina.ToolTip"))
        '
        'PanelScarica
        '
        Me.PanelScarica.BackColor = System.Drawing.Color.White
        Me.PanelScarica.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PanelScarica, "PanelScarica")
        Me.PanelScarica.Name = "PanelScarica"
        Me.ToolTip1.SetToolTip(Me.PanelScarica, resources.GetString("PanelScarica.ToolTip"))
        '
        'lblnDownload
        '
        resources.ApplyResources(Me.lblnDownload, "lblnDownload")
        Me.lblnDownload.Name = "lblnDownload"
        '
        'lblModello
        '
        resources.ApplyResources(Me.lblModello, "lblModello")
        Me.lblModello.Name = "lblModello"
        '
        'lblMarca
        '
        resources.ApplyResources(Me.lblMarca, "lblMarca")
        Me.lblMarca.Name = "lblMarca"
        '
        'lblNomeElemento
        '
        resources.ApplyResources(Me.lblNomeElemento, "lblNomeElemento")
        Me.lblNomeElemento.Name = "lblNomeElemento"
        '
        'pctImmagineElemento
        '
        Me.pctImmagineElemento.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pctImmagineElemento, "pctImmagineElemento")
        Me.pctImmagineElemento.Name = "pctImmagineElemento"
        Me.pctImmagineElemento.TabStop = False
        '
        'AdvTreeElementi
        '
        Me.AdvTreeElementi.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTreeElementi.AllowDrop = True
        Me.AdvTreeElementi.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTreeElementi.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTreeElementi.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTreeElementi.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTreeElementi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTreeElementi.Columns.Add(Me.ColumnHeader1)
        Me.AdvTreeElementi.Columns.Add(Me.ColumnHeader2)
        Me.AdvTreeElementi.Columns.Add(Me.ColumnHeader3)
        Me.AdvTreeElementi.Columns.Add(Me.ColumnHeader4)
        Me.AdvTreeElementi.ColumnsVisible = False
        resources.ApplyResources(Me.AdvTreeElementi, "AdvTreeElementi")
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.AdvTreeElementi, DevComponents.DotNetBar.eAmbientSettings.All Xor DevComponents.DotNetBar.eAmbientSettings.Font)
        Me.AdvTreeElementi.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.AdvTreeElementi.GridColumnLines = False
        Me.AdvTreeElementi.HotTracking = True
        Me.AdvTreeElementi.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTreeElementi.Name = "AdvTreeElementi"
        Me.AdvTreeElementi.NodesConnector = Me.NodeConnector1
        Me.AdvTreeElementi.NodeStyle = Me.ElementStyle1
        Me.AdvTreeElementi.PathSeparator = ";"
        Me.AdvTreeElementi.SelectionBox = False
        Me.AdvTreeElementi.Styles.Add(Me.ElementStyle1)
        Me.AdvTreeElementi.TileGroupLineColor = System.Drawing.Color.White
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = 130
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        Me.ColumnHeader3.Width.Absolute = 130
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        Me.ColumnHeader4.Width.Absolute = 130
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        Me.NodeConnector1.LineWidth = 0
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'PanelCloud
        '
        Me.PanelCloud.BackColor = System.Drawing.Color.White
        Me.PanelCloud.Controls.Add(Me.PanelTreeviewCloud)
        Me.PanelCloud.Controls.Add(Me.PanelFiltri)
        Me.PanelCloud.Controls.Add(Me.PanelTop)
        resources.ApplyResources(Me.PanelCloud, "PanelCloud")
        Me.PanelCloud.Name = "PanelCloud"
        '
        'PanelTreeviewCloud
        '
        Me.PanelTreeviewCloud.Controls.Add(Me.lblDownload)
        Me.PanelTreeviewCloud.Controls.Add(Me.CircularProgress1)
        Me.PanelTreeviewCloud.Controls.Add(Me.PanelElemento)
        Me.PanelTreeviewCloud.Controls.Add(Me.AdvTreeElementi)
        Me.PanelTreeviewCloud.Controls.Add(Me.AdvTreeGruppi)
        resources.ApplyResources(Me.PanelTreeviewCloud, "PanelTreeviewCloud")
        Me.PanelTreeviewCloud.Name = "PanelTreeviewCloud"
        '
        'lblDownload
        '
        resources.ApplyResources(Me.lblDownload, "lblDownload")
        Me.lblDownload.Name = "lblDownload"
        '
        'PanelFiltri
        '
        Me.PanelFiltri.BackColor = System.Drawing.Color.White
        Me.PanelFiltri.Controls.Add(Me.PanelFindOrdina)
        Me.PanelFiltri.Controls.Add(Me.PanelGruppi)
        Me.PanelFiltri.Controls.Add(Me.PanelIndietro)
        Me.PanelFiltri.Controls.Add(Me.PanelUtente2)
        resources.ApplyResources(Me.PanelFiltri, "PanelFiltri")
        Me.PanelFiltri.Name = "PanelFiltri"
        '
        'PanelFindOrdina
        '
        resources.ApplyResources(Me.PanelFindOrdina, "PanelFindOrdina")
        Me.PanelFindOrdina.BackColor = System.Drawing.Color.Transparent
        Me.PanelFindOrdina.Controls.Add(Me.btnAutori)
        Me.PanelFindOrdina.Controls.Add(Me.ButtonX4)
        Me.PanelFindOrdina.Controls.Add(Me.btnFiltro)
        Me.PanelFindOrdina.Controls.Add(Me.txtCerca)
        Me.PanelFindOrdina.Controls.Add(Me.btnRefresh)
        Me.PanelFindOrdina.Controls.Add(Me.ButtonOrdinamento)
        Me.PanelFindOrdina.Name = "PanelFindOrdina"
        '
        'btnAutori
        '
        Me.btnAutori.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAutori.AutoExpandOnClick = True
        Me.btnAutori.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnAutori, "btnAutori")
        Me.btnAutori.Name = "btnAutori"
        Me.btnAutori.ShowSubItems = False
        Me.btnAutori.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnAutori.Symbol = ChrW(&HF007)
        Me.btnAutori.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.btnAutori.SymbolSize = 14.0!
        '
        'ButtonX4
        '
        Me.ButtonX4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX4.AutoCheckOnClick = True
        Me.ButtonX4.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX4.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.impianto_16
        resources.ApplyResources(Me.ButtonX4, "ButtonX4")
        Me.ButtonX4.Name = "ButtonX4"
        Me.ButtonX4.ShowSubItems = False
        Me.ButtonX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'btnFiltro
        '
        Me.btnFiltro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFiltro.AutoExpandOnClick = True
        Me.btnFiltro.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnFiltro.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.filtra
        resources.ApplyResources(Me.btnFiltro, "btnFiltro")
        Me.btnFiltro.Name = "btnFiltro"
        Me.btnFiltro.ShowSubItems = False
        Me.btnFiltro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'txtCerca
        '
        Me.txtCerca.AutoSelectAll = true
        Me.txtCerca.Border.Class = "TextBoxBorder"
        Me.txtCerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        resources.ApplyResources(Me.txtCerca, "txtCerca")
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.PreventEnterBeep = true
        Me.txtCerca.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCerca.WatermarkFont = New System.Drawing.Font("Arial", 9.75!)
        Me.txtCerca.WatermarkImage = CType(resources.GetObject("txtCerca.WatermarkImage"),System.Drawing.Image)
        '
        'btnRefresh
        '
        Me.btnRefresh.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnRefresh.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aggiorna_24
        Me.btnRefresh.Name = "btnRefresh"
        Me.ToolTip1.SetToolTip(Me.btnRefresh, resources.GetString("btnRefresh.ToolTip"))
        Me.btnRefresh.UseVisualStyleBackColor = true
        '
        'ButtonOrdinamento
        '
        Me.ButtonOrdinamento.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonOrdinamento.AutoExpandOnClick = True
        Me.ButtonOrdinamento.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.ButtonOrdinamento, DevComponents.DotNetBar.eAmbientSettings.All Xor DevComponents.DotNetBar.eAmbientSettings.Font)
        Me.ButtonOrdinamento.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.punti
        resources.ApplyResources(Me.ButtonOrdinamento, "ButtonOrdinamento")
        Me.ButtonOrdinamento.Name = "ButtonOrdinamento"
        Me.ButtonOrdinamento.ShowSubItems = False
        Me.ButtonOrdinamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ButtonOrdinamento.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4, Me.ButtonItem5, Me.ButtonItem6, Me.ButtonItem7, Me.ButtonItem8})
        Me.ButtonOrdinamento.Tag = "1"
        Me.ButtonOrdinamento.TextColor = System.Drawing.Color.Black
        '
        'ButtonItem1
        '
        Me.ButtonItem1.GlobalItem = false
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
        'PanelGruppi
        '
        resources.ApplyResources(Me.PanelGruppi, "PanelGruppi")
        Me.PanelGruppi.Controls.Add(Me.Panel4)
        Me.PanelGruppi.Controls.Add(Me.Panel5)
        Me.PanelGruppi.Name = "PanelGruppi"
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Controls.Add(Me.ButtonX5)
        Me.Panel4.Controls.Add(Me.ButtonX6)
        Me.Panel4.Name = "Panel4"
        '
        'ButtonX5
        '
        Me.ButtonX5.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX5.AutoExpandOnClick = True
        Me.ButtonX5.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX5.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aggiungi_utente
        resources.ApplyResources(Me.ButtonX5, "ButtonX5")
        Me.ButtonX5.Name = "ButtonX5"
        Me.ButtonX5.ShowSubItems = False
        Me.ButtonX5.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'ButtonX6
        '
        Me.ButtonX6.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX6.AutoExpandOnClick = True
        Me.ButtonX6.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX6.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.elimina_utente
        resources.ApplyResources(Me.ButtonX6, "ButtonX6")
        Me.ButtonX6.Name = "ButtonX6"
        Me.ButtonX6.ShowSubItems = False
        Me.ButtonX6.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Controls.Add(Me.ButtonX9)
        Me.Panel5.Controls.Add(Me.ButtonX7)
        Me.Panel5.Controls.Add(Me.ButtonX8)
        Me.Panel5.Name = "Panel5"
        '
        'ButtonX9
        '
        Me.ButtonX9.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX9.AutoExpandOnClick = True
        Me.ButtonX9.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX9.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.modifica_24
        resources.ApplyResources(Me.ButtonX9, "ButtonX9")
        Me.ButtonX9.Name = "ButtonX9"
        Me.ButtonX9.ShowSubItems = False
        Me.ButtonX9.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'ButtonX7
        '
        Me.ButtonX7.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX7.AutoExpandOnClick = True
        Me.ButtonX7.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX7.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.elimina_gruppo
        resources.ApplyResources(Me.ButtonX7, "ButtonX7")
        Me.ButtonX7.Name = "ButtonX7"
        Me.ButtonX7.ShowSubItems = False
        Me.ButtonX7.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'ButtonX8
        '
        Me.ButtonX8.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX8.AutoExpandOnClick = True
        Me.ButtonX8.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX8.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.aggiungi_gruppo
        resources.ApplyResources(Me.ButtonX8, "ButtonX8")
        Me.ButtonX8.Name = "ButtonX8"
        Me.ButtonX8.ShowSubItems = False
        Me.ButtonX8.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'PanelIndietro
        '
        resources.ApplyResources(Me.PanelIndietro, "PanelIndietro")
        Me.PanelIndietro.BackColor = System.Drawing.Color.Transparent
        Me.PanelIndietro.Controls.Add(Me.btnIndietro)
        Me.PanelIndietro.Name = "PanelIndietro"
        '
        'btnIndietro
        '
        resources.ApplyResources(Me.btnIndietro, "btnIndietro")
        Me.btnIndietro.BackColor = System.Drawing.Color.White
        Me.btnIndietro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIndietro.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnIndietro.ForeColor = System.Drawing.Color.Black
        Me.btnIndietro.Name = "btnIndietro"
        Me.ToolTip1.SetToolTip(Me.btnIndietro, resources.GetString("btnIndietro.ToolTip"))
        Me.btnIndietro.UseVisualStyleBackColor = false
        '
        'PanelUtente2
        '
        Me.PanelUtente2.Controls.Add(Me.pctUtente)
        resources.ApplyResources(Me.PanelUtente2, "PanelUtente2")
        Me.PanelUtente2.Name = "PanelUtente2"
        '
        'pctUtente
        '
        Me.pctUtente.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctUtente, "pctUtente")
        Me.pctUtente.Name = "pctUtente"
        Me.pctUtente.TabStop = False
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.lblNumElementi)
        Me.PanelTop.Controls.Add(Me.ButtonX3)
        Me.PanelTop.Controls.Add(Me.LinkLabel1)
        Me.PanelTop.Controls.Add(Me.ButtonX2)
        Me.PanelTop.Controls.Add(Me.ButtonX1)
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Name = "PanelTop"
        '
        'lblNumElementi
        '
        resources.ApplyResources(Me.lblNumElementi, "lblNumElementi")
        Me.lblNumElementi.Name = "lblNumElementi"
        '
        'ButtonX3
        '
        Me.ButtonX3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX3.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.ButtonX3, "ButtonX3")
        Me.ButtonX3.Name = "ButtonX3"
        Me.ButtonX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.BackColor = System.Drawing.Color.White
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = true
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.ButtonX2, "ButtonX2")
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Checked = True
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AggiornaElencoToolStripMenuItem, Me.ToolStripMenuItem1, Me.ScaricaElementoToolStripMenuItem, Me.ModificaElementoToolStripMenuItem, Me.EliminaElementoToolStripMenuItem, Me.ToolStripMenuItem2, Me.MiPiaceToolStripMenuItem, Me.NonMiPiaceToolStripMenuItem, Me.ToolStripMenuItem3, Me.MessaggiToolStripMenuItem, Me.ToolStripMenuItem4, Me.GruppiDiDistribuzioneToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'AggiornaElencoToolStripMenuItem
        '
        Me.AggiornaElencoToolStripMenuItem.Name = "AggiornaElencoToolStripMenuItem"
        resources.ApplyResources(Me.AggiornaElencoToolStripMenuItem, "AggiornaElencoToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'ScaricaElementoToolStripMenuItem
        '
        Me.ScaricaElementoToolStripMenuItem.Name = "ScaricaElementoToolStripMenuItem"
        resources.ApplyResources(Me.ScaricaElementoToolStripMenuItem, "ScaricaElementoToolStripMenuItem")
        '
        'ModificaElementoToolStripMenuItem
        '
        Me.ModificaElementoToolStripMenuItem.Name = "ModificaElementoToolStripMenuItem"
        resources.ApplyResources(Me.ModificaElementoToolStripMenuItem, "ModificaElementoToolStripMenuItem")
        '
        'EliminaElementoToolStripMenuItem
        '
        Me.EliminaElementoToolStripMenuItem.Name = "EliminaElementoToolStripMenuItem"
        resources.ApplyResources(Me.EliminaElementoToolStripMenuItem, "EliminaElementoToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'MiPiaceToolStripMenuItem
        '
        Me.MiPiaceToolStripMenuItem.Name = "MiPiaceToolStripMenuItem"
        resources.ApplyResources(Me.MiPiaceToolStripMenuItem, "MiPiaceToolStripMenuItem")
        '
        'NonMiPiaceToolStripMenuItem
        '
        Me.NonMiPiaceToolStripMenuItem.Name = "NonMiPiaceToolStripMenuItem"
        resources.ApplyResources(Me.NonMiPiaceToolStripMenuItem, "NonMiPiaceToolStripMenuItem")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'MessaggiToolStripMenuItem
        '
        Me.MessaggiToolStripMenuItem.Name = "MessaggiToolStripMenuItem"
        resources.ApplyResources(Me.MessaggiToolStripMenuItem, "MessaggiToolStripMenuItem")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'GruppiDiDistribuzioneToolStripMenuItem
        '
        Me.GruppiDiDistribuzioneToolStripMenuItem.Name = "GruppiDiDistribuzioneToolStripMenuItem"
        resources.ApplyResources(Me.GruppiDiDistribuzioneToolStripMenuItem, "GruppiDiDistribuzioneToolStripMenuItem")
        '
        'WarningBox1
        '
        Me.WarningBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(249, Byte), Integer))
        resources.ApplyResources(Me.WarningBox1, "WarningBox1")
        Me.WarningBox1.CloseButtonVisible = false
        Me.WarningBox1.ForeColor = System.Drawing.Color.Black
        Me.WarningBox1.Name = "WarningBox1"
        Me.WarningBox1.OptionsButtonVisible = false
        '
        'BackgroundWorker3
        '
        Me.BackgroundWorker3.WorkerReportsProgress = true
        '
        'ctrCloud
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.WarningBox1)
        Me.Controls.Add(Me.PanelCloud)
        Me.Name = "ctrCloud"
        CType(Me.AdvTreeGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelElemento.ResumeLayout(false)
        Me.PanelElemento_Bottom.ResumeLayout(false)
        Me.PanelElemento_Bottom.PerformLayout
        Me.PanelElemento_Top.ResumeLayout(false)
        Me.PanelElemento_Top.PerformLayout
        CType(Me.pctImmagineElemento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AdvTreeElementi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCloud.ResumeLayout(false)
        Me.PanelTreeviewCloud.ResumeLayout(false)
        Me.PanelTreeviewCloud.PerformLayout
        Me.PanelFiltri.ResumeLayout(false)
        Me.PanelFiltri.PerformLayout
        Me.PanelFindOrdina.ResumeLayout(false)
        Me.PanelGruppi.ResumeLayout(false)
        Me.PanelGruppi.PerformLayout
        Me.Panel4.ResumeLayout(false)
        Me.Panel5.ResumeLayout(false)
        Me.PanelIndietro.ResumeLayout(false)
        Me.PanelIndietro.PerformLayout
        Me.PanelUtente2.ResumeLayout(false)
        CType(Me.pctUtente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(false)
        Me.PanelTop.PerformLayout
        Me.ContextMenuStrip1.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub

End Class
