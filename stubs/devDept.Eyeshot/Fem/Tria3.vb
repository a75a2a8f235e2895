' Stand-in for devDept.Eyeshot.Fem.Tria3: the linear triangle (three nodes, edges 0-1, 1-2, 2-0).
Namespace devDept.Eyeshot.Fem
    Public Class Tria3
        Inherits Element

        Public Sub New(connection As Integer(), material As devDept.Graphics.Material)
            MyBase.New(connection, material, {New Edge(0, 1), New Edge(1, 2), New Edge(2, 0)})
        End Sub

        ' A copy of another triangle: same nodes and material.
        Public Sub New(t As Tria3)
            Me.New(CType(t.connection.Clone(), Integer()), t.Material)
        End Sub
    End Class
End Namespace
