' Calls a remote SOAP service over HTTP, exposing each remote operation as a blocking function
' plus two asynchronous overloads that report back through an event. A blocking call packs its
' arguments into an object array in signature order and hands it to the inherited Invoke. It then
' unpacks the returned array: element 0 is the return value, and any later elements are the ByRef
' values in declaration order. An asynchronous call creates a per-operation callback delegate on
' first use and passes it, with the same argument array, to InvokeAsync. That callback raises the
' matching Completed event only when a handler is attached.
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
        
        ''' <summary>
        ''' Sends nine arguments as one wrapped, literal document element in the request namespace,
        ''' with the attribute's first argument used as the SOAPAction header. Invoke finds this
        ''' method's serialization metadata by the name string, so renaming the function without
        ''' also changing that string makes the call fail. A SOAP fault or HTTP error surfaces as an
        ''' exception thrown out of Invoke, and nothing here catches it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/getSCTop10", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSCTop10(ByVal username As String, ByVal password As String, ByVal p As String, ByVal v As Integer, ByVal m As String, ByVal c As Integer, ByVal d1 As Date, ByVal d2 As Date, ByVal nTop10 As Integer) As clStat()
            ' The array must follow the signature's parameter order, because the serializer maps
            ' entries to parameters by position. Swapping d1 and d2 would still compile and send,
            ' but under each other's element names.
            Dim results() As Object = Me.Invoke("getSCTop10", New Object() {username, password, p, v, m, c, d1, d2, nTop10})
            ' Element 0 is whatever the serializer built from the response body. CType only
            ' reinterprets it as clStat(), so an absent result comes back as Nothing rather than
            ' an empty array.
            Return CType(results(0),clStat())
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state, so a handler of getSCTop10Completed cannot tell this
        ''' call apart from other outstanding ones by its UserState.
        ''' </summary>
        Public Overloads Sub getSCTop10Async(ByVal username As String, ByVal password As String, ByVal p As String, ByVal v As Integer, ByVal m As String, ByVal c As Integer, ByVal d1 As Date, ByVal d2 As Date, ByVal nTop10 As Integer)
            Me.getSCTop10Async(username, password, p, v, m, c, d1, d2, nTop10, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once while the request runs in the background. The result arrives through
        ''' getSCTop10Completed, raised on the synchronization context captured when the call
        ''' starts, such as the UI thread of a Windows Forms app.
        ''' </summary>
        Public Overloads Sub getSCTop10Async(ByVal username As String, ByVal password As String, ByVal p As String, ByVal v As Integer, ByVal m As String, ByVal c As Integer, ByVal d1 As Date, ByVal d2 As Date, ByVal nTop10 As Integer, ByVal userState As Object)
            ' The delegate is built on first use and cached in the field, so every later
            ' asynchronous call of this operation reuses the same callback.
            If (Me.getSCTop10OperationCompleted Is Nothing) Then
                Me.getSCTop10OperationCompleted = AddressOf Me.OngetSCTop10OperationCompleted
            End If
            ' Uses the same argument order as the blocking call. userState is carried through
            ' untouched and comes back in the event args.
            Me.InvokeAsync("getSCTop10", New Object() {username, password, p, v, m, c, d1, d2, nTop10}, Me.getSCTop10OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync calls this with an InvokeCompletedEventArgs boxed as Object, which is why
        ''' the plain CType below is enough.
        ''' </summary>
        Private Sub OngetSCTop10OperationCompleted(ByVal arg As Object)
            ' getSCTop10CompletedEvent is the backing field VB creates for the event. With no
            ' subscriber it is Nothing, and the finished call's result, including any error, is
            ' dropped without notice.
            If (Not (Me.getSCTop10CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error and Cancelled are passed on unchanged, so a handler has to check
                ' Error and Cancelled before it reads the result.
                RaiseEvent getSCTop10Completed(Me, New getSCTop10CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The two ByRef Booleans are sent with the caller's current values and are then
        ''' overwritten from the response. Both outputs are therefore updated even when the function
        ''' returns False.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/testaToken", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function testaToken(ByVal codicecliente As String, ByVal token As String, ByRef usato As Boolean, ByRef nonpresente As Boolean) As Boolean
            ' The array holds four entries because ByRef parameters are also serialized as inputs,
            ' in their declared positions after codicecliente and token.
            Dim results() As Object = Me.Invoke("testaToken", New Object() {codicecliente, token, usato, nonpresente})
            ' The response array is {return, usato, nonpresente}. For example, a reply of {True,
            ' False, True} makes the function return True with usato set to False and nonpresente
            ' set to True.
            usato = CType(results(1),Boolean)
            nonpresente = CType(results(2),Boolean)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' In the asynchronous form usato and nonpresente are ByVal, so the caller's variables are
        ''' never updated. The server's values for them are reachable only through the event args'
        ''' Results.
        ''' </summary>
        Public Overloads Sub testaTokenAsync(ByVal codicecliente As String, ByVal token As String, ByVal usato As Boolean, ByVal nonpresente As Boolean)
            Me.testaTokenAsync(codicecliente, token, usato, nonpresente, Nothing)
        End Sub
        
        Public Overloads Sub testaTokenAsync(ByVal codicecliente As String, ByVal token As String, ByVal usato As Boolean, ByVal nonpresente As Boolean, ByVal userState As Object)
            ' This is the same cache-once pattern as the other operations; the field is tied to
            ' testaToken only.
            If (Me.testaTokenOperationCompleted Is Nothing) Then
                Me.testaTokenOperationCompleted = AddressOf Me.OntestaTokenOperationCompleted
            End If
            ' The usato and nonpresente values sent here are whatever the caller passed, exactly
            ' as in the blocking call.
            Me.InvokeAsync("testaToken", New Object() {codicecliente, token, usato, nonpresente}, Me.testaTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OntestaTokenOperationCompleted(ByVal arg As Object)
            ' Without a testaTokenCompleted subscriber, the outcome of the call, including the two
            ' returned flags, is discarded.
            If (Not (Me.testaTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent testaTokenCompleted(Me, New testaTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two plain inputs and has no ByRef outputs, so only element 0 of the response array
        ''' is read.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/setToken", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function setToken(ByVal codicecliente As String, ByVal token As String) As Boolean
            Dim results() As Object = Me.Invoke("setToken", New Object() {codicecliente, token})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub setTokenAsync(ByVal codicecliente As String, ByVal token As String)
            ' Forwards with a Nothing user state to the full overload below.
            Me.setTokenAsync(codicecliente, token, Nothing)
        End Sub
        
        Public Overloads Sub setTokenAsync(ByVal codicecliente As String, ByVal token As String, ByVal userState As Object)
            ' The callback is created once per client instance and then reused for every setToken
            ' call made through this object.
            If (Me.setTokenOperationCompleted Is Nothing) Then
                Me.setTokenOperationCompleted = AddressOf Me.OnsetTokenOperationCompleted
            End If
            ' Completion is reported through setTokenCompleted, and failures arrive as the event's
            ' Error rather than as a thrown exception.
            Me.InvokeAsync("setToken", New Object() {codicecliente, token}, Me.setTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetTokenOperationCompleted(ByVal arg As Object)
            ' The handler is skipped when nothing is subscribed, so a failed setToken started
            ' asynchronously can go unnoticed.
            If (Not (Me.setTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setTokenCompleted(Me, New setTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has no pure inputs: both parameters are ByRef, sent with the caller's current values and
        ''' replaced from the response, so the caller must pass variables, not constants or
        ''' expressions, to see the results.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/getTicketAllowed", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTicketAllowed(ByRef prossimaApertura As Date, ByRef motivo As String) As Boolean
            Dim results() As Object = Me.Invoke("getTicketAllowed", New Object() {prossimaApertura, motivo})
            ' Index 1 belongs to prossimaApertura and index 2 to motivo, because ByRef outputs
            ' follow the return value in declaration order.
            prossimaApertura = CType(results(1),Date)
            motivo = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Both values are passed ByVal here. Whatever the server returns for them is available
        ''' only in the event args.
        ''' </summary>
        Public Overloads Sub getTicketAllowedAsync(ByVal prossimaApertura As Date, ByVal motivo As String)
            Me.getTicketAllowedAsync(prossimaApertura, motivo, Nothing)
        End Sub
        
        Public Overloads Sub getTicketAllowedAsync(ByVal prossimaApertura As Date, ByVal motivo As String, ByVal userState As Object)
            ' The callback delegate is cached the same way as for the other operations, but in a
            ' field of its own.
            If (Me.getTicketAllowedOperationCompleted Is Nothing) Then
                Me.getTicketAllowedOperationCompleted = AddressOf Me.OngetTicketAllowedOperationCompleted
            End If
            Me.InvokeAsync("getTicketAllowed", New Object() {prossimaApertura, motivo}, Me.getTicketAllowedOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTicketAllowedOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the returned Date and message are lost along with the
            ' Boolean.
            If (Not (Me.getTicketAllowedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTicketAllowedCompleted(Me, New getTicketAllowedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has the same shape as getTicketAllowed but is bound to its own SOAPAction and operation
        ''' name. It therefore keeps a separate completion delegate and event, and results never
        ''' cross between the two.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/getTicketAllowedWeb", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTicketAllowedWeb(ByRef prossimaApertura As Date, ByRef motivo As String) As Boolean
            Dim results() As Object = Me.Invoke("getTicketAllowedWeb", New Object() {prossimaApertura, motivo})
            ' The unpacking indexes are identical to getTicketAllowed: 1 for the Date and 2 for
            ' the message.
            prossimaApertura = CType(results(1),Date)
            motivo = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub getTicketAllowedWebAsync(ByVal prossimaApertura As Date, ByVal motivo As String)
            Me.getTicketAllowedWebAsync(prossimaApertura, motivo, Nothing)
        End Sub
        
        Public Overloads Sub getTicketAllowedWebAsync(ByVal prossimaApertura As Date, ByVal motivo As String, ByVal userState As Object)
            ' This delegate field is distinct from getTicketAllowed's, so the two operations can
            ' be awaited at the same time on one client without their callbacks mixing.
            If (Me.getTicketAllowedWebOperationCompleted Is Nothing) Then
                Me.getTicketAllowedWebOperationCompleted = AddressOf Me.OngetTicketAllowedWebOperationCompleted
            End If
            Me.InvokeAsync("getTicketAllowedWeb", New Object() {prossimaApertura, motivo}, Me.getTicketAllowedWebOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTicketAllowedWebOperationCompleted(ByVal arg As Object)
            ' No subscriber means the result is silently dropped, as with every other operation
            ' here.
            If (Not (Me.getTicketAllowedWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTicketAllowedWebCompleted(Me, New getTicketAllowedWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The three ByRef strings act as both inputs and outputs. Their underscore-prefixed names
        ''' serve as the XML element names, since no attribute renames them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/getLastTicket", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getLastTicket(ByVal codice As String, ByVal pacchetto As String, ByRef _guid As String, ByRef _keywords As String, ByRef _file As String) As String
            ' The five entries must keep the signature order: codice and pacchetto first, then the
            ' three ByRef values.
            Dim results() As Object = Me.Invoke("getLastTicket", New Object() {codice, pacchetto, _guid, _keywords, _file})
            ' The response array is {return, _guid, _keywords, _file}. If another ByRef parameter
            ' were inserted before _file, every index from there on would have to shift with it.
            _guid = CType(results(1),String)
            _keywords = CType(results(2),String)
            _file = CType(results(3),String)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The three output strings are ByVal in this form, so the server's values never reach the
        ''' caller's variables. They appear only in the event's Results.
        ''' </summary>
        Public Overloads Sub getLastTicketAsync(ByVal codice As String, ByVal pacchetto As String, ByVal _guid As String, ByVal _keywords As String, ByVal _file As String)
            Me.getLastTicketAsync(codice, pacchetto, _guid, _keywords, _file, Nothing)
        End Sub
        
        Public Overloads Sub getLastTicketAsync(ByVal codice As String, ByVal pacchetto As String, ByVal _guid As String, ByVal _keywords As String, ByVal _file As String, ByVal userState As Object)
            ' The callback is cached once per client instance.
            If (Me.getLastTicketOperationCompleted Is Nothing) Then
                Me.getLastTicketOperationCompleted = AddressOf Me.OngetLastTicketOperationCompleted
            End If
            Me.InvokeAsync("getLastTicket", New Object() {codice, pacchetto, _guid, _keywords, _file}, Me.getLastTicketOperationCompleted, userState)
        End Sub
        
        Private Sub OngetLastTicketOperationCompleted(ByVal arg As Object)
            ' Results carries all four values, return plus three outputs, for the completed-event
            ' args to expose.
            If (Not (Me.getLastTicketCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getLastTicketCompleted(Me, New getLastTicketCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' codice is an Integer here but a String in getLastTicket, so a caller holding one form
        ''' must convert it before making the other call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/insertTicket", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function insertTicket(ByVal filerichiesto As Boolean, ByVal nome As String, ByVal email As String, ByVal codice As Integer, ByVal telefono As String, ByVal descrizione As String, ByVal pacchetto As String, ByVal gruppo As String, ByVal sottogruppo As String, ByVal keywords As String, ByVal modulo As String, ByVal note As String) As Integer
            ' Twelve positional entries, nine of them strings. Swapping two, such as gruppo and
            ' sottogruppo, still compiles and serializes but sends each value under the other's
            ' element name.
            Dim results() As Object = Me.Invoke("insertTicket", New Object() {filerichiesto, nome, email, codice, telefono, descrizione, pacchetto, gruppo, sottogruppo, keywords, modulo, note})
            ' The Integer reply is returned as read from element 0, with no check applied here.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub insertTicketAsync(ByVal filerichiesto As Boolean, ByVal nome As String, ByVal email As String, ByVal codice As Integer, ByVal telefono As String, ByVal descrizione As String, ByVal pacchetto As String, ByVal gruppo As String, ByVal sottogruppo As String, ByVal keywords As String, ByVal modulo As String, ByVal note As String)
            ' Forwards all twelve values with a Nothing user state.
            Me.insertTicketAsync(filerichiesto, nome, email, codice, telefono, descrizione, pacchetto, gruppo, sottogruppo, keywords, modulo, note, Nothing)
        End Sub
        
        Public Overloads Sub insertTicketAsync(ByVal filerichiesto As Boolean, ByVal nome As String, ByVal email As String, ByVal codice As Integer, ByVal telefono As String, ByVal descrizione As String, ByVal pacchetto As String, ByVal gruppo As String, ByVal sottogruppo As String, ByVal keywords As String, ByVal modulo As String, ByVal note As String, ByVal userState As Object)
            ' The callback is created on first use and reused afterwards.
            If (Me.insertTicketOperationCompleted Is Nothing) Then
                Me.insertTicketOperationCompleted = AddressOf Me.OninsertTicketOperationCompleted
            End If
            ' The argument order must match the blocking insertTicket exactly, because both paths
            ' rely on the same positional mapping.
            Me.InvokeAsync("insertTicket", New Object() {filerichiesto, nome, email, codice, telefono, descrizione, pacchetto, gruppo, sottogruppo, keywords, modulo, note}, Me.insertTicketOperationCompleted, userState)
        End Sub
        
        Private Sub OninsertTicketOperationCompleted(ByVal arg As Object)
            If (Not (Me.insertTicketCompletedEvent) Is Nothing) Then
                ' The event args carry the raw results array, so the returned Integer sits in
                ' element 0 of Results.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent insertTicketCompleted(Me, New insertTicketCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends cc, lic, pac and ver in that order and returns the deserialized clTrynbuy array
        ''' from element 0, which may be Nothing when the response has no items.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/TryNBuy_GetElenco", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TryNBuy_GetElenco(ByVal cc As String, ByVal lic As String, ByVal pac As String, ByVal ver As String) As clTrynbuy()
            Dim results() As Object = Me.Invoke("TryNBuy_GetElenco", New Object() {cc, lic, pac, ver})
            Return CType(results(0),clTrynbuy())
        End Function
        
        Public Overloads Sub TryNBuy_GetElencoAsync(ByVal cc As String, ByVal lic As String, ByVal pac As String, ByVal ver As String)
            ' Forwards the four strings with a Nothing user state.
            Me.TryNBuy_GetElencoAsync(cc, lic, pac, ver, Nothing)
        End Sub
        
        Public Overloads Sub TryNBuy_GetElencoAsync(ByVal cc As String, ByVal lic As String, ByVal pac As String, ByVal ver As String, ByVal userState As Object)
            ' The delegate is cached once per client instance.
            If (Me.TryNBuy_GetElencoOperationCompleted Is Nothing) Then
                Me.TryNBuy_GetElencoOperationCompleted = AddressOf Me.OnTryNBuy_GetElencoOperationCompleted
            End If
            ' The argument array order matches the blocking call: cc, lic, pac, ver.
            Me.InvokeAsync("TryNBuy_GetElenco", New Object() {cc, lic, pac, ver}, Me.TryNBuy_GetElencoOperationCompleted, userState)
        End Sub
        
        Private Sub OnTryNBuy_GetElencoOperationCompleted(ByVal arg As Object)
            ' An unsubscribed event means the returned list is discarded.
            If (Not (Me.TryNBuy_GetElencoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TryNBuy_GetElencoCompleted(Me, New TryNBuy_GetElencoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Its argument order is pac, modu, lic, unlike the cc, lic, pac, ver order of its
        ''' neighbours. The object array must keep exactly this order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/TryNBuy_Modulo", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TryNBuy_Modulo(ByVal pac As String, ByVal modu As String, ByVal lic As String) As clTrynbuyModulo
            ' A mix-up here sends a value under the wrong element name without any error.
            Dim results() As Object = Me.Invoke("TryNBuy_Modulo", New Object() {pac, modu, lic})
            ' Returns a single clTrynbuyModulo rather than an array; it is Nothing when the
            ' response carries no object.
            Return CType(results(0),clTrynbuyModulo)
        End Function
        
        Public Overloads Sub TryNBuy_ModuloAsync(ByVal pac As String, ByVal modu As String, ByVal lic As String)
            Me.TryNBuy_ModuloAsync(pac, modu, lic, Nothing)
        End Sub
        
        Public Overloads Sub TryNBuy_ModuloAsync(ByVal pac As String, ByVal modu As String, ByVal lic As String, ByVal userState As Object)
            ' The callback is built lazily as for the other operations.
            If (Me.TryNBuy_ModuloOperationCompleted Is Nothing) Then
                Me.TryNBuy_ModuloOperationCompleted = AddressOf Me.OnTryNBuy_ModuloOperationCompleted
            End If
            Me.InvokeAsync("TryNBuy_Modulo", New Object() {pac, modu, lic}, Me.TryNBuy_ModuloOperationCompleted, userState)
        End Sub
        
        Private Sub OnTryNBuy_ModuloOperationCompleted(ByVal arg As Object)
            If (Not (Me.TryNBuy_ModuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TryNBuy_ModuloCompleted(Me, New TryNBuy_ModuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAPAction and the Invoke name both spell TrynBuy with a lowercase n, unlike
        ''' TryNBuy_GetElenco. The string must match this function's name exactly for Invoke to find
        ''' it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/TrynBuy_Check", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TrynBuy_Check(ByVal cc As String, ByVal lic As String, ByVal pac As String, ByVal ver As String, ByVal modu As String) As clTrynbuy
            ' Five strings in signature order; modu comes last here, after ver.
            Dim results() As Object = Me.Invoke("TrynBuy_Check", New Object() {cc, lic, pac, ver, modu})
            ' A single clTrynbuy object is read from element 0.
            Return CType(results(0),clTrynbuy)
        End Function
        
        Public Overloads Sub TrynBuy_CheckAsync(ByVal cc As String, ByVal lic As String, ByVal pac As String, ByVal ver As String, ByVal modu As String)
            Me.TrynBuy_CheckAsync(cc, lic, pac, ver, modu, Nothing)
        End Sub
        
        Public Overloads Sub TrynBuy_CheckAsync(ByVal cc As String, ByVal lic As String, ByVal pac As String, ByVal ver As String, ByVal modu As String, ByVal userState As Object)
            ' The callback is cached on first use.
            If (Me.TrynBuy_CheckOperationCompleted Is Nothing) Then
                Me.TrynBuy_CheckOperationCompleted = AddressOf Me.OnTrynBuy_CheckOperationCompleted
            End If
            ' The name string repeats the lowercase spelling so that InvokeAsync resolves the same
            ' method metadata as the blocking call.
            Me.InvokeAsync("TrynBuy_Check", New Object() {cc, lic, pac, ver, modu}, Me.TrynBuy_CheckOperationCompleted, userState)
        End Sub
        
        Private Sub OnTrynBuy_CheckOperationCompleted(ByVal arg As Object)
            If (Not (Me.TrynBuy_CheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TrynBuy_CheckCompleted(Me, New TrynBuy_CheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' prz, przabb and scn are Single, which holds about seven significant digits. For example,
        ''' 1234567.89 is stored as 1234567.875, so amounts with cents above roughly a million lose
        ''' precision before they are sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/TrynBuy_New", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TrynBuy_New(ByVal cc As String, ByVal lic As String, ByVal pac As String, ByVal ver As String, ByVal modu As String, ByVal prz As Single, ByVal sottos As Boolean, ByVal acq As Boolean, ByVal przabb As Single, ByVal scn As Single, ByVal mesi As Integer) As clTrynbuy
            ' Eleven positional entries mixing strings, Singles, Booleans and an Integer. Swapping
            ' sottos and acq, or two of the Singles, still compiles but sends wrong values.
            Dim results() As Object = Me.Invoke("TrynBuy_New", New Object() {cc, lic, pac, ver, modu, prz, sottos, acq, przabb, scn, mesi})
            ' A single clTrynbuy object is read from element 0.
            Return CType(results(0),clTrynbuy)
        End Function
        
        Public Overloads Sub TrynBuy_NewAsync(ByVal cc As String, ByVal lic As String, ByVal pac As String, ByVal ver As String, ByVal modu As String, ByVal prz As Single, ByVal sottos As Boolean, ByVal acq As Boolean, ByVal przabb As Single, ByVal scn As Single, ByVal mesi As Integer)
            ' Forwards all eleven values with a Nothing user state.
            Me.TrynBuy_NewAsync(cc, lic, pac, ver, modu, prz, sottos, acq, przabb, scn, mesi, Nothing)
        End Sub
        
        Public Overloads Sub TrynBuy_NewAsync(ByVal cc As String, ByVal lic As String, ByVal pac As String, ByVal ver As String, ByVal modu As String, ByVal prz As Single, ByVal sottos As Boolean, ByVal acq As Boolean, ByVal przabb As Single, ByVal scn As Single, ByVal mesi As Integer, ByVal userState As Object)
            ' The callback delegate is created once per client instance.
            If (Me.TrynBuy_NewOperationCompleted Is Nothing) Then
                Me.TrynBuy_NewOperationCompleted = AddressOf Me.OnTrynBuy_NewOperationCompleted
            End If
            ' The order must stay identical to the blocking TrynBuy_New array.
            Me.InvokeAsync("TrynBuy_New", New Object() {cc, lic, pac, ver, modu, prz, sottos, acq, przabb, scn, mesi}, Me.TrynBuy_NewOperationCompleted, userState)
        End Sub
        
        Private Sub OnTrynBuy_NewOperationCompleted(ByVal arg As Object)
            If (Not (Me.TrynBuy_NewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TrynBuy_NewCompleted(Me, New TrynBuy_NewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has eight arguments, three fewer than TrynBuy_New: there are no sottos, acq or scn
        ''' entries, and przab and nmesi occupy the seventh and eighth positions.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/TrynBuy_Confirm", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TrynBuy_Confirm(ByVal cc As String, ByVal lic As String, ByVal pac As String, ByVal ver As String, ByVal modu As String, ByVal prz As Single, ByVal przab As Single, ByVal nmesi As Integer) As Boolean
            ' The Singles prz and przab are subject to the same precision limit described for
            ' TrynBuy_New.
            Dim results() As Object = Me.Invoke("TrynBuy_Confirm", New Object() {cc, lic, pac, ver, modu, prz, przab, nmesi})
            ' Only the Boolean in element 0 is returned.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub TrynBuy_ConfirmAsync(ByVal cc As String, ByVal lic As String, ByVal pac As String, ByVal ver As String, ByVal modu As String, ByVal prz As Single, ByVal przab As Single, ByVal nmesi As Integer)
            Me.TrynBuy_ConfirmAsync(cc, lic, pac, ver, modu, prz, przab, nmesi, Nothing)
        End Sub
        
        Public Overloads Sub TrynBuy_ConfirmAsync(ByVal cc As String, ByVal lic As String, ByVal pac As String, ByVal ver As String, ByVal modu As String, ByVal prz As Single, ByVal przab As Single, ByVal nmesi As Integer, ByVal userState As Object)
            ' The callback is cached once per client instance.
            If (Me.TrynBuy_ConfirmOperationCompleted Is Nothing) Then
                Me.TrynBuy_ConfirmOperationCompleted = AddressOf Me.OnTrynBuy_ConfirmOperationCompleted
            End If
            ' Eight entries in the same order as the blocking call.
            Me.InvokeAsync("TrynBuy_Confirm", New Object() {cc, lic, pac, ver, modu, prz, przab, nmesi}, Me.TrynBuy_ConfirmOperationCompleted, userState)
        End Sub
        
        Private Sub OnTrynBuy_ConfirmOperationCompleted(ByVal arg As Object)
            If (Not (Me.TrynBuy_ConfirmCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TrynBuy_ConfirmCompleted(Me, New TrynBuy_ConfirmCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' All four arguments are value types, so none can be Nothing. The returned array from
        ''' element 0 may be Nothing, so a caller should test it before looping.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/leggiTicket", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function leggiTicket(ByVal codiceCliente As Integer, ByVal numero As Integer, ByVal lastid As Integer, ByVal rapido As Boolean) As TICKET_RAPIDO()
            ' The array order codiceCliente, numero, lastid, rapido must match the signature;
            ' three of the entries are Integers and would serialize silently if swapped.
            Dim results() As Object = Me.Invoke("leggiTicket", New Object() {codiceCliente, numero, lastid, rapido})
            Return CType(results(0),TICKET_RAPIDO())
        End Function
        
        Public Overloads Sub leggiTicketAsync(ByVal codiceCliente As Integer, ByVal numero As Integer, ByVal lastid As Integer, ByVal rapido As Boolean)
            Me.leggiTicketAsync(codiceCliente, numero, lastid, rapido, Nothing)
        End Sub
        
        Public Overloads Sub leggiTicketAsync(ByVal codiceCliente As Integer, ByVal numero As Integer, ByVal lastid As Integer, ByVal rapido As Boolean, ByVal userState As Object)
            ' The callback is built lazily and reused for every later leggiTicket call.
            If (Me.leggiTicketOperationCompleted Is Nothing) Then
                Me.leggiTicketOperationCompleted = AddressOf Me.OnleggiTicketOperationCompleted
            End If
            ' Results reach leggiTicketCompleted as the raw array, with the ticket array in
            ' element 0.
            Me.InvokeAsync("leggiTicket", New Object() {codiceCliente, numero, lastid, rapido}, Me.leggiTicketOperationCompleted, userState)
        End Sub
        
        Private Sub OnleggiTicketOperationCompleted(ByVal arg As Object)
            If (Not (Me.leggiTicketCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent leggiTicketCompleted(Me, New leggiTicketCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The same as leggiTicket plus a trailing Pacchetto string, which occupies the fifth array
        ''' position. It has its own SOAPAction, delegate field and event.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/leggiTicketPacchetto", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function leggiTicketPacchetto(ByVal codiceCliente As Integer, ByVal numero As Integer, ByVal lastid As Integer, ByVal rapido As Boolean, ByVal Pacchetto As String) As TICKET_RAPIDO()
            ' Pacchetto must stay last to match its position in the signature.
            Dim results() As Object = Me.Invoke("leggiTicketPacchetto", New Object() {codiceCliente, numero, lastid, rapido, Pacchetto})
            Return CType(results(0),TICKET_RAPIDO())
        End Function
        
        Public Overloads Sub leggiTicketPacchettoAsync(ByVal codiceCliente As Integer, ByVal numero As Integer, ByVal lastid As Integer, ByVal rapido As Boolean, ByVal Pacchetto As String)
            Me.leggiTicketPacchettoAsync(codiceCliente, numero, lastid, rapido, Pacchetto, Nothing)
        End Sub
        
        Public Overloads Sub leggiTicketPacchettoAsync(ByVal codiceCliente As Integer, ByVal numero As Integer, ByVal lastid As Integer, ByVal rapido As Boolean, ByVal Pacchetto As String, ByVal userState As Object)
            ' This delegate field is separate from leggiTicket's, so both operations can run at
            ' the same time on one client.
            If (Me.leggiTicketPacchettoOperationCompleted Is Nothing) Then
                Me.leggiTicketPacchettoOperationCompleted = AddressOf Me.OnleggiTicketPacchettoOperationCompleted
            End If
            ' Uses the same five-entry order as the blocking call.
            Me.InvokeAsync("leggiTicketPacchetto", New Object() {codiceCliente, numero, lastid, rapido, Pacchetto}, Me.leggiTicketPacchettoOperationCompleted, userState)
        End Sub
        
        Private Sub OnleggiTicketPacchettoOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the returned tickets are dropped.
            If (Not (Me.leggiTicketPacchettoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent leggiTicketPacchettoCompleted(Me, New leggiTicketPacchettoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' messaggio is ByRef: it is sent with the caller's current value and then replaced from
        ''' element 1 of the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/WsCloud/getTicketAllowedOnId", RequestNamespace:="http://www.vendor.example/WsCloud/", ResponseNamespace:="http://www.vendor.example/WsCloud/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTicketAllowedOnId(ByVal codiceCliente As Integer, ByRef messaggio As String) As Boolean
            Dim results() As Object = Me.Invoke("getTicketAllowedOnId", New Object() {codiceCliente, messaggio})
            ' The array is {return, messaggio}, so a reply of {False, text} returns False and sets
            ' messaggio to that text.
            messaggio = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' In this form messaggio is ByVal, so the server's message is never written back to the
        ''' caller's variable.
        ''' </summary>
        Public Overloads Sub getTicketAllowedOnIdAsync(ByVal codiceCliente As Integer, ByVal messaggio As String)
            Me.getTicketAllowedOnIdAsync(codiceCliente, messaggio, Nothing)
        End Sub
        
        Public Overloads Sub getTicketAllowedOnIdAsync(ByVal codiceCliente As Integer, ByVal messaggio As String, ByVal userState As Object)
            ' The callback delegate is cached in its field on the first asynchronous call, as for
            ' every other operation.
            If (Me.getTicketAllowedOnIdOperationCompleted Is Nothing) Then
                Me.getTicketAllowedOnIdOperationCompleted = AddressOf Me.OngetTicketAllowedOnIdOperationCompleted
            End If
            ' The server's replacement for messaggio comes back only through the completion
            ' callback's results, never through the argument passed here.
            Me.InvokeAsync("getTicketAllowedOnId", New Object() {codiceCliente, messaggio}, Me.getTicketAllowedOnIdOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
