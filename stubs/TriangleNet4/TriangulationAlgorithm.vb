' Stand-in for TriangleNet.TriangulationAlgorithm: the algorithm asked for; all are served by the same incremental
' (Bowyer-Watson) triangulation here.
Namespace TriangleNet4
    Public Enum TriangulationAlgorithm
        Dwyer
        Incremental
        SweepLine
        [DEFAULT] = Dwyer
    End Enum
End Namespace
