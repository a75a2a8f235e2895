' Stand-in for devDept.Eyeshot.rotationType: how the view turns (kept only).
Namespace devDept.Eyeshot
    Public Enum rotationType
        Trackball
        Turntable
    End Enum
End Namespace
