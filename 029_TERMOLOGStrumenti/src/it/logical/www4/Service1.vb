' A SOAP-over-HTTP client proxy for a remote web service, deriving from SoapHttpClientProtocol so
' that the base class handles SOAP serialization and transport. The constructor reads the endpoint
' address from application settings. It also decides whether default Windows credentials should be
' sent, and records whether that choice was made automatically or by the caller. The Url and
' UseDefaultCredentials properties shadow the base ones and share that record. Moving from an
' address that passes the local file-system check to one that fails it undoes only an automatic
' credential choice. A SendOrPostCallback field is declared for each named operation, and events
' expose completion of the Messaggi_Get and Messaggi_Set operations.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace it.logical.www4
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://www.vendor.example/WsCloud/")>  _
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each SendOrPostCallback below is named after one remote operation. SendOrPostCallback is
        ''' the delegate type that an AsyncOperation or SynchronizationContext uses to post a
        ''' completion notification back to the caller's context, so these fields can hold the
        ''' handlers that raise the matching Completed events.
        ''' </summary>
        Private Messaggi_GetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Messaggi_SetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Messaggi_DeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Utente_GetNickOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Utente_GetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Utente_SetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Utente_CredenzialiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Gruppi_NuovoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Gruppi_ModificaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Gruppo_EliminaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Gruppi_GetElencoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Gruppi_GetElencoACuiSonoIscrittoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Gruppi_GetElencoCreatiDaMeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Gruppi_GetElencoGUIDCreatiDaMeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Gruppi_GetElencoPartecipantiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Gruppi_SetPartecipanteOnOffOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Gruppi_StatOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Gruppi_NuoviPartecipantiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Gruppo_Elimina_PartecipanteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Gruppo_Elimina_PartecipanteNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_SincronizzaNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_SincronizzaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_AddOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_AddNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_IncrementoDownloadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_EsisteConNomeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_EliminaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_EsisteConGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elemento_DataModificaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elemento_DataModificaPerTipoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_GetModificatiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_GetModificatiFromIDSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_GetElencoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_GetElenco_IOOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_GetElenco_TUTTIOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elemento_GetElementoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elemento_GetDescrizioneOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Community_DeleteElementoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_LIKEOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_UNLIKEOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Elementi_PossoRicondividereOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Percorsi_GetElencoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ottieni_info_dettagliate_utenteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private fai_loginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegistraPresenzaPartcipanteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IscriviUtenteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getETSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Notifiche_GetElencoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSCOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSCTop10OperationCompleted As System.Threading.SendOrPostCallback
        
        Private testaTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTicketAllowedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTicketAllowedWebOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getLastTicketOperationCompleted As System.Threading.SendOrPostCallback
        
        Private insertTicketOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TryNBuy_GetElencoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TryNBuy_ModuloOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TrynBuy_CheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TrynBuy_NewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TrynBuy_ConfirmOperationCompleted As System.Threading.SendOrPostCallback
        
        Private leggiTicketOperationCompleted As System.Threading.SendOrPostCallback
        
        Private leggiTicketPacchettoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTicketAllowedOnIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTicketAllowedOnIdOnModuleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTicketAllowedOnIdOnPacchettoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTicketAnswerWaitingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTicketAnswerWaitingPerPacchettoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ticketEditOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ticketRispostadaWebOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ticketUpdateStatoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private insertTicketRapidoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private inviaRispostaTicketOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This flag is False only when the constructor switched credentials on by itself because
        ''' the configured address passed the local file-system check. Any explicit assignment, or
        ''' the remote branch of the constructor, sets it True. The Url setter reads it to decide
        ''' whether the automatic choice may be reverted.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            ' The base constructor runs before Url is assigned. The assignment goes through the
            ' shadowing setter while the flag still holds its default False, and that setter
            ' compares against the base address present at that moment.
            MyBase.New
            Me.Url = My.MySettings.Default.TERMOLOG_Strumenti_it_logical_www4_Service1
            ' When the configured address passes the check, default credentials are turned on and
            ' the flag stays False. This marks the choice as automatic, so a later move to a
            ' non-local address can turn it back off.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For an address that fails the check, UseDefaultCredentials keeps the base
                ' default. The flag is still set True, so later Url changes never alter the
                ' credential setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base Url only for references typed as Service1. Code holding a
        ''' base-class reference assigns MyBase.Url directly and skips the credential handling in
        ''' this setter.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold. Example: the settings address passes the check,
                ' so credentials are True and the flag is False. Assigning an address that fails
                ' the check then turns credentials off. If the caller assigned
                ' UseDefaultCredentials in between, the flag is True and the setting is kept.
                ' Moving between two addresses that both pass the check changes nothing.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes MyBase directly so the flag stays False. Going through the
                    ' shadowing property would wrongly record the reset as an explicit caller
                    ' choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base address is replaced only after the test, because the first condition
                ' must read the old address rather than the new one.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, including one that repeats the current value, counts as an explicit
        ''' choice. After it, the Url setter no longer adjusts credentials.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' The flag is raised after the base value is stored, so every later Url change
                ' leaves this value in place.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Subscribers are notified through Messaggi_GetCompletedEventHandler when an asynchronous
        ''' Messaggi_Get call finishes, provided the code starting that call raises this event on
        ''' completion.
        ''' </summary>
        Public Event Messaggi_GetCompleted As Messaggi_GetCompletedEventHandler
        
        ''' <summary>
        ''' The counterpart event for asynchronous Messaggi_Set calls, using
        ''' Messaggi_SetCompletedEventHandler in the same way.
        ''' </summary>
        Public Event Messaggi_SetCompleted As Messaggi_SetCompletedEventHandler
        
    End Class
    
End Namespace
