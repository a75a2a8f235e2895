' Stand-in for TriangleNet.Data.Vertex: a vertex of the mesh, with its number.
Namespace TriangleNet4.Data
    Public Class Vertex
        Inherits TriangleNet4.Geometry.Point

        Public Property ID As Integer

        Public Sub New(x As Double, y As Double, id As Integer)
            MyBase.New(x, y)
            Me.ID = id
        End Sub
    End Class
End Namespace
