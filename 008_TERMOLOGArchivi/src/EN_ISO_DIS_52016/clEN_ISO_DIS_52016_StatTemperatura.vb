' Serializable monthly Max, Min and Avg for one temperature kind chosen by tipo, with idMax and
' idMin alongside.
Namespace EN_ISO_DIS_52016

    <Serializable()>
    Public Class clEN_ISO_DIS_52016_StatTemperatura

        ''' <summary>
        ''' Values run from radiante 0 to esterna 3, so reordering members changes the stored
        ''' integers.
        ''' </summary>
        Public Enum E_TIPO_TEMP As Integer
            radiante
            aria
            operante
            esterna
        End Enum

        Public Property Mese As Integer
        Public Property Anno As Integer
        Public Property Max As Double
        Public Property Min As Double
        Public Property Avg As Double

        Public Property tipo As E_TIPO_TEMP
        Public Property idMax As Integer
        Public Property idMin As Integer

    End Class

End Namespace
