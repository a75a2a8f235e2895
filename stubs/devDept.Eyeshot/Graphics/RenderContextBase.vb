' Stand-in for devDept.Graphics.RenderContextBase: the drawing calls of an overlay pass; kept as state, nothing is
' rendered.
Namespace devDept.Graphics
    Public Class RenderContextBase
        Public Property LineSize As Single = 1
        Public Property XorMode As Boolean
        Public Property State As depthStencilStateType

        Public Sub SetLineSize(size As Single, Optional a As Boolean = False, Optional b As Boolean = False)
            LineSize = size
        End Sub

        Public Sub EnableXOR(enable As Boolean)
            XorMode = enable
        End Sub

        Public Sub SetState(state As depthStencilStateType)
            Me.State = state
        End Sub

        Public Sub DrawLine(p1 As devDept.Geometry.Point3D, p2 As devDept.Geometry.Point3D)
        End Sub
    End Class
End Namespace
