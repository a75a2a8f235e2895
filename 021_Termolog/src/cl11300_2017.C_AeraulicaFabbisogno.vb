' Computes monthly cooling-season figures for air-distribution systems: duct transmission losses
' for simplified primary distribution, energy needed at the inlet of the secondary and primary
' distribution, and auxiliary electric use of secondary branches. Each routine walks
' SistemiImpiantistici_C, keeps the aeraulic systems and, month by month, adds per-duct or
' per-branch values into zone and system arrays with +=, so those arrays grow on top of whatever
' they already hold. The primary inlet routine reads Qd_in_sc and Ql_d_pr_trasmissione, which the
' secondary inlet and loss routines sum, so both must run before it. Every routine may trace its
' steps to a text file through the shared swrScrivi writer and moves the shared progress bar one
' step.
Imports System.IO
Imports TERMOLOG.Archivi.Edificio

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "DISTRIBUZIONE AERAULICA"

#Region "Calcoli_RAFFRESCAMENTO"

    ''' <summary>
    ''' Sums the transmission losses of every duct in each simplified aeraulic system into the
    ''' system's monthly Ql_d_pr_trasmissione.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Aeraulica_Semplificata_Primaria_Temperature_e_Perdite() 'ok VB6
        'Calcolo delle temperature e delle perdite
        On Error Resume Next
        Dim NomeFileTXT As String

        If AbilitaTXT Then
            NomeFileTXT = CreaNomeTxt_2013("C_Distribuzione_Aeraulica_Semplificata_Primaria_Temperature_e_Perdite", False)
            ' False overwrites any previous trace file; the writer goes into the shared swrScrivi
            ' field and is closed at the end of the routine.
            swrScrivi = New IO.StreamWriter(NomeFileTXT & ".txt", False)
        End If

        For Each sist As Archivi.cl_SistemaImpiantistico_C In SistemiImpiantistici_C

            ' Systems without simplified aeraulic distribution get no duct losses here.
            If (sist.IsAeraulico AndAlso sist.DistribuzioneAeraulica.boolSemplificatoAeraulico) Then

                If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & sist.Nome)

                ' Each duct runs the per-duct calculation before its monthly loop, which reads
                ' tuboA.OUT.Fil_d.
                For Each tuboA As Archivi.clTubazione_Aria In sist.DistribuzioneAeraulica.Tubazioni

                    If AbilitaTXT Then swrScrivi.WriteLine("Tubo: " & tuboA.Descrizione & " - disposizione: " & Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(tuboA.Disposizione) & " - L: " & tuboA.Lunghezza)

                    '11300-6
                    Epix5_C_Calcola_TuboAria_Semplificato_Teta_e_Fil_d(swrScrivi, tuboA)

                    For mese = 0 To 11
                        ' Months with zero cooling duration for this system are skipped, so their
                        ' duct loss is not written or summed.
                        If sist.outDURATA.Durata_RAFFRESCAMENTO(mese) > 0 Then
                            If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(mese + 1))
                            ' Loss is per-length value × duct length × system cooling duration;
                            ' e.g. Fil_d 2, length 10, duration 300 gives 6000.
                            tuboA.OUT.Ql_d_tramissione(mese) = tuboA.OUT.Fil_d(mese) * tuboA.Lunghezza * sist.outDURATA.Durata_RAFFRESCAMENTO(mese)
                            If AbilitaTXT Then swrScrivi.WriteLine("Ql_d_tramissione: " & tuboA.OUT.Ql_d_tramissione(mese))
                            ' Adds to the system total, so every duct of the system contributes to
                            ' the same monthly figure.
                            sist.outDISAria.Ql_d_pr_trasmissione(mese) += tuboA.OUT.Ql_d_tramissione(mese)
                            If AbilitaTXT Then swrScrivi.WriteLine("")
                        End If
                    Next
                    If AbilitaTXT Then swrScrivi.WriteLine("")

                Next

                If AbilitaTXT Then swrScrivi.WriteLine("")

            End If

        Next

        If AbilitaTXT Then swrScrivi.Close()

        If MostraStato Then
            ' The value only goes up while below the maximum, so extra calls never push it past
            ' the limit.
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            ' ToolStripProgressBar is not refreshed directly, and neither it nor ProgressBarX gets
            ' a parent refresh.
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            ' In a single-line If the statement after the colon is also conditional, so Refresh
            ' runs only when the label exists.
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_temperature_e_perdite_ : lblStato.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Builds the secondary inlet demand per branch, sums it into zones and systems, then copies
    ''' the system total into Qd_in.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Aeraulica_Secondaria_Fabbisogno_Ingresso_Sistema() '______________________________________________________________________________ ok VB6
        On Error Resume Next

        Dim NomeFileTXT As String

        If AbilitaTXT Then
            NomeFileTXT = CreaNomeTxt_2013("C_Distribuzione_Aeraulica_Secondaria_Fabbisogno_Ingresso_Sistema", False)
            swrScrivi = New IO.StreamWriter(NomeFileTXT & ".txt", False)
        End If

        For Each sist As Archivi.cl_SistemaImpiantistico_C In SistemiImpiantistici_C

            If (sist.IsAeraulico) Then

                For Each zona As clZonaRiscaldata_11300 In ZoneRaffrescate

                    ' Only branches active in the current plant state (StatoIMPIANTO_C) are
                    ' considered; the GUID match below keeps those fed by this system.
                    For Each ramif As Archivi.cl_Ramificazione_C In zona.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)

                        If sist.GUID = ramif.GUID_SI Then 'trovata la ramificazione

                            If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & sist.Nome & "Zona raffrescata: " & zona.Descrizione & " - Ramificazione: " & ramif.Nome)

                            For mese As Int16 = 0 To 11
                                ' Months come from the project's cooling calendar, not from each
                                ' system's cooling duration as in the loss routine.
                                If progettoCorrente.MeseRaffrescato(mese) Then
                                    If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(mese + 1))
                                    ' Inlet demand = branch need Qhr + secondary transmission
                                    ' loss; e.g. 1000 + 50 gives 1050.
                                    ramif.outDISAria_2013.Qd_in_sc(mese) = ramif.outFABB_EFF_C_2013.Qhr(mese) + ramif.outDISAria_2013.Ql_d_sc_trasmissione(mese)
                                    If AbilitaTXT Then swrScrivi.WriteLine("Qd_in_sc: " & ramif.outDISAria_2013.Qd_in_sc(mese))
                                    ' The same value goes into both the zone and the system total,
                                    ' so a zone served by several systems gathers the share of
                                    ' each.
                                    zona.outDISAria_C_2013.Qd_in_sc(mese) += ramif.outDISAria_2013.Qd_in_sc(mese)
                                    sist.outDISAria.Qd_in_sc(mese) += ramif.outDISAria_2013.Qd_in_sc(mese)
                                    If AbilitaTXT Then swrScrivi.WriteLine("")
                                End If
                            Next
                            If AbilitaTXT Then swrScrivi.WriteLine("")

                        End If

                    Next

                Next

                If AbilitaTXT Then swrScrivi.WriteLine("")

            End If

        Next

        ' A second pass runs only after every branch has been summed, so Qd_in gets the complete
        ' secondary total.
        For Each sist As Archivi.cl_SistemaImpiantistico_C In SistemiImpiantistici_C

            If (sist.IsAeraulico) Then
                If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & sist.Nome)
                For mese = 0 To 11
                    If progettoCorrente.MeseRaffrescato(mese) Then
                        If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(mese + 1))
                        ' Here Qd_in equals the secondary demand; the primary routine overwrites
                        ' it when run later.
                        sist.outDISAria.Qd_in(mese) = sist.outDISAria.Qd_in_sc(mese)
                        If AbilitaTXT Then swrScrivi.WriteLine("Qd_in = Qd_in_sc: " & sist.outDISAria.Qd_in(mese))
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                    End If
                Next
            End If
            If AbilitaTXT Then swrScrivi.WriteLine("")

        Next

        If AbilitaTXT Then swrScrivi.Close()
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_perdite_e_recuperi_dis3 : lblStato.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Adds primary duct losses to the secondary inlet demand and makes the result the system's
    ''' Qd_in.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Aeraulica_Primaria_Fabbisogno_Ingresso_Sistema() '______________________________________________________________________________ ok VB6

        On Error Resume Next

        Dim NomeFileTXT As String


        If AbilitaTXT Then
            NomeFileTXT = CreaNomeTxt_2013("C_Distribuzione_Aeraulica_Primaria_Fabbisogno_Ingresso_Sistema", False)
            swrScrivi = New IO.StreamWriter(NomeFileTXT & ".txt", False)
        End If

        For Each sist As Archivi.cl_SistemaImpiantistico_C In SistemiImpiantistici_C

            If (sist.IsAeraulico) Then

                If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & sist.Nome)

                For mese As Integer = 0 To 11
                    If progettoCorrente.MeseRaffrescato(mese) Then
                        If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(mese + 1))
                        ' e.g. Qd_in_sc 1050 + Ql_d_pr_trasmissione 6000 gives Qd_in_pr 7050; both
                        ' inputs must already be summed.
                        sist.outDISAria.Qd_in_pr(mese) = sist.outDISAria.Qd_in_sc(mese) + sist.outDISAria.Ql_d_pr_trasmissione(mese)
                        If AbilitaTXT Then swrScrivi.WriteLine("Qd_in_sc: " & sist.outDISAria.Qd_in_sc(mese))
                        If AbilitaTXT Then swrScrivi.WriteLine("Ql_d_pr_trasmissione: " & sist.outDISAria.Ql_d_pr_trasmissione(mese))
                        If AbilitaTXT Then swrScrivi.WriteLine("Qd_in_pr: " & sist.outDISAria.Qd_in_pr(mese))
                        ' Replaces the Qd_in set by the secondary routine, so the value left
                        ' depends on which routine ran last.
                        sist.outDISAria.Qd_in(mese) = sist.outDISAria.Qd_in_pr(mese)
                        If AbilitaTXT Then swrScrivi.WriteLine("Qd_in = Qd_in_pr: " & sist.outDISAria.Qd_in(mese))
                        If AbilitaTXT Then swrScrivi.WriteLine("")

                    End If
                Next

                If AbilitaTXT Then swrScrivi.WriteLine("")
                If AbilitaTXT Then swrScrivi.WriteLine("")

            End If

        Next

        If AbilitaTXT Then swrScrivi.Close()
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_fabbisogno_ingresso_si : lblStato.Refresh()
        End If
    End Sub


#Region "ausiliari/consumi elettrici"

    ''' <summary>
    ''' Computes monthly auxiliary electric use of each active secondary branch, scaled by the
    ''' ventilation factor of its linked mechanical flow.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Aeraulica_Secondaria_Consumi_Elettrici() 'ok

        On Error Resume Next

        Dim NomeFileTXT As String
        ' Shared across branches and cleared at the end; reassigned only when a branch lists a
        ' mechanical flow.
        Dim portataMeccanica As Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica

        If AbilitaTXT Then
            NomeFileTXT = CreaNomeTxt_2013("C_Distribuzione_Aeraulica_Secondaria_Consumi_Elettrici", False)
            swrScrivi = New IO.StreamWriter(NomeFileTXT & ".txt", False)
        End If

        For Each sist As Archivi.cl_SistemaImpiantistico_C In SistemiImpiantistici_C

            If (sist.IsAeraulico) Then

                For Each zona As clZonaRiscaldata_11300 In ZoneRaffrescate

                    For Each ramif As Archivi.cl_Ramificazione_C In zona.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)

                        If sist.GUID = ramif.GUID_SI Then 'trovata la ramificazione

                            If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & sist.Nome & "Zona raffrescata: " & zona.Descrizione & " - Ramificazione: " & ramif.Nome)

                            Dim strTemp As String = ""
                            '11300-1 Epc 
                            'prendo solo la portata meccanica manda di ventilazione:
                            Dim fc_ve As Double = 0
                            ' Only the first linked flow GUID is used; any other flow of the
                            ' branch is ignored.
                            If ramif.listaGUID_PortateAriaMeccaniche.Count > 0 Then
                                ' The lookup is for the ventilation service, and strTemp is
                                ' printed in the trace after it.
                                portataMeccanica = zona.Get_PortataMeccanicaByGUID(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.VENTILAZIONE, ramif.listaGUID_PortateAriaMeccaniche(0), strTemp)
                                ' If no matching flow is found, fc_ve stays 0 and every month's
                                ' auxiliary use of the branch becomes 0.
                                If portataMeccanica IsNot Nothing Then
                                    'se diverso da nothing c'è una ventilazione, considero solo quella
                                    If AbilitaTXT Then swrScrivi.WriteLine("1° Portata meccanica servita da questo SI [" & strTemp & "] - " & "fc_ve: " & portataMeccanica.outVENT.fc_ve)
                                    If AbilitaTXT Then swrScrivi.WriteLine("")
                                    fc_ve = CDbl(portataMeccanica.outVENT.fc_ve)
                                End If
                            Else
                                ' With no linked flow a warning marked grave and as a calculation
                                ' error is logged, and fc_ve stays 0.
                                Dim err As New Strumenti.clErrore()
                                err.Categoria = Strumenti.clErrore.E_CATEGORIA.AVVISO
                                err.Descrizione = "Al sistema impiantistico '" & sist.Codice & My.Resources._per_la_zona_raffrescata & zona.Descrizione & "' non è collegata nessuna portata meccanica."
                                err.Suggerimento = String.Empty
                                err.Grave = True
                                err.ErroreDiCalcolo = True
                                gestioneProblematiche.Add(err)
                                err = Nothing
                            End If

                            For mese As Int16 = 0 To 11
                                If progettoCorrente.MeseRaffrescato(mese) Then
                                    If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(mese + 1))

                                    ' Use = branch auxiliary power × fc_ve × zone cooling
                                    ' duration, stored as Single; e.g. 0.2 × 0.5 × 300 gives 30.
                                    ramif.outDISAria_2013.Qaux_d_sc(mese) = CSng(ramif.PotenzeAusiliariSistemaDistribuzione_sc * fc_ve * zona.outDURATE_2013.Durata_RAFFRESCAMENTO(mese))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Qaux_d_sc: " & ramif.outDISAria_2013.Qaux_d_sc(mese))
                                    ' Summed into both zone and system totals, as in the
                                    ' inlet-demand routine.
                                    zona.outDISAria_C_2013.Qaux_d_sc(mese) += ramif.outDISAria_2013.Qaux_d_sc(mese)
                                    sist.outDISAria.Qaux_d_sc(mese) += ramif.outDISAria_2013.Qaux_d_sc(mese)

                                    If AbilitaTXT Then swrScrivi.WriteLine("")
                                End If
                            Next

                            If AbilitaTXT Then swrScrivi.WriteLine("")

                        End If

                    Next

                Next

                If AbilitaTXT Then swrScrivi.WriteLine("")

            End If

        Next

        ' Drops the last looked-up flow so no reference stays in the local variable.
        portataMeccanica = Nothing

        If AbilitaTXT Then swrScrivi.Close()
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_perdite_e_recuperi_dis : lblStato.Refresh()
        End If
    End Sub

#End Region

#End Region

#End Region


End Class
