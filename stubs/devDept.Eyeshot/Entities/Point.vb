' Stand-in for devDept.Eyeshot.Entities.Point: a point drawn as a dot.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class Point
        Inherits Entity

        Public Property Position As Point3D

        Public Sub New(position As Point3D)
            Me.Position = position
        End Sub

        Public Sub New(x As Double, y As Double, Optional z As Double = 0)
            Me.New(New Point3D(x, y, z))
        End Sub

        Public Overrides Sub TransformBy(t As Transformation)
            Position = t * Position
        End Sub

        Protected Overrides Function PuntiDiControllo() As IEnumerable(Of Point3D)
            Return {Position}
        End Function

        Public Overrides Function Clone() As Object
            Return CopiaDati(New Point(CType(Position.Clone(), Point3D)))
        End Function

        Public Sub New(position As Point3D, size As Single)
            Me.New(position)
            LineWeight = size
        End Sub

        Public Sub New(x As Double, y As Double, z As Double, size As Single)
            Me.New(New Point3D(x, y, z), size)
        End Sub
    End Class
End Namespace
