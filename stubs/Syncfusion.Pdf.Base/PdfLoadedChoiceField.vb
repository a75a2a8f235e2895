' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedChoiceField: a choice field of a PDF form.
Namespace Syncfusion.Pdf.Parsing
    Public Class PdfLoadedChoiceField
        Inherits PdfLoadedStyledField

        Friend Sub New(f As PdfSharp.Pdf.AcroForms.PdfAcroField)
            MyBase.New(f)
        End Sub
    End Class
End Namespace
