' Stand-in for Meta.Numerics.Matrices.SquareLUDecomposition: solves A x = b with MathNet.Numerics' LU factors.
Imports MathNet.Numerics.LinearAlgebra.Factorization

Namespace Meta.Numerics.Matrices
    Public Class SquareLUDecomposition
        Private ReadOnly lu As LU(Of Double)

        Friend Sub New(lu As LU(Of Double))
            Me.lu = lu
        End Sub

        Public Function Solve(rhs As ColumnVector) As ColumnVector
            Return New ColumnVector(lu.Solve(rhs.Valori))
        End Function
    End Class
End Namespace
