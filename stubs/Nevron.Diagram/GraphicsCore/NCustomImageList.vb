' Stand-in for Nevron.GraphicsCore.NCustomImageList: images of one size laid side by side in a strip.
Namespace Nevron.GraphicsCore
    Public Class NCustomImageList
        Private ReadOnly mStrip As Image
        Private ReadOnly mSize As NSize

        Public Sub New(strip As Image, size As NSize)
            mStrip = strip
            mSize = size
        End Sub

        ''' <summary>Image number index of the strip (the WinForm stand-in shows it as a command's icon).</summary>
        Public Function GetImage(index As Integer) As Image
            Dim width As Integer = CInt(mSize.Width), height As Integer = CInt(mSize.Height)
            Dim bmp As New Bitmap(width, height)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.DrawImage(mStrip, New Rectangle(0, 0, width, height), New Rectangle(index * width, 0, width, height), GraphicsUnit.Pixel)
            End Using
            Return bmp
        End Function
    End Class
End Namespace
