' Stand-in for devDept.Eyeshot.displayType: how the viewport draws.
Namespace devDept.Eyeshot
    Public Enum displayType
        Wireframe
        Shaded
        Rendered
        Flat
        HiddenLines
    End Enum
End Namespace
