' Stand-in for WW.Cad.Model.Entities.DxfMLine: a multiline, drawn along its segment vertices.
Namespace WW.Cad.Model.Entities
    Public Class DxfMLine
        Inherits DxfEntity

        Public ReadOnly Property Segments As New List(Of DxfMLineSegment)
        Public Property Closed As Boolean

        Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
            c.AddPath(Me, Segments.Select(Function(s) s.Position), Closed)
        End Sub
    End Class
End Namespace
