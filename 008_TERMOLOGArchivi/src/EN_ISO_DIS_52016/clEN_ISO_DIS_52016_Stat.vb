' Serializable monthly summary keyed by Mese and Anno. It holds Max, Min, Avg, four Hour_ values,
' idMax and idMin, and tipo marks the figures as heating or cooling.
Namespace EN_ISO_DIS_52016

    <Serializable()>
    Public Class clEN_ISO_DIS_52016_Stat

        ''' <summary>
        ''' Stored as Integer: heating is 0, cooling 1.
        ''' </summary>
        Public Enum E_TIPO_STAT As Integer
            heating
            cooling
        End Enum

        Public Property Mese As Integer
        Public Property Anno As Integer
        Public Property Max As Double
        Public Property Min As Double
        Public Property Avg As Double
        Public Property Hour_25 As Double
        Public Property Hour_50 As Double
        Public Property Hour_75 As Double
        Public Property Hour_100 As Double


        Public Property tipo As E_TIPO_STAT
        Public Property idMax As Integer
        Public Property idMin As Integer

    End Class

End Namespace
