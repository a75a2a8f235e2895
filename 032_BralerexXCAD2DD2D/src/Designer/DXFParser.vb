Namespace Painter
    ''' <summary>
    ''' Type of Designer2D.ParserDXF; the files keep one there and call nothing on it.
    ''' </summary>
    Public Class DXFParser
    End Class
End Namespace
