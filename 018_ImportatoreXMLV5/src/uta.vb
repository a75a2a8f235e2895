''' <summary>
''' Plain data holder: a description, three equipment flags and a decimal recuperator efficiency.
''' </summary>
Public Class uta
    Public Property descrizione As String
    Public Property recuperatore As Boolean
    Public Property efficienzaRecuperatore As Decimal
    Public Property umidificatore As Boolean
    Public Property deumidificatore As Boolean
End Class
