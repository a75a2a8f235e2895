' Stand-in for devDept.Geometry.Point3D: a point of space.
Namespace devDept.Geometry
    Public Class Point3D
        Implements ICloneable

        Public Property X As Double
        Public Property Y As Double
        Public Property Z As Double

        Public Sub New()
        End Sub

        Public Sub New(x As Double, y As Double)
            Me.X = x
            Me.Y = y
        End Sub

        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x
            Me.Y = y
            Me.Z = z
        End Sub

        Public Shared ReadOnly Property Origin As Point3D
            Get
                Return New Point3D(0, 0, 0)
            End Get
        End Property

        Public Function DistanceTo(other As Point3D) As Double
            Return Math.Sqrt((X - other.X) ^ 2 + (Y - other.Y) ^ 2 + (Z - other.Z) ^ 2)
        End Function

        Public Shared Function Distance(a As Point3D, b As Point3D) As Double
            Return a.DistanceTo(b)
        End Function

        Public Shared Function MidPoint(a As Point3D, b As Point3D) As Point3D
            Return New Point3D((a.X + b.X) / 2, (a.Y + b.Y) / 2, (a.Z + b.Z) / 2)
        End Function

        Public Sub TransformBy(t As Transformation)
            Dim p As Point3D = t * Me
            X = p.X
            Y = p.Y
            Z = p.Z
        End Sub

        Public Function AsVector() As Vector3D
            Return New Vector3D(X, Y, Z)
        End Function

        Public Shared Operator +(a As Point3D, b As Vector3D) As Point3D
            Return New Point3D(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
        End Operator

        Public Shared Operator +(a As Point3D, b As Point3D) As Point3D
            Return New Point3D(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
        End Operator

        Public Shared Operator -(a As Point3D, b As Vector3D) As Point3D
            Return New Point3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator -(a As Point3D, b As Point3D) As Vector3D
            Return New Vector3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator *(a As Point3D, k As Double) As Point3D
            Return New Point3D(a.X * k, a.Y * k, a.Z * k)
        End Operator

        Public Shared Operator /(a As Point3D, k As Double) As Point3D
            Return New Point3D(a.X / k, a.Y / k, a.Z / k)
        End Operator

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New Point3D(X, Y, Z)
        End Function

        Public Overrides Function ToString() As String
            Return X & ", " & Y & ", " & Z
        End Function

        ' Eyeshot's Point3D is a Point2D: the plan point, Z left out.
        Public Shared Widening Operator CType(p As Point3D) As Point2D
            Return New Point2D(p.X, p.Y)
        End Operator
    End Class
End Namespace
