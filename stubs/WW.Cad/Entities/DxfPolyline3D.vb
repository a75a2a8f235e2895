' Stand-in for WW.Cad.Model.Entities.DxfPolyline3D: a polyline through points in space.
Namespace WW.Cad.Model.Entities
    Public Class DxfPolyline3D
        Inherits DxfEntity

        Public ReadOnly Property Vertices As New List(Of DxfVertex3D)
        Public Property Closed As Boolean

        Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
            c.AddPath(Me, Vertices.Select(Function(v) v.Position), Closed)
        End Sub
    End Class
End Namespace
