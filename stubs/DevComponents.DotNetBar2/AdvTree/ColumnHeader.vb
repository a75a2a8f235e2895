' Stand-in for DevComponents.AdvTree.ColumnHeader: a column of the tree.
Namespace DevComponents.AdvTree
    Public Class ColumnHeader
        Public Property Name As String
        Public Property Text As String
        Public Property Width As New ColumnWidth
        Public Property StretchToFill As Boolean
    End Class
End Namespace
