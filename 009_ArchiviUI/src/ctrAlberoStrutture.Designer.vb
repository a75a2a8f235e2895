<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAlberoStrutture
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAlberoStrutture))
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree
        Me.ColumnHeaderCodice = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeaderNome = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeaderV1 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeaderV2 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeaderV3 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeaderV4 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeaderV5 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeaderV6 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line
        Me.PanelFloat = New System.Windows.Forms.Panel
        Me.btnRel_Elimina = New DevComponents.DotNetBar.Controls.SymbolBox
        Me.btnRel_Duplica = New DevComponents.DotNetBar.Controls.SymbolBox
        Me.btnRel_Modifica = New DevComponents.DotNetBar.Controls.SymbolBox
        Me.btnRel_Nuovo = New DevComponents.DotNetBar.Controls.SymbolBox
        Me.Node1 = New DevComponents.AdvTree.Node
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ELiminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelezionaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.CondividiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtCercaGenerale = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line
        Me.btnGriglia = New DevComponents.DotNetBar.ButtonX
        Me.btnAlbero = New DevComponents.DotNetBar.ButtonX
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdvTree1.SuspendLayout()
        Me.PanelFloat.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.Color.White
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderCodice)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderNome)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderV1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderV2)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderV3)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderV4)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderV5)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderV6)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Controls.Add(Me.Line2)
        Me.AdvTree1.Controls.Add(Me.PanelFloat)
        Me.AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree1.GridColumnLines = False
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Location = New System.Drawing.Point(0, 33)
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Size = New System.Drawing.Size(709, 427)
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.TabIndex = 5
        Me.AdvTree1.Text = "AdvTree1"
        Me.AdvTree1.Visible = False
        '
        'ColumnHeaderCodice
        '
        Me.ColumnHeaderCodice.Name = "ColumnHeaderCodice"
        Me.ColumnHeaderCodice.Text = "Column"
        Me.ColumnHeaderCodice.Width.Absolute = 150
        '
        'ColumnHeaderNome
        '
        Me.ColumnHeaderNome.Name = "ColumnHeaderNome"
        Me.ColumnHeaderNome.Text = "Column"
        Me.ColumnHeaderNome.Width.Absolute = 150
        '
        'ColumnHeaderV1
        '
        Me.ColumnHeaderV1.Name = "ColumnHeaderV1"
        Me.ColumnHeaderV1.Text = "Column"
        Me.ColumnHeaderV1.Width.Absolute = 150
        '
        'ColumnHeaderV2
        '
        Me.ColumnHeaderV2.Name = "ColumnHeaderV2"
        Me.ColumnHeaderV2.Text = "Column"
        Me.ColumnHeaderV2.Width.Absolute = 150
        '
        'ColumnHeaderV3
        '
        Me.ColumnHeaderV3.Name = "ColumnHeaderV3"
        Me.ColumnHeaderV3.Text = "Column"
        Me.ColumnHeaderV3.Width.Absolute = 150
        '
        'ColumnHeaderV4
        '
        Me.ColumnHeaderV4.Name = "ColumnHeaderV4"
        Me.ColumnHeaderV4.Text = "Column"
        Me.ColumnHeaderV4.Width.Absolute = 150
        '
        'ColumnHeaderV5
        '
        Me.ColumnHeaderV5.Name = "ColumnHeaderV5"
        Me.ColumnHeaderV5.Text = "Column"
        Me.ColumnHeaderV5.Width.Absolute = 150
        '
        'ColumnHeaderV6
        '
        Me.ColumnHeaderV6.Name = "ColumnHeaderV6"
        Me.ColumnHeaderV6.Text = "Column"
        Me.ColumnHeaderV6.Width.Absolute = 150
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.Text = "Column"
        Me.ColumnHeader1.Visible = False
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'Line2
        '
        Me.Line2.ForeColor = System.Drawing.Color.Gray
        Me.Line2.Location = New System.Drawing.Point(211, 211)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(287, 1)
        Me.Line2.TabIndex = 106
        Me.Line2.Text = "Line2"
        Me.Line2.Visible = False
        '
        'PanelFloat
        '
        Me.PanelFloat.AutoSize = True
        Me.PanelFloat.Controls.Add(Me.btnRel_Elimina)
        Me.PanelFloat.Controls.Add(Me.btnRel_Duplica)
        Me.PanelFloat.Controls.Add(Me.btnRel_Modifica)
        Me.PanelFloat.Controls.Add(Me.btnRel_Nuovo)
        Me.PanelFloat.Location = New System.Drawing.Point(259, 201)
        Me.PanelFloat.Name = "PanelFloat"
        Me.PanelFloat.Padding = New System.Windows.Forms.Padding(2, 0, 5, 0)
        Me.PanelFloat.Size = New System.Drawing.Size(107, 21)
        Me.PanelFloat.TabIndex = 50
        Me.PanelFloat.Visible = False
        '
        'btnRel_Elimina
        '
        Me.btnRel_Elimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Elimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Elimina.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRel_Elimina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Elimina.Location = New System.Drawing.Point(71, 0)
        Me.btnRel_Elimina.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Elimina.Name = "btnRel_Elimina"
        Me.btnRel_Elimina.Size = New System.Drawing.Size(23, 21)
        Me.btnRel_Elimina.Symbol = ""
        Me.btnRel_Elimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Elimina.TabIndex = 2
        Me.btnRel_Elimina.Text = "SymbolBox3"
        Me.ToolTip1.SetToolTip(Me.btnRel_Elimina, "Elimina l'elemento selezionato")
        '
        'btnRel_Duplica
        '
        Me.btnRel_Duplica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Duplica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Duplica.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRel_Duplica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Duplica.Location = New System.Drawing.Point(48, 0)
        Me.btnRel_Duplica.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Duplica.Name = "btnRel_Duplica"
        Me.btnRel_Duplica.Size = New System.Drawing.Size(23, 21)
        Me.btnRel_Duplica.Symbol = ""
        Me.btnRel_Duplica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Duplica.TabIndex = 4
        Me.btnRel_Duplica.Text = "SymbolBox3"
        Me.ToolTip1.SetToolTip(Me.btnRel_Duplica, "Duplica l'elemento selezionato")
        '
        'btnRel_Modifica
        '
        Me.btnRel_Modifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Modifica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Modifica.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRel_Modifica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Modifica.Location = New System.Drawing.Point(25, 0)
        Me.btnRel_Modifica.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Modifica.Name = "btnRel_Modifica"
        Me.btnRel_Modifica.Size = New System.Drawing.Size(23, 21)
        Me.btnRel_Modifica.Symbol = ""
        Me.btnRel_Modifica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Modifica.TabIndex = 1
        Me.btnRel_Modifica.Text = "SymbolBox2"
        Me.ToolTip1.SetToolTip(Me.btnRel_Modifica, "Modifica l'elemento selezionato")
        '
        'btnRel_Nuovo
        '
        Me.btnRel_Nuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Nuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Nuovo.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRel_Nuovo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Nuovo.Location = New System.Drawing.Point(2, 0)
        Me.btnRel_Nuovo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Nuovo.Name = "btnRel_Nuovo"
        Me.btnRel_Nuovo.Size = New System.Drawing.Size(23, 21)
        Me.btnRel_Nuovo.Symbol = ""
        Me.btnRel_Nuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Nuovo.TabIndex = 0
        Me.btnRel_Nuovo.Text = "SymbolBox1"
        Me.ToolTip1.SetToolTip(Me.btnRel_Nuovo, "Aggiunge un elemento")
        '
        'Node1
        '
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        Me.Node1.Text = "Node1"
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
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovaToolStripMenuItem, Me.ModificaToolStripMenuItem, Me.DuplicaToolStripMenuItem, Me.ELiminaToolStripMenuItem, Me.StampaToolStripMenuItem, Me.SelezionaToolStripMenuItem, Me.ToolStripMenuItem1, Me.CondividiToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(183, 164)
        '
        'NuovaToolStripMenuItem
        '
        Me.NuovaToolStripMenuItem.Image = CType(resources.GetObject("NuovaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NuovaToolStripMenuItem.Name = "NuovaToolStripMenuItem"
        Me.NuovaToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.NuovaToolStripMenuItem.Text = "Nuovo"
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.Image = CType(resources.GetObject("ModificaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        Me.ModificaToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ModificaToolStripMenuItem.Text = "Modifica"
        '
        'DuplicaToolStripMenuItem
        '
        Me.DuplicaToolStripMenuItem.Image = CType(resources.GetObject("DuplicaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
        Me.DuplicaToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.DuplicaToolStripMenuItem.Text = "Duplica"
        '
        'ELiminaToolStripMenuItem
        '
        Me.ELiminaToolStripMenuItem.Image = CType(resources.GetObject("ELiminaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ELiminaToolStripMenuItem.Name = "ELiminaToolStripMenuItem"
        Me.ELiminaToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ELiminaToolStripMenuItem.Text = "Elimina"
        '
        'StampaToolStripMenuItem
        '
        Me.StampaToolStripMenuItem.Image = CType(resources.GetObject("StampaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StampaToolStripMenuItem.Name = "StampaToolStripMenuItem"
        Me.StampaToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.StampaToolStripMenuItem.Text = "Stampa"
        '
        'SelezionaToolStripMenuItem
        '
        Me.SelezionaToolStripMenuItem.Name = "SelezionaToolStripMenuItem"
        Me.SelezionaToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SelezionaToolStripMenuItem.Text = "Importa nel progetto"
        Me.SelezionaToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(179, 6)
        '
        'CondividiToolStripMenuItem
        '
        Me.CondividiToolStripMenuItem.Name = "CondividiToolStripMenuItem"
        Me.CondividiToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.CondividiToolStripMenuItem.Text = "Condividi..."
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.White
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 33)
        Me.ListView1.Margin = New System.Windows.Forms.Padding(5)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.ShowItemToolTips = True
        Me.ListView1.Size = New System.Drawing.Size(709, 427)
        Me.ListView1.TabIndex = 6
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(66, 66)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.txtCercaGenerale)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(3, 3, 3, 5)
        Me.Panel1.Size = New System.Drawing.Size(709, 33)
        Me.Panel1.TabIndex = 7
        Me.Panel1.Visible = False
        '
        'txtCercaGenerale
        '
        Me.txtCercaGenerale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCercaGenerale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCercaGenerale.BackColor = System.Drawing.Color.White
        Me.txtCercaGenerale.Border.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
        Me.txtCercaGenerale.Border.Class = "TextBoxBorder"
        Me.txtCercaGenerale.Border.CornerDiameter = 4
        Me.txtCercaGenerale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCercaGenerale.DisabledBackColor = System.Drawing.Color.White
        Me.txtCercaGenerale.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCercaGenerale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCercaGenerale.ForeColor = System.Drawing.Color.Black
        Me.txtCercaGenerale.Location = New System.Drawing.Point(3, 3)
        Me.txtCercaGenerale.Name = "txtCercaGenerale"
        Me.txtCercaGenerale.Size = New System.Drawing.Size(703, 25)
        Me.txtCercaGenerale.TabIndex = 23
        Me.txtCercaGenerale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCercaGenerale.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCercaGenerale.WatermarkText = "cerca"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ButtonX1)
        Me.Panel2.Controls.Add(Me.Line1)
        Me.Panel2.Controls.Add(Me.btnGriglia)
        Me.Panel2.Controls.Add(Me.btnAlbero)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 460)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(709, 30)
        Me.Panel2.TabIndex = 1
        Me.Panel2.Visible = False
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
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem7, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem6, Me.ButtonItem4, Me.ButtonItem5})
        Me.ButtonX1.Symbol = ""
        Me.ButtonX1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ButtonX1.TabIndex = 11
        Me.ButtonX1.Tooltip = "Ordina per"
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
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(709, 1)
        Me.Line1.TabIndex = 10
        Me.Line1.Text = "Line1"
        '
        'btnGriglia
        '
        Me.btnGriglia.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnGriglia.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnGriglia.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnGriglia.FocusCuesEnabled = False
        Me.btnGriglia.Location = New System.Drawing.Point(588, 6)
        Me.btnGriglia.Name = "btnGriglia"
        Me.btnGriglia.Size = New System.Drawing.Size(52, 23)
        Me.btnGriglia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnGriglia.Symbol = ""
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
        Me.btnAlbero.Location = New System.Drawing.Point(646, 6)
        Me.btnAlbero.Name = "btnAlbero"
        Me.btnAlbero.Size = New System.Drawing.Size(52, 23)
        Me.btnAlbero.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAlbero.Symbol = ""
        Me.btnAlbero.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnAlbero.TabIndex = 9
        Me.btnAlbero.Tooltip = "Visualizza l'elenco delle strutture"
        '
        'ctrAlberoStrutture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.AdvTree1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrAlberoStrutture"
        Me.Size = New System.Drawing.Size(709, 490)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdvTree1.ResumeLayout(False)
        Me.AdvTree1.PerformLayout()
        Me.PanelFloat.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents ColumnHeaderCodice As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeaderNome As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeaderV1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeaderV2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeaderV3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeaderV4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeaderV5 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ColumnHeaderV6 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NuovaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DuplicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ELiminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelezionaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CondividiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtCercaGenerale As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnAlbero As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents btnGriglia As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents PanelFloat As System.Windows.Forms.Panel
    Friend WithEvents btnRel_Elimina As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Duplica As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Modifica As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Nuovo As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
