Namespace Entities
    Partial Public MustInherit Class D2DShapeBase
        ''' <summary>The two points whose direction gives the shape's rotation (see CurrentRotation).</summary>
        Protected Friend mRotatePointA As D2DPoint
        Protected Friend mRotatePointB As D2DPoint
    End Class
End Namespace
