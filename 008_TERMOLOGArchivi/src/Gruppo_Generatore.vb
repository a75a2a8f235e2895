''' <summary>
''' Plain data holder: String fields such as Modello, Codice and Combustibile sit beside three
''' Single values, Potenza, Portata and Prevalenza, which stay 0 until assigned; QuantiElementi
''' starts at 1.
''' </summary>
Public Class Gruppo_Generatore
    Public Property Modello As String
    Public Property Tipo As String
    Public Property Descrizione As String
    Public Property Fluido As String
    Public Property Produttore As String
    Public Property Codice As String
    Public Property Materiale As String
    Public Property Combustibile As String
    Public Property Potenza As Single
    Public Property Portata As Single
    Public Property Prevalenza As Single
    Public Property QuantiElementi As Integer = 1
End Class
