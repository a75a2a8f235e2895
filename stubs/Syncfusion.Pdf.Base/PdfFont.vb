' Stand-in for Syncfusion.Pdf.Graphics.PdfFont: a font to write on a PDF page, by family name and size in points.
Namespace Syncfusion.Pdf
    Public MustInherit Class PdfFont
        Public ReadOnly Property Name As String
        Public ReadOnly Property Size As Single

        Protected Sub New(name As String, size As Single)
            Me.Name = name
            Me.Size = size
        End Sub
    End Class
End Namespace
