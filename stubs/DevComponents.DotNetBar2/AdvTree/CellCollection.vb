' Stand-in for DevComponents.AdvTree.CellCollection: the cells of a node; each cell added knows its node.
Namespace DevComponents.AdvTree
    Public Class CellCollection
        Inherits System.Collections.ObjectModel.Collection(Of Cell)
        Private ReadOnly owner As Node

        Public Sub New(owner As Node)
            Me.owner = owner
        End Sub

        Public Sub AddRange(cells As Cell())
            For Each c In cells
                Add(c)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Cell)
            item.Parent = owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class
End Namespace
