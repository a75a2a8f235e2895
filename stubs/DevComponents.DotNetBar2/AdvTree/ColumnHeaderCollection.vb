' Stand-in for DevComponents.AdvTree.ColumnHeaderCollection: the columns of the tree.
Namespace DevComponents.AdvTree
    Public Class ColumnHeaderCollection
        Inherits System.Collections.ObjectModel.Collection(Of ColumnHeader)
    End Class
End Namespace
