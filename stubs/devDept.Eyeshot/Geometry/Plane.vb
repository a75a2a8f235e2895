' Stand-in for devDept.Geometry.Plane: an origin with two in-plane axes and the normal (AxisZ = AxisX x AxisY).
Namespace devDept.Geometry
    Public Class Plane
        Implements ICloneable

        Public Property Origin As Point3D
        Public Property AxisX As Vector3D
        Public Property AxisY As Vector3D
        Public Property AxisZ As Vector3D

        ' The XY plane.
        Public Sub New()
            Me.New(Point3D.Origin, Vector3D.AxisX, Vector3D.AxisY)
        End Sub

        Public Sub New(origin As Point3D, xAxis As Vector3D, yAxis As Vector3D)
            Me.Origin = New Point3D(origin.X, origin.Y, origin.Z)
            AxisX = CType(xAxis.Clone(), Vector3D)
            AxisX.Normalize()
            AxisZ = Vector3D.Cross(xAxis, yAxis)
            AxisZ.Normalize()
            AxisY = Vector3D.Cross(AxisZ, AxisX)
        End Sub

        ' Plane through origin with the given normal; AxisX is taken horizontal where it can be.
        Public Sub New(origin As Point3D, normal As Vector3D)
            Me.Origin = New Point3D(origin.X, origin.Y, origin.Z)
            AxisZ = CType(normal.Clone(), Vector3D)
            AxisZ.Normalize()
            AxisX = Vector3D.Cross(Vector3D.AxisZ, AxisZ)
            If AxisX.Length < 0.000000001 Then AxisX = Vector3D.AxisX Else AxisX.Normalize()
            AxisY = Vector3D.Cross(AxisZ, AxisX)
        End Sub

        ' Plane through three points, p1 its origin, AxisX towards p2.
        Public Sub New(p1 As Point3D, p2 As Point3D, p3 As Point3D)
            Me.New(p1, p2 - p1, p3 - p1)
        End Sub

        Public Shared ReadOnly Property XY As Plane
            Get
                Return New Plane(Point3D.Origin, Vector3D.AxisX, Vector3D.AxisY)
            End Get
        End Property

        Public Shared ReadOnly Property YX As Plane
            Get
                Return New Plane(Point3D.Origin, Vector3D.AxisY, Vector3D.AxisX)
            End Get
        End Property

        Public Shared ReadOnly Property XZ As Plane
            Get
                Return New Plane(Point3D.Origin, Vector3D.AxisX, Vector3D.AxisZ)
            End Get
        End Property

        Public Shared ReadOnly Property YZ As Plane
            Get
                Return New Plane(Point3D.Origin, Vector3D.AxisY, Vector3D.AxisZ)
            End Get
        End Property

        Public ReadOnly Property Equation As PlaneEquation
            Get
                Return New PlaneEquation(AxisZ.X, AxisZ.Y, AxisZ.Z, -(AxisZ.X * Origin.X + AxisZ.Y * Origin.Y + AxisZ.Z * Origin.Z))
            End Get
        End Property

        ' The point at plane coordinates (u, v).
        Public Function PointAt(u As Double, v As Double) As Point3D
            Return Origin + AxisX * u + AxisY * v
        End Function

        ' Plane coordinates of p's projection.
        Public Function Project(p As Point3D) As Point2D
            Dim d As Vector3D = p - Origin
            Return New Point2D(Vector3D.Dot(d, AxisX), Vector3D.Dot(d, AxisY))
        End Function

        Public Function DistanceTo(p As Point3D) As Double
            Return Vector3D.Dot(p - Origin, AxisZ)
        End Function

        ' Turns the plane over: the normal and AxisY change side.
        Public Sub Flip()
            AxisY = -AxisY
            AxisZ = -AxisZ
        End Sub

        Public Sub Translate(dx As Double, dy As Double, dz As Double)
            Origin = New Point3D(Origin.X + dx, Origin.Y + dy, Origin.Z + dz)
        End Sub

        Public Sub Translate(delta As Vector3D)
            Translate(delta.X, delta.Y, delta.Z)
        End Sub

        Public Sub TransformBy(t As Transformation)
            Origin = t * Origin
            AxisX = t.TransformVector(AxisX) : AxisX.Normalize()
            AxisY = t.TransformVector(AxisY) : AxisY.Normalize()
            AxisZ = Vector3D.Cross(AxisX, AxisY) : AxisZ.Normalize()
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New Plane(Origin, AxisX, AxisY)
        End Function

        ' False when the points it was made from do not span a plane (no normal).
        Public ReadOnly Property IsValid As Boolean
            Get
                Return AxisZ.Length > 0.5
            End Get
        End Property

        ''' <summary>Turns the plane about an axis through a point.</summary>
        Public Sub Rotate(angleInRadians As Double, axis As Vector3D, center As Point3D)
            TransformBy(New Rotation(angleInRadians, axis, center))
        End Sub

        ''' <summary>Makes this the plane through three points.</summary>
        Public Sub CreateFromPoints(p1 As Point3D, p2 As Point3D, p3 As Point3D)
            Dim p As New Plane(p1, p2, p3)
            Origin = p.Origin : AxisX = p.AxisX : AxisY = p.AxisY : AxisZ = p.AxisZ
        End Sub

        ''' <summary>Turns the plane about an axis through its origin.</summary>
        Public Sub Rotate(angleInRadians As Double, axis As Vector3D)
            Rotate(angleInRadians, axis, Origin)
        End Sub
    End Class
End Namespace
