' Builds, on background threads, the caches that the envelope calculation reads: structures loaded
' from the database (ground floors, precalculated, windows, opaque), their sfasamento
' calculations, per-zone UI areas, shading factors, and humidification and dehumidification
' outdoor flows. CreaDizionari_Thread resets each completion flag, empties or replaces the caches
' and then starts one thread per job. Each thread sets its flag only as its last step, after
' filling its dictionaries. The dict_* accessors and Qve_bve1 join the relevant thread while its
' flag is False, so readers block until the data is ready. The structure accessors then build any
' missing entry on demand. The loader, area and flow threads check StopThread between zones and
' end early without setting their flag.
Option Strict Off
Option Explicit On

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

Partial Public Class clInvolucro_2017
    Inherits clInvolucro

    Private Sub CreaDizionari_Thread()
        ' With On Error Resume Next, a failing statement is skipped and the remaining threads are
        ' still started.
        On Error Resume Next

        ' The flag goes False before the caches are emptied, so any accessor called during the
        ' reload joins the loader instead of reading half-filled dictionaries.
        Strutture_Caricate_Thread = False
        ' Each earlier run is aborted and awaited before the caches are cleared, so it stops adding
        ' entries to the dictionaries that are cleared or replaced.
        If ThreadStrutture IsNot Nothing Then ThreadStrutture.Abort() : ThreadStrutture.Join()
        dictionarySTRUTTURE_VERSO_TERRENO.Clear()
        dictionaryPRECALCOLATE.Clear()
        dictionaryFINESTRE.Clear()
        dictionaryCALCOLO_SFASAMENTO.Clear()

        ' The structure loader runs at the same time as the area, shading and flow jobs started
        ' below.
        ThreadStrutture = New Threading.Thread(AddressOf Me.CaricaStruttura_Thread)
        ThreadStrutture.Start()

        AreaUI_Calcolate_Thread = False
        ' The area cache gets a new empty instance before its filler starts, so a new run starts
        ' with no keys.
        dict_AreaUI_Thread = New Generic.Dictionary(Of String, Double)
        If ThreadAreaUI IsNot Nothing Then ThreadAreaUI.Abort()
        ThreadAreaUI = New Threading.Thread(AddressOf Me.CalcolaAreaUI_Thread)
        ThreadAreaUI.Start()

        ' No cache is reset here for shading; its dictionary is built entirely by the new thread.
        Ombreggiatura_Calcolata_Thread = False
        If ThreadOmbreggiatura IsNot Nothing Then ThreadOmbreggiatura.Abort()
        ThreadOmbreggiatura = New Threading.Thread(AddressOf Me.CalcolaOmbreggiatura_Thread)
        ThreadOmbreggiatura.Start()

        Qve_bve1_Calcolate_Thread = False
        ' Both flow caches are replaced together, because the filler adds each zone to both in the
        ' same step.
        dict_Qve_bve1_UM_Thread = New Generic.Dictionary(Of String, Double)
        dict_Qve_bve1_DEUM_Thread = New Generic.Dictionary(Of String, Double)
        If ThreadQve_bve1 IsNot Nothing Then ThreadQve_bve1.Abort()
        ThreadQve_bve1 = New Threading.Thread(AddressOf Me.CalcolaQve_bve1_Thread)
        ThreadQve_bve1.Start()

    End Sub

    ''' <summary>
    ''' Returns the ground-floor structure for id from the loader's cache. CreaDizionari_Thread must
    ''' have run first, because ThreadStrutture is joined without a null check.
    ''' </summary>
    Protected ReadOnly Property dict_STRUTTURE_VERSO_TERRENO(ByVal id As Integer) As Pavimento
        Get
            ' Join happens whenever the load is unfinished, so the dictionary is never read while
            ' the loader is still writing to it.
            If Not Strutture_Caricate_Thread Then
                ThreadStrutture.Join()
            End If
            ' After a completed load, a missing id is read on its own, without the loader's shared
            ' connection, and cached so later calls hit the dictionary. If the loader stopped
            ' early, the flag is still False, nothing is built, and the lookup below runs on
            ' whatever the loader had added.
            If Strutture_Caricate_Thread AndAlso (Not dictionarySTRUTTURE_VERSO_TERRENO.ContainsKey(id)) Then
                'se qualcosa è andato storto (oppure perchè la struttura si può trovare anche negli scenari successivi) ricreo il sast
                Dim sast_singolo As New Pavimento(progettoCorrente, FolderTemp)
                sast_singolo.RetrieveFromId(id)
                dictionarySTRUTTURE_VERSO_TERRENO.Add(id, sast_singolo)
            End If
            Return dictionarySTRUTTURE_VERSO_TERRENO(id)
        End Get
    End Property


    ''' <summary>
    ''' Uses the same wait-then-fallback pattern as dict_STRUTTURE_VERSO_TERRENO, for precalculated
    ''' structures read from nomeDB_RELAZIONE.
    ''' </summary>
    Protected ReadOnly Property dict_PRECALCOLATE(ByVal id As Integer) As Precalcolata
        Get
            If Not Strutture_Caricate_Thread Then
                ThreadStrutture.Join()
            End If
            If Strutture_Caricate_Thread AndAlso (Not dictionaryPRECALCOLATE.ContainsKey(id)) Then
                'se qualcosa è andato storto (oppure perchè la struttura si può trovare anche negli scenari successivi) ricreo il sast
                Dim sast_singolo As New Precalcolata(progettoCorrente, FolderTemp)
                sast_singolo.RetrieveFromId(nomeDB_RELAZIONE, id)
                dictionaryPRECALCOLATE.Add(id, sast_singolo)
            End If
            Return dictionaryPRECALCOLATE(id)
        End Get
    End Property


    ''' <summary>
    ''' A window built on demand gets the same scenario replacements as in the loader before it is
    ''' cached, so the window looks the same whichever path created it.
    ''' </summary>
    Protected ReadOnly Property dict_FINESTRE(ByVal id As Integer) As Finestra
        Get
            If Not Strutture_Caricate_Thread Then
                ThreadStrutture.Join()
            End If
            If Strutture_Caricate_Thread AndAlso (Not dictionaryFINESTRE.ContainsKey(id)) Then
                'se qualcosa è andato storto (oppure perchè la struttura si può trovare anche negli scenari successivi) ricreo il sast
                Dim sast_singolo As New Finestra(nomeDB_RELAZIONE, progettoCorrente, FolderTemp)
                sast_singolo.RetrieveFromId(nomeDB_RELAZIONE, id)
                'in caso di confronti con Scenari successivi
                If StoCalcolandoScenario_Migliorato AndAlso (CONFRONTA_PellicoleSolari IsNot Nothing) Then
                    If CONFRONTA_PellicoleSolari.ContainsKey(sast_singolo.GUID) Then
                        Call CONFRONTA_PellicoleSolari(sast_singolo.GUID).ApplicaSostituzione(sast_singolo)
                    ElseIf CONFRONTA_PellicoleSolari.ContainsKey("") Then
                        Call CONFRONTA_PellicoleSolari("").ApplicaSostituzione(sast_singolo)
                    End If
                End If
                'in caso di confronti con Scenari successivi
                If StoCalcolandoScenario_Migliorato AndAlso (CONFRONTA_Schermatura IsNot Nothing) Then
                    If CONFRONTA_Schermatura.ContainsKey(sast_singolo.GUID) Then
                        Call CONFRONTA_Schermatura(sast_singolo.GUID).ApplicaSostituzione(sast_singolo)
                    ElseIf CONFRONTA_Schermatura.ContainsKey("") Then
                        Call CONFRONTA_Schermatura("").ApplicaSostituzione(sast_singolo)
                    End If
                End If
                'in caso di confronti con Scenari successivi
                If StoCalcolandoScenario_Migliorato AndAlso (CONFRONTA_Chiusura IsNot Nothing) Then
                    If CONFRONTA_Chiusura.ContainsKey(sast_singolo.GUID) Then
                        Call CONFRONTA_Chiusura(sast_singolo.GUID).ApplicaSostituzione(sast_singolo)
                    ElseIf CONFRONTA_Chiusura.ContainsKey("") Then
                        Call CONFRONTA_Chiusura("").ApplicaSostituzione(sast_singolo)
                    End If
                End If
                dictionaryFINESTRE.Add(id, sast_singolo)
            End If
            Return dictionaryFINESTRE(id)
        End Get
    End Property
    '---------------------------------------------

    Protected ReadOnly Property dict_OPACHE(ByVal id As Integer) As Opaca
        Get
            If Not Strutture_Caricate_Thread Then
                ThreadStrutture.Join()
            End If
            ' Uses the same wait-then-fallback pattern for opaque structures; the fallback reads
            ' without the loader's connection.
            If Strutture_Caricate_Thread AndAlso (Not dictionaryOPACHE.ContainsKey(id)) Then
                'se qualcosa è andato storto (oppure perchè la struttura si può trovare anche negli scenari successivi) ricreo il sast
                Dim sast_singolo As New Opaca(progettoCorrente, FolderTemp)
                sast_singolo.RetrieveFromId(nomeDB_RELAZIONE, id, False)
                dictionaryOPACHE.Add(id, sast_singolo)
            End If
            Return dictionaryOPACHE(id)

        End Get
    End Property
    '---------------------------------------------

    Private ReadOnly Property dict_CALCOLO_SFASAMENTO(ByVal id As Integer) As Sfasamento.Sfasamento_Calcolo
        Get
            If Not Strutture_Caricate_Thread Then
                ThreadStrutture.Join()
            End If
            ' A missing sfasamento is computed synchronously on the caller's thread with
            ' Calcola(24). Caching it makes every later call for this id return the same object.
            If Strutture_Caricate_Thread AndAlso (Not dictionaryCALCOLO_SFASAMENTO.ContainsKey(id)) Then
                'se qualcosa è andato storto (oppure perchè la struttura si può trovare anche negli scenari successivi) ricreo il Calcolo sfasamento
                Dim Calcolo As New Sfasamento.Sfasamento_Calcolo(id, 0, nomeDB_RELAZIONE, "N", progettoCorrente, FolderTemp)
                Calcolo.Calcola(24)
                'PER SICUREZZA LO AGGIUNGO AL DICTIONARY "CALCOLO SFASAMENTO"
                dictionaryCALCOLO_SFASAMENTO.Add(id, Calcolo)
            End If
            Return dictionaryCALCOLO_SFASAMENTO(id)
        End Get
    End Property
    '---------------------------------------------

    Private Sub CaricaStruttura_Thread()
        ' A failed retrieval does not stop the loop: the next statement runs, so the object is
        ' still added to its dictionary with whatever it managed to read.
        On Error Resume Next


        ' This one connection is passed to every RetrieveFromId and Sfasamento constructor in both
        ' loops, and it is closed on each exit path (StopThread or normal end). The accessor
        ' fallbacks do not receive it.
        Dim cnStrutture As System.Data.SqlServerCe.SqlCeConnection = Nothing
        Call clHelperDBSqlCE.ApriConnessione(cnStrutture, nomeDB_RELAZIONE, False)

        For Each zr In ZoneRiscaldate_INV
            For Each locale As clLocale_11300 In zr.collLocali
                For Each disp As clDispersione_11300 In locale.collDispersioni

                    ' id_struttura is the key used for the sfasamento step below; it starts as the
                    ' dispersion's structure and only the ground-floor case changes it.
                    Dim id_struttura As Integer = disp.IDStruttura


                    Select Case disp.tipoStrutt
                        Case E_TIPO_STRUTTURA.STRU_VS_TERRENO
                            ' Ground floors get no sfasamento under their own id. The key is
                            ' cleared and, the first time the floor is seen, replaced by the id of
                            ' the ground-contact opaque structure whose name matches
                            ' PavimentoControterra ignoring case. Example: floor 7 naming "Solaio
                            ' A", matched to opaque id 12, gives a sfasamento cached under 12. A
                            ' later dispersion on floor 7 finds the floor already cached, keeps 0
                            ' and computes nothing. No match also leaves 0.
                            id_struttura = 0
                            'se qualcosa è andato storto (oppure perchè la struttura si può trovare anche negli scenari successivi) ricreo lo pvst
                            If Not dictionarySTRUTTURE_VERSO_TERRENO.ContainsKey(disp.IDStruttura) Then
                                Dim pav As New Pavimento(progettoCorrente, FolderTemp)
                                pav.RetrieveFromId(disp.IDStruttura, cnStrutture)
                                dictionarySTRUTTURE_VERSO_TERRENO.Add(disp.IDStruttura, pav)

                                '  CalcoloSfasamento
                                For Each struttura In progettoCorrente.IstanzaProprieta.gb_Strutture.Where(Function(x) x.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA AndAlso (x.TipoOpaca = E_TIPO_OPACA.Contro_Terra OrElse x.TipoOpaca = E_TIPO_OPACA.Contro_Terra))
                                    If struttura.Nome.ToLower = pav.PavimentoControterra.ToLower Then
                                        id_struttura = CInt(struttura.id)
                                        Exit For
                                    End If
                                Next
                            End If
                        Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                            ' Precalculated structures are only cached; the check after the Select
                            ' excludes them from sfasamento.
                            If Not dictionaryPRECALCOLATE.ContainsKey(disp.IDStruttura) Then
                                Dim pre As New Precalcolata(progettoCorrente, FolderTemp)
                                pre.RetrieveFromId(nomeDB_RELAZIONE, disp.IDStruttura, cnStrutture)
                                dictionaryPRECALCOLATE.Add(disp.IDStruttura, pre)
                            End If
                        Case E_TIPO_STRUTTURA.Finestra
                            If Not dictionaryFINESTRE.ContainsKey(disp.IDStruttura) Then
                                Dim finest As New Finestra(nomeDB_RELAZIONE, progettoCorrente, FolderTemp)
                                finest.RetrieveFromId(nomeDB_RELAZIONE, disp.IDStruttura, cnStrutture)

                                'in caso di confronti con Scenari successivi
                                If StoCalcolandoScenario_Migliorato AndAlso (CONFRONTA_PellicoleSolari IsNot Nothing) Then
                                    If CONFRONTA_PellicoleSolari.ContainsKey(finest.GUID) Then
                                        Call CONFRONTA_PellicoleSolari(finest.GUID).ApplicaSostituzione(finest)
                                    ElseIf CONFRONTA_PellicoleSolari.ContainsKey("") Then
                                        Call CONFRONTA_PellicoleSolari("").ApplicaSostituzione(finest)
                                    End If
                                End If
                                'in caso di confronti con Scenari successivi
                                If StoCalcolandoScenario_Migliorato AndAlso (CONFRONTA_Schermatura IsNot Nothing) Then
                                    If CONFRONTA_Schermatura.ContainsKey(finest.GUID) Then
                                        Call CONFRONTA_Schermatura(finest.GUID).ApplicaSostituzione(finest)
                                    ElseIf CONFRONTA_Schermatura.ContainsKey("") Then
                                        Call CONFRONTA_Schermatura("").ApplicaSostituzione(finest)
                                    End If
                                End If
                                'in caso di confronti con Scenari successivi
                                If StoCalcolandoScenario_Migliorato AndAlso (CONFRONTA_Chiusura IsNot Nothing) Then
                                    If CONFRONTA_Chiusura.ContainsKey(finest.GUID) Then
                                        Call CONFRONTA_Chiusura(finest.GUID).ApplicaSostituzione(finest)
                                    ElseIf CONFRONTA_Chiusura.ContainsKey("") Then
                                        Call CONFRONTA_Chiusura("").ApplicaSostituzione(finest)
                                    End If
                                End If

                                ' The window is cached before the shading check, so an invalid
                                ' window stays in the dictionary and is reported rather than
                                ' dropped.
                                dictionaryFINESTRE.Add(disp.IDStruttura, finest)
                                '-----------------------------------
                                'CONTROLLO SullE SCHERMATURE

                                If Double.IsNaN(finest.ggl_sh_b) OrElse Double.IsNaN(finest.ggl_sh_d) Then
                                    Dim glob As New clErrore
                                    glob.Categoria = clErrore.E_CATEGORIA.Involucro
                                    glob.Descrizione = My.Resources.La_finestra & finest.Nome & My.Resources._non_i_valori_delle_schermatur
                                    glob.Grave = True
                                    glob.ErroreDiCalcolo = True
                                    glob.GoToDove = "Strutture|finestre|" & finest.Id.ToString
                                    gestioneProblematiche.Add(glob)

                                End If
                            End If
                        Case E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                            ' For the opaque cases, id_struttura still equals disp.IDStruttura, so
                            ' the check and the Add use the same key.
                            If Not dictionaryOPACHE.ContainsKey(id_struttura) Then
                                Dim Struttura_Opaca As New Opaca(progettoCorrente, FolderTemp)
                                Struttura_Opaca.RetrieveFromId(nomeDB_RELAZIONE, disp.IDStruttura, False, cnStrutture)
                                dictionaryOPACHE.Add(disp.IDStruttura, Struttura_Opaca)

                                ' Missing adduttanze is reported as a grave calculation error, but
                                ' the structure stays cached and the load goes on.
                                If Not Struttura_Opaca.haAdduttanze Then
                                    Dim glob As New clErrore
                                    glob.Categoria = clErrore.E_CATEGORIA.Involucro
                                    glob.Descrizione = My.Resources.La_struttura & Struttura_Opaca.Nome & "] non ha le adduttanze"
                                    glob.Grave = True
                                    glob.ErroreDiCalcolo = True
                                    glob.GoToDove = "Strutture|opaca|" & Struttura_Opaca.Id.ToString
                                    gestioneProblematiche.Add(glob)
                                End If
                            End If


                        ' Dispersions of these types load nothing, but they still reach the
                        ' sfasamento step below with their own IDStruttura.
                        Case E_TIPO_STRUTTURA.NC

                        Case E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA

                        Case E_TIPO_STRUTTURA.STRUTTURA_OPACA_ESTESA

                    End Select

                    '  NEW CalcoloSfasamento
                    If disp.tipoStrutt <> E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                        If id_struttura > 0 AndAlso (Not dictionaryCALCOLO_SFASAMENTO.ContainsKey(id_struttura)) Then
                            Dim Calcolo As New Sfasamento.Sfasamento_Calcolo(id_struttura, 0, nomeDB_RELAZIONE, "N", progettoCorrente, FolderTemp, cnStrutture)
                            Calcolo.Calcola(24)
                            'PER SICUREZZA LO AGGIUNGO AL DICTIONARY "CALCOLO SFASAMENTO"
                            dictionaryCALCOLO_SFASAMENTO.Add(id_struttura, Calcolo)
                        End If
                    End If

                Next
            Next
            ' StopThread is checked once per heated zone, so a stop takes effect only after the
            ' current zone's dispersions are done. The connection is closed and the flag stays
            ' False, which makes the accessors skip their on-demand fallback.
            If StopThread Then Call clHelperDBSqlCE.ChiudiDB(cnStrutture) : Exit Sub
        Next


        ' ZONE NON ric
        For Each zona As Archivi.Edificio.clZonaConfinante In ZoneNON_e_SerreSolari_INV.Where(Function(x) x.EUnaSerraSolare OrElse x.EUnaZNR_CheConsideraApportiSolari)
            For Each disp As clDispersione_11300 In zona.collDispersioni
                Select Case disp.tipoStrutt
                    Case E_TIPO_STRUTTURA.Finestra
                        If Not dictionaryFINESTRE.ContainsKey(disp.IDStruttura) Then
                            Dim finest As New Finestra(nomeDB_RELAZIONE, progettoCorrente, FolderTemp)
                            finest.RetrieveFromId(nomeDB_RELAZIONE, disp.IDStruttura, cnStrutture)
                            'in caso di confronti con Scenari successivi
                            If StoCalcolandoScenario_Migliorato AndAlso (CONFRONTA_PellicoleSolari IsNot Nothing) Then
                                If CONFRONTA_PellicoleSolari.ContainsKey(finest.GUID) Then
                                    Call CONFRONTA_PellicoleSolari(finest.GUID).ApplicaSostituzione(finest)
                                ElseIf CONFRONTA_PellicoleSolari.ContainsKey("") Then
                                    Call CONFRONTA_PellicoleSolari("").ApplicaSostituzione(finest)
                                End If
                            End If
                            'in caso di confronti con Scenari successivi
                            If StoCalcolandoScenario_Migliorato AndAlso (CONFRONTA_Schermatura IsNot Nothing) Then
                                If CONFRONTA_Schermatura.ContainsKey(finest.GUID) Then
                                    Call CONFRONTA_Schermatura(finest.GUID).ApplicaSostituzione(finest)
                                ElseIf CONFRONTA_Schermatura.ContainsKey("") Then
                                    Call CONFRONTA_Schermatura("").ApplicaSostituzione(finest)
                                End If
                            End If
                            'in caso di confronti con Scenari successivi
                            If StoCalcolandoScenario_Migliorato AndAlso (CONFRONTA_Chiusura IsNot Nothing) Then
                                If CONFRONTA_Chiusura.ContainsKey(finest.GUID) Then
                                    Call CONFRONTA_Chiusura(finest.GUID).ApplicaSostituzione(finest)
                                ElseIf CONFRONTA_Chiusura.ContainsKey("") Then
                                    Call CONFRONTA_Chiusura("").ApplicaSostituzione(finest)
                                End If
                            End If
                            dictionaryFINESTRE.Add(disp.IDStruttura, finest)
                        End If
                    Case Else
                        'Serre solari e strutture edilizie preesistenti NON HANNO SFASAMENTO 
                End Select
            Next
            If StopThread Then Call clHelperDBSqlCE.ChiudiDB(cnStrutture) : Exit Sub
        Next


        Call clHelperDBSqlCE.ChiudiDB(cnStrutture)
        cnStrutture = Nothing
        ' The flag is set last, after the connection is closed, so a reader that sees True finds
        ' every entry this run will add.
        Strutture_Caricate_Thread = True

    End Sub

    ''************************
    'AREA UI**************************
    ''************************
    Private Sub CalcolaAreaUI_Thread()
        Dim areaUI As Double = 0


        ' For each heated zone the value is 0 unless the zone is classified E_1_1 or E_1_2. In
        ' that case it is SUtile summed over all residential zones of the project, the same total
        ' for each such zone. Example: residential zones of 80 and 60 give 140 to every E_1_1 or
        ' E_1_2 zone and 0 to the others.
        For Each zrInv As clZonaRiscaldata_11300 In ZoneRiscaldate_INV

            areaUI = 0
            If (zrInv.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1 OrElse
                zrInv.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_2) Then

                ' An exception while summing is logged, and the partial sum reached so far is what
                ' gets stored.
                Try
                    For Each ZN In progettoCorrente.IstanzaProprieta.gb_Zone.Where(Function(x) x.E_Residenziale(progettoCorrente))
                        areaUI += ZN.SUtile
                    Next
                Catch ex As Exception
                    Call LogWriter.Log.WriteException(ex)
                End Try

            End If
            ' The stop is checked before each Add, so the dictionary holds only complete zones and
            ' the flag stays False.
            If StopThread Then
                Exit Sub
            End If
            ' Keys are zone GUIDs; Add raises on a repeated GUID.
            dict_AreaUI_Thread.Add(zrInv.GUID, areaUI)
        Next


        AreaUI_Calcolate_Thread = True

    End Sub

    Private Sub CalcolaOmbreggiatura_Thread()

        ' The flag is set only after CreaDictionary_FattoriOmbreggiatura returns; this job has no
        ' StopThread check.
        Call CreaDictionary_FattoriOmbreggiatura()
        Ombreggiatura_Calcolata_Thread = True

    End Sub

    '*********************************
    '  Portata esterna
    '*********************************

    Private ReadOnly Property Qve_bve1(ByVal guidZR As String, ByVal Umidificazione As Boolean) As Double
        Get
            ' The property waits only while the flag is False and this zone is not yet stored.
            ' Zones are added as soon as their sums are complete, so an early zone can be read
            ' while later ones are still being summed. After a stopped run, the key can still be
            ' missing when the lookup runs.
            If Umidificazione Then
                If Not Qve_bve1_Calcolate_Thread AndAlso (Not dict_Qve_bve1_UM_Thread.ContainsKey(guidZR)) Then
                    ThreadQve_bve1.Join()
                End If
                Return dict_Qve_bve1_UM_Thread(guidZR)

            Else
                If Not Qve_bve1_Calcolate_Thread AndAlso (Not dict_Qve_bve1_DEUM_Thread.ContainsKey(guidZR)) Then
                    ThreadQve_bve1.Join()
                End If
                Return dict_Qve_bve1_DEUM_Thread(guidZR)
            End If
        End Get
    End Property

    Private Sub CalcolaQve_bve1_Thread()
        On Error Resume Next

        Dim totQve_bve1_UM, totQve_bve1_DEUM As Double

        For Each zrInv As clZonaRiscaldata_11300 In ZoneRiscaldate_INV
            ' Both totals restart at 0 for each zone and are summed over that zone's rooms.
            totQve_bve1_UM = 0
            totQve_bve1_DEUM = 0
            For Each locInv As clLocale_11300 In zrInv.collLocali

                ' Each room adds the effective flow of its humidification service to the UM total
                ' and of its dehumidification service to the DEUM total.
                Dim Servizio_UM As clLocale_Ventilazione_Servizio = locInv.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Umidificazione)
                totQve_bve1_UM += qvekmn_effettivo_bve1(Servizio_UM)
                Dim Servizio_DEUM As clLocale_Ventilazione_Servizio = locInv.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Deumidificazione)
                totQve_bve1_DEUM += qvekmn_effettivo_bve1(Servizio_DEUM)
            Next

            If StopThread Then
                Exit Sub
            End If
            ' Both dictionaries get the zone in the same step, after the stop check, so they hold
            ' the same zones.
            dict_Qve_bve1_UM_Thread.Add(zrInv.GUID, totQve_bve1_UM)
            dict_Qve_bve1_DEUM_Thread.Add(zrInv.GUID, totQve_bve1_DEUM)

        Next

        Qve_bve1_Calcolate_Thread = True

    End Sub

    ' Left out of the compile: nothing calls it (CalcolaAreaUI_Thread fills the areas the calculation reads), and the
    ' zone instances of the 3D model it reads (clProgetto.Zone, Lista_IstanzaZRN, SUtileAllaSingolaUI) are in no part.
#If False Then
    Private Sub CalcolaAreeUI()

        TotAreaUI = 0
        dict_AreaZR = New Generic.Dictionary(Of String, Double)

        For Each zr1 In progettoCorrente.Zone
            For Each iz In zr1.Lista_IstanzaZRN
                'volume dell'istanza della zona vista su Analysis = casa globale
                dict_AreaZR.Add(iz.GUID, zr1.GetAreaAppartamentoFromProprieta(progettoCorrente.IstanzaProprieta))
            Next
        Next
        TotAreaUI = progettoCorrente.SUtileAllaSingolaUI

    End Sub
#End If

#Region "HELPERS"

    ''' <summary>
    ''' Sums qvekmn_effettivo_bve1 over the direct flow, when there is one, and over every indirect
    ''' flow, each read through its clLocale_Ventilazione_Portata outVENT. Example: a direct flow of
    ''' 30 plus indirect flows of 10 and 5 gives 45; a service with neither gives 0.
    ''' </summary>
    Private Function qvekmn_effettivo_bve1(ByVal Servizio_Ventilazione As clLocale_Ventilazione_Servizio) As Double
        ' Errors raised while reading a flow are skipped instead of ending the function, which
        ' then returns the sum accumulated so far.
        On Error Resume Next

        Dim q As Double = 0
        If Servizio_Ventilazione.boolHoPortataDiretta Then
            q += CType(Servizio_Ventilazione.PortataDiretta, clLocale_Ventilazione_Portata).outVENT.qvekmn_effettivo_bve1
        End If
        If Servizio_Ventilazione.boolHoPortateIndirette Then
            For Each portata_ind As clLocale_Ventilazione_PortataIndiretta In Servizio_Ventilazione.collPortateIndirette
                q += CType(portata_ind, clLocale_Ventilazione_Portata).outVENT.qvekmn_effettivo_bve1
            Next
        End If

        Return q

    End Function

    ''' <summary>
    ''' Me(disp), or Shading_Control(disp): True when the window of the dispersion has no mobile screen, so its shading is
    ''' negligible and FShGl stays 1. A dispersion whose window is not found counts as unshaded.
    ''' </summary>
    Protected Default ReadOnly Property Shading_Control(ByVal disp As clDispersione_11300) As Boolean
        Get
            ' The read goes through dict_FINESTRE, so the call blocks until the loader has
            ' finished and may build the window on demand.
            Dim f As Finestra = dict_FINESTRE(disp.IDStruttura)
            Return f Is Nothing OrElse f.boolNessunaSchermaturaMobile
        End Get
    End Property

    ''' <summary>
    ''' True when the window has a mobile screen given by one stored value (type "Nessuna
    ''' schermatura" with its ratio ggl_sh_su_ggl) instead of the beam/diffuse pair: its g_gl is then
    ''' the fixed 0.35 for every month.
    ''' </summary>
    Protected Function function_SchermatureMonovalore_Or_FineStagione_Presenti_Finestra(ByVal disp As clDispersione_11300) As Boolean
        Dim f As Finestra = dict_FINESTRE(disp.IDStruttura)
        ' A missing window, or one with no mobile screen, returns False; otherwise the result is
        ' whether the screen type is senzaSchermatura.
        If f Is Nothing OrElse f.boolNessunaSchermaturaMobile Then Return False
        Return f.cmbTipoSchermaturaSolare = Finestra.E_SCHERMATURA_SOLARE_TIPO.senzaSchermatura
    End Function

#End Region

End Class
