' Stand-in for the XlsIO picture behind Syncfusion.XlsIO.IPictureShape: an NPOI picture resized by scale to the pixels asked.
Namespace Syncfusion.XlsIO
    Public Class PictureShape
        Implements IPictureShape

        Private ReadOnly pic As NPOI.SS.UserModel.IPicture
        Private ReadOnly w0 As Integer, h0 As Integer
        Private w As Integer, h As Integer

        Public Sub New(p As NPOI.SS.UserModel.IPicture, width As Integer, height As Integer)
            pic = p
            w0 = width : h0 = height
            w = width : h = height
        End Sub

        Public Property Width As Integer Implements IPictureShape.Width
            Get
                Return w
            End Get
            Set(value As Integer)
                w = value
                pic.Resize(w / Math.Max(1, w0), h / Math.Max(1, h0))
            End Set
        End Property

        Public Property Height As Integer Implements IPictureShape.Height
            Get
                Return h
            End Get
            Set(value As Integer)
                h = value
                pic.Resize(w / Math.Max(1, w0), h / Math.Max(1, h0))
            End Set
        End Property
    End Class
End Namespace
