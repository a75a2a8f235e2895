Imports System.Runtime.CompilerServices

''' <summary>
''' Prices of the purchase screens as text: rounded never down to the cent, see ControlliStringhe.ArrotondaPrezzo.
''' </summary>
Public Module EstensioniPrezzo

    <Extension>
    Public Function ArrotondaPrezzo(ByVal prezzo As Double) As String
        Return ControlliStringhe.ArrotondaPrezzo(CSng(prezzo))
    End Function

End Module
