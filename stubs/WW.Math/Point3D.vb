' Stand-in for WW.Math.Point3D: a point in space.
Namespace WW.Math
    Public Structure Point3D
        Public X As Double
        Public Y As Double
        Public Z As Double

        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x
            Me.Y = y
            Me.Z = z
        End Sub

        Public Shared ReadOnly Zero As New Point3D(0, 0, 0)

        Public Shared Operator -(a As Point3D, b As Point3D) As Vector3D
            Return New Vector3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator +(a As Point3D, v As Vector3D) As Point3D
            Return New Point3D(a.X + v.X, a.Y + v.Y, a.Z + v.Z)
        End Operator

        Public Shared Operator -(a As Point3D, v As Vector3D) As Point3D
            Return New Point3D(a.X - v.X, a.Y - v.Y, a.Z - v.Z)
        End Operator

        Public Overrides Function ToString() As String
            Return String.Format(System.Globalization.CultureInfo.InvariantCulture, "({0}, {1}, {2})", X, Y, Z)
        End Function

        ' named by part 028 (solar): the point moved by a vector
        Public Shared Function Add(p As Point3D, v As Vector3D) As Point3D
            Return p + v
        End Function
    End Structure
End Namespace
