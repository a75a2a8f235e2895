Namespace TERMOLOG.Contabilizzazione

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class ctrAlbero
        Inherits System.Windows.Forms.UserControl

        'UserControl overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAlbero))
            Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
            Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
            Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
            Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
            Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
            Me.Node1 = New DevComponents.AdvTree.Node()
            Me.Node2 = New DevComponents.AdvTree.Node()
            Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
            Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
            Me.txtFind = New DevComponents.DotNetBar.Controls.TextBoxX()
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
            Me.btnEspandiTutto = New System.Windows.Forms.ToolStripButton()
            Me.btnComprimiTutto = New System.Windows.Forms.ToolStripButton()
            Me.btnEspandiSoloSelezione = New System.Windows.Forms.ToolStripButton()
            Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
            Me.TuttiGliAppartamentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SoloGliAppartamentiAbitatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SoloGliAppartamentiAffittatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SoloGliAppartamentiSfittiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SoloILocaliAdUsoPubblicoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SoloILocaliConConsumoInvolontarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SoloILocaliNonClimatizzatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.ContextMenuStrip1.SuspendLayout()
            Me.ToolStrip1.SuspendLayout()
            Me.SuspendLayout()
            '
            'AdvTree1
            '
            Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
            Me.AdvTree1.AllowDrop = True
            Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
            Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
            Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
            Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
            Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
            Me.AdvTree1.Columns.Add(Me.ColumnHeader3)
            Me.AdvTree1.Columns.Add(Me.ColumnHeader4)
            Me.AdvTree1.ColumnsVisible = False
            resources.ApplyResources(Me.AdvTree1, "AdvTree1")
            Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
            Me.AdvTree1.Name = "AdvTree1"
            Me.AdvTree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
            Me.AdvTree1.NodesConnector = Me.NodeConnector1
            Me.AdvTree1.NodeStyle = Me.ElementStyle1
            Me.AdvTree1.PathSeparator = ";"
            Me.AdvTree1.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.HighlightCells
            Me.AdvTree1.Styles.Add(Me.ElementStyle1)
            '
            'ColumnHeader1
            '
            Me.ColumnHeader1.Name = "ColumnHeader1"
            Me.ColumnHeader1.StretchToFill = True
            resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
            Me.ColumnHeader1.Width.Absolute = 150
            '
            'ColumnHeader2
            '
            Me.ColumnHeader2.Name = "ColumnHeader2"
            resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
            Me.ColumnHeader2.Width.Absolute = 150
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
            'Node1
            '
            Me.Node1.Expanded = True
            Me.Node1.Name = "Node1"
            Me.Node1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node2})
            resources.ApplyResources(Me.Node1, "Node1")
            '
            'Node2
            '
            Me.Node2.Expanded = True
            Me.Node2.Name = "Node2"
            resources.ApplyResources(Me.Node2, "Node2")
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
            'txtFind
            '
            Me.txtFind.BackColor = System.Drawing.Color.White
            '
            '
            '
            Me.txtFind.Border.Class = "TextBoxBorder"
            Me.txtFind.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
            Me.txtFind.ButtonCustom.Visible = True
            Me.txtFind.ButtonCustom2.Visible = True
            Me.txtFind.DisabledBackColor = System.Drawing.Color.White
            resources.ApplyResources(Me.txtFind, "txtFind")
            Me.txtFind.ForeColor = System.Drawing.Color.Black
            Me.txtFind.Name = "txtFind"
            Me.txtFind.PreventEnterBeep = True
            Me.ToolTip1.SetToolTip(Me.txtFind, resources.GetString("txtFind.ToolTip"))
            Me.txtFind.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
            '
            'ContextMenuStrip1
            '
            resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
            Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EliminaToolStripMenuItem, Me.DuplicaToolStripMenuItem})
            Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
            '
            'EliminaToolStripMenuItem
            '
            Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
            resources.ApplyResources(Me.EliminaToolStripMenuItem, "EliminaToolStripMenuItem")
            '
            'DuplicaToolStripMenuItem
            '
            Me.DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
            resources.ApplyResources(Me.DuplicaToolStripMenuItem, "DuplicaToolStripMenuItem")
            '
            'ToolStrip1
            '
            Me.ToolStrip1.BackColor = System.Drawing.Color.WhiteSmoke
            resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
            Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
            Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEspandiTutto, Me.btnComprimiTutto, Me.btnEspandiSoloSelezione, Me.ToolStripDropDownButton1})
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
            'ToolStripDropDownButton1
            '
            Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TuttiGliAppartamentiToolStripMenuItem, Me.SoloGliAppartamentiAbitatiToolStripMenuItem, Me.SoloGliAppartamentiAffittatiToolStripMenuItem, Me.SoloGliAppartamentiSfittiToolStripMenuItem, Me.SoloILocaliAdUsoPubblicoToolStripMenuItem, Me.SoloILocaliConConsumoInvolontarioToolStripMenuItem, Me.SoloILocaliNonClimatizzatiToolStripMenuItem})
            resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
            Me.ToolStripDropDownButton1.Image = My.Resources.Resources.search_glyph
            Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
            '
            'TuttiGliAppartamentiToolStripMenuItem
            '
            Me.TuttiGliAppartamentiToolStripMenuItem.Checked = True
            Me.TuttiGliAppartamentiToolStripMenuItem.CheckOnClick = True
            Me.TuttiGliAppartamentiToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
            Me.TuttiGliAppartamentiToolStripMenuItem.Name = "TuttiGliAppartamentiToolStripMenuItem"
            resources.ApplyResources(Me.TuttiGliAppartamentiToolStripMenuItem, "TuttiGliAppartamentiToolStripMenuItem")
            '
            'SoloGliAppartamentiAbitatiToolStripMenuItem
            '
            Me.SoloGliAppartamentiAbitatiToolStripMenuItem.CheckOnClick = True
            Me.SoloGliAppartamentiAbitatiToolStripMenuItem.Name = "SoloGliAppartamentiAbitatiToolStripMenuItem"
            resources.ApplyResources(Me.SoloGliAppartamentiAbitatiToolStripMenuItem, "SoloGliAppartamentiAbitatiToolStripMenuItem")
            '
            'SoloGliAppartamentiAffittatiToolStripMenuItem
            '
            Me.SoloGliAppartamentiAffittatiToolStripMenuItem.Name = "SoloGliAppartamentiAffittatiToolStripMenuItem"
            resources.ApplyResources(Me.SoloGliAppartamentiAffittatiToolStripMenuItem, "SoloGliAppartamentiAffittatiToolStripMenuItem")
            '
            'SoloGliAppartamentiSfittiToolStripMenuItem
            '
            Me.SoloGliAppartamentiSfittiToolStripMenuItem.Name = "SoloGliAppartamentiSfittiToolStripMenuItem"
            resources.ApplyResources(Me.SoloGliAppartamentiSfittiToolStripMenuItem, "SoloGliAppartamentiSfittiToolStripMenuItem")
            '
            'SoloILocaliAdUsoPubblicoToolStripMenuItem
            '
            Me.SoloILocaliAdUsoPubblicoToolStripMenuItem.CheckOnClick = True
            Me.SoloILocaliAdUsoPubblicoToolStripMenuItem.Name = "SoloILocaliAdUsoPubblicoToolStripMenuItem"
            resources.ApplyResources(Me.SoloILocaliAdUsoPubblicoToolStripMenuItem, "SoloILocaliAdUsoPubblicoToolStripMenuItem")
            '
            'SoloILocaliConConsumoInvolontarioToolStripMenuItem
            '
            Me.SoloILocaliConConsumoInvolontarioToolStripMenuItem.CheckOnClick = True
            Me.SoloILocaliConConsumoInvolontarioToolStripMenuItem.Name = "SoloILocaliConConsumoInvolontarioToolStripMenuItem"
            resources.ApplyResources(Me.SoloILocaliConConsumoInvolontarioToolStripMenuItem, "SoloILocaliConConsumoInvolontarioToolStripMenuItem")
            '
            'SoloILocaliNonClimatizzatiToolStripMenuItem
            '
            Me.SoloILocaliNonClimatizzatiToolStripMenuItem.CheckOnClick = True
            Me.SoloILocaliNonClimatizzatiToolStripMenuItem.Name = "SoloILocaliNonClimatizzatiToolStripMenuItem"
            resources.ApplyResources(Me.SoloILocaliNonClimatizzatiToolStripMenuItem, "SoloILocaliNonClimatizzatiToolStripMenuItem")
            '
            'ctrAlbero
            '
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.AdvTree1)
            Me.Controls.Add(Me.ToolStrip1)
            Me.Controls.Add(Me.txtFind)
            Me.Name = "ctrAlbero"
            CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ContextMenuStrip1.ResumeLayout(False)
            Me.ToolStrip1.ResumeLayout(False)
            Me.ToolStrip1.PerformLayout()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
        Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
        Friend WithEvents Node1 As DevComponents.AdvTree.Node
        Friend WithEvents Node2 As DevComponents.AdvTree.Node
        Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
        Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
        Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
        Friend WithEvents txtFind As DevComponents.DotNetBar.Controls.TextBoxX
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
        Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents EliminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents DuplicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
        Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
        Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
        Friend WithEvents btnEspandiTutto As System.Windows.Forms.ToolStripButton
        Friend WithEvents btnComprimiTutto As System.Windows.Forms.ToolStripButton
        Friend WithEvents btnEspandiSoloSelezione As System.Windows.Forms.ToolStripButton
        Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
        Friend WithEvents TuttiGliAppartamentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SoloGliAppartamentiAbitatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SoloILocaliAdUsoPubblicoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SoloILocaliConConsumoInvolontarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SoloILocaliNonClimatizzatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SoloGliAppartamentiAffittatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SoloGliAppartamentiSfittiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    End Class

End Namespace
