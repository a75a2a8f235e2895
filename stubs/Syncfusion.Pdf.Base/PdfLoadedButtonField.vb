' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedButtonField: a push button of a PDF form.
Namespace Syncfusion.Pdf.Parsing
    Public Class PdfLoadedButtonField
        Inherits PdfLoadedStyledField

        Friend Sub New(f As PdfSharp.Pdf.AcroForms.PdfAcroField)
            MyBase.New(f)
        End Sub
    End Class
End Namespace
