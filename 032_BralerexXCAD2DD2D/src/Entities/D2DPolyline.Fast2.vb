Namespace Entities
    Partial Public Class D2DPolyLine
        ''' <summary>Set by Paint: a Fast polyline 5 units wide or high or less is outlined only.</summary>
        Private Fast2 As Boolean
    End Class
End Namespace
