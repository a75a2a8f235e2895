' Stand-in for WW.Math.Geometry.Line3D: an endless straight line in space through a point along a direction.
Namespace WW.Math.Geometry
    Public Class Line3D
        Public Property Origin As WW.Math.Point3D
        Public Property Direction As WW.Math.Vector3D

        Public Sub New(origin As WW.Math.Point3D, direction As WW.Math.Vector3D)
            Me.Origin = origin
            Me.Direction = direction
        End Sub

        Public Sub New(x As Double, y As Double, z As Double, dx As Double, dy As Double, dz As Double)
            Me.New(New WW.Math.Point3D(x, y, z), New WW.Math.Vector3D(dx, dy, dz))
        End Sub
    End Class
End Namespace
