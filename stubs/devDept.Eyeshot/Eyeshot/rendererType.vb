' Stand-in for devDept.Eyeshot.rendererType: how the viewport draws (kept only).
Namespace devDept.Eyeshot
    Public Enum rendererType
        Native
        OpenGL
        Direct3D
    End Enum
End Namespace
