' Plain data holder describing a module offer: identifier, title, two descriptions, price, month
' value, discount percentage, and a type drawn from the nested enumeration. It has no behaviour of
' its own.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace TryNBuy
    Public Class Modulinformation

        Public Property id As Guid
        Public Property Title As String
        Public Property Description As String
        Public Property DescriptionPros As String
        Public Property Price As Double
        Public Property Month As Double
        Public Property DiscountPercentage As Double

        Public Enum EModulType
            Permanente
            Permanente_acquisto
            Abbonamento
            Sottoscrizione
            Sottoscrizione_acquisto
        End Enum
        Public Property ModulType As EModulType
    End Class

End Namespace
