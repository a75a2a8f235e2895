Imports System.Web.Services
Imports System.Web.Services.Description
Imports System.Web.Services.Protocols

Namespace it.logical.www2

''' <summary>
''' Client SOAP (document/literal, parametri wrapped) del servizio web ServiceLogical: accesso degli utenti registrati
''' e richieste di richiamo. Indirizzo da My.Settings; i testi viaggiano cifrati con clWS.Crittografa.
''' </summary>
<System.ComponentModel.DesignerCategory("code"), WebServiceBinding(Name:="ServiceLogicalSoap", [Namespace]:=ServiceLogical.NS)>
Public Class ServiceLogical
    Inherits SoapHttpClientProtocol

    Public Const NS As String = "http://www.vendor.example/ws/"

    Public Sub New()
        Me.Url = My.MySettings.Default.Termolog_Strumenti_it_logical_www2_ServiceLogical
    End Sub

    <SoapDocumentMethod(NS & "Esistono_Username_PW_REGISTRATI", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Esistono_Username_PW_REGISTRATI(ByVal email As String, ByVal password As String) As Boolean
        Dim results() As Object = Me.Invoke("Esistono_Username_PW_REGISTRATI", New Object() {email, password})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "Get_ID_Utente", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Get_ID_Utente(ByVal email As String, ByVal password As String) As Integer
        Dim results() As Object = Me.Invoke("Get_ID_Utente", New Object() {email, password})
        Return CType(results(0), Integer)
    End Function

    <SoapDocumentMethod(NS & "AggiungiRichiama", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Sub AggiungiRichiama(ByVal email As String, ByVal telefono As String, ByVal tipo As String, ByVal codiceCliente As String, ByVal programma As String, ByRef fingerprint As String)
        Dim results() As Object = Me.Invoke("AggiungiRichiama", New Object() {email, telefono, tipo, codiceCliente, programma, fingerprint})
        fingerprint = CType(results(0), String)
    End Sub

    <SoapDocumentMethod(NS & "Esiste_Username_REGISTRATI", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Esiste_Username_REGISTRATI(ByVal email As String) As Boolean
        Return CType(Me.Invoke("Esiste_Username_REGISTRATI", New Object() {email})(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "Nuovo_Utente_REGISTRATI", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Nuovo_Utente_REGISTRATI(ByVal email As String, ByVal password As String, ByVal nome As String, ByVal cognome As String, ByVal indirizzo As String, ByVal citta As String, ByVal cap As String, ByVal provincia As String, ByVal telefono As String, ByVal fax As String, ByVal professione As String, ByVal proviene As String, ByVal richiedeCd As Boolean, ByRef pwRestituita As String) As Boolean
        Dim results() As Object = Me.Invoke("Nuovo_Utente_REGISTRATI", New Object() {email, password, nome, cognome, indirizzo, citta, cap, provincia, telefono, fax, professione, proviene, richiedeCd, pwRestituita})
        pwRestituita = CType(results(1), String)
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "Modifica_Utente_REGISTRATI", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Sub Modifica_Utente_REGISTRATI(ByVal email As String, ByVal password As String, ByVal nome As String, ByVal cognome As String, ByVal indirizzo As String, ByVal citta As String, ByVal cap As String, ByVal provincia As String, ByVal telefono As String, ByVal fax As String, ByVal professione As String, ByRef errore As String)
        errore = CType(Me.Invoke("Modifica_Utente_REGISTRATI", New Object() {email, password, nome, cognome, indirizzo, citta, cap, provincia, telefono, fax, professione, errore})(0), String)
    End Sub

    <SoapDocumentMethod(NS & "ottieni_info_dettagliate_utente", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function ottieni_info_dettagliate_utente(ByVal email As String, ByVal password As String) As cl_utente
        Return CType(Me.Invoke("ottieni_info_dettagliate_utente", New Object() {email, password})(0), cl_utente)
    End Function

End Class

End Namespace
