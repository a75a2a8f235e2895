' Stand-in for devDept.Geometry.PlaneEquation: a plane as X x + Y y + Z z + D = 0, with (X, Y, Z) its unit normal.
Namespace devDept.Geometry
    Public Class PlaneEquation
        Public Property X As Double
        Public Property Y As Double
        Public Property Z As Double
        Public Property D As Double

        Public Sub New(x As Double, y As Double, z As Double, d As Double)
            Me.X = x
            Me.Y = y
            Me.Z = z
            Me.D = d
        End Sub

        ' Signed distance of p from the plane.
        Public Function Distance(p As Point3D) As Double
            Return X * p.X + Y * p.Y + Z * p.Z + D
        End Function
    End Class
End Namespace
