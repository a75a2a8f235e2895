' Stand-in for DevComponents.DotNetBar.SubItemsCollection: the list of an item's sub-items.
Namespace DevComponents.DotNetBar
    Public Class SubItemsCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseItem)

        Public Overloads Sub AddRange(items As BaseItem())
            For Each i As BaseItem In items
                Add(i)
            Next
        End Sub
    End Class
End Namespace
