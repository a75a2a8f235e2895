' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedSignatureField: a signature field of a PDF form.
Namespace Syncfusion.Pdf.Parsing
    Public Class PdfLoadedSignatureField
        Inherits PdfLoadedField

        Friend Sub New(f As PdfSharp.Pdf.AcroForms.PdfAcroField)
            MyBase.New(f)
        End Sub
    End Class
End Namespace
