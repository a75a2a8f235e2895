' Works out the detailed secondary hydronic distribution for heating, for each hydronic system
' flagged detailed. For each heated zone and active branch it computes pipe air temperatures, pipe
' losses and recovered losses, then auxiliary electric use and the branch input need Qd_in_sc.
' Every monthly result is summed upward from pipe to branch, zone and system, so these totals
' build on whatever the target arrays held at the start. A last pass copies each system's summed
' Qd_in_sc into Qd_in, and Epix5_H_Distribuzione_Idronica_Uscita reads the system Qd_in_sc written
' here. Three reports are built side by side and written at the end.
Imports Termolog.Archivi
Imports System.Text
Imports Termolog.Archivi.Edificio

Partial Public Class cl11300_2017
    Inherits cl11300
#Region "Epix 8"


    Private Sub Epix8_H_Distribuzione_Idronica_Secondaria()
        ' With On Error Resume Next a failing statement is skipped and the next one runs, so a
        ' failed calculation leaves the old value in place while the sums and reports continue.
        On Error Resume Next

        AggiornaStato(My.Resources.Resources.Calcolo_perdite_e_recuperi_dis2)

        ' There are three separate report buffers: pipe losses and recoveries, electric
        ' auxiliaries, and input need. Each is written under its own name at the end.
        Dim sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi As New StringBuilder
        Dim sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici As New StringBuilder
        Dim sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema As New StringBuilder

        Dim clTubazioniSecondarioDiRam_DETT As clCollezioneTubazioni
        Dim clTubazioniSecondarioDiZR_TutteRam_DETT As clCollezioneTubazioni

        For Each oSistemaImpiantistico As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.IDRONICO)

            ' Only systems with detailed distribution are handled here; tabular ones go through
            ' Epix8_H_Distribuzione_Idronica_Tabellare.
            If Not oSistemaImpiantistico.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then Continue For

            For Each ZoneRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

                For Each ramificazione As cl_Ramificazione_H In ZoneRiscaldata.Get_Ramificazioni_H_Attive_Di_Un_SI_H(oSistemaImpiantistico.GUID, StatoIMPIANTO_H)

                    ' The zone-wide pipe list depends only on the zone, not on the branch. It
                    ' serves as a check that the zone has any secondary water pipes. If it has
                    ' none, the whole loss block is skipped, while the electric and input steps
                    ' below still run for the branch.
                    clTubazioniSecondarioDiZR_TutteRam_DETT = Edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_TutteLeRam(ClGlobal.E_SERVIZIO.H, ZoneRiscaldata.Id)

                    If clTubazioniSecondarioDiZR_TutteRam_DETT IsNot Nothing AndAlso clTubazioniSecondarioDiZR_TutteRam_DETT.Count > 0 Then
                        sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.AppendLine("Sistema impiantistico: " & oSistemaImpiantistico.Nome & "Zona riscaldata: " & ZoneRiscaldata.Descrizione & " - Ramificazione: " & ramificazione.Nome)

                        ' Only pipes tied to this branch's GUID enter its own losses.
                        clTubazioniSecondarioDiRam_DETT = Edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(ClGlobal.E_SERVIZIO.H, ZoneRiscaldata.Id, ramificazione.GUID)
                        For Each tubazione In clTubazioniSecondarioDiRam_DETT

                            sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.AppendLine("TUBO: " & tubazione.Descrizione & " - disposizione: " & clTubazione.E_Disposizione_2013_DaEnum_aString(tubazione.Disposizione_2013) & " - L: " & tubazione.Lunghezza)

                            'TEMPERATURA IN ARIA -------------------------------------------------------------------------

                            For index = 0 To 11
                                If progettoCorrente.MeseRiscaldato(index) Then

                                    sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.Append("Mese:")
                                    sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.AppendLine(MonthName(index + 1, False))

                                    ' Pipes upstream of the branch valve see the upstream mean
                                    ' temperature T_av_sc_monte. Pipes downstream, and every pipe
                                    ' of a branch without a valve, see T_av_sc_valle.
                                    If ramificazione.boolPresenteValvola_sc Then
                                        If tubazione.boolAMonteValvola_sc_2013 Then
                                            tubazione.OUT.T_InAria(index) = ramificazione.outDISIdro_DETT_2013.T_av_sc_monte(index)
                                        Else
                                            tubazione.OUT.T_InAria(index) = ramificazione.outDISIdro_DETT_2013.T_av_sc_valle(index)
                                        End If
                                    Else
                                        tubazione.OUT.T_InAria(index) = ramificazione.outDISIdro_DETT_2013.T_av_sc_valle(index)
                                    End If

                                    sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.Append("Temperatura tubo in aria: ")
                                    sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.AppendLine(tubazione.OUT.T_InAria(index))
                                    sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.AppendLine(String.Empty)

                                End If
                            Next
                            '-------------------------------------------------------------------------------------------------------

                            'calcolo Ta Krh e U

                            '_______________________________________________________________________________________________________________________
                            sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.AppendLine(Epix5_Calcola_TuboAcqua_Ta_Krh_U(tubazione, clDati.E_SINGOLO_SERVIZIO.H, False))
                            '___________________________________________________________________________________________________________________________

                            ' CALCOLO Qld e Qlrhd

                            For index = 0 To 11

                                ' This loop reads the pipe's Ta, U, Krh and LunghezzaFinale after
                                ' the Ta/Krh/U call above, whose text goes into the report. It
                                ' reads T_InAria as set by the first month loop.
                                If progettoCorrente.MeseRiscaldato(index) Then

                                    sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.Append("Mese:")
                                    sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.AppendLine(MonthName(index + 1, False))

                                    '********* OBBLIGATORIO   ******************************************************************

                                    tubazione.OUT.Ql_d(index) = tubazione.OUT.LunghezzaFinale * tubazione.OUT.U(index) * (tubazione.OUT.T_InAria(index) - tubazione.OUT.Ta(index)) * oSistemaImpiantistico.outDURATA.Durata_RISCALDAMENTO(index)
                                    ' Ql_d above is the final length times U times the
                                    ' pipe-to-ambient temperature difference times the system's
                                    ' heating duration. For example, 10 m, U 0.3, 50 against 20
                                    ' and 300 give 10 × 0.3 × 30 × 300 = 27000. A pipe colder than
                                    ' its ambient gives a negative value.
                                    sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.Append("Ql d: ")
                                    sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.AppendLine(tubazione.OUT.Ql_d(index))

                                    ' Each pipe loss is added at three levels, branch, zone and
                                    ' system, so every level holds the sum of the pipes beneath
                                    ' it.
                                    ramificazione.outDISIdro_DETT_2013.Ql_d_sc(index) += tubazione.OUT.Ql_d(index)

                                    ZoneRiscaldata.outDISIdro_H_2013.Ql_d_sc(index) += tubazione.OUT.Ql_d(index)

                                    oSistemaImpiantistico.outDISIdro.Ql_d_sc(index) += tubazione.OUT.Ql_d(index)

                                    '********* OBBLIGATORIO   ******************************************************************


                                    '********* OBBLIGATORIO  ******************************************************************

                                    tubazione.OUT.Qlrh_d(index) = tubazione.OUT.Ql_d(index) * tubazione.OUT.Krh * ramificazione.Krh

                                    ' The recovered share above scales the loss by both the pipe's
                                    ' Krh and the branch's Krh: 27000 × 0.8 × 0.5 = 10800.
                                    sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.Append("Krh ramificazione: ")
                                    sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.AppendLine(ramificazione.Krh)
                                    sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.Append("Qlrh d: ")
                                    sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.AppendLine(tubazione.OUT.Qlrh_d(index))

                                    ' Recovered losses are summed at the same three levels as the
                                    ' losses.
                                    ramificazione.outDISIdro_DETT_2013.Qlrh_d_sc(index) += tubazione.OUT.Qlrh_d(index)

                                    ZoneRiscaldata.outDISIdro_H_2013.Qlrh_d_sc(index) += tubazione.OUT.Qlrh_d(index)

                                    oSistemaImpiantistico.outDISIdro.Qlrh_d_sc(index) += tubazione.OUT.Qlrh_d(index)

                                    '********* OBBLIGATORIO  ******************************************************************

                                End If

                            Next

                        Next

                        sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.AppendLine(String.Empty)

                    End If

                    ' The electric and input-need steps run for every active branch, even one
                    ' whose zone has no secondary pipes. In that case the branch's summed losses
                    ' stay at whatever they held.
                    sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.AppendLine("Sistema impiantistico: " & oSistemaImpiantistico.Nome & "Zona riscaldata: " & ZoneRiscaldata.Descrizione & " - Ramificazione: " & ramificazione.Nome)
                    sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.AppendLine("Sistema impiantistico: " & oSistemaImpiantistico.Nome & "Zona riscaldata: " & ZoneRiscaldata.Descrizione & " - Ramificazione: " & ramificazione.Nome)

                    For index = 0 To 11

                        If progettoCorrente.MeseRiscaldato(index) Then

                            '----------------------- CONSUMI ELETTRICI -----------------------
                            sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.Append("Mese: ")
                            sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.AppendLine(MonthName(index + 1, False))

                            ' A branch with zero emission power gets a load factor of 1, so the
                            ' division by that power is never made.
                            If ramificazione.PotenzaEmissione(Edificio, progettoCorrente, True) = 0 Then
                                sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.AppendLine("N.B. potenza di emissione della ramificazione = 0")
                                ramificazione.outDISIdro_DETT_2013.FC_aux_d_sc(index) = 1
                            Else
                                ' The load factor is the branch transmission input divided by the
                                ' zone heating duration and then by the emission power: 600 / 300
                                ' / 4 = 0.5.
                                ramificazione.outDISIdro_DETT_2013.FC_aux_d_sc(index) = ramificazione.outDISIdro_DETT_2013.Qd_in_tr(index) / ZoneRiscaldata.outDURATE_2013.Durata_RISCALDAMENTO(index) / ramificazione.PotenzaEmissione(Edificio, progettoCorrente, True)
                            End If

                            ' Values above 1 are capped: 1200 / 300 / 2 = 2 becomes 1. A zero
                            ' duration with a positive input gives positive infinity, which this
                            ' cap already turns into 1.
                            If ramificazione.outDISIdro_DETT_2013.FC_aux_d_sc(index) > 1 Then
                                ramificazione.outDISIdro_DETT_2013.FC_aux_d_sc(index) = 1
                            End If
                            ' Any value still not finite, such as NaN from 0 / 0 or negative
                            ' infinity, becomes 0.
                            If Single.IsNaN(ramificazione.outDISIdro_DETT_2013.FC_aux_d_sc(index)) OrElse Single.IsInfinity(ramificazione.outDISIdro_DETT_2013.FC_aux_d_sc(index)) Then ramificazione.outDISIdro_DETT_2013.FC_aux_d_sc(index) = 0

                            sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.Append("FC_aux_d_sc: ")
                            sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.AppendLine(ramificazione.outDISIdro_DETT_2013.FC_aux_d_sc(index))

                            ' Speed type 0 runs the auxiliaries at a full factor of 1, and type 1
                            ' follows the load factor. Any other value leaves FV_sc as it was.
                            Select Case ramificazione.cmbTipoVelocita_tr
                                Case 0
                                    ramificazione.outDISIdro_DETT_2013.FV_sc(index) = 1
                                Case 1
                                    ramificazione.outDISIdro_DETT_2013.FV_sc(index) = ramificazione.outDISIdro_DETT_2013.FC_aux_d_sc(index)
                            End Select

                            sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.Append("FV_sc: ")
                            sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.AppendLine(ramificazione.outDISIdro_DETT_2013.FV_sc(index))

                            ' Auxiliary energy is the installed auxiliary power times FV_sc times
                            ' the zone heating duration: 50 × 0.5 × 300 = 7500.
                            ramificazione.outDISIdro_DETT_2013.Qaux_d_sc(index) = ramificazione.PotenzeAusiliariSistemaDistribuzione_sc * ramificazione.outDISIdro_DETT_2013.FV_sc(index) * ZoneRiscaldata.outDURATE_2013.Durata_RISCALDAMENTO(index)

                            sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.Append("Qaux_d_sc: ")
                            sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.AppendLine(ramificazione.outDISIdro_DETT_2013.Qaux_d_sc(index))

                            ZoneRiscaldata.outDISIdro_H_2013.Qaux_d_sc(index) += ramificazione.outDISIdro_DETT_2013.Qaux_d_sc(index)
                            oSistemaImpiantistico.outDISIdro.Qaux_d_sc(index) += ramificazione.outDISIdro_DETT_2013.Qaux_d_sc(index)

                            ' Auxiliary energy counts as recoverable only when the pump sits in a
                            ' heated room. Otherwise Qaux_lrh_d_sc keeps its earlier value, and
                            ' that value is still summed into the zone and system below.
                            If ramificazione.boolPompaInAmbienteRiscaldato_sc Then ramificazione.outDISIdro_DETT_2013.Qaux_lrh_d_sc(index) = ramificazione.outDISIdro_DETT_2013.Qaux_d_sc(index)

                            sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.Append("Qaux_lrh_d_sc: ")
                            sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.AppendLine(ramificazione.outDISIdro_DETT_2013.Qaux_lrh_d_sc(index))

                            ZoneRiscaldata.outDISIdro_H_2013.Qaux_lrh_d_sc(index) += ramificazione.outDISIdro_DETT_2013.Qaux_lrh_d_sc(index)
                            oSistemaImpiantistico.outDISIdro.Qaux_lrh_d_sc(index) += ramificazione.outDISIdro_DETT_2013.Qaux_lrh_d_sc(index)

                            sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.AppendLine(String.Empty)

                            '----------------------- Fabbisogno di ingresso sistema -----------------------
                            sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.Append("Mese: ")
                            sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.AppendLine(MonthName(index + 1, False))

                            ' Input need is the transmission input plus the branch's summed pipe
                            ' losses, minus recovered losses and recovered auxiliary energy: 600 +
                            ' 270 − 108 − 20 = 742. It relies on the pipe loop above having filled
                            ' Ql_d_sc and Qlrh_d_sc for this month.
                            ramificazione.outDISIdro_DETT_2013.Qd_in_sc(index) = ramificazione.outDISIdro_DETT_2013.Qd_in_tr(index) + ramificazione.outDISIdro_DETT_2013.Ql_d_sc(index) - ramificazione.outDISIdro_DETT_2013.Qlrh_d_sc(index) - ramificazione.outDISIdro_DETT_2013.Qaux_lrh_d_sc(index)
                            sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.Append("Qd_in_sc: ")
                            sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.AppendLine(ramificazione.outDISIdro_DETT_2013.Qd_in_sc(index))

                            ' Branch input needs are summed into the zone and the system. The
                            ' system total feeds Qd_in in the pass below.
                            ZoneRiscaldata.outDISIdro_H_2013.Qd_in_sc(index) += ramificazione.outDISIdro_DETT_2013.Qd_in_sc(index)
                            oSistemaImpiantistico.outDISIdro.Qd_in_sc(index) += ramificazione.outDISIdro_DETT_2013.Qd_in_sc(index)

                            sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.AppendLine(String.Empty)

                        End If

                    Next

                    ' Blank lines close each branch's block in all three reports.
                    sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.AppendLine(String.Empty)
                    sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.AppendLine(String.Empty)
                    sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.AppendLine(String.Empty)

                Next

            Next

            sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.AppendLine(String.Empty)
            sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.AppendLine(String.Empty)
            sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.AppendLine(String.Empty)

        Next

        clTubazioniSecondarioDiZR_TutteRam_DETT = Nothing
        clTubazioniSecondarioDiRam_DETT = Nothing

        'SISTEMI IMPIANTISTICI - FABBISOGNO DI INGRESSO

        For Each oSistema As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.IDRONICO)

            ' This second pass covers the same detailed systems, and runs only after every zone
            ' and branch has added into Qd_in_sc.
            If Not oSistema.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then Continue For

            sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.Append("Sistema impiantistico: ")
            sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.AppendLine(oSistema.Nome)

            For index = 0 To 11

                If progettoCorrente.MeseRiscaldato(index) Then

                    sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.Append("Mese: ")
                    sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.AppendLine(MonthName(index + 1, False))

                    ' For detailed systems, the system input Qd_in is simply the summed secondary
                    ' input. Epix8_H_Distribuzione_Idronica_Tabellare overwrites Qd_in when the
                    ' system's chosen method is tabular only or tabular plus detailed.
                    oSistema.outDISIdro.Qd_in(index) = oSistema.outDISIdro.Qd_in_sc(index)

                    sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.Append("Qd_in = Qd_in_sc: ")
                    sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.AppendLine(oSistema.outDISIdro.Qd_in(index))

                    sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.AppendLine(String.Empty)

                End If
            Next
            sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.AppendLine(String.Empty)
        Next

        ' Each report is written under its own name, then its buffer is cleared and released.
        swrScriviTXT("H_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi", sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.ToString)
        sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi.Clear()
        sbH_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi = Nothing

        swrScriviTXT("H_Distribuzione_Idronica_Secondaria_Consumi_Elettrici", sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.ToString)
        sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici.Clear()
        sbH_Distribuzione_Idronica_Secondaria_Consumi_Elettrici = Nothing

        swrScriviTXT("H_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema", sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.ToString)
        sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema.Clear()
        sbH_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema = Nothing

    End Sub

#End Region

End Class
