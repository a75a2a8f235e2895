' Stand-in for WW.Cad.Model.Entities.DxfXLine: an endless construction line; it is not drawn.
Namespace WW.Cad.Model.Entities
    Public Class DxfXLine
        Inherits DxfEntity

        Public Property Start As WW.Math.Point3D
        Public Property Direction As WW.Math.Vector3D

        Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
        End Sub
    End Class
End Namespace
