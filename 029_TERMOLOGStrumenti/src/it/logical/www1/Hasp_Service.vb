' Wraps calls to a remote SOAP web service in a client class, Service1, which sends each
' operation's arguments as a wrapped document-literal request and unpacks the reply array. Each
' operation comes in two forms. The blocking form returns results straight from Invoke. The Async
' form hands a per-operation callback to InvokeAsync, and that callback raises a Completed event
' carrying the matching EventArgs class defined lower down. Each EventArgs class keeps the raw
' result array, and its properties rethrow any failure or cancellation before reading element 0
' (the return value) or element 1 (the ByRef output). The Url and UseDefaultCredentials properties
' share one flag, so default credentials switched on for a localhost endpoint are dropped when the
' client is pointed elsewhere, unless the caller chose them.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel


Namespace it.logical.www1

''' <summary>
''' SoapHttpClientProtocol supplies the HTTP transport and serialization. The binding attribute
''' names the SOAP binding that the SoapDocumentMethod attributes on each operation refer to. Url,
''' credentials and event subscriptions persist across every blocking and async call made through
''' the same instance.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://www.vendor.example/wshasp/")>  _
Public Class Service1
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' One callback field per operation. Each starts as Nothing and is filled on the first Async
    ''' call of that operation, so later calls reuse the same delegate instead of creating a new
    ''' one.
    ''' </summary>
    Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
    
    Private UpdateC2VOperationCompleted As System.Threading.SendOrPostCallback
    
    Private UpdateDataProvisionalOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetLicenzaOperationCompleted As System.Threading.SendOrPostCallback
    
    Private AggiornaStatoLicenzaOperationCompleted As System.Threading.SendOrPostCallback
    
    Private LicenzaDisponibileOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' True once the caller has assigned UseDefaultCredentials, or when the starting URL was not a
    ''' localhost one. While it is False, the Url setter may switch default credentials off on its
    ''' own.
    ''' </summary>
    Private useDefaultCredentialsSetExplicitly As Boolean
    
    ''' <summary>
    ''' Takes the endpoint from application settings. For a localhost URL on port 1024 or higher, it
    ''' turns default credentials on but records that choice as implicit. Any other URL leaves the
    ''' base default untouched and marks the choice as explicit, so the Url setter will never change
    ''' it.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.Url = My.MySettings.Default.Termolog_Strumenti_it_logical_www1_Service1
        If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
            Me.UseDefaultCredentials = true
            ' Must come after the line above, because the shadowing UseDefaultCredentials setter
            ' has just marked the choice as explicit. Resetting the flag here is what lets a later
            ' Url change undo this automatic setting.
            Me.useDefaultCredentialsSetExplicitly = false
        Else
            Me.useDefaultCredentialsSetExplicitly = true
        End If
    End Sub
    
    ''' <summary>
    ''' Shadows the base Url so that changing the endpoint can also revise the credential choice.
    ''' </summary>
    Public Shadows Property Url() As String
        Get
            Return MyBase.Url
        End Get
        Set
            If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                        AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                        AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                ' Writes to MyBase directly rather than through the shadowing property, so the
                ' explicit flag stays False and later endpoint changes are still handled.
                MyBase.UseDefaultCredentials = false
            End If
            MyBase.Url = value
        End Set
    End Property
    
    ''' <summary>
    ''' Shadows the base property so that any outside assignment, True or False, is recorded as
    ''' explicit. From then on, the Url setter no longer overrides it.
    ''' </summary>
    Public Shadows Property UseDefaultCredentials() As Boolean
        Get
            Return MyBase.UseDefaultCredentials
        End Get
        Set
            MyBase.UseDefaultCredentials = value
            Me.useDefaultCredentialsSetExplicitly = true
        End Set
    End Property
    
    ''' <summary>
    ''' One Completed event per operation, each raised from the matching On...OperationCompleted
    ''' callback. With no subscriber, the outcome of an async call, including any error, is dropped.
    ''' </summary>
    Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
    
    Public Event UpdateC2VCompleted As UpdateC2VCompletedEventHandler
    
    Public Event UpdateDataProvisionalCompleted As UpdateDataProvisionalCompletedEventHandler
    
    Public Event GetLicenzaCompleted As GetLicenzaCompletedEventHandler
    
    Public Event AggiornaStatoLicenzaCompleted As AggiornaStatoLicenzaCompletedEventHandler
    
    Public Event LicenzaDisponibileCompleted As LicenzaDisponibileCompletedEventHandler
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/wshasp/HelloWorld", RequestNamespace:="http://www.vendor.example/wshasp/", ResponseNamespace:="http://www.vendor.example/wshasp/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function HelloWorld() As String
        ' New Object(-1) {} is a zero-length array, matching an operation with no parameters.
        ' Element 0 of the reply holds the returned string.
        Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub HelloWorldAsync()
        Me.HelloWorldAsync(Nothing)
    End Sub
    
    Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
        If (Me.HelloWorldOperationCompleted Is Nothing) Then
            Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
        End If
        ' InvokeAsync returns at once. The callback runs when the reply arrives or the call fails
        ' or is cancelled, and the userState given here is carried through to the event.
        Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
    End Sub
    
    Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
        ' HelloWorldCompletedEvent is the hidden backing field of the event. Checking it skips
        ' building the EventArgs when nobody listens.
        If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
            ' The base passes an InvokeCompletedEventArgs whose Results, Error, Cancelled and
            ' UserState go into the typed EventArgs. Results is only indexed later, if a handler
            ' reads Result.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/wshasp/UpdateC2V", RequestNamespace:="http://www.vendor.example/wshasp/", ResponseNamespace:="http://www.vendor.example/wshasp/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function UpdateC2V(ByVal codicecliente As Integer, ByVal numero_chiave As String, ByVal c2v As String) As Boolean
        ' Arguments are packed in the order codicecliente, numero_chiave, c2v, matching the
        ' method's parameters. The reply's element 0 is converted to the Boolean result.
        Dim results() As Object = Me.Invoke("UpdateC2V", New Object() {codicecliente, numero_chiave, c2v})
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub UpdateC2VAsync(ByVal codicecliente As Integer, ByVal numero_chiave As String, ByVal c2v As String)
        Me.UpdateC2VAsync(codicecliente, numero_chiave, c2v, Nothing)
    End Sub
    
    Public Overloads Sub UpdateC2VAsync(ByVal codicecliente As Integer, ByVal numero_chiave As String, ByVal c2v As String, ByVal userState As Object)
        If (Me.UpdateC2VOperationCompleted Is Nothing) Then
            Me.UpdateC2VOperationCompleted = AddressOf Me.OnUpdateC2VOperationCompleted
        End If
        ' The argument array must keep the same order as in the blocking UpdateC2V, or the request
        ' elements would carry the wrong values.
        Me.InvokeAsync("UpdateC2V", New Object() {codicecliente, numero_chiave, c2v}, Me.UpdateC2VOperationCompleted, userState)
    End Sub
    
    Private Sub OnUpdateC2VOperationCompleted(ByVal arg As Object)
        If (Not (Me.UpdateC2VCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent UpdateC2VCompleted(Me, New UpdateC2VCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/wshasp/UpdateDataProvisional", RequestNamespace:="http://www.vendor.example/wshasp/", ResponseNamespace:="http://www.vendor.example/wshasp/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function UpdateDataProvisional(ByVal codicecliente As Integer, ByVal numero_chiave As String) As Boolean
        ' Same pattern with two arguments. Element 0 of the reply becomes the Boolean result.
        Dim results() As Object = Me.Invoke("UpdateDataProvisional", New Object() {codicecliente, numero_chiave})
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub UpdateDataProvisionalAsync(ByVal codicecliente As Integer, ByVal numero_chiave As String)
        Me.UpdateDataProvisionalAsync(codicecliente, numero_chiave, Nothing)
    End Sub
    
    Public Overloads Sub UpdateDataProvisionalAsync(ByVal codicecliente As Integer, ByVal numero_chiave As String, ByVal userState As Object)
        If (Me.UpdateDataProvisionalOperationCompleted Is Nothing) Then
            Me.UpdateDataProvisionalOperationCompleted = AddressOf Me.OnUpdateDataProvisionalOperationCompleted
        End If
        Me.InvokeAsync("UpdateDataProvisional", New Object() {codicecliente, numero_chiave}, Me.UpdateDataProvisionalOperationCompleted, userState)
    End Sub
    
    Private Sub OnUpdateDataProvisionalOperationCompleted(ByVal arg As Object)
        If (Not (Me.UpdateDataProvisionalCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent UpdateDataProvisionalCompleted(Me, New UpdateDataProvisionalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/wshasp/GetLicenza", RequestNamespace:="http://www.vendor.example/wshasp/", ResponseNamespace:="http://www.vendor.example/wshasp/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetLicenza(ByVal codicecliente As Integer, ByVal numero_chiave As String, ByRef NuovoCodiceAbi As String) As String
        ' The caller's current NuovoCodiceAbi is sent with the request as well.
        Dim results() As Object = Me.Invoke("GetLicenza", New Object() {codicecliente, numero_chiave, NuovoCodiceAbi})
        ' Element 1 of the reply replaces the caller's variable through ByRef. If Invoke throws,
        ' this line is never reached and the variable keeps its old value.
        NuovoCodiceAbi = CType(results(1),String)
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' The async form takes NuovoCodiceAbi by value. The value returned by the service is read
    ''' later from GetLicenzaCompletedEventArgs.NuovoCodiceAbi.
    ''' </summary>
    Public Overloads Sub GetLicenzaAsync(ByVal codicecliente As Integer, ByVal numero_chiave As String, ByVal NuovoCodiceAbi As String)
        Me.GetLicenzaAsync(codicecliente, numero_chiave, NuovoCodiceAbi, Nothing)
    End Sub
    
    Public Overloads Sub GetLicenzaAsync(ByVal codicecliente As Integer, ByVal numero_chiave As String, ByVal NuovoCodiceAbi As String, ByVal userState As Object)
        If (Me.GetLicenzaOperationCompleted Is Nothing) Then
            Me.GetLicenzaOperationCompleted = AddressOf Me.OnGetLicenzaOperationCompleted
        End If
        Me.InvokeAsync("GetLicenza", New Object() {codicecliente, numero_chiave, NuovoCodiceAbi}, Me.GetLicenzaOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetLicenzaOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetLicenzaCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetLicenzaCompleted(Me, New GetLicenzaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/wshasp/AggiornaStatoLicenza", RequestNamespace:="http://www.vendor.example/wshasp/", ResponseNamespace:="http://www.vendor.example/wshasp/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function AggiornaStatoLicenza(ByVal codicecliente As Integer, ByVal numero_chiave As String) As Boolean
        ' Two arguments in, one Boolean out, read from element 0 as in UpdateDataProvisional.
        Dim results() As Object = Me.Invoke("AggiornaStatoLicenza", New Object() {codicecliente, numero_chiave})
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub AggiornaStatoLicenzaAsync(ByVal codicecliente As Integer, ByVal numero_chiave As String)
        Me.AggiornaStatoLicenzaAsync(codicecliente, numero_chiave, Nothing)
    End Sub
    
    Public Overloads Sub AggiornaStatoLicenzaAsync(ByVal codicecliente As Integer, ByVal numero_chiave As String, ByVal userState As Object)
        If (Me.AggiornaStatoLicenzaOperationCompleted Is Nothing) Then
            Me.AggiornaStatoLicenzaOperationCompleted = AddressOf Me.OnAggiornaStatoLicenzaOperationCompleted
        End If
        Me.InvokeAsync("AggiornaStatoLicenza", New Object() {codicecliente, numero_chiave}, Me.AggiornaStatoLicenzaOperationCompleted, userState)
    End Sub
    
    Private Sub OnAggiornaStatoLicenzaOperationCompleted(ByVal arg As Object)
        If (Not (Me.AggiornaStatoLicenzaCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent AggiornaStatoLicenzaCompleted(Me, New AggiornaStatoLicenzaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/wshasp/LicenzaDisponibile", RequestNamespace:="http://www.vendor.example/wshasp/", ResponseNamespace:="http://www.vendor.example/wshasp/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function LicenzaDisponibile(ByVal codicecliente As Integer, ByVal numero_chiave As String, ByRef Errore As String) As Boolean
        ' Errore follows the same in-and-out pattern as NuovoCodiceAbi: its current value is sent,
        ' element 0 of the reply is the Boolean answer, and element 1 becomes the new Errore.
        Dim results() As Object = Me.Invoke("LicenzaDisponibile", New Object() {codicecliente, numero_chiave, Errore})
        Errore = CType(results(1),String)
        Return CType(results(0),Boolean)
    End Function
    
    ''' <summary>
    ''' Errore is passed by value here. The text the service returns is read from
    ''' LicenzaDisponibileCompletedEventArgs.Errore.
    ''' </summary>
    Public Overloads Sub LicenzaDisponibileAsync(ByVal codicecliente As Integer, ByVal numero_chiave As String, ByVal Errore As String)
        Me.LicenzaDisponibileAsync(codicecliente, numero_chiave, Errore, Nothing)
    End Sub
    
    Public Overloads Sub LicenzaDisponibileAsync(ByVal codicecliente As Integer, ByVal numero_chiave As String, ByVal Errore As String, ByVal userState As Object)
        If (Me.LicenzaDisponibileOperationCompleted Is Nothing) Then
            Me.LicenzaDisponibileOperationCompleted = AddressOf Me.OnLicenzaDisponibileOperationCompleted
        End If
        Me.InvokeAsync("LicenzaDisponibile", New Object() {codicecliente, numero_chiave, Errore}, Me.LicenzaDisponibileOperationCompleted, userState)
    End Sub
    
    Private Sub OnLicenzaDisponibileOperationCompleted(ByVal arg As Object)
        If (Not (Me.LicenzaDisponibileCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent LicenzaDisponibileCompleted(Me, New LicenzaDisponibileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Cancels the pending async call that was started with the same userState object. Its
    ''' Completed event still fires with Cancelled set, so reading Result in that handler throws.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
    
    ''' <summary>
    ''' Returns True only for an absolute URL whose host name is localhost, in any letter case, on
    ''' port 1024 or higher. Nothing returns False. A relative or malformed string makes the Uri
    ''' constructor throw rather than return False. Example: localhost with port 8080 gives True,
    ''' while plain http to localhost gives False because the default port is 80. A numeric loopback
    ''' address also gives False, since only the host name is compared.
    ''' </summary>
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

''' <summary>
''' Typed completion data for HelloWorld. The EventArgs classes below follow the same shape with
''' their own result types.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class HelloWorldCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The raw reply array from InvokeAsync. After a failed or cancelled call it may hold no usable
    ''' values, which is why each property checks state before indexing it.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Friend, so only code in this assembly, such as the client's callbacks, creates these
    ''' arguments. The base class keeps the error, the cancelled flag and the userState.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' Throws a TargetInvocationException wrapping Error if the call failed, or an
            ' InvalidOperationException if it was cancelled, so Result never returns a value from
            ' an unsuccessful call.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Completion data for UpdateC2V. Result unboxes element 0 as a Boolean after the same failure
''' check.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class UpdateC2VCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
End Class

''' <summary>
''' Completion data for UpdateDataProvisional, identical in shape to the UpdateC2V version.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class UpdateDataProvisionalCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
End Class

''' <summary>
''' Completion data for GetLicenza. Unlike the Boolean-only classes, it exposes two values from the
''' reply array.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetLicenzaCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
    
    ''' <summary>
    ''' Element 1 is the value the service sent back for the ByRef parameter, the same value the
    ''' blocking GetLicenza writes into its argument.
    ''' </summary>
    Public ReadOnly Property NuovoCodiceAbi() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),String)
        End Get
    End Property
End Class

''' <summary>
''' Completion data for AggiornaStatoLicenza. Result is element 0 of the reply, checked for failure
''' first.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class AggiornaStatoLicenzaCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
End Class

''' <summary>
''' Completion data for LicenzaDisponibile, pairing the Boolean answer with the returned Errore
''' text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class LicenzaDisponibileCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
    
    ''' <summary>
    ''' Like Result, this throws if the call failed or was cancelled. The Errore text from the
    ''' service can only be read after a call that completed normally.
    ''' </summary>
    Public ReadOnly Property Errore() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),String)
        End Get
    End Property
End Class
End Namespace
