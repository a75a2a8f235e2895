' Wraps remote SOAP operations of a web service as methods on a client proxy, covering fifteen
' operations plus the completion callback of one more. Each operation has a blocking function,
' which hands its arguments to Invoke and casts the returned object array, and a pair of Async
' subs that start the same operation through InvokeAsync. When an async call ends, control returns
' through a private callback held in a per-operation delegate field. That callback wraps the
' InvokeCompletedEventArgs in an operation-specific args object and raises the matching Completed
' event. A caller that wants async results must attach a handler to that event before the call
' finishes, because with no handler the outcome is discarded.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Description
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace it.logical.www4
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' InvokeAsync passes this callback an InvokeCompletedEventArgs, typed as Object, once the
        ''' call ends. This happens whether the call succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnElementi_GetElenco_TUTTIOperationCompleted(ByVal arg As Object)
            ' Elementi_GetElenco_TUTTICompletedEvent is the backing delegate that VB creates for
            ' the event. When no handler is attached, the result and any error are dropped without
            ' a trace.
            If (Not (Me.Elementi_GetElenco_TUTTICompletedEvent) Is Nothing) Then
                ' The cast relies on InvokeAsync always handing over an InvokeCompletedEventArgs.
                ' Any other argument would raise InvalidCastException here, on the completion
                ' path.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged. A handler
                ' should look at Error and Cancelled before it uses the result, and can use
                ' UserState to tell overlapping calls apart.
                RaiseEvent Elementi_GetElenco_TUTTICompleted(Me, New Elementi_GetElenco_TUTTICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/Elemento_GetElemento", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elemento_GetElemento(ByVal username As String, ByVal password As String, ByVal guidElemento As String, ByVal fast As Boolean) As ElementoCommunity
            ' Invoke serializes the arguments into a wrapped document/literal request, sends it
            ' synchronously and blocks until the reply is parsed; a SOAP fault surfaces as a
            ' SoapException. The name string must equal this method's own name, because Invoke
            ' finds the SoapDocumentMethod metadata by that name. The array order must follow the
            ' declared parameter order.
            Dim results() As Object = Me.Invoke("Elemento_GetElemento", New Object() {username, password, guidElemento, fast})
            ' Index 0 holds the deserialized return element. Later indices would hold ByRef
            ' outputs, and this operation has none, so the rest of the array is ignored.
            Return CType(results(0),ElementoCommunity)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Elemento_GetElementoAsync(ByVal username As String, ByVal password As String, ByVal guidElemento As String, ByVal fast As Boolean)
            ' Passing Nothing as userState leaves the completion event without a token. If several
            ' calls are outstanding, a handler then cannot tell which of them finished.
            Me.Elemento_GetElementoAsync(username, password, guidElemento, fast, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Elemento_GetElementoAsync(ByVal username As String, ByVal password As String, ByVal guidElemento As String, ByVal fast As Boolean, ByVal userState As Object)
            ' The delegate is created on the first async call and then reused by every later call
            ' of this operation. As a result, one callback instance serves all requests that are
            ' in flight at the same time.
            If (Me.Elemento_GetElementoOperationCompleted Is Nothing) Then
                Me.Elemento_GetElementoOperationCompleted = AddressOf Me.OnElemento_GetElementoOperationCompleted
            End If
            ' InvokeAsync returns at once. It uses the same operation name to reach the
            ' synchronous method's metadata, so that method must keep existing with a matching
            ' name and parameter order. When the call ends, the stored callback receives the
            ' outcome together with this userState.
            Me.InvokeAsync("Elemento_GetElemento", New Object() {username, password, guidElemento, fast}, Me.Elemento_GetElementoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This callback follows the same completion path for Elemento_GetElemento: the args are
        ''' forwarded unchanged, and the result is dropped when no handler is attached.
        ''' </summary>
        Private Sub OnElemento_GetElementoOperationCompleted(ByVal arg As Object)
            If (Not (Me.Elemento_GetElementoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Elemento_GetElementoCompleted(Me, New Elemento_GetElementoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/Elemento_GetDescrizione", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elemento_GetDescrizione(ByVal username As String, ByVal password As String, ByVal guidElemento As String, ByRef Distribuzione As String, ByRef Immagine As String, ByRef Chiavi As String, ByRef Percorso As String, ByRef xml As String) As String
            ' The ByRef parameters are also written into the request with whatever values they
            ' currently hold, so they travel both ways. Only the values read back below survive
            ' the call.
            Dim results() As Object = Me.Invoke("Elemento_GetDescrizione", New Object() {username, password, guidElemento, Distribuzione, Immagine, Chiavi, Percorso, xml})
            ' After index 0, the results hold the output values in declared parameter order: 1 is
            ' Distribuzione, 2 is Immagine, 3 is Chiavi, 4 is Percorso and 5 is xml. If the
            ' parameters are reordered without updating these indices, the values land in the
            ' wrong variables.
            Distribuzione = CType(results(1),String)
            Immagine = CType(results(2),String)
            Chiavi = CType(results(3),String)
            Percorso = CType(results(4),String)
            xml = CType(results(5),String)
            ' The string return value comes from index 0. It is read last, after all five ByRef
            ' variables have already been overwritten, so those variables hold the reply's values
            ' even if the caller discards the return value.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Elemento_GetDescrizioneAsync(ByVal username As String, ByVal password As String, ByVal guidElemento As String, ByVal Distribuzione As String, ByVal Immagine As String, ByVal Chiavi As String, ByVal Percorso As String, ByVal xml As String)
            ' The async form takes the five output values ByVal, so here they are only sent to the
            ' service. The values the service returns for them never reach the caller's variables
            ' and exist only in the Results array given to the completed event.
            Me.Elemento_GetDescrizioneAsync(username, password, guidElemento, Distribuzione, Immagine, Chiavi, Percorso, xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Elemento_GetDescrizioneAsync(ByVal username As String, ByVal password As String, ByVal guidElemento As String, ByVal Distribuzione As String, ByVal Immagine As String, ByVal Chiavi As String, ByVal Percorso As String, ByVal xml As String, ByVal userState As Object)
            If (Me.Elemento_GetDescrizioneOperationCompleted Is Nothing) Then
                Me.Elemento_GetDescrizioneOperationCompleted = AddressOf Me.OnElemento_GetDescrizioneOperationCompleted
            End If
            ' The eight values must be listed in the same order as in the synchronous call,
            ' because serialization follows the synchronous method's parameters, not this sub's.
            Me.InvokeAsync("Elemento_GetDescrizione", New Object() {username, password, guidElemento, Distribuzione, Immagine, Chiavi, Percorso, xml}, Me.Elemento_GetDescrizioneOperationCompleted, userState)
        End Sub
        
        Private Sub OnElemento_GetDescrizioneOperationCompleted(ByVal arg As Object)
            ' This check on the Elemento_GetDescrizione event's backing field decides whether the
            ' reply, including its five returned strings, is delivered at all.
            If (Not (Me.Elemento_GetDescrizioneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Elemento_GetDescrizioneCompleted(Me, New Elemento_GetDescrizioneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/Community_DeleteElemento", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Community_DeleteElemento(ByVal username As String, ByVal password As String, ByVal guidElemento As String) As String
            ' The reply string is returned as is, and the proxy attaches no meaning to it. Success
            ' or failure has to be judged from its content or from a SoapException that Invoke
            ' throws.
            Dim results() As Object = Me.Invoke("Community_DeleteElemento", New Object() {username, password, guidElemento})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Community_DeleteElementoAsync(ByVal username As String, ByVal password As String, ByVal guidElemento As String)
            Me.Community_DeleteElementoAsync(username, password, guidElemento, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Community_DeleteElementoAsync(ByVal username As String, ByVal password As String, ByVal guidElemento As String, ByVal userState As Object)
            ' The callback field for deletion is separate from the fields of the other operations.
            ' Lazy setup here therefore does not affect callbacks already stored for them.
            If (Me.Community_DeleteElementoOperationCompleted Is Nothing) Then
                Me.Community_DeleteElementoOperationCompleted = AddressOf Me.OnCommunity_DeleteElementoOperationCompleted
            End If
            ' Only the three values are sent. The userState stays on the client side and is
            ' returned through the completion event; it never reaches the service.
            Me.InvokeAsync("Community_DeleteElemento", New Object() {username, password, guidElemento}, Me.Community_DeleteElementoOperationCompleted, userState)
        End Sub
        
        Private Sub OnCommunity_DeleteElementoOperationCompleted(ByVal arg As Object)
            If (Not (Me.Community_DeleteElementoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Community_DeleteElementoCompleted(Me, New Community_DeleteElementoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/Elementi_LIKE", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elementi_LIKE(ByVal username As String, ByVal password As String, ByVal GUID As String) As Boolean
            ' With Option Strict Off, CType converts the boxed results(0) to Boolean at run time.
            ' A value that is not Boolean-compatible would raise InvalidCastException here rather
            ' than at compile time.
            Dim results() As Object = Me.Invoke("Elementi_LIKE", New Object() {username, password, GUID})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Elementi_LIKEAsync(ByVal username As String, ByVal password As String, ByVal GUID As String)
            ' This overload forwards to the full overload with Nothing, so every async
            ' Elementi_LIKE call goes through the single stored callback.
            Me.Elementi_LIKEAsync(username, password, GUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Elementi_LIKEAsync(ByVal username As String, ByVal password As String, ByVal GUID As String, ByVal userState As Object)
            If (Me.Elementi_LIKEOperationCompleted Is Nothing) Then
                Me.Elementi_LIKEOperationCompleted = AddressOf Me.OnElementi_LIKEOperationCompleted
            End If
            ' The operation name string ties this async call to the Elementi_LIKE function above.
            ' Renaming that function without changing this string breaks both forms.
            Me.InvokeAsync("Elementi_LIKE", New Object() {username, password, GUID}, Me.Elementi_LIKEOperationCompleted, userState)
        End Sub
        
        Private Sub OnElementi_LIKEOperationCompleted(ByVal arg As Object)
            If (Not (Me.Elementi_LIKECompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Elementi_LIKECompleted(Me, New Elementi_LIKECompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/Elementi_UNLIKE", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elementi_UNLIKE(ByVal username As String, ByVal password As String, ByVal GUID As String) As Boolean
            ' Elementi_UNLIKE has the same three arguments and Boolean result as Elementi_LIKE,
            ' and only the operation name differs. Swapping the strings would silently call the
            ' other operation.
            Dim results() As Object = Me.Invoke("Elementi_UNLIKE", New Object() {username, password, GUID})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Elementi_UNLIKEAsync(ByVal username As String, ByVal password As String, ByVal GUID As String)
            Me.Elementi_UNLIKEAsync(username, password, GUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Elementi_UNLIKEAsync(ByVal username As String, ByVal password As String, ByVal GUID As String, ByVal userState As Object)
            If (Me.Elementi_UNLIKEOperationCompleted Is Nothing) Then
                Me.Elementi_UNLIKEOperationCompleted = AddressOf Me.OnElementi_UNLIKEOperationCompleted
            End If
            ' Elementi_LIKE and Elementi_UNLIKE use separate delegate fields and separate events,
            ' so a handler on one event never sees completions of the other.
            Me.InvokeAsync("Elementi_UNLIKE", New Object() {username, password, GUID}, Me.Elementi_UNLIKEOperationCompleted, userState)
        End Sub
        
        Private Sub OnElementi_UNLIKEOperationCompleted(ByVal arg As Object)
            If (Not (Me.Elementi_UNLIKECompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Elementi_UNLIKECompleted(Me, New Elementi_UNLIKECompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/Elementi_PossoRicondividere", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elementi_PossoRicondividere(ByVal username As String, ByVal password As String, ByVal GUID As String) As Boolean
            ' The Boolean reply is taken from results(0) just as in the two operations above.
            ' Apart from the Boolean cast, nothing on the client side checks what the service
            ' returned.
            Dim results() As Object = Me.Invoke("Elementi_PossoRicondividere", New Object() {username, password, GUID})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Elementi_PossoRicondividereAsync(ByVal username As String, ByVal password As String, ByVal GUID As String)
            Me.Elementi_PossoRicondividereAsync(username, password, GUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Elementi_PossoRicondividereAsync(ByVal username As String, ByVal password As String, ByVal GUID As String, ByVal userState As Object)
            If (Me.Elementi_PossoRicondividereOperationCompleted Is Nothing) Then
                Me.Elementi_PossoRicondividereOperationCompleted = AddressOf Me.OnElementi_PossoRicondividereOperationCompleted
            End If
            ' The three values go out in the same order as in the synchronous
            ' Elementi_PossoRicondividere, whose metadata InvokeAsync uses for serialization.
            Me.InvokeAsync("Elementi_PossoRicondividere", New Object() {username, password, GUID}, Me.Elementi_PossoRicondividereOperationCompleted, userState)
        End Sub
        
        Private Sub OnElementi_PossoRicondividereOperationCompleted(ByVal arg As Object)
            If (Not (Me.Elementi_PossoRicondividereCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Elementi_PossoRicondividereCompleted(Me, New Elementi_PossoRicondividereCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/Percorsi_GetElenco", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Percorsi_GetElenco(ByVal username As String, ByVal password As String, ByRef Percorsi() As String, ByVal tutti As Boolean) As String
            ' Percorsi is ByRef, so the incoming array is serialized into the request along with
            ' the credentials and tutti. A large array adds to the request size even though only
            ' the reply's array is kept.
            Dim results() As Object = Me.Invoke("Percorsi_GetElenco", New Object() {username, password, Percorsi, tutti})
            ' The caller's variable is pointed at a new array deserialized from results(1), not
            ' filled in place. Any other reference to the old array keeps its old contents.
            Percorsi = CType(results(1),String())
            ' The string return value is independent of the array. The array is replaced even if
            ' this string signals a problem, so callers should read both.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Percorsi_GetElencoAsync(ByVal username As String, ByVal password As String, ByVal Percorsi() As String, ByVal tutti As Boolean)
            ' In the async path Percorsi is ByVal. The returned array is therefore available only
            ' through the Results that reach the completed event.
            Me.Percorsi_GetElencoAsync(username, password, Percorsi, tutti, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Percorsi_GetElencoAsync(ByVal username As String, ByVal password As String, ByVal Percorsi() As String, ByVal tutti As Boolean, ByVal userState As Object)
            If (Me.Percorsi_GetElencoOperationCompleted Is Nothing) Then
                Me.Percorsi_GetElencoOperationCompleted = AddressOf Me.OnPercorsi_GetElencoOperationCompleted
            End If
            ' The argument order username, password, Percorsi, tutti must match the synchronous
            ' signature exactly, even though Percorsi is an output there.
            Me.InvokeAsync("Percorsi_GetElenco", New Object() {username, password, Percorsi, tutti}, Me.Percorsi_GetElencoOperationCompleted, userState)
        End Sub
        
        Private Sub OnPercorsi_GetElencoOperationCompleted(ByVal arg As Object)
            If (Not (Me.Percorsi_GetElencoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Percorsi_GetElencoCompleted(Me, New Percorsi_GetElencoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/ottieni_info_dettagliate_utente", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ottieni_info_dettagliate_utente(ByVal _email As String, ByVal _pwd As String) As cl_utente
            ' This operation takes its credentials as _email and _pwd rather than username and
            ' password. They travel in the SOAP body as ordinary arguments, like the credentials
            ' of every other operation here. The reply is cast to cl_utente.
            Dim results() As Object = Me.Invoke("ottieni_info_dettagliate_utente", New Object() {_email, _pwd})
            Return CType(results(0),cl_utente)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ottieni_info_dettagliate_utenteAsync(ByVal _email As String, ByVal _pwd As String)
            Me.ottieni_info_dettagliate_utenteAsync(_email, _pwd, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ottieni_info_dettagliate_utenteAsync(ByVal _email As String, ByVal _pwd As String, ByVal userState As Object)
            If (Me.ottieni_info_dettagliate_utenteOperationCompleted Is Nothing) Then
                Me.ottieni_info_dettagliate_utenteOperationCompleted = AddressOf Me.Onottieni_info_dettagliate_utenteOperationCompleted
            End If
            ' Only the two credential values are sent. The completion callback stored above is the
            ' only route by which the cl_utente result reaches caller code.
            Me.InvokeAsync("ottieni_info_dettagliate_utente", New Object() {_email, _pwd}, Me.ottieni_info_dettagliate_utenteOperationCompleted, userState)
        End Sub
        
        Private Sub Onottieni_info_dettagliate_utenteOperationCompleted(ByVal arg As Object)
            If (Not (Me.ottieni_info_dettagliate_utenteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ottieni_info_dettagliate_utenteCompleted(Me, New ottieni_info_dettagliate_utenteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/fai_login", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function fai_login(ByVal _email As String, ByVal _pwd As String) As String
            ' The login reply is returned as a raw string. The proxy keeps no session, cookie or
            ' token from it, so every other operation still takes its own credentials.
            Dim results() As Object = Me.Invoke("fai_login", New Object() {_email, _pwd})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub fai_loginAsync(ByVal _email As String, ByVal _pwd As String)
            Me.fai_loginAsync(_email, _pwd, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub fai_loginAsync(ByVal _email As String, ByVal _pwd As String, ByVal userState As Object)
            If (Me.fai_loginOperationCompleted Is Nothing) Then
                Me.fai_loginOperationCompleted = AddressOf Me.Onfai_loginOperationCompleted
            End If
            ' Apart from its userState, this async login keeps no state, so several overlapping
            ' logins each complete through the same stored callback.
            Me.InvokeAsync("fai_login", New Object() {_email, _pwd}, Me.fai_loginOperationCompleted, userState)
        End Sub
        
        Private Sub Onfai_loginOperationCompleted(ByVal arg As Object)
            If (Not (Me.fai_loginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent fai_loginCompleted(Me, New fai_loginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/RegistraPresenzaPartcipante", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistraPresenzaPartcipante(ByVal username As String, ByVal password As String, ByVal idevento As Integer) As String
            ' idevento is an Integer and is serialized as a numeric value. Because of its position
            ' in the argument array, it must stay third to line up with the operation's parameter
            ' list.
            Dim results() As Object = Me.Invoke("RegistraPresenzaPartcipante", New Object() {username, password, idevento})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegistraPresenzaPartcipanteAsync(ByVal username As String, ByVal password As String, ByVal idevento As Integer)
            Me.RegistraPresenzaPartcipanteAsync(username, password, idevento, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegistraPresenzaPartcipanteAsync(ByVal username As String, ByVal password As String, ByVal idevento As Integer, ByVal userState As Object)
            If (Me.RegistraPresenzaPartcipanteOperationCompleted Is Nothing) Then
                Me.RegistraPresenzaPartcipanteOperationCompleted = AddressOf Me.OnRegistraPresenzaPartcipanteOperationCompleted
            End If
            ' The three values are passed in the same order as in the synchronous function. The
            ' callback field is shared by all RegistraPresenzaPartcipante async calls.
            Me.InvokeAsync("RegistraPresenzaPartcipante", New Object() {username, password, idevento}, Me.RegistraPresenzaPartcipanteOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegistraPresenzaPartcipanteOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegistraPresenzaPartcipanteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegistraPresenzaPartcipanteCompleted(Me, New RegistraPresenzaPartcipanteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/IscriviUtente", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IscriviUtente(ByVal username As String, ByVal password As String, ByVal codiceCliente As String, ByVal ipaddress As String, ByVal idevento As Integer, ByVal pacchettoLogical As String) As String
            ' Six values are sent in declared order, two of them credentials and one an Integer.
            ' Changing the parameter list of this function also changes the wire format of the
            ' async overloads below.
            Dim results() As Object = Me.Invoke("IscriviUtente", New Object() {username, password, codiceCliente, ipaddress, idevento, pacchettoLogical})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub IscriviUtenteAsync(ByVal username As String, ByVal password As String, ByVal codiceCliente As String, ByVal ipaddress As String, ByVal idevento As Integer, ByVal pacchettoLogical As String)
            Me.IscriviUtenteAsync(username, password, codiceCliente, ipaddress, idevento, pacchettoLogical, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub IscriviUtenteAsync(ByVal username As String, ByVal password As String, ByVal codiceCliente As String, ByVal ipaddress As String, ByVal idevento As Integer, ByVal pacchettoLogical As String, ByVal userState As Object)
            If (Me.IscriviUtenteOperationCompleted Is Nothing) Then
                Me.IscriviUtenteOperationCompleted = AddressOf Me.OnIscriviUtenteOperationCompleted
            End If
            ' The argument array must list the same six values in the same order as the
            ' synchronous IscriviUtente, because its metadata drives serialization.
            Me.InvokeAsync("IscriviUtente", New Object() {username, password, codiceCliente, ipaddress, idevento, pacchettoLogical}, Me.IscriviUtenteOperationCompleted, userState)
        End Sub
        
        Private Sub OnIscriviUtenteOperationCompleted(ByVal arg As Object)
            If (Not (Me.IscriviUtenteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IscriviUtenteCompleted(Me, New IscriviUtenteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/getETS", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getETS(ByVal cc As String) As String
            ' This is the only operation in this group that takes a single argument and no
            ' credentials, so the request carries only cc.
            Dim results() As Object = Me.Invoke("getETS", New Object() {cc})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getETSAsync(ByVal cc As String)
            Me.getETSAsync(cc, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getETSAsync(ByVal cc As String, ByVal userState As Object)
            If (Me.getETSOperationCompleted Is Nothing) Then
                Me.getETSOperationCompleted = AddressOf Me.OngetETSOperationCompleted
            End If
            ' With a single argument the array has one element. The userState still lets a handler
            ' match each completion to the call that started it.
            Me.InvokeAsync("getETS", New Object() {cc}, Me.getETSOperationCompleted, userState)
        End Sub
        
        Private Sub OngetETSOperationCompleted(ByVal arg As Object)
            If (Not (Me.getETSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getETSCompleted(Me, New getETSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/Notifiche_GetElenco", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Notifiche_GetElenco(ByVal username As String, ByVal password As String, ByVal data As Date, ByVal programma As String, ByVal codice As Integer) As Notifica()
            ' data is a Date, sent as an XML date-time value. The reply array is cast to
            ' Notifica(); depending on how the reply encodes an empty list, the cast can yield an
            ' empty array or Nothing, so callers should handle both.
            Dim results() As Object = Me.Invoke("Notifiche_GetElenco", New Object() {username, password, data, programma, codice})
            Return CType(results(0),Notifica())
        End Function
        
        '''<remarks/>
        Public Overloads Sub Notifiche_GetElencoAsync(ByVal username As String, ByVal password As String, ByVal data As Date, ByVal programma As String, ByVal codice As Integer)
            Me.Notifiche_GetElencoAsync(username, password, data, programma, codice, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Notifiche_GetElencoAsync(ByVal username As String, ByVal password As String, ByVal data As Date, ByVal programma As String, ByVal codice As Integer, ByVal userState As Object)
            If (Me.Notifiche_GetElencoOperationCompleted Is Nothing) Then
                Me.Notifiche_GetElencoOperationCompleted = AddressOf Me.OnNotifiche_GetElencoOperationCompleted
            End If
            ' All five values are passed in the same order as in the synchronous function. Date
            ' and Integer values are boxed into the Object array before serialization.
            Me.InvokeAsync("Notifiche_GetElenco", New Object() {username, password, data, programma, codice}, Me.Notifiche_GetElencoOperationCompleted, userState)
        End Sub
        
        Private Sub OnNotifiche_GetElencoOperationCompleted(ByVal arg As Object)
            If (Not (Me.Notifiche_GetElencoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Notifiche_GetElencoCompleted(Me, New Notifiche_GetElencoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/getS", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getS(ByVal username As String, ByVal password As String, ByVal p As String, ByVal v As Integer, ByVal m As String, ByVal c As Integer, ByVal d1 As Date, ByVal d2 As Date) As clStat()
            ' This operation sends eight arguments in declared order: the two credentials, then p,
            ' v, m, c and the two dates d1 and d2. The reply is cast to an array of clStat.
            Dim results() As Object = Me.Invoke("getS", New Object() {username, password, p, v, m, c, d1, d2})
            Return CType(results(0),clStat())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getSAsync(ByVal username As String, ByVal password As String, ByVal p As String, ByVal v As Integer, ByVal m As String, ByVal c As Integer, ByVal d1 As Date, ByVal d2 As Date)
            Me.getSAsync(username, password, p, v, m, c, d1, d2, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getSAsync(ByVal username As String, ByVal password As String, ByVal p As String, ByVal v As Integer, ByVal m As String, ByVal c As Integer, ByVal d1 As Date, ByVal d2 As Date, ByVal userState As Object)
            ' getS keeps its own callback field and its own completed event, separate from those
            ' of getSC.
            If (Me.getSOperationCompleted Is Nothing) Then
                Me.getSOperationCompleted = AddressOf Me.OngetSOperationCompleted
            End If
            ' The eight values must appear in the same order as in the synchronous getS. A
            ' mismatch would shift values into the wrong request elements without a compile-time
            ' error.
            Me.InvokeAsync("getS", New Object() {username, password, p, v, m, c, d1, d2}, Me.getSOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSCompleted(Me, New getSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws.cloud-service.example/WsCloud/getSC", RequestNamespace:="http://ws.cloud-service.example/WsCloud/", ResponseNamespace:="http://ws.cloud-service.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSC(ByVal username As String, ByVal password As String, ByVal p As String, ByVal v As Integer, ByVal m As String, ByVal c As Integer, ByVal d1 As Date, ByVal d2 As Date) As clStat()
            ' getSC has exactly the same signature and result type as getS, and only the operation
            ' name string differs. Swapping the strings would silently call the other operation.
            Dim results() As Object = Me.Invoke("getSC", New Object() {username, password, p, v, m, c, d1, d2})
            Return CType(results(0),clStat())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getSCAsync(ByVal username As String, ByVal password As String, ByVal p As String, ByVal v As Integer, ByVal m As String, ByVal c As Integer, ByVal d1 As Date, ByVal d2 As Date)
            Me.getSCAsync(username, password, p, v, m, c, d1, d2, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getSCAsync(ByVal username As String, ByVal password As String, ByVal p As String, ByVal v As Integer, ByVal m As String, ByVal c As Integer, ByVal d1 As Date, ByVal d2 As Date, ByVal userState As Object)
            If (Me.getSCOperationCompleted Is Nothing) Then
                Me.getSCOperationCompleted = AddressOf Me.OngetSCOperationCompleted
            End If
            ' The argument order here must match the synchronous getSC, as it must for getS above.
            Me.InvokeAsync("getSC", New Object() {username, password, p, v, m, c, d1, d2}, Me.getSCOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This is the last completion callback. It raises getSCCompleted only when that event has
        ''' at least one handler, and otherwise discards the clStat array and any error.
        ''' </summary>
        Private Sub OngetSCOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSCCompleted(Me, New getSCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
