' Base for a plant energy calculation. It holds the building, the current project, the zone and
' plant-system collections and the shared run state. CaricamentoDati_CalcoloIMPIANTO drives a run
' by calling the overridable CaricamentoDati, CalcoloIMPIANTO and PulisciMemoria in that order.
' CreaDizionari turns the public collections into lookup dictionaries keyed by Id or GUID, and
' builds solar thermal and photovoltaic calculation objects from their files or from defaults,
' fitting each one to the municipality chosen by CaricaComune. Optional text output goes through
' the swrScrivi helpers, which name files with CreaNomeTxt_2013 and do nothing unless AbilitaTXT
' was enabled at construction; fuel CO2 values are cached by fuel name.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti

Public Class cl11300

    Public Property SkipControlli As Boolean
    '241128
    Public Property OreInUnGiorno As Double = 24

    ''' <summary>
    ''' Collects calculation problems. InizializzaDati clears it at the start of every
    ''' CaricamentoDati; the ListaErrori_ lists below are not cleared anywhere in this class.
    ''' </summary>
    Public gestioneProblematiche As TERMOLOG.Strumenti.clGestioneProblematicheCalcolo = New TERMOLOG.Strumenti.clGestioneProblematicheCalcolo
    ''' <summary>
    ''' Cache of fuels keyed by name, filled by Recupera_FEM_Combustibile_EnergiaElettrica, so a
    ''' fuel that was read successfully is not read from the database again by this instance.
    ''' </summary>
    Protected iCombustibili As Dictionary(Of String, clCombustibile) = New Dictionary(Of String, clCombustibile)
    Public dictionaryFINESTRE As New Dictionary(Of Integer, Archivi.Elementi.Finestra)
    Public dictionaryOPACHE As New Dictionary(Of Integer, Archivi.Elementi.Opaca)
    Public dictionaryPRECALCOLATE As New Dictionary(Of Integer, Archivi.Elementi.Precalcolata)
    Public Edificio As Edificio.Edificio
    Public progettoCorrente As clProgetto
    Public folderTemp As String = ""
    '241128
    Protected AbilitaTXT As Boolean = False
    ''' <summary>
    ''' Writer for the current text output file. swrScriviNuovo opens it, swrScriviRiga writes to it
    ''' and swrScriviChiudi closes it. It stays unset while AbilitaTXT, read once in the
    ''' constructor, is False.
    ''' </summary>
    Protected swrScrivi As IO.StreamWriter
    Protected QuantoCalcolo As E_QUANTO_CALCOLO
    '241128

    Protected CosaCalcolo As E_COSA_CALCOLO
    ''' <summary>
    ''' Set by the constructor when it is given E_COSA_CALCOLO.ORARIO. The constructor then stores
    ''' Legge90_STATO_DI_FATTO in CosaCalcolo, so the hourly case keeps the SDF_ file prefix.
    ''' </summary>
    Protected CalcoloOrario As Boolean = False

    Public CalcoloSingoloStep_TemperaturaPozzoFreddo As Double
    Public CalcoloSingoloStep, CalcoloSingoloStepSV As Boolean
    Public StepDiCalcolo As Integer
    ''' <summary>
    ''' Counter for text output file names. CreaNomeTxt_2013 increments it before use, so after
    ''' CalcoloIMPIANTO resets it to 0 the first file gets 001.
    ''' </summary>
    Protected nProgr As Integer = 0

    ''' <summary>
    ''' Worked example for this value: heating 1 kg of water by 10 K takes 10 × 4186.6 = 41866 J.
    ''' </summary>
    Public Const CapacitaTermicaMassica_H2o = 4186.6                    'J/kg K
    ''' <summary>
    ''' Worked example for this value: heating 100 m3 of air by 5 K takes 100 × 5 × 1200 = 600000 J.
    ''' </summary>
    Public Const CapacitaTermicaVolumica_Aria = 1200.0                  'J/(m3 K)
    Public Const PesoSpecificoAria = 1.293
    ' MJ in one kWh: the generator tables are kept in MJ
    Public Const MJ_su_kWh As Double = 3.6

    Protected p_idComune As Integer
    Protected p_idRegione As Integer
    Protected p_Comune As String = ""
    ''' <summary>
    ''' Cached municipality. CaricaComune replaces it only when its Nome differs from the name
    ''' currently wanted.
    ''' </summary>
    Protected Comune As Archivi.Elementi.Comune
    ''' <summary>
    ''' Database paths, set once by CaricaNomiFilesAccessori from the constructor. CreaDizionari and
    ''' CaricaComune switch to nomeDB_ARCHIVIO when calculating with the Trento or Torino
    ''' municipality.
    ''' </summary>
    Protected nomeDB_RELAZIONE As String = ""
    Protected nomeDB_ARCHIVIO As String = ""

    Public istanzaINVOLUCRO As clInvolucro

    Public ZoneRiscaldate As Edificio.clCollezione_ZoneRiscaldate
    ''' <summary>
    ''' Lookup dictionaries rebuilt by CreaDizionari from the public collections next to them. The
    ''' zone and branch dictionaries are keyed by Id; the system and solar dictionaries are keyed by
    ''' GUID.
    ''' </summary>
    Protected ZoneRiscaldate_Dict As Dictionary(Of Integer, Edificio.clZonaRiscaldata_11300)
    Public ZoneNON_e_SerreSolari As Edificio.clCollezione_ZoneConfinanti
    Protected ZoneNON_e_SerreSolari_Dict As Dictionary(Of Integer, Edificio.clZonaConfinante)
    Public EdificiConfinanti As Edificio.clCollezione_ZoneConfinanti
    Protected EdificiConfinanti_Dict As Dictionary(Of Integer, Edificio.clZonaConfinante)
    ''' <summary>
    ''' For each heated zone Id, holds the branch returned by Get_Ramificazione_W_Attiva for the
    ''' current StatoIMPIANTO_W.
    ''' </summary>
    Protected Ram_W_Dict As Dictionary(Of Integer, cl_Ramificazione_W)
    Public SistemiImpiantistici_H As cl_Collezione_SistemaImpiantistico_H
    Protected SI_H_Dict As Dictionary(Of String, cl_SistemaImpiantistico_H)
    Public SistemiImpiantistici_W As cl_Collezione_SistemaImpiantistico_W
    Protected SI_W_Dict As Dictionary(Of String, cl_SistemaImpiantistico_W)
    Public SistemiImpiantistici_C As cl_Collezione_SistemaImpiantistico_C
    Protected SI_C_Dict As Dictionary(Of String, cl_SistemaImpiantistico_C)
    Public CentraliTermiche As cl_CollezioneCentraleTermica
    Public SolariTermici As cl_CollezioneSolareTermico
    Protected SolariTerm_Dict As Dictionary(Of String, Archivi.Solare.clSolare)
    Public SolariFotovoltaici As cl_CollezioneSolareFotovoltaico
    Protected SolariFoto_Dict As Dictionary(Of String, Archivi.Solare.clSolarePhv)
    Public ZoneConACS As Edificio.clCollezione_ZoneRiscaldate
    Public ZoneRaffrescate As Edificio.clCollezione_ZoneRiscaldate
    Public MiniEolici As cl_CollezioneMiniEolico

    ''' <summary>
    ''' The constructor sets StatoIMPIANTO from its optional argument. The _H, _W and _C variants
    ''' keep these defaults unless they are set from outside.
    ''' </summary>
    Public StatoIMPIANTO As String = "STATODIFATTO"                 '#19
    Public StatoIMPIANTO_H As String = "STATODIFATTO"               '#19
    Public StatoIMPIANTO_W As String = "STATODIFATTO"
    Public StatoIMPIANTO_C As String = "STATODIFATTO"

    ''' <summary>
    ''' Together with StoCalcolando_DIAGNOSI, this picks the text output folder in Folder_Txt. With
    ''' CONFRONTA_SolareTermico or CONFRONTA_SolareFotovoltaico, it also makes CreaDizionari call
    ''' SoloNuoviConservati on the solar collections.
    ''' </summary>
    Public StoCalcolandoScenario_Migliorato As Boolean = False
    Public StoCalcolandoScenario_Raggiungibile As Boolean = False
    Public CONFRONTA_fileValvoleRegolazione As String = ""
    Public CONFRONTA_VentilazioneMeccanica As Boolean = False
    Public CONFRONTA_EfficienzaRELAMPINGInterno_prima As Double
    Public CONFRONTA_EfficienzaRELAMPINGInterno_dopo As Double
    Public CONFRONTA_EfficienzaRELAMPINGEsterno_prima As Double
    Public CONFRONTA_EfficienzaRELAMPINGEsterno_dopo As Double
    Public CONFRONTA_Relamping_Interno As Boolean
    Public CONFRONTA_Relamping_Esterno As Boolean
    Public CONFRONTA_EfficienzaRELAMPINGInterno_Controllo As Integer
    Public CONFRONTA_EfficienzaRELAMPINGInterno_LuceArtificiale As Integer
    Public CONFRONTA_PellicoleSolari As Dictionary(Of String, Certificazione.ApplicazionePellicola) = Nothing
    Public CONFRONTA_Schermatura As Dictionary(Of String, Certificazione.SostituzioneSchermatura) = Nothing
    Public CONFRONTA_Chiusura As Dictionary(Of String, Certificazione.SostituzioneChiusura) = Nothing
    Public CONFRONTA_SistemaContabilizzazione As Boolean
    Public CONFRONTA_SolareTermico As Boolean
    Public CONFRONTA_SolareFotovoltaico As Boolean

    '01-02-2022
    Public StoCalcolando_DIAGNOSI As Boolean = False
    Public StoCalcolando_DIAGNOSI_ACS_SPENTO As Boolean = False
    Public StoCalcolando_DIAGNOSI_tailoredNormalizzato As Boolean = False
    Public DIAGNOSI_VentilazioneMeccanica As Boolean = False
    Public DIAGNOSI_Qhw As Boolean = False
    Public DIAGNOSI_Qint As Boolean = False
    Public DIAGNOSI_ILL As Boolean = False
    ''' <summary>
    ''' Twelve entries, index 0 to 11, like the Durata_ arrays below.
    ''' </summary>
    Public DIAGNOSI_OreImpianto(11) As Double
    Public DIAGNOSI_ggImpianto(11) As Double
    Public DIAGNOSI_AccensioneImpianto As Boolean '20210312
    '01-02-2022

    Public GUID_SCENARIO_2013 As String = ""

    Public ChiamatoDaSolareTermico As Boolean = False
    Public GUID_SolareTermico_2013 As String = ""

    Public ChiamatoDaSolareFotovoltaico As Boolean = False
    Public GUID_SolareFotovoltaico_2013 As String = ""

    Public ggACS As Integer

    Public Durata_RISCALDAMENTO(11) As Double
    Public Durata_RAFFRESCAMENTO(11) As Double
    Public Durata_ACS(11) As Double
    Public Durata_ACS_SenzaRisc_ii_2012(11) As Double       '30012021 
    Public HoDispersioni As Boolean = False '30102021
    Public HoSoloInvolucro As Boolean = False

    ''' <summary>
    ''' Either flag makes CaricaComune, CreaDizionari and CreaNomeTxt_2013 use Trento or Torino
    ''' data, the archive database and a name suffix instead of the project's own municipality.
    ''' </summary>
    Public StoCalcolandoConComuneTRENTO As Boolean = False

    Public StoCalcolandoConComuneTORINO As Boolean = False

    Public StoCalcolando_LOMBARDIA As Boolean = False
    '17/03/2016
    Public progressBar As Object = Nothing, lblStato As Label = Nothing
    ''' <summary>
    ''' Must be True for AggiornaStato to show anything. CaricamentoDati_CalcoloIMPIANTO writes
    ''' lblStato whether or not this flag is set.
    ''' </summary>
    Public MostraStato As Boolean = False

    Public ListaErrori_DatiGenerali As TERMOLOG.Strumenti.clGestioneProblematicheCalcolo = New TERMOLOG.Strumenti.clGestioneProblematicheCalcolo
    Public ListaErrori_ZoneRiscaldate As TERMOLOG.Strumenti.clGestioneProblematicheCalcolo = New TERMOLOG.Strumenti.clGestioneProblematicheCalcolo
    Public ListaErrori_Generatore As TERMOLOG.Strumenti.clGestioneProblematicheCalcolo = New TERMOLOG.Strumenti.clGestioneProblematicheCalcolo
    Public ListaErrori_EsportazioneCENED As TERMOLOG.Strumenti.clGestioneProblematicheCalcolo = New TERMOLOG.Strumenti.clGestioneProblematicheCalcolo
    Public ListaErrori_Strutture As TERMOLOG.Strumenti.clGestioneProblematicheCalcolo = New TERMOLOG.Strumenti.clGestioneProblematicheCalcolo


    Protected alfaCoge(11) As Double
    Protected FattoriDiProporzionamento As Dictionary(Of String, Double)

    ''' <summary>
    ''' Cleared at the start of CaricamentoDati_CalcoloIMPIANTO and set by the base PulisciMemoria
    ''' at the end of the run.
    ''' </summary>
    Protected StopThread As Boolean
    ''' <summary>
    ''' True only when GUID_SCENARIO_2013 equals exactly "VERIFICHE".
    ''' </summary>
    Protected ReadOnly Property Regionale As Boolean
        Get
            Return (GUID_SCENARIO_2013 = "VERIFICHE")
        End Get
    End Property

    ''' <summary>
    ''' Picks the results folder from StoCalcolandoScenario_Migliorato and StoCalcolando_DIAGNOSI;
    ''' the four branches cover every combination of the two flags. Each result ends with a
    ''' backslash, so CreaNomeTxt_2013 can append the file name directly.
    ''' </summary>
    Private Function Folder_Txt() As String
        On Error Resume Next
        If Not StoCalcolandoScenario_Migliorato And Not StoCalcolando_DIAGNOSI Then
            Return TERMOLOG.Strumenti.Programma.Folder_Temp_Risultati(folderTemp) & "\"
        ElseIf Not StoCalcolandoScenario_Migliorato And StoCalcolando_DIAGNOSI Then
            Return TERMOLOG.Strumenti.Programma.Folder_Temp_Risultati_StatoDiFatto_TAILORED(folderTemp) & "\"
        ElseIf StoCalcolandoScenario_Migliorato And Not StoCalcolando_DIAGNOSI Then
            Return TERMOLOG.Strumenti.Programma.Folder_Temp_Risultati_ScenarioMigliorato(folderTemp) & "\"
        ElseIf StoCalcolandoScenario_Migliorato And StoCalcolando_DIAGNOSI Then
            Return TERMOLOG.Strumenti.Programma.Folder_Temp_Risultati_ScenarioMigliorato_TAILORED(folderTemp) & "\"
        End If

        Return String.Empty
    End Function

    ''' <summary>
    ''' Maps CosaCalcolo to a file name prefix. Any other value gives an empty prefix, so both the
    ''' file names and the delete pattern in Cancella_TXTImpianto_Vecchi_Folder fall back to plain
    ''' 11300_IMP_.
    ''' </summary>
    Private Function PrefissoTXT() As String
        On Error Resume Next
        Select Case CosaCalcolo
            Case E_COSA_CALCOLO.Legge90_STATO_DI_FATTO
                Return "SDF_"
            Case E_COSA_CALCOLO.ScenarioMigliorato
                Return "CER_"
            Case E_COSA_CALCOLO.verifiche
                Return "PRO_"
            Case E_COSA_CALCOLO.DlgRegionale199Calabria

                Return "DLG199_"
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds the name as folder, 11300_IMP_, prefix, three-digit counter, underscore and
    ''' parteDinamica, plus an optional municipality suffix and extension. Example: stato di fatto,
    ''' nProgr 4 before the call, parteDinamica Zone, Torino flag set and extension requested give
    ''' folder\11300_IMP_SDF_005_Zone_TORINO.txt. Every call uses up a counter value, even if the
    ''' name is never used.
    ''' </summary>
    Protected Function CreaNomeTxt_2013(ByVal parteDinamica As String, Optional ByVal aggiungiEstensione As Boolean = False) As String
        On Error Resume Next

        nProgr += 1

        Dim sb As New System.Text.StringBuilder

        sb.Append(Folder_Txt)
        sb.Append("11300_IMP_")
        sb.Append(PrefissoTXT)
        ' Pads to at least three digits; from 1000 onward the number simply gets longer.
        sb.Append(nProgr.ToString("000"))
        sb.Append("_")

        sb.Append(parteDinamica)

        ' Torino takes precedence when both flags are set.
        If StoCalcolandoConComuneTORINO Then
            sb.Append("_TORINO")
        ElseIf StoCalcolandoConComuneTRENTO Then
            sb.Append("_TRENTO")

        End If

        If aggiungiEstensione Then
            sb.Append(".txt")
        End If

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Opens a new file named by CreaNomeTxt_2013. Because append is False, any existing file with
    ''' that name is overwritten.
    ''' </summary>
    Protected Sub swrScriviNuovo(ByVal parteDinamica As String)
        On Error Resume Next
        If Not AbilitaTXT Then Exit Sub

        swrScrivi = New IO.StreamWriter(CreaNomeTxt_2013(parteDinamica, True), False)
    End Sub

    ''' <summary>
    ''' Needs a writer already opened by swrScriviNuovo. If none is open, the call fails, On Error
    ''' Resume Next drops the error and nothing is written.
    ''' </summary>
    Protected Sub swrScriviRiga(ByVal riga As String, Optional ByVal aggiungiRigaVuota As Boolean = False)
        On Error Resume Next
        If Not AbilitaTXT Then Exit Sub

        swrScrivi.WriteLine(riga)

        If aggiungiRigaVuota Then
            swrScrivi.WriteLine("")
        End If

    End Sub

    Protected Sub swrScriviChiudi()
        On Error Resume Next
        If Not AbilitaTXT Then Exit Sub

        swrScrivi.Close()
    End Sub

    ''' <summary>
    ''' Writes a one-shot file: open, one write, close. Each call takes a new counter value, so
    ''' repeated calls with the same parteDinamica produce separate files.
    ''' </summary>
    Protected Sub swrScriviTXT(parteDinamica As String, testo As String)
        On Error Resume Next
        If Not AbilitaTXT Then Exit Sub
        swrScriviNuovo(parteDinamica)
        swrScriviRiga(testo)
        swrScriviChiudi()
    End Sub

    ''' <summary>
    ''' In this class the load step only clears gestioneProblematiche through InizializzaDati. An
    ''' override that does not call this version skips that clearing.
    ''' </summary>
    Protected Overridable Sub CaricamentoDati()
        InizializzaDati()

    End Sub

    ''' <summary>
    ''' Resets the file counter, so each new run numbers its text files from 001 again.
    ''' </summary>
    Protected Overridable Sub CalcoloIMPIANTO()
        nProgr = 0
    End Sub

    Protected Overridable Sub PulisciMemoria()
        StopThread = True
    End Sub
    ''' <summary>
    ''' Removes earlier text output with the current prefix. Only folderTemp and its results folder
    ''' are searched.
    ''' </summary>
    Protected Sub Cancella_TXTImpianto_Vecchi()
        On Error Resume Next
        Cancella_TXTImpianto_Vecchi_Folder(folderTemp)
        Cancella_TXTImpianto_Vecchi_Folder(Programma.Folder_Temp_Risultati(folderTemp))
    End Sub

    ''' <summary>
    ''' Advances progressBar by one, stopping at its maximum, and shows stato in lblStato. It does
    ''' nothing unless MostraStato is True and at least one of the two controls is set. progressBar
    ''' is typed Object, so value, maximum, refresh and Parent are bound at run time. A
    ''' ToolStripProgressBar gets no refresh calls, and a ProgressBarX gets no parent refresh.
    ''' </summary>
    Protected Sub AggiornaStato(ByVal stato As String)
        On Error Resume Next
        If Not MostraStato OrElse (progressBar Is Nothing AndAlso lblStato Is Nothing) Then Exit Sub
        If progressBar IsNot Nothing Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf (progressBar) Is ToolStripProgressBar Then progressBar.refresh()

            If Not (TypeOf (progressBar) Is ToolStripProgressBar Or TypeOf (progressBar) Is DevComponents.DotNetBar.Controls.ProgressBarX) Then

                progressBar.Parent.Refresh()
            End If
        End If

        If lblStato IsNot Nothing Then
            lblStato.Text = stato
            lblStato.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Each dictionary is created on first use and cleared on later calls, then refilled, so
    ''' calling this again reflects the current collections. Dictionary.Add raises on a repeated
    ''' key; under On Error Resume Next that entry is skipped and the loop goes on, so the first
    ''' item with a given Id or GUID is the one kept.
    ''' </summary>
    Protected Sub CreaDizionari()
        On Error Resume Next

        If ZoneRiscaldate_Dict Is Nothing Then
            ZoneRiscaldate_Dict = New Dictionary(Of Integer, Edificio.clZonaRiscaldata_11300)
        Else
            ZoneRiscaldate_Dict.Clear()
        End If

        If Ram_W_Dict Is Nothing Then
            Ram_W_Dict = New Dictionary(Of Integer, cl_Ramificazione_W)
        Else
            Ram_W_Dict.Clear()
        End If

        If ZoneRiscaldate IsNot Nothing AndAlso ZoneRiscaldate.Count > 0 Then
            For Each zr In ZoneRiscaldate
                ZoneRiscaldate_Dict.Add(zr.Id, zr)
                Ram_W_Dict.Add(zr.Id, zr.Get_Ramificazione_W_Attiva(StatoIMPIANTO_W))
            Next
        End If

        If ZoneNON_e_SerreSolari_Dict Is Nothing Then
            ZoneNON_e_SerreSolari_Dict = New Dictionary(Of Integer, Edificio.clZonaConfinante)
        Else
            ZoneNON_e_SerreSolari_Dict.Clear()
        End If

        If ZoneNON_e_SerreSolari IsNot Nothing AndAlso ZoneNON_e_SerreSolari.Count > 0 Then
            For Each zr In ZoneNON_e_SerreSolari
                ZoneNON_e_SerreSolari_Dict.Add(zr.Id, zr)
            Next
        End If

        If EdificiConfinanti_Dict Is Nothing Then
            EdificiConfinanti_Dict = New Dictionary(Of Integer, Edificio.clZonaConfinante)
        Else
            EdificiConfinanti_Dict.Clear()
        End If

        If EdificiConfinanti IsNot Nothing AndAlso EdificiConfinanti.Count > 0 Then
            For Each zr In EdificiConfinanti
                EdificiConfinanti_Dict.Add(zr.Id, zr)
            Next
        End If

        If SI_H_Dict Is Nothing Then
            SI_H_Dict = New Dictionary(Of String, cl_SistemaImpiantistico_H)
        Else
            SI_H_Dict.Clear()
        End If

        If SistemiImpiantistici_H IsNot Nothing AndAlso SistemiImpiantistici_H.Count > 0 Then
            For Each si In SistemiImpiantistici_H
                SI_H_Dict.Add(si.GUID, si)
            Next
        End If

        If SI_W_Dict Is Nothing Then
            SI_W_Dict = New Dictionary(Of String, cl_SistemaImpiantistico_W)
        Else
            SI_W_Dict.Clear()
        End If

        If SistemiImpiantistici_W IsNot Nothing AndAlso SistemiImpiantistici_W.Count > 0 Then
            For Each si In SistemiImpiantistici_W
                SI_W_Dict.Add(si.GUID, si)
            Next
        End If

        If SI_C_Dict Is Nothing Then
            SI_C_Dict = New Dictionary(Of String, cl_SistemaImpiantistico_C)
        Else
            SI_C_Dict.Clear()
        End If

        If SistemiImpiantistici_C IsNot Nothing AndAlso SistemiImpiantistici_C.Count > 0 Then
            For Each si In SistemiImpiantistici_C
                SI_C_Dict.Add(si.GUID, si)
            Next
        End If

        ' The solar objects read from the project's relazione database, or from the general
        ' archive when calculating with Trento or Torino, matching the source CaricaComune uses.
        Dim dbForDbApplication_Sola_lettura As String = nomeDB_RELAZIONE

        If StoCalcolandoConComuneTRENTO OrElse StoCalcolandoConComuneTORINO Then
            dbForDbApplication_Sola_lettura = nomeDB_ARCHIVIO
        End If

        If SolariTerm_Dict Is Nothing Then
            SolariTerm_Dict = New Dictionary(Of String, Archivi.Solare.clSolare)
        Else
            SolariTerm_Dict.Clear()
        End If

        If SolariTermici.Count > 0 Then

            ' SoloNuoviConservati acts on the collection itself before the loop. The loop, and any
            ' later user of SolariTermici, see the collection as that call leaves it.
            If StoCalcolandoScenario_Migliorato AndAlso CONFRONTA_SolareTermico Then
                SolariTermici.SoloNuoviConservati()
            End If

            For Each SolareTermico As cl_SolareTermico In SolariTermici
                Dim nomeFile As String = SolareTermico.nomeFileSlrX(folderTemp)

                Dim SolareTermico_Flora As New Archivi.Solare.clSolare(nomeFile, dbForDbApplication_Sola_lettura, folderTemp, True, False, True, True)

                ' A missing file is not treated as an error; the object gets defaults instead.
                ' These are ground reflectivity 0.2, standard panel data, a fixed hot-water
                ' fraction equal to md_VerificheDiLegge.LIMITE_QrW_Minima and a heating fraction
                ' of zero.
                If IO.File.Exists(nomeFile) Then
                    SolareTermico_Flora.Carica(True)
                Else
                    SolareTermico_Flora.intRiflettivitàSuolo = 0.2
                    SolareTermico_Flora.CaricaDati_PannelloSolare_STANDARD(-1, False)

                    SolareTermico_Flora.boolFrazioneAnnua_ACS = True
                    SolareTermico_Flora.dblFrazioneF_ACS = md_VerificheDiLegge.LIMITE_QrW_Minima
                    SolareTermico_Flora.boolFrazioneAnnua_RISC = True
                    SolareTermico_Flora.dblFrazioneF_RISC = 0.0
                End If

                ' Order of steps: first the municipality, names, FabbisognoImposto and tetaO from
                ' the project, then the service and storage data from the 2013 plant object.
                Setta_istanzaSolareTermico_Rispetto_ProgettoCorrente(SolareTermico_Flora)

                Setta_istanzaSolareTermico_2013(SolareTermico_Flora, SolareTermico)

                SolariTerm_Dict.Add(SolareTermico.GUID, SolareTermico_Flora)
            Next

        End If

        If SolariFoto_Dict Is Nothing Then
            SolariFoto_Dict = New Dictionary(Of String, Archivi.Solare.clSolarePhv)
        Else
            SolariFoto_Dict.Clear()
        End If

        If SolariFotovoltaici.Count > 0 Then
            If StoCalcolandoScenario_Migliorato AndAlso CONFRONTA_SolareFotovoltaico Then
                SolariFotovoltaici.SoloNuoviConservati()
            End If

            For Each SolareFotovoltaico As cl_SolareFotovoltaico In SolariFotovoltaici
                Dim nomeFile As String = SolareFotovoltaico.nomeFileSlrY(folderTemp)
                Dim SolareFotovoltaico_Flora As New Archivi.Solare.clSolarePhv(nomeFile, dbForDbApplication_Sola_lettura, folderTemp, True, True)

                If IO.File.Exists(nomeFile) Then
                    SolareFotovoltaico_Flora.Carica()
                    ' The absorbing area is filled in only when all of these hold: the file has no
                    ' area, the collector comes from the archive with a positive Id, and the
                    ' archived panel itself has a positive area.
                    If SolareFotovoltaico_Flora.SupAss <= 0 Then
                        If SolareFotovoltaico_Flora.Collettore_DaArchivio Then
                            If SolareFotovoltaico_Flora.IdCollettore > 0 Then

                                Dim pv As New Archivi.Elementi.clPannelloFotovoltaico

                                pv.readFromDB(SolareFotovoltaico_Flora.IdCollettore, Nothing)
                                If pv.SupAssorbente > 0 Then
                                    SolareFotovoltaico_Flora.SupAss = pv.SupAssorbente
                                    SolareFotovoltaico_Flora.AreaSingoloPannello_DaARCHIVIO = pv.SupAssorbente
                                    SolareFotovoltaico_Flora.dblVarEffTemp = pv.K1
                                    ' Example: kpv 300 and SupAssorbente 1.6 give 300 / (1000 ×
                                    ' 1.6) = 0.1875.
                                    SolareFotovoltaico_Flora.dblEffPannello = pv.kpv / (1000 * pv.SupAssorbente)
                                    SolareFotovoltaico_Flora.AreaINPUT_o_MinimaNecessaria = 0

                                    ' Every panel gets the archived area, and the total is summed
                                    ' from zero, so 10 panels of 1.6 give
                                    ' AreaINPUT_o_MinimaNecessaria 16.
                                    For iP As Integer = 0 To SolareFotovoltaico_Flora.Pannelli.Count - 1
                                        SolareFotovoltaico_Flora.Pannelli(iP).Area = pv.SupAssorbente

                                        SolareFotovoltaico_Flora.AreaINPUT_o_MinimaNecessaria += pv.SupAssorbente

                                    Next

                                    SolareFotovoltaico_Flora.pannelloFv = pv
                                    ' Salva is called only in this branch, after all the fields
                                    ' above have been set.
                                    SolareFotovoltaico_Flora.Salva()

                                End If
                            End If

                        End If
                    End If
                Else
                    ' When there is no file, the defaults are ground reflectivity 0.2, annual
                    ' percentage mode at 50, and standard panel data.
                    SolareFotovoltaico_Flora.intRiflettivitàSuolo = 0.2
                    SolareFotovoltaico_Flora.boolPercentualeAnnuale = True
                    SolareFotovoltaico_Flora.PercAnnuale = 50

                    SolareFotovoltaico_Flora.CaricaDati_PannelloSolare_STANDARD(0)

                End If

                ' The progettoCorrente field is passed explicitly, because the method works from
                ' its parameter rather than the field.
                Setta_istanzaSolareFotovoltaico_Rispetto_ProgettoCorrente(SolareFotovoltaico_Flora, progettoCorrente)

                SolariFoto_Dict.Add(SolareFotovoltaico.GUID, SolareFotovoltaico_Flora)
            Next

        End If

    End Sub

    ''' <summary>
    ''' The wanted name is Trento or Torino when either flag is set, and otherwise the project's
    ''' Comune. A new object is built only for Trento or Torino, from nomeDB_ARCHIVIO; otherwise the
    ''' project's istanzaComune is assigned.
    ''' </summary>
    Protected Sub CaricaComune()
        On Error Resume Next
        Dim nomeComune As String = String.Empty

        If StoCalcolandoConComuneTRENTO OrElse StoCalcolandoConComuneTORINO Then
            ' Torino wins when both flags are set, because its assignment runs second.
            If StoCalcolandoConComuneTRENTO Then nomeComune = "Trento"
            If StoCalcolandoConComuneTORINO Then nomeComune = "Torino"
        Else
            nomeComune = progettoCorrente.Comune
        End If

        ' Skips reloading when the cached object already has the wanted name, so the repeated
        ' calls from the solar setup do not query the database each time.
        If Comune Is Nothing OrElse Comune.Nome <> nomeComune Then

            If StoCalcolandoConComuneTRENTO OrElse StoCalcolandoConComuneTORINO Then
                Comune = New Archivi.Elementi.Comune
                Comune.RetrieveFromDbSqlCE(nomeComune, nomeDB_ARCHIVIO)
            Else
                Comune = progettoCorrente.istanzaComune
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs one calculation: it clears StopThread, then calls the overridable load, calculation and
    ''' cleanup steps in that order. The label lines are single-line Ifs, so both the text change
    ''' and the Refresh depend on lblStato being set. Because of On Error Resume Next here, an error
    ''' raised in one step does not stop the following steps.
    ''' </summary>
    Public Sub CaricamentoDati_CalcoloIMPIANTO()
        On Error Resume Next
        StopThread = False
        If lblStato IsNot Nothing Then lblStato.Text = My.Resources.IMPIANTO_Caricamento_da_DB : lblStato.Refresh()
        CaricamentoDati()

        If lblStato IsNot Nothing Then lblStato.Text = My.Resources.IMPIANTO_Calcolo : lblStato.Refresh()
        CalcoloIMPIANTO()

        PulisciMemoria()
    End Sub

    Public Overridable Sub Errori_Rileva()
    End Sub

    Private Sub InizializzaDati()
        On Error Resume Next
        Pulisci_GestioneProblematiche()
    End Sub

    Private Sub Pulisci_GestioneProblematiche()
        On Error Resume Next
        gestioneProblematiche.Clear()
    End Sub

    Private Sub CaricaNomiFilesAccessori()
        On Error Resume Next
        nomeDB_RELAZIONE = TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp)
        nomeDB_ARCHIVIO = TERMOLOG.Strumenti.Programma.Nome_db
    End Sub
    ''' <summary>
    ''' Lists the folder first and searches it only when it holds at least one file. With the SDF_
    ''' prefix, the pattern matches 11300_IMP_SDF_*.txt at the top level only, so files of other
    ''' calculation types stay.
    ''' </summary>
    Private Sub Cancella_TXTImpianto_Vecchi_Folder(ByVal folder As String)
        On Error Resume Next
        If IO.Directory.GetFiles(folder).Length > 0 Then
            Dim arrayFiles() As String = IO.Directory.GetFiles(folder, "11300_IMP_" & PrefissoTXT() & "*.txt", IO.SearchOption.TopDirectoryOnly)
            TERMOLOG.Strumenti.Programma.EliminaFiles(arrayFiles)
        End If
    End Sub

    ''' <summary>
    ''' Stores the inputs, turns ORARIO into a stato di fatto calculation marked by CalcoloOrario,
    ''' reads whether text output is enabled and resolves the database paths. The collections and
    ''' dictionaries are not set here.
    ''' </summary>
    Sub New(ByVal _Edificio As Edificio.Edificio, ByVal _progettoCorrente As clProgetto, ByVal _foldertemp As String, ByVal _CosaCalcolo As E_COSA_CALCOLO, Optional ByVal _StatoIMPIANTO As String = "STATODIFATTO")
        On Error Resume Next
        Edificio = _Edificio
        progettoCorrente = _progettoCorrente
        folderTemp = _foldertemp
        CosaCalcolo = _CosaCalcolo
        If CosaCalcolo = E_COSA_CALCOLO.ORARIO Then
            CalcoloOrario = True
            CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO
        End If


        StatoIMPIANTO = _StatoIMPIANTO
        AbilitaTXT = TERMOLOG.Strumenti.Programma.AbilitaSalvataggioTXT()
        CaricaNomiFilesAccessori()
    End Sub

    ''' <summary>
    ''' Copies the municipality, province and project address only when the municipality name
    ''' differs, then always calls RecuperoDatiComune. It fills Progettista, Committente and
    ''' Proprietario from the Anagrafica of ClGlobal.edificio for each non-zero Id; it does not use
    ''' the Edificio field.
    ''' </summary>
    Public Sub Setta_istanzaSolareFotovoltaico_Rispetto_ProgettoCorrente(ByRef istanzaSolareFotovoltaico As Archivi.Solare.clSolarePhv, ByVal progettoCorrente As clProgetto)
        On Error Resume Next
        CaricaComune()
        If istanzaSolareFotovoltaico.Comune <> Comune.Nome Then
            istanzaSolareFotovoltaico.Comune = Comune.Nome
            istanzaSolareFotovoltaico.Provincia = Comune.Provincia
            istanzaSolareFotovoltaico.Indirizzo = progettoCorrente.Indirizzo
        End If


        istanzaSolareFotovoltaico.RecuperoDatiComune(Comune)

        If progettoCorrente.IDProgettistaImpiantiTermici <> 0 Then istanzaSolareFotovoltaico.Progettista = ClGlobal.edificio.Anagrafica(progettoCorrente.IDProgettistaImpiantiTermici).Titolo_Nome_e_Cognome
        If progettoCorrente.IDCommittente <> 0 Then istanzaSolareFotovoltaico.Committente = ClGlobal.edificio.Anagrafica(progettoCorrente.IDCommittente).Titolo_Nome_e_Cognome
        If progettoCorrente.IDProprietario <> 0 Then istanzaSolareFotovoltaico.Proprietario = ClGlobal.edificio.Anagrafica(progettoCorrente.IDProprietario).Titolo_Nome_e_Cognome
    End Sub

    ''' <summary>
    ''' Same steps as the photovoltaic version but using the progettoCorrente field. In addition, it
    ''' sets FabbisognoImposto to True and takes tetaO from the project through
    ''' clZonaRiscaldata_11300.
    ''' </summary>
    Public Sub Setta_istanzaSolareTermico_Rispetto_ProgettoCorrente(ByRef istanzaSolareTermico As Archivi.Solare.clSolare)
        On Error Resume Next
        CaricaComune()
        If istanzaSolareTermico.Comune <> Comune.Nome Then
            istanzaSolareTermico.Comune = Comune.Nome
            istanzaSolareTermico.Provincia = Comune.Provincia
            istanzaSolareTermico.Indirizzo = progettoCorrente.Indirizzo
        End If

        istanzaSolareTermico.RecuperoDatiComune(Comune)

        If progettoCorrente.IDProgettistaImpiantiTermici <> 0 Then istanzaSolareTermico.Progettista = ClGlobal.edificio.Anagrafica(progettoCorrente.IDProgettistaImpiantiTermici).Titolo_Nome_e_Cognome
        If progettoCorrente.IDCommittente <> 0 Then istanzaSolareTermico.Committente = ClGlobal.edificio.Anagrafica(progettoCorrente.IDCommittente).Titolo_Nome_e_Cognome
        If progettoCorrente.IDProprietario <> 0 Then istanzaSolareTermico.Proprietario = ClGlobal.edificio.Anagrafica(progettoCorrente.IDProprietario).Titolo_Nome_e_Cognome

        istanzaSolareTermico.FabbisognoImposto = True

        istanzaSolareTermico.tetaO = Archivi.Edificio.clZonaRiscaldata_11300.tetaO(progettoCorrente)
    End Sub

    ''' <summary>
    ''' Chooses the service from boolServoH and boolServoW: both give HW, heating only gives H, and
    ''' anything else gives W. caso123 is True in every case except heating only without
    ''' boolHoAccumulo, which yields cmbTipoDiSistema 1 with no storage data. Otherwise type 0 is
    ''' set and the storage data are copied.
    ''' </summary>
    Public Sub Setta_istanzaSolareTermico_2013(ByRef istanzaSolareTermico As Archivi.Solare.clSolare, ByVal SolareTermico As cl_SolareTermico)
        On Error Resume Next

        Dim caso123 As Boolean = False

        Dim HoServizioH As Boolean = SolareTermico.boolServoH
        Dim HoServizioW As Boolean = SolareTermico.boolServoW

        If HoServizioH And HoServizioW Then
            istanzaSolareTermico.cmbACS_Riscaldamento = Archivi.Solare.clSolare.E_SERVIZIO.HW
            caso123 = True

        ElseIf HoServizioH And Not HoServizioW Then

            istanzaSolareTermico.cmbACS_Riscaldamento = Archivi.Solare.clSolare.E_SERVIZIO.H
            caso123 = SolareTermico.boolHoAccumulo

            'solo acs
        Else
            istanzaSolareTermico.cmbACS_Riscaldamento = Archivi.Solare.clSolare.E_SERVIZIO.W
            caso123 = True
        End If


        If caso123 Then

            istanzaSolareTermico.cmbTipoDiSistema = 0


            'ricercare per id non funziona per questo impianto è stato fatto clone... si può risolvere riaggiornando tutto il proprio DB e facendolo condividere con gli altri.

            Dim Accumulo As cl_Accumulo = Edificio.Accumuli.Find(SolareTermico.GUID_ACCUMULO)

            ' When no storage matches GUID_ACCUMULO, type 1 is set and the method returns before
            ' any Acc_ field is touched.
            If Accumulo Is Nothing Then
                istanzaSolareTermico.cmbTipoDiSistema = 1
                Exit Sub
            End If

            If Accumulo.boolPresenteBackup_2013 Then
                istanzaSolareTermico.Acc_cmbConfigurazioneImpianto = 1
            Else
                istanzaSolareTermico.Acc_cmbConfigurazioneImpianto = 0
            End If

            istanzaSolareTermico.Acc_CalcoloAutomatico_Vnom = False
            istanzaSolareTermico.Acc_Vnom = Accumulo.VolumeAccumulo
            istanzaSolareTermico.Acc_Vbu = Accumulo.Vbu_2013 * 1000 'conversione necessaria perchè il valore è 1000 volte più piccolo in database.

            istanzaSolareTermico.Acc_cmbTipoIntegrazione = Accumulo.TipoIntegrazione_2013

            ' The source arrays run from index 0 to 11 and the target arrays from 1 to 12, hence i
            ' + 1.
            For i As Integer = 0 To 11
                istanzaSolareTermico.Acc_CoeffX(i + 1) = Accumulo.CoeffX_2013(i)
            Next

            istanzaSolareTermico.Acc_cmbUbicazioneAccumulo = Accumulo.Ubicazione_2013
            istanzaSolareTermico.Acc_Kboll = Accumulo.Kboll
            istanzaSolareTermico.Acc_Tetas = Accumulo.Teta_s

            istanzaSolareTermico.Acc_checkRicavaKboll = Accumulo.boolRicavaKboll

            istanzaSolareTermico.Acc_Ss = Accumulo.Ss
            istanzaSolareTermico.Acc_ds = Accumulo.ds
            istanzaSolareTermico.Acc_Lambdas = Accumulo.Lambda_s

            For i As Integer = 0 To 11
                istanzaSolareTermico.TetaAmensile(i + 1) = Accumulo.outTETA.Teta_a(i)
            Next

            Accumulo = Nothing

        Else

            istanzaSolareTermico.cmbTipoDiSistema = 1

        End If


    End Sub

    ''' <summary>
    ''' Looks up "Energia elettrica" in the instance cache and reads it from the database on a miss.
    ''' A record whose Id is not above zero gives 0 and is not cached, so the next call reads the
    ''' database again.
    ''' </summary>
    Public Function Recupera_FEM_Combustibile_EnergiaElettrica() As Double
        On Error Resume Next
        Dim femAsComb As Double = 0.0
        Dim nomeCombustibile As String = ""

        nomeCombustibile = "Energia elettrica"

        Dim CombustibileTemp As clCombustibile

        If iCombustibili.ContainsKey(nomeCombustibile) Then
            femAsComb = iCombustibili(nomeCombustibile).CO2
        Else
            CombustibileTemp = New clCombustibile
            CombustibileTemp.readFromDB(nomeCombustibile, Nothing)
            If CombustibileTemp.Id > 0 Then
                femAsComb = CombustibileTemp.CO2
                iCombustibili.Add(nomeCombustibile, CombustibileTemp)
            Else
                'problema
            End If
            CombustibileTemp = Nothing
        End If

        Return femAsComb
    End Function

    ''' <summary>
    ''' Shared form of the same lookup, for any fuel name. The dictionary is passed ByRef: a caller
    ''' that passes a variable holding Nothing gets the new dictionary back and can reuse it as a
    ''' cache. When the argument is omitted, the cache lasts only for this call.
    ''' </summary>
    Public Shared Function Recupera_FEM_Combustibile(ByVal nomeCombustibile As String, Optional ByRef iCombustibili As Dictionary(Of String, clCombustibile) = Nothing) As Double
        On Error Resume Next
        Dim femAsComb As Double = 0.0


        If iCombustibili Is Nothing Then iCombustibili = New Dictionary(Of String, clCombustibile)

        Dim CombustibileTemp As clCombustibile
        If iCombustibili.ContainsKey(nomeCombustibile) Then
            femAsComb = iCombustibili(nomeCombustibile).CO2
        Else
            CombustibileTemp = New clCombustibile
            CombustibileTemp.readFromDB(nomeCombustibile, Nothing)
            If CombustibileTemp.Id > 0 Then
                femAsComb = CombustibileTemp.CO2
                iCombustibili.Add(nomeCombustibile, CombustibileTemp)
            Else
                'problema
            End If
            CombustibileTemp = Nothing
        End If

        Return femAsComb
    End Function

    ''' <summary>
    ''' Runs a clCalcoloProgetto calculation for the given GUID and QuantoCalcolo with the status
    ''' display turned off. It uses only its arguments, never an instance of this class.
    ''' </summary>
    Public Shared Sub Calcola_ProgettoInvernale(ByVal GUID As String, ByVal QuantoCalcolo As E_QUANTO_CALCOLO, ByVal Edificio As Edificio.Edificio, ByVal progettoCorrente As clProgetto, ByVal folderTemp As String)
        On Error Resume Next
        Dim CalcoloProgetto As TERMOLOG.clCalcoloProgetto = New TERMOLOG.clCalcoloProgetto(GUID, Edificio, progettoCorrente, folderTemp, QuantoCalcolo, Nothing, Nothing)
        CalcoloProgetto.mostraStato = False
        CalcoloProgetto.Calcola()
        CalcoloProgetto = Nothing
    End Sub

End Class
