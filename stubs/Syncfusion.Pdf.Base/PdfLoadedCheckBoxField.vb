' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedCheckBoxField: a check box of a PDF form.
Namespace Syncfusion.Pdf.Parsing
    Public Class PdfLoadedCheckBoxField
        Inherits PdfLoadedStateField

        Friend Sub New(f As PdfSharp.Pdf.AcroForms.PdfAcroField)
            MyBase.New(f)
        End Sub

        ' One item: the box itself.
        Public ReadOnly Property Items As New List(Of Object) From {Nothing}

        Public Property Checked As Boolean
            Get
                Return CType(Campo, PdfSharp.Pdf.AcroForms.PdfCheckBoxField).Checked
            End Get
            Set(value As Boolean)
                CType(Campo, PdfSharp.Pdf.AcroForms.PdfCheckBoxField).Checked = value
            End Set
        End Property
    End Class
End Namespace
