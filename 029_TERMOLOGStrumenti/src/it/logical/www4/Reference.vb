' Provides a SOAP client for a remote ticket service, plus data classes that map to that service's
' XML types. Each operation follows one pattern: a blocking method sends a document/literal
' wrapped request through the inherited Invoke and unpacks the returned object array, and two
' Async overloads queue the same request through InvokeAsync. When an async call ends, a
' per-operation callback delegate, created once and then reused, wraps the framework's completion
' data in an operation-specific args object and raises the matching Completed event. The data
' classes are plain XML-serializable holders: private fields back public read/write properties,
' and element names come from the property names unless an attribute overrides them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace it.logical.www4
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Public Event getTicketAllowedOnIdCompleted As getTicketAllowedOnIdCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a getTicketAllowedOnIdOnModuleAsync call finishes, whether it succeeded,
        ''' failed or was cancelled, but only while at least one handler is attached.
        ''' </summary>
        Public Event getTicketAllowedOnIdOnModuleCompleted As getTicketAllowedOnIdOnModuleCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a getTicketAllowedOnIdOnPacchettoAsync call finishes; the returned messaggio
        ''' reaches handlers only through the event args, because the async overloads take it ByVal.
        ''' </summary>
        Public Event getTicketAllowedOnIdOnPacchettoCompleted As getTicketAllowedOnIdOnPacchettoCompletedEventHandler
        
        ''' <summary>
        ''' Raised when getTicketAnswerWaitingAsync finishes; the Integer answer travels inside the
        ''' args object, not as a return value.
        ''' </summary>
        Public Event getTicketAnswerWaitingCompleted As getTicketAnswerWaitingCompletedEventHandler
        
        ''' <summary>
        ''' Raised when getTicketAnswerWaitingPerPacchettoAsync finishes; handlers on this client
        ''' share it for every call of that operation, so userState is the way to tell calls apart.
        ''' </summary>
        Public Event getTicketAnswerWaitingPerPacchettoCompleted As getTicketAnswerWaitingPerPacchettoCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a ticketEditAsync call finishes, carrying the server's Boolean outcome in
        ''' its args.
        ''' </summary>
        Public Event ticketEditCompleted As ticketEditCompletedEventHandler
        
        ''' <summary>
        ''' Raised when ticketRispostadaWebAsync finishes; a transport or SOAP fault shows up in the
        ''' args' Error rather than as a thrown exception.
        ''' </summary>
        Public Event ticketRispostadaWebCompleted As ticketRispostadaWebCompletedEventHandler
        
        ''' <summary>
        ''' Raised when ticketUpdateStatoAsync finishes, with the Boolean result, error,
        ''' cancellation flag and user state of that call.
        ''' </summary>
        Public Event ticketUpdateStatoCompleted As ticketUpdateStatoCompletedEventHandler
        
        ''' <summary>
        ''' Raised when insertTicketRapidoAsync finishes, with the Integer the server returned for
        ''' the insert.
        ''' </summary>
        Public Event insertTicketRapidoCompleted As insertTicketRapidoCompletedEventHandler
        
        ''' <summary>
        ''' Raised when inviaRispostaTicketAsync finishes, with the String result of the call.
        ''' </summary>
        Public Event inviaRispostaTicketCompleted As inviaRispostaTicketCompletedEventHandler
        
        Private Sub OngetTicketAllowedOnIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTicketAllowedOnIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTicketAllowedOnIdCompleted(Me, New getTicketAllowedOnIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal wrapped binding: the request body is one wrapper element named after
        ''' the operation, and each parameter becomes a child element named after the parameter, in
        ''' declaration order. Renaming or reordering the parameters therefore changes the message
        ''' on the wire, and the server may stop recognising it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ticketcloud.example/WsCloud/getTicketAllowedOnIdOnModule", RequestNamespace:="http://www.ticketcloud.example/WsCloud/", ResponseNamespace:="http://www.ticketcloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTicketAllowedOnIdOnModule(ByVal codiceCliente As Integer, ByRef messaggio As String, ByVal modulo As String) As Boolean
            ' messaggio is ByRef, so it is sent with the request and also expected back in the
            ' response; Invoke throws on a SOAP fault or a transport error, so the two assignments
            ' below run only on success.
            Dim results() As Object = Me.Invoke("getTicketAllowedOnIdOnModule", New Object() {codiceCliente, messaggio, modulo})
            ' The results array holds the return value at index 0, then each ByRef parameter in
            ' order, so index 1 is the server's messaggio. A response of {True, text} sets the
            ' caller's variable to text and returns True.
            messaggio = CType(results(1),String)
            ' With Option Strict Off, CType converts the boxed Object at run time; if Invoke
            ' threw, neither this line nor the one above ran, and the caller's messaggio keeps its
            ' old value.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState; messaggio is ByVal here, so the
        ''' server's reply for it never flows back into the caller's variable and must be read from
        ''' the Completed event.
        ''' </summary>
        Public Overloads Sub getTicketAllowedOnIdOnModuleAsync(ByVal codiceCliente As Integer, ByVal messaggio As String, ByVal modulo As String)
            Me.getTicketAllowedOnIdOnModuleAsync(codiceCliente, messaggio, modulo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call without blocking; userState is handed back unchanged in the Completed
        ''' event args and is also the key that CancelAsync matches.
        ''' </summary>
        Public Overloads Sub getTicketAllowedOnIdOnModuleAsync(ByVal codiceCliente As Integer, ByVal messaggio As String, ByVal modulo As String, ByVal userState As Object)
            ' The delegate is created only on the first async call of this operation and then
            ' reused, so every later call on this client instance routes to the same completion
            ' method.
            If (Me.getTicketAllowedOnIdOnModuleOperationCompleted Is Nothing) Then
                Me.getTicketAllowedOnIdOnModuleOperationCompleted = AddressOf Me.OngetTicketAllowedOnIdOnModuleOperationCompleted
            End If
            ' InvokeAsync returns at once; the completion delegate runs later through the
            ' synchronization context that was current when the call started, which in a forms
            ' application is the UI thread.
            Me.InvokeAsync("getTicketAllowedOnIdOnModule", New Object() {codiceCliente, messaggio, modulo}, Me.getTicketAllowedOnIdOnModuleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback: arg is typed Object to fit the callback signature and always
        ''' carries the framework's InvokeCompletedEventArgs for this call.
        ''' </summary>
        Private Sub OngetTicketAllowedOnIdOnModuleOperationCompleted(ByVal arg As Object)
            ' VB exposes an event's delegate as a field with an Event suffix; checking it for
            ' Nothing skips building the args object when no handler is attached.
            If (Not (Me.getTicketAllowedOnIdOnModuleCompletedEvent) Is Nothing) Then
                ' Results in this object has the same layout as the synchronous path: return value
                ' first, then the ByRef parameters.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded unchanged, so a failed or cancelled call still
                ' raises the event and no exception is thrown here; handlers should inspect those
                ' flags before trusting the results.
                RaiseEvent getTicketAllowedOnIdOnModuleCompleted(Me, New getTicketAllowedOnIdOnModuleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wire shape as the module variant except for the third element, whose name comes
        ''' from the parameter Pacchetto, capital letter included.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ticketcloud.example/WsCloud/getTicketAllowedOnIdOnPacchetto", RequestNamespace:="http://www.ticketcloud.example/WsCloud/", ResponseNamespace:="http://www.ticketcloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTicketAllowedOnIdOnPacchetto(ByVal codiceCliente As Integer, ByRef messaggio As String, ByVal Pacchetto As String) As Boolean
            ' The ByRef messaggio is serialized into the request as well as read from the
            ' response, so the value it holds before the call is sent to the server.
            Dim results() As Object = Me.Invoke("getTicketAllowedOnIdOnPacchetto", New Object() {codiceCliente, messaggio, Pacchetto})
            ' Index 1 is the returned messaggio, because it is the only ByRef parameter; if the
            ' server fails, Invoke throws first and this assignment is skipped.
            messaggio = CType(results(1),String)
            ' Index 0 is the Boolean return value of the operation.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Delegates to the full overload with a Nothing userState; any reply for messaggio is only
        ''' available in the Completed event args.
        ''' </summary>
        Public Overloads Sub getTicketAllowedOnIdOnPacchettoAsync(ByVal codiceCliente As Integer, ByVal messaggio As String, ByVal Pacchetto As String)
            Me.getTicketAllowedOnIdOnPacchettoAsync(codiceCliente, messaggio, Pacchetto, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full async form; passing a distinct userState per call lets the Completed handler and
        ''' CancelAsync identify overlapping calls.
        ''' </summary>
        Public Overloads Sub getTicketAllowedOnIdOnPacchettoAsync(ByVal codiceCliente As Integer, ByVal messaggio As String, ByVal Pacchetto As String, ByVal userState As Object)
            ' Lazy, one-time creation of the completion delegate shared by all Pacchetto async
            ' calls on this instance.
            If (Me.getTicketAllowedOnIdOnPacchettoOperationCompleted Is Nothing) Then
                Me.getTicketAllowedOnIdOnPacchettoOperationCompleted = AddressOf Me.OngetTicketAllowedOnIdOnPacchettoOperationCompleted
            End If
            ' Queues the request with the same three values in the same order as the synchronous
            ' method.
            Me.InvokeAsync("getTicketAllowedOnIdOnPacchetto", New Object() {codiceCliente, messaggio, Pacchetto}, Me.getTicketAllowedOnIdOnPacchettoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the framework's completion data into the Pacchetto-specific args type for the
        ''' event.
        ''' </summary>
        Private Sub OngetTicketAllowedOnIdOnPacchettoOperationCompleted(ByVal arg As Object)
            ' Does nothing when no handler is subscribed; the response is then discarded.
            If (Not (Me.getTicketAllowedOnIdOnPacchettoCompletedEvent) Is Nothing) Then
                ' The cast cannot fail for completions started by InvokeAsync above, since that is
                ' the type it delivers.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes sender as this client so one handler can serve several client instances.
                RaiseEvent getTicketAllowedOnIdOnPacchettoCompleted(Me, New getTicketAllowedOnIdOnPacchettoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-input operation returning an Integer; with the wrapped style, the one child
        ''' element is named codiceCliente.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ticketcloud.example/WsCloud/getTicketAnswerWaiting", RequestNamespace:="http://www.ticketcloud.example/WsCloud/", ResponseNamespace:="http://www.ticketcloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTicketAnswerWaiting(ByVal codiceCliente As Integer) As Integer
            ' No ByRef parameters here, so the results array holds only the return value.
            Dim results() As Object = Me.Invoke("getTicketAnswerWaiting", New Object() {codiceCliente})
            ' Run-time conversion from the boxed value at index 0; with Option Strict Off, a
            ' mismatched type fails only at run time.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Overload without userState; it forwards Nothing.
        ''' </summary>
        Public Overloads Sub getTicketAnswerWaitingAsync(ByVal codiceCliente As Integer)
            Me.getTicketAnswerWaitingAsync(codiceCliente, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async variant; the Integer answer arrives through getTicketAnswerWaitingCompleted.
        ''' </summary>
        Public Overloads Sub getTicketAnswerWaitingAsync(ByVal codiceCliente As Integer, ByVal userState As Object)
            ' Creates the completion delegate once per client instance, on first use.
            If (Me.getTicketAnswerWaitingOperationCompleted Is Nothing) Then
                Me.getTicketAnswerWaitingOperationCompleted = AddressOf Me.OngetTicketAnswerWaitingOperationCompleted
            End If
            ' Sends the same one-element argument array as the synchronous call.
            Me.InvokeAsync("getTicketAnswerWaiting", New Object() {codiceCliente}, Me.getTicketAnswerWaitingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for getTicketAnswerWaiting; runs after InvokeAsync finishes or is
        ''' cancelled.
        ''' </summary>
        Private Sub OngetTicketAnswerWaitingOperationCompleted(ByVal arg As Object)
            ' No subscribers means no args object is built and the result is dropped.
            If (Not (Me.getTicketAnswerWaitingCompletedEvent) Is Nothing) Then
                ' Recovers the typed completion data from the untyped callback argument.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the results array, error, cancellation flag and user state in the
                ' operation's own args class and raises the event.
                RaiseEvent getTicketAnswerWaitingCompleted(Me, New getTicketAnswerWaitingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two-element request, codiceCliente then pacchetto, each named after its parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ticketcloud.example/WsCloud/getTicketAnswerWaitingPerPacchetto", RequestNamespace:="http://www.ticketcloud.example/WsCloud/", ResponseNamespace:="http://www.ticketcloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTicketAnswerWaitingPerPacchetto(ByVal codiceCliente As Integer, ByVal pacchetto As String) As Integer
            ' pacchetto is sent as given; a Nothing string is passed to the serializer as is.
            Dim results() As Object = Me.Invoke("getTicketAnswerWaitingPerPacchetto", New Object() {codiceCliente, pacchetto})
            ' The response carries only the Integer return value, at index 0.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards to the four-argument overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub getTicketAnswerWaitingPerPacchettoAsync(ByVal codiceCliente As Integer, ByVal pacchetto As String)
            Me.getTicketAnswerWaitingPerPacchettoAsync(codiceCliente, pacchetto, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form; the result comes back through
        ''' getTicketAnswerWaitingPerPacchettoCompleted.
        ''' </summary>
        Public Overloads Sub getTicketAnswerWaitingPerPacchettoAsync(ByVal codiceCliente As Integer, ByVal pacchetto As String, ByVal userState As Object)
            ' One-time lazy setup of the shared completion delegate.
            If (Me.getTicketAnswerWaitingPerPacchettoOperationCompleted Is Nothing) Then
                Me.getTicketAnswerWaitingPerPacchettoOperationCompleted = AddressOf Me.OngetTicketAnswerWaitingPerPacchettoOperationCompleted
            End If
            ' The argument order matches the synchronous method, which the wrapped binding relies
            ' on.
            Me.InvokeAsync("getTicketAnswerWaitingPerPacchetto", New Object() {codiceCliente, pacchetto}, Me.getTicketAnswerWaitingPerPacchettoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the per-pacchetto count.
        ''' </summary>
        Private Sub OngetTicketAnswerWaitingPerPacchettoOperationCompleted(ByVal arg As Object)
            ' Skips work when nothing listens to the event.
            If (Not (Me.getTicketAnswerWaitingPerPacchettoCompletedEvent) Is Nothing) Then
                ' The callback argument is the framework's completion record for this call.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the event with the full completion data; Results keeps the same layout as
                ' the blocking call.
                RaiseEvent getTicketAnswerWaitingPerPacchettoCompleted(Me, New getTicketAnswerWaitingPerPacchettoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five-element request; the element order follows the parameter list id, domanda, modulo,
        ''' keywords, stato.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ticketcloud.example/WsCloud/ticketEdit", RequestNamespace:="http://www.ticketcloud.example/WsCloud/", ResponseNamespace:="http://www.ticketcloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ticketEdit(ByVal id As Integer, ByVal domanda As String, ByVal modulo As String, ByVal keywords As String, ByVal stato As Integer) As Boolean
            ' All parameters are ByVal, so the response holds only the Boolean return value.
            Dim results() As Object = Me.Invoke("ticketEdit", New Object() {id, domanda, modulo, keywords, stato})
            ' Invoke throws on fault, so reaching this line means the server answered; the Boolean
            ' is whatever it returned.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Shorthand overload passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub ticketEditAsync(ByVal id As Integer, ByVal domanda As String, ByVal modulo As String, ByVal keywords As String, ByVal stato As Integer)
            Me.ticketEditAsync(id, domanda, modulo, keywords, stato, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async edit; the same five values are later reported, as a Boolean result, through
        ''' ticketEditCompleted.
        ''' </summary>
        Public Overloads Sub ticketEditAsync(ByVal id As Integer, ByVal domanda As String, ByVal modulo As String, ByVal keywords As String, ByVal stato As Integer, ByVal userState As Object)
            ' The completion delegate is created only on the first async edit and kept for later
            ' ones.
            If (Me.ticketEditOperationCompleted Is Nothing) Then
                Me.ticketEditOperationCompleted = AddressOf Me.OnticketEditOperationCompleted
            End If
            ' Queues the call and returns immediately; completion is posted to the captured
            ' context.
            Me.InvokeAsync("ticketEdit", New Object() {id, domanda, modulo, keywords, stato}, Me.ticketEditOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for ticketEdit.
        ''' </summary>
        Private Sub OnticketEditOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, nothing is raised and the result is dropped.
            If (Not (Me.ticketEditCompletedEvent) Is Nothing) Then
                ' Typed view of the completion data handed in as Object.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards results, error, cancellation and user state unchanged.
                RaiseEvent ticketEditCompleted(Me, New ticketEditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three-element request: id, risposta, stato.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ticketcloud.example/WsCloud/ticketRispostadaWeb", RequestNamespace:="http://www.ticketcloud.example/WsCloud/", ResponseNamespace:="http://www.ticketcloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ticketRispostadaWeb(ByVal id As Integer, ByVal risposta As String, ByVal stato As Integer) As Boolean
            ' The values are sent in declaration order, matching the wrapped element order.
            Dim results() As Object = Me.Invoke("ticketRispostadaWeb", New Object() {id, risposta, stato})
            ' The Boolean return value is at index 0.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Overload with no user state.
        ''' </summary>
        Public Overloads Sub ticketRispostadaWebAsync(ByVal id As Integer, ByVal risposta As String, ByVal stato As Integer)
            Me.ticketRispostadaWebAsync(id, risposta, stato, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form; completion arrives through ticketRispostadaWebCompleted.
        ''' </summary>
        Public Overloads Sub ticketRispostadaWebAsync(ByVal id As Integer, ByVal risposta As String, ByVal stato As Integer, ByVal userState As Object)
            ' Lazy one-time delegate creation, shared by all calls of this operation on the
            ' instance.
            If (Me.ticketRispostadaWebOperationCompleted Is Nothing) Then
                Me.ticketRispostadaWebOperationCompleted = AddressOf Me.OnticketRispostadaWebOperationCompleted
            End If
            ' Non-blocking send of the same three values.
            Me.InvokeAsync("ticketRispostadaWeb", New Object() {id, risposta, stato}, Me.ticketRispostadaWebOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for ticketRispostadaWeb.
        ''' </summary>
        Private Sub OnticketRispostadaWebOperationCompleted(ByVal arg As Object)
            ' Returns without effect when no handler is attached.
            If (Not (Me.ticketRispostadaWebCompletedEvent) Is Nothing) Then
                ' Casts the untyped argument to the framework's completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the operation's event with the wrapped completion data.
                RaiseEvent ticketRispostadaWebCompleted(Me, New ticketRispostadaWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Request of id, stato and the Boolean ancheData, which XML serialization writes as an xsd
        ''' boolean, true or false.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ticketcloud.example/WsCloud/ticketUpdateStato", RequestNamespace:="http://www.ticketcloud.example/WsCloud/", ResponseNamespace:="http://www.ticketcloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ticketUpdateStato(ByVal id As Integer, ByVal stato As Integer, ByVal ancheData As Boolean) As Boolean
            ' Sends the three values in parameter order.
            Dim results() As Object = Me.Invoke("ticketUpdateStato", New Object() {id, stato, ancheData})
            ' Boolean result at index 0; a fault throws from Invoke instead.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Delegates with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ticketUpdateStatoAsync(ByVal id As Integer, ByVal stato As Integer, ByVal ancheData As Boolean)
            Me.ticketUpdateStatoAsync(id, stato, ancheData, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async status update, reported through ticketUpdateStatoCompleted.
        ''' </summary>
        Public Overloads Sub ticketUpdateStatoAsync(ByVal id As Integer, ByVal stato As Integer, ByVal ancheData As Boolean, ByVal userState As Object)
            ' Creates the shared completion delegate on first use.
            If (Me.ticketUpdateStatoOperationCompleted Is Nothing) Then
                Me.ticketUpdateStatoOperationCompleted = AddressOf Me.OnticketUpdateStatoOperationCompleted
            End If
            ' Queues the request and returns at once.
            Me.InvokeAsync("ticketUpdateStato", New Object() {id, stato, ancheData}, Me.ticketUpdateStatoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the status update.
        ''' </summary>
        Private Sub OnticketUpdateStatoOperationCompleted(ByVal arg As Object)
            ' No handler means no event.
            If (Not (Me.ticketUpdateStatoCompletedEvent) Is Nothing) Then
                ' Recovers the completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the event; a failed call has Error set and is not thrown here.
                RaiseEvent ticketUpdateStatoCompleted(Me, New ticketUpdateStatoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Thirteen-element request; the wrapped binding sends them in exactly this parameter
        ''' order, and any added or reordered parameter changes the message the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ticketcloud.example/WsCloud/insertTicketRapido", RequestNamespace:="http://www.ticketcloud.example/WsCloud/", ResponseNamespace:="http://www.ticketcloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function insertTicketRapido(ByVal filerichiesto As Boolean, ByVal nome As String, ByVal email As String, ByVal codice As Integer, ByVal telefono As String, ByVal descrizione As String, ByVal pacchetto As String, ByVal gruppo As String, ByVal sottogruppo As String, ByVal keywords As String, ByVal modulo As String, ByVal note As String, ByVal stato As Integer) As Integer
            ' Only filerichiesto, codice and stato are value types; the string arguments may be
            ' Nothing and are passed to the serializer unchanged.
            Dim results() As Object = Me.Invoke("insertTicketRapido", New Object() {filerichiesto, nome, email, codice, telefono, descrizione, pacchetto, gruppo, sottogruppo, keywords, modulo, note, stato})
            ' Index 0 holds the Integer return value of the insert.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Thirteen-argument overload forwarding Nothing as userState.
        ''' </summary>
        Public Overloads Sub insertTicketRapidoAsync(ByVal filerichiesto As Boolean, ByVal nome As String, ByVal email As String, ByVal codice As Integer, ByVal telefono As String, ByVal descrizione As String, ByVal pacchetto As String, ByVal gruppo As String, ByVal sottogruppo As String, ByVal keywords As String, ByVal modulo As String, ByVal note As String, ByVal stato As Integer)
            Me.insertTicketRapidoAsync(filerichiesto, nome, email, codice, telefono, descrizione, pacchetto, gruppo, sottogruppo, keywords, modulo, note, stato, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full async form with userState as the fourteenth argument, returned in
        ''' insertTicketRapidoCompleted.
        ''' </summary>
        Public Overloads Sub insertTicketRapidoAsync(ByVal filerichiesto As Boolean, ByVal nome As String, ByVal email As String, ByVal codice As Integer, ByVal telefono As String, ByVal descrizione As String, ByVal pacchetto As String, ByVal gruppo As String, ByVal sottogruppo As String, ByVal keywords As String, ByVal modulo As String, ByVal note As String, ByVal stato As Integer, ByVal userState As Object)
            ' Lazy one-time creation of the completion delegate for inserts.
            If (Me.insertTicketRapidoOperationCompleted Is Nothing) Then
                Me.insertTicketRapidoOperationCompleted = AddressOf Me.OninsertTicketRapidoOperationCompleted
            End If
            ' The argument array must list the same thirteen values in the same order as the
            ' synchronous call.
            Me.InvokeAsync("insertTicketRapido", New Object() {filerichiesto, nome, email, codice, telefono, descrizione, pacchetto, gruppo, sottogruppo, keywords, modulo, note, stato}, Me.insertTicketRapidoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for insertTicketRapido.
        ''' </summary>
        Private Sub OninsertTicketRapidoOperationCompleted(ByVal arg As Object)
            ' Skips building the args object when nothing listens.
            If (Not (Me.insertTicketRapidoCompletedEvent) Is Nothing) Then
                ' Casts the callback argument to the framework completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the event carrying the Integer result inside Results.
                RaiseEvent insertTicketRapidoCompleted(Me, New insertTicketRapidoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single Integer input, String result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ticketcloud.example/WsCloud/inviaRispostaTicket", RequestNamespace:="http://www.ticketcloud.example/WsCloud/", ResponseNamespace:="http://www.ticketcloud.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function inviaRispostaTicket(ByVal idTicket As Integer) As String
            ' idTicket is the only value sent.
            Dim results() As Object = Me.Invoke("inviaRispostaTicket", New Object() {idTicket})
            ' CType of Nothing to String yields Nothing, so callers should be ready for a Nothing
            ' result as well as a string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Overload forwarding Nothing as userState.
        ''' </summary>
        Public Overloads Sub inviaRispostaTicketAsync(ByVal idTicket As Integer)
            Me.inviaRispostaTicketAsync(idTicket, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form; the String result comes back through inviaRispostaTicketCompleted.
        ''' </summary>
        Public Overloads Sub inviaRispostaTicketAsync(ByVal idTicket As Integer, ByVal userState As Object)
            ' Lazy creation of the shared completion delegate.
            If (Me.inviaRispostaTicketOperationCompleted Is Nothing) Then
                Me.inviaRispostaTicketOperationCompleted = AddressOf Me.OninviaRispostaTicketOperationCompleted
            End If
            ' Queues the request; this method returns before the server answers.
            Me.InvokeAsync("inviaRispostaTicket", New Object() {idTicket}, Me.inviaRispostaTicketOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for inviaRispostaTicket.
        ''' </summary>
        Private Sub OninviaRispostaTicketOperationCompleted(ByVal arg As Object)
            ' No handler, no event.
            If (Not (Me.inviaRispostaTicketCompletedEvent) Is Nothing) Then
                ' Typed view of the completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the completion data unchanged to subscribers.
                RaiseEvent inviaRispostaTicketCompleted(Me, New inviaRispostaTicketCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base CancelAsync under the same signature and forwards to it, so
        ''' behaviour is the base class's: the pending call started with this userState is aborted
        ''' and its Completed event fires with Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Calls the base implementation directly; the shadowing adds no logic of its own.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.ticketcloud.example/WsCloud/")>  _
    Partial Public Class Messaggio
        
        ''' <summary>
        ''' Backing store for id; as an Integer it reads 0 when the element is absent from the XML.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' Backing store for idAutore; defaults to 0.
        ''' </summary>
        Private idAutoreField As Integer
        
        ''' <summary>
        ''' Backing store for nickAutore; Nothing when the element is missing.
        ''' </summary>
        Private nickAutoreField As String
        
        ''' <summary>
        ''' Backing store for Data; a Date is a value type, so an absent element leaves its minimum
        ''' value, not Nothing.
        ''' </summary>
        Private dataField As Date
        
        ''' <summary>
        ''' Backing store for Messaggio1, which serializes under the element name Messaggio.
        ''' </summary>
        Private messaggio1Field As String
        
        ''' <summary>
        ''' Backing store for Letto; defaults to False.
        ''' </summary>
        Private lettoField As Boolean
        
        ''' <summary>
        ''' Backing store for SonoAutore; defaults to False.
        ''' </summary>
        Private sonoAutoreField As Boolean
        
        ''' <summary>
        ''' Stored as a String, not a Guid, so the serializer does no format check on it.
        ''' </summary>
        Private gUIDElementoField As String
        
        ''' <summary>
        ''' Backing store for Tipo; an Integer defaulting to 0.
        ''' </summary>
        Private tipoField As Integer
        
        ''' <summary>
        ''' The element name is id in lower case; XML names are case-sensitive, so it does not match
        ''' an element named Id.
        ''' </summary>
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property idAutore() As Integer
            Get
                Return Me.idAutoreField
            End Get
            Set
                Me.idAutoreField = value
            End Set
        End Property
        
        Public Property nickAutore() As String
            Get
                Return Me.nickAutoreField
            End Get
            Set
                Me.nickAutoreField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as an element named Data with a capital D, following the property name.
        ''' </summary>
        Public Property Data() As Date
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The attribute names the XML element Messaggio while the property is Messaggio1, so
        ''' renaming the property leaves the wire name unchanged, but removing the attribute would
        ''' change it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Messaggio")>  _
        Public Property Messaggio1() As String
            Get
                Return Me.messaggio1Field
            End Get
            Set
                Me.messaggio1Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean element; absent means False, so a missing value cannot be told apart from an
        ''' explicit false.
        ''' </summary>
        Public Property Letto() As Boolean
            Get
                Return Me.lettoField
            End Get
            Set
                Me.lettoField = value
            End Set
        End Property
        
        Public Property SonoAutore() As Boolean
            Get
                Return Me.sonoAutoreField
            End Get
            Set
                Me.sonoAutoreField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string; the element name follows the property's capitalisation, GUIDElemento.
        ''' </summary>
        Public Property GUIDElemento() As String
            Get
                Return Me.gUIDElementoField
            End Get
            Set
                Me.gUIDElementoField = value
            End Set
        End Property
        
        Public Property Tipo() As Integer
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.ticketcloud.example/WsCloud/")>  _
    Partial Public Class TICKET_RAPIDO
        
        ''' <summary>
        ''' Backing store for codice_cliente; 0 when absent.
        ''' </summary>
        Private codice_clienteField As Integer
        
        ''' <summary>
        ''' The three dates are value types, so each reads as the Date minimum, never Nothing, when
        ''' its element is missing.
        ''' </summary>
        Private data_AperturaField As Date
        
        Private data_modificaField As Date
        
        Private data_chiusuraField As Date
        
        ''' <summary>
        ''' Backing store for Domanda; the serialized element name is capitalised.
        ''' </summary>
        Private domandaField As String
        
        ''' <summary>
        ''' Integer stato, kept separate from the Boolean chiuso below; neither is derived from the
        ''' other here.
        ''' </summary>
        Private statoField As Integer
        
        Private autoreField As String
        
        ''' <summary>
        ''' Backing store for id; defaults to 0.
        ''' </summary>
        Private idField As Integer
        
        Private nomeField As String
        
        Private moduloField As String
        
        Private telefonoField As String
        
        Private noteField As String
        
        ''' <summary>
        ''' Backing store for linkfile, held as plain text.
        ''' </summary>
        Private linkfileField As String
        
        Private emailField As String
        
        Private rispostaField As String
        
        Private keywordsField As String
        
        ''' <summary>
        ''' Backing store for chiuso; defaults to False.
        ''' </summary>
        Private chiusoField As Boolean
        
        ''' <summary>
        ''' Element name codice_cliente, underscore included.
        ''' </summary>
        Public Property codice_cliente() As Integer
            Get
                Return Me.codice_clienteField
            End Get
            Set
                Me.codice_clienteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Element name data_Apertura, with a capital A, unlike data_modifica and data_chiusura.
        ''' </summary>
        Public Property data_Apertura() As Date
            Get
                Return Me.data_AperturaField
            End Get
            Set
                Me.data_AperturaField = value
            End Set
        End Property
        
        Public Property data_modifica() As Date
            Get
                Return Me.data_modificaField
            End Get
            Set
                Me.data_modificaField = value
            End Set
        End Property
        
        Public Property data_chiusura() As Date
            Get
                Return Me.data_chiusuraField
            End Get
            Set
                Me.data_chiusuraField = value
            End Set
        End Property
        
        Public Property Domanda() As String
            Get
                Return Me.domandaField
            End Get
            Set
                Me.domandaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Element name Stato, capitalised, unlike the lower-case names of most other members of
        ''' this class.
        ''' </summary>
        Public Property Stato() As Integer
            Get
                Return Me.statoField
            End Get
            Set
                Me.statoField = value
            End Set
        End Property
        
        Public Property Autore() As String
            Get
                Return Me.autoreField
            End Get
            Set
                Me.autoreField = value
            End Set
        End Property
        
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property
        
        Public Property modulo() As String
            Get
                Return Me.moduloField
            End Get
            Set
                Me.moduloField = value
            End Set
        End Property
        
        Public Property telefono() As String
            Get
                Return Me.telefonoField
            End Get
            Set
                Me.telefonoField = value
            End Set
        End Property
        
        Public Property note() As String
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
        
        Public Property linkfile() As String
            Get
                Return Me.linkfileField
            End Get
            Set
                Me.linkfileField = value
            End Set
        End Property
        
        Public Property email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        Public Property risposta() As String
            Get
                Return Me.rispostaField
            End Get
            Set
                Me.rispostaField = value
            End Set
        End Property
        
        Public Property keywords() As String
            Get
                Return Me.keywordsField
            End Get
            Set
                Me.keywordsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean element; an absent value reads as False.
        ''' </summary>
        Public Property chiuso() As Boolean
            Get
                Return Me.chiusoField
            End Get
            Set
                Me.chiusoField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.ticketcloud.example/WsCloud/")>  _
    Partial Public Class clTrynbuyModulo
        
        ''' <summary>
        ''' Backing store for pacchetto; Nothing when absent.
        ''' </summary>
        Private pacchettoField As String
        
        Private moduloField As String
        
        Private descrizione1Field As String
        
        Private descrizione2Field As String
        
        ''' <summary>
        ''' The price fields are Single, giving about seven significant digits: a value of 19.99 is
        ''' held as roughly 19.9899998, so exact sums or comparisons of prices can differ in the
        ''' last digits.
        ''' </summary>
        Private prezzoPermanenteField As Single
        
        Private prezzoSottoscrizioneField As Single
        
        Private prezzoAbbonamentoField As Single
        
        ''' <summary>
        ''' Backing store for numeroMesi; an Integer defaulting to 0.
        ''' </summary>
        Private numeroMesiField As Integer
        
        ''' <summary>
        ''' Backing store for speseGestione; a Single with the same precision limits as the prices.
        ''' </summary>
        Private speseGestioneField As Single
        
        Public Property pacchetto() As String
            Get
                Return Me.pacchettoField
            End Get
            Set
                Me.pacchettoField = value
            End Set
        End Property
        
        Public Property modulo() As String
            Get
                Return Me.moduloField
            End Get
            Set
                Me.moduloField = value
            End Set
        End Property
        
        Public Property descrizione1() As String
            Get
                Return Me.descrizione1Field
            End Get
            Set
                Me.descrizione1Field = value
            End Set
        End Property
        
        Public Property descrizione2() As String
            Get
                Return Me.descrizione2Field
            End Get
            Set
                Me.descrizione2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Single-precision value, serialized as an XML float.
        ''' </summary>
        Public Property prezzoPermanente() As Single
            Get
                Return Me.prezzoPermanenteField
            End Get
            Set
                Me.prezzoPermanenteField = value
            End Set
        End Property
        
        Public Property prezzoSottoscrizione() As Single
            Get
                Return Me.prezzoSottoscrizioneField
            End Get
            Set
                Me.prezzoSottoscrizioneField = value
            End Set
        End Property
        
        Public Property prezzoAbbonamento() As Single
            Get
                Return Me.prezzoAbbonamentoField
            End Get
            Set
                Me.prezzoAbbonamentoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer count, serialized as an XML int.
        ''' </summary>
        Public Property numeroMesi() As Integer
            Get
                Return Me.numeroMesiField
            End Get
            Set
                Me.numeroMesiField = value
            End Set
        End Property
        
        Public Property speseGestione() As Single
            Get
                Return Me.speseGestioneField
            End Get
            Set
                Me.speseGestioneField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.ticketcloud.example/WsCloud/")>  _
    Partial Public Class clTrynbuy
        
        ''' <summary>
        ''' Backing store for modulo.
        ''' </summary>
        Private moduloField As String
        
        ''' <summary>
        ''' data is a String here, not a Date, so the serializer passes its text through without
        ''' parsing or validating it.
        ''' </summary>
        Private dataField As String
        
        ''' <summary>
        ''' Also a String, so no date conversion happens on dataUtente either.
        ''' </summary>
        Private dataUtenteField As String
        
        Private rispostaField As String
        
        Private noteField As String
        
        Public Property modulo() As String
            Get
                Return Me.moduloField
            End Get
            Set
                Me.moduloField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Lower-case element name data, which differs from the Data element of Messaggio because
        ''' XML names are case-sensitive.
        ''' </summary>
        Public Property data() As String
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
        
        Public Property dataUtente() As String
            Get
                Return Me.dataUtenteField
            End Get
            Set
                Me.dataUtenteField = value
            End Set
        End Property
        
        Public Property risposta() As String
            Get
                Return Me.rispostaField
            End Get
            Set
                Me.rispostaField = value
            End Set
        End Property
        
        Public Property note() As String
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.ticketcloud.example/WsCloud/")>  _
    Partial Public Class clStat
        
        ''' <summary>
        ''' Integer backing store, 0 when the element is absent.
        ''' </summary>
        Private dField As Integer
        
        ''' <summary>
        ''' String backing store, Nothing when the element is absent.
        ''' </summary>
        Private hField As String
        
        ''' <summary>
        ''' String backing field; its element name matches the property a_o exactly, underscore
        ''' included.
        ''' </summary>
        Private a_oField As String
        
        Private a_o_nonField As String
        
        Private a_trField As String
        
        ''' <summary>
        ''' The three Integer counts default to 0, so a missing element and a zero value look the
        ''' same after deserialization.
        ''' </summary>
        Private nCodField As Integer
        
        Private nCodNonField As Integer
        
        Private nEmField As Integer
        
        ''' <summary>
        ''' Element name d; a single lower-case letter, matched case-sensitively.
        ''' </summary>
        Public Property d() As Integer
            Get
                Return Me.dField
            End Get
            Set
                Me.dField = value
            End Set
        End Property
        
        Public Property h() As String
            Get
                Return Me.hField
            End Get
            Set
                Me.hField = value
            End Set
        End Property
        
        Public Property a_o() As String
            Get
                Return Me.a_oField
            End Get
            Set
                Me.a_oField = value
            End Set
        End Property
        
        Public Property a_o_non() As String
            Get
                Return Me.a_o_nonField
            End Get
            Set
                Me.a_o_nonField = value
            End Set
        End Property
        
        Public Property a_tr() As String
            Get
                Return Me.a_trField
            End Get
            Set
                Me.a_trField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer element nCod, serialized as an XML int.
        ''' </summary>
        Public Property nCod() As Integer
            Get
                Return Me.nCodField
            End Get
            Set
                Me.nCodField = value
            End Set
        End Property
        
        Public Property nCodNon() As Integer
            Get
                Return Me.nCodNonField
            End Get
            Set
                Me.nCodNonField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last field-backed property; like the others it only stores and returns the value, with
        ''' no validation.
        ''' </summary>
        Public Property nEm() As Integer
            Get
                Return Me.nEmField
            End Get
            Set
                Me.nEmField = value
            End Set
        End Property
    End Class
    
End Namespace
