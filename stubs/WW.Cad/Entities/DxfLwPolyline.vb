' Stand-in for WW.Cad.Model.Entities.DxfLwPolyline: a lightweight plane polyline (DXF LWPOLYLINE).
Namespace WW.Cad.Model.Entities
    Public Class DxfLwPolyline
        Inherits DxfEntity

        Public ReadOnly Property Vertices As New DxfVertex2DCollection()
        Public Property Closed As Boolean
        Public Property Elevation As Double
        ''' <summary>The normal of the polyline's plane; (0, 0, -1) when it was drawn seen from below.</summary>
        Public Property ZAxis As WW.Math.Vector3D = WW.Math.Vector3D.ZAxis

        Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
            c.AddPath(Me, DxfPolyline2D.BulgePath(Vertices, Closed, Elevation), Closed)
        End Sub
    End Class
End Namespace
