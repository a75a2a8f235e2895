' Stand-in for devDept.Eyeshot.Fem.Tria6: the quadratic triangle (corner nodes 0-2, mid-side nodes 3-5; each edge runs
' between its two corners).
Namespace devDept.Eyeshot.Fem
    Public Class Tria6
        Inherits Element

        Public Sub New(connection As Integer(), material As devDept.Graphics.Material)
            MyBase.New(connection, material, {New Edge(0, 1), New Edge(1, 2), New Edge(2, 0)})
        End Sub

        ' A copy of another triangle: same nodes and material.
        Public Sub New(t As Tria6)
            Me.New(CType(t.connection.Clone(), Integer()), t.Material)
        End Sub
    End Class
End Namespace
