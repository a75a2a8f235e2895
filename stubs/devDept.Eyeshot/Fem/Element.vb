' Stand-in for devDept.Eyeshot.Fem.Element: a finite element, the indices of its nodes in the mesh (connection), its
' edges, its material and the matrices its own stiffness computation fills (K, B). The program's heat elements derive
' from Tria3/Tria6 and override CalcStiffness and SetPressure with their own math; the base ones do nothing.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Fem
    Public MustInherit Class Element
        Public connection As Integer()
        Public Material As devDept.Graphics.Material
        Public K As Double(,)
        Public B As Double(,)
        Public ReadOnly Property Edges As Edge()

        Protected Sub New(connection As Integer(), material As devDept.Graphics.Material, edges As Edge())
            Me.connection = connection
            Me.Material = material
            Me.Edges = edges
        End Sub

        Public Overridable Sub CalcStiffness(nodes() As Point3D, elemIndex As Integer)
        End Sub

        Public Overridable Sub SetPressure(edgeIndex As Integer, pressure As Vector3D, nodes() As Point3D)
        End Sub
    End Class
End Namespace
