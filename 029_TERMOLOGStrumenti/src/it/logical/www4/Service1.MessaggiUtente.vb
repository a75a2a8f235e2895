' A SOAP client for a remote service that reads, saves and deletes messages, reads and saves
' users, and creates, renames and deletes groups. Each operation has three parts. A blocking
' function sends the request through Invoke and casts the first returned value. An async overload
' pair starts the same request through InvokeAsync. A private handler turns the completion data
' into an operation-specific event. The only state kept between calls is one lazily created
' callback delegate per operation. Most operations send the username and password as ordinary
' parameters on every call; Utente_GetNick and Utente_Credenziali send only an integer.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace it.logical.www4
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.wscloud.example/WsCloud/Messaggi_Get", RequestNamespace:="http://www.wscloud.example/WsCloud/", ResponseNamespace:="http://www.wscloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Messaggi_Get(ByVal username As String, ByVal password As String, ByVal GUIDElemento As String, ByVal SoloUltimo As Boolean) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> Messaggio()
            ' Invoke finds this method by the name passed in and reads its SOAP attribute, so the
            ' string must match the method name. The array must follow the parameter order,
            ' because the values are serialized by position into the wrapped request element.
            Dim results() As Object = Me.Invoke("Messaggi_Get", New Object() {username, password, GUIDElemento, SoloUltimo})
            ' With the wrapped response style, the return value is the first item of results.
            ' CType only casts here, so a response of another type throws InvalidCastException
            ' rather than being converted.
            Return CType(results(0),Messaggio())
        End Function
        
        '''<remarks/>
        Public Overloads Sub Messaggi_GetAsync(ByVal username As String, ByVal password As String, ByVal GUIDElemento As String, ByVal SoloUltimo As Boolean)
            ' Passing Nothing as userState makes all calls through this overload share one state
            ' token. Two overlapping calls this way can be rejected by the library, so callers
            ' that run several requests at once, or want CancelAsync, need the other overload with
            ' distinct states.
            Me.Messaggi_GetAsync(username, password, GUIDElemento, SoloUltimo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Messaggi_GetAsync(ByVal username As String, ByVal password As String, ByVal GUIDElemento As String, ByVal SoloUltimo As Boolean, ByVal userState As Object)
            ' The delegate is created on the first async call and kept in the field, so every
            ' later call reuses the same callback bound to this instance.
            If (Me.Messaggi_GetOperationCompleted Is Nothing) Then
                Me.Messaggi_GetOperationCompleted = AddressOf Me.OnMessaggi_GetOperationCompleted
            End If
            ' InvokeAsync returns at once. When the response, fault or cancellation arrives, the
            ' stored callback is posted through the synchronization context that was current when
            ' the call began, which on a UI thread means the handler runs on that thread.
            Me.InvokeAsync("Messaggi_Get", New Object() {username, password, GUIDElemento, SoloUltimo}, Me.Messaggi_GetOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback signature takes Object, so the completion data arrives untyped and must be
        ''' cast before use.
        ''' </summary>
        Private Sub OnMessaggi_GetOperationCompleted(ByVal arg As Object)
            ' If nothing is subscribed, the result and any error are discarded without notice. A
            ' caller must attach the handler before starting the call to see the outcome.
            If (Not (Me.Messaggi_GetCompletedEvent) Is Nothing) Then
                ' The direct cast relies on InvokeAsync being the only caller, since it always
                ' passes InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the decoded return values in order. Error is set when the call
                ' failed and Cancelled when it was cancelled, so handlers should check both before
                ' using the message array. UserState hands back whatever was passed to the async
                ' overload, so a handler can tell overlapping calls apart.
                RaiseEvent Messaggi_GetCompleted(Me, New Messaggi_GetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.wscloud.example/WsCloud/Messaggi_Set", RequestNamespace:="http://www.wscloud.example/WsCloud/", ResponseNamespace:="http://www.wscloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Messaggi_Set(ByVal username As String, ByVal password As String, ByVal _messaggio As Messaggio) As String
            ' The message object is serialized whole into the request, so every field it exposes
            ' to XML serialization travels to the service. The array order username, password,
            ' message must match the parameters.
            Dim results() As Object = Me.Invoke("Messaggi_Set", New Object() {username, password, _messaggio})
            ' The service answers with a string. Under CType, an absent value stays Nothing rather
            ' than becoming an empty string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Messaggi_SetAsync(ByVal username As String, ByVal password As String, ByVal _messaggio As Messaggio)
            ' Same shared Nothing state as the other short overloads. Use the four-argument form
            ' to run several saves at once.
            Me.Messaggi_SetAsync(username, password, _messaggio, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Messaggi_SetAsync(ByVal username As String, ByVal password As String, ByVal _messaggio As Messaggio, ByVal userState As Object)
            ' Lazy one-time setup of the save callback. After the first call the field is never
            ' Nothing again, so this branch runs once per instance.
            If (Me.Messaggi_SetOperationCompleted Is Nothing) Then
                Me.Messaggi_SetOperationCompleted = AddressOf Me.OnMessaggi_SetOperationCompleted
            End If
            ' The message is captured in the argument array when the call starts. Changes made to
            ' that object before serialization happens may or may not be sent, so it is best left
            ' untouched until completion.
            Me.InvokeAsync("Messaggi_Set", New Object() {username, password, _messaggio}, Me.Messaggi_SetOperationCompleted, userState)
        End Sub
        
        Private Sub OnMessaggi_SetOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the returned string and any fault are dropped.
            If (Not (Me.Messaggi_SetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The saved-message reply is wrapped together with error, cancel flag and caller
                ' state into the event argument type for this operation.
                RaiseEvent Messaggi_SetCompleted(Me, New Messaggi_SetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.wscloud.example/WsCloud/Messaggi_Delete", RequestNamespace:="http://www.wscloud.example/WsCloud/", ResponseNamespace:="http://www.wscloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Messaggi_Delete(ByVal username As String, ByVal password As String, ByVal idMessaggio As Integer) As Boolean
            ' The integer id is boxed into the Object array. For example, deleting message 42
            ' sends {username, password, 42}.
            Dim results() As Object = Me.Invoke("Messaggi_Delete", New Object() {username, password, idMessaggio})
            ' CType from Object to Boolean turns a Nothing result into False, so a missing value
            ' in the reply reads the same as a refused delete.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Messaggi_DeleteAsync(ByVal username As String, ByVal password As String, ByVal idMessaggio As Integer)
            ' Forwards with a Nothing state; concurrent deletes need distinct states through the
            ' longer overload.
            Me.Messaggi_DeleteAsync(username, password, idMessaggio, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Messaggi_DeleteAsync(ByVal username As String, ByVal password As String, ByVal idMessaggio As Integer, ByVal userState As Object)
            ' Created once and reused, like the other operations' callbacks.
            If (Me.Messaggi_DeleteOperationCompleted Is Nothing) Then
                Me.Messaggi_DeleteOperationCompleted = AddressOf Me.OnMessaggi_DeleteOperationCompleted
            End If
            ' Starts the delete without blocking. The outcome is reported only through the
            ' completed event.
            Me.InvokeAsync("Messaggi_Delete", New Object() {username, password, idMessaggio}, Me.Messaggi_DeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnMessaggi_DeleteOperationCompleted(ByVal arg As Object)
            ' No subscriber means the Boolean outcome and any error are lost.
            If (Not (Me.Messaggi_DeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives the Boolean reply inside Results, together with any error
                ' and the caller's state.
                RaiseEvent Messaggi_DeleteCompleted(Me, New Messaggi_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.wscloud.example/WsCloud/Utente_GetNick", RequestNamespace:="http://www.wscloud.example/WsCloud/", ResponseNamespace:="http://www.wscloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Utente_GetNick(ByVal idAutore As Integer) As Utente
            ' This request carries only the author id, with no username or password, unlike the
            ' message and group calls.
            Dim results() As Object = Me.Invoke("Utente_GetNick", New Object() {idAutore})
            ' The returned user object comes from the response element; a reply of another type
            ' fails the cast.
            Return CType(results(0),Utente)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Utente_GetNickAsync(ByVal idAutore As Integer)
            ' The integer id is passed through unchanged, and the state is Nothing.
            Me.Utente_GetNickAsync(idAutore, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Utente_GetNickAsync(ByVal idAutore As Integer, ByVal userState As Object)
            ' Lazy setup of the nick lookup callback, shared by all later async lookups on this
            ' instance.
            If (Me.Utente_GetNickOperationCompleted Is Nothing) Then
                Me.Utente_GetNickOperationCompleted = AddressOf Me.OnUtente_GetNickOperationCompleted
            End If
            ' The argument array has one element, matching the single parameter of the blocking
            ' call.
            Me.InvokeAsync("Utente_GetNick", New Object() {idAutore}, Me.Utente_GetNickOperationCompleted, userState)
        End Sub
        
        Private Sub OnUtente_GetNickOperationCompleted(ByVal arg As Object)
            ' The lookup result is raised only when a handler is attached.
            If (Not (Me.Utente_GetNickCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The user object travels in Results; check Error before relying on it.
                RaiseEvent Utente_GetNickCompleted(Me, New Utente_GetNickCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.wscloud.example/WsCloud/Utente_Get", RequestNamespace:="http://www.wscloud.example/WsCloud/", ResponseNamespace:="http://www.wscloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Utente_Get(ByVal username As String, ByVal password As String) As Utente
            ' The credentials are the whole request. The service decides from them which user
            ' object to return.
            Dim results() As Object = Me.Invoke("Utente_Get", New Object() {username, password})
            ' The first result is cast to the user type. If the reply is empty, Nothing is
            ' returned and not an exception.
            Return CType(results(0),Utente)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Utente_GetAsync(ByVal username As String, ByVal password As String)
            ' Shared Nothing state; pass distinct states to fetch several users at the same time.
            Me.Utente_GetAsync(username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Utente_GetAsync(ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The callback is built once per client instance.
            If (Me.Utente_GetOperationCompleted Is Nothing) Then
                Me.Utente_GetOperationCompleted = AddressOf Me.OnUtente_GetOperationCompleted
            End If
            ' Credentials go as plain request parameters, so they are only as protected as the
            ' transport configured on this client.
            Me.InvokeAsync("Utente_Get", New Object() {username, password}, Me.Utente_GetOperationCompleted, userState)
        End Sub
        
        Private Sub OnUtente_GetOperationCompleted(ByVal arg As Object)
            ' With no subscriber the fetched user is discarded.
            If (Not (Me.Utente_GetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments carry the user object, error and cancel flag back to the
                ' caller.
                RaiseEvent Utente_GetCompleted(Me, New Utente_GetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.wscloud.example/WsCloud/Utente_Set", RequestNamespace:="http://www.wscloud.example/WsCloud/", ResponseNamespace:="http://www.wscloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Utente_Set(ByVal username As String, ByVal password As String, ByVal _Utente As Utente) As String
            ' Sends the user object after the credentials. The three-element order must match the
            ' parameters.
            Dim results() As Object = Me.Invoke("Utente_Set", New Object() {username, password, _Utente})
            ' The string reply from the service is returned as is, with no check of its content.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Utente_SetAsync(ByVal username As String, ByVal password As String, ByVal _Utente As Utente)
            ' Forwards with a Nothing state to the four-argument overload.
            Me.Utente_SetAsync(username, password, _Utente, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Utente_SetAsync(ByVal username As String, ByVal password As String, ByVal _Utente As Utente, ByVal userState As Object)
            ' Same one-time delegate creation as the other async entries.
            If (Me.Utente_SetOperationCompleted Is Nothing) Then
                Me.Utente_SetOperationCompleted = AddressOf Me.OnUtente_SetOperationCompleted
            End If
            ' The user object is serialized when the request is sent, so changes to it while the
            ' call is pending are risky.
            Me.InvokeAsync("Utente_Set", New Object() {username, password, _Utente}, Me.Utente_SetOperationCompleted, userState)
        End Sub
        
        Private Sub OnUtente_SetOperationCompleted(ByVal arg As Object)
            ' The reply string is dropped if no handler is attached.
            If (Not (Me.Utente_SetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string result, error and user state are wrapped for the save-user event.
                RaiseEvent Utente_SetCompleted(Me, New Utente_SetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.wscloud.example/WsCloud/Utente_Credenziali", RequestNamespace:="http://www.wscloud.example/WsCloud/", ResponseNamespace:="http://www.wscloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Utente_Credenziali(ByVal codiceCliente As Integer) As String
            ' Only the integer customer code is sent, with no username or password.
            Dim results() As Object = Me.Invoke("Utente_Credenziali", New Object() {codiceCliente})
            ' The reply is a string, cast directly. A Nothing reply passes through as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Utente_CredenzialiAsync(ByVal codiceCliente As Integer)
            ' The customer code goes with a Nothing state.
            Me.Utente_CredenzialiAsync(codiceCliente, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Utente_CredenzialiAsync(ByVal codiceCliente As Integer, ByVal userState As Object)
            ' The callback is created on the first async call.
            If (Me.Utente_CredenzialiOperationCompleted Is Nothing) Then
                Me.Utente_CredenzialiOperationCompleted = AddressOf Me.OnUtente_CredenzialiOperationCompleted
            End If
            ' The single-element array matches the single parameter.
            Me.InvokeAsync("Utente_Credenziali", New Object() {codiceCliente}, Me.Utente_CredenzialiOperationCompleted, userState)
        End Sub
        
        Private Sub OnUtente_CredenzialiOperationCompleted(ByVal arg As Object)
            ' Raised only when something subscribes; otherwise the returned string is lost.
            If (Not (Me.Utente_CredenzialiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The completion data is converted into this operation's event arguments.
                RaiseEvent Utente_CredenzialiCompleted(Me, New Utente_CredenzialiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.wscloud.example/WsCloud/Gruppi_Nuovo", RequestNamespace:="http://www.wscloud.example/WsCloud/", ResponseNamespace:="http://www.wscloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Gruppi_Nuovo(ByVal username As String, ByVal password As String, ByVal Nome As String) As String
            ' Creates a group from the given name. For example, {"u", "p", "Team"} is the array
            ' sent for the name Team.
            Dim results() As Object = Me.Invoke("Gruppi_Nuovo", New Object() {username, password, Nome})
            ' The string reply is passed through unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Gruppi_NuovoAsync(ByVal username As String, ByVal password As String, ByVal Nome As String)
            ' Forwards with a Nothing state.
            Me.Gruppi_NuovoAsync(username, password, Nome, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Gruppi_NuovoAsync(ByVal username As String, ByVal password As String, ByVal Nome As String, ByVal userState As Object)
            ' Lazily binds the completion handler for group creation.
            If (Me.Gruppi_NuovoOperationCompleted Is Nothing) Then
                Me.Gruppi_NuovoOperationCompleted = AddressOf Me.OnGruppi_NuovoOperationCompleted
            End If
            ' Non-blocking; the reply arrives through the completed event.
            Me.InvokeAsync("Gruppi_Nuovo", New Object() {username, password, Nome}, Me.Gruppi_NuovoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGruppi_NuovoOperationCompleted(ByVal arg As Object)
            ' With no handler the reply is discarded.
            If (Not (Me.Gruppi_NuovoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The reply, error, cancel flag and state are repackaged for subscribers.
                RaiseEvent Gruppi_NuovoCompleted(Me, New Gruppi_NuovoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.wscloud.example/WsCloud/Gruppi_Modifica", RequestNamespace:="http://www.wscloud.example/WsCloud/", ResponseNamespace:="http://www.wscloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Gruppi_Modifica(ByVal username As String, ByVal password As String, ByVal guidGruppo As String, ByVal VecchioNome As String, ByVal NuovoNome As String) As String
            ' Five positional values: for example, {"u", "p", "g1", "Old", "New"} maps to
            ' username, password, guidGruppo, VecchioNome and NuovoNome. Swapping the two names in
            ' the array would swap them on the service side.
            Dim results() As Object = Me.Invoke("Gruppi_Modifica", New Object() {username, password, guidGruppo, VecchioNome, NuovoNome})
            ' The reply string is returned without interpretation.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Gruppi_ModificaAsync(ByVal username As String, ByVal password As String, ByVal guidGruppo As String, ByVal VecchioNome As String, ByVal NuovoNome As String)
            ' Forwards all five values with a Nothing state.
            Me.Gruppi_ModificaAsync(username, password, guidGruppo, VecchioNome, NuovoNome, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Gruppi_ModificaAsync(ByVal username As String, ByVal password As String, ByVal guidGruppo As String, ByVal VecchioNome As String, ByVal NuovoNome As String, ByVal userState As Object)
            ' The rename callback is created once and reused.
            If (Me.Gruppi_ModificaOperationCompleted Is Nothing) Then
                Me.Gruppi_ModificaOperationCompleted = AddressOf Me.OnGruppi_ModificaOperationCompleted
            End If
            ' The same five-value order as the blocking call must be kept here.
            Me.InvokeAsync("Gruppi_Modifica", New Object() {username, password, guidGruppo, VecchioNome, NuovoNome}, Me.Gruppi_ModificaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGruppi_ModificaOperationCompleted(ByVal arg As Object)
            ' The reply is raised only to subscribers.
            If (Not (Me.Gruppi_ModificaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The rename outcome is delivered through the event arguments for this operation.
                RaiseEvent Gruppi_ModificaCompleted(Me, New Gruppi_ModificaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.wscloud.example/WsCloud/Gruppo_Elimina", RequestNamespace:="http://www.wscloud.example/WsCloud/", ResponseNamespace:="http://www.wscloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Gruppo_Elimina(ByVal username As String, ByVal password As String, ByVal guidgruppo As String) As String
            ' The group id is sent as the third value. The parameter name is lower case here, but
            ' serialization follows the declared parameter names and attributes, not this array.
            Dim results() As Object = Me.Invoke("Gruppo_Elimina", New Object() {username, password, guidgruppo})
            ' The string reply is passed back as is.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Gruppo_EliminaAsync(ByVal username As String, ByVal password As String, ByVal guidgruppo As String)
            ' Forwards with a Nothing state; overlapping deletes need distinct states.
            Me.Gruppo_EliminaAsync(username, password, guidgruppo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Gruppo_EliminaAsync(ByVal username As String, ByVal password As String, ByVal guidgruppo As String, ByVal userState As Object)
            ' Lazy one-time creation of the delete-group callback.
            If (Me.Gruppo_EliminaOperationCompleted Is Nothing) Then
                Me.Gruppo_EliminaOperationCompleted = AddressOf Me.OnGruppo_EliminaOperationCompleted
            End If
            ' Starts the delete without blocking; the result comes only through the completed
            ' event.
            Me.InvokeAsync("Gruppo_Elimina", New Object() {username, password, guidgruppo}, Me.Gruppo_EliminaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGruppo_EliminaOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the outcome of the delete is not reported.
            If (Not (Me.Gruppo_EliminaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The reply, error, cancel flag and caller state are wrapped and raised as the
                ' delete-group event.
                RaiseEvent Gruppo_EliminaCompleted(Me, New Gruppo_EliminaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
