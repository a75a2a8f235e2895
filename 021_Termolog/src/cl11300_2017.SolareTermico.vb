' Computes the solar thermal contribution to the building calculation, and starts the photovoltaic
' and mini-wind one. For each collector it passes monthly demand to a clSolare calculator and adds
' the results back into the plant systems and heated zones. Epix5_SolaW_SolareTermico first calls
' Epix14_SolareTermicoCarica, which sets each collector's share of its system's collector area.
' Only then does it run the per-collector transfer, because that transfer scales demand by the
' share. Going into clSolare, values are converted from MJ to kWh (divided by 3.6), and Q_sol_out
' comes back converted to MJ. The reference-building variant skips the collector model and takes a
' fixed 30% of demand; every method runs under On Error Resume Next and writes a text trace
' through swrScriviTXT.
Option Strict Off
Option Explicit On
Imports TERMOLOG.Strumenti.clCostanti
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Solare
Imports LibraryEvidenzia

Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti.clTraduzioni
Imports TERMOLOG.Strumenti

Imports TERMOLOG.Archivi.Edificio

Imports TERMOLOG.Abilitazione

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Entry point for solar thermal hot water. It computes the area shares first, then processes
    ''' only collectors that serve W and not H. Esci turns True once the collector being edited is
    ''' reached, meaning ChiamatoDaSolareTermico is set and the GUID matches. The loop does not stop
    ''' there, so later collectors are still processed.
    ''' </summary>
    Private Sub Epix5_SolaW_SolareTermico(ByRef Esci As Boolean)
        ' With On Error Resume Next, a failing statement is skipped and execution goes on with the
        ' next one.
        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_valori_relativi_al_mod)

        Esci = False

        ' This call must come before the loop, because Epix5_PannelloSolareTermico reads
        ' outW/outH.FattoreDiCaricoSI, which this call sets.
        Epix14_SolareTermicoCarica()

        For Each loopSolareTermico As cl_SolareTermico In SolariTermici.Where(Function(x) x.boolServoW = True AndAlso x.boolServoH = False)
            Epix5_PannelloSolareTermico(loopSolareTermico)

            If ChiamatoDaSolareTermico AndAlso _
                (GUID_SolareTermico_2013 = loopSolareTermico.GUID) Then Esci = True
        Next

    End Sub

    ''' <summary>
    ''' Sets each collector's FattoreDiCaricoSI to its AreaTotaleCaptazione divided by the summed
    ''' area of every collector on the same system, separately for H and W. Example: collectors of 4
    ''' and 6 m² on one W system give a total of 10, so their factors are 0.4 and 0.6. The factors
    ''' of one system therefore add up to 1.
    ''' </summary>
    Private Sub Epix14_SolareTermicoCarica()

        On Error Resume Next

        Dim sbstr As New Text.StringBuilder

        'FATTORE DI CARICO PER FATTORE DI UTILIZZAZIONE SISTEMA IMPIANTISTICO, NEL CASO DI UNO STESSO PANNELLO AL SERVIZIO DI PIU' IMPIANTI

        sbstr.AppendLine("== Superficie impianto per sistema H ==")
        sbstr.AppendLine(String.Empty)

        ' Keyed by system GUID and started at 0, so a system with no collectors still appears in
        ' the trace with a total of 0.
        Dim dictSup_H As New Generic.Dictionary(Of String, Double) 'guid si, superficie pannelli
        For Each loopSI_H As cl_SistemaImpiantistico_H In SistemiImpiantistici_H
            dictSup_H.Add(loopSI_H.GUID, 0)

            sbstr.Append("SI: ") : sbstr.AppendLine(loopSI_H.Nome)

            ' A collector counts toward a system only if it serves that service and its system
            ' GUID matches. The same collector can be counted in both the H and W totals.
            For Each loopSolBoilerH As cl_SolareTermico In SolariTermici.Where(Function(x) x.boolServoH = True)
                If loopSolBoilerH.GUID_SI_H = loopSI_H.GUID Then
                    Dim supTot As Double = SolariTerm_Dict(loopSolBoilerH.GUID).AreaTotaleCaptazione

                    sbstr.Append(String.Format("Pannello {0}: ", loopSolBoilerH.Nome))
                    sbstr.AppendLine(supTot)

                    dictSup_H(loopSI_H.GUID) += supTot
                End If
            Next

            sbstr.Append("Totale: ") : sbstr.AppendLine(dictSup_H(loopSI_H.GUID))

            sbstr.AppendLine(String.Empty)
        Next

        sbstr.AppendLine("== Superficie impianto per sistema W ==")
        sbstr.AppendLine(String.Empty)

        Dim dictSup_W As New Generic.Dictionary(Of String, Double) 'guid si, superficie pannelli
        For Each loopSI_W As cl_SistemaImpiantistico_W In SistemiImpiantistici_W
            dictSup_W.Add(loopSI_W.GUID, 0)

            sbstr.Append("SI: ") : sbstr.AppendLine(loopSI_W.Nome)

            For Each loopSolBoilerW As cl_SolareTermico In SolariTermici.Where(Function(x) x.boolServoW = True)
                If loopSolBoilerW.GUID_SI_W = loopSI_W.GUID Then
                    Dim supTot As Double = SolariTerm_Dict(loopSolBoilerW.GUID).AreaTotaleCaptazione

                    sbstr.Append(String.Format("Pannello {0}: ", loopSolBoilerW.Nome))
                    sbstr.AppendLine(supTot)

                    dictSup_W(loopSI_W.GUID) += supTot
                End If
            Next

            sbstr.Append("Totale: ") : sbstr.AppendLine(dictSup_W(loopSI_W.GUID))

            sbstr.AppendLine(String.Empty)
        Next

        sbstr.AppendLine("== Carico sistema per impianto==")
        sbstr.AppendLine(String.Empty)


        ' This third pass runs only after both totals are complete, so every divisor is the final
        ' sum for its system.
        For Each loopSolBoiler As cl_SolareTermico In SolariTermici
            sbstr.Append("Pannello: ") : sbstr.AppendLine(loopSolBoiler.Nome)

            Dim supBoiler As Double = SolariTerm_Dict(loopSolBoiler.GUID).AreaTotaleCaptazione

            sbstr.Append("Superficie: ") : sbstr.AppendLine(supBoiler)

            If loopSolBoiler.boolServoH = True Then
                ' The total is looked up by the collector's own system GUID. If the lookup fails,
                ' this statement is skipped and the factor is not set here.
                loopSolBoiler.outH.FattoreDiCaricoSI = supBoiler / dictSup_H(loopSolBoiler.GUID_SI_H)

                sbstr.Append(String.Format("Fattore H per {0}: ", SI_H_Dict(loopSolBoiler.GUID_SI_H).Nome))
                sbstr.AppendLine(loopSolBoiler.outH.FattoreDiCaricoSI)
            End If

            If loopSolBoiler.boolServoW = True Then
                loopSolBoiler.outW.FattoreDiCaricoSI = supBoiler / dictSup_W(loopSolBoiler.GUID_SI_W)

                sbstr.Append(String.Format("Fattore W per {0}: ", SI_W_Dict(loopSolBoiler.GUID_SI_W).Nome))
                sbstr.AppendLine(loopSolBoiler.outW.FattoreDiCaricoSI)
            End If

            sbstr.AppendLine(String.Empty)
        Next

        ' The trace of areas, totals and factors is written under the name
        ' "PannelliSolariTermici".
        swrScriviTXT("PannelliSolariTermici", sbstr.ToString)
        sbstr.Clear() : sbstr = Nothing

    End Sub

    ''' <summary>
    ''' Exchanges data for one collector: it loads system demand into clSolare, runs the
    ''' calculation, and adds the outputs into system and zone totals. The parameter is ByRef, but
    ''' the reference itself is never reassigned.
    ''' </summary>
    Private Sub Epix5_PannelloSolareTermico(ByRef SolareTermico As cl_SolareTermico)

        On Error Resume Next

        Dim sbstr As New Text.StringBuilder

        Dim SI_H As cl_SistemaImpiantistico_H = Nothing
        If SolareTermico.boolServoH = True Then
            ' If the lookup fails, the assignment is skipped and SI_H stays Nothing, which the
            ' check below reports.
            SI_H = SI_H_Dict(SolareTermico.GUID_SI_H)
        End If
        Dim SI_W As cl_SistemaImpiantistico_W = Nothing
        If SolareTermico.boolServoW = True Then
            SI_W = SI_W_Dict(SolareTermico.GUID_SI_W)
        End If

        Dim Accumulo As cl_Accumulo
        Dim zr As clZonaRiscaldata_11300

        Dim Solare As clSolare = SolariTerm_Dict(SolareTermico.GUID)

        ' A missing calculator, or a missing system for a service the collector serves, is
        ' recorded as a grave calculation error. The collector is then skipped, and no trace file
        ' is written for it.
        If Solare Is Nothing OrElse _
            (SolareTermico.boolServoH = True AndAlso SI_H Is Nothing) OrElse _
            (SolareTermico.boolServoW = True AndAlso SI_W Is Nothing) Then
            Dim problDati As New clErrore
            problDati.Descrizione = "Solare termico " & SolareTermico.Nome & ": sistema impiantistico o dati solari non trovati"
            problDati.Grave = True
            problDati.ErroreDiCalcolo = True
            Me.gestioneProblematiche.Add(problDati)
            Exit Sub
        End If

        sbstr.AppendLine("Solare Termico: kWh - Epix: MJ")
        sbstr.AppendLine(String.Empty)


        sbstr.AppendLine("-Epix passa i dati al Solare Termico-")

        ' Monthly loop: i indexes the 0-based system arrays, and i + 1 indexes the 1-based
        ' clSolare arrays.
        For i As Integer = 0 To 11

            sbstr.Append("Mese: ") : sbstr.AppendLine(MonthName(i + 1))

            ' Both outputs are cleared each month, so a service the collector does not serve
            ' passes zero.
            Solare.Q_gn_w_out(i + 1) = 0 : Solare.QH_gn_out(i + 1) = 0

            ' The default of 1 is overwritten in each branch by that service's own factor. As a
            ' result, H uses the H share even after the W branch has run.
            Dim fatt_x_ripartizione As Single = 1

            If SolareTermico.boolServoW = True Then

                fatt_x_ripartizione = SolareTermico.outW.FattoreDiCaricoSI
                sbstr.Append("Ripartizione impianto %: ") : sbstr.AppendLine(fatt_x_ripartizione * 100)

                ' Takes the collector's share of the system demand and converts MJ to kWh.
                ' Example: Qhw of 360 MJ with a factor of 0.5 gives 180 MJ, which is 360 × 0.5 /
                ' 3.6 = 50 kWh.
                Solare.QhW(i + 1) = (SI_W.outERO.Qhw(i) * fatt_x_ripartizione) / 3.6

                sbstr.Append("QhW [kWh]:") : sbstr.AppendLine(Format(Solare.QhW(i + 1), "#,##0.00"))


                'Ql_w_er_i:	dispersioni erogazione mese i
                'Attenzione che i dati che mi arrivano dai kwh in questo caso sono usati come Mj!, cmq uguali
                Solare.Ql_w_er(i + 1) = (SI_W.outERO.Ql_w_er(i) * fatt_x_ripartizione) / 3.6
                sbstr.Append("Ql_w_er [kWh]:") : sbstr.AppendLine(Format(Solare.Ql_w_er(i + 1), "#,##0.00"))


                'Q_w_er_in_i:					dispersioni erogazione al lordo delle tecnologie a monte in mj		Q_w_er_inRinn
                '(Trento -> Sono stati corretti errori nello standard naevlarix, che causavano una infelice 
                'implementazione nel nuovo software: in particolare è mancato il contributo delle 
                'dispersioni per erogazione per i sistemi per l’acqua calda sanitaria): diverso da quello di sotto (è quella successiva)
                Solare.Q_w_er_in(i + 1) = (SI_W.outERO.Q_w_er_in(i) * fatt_x_ripartizione) / 3.6
                sbstr.Append("Q_w_er_in [kWh]:") : sbstr.AppendLine(Format(Solare.Q_w_er_in(i + 1), "#,##0.00"))

                Solare.Ql_w_d(i + 1) = (SI_W.outDIS.Ql_W_d(i) * fatt_x_ripartizione) / 3.6
                sbstr.Append("Ql_w_d [kWh]:") : sbstr.AppendLine(Format(Solare.Ql_w_d(i + 1), "#,##0.00"))

                Solare.Q_gn_w_out(i + 1) = (SI_W.outDIS.Qs_W_in(i) * fatt_x_ripartizione) / 3.6
                ' The value is kept on the collector in kWh, the same figure handed to clSolare.
                SolareTermico.outW.Qgn_out(i) = Solare.Q_gn_w_out(i + 1)
                sbstr.Append("Q_gn_w_out [kWh]:") : sbstr.AppendLine(Format(Solare.Q_gn_w_out(i + 1), "#,##0.00"))

                sbstr.AppendLine(String.Empty)
            End If

            If SolareTermico.boolServoH = True Then

                fatt_x_ripartizione = SolareTermico.outH.FattoreDiCaricoSI

                sbstr.Append("Ripartizione impianto %: ") : sbstr.AppendLine(fatt_x_ripartizione * 100)

                ' Heating input is taken from the H system's out_Qs_in, scaled by the H share and
                ' converted in the same way.
                Solare.QH_gn_out(i + 1) = (SI_H.out_Qs_in(i) * fatt_x_ripartizione) / 3.6
                SolareTermico.outH.Qgn_out(i) = Solare.QH_gn_out(i + 1)
                sbstr.Append("QH_gn_out [kWh]:") : sbstr.AppendLine(Format(Solare.QH_gn_out(i + 1), "#,##0.00"))

                sbstr.AppendLine(String.Empty)

            End If

        Next

        ' When called from the solar thermal editor, the inputs are only saved; no calculation
        ' runs and no results flow back to the systems.
        If ChiamatoDaSolareTermico Then
            Solare.Salva()
        Else
            Solare.CalcolaTUTTO(Nothing)
            ' In the Trento or Torino municipal modes the calculator still runs, but its data are
            ' not saved.
            If StoCalcolandoConComuneTRENTO = False AndAlso _
                StoCalcolandoConComuneTORINO = False Then
                Solare.Salva()
            End If

            ' The calculator's problems are copied into this calculation's list, keeping category,
            ' text and severity, and are always flagged as calculation errors.
            If Solare.gestioneProblematiche.Count > 0 Then
                For Each probl As clErrore In Solare.gestioneProblematiche
                    Dim problEpix As New clErrore
                    problEpix.Categoria = probl.Categoria
                    problEpix.Descrizione = probl.Descrizione
                    problEpix.Grave = probl.Grave
                    problEpix.ErroreDiCalcolo = True
                    Me.gestioneProblematiche.Add(problEpix)

                    problEpix = Nothing
                Next
            End If

            sbstr.AppendLine("-Solare Termico passa i dati a Epix-")

            If SolareTermico.boolServoW = True Then

                sbstr.Append("Sistema impiantistico W: ") : sbstr.AppendLine(SI_W.Nome)

                For j As Integer = 0 To 11

                    sbstr.Append("Mese: ") : sbstr.AppendLine(MonthName(j + 1))
                    sbstr.AppendLine(String.Empty)

                    ' Q_sol_out returns in kWh and is multiplied by 3.6 to give MJ. It is added
                    ' with += to the system, so collectors sharing a system sum. Q_sol_aux and the
                    ' storage total below are copied without conversion.
                    SolareTermico.outW.Q_sol_out(j) = Solare.Q_sol_out_W(j + 1) * 3.6
                    SI_W.outSOL.Q_sol_out(j) += SolareTermico.outW.Q_sol_out(j)
                    sbstr.Append("Q sol out W [MJ]:") : sbstr.AppendLine(Format(SI_W.outSOL.Q_sol_out(j), "#,##0.000"))


                    SolareTermico.outW.Q_sol_aux(j) = Solare.Q_sol_aux_W(j + 1)
                    SI_W.outSOL.Q_sol_aux(j) += SolareTermico.outW.Q_sol_aux(j)
                    sbstr.Append("Q sol aux W [MJ]:") : sbstr.AppendLine(Format(SI_W.outSOL.Q_sol_aux(j), "#,##0.000"))


                    SolareTermico.outW.Q_sol_st_out(j) = Solare.Q_sol_st_W_TOT(j + 1)
                    SI_W.outSOL.Q_sol_st_TOT(j) += SolareTermico.outW.Q_sol_st_out(j)
                    sbstr.Append("Q sol st W TOT [MJ]:") : sbstr.AppendLine(Format(SI_W.outSOL.Q_sol_st_TOT(j), "#,##0.000"))
                    sbstr.AppendLine(String.Empty)

                Next

                ' Storage losses are assigned to a zone only for W-only collectors whose storage
                ' has Ubicazione_2013 = 0 and a zone ID above 0.
                If SolareTermico.boolServoH = False Then

                    Accumulo = Edificio.Accumuli.Find(SolareTermico.GUID_ACCUMULO)

                    If Accumulo.Ubicazione_2013 = 0 Then
                        If Accumulo.ID_ZR > 0 Then

                            zr = ZoneRiscaldate.Find(Accumulo.ID_ZR)
                            sbstr.Append("Zona riscaldata di competenza accumulo: ")
                            sbstr.AppendLine(zr.Descrizione)

                            For j As Integer = 0 To 11

                                sbstr.Append("Mese: ") : sbstr.AppendLine(MonthName(j + 1))

                                sbstr.Append("Q sol st W lrh [MJ]:") : sbstr.AppendLine(Format(Solare.Q_sol_st_W_lrh_TOT(j + 1), "#,##0.000"))

                                sbstr.Append("Q sol aux lrh [MJ]:") : sbstr.AppendLine(Format(Solare.Q_sol_aux_lrh(j + 1), "#,##0.000"))

                                If Accumulo.boolPresenteBackup_2013 = True Then
                                    sbstr.Append("Q sol d bu lrh [MJ]:") : sbstr.AppendLine(Format(Solare.Ql_d_bu_lrh(j + 1), "#,##0.000"))
                                End If
                                ' The backup distribution term is always included in the sum;
                                ' boolPresenteBackup_2013 only decides whether it appears in the
                                ' trace. The result is added to the zone, so several storages in
                                ' one zone accumulate.
                                zr.outSOL.Q_Sol_lrh_W(j) += (Solare.Q_sol_st_W_lrh_TOT(j + 1) + Solare.Q_sol_aux_lrh(j + 1) + Solare.Ql_d_bu_lrh(j + 1))
                                sbstr.Append("Q_Sol_lrh_W come sommatoria dei valori precedenti [MJ]):") : sbstr.AppendLine(Format(zr.outSOL.Q_Sol_lrh_W(j), "#,##0.000"))

                                sbstr.AppendLine(String.Empty)

                            Next

                        End If
                    End If

                End If

            End If

            If SolareTermico.boolServoH = True Then

                sbstr.Append("Sistema impiantistico H: ") : sbstr.AppendLine(SI_H.Nome)

                For j As Integer = 0 To 11

                    sbstr.Append("Mese: ") : sbstr.AppendLine(MonthName(j + 1))

                    SolareTermico.outH.Q_sol_out(j) = Solare.Q_sol_out_H(j + 1) * 3.6
                    SI_H.outSOL.Q_sol_out(j) += SolareTermico.outH.Q_sol_out(j)
                    sbstr.Append("Q sol out H [MJ]:") : sbstr.AppendLine(Format(SI_H.outSOL.Q_sol_out(j), "#,##0.000"))

                    SolareTermico.outH.Q_sol_aux(j) = Solare.Q_sol_aux_H(j + 1)
                    SI_H.outSOL.Q_sol_aux(j) += SolareTermico.outH.Q_sol_aux(j)
                    sbstr.Append("Q sol aux H [MJ]:") : sbstr.AppendLine(Format(SI_H.outSOL.Q_sol_aux(j), "#,##0.000"))
                    sbstr.AppendLine(String.Empty)

                    ' Storage output for H is taken only when the collector has its own storage;
                    ' otherwise Q_sol_st_out keeps its prior content.
                    If SolareTermico.boolHoAccumulo = True Then

                        SolareTermico.outH.Q_sol_st_out(j) = Solare.Q_sol_st_H_TOT(j + 1)
                        SI_H.outSOL.Q_sol_st_TOT(j) += SolareTermico.outH.Q_sol_st_out(j)
                        sbstr.Append("Q sol st H TOT [MJ]:") : sbstr.AppendLine(Format(SI_H.outSOL.Q_sol_st_TOT(j), "#,##0.000"))

                        sbstr.AppendLine(String.Empty)
                    End If


                Next

            End If

        End If

        Solare = Nothing

        SI_H = Nothing : SI_W = Nothing

        Accumulo = Nothing
        zr = Nothing

        ' There is one trace file per collector, named after the collector, so two collectors with
        ' the same Nome write to the same name.
        swrScriviTXT("PannelloSolareTermico_" & SolareTermico.Nome, sbstr.ToString)
        sbstr.Clear() : sbstr = Nothing
    End Sub

    ''' <summary>
    ''' Variant for the reference building. It uses the same W-only filter, but computes no area
    ''' shares and has no Esci result.
    ''' </summary>
    Private Sub Epix5_SolaW_SolareTermico_EDIFICIO_RIFERIMENTO_PROGETTO()

        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_valori_relativi_al_mod)

        For Each loopSolareTermico As cl_SolareTermico In SolariTermici.Where(Function(x) x.boolServoW = True AndAlso x.boolServoH = False)
            Epix5_PannelloSolareTermico_EDIFICIO_RIFERIMENTO_PROGETTO(loopSolareTermico)
        Next

    End Sub

    ''' <summary>
    ''' Instead of running clSolare, this takes a fixed fraction of 0.3 of the system's heat input
    ''' for each served service. Example: Qs_W_in of 1000 MJ gives Q_sol_out of 300 MJ. Values stay
    ''' in MJ, with no 3.6 conversion.
    ''' </summary>
    Private Sub Epix5_PannelloSolareTermico_EDIFICIO_RIFERIMENTO_PROGETTO(ByRef SolareTermico As cl_SolareTermico)

        On Error Resume Next

        Dim sbstrW As New Text.StringBuilder
        Dim sbstrH As New Text.StringBuilder

        Dim SI_H As cl_SistemaImpiantistico_H = Nothing
        Dim SI_W As cl_SistemaImpiantistico_W = Nothing

        Dim eta_gen_sol_W As Double = 0.3
        Dim eta_gen_sol_H As Double = 0.3

        ' A collector serving neither service writes only an empty trace.
        If SolareTermico.boolServoW = True OrElse SolareTermico.boolServoH = True Then

            If SolareTermico.boolServoW = True Then

                SI_W = SI_W_Dict(SolareTermico.GUID_SI_W)

                sbstrW.Append("Sistema impiantistico W: ") : sbstrW.AppendLine(SI_W.Nome)
                sbstrW.Append("Eta_gn_SOL_W: ") : sbstrW.AppendLine(eta_gen_sol_W)
            End If

            If SolareTermico.boolServoH = True Then
                SI_H = SI_H_Dict(SolareTermico.GUID_SI_H)

                sbstrH.Append("Sistema impiantistico H: ") : sbstrH.AppendLine(SI_H.Nome)
                sbstrH.Append("Eta_gn_SOL_H: ") : sbstrH.AppendLine(eta_gen_sol_H)
            End If

            For j As Integer = 0 To 11

                If SolareTermico.boolServoW = True Then
                    ' The system value is assigned rather than added, and it depends only on the
                    ' system. So several collectors on one system give the same result as one.
                    SI_W.outSOL.Q_sol_out(j) = SI_W.outDIS.Qs_W_in(j) * eta_gen_sol_W
                    SolareTermico.outW.Q_sol_out(j) = SI_W.outSOL.Q_sol_out(j)

                    sbstrW.Append("Mese: ") : sbstrW.AppendLine(MonthName(j + 1))
                    sbstrW.Append("Q sol out W [MJ]: ") : sbstrW.AppendLine(SI_W.outSOL.Q_sol_out(j))
                    sbstrW.AppendLine(String.Empty)
                End If

                If SolareTermico.boolServoH = True Then
                    SI_H.outSOL.Q_sol_out(j) = SI_H.out_Qs_in(j) * eta_gen_sol_H
                    SolareTermico.outH.Q_sol_out(j) = SI_H.outSOL.Q_sol_out(j)

                    sbstrH.Append("Mese: ") : sbstrH.AppendLine(MonthName(j + 1))
                    sbstrH.Append("Q sol out H [MJ]: ") : sbstrH.AppendLine(SI_H.outSOL.Q_sol_out(j))
                    sbstrH.AppendLine(String.Empty)
                End If
            Next

        End If

        SI_H = Nothing
        SI_W = Nothing

        ' The W section comes before the H section in a single file per collector.
        swrScriviTXT("PannelloSolareTermico_" & SolareTermico.Nome, sbstrW.Append(sbstrH.ToString).ToString)

        sbstrW.Clear() : sbstrW = Nothing
        sbstrH.Clear() : sbstrH = Nothing

    End Sub

    ''' <summary>
    ''' Follows the thermal pattern for photovoltaic panels, then for mini-wind turbines, after the
    ''' preparatory call. Esci becomes True if any panel or turbine GUID matches
    ''' GUID_SolareFotovoltaico_2013 while ChiamatoDaSolareFotovoltaico is set.
    ''' </summary>
    Private Sub Epix5_SolareFotovoltaico(ByRef Esci As Boolean)

        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_valori_relativi_al_mod0)

        Esci = False

        Epix14_SolareFotovoltaicoCarica()

        For Each loopSolareFotovoltaico As cl_SolareFotovoltaico In SolariFotovoltaici
            Epix5_PannelloSolareFotovoltaico(loopSolareFotovoltaico)

            If ChiamatoDaSolareFotovoltaico AndAlso _
               (GUID_SolareFotovoltaico_2013 = loopSolareFotovoltaico.GUID) Then Esci = True
        Next

        ' Mini-wind turbines are checked against the same photovoltaic GUID and flag, so editing
        ' either kind of device can set Esci.
        For Each loopMiniEolico As cl_MiniEolico In MiniEolici
            Epix5_MiniEolico(loopMiniEolico)

            If ChiamatoDaSolareFotovoltaico AndAlso _
               (GUID_SolareFotovoltaico_2013 = loopMiniEolico.GUID) Then Esci = True
        Next

    End Sub

End Class
