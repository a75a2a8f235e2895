' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedStateField: a field with on/off states of a PDF form.
Namespace Syncfusion.Pdf.Parsing
    Public Class PdfLoadedStateField
        Inherits PdfLoadedStyledField

        Friend Sub New(f As PdfSharp.Pdf.AcroForms.PdfAcroField)
            MyBase.New(f)
        End Sub
    End Class
End Namespace
