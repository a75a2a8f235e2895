' Stand-in for Syncfusion.Pdf.PdfPageOrientation: upright or turned pages.
Namespace Syncfusion.Pdf
    Public Enum PdfPageOrientation
        Portrait = 0
        Landscape = 1
    End Enum
End Namespace
