' Stand-in for WW.Cad.Model.Entities.DxfPoint: a point marker, drawn as a dot.
Namespace WW.Cad.Model.Entities
    Public Class DxfPoint
        Inherits DxfEntity

        Public Property Position As WW.Math.Point3D

        Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
            c.AddPath(Me, {Position, Position}, False)
        End Sub
    End Class
End Namespace
