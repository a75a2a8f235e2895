' Stand-in for DevComponents.AdvTree.Cell (continued): the editor the cell opens
Namespace DevComponents.AdvTree
    Partial Public Class Cell
        Public Property EditorType As eCellEditorType
    End Class
End Namespace
