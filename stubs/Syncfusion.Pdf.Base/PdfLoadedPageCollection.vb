' Stand-in for Syncfusion.Pdf.PdfLoadedPageCollection: the pages of a loaded PDF, by index or enumerated.
Namespace Syncfusion.Pdf
    Public Class PdfLoadedPageCollection
        Implements IEnumerable(Of Syncfusion.Pdf.PdfLoadedPage)

        Private ReadOnly doc As PdfSharp.Pdf.PdfDocument

        Public Sub New(d As PdfSharp.Pdf.PdfDocument)
            doc = d
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return doc.PageCount
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Syncfusion.Pdf.PdfLoadedPage
            Get
                Return New Syncfusion.Pdf.PdfLoadedPage(doc.Pages(index))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Syncfusion.Pdf.PdfLoadedPage) Implements IEnumerable(Of Syncfusion.Pdf.PdfLoadedPage).GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class
End Namespace
