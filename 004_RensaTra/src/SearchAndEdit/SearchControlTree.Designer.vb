Namespace SearchAndEdit
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchControlTree
    Inherits SearchControlBase

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchControlTree))
        Me.TreeRicerca = New DevComponents.AdvTree.AdvTree()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.components = New System.ComponentModel.Container()
        Me.ImageListTree = New System.Windows.Forms.ImageList(Me.components)
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelFloat = New System.Windows.Forms.Panel()
        Me.btnFloatSeleziona = New DevComponents.DotNetBar.ButtonX()
        Me.btnRel_Elimina = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Duplica = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Modifica = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Nuovo = New DevComponents.DotNetBar.Controls.SymbolBox()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        CType(Me.TreeRicerca, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TreeRicerca.SuspendLayout()
        Me.PanelFloat.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer
        '
        resources.ApplyResources(Me.SplitContainer, "SplitContainer")
        '
        'SplitContainer.Panel1
        '
        resources.ApplyResources(Me.SplitContainer.Panel1, "SplitContainer.Panel1")
        Me.SplitContainer.Panel1.Controls.Add(Me.TreeRicerca)
        '
        'SplitContainer.Panel2
        '
        resources.ApplyResources(Me.SplitContainer.Panel2, "SplitContainer.Panel2")
        Me.SplitContainer.Panel2.BackColor = System.Drawing.Color.White
        '
        'TreeRicerca
        '
        resources.ApplyResources(Me.TreeRicerca, "TreeRicerca")
        Me.TreeRicerca.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.TreeRicerca.AllowDrop = True
        Me.TreeRicerca.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.TreeRicerca.BackgroundStyle.Class = "TreeBorderKey"
        Me.TreeRicerca.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TreeRicerca.Controls.Add(Me.Line2)
        Me.TreeRicerca.Controls.Add(Me.PanelFloat)
        Me.TreeRicerca.LicenseKey = "YOUR-LICENSE-KEY"
        Me.TreeRicerca.Name = "TreeRicerca"
        Me.TreeRicerca.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.TreeRicerca.NodesConnector = Me.NodeConnector1
        Me.TreeRicerca.NodeStyle = Me.ElementStyle1
        Me.TreeRicerca.PathSeparator = ";"
        Me.TreeRicerca.Styles.Add(Me.ElementStyle1)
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
        'ImageListTree
        '
        Me.ImageListTree.ImageStream = CType(resources.GetObject("ImageListTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTree.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTree.Images.SetKeyName(0, "Folder_16x16.png")
        Me.ImageListTree.Images.SetKeyName(1, "FolderOpen_16x16_72.png")
        Me.ImageListTree.Images.SetKeyName(2, "GreenPoint.png")
        Me.ImageListTree.Images.SetKeyName(3, "apri.png")
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Gray
        Me.Line2.Name = "Line2"
        '
        'PanelFloat
        '
        resources.ApplyResources(Me.PanelFloat, "PanelFloat")
        Me.PanelFloat.Controls.Add(Me.btnFloatSeleziona)
        Me.PanelFloat.Controls.Add(Me.btnRel_Elimina)
        Me.PanelFloat.Controls.Add(Me.btnRel_Duplica)
        Me.PanelFloat.Controls.Add(Me.btnRel_Modifica)
        Me.PanelFloat.Controls.Add(Me.btnRel_Nuovo)
        Me.PanelFloat.Name = "PanelFloat"
        '
        'btnFloatSeleziona
        '
        resources.ApplyResources(Me.btnFloatSeleziona, "btnFloatSeleziona")
        Me.btnFloatSeleziona.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFloatSeleziona.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnFloatSeleziona.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFloatSeleziona.Name = "btnFloatSeleziona"
        Me.btnFloatSeleziona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnRel_Elimina
        '
        resources.ApplyResources(Me.btnRel_Elimina, "btnRel_Elimina")
        Me.btnRel_Elimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Elimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Elimina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Elimina.Name = "btnRel_Elimina"
        Me.btnRel_Elimina.Symbol = "57676"
        Me.btnRel_Elimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'btnRel_Duplica
        '
        resources.ApplyResources(Me.btnRel_Duplica, "btnRel_Duplica")
        Me.btnRel_Duplica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Duplica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Duplica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Duplica.Name = "btnRel_Duplica"
        Me.btnRel_Duplica.Symbol = "57677"
        Me.btnRel_Duplica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'btnRel_Modifica
        '
        resources.ApplyResources(Me.btnRel_Modifica, "btnRel_Modifica")
        Me.btnRel_Modifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Modifica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Modifica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Modifica.Name = "btnRel_Modifica"
        Me.btnRel_Modifica.Symbol = "57680"
        Me.btnRel_Modifica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'btnRel_Nuovo
        '
        resources.ApplyResources(Me.btnRel_Nuovo, "btnRel_Nuovo")
        Me.btnRel_Nuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Nuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Nuovo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRel_Nuovo.Name = "btnRel_Nuovo"
        Me.btnRel_Nuovo.Symbol = "57669"
        Me.btnRel_Nuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'SearchControlTree
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "SearchControlTree"
        Me.SplitContainer.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        CType(Me.TreeRicerca, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TreeRicerca.ResumeLayout(False)
        Me.TreeRicerca.PerformLayout()
        Me.PanelFloat.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ImageListTree As System.Windows.Forms.ImageList
    Private WithEvents Node1 As DevComponents.AdvTree.Node
    Protected WithEvents TreeRicerca As DevComponents.AdvTree.AdvTree
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelFloat As System.Windows.Forms.Panel
    Friend WithEvents btnFloatSeleziona As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRel_Elimina As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Duplica As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Modifica As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Nuovo As DevComponents.DotNetBar.Controls.SymbolBox

End Class
End Namespace
