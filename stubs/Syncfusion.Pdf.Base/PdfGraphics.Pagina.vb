' Stand-in for Syncfusion.Pdf.Graphics.PdfGraphics (continued): a picture drawn at its own size (pixels at its resolution, in points).
Namespace Syncfusion.Pdf
    Partial Public Class PdfGraphics
        Public Sub DrawImage(image As PdfImage, x As Single, y As Single)
            Dim b = image.Immagine
            Dim dpiX As Single = If(b.HorizontalResolution > 0, b.HorizontalResolution, 96)
            Dim dpiY As Single = If(b.VerticalResolution > 0, b.VerticalResolution, 96)
            DrawImage(image, x, y, b.Width * 72.0F / dpiX, b.Height * 72.0F / dpiY)
        End Sub
    End Class
End Namespace
