' Stand-in for devDept.Geometry.PointRGB: a point with a colour (the vertices of a multicolour mesh).
Namespace devDept.Geometry
    Public Class PointRGB
        Inherits Point3D

        Public Property Color As Color

        Public Sub New(x As Double, y As Double, z As Double, color As Color)
            MyBase.New(x, y, z)
            Me.Color = color
        End Sub

        Public Sub New(x As Double, y As Double, z As Double, r As Byte, g As Byte, b As Byte)
            Me.New(x, y, z, Color.FromArgb(r, g, b))
        End Sub
    End Class
End Namespace
