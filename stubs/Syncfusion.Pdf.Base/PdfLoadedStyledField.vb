' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedStyledField: a field with a look of its own (text, choice, button) of a PDF form.
Namespace Syncfusion.Pdf.Parsing
    Public Class PdfLoadedStyledField
        Inherits PdfLoadedField

        Friend Sub New(f As PdfSharp.Pdf.AcroForms.PdfAcroField)
            MyBase.New(f)
        End Sub
    End Class
End Namespace
