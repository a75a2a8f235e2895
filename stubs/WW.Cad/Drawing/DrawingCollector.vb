' Part of the WW.Cad stand-in: turns entities into paths and texts, through the current block transform, skipping frozen or off layers.
Imports WW.Math
Imports WW.Cad.Model

Namespace WW.Cad.Drawing
    Friend Class DrawingCollector
        Public ReadOnly Paths As New List(Of DrawPath)
        Public ReadOnly Texts As New List(Of DrawText)
        Public Transform As Matrix4D = Matrix4D.Identity
        Public Owner As WW.Cad.Model.Entities.DxfEntity
        Public BlockColor As WW.Cad.Model.Entities.EntityColor = Colors.White
        Public BlockLayer As WW.Cad.Model.Tables.DxfLayer
        Public Depth As Integer

        Public Shared Function Collect(model As DxfModel) As DrawingCollector
            Dim c As New DrawingCollector()
            If model Is Nothing Then Return c
            For Each e In model.Entities
                c.Owner = e
                c.Add(e)
            Next
            Return c
        End Function

        Public Sub Add(e As WW.Cad.Model.Entities.DxfEntity)
            Dim layer = If(e.Layer Is Nothing OrElse (BlockLayer IsNot Nothing AndAlso e.Layer.Name = "0"), BlockLayer, e.Layer)
            If layer IsNot Nothing AndAlso (layer.Frozen OrElse Not layer.Enabled) Then Return
            e.Collect(Me)
        End Sub

        ''' <summary>The entity's own colour with ByLayer and ByBlock resolved.</summary>
        Public Function ResolveColor(e As WW.Cad.Model.Entities.DxfEntity) As WW.Cad.Model.Entities.EntityColor
            Dim col = If(e.Color, Colors.ByLayer)
            If col.IsByBlock Then Return BlockColor
            If col.IsByLayer Then
                Dim layer = If(e.Layer Is Nothing OrElse (BlockLayer IsNot Nothing AndAlso e.Layer.Name = "0"), BlockLayer, e.Layer)
                If layer Is Nothing Then Return BlockColor
                Return If(layer.Color, Colors.White)
            End If
            Return col
        End Function

        Public Sub AddPath(e As WW.Cad.Model.Entities.DxfEntity, pts As IEnumerable(Of Point3D), closed As Boolean)
            Dim p As New DrawPath With {.Closed = closed, .Color = ResolveColor(e), .Owner = Owner}
            For Each q In pts
                p.Points.Add(Transform.Transform(q))
            Next
            If p.Points.Count > 0 Then Paths.Add(p)
        End Sub

        Public Sub AddText(e As WW.Cad.Model.Entities.DxfEntity, text As String, anchor As Point3D, height As Double, rotationDeg As Double, hAlign As Integer, vAlign As Integer)
            If String.IsNullOrEmpty(text) OrElse height <= 0 Then Return
            Dim r = rotationDeg * System.Math.PI / 180
            Dim t As New DrawText With {.Text = text, .HAlign = hAlign, .VAlign = vAlign, .Color = ResolveColor(e), .Owner = Owner}
            t.Anchor = Transform.Transform(anchor)
            t.Baseline = Transform.Transform(New Vector3D(System.Math.Cos(r) * height, System.Math.Sin(r) * height, 0))
            t.Up = Transform.Transform(New Vector3D(-System.Math.Sin(r) * height, System.Math.Cos(r) * height, 0))
            Texts.Add(t)
        End Sub

        ''' <summary>Points of an arc, angles in degrees counter-clockwise, start to end.</summary>
        Public Shared Function ArcPoints(center As Point3D, radius As Double, startDeg As Double, endDeg As Double) As List(Of Point3D)
            Dim sweep = endDeg - startDeg
            While sweep <= 0
                sweep += 360
            End While
            If sweep > 360 Then sweep = 360
            Dim n = System.Math.Max(4, CInt(System.Math.Ceiling(sweep / 5)))
            Dim pts As New List(Of Point3D)
            For i = 0 To n
                Dim a = (startDeg + sweep * i / n) * System.Math.PI / 180
                pts.Add(New Point3D(center.X + radius * System.Math.Cos(a), center.Y + radius * System.Math.Sin(a), center.Z))
            Next
            Return pts
        End Function

        ''' <summary>Points from a to b along a DXF bulge (tan of a quarter of the included angle; 0 is straight), a excluded.</summary>
        Public Shared Function BulgePoints(a As Point3D, b As Point3D, bulge As Double) As List(Of Point3D)
            Dim pts As New List(Of Point3D)
            If System.Math.Abs(bulge) < 0.000001 Then
                pts.Add(b)
                Return pts
            End If
            Dim theta = 4 * System.Math.Atan(bulge)
            Dim dx = b.X - a.X, dy = b.Y - a.Y
            Dim chord = System.Math.Sqrt(dx * dx + dy * dy)
            If chord = 0 Then
                pts.Add(b)
                Return pts
            End If
            Dim radius = chord / (2 * System.Math.Sin(theta / 2))
            Dim mx = (a.X + b.X) / 2, my = (a.Y + b.Y) / 2
            Dim h = radius * System.Math.Cos(theta / 2)
            Dim cx = mx - h * dy / chord, cy = my + h * dx / chord
            Dim a0 = System.Math.Atan2(a.Y - cy, a.X - cx)
            Dim n = System.Math.Max(4, CInt(System.Math.Abs(theta) * 180 / System.Math.PI / 5))
            Dim r = System.Math.Abs(radius)
            For i = 1 To n
                Dim ang = a0 + theta * i / n
                pts.Add(New Point3D(cx + r * System.Math.Cos(ang), cy + r * System.Math.Sin(ang), a.Z))
            Next
            Return pts
        End Function
    End Class
End Namespace
