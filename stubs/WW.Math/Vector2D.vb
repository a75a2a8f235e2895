' Stand-in for WW.Math.Vector2D: a displacement in the plane.
Namespace WW.Math
    Public Structure Vector2D
        Public X As Double
        Public Y As Double

        Public Sub New(x As Double, y As Double)
            Me.X = x
            Me.Y = y
        End Sub

        Public Shared ReadOnly Zero As New Vector2D(0, 0)
        Public Shared ReadOnly XAxis As New Vector2D(1, 0)
        Public Shared ReadOnly YAxis As New Vector2D(0, 1)

        Public Function GetLength() As Double
            Return System.Math.Sqrt(X * X + Y * Y)
        End Function

        ''' <summary>Makes the vector one long (a zero vector stays zero).</summary>
        Public Sub Normalize()
            Dim l = GetLength()
            If l > 0 Then
                X /= l
                Y /= l
            End If
        End Sub

        Public Function GetUnit() As Vector2D
            Dim v = Me
            v.Normalize()
            Return v
        End Function

        Public Shared Function Add(a As Vector2D, b As Vector2D) As Vector2D
            Return New Vector2D(a.X + b.X, a.Y + b.Y)
        End Function

        Public Shared Function DotProduct(a As Vector2D, b As Vector2D) As Double
            Return a.X * b.X + a.Y * b.Y
        End Function

        ''' <summary>Z of the cross product: positive when b lies counter-clockwise of a.</summary>
        Public Shared Function CrossProduct(a As Vector2D, b As Vector2D) As Double
            Return a.X * b.Y - a.Y * b.X
        End Function

        ''' <summary>Signed angle in radians turning a onto b, counter-clockwise positive, in (-pi, pi].</summary>
        Public Shared Function GetAngle(a As Vector2D, b As Vector2D) As Double
            Return System.Math.Atan2(CrossProduct(a, b), DotProduct(a, b))
        End Function

        Public Shared Operator +(a As Vector2D, b As Vector2D) As Vector2D
            Return New Vector2D(a.X + b.X, a.Y + b.Y)
        End Operator

        Public Shared Operator -(a As Vector2D, b As Vector2D) As Vector2D
            Return New Vector2D(a.X - b.X, a.Y - b.Y)
        End Operator

        Public Shared Operator -(a As Vector2D) As Vector2D
            Return New Vector2D(-a.X, -a.Y)
        End Operator

        Public Shared Operator *(s As Double, a As Vector2D) As Vector2D
            Return New Vector2D(s * a.X, s * a.Y)
        End Operator

        Public Shared Operator *(a As Vector2D, s As Double) As Vector2D
            Return New Vector2D(s * a.X, s * a.Y)
        End Operator

        Public Shared Operator /(a As Vector2D, s As Double) As Vector2D
            Return New Vector2D(a.X / s, a.Y / s)
        End Operator
    End Structure
End Namespace
