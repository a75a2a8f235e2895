' Stand-in for devDept.Eyeshot's originSymbolStyleType: how the origin is marked.
Namespace devDept.Eyeshot
    Public Enum originSymbolStyleType
        Ball
        CoordinateSystem
    End Enum
End Namespace
