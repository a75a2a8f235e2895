''' <summary>
''' Property bag with no behaviour; Diametro is a Single here, and QuantiElementi starts at 1 unless
''' a caller sets it.
''' </summary>
Public Class Gruppo_Elemento
    Public Property Materiale As String
    Public Property Diametro As Single
    Public Property QuantiElementi As Integer = 1
    Public Property Produttore As String
    Public Property Modello As String
    Public Property Tipo As String
End Class
