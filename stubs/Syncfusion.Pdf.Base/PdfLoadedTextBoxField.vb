' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedTextBoxField: a text field whose Text is written into the PDF.
Namespace Syncfusion.Pdf.Parsing
    Public Class PdfLoadedTextBoxField
        Inherits PdfLoadedStyledField

        Friend Sub New(f As PdfSharp.Pdf.AcroForms.PdfAcroField)
            MyBase.New(f)
        End Sub

        Public Property Text As String
            Get
                Return CType(Campo, PdfSharp.Pdf.AcroForms.PdfTextField).Text
            End Get
            Set(value As String)
                CType(Campo, PdfSharp.Pdf.AcroForms.PdfTextField).Text = value
            End Set
        End Property
    End Class
End Namespace
