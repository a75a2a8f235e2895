' Stand-in for Syncfusion.Pdf.PdfPageCollection: the pages of a new document; Add appends an A4 page turned as the document's PageSettings say.
Namespace Syncfusion.Pdf
    Public Class PdfPageCollection
        Private ReadOnly doc As PdfDocument

        Friend Sub New(d As PdfDocument)
            doc = d
        End Sub

        Public Function Add() As PdfPage
            Dim p As PdfSharp.Pdf.PdfPage = doc.Documento.AddPage()
            p.Size = PdfSharp.PageSize.A4
            If doc.PageSettings.Orientation = PdfPageOrientation.Landscape Then p.Orientation = PdfSharp.PageOrientation.Landscape
            Return New PdfPage(p)
        End Function
    End Class
End Namespace
