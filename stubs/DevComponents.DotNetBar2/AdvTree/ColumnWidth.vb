' Stand-in for DevComponents.AdvTree.ColumnWidth: the width of a tree column.
Namespace DevComponents.AdvTree
    Public Class ColumnWidth
        Public Property Absolute As Integer
        Public Property AutoSize As Boolean
    End Class
End Namespace
