' Stand-in for Kaliko.ImageLibrary.Filters.ContrastFilter: stretches (-100..100) the colours away from or toward middle grey.
Imports System.Drawing
Imports System.Drawing.Imaging

Namespace Kaliko.ImageLibrary.Filters
    Public Class ContrastFilter
        Implements IFilter
        Private ReadOnly quanto As Integer

        Public Sub New(change As Integer)
            quanto = change
        End Sub

        Public Sub Run(image As KalikoImage) Implements IFilter.Run
            Dim c = CSng((100 + quanto) / 100.0)
            Dim t = 0.5F * (1 - c)
            Dim m As New ColorMatrix(New Single()() {
                New Single() {c, 0, 0, 0, 0}, New Single() {0, c, 0, 0, 0}, New Single() {0, 0, c, 0, 0},
                New Single() {0, 0, 0, 1, 0}, New Single() {t, t, t, 0, 1}})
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
