' Stand-in for devDept.Geometry.Vector2D: a vector of the plane.
Namespace devDept.Geometry
    Public Class Vector2D
        Public Property X As Double
        Public Property Y As Double

        Public Sub New()
        End Sub

        Public Sub New(x As Double, y As Double)
            Me.X = x
            Me.Y = y
        End Sub

        Public Sub New(from As Point2D, [to] As Point2D)
            Me.New([to].X - from.X, [to].Y - from.Y)
        End Sub

        Public Shared ReadOnly Property AxisX As Vector2D
            Get
                Return New Vector2D(1, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AxisY As Vector2D
            Get
                Return New Vector2D(0, 1)
            End Get
        End Property

        Public ReadOnly Property Length As Double
            Get
                Return Math.Sqrt(X * X + Y * Y)
            End Get
        End Property

        Public Sub Normalize()
            Dim l As Double = Length
            If l > 0 Then
                X /= l
                Y /= l
            End If
        End Sub

        Public Sub Negate()
            X = -X
            Y = -Y
        End Sub

        ' Unsigned angle in radians, 0 to pi.
        Public Shared Function AngleBetween(a As Vector2D, b As Vector2D) As Double
            Dim l As Double = a.Length * b.Length
            If l = 0 Then Return 0
            Return Math.Acos(Math.Max(-1.0, Math.Min(1.0, (a.X * b.X + a.Y * b.Y) / l)))
        End Function

        Public Shared Function DotProduct(a As Vector2D, b As Vector2D) As Double
            Return a.X * b.X + a.Y * b.Y
        End Function

        Public Shared Operator *(v As Vector2D, k As Double) As Vector2D
            Return New Vector2D(v.X * k, v.Y * k)
        End Operator

        Public Shared Operator +(a As Vector2D, b As Vector2D) As Vector2D
            Return New Vector2D(a.X + b.X, a.Y + b.Y)
        End Operator

        Public Overrides Function ToString() As String
            Return X & ", " & Y
        End Function

        ' The angle from the X axis, in radians (-pi to pi).
        Public ReadOnly Property Angle As Double
            Get
                Return Math.Atan2(Y, X)
            End Get
        End Property
    End Class
End Namespace
