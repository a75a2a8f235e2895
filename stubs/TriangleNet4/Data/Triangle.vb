' Stand-in for TriangleNet.Data.Triangle: a triangle of the mesh: its vertex numbers (P0-P2, counter-clockwise), its
' region attribute and its own maximum area (Area), which a refinement with VarArea respects.
Namespace TriangleNet4.Data
    Public Class Triangle
        Private ReadOnly mesh As TriangleNet4.Mesh
        Friend ReadOnly Interno As Object

        Friend Sub New(mesh As TriangleNet4.Mesh, interno As Object, p0 As Integer, p1 As Integer, p2 As Integer, region As Integer)
            Me.mesh = mesh
            Me.Interno = interno
            Me.P0 = p0
            Me.P1 = p1
            Me.P2 = p2
            Me.Region = region
        End Sub

        Public ReadOnly Property P0 As Integer
        Public ReadOnly Property P1 As Integer
        Public ReadOnly Property P2 As Integer
        Public ReadOnly Property Region As Integer

        Public Property Area As Double
            Get
                Return mesh.AreaMassima(Interno)
            End Get
            Set(value As Double)
                mesh.AreaMassima(Interno) = value
            End Set
        End Property

        Public Function GetVertex(index As Integer) As Vertex
            Return mesh.Vertices(If(index = 0, P0, If(index = 1, P1, P2)))
        End Function
    End Class
End Namespace
