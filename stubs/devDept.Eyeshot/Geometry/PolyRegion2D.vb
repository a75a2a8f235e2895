' Stand-in for devDept.Geometry.PolyRegion2D: a plane region bounded by outlines (first the outer ones, holes inside them);
' its boolean operations are handed on to Clipper2.
Imports Clipper2Lib

Namespace devDept.Geometry
    Public Class PolyRegion2D
        Public Property ContourList As List(Of Polygon2D)

        Public Sub New(contours As IList(Of Polygon2D))
            ContourList = New List(Of Polygon2D)(contours)
        End Sub

        ' The pieces common to both regions, one region per outer outline; Nothing-free, empty when they do not meet.
        ' The last two arguments are not used by the callers (they pass Nothing).
        Public Shared Function Intersection(a As PolyRegion2D, b As PolyRegion2D, Optional extra1 As Object = Nothing, Optional extra2 As Object = Nothing) As PolyRegion2D()
            Dim risultato As PathsD = Clipper.Intersect(ToPaths(a), ToPaths(b), FillRule.EvenOdd, 8)
            Dim esterni As New List(Of List(Of Polygon2D))
            Dim buchi As New List(Of Polygon2D)
            For Each path As PathD In risultato
                If path.Count < 3 Then Continue For
                Dim poligono As New Polygon2D(path.Select(Function(p) New Point2D(p.x, p.y)).ToList())
                If Clipper.IsPositive(path) Then
                    esterni.Add(New List(Of Polygon2D) From {poligono})
                Else
                    buchi.Add(poligono)
                End If
            Next
            For Each buco As Polygon2D In buchi
                Dim esterno = esterni.FirstOrDefault(Function(r) r(0).IsInside(buco.Points(0)))
                If esterno IsNot Nothing Then esterno.Add(buco)
            Next
            Return esterni.Select(Function(r) New PolyRegion2D(r)).ToArray()
        End Function

        Private Shared Function ToPaths(r As PolyRegion2D) As PathsD
            Dim paths As New PathsD()
            For Each poligono As Polygon2D In r.ContourList
                Dim path As New PathD()
                For Each p As Point2D In poligono.Points
                    path.Add(New PointD(p.X, p.Y))
                Next
                paths.Add(path)
            Next
            Return paths
        End Function
    End Class
End Namespace
