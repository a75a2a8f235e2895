' Works out the monthly tertiary hydronic heating distribution for each hydronic system that has
' the detailed-distribution flag set, at each heated zone and each active branch. The first
' routine turns each branch pipe's air temperature, transmittance, length and heating time into
' heat losses and recoverable losses. It then works out auxiliary pump energy from a load factor,
' and the branch inlet demand. It adds each result into three running totals: branch, zone and
' system. The second routine sets each branch's average flow and return temperatures and its mass
' flow from the values on its emission terminals, and copies them upstream when the branch has no
' valve. Both routines work only on heated months, write one text log each through swrScriviTXT,
' and add to their totals with +=, so a second run without clearing those totals would double
' them.
Option Strict Off
Option Explicit On
Imports TERMOLOG.LogicalTool
Imports TERMOLOG.Archivi

Imports System.Math
Imports WW


Partial Public Class cl11300_2017
    Inherits cl11300


#Region "Distribuzione idronica"
    ''' <summary>
    ''' Runs three passes per branch: pipe losses, auxiliary energy and inlet demand. A last pass
    ''' then copies each system's summed tertiary inlet demand into its Qd_in.
    ''' </summary>
    Private Sub Epix8_H_Distribuzione_Idronica_Terziaria()
        ' If a statement raises an error, for example reading the name of a terminal that could
        ' not be found, that statement is skipped and the loop goes on with the next one.
        On Error Resume Next

        AggiornaStato(My.Resources.Resources.Calcolo_perdite_e_recuperi_dis4)

        Dim TextLOG_Perdite_Recuperi As New Text.StringBuilder
        Dim TextLOG_Consumi_Elettrici As New Text.StringBuilder
        Dim TextLOG_Fabbisogno_Ingresso_Sistema As New Text.StringBuilder

        Dim collTubiRamificazioni As Archivi.clCollezioneTubazioni
        Dim collTubiRamificazioniEmissione As Archivi.clCollezioneTubazioni
        Dim Terminale As Archivi.cl_Ramificazione_TerminaleEmissione


        For Each SI As Archivi.cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)

            If Not SI.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then Continue For

            For Each ZonaRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

                ' The branches are the active ones for the current plant state, filtered to this
                ' system's GUID.
                For Each Ramificazione As Archivi.cl_Ramificazione_H In ZonaRiscaldata.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H).PerSI(SI.GUID)

                    'ramificazioni
                    collTubiRamificazioni = Edificio.Get_Tubazioni_ACQUA_Terziario_di_ZR_TutteLeRam(0, ZonaRiscaldata.Id)

                    ' This zone-wide pipe list, fetched with index 0 for every branch, only acts
                    ' as a gate. If the zone has no tertiary water pipes, the loss section is
                    ' skipped and the branch's loss totals get nothing from it.
                    If Not collTubiRamificazioni Is Nothing AndAlso collTubiRamificazioni.Count > 0 Then

                        TextLOG_Perdite_Recuperi.AppendLine("Sistema impiantistico: " & SI.Nome & "Zona riscaldata: " & ZonaRiscaldata.Descrizione & " - Ramificazione: " & Ramificazione.Nome)

                        ' These are only the pipes that belong to this branch, and only they add
                        ' to the losses below.
                        collTubiRamificazioniEmissione = Edificio.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(0, ZonaRiscaldata.Id, Ramificazione.GUID)
                        For Each tub As Archivi.clTubazione In collTubiRamificazioniEmissione

                            'emissione
                            TextLOG_Perdite_Recuperi.AppendLine("TUBO: " & tub.Descrizione & " - disposizione: " & Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(tub.Disposizione_2013) & " - L: " & tub.Lunghezza)

                            'Temperatura aria
                            Terminale = Ramificazione.coll_TerminaliEmissione.FindBy_GUID(tub.GUID_TerminaleEmissione_tr_2013)
                            ' Each pipe is linked to one emission terminal through its tertiary
                            ' terminal GUID. That terminal's temperatures set the water
                            ' temperature in the pipe.
                            TextLOG_Perdite_Recuperi.Append("Terminale emissione: ") : TextLOG_Perdite_Recuperi.AppendLine(Terminale.Nome)

                            ' Month indexes run from 0 to 11, while MonthName expects 1 to 12.
                            ' That is why the log uses i + 1.
                            For i As Integer = 0 To 11 Step 1
                                If progettoCorrente.MeseRiscaldato(i) Then

                                    TextLOG_Perdite_Recuperi.Append("Mese:") : TextLOG_Perdite_Recuperi.AppendLine(MonthName(i + 1))

                                    ' The pipe temperature is the mean of the terminal's average
                                    ' flow and return temperatures. For example, 70 and 50 give
                                    ' 60.
                                    tub.OUT.T_InAria(i) = (Terminale.outEMI_H.T_emt_f_av(i) + Terminale.outEMI_H.T_emt_r_av(i)) / 2.0!
                                    TextLOG_Perdite_Recuperi.Append("Temperatura tubo in aria: ") : TextLOG_Perdite_Recuperi.AppendLine(tub.OUT.T_InAria(i))
                                    TextLOG_Perdite_Recuperi.AppendLine(String.Empty)

                                End If
                            Next

                            'Valido per media annua
                            TextLOG_Perdite_Recuperi.AppendLine(Epix5_Calcola_TuboAcqua_Ta_Krh_U(tub, clDati.E_SINGOLO_SERVIZIO.H, False))
                            ' The loss uses LunghezzaFinale, U and Ta from the pipe's OUT, read
                            ' after the call above has appended its text to the log.
                            For i As Integer = 0 To 11 Step 1
                                If progettoCorrente.MeseRiscaldato(i) Then

                                    TextLOG_Perdite_Recuperi.Append("Mese:") : TextLOG_Perdite_Recuperi.AppendLine(MonthName(i + 1))

                                    ' Loss = final length × U × (pipe temperature − surrounding
                                    ' temperature) × heating time for the month. For example, 10 ×
                                    ' 0.5 × (60 − 20) × 720 = 144000.
                                    tub.OUT.Ql_d(i) = tub.OUT.LunghezzaFinale * tub.OUT.U(i) * (tub.OUT.T_InAria(i) - tub.OUT.Ta(i)) * SI.outDURATA.Durata_RISCALDAMENTO(i)
                                    TextLOG_Perdite_Recuperi.Append("Ql d: ") : TextLOG_Perdite_Recuperi.AppendLine(tub.OUT.Ql_d(i))

                                    ' The same pipe loss is added to the branch, the zone and the
                                    ' system. Each level therefore holds the sum of everything
                                    ' below it.
                                    Ramificazione.outDISIdro_DETT_2013.Ql_d_tr(i) += tub.OUT.Ql_d(i)
                                    ZonaRiscaldata.outDISIdro_H_2013.Ql_d_tr(i) += tub.OUT.Ql_d(i)
                                    SI.outDISIdro.Ql_d_tr(i) += tub.OUT.Ql_d(i)

                                    ' The recoverable part is scaled by both the pipe's Krh and
                                    ' the branch's Krh. For example, 144000 × 0.8 × 1 = 115200.
                                    tub.OUT.Qlrh_d(i) = tub.OUT.Ql_d(i) * tub.OUT.Krh * Ramificazione.Krh
                                    TextLOG_Perdite_Recuperi.Append("Krh ramificazione: ") : TextLOG_Perdite_Recuperi.AppendLine(Ramificazione.Krh)
                                    TextLOG_Perdite_Recuperi.Append("Qlrh d: ") : TextLOG_Perdite_Recuperi.AppendLine(tub.OUT.Qlrh_d(i))

                                    Ramificazione.outDISIdro_DETT_2013.Qlrh_d_tr(i) += tub.OUT.Qlrh_d(i)
                                    ZonaRiscaldata.outDISIdro_H_2013.Qlrh_d_tr(i) += tub.OUT.Qlrh_d(i)
                                    SI.outDISIdro.Qlrh_d_tr(i) += tub.OUT.Qlrh_d(i)

                                End If
                            Next

                        Next

                        TextLOG_Perdite_Recuperi.AppendLine(String.Empty)
                    End If


                    ' This part runs for every branch, whether or not the loss section above found
                    ' any pipes.
                    TextLOG_Consumi_Elettrici.AppendLine("Sistema impiantistico: " & SI.Nome & "Zona riscaldata: " & ZonaRiscaldata.Descrizione & " - Ramificazione: " & Ramificazione.Nome)
                    TextLOG_Fabbisogno_Ingresso_Sistema.AppendLine("Sistema impiantistico: " & SI.Nome & "Zona riscaldata: " & ZonaRiscaldata.Descrizione & " - Ramificazione: " & Ramificazione.Nome)

                    ' j is a Short, so MonthName(j + 1) and the arrays are indexed with a Short
                    ' value.
                    For j As Short = 0 To 11 '12 Ok

                        If progettoCorrente.MeseRiscaldato(j) Then

                            TextLOG_Consumi_Elettrici.Append("Mese: ") : TextLOG_Consumi_Elettrici.AppendLine(MonthName(j + 1))

                            ' The load factor is the branch's heat demand divided by the heating
                            ' time and by the emission power. For example, 3600 / 720 / 10 = 0.5.
                            ' When the emission power is zero, the factor is set to 1 so that
                            ' nothing is divided by zero.
                            If Ramificazione.PotenzaEmissione(Edificio, progettoCorrente, True) = 0.0# Then
                                TextLOG_Consumi_Elettrici.AppendLine("N.B. potenza di emissione della ramificazione = 0")
                                Ramificazione.outDISIdro_DETT_2013.FC_aux_d_tr(j) = 1.0!
                            Else
                                Ramificazione.outDISIdro_DETT_2013.FC_aux_d_tr(j) = CSng(Ramificazione.outFABB_EFF_H_2013.Qhr(j) / ZonaRiscaldata.outDURATE_2013.Durata_RISCALDAMENTO(j) / Ramificazione.PotenzaEmissione(Edificio, progettoCorrente, True))
                            End If

                            ' The cap comes before the NaN/infinity check. So a zero heating time
                            ' with positive demand gives +Infinity, which is capped to 1 here.
                            ' Only NaN (0/0) and −Infinity fall through to 0 on the next line.
                            If Ramificazione.outDISIdro_DETT_2013.FC_aux_d_tr(j) > 1.0! Then Ramificazione.outDISIdro_DETT_2013.FC_aux_d_tr(j) = 1.0!
                            If Single.IsNaN(Ramificazione.outDISIdro_DETT_2013.FC_aux_d_tr(j)) OrElse Single.IsInfinity(Ramificazione.outDISIdro_DETT_2013.FC_aux_d_tr(j)) Then Ramificazione.outDISIdro_DETT_2013.FC_aux_d_tr(j) = 0.0!
                            TextLOG_Consumi_Elettrici.Append("FC_aux_d_tr: ") : TextLOG_Consumi_Elettrici.AppendLine(Ramificazione.outDISIdro_DETT_2013.FC_aux_d_tr(j))

                            ' A constant-speed pump runs at full factor. A variable-speed pump
                            ' follows the load factor. Any other speed type leaves FV_tr as it
                            ' already was.
                            Select Case Ramificazione.cmbTipoVelocita_tr
                                Case E_TipoVelocita.VelocitaCostante
                                    Ramificazione.outDISIdro_DETT_2013.FV_tr(j) = 1.0!
                                Case E_TipoVelocita.VelocitaVariabile
                                    Ramificazione.outDISIdro_DETT_2013.FV_tr(j) = Ramificazione.outDISIdro_DETT_2013.FC_aux_d_tr(j)
                            End Select
                            TextLOG_Consumi_Elettrici.Append("FV_tr: ") : TextLOG_Consumi_Elettrici.AppendLine(Ramificazione.outDISIdro_DETT_2013.FV_tr(j))

                            ' Auxiliary energy = auxiliary power × speed factor × heating time.
                            ' For example, 50 × 0.5 × 720 = 18000.
                            Ramificazione.outDISIdro_DETT_2013.Qaux_d_tr(j) = CSng(Ramificazione.PotenzeAusiliariSistemaDistribuzione_tr * Ramificazione.outDISIdro_DETT_2013.FV_tr(j) * ZonaRiscaldata.outDURATE_2013.Durata_RISCALDAMENTO(j))
                            TextLOG_Consumi_Elettrici.Append("Qaux_d_tr: ") : TextLOG_Consumi_Elettrici.AppendLine(Ramificazione.outDISIdro_DETT_2013.Qaux_d_tr(j))

                            ' Auxiliary energy is added only at zone and system level. The branch
                            ' holds just its own value.
                            ZonaRiscaldata.outDISIdro_H_2013.Qaux_d_tr(j) += Ramificazione.outDISIdro_DETT_2013.Qaux_d_tr(j)
                            SI.outDISIdro.Qaux_d_tr(j) += Ramificazione.outDISIdro_DETT_2013.Qaux_d_tr(j)

                            ' All of the auxiliary energy is treated as recoverable, so
                            ' Qaux_lrh_d_tr equals Qaux_d_tr.
                            Ramificazione.outDISIdro_DETT_2013.Qaux_lrh_d_tr(j) = Ramificazione.outDISIdro_DETT_2013.Qaux_d_tr(j)
                            TextLOG_Consumi_Elettrici.Append("Qaux_lrh_d_tr: ") : TextLOG_Consumi_Elettrici.AppendLine(Ramificazione.outDISIdro_DETT_2013.Qaux_lrh_d_tr(j))

                            ZonaRiscaldata.outDISIdro_H_2013.Qaux_lrh_d_tr(j) += Ramificazione.outDISIdro_DETT_2013.Qaux_lrh_d_tr(j)
                            SI.outDISIdro.Qaux_lrh_d_tr(j) += Ramificazione.outDISIdro_DETT_2013.Qaux_lrh_d_tr(j)

                            TextLOG_Consumi_Elettrici.AppendLine(String.Empty)

                            TextLOG_Fabbisogno_Ingresso_Sistema.Append("Mese: ") : TextLOG_Fabbisogno_Ingresso_Sistema.AppendLine(MonthName(j + 1))
                            ' Inlet demand = heat demand + losses − recovered losses − recovered
                            ' auxiliary energy. For example, 1000 + 200 − 150 − 30 = 1020. The
                            ' loss terms here are the branch totals that the pipe loop above has
                            ' just filled.
                            Ramificazione.outDISIdro_DETT_2013.Qd_in_tr(j) = Ramificazione.outFABB_EFF_H_2013.Qhr(j) + Ramificazione.outDISIdro_DETT_2013.Ql_d_tr(j) - Ramificazione.outDISIdro_DETT_2013.Qlrh_d_tr(j) - Ramificazione.outDISIdro_DETT_2013.Qaux_lrh_d_tr(j)
                            TextLOG_Fabbisogno_Ingresso_Sistema.Append("Qd_in_tr: ") : TextLOG_Fabbisogno_Ingresso_Sistema.AppendLine(Ramificazione.outDISIdro_DETT_2013.Qd_in_tr(j))
                            ' The zone and system inlet demands are sums of the branch values,
                            ' just like the losses.
                            ZonaRiscaldata.outDISIdro_H_2013.Qd_in_tr(j) += Ramificazione.outDISIdro_DETT_2013.Qd_in_tr(j)
                            SI.outDISIdro.Qd_in_tr(j) += Ramificazione.outDISIdro_DETT_2013.Qd_in_tr(j)


                            TextLOG_Fabbisogno_Ingresso_Sistema.AppendLine(String.Empty)

                        End If

                    Next

                    TextLOG_Consumi_Elettrici.AppendLine(String.Empty)
                    TextLOG_Fabbisogno_Ingresso_Sistema.AppendLine(String.Empty)


                Next
            Next

            TextLOG_Perdite_Recuperi.AppendLine(String.Empty)
            TextLOG_Consumi_Elettrici.AppendLine(String.Empty)
            TextLOG_Fabbisogno_Ingresso_Sistema.AppendLine(String.Empty)


        Next


        collTubiRamificazioni = Nothing
        collTubiRamificazioniEmissione = Nothing
        Terminale = Nothing

        ' This pass runs after every branch of every zone has been added in. Qd_in therefore sees
        ' the complete tertiary total for the system.
        For Each SI As Archivi.cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)

            If Not SI.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then Continue For

            TextLOG_Fabbisogno_Ingresso_Sistema.Append("Sistema impiantistico: ") : TextLOG_Fabbisogno_Ingresso_Sistema.AppendLine(SI.Nome)

            For i As Integer = 0 To 11 Step 1
                If progettoCorrente.MeseRiscaldato(i) Then

                    TextLOG_Fabbisogno_Ingresso_Sistema.Append("Mese: ") : TextLOG_Fabbisogno_Ingresso_Sistema.AppendLine(MonthName(i + 1))

                    ' For these systems the inlet demand is the tertiary sum alone. Nothing else
                    ' is added at this point.
                    SI.outDISIdro.Qd_in(i) = SI.outDISIdro.Qd_in_tr(i)
                    TextLOG_Fabbisogno_Ingresso_Sistema.Append("Qd_in = Qd_in_tr: ") : TextLOG_Fabbisogno_Ingresso_Sistema.AppendLine(SI.outDISIdro.Qd_in(i))
                    TextLOG_Fabbisogno_Ingresso_Sistema.AppendLine(String.Empty)

                End If
            Next

            TextLOG_Fabbisogno_Ingresso_Sistema.AppendLine(String.Empty)
        Next


        ' Each log is written under its own name. The builder is then cleared and released.
        swrScriviTXT("H_Distribuzione_Idronica_Terziaria_Perdite_e_Recuperi", TextLOG_Perdite_Recuperi.ToString) : TextLOG_Perdite_Recuperi.Clear() : TextLOG_Perdite_Recuperi = Nothing
        swrScriviTXT("H_Distribuzione_Idronica_Terziaria_Consumi_Elettrici", TextLOG_Consumi_Elettrici.ToString) : TextLOG_Consumi_Elettrici.Clear() : TextLOG_Consumi_Elettrici = Nothing
        swrScriviTXT("H_Distribuzione_Idronica_Terziaria_Fabbisogno_Ingresso_Sistema", TextLOG_Fabbisogno_Ingresso_Sistema.ToString) : TextLOG_Fabbisogno_Ingresso_Sistema.Clear() : TextLOG_Fabbisogno_Ingresso_Sistema = Nothing

    End Sub

    ''' <summary>
    ''' Sets, for each branch and heated month, the average flow and return temperatures and the
    ''' mass flow from its emission terminals. It also sets the values just downstream of the sc
    ''' point and, when there is no valve, just upstream of it.
    ''' </summary>
    Private Sub Epix5_H_Distribuzione_Idronica_SecondariaSenzaValvola_Temperature_e_Portate()
        On Error Resume Next

        AggiornaStato(My.Resources.Resources.Calcolo_temperature_e_portate_0)

        Dim TextLOG As New System.Text.StringBuilder

        ' These three running sums are reset at the start of each month, so one month's terminals
        ' never carry into the next.
        Dim SommaT_emt_r_av_per_Fi_em_av, SommaFi_em_av, SommaM_emt_av As Double


        For Each SI As Archivi.cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)

            If Not SI.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then Continue For


            For Each ZonaRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                ' The branches are chosen with the SI-specific getter. It is given the system GUID
                ' and the plant state together.
                For Each Ramificazione As Archivi.cl_Ramificazione_H In ZonaRiscaldata.Get_Ramificazioni_H_Attive_Di_Un_SI_H(SI.GUID, StatoIMPIANTO_H)

                    TextLOG.AppendLine("Sistema impiantistico: " & SI.Nome & "Zona riscaldata: " & ZonaRiscaldata.Descrizione & " - Ramificazione: " & Ramificazione.Nome)
                    For i As Integer = 0 To 11 Step 1
                        If progettoCorrente.MeseRiscaldato(i) Then


                            TextLOG.Append("Mese:") : TextLOG.AppendLine(MonthName(i + 1))

                            SommaT_emt_r_av_per_Fi_em_av = 0.0#
                            SommaFi_em_av = 0.0#
                            SommaM_emt_av = 0.0#

                            For Each term As Archivi.cl_Ramificazione_TerminaleEmissione In Ramificazione.coll_TerminaliEmissione
                                ' The flow temperature is the highest terminal flow temperature.
                                ' The comparison starts from the value already stored in
                                ' T_f_av_tr, because the array is not reset here.
                                If term.outEMI_H.T_emt_f_av(i) > Ramificazione.outDISIdro_DETT_2013.T_f_av_tr(i) Then Ramificazione.outDISIdro_DETT_2013.T_f_av_tr(i) = term.outEMI_H.T_emt_f_av(i)
                                ' The return temperature is weighted by each terminal's emitted
                                ' power. For example, terminals (45, 2) and (55, 3) give (90 +
                                ' 165) / 5 = 51.
                                SommaT_emt_r_av_per_Fi_em_av += term.outEMI_H.T_emt_r_av(i) * term.outEMI_H.Fi_em_av(i)
                                SommaFi_em_av += term.outEMI_H.Fi_em_av(i)
                                SommaM_emt_av += term.outEMI_H.M_emt_av(i)
                            Next

                            TextLOG.Append("Somma T_emt_r_av_per_Fi_em_av dei terminali emissione:") : TextLOG.AppendLine(SommaT_emt_r_av_per_Fi_em_av)
                            TextLOG.Append("Somma Fi_em_av dei terminali emissione:") : TextLOG.AppendLine(SommaFi_em_av)
                            TextLOG.Append("Somma M_emt_av dei terminali emissione:") : TextLOG.AppendLine(SommaM_emt_av)
                            TextLOG.AppendLine(String.Empty)

                            ' With no emitted power the weighted mean is undefined, so the return
                            ' temperature is set to 0 instead.
                            If SommaFi_em_av = 0.0# Then
                                Ramificazione.outDISIdro_DETT_2013.T_r_av_tr(i) = 0.0!
                            Else
                                Ramificazione.outDISIdro_DETT_2013.T_r_av_tr(i) = CSng(SommaT_emt_r_av_per_Fi_em_av / SommaFi_em_av)
                            End If
                            TextLOG.Append("T_f_av_tr:") : TextLOG.AppendLine(Ramificazione.outDISIdro_DETT_2013.T_f_av_tr(i))
                            TextLOG.Append("T_r_av_tr:") : TextLOG.AppendLine(Ramificazione.outDISIdro_DETT_2013.T_r_av_tr(i))


                            ' The average temperature is the plain mean of flow and return. For
                            ' example, 70 and 51 give 60.5.
                            Ramificazione.outDISIdro_DETT_2013.T_av_tr(i) = (Ramificazione.outDISIdro_DETT_2013.T_f_av_tr(i) + Ramificazione.outDISIdro_DETT_2013.T_r_av_tr(i)) / 2.0!
                            TextLOG.Append("T_av_tr:") : TextLOG.AppendLine(Ramificazione.outDISIdro_DETT_2013.T_av_tr(i))


                            ' Terminals in parallel share the flow, so their flows are added.
                            ' Otherwise the first terminal's flow is used. A branch with no
                            ' terminals keeps its previous M_av_tr.
                            If Ramificazione.boolTerminaliEmissione_InParallelo Then
                                Ramificazione.outDISIdro_DETT_2013.M_av_tr(i) = CSng(SommaM_emt_av)
                            Else
                                If Ramificazione.coll_TerminaliEmissione.Count > 0 Then
                                    Ramificazione.outDISIdro_DETT_2013.M_av_tr(i) = Ramificazione.coll_TerminaliEmissione.Item(0).outEMI_H.M_emt_av(i)
                                End If
                            End If
                            TextLOG.Append("M_av_tr:") : TextLOG.AppendLine(Ramificazione.outDISIdro_DETT_2013.M_av_tr(i))

                            ' Just downstream of the sc point, the temperature and flow are the
                            ' same as the branch's tertiary values.
                            Ramificazione.outDISIdro_DETT_2013.T_av_sc_valle(i) = (Ramificazione.outDISIdro_DETT_2013.T_f_av_tr(i) + Ramificazione.outDISIdro_DETT_2013.T_r_av_tr(i)) / 2.0!
                            Ramificazione.outDISIdro_DETT_2013.M_av_sc_valle(i) = Ramificazione.outDISIdro_DETT_2013.M_av_tr(i)
                            TextLOG.Append("T_av_sc_valle:") : TextLOG.AppendLine(Ramificazione.outDISIdro_DETT_2013.T_av_sc_valle(i))
                            TextLOG.Append("M_av_sc_valle:") : TextLOG.AppendLine(Ramificazione.outDISIdro_DETT_2013.M_av_sc_valle(i))

                            ' Without a valve, the values upstream of the sc point equal those
                            ' downstream. With a valve, the upstream values are not set here.
                            If Not Ramificazione.boolPresenteValvola_sc Then
                                Ramificazione.outDISIdro_DETT_2013.T_av_sc_monte(i) = Ramificazione.outDISIdro_DETT_2013.T_av_sc_valle(i)
                                Ramificazione.outDISIdro_DETT_2013.M_av_sc_monte(i) = Ramificazione.outDISIdro_DETT_2013.M_av_sc_valle(i)
                                TextLOG.Append("T_av_sc_monte:") : TextLOG.AppendLine(Ramificazione.outDISIdro_DETT_2013.T_av_sc_monte(i))
                                TextLOG.Append("M_av_sc_monte:") : TextLOG.AppendLine(Ramificazione.outDISIdro_DETT_2013.M_av_sc_monte(i))
                            End If

                        End If
                    Next

                Next
            Next

        Next

        ' All systems, zones and branches go into one log, which is then cleared and released.
        swrScriviTXT("H_Distribuzione_Idronica_SecondariaSenzaValvola_Temperature_e_Portate", TextLOG.ToString) : TextLOG.Clear() : TextLOG = Nothing

    End Sub

#End Region

End Class
