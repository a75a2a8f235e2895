' Stand-in for Meta.Numerics.Matrices.SparseSquareMatrix: a sparse square matrix (MathNet.Numerics storage)
' solved iteratively by BiCgStab with an ILU(0) preconditioner.
Imports MathNet.Numerics.LinearAlgebra
Imports MathNet.Numerics.LinearAlgebra.Double.Solvers
Imports MathNet.Numerics.LinearAlgebra.Solvers

Namespace Meta.Numerics.Matrices
    Public Class SparseSquareMatrix
        Private ReadOnly valori As Matrix(Of Double)

        Public Sub New(dimension As Integer)
            valori = Matrix(Of Double).Build.Sparse(dimension, dimension)
        End Sub

        Default Public Property Item(row As Integer, column As Integer) As Double
            Get
                Return valori(row, column)
            End Get
            Set(value As Double)
                valori(row, column) = value
            End Set
        End Property

        ' Throws when the iteration does not converge.
        Public Function Solve(rhs As ColumnVector) As ColumnVector
            Dim x = Vector(Of Double).Build.Dense(valori.RowCount)
            Dim monitor As New Iterator(Of Double)(New IterationCountStopCriterion(Of Double)(Math.Max(1000, 10 * valori.RowCount)),
                                                   New ResidualStopCriterion(Of Double)(0.000000000001),
                                                   New DivergenceStopCriterion(Of Double)())
            Call New BiCgStab().Solve(valori, rhs.Valori, x, monitor, New ILU0Preconditioner())
            If monitor.Status <> IterationStatus.Converged Then Throw New ArithmeticException("The iteration did not converge.")
            Return New ColumnVector(x)
        End Function
    End Class
End Namespace
