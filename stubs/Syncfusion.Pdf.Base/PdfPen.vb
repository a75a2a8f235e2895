' Stand-in for Syncfusion.Pdf.Graphics.PdfPen: the colour of an outline.
Namespace Syncfusion.Pdf
    Public Class PdfPen
        Public ReadOnly Property Color As System.Drawing.Color

        Public Sub New(color As System.Drawing.Color)
            Me.Color = color
        End Sub
    End Class
End Namespace
