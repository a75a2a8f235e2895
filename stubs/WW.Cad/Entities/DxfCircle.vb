' Stand-in for WW.Cad.Model.Entities.DxfCircle: a circle by centre and radius.
Namespace WW.Cad.Model.Entities
    Public Class DxfCircle
        Inherits DxfEntity

        Public Property Center As WW.Math.Point3D
        Public Property Radius As Double

        Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
            c.AddPath(Me, WW.Cad.Drawing.DrawingCollector.ArcPoints(Center, Radius, 0, 360), True)
        End Sub
    End Class
End Namespace
