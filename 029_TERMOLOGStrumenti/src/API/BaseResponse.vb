Imports System.Net.Http
Imports Newtonsoft.Json
Namespace API
Public Class BaseResponse
  ''' <summary>
  ''' Definisce se la chiamata è andata in errore ed è verosimilmente correlato di messageError
  ''' </summary>
  Public Property hasError As Boolean
  ''' <summary>
  ''' Definisce lo statuscode notificato dalla chiamata al backend che può essere integrato da ulteriori informazioni utili circa il problema, come ad esempio il termine della validità licenza unico anno in vigore o la validità ultimaversione che ha rilasciato l'errore.
  ''' </summary>
  Public Property messageError As String
  Public Property responseTime As DateTime
  ''' <summary>
  ''' True only when the call failed and messageError holds a number equal to 403. For example,
  ''' "403" gives True and "Forbidden" gives False.
  ''' </summary>
  Public ReadOnly Property VersioneNonAbilitata As Boolean
    Get
      'gestione nuova licenza unico anno

      If hasError AndAlso Not String.IsNullOrEmpty(messageError) AndAlso IsNumeric(messageError) Then
        Dim codice As Integer = CInt(messageError)

        Return codice = apiClient.StatusCode_Forbidden
      End If

      Return False
    End Get
  End Property

  Public Shared Function Deserialize(json As String) As BaseResponse
    Try
      ' The body may arrive as a JSON string wrapping the object, and that string is decoded
      ' first. A null json throws here and returns Nothing.
      If json.StartsWith("""") Then
        json = JsonConvert.DeserializeObject(Of String)(json)
      End If
      Dim model As BaseResponse = JsonConvert.DeserializeObject(Of BaseResponse)(json)
      Return model
    Catch ex As Exception
      LogWriter.Log.WriteException(ex)
      Return Nothing
    End Try

  End Function
End Class
End Namespace
