Namespace BonusFiscali

    ''' <summary>
    ''' One window (type) of the building: its name and its total area before and after the
    ''' intervention (m²).
    ''' </summary>
    <Serializable>
    Public Class AreaSerramento

        Public Property Nome As String = String.Empty
        Public Property AwAnte As Double = 0
        Public Property AwPost As Double = 0

    End Class

End Namespace
