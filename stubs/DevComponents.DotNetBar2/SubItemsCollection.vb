' Stand-in for DevComponents.DotNetBar.SubItemsCollection: the list of an item's sub-items.
Namespace DevComponents.DotNetBar
    Public Class SubItemsCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseItem)

        Public Event Changed As EventHandler

        ' an item already in the collection is not added again
        Protected Overrides Sub InsertItem(index As Integer, item As BaseItem)
            If Contains(item) Then Return
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Overloads Sub AddRange(items As BaseItem())
            For Each i As BaseItem In items
                Add(i)
            Next
        End Sub

        ' Puts the item at the given place (past the end: last), as the main window's print bar adds its spacer first.
        Public Overloads Function Add(item As BaseItem, position As Integer) As Integer
            If position < 0 OrElse position > Count Then position = Count
            Insert(position, item)
            Return IndexOf(item)
        End Function
    End Class
End Namespace
