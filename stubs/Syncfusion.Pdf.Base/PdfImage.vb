' Stand-in for Syncfusion.Pdf.Graphics.PdfImage: a picture to draw on a page.
Namespace Syncfusion.Pdf
    Public MustInherit Class PdfImage
        Friend MustOverride ReadOnly Property Immagine As System.Drawing.Bitmap
    End Class
End Namespace
