' Stand-in for devDept.Eyeshot.Entities.LinearPath: a polyline through its vertices.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class LinearPath
        Inherits Entity
        Implements ICurve

        Public Property Vertices As Point3D()

        Public Sub New(vertices As IList(Of Point3D))
            Me.Vertices = vertices.ToArray()
        End Sub

        ' Plane coordinates of the vertices.
        Public Sub New(plane As Plane, points As IList(Of Point2D))
            Vertices = points.Select(Function(p) plane.PointAt(p.X, p.Y)).ToArray()
        End Sub

        Public ReadOnly Property StartPoint As Point3D Implements ICurve.StartPoint
            Get
                Return Vertices(0)
            End Get
        End Property

        Public ReadOnly Property EndPoint As Point3D Implements ICurve.EndPoint
            Get
                Return Vertices(Vertices.Length - 1)
            End Get
        End Property

        Public Function Length() As Double Implements ICurve.Length
            Dim l As Double = 0
            For i As Integer = 1 To Vertices.Length - 1
                l += Vertices(i - 1).DistanceTo(Vertices(i))
            Next
            Return l
        End Function

        Public Overrides Sub TransformBy(t As Transformation)
            Vertices = Vertices.Select(Function(p) t * p).ToArray()
        End Sub

        Protected Overrides Function PuntiDiControllo() As IEnumerable(Of Point3D)
            Return Vertices
        End Function

        Public Overrides Function Clone() As Object
            Return CopiaDati(New LinearPath(Vertices.Select(Function(p) CType(p.Clone(), Point3D)).ToList()))
        End Function
    End Class
End Namespace
