' Stand-in for devDept.Graphics.lightType: the kind of a scene light.
Namespace devDept.Graphics
    Public Enum lightType
        Directional
        Point
        Spot
    End Enum
End Namespace
