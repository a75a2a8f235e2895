' Stand-in for devDept.Geometry.Vector3D: a vector of space.
Namespace devDept.Geometry
    Public Class Vector3D
        Public Property X As Double
        Public Property Y As Double
        Public Property Z As Double

        Public Sub New()
        End Sub

        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x
            Me.Y = y
            Me.Z = z
        End Sub

        Public Sub New(from As Point3D, [to] As Point3D)
            Me.New([to].X - from.X, [to].Y - from.Y, [to].Z - from.Z)
        End Sub

        Public Shared ReadOnly Property AxisX As Vector3D
            Get
                Return New Vector3D(1, 0, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AxisY As Vector3D
            Get
                Return New Vector3D(0, 1, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AxisZ As Vector3D
            Get
                Return New Vector3D(0, 0, 1)
            End Get
        End Property

        Public Shared ReadOnly Property AxisMinusZ As Vector3D
            Get
                Return New Vector3D(0, 0, -1)
            End Get
        End Property

        Public ReadOnly Property Length As Double
            Get
                Return Math.Sqrt(X * X + Y * Y + Z * Z)
            End Get
        End Property

        Public Sub Normalize()
            Dim l As Double = Length
            If l > 0 Then
                X /= l
                Y /= l
                Z /= l
            End If
        End Sub

        Public Sub Negate()
            X = -X
            Y = -Y
            Z = -Z
        End Sub

        Public Sub Reverse()
            Negate()
        End Sub

        Public Shared Function Cross(a As Vector3D, b As Vector3D) As Vector3D
            Return New Vector3D(a.Y * b.Z - a.Z * b.Y, a.Z * b.X - a.X * b.Z, a.X * b.Y - a.Y * b.X)
        End Function

        Public Shared Function Dot(a As Vector3D, b As Vector3D) As Double
            Return a.X * b.X + a.Y * b.Y + a.Z * b.Z
        End Function

        ' Unsigned angle in radians, 0 to pi.
        Public Shared Function AngleBetween(a As Vector3D, b As Vector3D) As Double
            Dim l As Double = a.Length * b.Length
            If l = 0 Then Return 0
            Return Math.Acos(Math.Max(-1.0, Math.Min(1.0, Dot(a, b) / l)))
        End Function

        Public Sub TransformBy(t As Transformation)
            Dim v As Vector3D = t.TransformVector(Me)
            X = v.X
            Y = v.Y
            Z = v.Z
        End Sub

        Public Shared Operator +(a As Vector3D, b As Vector3D) As Vector3D
            Return New Vector3D(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
        End Operator

        Public Shared Operator -(a As Vector3D, b As Vector3D) As Vector3D
            Return New Vector3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator -(a As Vector3D) As Vector3D
            Return New Vector3D(-a.X, -a.Y, -a.Z)
        End Operator

        Public Shared Operator *(a As Vector3D, k As Double) As Vector3D
            Return New Vector3D(a.X * k, a.Y * k, a.Z * k)
        End Operator

        Public Shared Operator *(k As Double, a As Vector3D) As Vector3D
            Return New Vector3D(a.X * k, a.Y * k, a.Z * k)
        End Operator

        Public Shared Operator /(a As Vector3D, k As Double) As Vector3D
            Return New Vector3D(a.X / k, a.Y / k, a.Z / k)
        End Operator

        Public Function Clone() As Object
            Return New Vector3D(X, Y, Z)
        End Function

        Public Overrides Function ToString() As String
            Return X & ", " & Y & ", " & Z
        End Function

        ''' <summary>The unit normal of the plane through three points ((p2 - p1) x (p3 - p1)).</summary>
        Public Sub New(p1 As Point3D, p2 As Point3D, p3 As Point3D)
            Me.New((p2.Y - p1.Y) * (p3.Z - p1.Z) - (p2.Z - p1.Z) * (p3.Y - p1.Y), (p2.Z - p1.Z) * (p3.X - p1.X) - (p2.X - p1.X) * (p3.Z - p1.Z), (p2.X - p1.X) * (p3.Y - p1.Y) - (p2.Y - p1.Y) * (p3.X - p1.X))
            Dim l = Math.Sqrt(X * X + Y * Y + Z * Z)
            If l > 0 Then X /= l : Y /= l : Z /= l
        End Sub

        ' named by part 028 (solar): the angle of the vector's projection on XY from the X axis, in radians
        Public ReadOnly Property AngleInXY As Double
            Get
                Return Math.Atan2(Y, X)
            End Get
        End Property
        ' named by 021's structure window (IG): the angle between the vector and the XY plane, in radians
        Public ReadOnly Property AngleFromXY As Double
            Get
                Return Math.Atan2(Z, Math.Sqrt(X * X + Y * Y))
            End Get
        End Property
    End Class
End Namespace
