Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace it.logical.www4
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event Elementi_AddCompleted As Elementi_AddCompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_AddNewCompleted As Elementi_AddNewCompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_IncrementoDownloadCompleted As Elementi_IncrementoDownloadCompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_EsisteConNomeCompleted As Elementi_EsisteConNomeCompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_EliminaCompleted As Elementi_EliminaCompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_EsisteConGUIDCompleted As Elementi_EsisteConGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event Elemento_DataModificaCompleted As Elemento_DataModificaCompletedEventHandler
        
        '''<remarks/>
        Public Event Elemento_DataModificaPerTipoCompleted As Elemento_DataModificaPerTipoCompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_GetModificatiCompleted As Elementi_GetModificatiCompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_GetModificatiFromIDSCompleted As Elementi_GetModificatiFromIDSCompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_GetElencoCompleted As Elementi_GetElencoCompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_GetElenco_IOCompleted As Elementi_GetElenco_IOCompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_GetElenco_TUTTICompleted As Elementi_GetElenco_TUTTICompletedEventHandler
        
        '''<remarks/>
        Public Event Elemento_GetElementoCompleted As Elemento_GetElementoCompletedEventHandler
        
        '''<remarks/>
        Public Event Elemento_GetDescrizioneCompleted As Elemento_GetDescrizioneCompletedEventHandler
        
        '''<remarks/>
        Public Event Community_DeleteElementoCompleted As Community_DeleteElementoCompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_LIKECompleted As Elementi_LIKECompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_UNLIKECompleted As Elementi_UNLIKECompletedEventHandler
        
        '''<remarks/>
        Public Event Elementi_PossoRicondividereCompleted As Elementi_PossoRicondividereCompletedEventHandler
        
        '''<remarks/>
        Public Event Percorsi_GetElencoCompleted As Percorsi_GetElencoCompletedEventHandler
        
        '''<remarks/>
        Public Event ottieni_info_dettagliate_utenteCompleted As ottieni_info_dettagliate_utenteCompletedEventHandler
        
    End Class
    
End Namespace
