' Wraps a remote SOAP service that stores, looks up, lists and deletes element records, and counts
' their downloads. Each remote operation is offered in three forms. A blocking function sends the
' username, the password and the call's arguments, then casts the reply. Two asynchronous
' overloads start the same request without waiting. A private callback turns the completion into a
' typed event. The asynchronous path shares per-operation completion delegates, created on first
' use, with the event backing fields. A caller must subscribe to the matching Completed event
' before starting an asynchronous call, or the result and any error are dropped.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace it.logical.www4
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The first argument becomes the SOAPAction header. Wrapped and Literal mean the request
        ''' body is one element named after the operation, in the request namespace, with one child
        ''' per parameter in declaration order. The reply is read back the same way, so renaming a
        ''' parameter changes the XML the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cloudhost.example/WsCloud/Elementi_Add", RequestNamespace:="http://www.cloudhost.example/WsCloud/", ResponseNamespace:="http://www.cloudhost.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elementi_Add(ByVal username As String, ByVal password As String, ByVal nome As String, ByVal descrizione As String, ByVal elemento As String, ByVal distribuzione As String, ByVal Tipo As String, ByVal firmaDigitale As String, ByVal Pacchetto As String, ByVal Modulo As String, ByVal Icona As Integer, ByVal overWrite As Boolean, ByVal GUID As String, ByVal immagine As String, ByVal ChiaviRicerca As String, ByVal percorso As String) As String
            ' Invoke finds this method's metadata by the name string, so the string must stay
            ' equal to the method name. The object array must also list the arguments in the
            ' signature's order. The call blocks until the reply arrives, and a SOAP fault
            ' surfaces as a SoapException.
            Dim results() As Object = Me.Invoke("Elementi_Add", New Object() {username, password, nome, descrizione, elemento, distribuzione, Tipo, firmaDigitale, Pacchetto, Modulo, Icona, overWrite, GUID, immagine, ChiaviRicerca, percorso})
            ' Slot 0 of the reply array always holds the operation's return value; any
            ' by-reference values follow it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Supplies Nothing as userState, so several calls started through this overload cannot be
        ''' told apart in their completion events.
        ''' </summary>
        Public Overloads Sub Elementi_AddAsync(ByVal username As String, ByVal password As String, ByVal nome As String, ByVal descrizione As String, ByVal elemento As String, ByVal distribuzione As String, ByVal Tipo As String, ByVal firmaDigitale As String, ByVal Pacchetto As String, ByVal Modulo As String, ByVal Icona As Integer, ByVal overWrite As Boolean, ByVal GUID As String, ByVal immagine As String, ByVal ChiaviRicerca As String, ByVal percorso As String)
            Me.Elementi_AddAsync(username, password, nome, descrizione, elemento, distribuzione, Tipo, firmaDigitale, Pacchetto, Modulo, Icona, overWrite, GUID, immagine, ChiaviRicerca, percorso, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState object comes back unchanged in the event's UserState and can also be
        ''' passed to CancelAsync to abort this particular call.
        ''' </summary>
        Public Overloads Sub Elementi_AddAsync(ByVal username As String, ByVal password As String, ByVal nome As String, ByVal descrizione As String, ByVal elemento As String, ByVal distribuzione As String, ByVal Tipo As String, ByVal firmaDigitale As String, ByVal Pacchetto As String, ByVal Modulo As String, ByVal Icona As Integer, ByVal overWrite As Boolean, ByVal GUID As String, ByVal immagine As String, ByVal ChiaviRicerca As String, ByVal percorso As String, ByVal userState As Object)
            ' The delegate is built on the first asynchronous call only and reused afterwards, so
            ' each instance allocates one per operation.
            If (Me.Elementi_AddOperationCompleted Is Nothing) Then
                Me.Elementi_AddOperationCompleted = AddressOf Me.OnElementi_AddOperationCompleted
            End If
            ' Returns at once. When the reply arrives, the base class posts the callback to the
            ' synchronization context captured when the call started, so handlers of a UI thread
            ' run on that thread.
            Me.InvokeAsync("Elementi_Add", New Object() {username, password, nome, descrizione, elemento, distribuzione, Tipo, firmaDigitale, Pacchetto, Modulo, Icona, overWrite, GUID, immagine, ChiaviRicerca, percorso}, Me.Elementi_AddOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs as the completion callback for every asynchronous Elementi_Add request started by
        ''' this instance.
        ''' </summary>
        Private Sub OnElementi_AddOperationCompleted(ByVal arg As Object)
            ' Elementi_AddCompletedEvent is the hidden delegate field VB creates for the event.
            ' Testing it skips building event arguments when no handler is attached, and the
            ' outcome is then discarded.
            If (Not (Me.Elementi_AddCompletedEvent) Is Nothing) Then
                ' InvokeAsync always hands its callback an InvokeCompletedEventArgs, so this cast
                ' matches what the base class supplies.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results keeps the same layout as the synchronous reply array, with the return
                ' value at index 0. Error and Cancelled are forwarded so a handler can check them
                ' before reading a result.
                RaiseEvent Elementi_AddCompleted(Me, New Elementi_AddCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same payload as Elementi_Add plus a trailing modification date, sent under its own
        ''' action and operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cloudhost.example/WsCloud/Elementi_AddNew", RequestNamespace:="http://www.cloudhost.example/WsCloud/", ResponseNamespace:="http://www.cloudhost.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elementi_AddNew(ByVal username As String, ByVal password As String, ByVal nome As String, ByVal descrizione As String, ByVal elemento As String, ByVal distribuzione As String, ByVal Tipo As String, ByVal firmaDigitale As String, ByVal Pacchetto As String, ByVal Modulo As String, ByVal Icona As Integer, ByVal overWrite As Boolean, ByVal GUID As String, ByVal immagine As String, ByVal ChiaviRicerca As String, ByVal percorso As String, ByVal dataModifica As Date) As String
            ' dataModifica sits last in the array because it is the last parameter. The XML
            ' serializer writes it as an xsd:dateTime.
            Dim results() As Object = Me.Invoke("Elementi_AddNew", New Object() {username, password, nome, descrizione, elemento, distribuzione, Tipo, firmaDigitale, Pacchetto, Modulo, Icona, overWrite, GUID, immagine, ChiaviRicerca, percorso, dataModifica})
            ' The reply's string is returned as is; if the response carries no value, the cast
            ' yields Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState, like the other short overloads.
        ''' </summary>
        Public Overloads Sub Elementi_AddNewAsync(ByVal username As String, ByVal password As String, ByVal nome As String, ByVal descrizione As String, ByVal elemento As String, ByVal distribuzione As String, ByVal Tipo As String, ByVal firmaDigitale As String, ByVal Pacchetto As String, ByVal Modulo As String, ByVal Icona As Integer, ByVal overWrite As Boolean, ByVal GUID As String, ByVal immagine As String, ByVal ChiaviRicerca As String, ByVal percorso As String, ByVal dataModifica As Date)
            Me.Elementi_AddNewAsync(username, password, nome, descrizione, elemento, distribuzione, Tipo, firmaDigitale, Pacchetto, Modulo, Icona, overWrite, GUID, immagine, ChiaviRicerca, percorso, dataModifica, Nothing)
        End Sub
        
        Public Overloads Sub Elementi_AddNewAsync(ByVal username As String, ByVal password As String, ByVal nome As String, ByVal descrizione As String, ByVal elemento As String, ByVal distribuzione As String, ByVal Tipo As String, ByVal firmaDigitale As String, ByVal Pacchetto As String, ByVal Modulo As String, ByVal Icona As Integer, ByVal overWrite As Boolean, ByVal GUID As String, ByVal immagine As String, ByVal ChiaviRicerca As String, ByVal percorso As String, ByVal dataModifica As Date, ByVal userState As Object)
            ' Lazily creates the AddNew completion delegate, kept separate from the Add one so
            ' each operation raises only its own event.
            If (Me.Elementi_AddNewOperationCompleted Is Nothing) Then
                Me.Elementi_AddNewOperationCompleted = AddressOf Me.OnElementi_AddNewOperationCompleted
            End If
            ' Builds the same seventeen-value array as the synchronous call, so the two paths send
            ' identical requests.
            Me.InvokeAsync("Elementi_AddNew", New Object() {username, password, nome, descrizione, elemento, distribuzione, Tipo, firmaDigitale, Pacchetto, Modulo, Icona, overWrite, GUID, immagine, ChiaviRicerca, percorso, dataModifica}, Me.Elementi_AddNewOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the AddNew completion into the Elementi_AddNewCompleted event.
        ''' </summary>
        Private Sub OnElementi_AddNewOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the reply, including any fault, is ignored.
            If (Not (Me.Elementi_AddNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged to the typed
                ' arguments.
                RaiseEvent Elementi_AddNewCompleted(Me, New Elementi_AddNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only the credentials and the element's identifier and returns a Boolean reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cloudhost.example/WsCloud/Elementi_IncrementoDownload", RequestNamespace:="http://www.cloudhost.example/WsCloud/", ResponseNamespace:="http://www.cloudhost.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elementi_IncrementoDownload(ByVal username As String, ByVal password As String, ByVal guidElemento As String) As Boolean
            ' Three values in signature order; guidElemento becomes the third child element of the
            ' request.
            Dim results() As Object = Me.Invoke("Elementi_IncrementoDownload", New Object() {username, password, guidElemento})
            ' Slot 0 is converted to Boolean; the meaning of True or False comes from the server.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Short overload with a Nothing userState.
        ''' </summary>
        Public Overloads Sub Elementi_IncrementoDownloadAsync(ByVal username As String, ByVal password As String, ByVal guidElemento As String)
            Me.Elementi_IncrementoDownloadAsync(username, password, guidElemento, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the download-count request without blocking; the Boolean arrives in Results(0) of
        ''' the completion event.
        ''' </summary>
        Public Overloads Sub Elementi_IncrementoDownloadAsync(ByVal username As String, ByVal password As String, ByVal guidElemento As String, ByVal userState As Object)
            ' Created on the first asynchronous call and reused for later ones.
            If (Me.Elementi_IncrementoDownloadOperationCompleted Is Nothing) Then
                Me.Elementi_IncrementoDownloadOperationCompleted = AddressOf Me.OnElementi_IncrementoDownloadOperationCompleted
            End If
            Me.InvokeAsync("Elementi_IncrementoDownload", New Object() {username, password, guidElemento}, Me.Elementi_IncrementoDownloadOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the completion into the Elementi_IncrementoDownloadCompleted event.
        ''' </summary>
        Private Sub OnElementi_IncrementoDownloadOperationCompleted(ByVal arg As Object)
            ' The typed arguments are built only when the event has a subscriber.
            If (Not (Me.Elementi_IncrementoDownloadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Elementi_IncrementoDownloadCompleted(Me, New Elementi_IncrementoDownloadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Asks the server about an element by name; only the credentials and the name are sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cloudhost.example/WsCloud/Elementi_EsisteConNome", RequestNamespace:="http://www.cloudhost.example/WsCloud/", ResponseNamespace:="http://www.cloudhost.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elementi_EsisteConNome(ByVal username As String, ByVal password As String, ByVal nome As String) As Boolean
            ' The name travels as a plain string element; no trimming or case change happens on
            ' this side.
            Dim results() As Object = Me.Invoke("Elementi_EsisteConNome", New Object() {username, password, nome})
            ' Slot 0 holds the Boolean answer.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Nothing is passed as userState.
        ''' </summary>
        Public Overloads Sub Elementi_EsisteConNomeAsync(ByVal username As String, ByVal password As String, ByVal nome As String)
            Me.Elementi_EsisteConNomeAsync(username, password, nome, Nothing)
        End Sub
        
        Public Overloads Sub Elementi_EsisteConNomeAsync(ByVal username As String, ByVal password As String, ByVal nome As String, ByVal userState As Object)
            ' Lazily wires the EsisteConNome callback.
            If (Me.Elementi_EsisteConNomeOperationCompleted Is Nothing) Then
                Me.Elementi_EsisteConNomeOperationCompleted = AddressOf Me.OnElementi_EsisteConNomeOperationCompleted
            End If
            ' Sends the same three values as the synchronous call.
            Me.InvokeAsync("Elementi_EsisteConNome", New Object() {username, password, nome}, Me.Elementi_EsisteConNomeOperationCompleted, userState)
        End Sub
        
        Private Sub OnElementi_EsisteConNomeOperationCompleted(ByVal arg As Object)
            ' Skips creating event arguments when no handler is attached.
            If (Not (Me.Elementi_EsisteConNomeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Elementi_EsisteConNomeCompleted(Me, New Elementi_EsisteConNomeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Identifies the element to remove by GUID alone, after the credentials.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cloudhost.example/WsCloud/Elementi_Elimina", RequestNamespace:="http://www.cloudhost.example/WsCloud/", ResponseNamespace:="http://www.cloudhost.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elementi_Elimina(ByVal username As String, ByVal password As String, ByVal GUID As String) As Boolean
            ' The GUID is sent as a string, so its format is whatever the caller passes.
            Dim results() As Object = Me.Invoke("Elementi_Elimina", New Object() {username, password, GUID})
            ' The server's Boolean reply is returned unchanged.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Short overload passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub Elementi_EliminaAsync(ByVal username As String, ByVal password As String, ByVal GUID As String)
            Me.Elementi_EliminaAsync(username, password, GUID, Nothing)
        End Sub
        
        Public Overloads Sub Elementi_EliminaAsync(ByVal username As String, ByVal password As String, ByVal GUID As String, ByVal userState As Object)
            ' Creates the Elimina callback once per instance.
            If (Me.Elementi_EliminaOperationCompleted Is Nothing) Then
                Me.Elementi_EliminaOperationCompleted = AddressOf Me.OnElementi_EliminaOperationCompleted
            End If
            ' Returns immediately; the deletion result comes through Elementi_EliminaCompleted.
            Me.InvokeAsync("Elementi_Elimina", New Object() {username, password, GUID}, Me.Elementi_EliminaOperationCompleted, userState)
        End Sub
        
        Private Sub OnElementi_EliminaOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when nobody listens to Elementi_EliminaCompleted.
            If (Not (Me.Elementi_EliminaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Elementi_EliminaCompleted(Me, New Elementi_EliminaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request shape as Elementi_Elimina, but under a different operation name, so the
        ''' server treats it as a lookup.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cloudhost.example/WsCloud/Elementi_EsisteConGUID", RequestNamespace:="http://www.cloudhost.example/WsCloud/", ResponseNamespace:="http://www.cloudhost.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elementi_EsisteConGUID(ByVal username As String, ByVal password As String, ByVal GUID As String) As Boolean
            ' Three values in signature order: the credentials and the GUID.
            Dim results() As Object = Me.Invoke("Elementi_EsisteConGUID", New Object() {username, password, GUID})
            ' Slot 0 holds the Boolean reply.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Nothing is passed as userState.
        ''' </summary>
        Public Overloads Sub Elementi_EsisteConGUIDAsync(ByVal username As String, ByVal password As String, ByVal GUID As String)
            Me.Elementi_EsisteConGUIDAsync(username, password, GUID, Nothing)
        End Sub
        
        Public Overloads Sub Elementi_EsisteConGUIDAsync(ByVal username As String, ByVal password As String, ByVal GUID As String, ByVal userState As Object)
            ' Wires the EsisteConGUID callback on first use.
            If (Me.Elementi_EsisteConGUIDOperationCompleted Is Nothing) Then
                Me.Elementi_EsisteConGUIDOperationCompleted = AddressOf Me.OnElementi_EsisteConGUIDOperationCompleted
            End If
            ' Sends the same three values as the synchronous version.
            Me.InvokeAsync("Elementi_EsisteConGUID", New Object() {username, password, GUID}, Me.Elementi_EsisteConGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnElementi_EsisteConGUIDOperationCompleted(ByVal arg As Object)
            ' Builds the typed arguments only when a handler is subscribed.
            If (Not (Me.Elementi_EsisteConGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Elementi_EsisteConGUIDCompleted(Me, New Elementi_EsisteConGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a date and also writes back Esiste. Because Esiste is ByRef, its current value
        ''' is sent in the request and then replaced by the reply's value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cloudhost.example/WsCloud/Elemento_DataModifica", RequestNamespace:="http://www.cloudhost.example/WsCloud/", ResponseNamespace:="http://www.cloudhost.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elemento_DataModifica(ByVal username As String, ByVal password As String, ByVal GUID As String, ByRef Esiste As Boolean) As Date
            ' Esiste is included in the array because by-reference parameters are serialized as
            ' inputs too.
            Dim results() As Object = Me.Invoke("Elemento_DataModifica", New Object() {username, password, GUID, Esiste})
            ' By-reference values follow the return value in parameter order, so Esiste is at
            ' index 1. For a reply {someDate, False}, Esiste becomes False and someDate is
            ' returned.
            Esiste = CType(results(1),Boolean)
            ' The date from slot 0 is returned after Esiste has been updated.
            Return CType(results(0),Date)
        End Function
        
        ''' <summary>
        ''' Here Esiste is ByVal, so the caller's variable is never updated. The reply's value sits
        ''' in Results(1) of the completion event instead.
        ''' </summary>
        Public Overloads Sub Elemento_DataModificaAsync(ByVal username As String, ByVal password As String, ByVal GUID As String, ByVal Esiste As Boolean)
            Me.Elemento_DataModificaAsync(username, password, GUID, Esiste, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState identifies this call in Elemento_DataModificaCompleted.
        ''' </summary>
        Public Overloads Sub Elemento_DataModificaAsync(ByVal username As String, ByVal password As String, ByVal GUID As String, ByVal Esiste As Boolean, ByVal userState As Object)
            ' Creates the DataModifica callback on first use.
            If (Me.Elemento_DataModificaOperationCompleted Is Nothing) Then
                Me.Elemento_DataModificaOperationCompleted = AddressOf Me.OnElemento_DataModificaOperationCompleted
            End If
            ' The array matches the synchronous one, including the Esiste input.
            Me.InvokeAsync("Elemento_DataModifica", New Object() {username, password, GUID, Esiste}, Me.Elemento_DataModificaOperationCompleted, userState)
        End Sub
        
        Private Sub OnElemento_DataModificaOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, neither the date nor the Esiste value is delivered.
            If (Not (Me.Elemento_DataModificaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results carries both the date at index 0 and Esiste at index 1.
                RaiseEvent Elemento_DataModificaCompleted(Me, New Elemento_DataModificaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns one date for a type string; unlike Elemento_DataModifica, it has no by-reference
        ''' output.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cloudhost.example/WsCloud/Elemento_DataModificaPerTipo", RequestNamespace:="http://www.cloudhost.example/WsCloud/", ResponseNamespace:="http://www.cloudhost.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elemento_DataModificaPerTipo(ByVal username As String, ByVal password As String, ByVal Tipo As String) As Date
            ' Sends only the credentials and Tipo.
            Dim results() As Object = Me.Invoke("Elemento_DataModificaPerTipo", New Object() {username, password, Tipo})
            ' Slot 0 is converted to Date.
            Return CType(results(0),Date)
        End Function
        
        ''' <summary>
        ''' Short overload with a Nothing userState.
        ''' </summary>
        Public Overloads Sub Elemento_DataModificaPerTipoAsync(ByVal username As String, ByVal password As String, ByVal Tipo As String)
            Me.Elemento_DataModificaPerTipoAsync(username, password, Tipo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request and returns immediately; the date arrives in Results(0).
        ''' </summary>
        Public Overloads Sub Elemento_DataModificaPerTipoAsync(ByVal username As String, ByVal password As String, ByVal Tipo As String, ByVal userState As Object)
            ' Wires the DataModificaPerTipo callback once.
            If (Me.Elemento_DataModificaPerTipoOperationCompleted Is Nothing) Then
                Me.Elemento_DataModificaPerTipoOperationCompleted = AddressOf Me.OnElemento_DataModificaPerTipoOperationCompleted
            End If
            Me.InvokeAsync("Elemento_DataModificaPerTipo", New Object() {username, password, Tipo}, Me.Elemento_DataModificaPerTipoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Elemento_DataModificaPerTipoCompleted with the raw result array.
        ''' </summary>
        Private Sub OnElemento_DataModificaPerTipoOperationCompleted(ByVal arg As Object)
            ' No arguments are built when no handler is attached.
            If (Not (Me.Elemento_DataModificaPerTipoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Elemento_DataModificaPerTipoCompleted(Me, New Elemento_DataModificaPerTipoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a cutoff date, a type and two independent flags, and receives an array of lite
        ''' records. IsNullable false on the array items means each item is read as a non-nil
        ''' element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cloudhost.example/WsCloud/Elementi_GetModificati", RequestNamespace:="http://www.cloudhost.example/WsCloud/", ResponseNamespace:="http://www.cloudhost.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elementi_GetModificati(ByVal username As String, ByVal password As String, ByVal dataControllo As Date, ByVal Tipo As String, ByVal Attivi As Boolean, ByVal NonAttivi As Boolean) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ElementoCommunityLite()
            ' dataControllo, Tipo, Attivi and NonAttivi follow the credentials in signature order.
            ' Swapping the two Boolean flags in this array would silently swap their meaning on
            ' the server.
            Dim results() As Object = Me.Invoke("Elementi_GetModificati", New Object() {username, password, dataControllo, Tipo, Attivi, NonAttivi})
            ' The server's array is cast directly; this code does no filtering or sorting.
            Return CType(results(0),ElementoCommunityLite())
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub Elementi_GetModificatiAsync(ByVal username As String, ByVal password As String, ByVal dataControllo As Date, ByVal Tipo As String, ByVal Attivi As Boolean, ByVal NonAttivi As Boolean)
            Me.Elementi_GetModificatiAsync(username, password, dataControllo, Tipo, Attivi, NonAttivi, Nothing)
        End Sub
        
        ''' <summary>
        ''' The asynchronous overload sends the same six values as the synchronous function.
        ''' </summary>
        Public Overloads Sub Elementi_GetModificatiAsync(ByVal username As String, ByVal password As String, ByVal dataControllo As Date, ByVal Tipo As String, ByVal Attivi As Boolean, ByVal NonAttivi As Boolean, ByVal userState As Object)
            ' Creates the GetModificati callback on first use.
            If (Me.Elementi_GetModificatiOperationCompleted Is Nothing) Then
                Me.Elementi_GetModificatiOperationCompleted = AddressOf Me.OnElementi_GetModificatiOperationCompleted
            End If
            ' The array arrives as ElementoCommunityLite() in Results(0) of the completion event.
            Me.InvokeAsync("Elementi_GetModificati", New Object() {username, password, dataControllo, Tipo, Attivi, NonAttivi}, Me.Elementi_GetModificatiOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the completion into Elementi_GetModificatiCompleted.
        ''' </summary>
        Private Sub OnElementi_GetModificatiOperationCompleted(ByVal arg As Object)
            If (Not (Me.Elementi_GetModificatiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Elementi_GetModificatiCompleted(Me, New Elementi_GetModificatiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a list of integer ids and a fast flag, and gets back full ElementoCommunity
        ''' records rather than the lite type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cloudhost.example/WsCloud/Elementi_GetModificatiFromIDS", RequestNamespace:="http://www.cloudhost.example/WsCloud/", ResponseNamespace:="http://www.cloudhost.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elementi_GetModificatiFromIDS(ByVal username As String, ByVal password As String, ByVal listaID() As Integer, ByVal fast As Boolean) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ElementoCommunity()
            ' The integer array is serialized as one child element per id, in array order.
            Dim results() As Object = Me.Invoke("Elementi_GetModificatiFromIDS", New Object() {username, password, listaID, fast})
            ' Slot 0 is cast to ElementoCommunity().
            Return CType(results(0),ElementoCommunity())
        End Function
        
        ''' <summary>
        ''' Short overload passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub Elementi_GetModificatiFromIDSAsync(ByVal username As String, ByVal password As String, ByVal listaID() As Integer, ByVal fast As Boolean)
            Me.Elementi_GetModificatiFromIDSAsync(username, password, listaID, fast, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same array reference, listaID, is placed in the request; it is serialized when the
        ''' request is sent.
        ''' </summary>
        Public Overloads Sub Elementi_GetModificatiFromIDSAsync(ByVal username As String, ByVal password As String, ByVal listaID() As Integer, ByVal fast As Boolean, ByVal userState As Object)
            ' Wires the GetModificatiFromIDS callback once per instance.
            If (Me.Elementi_GetModificatiFromIDSOperationCompleted Is Nothing) Then
                Me.Elementi_GetModificatiFromIDSOperationCompleted = AddressOf Me.OnElementi_GetModificatiFromIDSOperationCompleted
            End If
            Me.InvokeAsync("Elementi_GetModificatiFromIDS", New Object() {username, password, listaID, fast}, Me.Elementi_GetModificatiFromIDSOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Elementi_GetModificatiFromIDSCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnElementi_GetModificatiFromIDSOperationCompleted(ByVal arg As Object)
            If (Not (Me.Elementi_GetModificatiFromIDSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Elementi_GetModificatiFromIDSCompleted(Me, New Elementi_GetModificatiFromIDSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Requests one page of records, sized by numElementiPagina and positioned by lastId.
        ''' TipoElementi is an enum that the XML serializer writes by member name. errore is ByRef
        ''' and receives a message from the reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cloudhost.example/WsCloud/Elementi_GetElenco", RequestNamespace:="http://www.cloudhost.example/WsCloud/", ResponseNamespace:="http://www.cloudhost.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elementi_GetElenco(ByVal username As String, ByVal password As String, ByVal pacchetto As String, ByVal TipoElementi As E_TIPO_ELEMENTI, ByVal Fast As Boolean, ByVal Tipo As String, ByRef errore As String, ByVal cerca As String, ByVal numElementiPagina As Integer, ByVal lastId As Integer) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ElementoCommunity()
            ' errore is also sent as an input, in its position between Tipo and cerca.
            Dim results() As Object = Me.Invoke("Elementi_GetElenco", New Object() {username, password, pacchetto, TipoElementi, Fast, Tipo, errore, cerca, numElementiPagina, lastId})
            ' errore is the only by-reference parameter, so it is at index 1, right after the
            ' returned array.
            errore = CType(results(1),String)
            ' The record array at slot 0 is returned after errore is set.
            Return CType(results(0),ElementoCommunity())
        End Function
        
        ''' <summary>
        ''' errore is ByVal here, so the server's message comes back only through Results(1) of the
        ''' completion event.
        ''' </summary>
        Public Overloads Sub Elementi_GetElencoAsync(ByVal username As String, ByVal password As String, ByVal pacchetto As String, ByVal TipoElementi As E_TIPO_ELEMENTI, ByVal Fast As Boolean, ByVal Tipo As String, ByVal errore As String, ByVal cerca As String, ByVal numElementiPagina As Integer, ByVal lastId As Integer)
            Me.Elementi_GetElencoAsync(username, password, pacchetto, TipoElementi, Fast, Tipo, errore, cerca, numElementiPagina, lastId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the same ten values as the synchronous version.
        ''' </summary>
        Public Overloads Sub Elementi_GetElencoAsync(ByVal username As String, ByVal password As String, ByVal pacchetto As String, ByVal TipoElementi As E_TIPO_ELEMENTI, ByVal Fast As Boolean, ByVal Tipo As String, ByVal errore As String, ByVal cerca As String, ByVal numElementiPagina As Integer, ByVal lastId As Integer, ByVal userState As Object)
            ' Creates the GetElenco callback on first use.
            If (Me.Elementi_GetElencoOperationCompleted Is Nothing) Then
                Me.Elementi_GetElencoOperationCompleted = AddressOf Me.OnElementi_GetElencoOperationCompleted
            End If
            Me.InvokeAsync("Elementi_GetElenco", New Object() {username, password, pacchetto, TipoElementi, Fast, Tipo, errore, cerca, numElementiPagina, lastId}, Me.Elementi_GetElencoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the completion into Elementi_GetElencoCompleted, with the array at Results(0)
        ''' and errore at Results(1).
        ''' </summary>
        Private Sub OnElementi_GetElencoOperationCompleted(ByVal arg As Object)
            If (Not (Me.Elementi_GetElencoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Elementi_GetElencoCompleted(Me, New Elementi_GetElencoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Page-numbered listing: numPag selects the page, Ordine is an integer sort selector, and
        ''' PagineCalcolate returns a page count. Both errore and PagineCalcolate are by reference.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cloudhost.example/WsCloud/Elementi_GetElenco_IO", RequestNamespace:="http://www.cloudhost.example/WsCloud/", ResponseNamespace:="http://www.cloudhost.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elementi_GetElenco_IO(ByVal username As String, ByVal password As String, ByVal pacchetto As String, ByVal Fast As Boolean, ByVal Tipo As String, ByRef errore As String, ByVal cerca As String, ByVal numElementiPagina As Integer, ByVal Ordine As Integer, ByVal numPag As Integer, ByRef PagineCalcolate As Integer) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ElementoCommunity()
            ' Both by-reference values are sent as inputs too, so whatever PagineCalcolate holds
            ' before the call reaches the server.
            Dim results() As Object = Me.Invoke("Elementi_GetElenco_IO", New Object() {username, password, pacchetto, Fast, Tipo, errore, cerca, numElementiPagina, Ordine, numPag, PagineCalcolate})
            ' Outputs follow the return value in parameter order: errore comes before
            ' PagineCalcolate in the signature, so it is at index 1.
            errore = CType(results(1),String)
            ' For a reply {records, "", 4}, errore becomes the empty string and PagineCalcolate
            ' becomes 4.
            PagineCalcolate = CType(results(2),Integer)
            ' The records at index 0 are returned last, after both outputs are written.
            Return CType(results(0),ElementoCommunity())
        End Function
        
        ''' <summary>
        ''' errore and PagineCalcolate are ByVal in the asynchronous form; their reply values sit in
        ''' Results(1) and Results(2) of the event.
        ''' </summary>
        Public Overloads Sub Elementi_GetElenco_IOAsync(ByVal username As String, ByVal password As String, ByVal pacchetto As String, ByVal Fast As Boolean, ByVal Tipo As String, ByVal errore As String, ByVal cerca As String, ByVal numElementiPagina As Integer, ByVal Ordine As Integer, ByVal numPag As Integer, ByVal PagineCalcolate As Integer)
            Me.Elementi_GetElenco_IOAsync(username, password, pacchetto, Fast, Tipo, errore, cerca, numElementiPagina, Ordine, numPag, PagineCalcolate, Nothing)
        End Sub
        
        ''' <summary>
        ''' The eleven values are sent in the same order as the synchronous call.
        ''' </summary>
        Public Overloads Sub Elementi_GetElenco_IOAsync(ByVal username As String, ByVal password As String, ByVal pacchetto As String, ByVal Fast As Boolean, ByVal Tipo As String, ByVal errore As String, ByVal cerca As String, ByVal numElementiPagina As Integer, ByVal Ordine As Integer, ByVal numPag As Integer, ByVal PagineCalcolate As Integer, ByVal userState As Object)
            ' Wires the GetElenco_IO callback once per instance.
            If (Me.Elementi_GetElenco_IOOperationCompleted Is Nothing) Then
                Me.Elementi_GetElenco_IOOperationCompleted = AddressOf Me.OnElementi_GetElenco_IOOperationCompleted
            End If
            Me.InvokeAsync("Elementi_GetElenco_IO", New Object() {username, password, pacchetto, Fast, Tipo, errore, cerca, numElementiPagina, Ordine, numPag, PagineCalcolate}, Me.Elementi_GetElenco_IOOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Elementi_GetElenco_IOCompleted with all three reply slots intact.
        ''' </summary>
        Private Sub OnElementi_GetElenco_IOOperationCompleted(ByVal arg As Object)
            If (Not (Me.Elementi_GetElenco_IOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Elementi_GetElenco_IOCompleted(Me, New Elementi_GetElenco_IOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameters and reply layout as Elementi_GetElenco_IO, but sent under a different
        ''' operation name, so the server decides how the results differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.cloudhost.example/WsCloud/Elementi_GetElenco_TUTTI", RequestNamespace:="http://www.cloudhost.example/WsCloud/", ResponseNamespace:="http://www.cloudhost.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Elementi_GetElenco_TUTTI(ByVal username As String, ByVal password As String, ByVal pacchetto As String, ByVal Fast As Boolean, ByVal Tipo As String, ByRef errore As String, ByVal cerca As String, ByVal numElementiPagina As Integer, ByVal Ordine As Integer, ByVal numPag As Integer, ByRef PagineCalcolate As Integer) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ElementoCommunity()
            ' Identical argument order to the _IO call; only the operation name string changes.
            Dim results() As Object = Me.Invoke("Elementi_GetElenco_TUTTI", New Object() {username, password, pacchetto, Fast, Tipo, errore, cerca, numElementiPagina, Ordine, numPag, PagineCalcolate})
            ' errore is read from index 1, as in the _IO variant.
            errore = CType(results(1),String)
            ' PagineCalcolate is read from index 2.
            PagineCalcolate = CType(results(2),Integer)
            Return CType(results(0),ElementoCommunity())
        End Function
        
        ''' <summary>
        ''' Short overload that passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub Elementi_GetElenco_TUTTIAsync(ByVal username As String, ByVal password As String, ByVal pacchetto As String, ByVal Fast As Boolean, ByVal Tipo As String, ByVal errore As String, ByVal cerca As String, ByVal numElementiPagina As Integer, ByVal Ordine As Integer, ByVal numPag As Integer, ByVal PagineCalcolate As Integer)
            Me.Elementi_GetElenco_TUTTIAsync(username, password, pacchetto, Fast, Tipo, errore, cerca, numElementiPagina, Ordine, numPag, PagineCalcolate, Nothing)
        End Sub
        
        ''' <summary>
        ''' The asynchronous form takes errore and PagineCalcolate by value, so their reply values
        ''' arrive only through the completion event's results.
        ''' </summary>
        Public Overloads Sub Elementi_GetElenco_TUTTIAsync(ByVal username As String, ByVal password As String, ByVal pacchetto As String, ByVal Fast As Boolean, ByVal Tipo As String, ByVal errore As String, ByVal cerca As String, ByVal numElementiPagina As Integer, ByVal Ordine As Integer, ByVal numPag As Integer, ByVal PagineCalcolate As Integer, ByVal userState As Object)
            ' Assigns the TUTTI completion delegate on the first asynchronous call.
            If (Me.Elementi_GetElenco_TUTTIOperationCompleted Is Nothing) Then
                Me.Elementi_GetElenco_TUTTIOperationCompleted = AddressOf Me.OnElementi_GetElenco_TUTTIOperationCompleted
            End If
            ' Starts the request and returns at once; completion runs through the delegate
            ' assigned above.
            Me.InvokeAsync("Elementi_GetElenco_TUTTI", New Object() {username, password, pacchetto, Fast, Tipo, errore, cerca, numElementiPagina, Ordine, numPag, PagineCalcolate}, Me.Elementi_GetElenco_TUTTIOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
