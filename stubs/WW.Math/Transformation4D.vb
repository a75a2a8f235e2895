' Stand-in for WW.Math.Transformation4D: builds translation, scaling and rotation matrices.
Namespace WW.Math
    Public NotInheritable Class Transformation4D
        Private Sub New()
        End Sub

        Public Shared Function Translation(v As Vector3D) As Matrix4D
            Return Translation(v.X, v.Y, v.Z)
        End Function

        Public Shared Function Translation(x As Double, y As Double, z As Double) As Matrix4D
            Return New Matrix4D(New Double(3, 3) {{1, 0, 0, x}, {0, 1, 0, y}, {0, 0, 1, z}, {0, 0, 0, 1}})
        End Function

        Public Shared Function Scaling(s As Double) As Matrix4D
            Return Scaling(s, s, s)
        End Function

        Public Shared Function Scaling(sx As Double, sy As Double, sz As Double) As Matrix4D
            Return New Matrix4D(New Double(3, 3) {{sx, 0, 0, 0}, {0, sy, 0, 0}, {0, 0, sz, 0}, {0, 0, 0, 1}})
        End Function

        ''' <summary>Rotation about the Z axis, angle in radians.</summary>
        Public Shared Function RotateZ(angle As Double) As Matrix4D
            Dim c = System.Math.Cos(angle), s = System.Math.Sin(angle)
            Return New Matrix4D(New Double(3, 3) {{c, -s, 0, 0}, {s, c, 0, 0}, {0, 0, 1, 0}, {0, 0, 0, 1}})
        End Function
    End Class
End Namespace
