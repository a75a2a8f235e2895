' Stand-in for Meta.Numerics.Matrices.ColumnVector: a column of numbers kept in a MathNet.Numerics vector.
Imports MathNet.Numerics.LinearAlgebra

Namespace Meta.Numerics.Matrices
    Public Class ColumnVector
        Friend ReadOnly Valori As Vector(Of Double)

        Public Sub New(dimension As Integer)
            Valori = Vector(Of Double).Build.Dense(dimension)
        End Sub

        Friend Sub New(valori As Vector(Of Double))
            Me.Valori = valori
        End Sub

        Default Public Property Item(index As Integer) As Double
            Get
                Return Valori(index)
            End Get
            Set(value As Double)
                Valori(index) = value
            End Set
        End Property

        Public Function ToArray() As Double()
            Return Valori.ToArray()
        End Function
    End Class
End Namespace
