' Stand-in for devDept.Eyeshot's rotationType: how the mouse turns the view.
Namespace devDept.Eyeshot
    Public Enum rotationType
        Trackball
        Turntable
        GeneralTrackballUnconstrained
    End Enum
End Namespace
