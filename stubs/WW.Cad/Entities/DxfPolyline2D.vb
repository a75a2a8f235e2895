' Stand-in for WW.Cad.Model.Entities.DxfPolyline2D: a plane polyline (DXF POLYLINE), open or closed, with bulges.
Namespace WW.Cad.Model.Entities
    Public Class DxfPolyline2D
        Inherits DxfPolylineBase

        Public ReadOnly Property Vertices As New DxfVertex2DCollection()
        Public Property Closed As Boolean
        Public Property Elevation As Double
        ''' <summary>The normal of the polyline's plane; (0, 0, -1) when it was drawn seen from below.</summary>
        Public Property ZAxis As WW.Math.Vector3D = WW.Math.Vector3D.ZAxis

        Public Sub New()
        End Sub

        Public Sub New(vertices As IEnumerable(Of DxfVertex2D))
            For Each v In vertices
                Me.Vertices.Add(v)
            Next
        End Sub

        Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
            c.AddPath(Me, BulgePath(Vertices, Closed, Elevation), Closed)
        End Sub

        ''' <summary>The outline through the vertices, arcs where a bulge is set.</summary>
        Friend Shared Function BulgePath(vs As IList(Of DxfVertex2D), closed As Boolean, z As Double) As List(Of WW.Math.Point3D)
            Dim pts As New List(Of WW.Math.Point3D)
            If vs.Count = 0 Then Return pts
            pts.Add(New WW.Math.Point3D(vs(0).Position.X, vs(0).Position.Y, z))
            Dim last = If(closed, vs.Count, vs.Count - 1)
            For i = 1 To last
                Dim a = vs(i - 1), b = vs(i Mod vs.Count)
                pts.AddRange(WW.Cad.Drawing.DrawingCollector.BulgePoints(New WW.Math.Point3D(a.Position.X, a.Position.Y, z), New WW.Math.Point3D(b.Position.X, b.Position.Y, z), a.Bulge))
            Next
            Return pts
        End Function
    End Class
End Namespace
