' Computes monthly cooling-side effective needs and air-duct transmission losses for the cooling
' plant systems, writing an optional text trace of each step. The first routine derives emission
' and regulation losses for each active branch of each cooled zone and sums the resulting Qhr into
' per-zone-per-system and per-system totals. The other three compute duct losses: secondary ducts
' per zone and branch, by either the analytic or the simplified method depending on the system's
' distribution flag, and primary ducts for analytic systems only. The branch, zone and system
' totals are built with +=, so running a routine twice without resetting them adds the values a
' second time. Every routine uses On Error Resume Next, so a failing statement is skipped and
' execution continues with the next one.
Partial Public Class cl11300_2017
    Inherits cl11300

#Region "EN 16798-9 \ Impianti Ramificati Utenza Raffrescamento condizionata SOLO Ventilazione Meccanica Appartenenti a più Rami di Progetto"
    ''' <summary>
    ''' For a cooling month, a branch with Qprimo=1000, Eta_e=0.9 and Eta_rg=0.95 gives
    ''' Ql_e=1000*0.1/0.9≈111.1, Qrg_out≈1111.1, Ql_rg≈1111.1*0.05/0.95≈58.5 and Qhr≈1169.6. The
    ''' whole trace is collected in a StringBuilder and handed to swrScriviTXT once, at the end.
    ''' </summary>
    Private Sub Epix5_C_FabbisognoEffettivo_Ramificazioni()
        On Error Resume Next
        AggiornaStato(My.Resources.Resources.Calcolo_valori_fabbisogno_effe0)
        'FABBISOGNO EFFETTIVO
        Dim swrScrivoTxt As New Text.StringBuilder
        ' A single variable is reused by the branch loop and the per-system report loop, and is
        ' looked up again each time by GUID.
        Dim SIMP As Termolog.Archivi.cl_SistemaImpiantistico_C
        For Each ZONA As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate
            For Each RAM As Archivi.cl_Ramificazione_C In ZONA.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)
                ' The branch points to its plant system only through GUID_SI, so the system is
                ' looked up for every branch.
                SIMP = SistemiImpiantistici_C.Find(RAM.GUID_SI)
                ' Mixed air-water systems are left out of this calculation and also out of all
                ' three report passes below.
                If SIMP.IsAeraulicoMistoAriaAcqua Then Continue For
                '*****
                swrScrivoTxt.AppendLine("Zona raffrescata: " & ZONA.Descrizione & " - Sistema impiantistico: " & SIMP.Nome & " - Ramificazione: " & RAM.Nome)
                'CALCOLO IL FABBISOGNO EFFETTIVO PER OGNI MESE
                For i As Short = 0 To 11
                    ' Months with no cooling days in this zone are skipped, so any value these
                    ' arrays already hold for that month is left as it was.
                    If ZONA.outINV.ggMeseRaffrescamento(i) <= 0 Then Continue For
                    '*****
                    swrScrivoTxt.Append("Mese: ")
                    swrScrivoTxt.AppendLine(MonthName(i + 1))
                    swrScrivoTxt.Append("Q'h:")
                    swrScrivoTxt.AppendLine(RAM.outDISCarichi_2013.Qprimo(i))
                    'EMISSIONE
                    RAM.outEMI.Eta_e = RAM.Eta_e
                    ' Emission loss is Qprimo*(1-Eta_e)/Eta_e, so an efficiency of 1 gives no
                    ' loss, and a lower efficiency raises the loss faster than linearly.
                    RAM.outFABB_EFF_C_2013.Ql_e(i) = RAM.outDISCarichi_2013.Qprimo(i) * ((1 - RAM.outEMI.Eta_e) / RAM.outEMI.Eta_e)
                    swrScrivoTxt.Append("Ql e:")
                    swrScrivoTxt.AppendLine(RAM.outFABB_EFF_C_2013.Ql_e(i))
                    'REGOLAZIONE
                    RAM.outFABB_EFF_C_2013.Qrg_out(i) = RAM.outDISCarichi_2013.Qprimo(i) + RAM.outFABB_EFF_C_2013.Ql_e(i)
                    swrScrivoTxt.Append("Qrg out:")
                    swrScrivoTxt.AppendLine(RAM.outFABB_EFF_C_2013.Qrg_out(i))
                    'distribuzione
                    RAM.outFABB_EFF_C_2013.Ql_rg(i) = (RAM.outDISCarichi_2013.Qprimo(i) + RAM.outFABB_EFF_C_2013.Ql_e(i)) * ((1 - RAM.Eta_rg) / RAM.Eta_rg)
                    swrScrivoTxt.Append("Ql rg:")
                    swrScrivoTxt.AppendLine(RAM.outFABB_EFF_C_2013.Ql_rg(i))
                    '*****
                    RAM.outFABB_EFF_C_2013.Qhr(i) = RAM.outDISCarichi_2013.Qprimo(i) + RAM.outFABB_EFF_C_2013.Ql_e(i) + RAM.outFABB_EFF_C_2013.Ql_rg(i)
                    swrScrivoTxt.Append("Qrg_in:")
                    swrScrivoTxt.AppendLine(RAM.outFABB_EFF_C_2013.Qhr(i))
                    '*****
                    ZONA.coll_OUT_PerOgni_SI_C_2013.FindBy_GUID_SI_H_C(RAM.GUID_SI).Qhr(i) += RAM.outFABB_EFF_C_2013.Qhr(i)
                    ' The system total sums the same value over every zone and branch that feeds
                    ' it.
                    SistemiImpiantistici_C.Find(RAM.GUID_SI).outFABB.Qhr(i) += RAM.outFABB_EFF_C_2013.Qhr(i) 'sommo i fabbisogni delle ramificazioni
                    swrScrivoTxt.AppendLine(String.Empty)
                Next
                swrScrivoTxt.AppendLine(String.Empty)
            Next
            ' Reporting pass only: it prints each zone's per-system Qhr after all of that zone's
            ' branches have been added in.
            For Each temp As Archivi.Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013 In ZONA.coll_OUT_PerOgni_SI_C_2013
                SIMP = SistemiImpiantistici_C.Find(temp.GUID_SI_H_C)
                If SIMP.IsAeraulicoMistoAriaAcqua Then Continue For
                '*****
                swrScrivoTxt.AppendLine("Zona raffrescata: " & ZONA.Descrizione & " - Sistema impiantistico: " & SistemiImpiantistici_C.Find(temp.GUID_SI_H_C).Nome)
                'CALCOLO IL FABBISOGNO EFFETTIVO PER OGNI MESE
                For i As Short = 0 To 11
                    ' The month filter here is the zone's cooling days, the same one used when the
                    ' values were computed.
                    If ZONA.outINV.ggMeseRaffrescamento(i) <= 0 Then Continue For
                    '*****
                    swrScrivoTxt.Append("Mese: ")
                    swrScrivoTxt.AppendLine(MonthName(i + 1))
                    swrScrivoTxt.Append("Qhr:")
                    swrScrivoTxt.AppendLine(temp.Qhr(i))
                    '*****
                    swrScrivoTxt.AppendLine(String.Empty)
                Next
                swrScrivoTxt.AppendLine(String.Empty)
            Next
        Next
        SIMP = Nothing
        ' Final reporting pass over all systems; the month filter switches to the project-wide
        ' cooled-month flag.
        For Each temp As Archivi.cl_SistemaImpiantistico_C In SistemiImpiantistici_C
            If temp.IsAeraulicoMistoAriaAcqua Then Continue For
            '*****
            swrScrivoTxt.Append("Sistema impiantistico: ")
            swrScrivoTxt.AppendLine(temp.Nome)
            'CALCOLO IL FABBISOGNO EFFETTIVO PER OGNI MESE
            For i As Short = 0 To 11
                If Not progettoCorrente.MeseRaffrescato(i) Then Continue For
                '*****
                swrScrivoTxt.Append("Mese: ")
                swrScrivoTxt.AppendLine(MonthName(i + 1))
                swrScrivoTxt.Append("Qhr:")
                swrScrivoTxt.AppendLine(temp.outFABB.Qhr(i))
            Next
            swrScrivoTxt.AppendLine(String.Empty)
        Next
        swrScriviTXT("C_FabbisognoEffettivo_Ramificazioni", swrScrivoTxt.ToString)
        swrScrivoTxt.Clear()
        swrScrivoTxt = Nothing
    End Sub

#End Region

#Region "EN 16798-9 \ DISTRIBUZIONE AERAULICA IMPIANTI RAFFRESCAMENTO CONDIZIONATA - PERDITE"

    ''' <summary>
    ''' For aeraulic systems with an analytic distribution, each secondary duct of each active
    ''' branch in each cooled zone gets Ql = U*(Tetae_k-Teta_int_d)*L*zone cooling duration. For
    ''' example, U=0.5, Tetae_k=28, Teta_int_d=16, L=10 and a duration of 720 give
    ''' 0.5*12*10*720=43200. Unlike the primary routine, negative results are added to the totals as
    ''' well.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Aeraulica_Analitica_Secondaria_Temperature_e_Perdite()
        Dim path_ As String
        On Error Resume Next

        ' The shared stream field is opened only when tracing is on, and every later write and the
        ' final Close check the same flag.
        If AbilitaTXT Then
            path_ = CreaNomeTxt_2013("C_Distribuzione_Aeraulica_Analitica_Secondaria_Temperature_e_Perdite", False)
            swrScrivi = New IO.StreamWriter(path_ & ".txt", False)
        End If

        Dim arSys As Archivi.clCollezioneTubazioni_Aria 'distribuzioni utenza
        Dim arTube As Archivi.clCollezioneTubazioni_Aria

        For Each SIMP As Archivi.cl_SistemaImpiantistico_C In SistemiImpiantistici_C
            If Not SIMP.IsAeraulico Then Continue For
            ' The distribution is cast to read its simplified flag; this routine handles only the
            ' systems where that flag is False.
            If Not CType(SIMP.DistribuzioneAeraulica, Archivi.cl_Distribuzione_SI).boolSemplificatoAeraulico Then

                'Aeraulico Analitico Secondario
                For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate


                    '*****
                    arTube = Nothing

                    ' The zone-wide duct list is used only to skip zones that have no secondary
                    ' cooling air ducts.
                    arTube = Edificio.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_TutteLeRam(Archivi.ClGlobal.E_SERVIZIO.C, zona.Id)
                    '*****
                    If Not arTube.Count > 0 Then Continue For

                    For Each ram As Archivi.cl_Ramificazione_C In zona.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)
                        ' Branches from other systems are skipped, so each branch is handled by
                        ' the pass for its own system.
                        If SIMP.GUID <> ram.GUID_SI Then Continue For
                        '*****
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("Sistema impiantistico: " & SIMP.Nome & "Zona raffrescata: " & zona.Descrizione & " - Ramificazione: " & ram.Nome)
                        End If
                        ' Only the ducts of this one branch are processed, so every loss below can
                        ' be credited to this branch.
                        arSys = Edificio.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(Archivi.ClGlobal.E_SERVIZIO.C, zona.Id, ram.GUID, False)
                        For Each tubo As Archivi.clTubazione_Aria In arSys
                            If AbilitaTXT Then
                                swrScrivi.WriteLine("Tubo: " & tubo.Descrizione & " - disposizione: " & Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(tubo.Disposizione) & " - L: " & tubo.Lunghezza)
                            End If
                            'CALCOLO TETAE_K  Teta_int_d 
                            Epix5_C_Calcola_TuboAria_Analitico_Tetae_k_Tetae_t_Teta_int_d(swrScrivi, tubo, SIMP)
                            'calcolo Ql_d_tramissione
                            For i As Integer = 0 To 11
                                If Not progettoCorrente.MeseRaffrescato(i) Then Continue For
                                '******
                                If AbilitaTXT Then
                                    swrScrivi.WriteLine("Mese:" & MonthName(i + 1))
                                End If
                                ' Tetae_k and Teta_int_d are filled by the helper call just before
                                ' this loop, so that call must stay ahead of it.
                                tubo.OUT.Ql_d_tramissione(i) = tubo.U * (tubo.OUT.Tetae_k(i) - tubo.OUT.Teta_int_d(i)) * tubo.Lunghezza * zona.outDURATE_2013.Durata_RAFFRESCAMENTO(i)
                                If AbilitaTXT Then
                                    swrScrivi.WriteLine("Ql_d_tramissione: " & tubo.OUT.Ql_d_tramissione(i))
                                End If
                                ' The same duct loss is added to three secondary-distribution
                                ' totals: the branch, the zone and the system.
                                ram.outDISAria_2013.Ql_d_sc_trasmissione(i) += tubo.OUT.Ql_d_tramissione(i)
                                zona.outDISAria_C_2013.Ql_d_sc_tramissione(i) += tubo.OUT.Ql_d_tramissione(i)
                                SIMP.outDISAria.Ql_d_sc_trasmissione(i) += tubo.OUT.Ql_d_tramissione(i)
                                If AbilitaTXT Then
                                    swrScrivi.WriteLine("")
                                End If
                            Next
                        Next
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("")
                        End If
                    Next

                Next

                If AbilitaTXT Then
                    swrScrivi.WriteLine("")
                End If

            End If

        Next

        If AbilitaTXT Then
            swrScrivi.Close()
        End If
        ' When status display is on, the bar moves one step without passing its maximum. Refresh
        ' is skipped for ToolStripProgressBar, and the parent is redrawn only when the control is
        ' neither a ToolStripProgressBar nor a ProgressBarX.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Resources.Calcolo_temperature_e_perdite_2
            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If

    End Sub
    ''' <summary>
    ''' This mirrors the analytic secondary routine, but for systems with a simplified distribution.
    ''' Each duct's loss is Fil_d*L*zone cooling duration; for example, Fil_d=5, L=10 and a duration
    ''' of 720 give 36000.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Aeraulica_Semplificata_Secondaria_Temperature_e_Perdite()


        Dim path_ As String
        On Error Resume Next

        If AbilitaTXT Then
            path_ = CreaNomeTxt_2013("C_Distribuzione_Aeraulica_Semplificata_Secondaria_Temperature_e_Perdite", False)
            swrScrivi = New IO.StreamWriter(path_ & ".txt", False)
        End If

        Dim arSys As Archivi.clCollezioneTubazioni_Aria 'distribuzioni utenza
        Dim arTube As Archivi.clCollezioneTubazioni_Aria

        For Each SIMP As Archivi.cl_SistemaImpiantistico_C In SistemiImpiantistici_C
            If Not SIMP.IsAeraulico Then Continue For
            ' The opposite test to the analytic routine, so each aeraulic system goes through only
            ' one of the two secondary routines.
            If CType(SIMP.DistribuzioneAeraulica, Archivi.cl_Distribuzione_SI).boolSemplificatoAeraulico Then


                For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate


                    '*****
                    arTube = Nothing
                    ' Used only as an existence check; zones with no secondary cooling air ducts
                    ' are skipped.
                    arTube = Edificio.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_TutteLeRam(Archivi.ClGlobal.E_SERVIZIO.C, zona.Id)
                    '*****
                    If Not arTube.Count > 0 Then Continue For

                    For Each ram As Archivi.cl_Ramificazione_C In zona.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)
                        ' Only the branches of the current system are processed.
                        If SIMP.GUID <> ram.GUID_SI Then Continue For
                        '*****
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("Sistema impiantistico: " & SIMP.Nome & "Zona raffrescata: " & zona.Descrizione & " - Ramificazione: " & ram.Nome)
                        End If
                        arSys = Edificio.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(Archivi.ClGlobal.E_SERVIZIO.C, zona.Id, ram.GUID, False)
                        For Each tubo As Archivi.clTubazione_Aria In arSys
                            If AbilitaTXT Then
                                swrScrivi.WriteLine("Tubo: " & tubo.Descrizione & " - disposizione: " & Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(tubo.Disposizione) & " - L: " & tubo.Lunghezza)
                            End If
                            'CALCOLO Teta_e  Fil_d
                            Epix5_C_Calcola_TuboAria_Semplificato_Teta_e_Fil_d(swrScrivi, tubo)
                            'calcolo Ql_d_tramissione
                            For i As Integer = 0 To 11
                                If Not progettoCorrente.MeseRaffrescato(i) Then Continue For
                                '******
                                If AbilitaTXT Then
                                    swrScrivi.WriteLine("Mese:" & MonthName(i + 1))
                                End If
                                ' Fil_d is the per-month value set by the simplified helper call
                                ' just above, so that call must run first.
                                tubo.OUT.Ql_d_tramissione(i) = tubo.OUT.Fil_d(i) * tubo.Lunghezza * zona.outDURATE_2013.Durata_RAFFRESCAMENTO(i)
                                If AbilitaTXT Then
                                    swrScrivi.WriteLine("Ql_d_tramissione: " & tubo.OUT.Ql_d_tramissione(i))
                                End If
                                ' Accumulated into the branch, zone and system secondary totals
                                ' exactly as in the analytic routine.
                                ram.outDISAria_2013.Ql_d_sc_trasmissione(i) += tubo.OUT.Ql_d_tramissione(i)
                                zona.outDISAria_C_2013.Ql_d_sc_tramissione(i) += tubo.OUT.Ql_d_tramissione(i)
                                SIMP.outDISAria.Ql_d_sc_trasmissione(i) += tubo.OUT.Ql_d_tramissione(i)
                                If AbilitaTXT Then
                                    swrScrivi.WriteLine("")
                                End If
                            Next
                        Next
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("")
                        End If
                    Next

                Next
                If AbilitaTXT Then
                    swrScrivi.WriteLine("")
                End If

            End If

        Next

        ' The stream is closed only when it was opened, under the same flag.
        If AbilitaTXT Then
            swrScrivi.Close()
        End If
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Resources.Calcolo_temperature_e_perdite_2
            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If

    End Sub
    ''' <summary>
    ''' Primary ducts belong to the system's distribution, not to zones, so all of the system's
    ''' ducts are processed here, for analytic distributions only. The loss uses the system's own
    ''' cooling duration, and only positive values are added to the primary total.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Aeraulica_Analitica_Primaria_Temperature_e_Perdite()
        Dim path_ As String
        On Error Resume Next

        If AbilitaTXT Then

            path_ = CreaNomeTxt_2013("C_Distribuzione_Aeraulica_Analitica_Primaria_Temperature_e_Perdite", False)
            swrScrivi = New IO.StreamWriter(path_ & ".txt", False)
        End If

        For Each SIMP As Archivi.cl_SistemaImpiantistico_C In SistemiImpiantistici_C
            If Not SIMP.IsAeraulico Then Continue For
            If Not CType(SIMP.DistribuzioneAeraulica, Archivi.cl_Distribuzione_SI).boolSemplificatoAeraulico Then
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Sistema impiantistico: " & SIMP.Nome)
                End If
                ' Every duct of the distribution is included, with no zone or branch filter.
                For Each tubo As Archivi.clTubazione_Aria In SIMP.DistribuzioneAeraulica.Tubazioni
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("Tubo: " & tubo.Descrizione & " - disposizione: " & Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(tubo.Disposizione) & " - L: " & tubo.Lunghezza)
                    End If
                    'CALCOLO TETAE_K  Teta_int_d 
                    Epix5_C_Calcola_TuboAria_Analitico_Tetae_k_Tetae_t_Teta_int_d(swrScrivi, tubo, SIMP)
                    'calcolo Ql_d_tramissione
                    For i As Integer = 0 To 11
                        If Not progettoCorrente.MeseRaffrescato(i) Then Continue For
                        '******
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("Mese:" & MonthName(i + 1))
                        End If
                        ' Unlike the secondary routines, the duration comes from the system's
                        ' output rather than from a zone.
                        tubo.OUT.Ql_d_tramissione(i) = tubo.U * (tubo.OUT.Tetae_k(i) - tubo.OUT.Teta_int_d(i)) * tubo.Lunghezza * SIMP.outDURATA.Durata_RAFFRESCAMENTO(i)
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("Ql_d_tramissione: " & tubo.OUT.Ql_d_tramissione(i))
                        End If
                        ' If the duct's outer temperature is below the inner one, the loss is
                        ' negative; for example, Tetae_k=14 and Teta_int_d=16 give
                        ' U*(-2)*L*duration. Zero or negative values are left out of the system
                        ' total but remain stored on the duct.
                        If tubo.OUT.Ql_d_tramissione(i) > 0 Then
                            SIMP.outDISAria.Ql_d_pr_trasmissione(i) += tubo.OUT.Ql_d_tramissione(i)
                        Else
                            If AbilitaTXT Then
                                swrScrivi.WriteLine("Perdita negativa, scartata")
                            End If
                        End If
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("")
                        End If
                    Next
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("")
                    End If
                Next
                '****
                For i As Integer = 0 To 11
                    ' This second month loop only reports the accumulated primary total for each
                    ' cooled month.
                    If Not progettoCorrente.MeseRaffrescato(i) Then Continue For
                    '*****
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("Mese:" & MonthName(i + 1))
                    End If
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("Ql_d_tramissione del SI C: " & SIMP.outDISAria.Ql_d_pr_trasmissione(i))
                    End If
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("")
                    End If
                Next
            End If
        Next

        If AbilitaTXT Then
            swrScrivi.Close()
        End If
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            ' The label text differs from the one set by the two secondary routines.
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Resources.Calcolo_temperature_e_perdite_
            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If

    End Sub
#End Region

End Class
