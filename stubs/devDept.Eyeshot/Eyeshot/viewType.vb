' Stand-in for devDept.Eyeshot.viewType: the standard views.
Namespace devDept.Eyeshot
    Public Enum viewType
        Top
        Bottom
        Front
        Rear
        Left
        Right
        Isometric
        Dimetric
        Trimetric
    End Enum
End Namespace
