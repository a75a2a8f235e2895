' Stand-in for devDept.Eyeshot.Entities.Circle: a circle in a plane parallel to XY.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class Circle
        Inherits Entity
        Implements ICurve

        Public Property Plane As Plane
        Public Property Radius As Double

        Public Sub New(x As Double, y As Double, z As Double, radius As Double)
            Me.New(New Plane(New Point3D(x, y, z), Vector3D.AxisZ), radius)
        End Sub

        Public Sub New(plane As Plane, radius As Double)
            Me.Plane = plane
            Me.Radius = radius
        End Sub

        Public ReadOnly Property Center As Point3D
            Get
                Return Plane.Origin
            End Get
        End Property

        Public ReadOnly Property StartPoint As Point3D Implements ICurve.StartPoint
            Get
                Return Plane.PointAt(Radius, 0)
            End Get
        End Property

        Public ReadOnly Property EndPoint As Point3D Implements ICurve.EndPoint
            Get
                Return StartPoint
            End Get
        End Property

        Public Function Length() As Double Implements ICurve.Length
            Return 2 * Math.PI * Radius
        End Function

        Public Overrides Sub TransformBy(t As Transformation)
            Plane.TransformBy(t)
        End Sub

        Protected Overrides Function PuntiDiControllo() As IEnumerable(Of Point3D)
            Return {Plane.PointAt(-Radius, -Radius), Plane.PointAt(Radius, Radius), Plane.PointAt(-Radius, Radius), Plane.PointAt(Radius, -Radius)}
        End Function

        Public Overrides Function Clone() As Object
            Return CopiaDati(New Circle(CType(Plane.Clone(), Plane), Radius))
        End Function
    End Class
End Namespace
