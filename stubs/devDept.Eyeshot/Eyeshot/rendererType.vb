' Stand-in for devDept.Eyeshot's rendererType: the renderer a model asks for.
Namespace devDept.Eyeshot
    Public Enum rendererType
        Standard
        OpenGL
        Direct3D
        NativeDirect3D
    End Enum
End Namespace
