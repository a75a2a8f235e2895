' A user of the cloud stand-in: licence number, user name, password; his company is named by the licence.
Public Class Utente
    Public Property Licenza As Integer
    Public Property Username As String
    Public Property Password As String

    Public ReadOnly Property Azienda As String
        Get
            Return Licenza.ToString
        End Get
    End Property
End Class
