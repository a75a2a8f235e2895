Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAlberoPannelli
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAlberoPannelli))
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader7 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader8 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader9 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader10 = New DevComponents.AdvTree.ColumnHeader()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle4 = New DevComponents.DotNetBar.ElementStyle()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ELiminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CondividiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelCerca = New System.Windows.Forms.Panel()
        Me.txtCercaGenerale = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelFloat = New System.Windows.Forms.Panel()
        Me.btnRel_Raggruppa = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Duplica = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Elimina = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Modifica = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Nuovo = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.PanelCerca.SuspendLayout()
        Me.PanelFloat.SuspendLayout()
        Me.SuspendLayout()
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.Color.White
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerDiameter = 5
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader6)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader7)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader8)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader9)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader10)
        Me.AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.AdvTree1.GridColumnLineResizeEnabled = True
        Me.AdvTree1.HScrollBarVisible = False
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Location = New System.Drawing.Point(0, 25)
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodeHorizontalSpacing = 0
        Me.AdvTree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.ScrollBarAppearance = DevComponents.DotNetBar.eScrollBarAppearance.ApplicationScroll
        Me.AdvTree1.Size = New System.Drawing.Size(708, 495)
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.Styles.Add(Me.ElementStyle2)
        Me.AdvTree1.Styles.Add(Me.ElementStyle4)
        Me.AdvTree1.TabIndex = 24
        Me.AdvTree1.Text = "AdvTree1"
        Me.AdvTree1.Visible = False
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Name = "ColumnHeader6"
        Me.ColumnHeader6.Text = "Column"
        Me.ColumnHeader6.Width.Absolute = 150
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Name = "ColumnHeader7"
        Me.ColumnHeader7.Text = "Column"
        Me.ColumnHeader7.Width.Absolute = 150
        Me.ColumnHeader7.Width.Relative = 555
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Name = "ColumnHeader8"
        Me.ColumnHeader8.Text = "Column"
        Me.ColumnHeader8.Width.Absolute = 150
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Name = "ColumnHeader9"
        Me.ColumnHeader9.Text = "Column"
        Me.ColumnHeader9.Width.Absolute = 150
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Name = "ColumnHeader10"
        Me.ColumnHeader10.Text = "Column"
        Me.ColumnHeader10.Width.Absolute = 150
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
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        '
        'ElementStyle4
        '
        Me.ElementStyle4.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle4.BorderBottomColor = System.Drawing.Color.Silver
        Me.ElementStyle4.BorderBottomWidth = 1
        Me.ElementStyle4.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyle4.Name = "ElementStyle4"
        Me.ElementStyle4.TextTrimming = DevComponents.DotNetBar.eStyleTextTrimming.None
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovaToolStripMenuItem, Me.ModificaToolStripMenuItem, Me.DuplicaToolStripMenuItem, Me.ELiminaToolStripMenuItem, Me.StampaToolStripMenuItem, Me.ToolStripMenuItem1, Me.CondividiToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(136, 154)
        '
        'NuovaToolStripMenuItem
        '
        Me.NuovaToolStripMenuItem.Image = My.Resources.nuovo_
        Me.NuovaToolStripMenuItem.Name = "NuovaToolStripMenuItem"
        Me.NuovaToolStripMenuItem.Size = New System.Drawing.Size(135, 24)
        Me.NuovaToolStripMenuItem.Text = "Nuova"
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
        'ELiminaToolStripMenuItem
        '
        Me.ELiminaToolStripMenuItem.Image = CType(resources.GetObject("ELiminaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ELiminaToolStripMenuItem.Name = "ELiminaToolStripMenuItem"
        Me.ELiminaToolStripMenuItem.Size = New System.Drawing.Size(135, 24)
        Me.ELiminaToolStripMenuItem.Text = "Elimina"
        '
        'StampaToolStripMenuItem
        '
        Me.StampaToolStripMenuItem.Image = My.Resources.anteprima
        Me.StampaToolStripMenuItem.Name = "StampaToolStripMenuItem"
        Me.StampaToolStripMenuItem.Size = New System.Drawing.Size(135, 24)
        Me.StampaToolStripMenuItem.Text = "Stampa"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(132, 6)
        '
        'CondividiToolStripMenuItem
        '
        Me.CondividiToolStripMenuItem.Name = "CondividiToolStripMenuItem"
        Me.CondividiToolStripMenuItem.Size = New System.Drawing.Size(135, 24)
        Me.CondividiToolStripMenuItem.Text = "Condividi"
        '
        'PanelCerca
        '
        Me.PanelCerca.AutoSize = True
        Me.PanelCerca.Controls.Add(Me.txtCercaGenerale)
        Me.PanelCerca.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCerca.Location = New System.Drawing.Point(0, 0)
        Me.PanelCerca.Name = "PanelCerca"
        Me.PanelCerca.Size = New System.Drawing.Size(708, 25)
        Me.PanelCerca.TabIndex = 101
        Me.PanelCerca.Visible = False
        '
        'txtCercaGenerale
        '
        Me.txtCercaGenerale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCercaGenerale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCercaGenerale.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCercaGenerale.Border.Class = "TextBoxBorder"
        Me.txtCercaGenerale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCercaGenerale.ButtonCustom.Image = CType(resources.GetObject("txtCercaGenerale.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtCercaGenerale.DisabledBackColor = System.Drawing.Color.White
        Me.txtCercaGenerale.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCercaGenerale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCercaGenerale.ForeColor = System.Drawing.Color.Black
        Me.txtCercaGenerale.Location = New System.Drawing.Point(0, 0)
        Me.txtCercaGenerale.Name = "txtCercaGenerale"
        Me.txtCercaGenerale.Size = New System.Drawing.Size(708, 25)
        Me.txtCercaGenerale.TabIndex = 22
        Me.txtCercaGenerale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCercaGenerale.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCercaGenerale.WatermarkText = "cerca"
        '
        'PanelFloat
        '
        Me.PanelFloat.AutoSize = True
        Me.PanelFloat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelFloat.Controls.Add(Me.btnRel_Raggruppa)
        Me.PanelFloat.Controls.Add(Me.btnRel_Duplica)
        Me.PanelFloat.Controls.Add(Me.btnRel_Elimina)
        Me.PanelFloat.Controls.Add(Me.btnRel_Modifica)
        Me.PanelFloat.Controls.Add(Me.btnRel_Nuovo)
        Me.PanelFloat.Location = New System.Drawing.Point(289, 251)
        Me.PanelFloat.Name = "PanelFloat"
        Me.PanelFloat.Padding = New System.Windows.Forms.Padding(2, 0, 20, 0)
        Me.PanelFloat.Size = New System.Drawing.Size(131, 18)
        Me.PanelFloat.TabIndex = 103
        Me.PanelFloat.Visible = False
        '
        'btnRel_Raggruppa
        '
        '
        '
        '
        Me.btnRel_Raggruppa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Raggruppa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Raggruppa.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Raggruppa.Location = New System.Drawing.Point(93, 0)
        Me.btnRel_Raggruppa.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Raggruppa.Name = "btnRel_Raggruppa"
        Me.btnRel_Raggruppa.Size = New System.Drawing.Size(18, 18)
        Me.btnRel_Raggruppa.Symbol = ChrW(58055)
        Me.btnRel_Raggruppa.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Raggruppa.TabIndex = 4
        Me.btnRel_Raggruppa.Text = "SymbolBox5"
        Me.ToolTip1.SetToolTip(Me.btnRel_Raggruppa, "Raggruppa l'elemento selezionato")
        Me.btnRel_Raggruppa.Visible = False
        '
        'btnRel_Duplica
        '
        '
        '
        '
        Me.btnRel_Duplica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Duplica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Duplica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Duplica.Location = New System.Drawing.Point(72, 0)
        Me.btnRel_Duplica.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Duplica.Name = "btnRel_Duplica"
        Me.btnRel_Duplica.Size = New System.Drawing.Size(18, 18)
        Me.btnRel_Duplica.Symbol = ChrW(58336)
        Me.btnRel_Duplica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Duplica.TabIndex = 3
        Me.btnRel_Duplica.Text = "SymbolBox4"
        Me.ToolTip1.SetToolTip(Me.btnRel_Duplica, "Duplica l'elemento selezionato")
        '
        'btnRel_Elimina
        '
        '
        '
        '
        Me.btnRel_Elimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Elimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Elimina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Elimina.Location = New System.Drawing.Point(48, 0)
        Me.btnRel_Elimina.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Elimina.Name = "btnRel_Elimina"
        Me.btnRel_Elimina.Size = New System.Drawing.Size(18, 18)
        Me.btnRel_Elimina.Symbol = ChrW(57676)
        Me.btnRel_Elimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Elimina.TabIndex = 2
        Me.btnRel_Elimina.Text = "SymbolBox3"
        Me.ToolTip1.SetToolTip(Me.btnRel_Elimina, "Elimina l'elemento selezionato")
        '
        'btnRel_Modifica
        '
        '
        '
        '
        Me.btnRel_Modifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Modifica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Modifica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Modifica.Location = New System.Drawing.Point(24, 0)
        Me.btnRel_Modifica.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Modifica.Name = "btnRel_Modifica"
        Me.btnRel_Modifica.Size = New System.Drawing.Size(18, 18)
        Me.btnRel_Modifica.Symbol = ChrW(57680)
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
        Me.btnRel_Nuovo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Nuovo.Location = New System.Drawing.Point(0, 0)
        Me.btnRel_Nuovo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Nuovo.Name = "btnRel_Nuovo"
        Me.btnRel_Nuovo.Size = New System.Drawing.Size(18, 18)
        Me.btnRel_Nuovo.Symbol = ChrW(57669)
        Me.btnRel_Nuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Nuovo.TabIndex = 0
        Me.btnRel_Nuovo.Text = "SymbolBox1"
        Me.ToolTip1.SetToolTip(Me.btnRel_Nuovo, "Aggiunge un elemento")
        '
        'Line1
        '
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(211, 251)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(287, 1)
        Me.Line1.TabIndex = 104
        Me.Line1.Text = "Line1"
        Me.Line1.Visible = False
        '
        'BackgroundWorker1
        '
        '
        'ctrAlberoPannelli
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelFloat)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.AdvTree1)
        Me.Controls.Add(Me.PanelCerca)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrAlberoPannelli"
        Me.Size = New System.Drawing.Size(708, 520)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.PanelCerca.ResumeLayout(False)
        Me.PanelFloat.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents ColumnHeader6 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader7 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader8 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader9 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader10 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle4 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NuovaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DuplicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ELiminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CondividiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelCerca As Panel
    Friend WithEvents txtCercaGenerale As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelFloat As Panel
    Friend WithEvents btnRel_Raggruppa As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Duplica As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Elimina As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Modifica As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Nuovo As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip1 As ToolTip
End Class
End Namespace
