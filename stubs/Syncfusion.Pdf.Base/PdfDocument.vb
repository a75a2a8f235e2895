' Stand-in for Syncfusion.Pdf.PdfDocument: a new PDF document.
Namespace Syncfusion.Pdf
    Public Class PdfDocument
        Inherits PdfDocumentBase

        ' PDFsharp keeps the pages it merges as they are; nothing to tune.
        Public Property EnableMemoryOptimization As Boolean

        Public Sub Close(Optional completely As Boolean = False)
            Documento.Dispose()
        End Sub
    End Class
End Namespace
