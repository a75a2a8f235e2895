' Stand-in for DevComponents.AdvTree.AdvTree (continued): how far right of a node a drop makes the dragged node its child
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Property DropAsChildOffset As Integer
    End Class
End Namespace
