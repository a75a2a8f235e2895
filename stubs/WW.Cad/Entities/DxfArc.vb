' Stand-in for WW.Cad.Model.Entities.DxfArc: an arc by centre, radius and start/end angles in degrees (counter-clockwise).
Namespace WW.Cad.Model.Entities
    Public Class DxfArc
        Inherits DxfEntity

        Public Property Center As WW.Math.Point3D
        Public Property Radius As Double
        Public Property StartAngle As Double
        Public Property EndAngle As Double

        Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
            c.AddPath(Me, WW.Cad.Drawing.DrawingCollector.ArcPoints(Center, Radius, StartAngle, EndAngle), False)
        End Sub
    End Class
End Namespace
