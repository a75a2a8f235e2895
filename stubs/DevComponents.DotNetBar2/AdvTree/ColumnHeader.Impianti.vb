' Stand-in for DevComponents.AdvTree.ColumnHeader (continued): whether the column is shown
Namespace DevComponents.AdvTree
    Partial Public Class ColumnHeader
        Public Property Visible As Boolean = True
    End Class
End Namespace
