' Stand-in for DevComponents.AdvTree.ColumnHeader (continued): whether the column's cells show their tooltips, kept as set
Namespace DevComponents.AdvTree
    Partial Public Class ColumnHeader
        Public Property ShowToolTips As Boolean
    End Class
End Namespace
