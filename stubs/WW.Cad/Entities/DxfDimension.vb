' Stand-in for WW.Cad.Model.Entities.DxfDimension: a dimension (aligned, linear or radial) drawn from its style as
' extension lines, a dimension line with ticks or arrows, and the measured value as text.
Imports WW.Math

Namespace WW.Cad.Model.Entities
    Public MustInherit Class DxfDimension
        Inherits DxfEntity

        Public Property DimensionStyle As WW.Cad.Model.Tables.DxfDimensionStyle
        ''' <summary>A text written in place of the measured value (empty: the measured value).</summary>
        Public Property Text As String = ""

        Protected Sub New(style As WW.Cad.Model.Tables.DxfDimensionStyle)
            DimensionStyle = style
        End Sub

        Public Overrides ReadOnly Property EntityType As String
            Get
                Return "DIMENSION"
            End Get
        End Property

        ''' <summary>The measured value as the style writes it.</summary>
        Public MustOverride Function GetMeasurementText() As String

        Friend Sub DrawTextAt(c As WW.Cad.Drawing.DrawingCollector, mid As Point3D, direction As Vector2D, normal As Vector2D)
            Dim st = DimensionStyle
            Dim h = If(st Is Nothing OrElse st.TextHeight <= 0, 1, st.TextHeight)
            Dim ang = System.Math.Atan2(direction.Y, direction.X)
            ' Text reads left to right or bottom to top.
            If ang > System.Math.PI / 2 + 0.000001 OrElse ang <= -System.Math.PI / 2 + 0.000001 Then ang += System.Math.PI : normal = -normal
            Dim above = st IsNot Nothing AndAlso st.TextAboveDimensionLine
            Dim p = If(above, New Point3D(mid.X + normal.X * h * 0.5, mid.Y + normal.Y * h * 0.5, mid.Z), mid)
            c.AddText(Me, If(String.IsNullOrEmpty(Text), GetMeasurementText(), Text), p, h, ang * 180 / System.Math.PI, 1, If(above, 1, 2))
        End Sub

        ''' <summary>A tick (slash) or a filled-looking arrow at p pointing along direction.</summary>
        Friend Sub DrawEnd(c As WW.Cad.Drawing.DrawingCollector, p As Point3D, direction As Vector2D)
            Dim st = DimensionStyle
            If st IsNot Nothing AndAlso st.TickSize > 0 Then
                Dim t = st.TickSize, d = (1 / System.Math.Sqrt(2)) * New Vector2D(direction.X - direction.Y, direction.Y + direction.X)
                c.AddPath(Me, {New Point3D(p.X - d.X * t, p.Y - d.Y * t, p.Z), New Point3D(p.X + d.X * t, p.Y + d.Y * t, p.Z)}, False)
            Else
                Dim a = If(st Is Nothing, 1, st.ArrowSize)
                Dim n As New Vector2D(-direction.Y, direction.X)
                Dim b = New Point3D(p.X - direction.X * a, p.Y - direction.Y * a, p.Z)
                c.AddPath(Me, {p, New Point3D(b.X + n.X * a / 6, b.Y + n.Y * a / 6, p.Z), New Point3D(b.X - n.X * a / 6, b.Y - n.Y * a / 6, p.Z)}, True)
            End If
        End Sub

        ''' <summary>Dimension between two points measured along direction, its line through location.</summary>
        Friend Sub DrawLinear(c As WW.Cad.Drawing.DrawingCollector, p1 As Point3D, p2 As Point3D, location As Point3D, direction As Vector2D)
            Dim st = DimensionStyle
            Dim n As New Vector2D(-direction.Y, direction.X)
            Dim off1 = Vector2D.DotProduct(New Vector2D(location.X - p1.X, location.Y - p1.Y), n)
            Dim off2 = Vector2D.DotProduct(New Vector2D(location.X - p2.X, location.Y - p2.Y), n)
            Dim d1 = New Point3D(p1.X + n.X * off1, p1.Y + n.Y * off1, p1.Z)
            Dim d2 = New Point3D(p2.X + n.X * off2, p2.Y + n.Y * off2, p2.Z)
            Dim gap = If(st Is Nothing, 0, st.ExtensionLineOffset), ext = If(st Is Nothing, 0, st.ExtensionLineExtension)
            For Each pair In {Tuple.Create(p1, off1), Tuple.Create(p2, off2)}
                Dim s = System.Math.Sign(pair.Item2)
                If s = 0 Then Continue For
                Dim q = pair.Item1
                c.AddPath(Me, {New Point3D(q.X + n.X * s * gap, q.Y + n.Y * s * gap, q.Z), New Point3D(q.X + n.X * (pair.Item2 + s * ext), q.Y + n.Y * (pair.Item2 + s * ext), q.Z)}, False)
            Next
            Dim dl = If(st Is Nothing, 0, st.DimensionLineExtension)
            Dim u = New Vector2D(d2.X - d1.X, d2.Y - d1.Y).GetUnit()
            c.AddPath(Me, {New Point3D(d1.X - u.X * dl, d1.Y - u.Y * dl, d1.Z), New Point3D(d2.X + u.X * dl, d2.Y + u.Y * dl, d2.Z)}, False)
            DrawEnd(c, d1, -u)
            DrawEnd(c, d2, u)
            DrawTextAt(c, New Point3D((d1.X + d2.X) / 2, (d1.Y + d2.Y) / 2, d1.Z), u, n)
        End Sub

        ''' <summary>Dimension of the distance between the two extension line start points, its line parallel to them.</summary>
        Public Class Aligned
            Inherits DxfDimension

            Public Property ExtensionLine1StartPoint As Point3D
            Public Property ExtensionLine2StartPoint As Point3D
            Public Property DimensionLineLocation As Point3D

            Public Sub New(style As WW.Cad.Model.Tables.DxfDimensionStyle)
                MyBase.New(style)
            End Sub

            Public Overrides Function GetMeasurementText() As String
                Dim v = ExtensionLine2StartPoint - ExtensionLine1StartPoint
                Dim l = System.Math.Sqrt(v.X * v.X + v.Y * v.Y)
                Return If(DimensionStyle Is Nothing, l.ToString(System.Globalization.CultureInfo.InvariantCulture), DimensionStyle.FormatLength(l))
            End Function

            Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
                Dim d = New Vector2D(ExtensionLine2StartPoint.X - ExtensionLine1StartPoint.X, ExtensionLine2StartPoint.Y - ExtensionLine1StartPoint.Y)
                If d.GetLength() = 0 Then Return
                DrawLinear(c, ExtensionLine1StartPoint, ExtensionLine2StartPoint, DimensionLineLocation, d.GetUnit())
            End Sub
    
        ' Settings of this dimension only: the first use gives it its own copy of its style.
        Private _overrides As WW.Cad.Model.Tables.DxfDimensionStyle
        Public ReadOnly Property DimensionStyleOverrides As WW.Cad.Model.Tables.DxfDimensionStyle
            Get
                If _overrides Is Nothing Then
                    _overrides = DimensionStyle.Copia()
                    DimensionStyle = _overrides
                End If
                Return _overrides
            End Get
        End Property
    End Class

        ''' <summary>Dimension of the distance between the two points measured along Rotation (degrees; 0 is horizontal).</summary>
        Public Class Linear
            Inherits DxfDimension

            Public Property ExtensionLine1StartPoint As Point3D
            Public Property ExtensionLine2StartPoint As Point3D
            Public Property DimensionLineLocation As Point3D
            Public Property Rotation As Double

            Public Sub New(style As WW.Cad.Model.Tables.DxfDimensionStyle)
                MyBase.New(style)
            End Sub

            Private ReadOnly Property Direction As Vector2D
                Get
                    Return New Vector2D(System.Math.Cos(Rotation * System.Math.PI / 180), System.Math.Sin(Rotation * System.Math.PI / 180))
                End Get
            End Property

            Public Overrides Function GetMeasurementText() As String
                Dim l = System.Math.Abs(Vector2D.DotProduct(New Vector2D(ExtensionLine2StartPoint.X - ExtensionLine1StartPoint.X, ExtensionLine2StartPoint.Y - ExtensionLine1StartPoint.Y), Direction))
                Return If(DimensionStyle Is Nothing, l.ToString(System.Globalization.CultureInfo.InvariantCulture), DimensionStyle.FormatLength(l))
            End Function

            Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
                DrawLinear(c, ExtensionLine1StartPoint, ExtensionLine2StartPoint, DimensionLineLocation, Direction)
            End Sub
        End Class

        ''' <summary>Radius of an arc: a line from Center to the point where it meets the arc, with "R" and the radius.</summary>
        Public Class Radial
            Inherits DxfDimension

            Public Property Center As Point3D
            Public Property ArcLineIntersectionPoint As Point3D

            Public Sub New(style As WW.Cad.Model.Tables.DxfDimensionStyle)
                MyBase.New(style)
            End Sub

            Public Overrides Function GetMeasurementText() As String
                Dim r = (ArcLineIntersectionPoint - Center).GetLength()
                Return "R" & If(DimensionStyle Is Nothing, r.ToString(System.Globalization.CultureInfo.InvariantCulture), DimensionStyle.FormatLength(r))
            End Function

            Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
                Dim d = New Vector2D(ArcLineIntersectionPoint.X - Center.X, ArcLineIntersectionPoint.Y - Center.Y)
                If d.GetLength() = 0 Then Return
                Dim u = d.GetUnit()
                c.AddPath(Me, {Center, ArcLineIntersectionPoint}, False)
                DrawEnd(c, ArcLineIntersectionPoint, u)
                DrawTextAt(c, New Point3D((Center.X + ArcLineIntersectionPoint.X) / 2, (Center.Y + ArcLineIntersectionPoint.Y) / 2, Center.Z), u, New Vector2D(-u.Y, u.X))
            End Sub
        End Class
    End Class
End Namespace
