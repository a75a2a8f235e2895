''' <summary>
''' Plain data holder; fiint, fiest, lambda, l and passo are Single values, materiale starts as an
''' empty string rather than Nothing, and QuantiElementi starts at 1.
''' </summary>
Public Class Gruppo_Pannello
    Public Property Produttore As String
    Public Property Modello As String
    Public Property Tipo As String
    Public Property NCertificato As String
    Public Property QuantiElementi As Integer = 1
    Public Property fiint As Single
    Public Property fiest As Single
    Public Property lambda As Single
    Public Property l As Single
    Public Property materiale As String=""
    Public Property passo As Single
End Class
