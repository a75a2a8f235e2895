' Stand-in for Kaliko.ImageLibrary.KalikoImage: an image read from a file (the file is not kept open), changed by filters and saved in several formats.
Imports System.Drawing
Imports System.Drawing.Imaging

Namespace Kaliko.ImageLibrary
    Public Class KalikoImage
        Implements IDisposable

        Public Property Image As Bitmap

        Public Sub New(fileName As String)
            Using src = System.Drawing.Image.FromFile(fileName)
                Image = New Bitmap(src)
            End Using
        End Sub

        Public Sub ApplyFilter(filter As Filters.IFilter)
            filter.Run(Me)
        End Sub

        ''' <summary>Quality 0..100.</summary>
        Public Sub SaveJpg(fileName As String, quality As Long)
            Dim codec = ImageCodecInfo.GetImageEncoders().First(Function(c) c.FormatID = ImageFormat.Jpeg.Guid)
            Using p As New EncoderParameters(1)
                p.Param(0) = New EncoderParameter(Encoder.Quality, quality)
                Image.Save(fileName, codec, p)
            End Using
        End Sub

        Public Sub SavePng(fileName As String)
            Image.Save(fileName, ImageFormat.Png)
        End Sub

        Public Sub SaveBmp(fileName As String)
            Image.Save(fileName, ImageFormat.Bmp)
        End Sub

        Public Sub SaveGif(fileName As String)
            Image.Save(fileName, ImageFormat.Gif)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Image?.Dispose()
        End Sub

        ''' <summary>Keeps only the given rectangle of the image.</summary>
        Public Sub Crop(x As Integer, y As Integer, width As Integer, height As Integer)
            Dim src = Image
            Image = src.Clone(Rectangle.Intersect(New Rectangle(x, y, width, height), New Rectangle(0, 0, src.Width, src.Height)), src.PixelFormat)
            src.Dispose()
        End Sub
    End Class
End Namespace
