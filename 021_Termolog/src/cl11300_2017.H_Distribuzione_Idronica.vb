' Works out monthly temperatures and flow rates for the primary circuit of each hydronic heating
' system, then the conditions upstream of branches that have a valve. The primary routine scans
' every active branch of a system across the heated zones. It gathers design and monthly maximum
' temperatures and summed flow rates, and writes the primary flow, return and design temperatures
' and the flow into the system's outDISIdro. Systems without the detailed 2013 distribution get
' only a design flow and return pair in outTemp. The valve routine reads the primary flow
' temperature set there, so the primary routine must run first; each routine passes its text log
' to swrScriviTXT under its own name.
Imports TERMOLOG.Archivi

Partial Public Class cl11300_2017
    Inherits cl11300


#Region "Distribuzione Idronica UNI/TS 11300 2017 - H"
    ''' <summary>
    ''' Dettaglio temperature e portate nel primario
    ''' </summary>
    Private Sub Epix5_H_Distribuzione_Idronica_Primario_Temperature_e_Portate()
        ' With On Error Resume Next, a statement that raises an error is skipped and execution
        ' carries on. A failed assignment therefore leaves the earlier value in place instead of
        ' stopping the calculation.
        On Error Resume Next
        AggiornaStato(My.Resources.Calcolo_temperature_e_portate_)
        Dim txwLog As New System.Text.StringBuilder

        ' Set when any active branch of the system has a valve in any heated month. It chooses
        ' between the with-valve and without-valve rules below.
        Dim boolAlmenoUnaRamificazioneConValvola As Boolean

        'Prendo la t max di progetto
        Dim TmaxProgettoTutteLeRamificazioni As Double
        ' Per-month sums over all branches: one of the downstream flow rate, and one of that flow
        ' times the branch return temperature. Only the first becomes the primary flow; the second
        ' is only written to the log.
        Dim arrSommatoriaMomentanneAnnuale(11) As Double
        Dim arrSommatoriaMomentanneAnnuale_X_Tritare(11) As Double

        ' Per-month maximum of the branches' average flow temperature. Adding a 5 degree margin to
        ' it gives the primary average flow temperature in several cases below.
        Dim Tmax_Rad_E_Terminali_Mensile(11) As Double

        For Each objSIH As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)

            If objSIH.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then

                txwLog.Append("Sistema impiantistico: ")
                txwLog.AppendLine(objSIH.Nome)

                ' The flag, maximum and arrays are shared by every system in the loop, so they are
                ' reset here for each new system.
                boolAlmenoUnaRamificazioneConValvola = False
                TmaxProgettoTutteLeRamificazioni = 0
                Array.Clear(arrSommatoriaMomentanneAnnuale, 0, 12)
                Array.Clear(arrSommatoriaMomentanneAnnuale_X_Tritare, 0, 12)
                Array.Clear(Tmax_Rad_E_Terminali_Mensile, 0, 12)

                ' Only heated months add to the totals. If no month is heated, the valve flag
                ' stays False and the design maximum stays 0.
                For M As Integer = 0 To 11

                    If progettoCorrente.MeseRiscaldato(M) Then

                        arrSommatoriaMomentanneAnnuale(M) = 0
                        arrSommatoriaMomentanneAnnuale_X_Tritare(M) = 0
                        Tmax_Rad_E_Terminali_Mensile(M) = 0


                        For Each objZona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate


                            For Each objRamificazione_H As cl_Ramificazione_H In objZona.Get_Ramificazioni_H_Attive_Di_Un_SI_H(objSIH.GUID, StatoIMPIANTO_H)
                                If objRamificazione_H.boolPresenteValvola_sc Then boolAlmenoUnaRamificazioneConValvola = True

                                ' This maximum ignores the month. It ends as the highest
                                ' T_f_des_sc of any active branch seen in a heated month, and it
                                ' drives the design primary temperature.
                                If objRamificazione_H.T_f_des_sc > TmaxProgettoTutteLeRamificazioni Then TmaxProgettoTutteLeRamificazioni = objRamificazione_H.T_f_des_sc
                                If objRamificazione_H.outDISIdro_DETT_2013.T_f_av_tr(M) > Tmax_Rad_E_Terminali_Mensile(M) Then Tmax_Rad_E_Terminali_Mensile(M) = objRamificazione_H.outDISIdro_DETT_2013.T_f_av_tr(M)
                                arrSommatoriaMomentanneAnnuale(M) += objRamificazione_H.outDISIdro_DETT_2013.M_av_sc_valle(M)
                                arrSommatoriaMomentanneAnnuale_X_Tritare(M) += objRamificazione_H.outDISIdro_DETT_2013.M_av_sc_valle(M) * objRamificazione_H.outDISIdro_DETT_2013.T_r_av_tr(M)
                            Next

                        Next

                    End If

                Next

                txwLog.AppendLine(IIf(boolAlmenoUnaRamificazioneConValvola, "Esistono ramificazioni con valvola.", "Non esistono ramificazioni con valvola."))
                txwLog.Append("T_f_des_sc_MAX:") : txwLog.AppendLine(TmaxProgettoTutteLeRamificazioni)
                txwLog.AppendLine(String.Empty)

                For M As Integer = 0 To 11
                    If progettoCorrente.MeseRiscaldato(M) Then
                        txwLog.Append("Mese:") : txwLog.AppendLine(MonthName(M + 1))

                        txwLog.Append("T_f_av_tr_MAX:") : txwLog.AppendLine(Tmax_Rad_E_Terminali_Mensile(M))
                        txwLog.Append("SOMMA_M_av_sc_valle:") : txwLog.AppendLine(arrSommatoriaMomentanneAnnuale(M))
                        txwLog.Append("SOMMA_M_av_sc_valle_per_T_r_av_tr:") : txwLog.AppendLine(arrSommatoriaMomentanneAnnuale_X_Tritare(M))

                        txwLog.Append("T_f_av_tr_MAX:") : txwLog.AppendLine(Tmax_Rad_E_Terminali_Mensile(M))
                        txwLog.AppendLine(String.Empty)
                    End If
                Next
                txwLog.AppendLine(String.Empty)

                ' Second pass over heated months: take the primary return from a representative
                ' branch, set the primary flow, then choose the flow temperatures.
                For M As Integer = 0 To 11
                    If progettoCorrente.MeseRiscaldato(M) Then
                        txwLog.Append("Mese:") : txwLog.AppendLine(MonthName(M + 1))
                        Dim boolTerminaleTrovato As Boolean = False
                        For Each objZona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                            If objZona.Get_Utilizza_Un_SI_H(objSIH.GUID, StatoIMPIANTO_H) Then
                                ' Only the first active branch of the first zone that uses this
                                ' system is examined. The inner Exit For runs after that one
                                ' branch whether or not it has terminals, and the outer loop then
                                ' stops too. If that branch has no terminals, T_r_av_pr keeps
                                ' whatever value it already held.
                                For Each objRamificazione_H As cl_Ramificazione_H In objZona.Get_Ramificazioni_H_Attive_Di_Un_SI_H(objSIH.GUID, StatoIMPIANTO_H)
                                    If objRamificazione_H.coll_TerminaliEmissione.Count > 0 Then
                                        objSIH.outDISIdro.T_r_av_pr(M) = objRamificazione_H.coll_TerminaliEmissione(0).outEMI_H.T_emt_r_av(M)
                                    End If

                                    boolTerminaleTrovato = True
                                    Exit For

                                Next
                            End If
                            If boolTerminaleTrovato Then
                                Exit For
                            End If
                        Next

                        ' The primary flow for the month is the plain sum of the branches'
                        ' downstream flows.
                        objSIH.outDISIdro.M_av_pr(M) = arrSommatoriaMomentanneAnnuale(M)

                        txwLog.Append("T_r_av_pr:") : txwLog.AppendLine(objSIH.outDISIdro.T_r_av_pr(M))
                        txwLog.Append("M_av_pr:") : txwLog.AppendLine(objSIH.outDISIdro.M_av_pr(M))

                        ' Fixed-temperature generation: the primary uses the generator design flow
                        ' temperature unless that is not above the hottest branch plus 5. Example:
                        ' a generator value of 70 with a monthly branch maximum of 45 gives 70; a
                        ' generator value of 48 gives 50. The design value applies the same rule
                        ' to the all-month design maximum.
                        If objSIH.DistribuzioneIdronica.boolSistemaGenerazioneTemperaturaFissa_2013 Then
                            txwLog.AppendLine("-Temperatura fissa")
                            If objSIH.DistribuzioneIdronica.T_f_des_gen_2013 > (Tmax_Rad_E_Terminali_Mensile(M) + 5.0) Then
                                objSIH.outDISIdro.T_f_av_pr(M) = objSIH.DistribuzioneIdronica.T_f_des_gen_2013
                            Else
                                objSIH.outDISIdro.T_f_av_pr(M) = Tmax_Rad_E_Terminali_Mensile(M) + 5.0
                            End If

                            If objSIH.DistribuzioneIdronica.T_f_des_gen_2013 > (TmaxProgettoTutteLeRamificazioni + 5.0) Then
                                objSIH.outDISIdro.T_f_des_pr(M) = objSIH.DistribuzioneIdronica.T_f_des_gen_2013
                            Else
                                objSIH.outDISIdro.T_f_des_pr(M) = TmaxProgettoTutteLeRamificazioni + 5.0
                            End If

                        Else


                            ' Variable temperature with a valve: the primary stays 5 degrees above
                            ' the branches. This keeps it above each branch's return, which the
                            ' valve routine divides by. With constant flow and flow temperature,
                            ' both values use the design maximum every month; otherwise the
                            ' average follows the monthly maximum.
                            If boolAlmenoUnaRamificazioneConValvola Then
                                If objSIH.DistribuzioneIdronica.boolPortataTemperaturaMandataCostanti_2013 Then
                                    txwLog.AppendLine("-Temperatura variabile-Con valvola-Portata e T mandata costanti")
                                    objSIH.outDISIdro.T_f_av_pr(M) = TmaxProgettoTutteLeRamificazioni + 5.0
                                    objSIH.outDISIdro.T_f_des_pr(M) = objSIH.outDISIdro.T_f_av_pr(M)
                                Else
                                    txwLog.AppendLine("-Temperatura variabile-Con valvola-Portata e T mandata non costanti")
                                    objSIH.outDISIdro.T_f_av_pr(M) = Tmax_Rad_E_Terminali_Mensile(M) + 5.0
                                    objSIH.outDISIdro.T_f_des_pr(M) = TmaxProgettoTutteLeRamificazioni + 5.0
                                End If
                            Else
                                ' Without a valve there is no margin: the primary equals the
                                ' branch maximum. With the constant option, both values are the
                                ' design maximum.
                                If objSIH.DistribuzioneIdronica.boolPortataTemperaturaMandataCostanti_2013 Then
                                    txwLog.AppendLine("-Temperatura variabile-Senza valvola-Portata e T mandata costanti")
                                    objSIH.outDISIdro.T_f_av_pr(M) = TmaxProgettoTutteLeRamificazioni
                                    objSIH.outDISIdro.T_f_des_pr(M) = objSIH.outDISIdro.T_f_av_pr(M)
                                Else
                                    txwLog.AppendLine("-Temperatura variabile-Senza valvola-Portata e T mandata non costanti")

                                    ' Variable flow without a valve: the average flow temperature
                                    ' is copied from the first active branch found. It comes from
                                    ' that branch's first terminal's monthly flow temperature, or
                                    ' from its Teta_f_des if it has no terminals. If no zone uses
                                    ' the system, the previous value stays.
                                    boolTerminaleTrovato = False
                                    For Each objZona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                                        If objZona.Get_Utilizza_Un_SI_H(objSIH.GUID, StatoIMPIANTO_H) Then
                                            For Each objRamificazione_H As cl_Ramificazione_H In objZona.Get_Ramificazioni_H_Attive_Di_Un_SI_H(objSIH.GUID, StatoIMPIANTO_H)
                                                If objRamificazione_H.coll_TerminaliEmissione.Count > 0 Then
                                                    objSIH.outDISIdro.T_f_av_pr(M) = objRamificazione_H.coll_TerminaliEmissione(0).outEMI_H.T_emt_f_av(M)
                                                Else
                                                    objSIH.outDISIdro.T_f_av_pr(M) = objRamificazione_H.Teta_f_des
                                                End If

                                                boolTerminaleTrovato = True
                                                Exit For

                                            Next
                                        End If
                                        If boolTerminaleTrovato Then
                                            Exit For
                                        End If
                                    Next

                                    ' The design primary temperature is the all-branch design
                                    ' maximum, with no margin.
                                    objSIH.outDISIdro.T_f_des_pr(M) = TmaxProgettoTutteLeRamificazioni



                                End If
                            End If

                            ' These lines sit inside the variable-temperature branch, so
                            ' fixed-temperature systems log no flow temperatures.
                            txwLog.Append("T_f_av_pr:") : txwLog.AppendLine(objSIH.outDISIdro.T_f_av_pr(M))
                            txwLog.Append("T_f_des_pr:") : txwLog.AppendLine(objSIH.outDISIdro.T_f_des_pr(M))

                            txwLog.AppendLine(String.Empty)

                        End If

                    End If
                Next


            Else

                ' Without the detailed distribution, only a design flow and return pair is kept:
                ' the highest Teta_f_des among active branches, and the return of the branch that
                ' set it. That return is taken only if it is positive; otherwise the earlier Tr
                ' stays. Example: branches (60, 50) then (70, 0) give Tf 70 and Tr 50. Both stay 0
                ' if no zone uses the system.
                Dim Tf As Double = 0
                Dim Tr As Double = 0
                For Each objZona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                    If objZona.Get_Utilizza_Un_SI_H(objSIH.GUID, StatoIMPIANTO_H) Then
                        For Each objRamificazione_H As cl_Ramificazione_H In objZona.Get_Ramificazioni_H_Attive_Di_Un_SI_H(objSIH.GUID, StatoIMPIANTO_H)
                            If Tf < objRamificazione_H.Teta_f_des Then
                                Tf = Math.Max(Tf, objRamificazione_H.Teta_f_des)
                                If objRamificazione_H.Teta_r_des > 0 Then
                                    Tr = objRamificazione_H.Teta_r_des
                                End If
                            End If
                        Next
                    End If
                Next
                objSIH.outTemp.Tf = Tf
                objSIH.outTemp.Tr = Tr

            End If


        Next

        ' The whole log for all systems is handed over once, under this routine's name, and then
        ' the builder is released.
        swrScriviTXT("H_Distribuzione_Idronica_Primario_Temperature_e_Portate", txwLog.ToString)
        txwLog.Clear() : txwLog = Nothing
    End Sub

    ''' <summary>
    ''' For each valve-equipped active branch of a detailed hydronic system, computes the mean
    ''' temperature and the flow rate upstream of the valve in each heated month. It reads T_f_av_pr
    ''' from the system's outDISIdro, so it relies on the primary routine's results.
    ''' </summary>
    Private Sub Epix5_H_Distribuzione_Idronica_SecondariaConValvola_Temperature_a_monte()
        On Error Resume Next
        AggiornaStato(My.Resources.Calcolo_temperature_e_portate_0)
        Dim txwLog As New System.Text.StringBuilder

        For Each objSIH As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)

            If objSIH.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then

                For Each objZona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                    For Each objRamificazione_H As cl_Ramificazione_H In objZona.Get_Ramificazioni_H_Attive_Di_Un_SI_H(objSIH.GUID, StatoIMPIANTO_H)

                        ' The header is logged for every active branch, with or without a valve.
                        txwLog.AppendLine("Sistema impiantistico: " & objSIH.Nome & "Zona riscaldata: " & objZona.Descrizione & " - Ramificazione: " & objRamificazione_H.Nome)

                        If objRamificazione_H.boolPresenteValvola_sc Then
                            For M As Integer = 0 To 11
                                If progettoCorrente.MeseRiscaldato(M) Then
                                    txwLog.Append("Mese:") : txwLog.AppendLine(MonthName(M + 1))

                                    ' The upstream mean temperature is the average of the primary
                                    ' flow temperature and the branch return. Example: with 55 and
                                    ' 35 it is 45.
                                    objRamificazione_H.outDISIdro_DETT_2013.T_av_sc_monte(M) = ((objSIH.outDISIdro.T_f_av_pr(M) + objRamificazione_H.outDISIdro_DETT_2013.T_r_av_tr(M)) / 2.0)
                                    ' The upstream flow comes from a heat balance: the branch heat
                                    ' (flow times its flow-return difference) is carried by
                                    ' primary water cooling from T_f_av_pr to the same return.
                                    ' Example: M_av_tr 1000, T_f_av_tr 45, T_r_av_tr 35 and
                                    ' T_f_av_pr 55 give 1000 × 10 / 20 = 500. If T_f_av_pr equals
                                    ' T_r_av_tr, the Double division gives infinity or NaN rather
                                    ' than an error.
                                    objRamificazione_H.outDISIdro_DETT_2013.M_av_sc_monte(M) = objRamificazione_H.outDISIdro_DETT_2013.M_av_tr(M) * (objRamificazione_H.outDISIdro_DETT_2013.T_f_av_tr(M) - objRamificazione_H.outDISIdro_DETT_2013.T_r_av_tr(M)) / (objSIH.outDISIdro.T_f_av_pr(M) - objRamificazione_H.outDISIdro_DETT_2013.T_r_av_tr(M))

                                    txwLog.Append("T_av_sc_monte:") : txwLog.AppendLine(objRamificazione_H.outDISIdro_DETT_2013.T_av_sc_monte(M))
                                    txwLog.Append("M_av_sc_monte:") : txwLog.AppendLine(objRamificazione_H.outDISIdro_DETT_2013.M_av_sc_monte(M))

                                End If
                            Next
                        End If

                    Next
                Next


            End If


        Next

        ' The log is passed on once at the end, even if no branch had a valve.
        swrScriviTXT("H_Distribuzione_Idronica_SecondariaConValvola_Temperature_a_monte", txwLog.ToString)
        txwLog.Clear() : txwLog = Nothing
    End Sub

#End Region

End Class
