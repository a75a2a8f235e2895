' Fills each heating emission terminal's monthly output arrays (outEMI_H) with average power,
' temperatures and mass flows, and logs every value as text. It walks the heated zones, each
' zone's active heating branches and each branch's terminals. Branches whose system is not found,
' or is mixed air-water, are skipped. For every heated month, the terminal's average power and
' mean emitter temperature are derived first from the branch's monthly Qhr and the zone's heating
' duration. A regulation-specific block then turns those into supply and return temperatures and
' flows, and a final pass appends them to the log. Months that are not heated are never written,
' and any value rejected by isNumero is replaced by 0.
Imports TERMOLOG.Strumenti.Programma

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Reads Qhr from each branch's outFABB_EFF_H_2013 and Durata_RISCALDAMENTO from each zone's
    ''' outDURATE_2013, so those results must already hold this run's values when this is called.
    ''' Its only effects are the writes into each terminal's outEMI_H arrays and the text handed to
    ''' swrScriviTXT.
    ''' </summary>
    Private Sub Epix5_H_TerminaliEmissione_Temperature()

        ' Any runtime error moves execution on to the next statement, so one failing terminal or
        ' month does not stop the loops. A statement that fails leaves its target as it was, while
        ' the isNumero guards reset non-numeric results such as those from dividing by zero.
        On Error Resume Next

0110:
        ' Reports progress once, before any zone is processed.
        AggiornaStato(My.Resources.Calcolo_temperature_terminali_)

        ' Collects one log for all zones, branches and terminals. It is written only once, after
        ' the outer loop ends.
        Dim strMsg As New System.Text.StringBuilder

0120:   For Each ZonaRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
0130:       For Each Ramificazione_H As Archivi.cl_Ramificazione_H In ZonaRiscaldata.Get_Ramificazioni_H_Attive(Me.StatoIMPIANTO_H)
0140:           Dim CurrSI_H As Archivi.cl_SistemaImpiantistico_H = Me.SistemiImpiantistici_H.Find(Ramificazione_H.GUID_SI)
0150:           If Not CurrSI_H Is Nothing Then
0160:               If Not CurrSI_H.IsAeraulicoMistoAriaAcqua Then
0170:                   For Each TerminaleEmissione As Archivi.cl_Ramificazione_TerminaleEmissione In Ramificazione_H.coll_TerminaliEmissione

                            ' Header block for each terminal of a branch kept by the filters
                            ' above. Those filters drop branches whose system GUID is not in
                            ' SistemiImpiantistici_H or whose system is mixed air-water.
                            strMsg.AppendLine("Zona riscaldata: " & ZonaRiscaldata.Descrizione & " - Ramificazione: " & Ramificazione_H.Nome & " - Terminale: " & TerminaleEmissione.Nome)
                            ' The same climatic test, on the project and the branch's
                            ' cmbTipoRegolazione, later chooses the supply and return formulas in
                            ' the modulating block.
                            If Archivi.cl_Ramificazione_H.boolRegolazione_Climatica(progettoCorrente, Ramificazione_H.cmbTipoRegolazione) Then
                                strMsg.AppendLine("Regolazione climatica")
                            Else
                                strMsg.AppendLine("Regolazione NON climatica")
                            End If
                            ' The same flag later sends the terminal down the unregulated path
                            ' (design values copied to every heated month) instead of the
                            ' per-regulation calculation.
                            If TerminaleEmissione.boolSenzaRegolazione Then
                                strMsg.AppendLine("Terminale senza regolazione")
                            Else
                                ' The regulation name is printed for every regulated terminal. The
                                ' Select below adds detail lines only for MODULANTE and ON_OFF.
                                strMsg.Append("Regolazione: ")
                                strMsg.AppendLine(Archivi.cl_Ramificazione_TerminaleEmissione.REGOLAZIONE_DaEnumAString(TerminaleEmissione.cmbRegolazione))
                                Select Case TerminaleEmissione.cmbRegolazione
                                    ' For a modulating terminal, logs the modulation mode and
                                    ' valve characteristic that pick the formulas in the
                                    ' calculation below.
                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.MODULANTE
                                        strMsg.AppendLine("Modulante")
                                        strMsg.Append("Potenza per: ")
                                        strMsg.AppendLine(Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_POTENZA_PER_DaEnumAString(TerminaleEmissione.cmbModulante_PotenzaPer))
                                        strMsg.Append("Caratteristica valvola: ")
                                        strMsg.AppendLine(Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_CARATTERISTICA_VALVOLA_DaEnumAString(TerminaleEmissione.cmbModulante_CaratteristicaValvola))
                                    ' For an on/off terminal, logs the valve type and bypass
                                    ' layout that pick the formulas in the calculation below.
                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.ON_OFF
                                        strMsg.AppendLine("On Off")
                                        strMsg.Append("Caratteristica valvola: ")
                                        strMsg.AppendLine(Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CARATTERISTICA_VALVOLA_DaEnumAString(TerminaleEmissione.cmbOnOff_CaratteristicaValvola))
                                        strMsg.Append("Circuito bypass: ")
                                        strMsg.AppendLine(Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CIRCUITO_BYPASS_DaEnumAString(TerminaleEmissione.cmbOnOff_CircuitoByPass))
                                    ' PRESCRITTA and TERMOSTATO_PWM print only the regulation name
                                    ' written above.
                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.PRESCRITTA
                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.ON_OFF
                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.TERMOSTATO_PWM
                                End Select
                            End If
                            ' A blank line separates the terminal's header from its monthly
                            ' values.
                            strMsg.AppendLine(String.Empty)

0191:                       If TerminaleEmissione.boolSenzaRegolazione Then
0192:                           For i_Mese As Integer = 0 To 11
                                    ' Unregulated terminals use design values for each heated
                                    ' month: supply T_mandata, return T_ritorno and design mass
                                    ' flow, copied alike to the emitter (_em_) and circuit (_emt_)
                                    ' arrays.
                                    If progettoCorrente.MeseRiscaldato(i_Mese) Then
0193:                                   TerminaleEmissione.outEMI_H.T_emt_f_av(i_Mese) = TerminaleEmissione.T_mandata
0194:                                   TerminaleEmissione.outEMI_H.T_em_f_av(i_Mese) = TerminaleEmissione.T_mandata
0195:                                   TerminaleEmissione.outEMI_H.T_emt_r_av(i_Mese) = TerminaleEmissione.T_ritorno
0196:                                   TerminaleEmissione.outEMI_H.T_em_r_av(i_Mese) = TerminaleEmissione.T_ritorno
0197:                                   TerminaleEmissione.outEMI_H.M_emt_av(i_Mese) = TerminaleEmissione.Portata_massica_progetto
0198:                                   TerminaleEmissione.outEMI_H.M_em_av(i_Mese) = TerminaleEmissione.Portata_massica_progetto
                                        ' Each guard checks the value just copied, so a
                                        ' non-numeric design input shows up as 0 in the outputs
                                        ' and the log.
                                        If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_f_av(i_Mese)) Then TerminaleEmissione.outEMI_H.T_emt_f_av(i_Mese) = 0
                                        If Not isNumero(TerminaleEmissione.outEMI_H.T_em_f_av(i_Mese)) Then TerminaleEmissione.outEMI_H.T_em_f_av(i_Mese) = 0
                                        If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_r_av(i_Mese)) Then TerminaleEmissione.outEMI_H.T_emt_r_av(i_Mese) = 0
                                        If Not isNumero(TerminaleEmissione.outEMI_H.T_em_r_av(i_Mese)) Then TerminaleEmissione.outEMI_H.T_em_r_av(i_Mese) = 0
                                        If Not isNumero(TerminaleEmissione.outEMI_H.M_emt_av(i_Mese)) Then TerminaleEmissione.outEMI_H.M_emt_av(i_Mese) = 0
                                        If Not isNumero(TerminaleEmissione.outEMI_H.M_em_av(i_Mese)) Then TerminaleEmissione.outEMI_H.M_em_av(i_Mese) = 0
                                        ' Fi_em_av is fixed at 1 on this path instead of being
                                        ' derived from the branch demand, and T_em_av and T_star
                                        ' are not written here.
                                        TerminaleEmissione.outEMI_H.Fi_em_av(i_Mese) = 1
                                    End If
0199:                           Next
0200:                       Else
0210:                           For i_mese_em As Integer = 0 To 11
                                    ' This first loop must run for every heated month before the
                                    ' regulation Select. Every regulation block reads the
                                    ' Fi_em_av, T_em_av and T_star written here.
                                    If progettoCorrente.MeseRiscaldato(i_mese_em) Then
0220:                                   If Ramificazione_H.PotenzaEmissione(Me.Edificio, Me.progettoCorrente, True) = 0 Then
                                            ' With a branch emission power of 0, the terminal is
                                            ' given the whole branch average power, Qhr divided by
                                            ' the heating duration. This avoids dividing by that 0
                                            ' in the share used below. Example: Qhr 1440 over 720
                                            ' gives 2.
                                            TerminaleEmissione.outEMI_H.Fi_em_av(i_mese_em) = Ramificazione_H.outFABB_EFF_H_2013.Qhr(i_mese_em) / ZonaRiscaldata.outDURATE_2013.Durata_RISCALDAMENTO(i_mese_em)
0221:                                   Else
                                            ' Otherwise the branch average power is split by the
                                            ' terminal's share Fi_des / branch power. Example: Qhr
                                            ' 1440 over duration 720 gives 2; with Fi_des 3 and
                                            ' branch power 6, the share is 0.5, so Fi_em_av is 1.
                                            ' PotenzaEmissione is called again here with the same
                                            ' arguments as in the test.
                                            TerminaleEmissione.outEMI_H.Fi_em_av(i_mese_em) = Ramificazione_H.outFABB_EFF_H_2013.Qhr(i_mese_em) / ZonaRiscaldata.outDURATE_2013.Durata_RISCALDAMENTO(i_mese_em) * (TerminaleEmissione.Fi_des / Ramificazione_H.PotenzaEmissione(Me.Edificio, Me.progettoCorrente, True))
                                        End If
0230:                                   If Not isNumero(TerminaleEmissione.outEMI_H.Fi_em_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.Fi_em_av(i_mese_em) = 0
0240:                                   TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) = ZonaRiscaldata.TempIntRiscaldamento + (TerminaleEmissione.outEMI_H.Fi_em_av(i_mese_em) / TerminaleEmissione.Fi_des) ^ (1 / TerminaleEmissione.Esponente_curva) * TerminaleEmissione.Differenza_T_media_fluido_ambiente
0250:                                   If Not isNumero(TerminaleEmissione.outEMI_H.T_em_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) = 0

                                        ' The step before this one sets T_em_av = zone temperature
                                        ' + (Fi_em_av/Fi_des)^(1/Esponente_curva) ×
                                        ' Differenza_T_media_fluido_ambiente. Example: 20 +
                                        ' 0.25^(1/2) × 30 = 35. T_star then adds 10 but is capped
                                        ' at design supply: min(70, 45) = 45. If T_mandata is
                                        ' below T_em_av + 10, T_star is T_mandata.
                                        TerminaleEmissione.outEMI_H.T_star(i_mese_em) = Math.Min(TerminaleEmissione.T_mandata, TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) + 10)

0260:                                   If Not isNumero(TerminaleEmissione.outEMI_H.T_star(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_star(i_mese_em) = 0
                                    End If
                                Next
0270:                           Select Case TerminaleEmissione.cmbRegolazione
                                    ' The modulating block splits on cmbModulante_PotenzaPer:
                                    ' supply-temperature modulation by mixing, or flow modulation.
                                    ' Both modes end with the circuit mean temperature computed
                                    ' after the inner Select.
                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.MODULANTE
0280:                                   For i_mese_em As Integer = 0 To 11
                                            ' Inside the heated-month check, Fi_em_av, T_em_av and
                                            ' T_star from the first loop are already set for this
                                            ' month.
                                            If progettoCorrente.MeseRiscaldato(i_mese_em) Then
0290:                                           Select Case TerminaleEmissione.cmbModulante_PotenzaPer
                                                    ' Mixing mode: under climatic regulation, supply is
                                                    ' T_em_av + 10 with a thermostatic valve and + 5
                                                    ' without. Otherwise supply is the design T_mandata.
                                                    ' Under climatic regulation the return is then
                                                    ' 2·T_em_av − supply, floored at the zone
                                                    ' temperature. Example: 2·35 − 45 = 25; with a zone
                                                    ' at 30 it would be 30. Flow is Fi_em_av /
                                                    ' (CapacitaTermicaMassica_H2o × (supply − return)).
                                                    ' Without climatic regulation, flow uses the literal
                                                    ' 8373.2 and the supply − T_em_av difference. That
                                                    ' flow must come before the return, which subtracts
                                                    ' Fi_em_av / (2·flow·CapacitaTermicaMassica_H2o)
                                                    ' from T_em_av.
                                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_POTENZA_PER.Modulazione_temperatura_di_mandata_per_miscela
0300:                                                   If Archivi.cl_Ramificazione_H.boolRegolazione_Climatica(progettoCorrente, Ramificazione_H.cmbTipoRegolazione) Then
0310:                                                       If TerminaleEmissione.boolConValvolaTermostatica Then
0320:                                                           TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) + 10
0330:                                                           TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) + 10
0321:                                                       Else
0322:                                                           TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) + 5
0323:                                                           TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) + 5
0324:                                                       End If
0325:                                                   Else
0340:                                                       TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em) = TerminaleEmissione.T_mandata
0350:                                                       TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = TerminaleEmissione.T_mandata
0351:                                                   End If
0352:                                                   If Not isNumero(TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em) = 0
0353:                                                   If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = 0
0360:                                                   If Archivi.cl_Ramificazione_H.boolRegolazione_Climatica(progettoCorrente, Ramificazione_H.cmbTipoRegolazione) Then
0370:                                                       TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em) = Math.Max(2 * TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) - TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em), ZonaRiscaldata.TempIntRiscaldamento)
0380:                                                       TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = TerminaleEmissione.outEMI_H.Fi_em_av(i_mese_em) / (CapacitaTermicaMassica_H2o * (TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) - TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em)))
0390:                                                   Else
0400:                                                       TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = TerminaleEmissione.outEMI_H.Fi_em_av(i_mese_em) / (8373.2 * (TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) - TerminaleEmissione.outEMI_H.T_em_av(i_mese_em)))
0410:                                                       TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) - TerminaleEmissione.outEMI_H.Fi_em_av(i_mese_em) / (2 * TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) * CapacitaTermicaMassica_H2o)
0420:                                                   End If
                                                        ' Checks the flow and return from whichever branch
                                                        ' ran. A zero temperature difference in the flow
                                                        ' formula ends here as 0.
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.M_em_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = 0
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em) = 0
0430:                                                   Select Case TerminaleEmissione.cmbModulante_CaratteristicaValvola
                                                            ' For these three characteristics the circuit runs
                                                            ' at design flow. MR is the emitter flow over design
                                                            ' flow, and the circuit return mixes the emitter
                                                            ' return with bypassed supply. Example: MR 0.2/0.5 =
                                                            ' 0.4, so the return is 0.4×25 + 0.6×45 = 37. A
                                                            ' characteristic matching no case leaves M_emt_av
                                                            ' and T_emt_r_av unchanged this month.
                                                            Case Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.EQUI_PERCENTUALE, Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.SIMMETRICA, Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.LINEARE
0440:                                                           TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = TerminaleEmissione.Portata_massica_progetto
0450:                                                           TerminaleEmissione.outEMI_H.MR(i_mese_em) = TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) / TerminaleEmissione.Portata_massica_progetto
0460:                                                           TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em) = TerminaleEmissione.outEMI_H.MR(i_mese_em) * TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em) + (1 - TerminaleEmissione.outEMI_H.MR(i_mese_em)) * TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em)
0470:                                                       Case Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.PROPOREVLARIX
0480:                                                           TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = TerminaleEmissione.outEMI_H.M_em_av(i_mese_em)
0490:                                                           TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em)
0500:                                                   End Select
                                                        ' With PROPOREVLARIX no case sets MR, so MR keeps
                                                        ' its prior value and the circuit flow and return
                                                        ' equal the emitter's.
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = 0
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.MR(i_mese_em)) Then TerminaleEmissione.outEMI_H.MR(i_mese_em) = 0
                                                        ' The circuit return reset here feeds the circuit
                                                        ' mean computed after the inner Select.
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em) = 0

0510:                                               Case Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_POTENZA_PER.Modulazione_di_portata
0520:                                                   TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = TerminaleEmissione.Portata_massica_progetto
                                                        ' Flow modulation: the emitter flow is fixed at
                                                        ' design flow. A design flow of 0 makes the next two
                                                        ' divisions non-numeric, so their guards reset
                                                        ' supply and return to 0.
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.M_em_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = 0
0530:                                                   TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) + TerminaleEmissione.outEMI_H.Fi_em_av(i_mese_em) / (2 * TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) * CapacitaTermicaMassica_H2o)
                                                        ' Supply and return sit symmetrically around
                                                        ' T_em_av, offset by Fi_em_av /
                                                        ' (2·flow·CapacitaTermicaMassica_H2o). Example:
                                                        ' T_em_av 40 with an offset of 5 gives supply 45 and
                                                        ' return 35.
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em) = 0
0540:                                                   TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) - TerminaleEmissione.outEMI_H.Fi_em_av(i_mese_em) / (2 * TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) * CapacitaTermicaMassica_H2o)
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em) = 0
                                                        ' Both branches compute the same value: the circuit
                                                        ' supply is the emitter supply capped at the design
                                                        ' T_mandata.
                                                        If Archivi.cl_Ramificazione_H.boolRegolazione_Climatica(progettoCorrente, Ramificazione_H.cmbTipoRegolazione) Then
                                                            TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = Math.Min(TerminaleEmissione.T_mandata, TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em))
                                                        Else
                                                            TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = Math.Min(TerminaleEmissione.T_mandata, TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em))
                                                        End If
0550:                                                   If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = 0

0560:                                                   TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em)
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em) = 0
0570:                                                   TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) * (TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em) - TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em)) / (TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) - TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em))
                                                        ' Guards the circuit flow from the energy balance
                                                        ' just above: emitter flow × emitter ΔT / circuit
                                                        ' ΔT. Example: 0.5 × (45−35) / (40−35) = 1.0 when
                                                        ' the supply is capped at 40. Equal circuit supply
                                                        ' and return give a division by zero, reset here to
                                                        ' 0.
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = 0
                                                End Select
0580:                                           TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em) = (TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) + TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em)) / 2
                                                ' The circuit mean is the average of circuit supply
                                                ' and return. It runs for both modulating modes
                                                ' because it sits after the inner Select.
                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em) = 0
                                            End If
0590:                                   Next
0600:                               Case Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.ON_OFF
0610:                                   For i_mese_em As Integer = 0 To 11
                                            ' On/off: FC_em is Fi_em_av / Fi_des; for example 1/4
                                            ' gives 0.25. Every on/off formula below blends by
                                            ' this ratio, so a reset to 0 collapses them to their
                                            ' FC_em = 0 form.
                                            If progettoCorrente.MeseRiscaldato(i_mese_em) Then
0620:                                           TerminaleEmissione.outEMI_H.FC_em(i_mese_em) = TerminaleEmissione.outEMI_H.Fi_em_av(i_mese_em) / TerminaleEmissione.Fi_des
                                                If Not isNumero(TerminaleEmissione.outEMI_H.FC_em(i_mese_em)) Then TerminaleEmissione.outEMI_H.FC_em(i_mese_em) = 0
0630:                                           Select Case TerminaleEmissione.cmbOnOff_CaratteristicaValvola
                                                    ' Three-way valve: the inner Select picks the bypass
                                                    ' layout. A value matching no layout leaves this
                                                    ' month's temperatures and flows unchanged.
                                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_a_tre_vie
0640:                                                   Select Case TerminaleEmissione.cmbOnOff_CircuitoByPass
                                                            ' Bypass on the supply: each temperature is
                                                            ' (1−FC_em)·zone temperature + FC_em·design value.
                                                            ' Example with FC_em 0.25, zone 20, T_star 45 and
                                                            ' T_ritorno 35: mean 0.75×20 + 0.25×40 = 25; supply
                                                            ' 26.25; return 23.75.
                                                            Case Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CIRCUITO_BYPASS.Circuito_di_bypass_sulla_mandata
0650:                                                           TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em) = (1 - TerminaleEmissione.outEMI_H.FC_em(i_mese_em)) * ZonaRiscaldata.TempIntRiscaldamento + TerminaleEmissione.outEMI_H.FC_em(i_mese_em) * (TerminaleEmissione.outEMI_H.T_star(i_mese_em) + TerminaleEmissione.T_ritorno) / 2
                                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em) = 0
0660:                                                           TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em)
                                                                ' The emitter mean is copied from the circuit mean
                                                                ' just computed, so the two stay equal in this
                                                                ' layout.
                                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_em_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) = 0
0670:                                                           TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = (1 - TerminaleEmissione.outEMI_H.FC_em(i_mese_em)) * ZonaRiscaldata.TempIntRiscaldamento + TerminaleEmissione.outEMI_H.FC_em(i_mese_em) * TerminaleEmissione.outEMI_H.T_star(i_mese_em)
                                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = 0
0689:                                                           TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em) = (1 - TerminaleEmissione.outEMI_H.FC_em(i_mese_em)) * ZonaRiscaldata.TempIntRiscaldamento + TerminaleEmissione.outEMI_H.FC_em(i_mese_em) * TerminaleEmissione.T_ritorno
                                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em) = 0
0690:                                                           TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = TerminaleEmissione.outEMI_H.FC_em(i_mese_em) * TerminaleEmissione.Portata_massica_progetto
                                                                ' Both flows scale design flow by FC_em, so a 0.25
                                                                ' ratio gives a quarter of the design flow.
                                                                If Not isNumero(TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = 0
0700:                                                           TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = TerminaleEmissione.outEMI_H.FC_em(i_mese_em) * TerminaleEmissione.Portata_massica_progetto
                                                                If Not isNumero(TerminaleEmissione.outEMI_H.M_em_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = 0
                                                            ' No bypass: the emitter mean blends
                                                            ' (T_star+T_ritorno)/2 with the zone temperature by
                                                            ' FC_em. The circuit keeps supply T_star and design
                                                            ' flow, and its return moves from T_star toward
                                                            ' T_ritorno as FC_em rises. Example with FC_em 0.25,
                                                            ' T_star 45 and T_ritorno 35: return 0.75×45 +
                                                            ' 0.25×35 = 42.5, and circuit mean 0.875×45 +
                                                            ' 0.125×35 = 43.75, the average of 45 and 42.5.
                                                            Case Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CIRCUITO_BYPASS.Senza_circuito_di_bypass
0710:                                                           TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) = TerminaleEmissione.outEMI_H.FC_em(i_mese_em) * (TerminaleEmissione.outEMI_H.T_star(i_mese_em) + TerminaleEmissione.T_ritorno) / 2 + (1 - TerminaleEmissione.outEMI_H.FC_em(i_mese_em)) * ZonaRiscaldata.TempIntRiscaldamento
                                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em) = 0
0720:                                                           TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em) = (1 - TerminaleEmissione.outEMI_H.FC_em(i_mese_em) / 2) * TerminaleEmissione.outEMI_H.T_star(i_mese_em) + TerminaleEmissione.outEMI_H.FC_em(i_mese_em) / 2 * TerminaleEmissione.T_ritorno
                                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_em_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) = 0
0730:                                                           TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em) = (1 - TerminaleEmissione.outEMI_H.FC_em(i_mese_em)) * TerminaleEmissione.outEMI_H.T_star(i_mese_em) + TerminaleEmissione.outEMI_H.FC_em(i_mese_em) * TerminaleEmissione.T_ritorno
                                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em) = 0
0740:                                                           TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_star(i_mese_em)
                                                                ' Circuit supply is T_star with no blending,
                                                                ' whatever FC_em is.
                                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = 0
0750:                                                           TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = TerminaleEmissione.Portata_massica_progetto
                                                                If Not isNumero(TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = 0
0760:                                                           TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em)
                                                                ' The emitter flow equals the design circuit flow
                                                                ' set just above, so this layout never scales flow
                                                                ' by FC_em.
                                                                If Not isNumero(TerminaleEmissione.outEMI_H.M_em_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = 0
                                                        End Select
0770:                                               Case Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_di_intecettazione
0780:                                                   TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) = TerminaleEmissione.outEMI_H.FC_em(i_mese_em) * (TerminaleEmissione.outEMI_H.T_star(i_mese_em) + TerminaleEmissione.T_ritorno) / 2 + (1 - TerminaleEmissione.outEMI_H.FC_em(i_mese_em)) * ZonaRiscaldata.TempIntRiscaldamento
                                                        ' The other valve type uses the same formulas as the
                                                        ' three-way valve without bypass: emitter mean
                                                        ' blended with the zone temperature, circuit supply
                                                        ' T_star, design flow.
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.T_em_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) = 0
0790:                                                   TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em) = (1 - TerminaleEmissione.outEMI_H.FC_em(i_mese_em) / 2) * TerminaleEmissione.outEMI_H.T_star(i_mese_em) + TerminaleEmissione.outEMI_H.FC_em(i_mese_em) / 2 * TerminaleEmissione.T_ritorno
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em) = 0
0800:                                                   TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em) = (1 - TerminaleEmissione.outEMI_H.FC_em(i_mese_em)) * TerminaleEmissione.outEMI_H.T_star(i_mese_em) + TerminaleEmissione.outEMI_H.FC_em(i_mese_em) * TerminaleEmissione.T_ritorno
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em) = 0
0810:                                                   TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_star(i_mese_em)
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = 0
0820:                                                   TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = TerminaleEmissione.Portata_massica_progetto
                                                        ' The flow is written before the emitter copy below,
                                                        ' which reads it.
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = 0
0830:                                                   TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em)
                                                        If Not isNumero(TerminaleEmissione.outEMI_H.M_em_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = 0
                                                End Select
                                            End If
0840:                                   Next
0850:                               Case Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.PRESCRITTA
0860:                                   For i_mese_em As Integer = 0 To 11
                                            ' Prescribed regulation: B_av scales the terminal's B
                                            ' by Fi_em_av over Potenza_termica_nominale ×
                                            ' CoeffMolt. If that product is 0, the guard resets
                                            ' B_av to 0.
                                            If progettoCorrente.MeseRiscaldato(i_mese_em) Then
0870:                                           TerminaleEmissione.outEMI_H.B_av(i_mese_em) = TerminaleEmissione.B * TerminaleEmissione.outEMI_H.Fi_em_av(i_mese_em) / (TerminaleEmissione.Potenza_termica_nominale * TerminaleEmissione.CoeffMolt)
                                                If Not isNumero(TerminaleEmissione.outEMI_H.B_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.B_av(i_mese_em) = 0
0880:                                           TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em) = (2 * TerminaleEmissione.Portata_massica_progetto * CapacitaTermicaMassica_H2o * TerminaleEmissione.outEMI_H.T_star(i_mese_em) - TerminaleEmissione.outEMI_H.B_av(i_mese_em) * (TerminaleEmissione.outEMI_H.T_star(i_mese_em) - 2 * ZonaRiscaldata.TempIntRiscaldamento)) / (TerminaleEmissione.outEMI_H.B_av(i_mese_em) + 2 * TerminaleEmissione.Portata_massica_progetto * CapacitaTermicaMassica_H2o)
                                                ' The return formula above solves
                                                ' B_av·((T_star+return)/2 − zone temperature) =
                                                ' design flow·CapacitaTermicaMassica_H2o·(T_star −
                                                ' return) for the return. With B_av 0 the return
                                                ' equals T_star.
                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em) = 0
0890:                                           TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) = (TerminaleEmissione.outEMI_H.T_star(i_mese_em) + TerminaleEmissione.outEMI_H.T_em_r_av(i_mese_em)) / 2
                                                ' The emitter mean is taken as the average of T_star
                                                ' and the return just found, replacing the T_em_av
                                                ' from the first loop.
                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_em_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) = 0
0900:                                           TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = TerminaleEmissione.Portata_massica_progetto
                                                If Not isNumero(TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = 0
0910:                                           TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = TerminaleEmissione.Portata_massica_progetto
                                                If Not isNumero(TerminaleEmissione.outEMI_H.M_em_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = 0
0920:                                           TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_star(i_mese_em)
                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = 0
0930:                                           TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_star(i_mese_em)
                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_em_f_av(i_mese_em) = 0
0940:                                           TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em) = TerminaleEmissione.T_ritorno
                                                ' The circuit return is the design T_ritorno, not
                                                ' the emitter return computed above, while circuit
                                                ' and emitter supply are both T_star.
                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em) = 0
                                            End If
0950:                                   Next

0960:                               Case Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.ON_OFF
0970:                                   For i_mese_em As Integer = 0 To 11
                                            If progettoCorrente.MeseRiscaldato(i_mese_em) Then
0980:                                           TerminaleEmissione.outEMI_H.FC_em(i_mese_em) = TerminaleEmissione.outEMI_H.Fi_em_av(i_mese_em) / TerminaleEmissione.Fi_des
                                                If Not isNumero(TerminaleEmissione.outEMI_H.FC_em(i_mese_em)) Then TerminaleEmissione.outEMI_H.FC_em(i_mese_em) = 0
0990:                                           TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) = TerminaleEmissione.outEMI_H.FC_em(i_mese_em) * (TerminaleEmissione.outEMI_H.T_star(i_mese_em) + TerminaleEmissione.T_ritorno) / 2 + (1 - TerminaleEmissione.outEMI_H.FC_em(i_mese_em)) * ZonaRiscaldata.TempIntRiscaldamento
                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_em_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_em_av(i_mese_em) = 0
1000:                                           TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em) = (1 - TerminaleEmissione.outEMI_H.FC_em(i_mese_em) / 2) * TerminaleEmissione.outEMI_H.T_star(i_mese_em) + TerminaleEmissione.outEMI_H.FC_em(i_mese_em) / 2 * TerminaleEmissione.T_ritorno
                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_av(i_mese_em) = 0
1010:                                           TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em) = (1 - TerminaleEmissione.outEMI_H.FC_em(i_mese_em)) * TerminaleEmissione.outEMI_H.T_star(i_mese_em) + TerminaleEmissione.outEMI_H.FC_em(i_mese_em) * TerminaleEmissione.T_ritorno
                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_r_av(i_mese_em) = 0
1020:                                           TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = TerminaleEmissione.outEMI_H.T_star(i_mese_em)
                                                If Not isNumero(TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.T_emt_f_av(i_mese_em) = 0
1030:                                           TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = TerminaleEmissione.Portata_massica_progetto
                                                If Not isNumero(TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em) = 0
1040:                                           TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = TerminaleEmissione.outEMI_H.M_emt_av(i_mese_em)
                                                If Not isNumero(TerminaleEmissione.outEMI_H.M_em_av(i_mese_em)) Then TerminaleEmissione.outEMI_H.M_em_av(i_mese_em) = 0
                                            End If
1050:                                   Next

                                End Select

1070:                       End If

                            ' Logs every output array for each heated month, whichever path wrote
                            ' it. Arrays a path does not touch, such as B_av outside PRESCRITTA,
                            ' print whatever values they held before.
                            For i_Mese As Integer = 0 To 11
                                ' Shares the month filter with the calculation, so the log lists
                                ' exactly the months that were written.
                                If progettoCorrente.MeseRiscaldato(i_Mese) Then
1080:                               strMsg.Append("Mese: ")
1081:                               strMsg.AppendLine(MonthName(i_Mese + 1))
                                    ' MonthName is given i_Mese + 1 because the arrays are indexed
                                    ' 0 to 11 and MonthName takes 1 to 12.
                                    strMsg.Append("T_star: ")
1082:                               strMsg.AppendLine(TerminaleEmissione.outEMI_H.T_star(i_Mese))
1090:                               strMsg.Append("B_av :")
1091:                               strMsg.AppendLine(TerminaleEmissione.outEMI_H.B_av(i_Mese))
                                    ' MR is written only by the three valve characteristics in the
                                    ' mixing mode, so elsewhere it prints its earlier value.
                                    strMsg.Append("MR:")
1092:                               strMsg.AppendLine(TerminaleEmissione.outEMI_H.MR(i_Mese))
                                    ' FC_em is written only by the on/off block.
                                    strMsg.Append("FC_em:")
1093:                               strMsg.AppendLine(TerminaleEmissione.outEMI_H.FC_em(i_Mese))
                                    strMsg.Append("Fi_em_av: ")
1094:                               strMsg.AppendLine(TerminaleEmissione.outEMI_H.Fi_em_av(i_Mese))
                                    strMsg.Append("T_em_av: ")
1095:                               strMsg.AppendLine(TerminaleEmissione.outEMI_H.T_em_av(i_Mese))
                                    strMsg.Append("T_emt_av: ")
1096:                               strMsg.AppendLine(TerminaleEmissione.outEMI_H.T_emt_av(i_Mese))
                                    strMsg.Append("M_emt_av: ")
1097:                               strMsg.AppendLine(TerminaleEmissione.outEMI_H.M_emt_av(i_Mese))
                                    strMsg.Append("M_em_av: ")
1098:                               strMsg.AppendLine(TerminaleEmissione.outEMI_H.M_em_av(i_Mese))
                                    ' Circuit (_emt_) and emitter (_em_) values are printed in
                                    ' pairs so the mixing or bypass effect can be compared.
                                    strMsg.Append("T_emt_f_av :")
1099:                               strMsg.AppendLine(TerminaleEmissione.outEMI_H.T_emt_f_av(i_Mese))
1100:                               strMsg.Append("T_em_f_av: ")
1101:                               strMsg.AppendLine(TerminaleEmissione.outEMI_H.T_em_f_av(i_Mese))
                                    strMsg.Append("T_emt_r_av: ")
1102:                               strMsg.AppendLine(TerminaleEmissione.outEMI_H.T_emt_r_av(i_Mese))
                                    strMsg.Append("T_em_r_av: ")
1103:                               strMsg.AppendLine(TerminaleEmissione.outEMI_H.T_em_r_av(i_Mese))
                                    ' A blank line ends each month's block.
                                    strMsg.AppendLine(String.Empty)

                                End If
111:                        Next
                            ' A blank line ends each terminal's block, after all its months.
                            strMsg.AppendLine(String.Empty)
1120:                   Next
                    End If
                End If
                CurrSI_H = Nothing
1130:       Next
1140:   Next
        ' The whole log for every zone is passed to swrScriviTXT in one call under this fixed
        ' name, so each run hands over the full text at once.
        swrScriviTXT("H_TerminaliEmissione_Temperature", strMsg.ToString)
        ' The builder is emptied and released only after its text has been handed over.
        strMsg.Clear()
        strMsg = Nothing
    End Sub
End Class
