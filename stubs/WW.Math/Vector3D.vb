' Stand-in for WW.Math.Vector3D: a displacement in space.
Namespace WW.Math
    Public Structure Vector3D
        Public X As Double
        Public Y As Double
        Public Z As Double

        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x
            Me.Y = y
            Me.Z = z
        End Sub

        Public Shared ReadOnly Zero As New Vector3D(0, 0, 0)

        Public Function GetLength() As Double
            Return System.Math.Sqrt(X * X + Y * Y + Z * Z)
        End Function

        Public Shared Operator +(a As Vector3D, b As Vector3D) As Vector3D
            Return New Vector3D(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
        End Operator

        Public Shared Operator -(a As Vector3D, b As Vector3D) As Vector3D
            Return New Vector3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator *(s As Double, a As Vector3D) As Vector3D
            Return New Vector3D(s * a.X, s * a.Y, s * a.Z)
        End Operator
    End Structure
End Namespace
