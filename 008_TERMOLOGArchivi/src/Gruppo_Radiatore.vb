''' <summary>
''' Plain data holder; Qn, n, VolumeAcqua, perditaUnitaria and portata are Single values left at 0
''' until assigned, while QuantiElementi starts at 1.
''' </summary>
Public Class Gruppo_Radiatore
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
