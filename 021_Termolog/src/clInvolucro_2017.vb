' Loads the building-envelope data and runs the envelope calculation steps on top of clInvolucro.
' CaricaDaDB runs the base load and opens SQL CE connections. It hands three of them to
' RetrieveFromDB_Thread, then waits on the loader threads through the *_Recuperate_Thread flags
' before it walks heated zones, unheated zones and confining buildings and closes the connections.
' CalcolaTutto clears every output object through AzzeroDati and runs the envelope steps in a
' fixed order, stopping early when StoCalcolandoSoloBtrx is set. Most routines use On Error Resume
' Next, so a failing statement is skipped and the next steps still run.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.Edificio.clStrato_11300
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Moduli.ClGlobal
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Moduli.clOggettoFEM
Imports TERMOLOG.Archivi.Elementi
Imports System.Threading

Partial Public Class clInvolucro_2017


    Inherits clInvolucro


#Region "Dichiarazione Thread calcoli iniziali"


    ''' <summary>
    ''' Being a False constant, every "If SCRIVI_TIMING Then WriteTiming" guard in this class is
    ''' skipped, so no timing lines are written unless this is changed.
    ''' </summary>
    Private Const SCRIVI_TIMING As Boolean = False


    ''' <summary>
    ''' When True, CalcolaTutto returns right after INVOLUCRO_TrasmissioneVentilazione. Only
    ''' durations, irradiations, thermal capacity, Ba and transmission/ventilation are computed, and
    ''' INVOLUCRO_Salva is not reached.
    ''' </summary>
    Public StoCalcolandoSoloBtrx As Boolean = False


    ''' <summary>
    ''' U-limit caches keyed by string; the values are structures, so an entry read from here is a
    ''' copy and must be stored back to change it.
    ''' </summary>
    Public dictionary_ULimite_FINESTRE As New Dictionary(Of String, STRUCT_ULimite_FINESTRE)
    Public dictionary_ULimite_STRUTTURE As New Dictionary(Of String, STRUCT_ULimite_STRUTTURE)

    Public Risultati_2013 As clSalvataggio_Involucro_2013

    ''' <summary>
    ''' Each flag pairs with the thread below it: CaricaDaDB calls Join only while the flag is still
    ''' False, so the thread object must exist by then.
    ''' </summary>
    Private ZR_Recuperate_Thread As Boolean = False
    Private ThreadZR As Thread
    Private ZNON_Recuperate_Thread As Boolean = False
    Private ThreadZNON As Thread
    Private EdCONF_Recuperate_Thread As Boolean = False
    Private ThreadEdCONF As Thread

    ''' <summary>
    ''' PulisciMemoria joins this thread before dropping it; it is the only loader thread waited on
    ''' there.
    ''' </summary>
    Private Strutture_Caricate_Thread As Boolean = False
    Private ThreadStrutture As Thread

    ''' <summary>
    ''' The thread and its area dictionary are released together in PulisciMemoria.
    ''' </summary>
    Private AreaUI_Calcolate_Thread As Boolean = False
    Private ThreadAreaUI As Thread
    Private dict_AreaUI_Thread As Dictionary(Of String, Double)

    Private Ombreggiatura_Calcolata_Thread As Boolean = False
    Private ThreadOmbreggiatura As Thread

    ''' <summary>
    ''' The thread and both of its dictionaries, the humidification one and the dehumidification
    ''' one, are released together in PulisciMemoria.
    ''' </summary>
    Private Qve_bve1_Calcolate_Thread As Boolean = False
    Private ThreadQve_bve1 As Thread
    Private dict_Qve_bve1_UM_Thread As Dictionary(Of String, Double)
    Private dict_Qve_bve1_DEUM_Thread As Dictionary(Of String, Double)


#End Region


#Region "CambiaCalcolo_Ggl_Edificio_di_Riferimento"


    ''' <summary>
    ''' True only in the three reference-building modes and only for a FINESTRA whose gamma lies
    ''' between -90 and 90. For example, gamma 45 gives True, gamma 120 gives False, and
    ''' STATO_DI_FATTO always gives False. disp is read only in the reference-building branch.
    ''' </summary>
    Protected ReadOnly Property CambiaCalcolo_Ggl_Edificio_di_Riferimento(ByVal disp As clDispersione_11300) As Boolean
        Get
            Select Case CosaCalcolo
                Case E_COSA_CALCOLO.Legge90_STATO_DI_FATTO
                    Return False
                Case E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90, E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE
                    Select Case disp.tipoStrutt
                        Case E_TIPO_STRUTTURA.FINESTRA
                            Select Case disp.gamma
                                Case -90 To 0
                                    Return True
                                Case 0 To 90
                                    Return True
                                Case Else
                                    Return False
                            End Select
                    End Select
                    Return False
                Case Else
                    Return False
            End Select
        End Get
    End Property


#End Region


#Region "Costruttore"


    ''' <summary>
    ''' Passes every argument unchanged to clInvolucro; no extra state is set here.
    ''' </summary>
    Public Sub New(ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _progettoCorrente As clProgetto, ByVal _folderTemp As String, ByVal _GUID As String, ByVal _QuantoCalcolo As E_QUANTO_CALCOLO, ByVal _CosaCalcolo As E_COSA_CALCOLO, ByVal _CosaCalcoloInvolucro As E_COME_CALCOLO_INVOLUCRO)
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _GUID, _QuantoCalcolo, _CosaCalcolo, _CosaCalcoloInvolucro)
    End Sub


#End Region


#Region "Carica da DB"


    ''' <summary>
    ''' Order matters here: base load, then climate data for the chosen comune, then the joins on
    ''' the loader threads, the per-zone setup and the closing of connections, and last the
    ''' dictionaries.
    ''' </summary>
    Protected Overrides Sub CaricaDaDB()


        ' With this in force, a failed connection or lookup leaves its variable as it was and the
        ' load carries on.
        On Error Resume Next

        MyBase.CaricaDaDB()

        ' Runs after the base load and before any connection of this method is opened.
        Archivi.Elementi.clCollezionePavimenti.IniettaU(nomeDB_RELAZIONE)

        Dim cn_Relazione As System.Data.SqlServerCe.SqlCeConnection = Nothing
        clHelperDBSqlCE.ApriConnessione(cn_Relazione, nomeDB_RELAZIONE, False)

        Dim cn_Archivio As System.Data.SqlServerCe.SqlCeConnection = Nothing
        ' The archive database is opened only when the comune is forced to Torino or Trento, and
        ' it is closed under the same condition below.
        If StoCalcolandoConComuneTORINO Or StoCalcolandoConComuneTRENTO Then
            clHelperDBSqlCE.ApriConnessione(cn_Archivio, nomeDB_ARCHIVIO, False)
        End If

        ' Three separate connections to the relation database go to RetrieveFromDB_Thread and stay
        ' open until the joins further down.
        Dim cn_Risultati_INV As System.Data.SqlServerCe.SqlCeConnection = Nothing
        clHelperDBSqlCE.ApriConnessione(cn_Risultati_INV, nomeDB_RELAZIONE, False)

        Dim cn_Risultati_UMDEUM As System.Data.SqlServerCe.SqlCeConnection = Nothing
        clHelperDBSqlCE.ApriConnessione(cn_Risultati_UMDEUM, nomeDB_RELAZIONE, False)

        Dim cn_Risultati_CONSIP As System.Data.SqlServerCe.SqlCeConnection = Nothing
        clHelperDBSqlCE.ApriConnessione(cn_Risultati_CONSIP, nomeDB_RELAZIONE, False)

        RetrieveFromDB_Thread(cn_Risultati_INV, cn_Risultati_UMDEUM, cn_Risultati_CONSIP)


        ' The Torino/Trento flags override the project's own comune; p_Comune then chooses where
        ' the climate data comes from.
        If StoCalcolandoConComuneTORINO Then
            p_Comune = "Torino"
        ElseIf StoCalcolandoConComuneTRENTO Then
            p_Comune = "Trento"
        Else
            p_Comune = progettoCorrente.Comune
        End If


        ' This updates progettoCorrente.istanzaComune, which is why the ID and region are read
        ' only after it.
        If StoCalcolandoConComuneTORINO Or StoCalcolandoConComuneTRENTO Then
            Archivi.clDati.Aggiorna_ProgettoCorrente_Comune_DatiClimaticiCalcolo(p_Comune, cn_Archivio, progettoCorrente)
        Else
            Archivi.clDati.Aggiorna_ProgettoCorrente_Comune_DatiClimaticiCalcolo(p_Comune, cn_Relazione, progettoCorrente)
        End If

        p_idComune = progettoCorrente.istanzaComune.ID
        p_idRegione = progettoCorrente.istanzaComune.IDRegione


        'Rielaborazione giorni (Necessari per INPUT)
        Dim i As Integer
        ' Fills each month with its calendar day count for 2010, a non-leap year. i = 1 gives
        ' DaysInMonth(2010, 2) = 28.
        For i = 0 To 11
            prog.ggMeseRiscaldamento(i) = Date.DaysInMonth(2010, i + 1)
        Next


        'Carica Valvole di Regolazione
        Dim valvole As clValvoleRegolazione = Nothing
        ' The valve file is loaded only when a file name is set; the loop below checks the same
        ' condition before using valvole.
        If CONFRONTA_fileValvoleRegolazione Is Nothing OrElse CONFRONTA_fileValvoleRegolazione = "" Then
        Else
            valvole = New clValvoleRegolazione
            valvole.Carica(CONFRONTA_fileValvoleRegolazione)
        End If

        Dim outZNR_Serra As New clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare
        Dim OUT_INV_PerOgni_EdificioConfinante As clZR_OUTPUT_INV_PerOgni_EdificioConfinante


        ' The heated-zone list is read only after its loader thread has finished or has flagged
        ' itself done.
        If ZR_Recuperate_Thread = False Then ThreadZR.Join()
        For Each zoneRiscaldate_INV_corrente In ZoneRiscaldate_INV
            If CONFRONTA_fileValvoleRegolazione Is Nothing OrElse CONFRONTA_fileValvoleRegolazione = "" Then
            Else
                For Z = 0 To zoneRiscaldate_INV_corrente.Ramificazioni_H.Count - 1
                    Dim SI As cl_SistemaImpiantistico = Edificio.SistemiImpiantistici_H.Find(zoneRiscaldate_INV_corrente.Ramificazioni_H(Z).GUID_SI)
                    ' Only branches whose system is hydronic get a regulation valve; other
                    ' branches are left unchanged.
                    If Not SI.IsIdronico() Then Continue For
                    zoneRiscaldate_INV_corrente.Ramificazioni_H(Z).SettaValvolaRegolazione(valvole)
                Next
            End If

            If zoneRiscaldate_INV_corrente.boolIlluminazionePresente_DiZona Then
                For L = 0 To zoneRiscaldate_INV_corrente.collLocali.Count - 1

                    With zoneRiscaldate_INV_corrente.collLocali(L)

                        ' Each local gets its own clone of the zone lighting input, so the
                        ' per-local power and faPersonale set below don't touch the zone's object.
                        .inpILL = zoneRiscaldate_INV_corrente.Illuminazione.Clone

                        ' The zone's power is split by floor area share. For example, 1000 W on a
                        ' 200 m² zone gives a 50 m² local 1000 × 50 / 200 = 250 W. With zero zone
                        ' area the division is skipped and the cloned power stays.
                        If (zoneRiscaldate_INV_corrente.SupUtile > 0) Then
                            .inpILL.PotenzaTotaleIlluminazioneArtificiale = zoneRiscaldate_INV_corrente.PotenzaTotaleIlluminazioneArtificiale * .SUtile / zoneRiscaldate_INV_corrente.SupUtile
                        End If
                        ' faPersonale comes from the zone classification and the local's ambient
                        ' type unless the user chose to set it by hand.
                        If zoneRiscaldate_INV_corrente.Illuminazione.impostafaPersonale = False Then
                            .inpILL.faPersonale = cl_INPUT_Illuminazione.function_Fa(zoneRiscaldate_INV_corrente.Classificazione, zoneRiscaldate_INV_corrente.SubClassificazione, .cmbTipologiaAmbiente)
                        Else
                            .inpILL.faPersonale = zoneRiscaldate_INV_corrente.Illuminazione.faPersonale
                        End If
                    End With
                Next
            End If

            'Recupera risultati Zone Non Riscaldate e Serre Solari
            zoneRiscaldate_INV_corrente.coll_OUT_INV_PerOgni_ZNR_SerraSolare = New clZR_Collezione_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare
            ' Each heated zone gets a new collection with one empty output entry per unheated zone
            ' or sunspace, keyed by its Id and Descrizione; Azzera_ZoneRiscaldate_Locali later
            ' resets these entries.
            If ZNON_Recuperate_Thread = False Then ThreadZNON.Join()
            For Each zonaNonRiscaldataSerra_INV In ZoneNON_e_SerreSolari_INV
                outZNR_Serra = New clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare(zonaNonRiscaldataSerra_INV.Id, zonaNonRiscaldataSerra_INV.Descrizione)
                zoneRiscaldate_INV_corrente.coll_OUT_INV_PerOgni_ZNR_SerraSolare.Add(outZNR_Serra)
            Next

            'Recupera Risultati Zone confinanti 
            zoneRiscaldate_INV_corrente.coll_OUT_INV_PerOgni_EdificioConfinante_2013 = New clZR_Collezione_OUTPUT_INV_PerOgni_EdificioConfinante
            ' Each heated zone likewise gets one output entry per confining building.
            If EdCONF_Recuperate_Thread = False Then ThreadEdCONF.Join()
            For Each zonaEDCONF_INV_ In EdificiConfinanti_INV
                OUT_INV_PerOgni_EdificioConfinante = New clZR_OUTPUT_INV_PerOgni_EdificioConfinante(zonaEDCONF_INV_.Id, zonaEDCONF_INV_.Descrizione)
                zoneRiscaldate_INV_corrente.coll_OUT_INV_PerOgni_EdificioConfinante_2013.Add(OUT_INV_PerOgni_EdificioConfinante)
            Next
        Next
        ' These repeat the joins from inside the loop, so both threads are waited on even when
        ' there are no heated zones and the loop body never runs.
        If ZNON_Recuperate_Thread = False Then ThreadZNON.Join()
        If EdCONF_Recuperate_Thread = False Then ThreadEdCONF.Join()
        valvole = Nothing
        outZNR_Serra = Nothing
        OUT_INV_PerOgni_EdificioConfinante = Nothing

        ' The totals are taken from the heated-zone collection only after all zones are loaded.
        SuperficieNetta = ZoneRiscaldate_INV.SuperficieNetta
        VolumeLordo = ZoneRiscaldate_INV.VolumeLordo


        ' The connections are closed only after the loading threads were joined above.
        clHelperDBSqlCE.ChiudiDB(cn_Relazione)
        cn_Relazione = Nothing

        clHelperDBSqlCE.ChiudiDB(cn_Risultati_INV)
        cn_Risultati_INV = Nothing
        clHelperDBSqlCE.ChiudiDB(cn_Risultati_UMDEUM)
        cn_Risultati_UMDEUM = Nothing
        clHelperDBSqlCE.ChiudiDB(cn_Risultati_CONSIP)
        cn_Risultati_CONSIP = Nothing

        If StoCalcolandoConComuneTORINO Or StoCalcolandoConComuneTRENTO Then
            clHelperDBSqlCE.ChiudiDB(cn_Archivio)
            cn_Archivio = Nothing
        End If


        ' The dictionaries are built after every connection of this method is closed.
        CreaDizionari_Thread() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("CaricaDaDB", SCRIVI_TIMING)
    End Sub


#End Region


#Region "Calcola Tutto"


    ''' <summary>
    ''' Each step below depends on the ones before it having run in this order; because of On Error
    ''' Resume Next, a failing step does not stop the later ones.
    ''' </summary>
    Protected Overrides Sub CalcolaTutto()


        On Error Resume Next

        MyBase.CalcolaTutto()
        ' The progress bar range is set to 15 before the steps start.
        If MostraStato = True Then
            Me.progressBar.maximum = 15
            Me.progressBar.value = 0
        End If

        AzzeroDati() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("AzzeroDati", SCRIVI_TIMING)

        INVOLUCRO_Durate_Riscaldamento_Raffrescamento() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("Durate", SCRIVI_TIMING)
        INVOLUCRO_Irradiazioni() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("Irradiazioni", SCRIVI_TIMING)
        INVOLUCRO_CapacitaTermica() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("Capacità termica", SCRIVI_TIMING)
        INVOLUCRO_Ba_EdificiConfinantiRiscaldati() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("Ba", SCRIVI_TIMING)
        INVOLUCRO_TrasmissioneVentilazione() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("Trasmissione", SCRIVI_TIMING)

        ' Early exit for the Btrx-only mode: the remaining steps, including saving, are skipped.
        If StoCalcolandoSoloBtrx = True Then Exit Sub

        INVOLUCRO_Temperatura_AriaEsterna_Temperatura_ApparenteCielo() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("Temperatura aria", SCRIVI_TIMING)
        INVOLUCRO_Ombreggiamenti() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("Ombreggiamenti", SCRIVI_TIMING)
        INVOLUCRO_Stagione_ValoriFinali() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("Valori Finali", SCRIVI_TIMING)
        INVOLUCRO_Intermittenza() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("Intermittenza", SCRIVI_TIMING)
        INVOLUCRO_ACS() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("W", SCRIVI_TIMING)
        INVOLUCRO_Umidificazione_Deumidificazione() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("Umidificazione", SCRIVI_TIMING)
        INVOLUCRO_GestioneProblematiche() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("Gestione Problematiche", SCRIVI_TIMING)
        INVOLUCRO_Risultati() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("Risultati", SCRIVI_TIMING)
        INVOLUCRO_Temperatura_MediaMensile_Interna() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("Medie", SCRIVI_TIMING)
        INVOLUCRO_Salva() : If SCRIVI_TIMING Then Strumenti.LogWriter.Log.WriteTiming("Salva", SCRIVI_TIMING)


    End Sub

#End Region


#Region "Pulisci Memoria"


    ''' <summary>
    ''' Only ThreadStrutture is joined; the other threads just lose their reference, which does not
    ''' stop a running thread.
    ''' </summary>
    Protected Overrides Sub PulisciMemoria()

        MyBase.PulisciMemoria()
        If Not ThreadZR Is Nothing Then ThreadZR = Nothing
        If Not ThreadZNON Is Nothing Then ThreadZNON = Nothing
        If Not ThreadEdCONF Is Nothing Then ThreadEdCONF = Nothing

        If Not ThreadStrutture Is Nothing Then
            ThreadStrutture.Join() : ThreadStrutture = Nothing
        End If

        If Not ThreadAreaUI Is Nothing Then
            ThreadAreaUI = Nothing : dict_AreaUI_Thread = Nothing
        End If

        If Not ThreadOmbreggiatura Is Nothing Then ThreadOmbreggiatura = Nothing
        If Not ThreadQve_bve1 Is Nothing Then
            ThreadQve_bve1 = Nothing : dict_Qve_bve1_UM_Thread = Nothing : dict_Qve_bve1_DEUM_Thread = Nothing
        End If
    End Sub


#End Region


#Region "AzzeroDati"


    ''' <summary>
    ''' Unheated zones and confining buildings are cleared first, then heated zones and locals, then
    ''' the building-wide totals, so each calculation starts from zeroed outputs.
    ''' </summary>
    Private Sub AzzeroDati()
        On Error Resume Next
        Azzera_ZoneNonRiscaldate_Serre_EdificiConfinanti()
        Azzera_ZoneRiscaldate_Locali()
        Azzera_Sommatorie_Involucro()
    End Sub


#End Region


#Region "AzzeroDati - Azzera Per Ogni"


    ''' <summary>
    ''' Clears the five building-level result holders: general, H, W, C and
    ''' humidification/dehumidification.
    ''' </summary>
    Private Sub Azzera_Sommatorie_Involucro()

        On Error Resume Next

        outINV.Azzero()
        outINV_H.Azzero()
        outINV_W.Azzero()
        outINV_C.Azzero()
        outINV_UmDeum.Azzero()
    End Sub

    ''' <summary>
    ''' Unheated zones, sunspaces and confining buildings each carry both kinds of output, plus one
    ''' output per dispersion, and all of them are cleared.
    ''' </summary>
    Private Sub Azzera_ZoneNonRiscaldate_Serre_EdificiConfinanti()
        On Error Resume Next

        For Each zonaNonRiscaldataSerra_INV In ZoneNON_e_SerreSolari_INV
            zonaNonRiscaldataSerra_INV.outINV_ZNR_Serra.Azzero()
            zonaNonRiscaldataSerra_INV.outINV_ED_CONF.Azzero()
            For Each disp In zonaNonRiscaldataSerra_INV.collDispersioni
                disp.OutINV.Azzero()
            Next
        Next
        For Each edCo In EdificiConfinanti_INV
            edCo.outINV_ZNR_Serra.Azzero()
            edCo.outINV_ED_CONF.Azzero()
            For Each disp In edCo.collDispersioni
                disp.OutINV.Azzero()
            Next
        Next
    End Sub

    ''' <summary>
    ''' Besides locals and their dispersions, this also clears the per-unheated-zone and
    ''' per-confining-building entries made in CaricaDaDB, and the zone's durations, UMDEUM and
    ''' CONSIP outputs.
    ''' </summary>
    Private Sub Azzera_ZoneRiscaldate_Locali()

        On Error Resume Next
        For Each zr In ZoneRiscaldate_INV
            For Each lc In zr.collLocali
                lc.outINV.Azzero()
                For Each disp In lc.collDispersioni
                    disp.OutINV.Azzero()
                Next
            Next
            For Each zrserra In zr.coll_OUT_INV_PerOgni_ZNR_SerraSolare
                zrserra.Azzero()
            Next
            For Each edCo In zr.coll_OUT_INV_PerOgni_EdificioConfinante_2013
                edCo.Azzero()
            Next
            zr.outINV.Azzero()
            zr.outDURATE_2013.Azzero()
            zr.outINV_UMDEUM.Azzero()
            zr.outINV_CONSIP.Azzero()
        Next
    End Sub


#End Region


#Region "INVOLUCRO_Calcoli_Durate"


    ''' <summary>
    ''' Converts the project's monthly heating and cooling day counts into durations and writes the
    ''' values to a text log.
    ''' </summary>
    Private Sub INVOLUCRO_Durate_Riscaldamento_Raffrescamento()

        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_giorni_e_durate_involu)

        Dim s As New System.Text.StringBuilder()

        ' 86400 seconds per day divided by one million; a 31-day month gives 31 × 0.0864 = 2.6784.
        Dim _24_unoSUKsec As Double = 0.0864


        For m As Short = 0 To 11

            Durata_RAFFRESCAMENTO(m) = progettoCorrente.ggMeseRaffrescamento(m) * _24_unoSUKsec
            Durata_RISCALDAMENTO(m) = progettoCorrente.ggMeseRiscaldamento(m) * _24_unoSUKsec
            ' Ventilation uses the heating day count, so its duration always equals the heating
            ' duration.
            Durata_VENTILAZIONE(m) = progettoCorrente.ggMeseRiscaldamento(m) * _24_unoSUKsec


            ' m is zero-based, so MonthName gets m + 1.
            s.Append("Mese: ") : s.AppendLine(MonthName(m + 1))
            s.Append("ggMeseRiscaldamento: ") : s.AppendLine(progettoCorrente.ggMeseRiscaldamento(m))
            s.Append("ggMeseRaffrescamento: ") : s.AppendLine(progettoCorrente.ggMeseRaffrescamento(m))

            s.Append("Durata raffrescamento: ") : s.AppendLine(Me.Durata_RAFFRESCAMENTO(m))
            s.Append("Durata riscaldamento: ") : s.AppendLine(Me.Durata_RISCALDAMENTO(m))
            s.Append("Durata ventilazione: ") : s.AppendLine(Me.Durata_VENTILAZIONE(m))

            s.AppendLine(String.Empty)
        Next

        swrScriviTXT("Durate_Riscaldamento_Raffrescamento", s.ToString)
        s.Clear() : s = Nothing
    End Sub


#End Region


#Region "INVOLUCRO_Calcoli_Irradiazione_per Beta e Gamma"


    ''' <summary>
    ''' Writes the monthly irradiation for each dispersion of heated-zone locals and of unheated
    ''' zones and sunspaces. Dispersions of confining buildings are not visited here.
    ''' </summary>
    Private Sub INVOLUCRO_Irradiazioni()


        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_irradianza_per_beta_e_)

        Dim s As New System.Text.StringBuilder()

        Dim comuneCorrente As New Archivi.Elementi.Comune
        ' The latitude comes from the record found by the province name of the project's comune,
        ' not from the comune itself.
        comuneCorrente.RetrieveFromDb(Archivi.clDati.Da_Sigla_A_NomeProvincia(progettoCorrente.istanzaComune.Provincia), Strumenti.Programma.Nome_db, Nothing)

        Dim LatituidneSessagesimale As Double = comuneCorrente.Latitudine_sessagesimale
        comuneCorrente = Nothing

        s.Append("Latitudine sessagesimale utilizzata [della provincia del Comune di ubicazione]: ") : s.AppendLine(LatituidneSessagesimale)
        s.AppendLine(String.Empty)

        ' The yearly horizontal-plane text for Rome goes into the log before the per-dispersion
        ' results.
        s.AppendLine(INVOLUCRO_Media_Annuale_Su_Piano_Orizzontale_ROMA())

        s.AppendLine("Calcolo IRRADIAZIONE MENSILE PER BETA e GAMMA")



        For Each zr In ZoneRiscaldate_INV
            For Each l In zr.collLocali
                For Each d In l.collDispersioni
                    s.AppendLine(INVOLUCRO_Irradiazione_Mese_per_beta_gamma(LatituidneSessagesimale, d))
                Next
            Next
        Next


        For Each znr In ZoneNON_e_SerreSolari_INV
            For Each d In znr.collDispersioni
                s.AppendLine(INVOLUCRO_Irradiazione_Mese_per_beta_gamma(LatituidneSessagesimale, d))
            Next
        Next


        swrScriviTXT("Irradiazioni", s.ToString)
        s.Clear()

        s = Nothing
    End Sub

#End Region

End Class


Partial Public Class clInvolucro_2017

#Region "STRUCT_ULimite"


    ''' <summary>
    ''' Being a Structure, a copy read from dictionary_ULimite_FINESTRE shares the layer list by
    ''' reference but not the numeric fields; changes to the numbers must be written back into the
    ''' dictionary.
    ''' </summary>
    Public Structure STRUCT_ULimite_FINESTRE

        Public listaStratiOpaco_Reset As List(Of Archivi.Edificio.clStrato_11300)
        Public R_TOT_opaco_Iniziale As Double
        ' the cached U limit of the windows facing Verso (clInvolucro_2017.Funzioni fills and reads them)
        Public Verso As ClGlobal.E_VERSO
        Public ULimite As Double

    End Structure


    ''' <summary>
    ''' Same copy rules as the window structure; this one is stored in dictionary_ULimite_STRUTTURE
    ''' and keeps cp_Attuale in place of an initial resistance.
    ''' </summary>
    Public Structure STRUCT_ULimite_STRUTTURE

        Public listaStratiOpaco_Reset As List(Of Archivi.Edificio.clStrato_11300)
        Public cp_Attuale As Double
        ' the cached U limit of the structures of CategoriaStruttura facing Verso (clInvolucro_2017.Funzioni)
        Public CategoriaStruttura As Archivi.ULimiteStruttura.Enum_CategoriaStruttura
        Public Verso As ClGlobal.E_VERSO
        Public ULimite As Double

    End Structure


#End Region

End Class
