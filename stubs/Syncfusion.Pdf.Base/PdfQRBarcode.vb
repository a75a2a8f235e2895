' Stand-in for Syncfusion.Pdf.Barcode.PdfQRBarcode: a QR code of Text, drawn as an image (QRCoder encodes it).
Namespace Syncfusion.Pdf.Barcode
    Public Class PdfQRBarcode
        Public Property Text As String = ""

        ''' <summary>The QR code scaled to fit the size asked, black on white.</summary>
        Public Function ToImage(size As System.Drawing.SizeF) As System.Drawing.Image
            Using gen As New QRCoder.QRCodeGenerator()
                Using data = gen.CreateQrCode(Text, QRCoder.QRCodeGenerator.ECCLevel.M)
                    Using qr As New QRCoder.QRCode(data)
                        Using small = qr.GetGraphic(1)
                            Dim bmp As New System.Drawing.Bitmap(CInt(size.Width), CInt(size.Height))
                            Using g = System.Drawing.Graphics.FromImage(bmp)
                                g.Clear(System.Drawing.Color.White)
                                g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor
                                g.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.Half
                                g.DrawImage(small, 0, 0, bmp.Width, bmp.Height)
                            End Using
                            Return bmp
                        End Using
                    End Using
                End Using
            End Using
        End Function
    End Class
End Namespace
