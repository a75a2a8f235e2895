' Stand-in for devDept.Eyeshot.Entities.Line: a segment between two points.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class Line
        Inherits Entity
        Implements ICurve

        Public Property StartPoint As Point3D Implements ICurve.StartPoint
        Public Property EndPoint As Point3D Implements ICurve.EndPoint

        Public Sub New(startPoint As Point3D, endPoint As Point3D)
            Me.StartPoint = startPoint
            Me.EndPoint = endPoint
        End Sub

        Public Sub New(x1 As Double, y1 As Double, x2 As Double, y2 As Double)
            Me.New(New Point3D(x1, y1, 0), New Point3D(x2, y2, 0))
        End Sub

        Public Sub New(x1 As Double, y1 As Double, z1 As Double, x2 As Double, y2 As Double, z2 As Double)
            Me.New(New Point3D(x1, y1, z1), New Point3D(x2, y2, z2))
        End Sub

        ' Plane coordinates of the two ends.
        Public Sub New(plane As Plane, x1 As Double, y1 As Double, x2 As Double, y2 As Double)
            Me.New(plane.PointAt(x1, y1), plane.PointAt(x2, y2))
        End Sub

        Public Function Length() As Double Implements ICurve.Length
            Return StartPoint.DistanceTo(EndPoint)
        End Function

        Public ReadOnly Property MidPoint As Point3D
            Get
                Return Point3D.MidPoint(StartPoint, EndPoint)
            End Get
        End Property

        Public Overrides Sub TransformBy(t As Transformation)
            StartPoint = t * StartPoint
            EndPoint = t * EndPoint
        End Sub

        Protected Overrides Function PuntiDiControllo() As IEnumerable(Of Point3D)
            Return {StartPoint, EndPoint}
        End Function

        Public Overrides Function Clone() As Object
            Return CopiaDati(New Line(CType(StartPoint.Clone(), Point3D), CType(EndPoint.Clone(), Point3D)))
        End Function

        ' The two end points.
        Public ReadOnly Property Vertices As Point3D()
            Get
                Return {StartPoint, EndPoint}
            End Get
        End Property
    End Class
End Namespace
