''' <summary>
''' Plain data holder with no logic: every property except QuantiElementi is a String, even
''' Interasse, nporte and Diametro, and QuantiElementi starts at 1.
''' </summary>
Public Class Gruppo_Collettore
    Public Property Modello As String
    Public Property Descrizione As String
    Public Property Interasse As String
    Public Property nporte As String
    Public Property Diametro As String
    Public Property Produttore As String
    Public Property Codice As String
    Public Property Materiale As String
    Public Property QuantiElementi As Integer = 1
End Class
