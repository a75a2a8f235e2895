' Stand-in for Syncfusion.Pdf.Graphics.PdfStandardFont: a standard PDF font; the system font resolver finds a face for it.
Namespace Syncfusion.Pdf
    Public Class PdfStandardFont
        Inherits PdfFont

        Public Sub New(family As PdfFontFamily, size As Single)
            MyBase.New(If(family = PdfFontFamily.Helvetica, "Arial", If(family = PdfFontFamily.TimesRoman, "Times New Roman", family.ToString())), size)
        End Sub
    End Class
End Namespace
