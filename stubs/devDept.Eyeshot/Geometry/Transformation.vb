' Stand-in for devDept.Geometry.Transformation: an affine transformation of space as a 4x4 matrix (row-major, column vectors).
Namespace devDept.Geometry
    Public Class Transformation
        Implements ICloneable

        Protected m(3, 3) As Double

        ' The identity.
        Public Sub New()
            Identity()
        End Sub

        ' Moves the origin to origin and the axes to xAxis, yAxis, zAxis.
        Public Sub New(origin As Point3D, xAxis As Vector3D, yAxis As Vector3D, zAxis As Vector3D)
            Identity()
            m(0, 0) = xAxis.X : m(0, 1) = yAxis.X : m(0, 2) = zAxis.X : m(0, 3) = origin.X
            m(1, 0) = xAxis.Y : m(1, 1) = yAxis.Y : m(1, 2) = zAxis.Y : m(1, 3) = origin.Y
            m(2, 0) = xAxis.Z : m(2, 1) = yAxis.Z : m(2, 2) = zAxis.Z : m(2, 3) = origin.Z
        End Sub

        Public Sub Identity()
            ReDim m(3, 3)
            For i As Integer = 0 To 3
                m(i, i) = 1
            Next
        End Sub

        Default Public Property Item(row As Integer, column As Integer) As Double
            Get
                Return m(row, column)
            End Get
            Set(value As Double)
                m(row, column) = value
            End Set
        End Property

        Public Function TransformVector(v As Vector3D) As Vector3D
            Return New Vector3D(m(0, 0) * v.X + m(0, 1) * v.Y + m(0, 2) * v.Z,
                                m(1, 0) * v.X + m(1, 1) * v.Y + m(1, 2) * v.Z,
                                m(2, 0) * v.X + m(2, 1) * v.Y + m(2, 2) * v.Z)
        End Function

        Public Shared Operator *(t As Transformation, p As Point3D) As Point3D
            Dim x As Double = t.m(0, 0) * p.X + t.m(0, 1) * p.Y + t.m(0, 2) * p.Z + t.m(0, 3)
            Dim y As Double = t.m(1, 0) * p.X + t.m(1, 1) * p.Y + t.m(1, 2) * p.Z + t.m(1, 3)
            Dim z As Double = t.m(2, 0) * p.X + t.m(2, 1) * p.Y + t.m(2, 2) * p.Z + t.m(2, 3)
            Dim w As Double = t.m(3, 0) * p.X + t.m(3, 1) * p.Y + t.m(3, 2) * p.Z + t.m(3, 3)
            If w <> 0 AndAlso w <> 1 Then Return New Point3D(x / w, y / w, z / w)
            Return New Point3D(x, y, z)
        End Operator

        Public Shared Operator *(t As Transformation, v As Vector3D) As Vector3D
            Return t.TransformVector(v)
        End Operator

        ' a * b applies b first, then a.
        Public Shared Operator *(a As Transformation, b As Transformation) As Transformation
            Dim r As New Transformation()
            For i As Integer = 0 To 3
                For j As Integer = 0 To 3
                    Dim s As Double = 0
                    For k As Integer = 0 To 3
                        s += a.m(i, k) * b.m(k, j)
                    Next
                    r.m(i, j) = s
                Next
            Next
            Return r
        End Operator

        Public Sub Invert()
            Dim a(3, 7) As Double
            For i As Integer = 0 To 3
                For j As Integer = 0 To 3
                    a(i, j) = m(i, j)
                Next
                a(i, 4 + i) = 1
            Next
            For c As Integer = 0 To 3
                Dim p As Integer = c
                For r As Integer = c + 1 To 3
                    If Math.Abs(a(r, c)) > Math.Abs(a(p, c)) Then p = r
                Next
                If a(p, c) = 0 Then Throw New InvalidOperationException("The transformation is singular.")
                For j As Integer = 0 To 7
                    Dim t As Double = a(c, j) : a(c, j) = a(p, j) : a(p, j) = t
                Next
                Dim d As Double = a(c, c)
                For j As Integer = 0 To 7
                    a(c, j) /= d
                Next
                For r As Integer = 0 To 3
                    If r <> c AndAlso a(r, c) <> 0 Then
                        Dim f As Double = a(r, c)
                        For j As Integer = 0 To 7
                            a(r, j) -= f * a(c, j)
                        Next
                    End If
                Next
            Next
            For i As Integer = 0 To 3
                For j As Integer = 0 To 3
                    m(i, j) = a(i, 4 + j)
                Next
            Next
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim t As New Transformation()
            t.m = CType(m.Clone(), Double(,))
            Return t
        End Function
    End Class
End Namespace
