''' <summary>
''' Plain data holder with no logic; kv and costo are Single values, every other field except
''' QuantiElementi is a String, and QuantiElementi starts at 1.
''' </summary>
Public Class Gruppo_ValvoleDetentori_Radiatori
    Public Property Produttore As String
    Public Property Modello As String
    Public Property Tipo As String
    Public Property QuantiElementi As Integer = 1
    Public Property Nome As String
    Public Property materiale As String
    Public Property filettatura As String
    Public Property kv As Single
    Public Property costo As Single
End Class
