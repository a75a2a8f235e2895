' Stand-in for WW.Math.Point2D: a point in the plane.
Namespace WW.Math
    Public Structure Point2D
        Public X As Double
        Public Y As Double

        Public Sub New(x As Double, y As Double)
            Me.X = x
            Me.Y = y
        End Sub

        Public Sub New(p As Point2D)
            Me.X = p.X
            Me.Y = p.Y
        End Sub

        Public Shared ReadOnly Zero As New Point2D(0, 0)

        Public Shared Function Add(p As Point2D, v As Vector2D) As Point2D
            Return New Point2D(p.X + v.X, p.Y + v.Y)
        End Function

        Public Shared Operator +(p As Point2D, v As Vector2D) As Point2D
            Return Add(p, v)
        End Operator

        Public Shared Operator -(p As Point2D, v As Vector2D) As Point2D
            Return New Point2D(p.X - v.X, p.Y - v.Y)
        End Operator

        Public Shared Operator -(a As Point2D, b As Point2D) As Vector2D
            Return New Vector2D(a.X - b.X, a.Y - b.Y)
        End Operator

        Public Shared Operator =(a As Point2D, b As Point2D) As Boolean
            Return a.X = b.X AndAlso a.Y = b.Y
        End Operator

        Public Shared Operator <>(a As Point2D, b As Point2D) As Boolean
            Return Not a = b
        End Operator

        ''' <summary>Drops Z.</summary>
        Public Shared Narrowing Operator CType(p As Point3D) As Point2D
            Return New Point2D(p.X, p.Y)
        End Operator

        Public Shared Widening Operator CType(p As Point2D) As Point3D
            Return New Point3D(p.X, p.Y, 0)
        End Operator

        ''' <summary>The displacement from the origin to the point.</summary>
        Public Shared Narrowing Operator CType(p As Point2D) As Vector2D
            Return New Vector2D(p.X, p.Y)
        End Operator

        Public Overrides Function ToString() As String
            Return String.Format(System.Globalization.CultureInfo.InvariantCulture, "({0}, {1})", X, Y)
        End Function
    End Structure
End Namespace
