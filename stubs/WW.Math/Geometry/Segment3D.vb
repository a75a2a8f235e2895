' Stand-in for WW.Math.Geometry.Segment3D: a straight piece between two points in space.
Namespace WW.Math.Geometry
    Public Class Segment3D
        Public Property Start As WW.Math.Point3D
        Public Property [End] As WW.Math.Point3D

        Public Sub New(start As WW.Math.Point3D, [end] As WW.Math.Point3D)
            Me.Start = start
            Me.End = [end]
        End Sub

        Public Sub New(x1 As Double, y1 As Double, z1 As Double, x2 As Double, y2 As Double, z2 As Double)
            Me.New(New WW.Math.Point3D(x1, y1, z1), New WW.Math.Point3D(x2, y2, z2))
        End Sub

        Public Function GetLength() As Double
            Return ([End] - Start).GetLength()
        End Function
    End Class
End Namespace
