Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdificio_ZoneLocali
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEdificio_ZoneLocali))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.AdvTreeIFC = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnEspandiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnComprimiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnEspandiSoloSelezione = New System.Windows.Forms.ToolStripButton()
        Me.PanelIFC = New System.Windows.Forms.Panel()
        Me.cmbIFC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.AdvTreeEpiX = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.Node2 = New DevComponents.AdvTree.Node()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.btnEspandiTuttoDX = New System.Windows.Forms.ToolStripButton()
        Me.btnComprimiTuttoDX = New System.Windows.Forms.ToolStripButton()
        Me.btnEspandiSoloSelezioneDX = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDisAssociaTutti = New System.Windows.Forms.ToolStripButton()
        Me.btnDisAssocia = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnNuovaZona = New System.Windows.Forms.ToolStripButton()
        Me.PanelEpiX = New System.Windows.Forms.Panel()
        Me.cmbEpiX = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button3 = New System.Windows.Forms.Button()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.AdvTreeIFC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelIFC.SuspendLayout()
        CType(Me.AdvTreeEpiX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.PanelEpiX.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.AdvTreeIFC)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelIFC)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.AdvTreeEpiX)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelEpiX)
        '
        'AdvTreeIFC
        '
        Me.AdvTreeIFC.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTreeIFC.AllowDrop = True
        Me.AdvTreeIFC.BackColor = System.Drawing.SystemColors.Window
        '
        'AdvTreeIFC
        '
        Me.AdvTreeIFC.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTreeIFC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTreeIFC.Columns.Add(Me.ColumnHeader1)
        Me.AdvTreeIFC.Columns.Add(Me.ColumnHeader2)
        Me.AdvTreeIFC.ColumnsVisible = False
        resources.ApplyResources(Me.AdvTreeIFC, "AdvTreeIFC")
        Me.AdvTreeIFC.DragDropEnabled = False
        Me.AdvTreeIFC.DragDropNodeCopyEnabled = False
        Me.AdvTreeIFC.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTreeIFC.MultiNodeDragCountVisible = False
        Me.AdvTreeIFC.MultiNodeDragDropAllowed = False
        Me.AdvTreeIFC.Name = "AdvTreeIFC"
        Me.AdvTreeIFC.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.AdvTreeIFC.NodesConnector = Me.NodeConnector1
        Me.AdvTreeIFC.NodeStyle = Me.ElementStyle1
        Me.AdvTreeIFC.PathSeparator = ";"
        Me.AdvTreeIFC.Styles.Add(Me.ElementStyle1)
        Me.ToolTip1.SetToolTip(Me.AdvTreeIFC, resources.GetString("AdvTreeIFC.ToolTip"))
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
        Me.ColumnHeader2.Width.Absolute = 150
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
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEspandiTutto, Me.btnComprimiTutto, Me.btnEspandiSoloSelezione})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnEspandiTutto
        '
        Me.btnEspandiTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEspandiTutto, "btnEspandiTutto")
        Me.btnEspandiTutto.Name = "btnEspandiTutto"
        '
        'btnComprimiTutto
        '
        Me.btnComprimiTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnComprimiTutto, "btnComprimiTutto")
        Me.btnComprimiTutto.Name = "btnComprimiTutto"
        '
        'btnEspandiSoloSelezione
        '
        Me.btnEspandiSoloSelezione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEspandiSoloSelezione, "btnEspandiSoloSelezione")
        Me.btnEspandiSoloSelezione.Name = "btnEspandiSoloSelezione"
        '
        'PanelIFC
        '
        resources.ApplyResources(Me.PanelIFC, "PanelIFC")
        Me.PanelIFC.Controls.Add(Me.cmbIFC)
        Me.PanelIFC.Name = "PanelIFC"
        '
        'cmbIFC
        '
        resources.ApplyResources(Me.cmbIFC, "cmbIFC")
        Me.cmbIFC.DisplayMember = "Text"
        Me.cmbIFC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIFC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIFC.ForeColor = System.Drawing.Color.Black
        Me.cmbIFC.FormattingEnabled = True
        Me.cmbIFC.Name = "cmbIFC"
        Me.cmbIFC.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ToolTip1.SetToolTip(Me.cmbIFC, resources.GetString("cmbIFC.ToolTip"))
        '
        'AdvTreeEpiX
        '
        Me.AdvTreeEpiX.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTreeEpiX.AllowDrop = True
        Me.AdvTreeEpiX.BackColor = System.Drawing.SystemColors.Window
        '
        'AdvTreeEpiX
        '
        Me.AdvTreeEpiX.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTreeEpiX.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTreeEpiX.Columns.Add(Me.ColumnHeader3)
        Me.AdvTreeEpiX.Columns.Add(Me.ColumnHeader4)
        Me.AdvTreeEpiX.ColumnsVisible = False
        resources.ApplyResources(Me.AdvTreeEpiX, "AdvTreeEpiX")
        Me.AdvTreeEpiX.DragDropEnabled = False
        Me.AdvTreeEpiX.DragDropNodeCopyEnabled = False
        Me.AdvTreeEpiX.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTreeEpiX.MultiNodeDragCountVisible = False
        Me.AdvTreeEpiX.MultiNodeDragDropAllowed = False
        Me.AdvTreeEpiX.Name = "AdvTreeEpiX"
        Me.AdvTreeEpiX.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node2})
        Me.AdvTreeEpiX.NodesConnector = Me.NodeConnector2
        Me.AdvTreeEpiX.NodeStyle = Me.ElementStyle2
        Me.AdvTreeEpiX.PathSeparator = ";"
        Me.AdvTreeEpiX.Styles.Add(Me.ElementStyle2)
        Me.ToolTip1.SetToolTip(Me.AdvTreeEpiX, resources.GetString("AdvTreeEpiX.ToolTip"))
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        Me.ColumnHeader4.Width.Absolute = 150
        '
        'Node2
        '
        Me.Node2.Expanded = True
        Me.Node2.Name = "Node2"
        resources.ApplyResources(Me.Node2, "Node2")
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
        'ToolStrip2
        '
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEspandiTuttoDX, Me.btnComprimiTuttoDX, Me.btnEspandiSoloSelezioneDX, Me.ToolStripSeparator1, Me.btnDisAssociaTutti, Me.btnDisAssocia, Me.ToolStripSeparator2, Me.btnNuovaZona})
        Me.ToolStrip2.Name = "ToolStrip2"
        '
        'btnEspandiTuttoDX
        '
        Me.btnEspandiTuttoDX.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEspandiTuttoDX, "btnEspandiTuttoDX")
        Me.btnEspandiTuttoDX.Name = "btnEspandiTuttoDX"
        '
        'btnComprimiTuttoDX
        '
        Me.btnComprimiTuttoDX.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnComprimiTuttoDX, "btnComprimiTuttoDX")
        Me.btnComprimiTuttoDX.Name = "btnComprimiTuttoDX"
        '
        'btnEspandiSoloSelezioneDX
        '
        Me.btnEspandiSoloSelezioneDX.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEspandiSoloSelezioneDX, "btnEspandiSoloSelezioneDX")
        Me.btnEspandiSoloSelezioneDX.Name = "btnEspandiSoloSelezioneDX"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'btnDisAssociaTutti
        '
        Me.btnDisAssociaTutti.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDisAssociaTutti, "btnDisAssociaTutti")
        Me.btnDisAssociaTutti.Name = "btnDisAssociaTutti"
        '
        'btnDisAssocia
        '
        Me.btnDisAssocia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDisAssocia, "btnDisAssocia")
        Me.btnDisAssocia.Name = "btnDisAssocia"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'btnNuovaZona
        '
        resources.ApplyResources(Me.btnNuovaZona, "btnNuovaZona")
        Me.btnNuovaZona.Name = "btnNuovaZona"
        '
        'PanelEpiX
        '
        resources.ApplyResources(Me.PanelEpiX, "PanelEpiX")
        Me.PanelEpiX.Controls.Add(Me.cmbEpiX)
        Me.PanelEpiX.Name = "PanelEpiX"
        '
        'cmbEpiX
        '
        resources.ApplyResources(Me.cmbEpiX, "cmbEpiX")
        Me.cmbEpiX.DisplayMember = "Text"
        Me.cmbEpiX.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEpiX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEpiX.ForeColor = System.Drawing.Color.Black
        Me.cmbEpiX.FormattingEnabled = True
        Me.cmbEpiX.Name = "cmbEpiX"
        Me.cmbEpiX.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ToolTip1.SetToolTip(Me.cmbEpiX, resources.GetString("cmbEpiX.ToolTip"))
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'frmEdificio_ZoneLocali
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEdificio_ZoneLocali"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.AdvTreeIFC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelIFC.ResumeLayout(False)
        CType(Me.AdvTreeEpiX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.PanelEpiX.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents AdvTreeIFC As DevComponents.AdvTree.AdvTree
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents AdvTreeEpiX As DevComponents.AdvTree.AdvTree
    Friend WithEvents Node2 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector2 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents PanelIFC As System.Windows.Forms.Panel
    Friend WithEvents cmbIFC As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelEpiX As System.Windows.Forms.Panel
    Friend WithEvents cmbEpiX As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnEspandiTutto As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnComprimiTutto As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEspandiSoloSelezione As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnEspandiTuttoDX As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnComprimiTuttoDX As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEspandiSoloSelezioneDX As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDisAssocia As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnDisAssociaTutti As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnNuovaZona As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
End Namespace
