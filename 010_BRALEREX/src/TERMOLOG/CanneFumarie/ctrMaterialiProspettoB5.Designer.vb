Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMaterialiProspettoB5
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
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.PanelFloatArchivio = New System.Windows.Forms.Panel()
        Me.btnArc_Trasferisci = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnArc_Elimina = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnArc_Edit = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnArc_New = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdvTree1.SuspendLayout()
        Me.PanelFloatArchivio.SuspendLayout()
        Me.SuspendLayout()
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
        Me.AdvTree1.Controls.Add(Me.PanelFloatArchivio)
        Me.AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree1.DragDropNodeCopyEnabled = False
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Location = New System.Drawing.Point(0, 0)
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Size = New System.Drawing.Size(571, 445)
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.TabIndex = 703
        Me.AdvTree1.Text = "AdvTree1"
        '
        'PanelFloatArchivio
        '
        Me.PanelFloatArchivio.AutoSize = True
        Me.PanelFloatArchivio.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelFloatArchivio.Controls.Add(Me.btnArc_Trasferisci)
        Me.PanelFloatArchivio.Controls.Add(Me.btnArc_Elimina)
        Me.PanelFloatArchivio.Controls.Add(Me.btnArc_Edit)
        Me.PanelFloatArchivio.Controls.Add(Me.btnArc_New)
        Me.PanelFloatArchivio.Location = New System.Drawing.Point(240, 213)
        Me.PanelFloatArchivio.Name = "PanelFloatArchivio"
        Me.PanelFloatArchivio.Size = New System.Drawing.Size(66, 22)
        Me.PanelFloatArchivio.TabIndex = 50
        Me.PanelFloatArchivio.Visible = False
        '
        'btnArc_Trasferisci
        '
        Me.btnArc_Trasferisci.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnArc_Trasferisci.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArc_Trasferisci.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnArc_Trasferisci.Location = New System.Drawing.Point(0, 0)
        Me.btnArc_Trasferisci.Margin = New System.Windows.Forms.Padding(0)
        Me.btnArc_Trasferisci.Name = "btnArc_Trasferisci"
        Me.btnArc_Trasferisci.Size = New System.Drawing.Size(22, 22)
        Me.btnArc_Trasferisci.Symbol = "57684"
        Me.btnArc_Trasferisci.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnArc_Trasferisci.TabIndex = 3
        Me.btnArc_Trasferisci.Text = "SymbolBox4"
        '
        'btnArc_Elimina
        '
        Me.btnArc_Elimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnArc_Elimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArc_Elimina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnArc_Elimina.Location = New System.Drawing.Point(48, 0)
        Me.btnArc_Elimina.Margin = New System.Windows.Forms.Padding(0)
        Me.btnArc_Elimina.Name = "btnArc_Elimina"
        Me.btnArc_Elimina.Size = New System.Drawing.Size(18, 18)
        Me.btnArc_Elimina.Symbol = "57676"
        Me.btnArc_Elimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnArc_Elimina.TabIndex = 2
        Me.btnArc_Elimina.Text = "SymbolBox3"
        Me.btnArc_Elimina.Visible = False
        '
        'btnArc_Edit
        '
        Me.btnArc_Edit.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnArc_Edit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArc_Edit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnArc_Edit.Location = New System.Drawing.Point(24, 0)
        Me.btnArc_Edit.Margin = New System.Windows.Forms.Padding(0)
        Me.btnArc_Edit.Name = "btnArc_Edit"
        Me.btnArc_Edit.Size = New System.Drawing.Size(18, 18)
        Me.btnArc_Edit.Symbol = "57680"
        Me.btnArc_Edit.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnArc_Edit.TabIndex = 1
        Me.btnArc_Edit.Text = "SymbolBox2"
        Me.btnArc_Edit.Visible = False
        '
        'btnArc_New
        '
        Me.btnArc_New.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnArc_New.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArc_New.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnArc_New.Location = New System.Drawing.Point(0, 0)
        Me.btnArc_New.Margin = New System.Windows.Forms.Padding(0)
        Me.btnArc_New.Name = "btnArc_New"
        Me.btnArc_New.Size = New System.Drawing.Size(18, 18)
        Me.btnArc_New.Symbol = "57669"
        Me.btnArc_New.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnArc_New.TabIndex = 0
        Me.btnArc_New.Text = "SymbolBox1"
        Me.btnArc_New.Visible = False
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
        'ctrMaterialiProspettoB5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.AdvTree1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrMaterialiProspettoB5"
        Me.Size = New System.Drawing.Size(571, 445)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdvTree1.ResumeLayout(False)
        Me.AdvTree1.PerformLayout()
        Me.PanelFloatArchivio.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents PanelFloatArchivio As System.Windows.Forms.Panel
    Friend WithEvents btnArc_Trasferisci As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnArc_Elimina As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnArc_Edit As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnArc_New As DevComponents.DotNetBar.Controls.SymbolBox

End Class
End Namespace
