' Stand-in for devDept.Graphics.projectionType: how the camera projects.
Namespace devDept.Graphics
    Public Enum projectionType
        Perspective
        Orthographic
        Parallel
    End Enum
End Namespace
