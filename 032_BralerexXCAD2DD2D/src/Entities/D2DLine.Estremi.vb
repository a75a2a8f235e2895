Namespace Entities
    Partial Public Class D2DLine
        Protected Friend mLeftPoint As D2DPoint
        Protected Friend mRightPoint As D2DPoint
    End Class
End Namespace
