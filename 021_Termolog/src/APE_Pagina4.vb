' Holds fourth-page notes, declarations and certifier data; the Imports line brings clAnagrafica
' into scope for tecnicoCertificatore, which stays Nothing until assigned.
Imports TERMOLOG.Archivi.Elementi

Public Class APE_Pagina4
    Public Legge90_InfoMiglioramentoPrestazioneEner As String
    Public Legge90_NoteInvolucro As String
    Public Legge90_NoteImpianto As String
    Public Legge90_NoteFER As String

    Public NoteGenericheAttestato As String

    Public Cert1 As Boolean
    Public Cert2 As Boolean
    Public Cert3 As Boolean
    Public tecnicoCertificatore As clAnagrafica
    Public DichiarazioneIndipendenza As String
    ''' <summary>
    ''' The declaration text and its Integer index are stored separately and are not kept in step
    ''' here.
    ''' </summary>
    Public DichiarazioneIndipendenzaIndex As Integer
    Public InfoAggiuntive As String
    Public Legge90_EseguitoAlmenoUnSopralluogo As Boolean
    ''' <summary>
    ''' As a Date it reads as Date.MinValue when unset, even while
    ''' Legge90_EseguitoAlmenoUnSopralluogo is False.
    ''' </summary>
    Public dataSopralluogo As Date
    Public Legge90_RequisitiScostamentoMassimo As Boolean
    Public Legge90_SoftwareMetodoSemplificato As Boolean
    Public Legge90_DataRilascioCertificato As Date
    Public Sopralluogo_1 As String
    Public Sopralluogo_2 As String
    Public Sopralluogo_3 As String
    Public note As String
End Class
