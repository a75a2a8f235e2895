' Stand-in for devDept.Graphics.LightSettings: one light of the 3D scene (on/off, colour, kind, position, direction, spot angle).
Namespace devDept.Graphics
    Partial Public Class LightSettings
        Public Property Active As Boolean
        Public Property Color As System.Drawing.Color = System.Drawing.Color.White
        Public Property Type As lightType
        Public Property Position As New devDept.Geometry.Point3D()
        Public Property Direction As New devDept.Geometry.Vector3D(0, 0, -1)
        Public Property SpotHalfAngle As Double = System.Math.PI / 4
    End Class
End Namespace
