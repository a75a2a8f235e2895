' Loads and prepares all input for a 2017 calculation run on top of cl11300, after the constructor
' has optionally cleared old TXT files. CaricamentoDati first runs the base loading and computes
' the envelope if none exists. It then copies the envelope's monthly durations, element
' dictionaries, location ids and zones into this instance and adjusts proportioning factors and
' monthly durations for diagnosis or hourly mode. Next it loads the active heating, DHW and
' cooling systems, plant rooms and renewables, and records plant-room combination errors as
' problems. Finally it builds, per unit and per zone, one output slot for each system serving it,
' then waits for the reference thread to finish.
Imports LibraryEvidenzia
Imports System.Drawing.Imaging
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Serializzazione
Imports TERMOLOG.ocr
Imports TERMOLOG.Solare
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Grafici
Imports Syncfusion.GridHelperClasses.Windows
Imports System.Threading
Imports System.Drawing

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Compile-time switch for the timing log written at the end of CaricamentoDati; while False
    ''' that log call never executes.
    ''' </summary>
    Private Const SCRIVI_TIMING As Boolean = False

    Private Const ventiquattro As Double = 24.0

    'fattori di proporzionamento di sistema.
    Private fattoreDiProporzionamento_sistema As Dictionary(Of String, Double)

    ''' <summary>
    ''' State for the background dispersion work: a completion flag, two string-keyed dictionaries
    ''' (certification outputs and StringBuilder warnings), the thread handle and an integer for the
    ''' mean dispersion time per unit.
    ''' </summary>
    Private Dispersioni_Calcolate_Thread As Boolean = False
    Private out_Certificazione_Thread As Dictionary(Of String, clCertificazione_OUTPUT)
    Private avviso_out_Certificazione_Thread As Dictionary(Of String, System.Text.StringBuilder)
    Private ThreadDisp As Thread
    Private TempoMedioDispersioniUI As Integer

    ''' <summary>
    ''' Completion flag, result holder and thread handle for the lighting calculation; the transport
    ''' and project groups below follow the same pattern.
    ''' </summary>
    Private illuminazione_Calcolato_Thread As Boolean = False
    Private illuminazione_Thread As clIlluminazione
    Private ThreadIlluminazione As Thread

    Private trasporto_Calcolato_Thread As Boolean = False
    Private trasporto_Thread As clTrasporto_2016
    Private ThreadTrasporto As Thread

    Private progetto_Calcolato_Thread As Boolean = False
    Private ThreadProgetto As Thread

    ''' <summary>
    ''' CaricamentoDati joins this thread before returning if it is still alive.
    ''' </summary>
    Private ThreadRiferimento As Thread

    Private pImgPrestazioneGlobale As Bitmap
    Private pImgConsumi As Bitmap

    Private pDizioUI_CT_H As New Dictionary(Of String, String)
    Private pDizioUI_CT_W As New Dictionary(Of String, String)
    Private pDizioUI_CT_C As New Dictionary(Of String, String)


    ''' <summary>
    ''' The base constructor receives the building, project, temp folder, calculation kind and plant
    ''' state; the TXT cleanup and the QuantoCalcolo reset run only after it.
    ''' </summary>
    Public Sub New(ByVal _GUID As String,
                   ByVal _Edificio As Edificio.Edificio,
                   ByVal _progettoCorrente As clProgetto,
                   ByVal _foldertemp As String,
                   ByVal _CosaCalcolo As ClGlobal.E_COSA_CALCOLO,
                   Optional ByVal _StatoIMPIANTO As String = "STATODIFATTO",
                   Optional ByVal _StatoGENERATORI As String = "STATODIFATTO",
                   Optional ByVal CancellaTxtPrecedenti As Boolean = True)
        MyBase.New(_Edificio, _progettoCorrente, _foldertemp, _CosaCalcolo, _StatoIMPIANTO)
        If CancellaTxtPrecedenti Then
            ' svuoto la cartella TXT: in tale maniera al momento della decompressione verranno ricreati solo i testi che servono alla corrente analisi del professionista 
            Me.Cancella_TXTImpianto_Vecchi()
        End If
        ' Overrides whatever the base set; this value is later passed to
        ' CopiaInvolucro_EffettivoRiferimento during loading.
        Me.QuantoCalcolo = ClGlobal.E_QUANTO_CALCOLO.None
    End Sub

    Protected Overrides Sub CaricamentoDati()
        ' With On Error Resume Next, a failing statement is skipped and execution continues with
        ' the next one, so a failure part-way leaves the fields it would have set with their
        ' previous values.
        On Error Resume Next
        MyBase.CaricamentoDati()

        'Come in epix5.vb
        If Me.istanzaINVOLUCRO Is Nothing Then
            ' The envelope is computed only when no instance exists yet, and only for DIAGNOSI or
            ' the Legge90 kinds; both branches do the same work, and any other kind computes
            ' nothing here.
            Select Case CosaCalcolo
                Case ClGlobal.E_COSA_CALCOLO.DIAGNOSI
                    ' This reads ClGlobal.prog rather than progettoCorrente. When the flag is set,
                    ' only the reference envelope is computed and then copied into the effective
                    ' one; otherwise effective is computed first, then reference.
                    If ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
                        CalcoloINVOLUCRO(ClGlobal.E_COME_CALCOLO_INVOLUCRO.Riferimento)
                        mdRisultati11300.CopiaInvolucro_EffettivoRiferimento(Me.CosaCalcolo, Me.QuantoCalcolo, String.Empty, Me.StoCalcolandoConComuneTORINO, Me.StoCalcolandoConComuneTRENTO, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
                    Else
                        CalcoloINVOLUCRO(ClGlobal.E_COME_CALCOLO_INVOLUCRO.Effettivo)
                        CalcoloINVOLUCRO(ClGlobal.E_COME_CALCOLO_INVOLUCRO.Riferimento)
                    End If
                Case ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO,
                     ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE,
                     ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90, ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199
                    If ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
                        CalcoloINVOLUCRO(ClGlobal.E_COME_CALCOLO_INVOLUCRO.Riferimento)
                        mdRisultati11300.CopiaInvolucro_EffettivoRiferimento(Me.CosaCalcolo, Me.QuantoCalcolo, String.Empty, Me.StoCalcolandoConComuneTORINO, Me.StoCalcolandoConComuneTRENTO, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
                    Else
                        CalcoloINVOLUCRO(ClGlobal.E_COME_CALCOLO_INVOLUCRO.Effettivo)
                        CalcoloINVOLUCRO(ClGlobal.E_COME_CALCOLO_INVOLUCRO.Riferimento)
                    End If
            End Select

        End If
        ' From here on, results are taken from whichever envelope instance exists, whether it was
        ' just computed or already present.
        Me.nProgr = Me.istanzaINVOLUCRO.nProgr

        ' Twelve monthly entries, index 0 for January to 11 for December.
        For ii As Integer = 0 To 11
            Me.Durata_RAFFRESCAMENTO(ii) = Me.istanzaINVOLUCRO.Durata_RAFFRESCAMENTO(ii)
            Me.Durata_RISCALDAMENTO(ii) = Me.istanzaINVOLUCRO.Durata_RISCALDAMENTO(ii)
        Next
        ' Dictionary is a reference type, so these assignments share the envelope's dictionaries
        ' instead of copying them.
        dictionaryFINESTRE = Me.istanzaINVOLUCRO.dictionaryFINESTRE
        dictionaryOPACHE = Me.istanzaINVOLUCRO.dictionaryOPACHE
        dictionaryPRECALCOLATE = Me.istanzaINVOLUCRO.dictionaryPRECALCOLATE

        Me.p_idComune = istanzaINVOLUCRO.p_idComune
        Me.p_idRegione = istanzaINVOLUCRO.p_idRegione
        Me.p_Comune = istanzaINVOLUCRO.p_Comune

        Me.ZoneRiscaldate = Me.istanzaINVOLUCRO.ZoneRiscaldate_INV
        ' For the Torino or Trento comparison runs the archive database is opened just long enough
        ' to refresh the project's climate data for p_Comune.
        If Me.StoCalcolandoConComuneTORINO OrElse Me.StoCalcolandoConComuneTRENTO Then
            Dim conn As SqlServerCe.SqlCeConnection = Nothing
            clHelperDBSqlCE.ApriConnessione(conn, nomeDB_ARCHIVIO, False)
            clDati.Aggiorna_ProgettoCorrente_Comune_DatiClimaticiCalcolo(p_Comune, conn, progettoCorrente)
            clHelperDBSqlCE.ChiudiDB(conn)
            conn = Nothing
        End If

        Me.FattoriDiProporzionamento = Me.progettoCorrente.FattoriDiProporzionamento(Me.Edificio, Me.ZoneRiscaldate)
        fattoreDiProporzionamento_sistema = New Dictionary(Of String, Double)

        ' In diagnosis every zone factor becomes 1.0; looping over a copy of the keys lets the
        ' values be reassigned without enumerating the live key collection.
        If Me.CosaCalcolo = ClGlobal.E_COSA_CALCOLO.DIAGNOSI Then
            For Each kv As String In Me.FattoriDiProporzionamento.Keys.ToArray()
                Me.FattoriDiProporzionamento(kv) = 1.0
            Next
        Else
            If CalcoloOrario Then
                ' Only for hourly non-diagnosis runs: each zone factor is multiplied by
                ' calcolaFattoreDiProporzioneSistema for that key, e.g. 0.8 times a system factor
                ' of 0.5 gives 0.4.
                For i As Integer = 0 To Me.FattoriDiProporzionamento.Keys.Count - 1
                    Me.FattoriDiProporzionamento(Me.FattoriDiProporzionamento.Keys(i)) = Me.FattoriDiProporzionamento.Values(i) * Me.calcolaFattoreDiProporzioneSistema(Me.FattoriDiProporzionamento.Keys(i), "", "")
                Next
            End If
        End If
        ' Diagnosis switch-on data replaces each zone's heating hours and days per month; the
        ' project's monthly days are rewritten once per zone with the same values.
        If DIAGNOSI_AccensioneImpianto Then
            For i_z As Integer = 0 To Me.ZoneRiscaldate.Count - 1
                For j As Integer = 0 To 11
                    Me.ZoneRiscaldate(i_z).outDURATE_2013.Durata_RISCALDAMENTO(j) = DIAGNOSI_OreImpianto(j)
                    Me.ZoneRiscaldate(i_z).outINV.ggMeseRiscaldamento(j) = DIAGNOSI_ggImpianto(j)
                    Me.progettoCorrente.ggMeseRiscaldamento(j) = DIAGNOSI_ggImpianto(j)
                Next
            Next
        End If
        ' Runs after the diagnosis override, so in hourly mode whole months win. Duration is days
        ' × 86400 s / 10^6: January gives 31 × 86400 = 2,678,400 s, stored as 2.6784; 2010 is not
        ' a leap year, so February gives 2.4192.
        If CalcoloOrario Then
            For i_z As Integer = 0 To Me.ZoneRiscaldate.Count - 1
                For j As Integer = 0 To 11
                    Me.ZoneRiscaldate(i_z).outDURATE_2013.Durata_RISCALDAMENTO(j) = Date.DaysInMonth(2010, j + 1) * 24 * 3600 / 1000000.0
                    Me.ZoneRiscaldate(i_z).outINV.ggMeseRiscaldamento(j) = Date.DaysInMonth(2010, j + 1)
                    Me.progettoCorrente.ggMeseRiscaldamento(j) = Date.DaysInMonth(2010, j + 1)

                    Me.ZoneRiscaldate(i_z).outDURATE_2013.Durata_RAFFRESCAMENTO(j) = Date.DaysInMonth(2010, j + 1) * 24 * 3600 / 1000000.0
                    Me.ZoneRiscaldate(i_z).outINV.ggMeseRaffrescamento(j) = Date.DaysInMonth(2010, j + 1)
                    Me.progettoCorrente.ggMeseRaffrescamento(j) = Date.DaysInMonth(2010, j + 1)
                Next
            Next
        End If
        Me.ZoneNON_e_SerreSolari = Me.istanzaINVOLUCRO.ZoneNON_e_SerreSolari_INV
        Me.EdificiConfinanti = Me.istanzaINVOLUCRO.EdificiConfinanti_INV
        Me.gestioneProblematiche = Me.istanzaINVOLUCRO.gestioneProblematiche

        ' The automatic surface/volume update for all units runs unless this is a single-step run
        ' that has not requested the SV step.
        If (Me.Edificio.SVAuto_2013) Then
            If Not Me.CalcoloSingoloStep OrElse (Me.CalcoloSingoloStep AndAlso Me.CalcoloSingoloStepSV) Then
                Archivi.clDati.Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_TutteLeUI(Me.Edificio, folderTemp, progettoCorrente, Nothing)
            End If
        End If

        ' The H and W states must be switched to "SENZAIMPIANTO" before the active systems are
        ' fetched below, because those lookups are filtered by these states.
        If Me.progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 OrElse Me.progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then
            If Me.progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then Me.StatoIMPIANTO_H = "SENZAIMPIANTO"
            If Me.progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then Me.StatoIMPIANTO_W = "SENZAIMPIANTO"
            Select Case CosaCalcolo
                Case ClGlobal.E_COSA_CALCOLO.DIAGNOSI
                    ' The third argument is False for diagnosis and True for every Legge90 kind.
                    Epix5_CONFIGURA_Legge90_EdificioSenzaImpianto(Me.progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013, Me.progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013, False)
                Case ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO,
                     ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE,
                     ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90, ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199
                    Epix5_CONFIGURA_Legge90_EdificioSenzaImpianto(Me.progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013, Me.progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013, True)
            End Select
        End If

        Me.SistemiImpiantistici_H = Me.Edificio.Get_SistemiImpiantistici_H_Attivi(Me.StatoIMPIANTO_H)
        Me.SistemiImpiantistici_W = Me.Edificio.Get_SistemiImpiantistici_W_Attivi(Me.StatoIMPIANTO_W)
        Me.SistemiImpiantistici_C = Me.Edificio.Get_SistemiImpiantistici_C_Attivi(Me.StatoIMPIANTO_C)

        Dim collaErrore As New List(Of String)
        ' Plant rooms that cannot be combined are reported through collaErrore rather than by an
        ' exception.
        Me.CentraliTermiche = Me.Edificio.Get_CentraliTermiche_Attive(progettoCorrente, Me.StatoIMPIANTO_H, Me.StatoIMPIANTO_W, Me.StatoIMPIANTO_C, collaErrore)

        Me.SolariTermici = Me.Edificio.Get_SolariTermici_Attivi(Me.StatoIMPIANTO)
        Me.SolariFotovoltaici = Me.Edificio.Get_SolariFotovoltaici_Attivi(Me.StatoIMPIANTO, False)
        Me.MiniEolici = Me.Edificio.Get_MiniEolici_Attivi(True, Me.StatoIMPIANTO, cl_MiniEolico.E_TIPO.Tutti)


        ' Both lists are subsets of ZoneRiscaldate, so they reflect the zones as copied from the
        ' envelope.
        Me.ZoneConACS = Me.ZoneRiscaldate.Get_Zone_conACS()
        Me.ZoneRaffrescate = Me.ZoneRiscaldate.Get_Zone_conRaffrescamento()


        If collaErrore.Count > 0 Then
            ' Each entry is split on "|": the second part names the plant room in the message, the
            ' first builds the GoToDove target.
            For Each capo As String In collaErrore
                Dim pErrore As New clErrore(
                    String.Format("La centrale {0} NON può essere combinata. Correggi", capo.Split("|"c)(1)),
                    "Generazione", True)
                pErrore.Categoria = clErrore.E_CATEGORIA.Correttore_Errore_Dichiarazione
                pErrore.GoToDove = String.Format("Centrale|{0}|{0}", capo.Split("|"c)(0))
                Me.gestioneProblematiche.Add(pErrore)
            Next
        End If

        ' Both dictionary builders run before the per-unit loop, which looks systems up in
        ' SI_H_Dict, SI_C_Dict and SI_W_Dict.
        CreaDizionari_Thread()
        CreaDizionari()
        'Legge i GENERATORI attivi e fa le liste degli ID_BOILER e ID_PDC attivi:
        Epix5_Carica_Generatori_Combustibili()
        ' Clearing the SV request means a later load in single-step mode skips the surface/volume
        ' refresh above.
        If CalcoloSingoloStep Then CalcoloSingoloStepSV = False

        ggACS = 365 ' c'è più in là, poi viene perso.. ripristino

        Dim SI_H As cl_SistemaImpiantistico_H
        Dim SI_C As cl_SistemaImpiantistico_C
        Dim SI_W As cl_SistemaImpiantistico_W
        Dim zr_o_Puntatore_si As Archivi.Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013
        Dim ui_o_si As Archivi.Edificio.clUI_OUTPUT_PerOgni_SI_2013

        'PER OGNI UNITà IMMOBILIARE
        For Each _UI As Archivi.Edificio.UnitàImmobiliare In Me.Edificio.UnitàImmobiliari

            ' Unit-level output collections are recreated on every load, so slots from a previous
            ' run are dropped; zone-level collections are not reset here.
            _UI.coll_OUT_PerOgni_SI_H_2013 = New Edificio.clUI_Collezione_OUTPUT_PerOgni_SI_2013
            _UI.coll_OUT_PerOgni_SI_W_2013 = New Edificio.clUI_Collezione_OUTPUT_PerOgni_SI_2013
            _UI.coll_OUT_PerOgni_SI_C_2013 = New Edificio.clUI_Collezione_OUTPUT_PerOgni_SI_2013

            For Each zone As Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
                If zone.GUID_UI = _UI.GUID Then
                    'riscaldamento
                    Dim collaRamif As cl_Collezione_Ramificazioni_H = zone.Get_Ramificazioni_H_Attive(Me.StatoIMPIANTO_H)

                    ' Branches are visited in ascending priority, so the position Count + 1 given
                    ' to each new zone slot follows priority: with priorities 2 and 1, the
                    ' priority-1 system gets position 1. A Nothing lookup skips the branch.
                    For Each ramif As cl_Ramificazione_H In (From x As cl_Ramificazione_H In collaRamif Order By x.NPriorita_SI_utilizzato Ascending)
                        SI_H = Me.SI_H_Dict(ramif.GUID_SI)
                        If SI_H Is Nothing Then
                            Continue For
                        End If
                        ' A zone gets at most one slot per system GUID even when several branches
                        ' use the same system.
                        If zone.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(ramif.GUID_SI) Is Nothing Then
                            zr_o_Puntatore_si = New Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013(SI_H.GUID, SI_H.Nome, zone.coll_OUT_PerOgni_SI_H_2013.Count + 1)
                            zone.coll_OUT_PerOgni_SI_H_2013.Add(zr_o_Puntatore_si)
                        End If
                        ' The unit collection also dedups across all zones of the unit and ignores
                        ' empty GUIDs; And evaluates both operands.
                        If ramif.GUID_SI <> "" And _UI.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI(ramif.GUID_SI) Is Nothing Then
                            ui_o_si = New Edificio.clUI_OUTPUT_PerOgni_SI_2013(SI_H.GUID, SI_H.Nome)
                            _UI.coll_OUT_PerOgni_SI_H_2013.Add(ui_o_si)
                        End If
                    Next
                    ' A zone served by a single heating system is marked as having no priority
                    ' ordering; the flag is never set to True here.
                    If zone.coll_OUT_PerOgni_SI_H_2013.Count = 1 Then
                        zone.boolSI_H_ConPriorita = False
                    End If

                    'raffrescamento
                    If zone.boolRaffrescamentoPresente Then
                        Dim collaRamif_C As cl_Collezione_Ramificazioni_C = zone.Get_Ramificazioni_C_Attive(Me.StatoIMPIANTO_C)
                        For Each ramif_C As cl_Ramificazione_C In (From x As cl_Ramificazione_C In collaRamif_C Order By x.NPriorita_SI_utilizzato Ascending)
                            SI_C = Me.SI_C_Dict(ramif_C.GUID_SI)
                            If SI_C Is Nothing Then
                                Continue For
                            End If
                            If zone.coll_OUT_PerOgni_SI_C_2013.FindBy_GUID_SI_H_C(ramif_C.GUID_SI) Is Nothing Then
                                zr_o_Puntatore_si = New Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013(SI_C.GUID, SI_C.Nome, zone.coll_OUT_PerOgni_SI_C_2013.Count + 1)
                                zone.coll_OUT_PerOgni_SI_C_2013.Add(zr_o_Puntatore_si)
                            End If
                            If ramif_C.GUID_SI <> "" And _UI.coll_OUT_PerOgni_SI_C_2013.FindBy_GUID_SI(ramif_C.GUID_SI) Is Nothing Then
                                ui_o_si = New Edificio.clUI_OUTPUT_PerOgni_SI_2013(SI_C.GUID, SI_C.Nome)
                                _UI.coll_OUT_PerOgni_SI_C_2013.Add(ui_o_si)
                            End If
                        Next
                    End If

                    ' This check runs even for zones without cooling; in that case the count is
                    ' unchanged from before this loop.
                    If zone.coll_OUT_PerOgni_SI_C_2013.Count = 1 Then
                        zone.boolSI_C_ConPriorita = False
                    End If

                    'acs
                    If Not zone.boolACSassente Then
                        ' DHW has one active branch per zone and gets only a unit-level slot,
                        ' added once per system GUID per unit.
                        If zone.Get_Ramificazione_W_Attiva(Me.StatoIMPIANTO_W).GUID_SI <> "" And _UI.coll_OUT_PerOgni_SI_W_2013.FindBy_GUID_SI(zone.Get_Ramificazione_W_Attiva(Me.StatoIMPIANTO_W).GUID_SI) Is Nothing Then
                            SI_W = Me.SI_W_Dict(zone.Get_Ramificazione_W_Attiva(Me.StatoIMPIANTO_W).GUID_SI)
                            ui_o_si = New Edificio.clUI_OUTPUT_PerOgni_SI_2013(SI_W.GUID, SI_W.Nome)
                            _UI.coll_OUT_PerOgni_SI_W_2013.Add(ui_o_si)
                        End If
                    End If
                End If

            Next

        Next
        ' Drops the loop's working references once all output slots exist.
        SI_H = Nothing
        SI_C = Nothing
        SI_W = Nothing
        zr_o_Puntatore_si = Nothing
        ui_o_si = Nothing

        ' Blocks until the reference thread finishes, so this method never returns while that work
        ' is still running.
        If Me.ThreadRiferimento IsNot Nothing Then
            If Me.ThreadRiferimento.IsAlive Then
                Me.ThreadRiferimento.Join() 'qui è un riferimento
            End If
        End If

        If SCRIVI_TIMING Then LogWriter.Log.WriteTiming("CaricamentoDati", False)
        Exit Sub
    End Sub
End Class
