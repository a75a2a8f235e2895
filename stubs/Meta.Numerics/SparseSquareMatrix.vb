' Stand-in for Meta.Numerics.Matrices.SparseSquareMatrix: a sparse square matrix whose entries are gathered row by row
' and built once into compressed column storage when solved, by CSparse's sparse LU (minimum degree ordering).
Imports CSparse
Imports CSparse.Double.Factorization
Imports CSparse.Storage

Namespace Meta.Numerics.Matrices
    Public Class SparseSquareMatrix
        Private ReadOnly righe As Dictionary(Of Integer, Double)()

        Public Sub New(dimension As Integer)
            ReDim righe(dimension - 1)
            For i As Integer = 0 To dimension - 1
                righe(i) = New Dictionary(Of Integer, Double)
            Next
        End Sub

        Default Public Property Item(row As Integer, column As Integer) As Double
            Get
                Dim v As Double
                righe(row).TryGetValue(column, v)
                Return v
            End Get
            Set(value As Double)
                righe(row)(column) = value
            End Set
        End Property

        ' Throws when the matrix is singular.
        Public Function Solve(rhs As ColumnVector) As ColumnVector
            Dim n As Integer = righe.Length
            Dim coo As New CoordinateStorage(Of Double)(n, n, righe.Sum(Function(r) r.Count))
            For i As Integer = 0 To n - 1
                For Each e In righe(i)
                    coo.At(i, e.Key, e.Value)
                Next
            Next
            Dim lu = SparseLU.Create(CompressedColumnStorage(Of Double).OfIndexed(coo), ColumnOrdering.MinimumDegreeAtPlusA, 1.0)
            Dim x(n - 1) As Double
            lu.Solve(rhs.ToArray(), x)
            Return New ColumnVector(MathNet.Numerics.LinearAlgebra.Vector(Of Double).Build.Dense(x))
        End Function
    End Class
End Namespace
