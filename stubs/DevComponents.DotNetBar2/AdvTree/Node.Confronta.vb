' Stand-in for DevComponents.AdvTree.Node (continued): NodesIndent, the indent of the child nodes, kept (the TreeView this stand-in rests on indents every level alike).
Namespace DevComponents.AdvTree
    Partial Public Class Node
        Public Property NodesIndent As Integer
    End Class
End Namespace
