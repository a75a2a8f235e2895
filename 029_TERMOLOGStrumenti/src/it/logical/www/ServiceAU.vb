' Calls the operations of one remote SOAP web service over HTTP. Each operation has a blocking
' method: it passes its arguments, in declared order, to the base class Invoke and unpacks the
' object array that comes back. Each operation also has a pair of Async overloads that hand the
' same arguments to InvokeAsync. An asynchronous completion returns through a per-operation
' SendOrPostCallback field, created on first use, whose handler wraps the base
' InvokeCompletedEventArgs and raises that operation's Completed event. The constructor reads the
' endpoint URL from application settings, and the shadowed Url and UseDefaultCredentials
' properties share one flag, so default credentials switched on for a local endpoint are switched
' off again when the URL moves elsewhere, unless the caller set them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace it.logical.www
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over every member of the class, so stopping
    ''' inside a proxy method needs a breakpoint set in it explicitly. The binding attribute ties
    ''' all operations below to the single named SOAP binding, whose namespace also appears in each
    ''' operation's SOAP action.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceAUSoap", [Namespace]:="http://www.softwarehouse.example/WsAutoUpdate/")>  _
    Public Class ServiceAU
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each SendOrPostCallback field belongs to one operation. It stays Nothing until that
        ''' operation's first Async call, which points it at the matching private
        ''' On...OperationCompleted handler. After that, every later asynchronous call of that
        ''' operation on this instance reuses the same delegate.
        ''' </summary>
        Private RegistraAzioneOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegistraAzione2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegistraTempiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegistraTempi2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegistraStatisticheOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegistraStatGeneraliOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegistraStatGeneraliTotOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LeggiNewsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LeggiFAQOperationCompleted As System.Threading.SendOrPostCallback
        
        Private leggiFAQNewOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' RegistraCrash's callback feeds a handler that raises the framework's plain
        ''' AsyncCompletedEventArgs, because the operation sends nothing back.
        ''' </summary>
        Private RegistraCrashOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LeggiPubblicitàOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCodCliOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCCFromEmailOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ContAb's callback, like RegistraCrash's, leads to a completion carrying only error,
        ''' cancellation and user state, since that Sub has no return value or ByRef parameters.
        ''' </summary>
        Private ContAbOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreaProtocolloOperationCompleted As System.Threading.SendOrPostCallback
        
        Private haCFPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCodCliNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCodCliFromAnagraficaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSprOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Community_DeleteElementoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field and the twelve after it, through the incrementaSCHEDULOG2 field, serve
        ''' operations of one shape: an Integer and a String in, a String out.
        ''' </summary>
        Private incrementaTERMOLOGOperationCompleted As System.Threading.SendOrPostCallback
        
        Private incrementaTERMOLOG5OperationCompleted As System.Threading.SendOrPostCallback
        
        Private incrementaTERMOLOG6OperationCompleted As System.Threading.SendOrPostCallback
        
        Private incrementaTERMOLOG7OperationCompleted As System.Threading.SendOrPostCallback
        
        Private incrementaTERMOLOG8OperationCompleted As System.Threading.SendOrPostCallback
        
        Private incrementaTERMOLOG9OperationCompleted As System.Threading.SendOrPostCallback
        
        Private incrementaTERMOLOG10OperationCompleted As System.Threading.SendOrPostCallback
        
        Private incrementaTERMOLOG11OperationCompleted As System.Threading.SendOrPostCallback
        
        Private incrementaTERMOLOG12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private incrementaTRAVILOG3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private incrementaTRAVILOG4OperationCompleted As System.Threading.SendOrPostCallback
        
        Private incrementaSCHEDULOGOperationCompleted As System.Threading.SendOrPostCallback
        
        Private incrementaSCHEDULOG2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private Abilitazione_RegistraAzioneOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Abilitazione_ScriviSuTabellaCodiciAbilitazioneOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Abilitazione_GetCodiceAbilitazioneOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' TestProxy's callback completes a call that sends an empty argument array, so its
        ''' completion carries only the String result.
        ''' </summary>
        Private TestProxyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InserisciPostOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListaAggiornamenti's callback completes the only operation whose result is an array
        ''' of clAggiornamento objects rather than scalars or string arrays.
        ''' </summary>
        Private GetListaAggiornamentiOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials was set through the shadowed property below or
        ''' only by the constructor's localhost rule; the Url setter reverts credentials only in the
        ''' second case. It starts False, like any Boolean field, until the constructor sets it.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' This assignment runs the shadowed Url setter below while the flag is still False.
            ' That setter would clear default credentials only if the base URL were already a
            ' local endpoint and the settings value were not; the constructor then decides
            ' credentials for the new URL itself.
            Me.Url = My.MySettings.Default.Termolog_Strumenti_it_logical_www_ServiceAU
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed UseDefaultCredentials setter, which
                ' also sets the explicit flag to True; that is why the next line has to follow it.
                Me.UseDefaultCredentials = true
                ' Resets the flag so the value just set counts as automatic, letting a later Url
                ' change away from the local endpoint switch default credentials back off.
                ' Swapping this line with the one above would leave the flag True and disable that
                ' revert for good.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the base value of UseDefaultCredentials is left as it
                ' is. The flag is marked True, so the Url setter never touches credentials on this
                ' instance, even if the URL later becomes local and then remote again.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' The property uses Shadows rather than Overrides, so the credential check runs only when
        ''' Url is assigned through a reference typed as this class. Code that sets Url through a
        ''' SoapHttpClientProtocol reference writes the base property directly and skips it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, credentials came only
                ' from the constructor rule, and the new URL is not local. Moving from localhost
                ' port 8080 to a remote host clears default credentials, while moving from port
                ' 8080 to 9090 on localhost keeps them. When the first two conditions hold, a new
                ' value System.Uri cannot parse throws here before being stored.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the explicit flag stays False; going
                    ' through Me.UseDefaultCredentials would mark the change as the caller's and
                    ' block later reverts.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored only after the check, because the check reads the old URL
                ' from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed for the same reason as Url: any assignment made through this class records that
        ''' the caller has taken over the credential choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From here on the Url setter never changes credentials again on this instance,
                ' whatever value was assigned, False included.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event RegistraAzioneCompleted As RegistraAzioneCompletedEventHandler
        
        '''<remarks/>
        Public Event RegistraAzione2Completed As RegistraAzione2CompletedEventHandler
        
        '''<remarks/>
        Public Event RegistraTempiCompleted As RegistraTempiCompletedEventHandler
        
        '''<remarks/>
        Public Event RegistraTempi2Completed As RegistraTempi2CompletedEventHandler
        
        '''<remarks/>
        Public Event RegistraStatisticheCompleted As RegistraStatisticheCompletedEventHandler
        
        '''<remarks/>
        Public Event RegistraStatGeneraliCompleted As RegistraStatGeneraliCompletedEventHandler
        
        '''<remarks/>
        Public Event RegistraStatGeneraliTotCompleted As RegistraStatGeneraliTotCompletedEventHandler
        
        '''<remarks/>
        Public Event LeggiNewsCompleted As LeggiNewsCompletedEventHandler
        
        '''<remarks/>
        Public Event LeggiFAQCompleted As LeggiFAQCompletedEventHandler
        
        '''<remarks/>
        Public Event leggiFAQNewCompleted As leggiFAQNewCompletedEventHandler
        
        '''<remarks/>
        Public Event RegistraCrashCompleted As RegistraCrashCompletedEventHandler
        
        '''<remarks/>
        Public Event LeggiPubblicitàCompleted As LeggiPubblicitàCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCodCliCompleted As GetCodCliCompletedEventHandler
        
        '''<remarks/>
        Public Event getCCFromEmailCompleted As getCCFromEmailCompletedEventHandler
        
        '''<remarks/>
        Public Event ContAbCompleted As ContAbCompletedEventHandler
        
        '''<remarks/>
        Public Event CreaProtocolloCompleted As CreaProtocolloCompletedEventHandler
        
        '''<remarks/>
        Public Event haCFPCompleted As haCFPCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCodCliNewCompleted As GetCodCliNewCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCodCliFromAnagraficaCompleted As GetCodCliFromAnagraficaCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSprCompleted As GetSprCompletedEventHandler
        
        '''<remarks/>
        Public Event Community_DeleteElementoCompleted As Community_DeleteElementoCompletedEventHandler
        
        '''<remarks/>
        Public Event incrementaTERMOLOGCompleted As incrementaTERMOLOGCompletedEventHandler
        
        '''<remarks/>
        Public Event incrementaTERMOLOG5Completed As incrementaTERMOLOG5CompletedEventHandler
        
        '''<remarks/>
        Public Event incrementaTERMOLOG6Completed As incrementaTERMOLOG6CompletedEventHandler
        
        '''<remarks/>
        Public Event incrementaTERMOLOG7Completed As incrementaTERMOLOG7CompletedEventHandler
        
        '''<remarks/>
        Public Event incrementaTERMOLOG8Completed As incrementaTERMOLOG8CompletedEventHandler
        
        '''<remarks/>
        Public Event incrementaTERMOLOG9Completed As incrementaTERMOLOG9CompletedEventHandler
        
        '''<remarks/>
        Public Event incrementaTERMOLOG10Completed As incrementaTERMOLOG10CompletedEventHandler
        
        '''<remarks/>
        Public Event incrementaTERMOLOG11Completed As incrementaTERMOLOG11CompletedEventHandler
        
        '''<remarks/>
        Public Event incrementaTERMOLOG12Completed As incrementaTERMOLOG12CompletedEventHandler
        
        '''<remarks/>
        Public Event incrementaTRAVILOG3Completed As incrementaTRAVILOG3CompletedEventHandler
        
        '''<remarks/>
        Public Event incrementaTRAVILOG4Completed As incrementaTRAVILOG4CompletedEventHandler
        
        '''<remarks/>
        Public Event incrementaSCHEDULOGCompleted As incrementaSCHEDULOGCompletedEventHandler
        
        '''<remarks/>
        Public Event incrementaSCHEDULOG2Completed As incrementaSCHEDULOG2CompletedEventHandler
        
        '''<remarks/>
        Public Event Abilitazione_RegistraAzioneCompleted As Abilitazione_RegistraAzioneCompletedEventHandler
        
        '''<remarks/>
        Public Event Abilitazione_ScriviSuTabellaCodiciAbilitazioneCompleted As Abilitazione_ScriviSuTabellaCodiciAbilitazioneCompletedEventHandler
        
        '''<remarks/>
        Public Event Abilitazione_GetCodiceAbilitazioneCompleted As Abilitazione_GetCodiceAbilitazioneCompletedEventHandler
        
        '''<remarks/>
        Public Event TestProxyCompleted As TestProxyCompletedEventHandler
        
        '''<remarks/>
        Public Event InserisciPostCompleted As InserisciPostCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListaAggiornamentiCompleted As GetListaAggiornamentiCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/RegistraAzione", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistraAzione(ByVal Codice As String, ByVal Esito As String, ByVal Azione As String, ByRef GUID As String) As String
            ' Invoke finds this method by the name passed in, reads its SOAP attribute and
            ' serializes the array position by position into elements named after the parameters.
            ' The string must therefore equal the method's name, the array must follow the
            ' parameter order, and renaming a parameter changes the request XML. GUID is sent with
            ' its current value because it is ByRef. The call blocks until the response arrives. A
            ' SOAP fault surfaces as SoapException and a transport failure as WebException,
            ' neither handled here.
            Dim results() As Object = Me.Invoke("RegistraAzione", New Object() {Codice, Esito, Azione, GUID})
            ' The response array holds the return value first and then each ByRef parameter in
            ' declaration order, so GUID is at index 1. The caller's variable is overwritten with
            ' whatever the server sent.
            GUID = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegistraAzioneAsync(ByVal Codice As String, ByVal Esito As String, ByVal Azione As String, ByVal GUID As String)
            ' Passes Nothing as userState, so handlers see Nothing in UserState and cannot tell
            ' apart several calls made through this overload.
            Me.RegistraAzioneAsync(Codice, Esito, Azione, GUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegistraAzioneAsync(ByVal Codice As String, ByVal Esito As String, ByVal Azione As String, ByVal GUID As String, ByVal userState As Object)
            ' Lazy creation: the delegate is built on the first asynchronous call of this
            ' operation and kept in the field for all later ones.
            If (Me.RegistraAzioneOperationCompleted Is Nothing) Then
                Me.RegistraAzioneOperationCompleted = AddressOf Me.OnRegistraAzioneOperationCompleted
            End If
            ' GUID is taken ByVal here because the method returns before any response exists. The
            ' updated GUID arrives later at index 1 of the event args' Results, next to the String
            ' result at index 0. InvokeAsync captures the current synchronization context, so the
            ' completion is posted back to the context that started the call.
            Me.InvokeAsync("RegistraAzione", New Object() {Codice, Esito, Azione, GUID}, Me.RegistraAzioneOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegistraAzioneOperationCompleted(ByVal arg As Object)
            ' RegistraAzioneCompletedEvent is the hidden delegate field VB creates for the event,
            ' and it is Nothing while nobody is subscribed. In that case the finished call's
            ' results and any error are dropped without notice.
            If (Not (Me.RegistraAzioneCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs as the Object
                ' argument, so this direct cast matches what arrives.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array, Error, Cancelled and UserState are copied unchanged into the
                ' operation's own args object; a subscriber should check Error and Cancelled
                ' before relying on results.
                RaiseEvent RegistraAzioneCompleted(Me, New RegistraAzioneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/RegistraAzione2", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistraAzione2(ByVal Codice As String, ByVal Esito As String, ByVal Azione As String, ByRef GUID As String, ByVal Versione As String) As String
            ' Same layout as RegistraAzione with Versione appended as the fifth element. Because
            ' Versione is ByVal it is not echoed back, so GUID still occupies results(1).
            Dim results() As Object = Me.Invoke("RegistraAzione2", New Object() {Codice, Esito, Azione, GUID, Versione})
            GUID = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegistraAzione2Async(ByVal Codice As String, ByVal Esito As String, ByVal Azione As String, ByVal GUID As String, ByVal Versione As String)
            Me.RegistraAzione2Async(Codice, Esito, Azione, GUID, Versione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegistraAzione2Async(ByVal Codice As String, ByVal Esito As String, ByVal Azione As String, ByVal GUID As String, ByVal Versione As String, ByVal userState As Object)
            If (Me.RegistraAzione2OperationCompleted Is Nothing) Then
                Me.RegistraAzione2OperationCompleted = AddressOf Me.OnRegistraAzione2OperationCompleted
            End If
            ' The five values are boxed into a new array on each call, so the caller may reassign
            ' its own variables as soon as this returns without affecting the request.
            Me.InvokeAsync("RegistraAzione2", New Object() {Codice, Esito, Azione, GUID, Versione}, Me.RegistraAzione2OperationCompleted, userState)
        End Sub
        
        Private Sub OnRegistraAzione2OperationCompleted(ByVal arg As Object)
            ' This class stores nothing per call: the delegate field is shared and each completion
            ' carries its own args, so overlapping calls do not overwrite one another.
            If (Not (Me.RegistraAzione2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is passed on, with the String result at index 0 and the
                ' returned GUID at index 1.
                RaiseEvent RegistraAzione2Completed(Me, New RegistraAzione2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/RegistraTempi", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistraTempi(ByVal GUID As String, ByVal Ttot As Long, ByVal Tmedio As Long, ByVal TMax As Long, ByVal TMin As Long, ByVal MByte As Single, ByVal Codice As String) As Object
            ' Seven values are sent in this order: GUID, the four 64-bit Long values, the Single
            ' MByte, then Codice. The array is typed Object, so reordering it would still compile
            ' but would put values into the wrong request elements.
            Dim results() As Object = Me.Invoke("RegistraTempi", New Object() {GUID, Ttot, Tmedio, TMax, TMin, MByte, Codice})
            ' The declared return type is Object, so this CType converts nothing, and callers
            ' receive whatever the serializer produced for the response element.
            Return CType(results(0),Object)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegistraTempiAsync(ByVal GUID As String, ByVal Ttot As Long, ByVal Tmedio As Long, ByVal TMax As Long, ByVal TMin As Long, ByVal MByte As Single, ByVal Codice As String)
            Me.RegistraTempiAsync(GUID, Ttot, Tmedio, TMax, TMin, MByte, Codice, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegistraTempiAsync(ByVal GUID As String, ByVal Ttot As Long, ByVal Tmedio As Long, ByVal TMax As Long, ByVal TMin As Long, ByVal MByte As Single, ByVal Codice As String, ByVal userState As Object)
            If (Me.RegistraTempiOperationCompleted Is Nothing) Then
                Me.RegistraTempiOperationCompleted = AddressOf Me.OnRegistraTempiOperationCompleted
            End If
            ' The Long and Single arguments are boxed into the Object array, which fixes their
            ' values at the moment this line runs.
            Me.InvokeAsync("RegistraTempi", New Object() {GUID, Ttot, Tmedio, TMax, TMin, MByte, Codice}, Me.RegistraTempiOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegistraTempiOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegistraTempiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object receives the whole Results array, although only index 0 is
                ' filled by this operation, which has no ByRef parameters.
                RaiseEvent RegistraTempiCompleted(Me, New RegistraTempiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/RegistraTempi2", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistraTempi2(ByVal GUID As String, ByVal Ttot As Long, ByVal Tmedio As Long, ByVal TMax As Long, ByVal TMin As Long, ByVal MByte As Single, ByVal Codice As String, ByVal Versione As String) As Object
            ' Identical to RegistraTempi except that Versione goes out as an eighth element after
            ' Codice, and the request uses its own SOAP action.
            Dim results() As Object = Me.Invoke("RegistraTempi2", New Object() {GUID, Ttot, Tmedio, TMax, TMin, MByte, Codice, Versione})
            Return CType(results(0),Object)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegistraTempi2Async(ByVal GUID As String, ByVal Ttot As Long, ByVal Tmedio As Long, ByVal TMax As Long, ByVal TMin As Long, ByVal MByte As Single, ByVal Codice As String, ByVal Versione As String)
            Me.RegistraTempi2Async(GUID, Ttot, Tmedio, TMax, TMin, MByte, Codice, Versione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegistraTempi2Async(ByVal GUID As String, ByVal Ttot As Long, ByVal Tmedio As Long, ByVal TMax As Long, ByVal TMin As Long, ByVal MByte As Single, ByVal Codice As String, ByVal Versione As String, ByVal userState As Object)
            If (Me.RegistraTempi2OperationCompleted Is Nothing) Then
                Me.RegistraTempi2OperationCompleted = AddressOf Me.OnRegistraTempi2OperationCompleted
            End If
            ' This nine-parameter overload is the one that starts the call; the eight-parameter
            ' overload only supplies Nothing for userState.
            Me.InvokeAsync("RegistraTempi2", New Object() {GUID, Ttot, Tmedio, TMax, TMin, MByte, Codice, Versione}, Me.RegistraTempi2OperationCompleted, userState)
        End Sub
        
        Private Sub OnRegistraTempi2OperationCompleted(ByVal arg As Object)
            If (Not (Me.RegistraTempi2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegistraTempi2Completed(Me, New RegistraTempi2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/RegistraStatistiche", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistraStatistiche(ByVal Codice As String, ByVal Statistiche As String) As String
            ' Two strings go out, Codice then Statistiche, and the single String result comes back
            ' at index 0.
            Dim results() As Object = Me.Invoke("RegistraStatistiche", New Object() {Codice, Statistiche})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegistraStatisticheAsync(ByVal Codice As String, ByVal Statistiche As String)
            Me.RegistraStatisticheAsync(Codice, Statistiche, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegistraStatisticheAsync(ByVal Codice As String, ByVal Statistiche As String, ByVal userState As Object)
            If (Me.RegistraStatisticheOperationCompleted Is Nothing) Then
                Me.RegistraStatisticheOperationCompleted = AddressOf Me.OnRegistraStatisticheOperationCompleted
            End If
            Me.InvokeAsync("RegistraStatistiche", New Object() {Codice, Statistiche}, Me.RegistraStatisticheOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegistraStatisticheOperationCompleted(ByVal arg As Object)
            ' The event field is read when the completion runs, not when the call starts, so a
            ' handler attached after the Async call but before it finishes is still raised.
            If (Not (Me.RegistraStatisticheCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegistraStatisticheCompleted(Me, New RegistraStatisticheCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/RegistraStatGenerali", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistraStatGenerali(ByVal StringaStat As String) As String
            ' One string goes out and a String comes back at index 0; a one-element array is still
            ' needed because Invoke takes the parameter list as an array.
            Dim results() As Object = Me.Invoke("RegistraStatGenerali", New Object() {StringaStat})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegistraStatGeneraliAsync(ByVal StringaStat As String)
            Me.RegistraStatGeneraliAsync(StringaStat, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegistraStatGeneraliAsync(ByVal StringaStat As String, ByVal userState As Object)
            If (Me.RegistraStatGeneraliOperationCompleted Is Nothing) Then
                Me.RegistraStatGeneraliOperationCompleted = AddressOf Me.OnRegistraStatGeneraliOperationCompleted
            End If
            ' Uses the same one-element array as the blocking call. Attaching or detaching event
            ' handlers later needs no change here, because the shared callback only checks for
            ' subscribers at completion time.
            Me.InvokeAsync("RegistraStatGenerali", New Object() {StringaStat}, Me.RegistraStatGeneraliOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegistraStatGeneraliOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegistraStatGeneraliCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegistraStatGeneraliCompleted(Me, New RegistraStatGeneraliCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/RegistraStatGeneraliTot", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistraStatGeneraliTot(ByVal StringaStat As String) As String
            ' Same signature as RegistraStatGenerali but a separate operation. Invoke looks up
            ' metadata by the name string, so copying the body without changing the string would
            ' send the request under the other operation's SOAP action.
            Dim results() As Object = Me.Invoke("RegistraStatGeneraliTot", New Object() {StringaStat})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegistraStatGeneraliTotAsync(ByVal StringaStat As String)
            Me.RegistraStatGeneraliTotAsync(StringaStat, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegistraStatGeneraliTotAsync(ByVal StringaStat As String, ByVal userState As Object)
            If (Me.RegistraStatGeneraliTotOperationCompleted Is Nothing) Then
                Me.RegistraStatGeneraliTotOperationCompleted = AddressOf Me.OnRegistraStatGeneraliTotOperationCompleted
            End If
            ' Uses its own callback field and event, so its completions never reach
            ' RegistraStatGeneraliCompleted subscribers.
            Me.InvokeAsync("RegistraStatGeneraliTot", New Object() {StringaStat}, Me.RegistraStatGeneraliTotOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegistraStatGeneraliTotOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegistraStatGeneraliTotCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegistraStatGeneraliTotCompleted(Me, New RegistraStatGeneraliTotCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/LeggiNews", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub LeggiNews(ByVal numero As Integer, ByVal pagina As Integer, ByRef listaTitoli() As String, ByRef ListaTesto() As String)
            ' This Sub has no return value, so the response array starts directly with the ByRef
            ' parameters. Both arrays are also sent in the request with whatever they hold on
            ' entry, since ByRef parameters travel both ways.
            Dim results() As Object = Me.Invoke("LeggiNews", New Object() {numero, pagina, listaTitoli, ListaTesto})
            ' results(0) is listaTitoli rather than a return value, because the method has no
            ' return type. The caller's array reference is replaced, not filled in place.
            listaTitoli = CType(results(0),String())
            ' ListaTesto comes from index 1, independently of listaTitoli, and its length is
            ' whatever the server returned.
            ListaTesto = CType(results(1),String())
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LeggiNewsAsync(ByVal numero As Integer, ByVal pagina As Integer, ByVal listaTitoli() As String, ByVal ListaTesto() As String)
            Me.LeggiNewsAsync(numero, pagina, listaTitoli, ListaTesto, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LeggiNewsAsync(ByVal numero As Integer, ByVal pagina As Integer, ByVal listaTitoli() As String, ByVal ListaTesto() As String, ByVal userState As Object)
            If (Me.LeggiNewsOperationCompleted Is Nothing) Then
                Me.LeggiNewsOperationCompleted = AddressOf Me.OnLeggiNewsOperationCompleted
            End If
            ' The arrays are passed ByVal here, and their returned replacements sit in the event
            ' args' Results at indexes 0 and 1, the same positions as in the blocking call.
            Me.InvokeAsync("LeggiNews", New Object() {numero, pagina, listaTitoli, ListaTesto}, Me.LeggiNewsOperationCompleted, userState)
        End Sub
        
        Private Sub OnLeggiNewsOperationCompleted(ByVal arg As Object)
            If (Not (Me.LeggiNewsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The returned arrays stay inside invokeArgs.Results; nothing copies them into the
                ' arrays the caller passed to LeggiNewsAsync.
                RaiseEvent LeggiNewsCompleted(Me, New LeggiNewsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/LeggiFAQ", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub LeggiFAQ(ByVal numero As Integer, ByVal pagina As Integer, ByVal gruppo As String, ByRef listaDomande() As String, ByRef ListaRisposte() As String)
            ' gruppo is input only and sits between the paging integers and the two ByRef arrays.
            ' Being ByVal, it has no slot in the response, so listaDomande is results(0) and
            ' ListaRisposte is results(1).
            Dim results() As Object = Me.Invoke("LeggiFAQ", New Object() {numero, pagina, gruppo, listaDomande, ListaRisposte})
            listaDomande = CType(results(0),String())
            ListaRisposte = CType(results(1),String())
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LeggiFAQAsync(ByVal numero As Integer, ByVal pagina As Integer, ByVal gruppo As String, ByVal listaDomande() As String, ByVal ListaRisposte() As String)
            Me.LeggiFAQAsync(numero, pagina, gruppo, listaDomande, ListaRisposte, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LeggiFAQAsync(ByVal numero As Integer, ByVal pagina As Integer, ByVal gruppo As String, ByVal listaDomande() As String, ByVal ListaRisposte() As String, ByVal userState As Object)
            If (Me.LeggiFAQOperationCompleted Is Nothing) Then
                Me.LeggiFAQOperationCompleted = AddressOf Me.OnLeggiFAQOperationCompleted
            End If
            Me.InvokeAsync("LeggiFAQ", New Object() {numero, pagina, gruppo, listaDomande, ListaRisposte}, Me.LeggiFAQOperationCompleted, userState)
        End Sub
        
        Private Sub OnLeggiFAQOperationCompleted(ByVal arg As Object)
            If (Not (Me.LeggiFAQCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LeggiFAQCompleted(Me, New LeggiFAQCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/leggiFAQNew", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub leggiFAQNew(ByVal numero As Integer, ByVal pagina As Integer, ByVal gruppo As String, ByRef ListaNumeri() As Integer, ByRef listaDomande() As String, ByRef ListaRisposte() As String)
            ' The lower-case initial is part of the operation name in both the SOAP action and
            ' this Invoke string, so it must keep this spelling even though the other operations
            ' start with a capital.
            Dim results() As Object = Me.Invoke("leggiFAQNew", New Object() {numero, pagina, gruppo, ListaNumeri, listaDomande, ListaRisposte})
            ' The three ByRef arrays come back at indexes 0, 1 and 2 in declaration order. CType
            ' on an array checks only the reference type and converts no elements, so the response
            ' must already deserialize as an Integer array.
            ListaNumeri = CType(results(0),Integer())
            listaDomande = CType(results(1),String())
            ListaRisposte = CType(results(2),String())
        End Sub
        
        '''<remarks/>
        Public Overloads Sub leggiFAQNewAsync(ByVal numero As Integer, ByVal pagina As Integer, ByVal gruppo As String, ByVal ListaNumeri() As Integer, ByVal listaDomande() As String, ByVal ListaRisposte() As String)
            Me.leggiFAQNewAsync(numero, pagina, gruppo, ListaNumeri, listaDomande, ListaRisposte, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub leggiFAQNewAsync(ByVal numero As Integer, ByVal pagina As Integer, ByVal gruppo As String, ByVal ListaNumeri() As Integer, ByVal listaDomande() As String, ByVal ListaRisposte() As String, ByVal userState As Object)
            If (Me.leggiFAQNewOperationCompleted Is Nothing) Then
                Me.leggiFAQNewOperationCompleted = AddressOf Me.OnleggiFAQNewOperationCompleted
            End If
            ' Six values go out, including the three arrays with their current contents; the event
            ' args' Results mirror indexes 0 to 2 of the blocking version.
            Me.InvokeAsync("leggiFAQNew", New Object() {numero, pagina, gruppo, ListaNumeri, listaDomande, ListaRisposte}, Me.leggiFAQNewOperationCompleted, userState)
        End Sub
        
        Private Sub OnleggiFAQNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.leggiFAQNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent leggiFAQNewCompleted(Me, New leggiFAQNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/RegistraCrash", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RegistraCrash(ByVal programma As String, ByVal CodiceCliente As Integer, ByVal Azione As String, ByVal Errore As String, ByVal StackTrace As String)
            ' The array returned by Invoke is discarded, because this operation has no return
            ' value and no ByRef parameters; only an exception tells the caller that the call
            ' failed.
            Me.Invoke("RegistraCrash", New Object() {programma, CodiceCliente, Azione, Errore, StackTrace})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegistraCrashAsync(ByVal programma As String, ByVal CodiceCliente As Integer, ByVal Azione As String, ByVal Errore As String, ByVal StackTrace As String)
            Me.RegistraCrashAsync(programma, CodiceCliente, Azione, Errore, StackTrace, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegistraCrashAsync(ByVal programma As String, ByVal CodiceCliente As Integer, ByVal Azione As String, ByVal Errore As String, ByVal StackTrace As String, ByVal userState As Object)
            If (Me.RegistraCrashOperationCompleted Is Nothing) Then
                Me.RegistraCrashOperationCompleted = AddressOf Me.OnRegistraCrashOperationCompleted
            End If
            ' The five inputs mirror the blocking call, and with nothing to read back the
            ' completion reports only success, error or cancellation.
            Me.InvokeAsync("RegistraCrash", New Object() {programma, CodiceCliente, Azione, Errore, StackTrace}, Me.RegistraCrashOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegistraCrashOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegistraCrashCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the framework's AsyncCompletedEventArgs directly instead of an
                ' operation-specific type, leaving out invokeArgs.Results, which a Sub without
                ' ByRef parameters does not fill.
                RaiseEvent RegistraCrashCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/LeggiPubblicità", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub LeggiPubblicità(ByVal CodiceCliente As Integer, ByRef Titolo As String, ByRef Testo As String, ByRef Link As String, ByRef TestoLink As String, ByRef linkImmagine As String)
            ' Only CodiceCliente is a pure input; the five ByRef strings are sent with their
            ' current values and come back in declaration order.
            Dim results() As Object = Me.Invoke("LeggiPubblicità", New Object() {CodiceCliente, Titolo, Testo, Link, TestoLink, linkImmagine})
            ' Titolo through linkImmagine map to results(0) through results(4); adding a ByRef
            ' parameter among them would shift every index after it.
            Titolo = CType(results(0),String)
            Testo = CType(results(1),String)
            Link = CType(results(2),String)
            TestoLink = CType(results(3),String)
            linkImmagine = CType(results(4),String)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LeggiPubblicitàAsync(ByVal CodiceCliente As Integer, ByVal Titolo As String, ByVal Testo As String, ByVal Link As String, ByVal TestoLink As String, ByVal linkImmagine As String)
            Me.LeggiPubblicitàAsync(CodiceCliente, Titolo, Testo, Link, TestoLink, linkImmagine, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LeggiPubblicitàAsync(ByVal CodiceCliente As Integer, ByVal Titolo As String, ByVal Testo As String, ByVal Link As String, ByVal TestoLink As String, ByVal linkImmagine As String, ByVal userState As Object)
            If (Me.LeggiPubblicitàOperationCompleted Is Nothing) Then
                Me.LeggiPubblicitàOperationCompleted = AddressOf Me.OnLeggiPubblicitàOperationCompleted
            End If
            ' The Async overload takes the five strings ByVal, and a handler finds the returned
            ' values in the event args' Results at the same indexes 0 to 4.
            Me.InvokeAsync("LeggiPubblicità", New Object() {CodiceCliente, Titolo, Testo, Link, TestoLink, linkImmagine}, Me.LeggiPubblicitàOperationCompleted, userState)
        End Sub
        
        Private Sub OnLeggiPubblicitàOperationCompleted(ByVal arg As Object)
            If (Not (Me.LeggiPubblicitàCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LeggiPubblicitàCompleted(Me, New LeggiPubblicitàCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/GetCodCli", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub GetCodCli(ByVal CodiceCliente As String, ByRef Stringa As String)
            ' This Sub has a single ByRef string, so Stringa is results(0); its content on entry
            ' is sent as well as replaced.
            Dim results() As Object = Me.Invoke("GetCodCli", New Object() {CodiceCliente, Stringa})
            Stringa = CType(results(0),String)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCodCliAsync(ByVal CodiceCliente As String, ByVal Stringa As String)
            Me.GetCodCliAsync(CodiceCliente, Stringa, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCodCliAsync(ByVal CodiceCliente As String, ByVal Stringa As String, ByVal userState As Object)
            If (Me.GetCodCliOperationCompleted Is Nothing) Then
                Me.GetCodCliOperationCompleted = AddressOf Me.OnGetCodCliOperationCompleted
            End If
            Me.InvokeAsync("GetCodCli", New Object() {CodiceCliente, Stringa}, Me.GetCodCliOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCodCliOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCodCliCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The returned Stringa stays at Results(0); the string passed to GetCodCliAsync
                ' was taken ByVal and is not updated.
                RaiseEvent GetCodCliCompleted(Me, New GetCodCliCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/getCCFromEmail", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCCFromEmail(ByVal valore As String) As String
            ' One string goes out and one string comes back at index 0. The request element is
            ' named valore after the parameter, so renaming the parameter changes the XML the
            ' service receives.
            Dim results() As Object = Me.Invoke("getCCFromEmail", New Object() {valore})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCCFromEmailAsync(ByVal valore As String)
            Me.getCCFromEmailAsync(valore, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCCFromEmailAsync(ByVal valore As String, ByVal userState As Object)
            If (Me.getCCFromEmailOperationCompleted Is Nothing) Then
                Me.getCCFromEmailOperationCompleted = AddressOf Me.OngetCCFromEmailOperationCompleted
            End If
            Me.InvokeAsync("getCCFromEmail", New Object() {valore}, Me.getCCFromEmailOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCCFromEmailOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCCFromEmailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCCFromEmailCompleted(Me, New getCCFromEmailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/ContAb", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ContAb(ByVal c As Integer, ByVal p As Integer)
            ' The array returned by Invoke is ignored, yet the Sub still blocks for the full round
            ' trip, since Invoke returns only after the server answers.
            Me.Invoke("ContAb", New Object() {c, p})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ContAbAsync(ByVal c As Integer, ByVal p As Integer)
            Me.ContAbAsync(c, p, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ContAbAsync(ByVal c As Integer, ByVal p As Integer, ByVal userState As Object)
            If (Me.ContAbOperationCompleted Is Nothing) Then
                Me.ContAbOperationCompleted = AddressOf Me.OnContAbOperationCompleted
            End If
            Me.InvokeAsync("ContAb", New Object() {c, p}, Me.ContAbOperationCompleted, userState)
        End Sub
        
        Private Sub OnContAbOperationCompleted(ByVal arg As Object)
            If (Not (Me.ContAbCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Like the completion for RegistraCrash, only error, cancellation and user state
                ' are passed on.
                RaiseEvent ContAbCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/CreaProtocollo", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreaProtocollo(ByVal CodiceCliente As Integer, ByVal Pacchetto As String, ByVal Tipo As String, ByVal Moduli As Integer, ByVal Licenza As Integer, ByVal note As String) As String
            ' Six values go out: an Integer, two strings, two Integers and a final string. Moduli
            ' and Licenza are both Integer and the array is typed Object, so swapping them would
            ' go unnoticed at compile time.
            Dim results() As Object = Me.Invoke("CreaProtocollo", New Object() {CodiceCliente, Pacchetto, Tipo, Moduli, Licenza, note})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreaProtocolloAsync(ByVal CodiceCliente As Integer, ByVal Pacchetto As String, ByVal Tipo As String, ByVal Moduli As Integer, ByVal Licenza As Integer, ByVal note As String)
            Me.CreaProtocolloAsync(CodiceCliente, Pacchetto, Tipo, Moduli, Licenza, note, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreaProtocolloAsync(ByVal CodiceCliente As Integer, ByVal Pacchetto As String, ByVal Tipo As String, ByVal Moduli As Integer, ByVal Licenza As Integer, ByVal note As String, ByVal userState As Object)
            If (Me.CreaProtocolloOperationCompleted Is Nothing) Then
                Me.CreaProtocolloOperationCompleted = AddressOf Me.OnCreaProtocolloOperationCompleted
            End If
            Me.InvokeAsync("CreaProtocollo", New Object() {CodiceCliente, Pacchetto, Tipo, Moduli, Licenza, note}, Me.CreaProtocolloOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreaProtocolloOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreaProtocolloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreaProtocolloCompleted(Me, New CreaProtocolloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/haCFP", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function haCFP(ByVal codice As Integer) As Boolean
            Dim results() As Object = Me.Invoke("haCFP", New Object() {codice})
            ' The Boolean result is unboxed from index 0; under VB conversion rules a Nothing
            ' there would become False rather than throw.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub haCFPAsync(ByVal codice As Integer)
            Me.haCFPAsync(codice, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub haCFPAsync(ByVal codice As Integer, ByVal userState As Object)
            If (Me.haCFPOperationCompleted Is Nothing) Then
                Me.haCFPOperationCompleted = AddressOf Me.OnhaCFPOperationCompleted
            End If
            ' The Boolean result reaches handlers boxed inside Results(0).
            Me.InvokeAsync("haCFP", New Object() {codice}, Me.haCFPOperationCompleted, userState)
        End Sub
        
        Private Sub OnhaCFPOperationCompleted(ByVal arg As Object)
            If (Not (Me.haCFPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent haCFPCompleted(Me, New haCFPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/GetCodCliNew", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub GetCodCliNew(ByVal CodiceCliente As String, ByRef Stringa As String, ByVal pacchetto As e_pacchetto)
            ' The e_pacchetto argument is written by the XML serializer as an enum member name.
            ' Stringa is the only ByRef parameter and, since this is a Sub, comes back at index 0
            ' even though it is the second argument.
            Dim results() As Object = Me.Invoke("GetCodCliNew", New Object() {CodiceCliente, Stringa, pacchetto})
            Stringa = CType(results(0),String)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCodCliNewAsync(ByVal CodiceCliente As String, ByVal Stringa As String, ByVal pacchetto As e_pacchetto)
            Me.GetCodCliNewAsync(CodiceCliente, Stringa, pacchetto, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCodCliNewAsync(ByVal CodiceCliente As String, ByVal Stringa As String, ByVal pacchetto As e_pacchetto, ByVal userState As Object)
            If (Me.GetCodCliNewOperationCompleted Is Nothing) Then
                Me.GetCodCliNewOperationCompleted = AddressOf Me.OnGetCodCliNewOperationCompleted
            End If
            ' pacchetto is boxed with its enum type intact, so the serializer still writes it as
            ' an e_pacchetto value.
            Me.InvokeAsync("GetCodCliNew", New Object() {CodiceCliente, Stringa, pacchetto}, Me.GetCodCliNewOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCodCliNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCodCliNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCodCliNewCompleted(Me, New GetCodCliNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/GetCodCliFromAnagrafica", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCodCliFromAnagrafica(ByVal stringa As String) As Integer
            Dim results() As Object = Me.Invoke("GetCodCliFromAnagrafica", New Object() {stringa})
            ' Unlike GetCodCli, which fills a ByRef string, this operation returns its Integer
            ' directly in results(0).
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCodCliFromAnagraficaAsync(ByVal stringa As String)
            Me.GetCodCliFromAnagraficaAsync(stringa, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCodCliFromAnagraficaAsync(ByVal stringa As String, ByVal userState As Object)
            If (Me.GetCodCliFromAnagraficaOperationCompleted Is Nothing) Then
                Me.GetCodCliFromAnagraficaOperationCompleted = AddressOf Me.OnGetCodCliFromAnagraficaOperationCompleted
            End If
            Me.InvokeAsync("GetCodCliFromAnagrafica", New Object() {stringa}, Me.GetCodCliFromAnagraficaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCodCliFromAnagraficaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCodCliFromAnagraficaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCodCliFromAnagraficaCompleted(Me, New GetCodCliFromAnagraficaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/GetSpr", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSpr(ByVal CodiceCliente As String, ByRef Stringa As String, ByVal pacchetto As e_pacchetto) As Integer
            ' Same inputs as GetCodCliNew, but this is a Function: the Integer return takes index
            ' 0 and pushes Stringa to index 1. Changing a method between Sub and Function moves
            ' every ByRef slot by one.
            Dim results() As Object = Me.Invoke("GetSpr", New Object() {CodiceCliente, Stringa, pacchetto})
            ' Stringa is assigned before the Return, since no statement after Return would run.
            Stringa = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSprAsync(ByVal CodiceCliente As String, ByVal Stringa As String, ByVal pacchetto As e_pacchetto)
            Me.GetSprAsync(CodiceCliente, Stringa, pacchetto, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSprAsync(ByVal CodiceCliente As String, ByVal Stringa As String, ByVal pacchetto As e_pacchetto, ByVal userState As Object)
            If (Me.GetSprOperationCompleted Is Nothing) Then
                Me.GetSprOperationCompleted = AddressOf Me.OnGetSprOperationCompleted
            End If
            ' Handlers read the Integer from Results(0) and the updated Stringa from Results(1).
            Me.InvokeAsync("GetSpr", New Object() {CodiceCliente, Stringa, pacchetto}, Me.GetSprOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSprOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSprCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSprCompleted(Me, New GetSprCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/Community_DeleteElemento", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Community_DeleteElemento(ByVal username As String, ByVal password As String, ByVal idElemento As Integer) As String
            ' username, password and idElemento are sent as three separate request elements in
            ' that order, and the String outcome is at index 0.
            Dim results() As Object = Me.Invoke("Community_DeleteElemento", New Object() {username, password, idElemento})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Community_DeleteElementoAsync(ByVal username As String, ByVal password As String, ByVal idElemento As Integer)
            Me.Community_DeleteElementoAsync(username, password, idElemento, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Community_DeleteElementoAsync(ByVal username As String, ByVal password As String, ByVal idElemento As Integer, ByVal userState As Object)
            If (Me.Community_DeleteElementoOperationCompleted Is Nothing) Then
                Me.Community_DeleteElementoOperationCompleted = AddressOf Me.OnCommunity_DeleteElementoOperationCompleted
            End If
            Me.InvokeAsync("Community_DeleteElemento", New Object() {username, password, idElemento}, Me.Community_DeleteElementoOperationCompleted, userState)
        End Sub
        
        Private Sub OnCommunity_DeleteElementoOperationCompleted(ByVal arg As Object)
            If (Not (Me.Community_DeleteElementoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Community_DeleteElementoCompleted(Me, New Community_DeleteElementoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/incrementaTERMOLOG", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTERMOLOG(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            ' This operation and the twelve after it take an Integer and a String and return a
            ' String at index 0; they differ only in the operation name. When one is copied to
            ' make another, the name must change in both the attribute and the Invoke string.
            Dim results() As Object = Me.Invoke("incrementaTERMOLOG", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOGAsync(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTERMOLOGAsync(codicecliente, codiceAbilitazione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOGAsync(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTERMOLOGOperationCompleted Is Nothing) Then
                Me.incrementaTERMOLOGOperationCompleted = AddressOf Me.OnincrementaTERMOLOGOperationCompleted
            End If
            ' The Integer goes first and the String second; reversing them would still compile,
            ' because the array is typed Object.
            Me.InvokeAsync("incrementaTERMOLOG", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTERMOLOGOperationCompleted, userState)
        End Sub
        
        Private Sub OnincrementaTERMOLOGOperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTERMOLOGCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTERMOLOGCompleted(Me, New incrementaTERMOLOGCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/incrementaTERMOLOG5", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTERMOLOG5(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            ' Uses its own SOAP action. The proxy keeps no state between operations of this shape,
            ' so several calls in a row are just independent requests.
            Dim results() As Object = Me.Invoke("incrementaTERMOLOG5", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG5Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTERMOLOG5Async(codicecliente, codiceAbilitazione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG5Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTERMOLOG5OperationCompleted Is Nothing) Then
                Me.incrementaTERMOLOG5OperationCompleted = AddressOf Me.OnincrementaTERMOLOG5OperationCompleted
            End If
            Me.InvokeAsync("incrementaTERMOLOG5", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTERMOLOG5OperationCompleted, userState)
        End Sub
        
        Private Sub OnincrementaTERMOLOG5OperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTERMOLOG5CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTERMOLOG5Completed(Me, New incrementaTERMOLOG5CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/incrementaTERMOLOG6", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTERMOLOG6(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            ' Blocks the calling thread for the whole round trip; from a UI thread the Async
            ' overload keeps the interface responsive.
            Dim results() As Object = Me.Invoke("incrementaTERMOLOG6", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG6Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTERMOLOG6Async(codicecliente, codiceAbilitazione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG6Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTERMOLOG6OperationCompleted Is Nothing) Then
                Me.incrementaTERMOLOG6OperationCompleted = AddressOf Me.OnincrementaTERMOLOG6OperationCompleted
            End If
            Me.InvokeAsync("incrementaTERMOLOG6", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTERMOLOG6OperationCompleted, userState)
        End Sub
        
        Private Sub OnincrementaTERMOLOG6OperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTERMOLOG6CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTERMOLOG6Completed(Me, New incrementaTERMOLOG6CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/incrementaTERMOLOG7", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTERMOLOG7(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            Dim results() As Object = Me.Invoke("incrementaTERMOLOG7", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG7Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTERMOLOG7Async(codicecliente, codiceAbilitazione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG7Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTERMOLOG7OperationCompleted Is Nothing) Then
                Me.incrementaTERMOLOG7OperationCompleted = AddressOf Me.OnincrementaTERMOLOG7OperationCompleted
            End If
            ' The completion goes only to incrementaTERMOLOG7Completed; each operation of this
            ' shape has its own event, so handlers must be attached to the matching one.
            Me.InvokeAsync("incrementaTERMOLOG7", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTERMOLOG7OperationCompleted, userState)
        End Sub
        
        Private Sub OnincrementaTERMOLOG7OperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTERMOLOG7CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTERMOLOG7Completed(Me, New incrementaTERMOLOG7CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/incrementaTERMOLOG8", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTERMOLOG8(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            ' The result string is returned exactly as received; the proxy neither parses nor
            ' checks it.
            Dim results() As Object = Me.Invoke("incrementaTERMOLOG8", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG8Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTERMOLOG8Async(codicecliente, codiceAbilitazione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG8Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTERMOLOG8OperationCompleted Is Nothing) Then
                Me.incrementaTERMOLOG8OperationCompleted = AddressOf Me.OnincrementaTERMOLOG8OperationCompleted
            End If
            Me.InvokeAsync("incrementaTERMOLOG8", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTERMOLOG8OperationCompleted, userState)
        End Sub
        
        Private Sub OnincrementaTERMOLOG8OperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTERMOLOG8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTERMOLOG8Completed(Me, New incrementaTERMOLOG8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/incrementaTERMOLOG9", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTERMOLOG9(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            ' codicecliente travels as an Integer element while the second argument is text, so a
            ' caller holding the numeric value as a String must convert it before calling.
            Dim results() As Object = Me.Invoke("incrementaTERMOLOG9", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG9Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTERMOLOG9Async(codicecliente, codiceAbilitazione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG9Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTERMOLOG9OperationCompleted Is Nothing) Then
                Me.incrementaTERMOLOG9OperationCompleted = AddressOf Me.OnincrementaTERMOLOG9OperationCompleted
            End If
            Me.InvokeAsync("incrementaTERMOLOG9", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTERMOLOG9OperationCompleted, userState)
        End Sub
        
        Private Sub OnincrementaTERMOLOG9OperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTERMOLOG9CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTERMOLOG9Completed(Me, New incrementaTERMOLOG9CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/incrementaTERMOLOG10", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTERMOLOG10(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            Dim results() As Object = Me.Invoke("incrementaTERMOLOG10", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG10Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTERMOLOG10Async(codicecliente, codiceAbilitazione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG10Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTERMOLOG10OperationCompleted Is Nothing) Then
                Me.incrementaTERMOLOG10OperationCompleted = AddressOf Me.OnincrementaTERMOLOG10OperationCompleted
            End If
            ' userState passes through untouched and reappears in the event args' UserState, so a
            ' caller can match this completion to the request that started it.
            Me.InvokeAsync("incrementaTERMOLOG10", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTERMOLOG10OperationCompleted, userState)
        End Sub
        
        Private Sub OnincrementaTERMOLOG10OperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTERMOLOG10CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTERMOLOG10Completed(Me, New incrementaTERMOLOG10CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/incrementaTERMOLOG11", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTERMOLOG11(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            Dim results() As Object = Me.Invoke("incrementaTERMOLOG11", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG11Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTERMOLOG11Async(codicecliente, codiceAbilitazione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG11Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTERMOLOG11OperationCompleted Is Nothing) Then
                Me.incrementaTERMOLOG11OperationCompleted = AddressOf Me.OnincrementaTERMOLOG11OperationCompleted
            End If
            Me.InvokeAsync("incrementaTERMOLOG11", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTERMOLOG11OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler runs on the synchronization context captured when incrementaTERMOLOG11Async
        ''' was called, so a handler attached from a form can update its controls.
        ''' </summary>
        Private Sub OnincrementaTERMOLOG11OperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTERMOLOG11CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTERMOLOG11Completed(Me, New incrementaTERMOLOG11CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/incrementaTERMOLOG12", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTERMOLOG12(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            ' Both parameters are ByVal, so index 0, holding the return value, is the only slot
            ' read.
            Dim results() As Object = Me.Invoke("incrementaTERMOLOG12", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG12Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTERMOLOG12Async(codicecliente, codiceAbilitazione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub incrementaTERMOLOG12Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTERMOLOG12OperationCompleted Is Nothing) Then
                Me.incrementaTERMOLOG12OperationCompleted = AddressOf Me.OnincrementaTERMOLOG12OperationCompleted
            End If
            Me.InvokeAsync("incrementaTERMOLOG12", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTERMOLOG12OperationCompleted, userState)
        End Sub
        
        Private Sub OnincrementaTERMOLOG12OperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTERMOLOG12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTERMOLOG12Completed(Me, New incrementaTERMOLOG12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/incrementaTRAVILOG3", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTRAVILOG3(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            ' Same shape as the preceding group but a different operation name, in both the
            ' attribute and the Invoke string.
            Dim results() As Object = Me.Invoke("incrementaTRAVILOG3", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub incrementaTRAVILOG3Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTRAVILOG3Async(codicecliente, codiceAbilitazione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub incrementaTRAVILOG3Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTRAVILOG3OperationCompleted Is Nothing) Then
                Me.incrementaTRAVILOG3OperationCompleted = AddressOf Me.OnincrementaTRAVILOG3OperationCompleted
            End If
            Me.InvokeAsync("incrementaTRAVILOG3", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTRAVILOG3OperationCompleted, userState)
        End Sub
        
        Private Sub OnincrementaTRAVILOG3OperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTRAVILOG3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTRAVILOG3Completed(Me, New incrementaTRAVILOG3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/incrementaTRAVILOG4", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaTRAVILOG4(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            Dim results() As Object = Me.Invoke("incrementaTRAVILOG4", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub incrementaTRAVILOG4Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaTRAVILOG4Async(codicecliente, codiceAbilitazione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub incrementaTRAVILOG4Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaTRAVILOG4OperationCompleted Is Nothing) Then
                Me.incrementaTRAVILOG4OperationCompleted = AddressOf Me.OnincrementaTRAVILOG4OperationCompleted
            End If
            ' Completes only through incrementaTRAVILOG4Completed; a handler on the
            ' incrementaTRAVILOG3 event will not see this call.
            Me.InvokeAsync("incrementaTRAVILOG4", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaTRAVILOG4OperationCompleted, userState)
        End Sub
        
        Private Sub OnincrementaTRAVILOG4OperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaTRAVILOG4CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaTRAVILOG4Completed(Me, New incrementaTRAVILOG4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/incrementaSCHEDULOG", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaSCHEDULOG(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            ' The request elements are named codicecliente and codiceAbilitazione, after the
            ' parameters here, so those names are part of the wire format.
            Dim results() As Object = Me.Invoke("incrementaSCHEDULOG", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub incrementaSCHEDULOGAsync(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaSCHEDULOGAsync(codicecliente, codiceAbilitazione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub incrementaSCHEDULOGAsync(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaSCHEDULOGOperationCompleted Is Nothing) Then
                Me.incrementaSCHEDULOGOperationCompleted = AddressOf Me.OnincrementaSCHEDULOGOperationCompleted
            End If
            Me.InvokeAsync("incrementaSCHEDULOG", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaSCHEDULOGOperationCompleted, userState)
        End Sub
        
        Private Sub OnincrementaSCHEDULOGOperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaSCHEDULOGCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaSCHEDULOGCompleted(Me, New incrementaSCHEDULOGCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/incrementaSCHEDULOG2", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function incrementaSCHEDULOG2(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String) As String
            Dim results() As Object = Me.Invoke("incrementaSCHEDULOG2", New Object() {codicecliente, codiceAbilitazione})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub incrementaSCHEDULOG2Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String)
            Me.incrementaSCHEDULOG2Async(codicecliente, codiceAbilitazione, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub incrementaSCHEDULOG2Async(ByVal codicecliente As Integer, ByVal codiceAbilitazione As String, ByVal userState As Object)
            If (Me.incrementaSCHEDULOG2OperationCompleted Is Nothing) Then
                Me.incrementaSCHEDULOG2OperationCompleted = AddressOf Me.OnincrementaSCHEDULOG2OperationCompleted
            End If
            ' The last operation of this shape; its completion arrives only through
            ' incrementaSCHEDULOG2Completed.
            Me.InvokeAsync("incrementaSCHEDULOG2", New Object() {codicecliente, codiceAbilitazione}, Me.incrementaSCHEDULOG2OperationCompleted, userState)
        End Sub
        
        Private Sub OnincrementaSCHEDULOG2OperationCompleted(ByVal arg As Object)
            If (Not (Me.incrementaSCHEDULOG2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent incrementaSCHEDULOG2Completed(Me, New incrementaSCHEDULOG2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/Abilitazione_RegistraAzione", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Abilitazione_RegistraAzione(ByVal programma As String, ByVal versione As String, ByVal numeroserie As Integer, ByVal codicecliente As Integer, ByVal codiceabilitazione As String, ByVal codicehw As String) As String
            ' Six inputs go out in the order programma, versione, numeroserie, codicecliente,
            ' codiceabilitazione, codicehw. numeroserie and codicecliente are both Integer, so
            ' only their array positions keep them apart.
            Dim results() As Object = Me.Invoke("Abilitazione_RegistraAzione", New Object() {programma, versione, numeroserie, codicecliente, codiceabilitazione, codicehw})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Abilitazione_RegistraAzioneAsync(ByVal programma As String, ByVal versione As String, ByVal numeroserie As Integer, ByVal codicecliente As Integer, ByVal codiceabilitazione As String, ByVal codicehw As String)
            Me.Abilitazione_RegistraAzioneAsync(programma, versione, numeroserie, codicecliente, codiceabilitazione, codicehw, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Abilitazione_RegistraAzioneAsync(ByVal programma As String, ByVal versione As String, ByVal numeroserie As Integer, ByVal codicecliente As Integer, ByVal codiceabilitazione As String, ByVal codicehw As String, ByVal userState As Object)
            If (Me.Abilitazione_RegistraAzioneOperationCompleted Is Nothing) Then
                Me.Abilitazione_RegistraAzioneOperationCompleted = AddressOf Me.OnAbilitazione_RegistraAzioneOperationCompleted
            End If
            ' The Async path sends the same six-element array, and the String result reaches
            ' handlers in Results(0).
            Me.InvokeAsync("Abilitazione_RegistraAzione", New Object() {programma, versione, numeroserie, codicecliente, codiceabilitazione, codicehw}, Me.Abilitazione_RegistraAzioneOperationCompleted, userState)
        End Sub
        
        Private Sub OnAbilitazione_RegistraAzioneOperationCompleted(ByVal arg As Object)
            If (Not (Me.Abilitazione_RegistraAzioneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Abilitazione_RegistraAzioneCompleted(Me, New Abilitazione_RegistraAzioneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/Abilitazione_ScriviSuTabellaCodiciAbilitazione", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Abilitazione_ScriviSuTabellaCodiciAbilitazione(ByVal codiceCliente As String, ByVal nSerie As String, ByVal messaggio As String, ByVal firmaDigitale As String, ByVal macchinavirtuale As Boolean) As String
            ' Here codiceCliente and nSerie are Strings, not Integers as in the previous
            ' operation, and the last element is a Boolean, so the request carries text for the
            ' first two and a boolean element for macchinavirtuale.
            Dim results() As Object = Me.Invoke("Abilitazione_ScriviSuTabellaCodiciAbilitazione", New Object() {codiceCliente, nSerie, messaggio, firmaDigitale, macchinavirtuale})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Abilitazione_ScriviSuTabellaCodiciAbilitazioneAsync(ByVal codiceCliente As String, ByVal nSerie As String, ByVal messaggio As String, ByVal firmaDigitale As String, ByVal macchinavirtuale As Boolean)
            Me.Abilitazione_ScriviSuTabellaCodiciAbilitazioneAsync(codiceCliente, nSerie, messaggio, firmaDigitale, macchinavirtuale, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Abilitazione_ScriviSuTabellaCodiciAbilitazioneAsync(ByVal codiceCliente As String, ByVal nSerie As String, ByVal messaggio As String, ByVal firmaDigitale As String, ByVal macchinavirtuale As Boolean, ByVal userState As Object)
            If (Me.Abilitazione_ScriviSuTabellaCodiciAbilitazioneOperationCompleted Is Nothing) Then
                Me.Abilitazione_ScriviSuTabellaCodiciAbilitazioneOperationCompleted = AddressOf Me.OnAbilitazione_ScriviSuTabellaCodiciAbilitazioneOperationCompleted
            End If
            Me.InvokeAsync("Abilitazione_ScriviSuTabellaCodiciAbilitazione", New Object() {codiceCliente, nSerie, messaggio, firmaDigitale, macchinavirtuale}, Me.Abilitazione_ScriviSuTabellaCodiciAbilitazioneOperationCompleted, userState)
        End Sub
        
        Private Sub OnAbilitazione_ScriviSuTabellaCodiciAbilitazioneOperationCompleted(ByVal arg As Object)
            If (Not (Me.Abilitazione_ScriviSuTabellaCodiciAbilitazioneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Abilitazione_ScriviSuTabellaCodiciAbilitazioneCompleted(Me, New Abilitazione_ScriviSuTabellaCodiciAbilitazioneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/Abilitazione_GetCodiceAbilitazione", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Abilitazione_GetCodiceAbilitazione(ByVal codiceCliente As String, ByVal nSerie As String) As String
            ' Takes two String keys with the same names as the first two arguments of the previous
            ' operation and returns a String at index 0.
            Dim results() As Object = Me.Invoke("Abilitazione_GetCodiceAbilitazione", New Object() {codiceCliente, nSerie})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Abilitazione_GetCodiceAbilitazioneAsync(ByVal codiceCliente As String, ByVal nSerie As String)
            Me.Abilitazione_GetCodiceAbilitazioneAsync(codiceCliente, nSerie, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Abilitazione_GetCodiceAbilitazioneAsync(ByVal codiceCliente As String, ByVal nSerie As String, ByVal userState As Object)
            If (Me.Abilitazione_GetCodiceAbilitazioneOperationCompleted Is Nothing) Then
                Me.Abilitazione_GetCodiceAbilitazioneOperationCompleted = AddressOf Me.OnAbilitazione_GetCodiceAbilitazioneOperationCompleted
            End If
            Me.InvokeAsync("Abilitazione_GetCodiceAbilitazione", New Object() {codiceCliente, nSerie}, Me.Abilitazione_GetCodiceAbilitazioneOperationCompleted, userState)
        End Sub
        
        Private Sub OnAbilitazione_GetCodiceAbilitazioneOperationCompleted(ByVal arg As Object)
            If (Not (Me.Abilitazione_GetCodiceAbilitazioneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Abilitazione_GetCodiceAbilitazioneCompleted(Me, New Abilitazione_GetCodiceAbilitazioneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/TestProxy", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestProxy() As String
            ' New Object(-1) {} is an empty array with upper bound -1 and zero elements, matching
            ' an operation that takes no parameters while still giving Invoke an array.
            Dim results() As Object = Me.Invoke("TestProxy", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub TestProxyAsync()
            ' userState is Nothing, and with no other arguments every call through this overload
            ' looks the same to a handler.
            Me.TestProxyAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub TestProxyAsync(ByVal userState As Object)
            If (Me.TestProxyOperationCompleted Is Nothing) Then
                Me.TestProxyOperationCompleted = AddressOf Me.OnTestProxyOperationCompleted
            End If
            ' A fresh empty array is built on each call, as in the blocking version.
            Me.InvokeAsync("TestProxy", New Object(-1) {}, Me.TestProxyOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestProxyOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestProxyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestProxyCompleted(Me, New TestProxyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/InserisciPost", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InserisciPost(ByVal url As String, ByVal type As String, ByVal sitename As String, ByVal title As String, ByVal description As String, ByVal img As String, ByVal imgwidth As Integer, ByVal imgheight As Integer, ByVal attivo As Boolean, ByVal guid As String) As Integer
            ' VB names are case-insensitive, so inside this method url is the parameter and hides
            ' the Url property. The endpoint is still the one already set on the proxy, and the
            ' url argument travels only in the request body. Ten values go out in declaration
            ' order, and the Integer result is at index 0.
            Dim results() As Object = Me.Invoke("InserisciPost", New Object() {url, type, sitename, title, description, img, imgwidth, imgheight, attivo, guid})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InserisciPostAsync(ByVal url As String, ByVal type As String, ByVal sitename As String, ByVal title As String, ByVal description As String, ByVal img As String, ByVal imgwidth As Integer, ByVal imgheight As Integer, ByVal attivo As Boolean, ByVal guid As String)
            Me.InserisciPostAsync(url, type, sitename, title, description, img, imgwidth, imgheight, attivo, guid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InserisciPostAsync(ByVal url As String, ByVal type As String, ByVal sitename As String, ByVal title As String, ByVal description As String, ByVal img As String, ByVal imgwidth As Integer, ByVal imgheight As Integer, ByVal attivo As Boolean, ByVal guid As String, ByVal userState As Object)
            If (Me.InserisciPostOperationCompleted Is Nothing) Then
                Me.InserisciPostOperationCompleted = AddressOf Me.OnInserisciPostOperationCompleted
            End If
            ' The eleven-parameter overload sends the same ten values, with attivo boxed as a
            ' Boolean and both image sizes as Integers.
            Me.InvokeAsync("InserisciPost", New Object() {url, type, sitename, title, description, img, imgwidth, imgheight, attivo, guid}, Me.InserisciPostOperationCompleted, userState)
        End Sub
        
        Private Sub OnInserisciPostOperationCompleted(ByVal arg As Object)
            If (Not (Me.InserisciPostCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InserisciPostCompleted(Me, New InserisciPostCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.softwarehouse.example/WsAutoUpdate/GetListaAggiornamenti", RequestNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", ResponseNamespace:="http://www.softwarehouse.example/WsAutoUpdate/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListaAggiornamenti(ByVal pacchetto As String) As clAggiornamento()
            ' The single string pacchetto goes out, and index 0 of the response holds the
            ' deserialized clAggiornamento array; CType checks only the array's reference type and
            ' copies nothing.
            Dim results() As Object = Me.Invoke("GetListaAggiornamenti", New Object() {pacchetto})
            Return CType(results(0),clAggiornamento())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListaAggiornamentiAsync(ByVal pacchetto As String)
            Me.GetListaAggiornamentiAsync(pacchetto, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListaAggiornamentiAsync(ByVal pacchetto As String, ByVal userState As Object)
            If (Me.GetListaAggiornamentiOperationCompleted Is Nothing) Then
                Me.GetListaAggiornamentiOperationCompleted = AddressOf Me.OnGetListaAggiornamentiOperationCompleted
            End If
            ' Handlers get the clAggiornamento array inside Results(0) of the event args.
            Me.InvokeAsync("GetListaAggiornamenti", New Object() {pacchetto}, Me.GetListaAggiornamentiOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListaAggiornamentiOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListaAggiornamentiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListaAggiornamentiCompleted(Me, New GetListaAggiornamentiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Shadows hides the base CancelAsync but only forwards to it, so calling through
            ' either type has the same effect on the pending call started with this userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides locality from the URL text alone: the host must be the name localhost in any
        ''' letter case, and the port must be 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL returns False before any parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws UriFormatException for a relative or malformed string, so a bad
            ' URL fails here, in the constructor or the Url setter, rather than at the first call.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
