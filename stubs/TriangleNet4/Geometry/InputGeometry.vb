' Stand-in for TriangleNet.Geometry.InputGeometry: the points, segments (by point index, with a boundary mark) and region
' seeds (a point inside the region and its attribute) to triangulate.
Namespace TriangleNet4.Geometry
    Public Class InputGeometry
        Friend ReadOnly Punti As New List(Of Point)
        Friend ReadOnly Segmenti As New List(Of Integer())
        Friend ReadOnly Regioni As New List(Of Tuple(Of Double, Double, Integer))

        Public Sub AddPoint(x As Double, y As Double)
            Punti.Add(New Point(x, y))
        End Sub

        Public Sub AddSegment(p0 As Integer, p1 As Integer, boundary As Integer)
            If p0 <> p1 Then Segmenti.Add({p0, p1, boundary})
        End Sub

        Public Sub AddRegion(x As Double, y As Double, attribute As Integer)
            Regioni.Add(Tuple.Create(x, y, attribute))
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Punti.Count
            End Get
        End Property
    End Class
End Namespace
