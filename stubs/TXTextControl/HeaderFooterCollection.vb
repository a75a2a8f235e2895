' Stand-in for TXTextControl.HeaderFooterCollection: the headers and footers of a section (or of the document).
Namespace TXTextControl
    Public Class HeaderFooterCollection
        Implements IEnumerable

        Private ReadOnly owner As TextControl
        Private ReadOnly items As New List(Of HeaderFooter)

        Friend Sub New(tc As TextControl)
            owner = tc
        End Sub

        Public Function Count() As Integer
            Return items.Count
        End Function

        ''' <summary>Adds the kinds asked that are missing (HeaderAndFooter adds both).</summary>
        Public Function Add(kind As HeaderFooterType) As Boolean
            For Each k In {HeaderFooterType.Header, HeaderFooterType.Footer, HeaderFooterType.FirstPageHeader, HeaderFooterType.FirstPageFooter}
                If (kind And k) = k AndAlso GetItem(k) Is Nothing Then items.Add(New HeaderFooter(owner, k))
            Next
            Return True
        End Function

        ''' <summary>The header/footer of the kind; for a combined kind (FooterAll), the first one it includes.</summary>
        Public Function GetItem(kind As HeaderFooterType) As HeaderFooter
            Return If(items.FirstOrDefault(Function(h) h.Type = kind), items.FirstOrDefault(Function(h) (kind And h.Type) = h.Type))
        End Function

        Public Sub Remove(kind As HeaderFooterType)
            Dim active = owner.activeHeaderFooter
            If active IsNot Nothing AndAlso items.Contains(active) AndAlso (kind And active.Type) = active.Type Then owner.ActivateHeaderFooter(Nothing)
            items.RemoveAll(Function(h) (kind And h.Type) = h.Type)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function
    End Class
End Namespace
