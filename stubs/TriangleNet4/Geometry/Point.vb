' Stand-in for TriangleNet.Geometry.Point: a 2D point, equal to another with the same coordinates.
Namespace TriangleNet4.Geometry
    Public Class Point
        Implements IEquatable(Of Point)

        Public Property X As Double
        Public Property Y As Double

        Public Sub New(x As Double, y As Double)
            Me.X = x
            Me.Y = y
        End Sub

        Public Overloads Function Equals(other As Point) As Boolean Implements IEquatable(Of Point).Equals
            Return other IsNot Nothing AndAlso other.X = X AndAlso other.Y = Y
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Return Equals(TryCast(obj, Point))
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' A product of hashes would overflow (VB checks integer arithmetic): the pair's own hash.
            Return (X, Y).GetHashCode()
        End Function
    End Class
End Namespace
