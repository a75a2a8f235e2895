' Stand-in for devDept.Geometry.Rotation: a turn by an angle in radians about an axis through a centre (the origin by default).
Namespace devDept.Geometry
    Public Class Rotation
        Inherits Transformation

        Public Sub New(angleInRadians As Double, axis As Vector3D)
            Me.New(angleInRadians, axis, Point3D.Origin)
        End Sub

        Public Sub New(angleInRadians As Double, axis As Vector3D, center As Point3D)
            Dim u As Vector3D = CType(axis.Clone(), Vector3D)
            u.Normalize()
            Dim c As Double = Math.Cos(angleInRadians), s As Double = Math.Sin(angleInRadians), t As Double = 1 - c
            m(0, 0) = t * u.X * u.X + c : m(0, 1) = t * u.X * u.Y - s * u.Z : m(0, 2) = t * u.X * u.Z + s * u.Y
            m(1, 0) = t * u.X * u.Y + s * u.Z : m(1, 1) = t * u.Y * u.Y + c : m(1, 2) = t * u.Y * u.Z - s * u.X
            m(2, 0) = t * u.X * u.Z - s * u.Y : m(2, 1) = t * u.Y * u.Z + s * u.X : m(2, 2) = t * u.Z * u.Z + c
            ' Keeps the centre fixed: p' = R (p - c) + c.
            m(0, 3) = center.X - (m(0, 0) * center.X + m(0, 1) * center.Y + m(0, 2) * center.Z)
            m(1, 3) = center.Y - (m(1, 0) * center.X + m(1, 1) * center.Y + m(1, 2) * center.Z)
            m(2, 3) = center.Z - (m(2, 0) * center.X + m(2, 1) * center.Y + m(2, 2) * center.Z)
        End Sub
    End Class
End Namespace
