' Stand-in for DevComponents.AdvTree.Node (continued): BeginEdit of a given cell; the tree edits the node's text, whatever the cell.
Namespace DevComponents.AdvTree
    Partial Public Class Node
        Public Overloads Sub BeginEdit(cellIndex As Integer)
            BeginEdit()
        End Sub
    End Class
End Namespace
