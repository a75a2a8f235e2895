' Stand-in for devDept.Eyeshot.rotationCenterType: the point the view turns about (kept only).
Namespace devDept.Eyeshot
    Public Enum rotationCenterType
        ViewportCenter
        CursorLocation
        Point
    End Enum
End Namespace
