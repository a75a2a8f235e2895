''' <summary>
''' Holds one set of results in clOUTPUT_INV_C and provides the base workflow that clInvolucro
''' subclasses use to load data, calculate and keep results. clOUTPUT_INV_C stores dispersion
''' values, monthly arrays and two nested result sets. Azzero resets them, and a custom XML format
''' round-trips them with zero values left out. CaricaDati_e_Calcola in clInvolucro loads inputs
''' from the database or from another clInvolucro, then runs the overridable CalcolaTutto and
''' PulisciMemoria. The output objects such as outINV_C are recreated before every load. Optional
''' trace files get names built from a fixed tag, a calculation prefix and a running counter, and
''' old ones are deleted when the object is constructed.
''' </summary>
Public Class clOUTPUT_INV_C
    Implements Xml.Serialization.IXmlSerializable

    Public HD_sc As Double 'dispersione complessiva per trasmissione verso l'esterno [W/K]
    ''' <summary>
    ''' Twelve slots with indices 0 to 11, like every monthly array in this file; Azzero and both
    ''' XML methods loop over exactly twelve.
    ''' </summary>
    Public Hv_sc(11) As Double 'dispersione complessiva per ventilazione [W/K]
    ''' <summary>
    ''' Nested result sets are cleared through Azzera and serialized inside this element,
    ''' risultatiCprimo before risultatiC; ReadXml and WriteXml must keep that same order.
    ''' </summary>
    Public risultatiCprimo As New clOUTPUT_INV_C_DoppioCalcolo
    Public risultatiC As New clOUTPUT_INV_C_DoppioCalcolo

    Public Epe_invol As Double
    Public Epe_invol_PerClassificazione As Double
    Public Epe_invol_Limite As Double

    Public QC_nd_sc_EFF_192(11) As Double

    ''' <summary>
    ''' Clears values in place instead of creating new nested objects, so any reference held to
    ''' risultatiCprimo or risultatiC stays the same object.
    ''' </summary>
    Public Sub Azzero()
        HD_sc = 0
        Array.Clear(Hv_sc, 0, 12)

        risultatiCprimo.Azzera()
        risultatiC.Azzera()

        Epe_invol = 0
        Epe_invol_PerClassificazione = 0
        Epe_invol_Limite = 0

        Array.Clear(QC_nd_sc_EFF_192, 0, 12)
    End Sub

    ''' <summary>
    ''' As the Default property, it lets callers index the object by CosaCalcolo; the Select has
    ''' only Case Else, so every argument value returns risultatiC.QC_nd_sc_Stagionale.
    ''' </summary>
    Default Public Overloads ReadOnly Property Get_QC_nd_sc_Stagionale(CosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO) As Double
        Get
            Select Case CosaCalcolo
                Case Else
                    Return risultatiC.QC_nd_sc_Stagionale
            End Select
        End Get
    End Property

    Public ReadOnly Property QC_nd_sc_EFF_192_Stagionale() As Double
        Get
            Dim Qsomma As Double = 0
            For i = 0 To 11
                Qsomma += QC_nd_sc_EFF_192(i)
            Next i

            ' Clamps a negative seasonal total to zero: months summing to -12.5 give 0, and months
            ' summing to 300 give 300.
            If Qsomma < 0 Then Qsomma = 0

            Return Qsomma
        End Get
    End Property

    Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads elements only in the order WriteXml writes them, because each check looks only at the
    ''' current node. Azzero is not called here, so an element that is absent (WriteXml omits zeros)
    ''' leaves the field with whatever value it already had.
    ''' </summary>
    Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
        ' A failing statement is skipped and reading goes on with the next one instead of
        ' aborting.
        On Error Resume Next

        ' Returns without consuming anything when positioned on another element, so the caller's
        ' reader position is unchanged.
        If reader.Name <> "clOUTPUT_INV_C" Then Exit Sub

        reader.ReadStartElement("clOUTPUT_INV_C")

        ' The tag "HD_Raff_Edificio" differs from the field name and must match the one in
        ' WriteXml. Val parses with a period decimal separator in any culture and ignores the
        ' leading space written by Str.
        If reader.Name = "HD_Raff_Edificio" Then HD_sc = Val(reader.ReadElementString("HD_Raff_Edificio"))

        For i = 0 To 11
            ' Tags run Hv_sc0 to Hv_sc11; a missing month is simply skipped because each index is
            ' checked against the current node in turn.
            If reader.Name = "Hv_sc" & i Then Hv_sc(i) = Val(reader.ReadElementString("Hv_sc" & i))
        Next i

        If reader.Name = "Epe_invol" Then Epe_invol = Val(reader.ReadElementString("Epe_invol"))
        If reader.Name = "Epe_invol_PerClassificazione" Then Epe_invol_PerClassificazione = Val(reader.ReadElementString("Epe_invol_PerClassificazione"))
        If reader.Name = "Epe_invol_Limite" Then Epe_invol_Limite = Val(reader.ReadElementString("Epe_invol_Limite"))

        risultatiCprimo.ReadXml(reader)
        risultatiC.ReadXml(reader)

        ' The end tag is consumed only if the reader actually reached it.
        If reader.Name = "clOUTPUT_INV_C" Then reader.ReadEndElement()
    End Sub

    Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("clOUTPUT_INV_C")

        ' Zero values are not written at all. Str always writes a period as decimal separator, so
        ' the output does not depend on the machine's culture.
        If HD_sc <> 0 Then writer.WriteElementString("HD_Raff_Edificio", Str(HD_sc))

        For i = 0 To 11
            If Hv_sc(i) <> 0 Then writer.WriteElementString("Hv_sc" & i, Str(Hv_sc(i)))
        Next i

        If Epe_invol <> 0 Then writer.WriteElementString("Epe_invol", Str(Epe_invol))
        If Epe_invol_PerClassificazione <> 0 Then writer.WriteElementString("Epe_invol_PerClassificazione", Str(Epe_invol_PerClassificazione))
        If Epe_invol_Limite <> 0 Then writer.WriteElementString("Epe_invol_Limite", Str(Epe_invol_Limite))

        risultatiCprimo.WriteXml(writer)
        risultatiC.WriteXml(writer)

        writer.WriteEndElement()
    End Sub

End Class

''' <summary>
''' Base class of the calculation. Subclasses override CaricaDaDB, CaricaDaInvolucro, CalcolaTutto
''' and PulisciMemoria, and state is shared through the public fields below.
''' </summary>
Public Class clInvolucro

    Public Edificio As Archivi.Edificio.Edificio
    Public progettoCorrente As Archivi.clProgetto
    Public folderTemp As String = ""
    Public GUID As String = ""

    Public Property singoloStep As Boolean
    Public Property StepDiCalcolo As Integer
    Public QuantoCalcolo As Archivi.ClGlobal.E_QUANTO_CALCOLO
    ''' <summary>
    ''' CosaCalcolo and CosaCalcoloInvolucro together pick the trace file prefix in PrefissoTXT.
    ''' </summary>
    Public CosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO
    Public CosaCalcoloInvolucro As Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO

    ''' <summary>
    ''' Copied from Strumenti.Programma.AbilitaSalvataggioTXT in the constructor; when False, every
    ''' swrScrivi method returns at once.
    ''' </summary>
    Protected AbilitaTXT As Boolean = False
    ''' <summary>
    ''' One writer is shared, so only one trace file is open at a time: swrScriviNuovo, then
    ''' swrScriviRiga, then swrScriviChiudi.
    ''' </summary>
    Protected swrScrivi As System.IO.StreamWriter
    Protected nomeDB_RELAZIONE As String = ""
    Protected nomeDB_ARCHIVIO As String = ""

    Public progressBar As Object = Nothing
    Public lblStato As Label = Nothing
    Public MostraStato As Boolean = False

    'PER LA CALSSIFICAZIONE SU TRENTO
    Public StoCalcolandoConComuneTRENTO As Boolean = False
    ''' <summary>
    ''' When both city flags are set, the file name gets "_TORINO", because CreaNomeTxt checks
    ''' TORINO first.
    ''' </summary>
    Public StoCalcolandoConComuneTORINO As Boolean = False
    Public StoCalcolando_LOMBARDIA As Boolean = False

    Public gestioneProblematiche As New Strumenti.clGestioneProblematicheCalcolo

    Public ZoneRiscaldate_INV As Archivi.Edificio.clCollezione_ZoneRiscaldate
    Public ZoneNON_e_SerreSolari_INV As Archivi.Edificio.clCollezione_ZoneConfinanti
    Public EdificiConfinanti_INV As Archivi.Edificio.clCollezione_ZoneConfinanti

    ''' <summary>
    ''' Three-digit sequence number in trace file names; CreaNomeTxt increments it and CalcolaTutto
    ''' resets it to 0.
    ''' </summary>
    Public nProgr As Integer = 0

    Public p_idComune As Integer
    Public p_idRegione As Integer
    Public p_Comune As String = ""
    Public SuperficieNetta As Double
    Public VolumeLordo As Double

    ''' <summary>
    ''' Together with StoCalcolando_DIAGNOSI, this chooses the trace folder in Folder_Txt.
    ''' </summary>
    Public StoCalcolandoScenario_Migliorato As Boolean = False
    Public StoCalcolandoScenario_Raggiungibile As Boolean = False
    Public CONFRONTA_fileValvoleRegolazione As String = ""
    Public CONFRONTA_VentilazioneMeccanica As Boolean = False
    Public CONFRONTA_PellicoleSolari As Dictionary(Of String, Archivi.Certificazione.ApplicazionePellicola) = Nothing
    Public CONFRONTA_Schermatura As Dictionary(Of String, Archivi.Certificazione.SostituzioneSchermatura) = Nothing
    Public CONFRONTA_Chiusura As Dictionary(Of String, Archivi.Certificazione.SostituzioneChiusura) = Nothing

    Public StoCalcolando_DIAGNOSI As Boolean = False
    Public StoCalcolando_DIAGNOSI_ACS_SPENTO As Boolean = False 'per la diagnosi privandoci del contributo dell'ACS, quando serve (naevlarix, e-tailored, ecc.) 
    Public StoCalcolando_DIAGNOSI_tailoredNormalizzato As Boolean = False

    Public DIAGNOSI_VentilazioneMeccanica As Boolean = False
    Public DIAGNOSI_Qhw As Boolean = False
    Public DIAGNOSI_Qint As Boolean = False
    Public DIAGNOSI_ggImpianto(11) As Double
    Public DIAGNOSI_AccensioneImpianto As Boolean

    Public GUID_SCENARIO_2013 As String = ""

    ''' <summary>
    ''' In CaricaDaInvolucro these dictionaries are replaced by the source object's instances, so
    ''' both calculators then share the same dictionaries.
    ''' </summary>
    Public dictionaryFINESTRE As New Dictionary(Of Integer, Archivi.Elementi.Finestra)
    Public dictionaryOPACHE As New Dictionary(Of Integer, Archivi.Elementi.Opaca)
    Public dictionaryPRECALCOLATE As New Dictionary(Of Integer, Archivi.Elementi.Precalcolata)
    Public dictionarySTRUTTURE_VERSO_TERRENO As New Dictionary(Of Integer, Archivi.Elementi.Pavimento)
    Protected dictionaryCALCOLO_SFASAMENTO As New Dictionary(Of Integer, Archivi.Sfasamento.Sfasamento_Calcolo)

    Public Durata_RISCALDAMENTO(11) As Double
    Public Durata_RAFFRESCAMENTO(11) As Double
    Public Durata_VENTILAZIONE(11) As Double

    ''' <summary>
    ''' InizializzaDati_Involucro replaces these with new objects before each load, which discards
    ''' results of the previous run.
    ''' </summary>
    Public outINV As New clOUTPUT_INV
    Public outINV_W As New clOUTPUT_INV_W
    Public outINV_H As New clOUTPUT_INV_H
    Public outINV_C As New clOUTPUT_INV_C
    Public outINV_UmDeum As New clOUTPUT_INV_UmDeum

    Public Sub New(_Edificio As Archivi.Edificio.Edificio,
                   _progettoCorrente As Archivi.clProgetto,
                   _folderTemp As String,
                   _GUID As String,
                   _QuantoCalcolo As Archivi.ClGlobal.E_QUANTO_CALCOLO,
                   _CosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO,
                   _CosaCalcoloInvolucro As Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO
                   )

        On Error Resume Next

        Edificio = _Edificio
        progettoCorrente = _progettoCorrente
        folderTemp = _folderTemp
        GUID = _GUID
        QuantoCalcolo = _QuantoCalcolo
        CosaCalcolo = _CosaCalcolo
        CosaCalcoloInvolucro = _CosaCalcoloInvolucro

        ' Old trace files are deleted only after CosaCalcolo and CosaCalcoloInvolucro are
        ' assigned, because PrefissoTXT decides which files match.
        AbilitaTXT = Strumenti.Programma.AbilitaSalvataggioTXT

        CaricaNomiFilesAccessori()
        Cancella_TXT_Vecchi()

    End Sub

    ''' <summary>
    ''' Combines the calculation kind with the involucro kind: Legge90_STATO_DI_FATTO with EFFETTIVO
    ''' gives "SDF_EFF_". Values not listed add nothing.
    ''' </summary>
    Protected Function PrefissoTXT() As String
        On Error Resume Next

        Dim Prefisso As String = ""

        Select Case CosaCalcolo
            Case Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO
                Prefisso = "SDF_"
            Case Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE
                Prefisso = "CER_"
            Case Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO
                Prefisso = "PRO_"
            Case Archivi.ClGlobal.E_COSA_CALCOLO.ORARIO
                Prefisso = "ORA_"
            Case Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199
                ' Returns at once, so this kind never gets the EFF_ or RIF_ suffix.
                Return "DLG199_"
        End Select

        Select Case CosaCalcoloInvolucro
            Case Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO
                Prefisso &= "EFF_"
            Case Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO
                Prefisso &= "RIF_"
        End Select

        Return Prefisso
    End Function

    ''' <summary>
    ''' Example with prefix "SDF_EFF_", nProgr 4 before the call and Torino set: folder +
    ''' "11300_INV_SDF_EFF_005_" + parteDinamica + "_TORINO", then ".txt" if requested.
    ''' </summary>
    Protected Function CreaNomeTxt_INVOLUCRO_2013(parteDinamica As String, Optional aggiungiEstensione As Boolean = False) As String
        On Error Resume Next

        nProgr += 1

        Dim stb As New Text.StringBuilder

        stb.Append(Folder_Txt)
        stb.Append("11300_INV_")
        stb.Append(PrefissoTXT)
        stb.Append(nProgr.ToString("000"))
        stb.Append("_")
        stb.Append(parteDinamica)

        If StoCalcolandoConComuneTORINO Then
            stb.Append("_TORINO")
        ElseIf StoCalcolandoConComuneTRENTO Then
            stb.Append("_TRENTO")
        End If

        If aggiungiEstensione Then
            stb.Append(".txt")
        End If

        Return stb.ToString

    End Function

    Private Function Folder_Txt() As String
        On Error Resume Next

        Dim folderTesto As String

        ' The two flags give four combinations, each mapped to its own results folder; the name
        ' always ends with a backslash.
        If Not StoCalcolandoScenario_Migliorato And Not StoCalcolando_DIAGNOSI Then

            folderTesto = Strumenti.Programma.Folder_Temp_Risultati(folderTemp) & "\"

        ElseIf Not StoCalcolandoScenario_Migliorato And StoCalcolando_DIAGNOSI Then

            folderTesto = Strumenti.Programma.Folder_Temp_Risultati_StatoDiFatto_TAILORED(folderTemp) & "\"

        ElseIf StoCalcolandoScenario_Migliorato And Not StoCalcolando_DIAGNOSI Then

            folderTesto = Strumenti.Programma.Folder_Temp_Risultati_ScenarioMigliorato(folderTemp) & "\"

        ElseIf StoCalcolandoScenario_Migliorato And StoCalcolando_DIAGNOSI Then

            folderTesto = Strumenti.Programma.Folder_Temp_Risultati_ScenarioMigliorato_TAILORED(folderTemp) & "\"

        End If

        Return folderTesto

    End Function

    Private Sub Cancella_TXT_Vecchi_Folder(folder As String)
        On Error Resume Next

        ' The first GetFiles only checks that the folder has files; a missing folder raises an
        ' error that On Error Resume Next skips.
        If System.IO.Directory.GetFiles(folder).Length > 0 Then
            ' The pattern matches only names that CreaNomeTxt builds with the current prefix, so
            ' traces of other calculation kinds stay in place.
            Dim filesDaEliminare() As String = System.IO.Directory.GetFiles(folder, "11300_INV_" & PrefissoTXT() & "*.txt", System.IO.SearchOption.TopDirectoryOnly)
            Strumenti.Programma.EliminaFiles(filesDaEliminare)
        End If

    End Sub

    ''' <summary>
    ''' Only the temp folder and its plain results folder are cleared here; the scenario and
    ''' diagnosis folders chosen by Folder_Txt are not.
    ''' </summary>
    Private Sub Cancella_TXT_Vecchi()
        On Error Resume Next

        Cancella_TXT_Vecchi_Folder(folderTemp)
        Cancella_TXT_Vecchi_Folder(Strumenti.Programma.Folder_Temp_Risultati(folderTemp))

    End Sub

    Protected Sub swrScriviTXT(parteDinamica As String, testo As String)
        On Error Resume Next

        If Not AbilitaTXT Then Exit Sub

        swrScriviNuovo(parteDinamica)
        swrScriviRiga(testo)
        swrScriviChiudi()
    End Sub

    Protected Sub swrScriviNuovo(parteDinamica As String)
        On Error Resume Next

        If Not AbilitaTXT Then Exit Sub

        ' False means overwrite, and each call also advances nProgr, so every opened trace gets a
        ' new number.
        swrScrivi = New System.IO.StreamWriter(CreaNomeTxt_INVOLUCRO_2013(parteDinamica, True), False)

    End Sub

    Protected Sub swrScriviRiga(riga As String, Optional aggiungiRigaVuota As Boolean = False)
        On Error Resume Next

        If Not AbilitaTXT Then Exit Sub

        swrScrivi.WriteLine(riga)

        If aggiungiRigaVuota Then swrScrivi.WriteLine("")

    End Sub

    Protected Sub swrScriviChiudi()
        On Error Resume Next

        If Not AbilitaTXT Then Exit Sub

        swrScrivi.Close()
    End Sub

    Private Sub CaricaNomiFilesAccessori()
        On Error Resume Next

        nomeDB_RELAZIONE = Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp)
        nomeDB_ARCHIVIO = Strumenti.Programma.Nome_db

    End Sub

    Protected Overridable Sub CaricaDaDB()
        ' The base version only resets problems and outputs; an override that skips this call
        ' keeps stale results.
        InizializzaDati()

    End Sub

    ''' <summary>
    ''' Copies inputs from a calculator that has already loaded, instead of reading the database
    ''' again.
    ''' </summary>
    Protected Overridable Sub CaricaDaInvolucro(involucro As clInvolucro)

        InizializzaDati()

        With involucro

            ' Without a GUID, all zones are cloned; with one, only the first zone whose GUID
            ' matches is cloned, and a GUID with no match leaves the collection empty.
            If String.IsNullOrEmpty(GUID) Then

                ZoneRiscaldate_INV = .ZoneRiscaldate_INV.Clone()

            Else

                ZoneRiscaldate_INV = New Archivi.Edificio.clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, StoCalcolando_DIAGNOSI)

                For Each zonariscXXXXX As Archivi.Edificio.clZonaRiscaldata_11300 In .ZoneRiscaldate_INV
                    If zonariscXXXXX.GUID = GUID Then

                        ZoneRiscaldate_INV.Add(zonariscXXXXX.Clone)

                        Exit For
                    End If
                Next

            End If

            ' These collections, and the dictionaries below, are assigned by reference, not
            ' cloned; changes made through either object affect both.
            ZoneNON_e_SerreSolari_INV = .ZoneNON_e_SerreSolari_INV
            EdificiConfinanti_INV = .EdificiConfinanti_INV

            dictionaryFINESTRE = .dictionaryFINESTRE
            dictionaryOPACHE = .dictionaryOPACHE
            dictionaryPRECALCOLATE = .dictionaryPRECALCOLATE
            dictionarySTRUTTURE_VERSO_TERRENO = .dictionarySTRUTTURE_VERSO_TERRENO

            dictionaryCALCOLO_SFASAMENTO = .dictionaryCALCOLO_SFASAMENTO

            p_idComune = .p_idComune
            p_idRegione = .p_idRegione
            p_Comune = .p_Comune

            ' Read from the new collection, so with a GUID they describe only the selected zone.
            SuperficieNetta = ZoneRiscaldate_INV.SuperficieNetta
            VolumeLordo = ZoneRiscaldate_INV.VolumeLordo

        End With

    End Sub

    Protected Overridable Sub CalcolaTutto()
        ' Restarting at 0 makes each run number its trace files from 001; overrides should call
        ' the base.
        nProgr = 0

    End Sub

    Protected Overridable Sub PulisciMemoria()
        ' Marks the run as finished; CaricaDati_e_Calcola sets StopThread back to False before the
        ' next run.
        StopThread = True
    End Sub

    Protected StopThread As Boolean

    ''' <summary>
    ''' Single entry point: StopThread reset, load (from database when involucro is Nothing,
    ''' otherwise from involucro), CalcolaTutto, PulisciMemoria.
    ''' </summary>
    Public Sub CaricaDati_e_Calcola(Optional involucro As clInvolucro = Nothing)

        StopThread = False

        If involucro Is Nothing Then
            ' These label updates do not depend on MostraStato, unlike AggiornaStato.
            If Not lblStato Is Nothing Then
                lblStato.Text = "INVOLUCRO - Caricamento da DB"
                lblStato.Refresh()
            End If
            CaricaDaDB()
        Else
            CaricaDaInvolucro(involucro)
        End If

        If Not lblStato Is Nothing Then
            lblStato.Text = "INVOLUCRO - Calcolo"
            lblStato.Refresh()
        End If
        CalcolaTutto()

        PulisciMemoria()

    End Sub

    Private Sub InizializzaDati()
        On Error Resume Next

        ' Problems are cleared before outputs are recreated, so each run reports only its own
        ' issues.
        Pulisci_GestioneProblematiche()

        InizializzaDati_Involucro()

    End Sub

    Private Sub InizializzaDati_Involucro()
        On Error Resume Next

        outINV = New clOUTPUT_INV
        outINV_H = New clOUTPUT_INV_H
        outINV_C = New clOUTPUT_INV_C
        outINV_W = New clOUTPUT_INV_W
        outINV_UmDeum = New clOUTPUT_INV_UmDeum

    End Sub

    Private Sub Pulisci_GestioneProblematiche()
        On Error Resume Next

        gestioneProblematiche.Clear()

    End Sub

    ''' <summary>
    ''' progressBar is typed Object and accessed late-bound, so any control exposing value, maximum
    ''' and refresh works here.
    ''' </summary>
    Protected Sub AggiornaStato(stato As String)
        On Error Resume Next

        If Not MostraStato Then Exit Sub
        If progressBar Is Nothing And lblStato Is Nothing Then Exit Sub

        If Not progressBar Is Nothing Then
            ' Stops at maximum: with maximum 10 and value 10, further calls leave it at 10.
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If

            If Not TypeOf progressBar Is ToolStripProgressBar Then
                progressBar.refresh()
            End If

            ' Only controls that are neither ToolStripProgressBar nor ProgressBarX get their
            ' Parent refreshed.
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then
                progressBar.Parent.Refresh()
            End If


        End If

        If Not lblStato Is Nothing Then
            lblStato.Text = stato
            lblStato.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Divides the need by net surface and then by 3.6: QCND 36000 with SNetta 100 gives
    ''' 36000/100/3.6 = 100.
    ''' </summary>
    Public Shared Function Calcola_Ep_invol_C(CosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO,
                                              Classificazione As Archivi.clProgetto.E_CLASSIFICAZIONE,
                                              QCND As Double, SNetta As Double, VLordo As Double, legge90 As Boolean) As Double
        On Error Resume Next

        If Divido_Superficie(CosaCalcolo, Classificazione, legge90) Then
            Return QCND / SNetta / 3.6
        Else
            Return QCND / VLordo / 3.6
        End If

    End Function

    ''' <summary>
    ''' Always divides by SNetta, with no error handler; SNetta 0 yields an infinite or NaN Double
    ''' rather than an exception.
    ''' </summary>
    Public Shared Function Calcola_Epe_invol_PerClassificazione(QCND As Double, SNetta As Double) As Double

        Return QCND / SNetta / 3.6

    End Function

    Public Shared Function Calcola_Ep_invol_W(CosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO, classificazione As Archivi.clProgetto.E_CLASSIFICAZIONE, QHW As Double, SNetta As Double, VLordo As Double, legge90 As Boolean) As Double
        On Error Resume Next

        If Divido_Superficie(CosaCalcolo, classificazione, legge90) Then
            Return QHW / SNetta / 3.6
        Else
            Return QHW / VLordo / 3.6
        End If
    End Function

    Public Shared Function Calcola_Ep_invol(CosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO, classificazione As Archivi.clProgetto.E_CLASSIFICAZIONE, QH As Double, SNetta As Double, VLordo As Double, legge90 As Boolean) As Double
        On Error Resume Next

        If Divido_Superficie(CosaCalcolo, classificazione, legge90) Then
            Return QH / SNetta / 3.6
        Else
            Return QH / VLordo / 3.6
        End If

    End Function

    ''' <summary>
    ''' The Select has only Case Else, so it returns True for every input, and the Calcola_Ep_invol
    ''' functions therefore divide by SNetta.
    ''' </summary>
    Public Shared Function Divido_Superficie(CosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO, Classificazione As Archivi.clProgetto.E_CLASSIFICAZIONE, legge90 As Boolean) As Boolean
        On Error Resume Next

        Select Case CosaCalcolo
            Case Else
                Return True

        End Select

    End Function
    Public Shared Function Calcola_Ep_invol_H(CosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO,
                                              Classificazione As Archivi.clProgetto.E_CLASSIFICAZIONE, QHND As Double, SNetta As Double, VLordo As Double, legge90 As Boolean) As Double
        On Error Resume Next

        If Divido_Superficie(CosaCalcolo, Classificazione, legge90) Then
            Return QHND / SNetta / 3.6
        Else
            Return QHND / VLordo / 3.6
        End If

    End Function

    ''' <summary>
    ''' Adds, for each zone, every room's H_Risc(0) and the zone's Hv_EFF_risc(0), each times the
    ''' zone's DeltaTeta_Media at TRif. Rooms at 10 and 20, Hv 5 and DeltaTeta 20 give 600 + 100 =
    ''' 700.
    ''' </summary>
    Public Shared Function Calcola_PotenzaDiPicco_Certificatori_DaCalcolo_INVOLUCRO(progettoCorrente As Archivi.clProgetto, ZoneRiscaldate_INV As Archivi.Edificio.clCollezione_ZoneRiscaldate, Optional swrScrivi As System.IO.StreamWriter = Nothing) As Double
        On Error Resume Next

        Dim sommaH, sommaHV As Double

        For Each zonariscXXXXX As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV
            For Each loc As Archivi.Edificio.clLocale_11300 In zonariscXXXXX.collLocali
                sommaH += loc.outINV.H_Risc(0) * zonariscXXXXX.DeltaTeta_Media(progettoCorrente.istanzaComune.TRif)
            Next

            sommaHV += zonariscXXXXX.outINV.Hv_EFF_risc(0) * zonariscXXXXX.DeltaTeta_Media(progettoCorrente.istanzaComune.TRif)
        Next

        ' Writes to a caller-owned writer and leaves it open.
        If Not swrScrivi Is Nothing Then
            swrScrivi.WriteLine("sommaH: " & sommaH)
            swrScrivi.WriteLine("sommaHV: " & sommaHV)
        End If

        Return (sommaH + sommaHV)

    End Function

End Class
