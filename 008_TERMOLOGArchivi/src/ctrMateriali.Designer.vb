<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMateriali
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrMateriali))
        Me.cmbNorme = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtCercaMateriali = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PreferitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RimuoviDaiPreferitiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.EliminaPacchettoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AnnullaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.floatOrdinaMateriale = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DescrizioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LambdaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CapacitàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.floatOrdinaMateriale.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbNorme
        '
        Me.cmbNorme.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbNorme, "cmbNorme")
        Me.cmbNorme.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNorme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNorme.ForeColor = System.Drawing.Color.Black
        Me.cmbNorme.FormattingEnabled = True
        Me.cmbNorme.Name = "cmbNorme"
        Me.cmbNorme.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtCercaMateriali
        '
        Me.txtCercaMateriali.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCercaMateriali.Border.Class = "TextBoxBorder"
        Me.txtCercaMateriali.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCercaMateriali.ButtonCustom.Visible = True
        Me.txtCercaMateriali.ButtonCustom2.Visible = True
        Me.txtCercaMateriali.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCercaMateriali, "txtCercaMateriali")
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.txtCercaMateriali, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.txtCercaMateriali.ForeColor = System.Drawing.Color.Black
        Me.txtCercaMateriali.Name = "txtCercaMateriali"
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.AllowExternalDrop = False
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.DragDropNodeCopyEnabled = False
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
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
        'StyleManagerAmbient1
        '
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoToolStripMenuItem, Me.ToolStripMenuItem4, Me.PreferitoToolStripMenuItem, Me.RimuoviDaiPreferitiToolStripMenuItem, Me.ToolStripMenuItem5, Me.EliminaPacchettoToolStripMenuItem, Me.ToolStripMenuItem2, Me.ModificaToolStripMenuItem, Me.ToolStripMenuItem1, Me.AnnullaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'NuovoToolStripMenuItem
        '
        Me.NuovoToolStripMenuItem.Name = "NuovoToolStripMenuItem"
        resources.ApplyResources(Me.NuovoToolStripMenuItem, "NuovoToolStripMenuItem")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'PreferitoToolStripMenuItem
        '
        Me.PreferitoToolStripMenuItem.Name = "PreferitoToolStripMenuItem"
        resources.ApplyResources(Me.PreferitoToolStripMenuItem, "PreferitoToolStripMenuItem")
        '
        'RimuoviDaiPreferitiToolStripMenuItem
        '
        Me.RimuoviDaiPreferitiToolStripMenuItem.Name = "RimuoviDaiPreferitiToolStripMenuItem"
        resources.ApplyResources(Me.RimuoviDaiPreferitiToolStripMenuItem, "RimuoviDaiPreferitiToolStripMenuItem")
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        '
        'EliminaPacchettoToolStripMenuItem
        '
        Me.EliminaPacchettoToolStripMenuItem.Name = "EliminaPacchettoToolStripMenuItem"
        resources.ApplyResources(Me.EliminaPacchettoToolStripMenuItem, "EliminaPacchettoToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        resources.ApplyResources(Me.ModificaToolStripMenuItem, "ModificaToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'AnnullaToolStripMenuItem
        '
        Me.AnnullaToolStripMenuItem.Name = "AnnullaToolStripMenuItem"
        resources.ApplyResources(Me.AnnullaToolStripMenuItem, "AnnullaToolStripMenuItem")
        '
        'floatOrdinaMateriale
        '
        resources.ApplyResources(Me.floatOrdinaMateriale, "floatOrdinaMateriale")
        Me.floatOrdinaMateriale.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DescrizioneToolStripMenuItem, Me.LambdaToolStripMenuItem, Me.RoToolStripMenuItem, Me.CapacitàToolStripMenuItem})
        Me.floatOrdinaMateriale.Name = "floatOrdinaMateriale"
        '
        'DescrizioneToolStripMenuItem
        '
        Me.DescrizioneToolStripMenuItem.Name = "DescrizioneToolStripMenuItem"
        resources.ApplyResources(Me.DescrizioneToolStripMenuItem, "DescrizioneToolStripMenuItem")
        '
        'LambdaToolStripMenuItem
        '
        Me.LambdaToolStripMenuItem.Name = "LambdaToolStripMenuItem"
        resources.ApplyResources(Me.LambdaToolStripMenuItem, "LambdaToolStripMenuItem")
        '
        'RoToolStripMenuItem
        '
        Me.RoToolStripMenuItem.Name = "RoToolStripMenuItem"
        resources.ApplyResources(Me.RoToolStripMenuItem, "RoToolStripMenuItem")
        '
        'CapacitàToolStripMenuItem
        '
        Me.CapacitàToolStripMenuItem.Name = "CapacitàToolStripMenuItem"
        resources.ApplyResources(Me.CapacitàToolStripMenuItem, "CapacitàToolStripMenuItem")
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        resources.ApplyResources(Me.SuperTooltip1, "SuperTooltip1")
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.SuperTooltip1.TooltipDuration = 10
        '
        'ctrMateriali
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.AdvTree1)
        Me.Controls.Add(Me.cmbNorme)
        Me.Controls.Add(Me.txtCercaMateriali)
        Me.Name = "ctrMateriali"
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.floatOrdinaMateriale.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbNorme As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtCercaMateriali As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NuovoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PreferitoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RimuoviDaiPreferitiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EliminaPacchettoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnnullaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents floatOrdinaMateriale As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DescrizioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LambdaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CapacitàToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
End Class
