' Runs monthly heating calculations for the hydronic distribution of plant systems and writes a
' text trace of each step through swrScriviTXT. The tabular routine derives auxiliary electric
' energy from a load factor and the pump speed type, then scales it by a per-system proportion
' factor. That factor comes from calcolaFattoreDiProporzioneSistema and is cached in
' fattoreDiProporzionamento_sistema. The detailed primary routine adds net pipe losses to Qd_in,
' then subtracts 85% of the auxiliary energy from it, and the reproportioning routine multiplies
' Qd_in by the inverse of the central plant's factor. All of them mutate the same Qd_in arrays,
' mixing additions with multiplications, so the order in which they run changes the result.
Imports TERMOLOG.Archivi

Partial Public Class cl11300_2017
    Inherits cl11300

    Private Sub Epix5_H_Distribuzione_Idronica_Tabellare_Consumi_Elettrici()
        ' With On Error Resume Next, a failing statement is skipped and the loop goes on, so the
        ' value it would have set keeps whatever it held before.
        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_con5)

        Dim sb As New System.Text.StringBuilder

        ' Only systems of the heating tipology are processed, and of those only the ones flagged
        ' for tabular distribution.
        For Each si As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Riscaldamento)

            If si.DistribuzioneIdronica.Si_Distribuzione_Tabellare_2013 Then

                sb.Append("Sistema impiantistico: ") : sb.AppendLine(si.Nome)

                sb.AppendLine("Fi_des: " & si.outFI.Fi_des & " - Potenze ausiliarie: " & si.DistribuzioneIdronica.PA_SistemaDistribuzione)

                'calcolo valori su base TABELLARE
                For t As Short = 0 To 11

                    ' Months with zero heating duration are skipped, which also keeps the division
                    ' by the duration below from dividing by zero.
                    If si.outDURATA.Durata_RISCALDAMENTO(t) > 0 Then

                        sb.Append("Mese: ") : sb.AppendLine(MonthName(t + 1))

                        ' The load factor is monthly output energy over duration over design
                        ' power, e.g. Qd_out 720, duration 360, Fi_des 4 gives 0.5; it is 0 when
                        ' Fi_des is not positive.
                        si.outDISIdro.FC_aux_d_Tab(t) = If(si.outFI.Fi_des > 0, si.outDISIdro.Qd_out(t) / si.outDURATA.Durata_RISCALDAMENTO(t) / si.outFI.Fi_des, 0)

                        sb.Append("FC_aux_d Tabellare: ") : sb.AppendLine(si.outDISIdro.FC_aux_d_Tab(t))


                        ' Constant speed fixes FV at 1, variable speed uses the load factor; any
                        ' other value leaves FV_Tab untouched.
                        Select Case si.DistribuzioneIdronica.cmbTipoVelocita
                            Case E_TipoVelocita.VelocitaCostante : si.outDISIdro.FV_Tab(t) = 1
                            Case E_TipoVelocita.VelocitaVariabile : si.outDISIdro.FV_Tab(t) = si.outDISIdro.FC_aux_d_Tab(t)
                        End Select

                        sb.Append("FV Tabellare: ") : sb.AppendLine(si.outDISIdro.FV_Tab(t))

                        ' The auxiliary energy is pump power times FV times duration, e.g. PA 0.1,
                        ' FV 0.5, 360 hours gives 18, before proportioning.
                        si.outDISIdro.Qaux_d_Tab(t) = si.DistribuzioneIdronica.PA_SistemaDistribuzione * si.outDISIdro.FV_Tab(t) * si.outDURATA.Durata_RISCALDAMENTO(t)

                        Dim fattoreProporevlarix As Double
                        ' The factor is computed once per system GUID and then reused for the
                        ' remaining months and by any later reader of the same dictionary. The
                        ' call passes service "H" and the system GUID, so the function skips the
                        ' central plant lookup.
                        If fattoreDiProporzionamento_sistema.ContainsKey(si.GUID) Then
                            fattoreProporevlarix = fattoreDiProporzionamento_sistema(si.GUID)
                        Else
                            fattoreProporevlarix = calcolaFattoreDiProporzioneSistema("", "H", si.GUID)
                            fattoreDiProporzionamento_sistema.Add(si.GUID, fattoreProporevlarix)
                        End If


                        sb.Append("Fattore di proporzione sistema: ") : sb.AppendLine(fattoreProporevlarix)

                        si.outDISIdro.Qaux_d_Tab(t) *= fattoreProporevlarix

                        sb.Append("Qaux_d Tabellare: ") : sb.AppendLine(si.outDISIdro.Qaux_d_Tab(t))

                        sb.AppendLine(String.Empty)
                    End If
                Next t
            End If
        Next

        ' One trace is written after all systems and months have been processed.
        swrScriviTXT("H_Distribuzione_Idronica_Tabellare_Consumi_Elettrici", sb.ToString)

        sb.Clear() : sb = Nothing
    End Sub
    ''' <summary>
    ''' For systems with detailed distribution, sums the losses and recoverable losses of each pipe
    ''' into primary totals per month. It then raises Qd_in by the net loss and lowers it by the
    ''' recovered part of the pump energy, writing three separate traces.
    ''' </summary>
    Private Sub Epix8_H_Distribuzione_Idronica_Primaria()
        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_perdite_e_recuperi_dis5)

        Dim sb As New System.Text.StringBuilder
        Dim sb_air As New System.Text.StringBuilder
        Dim sb_ele As New System.Text.StringBuilder

        For Each si As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Riscaldamento)

            If si.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then

                sb.Append("Sistema impiantistico: ") : sb.AppendLine(si.Nome)
                sb.AppendLine(IIf(si.DistribuzioneIdronica.boolRegolazioneDiAmbienteH_Idronica_2013, "Selezionata 'regolazione da ambiente'", "NON Selezionata 'regolazione da ambiente'"))

                For Each tub As clTubazione In si.DistribuzioneIdronica.Tubazioni
                    'per ogni tubazione calcolo le cose
                    sb.AppendLine("TUBO: " & tub.Descrizione & " - disposizione: " & clTubazione.E_Disposizione_2013_DaEnum_aString(tub.Disposizione_2013) & " - L: " & tub.Lunghezza)

                    ' The first pass sets each pipe's air-side temperature to the system's primary
                    ' average temperature for every heated month.
                    For t As Integer = 0 To 11
                        If progettoCorrente.MeseRiscaldato(t) Then

                            sb.Append("Mese:") : sb.AppendLine(MonthName(t + 1))

                            tub.OUT.T_InAria(t) = si.outDISIdro.T_av_pr(t)

                            sb.Append("Temperatura tubo in aria: ") : sb.AppendLine(tub.OUT.T_InAria(t))

                            sb.AppendLine(String.Empty)
                        End If
                    Next

                    ' Called between the two passes, after T_InAria is filled; its returned text
                    ' goes into the trace, and the loss pass then reads OUT.LunghezzaFinale, U, Ta
                    ' and Krh.
                    sb.AppendLine(Epix5_Calcola_TuboAcqua_Ta_Krh_U(tub, 0, False))

                    For t As Integer = 0 To 11
                        If progettoCorrente.MeseRiscaldato(t) Then

                            sb.Append("Mese:") : sb.AppendLine(MonthName(t + 1))

                            ' Loss is length × U × (pipe temperature − surroundings) × duration,
                            ' e.g. 10 × 0.2 × 40 × 100 = 8000. A negative result, meaning the pipe
                            ' is colder than its surroundings, is clamped to 0.
                            tub.OUT.Ql_d(t) = tub.OUT.LunghezzaFinale * tub.OUT.U(t) * (tub.OUT.T_InAria(t) - tub.OUT.Ta(t)) * si.outDURATA.Durata_RISCALDAMENTO(t)

                            If tub.OUT.Ql_d(t) < 0 Then tub.OUT.Ql_d(t) = 0
                            sb.Append("Ql d: ") : sb.AppendLine(tub.OUT.Ql_d(t))

                            ' Every pipe's clamped loss is added into the system's primary total
                            ' for that month.
                            si.outDISIdro.Ql_d_pr(t) += tub.OUT.Ql_d(t)

                            ' The recoverable share is Krh times 0.95 with room regulation
                            ' selected, otherwise times 0.8; e.g. loss 8000 with Krh 0.5 gives
                            ' 3800 or 3200.
                            If si.DistribuzioneIdronica.boolRegolazioneDiAmbienteH_Idronica_2013 Then
                                tub.OUT.Qlrh_d(t) = tub.OUT.Ql_d(t) * tub.OUT.Krh * 0.95
                            Else
                                tub.OUT.Qlrh_d(t) = tub.OUT.Ql_d(t) * tub.OUT.Krh * 0.8
                            End If

                            If tub.OUT.Qlrh_d(t) < 0 Then tub.OUT.Qlrh_d(t) = 0
                            sb.Append("Qlrh d: ") : sb.AppendLine(tub.OUT.Qlrh_d(t))

                            si.outDISIdro.Qlrh_d_pr(t) += tub.OUT.Qlrh_d(t)

                            sb.AppendLine(String.Empty)
                        End If
                    Next
                Next

                sb.AppendLine(String.Empty)


                sb.Append("Sistema impiantistico: ") : sb.AppendLine(si.Nome)
                sb_air.Append("Sistema impiantistico: ") : sb_air.AppendLine(si.Nome)
                sb_ele.Append("Sistema impiantistico: ") : sb_ele.AppendLine(si.Nome)

                ' Only after all pipes are summed can the system totals be applied to Qd_in month
                ' by month.
                For t As Integer = 0 To 11
                    If progettoCorrente.MeseRiscaldato(t) Then

                        sb.Append("Mese:") : sb.AppendLine(MonthName(t + 1))

                        sb.Append("Ql_d_pr: ") : sb.AppendLine(si.outDISIdro.Ql_d_pr(t))
                        sb.Append("Qlrh_d_pr: ") : sb.AppendLine(si.outDISIdro.Qlrh_d_pr(t))

                        sb.AppendLine(String.Empty)


                        sb_air.Append("Mese:") : sb_air.AppendLine(MonthName(t + 1))

                        ' Net loss is added to the input need, e.g. 10000 + 8000 − 3800 = 14200.
                        ' Qd_in is then overwritten with it, so the load factor below already
                        ' includes the pipe losses.
                        si.outDISIdro.Qd_in_pr(t) = si.outDISIdro.Qd_in(t) + si.outDISIdro.Ql_d_pr(t) - si.outDISIdro.Qlrh_d_pr(t)

                        sb_air.Append("Qd_in: ") : sb_air.AppendLine(si.outDISIdro.Qd_in(t))
                        sb_air.Append("Ql_d_pr: ") : sb_air.AppendLine(si.outDISIdro.Ql_d_pr(t))
                        sb_air.Append("Qlrh_d_pr: ") : sb_air.AppendLine(si.outDISIdro.Qlrh_d_pr(t))
                        sb_air.Append("Qd_in_pr: ") : sb_air.AppendLine(si.outDISIdro.Qd_in_pr(t))

                        si.outDISIdro.Qd_in(t) = si.outDISIdro.Qd_in_pr(t)
                        sb_air.Append("Qd_in = Qd_in_pr: ") : sb_air.AppendLine(si.outDISIdro.Qd_in(t))

                        sb_air.AppendLine(String.Empty)
                    End If

                    'calcolo coefficiente di carico FV
                    If si.outDURATA.Durata_RISCALDAMENTO(t) > 0 Then

                        sb_ele.Append("Mese: ") : sb_ele.AppendLine(MonthName(t + 1))

                        ' Same formula as the tabular routine, but it uses Qd_in after the primary
                        ' losses were added instead of Qd_out.
                        si.outDISIdro.FC_aux_d_pr(t) = If(si.outFI.Fi_des > 0, si.outDISIdro.Qd_in(t) / si.outDURATA.Durata_RISCALDAMENTO(t) / si.outFI.Fi_des, 0)

                        sb_ele.Append("FC_aux_d_pr: ") : sb_ele.AppendLine(si.outDISIdro.FC_aux_d_pr(t))

                        Select Case si.DistribuzioneIdronica.cmbTipoVelocita
                            Case E_TipoVelocita.VelocitaCostante : si.outDISIdro.FV_pr(t) = 1
                            Case E_TipoVelocita.VelocitaVariabile : si.outDISIdro.FV_pr(t) = si.outDISIdro.FC_aux_d_pr(t)
                        End Select


                        sb_ele.Append("FV_pr: ") : sb_ele.AppendLine(si.outDISIdro.FV_pr(t))


                        si.outDISIdro.Qaux_d_pr(t) = si.DistribuzioneIdronica.PA_SistemaDistribuzione * si.outDISIdro.FV_pr(t) * si.outDURATA.Durata_RISCALDAMENTO(t)

                        'sezione elettrica 0.6.1 per perdite recuperi
                        sb_ele.Append("Qaux_d_pr: ") : sb_ele.AppendLine(si.outDISIdro.Qaux_d_pr(t))

                        ' 85% of the auxiliary energy counts as recovered and is taken off Qd_in,
                        ' e.g. 18 gives 15.3. Qd_in is not clamped here and can fall below zero.
                        si.outDISIdro.Qaux_d_pr_rh(t) = 0.85 * si.outDISIdro.Qaux_d_pr(t)
                        sb_ele.Append("Qaux_d_pr_rh: ") : sb_ele.AppendLine(si.outDISIdro.Qaux_d_pr_rh(t))
                        si.outDISIdro.Qd_in(t) -= si.outDISIdro.Qaux_d_pr_rh(t)
                        sb_ele.Append("Qd_in (dopo aver tolto Qaux_d_pr_rh): ") : sb_ele.AppendLine(si.outDISIdro.Qd_in(t))

                        sb_ele.AppendLine(String.Empty)
                        'fine calcolo coefficiente di carico FV

                    End If
                Next

                sb.AppendLine(String.Empty) : sb_air.AppendLine(String.Empty) : sb_ele.AppendLine(String.Empty)
            End If
        Next

        ' Each trace is written even if no system used detailed distribution, in which case it is
        ' empty.
        swrScriviTXT("H_Distribuzione_Idronica_Primaria_Perdite_e_Recuperi", sb.ToString)
        sb.Clear() : sb = Nothing

        swrScriviTXT("H_Distribuzione_Idronica_Primaria_Fabbisogno_Ingresso_Sistema", sb_air.ToString)
        sb_air.Clear() : sb_air = Nothing

        swrScriviTXT("H_Distribuzione_Idronica_Primaria_Consumi_Elettrici", sb_ele.ToString)
        sb_ele.Clear() : sb_ele = Nothing
    End Sub
    ''' <summary>
    ''' Returns the gross volume of the considered zones served by the system, divided by the gross
    ''' volume of every zone served by it. When a single room is set, that ratio is also multiplied
    ''' by the room's net volume over its zone's net volume. It returns 1 when the calculation is
    ''' not hourly, when motoreh is Nothing, or when no zone is served.
    ''' </summary>
    Private Function calcolaFattoreDiProporzioneSistema(ByVal GUIDCentrale As String, Optional ByVal Fservizio As String = "", Optional ByVal FguidSI As String = "") As Double
        On Error Resume Next
        If Not CalcoloOrario OrElse IsNothing(motoreh) Then Return 1


        Dim guidSI As String = ""
        Dim trovato As Boolean = False
        Dim servizioCorrente As Char
        'se fservizio contiene H, W o C estraggo dalla centrale corrente il sistema impiantistico di quel servizio
        If FguidSI <> "" AndAlso Fservizio <> "" Then
            servizioCorrente = Fservizio
            guidSI = FguidSI
        Else
            'cerco servizio
            For Each cc As cl_CentraleTermica In Edificio.CentraliTermiche

                ' Plants are searched by GUID for heating first, then hot water, then cooling, so
                ' a plant serving several services resolves to the first match.
                If cc.Serve_H AndAlso cc.GUID = GUIDCentrale Then
                    guidSI = cc.GUID_SI_H
                    trovato = True
                    servizioCorrente = "H"c
                    Exit For
                End If
            Next
            If Not trovato Then
                For Each cc As cl_CentraleTermica In Edificio.CentraliTermiche

                    If cc.Serve_W AndAlso cc.GUID = GUIDCentrale Then
                        guidSI = cc.GUID_SI_W
                        trovato = True
                        servizioCorrente = "W"c
                        Exit For
                    End If
                Next
            End If
            If Not trovato Then
                For Each cc As cl_CentraleTermica In Edificio.CentraliTermiche

                    If cc.Serve_C AndAlso cc.GUID = GUIDCentrale Then
                        guidSI = cc.GUID_SI_C
                        trovato = True
                        servizioCorrente = "C"c
                        Exit For
                    End If
                Next
            End If
        End If

        Dim collZoneDaConsiderare As New List(Of String)
        Dim GUIDLocale_Single As String = ""
        Dim collZone As New TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
        collZone.RetrieveFromDB(Nothing, TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", True, False, False)
        ' The hourly engine's scope picks the zones in the numerator: all zones for the whole
        ' building, the zones whose GUID_UI matches for a unit, or the engine's single zone, plus
        ' its room when LastGUIDLocale is set.
        Select Case motoreh.CosaCalcolo
            Case TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.Edificio

                For Each zz As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In collZone
                    collZoneDaConsiderare.Add(zz.GUID)
                Next

            Case TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.UI
                For Each zz As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In collZone
                    If zz.GUID_UI = motoreh.GUID_UI Then
                        collZoneDaConsiderare.Add(zz.GUID)
                    End If
                Next
            Case TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.ZR

                If motoreh.LastGUIDLocale = "" Then
                    'se non ho locale allora ho solo le zone
                    collZoneDaConsiderare.Add(motoreh.GUIDZona)
                Else
                    'se ho il locale allora ho una sola zona e un solo locale
                    collZoneDaConsiderare.Add(motoreh.GUIDZona) : GUIDLocale_Single = motoreh.LastGUIDLocale
                End If

        End Select

        Dim volumeNetto_Zona_totale As Double = 0.0
        Dim volumeNetto_Locale_totale As Double = 0.0
        Dim volumeNetto_Zona As Double = 0.0
        ' risultato is a Single, so the returned Double carries only single precision.
        Dim risultato As Single = 1

        Dim almenoUnServizioTrovato As Boolean = False
        ' The function's own return variable is used as the accumulator of the denominator: gross
        ' volume of each zone with a branch of the current service linked to the system. Exit For
        ' counts each zone once even if several of its branches match.
        For Each zona In collZone
            Select Case servizioCorrente
                Case "H"c
                    For Each rr As cl_Ramificazione_H In zona.Ramificazioni_H
                        If rr.GUID_SI = guidSI Then
                            almenoUnServizioTrovato = True
                            calcolaFattoreDiProporzioneSistema += zona.VolumeLordo

                            If collZoneDaConsiderare.Contains(zona.GUID) Then
                                ' Only zones in the considered set feed the numerator, although
                                ' both sums add VolumeLordo.
                                volumeNetto_Zona_totale += zona.VolumeLordo
                            End If

                            ' Parsed as (GUIDLocale_Single = "") = False, i.e. a room is set; its
                            ' net volume and its zone's net volume are captured for the room
                            ' ratio.
                            If GUIDLocale_Single = "" = False Then
                                For Each ll In zona.collLocali
                                    If GUIDLocale_Single = ll.GUID Then
                                        volumeNetto_Locale_totale = ll.VolumeNetto
                                        volumeNetto_Zona = zona.VolumeNetto
                                        Exit For
                                    End If
                                Next
                            End If
                            Exit For
                        End If
                    Next

                Case "W"c
                    For Each rr As cl_Ramificazione_W In zona.Ramificazioni_W
                        If rr.GUID_SI = guidSI Then
                            almenoUnServizioTrovato = True
                            calcolaFattoreDiProporzioneSistema += zona.VolumeLordo
                            If collZoneDaConsiderare.Contains(zona.GUID) Then
                                volumeNetto_Zona_totale += zona.VolumeLordo
                            End If
                            If GUIDLocale_Single = "" = False Then
                                For Each ll In zona.collLocali
                                    If GUIDLocale_Single = ll.GUID Then
                                        volumeNetto_Locale_totale = ll.VolumeNetto
                                        volumeNetto_Zona = zona.VolumeNetto
                                        Exit For
                                    End If
                                Next
                            End If
                            Exit For
                        End If
                    Next

                Case "C"c
                    With zona
                        For Each rr As cl_Ramificazione_C In .Ramificazioni_C
                            If rr.GUID_SI = guidSI Then
                                almenoUnServizioTrovato = True
                                calcolaFattoreDiProporzioneSistema += zona.VolumeLordo
                                If collZoneDaConsiderare.Contains(zona.GUID) Then
                                    volumeNetto_Zona_totale += zona.VolumeLordo
                                End If
                                If GUIDLocale_Single = "" = False Then
                                    For Each ll In zona.collLocali
                                        If GUIDLocale_Single = ll.GUID Then
                                            volumeNetto_Locale_totale = ll.VolumeNetto
                                            volumeNetto_Zona = zona.VolumeNetto
                                            Exit For
                                        End If
                                    Next
                                End If
                                Exit For
                            End If
                        Next
                    End With

            End Select
        Next

        ' Without any served zone the factor stays neutral at 1.
        If Not almenoUnServizioTrovato Then
            Return 1
        End If


        ' Example: zones A 300 and B 700 are served and only A is considered, giving 0.3. With a
        ' room of net 50 in a zone of net 250, the result is 0.2 × 0.3 = 0.06.
        If GUIDLocale_Single = "" Then
            'calcolo con le zone sul singolo edificio
            risultato = volumeNetto_Zona_totale / calcolaFattoreDiProporzioneSistema
        Else
            '(Volumi[i]/Volume-netto-zona)*(Volume-netto-locale/volume_netto_tot-locali)
            If volumeNetto_Zona = 0 Then
                ' A zone with zero net volume yields 0 rather than dividing by zero.
                risultato = 0
            Else
                risultato = (volumeNetto_Locale_totale / volumeNetto_Zona) * (volumeNetto_Zona_totale / calcolaFattoreDiProporzioneSistema)
            End If
        End If

        Return risultato

    End Function

    ''' <summary>
    ''' Scales every system's monthly input need in all three distribution sections by the inverse
    ''' of its central plant's proportion factor.
    ''' </summary>
    Private Sub Epix5_H_Distribuzione_Riproporzionamento_Fabbisogno_Ingresso_Sistema()
        On Error Resume Next

        AggiornaStato(My.Resources.Riproporzionamento_fabbisogno_0)

        Dim sb As New System.Text.StringBuilder
        Dim c As cl_CentraleTermica = Nothing
        Dim FattoreDiProporzionamento As Double = 1.0

        ' Unlike the other routines, every heating system in the collection is processed,
        ' regardless of tipology or distribution type.
        For Each si As cl_SistemaImpiantistico_H In SistemiImpiantistici_H

            sb.Append("Sistema impiantistico: ") : sb.AppendLine(si.Nome)


            ' A system with no central plant keeps factor 1; otherwise the stored plant factor is
            ' inverted, e.g. 0.25 becomes 4.
            c = CentraliTermiche.Find_By_GUID_SI_H(si.GUID, "")
            If c Is Nothing Then
                FattoreDiProporzionamento = 1.0
            Else
                FattoreDiProporzionamento = 1 / FattoriDiProporzionamento(c.GUID)
            End If


            sb.Append("FattoreDiProporzionamento: ") : sb.AppendLine(FattoreDiProporzionamento)

            'riparto sui mesi
            For t As Integer = 0 To 11
                ' Hydronic, direct and air Qd_in are each multiplied and then clamped at 0, which
                ' also removes negatives left by subtracting recovered pump energy.
                If progettoCorrente.MeseRiscaldato(t) Then

                    sb.Append("Mese:") : sb.AppendLine(MonthName(t + 1))

                    'sezione idronica
                    si.outDISIdro.Qd_in(t) *= FattoreDiProporzionamento
                    If si.outDISIdro.Qd_in(t) < 0 Then si.outDISIdro.Qd_in(t) = 0

                    'sezione diretti
                    si.outDISDir.Qd_in(t) *= FattoreDiProporzionamento
                    If si.outDISDir.Qd_in(t) < 0 Then si.outDISDir.Qd_in(t) = 0

                    'sezione aria
                    si.outDISAria.Qd_in(t) *= FattoreDiProporzionamento
                    If si.outDISAria.Qd_in(t) < 0 Then si.outDISAria.Qd_in(t) = 0

                    ' The traced value is the system's combined out_Qd_in after the three sections
                    ' were scaled.
                    sb.Append("Qd_in riproporzionato: ") : sb.AppendLine(si.out_Qd_in(t))

                    sb.AppendLine(String.Empty)
                End If
            Next
            sb.AppendLine(String.Empty)
        Next

        c = Nothing

        swrScriviTXT("H_Distribuzione_Riproporzionamento_Fabbisogno_Ingresso_Sistema", sb.ToString)

        sb.Clear() : sb = Nothing
    End Sub

End Class
