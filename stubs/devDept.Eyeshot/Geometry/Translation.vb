' Stand-in for devDept.Geometry.Translation: a move by a vector.
Namespace devDept.Geometry
    Public Class Translation
        Inherits Transformation

        Public Sub New(dx As Double, dy As Double, dz As Double)
            m(0, 3) = dx
            m(1, 3) = dy
            m(2, 3) = dz
        End Sub

        Public Sub New(delta As Vector3D)
            Me.New(delta.X, delta.Y, delta.Z)
        End Sub
    End Class
End Namespace
