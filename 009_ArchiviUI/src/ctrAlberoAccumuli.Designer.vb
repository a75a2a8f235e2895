<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAlberoAccumuli
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAlberoAccumuli))
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.btnGriglia = New DevComponents.DotNetBar.ButtonX()
        Me.btnAlbero = New DevComponents.DotNetBar.ButtonX()
        Me.NuovoDaSpecificheTecnicheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CondividiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnRel_Elimina = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Duplica = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Modifica = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Nuovo = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader7 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader9 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader11 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader12 = New DevComponents.AdvTree.ColumnHeader()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelFloat = New System.Windows.Forms.Panel()
        Me.btnFloatSeleziona = New DevComponents.DotNetBar.ButtonX()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.TextControl1 = New TXTextControl.TextControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtCercaGenerale = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdvTree1.SuspendLayout()
        Me.PanelFloat.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Checked = True
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "Nome"
        '
        'ButtonItem7
        '
        Me.ButtonItem7.Name = "ButtonItem7"
        Me.ButtonItem7.Text = "Codice"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Text = "Data"
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.Text = "Dimensione"
        '
        'ButtonItem6
        '
        Me.ButtonItem6.Name = "ButtonItem6"
        Me.ButtonItem6.Text = "Trasmittanza"
        '
        'ButtonItem4
        '
        Me.ButtonItem4.BeginGroup = True
        Me.ButtonItem4.Checked = True
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.Text = "Crescente"
        '
        'ButtonItem5
        '
        Me.ButtonItem5.Name = "ButtonItem5"
        Me.ButtonItem5.Text = "Decrescente"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.AutoExpandOnClick = True
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.Location = New System.Drawing.Point(3, 6)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.ShowSubItems = False
        Me.ButtonX1.Size = New System.Drawing.Size(52, 23)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.ButtonX1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem7, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem6, Me.ButtonItem4, Me.ButtonItem5})
        Me.ButtonX1.Symbol = "59605"
        Me.ButtonX1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ButtonX1.TabIndex = 11
        Me.ButtonX1.Tooltip = "Ordina per"
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(836, 1)
        Me.Line1.TabIndex = 10
        Me.Line1.Text = "Line1"
        '
        'btnGriglia
        '
        Me.btnGriglia.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnGriglia.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnGriglia.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnGriglia.FocusCuesEnabled = False
        Me.btnGriglia.Location = New System.Drawing.Point(715, 6)
        Me.btnGriglia.Name = "btnGriglia"
        Me.btnGriglia.Size = New System.Drawing.Size(52, 23)
        Me.btnGriglia.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnGriglia.Symbol = "58359"
        Me.btnGriglia.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnGriglia.TabIndex = 9
        Me.btnGriglia.Tooltip = "Visualizza le anteprime"
        '
        'btnAlbero
        '
        Me.btnAlbero.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAlbero.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnAlbero.Checked = True
        Me.btnAlbero.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAlbero.FocusCuesEnabled = False
        Me.btnAlbero.Location = New System.Drawing.Point(773, 6)
        Me.btnAlbero.Name = "btnAlbero"
        Me.btnAlbero.Size = New System.Drawing.Size(52, 23)
        Me.btnAlbero.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnAlbero.Symbol = "57921"
        Me.btnAlbero.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnAlbero.TabIndex = 9
        Me.btnAlbero.Tooltip = "Visualizza l'elenco delle strutture"
        '
        'NuovoDaSpecificheTecnicheToolStripMenuItem
        '
        Me.NuovoDaSpecificheTecnicheToolStripMenuItem.Image = CType(resources.GetObject("NuovoDaSpecificheTecnicheToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NuovoDaSpecificheTecnicheToolStripMenuItem.Name = "NuovoDaSpecificheTecnicheToolStripMenuItem"
        Me.NuovoDaSpecificheTecnicheToolStripMenuItem.Size = New System.Drawing.Size(135, 24)
        Me.NuovoDaSpecificheTecnicheToolStripMenuItem.Text = "Nuovo..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(132, 6)
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.Image = CType(resources.GetObject("ModificaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        Me.ModificaToolStripMenuItem.Size = New System.Drawing.Size(135, 24)
        Me.ModificaToolStripMenuItem.Text = "Modifica"
        '
        'DuplicaToolStripMenuItem
        '
        Me.DuplicaToolStripMenuItem.Image = CType(resources.GetObject("DuplicaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
        Me.DuplicaToolStripMenuItem.Size = New System.Drawing.Size(135, 24)
        Me.DuplicaToolStripMenuItem.Text = "Duplica"
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Image = CType(resources.GetObject("EliminaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        Me.EliminaToolStripMenuItem.Size = New System.Drawing.Size(135, 24)
        Me.EliminaToolStripMenuItem.Text = "Elimina"
        '
        'StampaToolStripMenuItem
        '
        Me.StampaToolStripMenuItem.Image = CType(resources.GetObject("StampaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StampaToolStripMenuItem.Name = "StampaToolStripMenuItem"
        Me.StampaToolStripMenuItem.Size = New System.Drawing.Size(135, 24)
        Me.StampaToolStripMenuItem.Text = "Stampa"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(132, 6)
        '
        'CondividiToolStripMenuItem
        '
        Me.CondividiToolStripMenuItem.Name = "CondividiToolStripMenuItem"
        Me.CondividiToolStripMenuItem.Size = New System.Drawing.Size(135, 24)
        Me.CondividiToolStripMenuItem.Text = "Condividi"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoDaSpecificheTecnicheToolStripMenuItem, Me.ToolStripMenuItem1, Me.ModificaToolStripMenuItem, Me.DuplicaToolStripMenuItem, Me.EliminaToolStripMenuItem, Me.StampaToolStripMenuItem, Me.ToolStripMenuItem2, Me.CondividiToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(136, 160)
        '
        'btnRel_Elimina
        '
        '
        '
        '
        Me.btnRel_Elimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Elimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Elimina.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRel_Elimina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Elimina.Location = New System.Drawing.Point(71, 0)
        Me.btnRel_Elimina.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Elimina.Name = "btnRel_Elimina"
        Me.btnRel_Elimina.Size = New System.Drawing.Size(23, 21)
        Me.btnRel_Elimina.Symbol = "57676"
        Me.btnRel_Elimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Elimina.TabIndex = 2
        Me.btnRel_Elimina.Text = "SymbolBox3"
        Me.ToolTip1.SetToolTip(Me.btnRel_Elimina, "Elimina l'elemento selezionato")
        '
        'btnRel_Duplica
        '
        '
        '
        '
        Me.btnRel_Duplica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Duplica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Duplica.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRel_Duplica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Duplica.Location = New System.Drawing.Point(48, 0)
        Me.btnRel_Duplica.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Duplica.Name = "btnRel_Duplica"
        Me.btnRel_Duplica.Size = New System.Drawing.Size(23, 21)
        Me.btnRel_Duplica.Symbol = "57677"
        Me.btnRel_Duplica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Duplica.TabIndex = 4
        Me.btnRel_Duplica.Text = "SymbolBox3"
        Me.ToolTip1.SetToolTip(Me.btnRel_Duplica, "Duplica l'elemento selezionato")
        '
        'btnRel_Modifica
        '
        '
        '
        '
        Me.btnRel_Modifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Modifica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Modifica.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRel_Modifica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Modifica.Location = New System.Drawing.Point(25, 0)
        Me.btnRel_Modifica.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Modifica.Name = "btnRel_Modifica"
        Me.btnRel_Modifica.Size = New System.Drawing.Size(23, 21)
        Me.btnRel_Modifica.Symbol = "57680"
        Me.btnRel_Modifica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Modifica.TabIndex = 1
        Me.btnRel_Modifica.Text = "SymbolBox2"
        Me.ToolTip1.SetToolTip(Me.btnRel_Modifica, "Modifica l'elemento selezionato")
        '
        'btnRel_Nuovo
        '
        '
        '
        '
        Me.btnRel_Nuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Nuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Nuovo.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRel_Nuovo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Nuovo.Location = New System.Drawing.Point(2, 0)
        Me.btnRel_Nuovo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Nuovo.Name = "btnRel_Nuovo"
        Me.btnRel_Nuovo.Size = New System.Drawing.Size(23, 21)
        Me.btnRel_Nuovo.Symbol = "57669"
        Me.btnRel_Nuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Nuovo.TabIndex = 0
        Me.btnRel_Nuovo.Text = "SymbolBox1"
        Me.ToolTip1.SetToolTip(Me.btnRel_Nuovo, "Aggiungi un elemento")
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.AdvTree1)
        Me.PanelMain.Controls.Add(Me.TextControl1)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 37)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(836, 525)
        Me.PanelMain.TabIndex = 10
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader7)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader9)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader11)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader12)
        Me.AdvTree1.ColumnsBackgroundStyle = Me.ElementStyle1
        Me.AdvTree1.Controls.Add(Me.Line2)
        Me.AdvTree1.Controls.Add(Me.PanelFloat)
        Me.AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.AdvTree1.GridColumnLines = False
        Me.AdvTree1.GridLinesColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Location = New System.Drawing.Point(0, 0)
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Size = New System.Drawing.Size(836, 525)
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.Styles.Add(Me.ElementStyle2)
        Me.AdvTree1.TabIndex = 83
        Me.AdvTree1.Text = "AdvTree1"
        Me.AdvTree1.TileGroupLineColor = System.Drawing.Color.Silver
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.CellsBackColor = System.Drawing.Color.White
        Me.ColumnHeader7.Name = "ColumnHeader7"
        Me.ColumnHeader7.Text = "MARCA/MODELLO"
        Me.ColumnHeader7.Width.Absolute = 150
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Name = "ColumnHeader9"
        Me.ColumnHeader9.Text = "SISTEMA"
        Me.ColumnHeader9.Width.Absolute = 150
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Name = "ColumnHeader11"
        Me.ColumnHeader11.Text = "COMBUSTIBILE"
        Me.ColumnHeader11.Width.Absolute = 150
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.Text = "UTILIZZO"
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.Text = "FLUIDO"
        Me.ColumnHeader2.Width.Absolute = 150
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Name = "ColumnHeader12"
        Me.ColumnHeader12.Text = "POTENZA"
        Me.ColumnHeader12.Width.Absolute = 150
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'Line2
        '
        Me.Line2.ForeColor = System.Drawing.Color.Gray
        Me.Line2.Location = New System.Drawing.Point(168, 214)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(287, 1)
        Me.Line2.TabIndex = 105
        Me.Line2.Text = "Line2"
        Me.Line2.Visible = False
        '
        'PanelFloat
        '
        Me.PanelFloat.AutoSize = True
        Me.PanelFloat.Controls.Add(Me.btnFloatSeleziona)
        Me.PanelFloat.Controls.Add(Me.btnRel_Elimina)
        Me.PanelFloat.Controls.Add(Me.btnRel_Duplica)
        Me.PanelFloat.Controls.Add(Me.btnRel_Modifica)
        Me.PanelFloat.Controls.Add(Me.btnRel_Nuovo)
        Me.PanelFloat.Location = New System.Drawing.Point(426, 210)
        Me.PanelFloat.Name = "PanelFloat"
        Me.PanelFloat.Padding = New System.Windows.Forms.Padding(2, 0, 5, 0)
        Me.PanelFloat.Size = New System.Drawing.Size(190, 21)
        Me.PanelFloat.TabIndex = 49
        Me.PanelFloat.Visible = False
        '
        'btnFloatSeleziona
        '
        Me.btnFloatSeleziona.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFloatSeleziona.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnFloatSeleziona.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFloatSeleziona.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFloatSeleziona.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnFloatSeleziona.Location = New System.Drawing.Point(94, 0)
        Me.btnFloatSeleziona.Name = "btnFloatSeleziona"
        Me.btnFloatSeleziona.Size = New System.Drawing.Size(91, 21)
        Me.btnFloatSeleziona.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnFloatSeleziona.TabIndex = 3
        Me.btnFloatSeleziona.Text = "SELEZIONA"
        Me.btnFloatSeleziona.Tooltip = "Seleziona uno dei generatori in elenco, poi premi il pulsante 'Seleziona' per con" & _
    "cludere"
        Me.btnFloatSeleziona.Visible = False
        '
        'Node1
        '
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        Me.Node1.Text = "Node1"
        '
        'NodeConnector1
        '
        Me.NodeConnector1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector1.LineColor = System.Drawing.Color.Silver
        '
        'ElementStyle2
        '
        Me.ElementStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ElementStyle2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.ElementStyle2.BackColorGradientAngle = 90
        Me.ElementStyle2.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderBottomWidth = 1
        Me.ElementStyle2.BorderColor = System.Drawing.Color.DarkGray
        Me.ElementStyle2.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderLeftWidth = 1
        Me.ElementStyle2.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderRightWidth = 1
        Me.ElementStyle2.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderTopWidth = 1
        Me.ElementStyle2.CornerDiameter = 4
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Description = "Green"
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.PaddingBottom = 1
        Me.ElementStyle2.PaddingLeft = 1
        Me.ElementStyle2.PaddingRight = 1
        Me.ElementStyle2.PaddingTop = 1
        Me.ElementStyle2.TextColor = System.Drawing.Color.Black
        '
        'TextControl1
        '
        Me.TextControl1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TextControl1.Location = New System.Drawing.Point(584, 7)
        Me.TextControl1.Name = "TextControl1"
        Me.TextControl1.Size = New System.Drawing.Size(140, 18)
        Me.TextControl1.TabIndex = 80
        Me.TextControl1.Text = "TextControl1"
        Me.TextControl1.UserNames = Nothing
        Me.TextControl1.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ButtonX1)
        Me.Panel2.Controls.Add(Me.Line1)
        Me.Panel2.Controls.Add(Me.btnGriglia)
        Me.Panel2.Controls.Add(Me.btnAlbero)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 562)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(836, 30)
        Me.Panel2.TabIndex = 11
        Me.Panel2.Visible = False
        '
        'txtCercaGenerale
        '
        Me.txtCercaGenerale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCercaGenerale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCercaGenerale.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCercaGenerale.Border.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Left
        Me.txtCercaGenerale.Border.Class = "TextBoxBorder"
        Me.txtCercaGenerale.Border.CornerDiameter = 4
        Me.txtCercaGenerale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtCercaGenerale.DisabledBackColor = System.Drawing.Color.White
        Me.txtCercaGenerale.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCercaGenerale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCercaGenerale.ForeColor = System.Drawing.Color.Black
        Me.txtCercaGenerale.Location = New System.Drawing.Point(3, 3)
        Me.txtCercaGenerale.Name = "txtCercaGenerale"
        Me.txtCercaGenerale.Size = New System.Drawing.Size(830, 29)
        Me.txtCercaGenerale.TabIndex = 23
        Me.txtCercaGenerale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCercaGenerale.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCercaGenerale.WatermarkText = "Digita il testo da ricercare e premi INVIO"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.txtCercaGenerale)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(3, 3, 3, 5)
        Me.Panel1.Size = New System.Drawing.Size(836, 37)
        Me.Panel1.TabIndex = 12
        '
        'ctrAlberoAccumuli
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrAlberoAccumuli"
        Me.Size = New System.Drawing.Size(836, 592)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdvTree1.ResumeLayout(False)
        Me.AdvTree1.PerformLayout()
        Me.PanelFloat.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents btnGriglia As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAlbero As DevComponents.DotNetBar.ButtonX
    Friend WithEvents NuovoDaSpecificheTecnicheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DuplicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CondividiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnRel_Elimina As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Duplica As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Modifica As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Nuovo As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents ColumnHeader7 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader9 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader11 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader12 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelFloat As System.Windows.Forms.Panel
    Friend WithEvents btnFloatSeleziona As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents TextControl1 As TXTextControl.TextControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtCercaGenerale As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
