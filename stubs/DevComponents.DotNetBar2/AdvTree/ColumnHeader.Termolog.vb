' Stand-in for DevComponents.AdvTree.ColumnHeader (continued): whether a double click on its edge sizes it, its least width; kept as set.
Namespace DevComponents.AdvTree
    Partial Public Class ColumnHeader
        Public Property DoubleClickAutoSize As Boolean = True
        Public Property MinimumWidth As Integer
    End Class
End Namespace
