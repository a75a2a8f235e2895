Public Class anagrafica
    Public Property tipoSoggettoCertificatore As Integer
    Public Property nome As String
    Public Property cognome As String
    Public Property denominazione As String
    Public Property indirizzo As String
    Public Property email As String
    Public Property telefono As String
    Public Property titolo As String
    Public Property ordineIscrizione As String
    Public Property dichiarazioneIndipendenza As Integer
    Public Property informazioniAggiuntive As String
End Class
