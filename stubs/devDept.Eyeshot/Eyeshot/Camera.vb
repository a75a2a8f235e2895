' Stand-in for devDept.Eyeshot.Camera: where the viewport looks from; kept, not used to draw.
Imports devDept.Geometry
Imports devDept.Graphics

Namespace devDept.Eyeshot
    Public Class Camera
        Public Enum perspectiveFitType
            Quick
            Accurate
            Spherical
        End Enum

        Public Enum navigationType
            Examine
            Walk
            Fly
        End Enum

        Public Property Target As Point3D
        Public Property Distance As Double
        Public Property Rotation As Quaternion
        Public Property ProjectionMode As projectionType
        Public Property FocalLength As Double
        Public Property ZoomFactor As Double

        Public Sub New()
            Me.New(Point3D.Origin, 100, New Quaternion(0, 0, 0, 1), projectionType.Perspective, 50, 1, False)
        End Sub

        Public Sub New(target As Point3D, distance As Double, rotation As Quaternion, projectionMode As projectionType, focalLength As Double, zoomFactor As Double, flag As Boolean, Optional extra As Double = 0)
            Me.Target = target
            Me.Distance = distance
            Me.Rotation = rotation
            Me.ProjectionMode = projectionMode
            Me.FocalLength = focalLength
            Me.ZoomFactor = zoomFactor
        End Sub

        ''' <summary>Where the eye is: the target moved back by the distance along the view direction (the rotated Z axis).</summary>
        Public ReadOnly Property Location As Point3D
            Get
                Dim q = Rotation
                If q Is Nothing Then Return New Point3D(Target.X, Target.Y, Target.Z + Distance)
                ' third column of the rotation matrix of the unit quaternion (X, Y, Z, W)
                Dim zx = 2 * (q.X * q.Z + q.W * q.Y), zy = 2 * (q.Y * q.Z - q.W * q.X), zz = 1 - 2 * (q.X * q.X + q.Y * q.Y)
                Return New Point3D(Target.X + zx * Distance, Target.Y + zy * Distance, Target.Z + zz * Distance)
            End Get
        End Property
    End Class
End Namespace
