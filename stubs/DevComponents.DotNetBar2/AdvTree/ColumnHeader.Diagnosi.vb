' Stand-in for DevComponents.AdvTree.ColumnHeader (continued): whether the cells of the column may be edited in place.
Namespace DevComponents.AdvTree
    Partial Public Class ColumnHeader
        Public Property Editable As Boolean = True
    End Class
End Namespace
