' Stand-in for devDept.Eyeshot.Entities.FemMesh: a finite element mesh (nodes in Vertices, elements in Elements) as an
' entity of the model. It finds the nodes and element edges on a segment, merges meshes on shared nodes and, for a
' contour plot, sets the legend's range from the nodes' results; it draws nothing.
Imports devDept.Eyeshot.Fem
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class FemMesh
        Inherits Entity

        Public Enum plotType
            Sx
            Sy
            Sz
            Txy
            Tyz
            Txz
            VonMises
        End Enum

        Public Property Vertices As Point3D() = New Point3D() {}
        Public Property Elements As Element() = New Element() {}
        Public Property ContourPlot As Boolean
        Public Property PlotMode As plotType = plotType.Sz
        Public Property NodalAverages As Boolean
        Public Property ElementEdgeColor As System.Drawing.Color = System.Drawing.Color.Black

        Public Sub New()
        End Sub

        Public Sub New(vertices As Point3D(), elements As Element())
            Me.Vertices = vertices
            Me.Elements = elements
        End Sub

        ' Distance of p from the segment a-b.
        Private Shared Function Distanza(p As Point3D, a As Point3D, b As Point3D) As Double
            Dim dx As Double = b.X - a.X, dy As Double = b.Y - a.Y, dz As Double = b.Z - a.Z
            Dim l2 As Double = dx * dx + dy * dy + dz * dz
            Dim t As Double = 0
            If l2 > 0 Then t = Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy + (p.Z - a.Z) * dz) / l2))
            Return p.DistanceTo(New Point3D(a.X + t * dx, a.Y + t * dy, a.Z + t * dz))
        End Function

        ' The indices of the nodes within tol of the segment p1-p2.
        Public Function GetNodes(p1 As Point3D, p2 As Point3D, tol As Double) As Integer()
            Dim r As New List(Of Integer)
            For i As Integer = 0 To Vertices.Length - 1
                If Distanza(Vertices(i), p1, p2) <= tol Then r.Add(i)
            Next
            Return r.ToArray()
        End Function

        ' The element edges whose two end nodes are within tol of the segment p1-p2: (element index, edge index).
        Public Function GetEdges(p1 As Point3D, p2 As Point3D, tol As Double) As Tuple(Of Integer, Integer)()
            Dim r As New List(Of Tuple(Of Integer, Integer))
            For e As Integer = 0 To Elements.Length - 1
                Dim el As Element = Elements(e)
                For k As Integer = 0 To el.Edges.Length - 1
                    Dim a As Point3D = Vertices(el.connection(el.Edges(k).Indices(0)))
                    Dim b As Point3D = Vertices(el.connection(el.Edges(k).Indices(1)))
                    If Distanza(a, p1, p2) <= tol AndAlso Distanza(b, p1, p2) <= tol Then r.Add(Tuple.Create(e, k))
                Next
            Next
            Return r.ToArray()
        End Function

        ' Adds the elements of other; with weld its nodes that lie on a node of this mesh become that node.
        Public Sub MergeWith(other As FemMesh, weld As Boolean)
            Dim nodi As New List(Of Point3D)(Vertices)
            Dim mappa(other.Vertices.Length - 1) As Integer
            Dim indice As New Dictionary(Of String, Integer)
            If weld Then
                For i As Integer = 0 To nodi.Count - 1
                    Dim k As String = Chiave(nodi(i))
                    If Not indice.ContainsKey(k) Then indice(k) = i
                Next
            End If
            For i As Integer = 0 To other.Vertices.Length - 1
                Dim k As String = Chiave(other.Vertices(i))
                If weld AndAlso indice.ContainsKey(k) Then
                    mappa(i) = indice(k)
                Else
                    mappa(i) = nodi.Count
                    nodi.Add(other.Vertices(i))
                    If weld Then indice(k) = mappa(i)
                End If
            Next
            Dim elementi As New List(Of Element)(Elements)
            For Each el As Element In other.Elements
                el.connection = el.connection.Select(Function(n) mappa(n)).ToArray()
                elementi.Add(el)
            Next
            Vertices = nodi.ToArray()
            Elements = elementi.ToArray()
        End Sub

        Private Shared Function Chiave(p As Point3D) As String
            Return Math.Round(p.X, 9).ToString("R") & "|" & Math.Round(p.Y, 9).ToString("R") & "|" & Math.Round(p.Z, 9).ToString("R")
        End Function

        ' The plotted value of a node.
        Private Function Valore(p As Point3D) As Double
            Dim n As Node = TryCast(p, Node)
            If n Is Nothing OrElse n.Stress Is Nothing OrElse n.Stress.Length <= PlotMode Then Return 0
            Return n.Stress(PlotMode)
        End Function

        ' The contour plot of PlotMode: the legend takes the range of the nodes' values (nothing is drawn).
        Public Sub ComputePlot(model As Model, legend As Legend, update As Boolean)
            If Vertices.Length = 0 OrElse legend Is Nothing Then Exit Sub
            legend.Min = Vertices.Min(Function(p) Valore(p))
            legend.Max = Vertices.Max(Function(p) Valore(p))
            If update AndAlso model IsNot Nothing Then model.Invalidate()
        End Sub

        Public Overrides Sub TransformBy(t As Transformation)
            For Each p As Point3D In Vertices
                p.TransformBy(t)
            Next
        End Sub

        Protected Overrides Function PuntiDiControllo() As IEnumerable(Of Point3D)
            Return Vertices
        End Function

        Public Overrides Function Clone() As Object
            Return CopiaDati(New FemMesh(Vertices.ToArray(), Elements.ToArray()))
        End Function
    End Class
End Namespace
