' Stand-in for devDept.Geometry.Matrix: helpers on matrices held as Double(,).
Namespace devDept.Geometry
    Public NotInheritable Class Matrix
        Private Sub New()
        End Sub

        Public Shared Function Transpose(a As Double(,)) As Double(,)
            Dim r(a.GetLength(1) - 1, a.GetLength(0) - 1) As Double
            For i As Integer = 0 To a.GetLength(0) - 1
                For j As Integer = 0 To a.GetLength(1) - 1
                    r(j, i) = a(i, j)
                Next
            Next
            Return r
        End Function

        Public Shared Function Multiply(a As Double(,), b As Double(,)) As Double(,)
            If a.GetLength(1) <> b.GetLength(0) Then Throw New ArgumentException("The matrix sizes do not match.")
            Dim r(a.GetLength(0) - 1, b.GetLength(1) - 1) As Double
            For i As Integer = 0 To a.GetLength(0) - 1
                For j As Integer = 0 To b.GetLength(1) - 1
                    Dim s As Double = 0
                    For k As Integer = 0 To a.GetLength(1) - 1
                        s += a(i, k) * b(k, j)
                    Next
                    r(i, j) = s
                Next
            Next
            Return r
        End Function

        ' Scales a in place.
        Public Shared Sub Multiply(k As Double, a As Double(,))
            For i As Integer = 0 To a.GetLength(0) - 1
                For j As Integer = 0 To a.GetLength(1) - 1
                    a(i, j) *= k
                Next
            Next
        End Sub

        Public Shared Function Determinant2(a As Double(,)) As Double
            Return a(0, 0) * a(1, 1) - a(0, 1) * a(1, 0)
        End Function
    End Class
End Namespace
