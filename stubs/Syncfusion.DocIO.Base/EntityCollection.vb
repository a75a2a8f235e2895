' Stand-in for Syncfusion.DocIO.DLS.EntityCollection: child entities of a body; each added entity gets the body as owner.
Namespace Syncfusion.DocIO.DLS
    Public Class EntityCollection
        Inherits System.Collections.ObjectModel.Collection(Of Entity)

        Private ReadOnly ownerEntity As Entity

        Public Sub New(owner As Entity)
            ownerEntity = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Entity)
            item.Owner = ownerEntity
            MyBase.InsertItem(index, item)
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As Entity)
            item.Owner = ownerEntity
            MyBase.SetItem(index, item)
        End Sub
    End Class
End Namespace
