' Stand-in for LOGICAL_Strumenti's user data for the STR cloud (licence number, user, password, CPM or Computi in Cloud, remember the login).
Public Class DatiUtenteSTR
    Public Property STR_Licenza As Integer
    Public Property STR_Username As String = ""
    Public Property STR_Password As String = ""
    Public Property STR_usaCPM As Boolean
    Public Property STR_salvaCredenziali As Boolean

    Private Shared ReadOnly Formato As New Xml.Serialization.XmlSerializer(GetType(DatiUtenteSTR))

    Public Shared Function Leggi(ByVal file As String) As DatiUtenteSTR
        If Not IO.File.Exists(file) Then Return New DatiUtenteSTR
        Using s As IO.Stream = IO.File.OpenRead(file)
            Return CType(Formato.Deserialize(s), DatiUtenteSTR)
        End Using
    End Function

    Public Sub Scrivi(ByVal file As String)
        Using s As IO.Stream = IO.File.Create(file)
            Formato.Serialize(s, Me)
        End Using
    End Sub
    ''' <summary>The maker's debug users, who may fill a form with test values.</summary>
    Public Property IsDebug As Boolean
End Class
