' Serializable record of one day's Max, Min and Avg, dated by Giorno, Mese and Anno. Its natural
' ordering compares Avg alone, so sorting a list of these ranks days by average.
Namespace EN_ISO_DIS_52016
    <Serializable()>
    Public Class clEN_ISO_DIS_52016_Media
        Implements IComparable(Of clEN_ISO_DIS_52016_Media)

        Public Property Giorno As Integer
        Public Property Mese As Integer
        Public Property Anno As Integer
        Public Property Max As Double
        Public Property Min As Double
        Public Property Avg As Double
        Public ReadOnly Property Data() As Date
            Get
                ' Built fresh on each read, so fields that do not form a real date, including all
                ' zeros, throw ArgumentOutOfRangeException here.
                Data = New Date(Anno, Mese, Giorno)
            End Get
        End Property

        ''' <summary>
        ''' Equal Avg returns 0 even when the dates differ.
        ''' </summary>
        Public Function CompareTo(other As clEN_ISO_DIS_52016_Media) As Integer Implements System.IComparable(Of clEN_ISO_DIS_52016_Media).CompareTo

            If other.Avg > Avg Then
                Return -1
            ElseIf other.Avg = Avg Then
                Return 0
            Else
                Return 1
            End If

        End Function ' CompareTo

    End Class
End Namespace
