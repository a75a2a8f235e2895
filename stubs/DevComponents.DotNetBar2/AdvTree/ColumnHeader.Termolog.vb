' Stand-in for DevComponents.AdvTree.ColumnHeader (continued): whether a double click on its edge sizes it; kept as set.
Namespace DevComponents.AdvTree
    Partial Public Class ColumnHeader
        Public Property DoubleClickAutoSize As Boolean = True
    End Class
End Namespace
