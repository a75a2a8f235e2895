' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedRadioButtonListField: a group of radio buttons of a PDF form.
Namespace Syncfusion.Pdf.Parsing
    Public Class PdfLoadedRadioButtonListField
        Inherits PdfLoadedStateField

        Friend Sub New(f As PdfSharp.Pdf.AcroForms.PdfAcroField)
            MyBase.New(f)
        End Sub
    End Class
End Namespace
