' Stand-in for devDept.Geometry.Polygon2D: a closed outline of plane points.
Namespace devDept.Geometry
    Public Class Polygon2D
        Public Property Points As Point2D()
        Public Property Min As Point2D
        Public Property Max As Point2D

        Public Sub New(points As IList(Of Point2D))
            Me.Points = points.ToArray()
            UpdateBoundingRect()
        End Sub

        Public Sub UpdateBoundingRect()
            If Points.Length = 0 Then Return
            Min = New Point2D(Points.Min(Function(p) p.X), Points.Min(Function(p) p.Y))
            Max = New Point2D(Points.Max(Function(p) p.X), Points.Max(Function(p) p.Y))
        End Sub

        ' Signed area: positive when the outline runs counter-clockwise.
        Public Function SignedArea() As Double
            Dim s As Double = 0
            For i As Integer = 0 To Points.Length - 1
                Dim a As Point2D = Points(i), b As Point2D = Points((i + 1) Mod Points.Length)
                s += a.X * b.Y - b.X * a.Y
            Next
            Return s / 2
        End Function

        ' Even-odd ray test.
        Public Function IsInside(p As Point2D) As Boolean
            Dim inside As Boolean = False
            Dim j As Integer = Points.Length - 1
            For i As Integer = 0 To Points.Length - 1
                Dim a As Point2D = Points(i), b As Point2D = Points(j)
                If (a.Y > p.Y) <> (b.Y > p.Y) AndAlso p.X < (b.X - a.X) * (p.Y - a.Y) / (b.Y - a.Y) + a.X Then inside = Not inside
                j = i
            Next
            Return inside
        End Function

        ' Whether p lies inside the outline.
        Public Function IsPointInside(p As Point2D) As Boolean
            Return IsInside(p)
        End Function
    End Class
End Namespace
