' Stand-in for WW.Math.Geometry.Polyline4D: a drawn polyline of homogeneous points, open or closed.
Namespace WW.Math.Geometry
    Public Class Polyline4D
        Inherits List(Of WW.Math.Vector4D)

        Public Property Closed As Boolean

        Public Sub New()
        End Sub

        Public Sub New(closed As Boolean)
            Me.Closed = closed
        End Sub
    End Class
End Namespace
