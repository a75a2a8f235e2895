' Works out the monthly cooling quantities (case C) for the primary hydronic distribution and the
' storage tanks of each plant system, and stores each result in per-month arrays on the system and
' storage output objects. The steps read each other's results, so the code needs them in this
' order. First, primary input demand Qd_in comes from the delivered energy plus losses minus
' recovered losses. Next, the primary pump auxiliary energy is scaled by a per-system factor kept
' in a dictionary, and Qd_in is then multiplied by the inverse of the central plant's proportion
' factor. Storage losses are added into each system's outACC.Ql_s, and last, Qs_in adds Qd_in and
' those losses. Most steps can write a trace text file through the shared swrScrivi writer and
' move a shared progress bar forward.
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.GridHelperClasses.Windows
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO.Compression
Imports System.Data.SqlClient
Imports TERMOLOG_WS.CartelleClima
Imports TERMOLOG.Archivi
Imports System.IO
Imports System.Text
Imports DevComponents.DotNetBar.Controls

Partial Public Class cl11300_2017

    Inherits cl11300

#Region "Caso C"

    ''' <summary>
    ''' Only hydronic systems with detailed distribution, and only months flagged as cooled, get a
    ''' value. For example, Qd_out 1000, Ql_d_pr 50 and Qlrh_d_pr 20 give Qd_in_pr 1030.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Idronica_Primaria_Fabbisogno_Ingresso_Sistema()
        ' With On Error Resume Next, a failing statement is skipped and the loop goes on, so any
        ' array entry whose assignment fails keeps its previous value.
        On Error Resume Next
        Dim NomeTxt As String

        If AbilitaTXT Then
            NomeTxt = CreaNomeTxt_2013("C_Distribuzione_Idronica_Primaria_Fabbisogno_Ingresso_Sistema", False)
            ' The trace file is overwritten, not appended, each time this step runs, and the
            ' shared writer is closed at the end of the method.
            swrScrivi = New StreamWriter(NomeTxt & ".txt", False)
        End If

        For Each cSistema_Impiantistico As cl_SistemaImpiantistico_C In SistemiImpiantistici_C

            If cSistema_Impiantistico.IsIdronico AndAlso cSistema_Impiantistico.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then
                If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & cSistema_Impiantistico.Nome)

                For mese = 0 To 11

                    If progettoCorrente.MeseRaffrescato(mese) Then
                        If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(mese + 1))
                        cSistema_Impiantistico.outDISIdro.Qd_in_pr(mese) = cSistema_Impiantistico.outDISIdro.Qd_out(mese) + cSistema_Impiantistico.outDISIdro.Ql_d_pr(mese) - cSistema_Impiantistico.outDISIdro.Qlrh_d_pr(mese)

                        If AbilitaTXT Then swrScrivi.WriteLine("Qd_out: " & cSistema_Impiantistico.outDISIdro.Qd_out(mese))
                        If AbilitaTXT Then swrScrivi.WriteLine("Ql_d_pr: " & cSistema_Impiantistico.outDISIdro.Ql_d_pr(mese))
                        If AbilitaTXT Then swrScrivi.WriteLine("Qlrh_d_pr: " & cSistema_Impiantistico.outDISIdro.Qlrh_d_pr(mese))
                        If AbilitaTXT Then swrScrivi.WriteLine("Qd_in_pr: " & cSistema_Impiantistico.outDISIdro.Qd_in_pr(mese))

                        ' This copy in outDISIdro.Qd_in is the value the rescaling step later
                        ' multiplies, so it must be set before that step runs.
                        cSistema_Impiantistico.outDISIdro.Qd_in(mese) = cSistema_Impiantistico.outDISIdro.Qd_in_pr(mese)
                        If AbilitaTXT Then swrScrivi.WriteLine("Qd_in = Qd_in_pr: " & cSistema_Impiantistico.outDISIdro.Qd_in(mese))

                        If AbilitaTXT Then swrScrivi.WriteLine("")
                    End If
                Next

                If AbilitaTXT Then swrScrivi.WriteLine("")
                If AbilitaTXT Then swrScrivi.WriteLine("")

            End If
        Next

        If AbilitaTXT Then swrScrivi.Close()

        ' Moves the progress bar forward one step but never past its maximum. ToolStripProgressBar
        ' is not refreshed directly, and the parent is redrawn only when the bar is neither
        ' ToolStripProgressBar nor ProgressBarX.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1

            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is ProgressBarX) Then progressBar.Parent.Refresh()

            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_fabbisogno_ingresso_si1
            If lblStato IsNot Nothing Then lblStato.Refresh()

        End If
    End Sub
    ''' <summary>
    ''' Months are chosen by a positive cooling duration, not by the MeseRaffrescato flag. This also
    ''' keeps the division by duration below from dividing by zero.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Idronica_Primaria_Consumi_Elettrici()
        On Error Resume Next
        Dim NomeTxt As String

        If AbilitaTXT Then
            NomeTxt = CreaNomeTxt_2013("C_Distribuzione_Idronica_Primaria_Consumi_Elettrici", False)
            swrScrivi = New StreamWriter(NomeTxt & ".txt", False)
        End If


        For Each cSistema_Impiantistico As cl_SistemaImpiantistico_C In SistemiImpiantistici_C

            If cSistema_Impiantistico.IsIdronico AndAlso cSistema_Impiantistico.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then
                If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & cSistema_Impiantistico.Nome)

                For mese As Short = 0 To 11

                    If cSistema_Impiantistico.outDURATA.Durata_RAFFRESCAMENTO(mese) > 0 Then
                        If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(mese + 1))

                        ' Load factor = Qd_out / duration / design power. For example, 7200 / 720
                        ' / 20 = 0.5. A design power of zero or less gives 0 instead of dividing.
                        cSistema_Impiantistico.outDISIdro.FC_aux_d_pr(mese) = If(cSistema_Impiantistico.outFI.Fi_des > 0, cSistema_Impiantistico.outDISIdro.Qd_out(mese) / cSistema_Impiantistico.outDURATA.Durata_RAFFRESCAMENTO(mese) / cSistema_Impiantistico.outFI.Fi_des, 0)
                        If AbilitaTXT Then swrScrivi.WriteLine("FC_aux_d_pr: " & cSistema_Impiantistico.outDISIdro.FC_aux_d_pr(mese))

                        ' Constant-speed pumps always run at full factor 1, and variable-speed
                        ' pumps follow the load factor. Any other speed type leaves FV_pr(mese) as
                        ' it was.
                        Select Case cSistema_Impiantistico.DistribuzioneIdronica.cmbTipoVelocita
                            Case Is = E_TipoVelocita.VelocitaCostante
                                cSistema_Impiantistico.outDISIdro.FV_pr(mese) = 1
                            Case Is = E_TipoVelocita.VelocitaVariabile
                                cSistema_Impiantistico.outDISIdro.FV_pr(mese) = cSistema_Impiantistico.outDISIdro.FC_aux_d_pr(mese)
                        End Select

                        If AbilitaTXT Then swrScrivi.WriteLine("FV_pr: " & cSistema_Impiantistico.outDISIdro.FV_pr(mese))

                        ' Auxiliary energy = pump power × speed factor × cooling duration. For
                        ' example, 0.2 × 0.5 × 720 = 72, before the system factor is applied.
                        cSistema_Impiantistico.outDISIdro.Qaux_d_pr(mese) = cSistema_Impiantistico.DistribuzioneIdronica.PA_SistemaDistribuzione * cSistema_Impiantistico.outDISIdro.FV_pr(mese) * cSistema_Impiantistico.outDURATA.Durata_RAFFRESCAMENTO(mese)

                        Dim F_sist As Double

                        ' The system factor is computed once for each system GUID and cached in
                        ' fattoreDiProporzionamento_sistema. Later months and later calls reuse
                        ' the cached value for as long as the dictionary keeps it.
                        If fattoreDiProporzionamento_sistema.ContainsKey(cSistema_Impiantistico.GUID) Then
                            F_sist = fattoreDiProporzionamento_sistema(cSistema_Impiantistico.GUID)
                        Else
                            F_sist = calcolaFattoreDiProporzioneSistema("", "C", cSistema_Impiantistico.GUID)
                            fattoreDiProporzionamento_sistema.Add(cSistema_Impiantistico.GUID, F_sist)
                        End If

                        If AbilitaTXT Then swrScrivi.WriteLine("Fattore di proporzione sistema: " & F_sist)

                        ' For example, with a system factor of 0.6, the 72 above becomes 43.2.
                        cSistema_Impiantistico.outDISIdro.Qaux_d_pr(mese) *= F_sist

                        If AbilitaTXT Then swrScrivi.WriteLine("Qaux_d_pr: " & cSistema_Impiantistico.outDISIdro.Qaux_d_pr(mese))

                        If AbilitaTXT Then swrScrivi.WriteLine("")

                    End If
                Next

                If AbilitaTXT Then swrScrivi.WriteLine("")


            End If
        Next

        If AbilitaTXT Then swrScrivi.Close()

        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1

            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is ProgressBarX) Then progressBar.Parent.Refresh()

            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_perdite_e_recuperi_dis6
            If lblStato IsNot Nothing Then lblStato.Refresh()

        End If
    End Sub
    ''' <summary>
    ''' Applies to every case C system, not only hydronic ones, and scales the Qd_in of the
    ''' hydronic, direct and air distributions by the same factor. The trace text is built in memory
    ''' and written once at the end through swrScriviTXT.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Riproporzionamento_Fabbisogno_Ingresso_Sistema()
        On Error Resume Next
        ' Shows the status text before the work starts, while the other steps update it only after
        ' finishing.
        AggiornaStato(My.Resources.Riproporzionamento_fabbisogno_)

        Dim strOut As New StringBuilder
        Dim F_ripro As Double = 1
        Dim CT As cl_CentraleTermica = Nothing

        For Each cSistema_Impiantistico As cl_SistemaImpiantistico_C In SistemiImpiantistici_C

            strOut.Append("Sistema impiantistico: ")
            strOut.AppendLine(cSistema_Impiantistico.Nome)

            CT = CentraliTermiche.Find_By_GUID_SI_C(cSistema_Impiantistico.GUID, "")
            ' A system with no linked central plant keeps its demand unchanged (factor 1).
            If CT Is Nothing Then

                F_ripro = 1

            Else
                ' The central plant's proportion factor is inverted. For example, a factor of 0.8
                ' gives 1.25, so a Qd_in of 1000 becomes 1250.
                F_ripro = (1 / FattoriDiProporzionamento(CT.GUID))

            End If

            strOut.Append("FattoreDiProporzionamento: ")
            strOut.AppendLine(F_ripro)

            For mese = 0 To 11

                If progettoCorrente.MeseRaffrescato(mese) Then

                    strOut.Append("Mese:")
                    strOut.AppendLine(MonthName(mese + 1))

                    ' The scaling multiplies in place, so running this step twice would apply the
                    ' factor twice. Only months flagged as cooled are changed.
                    cSistema_Impiantistico.outDISIdro.Qd_in(mese) *= F_ripro
                    cSistema_Impiantistico.outDISDir.Qd_in(mese) *= F_ripro
                    cSistema_Impiantistico.outDISAria.Qd_in(mese) *= F_ripro
                    strOut.Append("Qd_in riproporzionato: ")
                    strOut.AppendLine(cSistema_Impiantistico.out_Qd_in(mese))
                    strOut.AppendLine(String.Empty)
                End If

            Next
            strOut.AppendLine(String.Empty)
        Next
        CT = Nothing
        swrScriviTXT("C_Distribuzione_Riproporzionamento_Fabbisogno_Ingresso_Sistema", strOut.ToString)
        strOut.Clear()
        strOut = Nothing
    End Sub
    ''' <summary>
    ''' Works through the active storages for the current plant state. Only storages serving cooling
    ''' alone (service C) are handled, and each is matched to its plant system by GUID_SI_C.
    ''' </summary>
    Private Sub Epix5_C_Accumulo_Perdite_e_Recuperi()
        On Error Resume Next
        Dim NomeTxt As String

        If AbilitaTXT Then
            NomeTxt = CreaNomeTxt_2013("C_Accumulo_Perdite_e_Recuperi", False)
            swrScrivi = New StreamWriter(NomeTxt & ".txt", False)
        End If

        For Each cAccumulo As cl_Accumulo In Edificio.Get_Accumuli_Attivi(StatoIMPIANTO)
            If cAccumulo.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then

                Dim cSistema_Impiantistico_C As cl_SistemaImpiantistico_C = SistemiImpiantistici_C.Find(cAccumulo.GUID_SI_C)

                If AbilitaTXT Then swrScrivi.WriteLine("Accumulo solo C: " & cAccumulo.Nome)
                If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & cSistema_Impiantistico_C.Nome)

                For mese = 0 To 11

                    If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(mese + 1))

                    ' Runs for all twelve months, and a month with zero cooling duration gives
                    ' zero loss. For example, 2 * (25 - 7) * 100 = 3600, so the result is
                    ' positive whenever Teta_s is below Teta_a.
                    cAccumulo.outC.Ql_s(mese) = cAccumulo.Kboll * (cAccumulo.outTETA.Teta_a(mese) - cAccumulo.Teta_s) * cSistema_Impiantistico_C.outDURATA.Durata_RAFFRESCAMENTO(mese)
                    If AbilitaTXT Then swrScrivi.WriteLine("Ql_s di questo accumulo:" & cAccumulo.outC.Ql_s(mese))
                    If AbilitaTXT Then swrScrivi.WriteLine("")

                    If AbilitaTXT Then swrScrivi.WriteLine("lascio a zero Qlrh_s perchè non recupero mai")
                    ' These storages are given no recovered losses, so Qlrh_s is set to zero for
                    ' every month.
                    cAccumulo.outC.Qlrh_s(mese) = 0
                    If AbilitaTXT Then swrScrivi.WriteLine("")

                    ' The loss is added, not assigned, so several storages linked to the same
                    ' system add up into that system's outACC.Ql_s. The total also builds on
                    ' whatever that array already holds.
                    SistemiImpiantistici_C.Find(cAccumulo.GUID_SI_C).outACC.Ql_s(mese) += cAccumulo.outC.Ql_s(mese)
                    If AbilitaTXT Then swrScrivi.WriteLine("")

                Next

                cSistema_Impiantistico_C = Nothing
                If AbilitaTXT Then swrScrivi.WriteLine("")

            End If

        Next
        If AbilitaTXT Then swrScrivi.WriteLine("")
        If AbilitaTXT Then swrScrivi.Close()

        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1

            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is ProgressBarX) Then progressBar.Parent.Refresh()

            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_perdite_e_recuperi_acc0
            If lblStato IsNot Nothing Then lblStato.Refresh()

        End If
    End Sub
    ''' <summary>
    ''' Needs the rescaled Qd_in and the storage losses above, so it must run after both of those
    ''' steps. It covers every case C system and fills only cooled months. For example, Qd_in 1250
    ''' plus Ql_s 3600 gives Qs_in 4850.
    ''' </summary>
    Private Sub Epix5_C_Accumulo_Fabbisogno_Ingresso_Sistema()
        On Error Resume Next
        Dim NomeTxt As String

        If AbilitaTXT Then
            NomeTxt = CreaNomeTxt_2013("C_Accumulo_Fabbisogno_Ingresso_Sistema", False)
            swrScrivi = New StreamWriter(NomeTxt & ".txt", False)
        End If


        For Each cSistema_Impiantistico As cl_SistemaImpiantistico_C In SistemiImpiantistici_C
            If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & cSistema_Impiantistico.Nome)

            For mese = 0 To 11

                ' The month heading goes to the trace for all twelve months, including months that
                ' are not cooled and get no values.
                If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(mese + 1))
                If progettoCorrente.MeseRaffrescato(mese) Then
                    cSistema_Impiantistico.out_Qs_in(mese) = cSistema_Impiantistico.out_Qd_in(mese) + cSistema_Impiantistico.outACC.Ql_s(mese)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qd_in: " & cSistema_Impiantistico.out_Qd_in(mese))
                    If AbilitaTXT Then swrScrivi.WriteLine("Ql_s: " & cSistema_Impiantistico.outACC.Ql_s(mese))
                    If AbilitaTXT Then swrScrivi.WriteLine("Qs_in: " & cSistema_Impiantistico.out_Qs_in(mese))

                    If AbilitaTXT Then swrScrivi.WriteLine("")

                End If
            Next
            If AbilitaTXT Then swrScrivi.WriteLine("")
        Next

        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1

            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is ProgressBarX) Then progressBar.Parent.Refresh()

            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_valori_relativi_al_fab3
            If lblStato IsNot Nothing Then lblStato.Refresh()

        End If


        ' Unlike the other steps, this one closes the trace writer only after the progress bar and
        ' status label have been updated.
        If AbilitaTXT Then swrScrivi.Close()

    End Sub

#End Region


End Class
