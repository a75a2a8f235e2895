' Splits each heated zone's monthly net heat need among the active heating branches of each of its
' heating systems, then works out each branch's thermal load and emission and regulation figures,
' writing every intermediate value to text reports. Both methods walk ZoneRiscaldate, find the
' heating system by GUID in SistemiImpiantistici_H, and skip systems that are not found or are
' mixed air-water. The splitting method reads Qprimo, Durata_RISCALDAMENTO and heating days
' already stored on the zone, and fills f_i_j, Qprimo and Fc_ue on each branch's
' outDISCarichi_2013. Zones flagged for priority fill branches one after another in priority
' order, while the other zones share the need among branches in proportion to rated emission
' power. When a branch's power cannot cover its share, a calculation error is added to
' gestioneProblematiche.
Partial Public Class cl11300_2017
    Inherits cl11300

    Private Sub Epix8_H_Suddivisione_FabbisognoIdealeNetto_PerRamificazione()
        ' A failing statement is skipped and execution goes on with the next one, so a branch can
        ' keep values from an earlier run instead of the calculation stopping.
        On Error Resume Next
        AggiornaStato(My.Resources.Resources.Calcolo_suddivisione_fabbisogn1)

        Dim sSW As New System.Text.StringBuilder
        Dim sSWHxPriorita As New System.Text.StringBuilder

        ' Reset for each branch and set when any heated month asks more of the branch than its
        ' emission power; it decides whether an error is recorded for that branch.
        Dim fi_ij_EccedimppatoH As Boolean
        Dim sistImp_X_g As Termolog.Archivi.cl_SistemaImpiantistico_H

        Dim ram As Termolog.Archivi.cl_Collezione_Ramificazioni_H

        For Each ZR_Hp As Termolog.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            ' Each output entry belongs to one heating system, identified by GUID_SI_H_C, so the
            ' split is done separately for every system serving the zone.
            For Each outZR As Termolog.Archivi.Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013 In ZR_Hp.coll_OUT_PerOgni_SI_H_2013
                sistImp_X_g = SistemiImpiantistici_H.Find(outZR.GUID_SI_H_C)

                If sistImp_X_g Is Nothing Then
                    Continue For
                End If

                If sistImp_X_g.IsAeraulicoMistoAriaAcqua Then
                    Continue For
                End If

                ' Only branches of this system that are active under StatoIMPIANTO_H take part in
                ' the split.
                ram = ZR_Hp.Get_Ramificazioni_H_Attive_Di_Un_SI_H(sistImp_X_g.GUID, Me.StatoIMPIANTO_H)

                ' The priority flag belongs to the zone, so it governs every heating system of
                ' that zone alike.
                If ZR_Hp.boolRamificazioni_H_ConPriorita Then
                    sSWHxPriorita.AppendLine("Zona riscaldata: " & ZR_Hp.Descrizione & " - Sistema impiantistico: " & sistImp_X_g.Nome)
                    ' Months are indexed 0 to 11, so MonthName gets mm + 1; months without heating
                    ' days are left untouched.
                    For mm As Integer = 0 To 11
                        If ZR_Hp.outINV.ggMeseRiscaldamento(mm) > 0 Then
                            sSWHxPriorita.Append("Mese: ")
                            sSWHxPriorita.AppendLine(MonthName(mm + 1))

                            ' Average total power of the month is the net need over the heating
                            ' duration, e.g. a Qprimo of 720 over a duration of 240 gives 3.
                            outZR.Fi_av_i_tot(mm) = outZR.Qprimo(mm) / ZR_Hp.outDURATE_2013.Durata_RISCALDAMENTO(mm)


                            sSWHxPriorita.Append("Fi_av_i_tot: ")
                            sSWHxPriorita.AppendLine(outZR.Fi_av_i_tot(mm))


                        End If
                    Next

                    ' Priority numbers are walked from 1 up to the branch count; a number with no
                    ' branch is skipped. Ascending order matters because each later branch reads
                    ' the residual left by the previous one.
                    For j As Integer = 1 To ram.Count
                        Dim RamX As Termolog.Archivi.cl_Ramificazione_H = ram.Find_ByNPriorita_Ramificazione_sul_SI(j)
                        If RamX Is Nothing Then
                            Continue For
                        End If
                        sSWHxPriorita.AppendLine("Zona riscaldata: " & ZR_Hp.Descrizione & " - Sistema impiantistico: " & sistImp_X_g.Nome & " - Ramificazione: " & RamX.Nome)
                        fi_ij_EccedimppatoH = False
                        For mm As Integer = 0 To 11
                            If ZR_Hp.outINV.ggMeseRiscaldamento(mm) > 0 Then
                                sSWHxPriorita.Append("Mese: ")
                                sSWHxPriorita.AppendLine(MonthName(mm + 1))

                                ' The first branch faces the whole average power, and each later
                                ' branch faces only what the branch before it could not cover.
                                If j = 1 Then
                                    RamX.outDISCarichi_2013.Fi_tot(mm) = outZR.Fi_av_i_tot(mm)
                                Else
                                    RamX.outDISCarichi_2013.Fi_tot(mm) = ram.Find_ByNPriorita_Ramificazione_sul_SI(j - 1).outDISCarichi_2013.Delta_Fi_i_j(mm)
                                End If

                                sSWHxPriorita.Append("Fi_tot: ")
                                sSWHxPriorita.AppendLine(RamX.outDISCarichi_2013.Fi_tot(mm))

                                ' A positive Delta is demand left over for the next branch; e.g. a
                                ' Fi_tot of 10 with power 6 leaves 4, and the next branch with
                                ' power 6 gets Delta -2.
                                RamX.outDISCarichi_2013.Delta_Fi_i_j(mm) = RamX.outDISCarichi_2013.Fi_tot(mm) - RamX.PotenzaEmissione(Edificio, progettoCorrente, True)
                                sSWHxPriorita.Append("Delta_Fi_i_j: ")
                                sSWHxPriorita.AppendLine(RamX.outDISCarichi_2013.Delta_Fi_i_j(mm))


                                ' The share is power over total while demand exceeds power,
                                ' otherwise the remaining demand over total, and 0 once nothing
                                ' remains. Continuing the example with a total of 10: 6/10 = 0.6,
                                ' then 4/10 = 0.4, then 0, so the shares add up to 1.
                                If outZR.Fi_av_i_tot(mm) = 0 Then
                                    RamX.outDISCarichi_2013.f_i_j(mm) = 1
                                Else
                                    If RamX.outDISCarichi_2013.Delta_Fi_i_j(mm) > 0 Then
                                        RamX.outDISCarichi_2013.f_i_j(mm) = RamX.PotenzaEmissione(Edificio, progettoCorrente, True) / outZR.Fi_av_i_tot(mm)
                                    Else
                                        If RamX.outDISCarichi_2013.Fi_tot(mm) > 0 Then
                                            RamX.outDISCarichi_2013.f_i_j(mm) = RamX.outDISCarichi_2013.Fi_tot(mm) / outZR.Fi_av_i_tot(mm)
                                        Else
                                            RamX.outDISCarichi_2013.f_i_j(mm) = 0
                                        End If
                                    End If
                                End If

                                sSWHxPriorita.Append("f_i_j: ")
                                sSWHxPriorita.AppendLine(RamX.outDISCarichi_2013.f_i_j(mm))

                                ' Branch monthly need is the zone need scaled by its share.
                                RamX.outDISCarichi_2013.Qprimo(mm) = outZR.Qprimo(mm) * RamX.outDISCarichi_2013.f_i_j(mm)

                                sSWHxPriorita.Append("QprimoH: ")
                                sSWHxPriorita.AppendLine(RamX.outDISCarichi_2013.Qprimo(mm))

                                RamX.outDISCarichi_2013.Fi_i_j_av(mm) = RamX.outDISCarichi_2013.Qprimo(mm) / ZR_Hp.outDURATE_2013.Durata_RISCALDAMENTO(mm)
                                sSWHxPriorita.Append("Fi_i_j_av: ")
                                sSWHxPriorita.AppendLine(RamX.outDISCarichi_2013.Fi_i_j_av(mm))

                                ' With zero emission power the load factor is set to 1, so the
                                ' division below never runs on zero.
                                If RamX.PotenzaEmissione(Edificio, progettoCorrente, True) = 0 Then
                                    sSWHxPriorita.AppendLine("N.B. potenza emissione = 0 per questa ramificazione")
                                    RamX.outDISCarichi_2013.Fc_ue(mm) = 1
                                Else
                                    ' The load factor is average branch power over emission power,
                                    ' capped at 1, e.g. 4/6 ≈ 0.667; a ratio above 1 marks the
                                    ' branch as undersized.
                                    If RamX.outDISCarichi_2013.Fi_i_j_av(mm) / RamX.PotenzaEmissione(Edificio, progettoCorrente, True) > 1 Then
                                        fi_ij_EccedimppatoH = True
                                        RamX.outDISCarichi_2013.Fc_ue(mm) = 1
                                    Else
                                        RamX.outDISCarichi_2013.Fc_ue(mm) = RamX.outDISCarichi_2013.Fi_i_j_av(mm) / RamX.PotenzaEmissione(Edificio, progettoCorrente, True)
                                    End If
                                End If
                                sSWHxPriorita.Append("Fc_ue: ")
                                sSWHxPriorita.AppendLine(RamX.outDISCarichi_2013.Fc_ue(mm))


                            End If
                        Next

                        ' An error is raised only when the building is declared to have a heating
                        ' system. Certification-only projects get a non-grave error with FAQ 14,
                        ' others a grave one with FAQ 3, one per undersized branch.
                        If fi_ij_EccedimppatoH = True Then
                            If progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 = False Then
                                Dim err As New Strumenti.clErrore

                                'Errore(s) di calcolo
                                err.Categoria = Strumenti.clErrore.E_CATEGORIA.ERRORE
                                err.Descrizione = My.Resources.Resources.La_potenza_dei_terminali_di_em0 &
                               sistImp_X_g.Codice &
                               My.Resources.Resources._per_la_zona_riscaldata &
                               ZR_Hp.Descrizione &
                               My.Resources.Resources._non_è_sufficiente_per_coprire

                                If progettoCorrente.SoloCERTIFICAZIONE Then
                                    err.Suggerimento = Strumenti.clErrori11300.GetSuggerimento_FAQ(14)
                                    err.Grave = False
                                Else
                                    err.Suggerimento = Strumenti.clErrori11300.GetSuggerimento_FAQ(3)
                                    err.Grave = True
                                End If
                                err.ErroreDiCalcolo = True
                                Me.gestioneProblematiche.Add(err)
                                err = Nothing
                            End If
                        End If
                        RamX = Nothing
                    Next

                Else

                    ' Parallel split: every branch gets a share equal to its emission power over
                    ' the zone's Fi_n_i_j, the same for every heated month, e.g. 6/10 = 0.6; a
                    ' non-positive Fi_n_i_j gives each branch the whole need (share 1).
                    For Each Ram_Xg As Termolog.Archivi.cl_Ramificazione_H In ram

                        sSW.AppendLine("Zona riscaldata: " & ZR_Hp.Descrizione & " - Sistema impiantistico: " & sistImp_X_g.Nome & " - Ramificazione: " & Ram_Xg.Nome)
                        fi_ij_EccedimppatoH = False

                        For mm As Integer = 0 To 11
                            If ZR_Hp.outINV.ggMeseRiscaldamento(mm) > 0 Then
                                sSW.Append("Mese: ")
                                sSW.AppendLine(MonthName(mm + 1))
                                If outZR.Fi_n_i_j > 0 Then
                                    Ram_Xg.outDISCarichi_2013.f_i_j(mm) = Ram_Xg.PotenzaEmissione(Edificio, progettoCorrente, True) / outZR.Fi_n_i_j
                                Else
                                    Ram_Xg.outDISCarichi_2013.f_i_j(mm) = 1
                                End If
                                Ram_Xg.outDISCarichi_2013.Qprimo(mm) = outZR.Qprimo(mm) * Ram_Xg.outDISCarichi_2013.f_i_j(mm)

                                If Ram_Xg.PotenzaEmissione(Edificio, progettoCorrente, True) = 0 Then
                                    sSW.AppendLine("N.B. potenza di emissione = 0 per questa ramificazione")
                                    Ram_Xg.outDISCarichi_2013.Fc_ue(mm) = 1
                                Else
                                    ' The load factor is the branch need turned into average power
                                    ' over the month's heating duration, then divided by emission
                                    ' power.
                                    Ram_Xg.outDISCarichi_2013.Fc_ue(mm) = Ram_Xg.outDISCarichi_2013.Qprimo(mm) / ZR_Hp.outDURATE_2013.Durata_RISCALDAMENTO(mm) / Ram_Xg.PotenzaEmissione(Edificio, progettoCorrente, True)
                                End If
                                ' The load factor is capped at 1, and any month that hits the cap
                                ' marks the branch as undersized.
                                If Ram_Xg.outDISCarichi_2013.Fc_ue(mm) > 1 Then
                                    Ram_Xg.outDISCarichi_2013.Fc_ue(mm) = 1
                                    fi_ij_EccedimppatoH = True
                                End If
                                sSW.Append("f_i_j: ")
                                sSW.AppendLine(Ram_Xg.outDISCarichi_2013.f_i_j(mm))

                                sSW.Append("Q'h: ")
                                sSW.AppendLine(Ram_Xg.outDISCarichi_2013.Qprimo(mm))

                                sSW.Append("Fc_ue: ")
                                sSW.AppendLine(Ram_Xg.outDISCarichi_2013.Fc_ue(mm))

                                sSW.AppendLine(String.Empty)
                            End If


                        Next

                        If fi_ij_EccedimppatoH = True Then
                            If progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 = False Then
                                Dim err As New Strumenti.clErrore

                                'Errore(s) di calcolo
                                err.Categoria = Strumenti.clErrore.E_CATEGORIA.ERRORE
                                err.Descrizione = My.Resources.Resources.La_potenza_dei_terminali_di_em0 &
                               sistImp_X_g.Codice &
                               My.Resources.Resources._per_la_zona_riscaldata &
                               ZR_Hp.Descrizione &
                               My.Resources.Resources._non_è_sufficiente_per_coprire

                                ' In the parallel case the error is always non-grave with FAQ 3,
                                ' whatever SoloCERTIFICAZIONE says.
                                err.Suggerimento = Strumenti.clErrori11300.GetSuggerimento_FAQ(3)
                                err.Grave = False
                                err.ErroreDiCalcolo = True
                                Me.gestioneProblematiche.Add(err)
                                err = Nothing
                            End If
                        End If

                    Next

                End If

            Next
        Next

        sistImp_X_g = Nothing
        ram = Nothing

        'Scompattamento grappolo ramificazioni PARALLELO
        swrScriviTXT("H_Suddivisione_FabbisognoIdealeNetto_PerRamificazione_Parallelo", sSW.ToString)
        sSW.Clear()
        sSW = Nothing

        'Scompattamento grappolo ramificazioni CON_PRIORITA 
        swrScriviTXT("H_Suddivisione_FabbisognoIdealeNetto_PerRamificazione_ConPriorita", sSWHxPriorita.ToString)
        sSWHxPriorita.Clear()
        sSWHxPriorita = Nothing
    End Sub

    Private Sub Epix5_H_Emissione_Regolazione_CaricoTermico_Ramificazioni()
        On Error Resume Next
        ' For every active branch of every zone, computes its thermal load and adds the texts
        ' returned by the emission and regulation helpers to one report. Branches are taken from
        ' all of the zone's systems together, and each one is matched to its system through
        ' GUID_SI.
        AggiornaStato(My.Resources.Resources.Calcolo_valori_relativi_ai_ren10)

        Dim Swr As New System.Text.StringBuilder
        Dim sisImp_H_Xg As Termolog.Archivi.cl_SistemaImpiantistico_H
        Dim outZR As Termolog.Archivi.Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013

        For Each ZR_Xh As Termolog.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

            For Each ramR As Termolog.Archivi.cl_Ramificazione_H In ZR_Xh.Get_Ramificazioni_H_Attive(Me.StatoIMPIANTO_H)

                sisImp_H_Xg = SistemiImpiantistici_H.Find(ramR.GUID_SI)

                If sisImp_H_Xg Is Nothing Then
                    Continue For
                End If

                If sisImp_H_Xg.IsAeraulicoMistoAriaAcqua Then
                    Continue For
                End If

                Swr.AppendLine("Zona riscaldata: " & ZR_Xh.Descrizione & " - Sistema impiantistico: " & sisImp_H_Xg.Nome & " - Ramificazione: " & ramR.Nome)

                ' Relies on the zone having an output entry for the branch's system, the same
                ' entries the splitting method reads.
                outZR = ZR_Xh.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(ramR.GUID_SI)

                'Emissione-Regolazione
                ramR.outCT_2013.Ct = outZR.Qprimo_Stagionale * (10 ^ 6) / (ZR_Xh.outINV.ggTotaliRiscaldamento * OreInUnGiorno * 3600) / ZR_Xh.VolumeLordo

                Swr.Append("QprimoH_Stagionale: ")
                Swr.AppendLine(outZR.Qprimo_Stagionale)
                Swr.Append("Carico termico: ")
                Swr.AppendLine(ramR.outCT_2013.Ct)
                Swr.AppendLine(String.Empty)

                ' The helper's returned text goes straight into the report, one blank line
                ' separating each block.
                Swr.AppendLine(Epix5_H_function_EtaE_Ramificazione(ramR))
                Swr.AppendLine(String.Empty)

                '2.6 Calcolo rendimento medio stagionale del sottosistema di regolazione ηrg
                Swr.AppendLine(Epix5_H_function_EtaRg_Ramificazione(ZR_Xh, ramR))
                Swr.AppendLine(String.Empty)
            Next

        Next

        sisImp_H_Xg = Nothing
        outZR = Nothing

        ' A single report covers all branches of all zones, in the order they were visited.
        swrScriviTXT("H_Emissione_Regolazione_CaricoTermico_Ramificazioni", Swr.ToString)

        Swr.Clear()
        Swr = Nothing


    End Sub

End Class
