' Stand-in for DevComponents.Tree.NodeCollection: the child nodes of a node (or the roots of a tree); an added node gets its parent set.
Namespace DevComponents.Tree
    Public Class NodeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Node)

        Private ReadOnly _owner As Node

        Public Sub New()
        End Sub

        Friend Sub New(ByVal owner As Node)
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Node)
            item.Parent = _owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class
End Namespace
