' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedListBoxField: a list box of a PDF form.
Namespace Syncfusion.Pdf.Parsing
    Public Class PdfLoadedListBoxField
        Inherits PdfLoadedChoiceField

        Friend Sub New(f As PdfSharp.Pdf.AcroForms.PdfAcroField)
            MyBase.New(f)
        End Sub
    End Class
End Namespace
