' Stand-in for WW.Math.Vector2D: a displacement in the plane.
Namespace WW.Math
    Public Structure Vector2D
        Public X As Double
        Public Y As Double

        Public Sub New(x As Double, y As Double)
            Me.X = x
            Me.Y = y
        End Sub

        Public Function GetLength() As Double
            Return System.Math.Sqrt(X * X + Y * Y)
        End Function
    End Structure
End Namespace
