' Computes, month by month for cooling, the secondary hydronic distribution stage of the cooling
' systems: auxiliary electric energy per branch, the energy required at the distribution inlet,
' the distribution output and, for systems using the tabular method, the tabular losses. Each
' routine walks the hydronic systems in SistemiImpiantistici_C. The detailed routines also walk
' every cooled zone and its active branches, matching a branch to a system by GUID. Per-branch
' results go into outDISIdro_DETT_2013 and are summed with += into the zone's outDISIdro_C_2013
' and the system's outDISIdro. The routines share the swrScrivi trace writer (when AbilitaTXT is
' set) and the progress bar and status label (when MostraStato is set). Call order matters: the
' auxiliary routine sets Qaux_lrh_d_sc before the inlet routine subtracts it, the inlet routine
' fills Qd_in_sc before the output routine copies it into Qd_out, and the tabular loss routine
' reads Qd_out.
Imports TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "EPIX5 - CRAFFRESCAMENTO"

#Region "DISTRIBUZIONE"

    ' SEZIONE DISTRIBUZIONE 
    Private Sub Epix5_C_Distribuzione_Idronica_Secondaria_Consumi_Elettrici()
        ' Computes the load factor FC_aux_d_sc, the speed factor FV_sc and the auxiliary electric
        ' energy Qaux_d_sc for each active branch of a detailed hydronic system and each cooled
        ' month, then adds the energy into the zone and system totals. With On Error Resume Next,
        ' any failing statement, such as a write to a writer that could not be opened, is skipped
        ' and execution goes on with the next one. A failed assignment therefore leaves its target
        ' holding its previous value instead of stopping the calculation.
        On Error Resume Next
        Dim nomefile As String

        ' swrScrivi is a shared writer field that each routine replaces with a new writer for its
        ' own trace file, so the routines are meant to run one after another, not interleaved.
        If AbilitaTXT Then
            nomefile = CreaNomeTxt_2013("C_Distribuzione_Idronica_Secondaria_Consumi_Elettrici", False)
            ' The second argument False makes the StreamWriter overwrite any earlier trace of this
            ' step instead of appending to it; the writer stays open until the Close near the end
            ' of the method.
            swrScrivi = New System.IO.StreamWriter(nomefile & ".txt", False)
        End If

        ' Only hydronic systems using the detailed 2013 distribution are handled here; tabular
        ' systems get their distribution values in the output and tabular-loss routines.
        For Each OgniSistema_C In SistemiImpiantistici_C
            If OgniSistema_C.IsIdronico Then
                If OgniSistema_C.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then
                    For Each OgniZona_C In ZoneRaffrescate
                        ' verifica se la zona raffrescata appartiene al sistema impiantistico considerato
                        For Each OgniRamificazione_C In OgniZona_C.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)
                            ' A zone's active branches (for the current StatoIMPIANTO_C) may
                            ' belong to different systems, so a branch is processed only when its
                            ' GUID_SI equals this system's GUID, and it adds only to that system's
                            ' totals.
                            If OgniSistema_C.GUID = OgniRamificazione_C.GUID_SI Then
                                If AbilitaTXT Then
                                    swrScrivi.WriteLine("Sistema impiantistico: " & OgniSistema_C.Nome & "Zona raffrescata: " & OgniZona_C.Descrizione & " - Ramificazione: " & OgniRamificazione_C.Nome)
                                End If
                                ' ciclo mensile
                                For wMESE As Int16 = 0 To 11
                                    ' Months not flagged as cooled are skipped and keep whatever
                                    ' the arrays already hold; wMESE runs from 0 to 11, so
                                    ' MonthName receives wMESE + 1.
                                    If progettoCorrente.MeseRaffrescato(wMESE) Then
                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("Mese: " & MonthName(wMESE + 1))
                                        End If
                                        ' norma 13.3.3.3.2 (Fc_aux_d = Qd,in,sc / qt / Pemit)
                                        If OgniRamificazione_C.PotenzaEmissione(Edificio) = 0 Then
                                            If AbilitaTXT Then
                                                swrScrivi.WriteLine("N.B. potenza di emissione della ramificazione = 0")
                                            End If
                                            ' A zero emission power would leave the division below
                                            ' undefined, so the factor is set directly to its
                                            ' upper bound of 1.
                                            OgniRamificazione_C.outDISIdro_DETT_2013.FC_aux_d_sc(wMESE) = 1
                                        Else
                                            ' Worked example: Qd_in_tr = 3600,
                                            ' Durata_RAFFRESCAMENTO = 720 and emission power 10
                                            ' give 3600 / 720 / 10 = 0.5. With Qd_in_tr = 9000 the
                                            ' quotient is 1.25, and the cap on the next statement
                                            ' lowers it to 1. A zero or negative duration also
                                            ' falls back to 1.
                                            If OgniZona_C.outDURATE_2013.Durata_RAFFRESCAMENTO(wMESE) > 0 Then
                                                OgniRamificazione_C.outDISIdro_DETT_2013.FC_aux_d_sc(wMESE) = OgniRamificazione_C.outDISIdro_DETT_2013.Qd_in_tr(wMESE) / OgniZona_C.outDURATE_2013.Durata_RAFFRESCAMENTO(wMESE) / OgniRamificazione_C.PotenzaEmissione(Edificio)
                                            Else
                                                OgniRamificazione_C.outDISIdro_DETT_2013.FC_aux_d_sc(wMESE) = 1
                                            End If
                                        End If
                                        ' Only the upper bound is enforced here; any value of 1 or
                                        ' less passes unchanged into FV_sc.
                                        If OgniRamificazione_C.outDISIdro_DETT_2013.FC_aux_d_sc(wMESE) > 1 Then OgniRamificazione_C.outDISIdro_DETT_2013.FC_aux_d_sc(wMESE) = 1
                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("FC_aux_d_sc: " & OgniRamificazione_C.outDISIdro_DETT_2013.FC_aux_d_sc(wMESE))
                                        End If
                                        ' norma 13.3.3.4
                                        ' ventilconvettore velocita fissa -> fc_aux_d = 1
                                        Select Case OgniRamificazione_C.cmbTipoVelocita_tr
                                            ' Constant-speed units always take FV_sc = 1, while
                                            ' variable-speed units reuse FC_aux_d_sc (0.5 in the
                                            ' example above). Any other cmbTipoVelocita_tr value
                                            ' matches neither case and leaves FV_sc as it was for
                                            ' that month.
                                            Case E_TipoVelocita.VelocitaCostante
                                                OgniRamificazione_C.outDISIdro_DETT_2013.FV_sc(wMESE) = 1
                                            Case E_TipoVelocita.VelocitaVariabile
                                                OgniRamificazione_C.outDISIdro_DETT_2013.FV_sc(wMESE) = OgniRamificazione_C.outDISIdro_DETT_2013.FC_aux_d_sc(wMESE)
                                        End Select
                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("FV_sc: " & OgniRamificazione_C.outDISIdro_DETT_2013.FV_sc(wMESE))
                                        End If


                                        ' norma 13.3.3.2
                                        OgniRamificazione_C.outDISIdro_DETT_2013.Qaux_d_sc(wMESE) = OgniRamificazione_C.PotenzeAusiliariSistemaDistribuzione_sc * OgniRamificazione_C.outDISIdro_DETT_2013.FV_sc(wMESE) * OgniZona_C.outDURATE_2013.Durata_RAFFRESCAMENTO(wMESE)
                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("Qaux_d_sc: " & OgniRamificazione_C.outDISIdro_DETT_2013.Qaux_d_sc(wMESE))
                                        End If
                                        ' Qaux_d_sc, computed just above as auxiliary power ×
                                        ' FV_sc × cooling duration (e.g. 0.2 × 0.5 × 720 = 72), is
                                        ' added with += to the zone and system totals. Those
                                        ' totals therefore need their starting values before this
                                        ' method runs, and a second call without resetting them
                                        ' would count each branch twice.
                                        OgniZona_C.outDISIdro_C_2013.Qaux_d_sc(wMESE) += OgniRamificazione_C.outDISIdro_DETT_2013.Qaux_d_sc(wMESE)
                                        OgniSistema_C.outDISIdro.Qaux_d_sc(wMESE) += OgniRamificazione_C.outDISIdro_DETT_2013.Qaux_d_sc(wMESE)

                                        ' [13.6.1 Ref B.16 - commento 12.3b]
                                        OgniRamificazione_C.outDISIdro_DETT_2013.Qaux_lrh_d_sc(wMESE) = 0
                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("Qaux_lrh_d_sc: " & OgniRamificazione_C.outDISIdro_DETT_2013.Qaux_lrh_d_sc(wMESE))
                                        End If
                                        ' Qaux_lrh_d_sc is forced to 0 just above for cooling, yet
                                        ' it is still summed into the zone and system arrays. The
                                        ' inlet routine then subtracts the branch value from
                                        ' Qd_in_sc.
                                        OgniZona_C.outDISIdro_C_2013.Qaux_lrh_d_sc(wMESE) += OgniRamificazione_C.outDISIdro_DETT_2013.Qaux_lrh_d_sc(wMESE)
                                        OgniSistema_C.outDISIdro.Qaux_lrh_d_sc(wMESE) += OgniRamificazione_C.outDISIdro_DETT_2013.Qaux_lrh_d_sc(wMESE)

                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("")
                                        End If
                                    End If
                                Next  ' <--- ciclo mensile
                                If AbilitaTXT Then
                                    swrScrivi.WriteLine("")
                                End If
                            End If
                        Next
                    Next
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("")
                    End If
                End If
            End If
        Next

        ' The writer is closed under the same AbilitaTXT condition under which it was opened.
        If AbilitaTXT Then
            swrScrivi.Close()
        End If

        ' The bar advances one step but never past its maximum. Refresh is skipped for a
        ' ToolStripProgressBar, and the parent is repainted unless the bar is a
        ' ToolStripProgressBar or a ProgressBarX.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar = False Then
                progressBar.refresh()
            End If
            If TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX Then
            Else
                progressBar.Parent.refresh()
            End If
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Resources.Calcolo_perdite_e_recuperi_dis1
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If

    End Sub

    Private Sub Epix5_C_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema()
        ' Computes the energy required at the inlet of the secondary hydronic distribution for
        ' each active branch and cooled month, sums it into the zone and system totals, and then
        ' copies each system total into Qd_in. It must run after the auxiliary routine, because it
        ' subtracts the Qaux_lrh_d_sc set there, and it reads Ql_d_sc and Qlrh_d_sc as already
        ' filled.
        On Error Resume Next
        Dim nomefile As String

        If AbilitaTXT Then
            nomefile = CreaNomeTxt_2013("C_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema", False)
            swrScrivi = New System.IO.StreamWriter(nomefile & ".txt", False)
        End If

        For Each OgniSistema_C In SistemiImpiantistici_C
            If OgniSistema_C.IsIdronico Then
                If OgniSistema_C.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then
                    For Each OgniZona_C In ZoneRaffrescate
                        ' verifica se la zona raffrescata appartiene al sistema impiantistico considerato
                        For Each OgniRamificazione_C In OgniZona_C.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)
                            ' Same GUID match as in the auxiliary routine, so each branch adds
                            ' only to the totals of its own system.
                            If OgniSistema_C.GUID = OgniRamificazione_C.GUID_SI Then
                                If AbilitaTXT Then
                                    swrScrivi.WriteLine("Sistema impiantistico: " & OgniSistema_C.Nome & "Zona raffrescata: " & OgniZona_C.Descrizione & " - Ramificazione: " & OgniRamificazione_C.Nome)
                                End If
                                ' ciclo mensile
                                For wMESE As Int16 = 0 To 11
                                    If progettoCorrente.MeseRaffrescato(wMESE) Then
                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("Mese: " & MonthName(wMESE + 1))
                                        End If
                                        ' norma 13.3.3.5
                                        OgniRamificazione_C.outDISIdro_DETT_2013.Qd_in_sc(wMESE) = OgniRamificazione_C.outDISIdro_DETT_2013.Qd_in_tr(wMESE) + OgniRamificazione_C.outDISIdro_DETT_2013.Ql_d_sc(wMESE) - OgniRamificazione_C.outDISIdro_DETT_2013.Qlrh_d_sc(wMESE) - OgniRamificazione_C.outDISIdro_DETT_2013.Qaux_lrh_d_sc(wMESE)

                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("Qd_in_sc: " & OgniRamificazione_C.outDISIdro_DETT_2013.Qd_in_sc(wMESE))
                                        End If
                                        ' Qd_in_sc above is the transfer demand plus the
                                        ' distribution losses, minus the recovered losses and the
                                        ' recovered auxiliary energy. For example, Qd_in_tr =
                                        ' 1000, Ql_d_sc = 50, Qlrh_d_sc = 10 and Qaux_lrh_d_sc = 0
                                        ' give 1040.
                                        OgniZona_C.outDISIdro_C_2013.Qd_in_sc(wMESE) += OgniRamificazione_C.outDISIdro_DETT_2013.Qd_in_sc(wMESE)
                                        OgniSistema_C.outDISIdro.Qd_in_sc(wMESE) += OgniRamificazione_C.outDISIdro_DETT_2013.Qd_in_sc(wMESE)

                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("")
                                        End If
                                    End If
                                Next  ' <--- ciclo mensile
                                If AbilitaTXT Then
                                    swrScrivi.WriteLine("")
                                End If
                            End If
                        Next
                    Next
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("")
                    End If
                End If
            End If
        Next

        ' This second pass over the systems runs only after every branch has been summed, so Qd_in
        ' receives the complete system total Qd_in_sc rather than a partial sum.
        For Each OgniSistema_C In SistemiImpiantistici_C
            If OgniSistema_C.IsIdronico Then
                If OgniSistema_C.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then

                    If AbilitaTXT Then
                        swrScrivi.WriteLine("Sistema impiantistico: " & OgniSistema_C.Nome)
                    End If
                    For wMESE As Integer = 0 To 11
                        If progettoCorrente.MeseRaffrescato(wMESE) Then
                            If AbilitaTXT Then
                                swrScrivi.WriteLine("Mese: " & MonthName(wMESE + 1))
                            End If
                            ' For detailed systems the distribution inlet demand equals the
                            ' secondary-circuit total; tabular systems are not written by this
                            ' loop.
                            OgniSistema_C.outDISIdro.Qd_in(wMESE) = OgniSistema_C.outDISIdro.Qd_in_sc(wMESE)
                            If AbilitaTXT Then
                                swrScrivi.WriteLine("Qd_in = Qd_in_sc: " & OgniSistema_C.outDISIdro.Qd_in(wMESE))
                            End If
                            If AbilitaTXT Then
                                swrScrivi.WriteLine("")
                            End If
                        End If
                    Next
                End If
            End If
            ' This blank separator sits outside both If blocks, so it is written for every system,
            ' including non-hydronic and tabular ones.
            If AbilitaTXT Then
                swrScrivi.WriteLine("")
            End If
        Next

        If AbilitaTXT Then
            swrScrivi.Close()
        End If

        If MostraStato Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar = False Then
                progressBar.refresh()
            End If
            If TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX Then
            Else
                progressBar.Parent.refresh()
            End If
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Resources.Calcolo_perdite_e_recuperi_dis1
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If
    End Sub

    Private Sub Epix5_C_Distribuzione_Idronica_Uscita()
        ' Sets the distribution output Qd_out of every hydronic system for each cooled month.
        ' Tabular systems take the demand outFABB.Qhr, and all others take the summed Qd_in_sc, so
        ' this must run after the inlet routine. The progress bar is advanced twice, once before
        ' and once after the trace file is closed, each time with a different status text.
        On Error Resume Next
        Dim nomefile As String

        If AbilitaTXT Then
            nomefile = CreaNomeTxt_2013("C_Distribuzione_Idronica_Uscita", False)
            swrScrivi = New System.IO.StreamWriter(nomefile & ".txt", False)
        End If

        ' calcolo Qd_out
        For Each OgniSistema_C In SistemiImpiantistici_C
            If OgniSistema_C.IsIdronico Then
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Sistema impiantistico: " & OgniSistema_C.Nome)
                End If
                For wMESE As Int16 = 0 To 11
                    If progettoCorrente.MeseRaffrescato(wMESE) Then
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("Mese: " & MonthName(wMESE + 1))
                        End If
                        ' Any hydronic system not flagged as tabular takes Qd_in_sc, including one
                        ' flagged as neither tabular nor detailed, whose Qd_in_sc keeps whatever
                        ' value it already had.
                        If OgniSistema_C.DistribuzioneIdronica.Si_Distribuzione_Tabellare_2013 Then
                            OgniSistema_C.outDISIdro.Qd_out(wMESE) = OgniSistema_C.outFABB.Qhr(wMESE)
                        Else
                            OgniSistema_C.outDISIdro.Qd_out(wMESE) = OgniSistema_C.outDISIdro.Qd_in_sc(wMESE)
                        End If
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("Qd_out: " & OgniSistema_C.outDISIdro.Qd_out(wMESE))
                        End If
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("")
                        End If
                    End If
                Next
                If AbilitaTXT Then
                    swrScrivi.WriteLine("")
                End If
            End If
        Next

        ' First progress step, shown with the same status text as the first step of the tabular
        ' loss routine.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar = False Then
                progressBar.refresh()
            End If
            If TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX Then
            Else
                progressBar.Parent.refresh()
            End If
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Resources.Calcolo_valori_relativi_alle_p8
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If

        If AbilitaTXT Then
            swrScrivi.Close()
        End If

        ' Second progress step, taken after the writer is closed; the bar advances once more,
        ' still capped at its maximum.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar = False Then
                progressBar.refresh()
            End If
            If TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX Then
            Else
                progressBar.Parent.refresh()
            End If
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Resources.Calcolo_uscita_distribuzione_i
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If
    End Sub

    Private Sub Epix5_C_Distribuzione_Idronica_Tabellare_Perdite()
        ' Computes the tabular distribution losses of each tabular hydronic system from its output
        ' Qd_out and its efficiency EtaD, so Epix5_C_Distribuzione_Idronica_Uscita must have
        ' filled Qd_out first.
        On Error Resume Next
        Dim nomefile As String

        If AbilitaTXT Then
            nomefile = CreaNomeTxt_2013("C_Distribuzione_Idronica_Tabellare_Perdite", False)
            swrScrivi = New System.IO.StreamWriter(nomefile & ".txt", False)
        End If

        For Each OgniSistema_C In SistemiImpiantistici_C
            If OgniSistema_C.IsIdronico Then
                If OgniSistema_C.DistribuzioneIdronica.Si_Distribuzione_Tabellare_2013 Then
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("Sistema impiantistico: " & OgniSistema_C.Nome)
                    End If
                    For wMESE As Int16 = 0 To 11
                        If progettoCorrente.MeseRaffrescato(wMESE) Then
                            If AbilitaTXT Then
                                swrScrivi.WriteLine("Mese: " & MonthName(wMESE + 1))
                            End If
                            ' Qd_out × (1 − EtaD) / EtaD equals Qd_out / EtaD − Qd_out. With
                            ' Qd_out = 900 and EtaD = 0.9 it gives 900 × 0.1 / 0.9 = 100, and EtaD
                            ' = 1 gives zero losses. EtaD is one value per system, used for every
                            ' month.
                            OgniSistema_C.outDISIdro.Ql_d_Tab(wMESE) = OgniSistema_C.outDISIdro.Qd_out(wMESE) * ((1 - OgniSistema_C.DistribuzioneIdronica.EtaD) / OgniSistema_C.DistribuzioneIdronica.EtaD)
                            If AbilitaTXT Then
                                swrScrivi.WriteLine("Ql d Tabellare: " & OgniSistema_C.outDISIdro.Ql_d_Tab(wMESE))
                            End If
                            If AbilitaTXT Then
                                swrScrivi.WriteLine("")
                            End If
                        End If
                    Next
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("")
                    End If
                End If
            End If
        Next

        If MostraStato Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar = False Then
                progressBar.refresh()
            End If
            If TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX Then
            Else
                progressBar.Parent.refresh()
            End If
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Resources.Calcolo_valori_relativi_alle_p8
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If

        ' As in the output routine, the writer is closed between the two progress steps.
        If AbilitaTXT Then
            swrScrivi.Close()
        End If

        If MostraStato Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar = False Then
                progressBar.refresh()
            End If
            If TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX Then
            Else
                progressBar.Parent.refresh()
            End If
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Resources.Calcolo_perdite_distribuzione_
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If
    End Sub


#End Region

#End Region

End Class
