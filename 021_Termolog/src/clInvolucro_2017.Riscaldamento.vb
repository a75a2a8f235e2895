' Computes the monthly heating energy balance of a heated zone and writes a text report of every
' step. Solar gains are summed per month from each local's dispersion elements into the zone's
' result set: transparent elements feed Qsol_i, the other solar-exposed types feed Qsol_e, and
' zone-level contributions are added on top. A second routine can instead scale the design-set
' solar gains by the zone's own gg ratio. The balance routine combines losses, gains, gain ratio
' and utilisation factor into QH_nd and adds the zone's figures to the project totals. Each
' routine works either on the design result set risultatiHprimo or on the zone result set
' risultatiH, and the non-design solar pass reads the first and last heating days that the
' day-search routine stores in ZR.outINV.
Imports TERMOLOG.IG
Imports TERMOLOG.Servizi
Imports System.Text
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Funzioni

Partial Public Class clInvolucro_2017
    Inherits clInvolucro

    ''' <summary>
    ''' Funzione per il calcolo degli apporti solari
    ''' Solo per le superfici trasparenti, verticali, orizzontali e lucernari e solo se è inclusa la radiazione solare.
    ''' I mesi attivi son quelli in cui c'è Riscaldamento
    ''' </summary>
    ''' <param name="CALCOLO_CON_TEMPERATURA_DI_PROGETTO">Se TRUE viene eseguito il calcolo con i valori di progetto per il riscaldamento</param>
    Private Function INVOLUCRO_Apporti_Solari_ZoneRiscaldate_Riscaldamento(ByRef ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300,
                                                                           CALCOLO_CON_TEMPERATURA_DI_PROGETTO As Boolean) As String

        ' With On Error Resume Next, a statement that raises a runtime error is skipped and
        ' execution continues. A failed dictionary lookup therefore leaves irradianza_mese at 0,
        ' and the report is still returned.
        On Error Resume Next

        Dim sbReportCalcolo As New StringBuilder
        sbReportCalcolo.AppendLine("-CALCOLO Apporti solari-")

        ' risultatiH is a reference to one of the zone's result objects, so the += below write
        ' straight into ZR.outINV and not into a local copy.
        Dim risultatiH As clZR_OUTPUT_INV_H_DoppioCalcolo
        Dim arrMeseRisc_Local(11) As Double

        ' True selects the design data: the project-wide gg per month and the risultatiHprimo set.
        ' False selects the zone's own gg and risultatiH. The array assignment replaces the local
        ' array with a reference to the chosen one.
        If CALCOLO_CON_TEMPERATURA_DI_PROGETTO Then
            risultatiH = ZR.outINV.risultatiHprimo
            arrMeseRisc_Local = progettoCorrente.ggMeseRiscaldamento
        Else
            risultatiH = ZR.outINV.risultatiH
            arrMeseRisc_Local = ZR.outINV.ggMeseRiscaldamento
        End If

        For Each loc As Archivi.Edificio.clLocale_11300 In ZR.collLocali
            For Each disp In loc.collDispersioni

                ' One report block per dispersion element of every local, written even when the
                ' element type adds no solar gain.
                sbReportCalcolo.AppendLine("Dispersione: " & disp.Elemento_Disperdente & " - Area dispersione: " & Format(disp.AreaNetta, "#,##0.00"))

                sbReportCalcolo.AppendLine("Verso: " & disp.Verso & " - Direzione: " & disp.Direzione)
                sbReportCalcolo.AppendLine("Gamma: " & disp.gamma & " - Beta: " & disp.beta)
                sbReportCalcolo.AppendLine(String.Empty)

                ' When this is False the warning is logged and the month loops below still run,
                ' but their condition fails in every month, so the element contributes nothing.
                Dim ApportoSolare_Possibile_e_Incluso = clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, disp, True)
                If Not ApportoSolare_Possibile_e_Incluso Then
                    sbReportCalcolo.AppendLine("- Apporto solare escluso o non permesso per il RISCALDAMENTO -")
                End If

                ' Type code 2 adds to the internal solar gain Qsol_i, and codes 1, 5 and 10 add to
                ' the external gain Qsol_e. Any other code adds nothing.
                Select Case disp.tipoStrutt
                    Case 2 'TIPO TRASPARENTE
                        For mm = 0 To 11
                            ' Months whose gg is zero or negative are outside the heating season
                            ' and are skipped. Their Qsol_Risc entry is not written by this pass.
                            If arrMeseRisc_Local(mm) > 0 And ApportoSolare_Possibile_e_Incluso Then

                                sbReportCalcolo.AppendLine("Mese: " & MonthName(mm + 1) & " - ggMese Riscaldamento: " & arrMeseRisc_Local(mm))

                                Dim irradianza_mese As Double = 0

                                If CALCOLO_CON_TEMPERATURA_DI_PROGETTO Then
                                    ' Design pass: the full-month irradiation without obstructions
                                    ' is taken from the table keyed by the element's beta and
                                    ' gamma, for month index mm.
                                    irradianza_mese = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(mm)

                                    sbReportCalcolo.Append("Irradiazione per questo beta e per questo gamma in questo mese: ")
                                    sbReportCalcolo.AppendLine(irradianza_mese)
                                Else
                                    ' Zone pass: the months holding the zone's first and last
                                    ' heating day get an interpolated irradiation instead of the
                                    ' full-month value. If both days fall in the same month, the
                                    ' If branch wins and only the first-day interpolation is used.
                                    If mm + 1 = ZR.outINV.primoGiornoH.Month Then
                                        sbReportCalcolo.AppendLine("- Ricalcolo irradianza mese PRIMO giorno riscaldamento " & Format(ZR.outINV.primoGiornoH, "dd/MM/yyyy") & " per la zona: " & ZR.Descrizione)
                                        irradianza_mese = INVOLUCRO_Irradiazione_Interpolazione(True, ZR.outINV.primoGiornoH, disp)
                                    ElseIf mm + 1 = ZR.outINV.ultimoGiornoH.Month Then
                                        sbReportCalcolo.AppendLine("- Ricalcolo irradianza mese ULTIMO giorno riscaldamento " & Format(ZR.outINV.ultimoGiornoH, "dd/MM/yyyy") & " per la zona: " & ZR.Descrizione)
                                        irradianza_mese = INVOLUCRO_Irradiazione_Interpolazione(False, ZR.outINV.ultimoGiornoH, disp)
                                    Else
                                        irradianza_mese = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(mm)

                                        sbReportCalcolo.Append("Irradiazione per questo beta e per questo gamma in questo mese: ")
                                        sbReportCalcolo.AppendLine(irradianza_mese)
                                    End If
                                    sbReportCalcolo.AppendLine(String.Empty)
                                End If

                                ' Monthly gain = Fshob × ASol_Risc × irradiation × gg. For
                                ' example, with Fshob 0.8, ASol_Risc 2, irradiation 3 and gg 20,
                                ' the result is 0.8 × 2 × 3 × 20 = 96.
                                disp.OutINV.Qsol_Risc(mm) = disp.OutINV.Fshob(mm) * disp.OutINV.ASol_Risc(mm) * irradianza_mese * arrMeseRisc_Local(mm)

                                sbReportCalcolo.Append("Qsol i risc: ")
                                sbReportCalcolo.AppendLine(disp.OutINV.Qsol_Risc(mm))

                                ' Both the local's and the zone's arrays are accumulated with +=,
                                ' so they must be zero before the call. Running the method twice
                                ' on the same zone doubles the sums.
                                loc.outINV.Qsol_i_Risc(mm) += disp.OutINV.Qsol_Risc(mm)
                                risultatiH.Qsol_i(mm) += disp.OutINV.Qsol_Risc(mm)

                                sbReportCalcolo.AppendLine(String.Empty)
                            End If
                        Next
                    ' Same computation as the transparent branch, but the result goes to the
                    ' external gain Qsol_e of the local and of the zone.
                    Case 1, 5, 10 'VERTICALE, ORIZZONTALE, LUCERNARIO
                        For mm = 0 To 11
                            If arrMeseRisc_Local(mm) > 0 And ApportoSolare_Possibile_e_Incluso Then

                                sbReportCalcolo.AppendLine("Mese: " & MonthName(mm + 1) & " - ggMese Riscaldamento: " & arrMeseRisc_Local(mm))

                                Dim irradianza_mese As Double = 0

                                If CALCOLO_CON_TEMPERATURA_DI_PROGETTO Then
                                    irradianza_mese = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(mm)

                                    sbReportCalcolo.Append("Irradiazione per questo beta e per questo gamma in questo mese: ")
                                    sbReportCalcolo.AppendLine(irradianza_mese)
                                Else
                                    If mm + 1 = ZR.outINV.primoGiornoH.Month Then
                                        sbReportCalcolo.AppendLine("- Ricalcolo irradianza mese PRIMO giorno riscaldamento " & Format(ZR.outINV.primoGiornoH, "dd/MM/yyyy") & " per la zona: " & ZR.Descrizione)
                                        irradianza_mese = INVOLUCRO_Irradiazione_Interpolazione(True, ZR.outINV.primoGiornoH, disp)
                                    ElseIf mm + 1 = ZR.outINV.ultimoGiornoH.Month Then
                                        sbReportCalcolo.AppendLine("- Ricalcolo irradianza mese ULTIMO giorno riscaldamento " & Format(ZR.outINV.ultimoGiornoH, "dd/MM/yyyy") & " per la zona: " & ZR.Descrizione)
                                        irradianza_mese = INVOLUCRO_Irradiazione_Interpolazione(False, ZR.outINV.ultimoGiornoH, disp)
                                    Else
                                        irradianza_mese = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(mm)

                                        sbReportCalcolo.Append("Irradiazione per questo beta e per questo gamma in questo mese: ")
                                        sbReportCalcolo.AppendLine(irradianza_mese)
                                    End If
                                    sbReportCalcolo.AppendLine(String.Empty)
                                End If

                                disp.OutINV.Qsol_Risc(mm) = disp.OutINV.Fshob(mm) * disp.OutINV.ASol_Risc(mm) * irradianza_mese * arrMeseRisc_Local(mm)

                                sbReportCalcolo.Append("Qsol e risc: ")
                                sbReportCalcolo.AppendLine(disp.OutINV.Qsol_Risc(mm))

                                loc.outINV.Qsol_e_Risc(mm) += disp.OutINV.Qsol_Risc(mm)
                                risultatiH.Qsol_e(mm) += disp.OutINV.Qsol_Risc(mm)
                                sbReportCalcolo.AppendLine(String.Empty)
                            End If
                        Next

                    Case 3 'TIPO DOPPIA PELLE
                        '++++NON IMPLEMENTATO++++

                    Case 4 'SPAZIO TAMPONE SOLARE
                        '++++NON IMPLEMENTATO++++

                End Select
                sbReportCalcolo.AppendLine(String.Empty)

            Next disp
        Next loc

        'Aggiungo i Qsol a quelle ricevuti da spazio tampone solare
        For mm = 0 To 11
            ' The zone-level additions run only after every element has been summed. They take
            ' only strictly positive entries of the ZNR and SERRA arrays, ZNR and external SERRA
            ' going to Qsol_e and internal SERRA going to Qsol_i.
            If arrMeseRisc_Local(mm) <= 0 Then Continue For

            sbReportCalcolo.Append("Mese: ")
            sbReportCalcolo.AppendLine(MonthName(mm + 1))

            If ZR.outINV.QSol_Da_ZNR_H_2013(mm) > 0 Then
                sbReportCalcolo.AppendLine("Aggiungo a Qsol,e [" & risultatiH.Qsol_e(mm) & "] il Qsol da ZNR: " & ZR.outINV.QSol_Da_ZNR_H_2013(mm))
                risultatiH.Qsol_e(mm) += ZR.outINV.QSol_Da_ZNR_H_2013(mm)
            End If

            If ZR.outINV.QSol_e_Da_SERRA_H_2013(mm) > 0 Then
                sbReportCalcolo.AppendLine("Aggiungo a Qsol,e [" & risultatiH.Qsol_e(mm) & "] il Qsol,e da SERRA: " & ZR.outINV.QSol_e_Da_SERRA_H_2013(mm))
                risultatiH.Qsol_e(mm) += ZR.outINV.QSol_e_Da_SERRA_H_2013(mm)
            End If
            If ZR.outINV.QSol_i_Da_SERRA_H_2013(mm) > 0 Then
                sbReportCalcolo.AppendLine("Aggiungo a Qsol,i [" & risultatiH.Qsol_i(mm) & "] il Qsol,i da SERRA: " & ZR.outINV.QSol_i_Da_SERRA_H_2013(mm))
                risultatiH.Qsol_i(mm) += ZR.outINV.QSol_i_Da_SERRA_H_2013(mm)
            End If
            sbReportCalcolo.AppendLine(String.Empty)
        Next

        sbReportCalcolo.AppendLine(String.Empty)
        sbReportCalcolo.AppendLine(String.Empty)

        sbReportCalcolo.AppendLine("-Conclusioni-")
        ' Summary of the final Qsol_e and Qsol_i per heating month, including the zone-level
        ' additions.
        For mm = 0 To 11
            If arrMeseRisc_Local(mm) <= 0 Then Continue For

            sbReportCalcolo.AppendLine("Mese: " & MonthName(mm + 1) & " - ggMese Riscaldamento: " & arrMeseRisc_Local(mm))

            sbReportCalcolo.Append("Qsol e risc: ")
            sbReportCalcolo.AppendLine(risultatiH.Qsol_e(mm))

            sbReportCalcolo.Append("Qsol i risc: ")
            sbReportCalcolo.AppendLine(risultatiH.Qsol_i(mm))
            sbReportCalcolo.AppendLine(String.Empty)
        Next

        Return sbReportCalcolo.ToString
    End Function
    ''' <summary>
    ''' Builds the monthly heating balance of one zone. Heat-transfer coefficients times the month's
    ''' temperature difference and duration give the loss terms; gains come from internal loads and
    ''' from the solar values already stored in the chosen result set. The solar pass must therefore
    ''' have filled Qsol_e and Qsol_i first. The zone's QH_nd, QH_ht_RIF and Qgn are added to the
    ''' project-wide result set.
    ''' </summary>
    Private Function INVOLUCRO_Riscaldamento_ZR(ByRef ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300,
                                           CALCOLO_CON_TEMPERATURA_DI_PROGETTO As Boolean) As String

        ' Errors skip the failing statement. A failed term keeps whatever value its array slot
        ' already held, and the remaining terms are still computed.
        On Error Resume Next

        Dim sbReportCalcolo As New StringBuilder

        Dim risultatiH_progetto As clOUTPUT_INV_H_DoppioCalcolo
        Dim risultatiH_ZR As TERMOLOG.Archivi.Edificio.clZR_OUTPUT_INV_H_DoppioCalcolo

        Dim arrMeseRisc_Local(11) As Double
        Dim arrTempMens_Est_Local(11) As Double
        Dim arrDurataRisc_Local(11) As Double

        ' True uses the project's gg, the municipality's mean monthly temperatures and the
        ' class-wide duration, writing into both risultatiHprimo sets. False uses the zone's own
        ' gg, outdoor temperatures and durations, writing into both risultatiH sets.
        If CALCOLO_CON_TEMPERATURA_DI_PROGETTO Then
            risultatiH_progetto = outINV_H.risultatiHprimo
            risultatiH_ZR = ZR.outINV.risultatiHprimo
            arrMeseRisc_Local = progettoCorrente.ggMeseRiscaldamento
            arrTempMens_Est_Local = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO
            arrDurataRisc_Local = Me.Durata_RISCALDAMENTO
        Else
            risultatiH_progetto = outINV_H.risultatiH
            risultatiH_ZR = ZR.outINV.risultatiH
            arrMeseRisc_Local = ZR.outINV.ggMeseRiscaldamento
            arrTempMens_Est_Local = ZR.outINV.Temperatura_MediaMensile_Esterna_H
            arrDurataRisc_Local = ZR.outDURATE_2013.Durata_RISCALDAMENTO
        End If

        Dim DeltaTeta As Double
        For mm = 0 To 11

            ' Months with gg ≤ 0 get no terms at all, and their entries and totals are left
            ' untouched.
            If arrMeseRisc_Local(mm) <= 0 Then Continue For

            ' The temperature difference from ZR.DeltaTeta_Mensile for the month's outdoor
            ' temperature is multiplied by the heating duration. For example, 12 × 720 = 8640. A
            ' negative product is clamped to 0, so that month gets no transmission or ventilation
            ' loss.
            DeltaTeta = ZR.DeltaTeta_Mensile(True, arrTempMens_Est_Local(mm)) * arrDurataRisc_Local(mm)
            If DeltaTeta < 0 Then DeltaTeta = 0

            'Qd
            risultatiH_ZR.Qd(mm) = ZR.outINV.Hd_Risc(mm) * DeltaTeta
            ' Qd_Serramenti is kept for the report only. QH_tr below adds Qd, Qg, Qu, Qa and Qr,
            ' and does not add Qd_Serramenti.
            risultatiH_ZR.Qd_Serramenti(mm) = ZR.outINV.Hd_Risc_Serramenti(mm) * DeltaTeta

            'Qg
            risultatiH_ZR.Qg(mm) = ZR.outINV.Hg * DeltaTeta

            'Qu
            risultatiH_ZR.Qu(mm) = ZR.outINV.Hu_Risc_2013 * DeltaTeta

            'NUOVA VERSIONE CON VARI APPARTAMENTI CONFINANTI
            Dim tempDeltaTeta As Double
            ' Qa sums one term per adjoining building: the zone's heating set-point minus the
            ' neighbour's heating temperature, times duration, times that neighbour's Htia. This
            ' difference is not clamped, so a warmer neighbour lowers Qa. Qa is accumulated with
            ' +=, so it must start at zero.
            For Each confinante In EdificiConfinanti_INV
                tempDeltaTeta = (ZR.TempIntRiscaldamento - confinante.T_risc) * arrDurataRisc_Local(mm)
                risultatiH_ZR.Qa(mm) += ZR.coll_OUT_INV_PerOgni_EdificioConfinante_2013.FindByID_App(confinante.Id).Htia * tempDeltaTeta
                sbReportCalcolo.AppendLine(String.Empty)
                sbReportCalcolo.Append("Mese: ")
                sbReportCalcolo.AppendLine(MonthName(mm + 1))

                sbReportCalcolo.AppendLine("Edificio confinante: " & confinante.Descrizione & " - T Risc: " & confinante.T_risc)
                sbReportCalcolo.AppendLine("TempIntRiscaldamento ZR: " & ZR.TempIntRiscaldamento & " - salto termico per Qa: " & tempDeltaTeta)
                sbReportCalcolo.AppendLine(String.Empty)
            Next

            'Qhv
            risultatiH_ZR.QHv_RIF(mm) = ZR.outINV.Hv_RIF_risc(mm) * DeltaTeta
            ' Reference and effective ventilation terms run in parallel through QH_ht and gammaH.
            ' Only the reference chain reaches QH_nd and the project totals.
            risultatiH_ZR.QHv_EFF(mm) = ZR.outINV.Hv_EFF_risc(mm) * DeltaTeta

            'Qr
            risultatiH_ZR.Qr(mm) = ZR.outINV.Qr_Risc_Potenza_2013(mm) * arrDurataRisc_Local(mm)

            'QH tr
            risultatiH_ZR.QH_tr(mm) = risultatiH_ZR.Qd(mm) + risultatiH_ZR.Qg(mm) + risultatiH_ZR.Qu(mm) + risultatiH_ZR.Qa(mm) + risultatiH_ZR.Qr(mm) - risultatiH_ZR.Qsol_e(mm)
            ' External solar gain is subtracted from the transmission losses, and the result is
            ' clamped at 0. For example, losses of 500 with Qsol_e 600 give QH_tr = 0, not −100.
            If risultatiH_ZR.QH_tr(mm) < 0 Then risultatiH_ZR.QH_tr(mm) = 0

            'QH ht
            risultatiH_ZR.QH_ht_RIF(mm) = risultatiH_ZR.QH_tr(mm) + risultatiH_ZR.QHv_RIF(mm)
            ' QH_ht combines transmission with either reference or effective ventilation. A zero
            ' value here triggers the fallback in the gain-ratio step.
            risultatiH_ZR.QH_ht_EFF(mm) = risultatiH_ZR.QH_tr(mm) + risultatiH_ZR.QHv_EFF(mm)

            'Qi
            ' LA FORMULA PRESA DAL 2007 DICE CHE Qi DEVE ESSERE ESTESO A 24H PER TUTTO IL PERIODO DI RISCALDAMENTO, MA IN TERMOLOG IL Qi E' GIA' ESTESO PER LA DURATA DEL RISCALDAMENTO PER QUESTO MOLTIPLICO PER LA DURATA
            risultatiH_ZR.Qi(mm) = ZR.outINV.QInt_2013 * arrDurataRisc_Local(mm)

            'Qgn
            risultatiH_ZR.Qgn(mm) = risultatiH_ZR.Qi(mm) + risultatiH_ZR.Qsol_i(mm)

            'gammaH
            If risultatiH_ZR.QH_ht_RIF(mm) <> 0 Then
                ' gammaH is the gain-to-loss ratio Qgn / QH_ht. When QH_ht is 0, the previous
                ' month's ratio is reused. For January with zero losses, the slot keeps its
                ' earlier value.
                risultatiH_ZR.gammaH_RIF(mm) = risultatiH_ZR.Qgn(mm) / risultatiH_ZR.QH_ht_RIF(mm)
            ElseIf mm > 0 Then
                risultatiH_ZR.gammaH_RIF(mm) = risultatiH_ZR.gammaH_RIF(mm - 1)
            End If
            If risultatiH_ZR.QH_ht_EFF(mm) <> 0 Then
                risultatiH_ZR.gammaH_EFF(mm) = risultatiH_ZR.Qgn(mm) / risultatiH_ZR.QH_ht_EFF(mm)
            ElseIf mm > 0 Then
                risultatiH_ZR.gammaH_EFF(mm) = risultatiH_ZR.gammaH_EFF(mm - 1)
            End If

            'etaH gn
            If risultatiH_ZR.gammaH_RIF(mm) <> 1 Then
                ' Utilisation factor (1 − γ^a) / (1 − γ^(a+1)), with a = aH of the month. For
                ' example, γ = 0.5 and a = 2 give 0.75 / 0.875 ≈ 0.857. At γ = 1 the formula would
                ' divide zero by zero, so its limit a / (a+1) is used instead, e.g. 2/3.
                risultatiH_ZR.etaH_gn_RIF(mm) = (1 - risultatiH_ZR.gammaH_RIF(mm) ^ ZR.outINV.aH(mm)) / (1 - risultatiH_ZR.gammaH_RIF(mm) ^ (ZR.outINV.aH(mm) + 1))
            Else
                risultatiH_ZR.etaH_gn_RIF(mm) = ZR.outINV.aH(mm) / (ZR.outINV.aH(mm) + 1)
            End If
            If risultatiH_ZR.gammaH_EFF(mm) <> 1 Then
                risultatiH_ZR.etaH_gn_EFF(mm) = (1 - risultatiH_ZR.gammaH_EFF(mm) ^ ZR.outINV.aH(mm)) / (1 - risultatiH_ZR.gammaH_EFF(mm) ^ (ZR.outINV.aH(mm) + 1))
            Else
                risultatiH_ZR.etaH_gn_EFF(mm) = ZR.outINV.aH(mm) / (ZR.outINV.aH(mm) + 1)
            End If

            'QH nd
            risultatiH_ZR.QH_nd(mm) = risultatiH_ZR.QH_ht_RIF(mm) - risultatiH_ZR.etaH_gn_RIF(mm) * risultatiH_ZR.Qgn(mm)

            '--< Output totali >--
            risultatiH_progetto.Qgn_H_sc(mm) += risultatiH_ZR.Qgn(mm)
            ' QH_nd was computed just above as QH_ht_RIF minus etaH_gn_RIF × Qgn. For example,
            ' 1000 − 0.857 × 500 ≈ 571.5. The project totals add every zone's monthly values with
            ' +=, so they must be zeroed before the first zone is processed.
            risultatiH_progetto.QH_ht_sc(mm) += risultatiH_ZR.QH_ht_RIF(mm)
            risultatiH_progetto.QH_nd_sc(mm) += risultatiH_ZR.QH_nd(mm)

            'REPORT DI CALCOLO
            sbReportCalcolo.Append("Mese: ")
            ' One report block per heating month, listing every intermediate term in calculation
            ' order.
            sbReportCalcolo.AppendLine(MonthName(mm + 1))

            sbReportCalcolo.Append("Temperatura: ")
            sbReportCalcolo.AppendLine(arrTempMens_Est_Local(mm))

            sbReportCalcolo.Append("GG Riscaldamento: ")
            sbReportCalcolo.AppendLine(arrMeseRisc_Local(mm))

            sbReportCalcolo.Append("Durata Riscaldamento: ")
            sbReportCalcolo.AppendLine(arrDurataRisc_Local(mm))

            sbReportCalcolo.Append("Qsol_e: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.Qsol_e(mm))
            sbReportCalcolo.Append("Qsol_i: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.Qsol_i(mm))

            sbReportCalcolo.Append("Qd: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.Qd(mm))
            sbReportCalcolo.Append("Qd serramenti: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.Qd_Serramenti(mm))
            sbReportCalcolo.Append("Qg: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.Qg(mm))
            sbReportCalcolo.Append("Qu: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.Qu(mm))
            sbReportCalcolo.Append("Qa: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.Qa(mm))
            sbReportCalcolo.Append("Qhv RIFERIMENTO: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.QHv_RIF(mm))
            sbReportCalcolo.Append("Qhv EFFETTIVO: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.QHv_EFF(mm))
            sbReportCalcolo.Append("Qr: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.Qr(mm))
            sbReportCalcolo.Append("QH tr: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.QH_tr(mm))
            sbReportCalcolo.Append("QH ht RIFERIMENTO: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.QH_ht_RIF(mm))
            sbReportCalcolo.Append("QH ht EFFETTIVO: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.QH_ht_EFF(mm))
            sbReportCalcolo.Append("Qi: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.Qi(mm))
            sbReportCalcolo.Append("Qgn: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.Qgn(mm))
            sbReportCalcolo.Append("gammaH RIFERIMENTO: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.gammaH_RIF(mm))
            sbReportCalcolo.Append("gammaH EFFETTIVO: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.gammaH_EFF(mm))
            sbReportCalcolo.Append("etaH gn RIFERIMENTO: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.etaH_gn_RIF(mm))
            sbReportCalcolo.Append("etaH gn EFFETTIVO: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.etaH_gn_EFF(mm))
            sbReportCalcolo.Append("QH nd: ")
            sbReportCalcolo.AppendLine(risultatiH_ZR.QH_nd(mm))

            sbReportCalcolo.AppendLine(String.Empty)
        Next

        Return sbReportCalcolo.ToString
    End Function
    ''' <summary>
    ''' Funzione che ricalcola gli apporti solari in base alla durata del RISCALDAMENTO della zona
    ''' </summary>
    ''' <param name="ZR">La zona RISCALDATA di cui si vuole applicare la correzione</param>
    Private Function INVOLUCRO_Ricalcolo_QSol_CorrezioneDurata_Riscaldamento(ByRef ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300) As String
        ' A failing statement is skipped, so a month whose division fails keeps the result values
        ' it held before the call.
        On Error Resume Next

        Dim sbReportCalcolo As New StringBuilder
        sbReportCalcolo.AppendLine("-RICALCOLO Apporti solari [Correzione Durata]-")

        Dim CoefCorrezione_mesi As Double

        For mm = 0 To 11
            ' The months are chosen from the zone's own gg, whatever set the other routines used,
            ' and the project's gg is the divisor.
            If ZR.outINV.ggMeseRiscaldamento(mm) <= 0 Then Continue For

            sbReportCalcolo.Append("Mese: ")
            sbReportCalcolo.AppendLine(MonthName(mm + 1))

            sbReportCalcolo.Append("Qsol,e di partenza: ")
            sbReportCalcolo.AppendLine(ZR.outINV.risultatiHprimo.Qsol_e(mm))

            sbReportCalcolo.Append("Qsol,i di partenza: ")
            sbReportCalcolo.AppendLine(ZR.outINV.risultatiHprimo.Qsol_i(mm))

            ' Solar gains are scaled by the ratio of zone gg to project gg. For example, zone gg
            ' 15 and project gg 30 give 0.5, so a starting Qsol_e of 200 becomes 100. The design
            ' gains in risultatiHprimo must already be filled. The zone set is assigned, not
            ' accumulated, so repeating the call gives the same values.
            CoefCorrezione_mesi = ZR.outINV.ggMeseRiscaldamento(mm) / progettoCorrente.ggMeseRiscaldamento(mm)
            ZR.outINV.risultatiH.Qsol_e(mm) = ZR.outINV.risultatiHprimo.Qsol_e(mm) * CoefCorrezione_mesi
            ZR.outINV.risultatiH.Qsol_i(mm) = ZR.outINV.risultatiHprimo.Qsol_i(mm) * CoefCorrezione_mesi

            sbReportCalcolo.Append("coefficiente (ggRiscaldamento della ZR/ggRiscaldamento del progetto): ")
            sbReportCalcolo.AppendLine(CoefCorrezione_mesi)

            sbReportCalcolo.Append("Qsol,e: ")
            sbReportCalcolo.AppendLine(ZR.outINV.risultatiH.Qsol_e(mm))
            sbReportCalcolo.Append("Qsol,i: ")
            sbReportCalcolo.AppendLine(ZR.outINV.risultatiH.Qsol_i(mm))

            sbReportCalcolo.AppendLine(String.Empty)
        Next

        Return sbReportCalcolo.ToString
    End Function
    ''' <summary>
    ''' Calcolo giorno inizio riscaldamento per la ZONA RISCALDATA
    ''' </summary>
    Protected Overridable Sub INVOLUCRO_Ricerca_GiornoRiscaldamento_ZR(ByRef ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300, ByVal sb As System.Text.StringBuilder)
        ' Each search step calls the overload taking two flags and a month index. That overload
        ' returns True when it finds the day, and the report then prints the date held in
        ' ZR.outINV.
        On Error Resume Next
        ' The coldest month is a zero-based index, hence MonthName(MesePiuFreddo + 1) below.
        Dim MesePiuFreddo As Integer = progettoCorrente.istanzaComune.MesePiuFreddo_2013
        sb.Append("Mese più freddo: ")
        sb.AppendLine(MonthName(MesePiuFreddo + 1))
        sb.AppendLine(String.Empty)

        sb.AppendLine("RICERCA PRIMO GIORNO RISCALDAMENTO")
        Dim PrimoGiornoRisc As Boolean = False

        'sono privo del Tempo di Down_Temperature, lo lasciamo a zero
        'faccio la ricerca del giorno occorre, uguale per tutte le zone riscaldate
        'prima in tutti i mesi partendo da Ottobre
        'poi se occorre partendo dal Mese più freddo
        For mm = 9 To 11
            ' The first search covers indices 9 to 11 (October to December), stopping at the first
            ' month that succeeds.
            PrimoGiornoRisc = INVOLUCRO_Ricerca_GiornoRiscaldamento_ZR(ZR, True, True, mm)
            If PrimoGiornoRisc Then Exit For
        Next


        ' If nothing is found and the coldest month falls before October, the search continues
        ' from January up to and including the coldest month, with the second flag set to False.
        If Not PrimoGiornoRisc And MesePiuFreddo < 9 Then
            For mm = 0 To MesePiuFreddo
                PrimoGiornoRisc = INVOLUCRO_Ricerca_GiornoRiscaldamento_ZR(ZR, True, False, mm)
                If PrimoGiornoRisc Then Exit For
            Next
        End If

        sb.AppendLine(String.Empty)
        sb.AppendLine("========================================================================")
        If PrimoGiornoRisc = True Then
            sb.Append("PRIMO Giorno Riscaldamento: ")
            sb.AppendLine(Format(ZR.outINV.primoGiornoH, "dd/MM/yyyy"))

        Else
            sb.AppendLine("ATTENZIONE! Non ho trovato PRIMO Giorno Riscaldamento")
            sb.AppendLine("LA ZONA RISCALDATA NON NECESSITA DI RISCALDAMENTO, setto inizio e fine al 1 gennaio")
            ' With no heating need, first and last day are set to the same fixed day. In the zone
            ' solar pass this makes only that one month use interpolated irradiation.
            ZR.outINV.primoGiornoH = "01/01/2010"
            ZR.outINV.ultimoGiornoH = "01/01/2010"
        End If
        sb.AppendLine("========================================================================")

        sb.AppendLine(String.Empty)

        ' The last-day search runs only when a first day exists. Otherwise both days keep the
        ' fixed value set above.
        If PrimoGiornoRisc = True Then  ' quanto ho trovato il 1° giorno, cerco l'ultimo giorno 
            'calcolo di ultimo giorno del riscaldamento
            sb.AppendLine("RICERCA ULTIMO GIORNO RISCALDAMENTO")

            'prima sui mesi dopo il più freddo, a partire dal più freddo
            Dim UltimoGiornoRisc As Boolean = False
            ' When the coldest month is July or later (index above 5), the search starts from it
            ' to December. Otherwise, or if that finds nothing, it scans January to June.
            If MesePiuFreddo > 5 Then
                For mm = MesePiuFreddo To 11
                    UltimoGiornoRisc = INVOLUCRO_Ricerca_GiornoRiscaldamento_ZR(ZR, False, True, mm)
                    If UltimoGiornoRisc = True Then Exit For
                Next

            End If

            'all'inizio dell'anno
            If UltimoGiornoRisc = False Then
                ' The early-year scan covers indices 0 to 5 only, so a season ending after June is
                ' not found here and falls through to the municipality's end date.
                For mm = 0 To 5
                    UltimoGiornoRisc = INVOLUCRO_Ricerca_GiornoRiscaldamento_ZR(ZR, False, False, mm)
                    If UltimoGiornoRisc = True Then Exit For
                Next
            End If

            sb.AppendLine(String.Empty)
            sb.AppendLine("========================================================================")
            'Retrodato la data dell'ultimo giorno di un gg
            If UltimoGiornoRisc = True Then
                ZR.outINV.ultimoGiornoH = DateAdd(DateInterval.Day, -1, ZR.outINV.ultimoGiornoH)
                sb.Append("ULTIMO Giorno Riscaldamento: ")
                sb.AppendLine(Format(ZR.outINV.ultimoGiornoH, "dd/MM/yyyy"))

            Else
                ' Fallback end day built from the municipality's final heating day and month as a
                ' day/month/year string, which is then converted to the date field.
                ZR.outINV.ultimoGiornoH = progettoCorrente.istanzaComune.GiornoFINALE_RISC & "/" & progettoCorrente.istanzaComune.MeseFINALE_RISC & "/" & "2010"
                sb.Append("ATTENZIONE! Non ho trovato ULTIMO Giorno Riscaldamento, lo setto uguale a quello di progetto: ")
                sb.AppendLine(Format(ZR.outINV.ultimoGiornoH, "dd/MM/yyyy"))
            End If
            sb.AppendLine("========================================================================")
            sb.AppendLine(String.Empty)
        End If
    End Sub
End Class
