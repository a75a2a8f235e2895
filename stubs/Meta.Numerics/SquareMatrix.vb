' Stand-in for Meta.Numerics.Matrices.SquareMatrix: a dense square matrix kept in a MathNet.Numerics matrix.
Imports MathNet.Numerics.LinearAlgebra

Namespace Meta.Numerics.Matrices
    Public Class SquareMatrix
        Private ReadOnly valori As Matrix(Of Double)

        Public Sub New(dimension As Integer)
            valori = Matrix(Of Double).Build.Dense(dimension, dimension)
        End Sub

        Default Public Property Item(row As Integer, column As Integer) As Double
            Get
                Return valori(row, column)
            End Get
            Set(value As Double)
                valori(row, column) = value
            End Set
        End Property

        ' LU decomposition with partial pivoting; a singular matrix throws DivideByZeroException.
        Public Function LUDecomposition() As SquareLUDecomposition
            Dim lu = valori.LU()
            For i As Integer = 0 To valori.RowCount - 1
                If lu.U(i, i) = 0 Then Throw New DivideByZeroException("The matrix is singular.")
            Next
            Return New SquareLUDecomposition(lu)
        End Function
    End Class
End Namespace
