' Stand-in for Syncfusion.Pdf.PdfPageSettings: how the pages added to a document are turned.
Namespace Syncfusion.Pdf
    Public Class PdfPageSettings
        Public Property Orientation As PdfPageOrientation = PdfPageOrientation.Portrait
    End Class
End Namespace
