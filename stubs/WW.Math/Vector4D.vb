' Stand-in for WW.Math.Vector4D: a point in homogeneous coordinates (X, Y, Z, W), as the CAD drawing hands points on.
Namespace WW.Math
    Public Structure Vector4D
        Public X As Double
        Public Y As Double
        Public Z As Double
        Public W As Double

        Public Sub New(x As Double, y As Double, z As Double, w As Double)
            Me.X = x
            Me.Y = y
            Me.Z = z
            Me.W = w
        End Sub

        ''' <summary>The point it stands for: X, Y, Z divided by W (W 0 is taken as 1).</summary>
        Public Shared Widening Operator CType(v As Vector4D) As Point3D
            Dim w = If(v.W = 0, 1.0, v.W)
            Return New Point3D(v.X / w, v.Y / w, v.Z / w)
        End Operator

        Public Shared Widening Operator CType(p As Point3D) As Vector4D
            Return New Vector4D(p.X, p.Y, p.Z, 1)
        End Operator
    End Structure
End Namespace
