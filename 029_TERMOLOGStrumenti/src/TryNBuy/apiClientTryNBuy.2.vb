' Calls the remote Try and Buy REST service. Each public method checks for an internet connection,
' serializes a request and sends it through InviaMessaggio. InviaMessaggio obtains a token on
' first use and, after a 401 reply, gets a new token and retries once. A reply that is entirely
' numeric is treated as a status code and wrapped in an error response; any other reply is
' deserialized into the method's result type. Exceptions are logged and come back as Nothing.
Imports TERMOLOG.Strumenti.API

Namespace TryNBuy
Partial Public Class apiClientTryNBuy
    Private Const ccIDTnB As String = "YOUR_CLIENT_ID"
    Private Const ccSecretTnB As String = "YOUR_CLIENT_SECRET"
    Private Const ccScopeTnB As String = "trynbuy"
    Private Const baseurlTnB As String = "https://rest.vendor.example/V2/TryAndBuy"

    ''' <summary>
    ''' Returns the raw reply text, a numeric status string, or Nothing when no token can be
    ''' obtained, the call returns Nothing, or an exception occurs. For example, a reply of "401"
    ''' triggers RequestToken and a single resend; if the resend also yields "401", that string is
    ''' returned to the caller unchanged.
    ''' </summary>
    Private Async Function InviaMessaggio(messaggio As String, endpoint As String) As Task(Of String)
        Try
            If String.IsNullOrEmpty(Token) Then
                Await RequestToken()
            End If
            ' RequestToken leaves Token empty when it fails, so this second check is what stops a
            ' request from going out without a token.
            If String.IsNullOrEmpty(Token) Then
                Return Nothing
            End If
            Dim sres = Await apiClient.inviaMessaggio(messaggio, endpoint, Client_id, Token)

            If sres Is Nothing Then Return Nothing
            ' The reply counts as a status code only when it is fully numeric; JSON bodies fall
            ' through and are returned untouched.
            If IsNumeric(sres) Then
                Dim status = CInt(sres)
                If status = 401 Then
                    Await RequestToken()
                    If String.IsNullOrEmpty(Token) Then
                        Return Nothing
                    End If
                    sres = Await apiClient.inviaMessaggio(messaggio, endpoint, Client_id, Token)
                End If
            End If
            Return sres
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing when offline, when there is no reply or when an exception occurs. Otherwise
    ''' it returns an object whose hasError flag separates a status-code reply from a deserialized
    ''' one.
    ''' </summary>
    Public Async Function GetTryNBuy() As Task(Of clTryNBuy)
        Try
            Dim azione As String = "/api/Customer/RetrieveTryAndBuys"
            If Not Programma.ConnessoInternet(False, "") Then Return Nothing
            ' Called without a module argument, unlike CheckModulo and GetOffertaModulo.
            Dim request = ModulRequest.GenerateModuleRequest()
            Dim messaggio = request.Serialize()
            Dim res = Await InviaMessaggio(messaggio, $"{baseurlTnB}{azione}")
            If res Is Nothing Then Return Nothing
            Dim risposta As clTryNBuy

            If IsNumeric(res) Then
                ' The status text, for example "500", becomes messageError, so callers can tell a
                ' server status apart from a network failure, which returns Nothing.
                risposta = New clTryNBuy With {
                .hasError = True,
                .messageError = res
            }
            Else
                risposta = clTryNBuy.Deserialize(res)
            End If
            Return risposta
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' Tri-state result: True when the service reports no error, False when it reports an error or
    ''' returns a status code, and Nothing when offline, on no reply or on an exception.
    ''' </summary>
    Public Async Function AttivaTryNBuy(request As AddTryAndBuyRequest) As Task(Of Boolean?)
        Try
            Dim azione As String = "/api/Customer/AddTry"
            If Not Programma.ConnessoInternet(False, "") Then Return Nothing
            Dim messaggio = request.Serialize()
            Dim res = Await InviaMessaggio(messaggio, $"{baseurlTnB}{azione}")
            If res Is Nothing Then Return Nothing
            Dim risposta As BaseResponse

            If IsNumeric(res) Then
                risposta = New BaseResponse With {
                    .hasError = True,
                    .messageError = res
                }
            Else
                risposta = BaseResponse.Deserialize(res)
            End If
            Return Not risposta.hasError
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Builds the add request from the chosen offer module, the payment method and the rate flag,
    ''' then delegates to the request overload. An exception while building the request is logged
    ''' here and returns Nothing.
    ''' </summary>
    Public Async Function AttivaTryNBuy(offertaModulo As Modulinformation, pagamento As Paymentmethod, rate As Boolean) As Task(Of Boolean?)
        Try
            Dim request = AddTryAndBuyRequest.GenerateTryAndBuyRequest(offertaModulo, pagamento, rate)
            Dim risposta = Await AttivaTryNBuy(request)
            Return risposta
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Follows the same send-and-wrap pattern as GetTryNBuy, but the request is built for the given
    ''' module.
    ''' </summary>
    Public Async Function CheckModulo(Modulo As Abilitazione.E_BUNDLE) As Task(Of clTryNBuyCheck)
        Try
            Dim azione As String = "/api/Modules/Check"
            If Not Programma.ConnessoInternet(False, "") Then Return Nothing
            Dim request = ModulRequest.GenerateModuleRequest(Modulo)
            Dim messaggio = request.Serialize()
            Dim res = Await InviaMessaggio(messaggio, $"{baseurlTnB}{azione}")
            If res Is Nothing Then Return Nothing
            Dim risposta As clTryNBuyCheck

            If IsNumeric(res) Then
                risposta = New clTryNBuyCheck With {
                    .hasError = True,
                    .messageError = res
                }
            Else
                risposta = clTryNBuyCheck.Deserialize(res)
            End If
            Return risposta
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same flow as CheckModulo against the retrieve endpoint, and it yields the module's offer.
    ''' </summary>
    Public Async Function GetOffertaModulo(Modulo As Abilitazione.E_BUNDLE) As Task(Of clTryNBuyOfferta)
        Try
            Dim azione As String = "/api/Modules/Retrieve"
            If Not Programma.ConnessoInternet(False, "") Then Return Nothing
            Dim request = ModulRequest.GenerateModuleRequest(Modulo)
            Dim messaggio = request.Serialize()
            Dim res = Await InviaMessaggio(messaggio, $"{baseurlTnB}{azione}")
            If res Is Nothing Then Return Nothing
            Dim risposta As clTryNBuyOfferta

            If IsNumeric(res) Then
                risposta = New clTryNBuyOfferta With {
                    .hasError = True,
                    .messageError = res
                }
            Else
                risposta = clTryNBuyOfferta.Deserialize(res)
            End If
            Return risposta
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Token is cleared before the request, so an offline check, a Nothing reply or an exception
    ''' all leave it empty rather than stale.
    ''' </summary>
    Private Async Function RequestToken() As Task
        Try
            Token = String.Empty
            If Not Programma.ConnessoInternet(False, "") Then Return
            Dim sToken = Await apiClient.requestToken(Client_id, Client_secret, Scopes)
            If Not sToken Is Nothing Then
                Token = sToken
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Function

End Class

End Namespace
