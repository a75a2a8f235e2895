' Stand-in for Kaliko.ImageLibrary.Filters.InvertFilter: turns each colour into its negative.
Imports System.Drawing
Imports System.Drawing.Imaging

Namespace Kaliko.ImageLibrary.Filters
    Public Class InvertFilter
        Implements IFilter

        Public Sub Run(image As KalikoImage) Implements IFilter.Run
            Dim m As New ColorMatrix(New Single()() {
                New Single() {-1, 0, 0, 0, 0}, New Single() {0, -1, 0, 0, 0}, New Single() {0, 0, -1, 0, 0},
                New Single() {0, 0, 0, 1, 0}, New Single() {1, 1, 1, 0, 1}})
            Dim src = image.Image
            Dim dst As New Bitmap(src.Width, src.Height, PixelFormat.Format32bppArgb)
            Using g = Graphics.FromImage(dst), attr As New ImageAttributes()
                attr.SetColorMatrix(m)
                g.DrawImage(src, New Rectangle(0, 0, src.Width, src.Height), 0, 0, src.Width, src.Height, GraphicsUnit.Pixel, attr)
            End Using
            image.Image = dst
            src.Dispose()
        End Sub
    End Class
End Namespace
