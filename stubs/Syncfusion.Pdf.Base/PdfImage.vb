' Stand-in for Syncfusion.Pdf.Graphics.PdfImage: a picture to draw on a page.
Namespace Syncfusion.Pdf
    Public MustInherit Class PdfImage
        Friend MustOverride ReadOnly Property Immagine As System.Drawing.Bitmap
        ' named by 021 (results to PDF): lets go of the picture (the PDF keeps its own copy once drawn)
        Public Sub Dispose()
            Immagine?.Dispose()
        End Sub
    End Class
End Namespace
