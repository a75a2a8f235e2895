' Stand-in for DevComponents.AdvTree.ColumnWidth: the width of a tree column.
Namespace DevComponents.AdvTree
    Public Class ColumnWidth
        Public Property Absolute As Integer
        Public Property AutoSize As Boolean
        ' named by part 028 (solar): the width as a share of the tree's
        Public Property Relative As Integer
        ' named by part 021: with AutoSize, the column is at least as wide as its header (kept as set)
        Public Property AutoSizeMinHeader As Boolean
    End Class
End Namespace
