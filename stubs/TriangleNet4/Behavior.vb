' Stand-in for TriangleNet.Behavior: what the mesher is asked for (quality: minimum angle; maximum area, for the whole
' mesh or per triangle with VarArea; conforming Delaunay).
Namespace TriangleNet4
    Public Class Behavior
        Public Property Quality As Boolean
        Public Property MinAngle As Double
        Public Property MaxAngle As Double = 180
        Public Property MaxArea As Double = -1
        Public Property VarArea As Boolean
        Public Property ConformingDelaunay As Boolean
        Public Property Algorithm As TriangulationAlgorithm = TriangulationAlgorithm.Dwyer

        Public Sub New(Optional quality As Boolean = False, Optional minAngle As Double = 20)
            Me.Quality = quality
            Me.MinAngle = minAngle
        End Sub
    End Class
End Namespace
