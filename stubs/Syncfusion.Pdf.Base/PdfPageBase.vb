' Stand-in for Syncfusion.Pdf.PdfPageBase: a page of a PDF, with the graphics that draw on it.
Namespace Syncfusion.Pdf
    Public MustInherit Class PdfPageBase
        Public MustOverride ReadOnly Property Graphics As Syncfusion.Pdf.PdfGraphics
    End Class
End Namespace
