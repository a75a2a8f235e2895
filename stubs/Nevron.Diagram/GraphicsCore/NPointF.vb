' Stand-in for Nevron.GraphicsCore.NPointF: a point of the drawing.
Namespace Nevron.GraphicsCore
    Public Structure NPointF
        Public X As Single
        Public Y As Single

        Public Sub New(x As Single, y As Single)
            Me.X = x
            Me.Y = y
        End Sub

        Public Function Distance(other As NPointF) As Double
            Return Math.Sqrt(CDbl(other.X - X) ^ 2 + CDbl(other.Y - Y) ^ 2)
        End Function
    End Structure
End Namespace
