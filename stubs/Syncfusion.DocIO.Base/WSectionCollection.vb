' Stand-in for Syncfusion.DocIO.DLS.WSectionCollection: the sections of a document; each added section gets the document as owner.
Namespace Syncfusion.DocIO.DLS
    Public Class WSectionCollection
        Inherits System.Collections.ObjectModel.Collection(Of WSection)

        Private ReadOnly doc As WordDocument

        Public Sub New(owner As WordDocument)
            doc = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As WSection)
            item.Owner = doc
            MyBase.InsertItem(index, item)
        End Sub
    End Class
End Namespace
