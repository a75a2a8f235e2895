' Stand-in for Kaliko.ImageLibrary.Filters.GaussianBlurFilter: blurs with a Gaussian of the given radius (two passes, across then down).
Imports System.Drawing
Imports System.Drawing.Imaging

Namespace Kaliko.ImageLibrary.Filters
    Public Class GaussianBlurFilter
        Implements IFilter
        Private ReadOnly raggio As Single

        Public Sub New(radius As Single)
            raggio = radius
        End Sub

        Public Sub Run(image As KalikoImage) Implements IFilter.Run
            Dim src = image.Image
            Dim r = CInt(System.Math.Ceiling(raggio))
            If r < 1 Then Return
            Dim sigma = System.Math.Max(raggio / 2, 0.5)
            Dim pesi = Enumerable.Range(-r, 2 * r + 1).Select(Function(i) System.Math.Exp(-i * i / (2 * sigma * sigma))).ToArray()
            Dim tot = pesi.Sum()
            Dim w = src.Width, h = src.Height
            Dim px(w * h - 1) As Color
            For y = 0 To h - 1
                For x = 0 To w - 1
                    px(y * w + x) = src.GetPixel(x, y)
                Next
            Next
            For passo = 0 To 1
                Dim out(w * h - 1) As Color
                For y = 0 To h - 1
                    For x = 0 To w - 1
                        Dim a = 0.0, rr = 0.0, gg = 0.0, bb = 0.0
                        For k = -r To r
                            Dim xx = If(passo = 0, System.Math.Min(w - 1, System.Math.Max(0, x + k)), x)
                            Dim yy = If(passo = 1, System.Math.Min(h - 1, System.Math.Max(0, y + k)), y)
                            Dim c = px(yy * w + xx), p = pesi(k + r)
                            a += c.A * p : rr += c.R * p : gg += c.G * p : bb += c.B * p
                        Next
                        out(y * w + x) = Color.FromArgb(CInt(a / tot), CInt(rr / tot), CInt(gg / tot), CInt(bb / tot))
                    Next
                Next
                px = out
            Next
            Dim dst As New Bitmap(w, h, PixelFormat.Format32bppArgb)
            For y = 0 To h - 1
                For x = 0 To w - 1
                    dst.SetPixel(x, y, px(y * w + x))
                Next
            Next
            image.Image = dst
            src.Dispose()
        End Sub
    End Class
End Namespace
