Namespace Entities
    Partial Public Class D2DSpline
        Private mEvidenziaSoloUnSegmento As Boolean
        Private mNumSegmentoDaEvidenziare As Integer
    End Class
End Namespace
