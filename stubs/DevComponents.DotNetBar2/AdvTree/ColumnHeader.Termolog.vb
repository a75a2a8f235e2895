' Stand-in for DevComponents.AdvTree.ColumnHeader (continued): whether a double click on its edge sizes it, whether its cells
' can be edited in place, its least width; kept as set.
Namespace DevComponents.AdvTree
    Partial Public Class ColumnHeader
        Public Property DoubleClickAutoSize As Boolean = True
        Public Property Editable As Boolean = True
        Public Property MinimumWidth As Integer
    End Class
End Namespace
