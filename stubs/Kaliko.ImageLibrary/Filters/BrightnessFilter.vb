' Stand-in for Kaliko.ImageLibrary.Filters.BrightnessFilter: adds the same amount (-255..255) to red, green and blue.
Imports System.Drawing
Imports System.Drawing.Imaging

Namespace Kaliko.ImageLibrary.Filters
    Public Class BrightnessFilter
        Implements IFilter
        Private ReadOnly quanto As Integer

        Public Sub New(change As Integer)
            quanto = change
        End Sub

        Public Sub Run(image As KalikoImage) Implements IFilter.Run
            Dim k = quanto / 255.0F
            Dim m As New ColorMatrix(New Single()() {
                New Single() {1, 0, 0, 0, 0}, New Single() {0, 1, 0, 0, 0}, New Single() {0, 0, 1, 0, 0},
                New Single() {0, 0, 0, 1, 0}, New Single() {k, k, k, 0, 1}})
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
