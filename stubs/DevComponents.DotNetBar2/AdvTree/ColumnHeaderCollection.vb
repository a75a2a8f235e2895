' Stand-in for DevComponents.AdvTree.ColumnHeaderCollection: the columns of the tree.
Namespace DevComponents.AdvTree
    Public Class ColumnHeaderCollection
        Inherits System.Collections.ObjectModel.Collection(Of ColumnHeader)
        Friend Property Tree As AdvTree

        Protected Overrides Sub InsertItem(index As Integer, item As ColumnHeader)
            item.AdvTree = Tree
            MyBase.InsertItem(index, item)
        End Sub
    End Class
End Namespace
