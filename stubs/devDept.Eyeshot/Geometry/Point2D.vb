' Stand-in for devDept.Geometry.Point2D: a point of the plane.
Namespace devDept.Geometry
    Public Class Point2D
        Public Property X As Double
        Public Property Y As Double

        Public Sub New()
        End Sub

        Public Sub New(x As Double, y As Double)
            Me.X = x
            Me.Y = y
        End Sub

        Public Shared ReadOnly Property Origin As Point2D
            Get
                Return New Point2D(0, 0)
            End Get
        End Property

        Public Function DistanceTo(other As Point2D) As Double
            Return Math.Sqrt((X - other.X) ^ 2 + (Y - other.Y) ^ 2)
        End Function

        Public Shared Function Distance(a As Point2D, b As Point2D) As Double
            Return a.DistanceTo(b)
        End Function

        Public Shared Operator +(a As Point2D, b As Vector2D) As Point2D
            Return New Point2D(a.X + b.X, a.Y + b.Y)
        End Operator

        Public Shared Operator -(a As Point2D, b As Point2D) As Vector2D
            Return New Vector2D(a.X - b.X, a.Y - b.Y)
        End Operator

        Public Function Clone() As Object
            Return New Point2D(X, Y)
        End Function

        Public Overrides Function ToString() As String
            Return X & ", " & Y
        End Function
    End Class
End Namespace
