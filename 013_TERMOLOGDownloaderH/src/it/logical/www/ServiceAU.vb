' Wraps a remote SOAP service in a client proxy. Each remote operation gets three members: a
' blocking method that calls Invoke and unpacks the returned object array by position, two Async
' overloads that call InvokeAsync, and a private completion method that raises a matching
' Completed event. The blocking methods copy response values back into ByRef parameters. The Async
' forms take those same values ByVal, so subscribers get results only through event arguments. The
' constructor reads the endpoint address from application settings. The Url and
' UseDefaultCredentials properties share one flag, which decides whether default credentials are
' switched off when the address moves away from a local high-numbered port. Each operation keeps
' one lazily created callback delegate per proxy instance, and every later asynchronous call of
' that operation reuses it.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace it.logical.www

    ''' <summary>
    ''' The binding name and namespace set here combine with each method's SoapDocumentMethod
    ''' attribute to form the SOAP action and the wrapped request and response elements. A method's
    ''' attribute, its parameter list and the name string passed to Invoke must stay in step, or the
    ''' call is built wrongly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceAUSoap", [Namespace]:="http://www.updates.example/WsAutoUpdate/")>  _
    Public Class ServiceAU
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Cached completion callback for RegistraAzioneAsync. It stays Nothing until the first
        ''' asynchronous call and is then reused. Every other OperationCompleted field below follows
        ''' the same rule for its own operation.
        ''' </summary>
        Private RegistraAzioneOperationCompleted As System.Threading.SendOrPostCallback

        Private RegistraAzione2OperationCompleted As System.Threading.SendOrPostCallback

        Private RegistraTempiOperationCompleted As System.Threading.SendOrPostCallback

        Private RegistraTempi2OperationCompleted As System.Threading.SendOrPostCallback

        Private RegistraStatisticheOperationCompleted As System.Threading.SendOrPostCallback

        Private RegistraStatGeneraliOperationCompleted As System.Threading.SendOrPostCallback

        Private LeggiNewsOperationCompleted As System.Threading.SendOrPostCallback

        Private LeggiFAQOperationCompleted As System.Threading.SendOrPostCallback

        Private leggiFAQNewOperationCompleted As System.Threading.SendOrPostCallback

        Private RegistraCrashOperationCompleted As System.Threading.SendOrPostCallback

        Private inviaEmailOperationCompleted As System.Threading.SendOrPostCallback

        Private LeggiPubblicitàOperationCompleted As System.Threading.SendOrPostCallback

        Private GetCodCliOperationCompleted As System.Threading.SendOrPostCallback

        Private GetCodCliNewOperationCompleted As System.Threading.SendOrPostCallback

        Private Community_AddOperationCompleted As System.Threading.SendOrPostCallback

        Private Community_GetElencoOperationCompleted As System.Threading.SendOrPostCallback

        Private Community_GetElementoOperationCompleted As System.Threading.SendOrPostCallback

        Private Community_DeleteElementoOperationCompleted As System.Threading.SendOrPostCallback

        Private incrementaTERMOLOGOperationCompleted As System.Threading.SendOrPostCallback

        Private incrementaTERMOLOG5OperationCompleted As System.Threading.SendOrPostCallback

        Private incrementaTERMOLOG6OperationCompleted As System.Threading.SendOrPostCallback

        Private incrementaTRAVILOG3OperationCompleted As System.Threading.SendOrPostCallback

        Private incrementaSCHEDULOGOperationCompleted As System.Threading.SendOrPostCallback

        Private Abilitazione_RegistraAzioneOperationCompleted As System.Threading.SendOrPostCallback

        Private Abilitazione_ScriviSuTabellaCodiciAbilitazioneOperationCompleted As System.Threading.SendOrPostCallback

        Private Abilitazione_GetCodiceAbilitazioneOperationCompleted As System.Threading.SendOrPostCallback

        Private TestProxyOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True once a caller has assigned UseDefaultCredentials through this class, or when the
        ''' constructor found a non-local endpoint. While it is False, the Url setter may turn
        ''' default credentials off by itself.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' Takes the endpoint from the settings value and picks the starting credential mode from
        ''' that address.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This goes through the shadowing Url setter below, so its local-to-remote check runs
            ' against whatever the base URL held before this assignment.
            Me.Url = My.MySettings.Default.TERMOLOG_DownloaderH_it_logical_www_ServiceAU
            ' Example: a localhost address on port 8080 takes this branch, while the same host on
            ' the default HTTP port 80 takes the Else branch.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must follow the previous line, because the shadowing UseDefaultCredentials
                ' setter has just set the flag to True. Resetting it to False marks the
                ' credentials as automatic, so a later switch of Url to a remote address turns
                ' them off again.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A remote endpoint leaves default credentials at the base class value and marks
                ' the choice as explicit, so the Url setter never changes it afterwards.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows, not Overrides, the base Url. Code that holds this proxy through a
        ''' SoapHttpClientProtocol reference calls the base property and skips the credential check
        ''' below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions are required: the old address was local, nobody set
                ' credentials explicitly, and the new address is not local. Example: moving from
                ' localhost port 8080 to a remote host turns default credentials off. Moving
                ' between two local ports, or any move after an explicit assignment, leaves them
                ' as they are.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the explicit-setting flag stays False.
                    ' Going through Me.UseDefaultCredentials would mark the value as explicit and
                    ' block later automatic changes.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The old address has to be tested before this assignment, which is why the base
                ' URL is replaced only as the last step.
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Shadows the base property for the same reason as Url: assignments made through a
        ''' base-typed reference do not mark the value as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment here, even of the value already in place, pins the credential
                ' choice against later Url changes.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' One Completed event per operation. Each is raised only from its private completion
        ''' method after the matching Async call finishes, carrying Results, Error, Cancelled and
        ''' the caller's userState.
        ''' </summary>
        Public Event RegistraAzioneCompleted As RegistraAzioneCompletedEventHandler

        Public Event RegistraAzione2Completed As RegistraAzione2CompletedEventHandler

        Public Event RegistraTempiCompleted As RegistraTempiCompletedEventHandler

        Public Event RegistraTempi2Completed As RegistraTempi2CompletedEventHandler

        Public Event RegistraStatisticheCompleted As RegistraStatisticheCompletedEventHandler

        Public Event RegistraStatGeneraliCompleted As RegistraStatGeneraliCompletedEventHandler

        Public Event LeggiNewsCompleted As LeggiNewsCompletedEventHandler

        Public Event LeggiFAQCompleted As LeggiFAQCompletedEventHandler

        Public Event leggiFAQNewCompleted As leggiFAQNewCompletedEventHandler

        Public Event RegistraCrashCompleted As RegistraCrashCompletedEventHandler

        Public Event inviaEmailCompleted As inviaEmailCompletedEventHandler

        Public Event LeggiPubblicitàCompleted As LeggiPubblicitàCompletedEventHandler

        Public Event GetCodCliCompleted As GetCodCliCompletedEventHandler

        Public Event GetCodCliNewCompleted As GetCodCliNewCompletedEventHandler

        Public Event Community_AddCompleted As Community_AddCompletedEventHandler

        Public Event Community_GetElencoCompleted As Community_GetElencoCompletedEventHandler

        Public Event Community_GetElementoCompleted As Community_GetElementoCompletedEventHandler

        Public Event Community_DeleteElementoCompleted As Community_DeleteElementoCompletedEventHandler

        Public Event incrementaTERMOLOGCompleted As incrementaTERMOLOGCompletedEventHandler

        Public Event incrementaTERMOLOG5Completed As incrementaTERMOLOG5CompletedEventHandler

        Public Event incrementaTERMOLOG6Completed As incrementaTERMOLOG6CompletedEventHandler

        Public Event incrementaTRAVILOG3Completed As incrementaTRAVILOG3CompletedEventHandler

        Public Event incrementaSCHEDULOGCompleted As incrementaSCHEDULOGCompletedEventHandler

        Public Event Abilitazione_RegistraAzioneCompleted As Abilitazione_RegistraAzioneCompletedEventHandler

        Public Event Abilitazione_ScriviSuTabellaCodiciAbilitazioneCompleted As Abilitazione_ScriviSuTabellaCodiciAbilitazioneCompletedEventHandler

        Public Event Abilitazione_GetCodiceAbilitazioneCompleted As Abilitazione_GetCodiceAbilitazioneCompletedEventHandler

        Public Event TestProxyCompleted As TestProxyCompletedEventHandler

        ''' <summary>
        ''' Blocking call that sends Codice, Esito, Azione and the current GUID. It returns the
        ''' first response value as a string and overwrites GUID with the second.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/RegistraAzione", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistraAzione(ByVal Codice As String, ByVal Esito As String, ByVal Azione As String, ByRef GUID As String) As String
            ' Invoke serializes this array by position against the method's parameter list, so its
            ' order must match the signature. The returned array holds the function result first,
            ' then the ByRef values in declaration order.
            Dim results() As Object = Me.Invoke("RegistraAzione", New Object() {Codice, Esito, Azione, GUID})
            ' Index 1 because index 0 is the function result. CType leaves GUID as Nothing if the
            ' response carried no value for it.
            GUID = CType(results(1),String)
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Convenience overload that passes Nothing as userState, so handlers cannot tell apart
        ''' several pending calls started this way.
        ''' </summary>
        Public Overloads Sub RegistraAzioneAsync(ByVal Codice As String, ByVal Esito As String, ByVal Azione As String, ByVal GUID As String)
            Me.RegistraAzioneAsync(Codice, Esito, Azione, GUID, Nothing)
        End Sub

        ''' <summary>
        ''' Starts the call without blocking. GUID is ByVal here, so any updated value reaches the
        ''' caller only through the RegistraAzioneCompleted event arguments.
        ''' </summary>
        Public Overloads Sub RegistraAzioneAsync(ByVal Codice As String, ByVal Esito As String, ByVal Azione As String, ByVal GUID As String, ByVal userState As Object)
            ' Creates the delegate once per proxy and reuses it, so repeated Async calls do not
            ' allocate a new callback each time.
            If (Me.RegistraAzioneOperationCompleted Is Nothing) Then
                Me.RegistraAzioneOperationCompleted = AddressOf Me.OnRegistraAzioneOperationCompleted
            End If
            ' The base class calls the cached callback when the request completes, fails or is
            ' cancelled, passing an InvokeCompletedEventArgs as the argument.
            Me.InvokeAsync("RegistraAzione", New Object() {Codice, Esito, Azione, GUID}, Me.RegistraAzioneOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Turns the base completion data into the operation-specific event arguments.
        ''' </summary>
        Private Sub OnRegistraAzioneOperationCompleted(ByVal arg As Object)
            ' RegistraAzioneCompletedEvent is the hidden delegate field Visual Basic creates for
            ' the event. Testing it skips the cast and the allocation when nobody has subscribed.
            If (Not (Me.RegistraAzioneCompletedEvent) Is Nothing) Then
                ' The cast holds because this method is reached only as the callback handed to
                ' InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled travel alongside Results, so a handler learns about failed
                ' or cancelled calls through this same event.
                RaiseEvent RegistraAzioneCompleted(Me, New RegistraAzioneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same exchange as RegistraAzione with an extra Versione value. GUID still comes back at
        ''' index 1 and the string result at index 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/RegistraAzione2", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistraAzione2(ByVal Codice As String, ByVal Esito As String, ByVal Azione As String, ByRef GUID As String, ByVal Versione As String) As String
            ' Versione is sent after GUID, matching the parameter order of the signature rather
            ' than the order of the response.
            Dim results() As Object = Me.Invoke("RegistraAzione2", New Object() {Codice, Esito, Azione, GUID, Versione})
            GUID = CType(results(1),String)
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub RegistraAzione2Async(ByVal Codice As String, ByVal Esito As String, ByVal Azione As String, ByVal GUID As String, ByVal Versione As String)
            Me.RegistraAzione2Async(Codice, Esito, Azione, GUID, Versione, Nothing)
        End Sub

        ''' <summary>
        ''' Uses its own callback field and event, separate from RegistraAzioneAsync, so subscribers
        ''' of one operation never see completions of the other.
        ''' </summary>
        Public Overloads Sub RegistraAzione2Async(ByVal Codice As String, ByVal Esito As String, ByVal Azione As String, ByVal GUID As String, ByVal Versione As String, ByVal userState As Object)
            ' One-time creation of this operation's callback.
            If (Me.RegistraAzione2OperationCompleted Is Nothing) Then
                Me.RegistraAzione2OperationCompleted = AddressOf Me.OnRegistraAzione2OperationCompleted
            End If
            ' The request array mirrors the blocking method's parameter order, including the GUID
            ' value that the blocking form would overwrite.
            Me.InvokeAsync("RegistraAzione2", New Object() {Codice, Esito, Azione, GUID, Versione}, Me.RegistraAzione2OperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises RegistraAzione2Completed only when at least one handler is attached.
        ''' </summary>
        Private Sub OnRegistraAzione2OperationCompleted(ByVal arg As Object)
            If (Not (Me.RegistraAzione2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event argument type receives the raw results array and exposes its entries
                ' to handlers.
                RaiseEvent RegistraAzione2Completed(Me, New RegistraAzione2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends seven values: a GUID string, four Long timing values, a Single size and Codice.
        ''' The response value is returned untyped as Object, so the caller must cast it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/RegistraTempi", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistraTempi(ByVal GUID As String, ByVal Ttot As Long, ByVal Tmedio As Long, ByVal TMax As Long, ByVal TMin As Long, ByVal MByte As Single, ByVal Codice As String) As Object
            ' With no ByRef parameters, only results(0) is read from the response.
            Dim results() As Object = Me.Invoke("RegistraTempi", New Object() {GUID, Ttot, Tmedio, TMax, TMin, MByte, Codice})
            ' Returned without CType, unlike the string-returning operations.
            Return results(0)
        End Function

        ''' <summary>
        ''' Forwards all seven values with Nothing as userState.
        ''' </summary>
        Public Overloads Sub RegistraTempiAsync(ByVal GUID As String, ByVal Ttot As Long, ByVal Tmedio As Long, ByVal TMax As Long, ByVal TMin As Long, ByVal MByte As Single, ByVal Codice As String)
            Me.RegistraTempiAsync(GUID, Ttot, Tmedio, TMax, TMin, MByte, Codice, Nothing)
        End Sub

        ''' <summary>
        ''' The timing values are boxed into the Object array. Their Long and Single types are what
        ''' the serializer writes, so changing a parameter type changes the request.
        ''' </summary>
        Public Overloads Sub RegistraTempiAsync(ByVal GUID As String, ByVal Ttot As Long, ByVal Tmedio As Long, ByVal TMax As Long, ByVal TMin As Long, ByVal MByte As Single, ByVal Codice As String, ByVal userState As Object)
            ' Lazy creation of the RegistraTempi callback.
            If (Me.RegistraTempiOperationCompleted Is Nothing) Then
                Me.RegistraTempiOperationCompleted = AddressOf Me.OnRegistraTempiOperationCompleted
            End If
            Me.InvokeAsync("RegistraTempi", New Object() {GUID, Ttot, Tmedio, TMax, TMin, MByte, Codice}, Me.RegistraTempiOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for RegistraTempi. It follows the same subscriber check and argument
        ''' forwarding as the other operations.
        ''' </summary>
        Private Sub OnRegistraTempiOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegistraTempiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegistraTempiCompleted(Me, New RegistraTempiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' RegistraTempi plus Versione as the eighth request element. Result handling is identical:
        ''' results(0) comes back as Object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/RegistraTempi2", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistraTempi2(ByVal GUID As String, ByVal Ttot As Long, ByVal Tmedio As Long, ByVal TMax As Long, ByVal TMin As Long, ByVal MByte As Single, ByVal Codice As String, ByVal Versione As String) As Object
            ' Versione goes last, after Codice, as in the signature.
            Dim results() As Object = Me.Invoke("RegistraTempi2", New Object() {GUID, Ttot, Tmedio, TMax, TMin, MByte, Codice, Versione})
            Return results(0)
        End Function

        ''' <summary>
        ''' Passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub RegistraTempi2Async(ByVal GUID As String, ByVal Ttot As Long, ByVal Tmedio As Long, ByVal TMax As Long, ByVal TMin As Long, ByVal MByte As Single, ByVal Codice As String, ByVal Versione As String)
            Me.RegistraTempi2Async(GUID, Ttot, Tmedio, TMax, TMin, MByte, Codice, Versione, Nothing)
        End Sub

        ''' <summary>
        ''' Eight values plus userState. Their order must match RegistraTempi2 exactly, because
        ''' InvokeAsync resolves them against that method.
        ''' </summary>
        Public Overloads Sub RegistraTempi2Async(ByVal GUID As String, ByVal Ttot As Long, ByVal Tmedio As Long, ByVal TMax As Long, ByVal TMin As Long, ByVal MByte As Single, ByVal Codice As String, ByVal Versione As String, ByVal userState As Object)
            If (Me.RegistraTempi2OperationCompleted Is Nothing) Then
                Me.RegistraTempi2OperationCompleted = AddressOf Me.OnRegistraTempi2OperationCompleted
            End If
            Me.InvokeAsync("RegistraTempi2", New Object() {GUID, Ttot, Tmedio, TMax, TMin, MByte, Codice, Versione}, Me.RegistraTempi2OperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for RegistraTempi2.
        ''' </summary>
        Private Sub OnRegistraTempi2OperationCompleted(ByVal arg As Object)
            If (Not (Me.RegistraTempi2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegistraTempi2Completed(Me, New RegistraTempi2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Two strings in and one string out, with no ByRef values to copy back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/RegistraStatistiche", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistraStatistiche(ByVal Codice As String, ByVal Statistiche As String) As String
            ' The request carries Codice first, then Statistiche.
            Dim results() As Object = Me.Invoke("RegistraStatistiche", New Object() {Codice, Statistiche})
            ' A missing response value gives Nothing, not an empty string.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Nothing is used as userState.
        ''' </summary>
        Public Overloads Sub RegistraStatisticheAsync(ByVal Codice As String, ByVal Statistiche As String)
            Me.RegistraStatisticheAsync(Codice, Statistiche, Nothing)
        End Sub

        ''' <summary>
        ''' Reuses the cached callback once it exists.
        ''' </summary>
        Public Overloads Sub RegistraStatisticheAsync(ByVal Codice As String, ByVal Statistiche As String, ByVal userState As Object)
            If (Me.RegistraStatisticheOperationCompleted Is Nothing) Then
                Me.RegistraStatisticheOperationCompleted = AddressOf Me.OnRegistraStatisticheOperationCompleted
            End If
            Me.InvokeAsync("RegistraStatistiche", New Object() {Codice, Statistiche}, Me.RegistraStatisticheOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for RegistraStatistiche.
        ''' </summary>
        Private Sub OnRegistraStatisticheOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegistraStatisticheCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegistraStatisticheCompleted(Me, New RegistraStatisticheCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends a single string and returns the string reply taken from results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/RegistraStatGenerali", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistraStatGenerali(ByVal StringaStat As String) As String
            ' One-element request array for the single parameter.
            Dim results() As Object = Me.Invoke("RegistraStatGenerali", New Object() {StringaStat})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub RegistraStatGeneraliAsync(ByVal StringaStat As String)
            Me.RegistraStatGeneraliAsync(StringaStat, Nothing)
        End Sub

        ''' <summary>
        ''' Starts RegistraStatGenerali asynchronously. The reply arrives through
        ''' RegistraStatGeneraliCompleted.
        ''' </summary>
        Public Overloads Sub RegistraStatGeneraliAsync(ByVal StringaStat As String, ByVal userState As Object)
            If (Me.RegistraStatGeneraliOperationCompleted Is Nothing) Then
                Me.RegistraStatGeneraliOperationCompleted = AddressOf Me.OnRegistraStatGeneraliOperationCompleted
            End If
            Me.InvokeAsync("RegistraStatGenerali", New Object() {StringaStat}, Me.RegistraStatGeneraliOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for RegistraStatGenerali.
        ''' </summary>
        Private Sub OnRegistraStatGeneraliOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegistraStatGeneraliCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegistraStatGeneraliCompleted(Me, New RegistraStatGeneraliCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sub with two ByRef arrays. The current arrays are sent with the request, then both are
        ''' replaced by the response arrays.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/LeggiNews", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub LeggiNews(ByVal numero As Integer, ByVal pagina As Integer, ByRef listaTitoli() As String, ByRef ListaTesto() As String)
            ' Whatever the caller put in listaTitoli and ListaTesto, Nothing included, is
            ' serialized into the request too.
            Dim results() As Object = Me.Invoke("LeggiNews", New Object() {numero, pagina, listaTitoli, ListaTesto})
            ' Index 0, because a Sub has no return value ahead of the ByRef outputs; the texts
            ' follow at index 1.
            listaTitoli = CType(results(0),String())
            ' The two arrays are matched only by position; nothing here checks that they have the
            ' same length.
            ListaTesto = CType(results(1),String())
        End Sub

        ''' <summary>
        ''' The Async form takes the arrays ByVal. The replacement arrays arrive only via
        ''' LeggiNewsCompleted.
        ''' </summary>
        Public Overloads Sub LeggiNewsAsync(ByVal numero As Integer, ByVal pagina As Integer, ByVal listaTitoli() As String, ByVal ListaTesto() As String)
            Me.LeggiNewsAsync(numero, pagina, listaTitoli, ListaTesto, Nothing)
        End Sub

        ''' <summary>
        ''' Sends numero, pagina and both arrays in signature order.
        ''' </summary>
        Public Overloads Sub LeggiNewsAsync(ByVal numero As Integer, ByVal pagina As Integer, ByVal listaTitoli() As String, ByVal ListaTesto() As String, ByVal userState As Object)
            If (Me.LeggiNewsOperationCompleted Is Nothing) Then
                Me.LeggiNewsOperationCompleted = AddressOf Me.OnLeggiNewsOperationCompleted
            End If
            Me.InvokeAsync("LeggiNews", New Object() {numero, pagina, listaTitoli, ListaTesto}, Me.LeggiNewsOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for LeggiNews.
        ''' </summary>
        Private Sub OnLeggiNewsOperationCompleted(ByVal arg As Object)
            If (Not (Me.LeggiNewsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LeggiNewsCompleted(Me, New LeggiNewsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Like LeggiNews with an extra gruppo string. Questions come back at index 0 and answers
        ''' at index 1.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/LeggiFAQ", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub LeggiFAQ(ByVal numero As Integer, ByVal pagina As Integer, ByVal gruppo As String, ByRef listaDomande() As String, ByRef ListaRisposte() As String)
            ' gruppo sits between pagina and the ByRef arrays, as in the signature.
            Dim results() As Object = Me.Invoke("LeggiFAQ", New Object() {numero, pagina, gruppo, listaDomande, ListaRisposte})
            listaDomande = CType(results(0),String())
            ' Replaces the caller's ListaRisposte reference rather than filling the existing
            ' array.
            ListaRisposte = CType(results(1),String())
        End Sub

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub LeggiFAQAsync(ByVal numero As Integer, ByVal pagina As Integer, ByVal gruppo As String, ByVal listaDomande() As String, ByVal ListaRisposte() As String)
            Me.LeggiFAQAsync(numero, pagina, gruppo, listaDomande, ListaRisposte, Nothing)
        End Sub

        ''' <summary>
        ''' The arrays passed here are only request content; they are not updated when the call
        ''' completes.
        ''' </summary>
        Public Overloads Sub LeggiFAQAsync(ByVal numero As Integer, ByVal pagina As Integer, ByVal gruppo As String, ByVal listaDomande() As String, ByVal ListaRisposte() As String, ByVal userState As Object)
            If (Me.LeggiFAQOperationCompleted Is Nothing) Then
                Me.LeggiFAQOperationCompleted = AddressOf Me.OnLeggiFAQOperationCompleted
            End If
            Me.InvokeAsync("LeggiFAQ", New Object() {numero, pagina, gruppo, listaDomande, ListaRisposte}, Me.LeggiFAQOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for LeggiFAQ.
        ''' </summary>
        Private Sub OnLeggiFAQOperationCompleted(ByVal arg As Object)
            If (Not (Me.LeggiFAQCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LeggiFAQCompleted(Me, New LeggiFAQCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Three ByRef arrays come back: Integer numbers at index 0, questions at 1 and answers at
        ''' 2.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/leggiFAQNew", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub leggiFAQNew(ByVal numero As Integer, ByVal pagina As Integer, ByVal gruppo As String, ByRef ListaNumeri() As Integer, ByRef listaDomande() As String, ByRef ListaRisposte() As String)
            ' All three arrays are sent in the request as well as received.
            Dim results() As Object = Me.Invoke("leggiFAQNew", New Object() {numero, pagina, gruppo, ListaNumeri, listaDomande, ListaRisposte})
            ' CType to Integer() needs the deserialized value to be an Integer array or Nothing;
            ' any other type throws InvalidCastException.
            ListaNumeri = CType(results(0),Integer())
            listaDomande = CType(results(1),String())
            ' The three arrays are read as parallel lists by position only.
            ListaRisposte = CType(results(2),String())
        End Sub

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub leggiFAQNewAsync(ByVal numero As Integer, ByVal pagina As Integer, ByVal gruppo As String, ByVal ListaNumeri() As Integer, ByVal listaDomande() As String, ByVal ListaRisposte() As String)
            Me.leggiFAQNewAsync(numero, pagina, gruppo, ListaNumeri, listaDomande, ListaRisposte, Nothing)
        End Sub

        ''' <summary>
        ''' Lazily binds the callback, then starts leggiFAQNew with the six request values.
        ''' </summary>
        Public Overloads Sub leggiFAQNewAsync(ByVal numero As Integer, ByVal pagina As Integer, ByVal gruppo As String, ByVal ListaNumeri() As Integer, ByVal listaDomande() As String, ByVal ListaRisposte() As String, ByVal userState As Object)
            If (Me.leggiFAQNewOperationCompleted Is Nothing) Then
                Me.leggiFAQNewOperationCompleted = AddressOf Me.OnleggiFAQNewOperationCompleted
            End If
            Me.InvokeAsync("leggiFAQNew", New Object() {numero, pagina, gruppo, ListaNumeri, listaDomande, ListaRisposte}, Me.leggiFAQNewOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for leggiFAQNew.
        ''' </summary>
        Private Sub OnleggiFAQNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.leggiFAQNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent leggiFAQNewCompleted(Me, New leggiFAQNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Invoke's returned array is discarded because the operation has neither a return value
        ''' nor ByRef parameters. Failures still surface as exceptions from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/RegistraCrash", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RegistraCrash(ByVal programma As String, ByVal CodiceCliente As Integer, ByVal Azione As String, ByVal Errore As String, ByVal StackTrace As String)
            ' CodiceCliente is sent as an Integer here.
            Me.Invoke("RegistraCrash", New Object() {programma, CodiceCliente, Azione, Errore, StackTrace})
        End Sub

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub RegistraCrashAsync(ByVal programma As String, ByVal CodiceCliente As Integer, ByVal Azione As String, ByVal Errore As String, ByVal StackTrace As String)
            Me.RegistraCrashAsync(programma, CodiceCliente, Azione, Errore, StackTrace, Nothing)
        End Sub

        ''' <summary>
        ''' Starts RegistraCrash without blocking; completion is reported through
        ''' RegistraCrashCompleted.
        ''' </summary>
        Public Overloads Sub RegistraCrashAsync(ByVal programma As String, ByVal CodiceCliente As Integer, ByVal Azione As String, ByVal Errore As String, ByVal StackTrace As String, ByVal userState As Object)
            If (Me.RegistraCrashOperationCompleted Is Nothing) Then
                Me.RegistraCrashOperationCompleted = AddressOf Me.OnRegistraCrashOperationCompleted
            End If
            Me.InvokeAsync("RegistraCrash", New Object() {programma, CodiceCliente, Azione, Errore, StackTrace}, Me.RegistraCrashOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for RegistraCrash.
        ''' </summary>
        Private Sub OnRegistraCrashOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegistraCrashCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With nothing to return, the plain AsyncCompletedEventArgs carries only Error,
                ' Cancelled and userState, and the base Results are dropped.
                RaiseEvent RegistraCrashCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends three strings and returns nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/inviaEmail", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub inviaEmail(ByVal indirizzo As String, ByVal oggetto As String, ByVal testo As String)
            ' The result array is ignored, as for RegistraCrash.
            Me.Invoke("inviaEmail", New Object() {indirizzo, oggetto, testo})
        End Sub

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub inviaEmailAsync(ByVal indirizzo As String, ByVal oggetto As String, ByVal testo As String)
            Me.inviaEmailAsync(indirizzo, oggetto, testo, Nothing)
        End Sub

        ''' <summary>
        ''' Starts inviaEmail asynchronously.
        ''' </summary>
        Public Overloads Sub inviaEmailAsync(ByVal indirizzo As String, ByVal oggetto As String, ByVal testo As String, ByVal userState As Object)
            If (Me.inviaEmailOperationCompleted Is Nothing) Then
                Me.inviaEmailOperationCompleted = AddressOf Me.OninviaEmailOperationCompleted
            End If
            Me.InvokeAsync("inviaEmail", New Object() {indirizzo, oggetto, testo}, Me.inviaEmailOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for inviaEmail.
        ''' </summary>
        Private Sub OninviaEmailOperationCompleted(ByVal arg As Object)
            If (Not (Me.inviaEmailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Uses AsyncCompletedEventArgs without results, like the other operations that
                ' have no reply.
                RaiseEvent inviaEmailCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends CodiceCliente plus the current values of five ByRef strings, then overwrites all
        ''' five from results 0 through 4 in declaration order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/LeggiPubblicità", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub LeggiPubblicità(ByVal CodiceCliente As Integer, ByRef Titolo As String, ByRef Testo As String, ByRef Link As String, ByRef TestoLink As String, ByRef linkImmagine As String)
            ' The five ByRef strings travel in the request as well, so their prior contents are
            ' serialized.
            Dim results() As Object = Me.Invoke("LeggiPubblicità", New Object() {CodiceCliente, Titolo, Testo, Link, TestoLink, linkImmagine})
            ' Index 0 is Titolo because a Sub has no function result in front.
            Titolo = CType(results(0),String)
            Testo = CType(results(1),String)
            Link = CType(results(2),String)
            TestoLink = CType(results(3),String)
            ' The last output, linkImmagine, is at index 4; reordering the ByRef parameters would
            ' shift every index.
            linkImmagine = CType(results(4),String)
        End Sub

        ''' <summary>
        ''' The five strings are ByVal here, so the Async call cannot update the caller's variables.
        ''' </summary>
        Public Overloads Sub LeggiPubblicitàAsync(ByVal CodiceCliente As Integer, ByVal Titolo As String, ByVal Testo As String, ByVal Link As String, ByVal TestoLink As String, ByVal linkImmagine As String)
            Me.LeggiPubblicitàAsync(CodiceCliente, Titolo, Testo, Link, TestoLink, linkImmagine, Nothing)
        End Sub

        ''' <summary>
        ''' Lazily binds the callback and starts LeggiPubblicità.
        ''' </summary>
        Public Overloads Sub LeggiPubblicitàAsync(ByVal CodiceCliente As Integer, ByVal Titolo As String, ByVal Testo As String, ByVal Link As String, ByVal TestoLink As String, ByVal linkImmagine As String, ByVal userState As Object)
            If (Me.LeggiPubblicitàOperationCompleted Is Nothing) Then
                Me.LeggiPubblicitàOperationCompleted = AddressOf Me.OnLeggiPubblicitàOperationCompleted
            End If
            Me.InvokeAsync("LeggiPubblicità", New Object() {CodiceCliente, Titolo, Testo, Link, TestoLink, linkImmagine}, Me.LeggiPubblicitàOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for LeggiPubblicità.
        ''' </summary>
        Private Sub OnLeggiPubblicitàOperationCompleted(ByVal arg As Object)
            If (Not (Me.LeggiPubblicitàCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LeggiPubblicitàCompleted(Me, New LeggiPubblicitàCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Stringa is both sent and then overwritten from results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/GetCodCli", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub GetCodCli(ByVal CodiceCliente As String, ByRef Stringa As String)
            ' The current Stringa value is part of the request.
            Dim results() As Object = Me.Invoke("GetCodCli", New Object() {CodiceCliente, Stringa})
            Stringa = CType(results(0),String)
        End Sub

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetCodCliAsync(ByVal CodiceCliente As String, ByVal Stringa As String)
            Me.GetCodCliAsync(CodiceCliente, Stringa, Nothing)
        End Sub

        ''' <summary>
        ''' Starts GetCodCli; the new Stringa is available only in the event arguments.
        ''' </summary>
        Public Overloads Sub GetCodCliAsync(ByVal CodiceCliente As String, ByVal Stringa As String, ByVal userState As Object)
            If (Me.GetCodCliOperationCompleted Is Nothing) Then
                Me.GetCodCliOperationCompleted = AddressOf Me.OnGetCodCliOperationCompleted
            End If
            Me.InvokeAsync("GetCodCli", New Object() {CodiceCliente, Stringa}, Me.GetCodCliOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for GetCodCli.
        ''' </summary>
        Private Sub OnGetCodCliOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCodCliCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCodCliCompleted(Me, New GetCodCliCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Like GetCodCli with a pacchetto value of type e_pacchetto appended as the third request
        ''' element. Only Stringa comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/GetCodCliNew", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub GetCodCliNew(ByVal CodiceCliente As String, ByRef Stringa As String, ByVal pacchetto As e_pacchetto)
            ' Stringa stays in the second slot even though pacchetto follows it, because the array
            ' mirrors the signature order.
            Dim results() As Object = Me.Invoke("GetCodCliNew", New Object() {CodiceCliente, Stringa, pacchetto})
            ' results(0) is Stringa, since a Sub has no function result in front.
            Stringa = CType(results(0),String)
        End Sub

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetCodCliNewAsync(ByVal CodiceCliente As String, ByVal Stringa As String, ByVal pacchetto As e_pacchetto)
            Me.GetCodCliNewAsync(CodiceCliente, Stringa, pacchetto, Nothing)
        End Sub

        ''' <summary>
        ''' Starts GetCodCliNew with the pacchetto value boxed into the request array.
        ''' </summary>
        Public Overloads Sub GetCodCliNewAsync(ByVal CodiceCliente As String, ByVal Stringa As String, ByVal pacchetto As e_pacchetto, ByVal userState As Object)
            If (Me.GetCodCliNewOperationCompleted Is Nothing) Then
                Me.GetCodCliNewOperationCompleted = AddressOf Me.OnGetCodCliNewOperationCompleted
            End If
            Me.InvokeAsync("GetCodCliNew", New Object() {CodiceCliente, Stringa, pacchetto}, Me.GetCodCliNewOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for GetCodCliNew.
        ''' </summary>
        Private Sub OnGetCodCliNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCodCliNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCodCliNewCompleted(Me, New GetCodCliNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends six values, two of them Booleans, and returns the string from results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/Community_Add", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Community_Add(ByVal descrizione As String, ByVal contenuto As String, ByVal username As String, ByVal password As String, ByVal pubblico As Boolean, ByVal mostrami As Boolean) As String
            ' The order descrizione, contenuto, username, password, pubblico, mostrami must match
            ' the signature.
            Dim results() As Object = Me.Invoke("Community_Add", New Object() {descrizione, contenuto, username, password, pubblico, mostrami})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Community_AddAsync(ByVal descrizione As String, ByVal contenuto As String, ByVal username As String, ByVal password As String, ByVal pubblico As Boolean, ByVal mostrami As Boolean)
            Me.Community_AddAsync(descrizione, contenuto, username, password, pubblico, mostrami, Nothing)
        End Sub

        ''' <summary>
        ''' Starts Community_Add; the reply string arrives through Community_AddCompleted.
        ''' </summary>
        Public Overloads Sub Community_AddAsync(ByVal descrizione As String, ByVal contenuto As String, ByVal username As String, ByVal password As String, ByVal pubblico As Boolean, ByVal mostrami As Boolean, ByVal userState As Object)
            If (Me.Community_AddOperationCompleted Is Nothing) Then
                Me.Community_AddOperationCompleted = AddressOf Me.OnCommunity_AddOperationCompleted
            End If
            Me.InvokeAsync("Community_Add", New Object() {descrizione, contenuto, username, password, pubblico, mostrami}, Me.Community_AddOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for Community_Add.
        ''' </summary>
        Private Sub OnCommunity_AddOperationCompleted(ByVal arg As Object)
            If (Not (Me.Community_AddCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Community_AddCompleted(Me, New Community_AddCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The XmlArrayItem attribute with IsNullable False on the return type tells the XML
        ''' serializer how to map the items of the returned ElementoCommunity array. The whole array
        ''' is cast from results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/Community_GetElenco", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Community_GetElenco(ByVal username As String, ByVal password As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ElementoCommunity()
            ' Sends only the username and password pair.
            Dim results() As Object = Me.Invoke("Community_GetElenco", New Object() {username, password})
            ' When results(0) is Nothing the cast returns Nothing, so callers should test for
            ' Nothing before looping.
            Return CType(results(0),ElementoCommunity())
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Community_GetElencoAsync(ByVal username As String, ByVal password As String)
            Me.Community_GetElencoAsync(username, password, Nothing)
        End Sub

        ''' <summary>
        ''' Starts Community_GetElenco asynchronously.
        ''' </summary>
        Public Overloads Sub Community_GetElencoAsync(ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.Community_GetElencoOperationCompleted Is Nothing) Then
                Me.Community_GetElencoOperationCompleted = AddressOf Me.OnCommunity_GetElencoOperationCompleted
            End If
            Me.InvokeAsync("Community_GetElenco", New Object() {username, password}, Me.Community_GetElencoOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for Community_GetElenco.
        ''' </summary>
        Private Sub OnCommunity_GetElencoOperationCompleted(ByVal arg As Object)
            If (Not (Me.Community_GetElencoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Community_GetElencoCompleted(Me, New Community_GetElencoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends the same username and password pair plus an Integer idElemento. A single
        ''' ElementoCommunity comes back from results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/Community_GetElemento", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Community_GetElemento(ByVal username As String, ByVal password As String, ByVal idElemento As Integer) As ElementoCommunity
            ' idElemento is boxed as an Integer after the two strings.
            Dim results() As Object = Me.Invoke("Community_GetElemento", New Object() {username, password, idElemento})
            Return CType(results(0),ElementoCommunity)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Community_GetElementoAsync(ByVal username As String, ByVal password As String, ByVal idElemento As Integer)
            Me.Community_GetElementoAsync(username, password, idElemento, Nothing)
        End Sub

        ''' <summary>
        ''' Starts Community_GetElemento asynchronously.
        ''' </summary>
        Public Overloads Sub Community_GetElementoAsync(ByVal username As String, ByVal password As String, ByVal idElemento As Integer, ByVal userState As Object)
            If (Me.Community_GetElementoOperationCompleted Is Nothing) Then
                Me.Community_GetElementoOperationCompleted = AddressOf Me.OnCommunity_GetElementoOperationCompleted
            End If
            Me.InvokeAsync("Community_GetElemento", New Object() {username, password, idElemento}, Me.Community_GetElementoOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for Community_GetElemento.
        ''' </summary>
        Private Sub OnCommunity_GetElementoOperationCompleted(ByVal arg As Object)
            If (Not (Me.Community_GetElementoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Community_GetElementoCompleted(Me, New Community_GetElementoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Returns the service's string reply for the deletion, taken from results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/Community_DeleteElemento", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Community_DeleteElemento(ByVal username As String, ByVal password As String, ByVal idElemento As Integer) As String
            ' Same three request values as Community_GetElemento, sent under a different operation
            ' name.
            Dim results() As Object = Me.Invoke("Community_DeleteElemento", New Object() {username, password, idElemento})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Community_DeleteElementoAsync(ByVal username As String, ByVal password As String, ByVal idElemento As Integer)
            Me.Community_DeleteElementoAsync(username, password, idElemento, Nothing)
        End Sub

        ''' <summary>
        ''' Starts Community_DeleteElemento asynchronously.
        ''' </summary>
        Public Overloads Sub Community_DeleteElementoAsync(ByVal username As String, ByVal password As String, ByVal idElemento As Integer, ByVal userState As Object)
            If (Me.Community_DeleteElementoOperationCompleted Is Nothing) Then
                Me.Community_DeleteElementoOperationCompleted = AddressOf Me.OnCommunity_DeleteElementoOperationCompleted
            End If
            Me.InvokeAsync("Community_DeleteElemento", New Object() {username, password, idElemento}, Me.Community_DeleteElementoOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for Community_DeleteElemento.
        ''' </summary>
        Private Sub OnCommunity_DeleteElementoOperationCompleted(ByVal arg As Object)
            If (Not (Me.Community_DeleteElementoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Community_DeleteElementoCompleted(Me, New Community_DeleteElementoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The five incrementa operations below share one shape: an Integer codicecliente and a
        ''' string codiceAbilitazione go in, and a string comes out. Only the operation name in the
        ''' attribute and in the Invoke call differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/incrementaTERMOLOG", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTERMOLOG(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            ' The string literal must equal this method's name, because the base Invoke looks the
            ' method up by that name to read its SOAP attributes.
            Dim results() As Object = Me.Invoke("incrementaTERMOLOG", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub incrementaTERMOLOGAsync(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTERMOLOGAsync(codicecliente, codiceAbilitazione, Nothing)
        End Sub

        ''' <summary>
        ''' Starts incrementaTERMOLOG asynchronously.
        ''' </summary>
        Public Overloads Sub incrementaTERMOLOGAsync(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTERMOLOGOperationCompleted Is Nothing) Then
                Me.incrementaTERMOLOGOperationCompleted = AddressOf Me.OnincrementaTERMOLOGOperationCompleted
            End If
            Me.InvokeAsync("incrementaTERMOLOG", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTERMOLOGOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for incrementaTERMOLOG.
        ''' </summary>
        Private Sub OnincrementaTERMOLOGOperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTERMOLOGCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTERMOLOGCompleted(Me, New incrementaTERMOLOGCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same shape as incrementaTERMOLOG, sent under its own operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/incrementaTERMOLOG5", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTERMOLOG5(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            ' The name literal here ends in 5, matching the method name.
            Dim results() As Object = Me.Invoke("incrementaTERMOLOG5", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub incrementaTERMOLOG5Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTERMOLOG5Async(codicecliente, codiceAbilitazione, Nothing)
        End Sub

        ''' <summary>
        ''' Starts incrementaTERMOLOG5 asynchronously.
        ''' </summary>
        Public Overloads Sub incrementaTERMOLOG5Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTERMOLOG5OperationCompleted Is Nothing) Then
                Me.incrementaTERMOLOG5OperationCompleted = AddressOf Me.OnincrementaTERMOLOG5OperationCompleted
            End If
            Me.InvokeAsync("incrementaTERMOLOG5", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTERMOLOG5OperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for incrementaTERMOLOG5.
        ''' </summary>
        Private Sub OnincrementaTERMOLOG5OperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTERMOLOG5CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTERMOLOG5Completed(Me, New incrementaTERMOLOG5CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same shape again, under the incrementaTERMOLOG6 operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/incrementaTERMOLOG6", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTERMOLOG6(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            ' The name literal must stay identical to the method name.
            Dim results() As Object = Me.Invoke("incrementaTERMOLOG6", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub incrementaTERMOLOG6Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTERMOLOG6Async(codicecliente, codiceAbilitazione, Nothing)
        End Sub

        ''' <summary>
        ''' Starts incrementaTERMOLOG6 asynchronously.
        ''' </summary>
        Public Overloads Sub incrementaTERMOLOG6Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTERMOLOG6OperationCompleted Is Nothing) Then
                Me.incrementaTERMOLOG6OperationCompleted = AddressOf Me.OnincrementaTERMOLOG6OperationCompleted
            End If
            Me.InvokeAsync("incrementaTERMOLOG6", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTERMOLOG6OperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for incrementaTERMOLOG6.
        ''' </summary>
        Private Sub OnincrementaTERMOLOG6OperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTERMOLOG6CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTERMOLOG6Completed(Me, New incrementaTERMOLOG6CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same two-value request and string reply, under the incrementaTRAVILOG3 operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/incrementaTRAVILOG3", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTRAVILOG3(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            ' The name literal must stay identical to the method name.
            Dim results() As Object = Me.Invoke("incrementaTRAVILOG3", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub incrementaTRAVILOG3Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTRAVILOG3Async(codicecliente, codiceAbilitazione, Nothing)
        End Sub

        ''' <summary>
        ''' Starts incrementaTRAVILOG3 asynchronously.
        ''' </summary>
        Public Overloads Sub incrementaTRAVILOG3Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTRAVILOG3OperationCompleted Is Nothing) Then
                Me.incrementaTRAVILOG3OperationCompleted = AddressOf Me.OnincrementaTRAVILOG3OperationCompleted
            End If
            Me.InvokeAsync("incrementaTRAVILOG3", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTRAVILOG3OperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for incrementaTRAVILOG3.
        ''' </summary>
        Private Sub OnincrementaTRAVILOG3OperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTRAVILOG3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTRAVILOG3Completed(Me, New incrementaTRAVILOG3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Last of the five incrementa operations, with the same request and reply shape.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/incrementaSCHEDULOG", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaSCHEDULOG(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            ' The name literal must stay identical to the method name.
            Dim results() As Object = Me.Invoke("incrementaSCHEDULOG", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub incrementaSCHEDULOGAsync(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaSCHEDULOGAsync(codicecliente, codiceAbilitazione, Nothing)
        End Sub

        ''' <summary>
        ''' Starts incrementaSCHEDULOG asynchronously.
        ''' </summary>
        Public Overloads Sub incrementaSCHEDULOGAsync(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaSCHEDULOGOperationCompleted Is Nothing) Then
                Me.incrementaSCHEDULOGOperationCompleted = AddressOf Me.OnincrementaSCHEDULOGOperationCompleted
            End If
            Me.InvokeAsync("incrementaSCHEDULOG", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaSCHEDULOGOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for incrementaSCHEDULOG.
        ''' </summary>
        Private Sub OnincrementaSCHEDULOGOperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaSCHEDULOGCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaSCHEDULOGCompleted(Me, New incrementaSCHEDULOGCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends six values in signature order, two Integers among four strings, and returns
        ''' results(0) as the string reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/Abilitazione_RegistraAzione", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Abilitazione_RegistraAzione(ByVal programma As String, ByVal versione As String, ByVal numeroserie As Integer, ByVal codicecliente As Integer, ByVal codiceabilitazione As String, ByVal codicehw As String) As String
            ' numeroserie and codicecliente are boxed as Integers; the rest are strings.
            Dim results() As Object = Me.Invoke("Abilitazione_RegistraAzione", New Object() {programma, versione, numeroserie, codicecliente, codiceabilitazione, codicehw})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Abilitazione_RegistraAzioneAsync(ByVal programma As String, ByVal versione As String, ByVal numeroserie As Integer, ByVal codicecliente As Integer, ByVal codiceabilitazione As String, ByVal codicehw As String)
            Me.Abilitazione_RegistraAzioneAsync(programma, versione, numeroserie, codicecliente, codiceabilitazione, codicehw, Nothing)
        End Sub

        ''' <summary>
        ''' Starts Abilitazione_RegistraAzione asynchronously.
        ''' </summary>
        Public Overloads Sub Abilitazione_RegistraAzioneAsync(ByVal programma As String, ByVal versione As String, ByVal numeroserie As Integer, ByVal codicecliente As Integer, ByVal codiceabilitazione As String, ByVal codicehw As String, ByVal userState As Object)
            If (Me.Abilitazione_RegistraAzioneOperationCompleted Is Nothing) Then
                Me.Abilitazione_RegistraAzioneOperationCompleted = AddressOf Me.OnAbilitazione_RegistraAzioneOperationCompleted
            End If
            Me.InvokeAsync("Abilitazione_RegistraAzione", New Object() {programma, versione, numeroserie, codicecliente, codiceabilitazione, codicehw}, Me.Abilitazione_RegistraAzioneOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for Abilitazione_RegistraAzione.
        ''' </summary>
        Private Sub OnAbilitazione_RegistraAzioneOperationCompleted(ByVal arg As Object)
            If (Not (Me.Abilitazione_RegistraAzioneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Abilitazione_RegistraAzioneCompleted(Me, New Abilitazione_RegistraAzioneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Has no reply value, so Invoke's result array is ignored. codiceCliente is a String here,
        ''' while the incrementa operations send it as an Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/Abilitazione_ScriviSuTabellaCodiciAbilitazione", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Abilitazione_ScriviSuTabellaCodiciAbilitazione(ByVal codiceCliente As String, ByVal nSerie As String, ByVal messaggio As String, ByVal firmaDigitale As String, ByVal macchinavirtuale As Boolean)
            ' The Boolean macchinavirtuale goes last, after the four strings.
            Me.Invoke("Abilitazione_ScriviSuTabellaCodiciAbilitazione", New Object() {codiceCliente, nSerie, messaggio, firmaDigitale, macchinavirtuale})
        End Sub

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Abilitazione_ScriviSuTabellaCodiciAbilitazioneAsync(ByVal codiceCliente As String, ByVal nSerie As String, ByVal messaggio As String, ByVal firmaDigitale As String, ByVal macchinavirtuale As Boolean)
            Me.Abilitazione_ScriviSuTabellaCodiciAbilitazioneAsync(codiceCliente, nSerie, messaggio, firmaDigitale, macchinavirtuale, Nothing)
        End Sub

        ''' <summary>
        ''' Starts Abilitazione_ScriviSuTabellaCodiciAbilitazione asynchronously.
        ''' </summary>
        Public Overloads Sub Abilitazione_ScriviSuTabellaCodiciAbilitazioneAsync(ByVal codiceCliente As String, ByVal nSerie As String, ByVal messaggio As String, ByVal firmaDigitale As String, ByVal macchinavirtuale As Boolean, ByVal userState As Object)
            If (Me.Abilitazione_ScriviSuTabellaCodiciAbilitazioneOperationCompleted Is Nothing) Then
                Me.Abilitazione_ScriviSuTabellaCodiciAbilitazioneOperationCompleted = AddressOf Me.OnAbilitazione_ScriviSuTabellaCodiciAbilitazioneOperationCompleted
            End If
            Me.InvokeAsync("Abilitazione_ScriviSuTabellaCodiciAbilitazione", New Object() {codiceCliente, nSerie, messaggio, firmaDigitale, macchinavirtuale}, Me.Abilitazione_ScriviSuTabellaCodiciAbilitazioneOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for this operation, which has no reply.
        ''' </summary>
        Private Sub OnAbilitazione_ScriviSuTabellaCodiciAbilitazioneOperationCompleted(ByVal arg As Object)
            If (Not (Me.Abilitazione_ScriviSuTabellaCodiciAbilitazioneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Uses AsyncCompletedEventArgs, as for the other operations without a reply.
                RaiseEvent Abilitazione_ScriviSuTabellaCodiciAbilitazioneCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Two strings in, and a string out from results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/Abilitazione_GetCodiceAbilitazione", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Abilitazione_GetCodiceAbilitazione(ByVal codiceCliente As String, ByVal nSerie As String) As String
            ' Sends codiceCliente and nSerie in signature order.
            Dim results() As Object = Me.Invoke("Abilitazione_GetCodiceAbilitazione", New Object() {codiceCliente, nSerie})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Abilitazione_GetCodiceAbilitazioneAsync(ByVal codiceCliente As String, ByVal nSerie As String)
            Me.Abilitazione_GetCodiceAbilitazioneAsync(codiceCliente, nSerie, Nothing)
        End Sub

        ''' <summary>
        ''' Starts Abilitazione_GetCodiceAbilitazione asynchronously.
        ''' </summary>
        Public Overloads Sub Abilitazione_GetCodiceAbilitazioneAsync(ByVal codiceCliente As String, ByVal nSerie As String, ByVal userState As Object)
            If (Me.Abilitazione_GetCodiceAbilitazioneOperationCompleted Is Nothing) Then
                Me.Abilitazione_GetCodiceAbilitazioneOperationCompleted = AddressOf Me.OnAbilitazione_GetCodiceAbilitazioneOperationCompleted
            End If
            Me.InvokeAsync("Abilitazione_GetCodiceAbilitazione", New Object() {codiceCliente, nSerie}, Me.Abilitazione_GetCodiceAbilitazioneOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for Abilitazione_GetCodiceAbilitazione.
        ''' </summary>
        Private Sub OnAbilitazione_GetCodiceAbilitazioneOperationCompleted(ByVal arg As Object)
            If (Not (Me.Abilitazione_GetCodiceAbilitazioneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Abilitazione_GetCodiceAbilitazioneCompleted(Me, New Abilitazione_GetCodiceAbilitazioneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes no parameters, so the request body carries only the wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updates.example/WsAutoUpdate/TestProxy", RequestNamespace:="http://www.updates.example/WsAutoUpdate/", ResponseNamespace:="http://www.updates.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestProxy() As String
            ' New Object(-1) {} is a zero-length array, matching the empty parameter list;
            ' results(0) still holds the return value.
            Dim results() As Object = Me.Invoke("TestProxy", New Object(-1) {})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub TestProxyAsync()
            Me.TestProxyAsync(Nothing)
        End Sub

        ''' <summary>
        ''' Starts TestProxy asynchronously with an empty argument array.
        ''' </summary>
        Public Overloads Sub TestProxyAsync(ByVal userState As Object)
            If (Me.TestProxyOperationCompleted Is Nothing) Then
                Me.TestProxyOperationCompleted = AddressOf Me.OnTestProxyOperationCompleted
            End If
            Me.InvokeAsync("TestProxy", New Object(-1) {}, Me.TestProxyOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for TestProxy.
        ''' </summary>
        Private Sub OnTestProxyOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestProxyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestProxyCompleted(Me, New TestProxyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base method and only forwards to it. It cancels the pending Async call
        ''' started with the same userState object, which then reports Cancelled through its usual
        ''' Completed event.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Treats an address as local only when its host is the literal name localhost, compared
        ''' ignoring case, and its port is 1024 or higher. An IP loopback address or a machine name
        ''' never counts as local.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing reference, or the String.Empty instance itself, returns False before any
            ' parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for a string that is not an absolute
            ' URI, so a malformed Url value surfaces as an exception from the constructor or the
            ' Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Uri.Port gives the scheme default when no port is written. An address on plain HTTP
            ' therefore counts as port 80 and fails this test, while localhost on port 8080
            ' passes.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Every other host or port, including localhost below 1024, is treated as remote.
            Return false
        End Function
    End Class

End Namespace
