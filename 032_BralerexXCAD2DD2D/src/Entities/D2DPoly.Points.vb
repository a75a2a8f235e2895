Namespace Entities
    Partial Public MustInherit Class D2DPoly
        Protected Friend mPoints As List(Of D2DPoint)
    End Class
End Namespace
