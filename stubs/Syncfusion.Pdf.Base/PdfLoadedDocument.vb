' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedDocument: an existing PDF file opened for reading (PDFsharp parses it).
Namespace Syncfusion.Pdf.Parsing
    Partial Public Class PdfLoadedDocument
        Implements IDisposable

        Private ReadOnly doc As PdfSharp.Pdf.PdfDocument
        Private ReadOnly path As String

        Public Sub New(fileName As String)
            path = fileName
            doc = PdfSharp.Pdf.IO.PdfReader.Open(fileName, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Pages = New PdfLoadedPageCollection(doc)
        End Sub

        Public ReadOnly Property Pages As PdfLoadedPageCollection

        Public Sub Close(Optional completely As Boolean = False)
            doc.Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            doc.Dispose()
        End Sub
    End Class
End Namespace
