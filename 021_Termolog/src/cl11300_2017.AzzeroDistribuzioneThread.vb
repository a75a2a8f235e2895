' Resets the output accumulators of pipes, zones, branches and air handling units, and runs the
' building-envelope pass on a background thread while other calculations start on their own
' threads. CreaDizionari_Thread stops any earlier envelope thread and replaces the shared
' per-building and per-unit output and warning dictionaries. It then starts the envelope thread
' and, when the project calls for them, the lighting, transport and design-load threads.
' Crea_out_Certificazione_Dispersioni_Thread walks units, zones, rooms and dispersions, adding
' window frame, glass and shading areas and Yie sums to both the building entry and the unit
' entry, and sets Dispersioni_Calcolate_Thread only when it reaches its end.
' PossoLeggere_out_Certificazione_Thread lets other code read a unit's totals before the pass
' ends, using the dictionary's insertion order under a shared lock.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "COSTANTI"
#End Region 'COSTANTI

#Region "FUNCTION E SUBROUTINE"
    ''' <summary>
    ''' Resets the output of every pipe in the distribution of each hot water system. Unlike the
    ''' other reset routines here it has no On Error Resume Next, so an exception from Azzero stops
    ''' the loop and reaches the caller with the remaining pipes not reset.
    ''' </summary>
    Private Sub Epix5_Azzero_Distibuzione_TubazioniRicircolo_W()
        For Each altroSISW As cl_SistemaImpiantistico_W In SistemiImpiantistici_W
            For Each t As TERMOLOG.Archivi.clTubazione In altroSISW.Distribuzione.Tubazioni
                t.OUT.Azzero()
            Next
        Next
    End Sub
    ''' <summary>
    ''' Clears both the heating and the cooling tertiary water pipes; with On Error Resume Next a
    ''' failing Azzero is skipped and the loop goes on with the next pipe.
    ''' </summary>
    Private Sub Epix5_Azzero_Distibuzione_Terziario_ACQUA()
        'dalla partenza di ogni zona servita, alla zona più sfavorita, per ogni PDC

        On Error Resume Next
        For Each t As TERMOLOG.Archivi.clTubazione In Edificio.Tubazioni_ACQUA_Terziario_H
            t.OUT.Azzero()
        Next
        For Each t As TERMOLOG.Archivi.clTubazione In Edificio.Tubazioni_ACQUA_Terziario_C
            t.OUT.Azzero()
        Next

    End Sub
    ''' <summary>
    ''' The air collections hold clTubazione_Aria rather than clTubazione, so they need loops of
    ''' their own.
    ''' </summary>
    Private Sub Epix5_Azzero_Distibuzione_TubazioniUtenza_Secondario_ARIA_ACQUA()
        'dagli spilli alle drops/UTA
        On Error Resume Next
        For Each t As TERMOLOG.Archivi.clTubazione In Edificio.Tubazioni_ACQUA_Utenza_Secondario_H
            t.OUT.Azzero()
        Next
        For Each t As TERMOLOG.Archivi.clTubazione In Edificio.Tubazioni_ACQUA_Utenza_Secondario_W
            t.OUT.Azzero()
        Next
        For Each t As TERMOLOG.Archivi.clTubazione In Edificio.Tubazioni_ACQUA_Utenza_Secondario_C
            t.OUT.Azzero()
        Next
        For Each t As TERMOLOG.Archivi.clTubazione_Aria In Edificio.Tubazioni_ARIA_Utenza_Secondario_H
            t.OUT.Azzero()
        Next
        For Each t As TERMOLOG.Archivi.clTubazione_Aria In Edificio.Tubazioni_ARIA_Utenza_Secondario_C
            t.OUT.Azzero()
        Next

    End Sub
    ''' <summary>
    ''' Clears every per-zone output. When azzeraRamificazioni is set it also clears the heating
    ''' branches with their embedded structures and terminals, the active hot water branch and the
    ''' cooling branches.
    ''' </summary>
    Private Sub Epix5_Azzero_ZR(ByVal azzeraRamificazioni As Boolean)
        'bisognerà gestire l'output-non-output nelle interfacce di OUTPUT'
        On Error Resume Next
        For Each zr As Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each j0 As Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013 In zr.coll_OUT_PerOgni_SI_H_2013
                j0.Azzero()
            Next
            For Each j0 As Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013 In zr.coll_OUT_PerOgni_SI_C_2013
                j0.Azzero()
            Next

            zr.outSI_H_2013.Azzero()
            zr.outSI_C_2013.Azzero()
            zr.outFABB_IDEALE_H.Azzero()
            zr.outFABB_IDEALE_C.Azzero()
            zr.outACC_W_2013.Azzero()
            zr.outDISIdro_H_2013.Azzero()
            zr.outDISIdro_C_2013.Azzero()
            zr.outDISAria_H_2013.Azzero()
            zr.outDISAria_C_2013.Azzero()
            zr.outDIS_W_2013.Azzero()
            zr.outEMI_H_2013.Azzero()
            zr.outEMI_C_2013.Azzero()
            zr.outETA_H_2013.Azzero()

            zr.outSOL.Azzero() '20/12/2011
            zr.outFC.Azzero()

            If azzeraRamificazioni Then
                For Each r As cl_Ramificazione_H In zr.Ramificazioni_H
                    r.outREG.Azzero()
                    r.outEMI.Azzero()
                    r.outDISCarichi_2013.Azzero()
                    r.outCT_2013.Azzero()
                    r.outFABB_EFF_H_2013.Azzero()
                    r.outDISIdro_DETT_2013.Azzero()
                    r.outDISAria_2013.Azzero()
                    For Each j0 As cl_Ramificazione_StrutturaAnnegata In r.coll_StruttureAnnegate
                        j0.outEMI.Azzero()
                    Next
                    For Each j0 As cl_Ramificazione_TerminaleEmissione In r.coll_TerminaliEmissione
                        j0.outEMI_H.Azzero()
                    Next
                Next

                ' Only the hot water branch active for the current StatoIMPIANTO_W is reset, and
                ' only in zones that have hot water; the flag check keeps
                ' Get_Ramificazione_W_Attiva from being called on a zone without it.
                If Not zr.boolACSassente Then zr.Get_Ramificazione_W_Attiva(StatoIMPIANTO_W).outERO_2013.Azzero()

                ' Cooling branches are cleared only in zones with cooling, while the heating
                ' branches above are cleared in every zone.
                If zr.boolRaffrescamentoPresente Then
                    For Each r As cl_Ramificazione_C In zr.Ramificazioni_C
                        r.outEMI.Azzero()
                        r.outDISCarichi_2013.Azzero()
                        r.outFABB_EFF_C_2013.Azzero()
                        r.outDISIdro_DETT_2013.Azzero()
                        r.outDISAria_2013.Azzero()
                    Next
                End If

            End If

        Next

    End Sub
    ''' <summary>
    ''' Only the units returned as active for "STATODIFATTO" are cleared; any other unit keeps its
    ''' previous heating and cooling output.
    ''' </summary>
    Private Sub Epix5_Azzero_UTA()
        On Error Resume Next
        For Each UTA As cl_UTA In Edificio.Get_UTA_Attive("STATODIFATTO")
            UTA.OUT_H.Azzero()
            UTA.OUT_C.Azzero()

        Next
    End Sub
#End Region 'FUNCTION E SUBROUTINE - definisce la Procedura base di Verifica

#Region "MULTITHREADING"

    ''' <summary>
    ''' Guards adding keys to out_Certificazione_Thread and the key checks in
    ''' PossoLeggere_out_Certificazione_Thread, so a reader never inspects the dictionary while a
    ''' key is being added.
    ''' </summary>
    Private ReadOnly lock_out_Certificazione_Thread As New Object

    ''' <summary>
    ''' Discards the previous pass's results and restarts the background calculations, so it has to
    ''' run before anything reads those results.
    ''' </summary>
    Private Sub CreaDizionari_Thread()
        On Error Resume Next
        ' The old envelope thread is aborted and joined before the dictionaries are replaced. That
        ' thread reads the fields on every access, so if it kept running it would add keys and
        ' sums into the new dictionaries.
        If ThreadDisp IsNot Nothing Then
            ThreadDisp.Abort()
            ThreadDisp.Join()
        End If
        ' Cleared before the new thread starts, so that PossoLeggere_out_Certificazione_Thread
        ' stops reporting every key as readable; 1000 is the mean unit time used until the first
        ' unit has been timed.
        Dispersioni_Calcolate_Thread = False
        TempoMedioDispersioniUI = 1000


        ' The building entry is added first, so it stays at the front of the output dictionary,
        ' which is why PossoLeggere_out_Certificazione_Thread handles it on its own.
        avviso_out_Certificazione_Thread = New Dictionary(Of String, System.Text.StringBuilder)
        avviso_out_Certificazione_Thread.Add(Edificio.GUID, New System.Text.StringBuilder)

        out_Certificazione_Thread = New Dictionary(Of String, clCertificazione_OUTPUT)
        out_Certificazione_Thread.Add(Edificio.GUID, New clCertificazione_OUTPUT("Thread", folderTemp, "", StoCalcolandoConComuneTORINO, StoCalcolandoConComuneTRENTO, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, CosaCalcolo, StoCalcolando_DIAGNOSI_tailoredNormalizzato))

        If ThreadDisp IsNot Nothing Then ThreadDisp.Abort()

        ' Started only after both dictionaries hold the building key, because the thread indexes
        ' them by Edificio.GUID from its first window or Yie term.
        ThreadDisp = New Threading.Thread(AddressOf Crea_out_Certificazione_Dispersioni_Thread)
        ThreadDisp.Start()

        ' Results are cleared whether or not a new lighting thread starts, so a building without
        ' lighting, or a run with nothing to calculate, leaves illuminazione_Thread as Nothing and
        ' the flag False.
        illuminazione_Calcolato_Thread = False
        illuminazione_Thread = Nothing
        If ThreadIlluminazione IsNot Nothing Then ThreadIlluminazione.Abort()
        If CosaCalcolo <> ClGlobal.E_COSA_CALCOLO.NienteDasaCalcolare AndAlso Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
            ThreadIlluminazione = New Threading.Thread(AddressOf Calcola_illuminazione_Thread)
            ThreadIlluminazione.Start()
        End If

        ' Same pattern as lighting, driven by the transport flag of the project.
        trasporto_Calcolato_Thread = False
        trasporto_Thread = Nothing
        If ThreadTrasporto IsNot Nothing Then ThreadTrasporto.Abort()
        If CosaCalcolo <> ClGlobal.E_COSA_CALCOLO.NienteDasaCalcolare AndAlso Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
            ThreadTrasporto = New Threading.Thread(AddressOf Calcola_trasporto_Thread)
            ThreadTrasporto.Start()
        End If

        ' The design-load thread also needs a full rather than single-step calculation and a
        ' winter design calculation in the project; otherwise only the old thread is aborted and
        ' the flag stays False.
        progetto_Calcolato_Thread = False
        If ThreadProgetto IsNot Nothing Then
            ThreadProgetto.Abort()
        End If

        If Not calcoloSingoloStep AndAlso progettoCorrente.HO_CalcoloProgetto_Invernale AndAlso CosaCalcolo <> ClGlobal.E_COSA_CALCOLO.NienteDasaCalcolare Then
            ThreadProgetto = New Threading.Thread(AddressOf Calcolo_Progetto_Thread)
            ThreadProgetto.Start()
        End If

    End Sub
    ''' <summary>
    ''' A unit key counts as readable once another key has been added after it, so a unit's totals are
    ''' treated as final as soon as the thread has moved on to the next unit. The key still last in
    ''' the dictionary is taken as being accumulated. The building key is readable only after the
    ''' whole pass ends. After the whole pass ends, every key is readable.
    ''' </summary>
    Private Function PossoLeggere_out_Certificazione_Thread(ByVal guid As String) As Boolean
        On Error Resume Next
        'multi-threading_dei_poveri
        If Dispersioni_Calcolate_Thread Then Return True
        ' Needed because the building key is added first and stays first: the Last check below
        ' would report it readable as soon as the first unit key exists, although every unit still
        ' adds to it.
        If guid = Edificio.GUID Then Return False
        SyncLock lock_out_Certificazione_Thread
            ' A key not yet added, or the key of a unit with no zones, stays unreadable until the
            ' pass ends.
            If Not out_Certificazione_Thread.ContainsKey(guid) Then Return False
            ' Relies on the dictionary listing keys in the order they were added; keys are only
            ' ever added, never removed. Example: with keys building, A and B, unit A is readable
            ' and B is not, because B is last.
            If out_Certificazione_Thread.Last.Key = guid Then Return False
        End SyncLock
        ' If the pass ends through StopThread the flag is never set, so the last unit key and the
        ' building stay unreadable.
        Return True

    End Function
    ''' <summary>
    ''' Runs on ThreadDisp. Every StopThread check exits at once and skips the final flag, so a
    ''' stopped pass leaves partial sums and Dispersioni_Calcolate_Thread False.
    ''' </summary>
    Private Sub Crea_out_Certificazione_Dispersioni_Thread()
        On Error Resume Next

        ' In single-step mode or without heated zones no sums are made, but the flag is still set
        ' at the end, so readers treat the empty totals as final.
        If Not calcoloSingoloStep Then

            'qui si calcola tutto quello che serve per:
            '1 > calcolo generale Phi  > vedi calcolo delle dispersioni descritto a pagina 99 del manuale EPIX
            '2 > calcolo generale Yie  > vedi calcolo delle dispersioni descritto a pagina 99 del manuale EPIX
            '3 > calcolo generale Fatt > vedi calcolo delle dispersioni descritto a pagina 99 del manuale EPIX
            '4 > calcolo esposizione prevalente

            If ZoneRiscaldate IsNot Nothing AndAlso ZoneRiscaldate.Count > 0 Then


                Dim errore_material As Boolean
                Dim sw As New Stopwatch 'calcolo il tempo che ha impiegato Epix a sviluppare ogni unità Immobiliare > serve per il multi-t

                Dim i_UI As Integer = 0
                For Each UI As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                    ' The stopwatch is started and stopped but never reset, so ElapsedMilliseconds
                    ' is the total over all units finished so far.
                    sw.Start()

                    '1 > calcolo generale Phi, Yie, e... Fatt ________________________________________________________________________________________________
                    Dim zoneDi_UI As IEnumerable(Of Edificio.clZonaRiscaldata_11300) = ZoneRiscaldate.Get_Zone_DiUI(UI.GUID)
                    For Each ZR As Edificio.clZonaRiscaldata_11300 In zoneDi_UI
                        If StopThread Then Exit Sub
                        SyncLock lock_out_Certificazione_Thread
                            ' Zones of the same unit share the GUID_UI key, so only the first
                            ' creates the entry and later zones add to it. Creating the entry
                            ' moves that unit to the end of the dictionary, which makes the
                            ' previous unit readable.
                            If Not out_Certificazione_Thread.ContainsKey(ZR.GUID_UI) Then out_Certificazione_Thread.Add(ZR.GUID_UI, New clCertificazione_OUTPUT("Thread_" & ZR.GUID_UI, folderTemp, ZR.GUID_UI, StoCalcolandoConComuneTORINO, StoCalcolandoConComuneTRENTO, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, CosaCalcolo, StoCalcolando_DIAGNOSI_tailoredNormalizzato))
                        End SyncLock
                        If Not avviso_out_Certificazione_Thread.ContainsKey(ZR.GUID_UI) Then avviso_out_Certificazione_Thread.Add(ZR.GUID_UI, New Text.StringBuilder)
                        'serve per raccogliere delle frasi d'avviso durante il calcolo > visualizzate alla fine
                        errore_material = False
                        For Each local As Edificio.clLocale_11300 In ZR.collLocali
                            For Each dis As Edificio.clDispersione_11300 In local.collDispersioni
                                If StopThread Then Exit Sub

                                'calcolo areaFinestraConTELAIO per stabilire l'isolamento richiesto
                                If dis.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.Finestra Then
                                    Dim fin As Archivi.Elementi.Finestra
                                    ' Each window is loaded from the database once per IDStruttura
                                    ' and kept in dictionaryFINESTRE, so repeated dispersions of
                                    ' the same window reuse one object.
                                    If dictionaryFINESTRE.ContainsKey(dis.IDStruttura) Then
                                        fin = dictionaryFINESTRE(dis.IDStruttura)
                                    Else
                                        fin = New Archivi.Elementi.Finestra(nomeDB_RELAZIONE, progettoCorrente, folderTemp)
                                        fin.RetrieveFromId(nomeDB_RELAZIONE, dis.IDStruttura, Nothing)
                                        dictionaryFINESTRE.Add(dis.IDStruttura, fin)
                                    End If


                                    Dim areaTelaioFinestra As Double = 0
                                    ' For a double window the smaller frame area of the two is
                                    ' used. Example: Af 0.40 and 0.35 with NElementi 3 adds 0.35 ×
                                    ' 3 = 1.05 to both the building and the unit.
                                    If fin.Doppio Then
                                        If fin.primoGeometria.Af < fin.secondoGeometria.Af Then
                                            areaTelaioFinestra = fin.primoGeometria.Af
                                        Else
                                            areaTelaioFinestra = fin.secondoGeometria.Af
                                        End If
                                    Else
                                        areaTelaioFinestra = fin.primoGeometria.Af
                                    End If

                                    ' Every window sum goes to both the building entry and the
                                    ' unit entry, so the building total equals the sum of the unit
                                    ' totals.
                                    out_Certificazione_Thread(Edificio.GUID).AreaTelaio += areaTelaioFinestra * dis.NElementi
                                    out_Certificazione_Thread(ZR.GUID_UI).AreaTelaio += areaTelaioFinestra * dis.NElementi

                                    Dim areaVetroFinestra As Double = 0
                                    ' Glass area follows the same rule: the smaller Ag of a double
                                    ' window, otherwise the first.
                                    If fin.Doppio Then
                                        If fin.primoGeometria.Ag < fin.secondoGeometria.Ag Then
                                            areaVetroFinestra = fin.primoGeometria.Ag
                                        Else
                                            areaVetroFinestra = fin.secondoGeometria.Ag
                                        End If
                                    Else
                                        areaVetroFinestra = fin.primoGeometria.Ag
                                    End If
                                    out_Certificazione_Thread(Edificio.GUID).AreaVetro += areaVetroFinestra * dis.NElementi
                                    out_Certificazione_Thread(ZR.GUID_UI).AreaVetro += areaVetroFinestra * dis.NElementi
                                    ' Shading adds the net area of the dispersion times its count,
                                    ' not the glass area, and only for windows that have some
                                    ' movable screen.
                                    If Not fin.boolNessunaSchermaturaMobile Then
                                        out_Certificazione_Thread(Edificio.GUID).AreaOmbreggiatura += dis.AreaNetta * dis.NElementi
                                        out_Certificazione_Thread(ZR.GUID_UI).AreaOmbreggiatura += dis.AreaNetta * dis.NElementi
                                    End If
                                End If


                                'calcolo Yie________________________________________________________________________________________________________
                                'calcolo quando mancano le caratteristiche di YIE del materiale. Avviso.
                                If dis.Verso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.Esterno).ToLower Then
                                    ' Only external dispersions count, with the direction compared
                                    ' as lowercased strings. North-facing ones add nothing to Yie
                                    ' and leave boolYie_TutteNORD untouched; any other external
                                    ' one clears that flag on both entries.
                                    If Not dis.Direzione_Nord Then
                                        out_Certificazione_Thread(Edificio.GUID).boolYie_TutteNORD = False
                                        out_Certificazione_Thread(ZR.GUID_UI).boolYie_TutteNORD = False


                                        ' Only opaque and precalculated structures add to Yie; any
                                        ' other type, such as a window, is skipped here.
                                        Select Case dis.tipoStrutt
                                            Case clProprietaProgetto.E_TIPO_STRUTTURA.struttura_Opaca
                                                Dim op As Archivi.Elementi.Opaca
                                                ' Cached like windows, but the phase-shift
                                                ' calculation below is still run again for every
                                                ' dispersion.
                                                If dictionaryOPACHE.ContainsKey(dis.IDStruttura) Then
                                                    op = dictionaryOPACHE(dis.IDStruttura)
                                                Else
                                                    op = New Archivi.Elementi.Opaca(progettoCorrente, folderTemp)
                                                    op.RetrieveFromId(nomeDB_RELAZIONE, dis.IDStruttura, False, Nothing)
                                                    dictionaryOPACHE.Add(dis.IDStruttura, op)

                                                End If


                                                ' Irradiation is included only when op.Esposizione
                                                ' is non-zero.
                                                Dim sf As New Archivi.Sfasamento.Sfasamento_Calcolo(op, 0, Programma.Nome_dbRelazioneCorrente(folderTemp), op.Esposizione_Stringa, True)
                                                sf.Colore = op.SfasamentoColore
                                                sf.CalcolaIrraggiamento = op.Esposizione <> 0
                                                sf.Calcola(ventiquattro)

                                                ' When the calculation gives no results,
                                                ' Sfasamento_Y12_Modulo keeps its old value, so a
                                                ' cached structure reuses the value from an earlier
                                                ' dispersion.
                                                If Not sf.Risultati Is Nothing Then
                                                    op.Sfasamento_Y12_Modulo = sf.Risultati.Y12.Modulo()
                                                Else
                                                    sf.Risultati = Nothing
                                                End If

                                                If StopThread Then Exit Sub
                                                ' Yie collects area-weighted Y12 moduli and AreaYie
                                                ' the matching areas. Example: 10 m² with modulus
                                                ' 0.2 adds 2 to Yie and 10 to AreaYie.
                                                out_Certificazione_Thread(Edificio.GUID).Yie += dis.AreaNetta * op.Sfasamento_Y12_Modulo
                                                out_Certificazione_Thread(ZR.GUID_UI).Yie += dis.AreaNetta * op.Sfasamento_Y12_Modulo
                                                out_Certificazione_Thread(Edificio.GUID).AreaYie += dis.AreaNetta
                                                out_Certificazione_Thread(ZR.GUID_UI).AreaYie += dis.AreaNetta
                                                ' errore_material is reset per zone, so at most one
                                                ' structure name per zone is listed. The check reads
                                                ' the term just added, so only a structure whose own
                                                ' term is NaN or infinite is listed.
                                                If Not errore_material Then
                                                    If Double.IsNaN(dis.AreaNetta * op.Sfasamento_Y12_Modulo) OrElse Double.IsInfinity(dis.AreaNetta * op.Sfasamento_Y12_Modulo) Then
                                                        errore_material = True
                                                        ' The header line is written only into an empty
                                                        ' builder, so it appears once per entry; the
                                                        ' building builder then gathers one structure name
                                                        ' per affected zone across all units.
                                                        If avviso_out_Certificazione_Thread(Edificio.GUID).Length = 0 Then avviso_out_Certificazione_Thread(Edificio.GUID).AppendLine("Attenzione, uno dei materiali delle seguenti strutture ha capacità termica nulla. Il calcolo di Yie non può essere effettuato: correggi.")
                                                        avviso_out_Certificazione_Thread(Edificio.GUID).AppendLine(ControlliStringhe.ElencoPuntato & " " & op.Nome)
                                                        If avviso_out_Certificazione_Thread(ZR.GUID_UI).Length = 0 Then avviso_out_Certificazione_Thread(ZR.GUID_UI).AppendLine("Attenzione, uno dei materiali delle seguenti strutture ha capacità termica nulla. Il calcolo di Yie non può essere effettuato: correggi.")
                                                        avviso_out_Certificazione_Thread(ZR.GUID_UI).AppendLine(ControlliStringhe.ElencoPuntato & " " & op.Nome)
                                                    End If
                                                End If

                                            ' Precalculated structures supply Yie directly, with
                                            ' no phase-shift calculation, and follow the same
                                            ' caching and warning rules as opaque ones.
                                            Case clProprietaProgetto.E_TIPO_STRUTTURA.struttura_Precalcolata

                                                Dim pre As Archivi.Elementi.Precalcolata
                                                If dictionaryPRECALCOLATE.ContainsKey(dis.IDStruttura) Then
                                                    pre = dictionaryPRECALCOLATE(dis.IDStruttura)
                                                Else
                                                    pre = New Archivi.Elementi.Precalcolata(progettoCorrente, folderTemp)
                                                    pre.RetrieveFromId(nomeDB_RELAZIONE, dis.IDStruttura, Nothing)
                                                    dictionaryPRECALCOLATE.Add(dis.IDStruttura, pre)
                                                End If

                                                If StopThread Then Exit Sub
                                                out_Certificazione_Thread(Edificio.GUID).Yie += dis.AreaNetta * pre.Yie
                                                out_Certificazione_Thread(ZR.GUID_UI).Yie += dis.AreaNetta * pre.Yie
                                                out_Certificazione_Thread(Edificio.GUID).AreaYie += dis.AreaNetta
                                                out_Certificazione_Thread(ZR.GUID_UI).AreaYie += dis.AreaNetta
                                                If Not errore_material Then
                                                    If Double.IsNaN(dis.AreaNetta * pre.Yie) OrElse Double.IsInfinity(dis.AreaNetta * pre.Yie) Then
                                                        errore_material = True
                                                        If avviso_out_Certificazione_Thread(Edificio.GUID).Length = 0 Then avviso_out_Certificazione_Thread(Edificio.GUID).AppendLine("Attenzione, uno dei materiali delle seguenti strutture ha capacità termica nulla. Il calcolo di Yie non può essere effettuato: correggi.")
                                                        avviso_out_Certificazione_Thread(Edificio.GUID).AppendLine(ControlliStringhe.ElencoPuntato & " " & pre.Nome)
                                                        If avviso_out_Certificazione_Thread(ZR.GUID_UI).Length = 0 Then avviso_out_Certificazione_Thread(ZR.GUID_UI).AppendLine("Attenzione, uno dei materiali delle seguenti strutture ha capacità termica nulla. Il calcolo di Yie non può essere effettuato: correggi.")
                                                        avviso_out_Certificazione_Thread(ZR.GUID_UI).AppendLine(ControlliStringhe.ElencoPuntato & " " & pre.Nome)
                                                    End If
                                                End If
                                        End Select


                                    End If
                                End If


                            Next

                        Next

                    Next

                    sw.Stop()
                    i_UI += 1
                    ' Dividing the cumulative time by the number of units done gives a running
                    ' mean. Example: 900 ms after 3 units gives 300. Units without zones also
                    ' count.
                    TempoMedioDispersioniUI = sw.ElapsedMilliseconds / i_UI

                Next
                sw = Nothing

            End If
        End If

        ' Reached only when no StopThread check fired; from here
        ' PossoLeggere_out_Certificazione_Thread reports every key as readable, including the
        ' building.
        Dispersioni_Calcolate_Thread = True


    End Sub


#End Region 'MULTITHREADING

End Class
