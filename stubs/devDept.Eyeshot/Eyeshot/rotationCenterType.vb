' Stand-in for devDept.Eyeshot's rotationCenterType: what the view turns about.
Namespace devDept.Eyeshot
    Public Enum rotationCenterType
        CursorLocation
        ViewportCenter
        ModelExtentsCenter
        Point
        ModelCenter
    End Enum
End Namespace
