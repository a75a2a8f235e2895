' Stand-in for ArcShapeFileDLL.Vertices: the points of the shape being written.
Namespace ArcShapeFileDLL
    Public Class Vertices
        Inherits List(Of PointF)

        Public Sub AddVertice(x As Double, y As Double)
            Add(New PointF(CSng(x), CSng(y)))
        End Sub
    End Class
End Namespace
