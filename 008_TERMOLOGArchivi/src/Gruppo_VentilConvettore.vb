''' <summary>
''' Declares the same property names and types as Gruppo_Radiatore, but as its own class, so values
''' of one type cannot be assigned to the other; QuantiElementi starts at 1.
''' </summary>
Public Class Gruppo_VentilConvettore
    Public Property Produttore As String
    Public Property Modello As String
    Public Property Tipo As String
    Public Property NCertificato As String
    Public Property QuantiElementi As Integer = 1
    Public Property Qn As Single
    Public Property n As Single
    Public Property VolumeAcqua As Single
    Public Property perditaUnitaria As Single
    Public Property portata As Single
End Class
