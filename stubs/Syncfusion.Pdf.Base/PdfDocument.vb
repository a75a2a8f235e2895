' Stand-in for Syncfusion.Pdf.PdfDocument: a new PDF document.
Namespace Syncfusion.Pdf
    Public Class PdfDocument
        Inherits PdfDocumentBase
    End Class
End Namespace
