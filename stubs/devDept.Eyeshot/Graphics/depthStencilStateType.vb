' Stand-in for devDept.Graphics.depthStencilStateType: the depth test of a drawing pass (kept only).
Namespace devDept.Graphics
    Public Enum depthStencilStateType
        DepthTestOff
        DepthTestLess
        DepthTestLessEqual
    End Enum
End Namespace
