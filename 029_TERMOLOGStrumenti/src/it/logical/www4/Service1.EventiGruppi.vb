Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace it.logical.www4
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event Messaggi_DeleteCompleted As Messaggi_DeleteCompletedEventHandler
        
        '''<remarks/>
        Public Event Utente_GetNickCompleted As Utente_GetNickCompletedEventHandler
        
        '''<remarks/>
        Public Event Utente_GetCompleted As Utente_GetCompletedEventHandler
        
        '''<remarks/>
        Public Event Utente_SetCompleted As Utente_SetCompletedEventHandler
        
        '''<remarks/>
        Public Event Utente_CredenzialiCompleted As Utente_CredenzialiCompletedEventHandler
        
        '''<remarks/>
        Public Event Gruppi_NuovoCompleted As Gruppi_NuovoCompletedEventHandler
        
        '''<remarks/>
        Public Event Gruppi_ModificaCompleted As Gruppi_ModificaCompletedEventHandler
        
        '''<remarks/>
        Public Event Gruppo_EliminaCompleted As Gruppo_EliminaCompletedEventHandler
        
        '''<remarks/>
        Public Event Gruppi_GetElencoCompleted As Gruppi_GetElencoCompletedEventHandler
        
        '''<remarks/>
        Public Event Gruppi_GetElencoACuiSonoIscrittoCompleted As Gruppi_GetElencoACuiSonoIscrittoCompletedEventHandler
        
        '''<remarks/>
        Public Event Gruppi_GetElencoCreatiDaMeCompleted As Gruppi_GetElencoCreatiDaMeCompletedEventHandler
        
        '''<remarks/>
        Public Event Gruppi_GetElencoGUIDCreatiDaMeCompleted As Gruppi_GetElencoGUIDCreatiDaMeCompletedEventHandler
        
        '''<remarks/>
        Public Event Gruppi_GetElencoPartecipantiCompleted As Gruppi_GetElencoPartecipantiCompletedEventHandler
        
        '''<remarks/>
        Public Event Gruppi_SetPartecipanteOnOffCompleted As Gruppi_SetPartecipanteOnOffCompletedEventHandler
        
        '''<remarks/>
        Public Event Gruppi_StatCompleted As Gruppi_StatCompletedEventHandler
        
        '''<remarks/>
        Public Event Gruppi_NuoviPartecipantiCompleted As Gruppi_NuoviPartecipantiCompletedEventHandler
        
        '''<remarks/>
        Public Event Gruppo_Elimina_PartecipanteCompleted As Gruppo_Elimina_PartecipanteCompletedEventHandler
        
        '''<remarks/>
        Public Event Gruppo_Elimina_PartecipanteNewCompleted As Gruppo_Elimina_PartecipanteNewCompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_SincronizzaNewCompleted As Elementi_SincronizzaNewCompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_SincronizzaCompleted As Elementi_SincronizzaCompletedEventHandler
    End Class
    
End Namespace
