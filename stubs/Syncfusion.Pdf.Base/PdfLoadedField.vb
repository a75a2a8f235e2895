' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedField: one field of a PDF form (PDFsharp's PdfAcroField).
Namespace Syncfusion.Pdf.Parsing
    Public Class PdfLoadedField
        Protected ReadOnly Campo As PdfSharp.Pdf.AcroForms.PdfAcroField

        Friend Sub New(f As PdfSharp.Pdf.AcroForms.PdfAcroField)
            Campo = f
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Campo.Name
            End Get
        End Property

        Public Property Export As Boolean = True
    End Class
End Namespace
