' Stand-in for WW.Math.Point2D: a point in the plane.
Namespace WW.Math
    Public Structure Point2D
        Public X As Double
        Public Y As Double

        Public Sub New(x As Double, y As Double)
            Me.X = x
            Me.Y = y
        End Sub

        Public Shared ReadOnly Zero As New Point2D(0, 0)

        ''' <summary>Drops Z.</summary>
        Public Shared Narrowing Operator CType(p As Point3D) As Point2D
            Return New Point2D(p.X, p.Y)
        End Operator

        Public Shared Widening Operator CType(p As Point2D) As Point3D
            Return New Point3D(p.X, p.Y, 0)
        End Operator

        Public Overrides Function ToString() As String
            Return String.Format(System.Globalization.CultureInfo.InvariantCulture, "({0}, {1})", X, Y)
        End Function
    End Structure
End Namespace
