' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedComboBoxField: a combo box of a PDF form.
Namespace Syncfusion.Pdf.Parsing
    Public Class PdfLoadedComboBoxField
        Inherits PdfLoadedChoiceField

        Friend Sub New(f As PdfSharp.Pdf.AcroForms.PdfAcroField)
            MyBase.New(f)
        End Sub
    End Class
End Namespace
