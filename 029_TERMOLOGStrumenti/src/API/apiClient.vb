Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.IO
Imports System.Runtime.CompilerServices
Imports Newtonsoft.Json

Namespace API
''' <summary>
''' Shared entry points for the cloud backend. Every call builds its own handler and client, so
''' proxy settings are read again on each request.
''' </summary>
Public Module apiClient

  Public Const StatusCode_OK As Integer = 200
  Public Const StatusCode_NoContent As Integer = 204
  Public Const StatusCode_BadRequest As Integer = 400
  Public Const StatusCode_NotAutorized As Integer = 401
  Public Const StatusCode_Forbidden As Integer = 403
  Public Const StatusCode_NotFound As Integer = 404
  Public Const StatusCode_GenericError As Integer = 500


#Region "Log"
  Private ReadOnly Property FileLog As String
    Get
      Return Path.Combine(Programma.Folder_Log, "LogAPI.txt")
    End Get
  End Property

  Public Sub Logga(endpoint As String, messaggio As String, response As String)
    ' Logging failures go to LogWriter and never reach the API call that is logging.
    Try
      If Not Programma.isLogicalInterno(False) Then Return
      Dim righeLog As New List(Of String)
      righeLog.Add("*** CHIAMATA API ***")
      righeLog.Add(Date.Now.ToString("T"))
      righeLog.Add($"URL: {endpoint}")
      righeLog.Add($"MESSAGE: {messaggio}")
      righeLog.Add($"RESPONSE: {response}")
      File.AppendAllLines(FileLog, righeLog)
    Catch ex As Exception
      LogWriter.Log.WriteException(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Appends the text as given, with no timestamp or line break added.
  ''' </summary>
  Public Sub Logga(s As String)
    Try
      If Not Programma.isLogicalInterno(False) Then Return
      File.AppendAllText(FileLog, s)
    Catch ex As Exception
      LogWriter.Log.WriteException(ex)
    End Try
  End Sub

#End Region


#Region "Invio messaggio"

  ''' <summary>
  ''' Encrypts with the server key and posts it as the EncryptedData form field, then decrypts the
  ''' reply with the client key. Returns the plain text on 200, the status code as text otherwise,
  ''' and Nothing when there is no body or any step throws.
  ''' </summary>
  Public Async Function inviaMessaggio(messaggio As String, endpoint As String, client_id As String, token As String) As Task(Of String)
    Try


      'L'inizializzazione del provider con la chiave RSA del server allinterno dei risorse di progetto
      Dim provider As New HybridCryptoProvider(My.Resources.ServerPublic)
      'Invocazione del metodo per effettuare la criptazione dell'oggetto request serializzato
      Dim encryptedMessage As String = provider.EncryptedMessage(messaggio, Nothing, Nothing)

      Dim handler As Net.Http.HttpClientHandler = New Net.Http.HttpClientHandler
      ' The proxy is set only when the cloud configuration has one. Otherwise the handler keeps
      ' its defaults.
      If Abilitazione.Cloud_HaProxy Then
        handler.UseProxy = True
        handler.Proxy = Abilitazione.Cloud_GetProxy
      End If
      Using client As New HttpClient(handler)

      'Client ID nell'header della richiesta
      client.DefaultRequestHeaders.Add("Authorization", $"Bearer {token}")
      client.DefaultRequestHeaders.Add("Client_Id", client_id)
      client.DefaultRequestHeaders.Add("Accept", "*/*")

      'parametro string con nome EncryptedData e valore il messaggio criptato nel body della richiesta
      Dim nameValueCollection As New Dictionary(Of String, String)
      nameValueCollection.Add("EncryptedData", encryptedMessage)

      Dim content As HttpContent = New FormUrlEncodedContent(nameValueCollection)
      content.Headers.ContentType = MediaTypeHeaderValue.Parse("application/x-www-form-urlencoded")

      Using response As Net.Http.HttpResponseMessage = Await client.PostAsync(endpoint, content)
      Dim responseMessage As String = Await response.Content.ReadAsStringAsync
      ' Error bodies are decrypted and logged too. Only the status code decides which value is
      ' returned.
      If responseMessage IsNot Nothing Then

        'L'inizializzazione del provider con la chiave RSA del client allinterno dei risorse di progetto
        provider = New HybridCryptoProvider(My.Resources.ClientPrivatePublic)
        'Decriptiamo il messaggio con la chiave privata del client
        responseMessage = provider.DecryptedMessage(responseMessage)

        'scrivo il log
        Logga(endpoint, messaggio, responseMessage)

        'Restituiamo il messaggio in formato stringa decriptato se la risposta ha avuro esito positivo. In caso contrario restituiamo lo statuscode
        If response.StatusCode = HttpStatusCode.OK Then
          Return responseMessage
        End If
        ' In VB the status enum becomes its number as text, so Forbidden is returned as "403".
        Return response.StatusCode

      End If
      End Using
      End Using

      Return Nothing

    Catch ex As Exception
      LogWriter.Log.WriteException(ex)
      ' Decryption failures also end here, so the caller gets Nothing rather than the status code.
      Return Nothing
    End Try
  End Function

#End Region

#Region "Identity Server"


  Public Async Function requestToken(client_id As String, client_secret As String, scopes As List(Of String)) As Task(Of String)
    Try

      'Handler che carica lo user agent di sistema che permette di passare attraverso il proxy in quanto la richiesta viene iniziata a partire da un'IP interno
      Dim handler As Net.Http.HttpClientHandler = New Net.Http.HttpClientHandler
      If Abilitazione.Cloud_HaProxy Then
        handler.UseProxy = True
        handler.Proxy = Abilitazione.Cloud_GetProxy

      End If
      'Inizializzazione del client nel caso in cui la richiesta vada a buon fine
      Using client As New HttpClient(handler)
      ' Only the token request shortens the timeout. The other calls keep the HttpClient default
      ' of 100 seconds.
      client.Timeout = TimeSpan.FromSeconds(20)

      client.DefaultRequestHeaders.Add("Accept", "application/json")
      ' Credentials, grant type and scopes travel as headers, so the form body stays empty.
      client.DefaultRequestHeaders.Add("client_id", client_id)
      client.DefaultRequestHeaders.Add("client_secret", client_secret)
      client.DefaultRequestHeaders.Add("grant_type", "client_credentials")

      Dim joinScopes As String = ""
      For Each s As String In scopes
        joinScopes &= s & ","
      Next
      ' Removes the trailing comma, so {"a","b"} gives "a,b". An empty list makes Substring fail
      ' with length -1, and the catch then returns Nothing.
      joinScopes = joinScopes.Substring(0, joinScopes.Length - 1)
      client.DefaultRequestHeaders.Add("scopes", joinScopes)

      'Opevlarix (il client_id, il client_secret e lo scope vengono aggiunti nell'header)
      Dim parametri As New Dictionary(Of String, String)

      'Creazione del content come tipo formUrlEncoded
      Dim content As HttpContent = New FormUrlEncodedContent(parametri)

      'Invocazione della richiesta post verso l'endpoint per chiedere il token, risultato torna in formato Task(Of System.Net.Http.HttpResponseMessage)
      Dim postResult = client.PostAsync("https://auth.vendor.example/home/token", content)
      Using response As Net.Http.HttpResponseMessage = Await postResult

      If response.StatusCode = HttpStatusCode.OK Then

        'Leggiamo il contenuto della response in formato stringa
        Dim responseContent As String = Await response.Content.ReadAsStringAsync
        If responseContent IsNot Nothing Then

          'Invochiamo deserialize che ritorna il TokenResponse
          Dim model As TokenResponse = TokenResponse.Deserialize(responseContent)

          ' A token is returned only on 200, with a parsed body and no error flag. Every other
          ' outcome gives Nothing.
          If model IsNot Nothing AndAlso Not model.HasError Then
            'Fornisce il token in formato stringa sotto il nome di access_token allinterno del modello TokenResponse
            Return model.access_token

          End If

        End If
      End If
      End Using
      End Using
      Return Nothing

    Catch ex As Exception
      LogWriter.Log.WriteException(ex)
      Return Nothing
    End Try
  End Function


#End Region

#Region "AWS Credenziali temporanee"


  Public Async Function richiediCredenzialiAWS(richiesta As AwsTempCredentialRequest,
                                               endpoint As String, client_id As String, token As String) As Task(Of AwsTempCredentialResponse)
    Try

      ' This call uses its own key pair resources and the form field name Data, not the ones used
      ' by inviaMessaggio.
      Dim provider As New HybridCryptoProvider(My.Resources.AWSServerPublic)
      Dim jsonRequest As String = Newtonsoft.Json.JsonConvert.SerializeObject(richiesta)
      Dim messaggioCriptato As String = provider.EncryptedMessage(jsonRequest, Nothing, Nothing)

      Dim handler As Net.Http.HttpClientHandler = New Net.Http.HttpClientHandler
      If Abilitazione.Cloud_HaProxy Then
        handler.UseProxy = True
        handler.Proxy = Abilitazione.Cloud_GetProxy
      End If
      Using client As New HttpClient(handler)

      client.DefaultRequestHeaders.Add("Authorization", $"Bearer {token}")
      client.DefaultRequestHeaders.Add("Client_Id", client_id)
      client.DefaultRequestHeaders.Add("Accept", "*/*")

      Dim nameValueCollection As New Dictionary(Of String, String)
      nameValueCollection.Add("Data", messaggioCriptato)

      Dim content As HttpContent = New FormUrlEncodedContent(nameValueCollection)
      content.Headers.ContentType = MediaTypeHeaderValue.Parse("application/x-www-form-urlencoded")

      Using response As Net.Http.HttpResponseMessage = Await client.PostAsync(endpoint, content)
      Dim responseMessage As String = Await response.Content.ReadAsStringAsync

      If responseMessage IsNot Nothing Then

        provider = New HybridCryptoProvider(My.Resources.AWSClientPrivatePublic)
        responseMessage = provider.DecryptedMessage(responseMessage)
        ' The decrypted text is a JSON string literal wrapping the object, so it is unwrapped once
        ' before being deserialized.
        responseMessage = JsonConvert.DeserializeObject(Of String)(responseMessage)

        If response.StatusCode = HttpStatusCode.OK Then
          Dim result As AwsTempCredentialResponse = JsonConvert.DeserializeObject(Of AwsTempCredentialResponse)(responseMessage)
          Return result

        End If
        ' Unlike inviaMessaggio, a non-OK status is not reported here. The caller only sees
        ' Nothing.
        Return Nothing
      End If
      End Using
      End Using

      Return Nothing

    Catch ex As Exception
      LogWriter.Log.WriteException(ex)
      Return Nothing
    End Try

  End Function


#End Region

End Module


End Namespace
