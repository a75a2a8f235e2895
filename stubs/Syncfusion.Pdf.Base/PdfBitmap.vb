' Stand-in for Syncfusion.Pdf.Graphics.PdfBitmap: a picture read from a file (PNG, GIF, JPEG, BMP).
Namespace Syncfusion.Pdf
    Public Class PdfBitmap
        Inherits PdfImage

        Private ReadOnly bmp As System.Drawing.Bitmap

        Public Sub New(fileName As String)
            bmp = New System.Drawing.Bitmap(fileName)
        End Sub

        Friend Overrides ReadOnly Property Immagine As System.Drawing.Bitmap
            Get
                Return bmp
            End Get
        End Property
    End Class
End Namespace
