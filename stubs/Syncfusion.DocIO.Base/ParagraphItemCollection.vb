' Stand-in for Syncfusion.DocIO.DLS.ParagraphItemCollection: the items of one paragraph; each added item gets the paragraph as owner.
Namespace Syncfusion.DocIO.DLS
    Public Class ParagraphItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of ParagraphItem)

        Private ReadOnly ownerPara As WParagraph

        Public Sub New(owner As WParagraph)
            ownerPara = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As ParagraphItem)
            item.Owner = ownerPara
            MyBase.InsertItem(index, item)
        End Sub
    End Class
End Namespace
