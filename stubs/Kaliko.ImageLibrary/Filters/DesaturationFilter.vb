' Stand-in for Kaliko.ImageLibrary.Filters.DesaturationFilter: turns an image to greys (luminance 0.299 R + 0.587 G + 0.114 B).
Imports System.Drawing
Imports System.Drawing.Imaging

Namespace Kaliko.ImageLibrary.Filters
    Public Class DesaturationFilter
        Implements IFilter

        Public Sub Run(image As KalikoImage) Implements IFilter.Run
            Dim src = image.Image
            Dim dst As New Bitmap(src.Width, src.Height, PixelFormat.Format32bppArgb)
            Dim m As New ColorMatrix(New Single()() {
                New Single() {0.299F, 0.299F, 0.299F, 0, 0},
                New Single() {0.587F, 0.587F, 0.587F, 0, 0},
                New Single() {0.114F, 0.114F, 0.114F, 0, 0},
                New Single() {0, 0, 0, 1, 0},
                New Single() {0, 0, 0, 0, 1}})
            Using g = Graphics.FromImage(dst), attr As New ImageAttributes()
                attr.SetColorMatrix(m)
                g.DrawImage(src, New Rectangle(0, 0, src.Width, src.Height), 0, 0, src.Width, src.Height, GraphicsUnit.Pixel, attr)
            End Using
            image.Image = dst
            src.Dispose()
        End Sub
    End Class
End Namespace
