' Stand-in for Syncfusion.XlsIO.IPictureShape: a picture on a sheet and its size in pixels.
Namespace Syncfusion.XlsIO
    Public Interface IPictureShape
        Property Width As Integer
        Property Height As Integer
    End Interface
End Namespace
