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
        Public Shared ReadOnly XAxis As New Vector3D(1, 0, 0)
        Public Shared ReadOnly YAxis As New Vector3D(0, 1, 0)
        Public Shared ReadOnly ZAxis As New Vector3D(0, 0, 1)

        Public Function GetLength() As Double
            Return System.Math.Sqrt(X * X + Y * Y + Z * Z)
        End Function

        ''' <summary>Makes the vector one long (a zero vector stays zero).</summary>
        Public Sub Normalize()
            Dim l = GetLength()
            If l > 0 Then
                X /= l
                Y /= l
                Z /= l
            End If
        End Sub

        Public Function GetUnit() As Vector3D
            Dim v = Me
            v.Normalize()
            Return v
        End Function

        Public Shared Function DotProduct(a As Vector3D, b As Vector3D) As Double
            Return a.X * b.X + a.Y * b.Y + a.Z * b.Z
        End Function

        Public Shared Function CrossProduct(a As Vector3D, b As Vector3D) As Vector3D
            Return New Vector3D(a.Y * b.Z - a.Z * b.Y, a.Z * b.X - a.X * b.Z, a.X * b.Y - a.Y * b.X)
        End Function

        Public Shared Operator +(a As Vector3D, b As Vector3D) As Vector3D
            Return New Vector3D(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
        End Operator

        Public Shared Operator -(a As Vector3D, b As Vector3D) As Vector3D
            Return New Vector3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator -(a As Vector3D) As Vector3D
            Return New Vector3D(-a.X, -a.Y, -a.Z)
        End Operator

        Public Shared Operator *(s As Double, a As Vector3D) As Vector3D
            Return New Vector3D(s * a.X, s * a.Y, s * a.Z)
        End Operator

        Public Shared Operator *(a As Vector3D, s As Double) As Vector3D
            Return New Vector3D(s * a.X, s * a.Y, s * a.Z)
        End Operator

        ''' <summary>The point this vector reaches from the origin.</summary>
        Public Shared Narrowing Operator CType(v As Vector3D) As Point3D
            Return New Point3D(v.X, v.Y, v.Z)
        End Operator
    End Structure
End Namespace
