' Stand-in for DevComponents.AdvTree.Node (continued): DataKeyString, a string key the program keeps on a node
' (the plant a generator node belongs to, in the plant tree).
Namespace DevComponents.AdvTree
    Partial Public Class Node
        Public Property DataKeyString As String = ""
    End Class
End Namespace
