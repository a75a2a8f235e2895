' Plain data holder for one customer payment method. MethodType marks it as SEPA or CREDITCARD,
' and PanIban holds the matching account or card text.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace TryNBuy
    Public Class Paymentmethod

        Public Enum PaymentMethodType
            SEPA
            CREDITCARD
        End Enum

        Public Property id As Guid

        Public Property CustomerId As Integer
        Public Property MethodName As String
        Public Property MethodType As PaymentMethodType

        Public Property PanIban As String
        ''' <summary>
        ''' Nullable, so it stays Nothing when no expiry is set.
        ''' </summary>
        Public Property ExpireDate As Date?

        Public Property AccountHolder As String

        Public Property SubscriberName As String
        Public Property SubscriberSurname As String
        Public Property SubscriberTaxCode As String
    End Class

End Namespace
