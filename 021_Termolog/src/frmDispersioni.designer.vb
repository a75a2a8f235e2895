Partial Class frmDispersioni
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDispersioni))
        Me.PanelGriglia = New System.Windows.Forms.Panel()
        Me.SplitContainerFiltro = New System.Windows.Forms.SplitContainer()
        Me.AdvTreeProgetto = New DevComponents.AdvTree.AdvTree()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnEspandiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnComprimiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnEspandiSoloSelezione = New System.Windows.Forms.ToolStripButton()
        Me.gridDispersioni = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelGriglia_Top = New System.Windows.Forms.Panel()
        Me.btnDispFiltro = New DevComponents.DotNetBar.ButtonX()
        Me.btnDispFiltro_Compatta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDispFiltro_Completa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDispFiltro_Codice = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDispFiltro_Tipologia = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDispFiltro_Orientamento = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDispFiltro_e = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDispFiltro_ALorda = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDispFiltro_Detrai = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDispFiltro_Gruppo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDispFiltro_Note = New DevComponents.DotNetBar.ButtonItem()
        Me.btnEsporta = New DevComponents.DotNetBar.ButtonX()
        Me.lblSelezione = New System.Windows.Forms.Label()
        Me.btnApriChiudi = New DevComponents.DotNetBar.ButtonX()
        Me.btnAggiorna = New DevComponents.DotNetBar.ButtonX()
        Me.txtFind = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelAttesa = New System.Windows.Forms.Panel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.PanelAbaco = New System.Windows.Forms.Panel()
        Me.grigliaAbaco = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelAbaco_Filtro = New System.Windows.Forms.Panel()
        Me.txtFindAbaco = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnStrutture = New DevComponents.DotNetBar.ButtonX()
        Me.btnStrutture_Tutti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnGruppo = New DevComponents.DotNetBar.ButtonX()
        Me.btnGruppo_Tutto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrienta = New DevComponents.DotNetBar.ButtonX()
        Me.btnOrienta_Tutto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrienta_N = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrienta_S = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrienta_E = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrienta_W = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrienta_NE = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrienta_NW = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrienta_SE = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrienta_SW = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrienta_Nullo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperFiltro = New DevComponents.DotNetBar.ButtonX()
        Me.btnFiltro_Edificio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltro_UI = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltro_Zone = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltro_Locali = New DevComponents.DotNetBar.ButtonItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelTAB1 = New System.Windows.Forms.Panel()
        Me.PanelTAB2 = New System.Windows.Forms.Panel()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelGriglia.SuspendLayout()
        CType(Me.SplitContainerFiltro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerFiltro.Panel1.SuspendLayout()
        Me.SplitContainerFiltro.Panel2.SuspendLayout()
        Me.SplitContainerFiltro.SuspendLayout()
        CType(Me.AdvTreeProgetto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.gridDispersioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGriglia_Top.SuspendLayout()
        Me.PanelAttesa.SuspendLayout()
        Me.PanelAbaco.SuspendLayout()
        CType(Me.grigliaAbaco, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelAbaco_Filtro.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelGriglia
        '
        Me.PanelGriglia.Controls.Add(Me.SplitContainerFiltro)
        Me.PanelGriglia.Controls.Add(Me.PanelGriglia_Top)
        Me.PanelGriglia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGriglia.Location = New System.Drawing.Point(1, 1)
        Me.PanelGriglia.Name = "PanelGriglia"
        Me.PanelGriglia.Padding = New System.Windows.Forms.Padding(5)
        Me.PanelGriglia.Size = New System.Drawing.Size(1132, 613)
        Me.PanelGriglia.TabIndex = 0
        '
        'SplitContainerFiltro
        '
        Me.SplitContainerFiltro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerFiltro.Location = New System.Drawing.Point(5, 53)
        Me.SplitContainerFiltro.Name = "SplitContainerFiltro"
        '
        'SplitContainerFiltro.Panel1
        '
        Me.SplitContainerFiltro.Panel1.Controls.Add(Me.AdvTreeProgetto)
        Me.SplitContainerFiltro.Panel1.Controls.Add(Me.ToolStrip1)
        Me.SplitContainerFiltro.Panel1Collapsed = True
        '
        'SplitContainerFiltro.Panel2
        '
        Me.SplitContainerFiltro.Panel2.Controls.Add(Me.gridDispersioni)
        Me.SplitContainerFiltro.Size = New System.Drawing.Size(1122, 555)
        Me.SplitContainerFiltro.SplitterDistance = 200
        Me.SplitContainerFiltro.TabIndex = 3
        '
        'AdvTreeProgetto
        '
        Me.AdvTreeProgetto.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTreeProgetto.AllowDrop = True
        Me.AdvTreeProgetto.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        '
        '
        '
        Me.AdvTreeProgetto.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTreeProgetto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTreeProgetto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTreeProgetto.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.AdvTreeProgetto.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTreeProgetto.Location = New System.Drawing.Point(0, 25)
        Me.AdvTreeProgetto.Name = "AdvTreeProgetto"
        Me.AdvTreeProgetto.NodesConnector = Me.NodeConnector2
        Me.AdvTreeProgetto.NodeStyle = Me.ElementStyle2
        Me.AdvTreeProgetto.PathSeparator = ";"
        Me.AdvTreeProgetto.Size = New System.Drawing.Size(200, 75)
        Me.AdvTreeProgetto.Styles.Add(Me.ElementStyle2)
        Me.AdvTreeProgetto.TabIndex = 3
        Me.AdvTreeProgetto.Text = "AdvTree2"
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
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEspandiTutto, Me.btnComprimiTutto, Me.btnEspandiSoloSelezione})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(200, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnEspandiTutto
        '
        Me.btnEspandiTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEspandiTutto.Image = CType(resources.GetObject("btnEspandiTutto.Image"), System.Drawing.Image)
        Me.btnEspandiTutto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEspandiTutto.Name = "btnEspandiTutto"
        Me.btnEspandiTutto.Size = New System.Drawing.Size(23, 22)
        Me.btnEspandiTutto.Text = "Espandi tutto"
        Me.btnEspandiTutto.ToolTipText = "Espande tutti i nodi"
        '
        'btnComprimiTutto
        '
        Me.btnComprimiTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnComprimiTutto.Image = CType(resources.GetObject("btnComprimiTutto.Image"), System.Drawing.Image)
        Me.btnComprimiTutto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnComprimiTutto.Name = "btnComprimiTutto"
        Me.btnComprimiTutto.Size = New System.Drawing.Size(23, 22)
        Me.btnComprimiTutto.Text = "Comprimi tutto"
        Me.btnComprimiTutto.ToolTipText = "Comprime tutti  i nodi"
        '
        'btnEspandiSoloSelezione
        '
        Me.btnEspandiSoloSelezione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEspandiSoloSelezione.Image = CType(resources.GetObject("btnEspandiSoloSelezione.Image"), System.Drawing.Image)
        Me.btnEspandiSoloSelezione.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEspandiSoloSelezione.Name = "btnEspandiSoloSelezione"
        Me.btnEspandiSoloSelezione.Size = New System.Drawing.Size(23, 22)
        Me.btnEspandiSoloSelezione.Text = "Espandi solo la selezione"
        Me.btnEspandiSoloSelezione.ToolTipText = "Espande/comprime il nodo selezionato"
        '
        'gridDispersioni
        '
        Me.gridDispersioni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridDispersioni.Location = New System.Drawing.Point(0, 0)
        Me.gridDispersioni.Name = "gridDispersioni"
        Me.gridDispersioni.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.gridDispersioni.Size = New System.Drawing.Size(1122, 555)
        Me.gridDispersioni.SmartSizeBox = False
        Me.gridDispersioni.TabIndex = 1
        Me.gridDispersioni.Text = "GridControl1"
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonDisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ScrollBarBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbDisabledColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbHoverColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbPressedColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonDisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ScrollBarBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbDisabledColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbHoverColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        CType(Me.gridDispersioni.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbPressedColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.gridDispersioni.UseRightToLeftCompatibleTextBox = True
        '
        'PanelGriglia_Top
        '
        Me.PanelGriglia_Top.Controls.Add(Me.btnDispFiltro)
        Me.PanelGriglia_Top.Controls.Add(Me.btnEsporta)
        Me.PanelGriglia_Top.Controls.Add(Me.lblSelezione)
        Me.PanelGriglia_Top.Controls.Add(Me.btnApriChiudi)
        Me.PanelGriglia_Top.Controls.Add(Me.btnAggiorna)
        Me.PanelGriglia_Top.Controls.Add(Me.txtFind)
        Me.PanelGriglia_Top.Controls.Add(Me.lblTitolo)
        Me.PanelGriglia_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelGriglia_Top.Location = New System.Drawing.Point(5, 5)
        Me.PanelGriglia_Top.Name = "PanelGriglia_Top"
        Me.PanelGriglia_Top.Size = New System.Drawing.Size(1122, 48)
        Me.PanelGriglia_Top.TabIndex = 2
        '
        'btnDispFiltro
        '
        Me.btnDispFiltro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDispFiltro.AutoExpandOnClick = True
        Me.btnDispFiltro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDispFiltro.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.btnDispFiltro.Image = My.Resources.Resources.funnel
        Me.btnDispFiltro.Location = New System.Drawing.Point(81, 10)
        Me.btnDispFiltro.Name = "btnDispFiltro"
        Me.btnDispFiltro.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(5)
        Me.btnDispFiltro.ShowSubItems = False
        Me.btnDispFiltro.Size = New System.Drawing.Size(33, 28)
        Me.btnDispFiltro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnDispFiltro.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDispFiltro_Compatta, Me.btnDispFiltro_Completa, Me.btnDispFiltro_Codice, Me.btnDispFiltro_Tipologia, Me.btnDispFiltro_Orientamento, Me.btnDispFiltro_e, Me.btnDispFiltro_ALorda, Me.btnDispFiltro_Detrai, Me.btnDispFiltro_Gruppo, Me.btnDispFiltro_Note})
        Me.btnDispFiltro.TabIndex = 5
        Me.btnDispFiltro.Tooltip = "Accendi/spegni le colonne della tabella"
        '
        'btnDispFiltro_Compatta
        '
        Me.btnDispFiltro_Compatta.Name = "btnDispFiltro_Compatta"
        Me.btnDispFiltro_Compatta.Text = "Visualizzazione compatta"
        '
        'btnDispFiltro_Completa
        '
        Me.btnDispFiltro_Completa.Name = "btnDispFiltro_Completa"
        Me.btnDispFiltro_Completa.Text = "Visualizzazione completa"
        '
        'btnDispFiltro_Codice
        '
        Me.btnDispFiltro_Codice.AutoCheckOnClick = True
        Me.btnDispFiltro_Codice.BeginGroup = True
        Me.btnDispFiltro_Codice.Checked = True
        Me.btnDispFiltro_Codice.Name = "btnDispFiltro_Codice"
        Me.btnDispFiltro_Codice.Text = "Codice"
        '
        'btnDispFiltro_Tipologia
        '
        Me.btnDispFiltro_Tipologia.AutoCheckOnClick = True
        Me.btnDispFiltro_Tipologia.Checked = True
        Me.btnDispFiltro_Tipologia.Name = "btnDispFiltro_Tipologia"
        Me.btnDispFiltro_Tipologia.Text = "Tipologia"
        '
        'btnDispFiltro_Orientamento
        '
        Me.btnDispFiltro_Orientamento.AutoCheckOnClick = True
        Me.btnDispFiltro_Orientamento.Checked = True
        Me.btnDispFiltro_Orientamento.Name = "btnDispFiltro_Orientamento"
        Me.btnDispFiltro_Orientamento.Text = "Orientamento"
        '
        'btnDispFiltro_e
        '
        Me.btnDispFiltro_e.AutoCheckOnClick = True
        Me.btnDispFiltro_e.Checked = True
        Me.btnDispFiltro_e.Name = "btnDispFiltro_e"
        Me.btnDispFiltro_e.Text = "e (Coeff. di esposizione)"
        '
        'btnDispFiltro_ALorda
        '
        Me.btnDispFiltro_ALorda.AutoCheckOnClick = True
        Me.btnDispFiltro_ALorda.Checked = True
        Me.btnDispFiltro_ALorda.Name = "btnDispFiltro_ALorda"
        Me.btnDispFiltro_ALorda.Text = "Area lorda"
        '
        'btnDispFiltro_Detrai
        '
        Me.btnDispFiltro_Detrai.AutoCheckOnClick = True
        Me.btnDispFiltro_Detrai.Checked = True
        Me.btnDispFiltro_Detrai.Name = "btnDispFiltro_Detrai"
        Me.btnDispFiltro_Detrai.Text = "Area in detrazione"
        '
        'btnDispFiltro_Gruppo
        '
        Me.btnDispFiltro_Gruppo.AutoCheckOnClick = True
        Me.btnDispFiltro_Gruppo.Checked = True
        Me.btnDispFiltro_Gruppo.Name = "btnDispFiltro_Gruppo"
        Me.btnDispFiltro_Gruppo.Text = "Gruppo"
        '
        'btnDispFiltro_Note
        '
        Me.btnDispFiltro_Note.AutoCheckOnClick = True
        Me.btnDispFiltro_Note.Checked = True
        Me.btnDispFiltro_Note.Name = "btnDispFiltro_Note"
        Me.btnDispFiltro_Note.Text = "Note"
        '
        'btnEsporta
        '
        Me.btnEsporta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEsporta.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnEsporta.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.btnEsporta.Location = New System.Drawing.Point(42, 10)
        Me.btnEsporta.Name = "btnEsporta"
        Me.btnEsporta.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(5)
        Me.btnEsporta.Size = New System.Drawing.Size(33, 28)
        Me.btnEsporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnEsporta.TabIndex = 4
        Me.btnEsporta.Tooltip = "Esporta la tabella delle dispersioni"
        '
        'lblSelezione
        '
        Me.lblSelezione.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblSelezione.AutoSize = True
        Me.lblSelezione.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblSelezione.Location = New System.Drawing.Point(763, 17)
        Me.lblSelezione.Name = "lblSelezione"
        Me.lblSelezione.Size = New System.Drawing.Size(16, 14)
        Me.lblSelezione.TabIndex = 7
        Me.lblSelezione.Text = "..."
        Me.lblSelezione.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSelezione.Visible = False
        '
        'btnApriChiudi
        '
        Me.btnApriChiudi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnApriChiudi.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnApriChiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnApriChiudi.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.btnApriChiudi.Image = My.Resources.Resources.apriechiudi
        Me.btnApriChiudi.Location = New System.Drawing.Point(3, 10)
        Me.btnApriChiudi.Name = "btnApriChiudi"
        Me.btnApriChiudi.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(5)
        Me.btnApriChiudi.Size = New System.Drawing.Size(33, 28)
        Me.btnApriChiudi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnApriChiudi.TabIndex = 0
        Me.btnApriChiudi.Tooltip = "Mostra/Nasconde albero di navigazione"
        '
        'btnAggiorna
        '
        Me.btnAggiorna.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAggiorna.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAggiorna.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.btnAggiorna.Location = New System.Drawing.Point(120, 10)
        Me.btnAggiorna.Name = "btnAggiorna"
        Me.btnAggiorna.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(5)
        Me.btnAggiorna.Size = New System.Drawing.Size(33, 28)
        Me.btnAggiorna.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAggiorna.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnAggiorna, "Aggiorna l'elenco delle dispersioni")
        '
        'txtFind
        '
        Me.txtFind.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtFind.AutoSelectAll = True
        Me.txtFind.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtFind.Border.Class = "TextBoxBorder"
        Me.txtFind.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtFind.ButtonCustom.Image = My.Resources.Resources.verde
        Me.txtFind.DisabledBackColor = System.Drawing.Color.White
        Me.txtFind.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtFind.ForeColor = System.Drawing.Color.Black
        Me.txtFind.Location = New System.Drawing.Point(316, 9)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.PreventEnterBeep = True
        Me.txtFind.Size = New System.Drawing.Size(441, 31)
        Me.txtFind.TabIndex = 6
        Me.txtFind.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtFind.WatermarkFont = New System.Drawing.Font("Arial", 9.75!)
        Me.txtFind.WatermarkImage = CType(resources.GetObject("txtFind.WatermarkImage"), System.Drawing.Image)
        Me.txtFind.WatermarkText = "   Cerca nelle dispersioni"
        '
        'lblTitolo
        '
        Me.lblTitolo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblTitolo.Location = New System.Drawing.Point(970, 17)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(128, 16)
        Me.lblTitolo.TabIndex = 2
        Me.lblTitolo.Text = "Numero dispersioni"
        Me.lblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'PanelAttesa
        '
        Me.PanelAttesa.Controls.Add(Me.LabelX1)
        Me.PanelAttesa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelAttesa.Location = New System.Drawing.Point(0, 0)
        Me.PanelAttesa.Name = "PanelAttesa"
        Me.PanelAttesa.Size = New System.Drawing.Size(1190, 621)
        Me.PanelAttesa.TabIndex = 1
        '
        'LabelX1
        '
        Me.LabelX1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelX1.AutoSize = True
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Location = New System.Drawing.Point(506, 302)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(178, 16)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "Preparazione della tabella in corso..."
        '
        'PanelAbaco
        '
        Me.PanelAbaco.Controls.Add(Me.grigliaAbaco)
        Me.PanelAbaco.Controls.Add(Me.PanelAbaco_Filtro)
        Me.PanelAbaco.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelAbaco.Location = New System.Drawing.Point(1, 1)
        Me.PanelAbaco.Name = "PanelAbaco"
        Me.PanelAbaco.Padding = New System.Windows.Forms.Padding(5)
        Me.PanelAbaco.Size = New System.Drawing.Size(1132, 613)
        Me.PanelAbaco.TabIndex = 2
        Me.PanelAbaco.Visible = False
        '
        'grigliaAbaco
        '
        Me.grigliaAbaco.ColCount = 2
        Me.grigliaAbaco.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grigliaAbaco.Location = New System.Drawing.Point(5, 82)
        Me.grigliaAbaco.Name = "grigliaAbaco"
        Me.grigliaAbaco.RowCount = 0
        Me.grigliaAbaco.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.grigliaAbaco.Size = New System.Drawing.Size(1122, 526)
        Me.grigliaAbaco.SmartSizeBox = False
        Me.grigliaAbaco.TabIndex = 1
        Me.grigliaAbaco.Text = "GridControl1"
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonDisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ArrowButtonPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ScrollBarBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbDisabledColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbHoverColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).HorizontalScrollBarStyle.ThumbPressedColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonDisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ArrowButtonPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ScrollBarBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbDisabledColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbHoverColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        CType(Me.grigliaAbaco.ThemeStyle, Syncfusion.Windows.Forms.ScrollerVisualStyle).VerticalScrollBarStyle.ThumbPressedColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.grigliaAbaco.UseRightToLeftCompatibleTextBox = True
        Me.grigliaAbaco.Visible = False
        '
        'PanelAbaco_Filtro
        '
        Me.PanelAbaco_Filtro.Controls.Add(Me.txtFindAbaco)
        Me.PanelAbaco_Filtro.Controls.Add(Me.btnStrutture)
        Me.PanelAbaco_Filtro.Controls.Add(Me.btnGruppo)
        Me.PanelAbaco_Filtro.Controls.Add(Me.btnOrienta)
        Me.PanelAbaco_Filtro.Controls.Add(Me.btnSuperFiltro)
        Me.PanelAbaco_Filtro.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelAbaco_Filtro.Location = New System.Drawing.Point(5, 5)
        Me.PanelAbaco_Filtro.Name = "PanelAbaco_Filtro"
        Me.PanelAbaco_Filtro.Size = New System.Drawing.Size(1122, 77)
        Me.PanelAbaco_Filtro.TabIndex = 0
        '
        'txtFindAbaco
        '
        Me.txtFindAbaco.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtFindAbaco.Border.Class = "TextBoxBorder"
        Me.txtFindAbaco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtFindAbaco.DisabledBackColor = System.Drawing.Color.White
        Me.txtFindAbaco.ForeColor = System.Drawing.Color.Black
        Me.txtFindAbaco.Location = New System.Drawing.Point(162, 10)
        Me.txtFindAbaco.Name = "txtFindAbaco"
        Me.txtFindAbaco.PreventEnterBeep = True
        Me.txtFindAbaco.Size = New System.Drawing.Size(544, 21)
        Me.txtFindAbaco.TabIndex = 8
        Me.txtFindAbaco.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtFindAbaco.WatermarkText = "digita il testo e premi INVIO"
        '
        'btnStrutture
        '
        Me.btnStrutture.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStrutture.AutoExpandOnClick = True
        Me.btnStrutture.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnStrutture.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStrutture.Location = New System.Drawing.Point(577, 40)
        Me.btnStrutture.Name = "btnStrutture"
        Me.btnStrutture.Size = New System.Drawing.Size(265, 28)
        Me.btnStrutture.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnStrutture.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStrutture_Tutti})
        Me.btnStrutture.TabIndex = 7
        Me.btnStrutture.Text = "Struttura"
        Me.ToolTip1.SetToolTip(Me.btnStrutture, "Esclude/include dall'abaco le strutture")
        '
        'btnStrutture_Tutti
        '
        Me.btnStrutture_Tutti.GlobalItem = False
        Me.btnStrutture_Tutti.Name = "btnStrutture_Tutti"
        Me.btnStrutture_Tutti.Text = "Tutti"
        '
        'btnGruppo
        '
        Me.btnGruppo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnGruppo.AutoExpandOnClick = True
        Me.btnGruppo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnGruppo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGruppo.Location = New System.Drawing.Point(423, 40)
        Me.btnGruppo.Name = "btnGruppo"
        Me.btnGruppo.Size = New System.Drawing.Size(148, 28)
        Me.btnGruppo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnGruppo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnGruppo_Tutto})
        Me.btnGruppo.TabIndex = 6
        Me.btnGruppo.Text = "Gruppi"
        Me.ToolTip1.SetToolTip(Me.btnGruppo, "Esclude/include dall'abaco le strutture per gruppo di appartenenza")
        '
        'btnGruppo_Tutto
        '
        Me.btnGruppo_Tutto.GlobalItem = False
        Me.btnGruppo_Tutto.Name = "btnGruppo_Tutto"
        Me.btnGruppo_Tutto.Text = "Tutti"
        '
        'btnOrienta
        '
        Me.btnOrienta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOrienta.AutoExpandOnClick = True
        Me.btnOrienta.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOrienta.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrienta.Location = New System.Drawing.Point(269, 40)
        Me.btnOrienta.Name = "btnOrienta"
        Me.btnOrienta.Size = New System.Drawing.Size(148, 28)
        Me.btnOrienta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnOrienta.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnOrienta_Tutto, Me.btnOrienta_N, Me.btnOrienta_S, Me.btnOrienta_E, Me.btnOrienta_W, Me.btnOrienta_NE, Me.btnOrienta_NW, Me.btnOrienta_SE, Me.btnOrienta_SW, Me.btnOrienta_Nullo})
        Me.btnOrienta.TabIndex = 5
        Me.btnOrienta.Text = "Orientamento"
        Me.ToolTip1.SetToolTip(Me.btnOrienta, "Esclude/include dall'abaco le strutture per orientamento georgrafico")
        '
        'btnOrienta_Tutto
        '
        Me.btnOrienta_Tutto.GlobalItem = False
        Me.btnOrienta_Tutto.Name = "btnOrienta_Tutto"
        Me.btnOrienta_Tutto.Text = "Tutti"
        '
        'btnOrienta_N
        '
        Me.btnOrienta_N.AutoCheckOnClick = True
        Me.btnOrienta_N.BeginGroup = True
        Me.btnOrienta_N.Checked = True
        Me.btnOrienta_N.GlobalItem = False
        Me.btnOrienta_N.Name = "btnOrienta_N"
        Me.btnOrienta_N.Text = "N"
        '
        'btnOrienta_S
        '
        Me.btnOrienta_S.AutoCheckOnClick = True
        Me.btnOrienta_S.Checked = True
        Me.btnOrienta_S.GlobalItem = False
        Me.btnOrienta_S.Name = "btnOrienta_S"
        Me.btnOrienta_S.Text = "S"
        '
        'btnOrienta_E
        '
        Me.btnOrienta_E.AutoCheckOnClick = True
        Me.btnOrienta_E.Checked = True
        Me.btnOrienta_E.GlobalItem = False
        Me.btnOrienta_E.Name = "btnOrienta_E"
        Me.btnOrienta_E.Text = "E"
        '
        'btnOrienta_W
        '
        Me.btnOrienta_W.AutoCheckOnClick = True
        Me.btnOrienta_W.Checked = True
        Me.btnOrienta_W.GlobalItem = False
        Me.btnOrienta_W.Name = "btnOrienta_W"
        Me.btnOrienta_W.Text = "W"
        '
        'btnOrienta_NE
        '
        Me.btnOrienta_NE.AutoCheckOnClick = True
        Me.btnOrienta_NE.Checked = True
        Me.btnOrienta_NE.GlobalItem = False
        Me.btnOrienta_NE.Name = "btnOrienta_NE"
        Me.btnOrienta_NE.Text = "NE"
        '
        'btnOrienta_NW
        '
        Me.btnOrienta_NW.AutoCheckOnClick = True
        Me.btnOrienta_NW.Checked = True
        Me.btnOrienta_NW.GlobalItem = False
        Me.btnOrienta_NW.Name = "btnOrienta_NW"
        Me.btnOrienta_NW.Text = "NW"
        '
        'btnOrienta_SE
        '
        Me.btnOrienta_SE.AutoCheckOnClick = True
        Me.btnOrienta_SE.Checked = True
        Me.btnOrienta_SE.GlobalItem = False
        Me.btnOrienta_SE.Name = "btnOrienta_SE"
        Me.btnOrienta_SE.Text = "SE"
        '
        'btnOrienta_SW
        '
        Me.btnOrienta_SW.AutoCheckOnClick = True
        Me.btnOrienta_SW.Checked = True
        Me.btnOrienta_SW.Name = "btnOrienta_SW"
        Me.btnOrienta_SW.Text = "SW"
        '
        'btnOrienta_Nullo
        '
        Me.btnOrienta_Nullo.AutoCheckOnClick = True
        Me.btnOrienta_Nullo.Checked = True
        Me.btnOrienta_Nullo.Name = "btnOrienta_Nullo"
        Me.btnOrienta_Nullo.Text = "-"
        '
        'btnSuperFiltro
        '
        Me.btnSuperFiltro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSuperFiltro.AutoExpandOnClick = True
        Me.btnSuperFiltro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSuperFiltro.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSuperFiltro.Location = New System.Drawing.Point(95, 40)
        Me.btnSuperFiltro.Name = "btnSuperFiltro"
        Me.btnSuperFiltro.Size = New System.Drawing.Size(168, 28)
        Me.btnSuperFiltro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSuperFiltro.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFiltro_Edificio, Me.btnFiltro_UI, Me.btnFiltro_Zone, Me.btnFiltro_Locali})
        Me.btnSuperFiltro.TabIndex = 1
        Me.btnSuperFiltro.Text = "Raggruppa per Unità"
        Me.ToolTip1.SetToolTip(Me.btnSuperFiltro, "Filtro di visualizzazione: raggruppa le strutture per edificio, unità, zona o loc" &
        "ale")
        '
        'btnFiltro_Edificio
        '
        Me.btnFiltro_Edificio.GlobalItem = False
        Me.btnFiltro_Edificio.Name = "btnFiltro_Edificio"
        Me.btnFiltro_Edificio.Text = "Edificio"
        '
        'btnFiltro_UI
        '
        Me.btnFiltro_UI.Checked = True
        Me.btnFiltro_UI.Name = "btnFiltro_UI"
        Me.btnFiltro_UI.Text = "Unità immobiliare"
        '
        'btnFiltro_Zone
        '
        Me.btnFiltro_Zone.Name = "btnFiltro_Zone"
        Me.btnFiltro_Zone.Text = "Zona"
        '
        'btnFiltro_Locali
        '
        Me.btnFiltro_Locali.Name = "btnFiltro_Locali"
        Me.btnFiltro_Locali.Text = "Locale"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PanelTAB1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelTAB2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelMain, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1190, 621)
        Me.TableLayoutPanel1.TabIndex = 3
        Me.TableLayoutPanel1.Visible = False
        '
        'PanelTAB1
        '
        Me.PanelTAB1.BackColor = System.Drawing.Color.Red
        Me.PanelTAB1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelTAB1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTAB1.Location = New System.Drawing.Point(3, 3)
        Me.PanelTAB1.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PanelTAB1.Name = "PanelTAB1"
        Me.PanelTAB1.Size = New System.Drawing.Size(47, 44)
        Me.PanelTAB1.TabIndex = 5
        Me.PanelTAB1.Tag = "ON"
        Me.ToolTip1.SetToolTip(Me.PanelTAB1, "Visualizza tutte le dispersioni")
        Me.PanelTAB1.Visible = False
        '
        'PanelTAB2
        '
        Me.PanelTAB2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelTAB2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTAB2.Location = New System.Drawing.Point(3, 50)
        Me.PanelTAB2.Margin = New System.Windows.Forms.Padding(3, 0, 0, 3)
        Me.PanelTAB2.Name = "PanelTAB2"
        Me.PanelTAB2.Size = New System.Drawing.Size(47, 47)
        Me.PanelTAB2.TabIndex = 6
        Me.PanelTAB2.Tag = "OFF"
        Me.ToolTip1.SetToolTip(Me.PanelTAB2, "Abaco delle dispersioni")
        Me.PanelTAB2.Visible = False
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.PanelGriglia)
        Me.PanelMain.Controls.Add(Me.PanelAbaco)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(53, 3)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel1.SetRowSpan(Me.PanelMain, 3)
        Me.PanelMain.Size = New System.Drawing.Size(1134, 615)
        Me.PanelMain.TabIndex = 4
        '
        'frmDispersioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BorderThickness = 1
        Me.ClientSize = New System.Drawing.Size(1190, 621)
        Me.Controls.Add(Me.PanelAttesa)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DropShadow = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmDispersioni"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Elenco delle strutture disperdenti"
        Me.PanelGriglia.ResumeLayout(False)
        Me.SplitContainerFiltro.Panel1.ResumeLayout(False)
        Me.SplitContainerFiltro.Panel1.PerformLayout()
        Me.SplitContainerFiltro.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerFiltro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerFiltro.ResumeLayout(False)
        CType(Me.AdvTreeProgetto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.gridDispersioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGriglia_Top.ResumeLayout(False)
        Me.PanelGriglia_Top.PerformLayout()
        Me.PanelAttesa.ResumeLayout(False)
        Me.PanelAttesa.PerformLayout()
        Me.PanelAbaco.ResumeLayout(False)
        CType(Me.grigliaAbaco, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelAbaco_Filtro.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
