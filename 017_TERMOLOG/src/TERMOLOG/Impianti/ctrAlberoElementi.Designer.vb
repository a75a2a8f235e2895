Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAlberoElementi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAlberoElementi))
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader7 = New DevComponents.AdvTree.ColumnHeader()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle3 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelCerca = New System.Windows.Forms.Panel()
        Me.txtCercaGenerale = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ELiminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreferitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.StampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AnnullaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelFloat = New System.Windows.Forms.Panel()
        Me.btnRel_Raggruppa = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Duplica = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Elimina = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Modifica = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Nuovo = New DevComponents.DotNetBar.Controls.SymbolBox()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCerca.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.PanelFloat.SuspendLayout()
        Me.SuspendLayout()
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
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader3)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader4)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader5)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader6)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader7)
        Me.AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Location = New System.Drawing.Point(5, 30)
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Size = New System.Drawing.Size(429, 368)
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.Styles.Add(Me.ElementStyle2)
        Me.AdvTree1.Styles.Add(Me.ElementStyle3)
        Me.AdvTree1.TabIndex = 0
        Me.AdvTree1.Text = "AdvTree1"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.Text = "Column"
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.Text = "Column"
        Me.ColumnHeader2.Width.Absolute = 150
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        Me.ColumnHeader3.Text = "Column"
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        Me.ColumnHeader4.Text = "Column"
        Me.ColumnHeader4.Width.Absolute = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Name = "ColumnHeader5"
        Me.ColumnHeader5.Text = "Column"
        Me.ColumnHeader5.Width.Absolute = 150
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
        '
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        '
        'ElementStyle3
        '
        Me.ElementStyle3.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle3.Name = "ElementStyle3"
        Me.ElementStyle3.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        '
        'PanelCerca
        '
        Me.PanelCerca.AutoSize = True
        Me.PanelCerca.Controls.Add(Me.txtCercaGenerale)
        Me.PanelCerca.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCerca.Location = New System.Drawing.Point(5, 5)
        Me.PanelCerca.Name = "PanelCerca"
        Me.PanelCerca.Size = New System.Drawing.Size(429, 25)
        Me.PanelCerca.TabIndex = 100
        Me.PanelCerca.Visible = False
        '
        'txtCercaGenerale
        '
        Me.txtCercaGenerale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCercaGenerale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCercaGenerale.BackColor = System.Drawing.Color.White
        Me.txtCercaGenerale.Border.Class = "TextBoxBorder"
        Me.txtCercaGenerale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCercaGenerale.ButtonCustom.Image = CType(resources.GetObject("txtCercaGenerale.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtCercaGenerale.DisabledBackColor = System.Drawing.Color.White
        Me.txtCercaGenerale.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCercaGenerale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCercaGenerale.ForeColor = System.Drawing.Color.Black
        Me.txtCercaGenerale.Location = New System.Drawing.Point(0, 0)
        Me.txtCercaGenerale.Name = "txtCercaGenerale"
        Me.txtCercaGenerale.Size = New System.Drawing.Size(429, 25)
        Me.txtCercaGenerale.TabIndex = 22
        Me.txtCercaGenerale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtCercaGenerale.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCercaGenerale.WatermarkText = "cerca"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovaToolStripMenuItem, Me.ModificaToolStripMenuItem, Me.DuplicaToolStripMenuItem, Me.ELiminaToolStripMenuItem, Me.PreferitoToolStripMenuItem, Me.ToolStripMenuItem2, Me.StampaToolStripMenuItem, Me.ToolStripMenuItem1, Me.AnnullaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(131, 184)
        '
        'NuovaToolStripMenuItem
        '
        Me.NuovaToolStripMenuItem.Image = CType(resources.GetObject("NuovaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NuovaToolStripMenuItem.Name = "NuovaToolStripMenuItem"
        Me.NuovaToolStripMenuItem.Size = New System.Drawing.Size(130, 24)
        Me.NuovaToolStripMenuItem.Text = "Nuova"
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.Image = CType(resources.GetObject("ModificaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        Me.ModificaToolStripMenuItem.Size = New System.Drawing.Size(130, 24)
        Me.ModificaToolStripMenuItem.Text = "Modifica"
        '
        'DuplicaToolStripMenuItem
        '
        Me.DuplicaToolStripMenuItem.Image = CType(resources.GetObject("DuplicaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
        Me.DuplicaToolStripMenuItem.Size = New System.Drawing.Size(130, 24)
        Me.DuplicaToolStripMenuItem.Text = "Duplica"
        '
        'ELiminaToolStripMenuItem
        '
        Me.ELiminaToolStripMenuItem.Image = CType(resources.GetObject("ELiminaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ELiminaToolStripMenuItem.Name = "ELiminaToolStripMenuItem"
        Me.ELiminaToolStripMenuItem.Size = New System.Drawing.Size(130, 24)
        Me.ELiminaToolStripMenuItem.Text = "Elimina"
        '
        'PreferitoToolStripMenuItem
        '
        Me.PreferitoToolStripMenuItem.Name = "PreferitoToolStripMenuItem"
        Me.PreferitoToolStripMenuItem.Size = New System.Drawing.Size(130, 24)
        Me.PreferitoToolStripMenuItem.Text = "Preferito"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(127, 6)
        '
        'StampaToolStripMenuItem
        '
        Me.StampaToolStripMenuItem.Image = CType(resources.GetObject("StampaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StampaToolStripMenuItem.Name = "StampaToolStripMenuItem"
        Me.StampaToolStripMenuItem.Size = New System.Drawing.Size(130, 24)
        Me.StampaToolStripMenuItem.Text = "Stampa"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(127, 6)
        '
        'AnnullaToolStripMenuItem
        '
        Me.AnnullaToolStripMenuItem.Name = "AnnullaToolStripMenuItem"
        Me.AnnullaToolStripMenuItem.Size = New System.Drawing.Size(130, 24)
        Me.AnnullaToolStripMenuItem.Text = "Annulla"
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(43, 50)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(287, 19)
        Me.Line1.TabIndex = 1
        Me.Line1.Text = "Line1"
        Me.Line1.Visible = False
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
        Me.PanelFloat.Location = New System.Drawing.Point(149, 171)
        Me.PanelFloat.Name = "PanelFloat"
        Me.PanelFloat.Padding = New System.Windows.Forms.Padding(2, 0, 20, 0)
        Me.PanelFloat.Size = New System.Drawing.Size(131, 18)
        Me.PanelFloat.TabIndex = 49
        Me.PanelFloat.Visible = False
        '
        'btnRel_Raggruppa
        '
        Me.btnRel_Raggruppa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Raggruppa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Raggruppa.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Raggruppa.Location = New System.Drawing.Point(93, 0)
        Me.btnRel_Raggruppa.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Raggruppa.Name = "btnRel_Raggruppa"
        Me.btnRel_Raggruppa.Size = New System.Drawing.Size(18, 18)
        Me.btnRel_Raggruppa.Symbol = "58055"
        Me.btnRel_Raggruppa.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Raggruppa.TabIndex = 4
        Me.btnRel_Raggruppa.Text = "SymbolBox5"
        Me.btnRel_Raggruppa.Visible = False
        '
        'btnRel_Duplica
        '
        Me.btnRel_Duplica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Duplica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Duplica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Duplica.Location = New System.Drawing.Point(72, 0)
        Me.btnRel_Duplica.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Duplica.Name = "btnRel_Duplica"
        Me.btnRel_Duplica.Size = New System.Drawing.Size(18, 18)
        Me.btnRel_Duplica.Symbol = "58336"
        Me.btnRel_Duplica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Duplica.TabIndex = 3
        Me.btnRel_Duplica.Text = "SymbolBox4"
        '
        'btnRel_Elimina
        '
        Me.btnRel_Elimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Elimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Elimina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Elimina.Location = New System.Drawing.Point(48, 0)
        Me.btnRel_Elimina.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Elimina.Name = "btnRel_Elimina"
        Me.btnRel_Elimina.Size = New System.Drawing.Size(18, 18)
        Me.btnRel_Elimina.Symbol = "57676"
        Me.btnRel_Elimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Elimina.TabIndex = 2
        Me.btnRel_Elimina.Text = "SymbolBox3"
        '
        'btnRel_Modifica
        '
        Me.btnRel_Modifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Modifica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Modifica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Modifica.Location = New System.Drawing.Point(24, 0)
        Me.btnRel_Modifica.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Modifica.Name = "btnRel_Modifica"
        Me.btnRel_Modifica.Size = New System.Drawing.Size(18, 18)
        Me.btnRel_Modifica.Symbol = "57680"
        Me.btnRel_Modifica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Modifica.TabIndex = 1
        Me.btnRel_Modifica.Text = "SymbolBox2"
        '
        'btnRel_Nuovo
        '
        Me.btnRel_Nuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Nuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Nuovo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Nuovo.Location = New System.Drawing.Point(0, 0)
        Me.btnRel_Nuovo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRel_Nuovo.Name = "btnRel_Nuovo"
        Me.btnRel_Nuovo.Size = New System.Drawing.Size(18, 18)
        Me.btnRel_Nuovo.Symbol = "57669"
        Me.btnRel_Nuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRel_Nuovo.TabIndex = 0
        Me.btnRel_Nuovo.Text = "SymbolBox1"
        '
        'ctrAlberoElementi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.PanelFloat)
        Me.Controls.Add(Me.AdvTree1)
        Me.Controls.Add(Me.PanelCerca)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrAlberoElementi"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Size = New System.Drawing.Size(439, 403)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCerca.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.PanelFloat.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader5 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader6 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents PanelCerca As System.Windows.Forms.Panel
    Friend WithEvents txtCercaGenerale As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle3 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NuovaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DuplicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ELiminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreferitoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StampaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnnullaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelFloat As System.Windows.Forms.Panel
    Friend WithEvents btnRel_Raggruppa As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Duplica As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Elimina As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Modifica As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Nuovo As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents ColumnHeader7 As DevComponents.AdvTree.ColumnHeader

End Class
End Namespace
