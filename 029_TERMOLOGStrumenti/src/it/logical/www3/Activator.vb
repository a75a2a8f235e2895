Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace it.logical.www3

''' <summary>
''' Client SOAP del servizio web di attivazione (Activator). Il programma ne crea l'istanza ma non ne chiama
''' alcuna operazione; l'indirizzo viene da My.Settings.
''' </summary>
<System.ComponentModel.DesignerCategory("code"), WebServiceBinding(Name:="ActivatorSoap", [Namespace]:="http://www.vendor.example/ws_softactivate/")>
Public Class Activator
    Inherits SoapHttpClientProtocol

    Public Sub New()
        Me.Url = My.MySettings.Default.TERMOLOG_Strumenti_it_logical_www3_Activator
    End Sub

End Class

End Namespace
