' Sends requests to a remote SOAP web service and turns each of its operations into an ordinary
' method call; the operations take an e-mail and password pair plus other text and return
' Booleans, strings, integers, record arrays or a user record. Each operation has a blocking
' function that returns the decoded first result, and two Async subs that start the same request
' in the background. A background call runs through a per-operation SendOrPostCallback field, the
' base InvokeAsync and a private completion handler, which raises the matching Completed event.
' The Url and UseDefaultCredentials properties share one flag. That flag lets default credentials,
' switched on automatically for a local endpoint, be dropped when the address moves to a non-local
' one, unless the caller set them explicitly.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace www.logical.it.Termopad
    
    ''' <summary>
    ''' These attributes make the debugger step over this class's members and open the class in code
    ''' view rather than a designer. They also name the SOAP binding and its XML namespace, which
    ''' every operation attribute below repeats as its request and response namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://www.vendor.example/Ws_Termo/")>  _
    Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' There is one cached completion delegate per remote operation. Each field starts as
        ''' Nothing and is filled on the first Async call for its operation, then reused for every
        ''' later call of that operation.
        ''' </summary>
        Private Esiste_Username_REGISTRATIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field must point at its own operation's handler, because the handler decides which
        ''' Completed event is raised and which args type is built.
        ''' </summary>
        Private Esistono_Username_PW_REGISTRATIOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Nuovo_Utente_REGISTRATIOperationCompleted As System.Threading.SendOrPostCallback
        
        Private inviaEmail_Dimenticata_PWOperationCompleted As System.Threading.SendOrPostCallback
        
        Private inviaEmail_AttivazioneAccountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private inviaEmailAStaff_RegistrazioneNonRiuscitaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private fai_loginOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The three project-list operations each have their own field, so their completions never
        ''' share a handler even though their results have the same type.
        ''' </summary>
        Private chiedo_elenco_progetti_per_clienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private chiedo_elenco_progetti_per_clienteNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private chiedo_elenco_progetti_per_cliente_FASTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private chiedo_progettoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private chiedo_immagini_per_cliente_e_progettoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private chiedo_immagini_per_cliente_e_progettoNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private chiedo_immagini_per_cliente_e_progetto_generaliOperationCompleted As System.Threading.SendOrPostCallback
        
        Private scrivo_db_piantineOperationCompleted As System.Threading.SendOrPostCallback
        
        Private elimina_immagine_progettoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private elimina_piantina_progettoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private elimina_progettoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ottieni_elenco_piantine_per_clienteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is the last of the completion delegates. Like the others, it is private to its
        ''' operation and is only ever assigned inside that operation's Async sub.
        ''' </summary>
        Private ottieni_info_dettagliate_utenteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the credential choice should stand. It is false only while the constructor's
        ''' automatic choice for a local endpoint is in force. The Url setter reads it to decide
        ''' whether it may switch default credentials off when the address changes.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The address comes from application settings. For a local endpoint the constructor turns
        ''' on the process's default credentials as an automatic choice, which the Url setter may
        ''' later undo.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assigns through the shadowing Url setter below, not the base property. No
            ' address has been set yet, so the setter's first test is false and it does not touch
            ' credentials during construction.
            Me.Url = My.MySettings.Default.TERMOLOG_Archivi_www_logical_it_Termopad_Service1
            ' An address whose host is localhost and whose port is 8080 counts as local here. The
            ' same host on the default port 80 does not, so it follows the Else branch.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowing property, which sets the explicit flag to true.
                ' The next line must come after it to put the flag back to false and mark the
                ' choice as automatic.
                Me.UseDefaultCredentials = true
                ' Leaving the flag false is what later allows the Url setter to turn these
                ' credentials off when the address moves to a non-local host.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local address the credential setting keeps its base default but is
                ' treated as fixed, so later Url changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Hides the base Url so that changing the address can withdraw default credentials that
        ''' were only switched on automatically for a local endpoint. Because it shadows rather than
        ''' overrides, this check runs only when the object is used through a Service1-typed
        ''' reference, not through a base-typed one.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold: the current address is local, the credentials were
                ' not set by a caller, and the new address is not local. Moving from localhost on
                ' port 8080 to a remote host clears them. Moving between two local ports, or
                ' starting from a remote address, leaves them alone. The current address must be
                ' read before the assignment below, so the test comes first.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly so the explicit flag is left as it
                    ' is. Going through the shadowing property would record a caller's choice that
                    ' nobody made.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The assignment comes after the test because the test needs the old address,
                ' which is overwritten here.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hides the base property so that every assignment from outside is recorded as explicit.
        ''' After any caller sets it, to True or to False, the Url setter no longer changes it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The value itself is stored by the base class; this class keeps only the flag.
                MyBase.UseDefaultCredentials = value
                ' The flag is set after the value, so even assigning the value it already had
                ' counts as an explicit choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' There is one Completed event per operation, raised by that operation's private handler
        ''' when a background call finishes, fails or is cancelled. Visual Basic backs each event
        ''' with a hidden field named after the event plus the suffix Event; the handlers test that
        ''' field for Nothing.
        ''' </summary>
        Public Event Esiste_Username_REGISTRATICompleted As Esiste_Username_REGISTRATICompletedEventHandler
        
        Public Event Esistono_Username_PW_REGISTRATICompleted As Esistono_Username_PW_REGISTRATICompletedEventHandler
        
        Public Event Nuovo_Utente_REGISTRATICompleted As Nuovo_Utente_REGISTRATICompletedEventHandler
        
        Public Event inviaEmail_Dimenticata_PWCompleted As inviaEmail_Dimenticata_PWCompletedEventHandler
        
        Public Event inviaEmail_AttivazioneAccountCompleted As inviaEmail_AttivazioneAccountCompletedEventHandler
        
        Public Event inviaEmailAStaff_RegistrazioneNonRiuscitaCompleted As inviaEmailAStaff_RegistrazioneNonRiuscitaCompletedEventHandler
        
        ''' <summary>
        ''' Handlers receive the string result of a background login together with any error, the
        ''' cancelled flag and the caller's user state.
        ''' </summary>
        Public Event fai_loginCompleted As fai_loginCompletedEventHandler
        
        Public Event chiedo_elenco_progetti_per_clienteCompleted As chiedo_elenco_progetti_per_clienteCompletedEventHandler
        
        Public Event chiedo_elenco_progetti_per_clienteNewCompleted As chiedo_elenco_progetti_per_clienteNewCompletedEventHandler
        
        Public Event chiedo_elenco_progetti_per_cliente_FASTCompleted As chiedo_elenco_progetti_per_cliente_FASTCompletedEventHandler
        
        Public Event chiedo_progettoCompleted As chiedo_progettoCompletedEventHandler
        
        Public Event chiedo_immagini_per_cliente_e_progettoCompleted As chiedo_immagini_per_cliente_e_progettoCompletedEventHandler
        
        Public Event chiedo_immagini_per_cliente_e_progettoNewCompleted As chiedo_immagini_per_cliente_e_progettoNewCompletedEventHandler
        
        Public Event chiedo_immagini_per_cliente_e_progetto_generaliCompleted As chiedo_immagini_per_cliente_e_progetto_generaliCompletedEventHandler
        
        Public Event scrivo_db_piantineCompleted As scrivo_db_piantineCompletedEventHandler
        
        Public Event elimina_immagine_progettoCompleted As elimina_immagine_progettoCompletedEventHandler
        
        Public Event elimina_piantina_progettoCompleted As elimina_piantina_progettoCompletedEventHandler
        
        Public Event elimina_progettoCompleted As elimina_progettoCompletedEventHandler
        
        Public Event ottieni_elenco_piantine_per_clienteCompleted As ottieni_elenco_piantine_per_clienteCompletedEventHandler
        
        Public Event ottieni_info_dettagliate_utenteCompleted As ottieni_info_dettagliate_utenteCompletedEventHandler
        
        ''' <summary>
        ''' The attribute selects document/literal style with wrapped parameters: the request body
        ''' is one element named after the operation, holding each argument as a child element named
        ''' after its parameter, and the response is read the same way. The first argument is the
        ''' SOAPAction value sent with the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/Esiste_Username_REGISTRATI", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Esiste_Username_REGISTRATI(ByVal _email As String) As Boolean
            ' The base Invoke looks up this method's SOAP settings by the name string, so the
            ' string must match the method name exactly. The array elements are serialized in the
            ' order of the method's parameters.
            Dim results() As Object = Me.Invoke("Esiste_Username_REGISTRATI", New Object() {_email})
            ' results(0) holds the decoded return value. If the response carries no value, CType
            ' turns Nothing into False rather than failing. A SOAP fault from the server surfaces
            ' as an exception thrown by Invoke before this line is reached.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as the user state, so the Completed event reports Nothing
        ''' in UserState and the caller has no object of its own to tell this call apart.
        ''' </summary>
        Public Overloads Sub Esiste_Username_REGISTRATIAsync(ByVal _email As String)
            Me.Esiste_Username_REGISTRATIAsync(_email, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is handed back unchanged in the Completed event args and is the key
        ''' CancelAsync uses to find this call. Callers running several calls at once should give
        ''' each its own object.
        ''' </summary>
        Public Overloads Sub Esiste_Username_REGISTRATIAsync(ByVal _email As String, ByVal userState As Object)
            ' The completion delegate is created on first use only; later calls reuse the cached
            ' instance instead of creating a new one.
            If (Me.Esiste_Username_REGISTRATIOperationCompleted Is Nothing) Then
                Me.Esiste_Username_REGISTRATIOperationCompleted = AddressOf Me.OnEsiste_Username_REGISTRATIOperationCompleted
            End If
            ' Returns at once. The base class sends the request in the background and calls the
            ' cached delegate when it ends, whether it succeeded, failed or was cancelled.
            Me.InvokeAsync("Esiste_Username_REGISTRATI", New Object() {_email}, Me.Esiste_Username_REGISTRATIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when a background call ends; arg is the argument the base class passes to its
        ''' completion callback.
        ''' </summary>
        Private Sub OnEsiste_Username_REGISTRATIOperationCompleted(ByVal arg As Object)
            ' With no handler attached, nothing is raised and the outcome, including any error, is
            ' dropped without notice.
            If (Not (Me.Esiste_Username_REGISTRATICompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its completion callback an InvokeCompletedEventArgs, so this
                ' cast matches what arrives.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the results, the error, the cancelled flag and the user state into the
                ' operation's own args type. Me is passed as the sender, so a handler shared by
                ' several proxies can tell which one finished.
                RaiseEvent Esiste_Username_REGISTRATICompleted(Me, New Esiste_Username_REGISTRATICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The wrapped request for this operation carries the e-mail and the password as two child
        ''' elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/Esistono_Username_PW_REGISTRATI", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Esistono_Username_PW_REGISTRATI(ByVal _email As String, ByVal _pwd As String) As Boolean
            ' The argument order must follow the parameter order, e-mail then password, or each
            ' value would be sent under the other's element name.
            Dim results() As Object = Me.Invoke("Esistono_Username_PW_REGISTRATI", New Object() {_email, _pwd})
            ' As with the other Boolean operations, a response without a value reads as False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Esistono_Username_PW_REGISTRATIAsync(ByVal _email As String, ByVal _pwd As String)
            Me.Esistono_Username_PW_REGISTRATIAsync(_email, _pwd, Nothing)
        End Sub
        
        ''' <summary>
        ''' Both values travel in the same request, so the password is sent with every background
        ''' call just as it is with the blocking one.
        ''' </summary>
        Public Overloads Sub Esistono_Username_PW_REGISTRATIAsync(ByVal _email As String, ByVal _pwd As String, ByVal userState As Object)
            If (Me.Esistono_Username_PW_REGISTRATIOperationCompleted Is Nothing) Then
                Me.Esistono_Username_PW_REGISTRATIOperationCompleted = AddressOf Me.OnEsistono_Username_PW_REGISTRATIOperationCompleted
            End If
            Me.InvokeAsync("Esistono_Username_PW_REGISTRATI", New Object() {_email, _pwd}, Me.Esistono_Username_PW_REGISTRATIOperationCompleted, userState)
        End Sub
        
        Private Sub OnEsistono_Username_PW_REGISTRATIOperationCompleted(ByVal arg As Object)
            If (Not (Me.Esistono_Username_PW_REGISTRATICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the Boolean outcome through the args object, along with Error
                ' and Cancelled, which should be checked before the result is read.
                RaiseEvent Esistono_Username_PW_REGISTRATICompleted(Me, New Esistono_Username_PW_REGISTRATICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' messaggioErrore is ByRef: its incoming value is sent as the last request element, and
        ''' the value the server returns replaces it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/Nuovo_Utente_REGISTRATI", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Nuovo_Utente_REGISTRATI(ByVal _email As String, ByVal _pw As String, ByVal _nome As String, ByVal _cognome As String, ByVal _indirizzo As String, ByVal _citta As String, ByVal _cap As String, ByVal _provincia As String, ByVal _telefono As String, ByVal _fax As String, ByVal _professione As String, ByVal _proviene As String, ByVal _RichiedeCd As Boolean, ByRef messaggioErrore As String) As Boolean
            ' messaggioErrore is included because it is an in/out parameter; whatever the caller
            ' passed in goes out with the request.
            Dim results() As Object = Me.Invoke("Nuovo_Utente_REGISTRATI", New Object() {_email, _pw, _nome, _cognome, _indirizzo, _citta, _cap, _provincia, _telefono, _fax, _professione, _proviene, _RichiedeCd, messaggioErrore})
            ' For in/out parameters the base class puts the return value at index 0 and the out
            ' values after it in declaration order, so index 1 is the updated message. It is
            ' copied before the return, so the caller sees it even when the result is False.
            messaggioErrore = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The background form takes messaggioErrore by value, so the updated message cannot come
        ''' back through this argument. The caller can only get it from the Completed event's
        ''' results.
        ''' </summary>
        Public Overloads Sub Nuovo_Utente_REGISTRATIAsync(ByVal _email As String, ByVal _pw As String, ByVal _nome As String, ByVal _cognome As String, ByVal _indirizzo As String, ByVal _citta As String, ByVal _cap As String, ByVal _provincia As String, ByVal _telefono As String, ByVal _fax As String, ByVal _professione As String, ByVal _proviene As String, ByVal _RichiedeCd As Boolean, ByVal messaggioErrore As String)
            Me.Nuovo_Utente_REGISTRATIAsync(_email, _pw, _nome, _cognome, _indirizzo, _citta, _cap, _provincia, _telefono, _fax, _professione, _proviene, _RichiedeCd, messaggioErrore, Nothing)
        End Sub
        
        ''' <summary>
        ''' The fourteen values here must keep the same order as in the blocking function, because
        ''' both forms use the same operation name and element layout.
        ''' </summary>
        Public Overloads Sub Nuovo_Utente_REGISTRATIAsync(ByVal _email As String, ByVal _pw As String, ByVal _nome As String, ByVal _cognome As String, ByVal _indirizzo As String, ByVal _citta As String, ByVal _cap As String, ByVal _provincia As String, ByVal _telefono As String, ByVal _fax As String, ByVal _professione As String, ByVal _proviene As String, ByVal _RichiedeCd As Boolean, ByVal messaggioErrore As String, ByVal userState As Object)
            If (Me.Nuovo_Utente_REGISTRATIOperationCompleted Is Nothing) Then
                Me.Nuovo_Utente_REGISTRATIOperationCompleted = AddressOf Me.OnNuovo_Utente_REGISTRATIOperationCompleted
            End If
            Me.InvokeAsync("Nuovo_Utente_REGISTRATI", New Object() {_email, _pw, _nome, _cognome, _indirizzo, _citta, _cap, _provincia, _telefono, _fax, _professione, _proviene, _RichiedeCd, messaggioErrore}, Me.Nuovo_Utente_REGISTRATIOperationCompleted, userState)
        End Sub
        
        Private Sub OnNuovo_Utente_REGISTRATIOperationCompleted(ByVal arg As Object)
            If (Not (Me.Nuovo_Utente_REGISTRATICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object wraps the whole results array, so both the Boolean outcome and
                ' the returned message travel to the handler together.
                RaiseEvent Nuovo_Utente_REGISTRATICompleted(Me, New Nuovo_Utente_REGISTRATICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Only the e-mail is sent; the Boolean from the server is returned as it stands, with a
        ''' missing value reading as False.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/inviaEmail_Dimenticata_PW", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function inviaEmail_Dimenticata_PW(ByVal _email As String) As Boolean
            Dim results() As Object = Me.Invoke("inviaEmail_Dimenticata_PW", New Object() {_email})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub inviaEmail_Dimenticata_PWAsync(ByVal _email As String)
            Me.inviaEmail_Dimenticata_PWAsync(_email, Nothing)
        End Sub
        
        ''' <summary>
        ''' The background form follows the same steps as every other operation: cache the delegate,
        ''' then hand the name, arguments, delegate and user state to InvokeAsync.
        ''' </summary>
        Public Overloads Sub inviaEmail_Dimenticata_PWAsync(ByVal _email As String, ByVal userState As Object)
            If (Me.inviaEmail_Dimenticata_PWOperationCompleted Is Nothing) Then
                Me.inviaEmail_Dimenticata_PWOperationCompleted = AddressOf Me.OninviaEmail_Dimenticata_PWOperationCompleted
            End If
            Me.InvokeAsync("inviaEmail_Dimenticata_PW", New Object() {_email}, Me.inviaEmail_Dimenticata_PWOperationCompleted, userState)
        End Sub
        
        Private Sub OninviaEmail_Dimenticata_PWOperationCompleted(ByVal arg As Object)
            If (Not (Me.inviaEmail_Dimenticata_PWCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent inviaEmail_Dimenticata_PWCompleted(Me, New inviaEmail_Dimenticata_PWCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the e-mail and the password together and returns the server's Boolean outcome.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/inviaEmail_AttivazioneAccount", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function inviaEmail_AttivazioneAccount(ByVal _email As String, ByVal _Pw As String) As Boolean
            Dim results() As Object = Me.Invoke("inviaEmail_AttivazioneAccount", New Object() {_email, _Pw})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub inviaEmail_AttivazioneAccountAsync(ByVal _email As String, ByVal _Pw As String)
            Me.inviaEmail_AttivazioneAccountAsync(_email, _Pw, Nothing)
        End Sub
        
        ''' <summary>
        ''' The password parameter here is spelled _Pw, but the element name comes from it, so
        ''' renaming the parameter would change the request the server receives.
        ''' </summary>
        Public Overloads Sub inviaEmail_AttivazioneAccountAsync(ByVal _email As String, ByVal _Pw As String, ByVal userState As Object)
            If (Me.inviaEmail_AttivazioneAccountOperationCompleted Is Nothing) Then
                Me.inviaEmail_AttivazioneAccountOperationCompleted = AddressOf Me.OninviaEmail_AttivazioneAccountOperationCompleted
            End If
            Me.InvokeAsync("inviaEmail_AttivazioneAccount", New Object() {_email, _Pw}, Me.inviaEmail_AttivazioneAccountOperationCompleted, userState)
        End Sub
        
        Private Sub OninviaEmail_AttivazioneAccountOperationCompleted(ByVal arg As Object)
            If (Not (Me.inviaEmail_AttivazioneAccountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent inviaEmail_AttivazioneAccountCompleted(Me, New inviaEmail_AttivazioneAccountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike Nuovo_Utente_REGISTRATI, messaggioErrore here is ByVal, so it is only sent, and
        ''' the response is read for the Boolean alone.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/inviaEmailAStaff_RegistrazioneNonRiuscita", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function inviaEmailAStaff_RegistrazioneNonRiuscita(ByVal _email As String, ByVal _pw As String, ByVal _nome As String, ByVal _cognome As String, ByVal _indirizzo As String, ByVal _citta As String, ByVal _cap As String, ByVal _provincia As String, ByVal _telefono As String, ByVal _fax As String, ByVal _professione As String, ByVal _proviene As String, ByVal _RichiedeCd As Boolean, ByVal messaggioErrore As String) As Boolean
            ' The fourteen arguments follow the same order as the registration call, so the values
            ' gathered for a failed registration, including its message, can be passed on
            ' unchanged.
            Dim results() As Object = Me.Invoke("inviaEmailAStaff_RegistrazioneNonRiuscita", New Object() {_email, _pw, _nome, _cognome, _indirizzo, _citta, _cap, _provincia, _telefono, _fax, _professione, _proviene, _RichiedeCd, messaggioErrore})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub inviaEmailAStaff_RegistrazioneNonRiuscitaAsync(ByVal _email As String, ByVal _pw As String, ByVal _nome As String, ByVal _cognome As String, ByVal _indirizzo As String, ByVal _citta As String, ByVal _cap As String, ByVal _provincia As String, ByVal _telefono As String, ByVal _fax As String, ByVal _professione As String, ByVal _proviene As String, ByVal _RichiedeCd As Boolean, ByVal messaggioErrore As String)
            Me.inviaEmailAStaff_RegistrazioneNonRiuscitaAsync(_email, _pw, _nome, _cognome, _indirizzo, _citta, _cap, _provincia, _telefono, _fax, _professione, _proviene, _RichiedeCd, messaggioErrore, Nothing)
        End Sub
        
        ''' <summary>
        ''' The background form takes the same fourteen values plus the user state and reports only
        ''' the Boolean outcome through its Completed event.
        ''' </summary>
        Public Overloads Sub inviaEmailAStaff_RegistrazioneNonRiuscitaAsync(ByVal _email As String, ByVal _pw As String, ByVal _nome As String, ByVal _cognome As String, ByVal _indirizzo As String, ByVal _citta As String, ByVal _cap As String, ByVal _provincia As String, ByVal _telefono As String, ByVal _fax As String, ByVal _professione As String, ByVal _proviene As String, ByVal _RichiedeCd As Boolean, ByVal messaggioErrore As String, ByVal userState As Object)
            If (Me.inviaEmailAStaff_RegistrazioneNonRiuscitaOperationCompleted Is Nothing) Then
                Me.inviaEmailAStaff_RegistrazioneNonRiuscitaOperationCompleted = AddressOf Me.OninviaEmailAStaff_RegistrazioneNonRiuscitaOperationCompleted
            End If
            Me.InvokeAsync("inviaEmailAStaff_RegistrazioneNonRiuscita", New Object() {_email, _pw, _nome, _cognome, _indirizzo, _citta, _cap, _provincia, _telefono, _fax, _professione, _proviene, _RichiedeCd, messaggioErrore}, Me.inviaEmailAStaff_RegistrazioneNonRiuscitaOperationCompleted, userState)
        End Sub
        
        Private Sub OninviaEmailAStaff_RegistrazioneNonRiuscitaOperationCompleted(ByVal arg As Object)
            If (Not (Me.inviaEmailAStaff_RegistrazioneNonRiuscitaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent inviaEmailAStaff_RegistrazioneNonRiuscitaCompleted(Me, New inviaEmailAStaff_RegistrazioneNonRiuscitaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The server's string is returned as it is. CType of Nothing to String stays Nothing, so
        ''' callers must check for Nothing as well as for the content.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/fai_login", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function fai_login(ByVal _email As String, ByVal _pwd As String) As String
            Dim results() As Object = Me.Invoke("fai_login", New Object() {_email, _pwd})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub fai_loginAsync(ByVal _email As String, ByVal _pwd As String)
            Me.fai_loginAsync(_email, _pwd, Nothing)
        End Sub
        
        ''' <summary>
        ''' The e-mail and password are captured in the argument array at the moment of the call, so
        ''' changing the caller's variables afterwards does not affect the request in flight.
        ''' </summary>
        Public Overloads Sub fai_loginAsync(ByVal _email As String, ByVal _pwd As String, ByVal userState As Object)
            If (Me.fai_loginOperationCompleted Is Nothing) Then
                Me.fai_loginOperationCompleted = AddressOf Me.Onfai_loginOperationCompleted
            End If
            Me.InvokeAsync("fai_login", New Object() {_email, _pwd}, Me.fai_loginOperationCompleted, userState)
        End Sub
        
        Private Sub Onfai_loginOperationCompleted(ByVal arg As Object)
            If (Not (Me.fai_loginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the login string along with Error and Cancelled; when either is
                ' set, the string result should not be relied on.
                RaiseEvent fai_loginCompleted(Me, New fai_loginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an array of cl_termopad_progetto records. If the server sends no array, Nothing
        ''' comes back rather than an empty array, so callers should test for both.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/chiedo_elenco_progetti_per_cliente", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function chiedo_elenco_progetti_per_cliente(ByVal _email As String, ByVal _pwd As String) As cl_termopad_progetto()
            Dim results() As Object = Me.Invoke("chiedo_elenco_progetti_per_cliente", New Object() {_email, _pwd})
            ' The cast to an array type does not copy or check the elements; each element is
            ' whatever the deserializer built from the response.
            Return CType(results(0),cl_termopad_progetto())
        End Function
        
        Public Overloads Sub chiedo_elenco_progetti_per_clienteAsync(ByVal _email As String, ByVal _pwd As String)
            Me.chiedo_elenco_progetti_per_clienteAsync(_email, _pwd, Nothing)
        End Sub
        
        Public Overloads Sub chiedo_elenco_progetti_per_clienteAsync(ByVal _email As String, ByVal _pwd As String, ByVal userState As Object)
            If (Me.chiedo_elenco_progetti_per_clienteOperationCompleted Is Nothing) Then
                Me.chiedo_elenco_progetti_per_clienteOperationCompleted = AddressOf Me.Onchiedo_elenco_progetti_per_clienteOperationCompleted
            End If
            Me.InvokeAsync("chiedo_elenco_progetti_per_cliente", New Object() {_email, _pwd}, Me.chiedo_elenco_progetti_per_clienteOperationCompleted, userState)
        End Sub
        
        Private Sub Onchiedo_elenco_progetti_per_clienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.chiedo_elenco_progetti_per_clienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent chiedo_elenco_progetti_per_clienteCompleted(Me, New chiedo_elenco_progetti_per_clienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same parameters and return type as chiedo_elenco_progetti_per_cliente; only
        ''' the operation name differs. Which of the three a caller picks decides which server
        ''' operation runs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/chiedo_elenco_progetti_per_clienteNew", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function chiedo_elenco_progetti_per_clienteNew(ByVal _email As String, ByVal _pwd As String) As cl_termopad_progetto()
            Dim results() As Object = Me.Invoke("chiedo_elenco_progetti_per_clienteNew", New Object() {_email, _pwd})
            Return CType(results(0),cl_termopad_progetto())
        End Function
        
        Public Overloads Sub chiedo_elenco_progetti_per_clienteNewAsync(ByVal _email As String, ByVal _pwd As String)
            Me.chiedo_elenco_progetti_per_clienteNewAsync(_email, _pwd, Nothing)
        End Sub
        
        Public Overloads Sub chiedo_elenco_progetti_per_clienteNewAsync(ByVal _email As String, ByVal _pwd As String, ByVal userState As Object)
            If (Me.chiedo_elenco_progetti_per_clienteNewOperationCompleted Is Nothing) Then
                Me.chiedo_elenco_progetti_per_clienteNewOperationCompleted = AddressOf Me.Onchiedo_elenco_progetti_per_clienteNewOperationCompleted
            End If
            Me.InvokeAsync("chiedo_elenco_progetti_per_clienteNew", New Object() {_email, _pwd}, Me.chiedo_elenco_progetti_per_clienteNewOperationCompleted, userState)
        End Sub
        
        Private Sub Onchiedo_elenco_progetti_per_clienteNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.chiedo_elenco_progetti_per_clienteNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent chiedo_elenco_progetti_per_clienteNewCompleted(Me, New chiedo_elenco_progetti_per_clienteNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the third project-list operation. Its request and result shape match the other
        ''' two, so callers can switch between them by changing only the method name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/chiedo_elenco_progetti_per_cliente_FAST", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function chiedo_elenco_progetti_per_cliente_FAST(ByVal _email As String, ByVal _pwd As String) As cl_termopad_progetto()
            Dim results() As Object = Me.Invoke("chiedo_elenco_progetti_per_cliente_FAST", New Object() {_email, _pwd})
            Return CType(results(0),cl_termopad_progetto())
        End Function
        
        Public Overloads Sub chiedo_elenco_progetti_per_cliente_FASTAsync(ByVal _email As String, ByVal _pwd As String)
            Me.chiedo_elenco_progetti_per_cliente_FASTAsync(_email, _pwd, Nothing)
        End Sub
        
        Public Overloads Sub chiedo_elenco_progetti_per_cliente_FASTAsync(ByVal _email As String, ByVal _pwd As String, ByVal userState As Object)
            If (Me.chiedo_elenco_progetti_per_cliente_FASTOperationCompleted Is Nothing) Then
                Me.chiedo_elenco_progetti_per_cliente_FASTOperationCompleted = AddressOf Me.Onchiedo_elenco_progetti_per_cliente_FASTOperationCompleted
            End If
            Me.InvokeAsync("chiedo_elenco_progetti_per_cliente_FAST", New Object() {_email, _pwd}, Me.chiedo_elenco_progetti_per_cliente_FASTOperationCompleted, userState)
        End Sub
        
        Private Sub Onchiedo_elenco_progetti_per_cliente_FASTOperationCompleted(ByVal arg As Object)
            If (Not (Me.chiedo_elenco_progetti_per_cliente_FASTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent chiedo_elenco_progetti_per_cliente_FASTCompleted(Me, New chiedo_elenco_progetti_per_cliente_FASTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' nomeprogetto is the third request element. The result is an array, so zero, one or
        ''' several records may come back for a single name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/chiedo_progetto", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function chiedo_progetto(ByVal _email As String, ByVal _pwd As String, ByVal nomeprogetto As String) As cl_termopad_progetto()
            Dim results() As Object = Me.Invoke("chiedo_progetto", New Object() {_email, _pwd, nomeprogetto})
            Return CType(results(0),cl_termopad_progetto())
        End Function
        
        Public Overloads Sub chiedo_progettoAsync(ByVal _email As String, ByVal _pwd As String, ByVal nomeprogetto As String)
            Me.chiedo_progettoAsync(_email, _pwd, nomeprogetto, Nothing)
        End Sub
        
        ''' <summary>
        ''' A background request for a project uses its own cached delegate and Completed event,
        ''' separate from those of the project-list operations.
        ''' </summary>
        Public Overloads Sub chiedo_progettoAsync(ByVal _email As String, ByVal _pwd As String, ByVal nomeprogetto As String, ByVal userState As Object)
            If (Me.chiedo_progettoOperationCompleted Is Nothing) Then
                Me.chiedo_progettoOperationCompleted = AddressOf Me.Onchiedo_progettoOperationCompleted
            End If
            Me.InvokeAsync("chiedo_progetto", New Object() {_email, _pwd, nomeprogetto}, Me.chiedo_progettoOperationCompleted, userState)
        End Sub
        
        Private Sub Onchiedo_progettoOperationCompleted(ByVal arg As Object)
            If (Not (Me.chiedo_progettoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent chiedo_progettoCompleted(Me, New chiedo_progettoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns cl_termopad_immagine records for the given e-mail, password and project. An
        ''' absent result reads as Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/chiedo_immagini_per_cliente_e_progetto", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function chiedo_immagini_per_cliente_e_progetto(ByVal _email As String, ByVal _pwd As String, ByVal _progetto As String) As cl_termopad_immagine()
            Dim results() As Object = Me.Invoke("chiedo_immagini_per_cliente_e_progetto", New Object() {_email, _pwd, _progetto})
            Return CType(results(0),cl_termopad_immagine())
        End Function
        
        Public Overloads Sub chiedo_immagini_per_cliente_e_progettoAsync(ByVal _email As String, ByVal _pwd As String, ByVal _progetto As String)
            Me.chiedo_immagini_per_cliente_e_progettoAsync(_email, _pwd, _progetto, Nothing)
        End Sub
        
        Public Overloads Sub chiedo_immagini_per_cliente_e_progettoAsync(ByVal _email As String, ByVal _pwd As String, ByVal _progetto As String, ByVal userState As Object)
            If (Me.chiedo_immagini_per_cliente_e_progettoOperationCompleted Is Nothing) Then
                Me.chiedo_immagini_per_cliente_e_progettoOperationCompleted = AddressOf Me.Onchiedo_immagini_per_cliente_e_progettoOperationCompleted
            End If
            Me.InvokeAsync("chiedo_immagini_per_cliente_e_progetto", New Object() {_email, _pwd, _progetto}, Me.chiedo_immagini_per_cliente_e_progettoOperationCompleted, userState)
        End Sub
        
        Private Sub Onchiedo_immagini_per_cliente_e_progettoOperationCompleted(ByVal arg As Object)
            If (Not (Me.chiedo_immagini_per_cliente_e_progettoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent chiedo_immagini_per_cliente_e_progettoCompleted(Me, New chiedo_immagini_per_cliente_e_progettoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same parameters and result type as chiedo_immagini_per_cliente_e_progetto
        ''' under a different operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/chiedo_immagini_per_cliente_e_progettoNew", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function chiedo_immagini_per_cliente_e_progettoNew(ByVal _email As String, ByVal _pwd As String, ByVal _progetto As String) As cl_termopad_immagine()
            Dim results() As Object = Me.Invoke("chiedo_immagini_per_cliente_e_progettoNew", New Object() {_email, _pwd, _progetto})
            Return CType(results(0),cl_termopad_immagine())
        End Function
        
        Public Overloads Sub chiedo_immagini_per_cliente_e_progettoNewAsync(ByVal _email As String, ByVal _pwd As String, ByVal _progetto As String)
            Me.chiedo_immagini_per_cliente_e_progettoNewAsync(_email, _pwd, _progetto, Nothing)
        End Sub
        
        Public Overloads Sub chiedo_immagini_per_cliente_e_progettoNewAsync(ByVal _email As String, ByVal _pwd As String, ByVal _progetto As String, ByVal userState As Object)
            If (Me.chiedo_immagini_per_cliente_e_progettoNewOperationCompleted Is Nothing) Then
                Me.chiedo_immagini_per_cliente_e_progettoNewOperationCompleted = AddressOf Me.Onchiedo_immagini_per_cliente_e_progettoNewOperationCompleted
            End If
            Me.InvokeAsync("chiedo_immagini_per_cliente_e_progettoNew", New Object() {_email, _pwd, _progetto}, Me.chiedo_immagini_per_cliente_e_progettoNewOperationCompleted, userState)
        End Sub
        
        Private Sub Onchiedo_immagini_per_cliente_e_progettoNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.chiedo_immagini_per_cliente_e_progettoNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent chiedo_immagini_per_cliente_e_progettoNewCompleted(Me, New chiedo_immagini_per_cliente_e_progettoNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the third image-list operation with the same request shape. The results of the
        ''' three are typed alike, so mixing up their names compiles but calls a different server
        ''' operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/chiedo_immagini_per_cliente_e_progetto_generali", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function chiedo_immagini_per_cliente_e_progetto_generali(ByVal _email As String, ByVal _pwd As String, ByVal _progetto As String) As cl_termopad_immagine()
            Dim results() As Object = Me.Invoke("chiedo_immagini_per_cliente_e_progetto_generali", New Object() {_email, _pwd, _progetto})
            Return CType(results(0),cl_termopad_immagine())
        End Function
        
        Public Overloads Sub chiedo_immagini_per_cliente_e_progetto_generaliAsync(ByVal _email As String, ByVal _pwd As String, ByVal _progetto As String)
            Me.chiedo_immagini_per_cliente_e_progetto_generaliAsync(_email, _pwd, _progetto, Nothing)
        End Sub
        
        Public Overloads Sub chiedo_immagini_per_cliente_e_progetto_generaliAsync(ByVal _email As String, ByVal _pwd As String, ByVal _progetto As String, ByVal userState As Object)
            If (Me.chiedo_immagini_per_cliente_e_progetto_generaliOperationCompleted Is Nothing) Then
                Me.chiedo_immagini_per_cliente_e_progetto_generaliOperationCompleted = AddressOf Me.Onchiedo_immagini_per_cliente_e_progetto_generaliOperationCompleted
            End If
            Me.InvokeAsync("chiedo_immagini_per_cliente_e_progetto_generali", New Object() {_email, _pwd, _progetto}, Me.chiedo_immagini_per_cliente_e_progetto_generaliOperationCompleted, userState)
        End Sub
        
        Private Sub Onchiedo_immagini_per_cliente_e_progetto_generaliOperationCompleted(ByVal arg As Object)
            If (Not (Me.chiedo_immagini_per_cliente_e_progetto_generaliCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent chiedo_immagini_per_cliente_e_progetto_generaliCompleted(Me, New chiedo_immagini_per_cliente_e_progetto_generaliCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Here the credentials come last, after the three descriptive strings, unlike most
        ''' operations. Reordering the array would send each value under another parameter's element
        ''' name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/scrivo_db_piantine", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function scrivo_db_piantine(ByVal descrizione As String, ByVal link_piantina As String, ByVal link_thumb As String, ByVal _email As String, ByVal _pwd As String) As cl_termopad_piantina
            Dim results() As Object = Me.Invoke("scrivo_db_piantine", New Object() {descrizione, link_piantina, link_thumb, _email, _pwd})
            ' The single cl_termopad_piantina record returned by the server comes back as it is,
            ' or as Nothing if the response holds none.
            Return CType(results(0),cl_termopad_piantina)
        End Function
        
        Public Overloads Sub scrivo_db_piantineAsync(ByVal descrizione As String, ByVal link_piantina As String, ByVal link_thumb As String, ByVal _email As String, ByVal _pwd As String)
            Me.scrivo_db_piantineAsync(descrizione, link_piantina, link_thumb, _email, _pwd, Nothing)
        End Sub
        
        Public Overloads Sub scrivo_db_piantineAsync(ByVal descrizione As String, ByVal link_piantina As String, ByVal link_thumb As String, ByVal _email As String, ByVal _pwd As String, ByVal userState As Object)
            If (Me.scrivo_db_piantineOperationCompleted Is Nothing) Then
                Me.scrivo_db_piantineOperationCompleted = AddressOf Me.Onscrivo_db_piantineOperationCompleted
            End If
            Me.InvokeAsync("scrivo_db_piantine", New Object() {descrizione, link_piantina, link_thumb, _email, _pwd}, Me.scrivo_db_piantineOperationCompleted, userState)
        End Sub
        
        Private Sub Onscrivo_db_piantineOperationCompleted(ByVal arg As Object)
            If (Not (Me.scrivo_db_piantineCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent scrivo_db_piantineCompleted(Me, New scrivo_db_piantineCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return type is Integer. If the response carries no value, CType turns Nothing into
        ''' 0, which a caller cannot tell apart from a real zero. numero is sent as text, exactly as
        ''' the caller passed it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/elimina_immagine_progetto", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function elimina_immagine_progetto(ByVal _email As String, ByVal _pwd As String, ByVal progetto As String, ByVal tipo As String, ByVal numero As String, ByVal nome As String) As Integer
            ' Six arguments in declaration order: the credentials first, then progetto, tipo,
            ' numero and nome.
            Dim results() As Object = Me.Invoke("elimina_immagine_progetto", New Object() {_email, _pwd, progetto, tipo, numero, nome})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub elimina_immagine_progettoAsync(ByVal _email As String, ByVal _pwd As String, ByVal progetto As String, ByVal tipo As String, ByVal numero As String, ByVal nome As String)
            Me.elimina_immagine_progettoAsync(_email, _pwd, progetto, tipo, numero, nome, Nothing)
        End Sub
        
        Public Overloads Sub elimina_immagine_progettoAsync(ByVal _email As String, ByVal _pwd As String, ByVal progetto As String, ByVal tipo As String, ByVal numero As String, ByVal nome As String, ByVal userState As Object)
            If (Me.elimina_immagine_progettoOperationCompleted Is Nothing) Then
                Me.elimina_immagine_progettoOperationCompleted = AddressOf Me.Onelimina_immagine_progettoOperationCompleted
            End If
            Me.InvokeAsync("elimina_immagine_progetto", New Object() {_email, _pwd, progetto, tipo, numero, nome}, Me.elimina_immagine_progettoOperationCompleted, userState)
        End Sub
        
        Private Sub Onelimina_immagine_progettoOperationCompleted(ByVal arg As Object)
            If (Not (Me.elimina_immagine_progettoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent elimina_immagine_progettoCompleted(Me, New elimina_immagine_progettoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same five values in the same order as scrivo_db_piantine but returns the
        ''' server's String instead of a record.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/elimina_piantina_progetto", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function elimina_piantina_progetto(ByVal descrizione As String, ByVal link_piantina As String, ByVal link_thumb As String, ByVal _email As String, ByVal _pwd As String) As String
            ' Because the argument layout matches scrivo_db_piantine, the same descrizione and
            ' link values used when writing a record can be passed here unchanged.
            Dim results() As Object = Me.Invoke("elimina_piantina_progetto", New Object() {descrizione, link_piantina, link_thumb, _email, _pwd})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub elimina_piantina_progettoAsync(ByVal descrizione As String, ByVal link_piantina As String, ByVal link_thumb As String, ByVal _email As String, ByVal _pwd As String)
            Me.elimina_piantina_progettoAsync(descrizione, link_piantina, link_thumb, _email, _pwd, Nothing)
        End Sub
        
        Public Overloads Sub elimina_piantina_progettoAsync(ByVal descrizione As String, ByVal link_piantina As String, ByVal link_thumb As String, ByVal _email As String, ByVal _pwd As String, ByVal userState As Object)
            If (Me.elimina_piantina_progettoOperationCompleted Is Nothing) Then
                Me.elimina_piantina_progettoOperationCompleted = AddressOf Me.Onelimina_piantina_progettoOperationCompleted
            End If
            Me.InvokeAsync("elimina_piantina_progetto", New Object() {descrizione, link_piantina, link_thumb, _email, _pwd}, Me.elimina_piantina_progettoOperationCompleted, userState)
        End Sub
        
        Private Sub Onelimina_piantina_progettoOperationCompleted(ByVal arg As Object)
            If (Not (Me.elimina_piantina_progettoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent elimina_piantina_progettoCompleted(Me, New elimina_piantina_progettoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' guid_progetto comes first and the credentials after it. The returned String is passed
        ''' through, or is Nothing when the response holds no value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/elimina_progetto", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function elimina_progetto(ByVal guid_progetto As String, ByVal _email As String, ByVal _pwd As String) As String
            Dim results() As Object = Me.Invoke("elimina_progetto", New Object() {guid_progetto, _email, _pwd})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub elimina_progettoAsync(ByVal guid_progetto As String, ByVal _email As String, ByVal _pwd As String)
            Me.elimina_progettoAsync(guid_progetto, _email, _pwd, Nothing)
        End Sub
        
        Public Overloads Sub elimina_progettoAsync(ByVal guid_progetto As String, ByVal _email As String, ByVal _pwd As String, ByVal userState As Object)
            If (Me.elimina_progettoOperationCompleted Is Nothing) Then
                Me.elimina_progettoOperationCompleted = AddressOf Me.Onelimina_progettoOperationCompleted
            End If
            ' A background delete still returns at once. Its outcome, including any failure,
            ' reaches the caller only through elimina_progettoCompleted, so an unhandled event
            ' means the result is never seen.
            Me.InvokeAsync("elimina_progetto", New Object() {guid_progetto, _email, _pwd}, Me.elimina_progettoOperationCompleted, userState)
        End Sub
        
        Private Sub Onelimina_progettoOperationCompleted(ByVal arg As Object)
            If (Not (Me.elimina_progettoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent elimina_progettoCompleted(Me, New elimina_progettoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a plain String array taken from the response. It is Nothing rather than empty
        ''' when the server sends no array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/ottieni_elenco_piantine_per_cliente", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ottieni_elenco_piantine_per_cliente(ByVal _email As String, ByVal _pwd As String) As String()
            Dim results() As Object = Me.Invoke("ottieni_elenco_piantine_per_cliente", New Object() {_email, _pwd})
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub ottieni_elenco_piantine_per_clienteAsync(ByVal _email As String, ByVal _pwd As String)
            Me.ottieni_elenco_piantine_per_clienteAsync(_email, _pwd, Nothing)
        End Sub
        
        Public Overloads Sub ottieni_elenco_piantine_per_clienteAsync(ByVal _email As String, ByVal _pwd As String, ByVal userState As Object)
            If (Me.ottieni_elenco_piantine_per_clienteOperationCompleted Is Nothing) Then
                Me.ottieni_elenco_piantine_per_clienteOperationCompleted = AddressOf Me.Onottieni_elenco_piantine_per_clienteOperationCompleted
            End If
            Me.InvokeAsync("ottieni_elenco_piantine_per_cliente", New Object() {_email, _pwd}, Me.ottieni_elenco_piantine_per_clienteOperationCompleted, userState)
        End Sub
        
        Private Sub Onottieni_elenco_piantine_per_clienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.ottieni_elenco_piantine_per_clienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ottieni_elenco_piantine_per_clienteCompleted(Me, New ottieni_elenco_piantine_per_clienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a single cl_utente record built from the response, or Nothing when the response
        ''' holds no value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/Ws_Termo/ottieni_info_dettagliate_utente", RequestNamespace:="http://www.vendor.example/Ws_Termo/", ResponseNamespace:="http://www.vendor.example/Ws_Termo/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ottieni_info_dettagliate_utente(ByVal _email As String, ByVal _pwd As String) As cl_utente
            Dim results() As Object = Me.Invoke("ottieni_info_dettagliate_utente", New Object() {_email, _pwd})
            Return CType(results(0),cl_utente)
        End Function
        
        Public Overloads Sub ottieni_info_dettagliate_utenteAsync(ByVal _email As String, ByVal _pwd As String)
            Me.ottieni_info_dettagliate_utenteAsync(_email, _pwd, Nothing)
        End Sub
        
        Public Overloads Sub ottieni_info_dettagliate_utenteAsync(ByVal _email As String, ByVal _pwd As String, ByVal userState As Object)
            If (Me.ottieni_info_dettagliate_utenteOperationCompleted Is Nothing) Then
                Me.ottieni_info_dettagliate_utenteOperationCompleted = AddressOf Me.Onottieni_info_dettagliate_utenteOperationCompleted
            End If
            Me.InvokeAsync("ottieni_info_dettagliate_utente", New Object() {_email, _pwd}, Me.ottieni_info_dettagliate_utenteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This is the last completion handler. Like the others, it does nothing when no handler is
        ''' attached to its event.
        ''' </summary>
        Private Sub Onottieni_info_dettagliate_utenteOperationCompleted(ByVal arg As Object)
            If (Not (Me.ottieni_info_dettagliate_utenteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ottieni_info_dettagliate_utenteCompleted(Me, New ottieni_info_dettagliate_utenteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending call that was started with the
        ''' same userState object. That call's Completed event then reports Cancelled as True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as a local endpoint. The host must be localhost, in
        ''' any letter case, and the port must be 1024 or above. The constructor and the Url setter
        ''' use this test to decide when default credentials are switched on or dropped.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal serviceUrl As String) As Boolean
            ' Nothing and the String.Empty instance are treated as not local, and they are never
            ' parsed.
            If ((serviceUrl Is Nothing)  _
                        OrElse (serviceUrl Is String.Empty)) Then
                ' Returning false here keeps an empty address from reaching the Uri constructor
                ' below.
                Return false
            End If
            ' System.Uri throws UriFormatException for text that is not an absolute address, so a
            ' relative or malformed address passed to the constructor or the Url setter fails at
            ' this point.
            Dim wsUri As System.Uri = New System.Uri(serviceUrl)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Every other address, including a remote host on any port, is treated as not local.
            Return false
        End Function
    End Class
    
End Namespace
