' Stand-in for devDept.Graphics.backgroundStyleType: the background style (kept only).
Namespace devDept.Graphics
    Public Enum backgroundStyleType
        Solid
        LinearGradient
        CubicGradient
        Image
    End Enum
End Namespace
