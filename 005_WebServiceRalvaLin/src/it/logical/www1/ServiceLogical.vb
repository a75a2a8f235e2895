Imports System.Web.Services
Imports System.Web.Services.Description
Imports System.Web.Services.Protocols

Namespace it.logical.www1

''' <summary>
''' Client SOAP (document/literal, parametri wrapped) del servizio web ServiceLogical: registrazione degli utenti,
''' prova dei programmi, richieste di richiamo e coupon. Indirizzo da My.Settings; i testi viaggiano cifrati con clWS.Crittografa.
''' </summary>
<System.ComponentModel.DesignerCategory("code"), WebServiceBinding(Name:="ServiceLogicalSoap", [Namespace]:=ServiceLogical.NS)>
Public Class ServiceLogical
    Inherits SoapHttpClientProtocol

    Public Const NS As String = "http://www.vendor.example/ws/"

    Public Sub New()
        Me.Url = My.Settings.WebServiceRalvaLin_it_logical_www1_ServiceLogical
    End Sub

    <SoapDocumentMethod(NS & "Esiste_Username_REGISTRATI", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Esiste_Username_REGISTRATI(ByVal email As String) As Boolean
        Dim results() As Object = Me.Invoke("Esiste_Username_REGISTRATI", New Object() {email})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "Esistono_Username_PW_REGISTRATI", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Esistono_Username_PW_REGISTRATI(ByVal email As String, ByVal password As String) As Boolean
        Dim results() As Object = Me.Invoke("Esistono_Username_PW_REGISTRATI", New Object() {email, password})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "Nuovo_Utente_REGISTRATI", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Nuovo_Utente_REGISTRATI(ByVal email As String, ByVal password As String, ByVal nome As String, ByVal cognome As String, ByVal indirizzo As String, ByVal citta As String, ByVal cap As String, ByVal provincia As String, ByVal telefono As String, ByVal fax As String, ByVal professione As String, ByVal proviene As String, ByVal richiedeCd As Boolean, ByRef pwRestituita As String) As Boolean
        Dim results() As Object = Me.Invoke("Nuovo_Utente_REGISTRATI", New Object() {email, password, nome, cognome, indirizzo, citta, cap, provincia, telefono, fax, professione, proviene, richiedeCd, pwRestituita})
        pwRestituita = CType(results(1), String)
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "haNospam", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function haNospam(ByVal email As String, ByVal password As String) As Boolean
        Dim results() As Object = Me.Invoke("haNospam", New Object() {email, password})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "ScriviNoSpam", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function ScriviNoSpam(ByVal email As String, ByVal password As String) As Boolean
        Dim results() As Object = Me.Invoke("ScriviNoSpam", New Object() {email, password})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "InviaEmailPasswordDimenticata", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function InviaEmailPasswordDimenticata(ByVal email As String) As Boolean
        Dim results() As Object = Me.Invoke("InviaEmailPasswordDimenticata", New Object() {email})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "Esiste_Username_E_Programma_ABI_ONLINE_NEW", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Esiste_Username_E_Programma_ABI_ONLINE_NEW(ByVal email As String, ByVal programma As String) As Boolean
        Dim results() As Object = Me.Invoke("Esiste_Username_E_Programma_ABI_ONLINE_NEW", New Object() {email, programma})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "Controllo_SeHai_Confermato_Email_ABI_ONLINE_NEW", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Controllo_SeHai_Confermato_Email_ABI_ONLINE_NEW(ByVal email As String, ByVal programma As String) As Boolean
        Dim results() As Object = Me.Invoke("Controllo_SeHai_Confermato_Email_ABI_ONLINE_NEW", New Object() {email, programma})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "Verificato_CodiceHardWare", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Verificato_CodiceHardWare(ByVal email As String, ByVal programma As String, ByVal seriale As String) As Boolean
        Dim results() As Object = Me.Invoke("Verificato_CodiceHardWare", New Object() {email, programma, seriale})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "Stato_Programma_ABI_ONLINE_NEW", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Stato_Programma_ABI_ONLINE_NEW(ByVal email As String, ByVal programma As String) As String
        Dim results() As Object = Me.Invoke("Stato_Programma_ABI_ONLINE_NEW", New Object() {email, programma})
        Return CType(results(0), String)
    End Function

    <SoapDocumentMethod(NS & "Aggiorna_Dopo_Avvio_ABI_ONLINE_NEW", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Aggiorna_Dopo_Avvio_ABI_ONLINE_NEW(ByVal email As String, ByVal programma As String) As Boolean
        Dim results() As Object = Me.Invoke("Aggiorna_Dopo_Avvio_ABI_ONLINE_NEW", New Object() {email, programma})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "Aggiorna_Seriale_ABI_ONLINE_NEW", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Aggiorna_Seriale_ABI_ONLINE_NEW(ByVal email As String, ByVal programma As String, ByVal seriale As String) As Boolean
        Dim results() As Object = Me.Invoke("Aggiorna_Seriale_ABI_ONLINE_NEW", New Object() {email, programma, seriale})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "Esiste_Seriale_E_Programma_ABI_ONLINE_NEW_2019_2", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Esiste_Seriale_E_Programma_ABI_ONLINE_NEW_2019_2(ByVal programma As String, ByVal seriale As String, ByVal email As String) As Boolean
        Dim results() As Object = Me.Invoke("Esiste_Seriale_E_Programma_ABI_ONLINE_NEW_2019_2", New Object() {programma, seriale, email})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "Nuovo_Utente_ABI_ONLINE_NEW_Fast", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function Nuovo_Utente_ABI_ONLINE_NEW_Fast(ByVal email As String, ByVal seriale As String, ByVal programma As String, ByVal versione As Integer) As Boolean
        Dim results() As Object = Me.Invoke("Nuovo_Utente_ABI_ONLINE_NEW_Fast", New Object() {email, seriale, programma, versione})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "inviaEmail_AttivazioneProva", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function inviaEmail_AttivazioneProva(ByVal email As String, ByVal password As String, ByVal programma As String) As Boolean
        Dim results() As Object = Me.Invoke("inviaEmail_AttivazioneProva", New Object() {email, password, programma})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "GGMancanti", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function GGMancanti(ByVal email As String, ByVal programma As String) As Integer
        Dim results() As Object = Me.Invoke("GGMancanti", New Object() {email, programma})
        Return CType(results(0), Integer)
    End Function

    <SoapDocumentMethod(NS & "GGTotali", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function GGTotali(ByVal email As String, ByVal programma As String) As Integer
        Dim results() As Object = Me.Invoke("GGTotali", New Object() {email, programma})
        Return CType(results(0), Integer)
    End Function

    <SoapDocumentMethod(NS & "inviaEmailCouponNew", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Function inviaEmailCouponNew(ByVal email As String, ByVal telefono As String, ByVal codiceCliente As String, ByVal programma As String, ByVal coupon As String, ByVal versione As String) As Boolean
        Dim results() As Object = Me.Invoke("inviaEmailCouponNew", New Object() {email, telefono, codiceCliente, programma, coupon, versione})
        Return CType(results(0), Boolean)
    End Function

    <SoapDocumentMethod(NS & "AggiungiRichiama", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
    Public Sub AggiungiRichiama(ByVal email As String, ByVal telefono As String, ByVal tipo As String, ByVal codiceCliente As String, ByVal programma As String, ByRef fingerprint As String)
        Dim results() As Object = Me.Invoke("AggiungiRichiama", New Object() {email, telefono, tipo, codiceCliente, programma, fingerprint})
        fingerprint = CType(results(0), String)
    End Sub

End Class

End Namespace
