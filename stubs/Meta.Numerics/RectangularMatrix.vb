' Stand-in for Meta.Numerics.Matrices.RectangularMatrix: a dense matrix kept in a MathNet.Numerics matrix.
Imports MathNet.Numerics.LinearAlgebra

Namespace Meta.Numerics.Matrices
    Public Class RectangularMatrix
        Private ReadOnly valori As Matrix(Of Double)

        Public Sub New(rowCount As Integer, columnCount As Integer)
            valori = Matrix(Of Double).Build.Dense(rowCount, columnCount)
        End Sub

        Public Sub New(entries As Double(,))
            valori = Matrix(Of Double).Build.DenseOfArray(entries)
        End Sub

        Private Sub New(valori As Matrix(Of Double))
            Me.valori = valori
        End Sub

        Public Shared Operator +(a As RectangularMatrix, b As RectangularMatrix) As RectangularMatrix
            Return New RectangularMatrix(a.valori + b.valori)
        End Operator

        Public Function ToArray() As Double(,)
            Return valori.ToArray()
        End Function
    End Class
End Namespace
