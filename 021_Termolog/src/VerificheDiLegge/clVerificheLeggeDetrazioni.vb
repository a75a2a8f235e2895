Imports System.IO
Imports System.Xml.Serialization
Imports Termolog.VerificheDiLegge
Imports Microsoft.VisualBasic

Namespace VerificheDiLegge
''' <summary>
''' Results of the legal checks for tax deductions, saved as one XML file per certification and
''' scenario. Properties created with New are never Nothing on a fresh instance; the others stay
''' Nothing until assigned.
''' </summary>
<Serializable()> Public Class clVerificheLeggeDetrazioni
    Inherits clVerifiche

    Public Property IstanzaVerifiche90 As clVerificheLegge90 'usata solo per le verifiche U doppio
    Public Property IstanzaVerificheUI90 As List(Of clVerificheLegge90) 'usata solo per le verifiche U doppio

    Public Property IstanzaVerificheCENED2 As clVerificheLeggeCENED2 'usata per verifiche bonus zero
    Public Property CongruitàIntervento As New BonusFiscali.clCongruitàIntervento

    Public Property TipologiaIntervento As New clVerificaCheckList
    Public Property Comma1a As New clVerificaCheckList

    Public Property TrasmittanzaStruttureUI As New List(Of clVerificaTrasmittanza)
    Public Property TrasmittanzaDetrazioni As New clVerificaTrasmittanza
    Public Property EfficienzaPdc As New clVerifica
    Public Property RendimentoCaldaia As New clVerifica
    Public Property SistemaIbrido As New clVerifica
    Public Property RendimentoImpianto90 As New clVerificaRendimentiImpianti
    Public Property RendimentoImpiantoUI90 As List(Of clVerificaRendimentiImpianti) 'usata solo per le verifiche U doppio

    Public Property AreaSerramenti As New clVerificaCheckList
    
    Public Property Emilia_EtaU As New clVerifica
    Public Property Emilia_EtaUUI As New List(Of clVerifica)
    Public Property Emilia_EtaGn As New clVerifica
    Public Property Emilia_EtaGnUI As New List(Of clVerifica)

    Public Property Piemonte_Trasmittanza As New clVerificaTrasmittanza
    Public Property Piemonte_TrasmittanzaUI As New List(Of clVerificaTrasmittanza)
    Public Property Piemonte_Copertura As New clVerifica
    Public Property Piemonte_CoperturaUI As New List(Of clVerifica)

    ''' <summary>
    ''' The deduction checks as the Superbonus report names them (used by clStampaInterventoSuperbonus.Verifiche.vb as the
    ''' index into clIstanzaDetrazioni.StatoVerifiche). Each member is the check registered under
    ''' BonusFiscali.VERIFICHE_DETRAZIONE whose state decides the report section.
    ''' </summary>
    Public Enum TIPO_VERIFICA_DETRAZIONI
        RiqualificazioneInvolucro = CInt(BonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture) ' trasmittanza media per tipologia di struttura
        InterventoRiqualificazioneGlobale = CInt(BonusFiscali.VERIFICHE_DETRAZIONE.HprimoT) ' H'T, the check of the global energy renovation
        InterventoTrasmittanzaTermicaPareti = CInt(BonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni) ' trasmittanza per l'accesso alle detrazioni fiscali
        ponteTermico = CInt(BonusFiscali.VERIFICHE_DETRAZIONE.Muffa) ' formazione di muffa nei ponti termici
        GENERATORE = CInt(BonusFiscali.VERIFICHE_DETRAZIONE.Generatore) ' efficienza del generatore
        interventoRisparmio = CInt(BonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp) ' rendimenti impianti
        SOSTITUZIONE_GENERATORE = CInt(BonusFiscali.VERIFICHE_DETRAZIONE.Generatore) ' generator replacement: efficienza del generatore
    End Enum

    ''' <summary>
    ''' Resituisce il nome del file xml che dovrà poi essere cancellato
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function RecuperaNomeXML(ByVal FolderTemp As String, ByVal GUID_Certificazione As String, ByVal GUID_SCENARIO As String) As String
        ' If the path helper fails, the error is skipped and Nothing is returned.
        On Error Resume Next

        ' Suffix passed to the shared helper to form this file's name.
        Dim EndName As String = "VerificheLeggeDetrazioni"
        Dim sFile As String = clVerificheBase.RecuperaNomeXML(FolderTemp, GUID_Certificazione, GUID_SCENARIO, EndName)

        Return sFile

    End Function

    ''' <summary>
    ''' Scrive su file il contenuto degli oggetti elementi
    ''' </summary>
    ''' <param name="GUID_Certificazione"></param>
    ''' <remarks></remarks>
    Public Sub Serialize(ByVal GUID_Certificazione As String, Optional ByVal GUID_SCENARIO As String = "")
        ' An error does not stop this method, so the stream is still closed; the last error is
        ' then raised to the caller.
        On Error Resume Next

        Dim percorso As String = RecuperaNomeXML(Archivi.ClGlobal.folderTemp, GUID_Certificazione, GUID_SCENARIO)
        ' FileMode.Create replaces any existing file, so each save overwrites the previous results
        ' for this certification and scenario.
        Dim fs As New FileStream(percorso, FileMode.Create)
        Dim x As New XmlSerializer(GetType(clVerificheLeggeDetrazioni))
        x.Serialize(fs, Me)
        fs.Close()
        If Err.Number <> 0 Then
            Dim exSalvataggio As Exception = Err.GetException()
            On Error GoTo 0
            Throw exSalvataggio
        End If

    End Sub

    ''' <summary>
    ''' Ricostruisce l'elenco tramite xml
    ''' </summary>
    ''' <param name="GUID_Certificazione">Identificato della certificazione, univoco per lo stato di fatto ad un numero di progetto. Il cambio progetto fa cambiare l'identificativo per l'integrità delle informazioni legate ad ogni prog</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeSerialize(ByVal GUID_Certificazione As String, Optional ByVal GUID_SCENARIO As String = "") As clVerificheLeggeDetrazioni
        'Carica elementi
        Dim percorso As String = RecuperaNomeXML(Archivi.ClGlobal.folderTemp, GUID_Certificazione, GUID_SCENARIO)
        ' No saved file yields Nothing, which callers must handle.
        If File.Exists(percorso) = False Then Return Nothing

        Dim x As New XmlSerializer(GetType(clVerificheLeggeDetrazioni))
        Dim RecuperaElementi As clVerificheLeggeDetrazioni
        Using fs As New FileStream(percorso, FileMode.Open)
            RecuperaElementi = x.Deserialize(fs)
        End Using

        'per compatibilità successiva al 15/02/2022 devono essere presenti sia nullo che lo SCENARIO
        RecuperaElementi.GUID_Certificazione = GUID_Certificazione
        ' The identifiers come from the arguments, not the file, so the returned object always
        ' matches the requested certification and scenario.
        RecuperaElementi.GUID_SCENARIO = GUID_SCENARIO

        ' Nested check sets get the same identifiers as the parent; they exist only when the saved
        ' file contained them.
        If RecuperaElementi.IstanzaVerifiche90 IsNot Nothing Then
            RecuperaElementi.IstanzaVerifiche90.GUID_Certificazione = GUID_Certificazione
            RecuperaElementi.IstanzaVerifiche90.GUID_SCENARIO = GUID_SCENARIO
        End If
        If RecuperaElementi.IstanzaVerificheCENED2 IsNot Nothing Then
            RecuperaElementi.IstanzaVerificheCENED2.GUID_Certificazione = GUID_Certificazione
            RecuperaElementi.IstanzaVerificheCENED2.GUID_SCENARIO = GUID_SCENARIO
        End If

        Return RecuperaElementi
    End Function


End Class

End Namespace
