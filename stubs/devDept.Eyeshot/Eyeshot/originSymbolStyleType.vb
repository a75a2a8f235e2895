' Stand-in for devDept.Eyeshot.originSymbolStyleType: the origin symbol style (kept only).
Namespace devDept.Eyeshot
    Public Enum originSymbolStyleType
        Ball
        CoordinateSystem
    End Enum
End Namespace
