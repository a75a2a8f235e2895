' Calls a set of SOAP operations on a remote web service through a partial client proxy class, and
' exposes each operation in three forms: a blocking call, a short async overload and a full async
' overload that takes a caller state object. The blocking call passes the operation name and an
' argument array to the base protocol's Invoke, then unpacks the reply array, where slot 0 holds
' the return value and later slots hold the ByRef parameters in declaration order. Each full async
' overload creates its operation's completion delegate on first use, then hands it to InvokeAsync.
' The private completion handler wraps the base class's result in an operation-specific event
' argument and raises the matching event. Every operation sends username and password as its first
' two arguments, so each call carries its own credentials.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace it.logical.www4

    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' The attribute sets the SOAPAction header and the request and response namespaces. With
        ''' Literal use and Wrapped style, the arguments are serialized as child elements of one
        ''' element named after the operation. Renaming or reordering a parameter therefore changes
        ''' the XML that is sent, and it must still match what the service expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/Gruppi_GetElenco", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Gruppi_GetElenco(ByVal username As String, ByVal password As String, ByRef Gruppi() As String) As String
            ' Gruppi is ByRef, so the caller's current array is serialized into the request as
            ' well. When the call fails, Invoke throws (for example a SoapException on a server
            ' fault) instead of returning an array, and the ByRef parameter keeps its old value.
            Dim results() As Object = Me.Invoke("Gruppi_GetElenco", New Object() {username, password, Gruppi})
            ' Slot 1 holds the reply value of the first ByRef parameter. If the reply carries no
            ' value, CType of Nothing yields Nothing, so callers must handle a Nothing array as
            ' well as an empty one.
            Gruppi = CType(results(1), String())
            ' Slot 0 is the operation's String result. It is returned only after the ByRef array
            ' has been overwritten, so when the caller reads the string, Gruppi already holds the
            ' server's value.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Short overload that passes Nothing as userState. The ByRef parameter of the blocking
        ''' form becomes ByVal here, because the reply values reach the caller through the
        ''' completion event and not through the argument.
        ''' </summary>
        Public Overloads Sub Gruppi_GetElencoAsync(ByVal username As String, ByVal password As String, ByVal Gruppi() As String)
            Me.Gruppi_GetElencoAsync(username, password, Gruppi, Nothing)
        End Sub

        ''' <summary>
        ''' Full async overload. It returns without waiting for the reply, which arrives later
        ''' through Gruppi_GetElencoCompleted.
        ''' </summary>
        Public Overloads Sub Gruppi_GetElencoAsync(ByVal username As String, ByVal password As String, ByVal Gruppi() As String, ByVal userState As Object)
            ' The delegate is created only on the first async call of this operation and then
            ' reused. Every later call shares one callback instance, so the check only avoids
            ' allocating a new one each time.
            If (Me.Gruppi_GetElencoOperationCompleted Is Nothing) Then
                Me.Gruppi_GetElencoOperationCompleted = AddressOf Me.OnGruppi_GetElencoOperationCompleted
            End If
            ' InvokeAsync starts the request and returns at once; the reply, error or cancellation
            ' is delivered later through the callback. userState travels unchanged into the event
            ' args, so the caller can tell overlapping calls apart or pass it to the base class's
            ' CancelAsync.
            Me.InvokeAsync("Gruppi_GetElenco", New Object() {username, password, Gruppi}, Me.Gruppi_GetElencoOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Callback run by the base class when the async call ends. arg carries the
        ''' InvokeCompletedEventArgs built by the protocol, with the results, error, cancelled flag
        ''' and user state.
        ''' </summary>
        Private Sub OnGruppi_GetElencoOperationCompleted(ByVal arg As Object)
            ' Gruppi_GetElencoCompletedEvent is the backing field that Visual Basic creates for
            ' the event. It is Nothing while no handler is attached, and in that case the outcome
            ' is dropped, errors included.
            If (Not (Me.Gruppi_GetElencoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results has the same layout as the array from Invoke: slot 0 is the String and
                ' slot 1 is the Gruppi array. When Error is set or the call was cancelled,
                ' handlers should check those values before reading any result.
                RaiseEvent Gruppi_GetElencoCompleted(Me, New Gruppi_GetElencoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same request shape as Gruppi_GetElenco, but the reply array holds Gruppo objects instead
        ''' of strings. XmlArrayItem with IsNullable False means that Nothing entries in an outgoing
        ''' array are omitted rather than written as nil elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/Gruppi_GetElencoACuiSonoIscritto", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Gruppi_GetElencoACuiSonoIscritto(ByVal username As String, ByVal password As String, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=False)> ByRef Gruppi() As Gruppo) As String
            ' username and password are ByVal and do not appear in the results array. Only the
            ' ByRef Gruppi comes back, at slot 1.
            Dim results() As Object = Me.Invoke("Gruppi_GetElencoACuiSonoIscritto", New Object() {username, password, Gruppi})
            ' The cast relies on slot 1 having been deserialized as a Gruppo array, which follows
            ' from the parameter type the serializer reads. A reply with no element yields Nothing
            ' rather than an empty array.
            Gruppi = CType(results(1), Gruppo())
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Short form with no caller state. Concurrent calls made this way cannot be told apart in
        ''' the completion handler.
        ''' </summary>
        Public Overloads Sub Gruppi_GetElencoACuiSonoIscrittoAsync(ByVal username As String, ByVal password As String, ByVal Gruppi() As Gruppo)
            Me.Gruppi_GetElencoACuiSonoIscrittoAsync(username, password, Gruppi, Nothing)
        End Sub

        ''' <summary>
        ''' Full form. userState is carried through to the event args of
        ''' Gruppi_GetElencoACuiSonoIscrittoCompleted.
        ''' </summary>
        Public Overloads Sub Gruppi_GetElencoACuiSonoIscrittoAsync(ByVal username As String, ByVal password As String, ByVal Gruppi() As Gruppo, ByVal userState As Object)
            ' The callback delegate for this operation is built once and reused by every later
            ' async call.
            If (Me.Gruppi_GetElencoACuiSonoIscrittoOperationCompleted Is Nothing) Then
                Me.Gruppi_GetElencoACuiSonoIscrittoOperationCompleted = AddressOf Me.OnGruppi_GetElencoACuiSonoIscrittoOperationCompleted
            End If
            ' The Gruppo array given here is sent with the request. The reply's array reaches only
            ' the event args, never this argument.
            Me.InvokeAsync("Gruppi_GetElencoACuiSonoIscritto", New Object() {username, password, Gruppi}, Me.Gruppi_GetElencoACuiSonoIscrittoOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs when the async call of this operation ends, then forwards the outcome to the event.
        ''' </summary>
        Private Sub OnGruppi_GetElencoACuiSonoIscrittoOperationCompleted(ByVal arg As Object)
            ' Without an attached handler, nothing is raised and the reply, including any error,
            ' is discarded.
            If (Not (Me.Gruppi_GetElencoACuiSonoIscrittoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args receive the raw results array: slot 0 is the String and slot 1 is
                ' the Gruppo array.
                RaiseEvent Gruppi_GetElencoACuiSonoIscrittoCompleted(Me, New Gruppi_GetElencoACuiSonoIscrittoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same request and reply layout as Gruppi_GetElencoACuiSonoIscritto, including the
        ''' IsNullable False item rule; only the SOAPAction and operation name differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/Gruppi_GetElencoCreatiDaMe", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Gruppi_GetElencoCreatiDaMe(ByVal username As String, ByVal password As String, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=False)> ByRef Gruppi() As Gruppo) As String
            ' The argument order username, password, Gruppi must match the parameter list, because
            ' the values are mapped to elements by position.
            Dim results() As Object = Me.Invoke("Gruppi_GetElencoCreatiDaMe", New Object() {username, password, Gruppi})
            ' Slot 1 is read as a Gruppo array; a missing reply element gives Nothing.
            Gruppi = CType(results(1), Gruppo())
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Delegates to the full overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Gruppi_GetElencoCreatiDaMeAsync(ByVal username As String, ByVal password As String, ByVal Gruppi() As Gruppo)
            Me.Gruppi_GetElencoCreatiDaMeAsync(username, password, Gruppi, Nothing)
        End Sub

        ''' <summary>
        ''' Lazily creates the completion delegate, then starts the request without blocking.
        ''' </summary>
        Public Overloads Sub Gruppi_GetElencoCreatiDaMeAsync(ByVal username As String, ByVal password As String, ByVal Gruppi() As Gruppo, ByVal userState As Object)
            If (Me.Gruppi_GetElencoCreatiDaMeOperationCompleted Is Nothing) Then
                Me.Gruppi_GetElencoCreatiDaMeOperationCompleted = AddressOf Me.OnGruppi_GetElencoCreatiDaMeOperationCompleted
            End If
            ' The completion is reported through Gruppi_GetElencoCreatiDaMeCompleted, not through
            ' a return value.
            Me.InvokeAsync("Gruppi_GetElencoCreatiDaMe", New Object() {username, password, Gruppi}, Me.Gruppi_GetElencoCreatiDaMeOperationCompleted, userState)
        End Sub

        Private Sub OnGruppi_GetElencoCreatiDaMeOperationCompleted(ByVal arg As Object)
            ' The event is raised only when at least one handler is attached.
            If (Not (Me.Gruppi_GetElencoCreatiDaMeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed on unchanged, so a failed call still reaches the
                ' handler and does not throw here.
                RaiseEvent Gruppi_GetElencoCreatiDaMeCompleted(Me, New Gruppi_GetElencoCreatiDaMeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Like Gruppi_GetElenco, this returns a String array rather than Gruppo objects. It has no
        ''' XmlArrayItem attribute, so its items use the serializer's default nullable handling.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/Gruppi_GetElencoGUIDCreatiDaMe", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Gruppi_GetElencoGUIDCreatiDaMe(ByVal username As String, ByVal password As String, ByRef Gruppi() As String) As String
            ' The caller's current Gruppi array is sent in the request because the parameter is
            ' ByRef.
            Dim results() As Object = Me.Invoke("Gruppi_GetElencoGUIDCreatiDaMe", New Object() {username, password, Gruppi})
            ' The array from slot 1 replaces the caller's array reference; it does not merge with
            ' the old contents.
            Gruppi = CType(results(1), String())
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Short overload: the String array is ByVal, and no caller state is attached.
        ''' </summary>
        Public Overloads Sub Gruppi_GetElencoGUIDCreatiDaMeAsync(ByVal username As String, ByVal password As String, ByVal Gruppi() As String)
            Me.Gruppi_GetElencoGUIDCreatiDaMeAsync(username, password, Gruppi, Nothing)
        End Sub

        ''' <summary>
        ''' Full overload; userState reaches Gruppi_GetElencoGUIDCreatiDaMeCompleted unchanged.
        ''' </summary>
        Public Overloads Sub Gruppi_GetElencoGUIDCreatiDaMeAsync(ByVal username As String, ByVal password As String, ByVal Gruppi() As String, ByVal userState As Object)
            If (Me.Gruppi_GetElencoGUIDCreatiDaMeOperationCompleted Is Nothing) Then
                Me.Gruppi_GetElencoGUIDCreatiDaMeOperationCompleted = AddressOf Me.OnGruppi_GetElencoGUIDCreatiDaMeOperationCompleted
            End If
            ' Returns immediately; the results reach the handler through the callback below.
            Me.InvokeAsync("Gruppi_GetElencoGUIDCreatiDaMe", New Object() {username, password, Gruppi}, Me.Gruppi_GetElencoGUIDCreatiDaMeOperationCompleted, userState)
        End Sub

        Private Sub OnGruppi_GetElencoGUIDCreatiDaMeOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completion is ignored.
            If (Not (Me.Gruppi_GetElencoGUIDCreatiDaMeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Slot 1 of Results holds the returned String array, slot 0 the status string.
                RaiseEvent Gruppi_GetElencoGUIDCreatiDaMeCompleted(Me, New Gruppi_GetElencoGUIDCreatiDaMeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This operation has the widest reply in the file, with three ByRef values. Example:
        ''' results is {status, Partecipanti(), Abilitazioni(), sonoAutore}. Slot 0 is the String
        ''' result, and slots 1 to 3 follow the ByRef parameters in declaration order, skipping the
        ''' ByVal guidgruppo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/Gruppi_GetElencoPartecipanti", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Gruppi_GetElencoPartecipanti(ByVal username As String, ByVal password As String, ByVal guidgruppo As String, ByRef Partecipanti() As String, ByRef Abilitazioni() As String, ByRef sonoAutore As Boolean) As String
            ' All six values are sent, including the current contents of the three ByRef
            ' parameters, even though their values are replaced by the reply.
            Dim results() As Object = Me.Invoke("Gruppi_GetElencoPartecipanti", New Object() {username, password, guidgruppo, Partecipanti, Abilitazioni, sonoAutore})
            ' Slots 1 and 2 are read separately. Nothing here checks that the two arrays have the
            ' same length, and either may be Nothing.
            Partecipanti = CType(results(1), String())
            Abilitazioni = CType(results(2), String())
            ' CType of Nothing to Boolean yields False in Visual Basic, so a missing value reads
            ' as False rather than raising.
            sonoAutore = CType(results(3), Boolean)
            ' The status string is returned after all three ByRef parameters have been updated.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The three ByRef values of the blocking form are taken ByVal here. Their values are still
        ''' sent, and the updated ones arrive only through the event args.
        ''' </summary>
        Public Overloads Sub Gruppi_GetElencoPartecipantiAsync(ByVal username As String, ByVal password As String, ByVal guidgruppo As String, ByVal Partecipanti() As String, ByVal Abilitazioni() As String, ByVal sonoAutore As Boolean)
            Me.Gruppi_GetElencoPartecipantiAsync(username, password, guidgruppo, Partecipanti, Abilitazioni, sonoAutore, Nothing)
        End Sub

        ''' <summary>
        ''' Full overload; the seven arguments map to the six operation parameters plus the caller
        ''' state.
        ''' </summary>
        Public Overloads Sub Gruppi_GetElencoPartecipantiAsync(ByVal username As String, ByVal password As String, ByVal guidgruppo As String, ByVal Partecipanti() As String, ByVal Abilitazioni() As String, ByVal sonoAutore As Boolean, ByVal userState As Object)
            If (Me.Gruppi_GetElencoPartecipantiOperationCompleted Is Nothing) Then
                Me.Gruppi_GetElencoPartecipantiOperationCompleted = AddressOf Me.OnGruppi_GetElencoPartecipantiOperationCompleted
            End If
            ' The argument order must match the blocking form's parameters, because the serializer
            ' binds values by position.
            Me.InvokeAsync("Gruppi_GetElencoPartecipanti", New Object() {username, password, guidgruppo, Partecipanti, Abilitazioni, sonoAutore}, Me.Gruppi_GetElencoPartecipantiOperationCompleted, userState)
        End Sub

        Private Sub OnGruppi_GetElencoPartecipantiOperationCompleted(ByVal arg As Object)
            ' The event fires only when a handler is attached.
            If (Not (Me.Gruppi_GetElencoPartecipantiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers find the two arrays and the Boolean in Results at slots 1 to 3, in the
                ' same layout as the blocking call.
                RaiseEvent Gruppi_GetElencoPartecipantiCompleted(Me, New Gruppi_GetElencoPartecipantiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This operation has no ByRef parameters, so Invoke returns a one-element array and only
        ''' slot 0 is read. attivo is serialized as an xs:boolean element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/Gruppi_SetPartecipanteOnOff", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Gruppi_SetPartecipanteOnOff(ByVal username As String, ByVal password As String, ByVal guidgruppo As String, ByVal nome As String, ByVal attivo As Boolean) As String
            ' The group is identified by guidgruppo, and the member by nome.
            Dim results() As Object = Me.Invoke("Gruppi_SetPartecipanteOnOff", New Object() {username, password, guidgruppo, nome, attivo})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Short form of the async call, with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Gruppi_SetPartecipanteOnOffAsync(ByVal username As String, ByVal password As String, ByVal guidgruppo As String, ByVal nome As String, ByVal attivo As Boolean)
            Me.Gruppi_SetPartecipanteOnOffAsync(username, password, guidgruppo, nome, attivo, Nothing)
        End Sub

        ''' <summary>
        ''' Full form; the callback delegate is shared by every call of this operation.
        ''' </summary>
        Public Overloads Sub Gruppi_SetPartecipanteOnOffAsync(ByVal username As String, ByVal password As String, ByVal guidgruppo As String, ByVal nome As String, ByVal attivo As Boolean, ByVal userState As Object)
            If (Me.Gruppi_SetPartecipanteOnOffOperationCompleted Is Nothing) Then
                Me.Gruppi_SetPartecipanteOnOffOperationCompleted = AddressOf Me.OnGruppi_SetPartecipanteOnOffOperationCompleted
            End If
            ' Five operation arguments are sent; the reply carries only the status string.
            Me.InvokeAsync("Gruppi_SetPartecipanteOnOff", New Object() {username, password, guidgruppo, nome, attivo}, Me.Gruppi_SetPartecipanteOnOffOperationCompleted, userState)
        End Sub

        Private Sub OnGruppi_SetPartecipanteOnOffOperationCompleted(ByVal arg As Object)
            ' Without a handler, the outcome of the call is lost.
            If (Not (Me.Gruppi_SetPartecipanteOnOffCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds a single slot, the status string.
                RaiseEvent Gruppi_SetPartecipanteOnOffCompleted(Me, New Gruppi_SetPartecipanteOnOffCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Returns three counters through ByRef Integers, next to the status string at slot 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/Gruppi_Stat", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Gruppi_Stat(ByVal username As String, ByVal password As String, ByVal guidgruppo As String, ByRef partecipanti As Integer, ByRef oggetti As Integer, ByRef oggettiMiei As Integer) As String
            ' Being ByRef, the counters are sent with their current values, but the reply replaces
            ' them, so they need no meaningful starting value.
            Dim results() As Object = Me.Invoke("Gruppi_Stat", New Object() {username, password, guidgruppo, partecipanti, oggetti, oggettiMiei})
            ' CType of Nothing to Integer yields 0, so a missing counter reads as zero.
            partecipanti = CType(results(1), Integer)
            oggetti = CType(results(2), Integer)
            oggettiMiei = CType(results(3), Integer)
            ' The status string is returned once partecipanti, oggetti and oggettiMiei hold the
            ' server's values.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The three counters are ByVal placeholders here; their new values arrive in the event
        ''' args at slots 1 to 3.
        ''' </summary>
        Public Overloads Sub Gruppi_StatAsync(ByVal username As String, ByVal password As String, ByVal guidgruppo As String, ByVal partecipanti As Integer, ByVal oggetti As Integer, ByVal oggettiMiei As Integer)
            Me.Gruppi_StatAsync(username, password, guidgruppo, partecipanti, oggetti, oggettiMiei, Nothing)
        End Sub

        ''' <summary>
        ''' Full async form that carries userState through to Gruppi_StatCompleted.
        ''' </summary>
        Public Overloads Sub Gruppi_StatAsync(ByVal username As String, ByVal password As String, ByVal guidgruppo As String, ByVal partecipanti As Integer, ByVal oggetti As Integer, ByVal oggettiMiei As Integer, ByVal userState As Object)
            If (Me.Gruppi_StatOperationCompleted Is Nothing) Then
                Me.Gruppi_StatOperationCompleted = AddressOf Me.OnGruppi_StatOperationCompleted
            End If
            ' The counters are boxed into the argument array in declaration order.
            Me.InvokeAsync("Gruppi_Stat", New Object() {username, password, guidgruppo, partecipanti, oggetti, oggettiMiei}, Me.Gruppi_StatOperationCompleted, userState)
        End Sub

        Private Sub OnGruppi_StatOperationCompleted(ByVal arg As Object)
            ' No handler means no event and no visible error.
            If (Not (Me.Gruppi_StatCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the counters from Results at slots 1 to 3, in the same order as
                ' the blocking call.
                RaiseEvent Gruppi_StatCompleted(Me, New Gruppi_StatCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Unlike Gruppi_GetElencoPartecipanti, this operation sends Partecipanti and Abilitazioni
        ''' as single strings, not arrays, and identifies the group by Nome. Any combining of
        ''' several values into one string has to happen in the caller, in whatever form the server
        ''' reads.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/Gruppi_NuoviPartecipanti", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Gruppi_NuoviPartecipanti(ByVal username As String, ByVal password As String, ByVal Nome As String, ByVal Partecipanti As String, ByVal Abilitazioni As String, ByVal Riassegnatutti As Boolean) As String
            ' Riassegnatutti travels as an xs:boolean element. There are no ByRef parameters, so
            ' the reply has only slot 0.
            Dim results() As Object = Me.Invoke("Gruppi_NuoviPartecipanti", New Object() {username, password, Nome, Partecipanti, Abilitazioni, Riassegnatutti})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Short overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Gruppi_NuoviPartecipantiAsync(ByVal username As String, ByVal password As String, ByVal Nome As String, ByVal Partecipanti As String, ByVal Abilitazioni As String, ByVal Riassegnatutti As Boolean)
            Me.Gruppi_NuoviPartecipantiAsync(username, password, Nome, Partecipanti, Abilitazioni, Riassegnatutti, Nothing)
        End Sub

        ''' <summary>
        ''' Full overload. The delegate is created on first use and then reused.
        ''' </summary>
        Public Overloads Sub Gruppi_NuoviPartecipantiAsync(ByVal username As String, ByVal password As String, ByVal Nome As String, ByVal Partecipanti As String, ByVal Abilitazioni As String, ByVal Riassegnatutti As Boolean, ByVal userState As Object)
            If (Me.Gruppi_NuoviPartecipantiOperationCompleted Is Nothing) Then
                Me.Gruppi_NuoviPartecipantiOperationCompleted = AddressOf Me.OnGruppi_NuoviPartecipantiOperationCompleted
            End If
            ' The six operation arguments are sent in declaration order.
            Me.InvokeAsync("Gruppi_NuoviPartecipanti", New Object() {username, password, Nome, Partecipanti, Abilitazioni, Riassegnatutti}, Me.Gruppi_NuoviPartecipantiOperationCompleted, userState)
        End Sub

        Private Sub OnGruppi_NuoviPartecipantiOperationCompleted(ByVal arg As Object)
            ' Raised only when a handler is attached.
            If (Not (Me.Gruppi_NuoviPartecipantiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds only the status string at slot 0.
                RaiseEvent Gruppi_NuoviPartecipantiCompleted(Me, New Gruppi_NuoviPartecipantiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Identifies the group by Nome. Gruppo_Elimina_PartecipanteNew below has the same shape
        ''' but sends GUIDGruppo instead, under a different SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/Gruppo_Elimina_Partecipante", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Gruppo_Elimina_Partecipante(ByVal username As String, ByVal password As String, ByVal Nome As String, ByVal partecipante As String) As String
            ' Four values are sent; no ByRef parameters means a single-slot reply.
            Dim results() As Object = Me.Invoke("Gruppo_Elimina_Partecipante", New Object() {username, password, Nome, partecipante})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Short form with Nothing as caller state.
        ''' </summary>
        Public Overloads Sub Gruppo_Elimina_PartecipanteAsync(ByVal username As String, ByVal password As String, ByVal Nome As String, ByVal partecipante As String)
            Me.Gruppo_Elimina_PartecipanteAsync(username, password, Nome, partecipante, Nothing)
        End Sub

        ''' <summary>
        ''' Full form carrying userState into the completion event.
        ''' </summary>
        Public Overloads Sub Gruppo_Elimina_PartecipanteAsync(ByVal username As String, ByVal password As String, ByVal Nome As String, ByVal partecipante As String, ByVal userState As Object)
            If (Me.Gruppo_Elimina_PartecipanteOperationCompleted Is Nothing) Then
                Me.Gruppo_Elimina_PartecipanteOperationCompleted = AddressOf Me.OnGruppo_Elimina_PartecipanteOperationCompleted
            End If
            ' Starts the request without blocking; the outcome arrives through the callback.
            Me.InvokeAsync("Gruppo_Elimina_Partecipante", New Object() {username, password, Nome, partecipante}, Me.Gruppo_Elimina_PartecipanteOperationCompleted, userState)
        End Sub

        Private Sub OnGruppo_Elimina_PartecipanteOperationCompleted(ByVal arg As Object)
            ' The completion is ignored when no handler is attached.
            If (Not (Me.Gruppo_Elimina_PartecipanteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed on, so handlers must check them before reading
                ' slot 0.
                RaiseEvent Gruppo_Elimina_PartecipanteCompleted(Me, New Gruppo_Elimina_PartecipanteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same layout as Gruppo_Elimina_Partecipante, except that the group is sent as GUIDGruppo;
        ''' the two cannot be swapped without changing the value passed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/Gruppo_Elimina_PartecipanteNew", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Gruppo_Elimina_PartecipanteNew(ByVal username As String, ByVal password As String, ByVal GUIDGruppo As String, ByVal partecipante As String) As String
            ' The element names sent are GUIDGruppo and partecipante, taken from the parameter
            ' names.
            Dim results() As Object = Me.Invoke("Gruppo_Elimina_PartecipanteNew", New Object() {username, password, GUIDGruppo, partecipante})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Short overload; delegates with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Gruppo_Elimina_PartecipanteNewAsync(ByVal username As String, ByVal password As String, ByVal GUIDGruppo As String, ByVal partecipante As String)
            Me.Gruppo_Elimina_PartecipanteNewAsync(username, password, GUIDGruppo, partecipante, Nothing)
        End Sub

        ''' <summary>
        ''' Full overload; the callback delegate is shared across calls.
        ''' </summary>
        Public Overloads Sub Gruppo_Elimina_PartecipanteNewAsync(ByVal username As String, ByVal password As String, ByVal GUIDGruppo As String, ByVal partecipante As String, ByVal userState As Object)
            If (Me.Gruppo_Elimina_PartecipanteNewOperationCompleted Is Nothing) Then
                Me.Gruppo_Elimina_PartecipanteNewOperationCompleted = AddressOf Me.OnGruppo_Elimina_PartecipanteNewOperationCompleted
            End If
            ' Arguments are serialized in declaration order.
            Me.InvokeAsync("Gruppo_Elimina_PartecipanteNew", New Object() {username, password, GUIDGruppo, partecipante}, Me.Gruppo_Elimina_PartecipanteNewOperationCompleted, userState)
        End Sub

        Private Sub OnGruppo_Elimina_PartecipanteNewOperationCompleted(ByVal arg As Object)
            ' No handler means nothing is raised.
            If (Not (Me.Gruppo_Elimina_PartecipanteNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the status string at slot 0 only.
                RaiseEvent Gruppo_Elimina_PartecipanteNewCompleted(Me, New Gruppo_Elimina_PartecipanteNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends sixteen values: the fifteen of Elementi_Sincronizza plus dataModifica. It returns
        ''' an Integer rather than a String. dataModifica is written as an xs:dateTime, so its Kind
        ''' decides whether an offset appears in the XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/Elementi_SincronizzaNew", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Elementi_SincronizzaNew(ByVal username As String, ByVal password As String, ByVal nome As String, ByVal descrizione As String, ByVal elemento As String, ByVal distribuzione As String, ByVal Tipo As String, ByVal firmaDigitale As String, ByVal Pacchetto As String, ByVal Modulo As String, ByVal Icona As Integer, ByVal GUID As String, ByVal immagine As String, ByVal ChiaviRicerca As String, ByVal percorso As String, ByVal dataModifica As Date) As Integer
            ' The array order must match the parameter list exactly. Values bind by position, so a
            ' value placed one slot off is sent under another element name.
            Dim results() As Object = Me.Invoke("Elementi_SincronizzaNew", New Object() {username, password, nome, descrizione, elemento, distribuzione, Tipo, firmaDigitale, Pacchetto, Modulo, Icona, GUID, immagine, ChiaviRicerca, percorso, dataModifica})
            ' Slot 0 is a boxed Integer, and CType unboxes it; there are no ByRef values to copy
            ' back.
            Return CType(results(0), Integer)
        End Function

        ''' <summary>
        ''' Short overload that forwards all sixteen values with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Elementi_SincronizzaNewAsync(ByVal username As String, ByVal password As String, ByVal nome As String, ByVal descrizione As String, ByVal elemento As String, ByVal distribuzione As String, ByVal Tipo As String, ByVal firmaDigitale As String, ByVal Pacchetto As String, ByVal Modulo As String, ByVal Icona As Integer, ByVal GUID As String, ByVal immagine As String, ByVal ChiaviRicerca As String, ByVal percorso As String, ByVal dataModifica As Date)
            Me.Elementi_SincronizzaNewAsync(username, password, nome, descrizione, elemento, distribuzione, Tipo, firmaDigitale, Pacchetto, Modulo, Icona, GUID, immagine, ChiaviRicerca, percorso, dataModifica, Nothing)
        End Sub

        ''' <summary>
        ''' Full overload; the completion delegate is created once for this operation.
        ''' </summary>
        Public Overloads Sub Elementi_SincronizzaNewAsync(ByVal username As String, ByVal password As String, ByVal nome As String, ByVal descrizione As String, ByVal elemento As String, ByVal distribuzione As String, ByVal Tipo As String, ByVal firmaDigitale As String, ByVal Pacchetto As String, ByVal Modulo As String, ByVal Icona As Integer, ByVal GUID As String, ByVal immagine As String, ByVal ChiaviRicerca As String, ByVal percorso As String, ByVal dataModifica As Date, ByVal userState As Object)
            If (Me.Elementi_SincronizzaNewOperationCompleted Is Nothing) Then
                Me.Elementi_SincronizzaNewOperationCompleted = AddressOf Me.OnElementi_SincronizzaNewOperationCompleted
            End If
            ' The request is started without waiting; the Integer result arrives through
            ' Elementi_SincronizzaNewCompleted.
            Me.InvokeAsync("Elementi_SincronizzaNew", New Object() {username, password, nome, descrizione, elemento, distribuzione, Tipo, firmaDigitale, Pacchetto, Modulo, Icona, GUID, immagine, ChiaviRicerca, percorso, dataModifica}, Me.Elementi_SincronizzaNewOperationCompleted, userState)
        End Sub

        Private Sub OnElementi_SincronizzaNewOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the result and any error are dropped.
            If (Not (Me.Elementi_SincronizzaNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the Integer from slot 0 of Results after checking Error and
                ' Cancelled.
                RaiseEvent Elementi_SincronizzaNewCompleted(Me, New Elementi_SincronizzaNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same fifteen arguments and Integer result as Elementi_SincronizzaNew, but without
        ''' dataModifica and under its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/Elementi_Sincronizza", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Elementi_Sincronizza(ByVal username As String, ByVal password As String, ByVal nome As String, ByVal descrizione As String, ByVal elemento As String, ByVal distribuzione As String, ByVal Tipo As String, ByVal firmaDigitale As String, ByVal Pacchetto As String, ByVal Modulo As String, ByVal Icona As Integer, ByVal GUID As String, ByVal immagine As String, ByVal ChiaviRicerca As String, ByVal percorso As String) As Integer
            ' The fifteen values are sent in declaration order; Icona is the only Integer among
            ' them.
            Dim results() As Object = Me.Invoke("Elementi_Sincronizza", New Object() {username, password, nome, descrizione, elemento, distribuzione, Tipo, firmaDigitale, Pacchetto, Modulo, Icona, GUID, immagine, ChiaviRicerca, percorso})
            ' The Integer at slot 0 is returned directly.
            Return CType(results(0), Integer)
        End Function

        ''' <summary>
        ''' Short overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Elementi_SincronizzaAsync(ByVal username As String, ByVal password As String, ByVal nome As String, ByVal descrizione As String, ByVal elemento As String, ByVal distribuzione As String, ByVal Tipo As String, ByVal firmaDigitale As String, ByVal Pacchetto As String, ByVal Modulo As String, ByVal Icona As Integer, ByVal GUID As String, ByVal immagine As String, ByVal ChiaviRicerca As String, ByVal percorso As String)
            Me.Elementi_SincronizzaAsync(username, password, nome, descrizione, elemento, distribuzione, Tipo, firmaDigitale, Pacchetto, Modulo, Icona, GUID, immagine, ChiaviRicerca, percorso, Nothing)
        End Sub

        ''' <summary>
        ''' Full overload that carries userState through to Elementi_SincronizzaCompleted.
        ''' </summary>
        Public Overloads Sub Elementi_SincronizzaAsync(ByVal username As String, ByVal password As String, ByVal nome As String, ByVal descrizione As String, ByVal elemento As String, ByVal distribuzione As String, ByVal Tipo As String, ByVal firmaDigitale As String, ByVal Pacchetto As String, ByVal Modulo As String, ByVal Icona As Integer, ByVal GUID As String, ByVal immagine As String, ByVal ChiaviRicerca As String, ByVal percorso As String, ByVal userState As Object)
            ' The callback delegate is built on the first async call and reused afterwards.
            If (Me.Elementi_SincronizzaOperationCompleted Is Nothing) Then
                Me.Elementi_SincronizzaOperationCompleted = AddressOf Me.OnElementi_SincronizzaOperationCompleted
            End If
            ' Returns at once; the Integer result is delivered through the callback.
            Me.InvokeAsync("Elementi_Sincronizza", New Object() {username, password, nome, descrizione, elemento, distribuzione, Tipo, firmaDigitale, Pacchetto, Modulo, Icona, GUID, immagine, ChiaviRicerca, percorso}, Me.Elementi_SincronizzaOperationCompleted, userState)
        End Sub

        Private Sub OnElementi_SincronizzaOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached.
            If (Not (Me.Elementi_SincronizzaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the Integer at slot 0, with Error and Cancelled passed on
                ' unchanged.
                RaiseEvent Elementi_SincronizzaCompleted(Me, New Elementi_SincronizzaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

    End Class

End Namespace
