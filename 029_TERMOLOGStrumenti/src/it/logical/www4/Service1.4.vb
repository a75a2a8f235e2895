' Declares, for a SOAP HTTP client class, one completion event per remote operation, covering
' login, tickets, notifications and try-and-buy requests. Each event uses its own handler
' delegate, so subscribers get arguments specific to that operation. Because the class inherits
' SoapHttpClientProtocol, all its calls share the base settings such as URL, timeout and
' credentials.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace it.logical.www4
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Attach handlers before starting the matching call, since an event with no handlers
        ''' attached delivers its result to no one.
        ''' </summary>
        Public Event fai_loginCompleted As fai_loginCompletedEventHandler
        
        ''' <summary>
        ''' The name keeps the spelling Partcipante, so handler code must use it exactly.
        ''' </summary>
        Public Event RegistraPresenzaPartcipanteCompleted As RegistraPresenzaPartcipanteCompletedEventHandler
        
        Public Event IscriviUtenteCompleted As IscriviUtenteCompletedEventHandler
        
        Public Event getETSCompleted As getETSCompletedEventHandler
        
        Public Event Notifiche_GetElencoCompleted As Notifiche_GetElencoCompletedEventHandler
        
        Public Event getSCompleted As getSCompletedEventHandler
        
        Public Event getSCCompleted As getSCCompletedEventHandler
        
        Public Event getSCTop10Completed As getSCTop10CompletedEventHandler
        
        Public Event testaTokenCompleted As testaTokenCompletedEventHandler
        
        Public Event setTokenCompleted As setTokenCompletedEventHandler
        
        Public Event getTicketAllowedCompleted As getTicketAllowedCompletedEventHandler
        
        Public Event getTicketAllowedWebCompleted As getTicketAllowedWebCompletedEventHandler
        
        Public Event getLastTicketCompleted As getLastTicketCompletedEventHandler
        
        Public Event insertTicketCompleted As insertTicketCompletedEventHandler
        
        Public Event TryNBuy_GetElencoCompleted As TryNBuy_GetElencoCompletedEventHandler
        
        Public Event TryNBuy_ModuloCompleted As TryNBuy_ModuloCompletedEventHandler
        
        ''' <summary>
        ''' Visual Basic ignores case, so TrynBuy and TryNBuy prefixes name members alike.
        ''' </summary>
        Public Event TrynBuy_CheckCompleted As TrynBuy_CheckCompletedEventHandler
        
        Public Event TrynBuy_NewCompleted As TrynBuy_NewCompletedEventHandler
        
        Public Event TrynBuy_ConfirmCompleted As TrynBuy_ConfirmCompletedEventHandler
        
        Public Event leggiTicketCompleted As leggiTicketCompletedEventHandler
        
        Public Event leggiTicketPacchettoCompleted As leggiTicketPacchettoCompletedEventHandler
        
    End Class
    
End Namespace
