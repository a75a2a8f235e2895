' Stand-in for Syncfusion.Pdf.Graphics.PdfBrush: a solid fill colour.
Namespace Syncfusion.Pdf
    Public Class PdfBrush
        Public ReadOnly Property Color As System.Drawing.Color

        Public Sub New(color As System.Drawing.Color)
            Me.Color = color
        End Sub
    End Class
End Namespace
