' Stand-in for WW.Math.Matrix4D: a 4x4 transform acting on column vectors (in A * B, B applies first).
Namespace WW.Math
    Public Structure Matrix4D
        ''' <summary>Row-major elements, M(row, col).</summary>
        Private _m As Double(,)

        Private ReadOnly Property M As Double(,)
            Get
                If _m Is Nothing Then _m = New Double(3, 3) {{1, 0, 0, 0}, {0, 1, 0, 0}, {0, 0, 1, 0}, {0, 0, 0, 1}}
                Return _m
            End Get
        End Property

        Public Sub New(values As Double(,))
            _m = CType(values.Clone(), Double(,))
        End Sub

        Public Shared ReadOnly Property Identity As Matrix4D
            Get
                Return New Matrix4D(New Double(3, 3) {{1, 0, 0, 0}, {0, 1, 0, 0}, {0, 0, 1, 0}, {0, 0, 0, 1}})
            End Get
        End Property

        Default Public ReadOnly Property Item(row As Integer, col As Integer) As Double
            Get
                Return M(row, col)
            End Get
        End Property

        ' The elements one by one (row, column).
        Public Property M00 As Double
            Get
                Return M(0, 0)
            End Get
            Set(value As Double)
                M(0, 0) = value
            End Set
        End Property

        Public Property M01 As Double
            Get
                Return M(0, 1)
            End Get
            Set(value As Double)
                M(0, 1) = value
            End Set
        End Property

        Public Property M02 As Double
            Get
                Return M(0, 2)
            End Get
            Set(value As Double)
                M(0, 2) = value
            End Set
        End Property

        Public Property M03 As Double
            Get
                Return M(0, 3)
            End Get
            Set(value As Double)
                M(0, 3) = value
            End Set
        End Property

        Public Property M10 As Double
            Get
                Return M(1, 0)
            End Get
            Set(value As Double)
                M(1, 0) = value
            End Set
        End Property

        Public Property M11 As Double
            Get
                Return M(1, 1)
            End Get
            Set(value As Double)
                M(1, 1) = value
            End Set
        End Property

        Public Property M12 As Double
            Get
                Return M(1, 2)
            End Get
            Set(value As Double)
                M(1, 2) = value
            End Set
        End Property

        Public Property M13 As Double
            Get
                Return M(1, 3)
            End Get
            Set(value As Double)
                M(1, 3) = value
            End Set
        End Property

        Public Property M20 As Double
            Get
                Return M(2, 0)
            End Get
            Set(value As Double)
                M(2, 0) = value
            End Set
        End Property

        Public Property M21 As Double
            Get
                Return M(2, 1)
            End Get
            Set(value As Double)
                M(2, 1) = value
            End Set
        End Property

        Public Property M22 As Double
            Get
                Return M(2, 2)
            End Get
            Set(value As Double)
                M(2, 2) = value
            End Set
        End Property

        Public Property M23 As Double
            Get
                Return M(2, 3)
            End Get
            Set(value As Double)
                M(2, 3) = value
            End Set
        End Property

        Public Property M30 As Double
            Get
                Return M(3, 0)
            End Get
            Set(value As Double)
                M(3, 0) = value
            End Set
        End Property

        Public Property M31 As Double
            Get
                Return M(3, 1)
            End Get
            Set(value As Double)
                M(3, 1) = value
            End Set
        End Property

        Public Property M32 As Double
            Get
                Return M(3, 2)
            End Get
            Set(value As Double)
                M(3, 2) = value
            End Set
        End Property

        Public Property M33 As Double
            Get
                Return M(3, 3)
            End Get
            Set(value As Double)
                M(3, 3) = value
            End Set
        End Property

        Public Shared Operator *(a As Matrix4D, b As Matrix4D) As Matrix4D
            Dim r(3, 3) As Double
            For i = 0 To 3
                For j = 0 To 3
                    For k = 0 To 3
                        r(i, j) += a.M(i, k) * b.M(k, j)
                    Next
                Next
            Next
            Return New Matrix4D(r)
        End Operator

        Public Function Transform(p As Point3D) As Point3D
            Dim w = M(3, 0) * p.X + M(3, 1) * p.Y + M(3, 2) * p.Z + M(3, 3)
            If w = 0 Then w = 1
            Return New Point3D((M(0, 0) * p.X + M(0, 1) * p.Y + M(0, 2) * p.Z + M(0, 3)) / w,
                               (M(1, 0) * p.X + M(1, 1) * p.Y + M(1, 2) * p.Z + M(1, 3)) / w,
                               (M(2, 0) * p.X + M(2, 1) * p.Y + M(2, 2) * p.Z + M(2, 3)) / w)
        End Function

        Public Function Transform(v As Vector3D) As Vector3D
            Return New Vector3D(M(0, 0) * v.X + M(0, 1) * v.Y + M(0, 2) * v.Z,
                                M(1, 0) * v.X + M(1, 1) * v.Y + M(1, 2) * v.Z,
                                M(2, 0) * v.X + M(2, 1) * v.Y + M(2, 2) * v.Z)
        End Function

        Public Function TransformTo2D(p As Point2D) As Point2D
            Dim q = Transform(New Point3D(p.X, p.Y, 0))
            Return New Point2D(q.X, q.Y)
        End Function

        Public Function TransformTo2D(p As Point3D) As Point2D
            Dim q = Transform(p)
            Return New Point2D(q.X, q.Y)
        End Function

        ''' <summary>Gauss-Jordan inverse; a singular matrix gives the identity.</summary>
        Public Function GetInverse() As Matrix4D
            Dim a(3, 7) As Double
            For i = 0 To 3
                For j = 0 To 3
                    a(i, j) = M(i, j)
                Next
                a(i, i + 4) = 1
            Next
            For c = 0 To 3
                Dim piv = c
                For r = c + 1 To 3
                    If System.Math.Abs(a(r, c)) > System.Math.Abs(a(piv, c)) Then piv = r
                Next
                If System.Math.Abs(a(piv, c)) < 1.0E-300 Then Return Identity
                For j = 0 To 7
                    Dim t = a(c, j) : a(c, j) = a(piv, j) : a(piv, j) = t
                Next
                Dim d = a(c, c)
                For j = 0 To 7
                    a(c, j) /= d
                Next
                For r = 0 To 3
                    If r <> c AndAlso a(r, c) <> 0 Then
                        Dim f = a(r, c)
                        For j = 0 To 7
                            a(r, j) -= f * a(c, j)
                        Next
                    End If
                Next
            Next
            Dim res(3, 3) As Double
            For i = 0 To 3
                For j = 0 To 3
                    res(i, j) = a(i, j + 4)
                Next
            Next
            Return New Matrix4D(res)
        End Function

        ''' <summary>The matrix whose rows are the four vectors given.</summary>
        Public Sub New(row0 As Vector4D, row1 As Vector4D, row2 As Vector4D, row3 As Vector4D)
            _m = New Double(3, 3) {{row0.X, row0.Y, row0.Z, row0.W}, {row1.X, row1.Y, row1.Z, row1.W}, {row2.X, row2.Y, row2.Z, row2.W}, {row3.X, row3.Y, row3.Z, row3.W}}
        End Sub
    End Structure
End Namespace
