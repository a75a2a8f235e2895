' Stand-in for devDept.Eyeshot's backgroundStyleType: how a view's background is filled.
Namespace devDept.Graphics
    Public Enum backgroundStyleType
        Solid
        LinearGradient
        CubicGradient
        Image
        Gradient
    End Enum
End Namespace
