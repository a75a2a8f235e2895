' Stand-in for Syncfusion.Pdf.PdfPage: a page added to a new document (a PDFsharp page), with the graphics that draw on it.
' Inside the stub, PDFsharp's own page type is always written PdfSharp.Pdf.PdfPage: this class's name hides it in namespace Syncfusion.Pdf.
Namespace Syncfusion.Pdf
    Public Class PdfPage
        Inherits PdfPageBase
        Private ReadOnly page As PdfSharp.Pdf.PdfPage

        Friend Sub New(p As PdfSharp.Pdf.PdfPage)
            page = p
        End Sub

        Public Overrides ReadOnly Property Graphics As Syncfusion.Pdf.PdfGraphics
            Get
                Return Syncfusion.Pdf.PdfGraphics.DellaPagina(page)
            End Get
        End Property
    End Class
End Namespace
