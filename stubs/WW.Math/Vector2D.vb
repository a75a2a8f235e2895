' Stand-in for WW.Math.Vector2D: a displacement in the plane.
Namespace WW.Math
    Public Structure Vector2D
        Public X As Double
        Public Y As Double

        Public Sub New(x As Double, y As Double)
            Me.X = x
            Me.Y = y
        End Sub

        ''' <summary>The signed angle in radians that turns a into b (counter-clockwise positive).</summary>
        Public Shared Function GetAngle(a As Vector2D, b As Vector2D) As Double
            Return System.Math.Atan2(a.X * b.Y - a.Y * b.X, a.X * b.X + a.Y * b.Y)
        End Function

        Public Function GetLength() As Double
            Return System.Math.Sqrt(X * X + Y * Y)
        End Function
    End Structure
End Namespace
