' Stand-in for WW.Math.Geometry.Segment2D: a straight piece between two plane points.
Namespace WW.Math.Geometry
    Public Class Segment2D
        Public Property Start As WW.Math.Point2D
        Public Property [End] As WW.Math.Point2D

        Public Sub New(start As WW.Math.Point2D, [end] As WW.Math.Point2D)
            Me.Start = start
            Me.End = [end]
        End Sub

        Public Function GetLength() As Double
            Return New WW.Math.Vector2D([End].X - Start.X, [End].Y - Start.Y).GetLength()
        End Function
    End Class
End Namespace
