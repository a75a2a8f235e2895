' Computes monthly cooling-season results for air-based and water-based distribution systems and
' writes them into the output arrays of each system, air handling unit, pipe, branch and zone.
' Each of the three private routines walks the cooling systems and keeps only certain ones:
' air-based systems, systems that have an air handling unit for the "STATODIFATTO" state, or water
' systems with detailed distribution. It then loops over the twelve months, keeping only months
' with a cooling duration above zero or months the project marks as cooled. Trace text goes either
' to the shared writer swrScrivi, when AbilitaTXT is set, or into StringBuilders handed to
' swrScriviTXT at the end. Every routine runs under On Error Resume Next, so a failing statement
' is skipped and the loops carry on. The tertiary-loss routine adds into branch, zone and system
' totals with +=, so those arrays build up over every pipe visited.
Imports System.IO
Imports Termolog.Strumenti.ClStrumenti
Imports System.Math


Imports TERMOLOG.Archivi.cl_DBCompMaterialeImpiantoACS.STC_CodedDescr
Imports System.Text

Imports TERMOLOG.Archivi.cl_DBCompMaterialeImpiantoACS
Imports WW.Cad.Drawing
Imports WW.Cad.Model.Tables
Imports devDept.Geometry
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.cl_DBCompMaterialeImpiantoACS.strut_CodedDescr
Imports devDept.Eyeshot.Entities
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.ClGlobal.ClGlobal_SistemiImpiantistici


Partial Public Class cl11300_2017
    Inherits cl11300


#Region "variabili generali"
#End Region

#Region "Epix5_ Distribuzione idronica secondaria - consumi elettrici pompe circolazione"
    Private Sub Epix5_C_Distribuzione_Aeraulica_Primaria_Consumi_Elettrici()
        ' With this handler a runtime error skips only the failing statement, so a bad system or
        ' month leaves its output slot at whatever value it already held and the loop goes on.
        On Error Resume Next

        ' $Info$ Per ogni sistema impiantistico Qaux_d

        Dim strnPath As String
        ' The trace file is opened only when AbilitaTXT is set, and every later WriteLine and the
        ' Close are guarded by the same flag, so swrScrivi is never touched otherwise.
        If AbilitaTXT Then
            strnPath = CreaNomeTxt_2013("C_Distribuzione_Aeraulica_Primaria_Consumi_Elettrici", False)
            swrScrivi = New StreamWriter(strnPath & ".txt", False)
        End If

        For Each SISTEMA_IMPIANTISTICO_C As cl_SistemaImpiantistico_C In SistemiImpiantistici_C


            ' Only air-based systems get the auxiliary energy here, and systems of any other kind
            ' keep their FC_aux_d_pr, FV_pr and Qaux_d_pr arrays unchanged.
            If SISTEMA_IMPIANTISTICO_C.IsAeraulico Then

                If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & SISTEMA_IMPIANTISTICO_C.Nome)

                ' Index 0 to 11 is January to December, which is why MonthName is given i_mese +
                ' 1.
                For i_mese As Short = 0 To 11

                    ' Calcolo Qaux_d . $Generazione9$
                    If SISTEMA_IMPIANTISTICO_C.outDURATA.Durata_RAFFRESCAMENTO(i_mese) > 0 Then
                        If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(i_mese + 1))

                        ' The load factor is the distributed energy divided by the cooling hours
                        ' and by the design power. For example, Qd_in 720, duration 360 and Fi_des
                        ' 4 give 720 / 360 / 4 = 0.5. Months with zero duration are screened out
                        ' by the If above.
                        SISTEMA_IMPIANTISTICO_C.outDISAria.FC_aux_d_pr(i_mese) = _
                            SISTEMA_IMPIANTISTICO_C.outDISAria.Qd_in(i_mese) / _
                            SISTEMA_IMPIANTISTICO_C.outDURATA.Durata_RAFFRESCAMENTO(i_mese) / _
                            SISTEMA_IMPIANTISTICO_C.outFI.Fi_des
                        If AbilitaTXT Then swrScrivi.WriteLine("FC_aux_d_pr: " & SISTEMA_IMPIANTISTICO_C.outDISAria.FC_aux_d_pr(i_mese))
                        ' Speed type 0 runs the circulators at full speed with FV_pr = 1. Type 1
                        ' makes FV_pr follow the load factor, 0.5 in the example. Any other value
                        ' leaves FV_pr(i_mese) at its previous content.
                        Select Case SISTEMA_IMPIANTISTICO_C.DistribuzioneIdronica.cmbTipoVelocita
                            Case 0
                                SISTEMA_IMPIANTISTICO_C.outDISAria.FV_pr(i_mese) = 1
                            Case 1
                                SISTEMA_IMPIANTISTICO_C.outDISAria.FV_pr(i_mese) = SISTEMA_IMPIANTISTICO_C.outDISAria.FC_aux_d_pr(i_mese)
                        End Select
                        If AbilitaTXT Then swrScrivi.WriteLine("FV_pr: " & SISTEMA_IMPIANTISTICO_C.outDISAria.FV_pr(i_mese))

                        ' Auxiliary energy is rated power times the speed factor times the cooling
                        ' hours. With PA 100, FV 0.5 and 360 hours this gives 18000 before
                        ' proportioning.
                        SISTEMA_IMPIANTISTICO_C.outDISAria.Qaux_d_pr(i_mese) = SISTEMA_IMPIANTISTICO_C.DistribuzioneIdronica.PA_SistemaDistribuzione * SISTEMA_IMPIANTISTICO_C.outDISAria.FV_pr(i_mese) * SISTEMA_IMPIANTISTICO_C.outDURATA.Durata_RAFFRESCAMENTO(i_mese)


                        Dim fattoreDiProporzione As Double
                        ' The proportion factor is computed once per system GUID and cached in
                        ' fattoreDiProporzionamento_sistema, so later months and later calls reuse
                        ' the same value instead of recomputing it.
                        If fattoreDiProporzionamento_sistema.ContainsKey(SISTEMA_IMPIANTISTICO_C.GUID) Then
                            fattoreDiProporzione = fattoreDiProporzionamento_sistema(SISTEMA_IMPIANTISTICO_C.GUID)
                        Else
                            ' The factor is requested for the cooling service "C" with an empty
                            ' first argument, keyed only by the system GUID.
                            fattoreDiProporzione = calcolaFattoreDiProporzioneSistema("", "C", SISTEMA_IMPIANTISTICO_C.GUID)
                            fattoreDiProporzionamento_sistema.Add(SISTEMA_IMPIANTISTICO_C.GUID, fattoreDiProporzione)
                        End If
                        If AbilitaTXT Then swrScrivi.WriteLine("Fattore di proporzione sistema: " & fattoreDiProporzione)

                        ' Scaling comes last, so the trace line for Qaux_d_pr shows the
                        ' proportioned value. A factor of 0.8 turns 18000 into 14400.
                        SISTEMA_IMPIANTISTICO_C.outDISAria.Qaux_d_pr(i_mese) *= fattoreDiProporzione

                        If AbilitaTXT Then swrScrivi.WriteLine("Qaux_d_pr: " & SISTEMA_IMPIANTISTICO_C.outDISAria.Qaux_d_pr(i_mese))
                        If AbilitaTXT Then swrScrivi.WriteLine("")

                    End If
                Next
                If AbilitaTXT Then swrScrivi.WriteLine("")
            End If
        Next

        If AbilitaTXT Then swrScrivi.Close()

        ' The bar is advanced by one step only while it is below its maximum, so repeated calls
        ' never push value past maximum.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If Not TypeOf (progressBar) Is ToolStripProgressBar Then progressBar.refresh()

            ' Only hosts other than ToolStripProgressBar and ProgressBarX have their parent
            ' repainted, because those two kinds are refreshed differently or not at all here.
            If Not (TypeOf (progressBar) Is ToolStripProgressBar Or TypeOf (progressBar) Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()

            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Calcolo_perdite_e_recuperi_dis
            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If
    End Sub
#End Region

#Region "Epix8_UTA: unità di Trattamento Aria"
    ''' <summary>
    ''' Computes the monthly electric energy of the return and supply fans and the outdoor-air
    ''' enthalpy load of each unit. The results are collected in three StringBuilders that are
    ''' written as three separate trace files after all systems are done.
    ''' </summary>
    Private Sub Epix8_C_UTA_Fabbisogno_Elettrico_Ventilatore()
        On Error Resume Next
        AggiornaStato(My.Resources.Calcolo_UTA_fabbisogno_elettri4)
        Dim sbElettricoRiprese As New StringBuilder()
        Dim sbElettricoMandata As New StringBuilder()
        Dim sbEntalpia As New StringBuilder()

        Dim uta As cl_UTA
        Dim primario As clTubazione_Aria

        For Each item As cl_SistemaImpiantistico_C In SistemiImpiantistici_C.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
            ' Systems without a unit for the "STATODIFATTO" state are skipped entirely, so no fan
            ' or enthalpy values are produced for them.
            If Not Edificio.Get_SistemaImpiantistico_HaUTA(clDati.E_SINGOLO_SERVIZIO.C, item.GUID, "STATODIFATTO") Then Continue For
            uta = Edificio.Get_UTA_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.C, item.GUID, "STATODIFATTO")

            ' The first air duct of the distribution is taken as the primary one, and its minimum
            ' flow drives the effective flow ratio of both fans.
            primario = item.DistribuzioneAeraulica.Tubazioni(0)

            ' Ventilatore di ripresa: parte in aria estiva
            If uta.boolVentilatoreRipresa Then
                sbElettricoRiprese.AppendLine($"Sistema impiantistico aeraulico: {item.Nome} - UTA: {uta.Nome}")
                ' Fan energy is filled only for months the project marks as cooled. This differs
                ' from the enthalpy loop below, which uses a cooling duration above zero.
                For i_mese As Integer = 0 To 11
                    If progettoCorrente.MeseRaffrescato(i_mese) Then
                        sbElettricoRiprese.Append("Mese:")
                        sbElettricoRiprese.AppendLine(MonthName(i_mese + 1))
                        ' Energy is absorbed power scaled by the effective power percentage and
                        ' multiplied by the cooling hours. For example, 500 W at 80 % over 300 h
                        ' gives 500 * 0.8 * 300 = 120000.
                        uta.OUT_C.Qve_el_Ripresa(i_mese) = uta.VentilatoreRipresa_AssEle * (uta.VentilatoreRipresa_PercPotenzaEffettiva / 100#) * item.outDURATA.Durata_RAFFRESCAMENTO(i_mese)                        '[W]
                        sbElettricoRiprese.Append("Qve_el_ripresa: ")
                        sbElettricoRiprese.AppendLine(uta.OUT_C.Qve_el_Ripresa(i_mese))
                        sbElettricoRiprese.AppendLine(String.Empty)
                    End If
                Next
                ' When no primary duct exists, the effective flow ratio is forced to 0 and a
                ' warning line is added to the trace.
                If primario Is Nothing Then
                    sbElettricoRiprese.AppendLine("Problema: non ho tubi primari!")
                    uta.OUT_C.VentilatoreRipresa_PercPortataEffettiva = 0
                Else
                    ' Ratio of the duct's minimum flow to the fan's nominal flow, stored as a
                    ' fraction rather than a percentage despite the name.
                    uta.OUT_C.VentilatoreRipresa_PercPortataEffettiva = primario.OUT.PortataMinima / uta.VentilatoreRipresa_PortataNom
                End If
                sbElettricoRiprese.Append("VentilatoreRipresa_PercPortataEffettiva: ")
                sbElettricoRiprese.AppendLine(uta.OUT_C.VentilatoreRipresa_PercPortataEffettiva)
                sbElettricoRiprese.AppendLine(String.Empty)
            End If

            ' The supply fan mirrors the return fan: same monthly formula, same primary-duct ratio
            ' and the same zero fallback, written to its own StringBuilder.
            If uta.boolVentilatoreMandata Then
                sbElettricoMandata.AppendLine($"Sistema impiantistico aeraulico: {item.Nome} - UTA: {uta.Nome}")
                For i_mese As Integer = 0 To 11
                    If progettoCorrente.MeseRaffrescato(i_mese) Then
                        sbElettricoMandata.Append("Mese:")
                        sbElettricoMandata.AppendLine(MonthName(i_mese + 1))
                        uta.OUT_C.Qve_el_Mandata(i_mese) = uta.VentilatoreMandata_AssEle * (uta.VentilatoreMandata_PercPotenzaEffettiva / 100#) * item.outDURATA.Durata_RAFFRESCAMENTO(i_mese)                        '[W]
                        sbElettricoMandata.Append("Qve_el_Mandata: ")
                        sbElettricoMandata.AppendLine(uta.OUT_C.Qve_el_Mandata(i_mese))
                        sbElettricoMandata.AppendLine(String.Empty)
                    End If
                Next
                If primario Is Nothing Then
                    sbElettricoMandata.AppendLine("Problema: non ho tubi primari!")
                    uta.OUT_C.VentilatoreMandata_PercPortataEffettiva = 0
                Else
                    uta.OUT_C.VentilatoreMandata_PercPortataEffettiva = primario.OUT.PortataMinima / uta.VentilatoreMandata_PortataNom
                End If
                sbElettricoMandata.Append("VentilatoreMandata_PercPortataEffettiva: ")
                sbElettricoMandata.AppendLine(uta.OUT_C.VentilatoreMandata_PercPortataEffettiva)
                sbElettricoMandata.AppendLine(String.Empty)
            End If


            sbEntalpia.AppendLine($"Sistema impiantistico aeraulico: {item.Nome} - UTA: {uta.Nome} - pre-post Raffrescamento")
            ' This block runs for every unit found, whether or not it has fans, and it covers only
            ' months with positive cooling duration.
            For i_mese As Integer = 0 To 11
                If item.outDURATA.Durata_RAFFRESCAMENTO(i_mese) > 0 Then
                    sbEntalpia.Append("Mese:")
                    sbEntalpia.AppendLine(MonthName(i_mese + 1))
                    ' Moist-air enthalpy from the monthly mean temperature and the humidity ratio
                    ' x_k, divided by 1000 into kJ/kg. For example, T 25 and x_k 10 give (25150 +
                    ' 2547.5 * 10) / 1000 = 50.625.
                    uta.OUT_C.Ht(i_mese) = (1006 *
                                            progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i_mese) +
                                            (2501 + 1.86 * progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i_mese)) *
                                            istanzaINVOLUCRO.outINV_UmDeum.x_k(i_mese)
                                            ) / 1000 '[kJ/Kg]
                    ' A linear fit on the enthalpy. For 50.625 it gives 1.3615 * 50.625 - 58.54 ≈
                    ' 10.39. Enthalpies below about 43.0 would turn it negative.
                    uta.OUT_C.Qvmh(i_mese) = 1.3615 * uta.OUT_C.Ht(i_mese) - 58.54             '[kJ/(m3h)]
                    ' Negative values are clamped to zero, so months with low outdoor enthalpy add
                    ' no pre-cooling load.
                    If uta.OUT_C.Qvmh(i_mese) < 0 Then uta.OUT_C.Qvmh(i_mese) = 0
                    ' The result scales the per-volume value by the required cooling air flow
                    ' times PesoSpecificoAria over 3600 and by the cooling hours times 1000000.
                    ' The /1000 and *1000000 factors set the bracketed MJ unit.
                    uta.OUT_C.Qv(i_mese) = (uta.OUT_C.Qvmh(i_mese) / 1000) * (uta.PortataAriaRichiesta_Raff * PesoSpecificoAria / 3600) * (item.outDURATA.Durata_RAFFRESCAMENTO(i_mese) * 1000000)                         '[MJ]

                    sbEntalpia.Append("Ht [KJ/Kg]: ")
                    sbEntalpia.AppendLine(uta.OUT_C.Ht(i_mese))
                    sbEntalpia.Append("Qvmh [KJ/Kg]: ")
                    sbEntalpia.AppendLine(uta.OUT_C.Qvmh(i_mese))
                    sbEntalpia.Append("Qv [MJ]: ")
                    sbEntalpia.AppendLine(uta.OUT_C.Qv(i_mese))
                    sbEntalpia.AppendLine(String.Empty)
                End If
            Next
        Next
        uta = Nothing
        primario = Nothing


        ' All three reports are handed over only after the system loop, so each file holds every
        ' qualifying system in the order it was visited.
        swrScriviTXT("C_UTA_Fabbisogno_Elettrico_Ventilatore_Ripresa", sbElettricoRiprese.ToString())
        sbElettricoRiprese.Clear()
        sbElettricoRiprese = Nothing
        swrScriviTXT("C_UTA_Fabbisogno_Elettrico_Ventilatore_Mandata", sbElettricoMandata.ToString())
        sbElettricoMandata.Clear()
        sbElettricoMandata = Nothing
        swrScriviTXT("C_UTA_PreRaffrescamento_Deumidificazione", sbEntalpia.ToString())
        sbEntalpia.Clear()
        sbEntalpia = Nothing
    End Sub
#End Region

#Region "Epix5_ Distribuzione Idronica Terziaria - Perdite e recuperi del sistema di distribuzione in acqua"

    ''' <summary>
    ''' Computes the heat exchanged by tertiary water pipes during cooling. Each pipe's result is
    ''' added to its branch, its cooled zone and its system.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Idronica_Terziaria_Perdite_e_Recuperi()
        On Error Resume Next

        Dim strnPath As String
        If AbilitaTXT Then
            strnPath = CreaNomeTxt_2013("C_Distribuzione_Idronica_Terziaria_Perdite_e_Recuperi", False)
            swrScrivi = New StreamWriter(strnPath & ".txt", False)
        End If

        For Each ITEM_SI As cl_SistemaImpiantistico_C In SistemiImpiantistici_C
            ' Only water systems flagged for detailed distribution are processed, and all others
            ' keep their tertiary loss arrays untouched.
            If ITEM_SI.IsIdronico AndAlso ITEM_SI.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then


                For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate
                    Dim collTubazioniDiZR As clCollezioneTubazioni = Nothing
                    collTubazioniDiZR = Edificio.Get_Tubazioni_ACQUA_Terziario_di_ZR_TutteLeRam(ClGlobal.E_SERVIZIO.C, zona.Id)
                    ' A zone with no tertiary water pipes in any branch is skipped before its
                    ' branches are examined.
                    If collTubazioniDiZR.Count > 0 Then
                        For Each ramificazione As cl_Ramificazione_C In zona.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)
                            ' A zone's active branches can belong to different systems, so only
                            ' those whose GUID_SI matches the current system are counted here.
                            If ITEM_SI.GUID = ramificazione.GUID_SI Then
                                If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & ITEM_SI.Nome & _
                                                                       "Zona Raffrescata: " & zona.Descrizione & _
                                                                       " - Ramificazione: " & ramificazione.Nome)

                                Dim collTubiDiRam As clCollezioneTubazioni = Edificio.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(ClGlobal.E_SERVIZIO.C, zona.Id, ramificazione.GUID)
                                For Each tubo As clTubazione In collTubiDiRam
                                    If AbilitaTXT Then swrScrivi.WriteLine("TUBO: " & tubo.Descrizione & " - disposizione: " & clTubazione.E_Disposizione_2013_DaEnum_aString(tubo.Disposizione_2013) & " - L: " & tubo.Lunghezza)
                                    ' Each pipe is tied to one emission terminal by GUID, and that
                                    ' terminal's supply and return temperatures set the water
                                    ' temperature in the pipe.
                                    Dim TE As cl_Ramificazione_TerminaleEmissione = ramificazione.coll_TerminaliEmissione.FindBy_GUID(tubo.GUID_TerminaleEmissione_tr_2013)
                                    If AbilitaTXT Then swrScrivi.WriteLine("Terminale emissione: " & TE.Nome)
                                    If AbilitaTXT Then swrScrivi.WriteLine("T_mandata: " & TE.T_mandata)
                                    If AbilitaTXT Then swrScrivi.WriteLine("T_ritorno: " & TE.T_ritorno)
                                    If AbilitaTXT Then swrScrivi.WriteLine("")

                                    For i_mese_raff As Integer = 0 To 11
                                        If progettoCorrente.MeseRaffrescato(i_mese_raff) Then
                                            If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(i_mese_raff + 1))

                                            ' Water temperature is the mean of supply and return.
                                            ' For example, 7 and 12 give 9.5. The same value is
                                            ' stored for every cooled month.
                                            tubo.OUT.T_InAria(i_mese_raff) = (TE.T_mandata + TE.T_ritorno) / 2
                                            If AbilitaTXT Then swrScrivi.WriteLine("Temperatura tubo in aria: " & tubo.OUT.T_InAria(i_mese_raff))

                                            If AbilitaTXT Then swrScrivi.WriteLine("")
                                        End If
                                    Next
                                    TE = Nothing

                                    ' Called only after T_InAria has been filled for all cooled
                                    ' months. Its returned string is used only for the trace file.
                                    Dim scrivi As String = Epix5_Calcola_TuboAcqua_Ta_Krh_U(tubo, clDati.E_SINGOLO_SERVIZIO.C, False)
                                    If AbilitaTXT Then swrScrivi.WriteLine(scrivi)

                                    For i_mese_raff As Integer = 0 To 11
                                        If progettoCorrente.MeseRaffrescato(i_mese_raff) Then
                                            If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(i_mese_raff + 1))

                                            ' Exchange is length times U times (surroundings minus
                                            ' water temperature) times cooling hours. With L 10, U
                                            ' 0.2, Ta 20 and water 9.5 over 300 h it gives 10 *
                                            ' 0.2 * 10.5 * 300 = 6300. It is positive when the
                                            ' surroundings are warmer than the water.
                                            tubo.OUT.Ql_d(i_mese_raff) = tubo.OUT.LunghezzaFinale * tubo.OUT.U(i_mese_raff) * (tubo.OUT.Ta(i_mese_raff) - tubo.OUT.T_InAria(i_mese_raff)) * ITEM_SI.outDURATA.Durata_RAFFRESCAMENTO(i_mese_raff)
                                            If AbilitaTXT Then swrScrivi.WriteLine("Ql d: " & tubo.OUT.Ql_d(i_mese_raff))
                                            ' The same pipe value feeds three levels of totals
                                            ' with +=, so each branch, zone and system sum grows
                                            ' with every pipe and month visited.
                                            ramificazione.outDISIdro_DETT_2013.Ql_d_tr(i_mese_raff) += tubo.OUT.Ql_d(i_mese_raff)
                                            zona.outDISIdro_C_2013.Ql_d_tr(i_mese_raff) += tubo.OUT.Ql_d(i_mese_raff)
                                            ITEM_SI.outDISIdro.Ql_d_tr(i_mese_raff) += tubo.OUT.Ql_d(i_mese_raff)

                                            ' The recoverable part is set to zero for cooling, yet
                                            ' it is still added to the three totals, which keeps
                                            ' those arrays aligned with Ql_d.
                                            tubo.OUT.Qlrh_d(i_mese_raff) = 0
                                            If AbilitaTXT Then swrScrivi.WriteLine("Qlrh d: " & tubo.OUT.Qlrh_d(i_mese_raff))
                                            ramificazione.outDISIdro_DETT_2013.Qlrh_d_tr(i_mese_raff) += tubo.OUT.Qlrh_d(i_mese_raff)
                                            zona.outDISIdro_C_2013.Qlrh_d_tr(i_mese_raff) += tubo.OUT.Qlrh_d(i_mese_raff)
                                            ITEM_SI.outDISIdro.Qlrh_d_tr(i_mese_raff) += tubo.OUT.Qlrh_d(i_mese_raff)
                                        End If
                                    Next
                                Next
                                If AbilitaTXT Then swrScrivi.WriteLine("")
                            End If
                        Next

                    End If
                Next
                If AbilitaTXT Then swrScrivi.WriteLine("")
            End If
        Next

        If AbilitaTXT Then swrScrivi.Close()

        ' The same progress-bar step and status-label update as the primary air routine, with a
        ' different status text.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If Not TypeOf (progressBar) Is ToolStripProgressBar Then progressBar.refresh()

            If Not (TypeOf (progressBar) Is ToolStripProgressBar Or TypeOf (progressBar) Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()

            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Calcolo_perdite_e_recuperi_dis3
            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If
    End Sub

#End Region

End Class
