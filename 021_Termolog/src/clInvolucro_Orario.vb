' Computes building-envelope results for an hourly calculation from an hourly engine's per-step
' output, then saves them. Loading opens one database connection shared by three loader threads
' (heated zones; unheated zones and sunspaces; neighbouring buildings), updates climate data while
' they run, waits for all three and then closes the connection. The calculation runs in a fixed
' order: reset outputs, turn per-month days into durations, sum each zone's hourly heating and
' cooling loads into monthly energies, hours and days, set fixed heating factors for months with
' heating, compute domestic hot-water needs per zone, and write the results to XML. In single-step
' mode only the engine's current step is counted. Each stage also writes a text trace through
' swrScriviTXT.
Imports System.Math
Imports TERMOLOG.Archivi

Public Class clInvolucro_Orario
    Inherits clInvolucro

    ''' <summary>
    ''' Hourly engine supplied by the caller; its output_t array is read per step, and it can be
    ''' switched to another zone's results with CaricaRisultatiZona.
    ''' </summary>
    Private MotoreOrario As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016

    ''' <summary>
    ''' Set to True by the heated-zone loader when it finishes; CaricaDaDB checks it before joining
    ''' ThreadZR.
    ''' </summary>
    Private ZR_Recuperate_Thread As Boolean = False
    Private ThreadZR As Threading.Thread
    ''' <summary>
    ''' Completion flag for the unheated-zone and sunspace loader, checked the same way before
    ''' joining ThreadZNON.
    ''' </summary>
    Private ZNON_Recuperate_Thread As Boolean = False
    Private ThreadZNON As Threading.Thread
    ''' <summary>
    ''' Completion flag for the neighbouring-building loader, checked before joining ThreadEdCONF.
    ''' </summary>
    Private EdCONF_Recuperate_Thread As Boolean = False
    Private ThreadEdCONF As Threading.Thread
    ''' <summary>
    ''' Serializes use of the one connection opened in CaricaDaDB between the main thread and the
    ''' two loaders that receive it.
    ''' </summary>
    Private ReadOnly LockConnessione As New Object

    Public Sub New(_Edificio As Edificio.Edificio,
        _progettoCorrente As Archivi.clProgetto,
        _folderTemp As String,
        ByRef motore As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016,
        Optional GUID_ZR As String = "")
        ' The quantity, type and envelope modes are fixed here to full, hourly and effective, so
        ' only the zone GUID and the engine vary between instances.
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, GUID_ZR,
            ClGlobal.E_QUANTO_CALCOLO.Tutto,
            ClGlobal.E_COSA_CALCOLO.ORARIO,
            ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO)
        ' Keeps a reference to the caller's engine, so loading a zone's results changes the engine
        ' the caller holds as well.
        MotoreOrario = motore
    End Sub
#Region "Analizza, Aggiorna e Salva"
    ''' <summary>
    ''' Requires progettoCorrente to be set by the base class. The connection must stay open until
    ''' every loader has finished, and the copy of surface and volume must come after the
    ''' heated-zone loader has filled ZoneRiscaldate_INV.
    ''' </summary>
    Protected Overrides Sub CaricaDaDB()
        'On Error Resume Next

        MyBase.CaricaDaDB()

        p_Comune = progettoCorrente.Comune
        ' The commune id is looked up in the relation database from the project's commune name.
        p_idComune = Archivi.Elementi.Comune.FromComuneToId(p_Comune, nomeDB_RELAZIONE)

        Dim cnnREL As System.Data.SqlServerCe.SqlCeConnection = Nothing
        ' One connection for the whole load, handed to the loader threads and closed only after
        ' they finish.
        clHelperDBSqlCE.ApriConnessione(cnnREL, nomeDB_RELAZIONE, False)

        '----------------------------------------------- Recupera dai rispettivi DB 
        RetrieveFromDB_Thread(cnnREL)
        ' Runs while the loader threads are still working; use of the shared connection is serialized.
        SyncLock LockConnessione
            clDati.Aggiorna_ProgettoCorrente_Comune_DatiClimaticiCalcolo(p_Comune, cnnREL, progettoCorrente)
        End SyncLock

        '----------------------------------------------- Aspetta che il thread di retrieve delle ZR e delle ZNR abbia terminato
        If Not ZR_Recuperate_Thread Then
            ' Join also returns at once for a thread that has already ended; the flag check just
            ' skips the call.
            ThreadZR.Join()
        End If
        If Not ZNON_Recuperate_Thread Then
            ThreadZNON.Join()
        End If
        If Not EdCONF_Recuperate_Thread Then
            ThreadEdCONF.Join()
        End If

        ' Closing here, after all three joins, ensures no loader is still using cnnREL.
        clHelperDBSqlCE.ChiudiDB(cnnREL)
        cnnREL = Nothing

        ' Read from the collection loaded by ThreadZR, which is why this follows the joins.
        SuperficieNetta = ZoneRiscaldate_INV.SuperficieNetta
        VolumeLordo = ZoneRiscaldate_INV.VolumeLordo

    End Sub
    ''' <summary>
    ''' Runs the steps in order: later steps read values set by earlier ones, and INVOLUCRO_Salva
    ''' must be last so every result is present when saved.
    ''' </summary>
    Protected Overrides Sub CalcolaTutto()
        'On Error Resume Next
        MyBase.CalcolaTutto()

        If MostraStato Then
            ' Two extra units plus 13 per heated zone; with 3 zones the maximum is 41.
            progressBar.maximum = 1 + 12 * ZoneRiscaldate_INV.Count + ZoneRiscaldate_INV.Count + 1
            progressBar.value = 0
        End If

        ' Resets zone, room and dispersion outputs because later steps add into zone outputs with
        ' += instead of assigning them.
        Azzera_ZoneRiscaldate_Locali()
        Azzera_Sommatorie_Involucro() 'ex Azzera_CALCOLI_INVOLUCRO()
        ' In single-step mode only the month of the engine's current step gets 1/24 day (one hour)
        ' for both heating and cooling; every other month gets 0, so each total is 1/24.
        If singoloStep Then
            progettoCorrente.ggTotaliRaffrescamento = 0
            progettoCorrente.ggTotaliRiscaldamento = 0
            For m = 0 To 11
                ' output_t months are 1-based, so month m+1 matches array index m.
                If MotoreOrario.output_t(StepDiCalcolo).month = m + 1 Then
                    progettoCorrente.ggMeseRaffrescamento(m) =
                        1 / 24
                    progettoCorrente.ggMeseRiscaldamento(m) =
                        progettoCorrente.ggMeseRaffrescamento(m)
                Else
                    progettoCorrente.ggMeseRaffrescamento(m) = 0
                    progettoCorrente.ggMeseRiscaldamento(m) = 0
                End If
                progettoCorrente.ggTotaliRaffrescamento +=
                    progettoCorrente.ggMeseRaffrescamento(m)
                progettoCorrente.ggTotaliRiscaldamento +=
                    progettoCorrente.ggMeseRiscaldamento(m)
            Next
        End If
        ' Reads the project's per-month days, which in single-step mode were just set above.
        INVOLUCRO_Durate_Riscaldamento_Raffrescamento()
        INVOLUCRO_CalcolaRisultati_Orari()
        INVOLUCRO_Stagione_ValoriFinali_Riscaldamento()
        INVOLUCRO_ACS()
        INVOLUCRO_Salva()
    End Sub
    ''' <summary>
    ''' Only drops the thread references; it does not stop or wait for the threads.
    ''' </summary>
    Protected Overrides Sub PulisciMemoria()
        MyBase.PulisciMemoria()
        If ThreadZR IsNot Nothing Then
            ThreadZR = Nothing
        End If
        If ThreadZNON IsNot Nothing Then
            ThreadZNON = Nothing
        End If
        If ThreadEdCONF IsNot Nothing Then
            ThreadEdCONF = Nothing
        End If
    End Sub

#Region "Azzeramenti"
    ''' <summary>
    ''' Every heated zone, each of its rooms and each room's dispersions are reset, together with
    ''' the zone's duration, UMDEUM and CONSIP outputs.
    ''' </summary>
    Private Sub Azzera_ZoneRiscaldate_Locali()
        'On Error Resume Next

        For Each ZR In ZoneRiscaldate_INV
            For Each loc As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                loc.outINV.Azzero()
                For Each disp In loc.collDispersioni
                    disp.OutINV.Azzero()
                Next
            Next
            ZR.outINV.Azzero()
            ZR.outDURATE_2013.Azzero()
            ZR.outINV_UMDEUM.Azzero()
            ZR.outINV_CONSIP.Azzero()
        Next
    End Sub
    ''' <summary>
    ''' Resets the envelope-wide sums, including outINV_W, whose Qh_w_sc is accumulated with += in
    ''' INVOLUCRO_ACS.
    ''' </summary>
    Private Sub Azzera_Sommatorie_Involucro()
        'On Error Resume Next

        outINV.Azzero() 'ha anche un outINV.risultatiC_2013.Azzero() integrato
        outINV_H.Azzero()
        outINV_W.Azzero()
        outINV_C.Azzero()
        outINV_UmDeum.Azzero()
    End Sub

#End Region
#Region "Durate Stagioni e Periodi"
    ''' <summary>
    ''' Turns the project's heating and cooling days per month into envelope durations; ventilation
    ''' takes the heating days.
    ''' </summary>
    Private Sub INVOLUCRO_Durate_Riscaldamento_Raffrescamento()
        'On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_giorni_e_durate_involu)

        Dim ggTotaliALlHC As Double
        Dim ggTotaliHC As Double
        Dim ggTotaliV As Double

        Dim sb_giorniMese As New System.Text.StringBuilder

        ' A day is 86400 s = 0.0864 Ms, so durations come out in Ms; in single-step mode 1/24 day
        ' becomes 0.0036 Ms, one hour.
        Dim conversione_ggMese_To_ore As Double = 0.0864

        If singoloStep Then
            conversione_ggMese_To_ore = 0.0864
        End If

        For m As Short = 0 To 12 - 1

            ggTotaliALlHC = progettoCorrente.ggMeseRaffrescamento(m) * conversione_ggMese_To_ore
            ggTotaliHC = progettoCorrente.ggMeseRiscaldamento(m) * conversione_ggMese_To_ore
            ggTotaliV = progettoCorrente.ggMeseRiscaldamento(m) * conversione_ggMese_To_ore
            Durata_RAFFRESCAMENTO(m) = ggTotaliALlHC
            Durata_RISCALDAMENTO(m) = ggTotaliHC
            Durata_VENTILAZIONE(m) = ggTotaliV

            ' The trace lists month name, raw days and the three durations for every month.
            sb_giorniMese.Append("Mese: ") : sb_giorniMese.AppendLine(MonthName(m + 1, False))
            sb_giorniMese.Append("ggMeseRiscaldamento: ") : sb_giorniMese.AppendLine(progettoCorrente.ggMeseRiscaldamento(m))
            sb_giorniMese.Append("ggMeseRaffrescamento: ") : sb_giorniMese.AppendLine(progettoCorrente.ggMeseRaffrescamento(m))

            sb_giorniMese.Append("Durata raffrescamento: ") : sb_giorniMese.AppendLine(Durata_RAFFRESCAMENTO(m))
            sb_giorniMese.Append("Durata riscaldamento: ") : sb_giorniMese.AppendLine(Durata_RISCALDAMENTO(m))
            sb_giorniMese.Append("Durata ventilazione: ") : sb_giorniMese.AppendLine(Durata_VENTILAZIONE(m))

            sb_giorniMese.AppendLine(String.Empty)
        Next

        ' Writes the trace of all twelve months under one fixed name.
        swrScriviTXT("Durate_Riscaldamento_Raffrescamento", sb_giorniMese.ToString)
        sb_giorniMese.Clear() : sb_giorniMese = Nothing
    End Sub
#End Region
#Region "Calcolo dei risultati orari"
    ''' <summary>
    ''' Computes hourly results for each heated zone in turn, using the engine's output for that
    ''' zone.
    ''' </summary>
    Private Sub INVOLUCRO_CalcolaRisultati_Orari()
        'On Error Resume Next

        For Each ZR As Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV
            INVOLUCRO_CalcolaRisultati_Orari_ZR(ZR)
        Next
    End Sub
    ''' <summary>
    ''' Sums the hourly heating and cooling loads per month from the engine's output for ZR, then
    ''' converts them into zone energies, days and durations.
    ''' </summary>
    Private Sub INVOLUCRO_CalcolaRisultati_Orari_ZR(ByRef ZR As Edificio.clZonaRiscaldata_11300)
        'On Error Resume Next

        Dim sb_temp As New System.Text.StringBuilder

        ' Loads results only when the engine holds another zone, so repeated calls for the same
        ' zone reuse the loaded data.
        If MotoreOrario.GUIDZona <> ZR.GUID Then MotoreOrario.CaricaRisultatiZona(ZR.GUID)

        ' With no hourly output the zone's monthly values are left as reset, and the trace file is
        ' written empty.
        If MotoreOrario.output_t IsNot Nothing AndAlso MotoreOrario.output_t.Length > 0 Then

            Dim QH As Double
            ' Monthly sums of positive loads (heating) and, separately, of the absolute values of
            ' negative loads (cooling).
            Dim sommaMensileQHC_nd(0 To 11) As Double
            Dim sommaMensileQHC_subISO_nd(0 To 11) As Double
            Dim listaMesi As New Generic.List(Of Integer)

            ' Hours per month with a positive load and with a negative load; hours with exactly
            ' zero load are counted in neither.
            Dim contatoreOreTotali_H_per_Mese_nd(0 To 11) As Integer
            Dim contatoreOreTotali_C_per_Mese_nd(0 To 11) As Integer

            Dim mese As Short = 0

            ' By default the whole output array is scanned; in single-step mode only the current
            ' step.
            Dim inizio As Integer = 0
            Dim fine As Integer = MotoreOrario.output_t.Length - 1
            If singoloStep Then
                inizio = StepDiCalcolo
                fine = StepDiCalcolo
            End If

            ' Becomes True once a January hour has been met while walking backward.
            Dim AttraversamentoDi_gennaio As Boolean = False

            ' Walks from the last step toward the first. After January has been passed, the next
            ' December hour ends the loop, so only steps from the final January onward are
            ' counted; for output covering a lead-in December and then January to December, the
            ' lead-in December is skipped.
            For i = fine To inizio Step -1
                mese = MotoreOrario.output_t(i).month - 1

                ' Requires output_t to be ordered by time; otherwise the stop point would come at
                ' an arbitrary place.
                If mese = 11 AndAlso AttraversamentoDi_gennaio Then Exit For

                If mese = 0 Then AttraversamentoDi_gennaio = True

                ' Status is updated once per new month met, not once per hour.
                If Not listaMesi.Contains(mese) Then
                    listaMesi.Add(mese)
                    AggiornaStato(My.Resources.Calcolo_risultati_motore_orari)
                End If

                QH = MotoreOrario.output_t(i).FiHC_nd
                ' A positive load counts as heating and a negative load as cooling by its absolute
                ' value; zero adds to nothing.
                Select Case QH
                    Case Is > 0
                        sommaMensileQHC_nd(mese) += QH
                        contatoreOreTotali_H_per_Mese_nd(mese) += 1
                    Case Is < 0
                        sommaMensileQHC_subISO_nd(mese) += Math.Abs(QH)
                        contatoreOreTotali_C_per_Mese_nd(mese) += 1
                End Select

            Next

            ' One hour is 0.0036 Ms, so hour counts become Ms; the same factor scales the summed
            ' hourly loads.
            Dim conversione_n_ore_To_MWh As Double = 0.0036
            ' Hours per day, used to turn hour counts into days.
            Dim conversione_ggMese_To_ore As Double = 24


            'conversioni
            For mese = 0 To 11

                '---- ORARIO normal

                sb_temp.Append("Mese: ") : sb_temp.AppendLine(MonthName(mese + 1, False))

                With ZR.outINV
                    ' Monthly heating energy is the sum of positive hourly loads times 0.0036.
                    .risultatiH.QH_nd(mese) = sommaMensileQHC_nd(mese) * conversione_n_ore_To_MWh     'Eh
                    sb_temp.Append("Eh: ") : sb_temp.AppendLine(.risultatiH.QH_nd(mese))

                    ' Example: 240 heating hours give 240 / 24 = 10 days.
                    .ggMeseRiscaldamento(mese) = contatoreOreTotali_H_per_Mese_nd(mese) / conversione_ggMese_To_ore 'giorni riscaldamento 
                    sb_temp.Append("Giorni riscaldamento: ") : sb_temp.AppendLine(.ggMeseRiscaldamento(mese))
                End With

                With ZR.outDURATE_2013
                    ' The same 240 hours give 240 × 0.0036 = 0.864 Ms.
                    .Durata_RISCALDAMENTO(mese) = contatoreOreTotali_H_per_Mese_nd(mese) * conversione_n_ore_To_MWh 'durata riscaldamento [Ms]
                    sb_temp.Append("Durata riscaldamento (Ms): ") : sb_temp.AppendLine(.Durata_RISCALDAMENTO(mese))
                End With

                With ZR.outINV
                    ' Cooling energy uses the absolute values of the negative loads.
                    .risultatiC.QC_nd(mese) = sommaMensileQHC_subISO_nd(mese) * conversione_n_ore_To_MWh     'Ec
                    sb_temp.Append("Ec: ") : sb_temp.AppendLine(.risultatiC.QC_nd(mese))

                    ' Cooling days come from the negative-load hour count the same way heating
                    ' days do.
                    .ggMeseRaffrescamento(mese) = contatoreOreTotali_C_per_Mese_nd(mese) / conversione_ggMese_To_ore 'giorni raffrescamento 
                    sb_temp.Append("Giorni raffrescamento: ") : sb_temp.AppendLine(.ggMeseRaffrescamento(mese))
                End With

                With ZR.outDURATE_2013
                    .Durata_RAFFRESCAMENTO(mese) = contatoreOreTotali_C_per_Mese_nd(mese) * conversione_n_ore_To_MWh 'durata raffrescamento [Ms]
                    sb_temp.Append("Durata raffrescamento (Ms): ") : sb_temp.AppendLine(.Durata_RAFFRESCAMENTO(mese))
                End With

                sb_temp.AppendLine(String.Empty)
            Next
        End If

        ' One trace file per zone, named after the zone's description.
        swrScriviTXT("Risultati_Orario_" & ZR.Descrizione, sb_temp.ToString)
        sb_temp.Clear() : sb_temp = Nothing
    End Sub
#End Region
#Region "Stagione di Riscaldamento"
    ''' <summary>
    ''' For every month in which a zone has heating days, sets a fixed gammaH and an etaH of 1;
    ''' months with no heating days keep their reset values.
    ''' </summary>
    Private Sub INVOLUCRO_Stagione_ValoriFinali_Riscaldamento()
        'On Error Resume Next

        Dim sb_temp As New System.Text.StringBuilder
        For Each ZR In ZoneRiscaldate_INV

            AggiornaStato(My.Resources.Calcolo_valori_relativi_al_ris)

            For m As Short = 0 To 11
                With ZR.outINV
                    ' ggMeseRiscaldamento was set by INVOLUCRO_CalcolaRisultati_Orari_ZR, so this
                    ' step must run after it.
                    If .ggMeseRiscaldamento(m) = 0 Then Continue For

                    sb_temp.Append("Mese: ") : sb_temp.AppendLine(MonthName(m + 1, False))
                    .risultatiH.gammaH_EFF(m) = 0.11666666666666667
                    sb_temp.Append("gammaH EFFETTIVO: ") : sb_temp.AppendLine(.risultatiH.gammaH_EFF(m))
                    .risultatiH.etaH_gn_EFF(m) = 1
                    sb_temp.Append("etaH gn EFFETTIVO: ") : sb_temp.AppendLine(.risultatiH.etaH_gn_EFF(m))

                    sb_temp.Append("")
                End With
            Next
            ' The builder is cleared after each zone, so each file holds only that zone's months.
            swrScriviTXT("H_tau_aH_gammaHlimite_" & ZR.Descrizione, sb_temp.ToString)
            sb_temp.Clear()
        Next
        sb_temp = Nothing
    End Sub
#End Region
#Region "Acqua Calda Sanitaria 2013"
    ''' <summary>
    ''' Computes each heated zone's hot-water need and adds it into the envelope total
    ''' outINV_W.Qh_w_sc, with a text trace.
    ''' </summary>
    Private Sub INVOLUCRO_ACS()
        'On Error Resume Next
        AggiornaStato("Calcolo Qh w")

        Dim sb_temp As New System.Text.StringBuilder

        For Each ZR In ZoneRiscaldate_INV
            sb_temp.Append("Zona riscaldata: ") : sb_temp.AppendLine(ZR.Descrizione)
            ' Zones flagged without hot water add nothing to the total.
            If ZR.boolACSassente = False Then
                'qui un messaggio con : è residenziale o non residenziale
                If ZR.E_Residenziale Then
                    sb_temp.AppendLine("Zona Residenziale")
                Else
                    sb_temp.AppendLine("Zona non Residenziale")
                End If

                ' Sets ZR.outINV.Qhw_2013 and returns the trace text.
                sb_temp.AppendLine(INVOLUCRO_QhW(ZR))

                ' The total is the plain sum of the zones' MJ values, written with three decimals
                ' below.
                outINV_W.Qh_w_sc += ZR.outINV.Qhw_2013
            Else
                sb_temp.AppendLine("- ACS assente in questa zona riscaldata -")
            End If
            sb_temp.AppendLine(String.Empty)
        Next
        sb_temp.AppendLine(String.Empty)
        sb_temp.Append("Qh w, come somma delle zone: ") : sb_temp.AppendLine(Format(outINV_W.Qh_w_sc, "#,##0.000"))
        swrScriviTXT("Qhw", sb_temp.ToString)
        sb_temp.Clear() : sb_temp = Nothing
    End Sub
    ''' <summary>
    ''' Returns a trace and sets ZR.outINV.Qhw_2013 in MJ, from a diagnosis value, from user monthly
    ''' values, or from a volume formula for residential or non-residential zones.
    ''' </summary>
    Public Function INVOLUCRO_QhW(ByVal ZR As Edificio.clZonaRiscaldata_11300) As String
        'On Error Resume Next

        If StoCalcolando_DIAGNOSI AndAlso DIAGNOSI_Qhw AndAlso ZR.Qh_w_kWh_2012_e_DIAGNOSI < 0 Then
            ' Only a negative diagnosis value is used; for example −100 kWh becomes 360 MJ. The
            ' early return skips the trace builder.
            ZR.outINV.Qhw_2013 = Abs(ZR.Qh_w_kWh_2012_e_DIAGNOSI * 3.6) '*3.6 per kWh->MJ
            Return "Qhw della zona riscaldata - DIAGNOSI - [MJ]: " & ZR.outINV.Qhw_2013
        End If

        Dim sb As New System.Text.StringBuilder

        'controllo dell'Utente checkQwSpecificato
        If ZR.QwSpecificato Then
            sb.AppendLine("Qhw specificato da input utente [Kwh]")
            ' The twelve monthly kWh values are added onto Qhw_2013, so it must start at zero for
            ' a correct total.
            For m As Short = 0 To 12 - 1

                sb.Append("Mese: ") : sb.AppendLine(MonthName(m + 1, False))

                sb.Append("Qhw: ") : sb.AppendLine(ZR.Qwnd_mensile(m))
                ZR.outINV.Qhw_2013 += ZR.Qwnd_mensile(m)
            Next
            ' Example: 12 months of 100 kWh give 1200 kWh, then 4320 MJ.
            ZR.outINV.Qhw_2013 *= 3.6
            sb.Append("Qhw della zona riscaldata [MJ]: ") : sb.AppendLine(ZR.outINV.Qhw_2013)
            ' Jumps to the shared return so the user-value trace is returned without the formula
            ' branches.
            GoTo EndOf
        End If

        Dim deltaTeta As Double

        ' Temperature difference used by both volume formulas below.
        deltaTeta = ZR.tetaEr - Archivi.Edificio.clZonaRiscaldata_11300.tetaO(progettoCorrente)

        sb.Append("tetaEr: ") : sb.AppendLine(ZR.tetaEr)
        sb.Append("tetaO: ") : sb.AppendLine(Archivi.Edificio.clZonaRiscaldata_11300.tetaO(progettoCorrente))
        sb.Append("differenza: ") : sb.AppendLine(deltaTeta)
        sb.AppendLine(String.Empty)


        ' Zones classed E_1_1 take the residential formula; every other zone takes the
        ' per-activity formula.
        If (ZR.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1 AndAlso ZR.SubClassificazione = Archivi.clProgetto.E_SUBCLASSIFICAZIONE.Nessuna) OrElse ZR.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1 Then

            ' Shower and bath data gathered over all residential hot-water zones of the same
            ' property unit, passed to Calcola_CoefficienteDiRecupero.
            Dim Qhw2013_bool_ZR_UI_ZRconACS_tutteLeZRResidenziali As Boolean = False
            Dim Qhw2013_Ndt_ZR_UI_ZRconACS_tutteLeZRResidenziali As Integer = 0
            Dim Qhw2013_Ndt0 = 0
            Dim Qhw2013_NvS_ZR_UI_ZRconACS_tutteLeZRResidenziali As Integer = 0
            Dim Qhw2013_EffScambiatore_ZR_UI_ZRconACS_tutteLeZRResidenziali As Double

            ' gb_Zone is read from index 1 to gb_numZone.
            For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                With progettoCorrente.IstanzaProprieta.gb_Zone(i)
                    ' Only residential zones of the same property unit as ZR take part.
                    If .GUIDUI_ZR = ZR.GUID_UI AndAlso .E_Residenziale(progettoCorrente) Then
                        ' The surface of every residential zone of the unit picks the volume
                        ' coefficients; only zones with hot water share out the result below.
                        ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR += .SUtile
                        If Not .ACSassente Then
                            ZR.outINV.Qhw_2013_SUtile_UI_ZRconACS += .SUtile

                            ' Each zone adds its own showers; a zone not loaded in this run adds none.
                            Dim zona = ZoneRiscaldate_INV.Find(CInt(.id))
                            If zona IsNot Nothing AndAlso zona.RecuperoCaloreDocce Then
                                Qhw2013_bool_ZR_UI_ZRconACS_tutteLeZRResidenziali = True

                                Qhw2013_Ndt_ZR_UI_ZRconACS_tutteLeZRResidenziali += zona.NrDocceRcupero
                                Qhw2013_Ndt0 += zona.NrDocceSenzaRcupero
                                Qhw2013_NvS_ZR_UI_ZRconACS_tutteLeZRResidenziali += zona.NrVasche

                                ' The exchanger efficiency comes from the first zone found with
                                ' shower recovery; later zones do not change it.
                                If Qhw2013_EffScambiatore_ZR_UI_ZRconACS_tutteLeZRResidenziali = 0 Then
                                    Qhw2013_EffScambiatore_ZR_UI_ZRconACS_tutteLeZRResidenziali += zona.EffScambiatore
                                End If

                            End If
                        End If
                    End If
                End With
            Next
            sb.Append("Sommatoria SUtile di tutte le ZR residenziali di questa Unità Immobiliare: ") : sb.AppendLine(ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR)
            sb.Append("Sommatoria SUtile delle ZR residenziali con ACS di questa Unità Immobiliare: ") : sb.AppendLine(ZR.outINV.Qhw_2013_SUtile_UI_ZRconACS)

            sb.Append("SUtile della ZR: ") : sb.AppendLine(ZR.SupUtile)

            ' With no recovering zone found the flag stays False and the counts stay 0.
            Dim coeffFrec = Archivi.Edificio.clZonaRiscaldata_11300.Calcola_CoefficienteDiRecupero(Qhw2013_bool_ZR_UI_ZRconACS_tutteLeZRResidenziali,
                                           Qhw2013_EffScambiatore_ZR_UI_ZRconACS_tutteLeZRResidenziali,
                                           Qhw2013_Ndt_ZR_UI_ZRconACS_tutteLeZRResidenziali,
                                           Qhw2013_Ndt0, Qhw2013_NvS_ZR_UI_ZRconACS_tutteLeZRResidenziali)
            sb.Append("Coefficiente di recupero del calore di UI: ") : sb.AppendLine(coeffFrec)


            ' Piecewise line by total unit surface S; the pieces meet at about S = 35 (Vw 50), 50
            ' (Vw 90) and 200 (Vw 250). Example: S = 100 gives a = 1.067, b = 36.67.
            If (ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR) <= 35 Then
                ZR.outINV.Qhw_2013_a.Add(0)
                ZR.outINV.Qhw_2013_b = 50
            ElseIf (ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR) > 35 And (ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR) <= 50 Then
                ZR.outINV.Qhw_2013_a.Add(2.667)
                ZR.outINV.Qhw_2013_b = -43.33
            ElseIf (ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR) > 50 And (ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR) <= 200 Then
                ZR.outINV.Qhw_2013_a.Add(1.067)
                ZR.outINV.Qhw_2013_b = 36.67
            Else
                ZR.outINV.Qhw_2013_a.Add(0)
                ZR.outINV.Qhw_2013_b = 250
            End If
            ' Reads index 0, the first value added to the list.
            sb.Append("a: ") : sb.AppendLine(ZR.outINV.Qhw_2013_a(0))
            sb.Append("b: ") : sb.AppendLine(ZR.outINV.Qhw_2013_b)

            'ehi qui dico che la residizonialità dell'appartenenza è uguale al primo elemento del DT
            'Ipotizzo che siccome siamo qui in una zona riscaldata Relativa ad una appartenenza Relativa
            'allore siamo in una zona a cui compete la sola Fasce DI0 e non la Fascia D0
            ZR.outINV.Qhw_2013_Vw.Add((ZR.outINV.Qhw_2013_a(0) * ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR) + ZR.outINV.Qhw_2013_b)
            ' Example continued: Vw = 1.067 × 100 + 36.67 = 143.37.
            sb.Append("Vw: ") : sb.AppendLine(ZR.outINV.Qhw_2013_Vw(0))
            ' Yearly unit need in MJ, where 3.6 turns kWh into MJ. With Vw 143.37, ΔT 25 and
            ' coefficient 0: 1.162 × 143.37 × 25 × 365 / 1000 × 3.6 ≈ 5473 MJ.
            ZR.outINV.Qhw_2013_Qhw_UI = 1.162 * ZR.outINV.Qhw_2013_Vw(0) * deltaTeta * 365 / 1000 * (1 - coeffFrec) * 3.6
            sb.Append("Qhw Unità Immobiliare [MJ]: ") : sb.AppendLine(ZR.outINV.Qhw_2013_Qhw_UI)


            ' The unit need is split in proportion to ZR's surface over the surface of the unit's
            ' zones with hot water; if that surface sums to 0, Double division gives infinity or
            ' NaN instead of raising an error.
            ZR.outINV.Qhw_2013 = ZR.outINV.Qhw_2013_Qhw_UI * ZR.SupUtile / ZR.outINV.Qhw_2013_SUtile_UI_ZRconACS

            sb.Append("Qhw della zona riscaldata [MJ]: ") : sb.AppendLine(ZR.outINV.Qhw_2013)
        Else 'ZR NON RES
            ' Volume summed over the activities listed for the zone.
            Dim Vw As Double = 0.0


            'ripartizione per la determinazione del Vw
            'a All comma 3 dell'All 2 al D 26 Giu 15
            Dim AttivitaDiUso = Split(ZR.MEMO_TipoAttivitaACS_2013, ";")
            ' The memo holds alternating code;value pairs. The For step plus x += 1 advances x by
            ' 2, reading pairs (x−1, x). Example: "3;10;5;20" reads pairs 0–1 and 2–3; a trailing
            ' unpaired element is ignored.
            For x As Integer = 1 To AttivitaDiUso.Length - 1
                Dim num As mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013 = CInt(AttivitaDiUso(x - 1))
                ' Val turns an unparsable value into 0.
                Dim nu As Double = Val(AttivitaDiUso(x))
                ' For the Altro code the zone's useful surface replaces the stored value.
                If num = mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013.Altro Then 'per attività residenziali
                    nu = ZR.SupUtile
                End If
                ' Per-unit coefficient looked up from the activity code.
                Dim a As Double = mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaEnum_aA(num)


                ' Each activity's value, coefficient and volume are kept in the zone's lists for
                ' saving.
                ZR.outINV.Qhw_2013_Nu.Add(nu)
                ZR.outINV.Qhw_2013_a.Add(a)
                ZR.outINV.Qhw_2013_Vw.Add(nu * a)
                sb.Append("Tipo di attività: ") : sb.AppendLine(mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaEnum_aString(num))
                sb.Append("Nu: ") : sb.AppendLine(nu)
                sb.Append("a: ") : sb.AppendLine(a)
                sb.Append("Vw: ") : sb.AppendLine(nu * a)

                Vw += nu * a
                ' Together with the loop's own increment, this skips the value element just read.
                x += 1
                sb.AppendLine(String.Empty)
            Next
            sb.Append("Vw come sommatoria attività: ") : sb.AppendLine(Vw)

            ' Non-residential zones use their own recovery coefficient rather than a unit-wide
            ' one.
            Dim CoefficienteDiRecupero = ZR.CoefficienteDiRecupero
            sb.Append("Coefficiente di recupero del calore di zona: ") : sb.AppendLine(CoefficienteDiRecupero)

            ' Same formula as the residential case, using the summed activity volume and the zone
            ' coefficient.
            ZR.outINV.Qhw_2013 = 1.162 * Vw * deltaTeta * 365 / 1000 * (1 - CoefficienteDiRecupero) * 3.6

            sb.Append("Qhw della zona riscaldata [MJ]: ") : sb.AppendLine(ZR.outINV.Qhw_2013)
        End If
' Every branch except the diagnosis one returns its trace from here.
EndOf:
        Return sb.ToString
    End Function
#End Region
#Region "Salvataggio Risultati"
    ''' <summary>
    ''' Copies this instance's results into a save object and writes them as XML; it runs last in
    ''' CalcolaTutto.
    ''' </summary>
    Private Sub INVOLUCRO_Salva()
        'On Error Resume Next

        '----------------------------------------------- Salvataggio risultati Involucro

        Dim Salvataggio_Involucro As New clSalvataggio_Involucro_2013(QuantoCalcolo, CosaCalcolo, CosaCalcoloInvolucro, Edificio, progettoCorrente, folderTemp, GUID, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, False)
        ' Results are gathered from this object before SalvaXML writes them.
        Salvataggio_Involucro.MettiDaParteRisultati(Me)
        Salvataggio_Involucro.SalvaXML()
        Salvataggio_Involucro = Nothing
    End Sub
#End Region
#End Region
#Region "Recupera dai DB"
    ''' <summary>
    ''' Starts the three loaders on separate threads, each sharing cnnREL; the caller must join them
    ''' before closing it.
    ''' </summary>
    Private Sub RetrieveFromDB_Thread(cnnREL As System.Data.SqlServerCe.SqlCeConnection)
        'On Error Resume Next

        '------------------------------------------------- RECUPERA dai rispettivi DB le ZoneRiscaldate
        ZR_Recuperate_Thread = False
        ' Each flag is set False before its thread starts, so CaricaDaDB cannot skip the Join of a
        ' loader still running. Any previous thread is aborted first.
        If ThreadZR IsNot Nothing Then ThreadZR.Abort()
        ' The lambda captures cnnREL for use on the new thread.
        ThreadZR = New Threading.Thread(Sub() RetrieveFromDB_ZR_Thread(cnnREL))
        ThreadZR.Start()


        '------------------------------------------------- RECUPERA dai rispettivi DB le Zone non riscaldate e le serre solari
        ZNON_Recuperate_Thread = False
        If ThreadZNON IsNot Nothing Then ThreadZNON.Abort()
        ThreadZNON = New Threading.Thread(Sub() RetrieveFromDB_ZNON_Thread(cnnREL))
        ThreadZNON.Start()

        '------------------------------------------------- RECUPERA dai rispettivi DB gli Edifici Confinanti
        EdCONF_Recuperate_Thread = False
        ' The neighbouring-building loader is started last; all three run concurrently.
        If ThreadEdCONF IsNot Nothing Then ThreadEdCONF.Abort()
        ThreadEdCONF = New Threading.Thread(Sub() RetrieveFromDB_EdCONF_Thread(cnnREL))
        ThreadEdCONF.Start()
    End Sub
    ''' <summary>
    ''' Fills ZoneRiscaldate_INV, then sets its completion flag.
    ''' </summary>
    Private Sub RetrieveFromDB_ZR_Thread(cnnREL As System.Data.SqlServerCe.SqlCeConnection)
        'On Error Resume Next

        ZoneRiscaldate_INV = New Edificio.clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, False)

        ' Without a GUID the engine's scope picks the filter: whole building, one property unit by
        ' GUID_UI, or one zone by GUIDZona.
        If String.IsNullOrEmpty(GUID) Then
            Select Case MotoreOrario.CosaCalcolo
                Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.Edificio
                    ' Nothing is passed instead of cnnREL, so this loader takes no lock on the
                    ' shared connection.
                    ZoneRiscaldate_INV.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Edificio, String.Empty, True, True, False)
                Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.UI
                    ZoneRiscaldate_INV.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.UI, Edificio, MotoreOrario.GUID_UI, True, True, False)
                Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.ZR
                    ZoneRiscaldate_INV.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.ZR, Edificio, MotoreOrario.GUIDZona, True, True, False)
            End Select
        Else
            ' With a GUID only that heated zone is loaded.
            ZoneRiscaldate_INV.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.ZR, Edificio, GUID, True, True, False)
        End If

        ' Set only after loading ends, so a True flag means the collection is filled.
        ZR_Recuperate_Thread = True
    End Sub
    ''' <summary>
    ''' Loads unheated zones and sunspaces through the shared connection while holding the lock.
    ''' </summary>
    Private Sub RetrieveFromDB_ZNON_Thread(cnnREL As System.Data.SqlServerCe.SqlCeConnection)
        'On Error Resume Next

        ZoneNON_e_SerreSolari_INV = New Edificio.clCollezione_ZoneConfinanti(progettoCorrente, folderTemp)
        ' The lock keeps this query from overlapping the main thread's climate update and the
        ' other loader.
        SyncLock LockConnessione
            ZoneNON_e_SerreSolari_INV.RetrieveFromDB_ZNR_SerreSolari(cnnREL, True, False)
        End SyncLock
        ZNON_Recuperate_Thread = True
    End Sub
    ''' <summary>
    ''' Loads neighbouring buildings through the shared connection under the same lock.
    ''' </summary>
    Private Sub RetrieveFromDB_EdCONF_Thread(cnnREL As System.Data.SqlServerCe.SqlCeConnection)
        'On Error Resume Next

        EdificiConfinanti_INV = New Edificio.clCollezione_ZoneConfinanti(progettoCorrente, folderTemp)
        SyncLock LockConnessione
            EdificiConfinanti_INV.RetrieveFromDB_SoloEdificiConfinanti(cnnREL, False)
        End SyncLock

        ' Set after the lock is released and loading has ended.
        EdCONF_Recuperate_Thread = True
    End Sub

#End Region
End Class
