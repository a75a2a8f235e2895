' Stand-in for devDept.Geometry.Quaternion: a rotation as (X, Y, Z, W); only kept by the camera here.
Namespace devDept.Geometry
    Public Class Quaternion
        Public Property X As Double
        Public Property Y As Double
        Public Property Z As Double
        Public Property W As Double

        Public Sub New(x As Double, y As Double, z As Double, w As Double)
            Me.X = x
            Me.Y = y
            Me.Z = z
            Me.W = w
        End Sub

        ' Rotation by angleInDegrees about axis.
        Public Sub New(axis As Vector3D, angleInDegrees As Double)
            Dim u As Vector3D = CType(axis.Clone(), Vector3D)
            u.Normalize()
            Dim h As Double = angleInDegrees * Math.PI / 360
            X = u.X * Math.Sin(h) : Y = u.Y * Math.Sin(h) : Z = u.Z * Math.Sin(h) : W = Math.Cos(h)
        End Sub
    End Class
End Namespace
