' Stand-in for Syncfusion.Pdf.Interactive.PdfForm: a document's form; Flatten asks for the values to be drawn as page content.
Namespace Syncfusion.Pdf.Interactive
    Public Class PdfForm
        Public Property Flatten As Boolean
    End Class
End Namespace
