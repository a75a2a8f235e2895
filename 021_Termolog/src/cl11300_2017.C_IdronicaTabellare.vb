' Monthly cooling-distribution steps for each plant system, one private routine per step, all with
' the same shape: optionally open the debug writer swrScrivi, filter SistemiImpiantistici_C by
' system kind, write per-month results into the system's output objects, then close the writer and
' advance the progress bar and status label. The tabular routines read values already stored on
' the system, such as Qd_out, Ql_d_Tab and Fi_des. The design-power summation must therefore run
' before the tabular auxiliary-consumption routine. The detailed routine adds each pipe's monthly
' loss into the system totals. Under On Error Resume Next a failing statement is skipped and the
' loop continues with whatever values the fields already held.
Imports TERMOLOG.Utility
Imports TERMOLOG.Archivi
Imports System
Partial Public Class cl11300_2017 : Inherits cl11300

    ''' <summary>
    ''' Sets the monthly input demand of hydronic systems with tabular distribution as output demand
    ''' plus tabular loss, and copies it into the common Qd_in field.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema()

        ' ROUTINE CALCOLO DEL FABBISOGNO DI INGRESSO PER OGNI SISTEMA IMPIANTISTICO
        ' ( ESCLUSO QUELLI BITUBI A PORTATA COSTANTE PER I QUALI SI CALCOLA UN FABBISOGNO MEDIO NEL CICLO DI VITA NOMINALE)
        ' PER LE SOLE DISTRIBUZIONI TABELLARI


        On Error Resume Next

        'apro il txt su cui effettuare le scritture funzionali al DEBUG
        Dim nomeTxt As String
        ' When debug output is on, a fresh text file named after the routine is created; passing
        ' False to the StreamWriter overwrites any earlier file instead of appending.
        If AbilitaTXT Then
            nomeTxt = CreaNomeTxt_2013("C_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema", False)
            swrScrivi = New System.IO.StreamWriter(nomeTxt & ".txt", False)
        End If

        For Each SisI As cl_SistemaImpiantistico_C In SistemiImpiantistici_C

            ' Only hydronic systems flagged for tabular distribution are handled here; the other
            ' systems keep their existing Qd_in values.
            If SisI.IsIdronico AndAlso SisI.DistribuzioneIdronica.Si_Distribuzione_Tabellare_2013 Then

                If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & SisI.Nome)

                ' Months are indexed 0 to 11, which is why MonthName is called with MESE + 1.
                For MESE As Int16 = 0 To 11
                    ' Months that are not cooled are skipped, so their entries are neither
                    ' recomputed nor reset.
                    If progettoCorrente.MeseRaffrescato(MESE) Then

                        If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(MESE + 1))

                        ' Example: Qd_out 500 and Ql_d_Tab 40 give Qd_in_Tab 540; both inputs must
                        ' already be filled for this month.
                        SisI.outDISIdro.Qd_in_Tab(MESE) = SisI.outDISIdro.Qd_out(MESE) + SisI.outDISIdro.Ql_d_Tab(MESE) 'RELAZIONE (144)
                        If AbilitaTXT Then swrScrivi.WriteLine("Qd_out: " & SisI.outDISIdro.Qd_out(MESE))
                        If AbilitaTXT Then swrScrivi.WriteLine("Ql_d Tabellare: " & SisI.outDISIdro.Ql_d_Tab(MESE))
                        If AbilitaTXT Then swrScrivi.WriteLine("Qd in Tabellare: " & SisI.outDISIdro.Qd_in_Tab(MESE))

                        ' The tabular result is copied into Qd_in, so code that reads Qd_in gets
                        ' this value for tabular systems.
                        SisI.outDISIdro.Qd_in(MESE) = SisI.outDISIdro.Qd_in_Tab(MESE)
                        If AbilitaTXT Then swrScrivi.WriteLine("Distribuzione TABELLARE, Qd in: " & SisI.outDISIdro.Qd_in(MESE))

                        If AbilitaTXT Then swrScrivi.WriteLine("")

                    End If

                Next

                If AbilitaTXT Then swrScrivi.WriteLine("")

            End If


        Next SisI

        ' The writer is only opened and closed when AbilitaTXT is true, so the flag must not
        ' change while the routine runs.
        If AbilitaTXT Then swrScrivi.Close()

        If MostraStato Then
            ' The bar is advanced by one step per routine and capped at its maximum, so extra
            ' calls cannot push the value out of range.
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            ' ToolStripProgressBar is skipped here and on the next check; the parent refresh is
            ' also skipped for ProgressBarX.
            If Not TypeOf (progressBar) Is System.Windows.Forms.ToolStripProgressBar Then
                progressBar.refresh()
            End If
            If Not (TypeOf (progressBar) Is System.Windows.Forms.ToolStripProgressBar) And Not (TypeOf (progressBar) Is DevComponents.DotNetBar.Controls.ProgressBarX) Then
                progressBar.Parent.Refresh()
            End If
            ' lblStato may be Nothing, so each use is guarded separately.
            If Not IsNothing(lblStato) Then lblStato.Text = My.Resources.Calcolo_fabbisogno_ingresso_di5
            If Not IsNothing(lblStato) Then lblStato.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' For direct systems, the input demand of each cooled month is taken unchanged from the
    ''' system's need Qhr, because there is no distribution loss term to add.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema()

        ' ROUTINE CALCOLO DEL FABBISOGNO DI INGRESSO PER OGNI SISTEMA IMPIANTISTICO
        ' ( ESCLUSO QUELLI BITUBI A PORTATA COSTANTE PER I QUALI SI CALCOLA UN FABBISOGNO MEDIO NEL CICLO DI VITA NOMINALE)
        ' PER LE SOLE DISTRIBUZIONI DIRETTE

        On Error Resume Next

        'apro il txt su cui effettuare le scritture funzionali al DEBUG
        Dim nomeTxt As String
        If AbilitaTXT Then
            nomeTxt = CreaNomeTxt_2013("C_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema", False)
            swrScrivi = New System.IO.StreamWriter(nomeTxt & ".txt", False)
        End If


        For Each SisI As cl_SistemaImpiantistico_C In SistemiImpiantistici_C

            If SisI.IsDiretto Then

                If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & SisI.Nome)

                For MESE As Int16 = 0 To 11
                    If progettoCorrente.MeseRaffrescato(MESE) Then

                        If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(MESE + 1))

                        ' Example: Qhr 1200 for July gives outDISDir.Qd_in 1200 for that month.
                        SisI.outDISDir.Qd_in(MESE) = SisI.outFABB.Qhr(MESE) 'RELAZIONE (133)

                        If AbilitaTXT Then swrScrivi.WriteLine("Qd in: " & SisI.outDISDir.Qd_in(MESE))

                        If AbilitaTXT Then swrScrivi.WriteLine("")

                    End If

                Next

                If AbilitaTXT Then swrScrivi.WriteLine("")

            End If


        Next SisI

        If AbilitaTXT Then swrScrivi.Close()

        ' This is the same progress update as in the other routines; only the status text differs.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If Not TypeOf (progressBar) Is System.Windows.Forms.ToolStripProgressBar Then
                progressBar.refresh()
            End If
            If Not (TypeOf (progressBar) Is System.Windows.Forms.ToolStripProgressBar) And Not (TypeOf (progressBar) Is DevComponents.DotNetBar.Controls.ProgressBarX) Then
                progressBar.Parent.Refresh()
            End If
            If Not IsNothing(lblStato) Then lblStato.Text = My.Resources.Calcolo_fabbisogno_ingresso_di3
            If Not IsNothing(lblStato) Then lblStato.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Sums the emission power of every active cooling branch that belongs to a hydronic or air
    ''' system into the system's design power Fi_des.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici() 'New Termolog 1910
        ' ROUTINE CALCOLO ENERGIA DISPONIBILE RESA DAL SISTEMA DI EMISSIONE

        On Error Resume Next

        'apro il txt su cui effettuare le scritture funzionali al DEBUG
        Dim nomeTxt As String
        If AbilitaTXT Then
            nomeTxt = CreaNomeTxt_2013("C_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici", False)
            swrScrivi = New System.IO.StreamWriter(nomeTxt & ".txt", False)
        End If

        For Each SisI As cl_SistemaImpiantistico_C In SistemiImpiantistici_C

            If SisI.IsIdronico OrElse SisI.IsAeraulico Then

                If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & SisI.Nome)
                ' Each cooled zone is scanned, and only its branches active in StatoIMPIANTO_C
                ' count.
                For Each ZTR As Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate
                    For Each rRaff As cl_Ramificazione_C In ZTR.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)
                        ' Branches are matched to the system by GUID, so a branch adds to exactly
                        ' one system.
                        If rRaff.GUID_SI = SisI.GUID Then
                            ' The sum is added onto whatever Fi_des already holds. Example:
                            ' branches of 4 and 6 give Fi_des 10 only when it starts at 0.
                            SisI.outFI.Fi_des = SisI.outFI.Fi_des + rRaff.PotenzaEmissione(Edificio)
                        End If
                    Next
                Next
                If AbilitaTXT Then swrScrivi.WriteLine("Fi_des come sommatoria ramificazioni: " & SisI.outFI.Fi_des)
                If AbilitaTXT Then swrScrivi.WriteLine("")


            End If

        Next SisI

        If AbilitaTXT Then swrScrivi.Close()

        If MostraStato Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If Not TypeOf (progressBar) Is System.Windows.Forms.ToolStripProgressBar Then
                progressBar.refresh()
            End If
            If Not (TypeOf (progressBar) Is System.Windows.Forms.ToolStripProgressBar) And Not (TypeOf (progressBar) Is DevComponents.DotNetBar.Controls.ProgressBarX) Then
                progressBar.Parent.Refresh()
            End If
            If Not IsNothing(lblStato) Then lblStato.Text = My.Resources.Calcolo_distribuzione_idronica
            If Not IsNothing(lblStato) Then lblStato.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Computes the monthly auxiliary electric energy of tabular hydronic distributions from a load
    ''' factor, a speed factor, the auxiliary power, the cooling duration and a per-system
    ''' proportioning factor.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Idronica_Tabellare_Consumi_Elettrici()

        ' ROUTINE CALCOLO DEI CONSUMI ELETTRICI FAUSILIARI DI DISTRIBUZIONE
        ' DISTRIBUZIONI TABELLARI

        On Error Resume Next

        'apro il txt su cui effettuare le scritture funzionali al DEBUG
        Dim nomeTxt As String
        If AbilitaTXT Then
            nomeTxt = CreaNomeTxt_2013("C_Distribuzione_Idronica_Tabellare_Consumi_Elettrici", False)
            swrScrivi = New System.IO.StreamWriter(nomeTxt & ".txt", False)
        End If

        For Each SisI As cl_SistemaImpiantistico_C In SistemiImpiantistici_C

            ' The filter is the same as in the tabular demand routine, so both handle the same set
            ' of systems.
            If SisI.IsIdronico AndAlso SisI.DistribuzioneIdronica.Si_Distribuzione_Tabellare_2013 Then

                If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & SisI.Nome)
                If AbilitaTXT Then swrScrivi.WriteLine("Fi_des: " & SisI.outFI.Fi_des & " - Potenze ausiliarie: " & SisI.DistribuzioneIdronica.PA_SistemaDistribuzione)

                For MESE As Int16 = 0 To 11
                    ' Here months are selected by a positive cooling duration, not by
                    ' MeseRaffrescato.
                    If SisI.outDURATA.Durata_RAFFRESCAMENTO(MESE) > 0 Then
                        If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(MESE + 1))
                        ' The Durata > 0 check above guards the first division and the Fi_des check
                        ' below guards the second. Fi_des comes
                        ' from the Fides routine, which must run first. Example: Qd_out 3600,
                        ' duration 720, Fi_des 10 give 3600 / 720 / 10 = 0.5.
                        If SisI.outFI.Fi_des > 0 Then
                            SisI.outDISIdro.FC_aux_d_Tab(MESE) = SisI.outDISIdro.Qd_out(MESE) / SisI.outDURATA.Durata_RAFFRESCAMENTO(MESE) / SisI.outFI.Fi_des 'RELAZIONE (138e): NO PIU VALIDO. 
                        Else
                            SisI.outDISIdro.FC_aux_d_Tab(MESE) = 0
                        End If
                        If AbilitaTXT Then swrScrivi.WriteLine("FC_aux_d Tabellare: " & SisI.outDISIdro.FC_aux_d_Tab(MESE))
                        ' Any value other than 0 or 1 leaves FV_Tab unchanged for that month.
                        Select Case SisI.DistribuzioneIdronica.cmbTipoVelocita
                            Case 0 ' impianti a portata idraulica costante
                                SisI.outDISIdro.FV_Tab(MESE) = 1
                            Case 1 ' impianti a portata idraulica variabile
                                ' For variable flow the speed factor equals the load factor, so
                                ' auxiliary energy drops with partial load.
                                SisI.outDISIdro.FV_Tab(MESE) = SisI.outDISIdro.FC_aux_d_Tab(MESE) ' senza correttivi 2008
                        End Select
                        If AbilitaTXT Then swrScrivi.WriteLine("FV Tabellare: " & SisI.outDISIdro.FV_Tab(MESE))
                        ' Example: PA 0.2, FV 0.5 and duration 720 give Qaux_d_Tab 72 before
                        ' proportioning.
                        SisI.outDISIdro.Qaux_d_Tab(MESE) = SisI.DistribuzioneIdronica.PA_SistemaDistribuzione * SisI.outDISIdro.FV_Tab(MESE) * SisI.outDURATA.Durata_RAFFRESCAMENTO(MESE) 'RELAZIONE Append II
                        'modifica del 23 settembre 2014: moltiplico pel fatt prop:
                        Dim ftSistema As Double
                        ' The proportioning factor is computed once per system GUID and cached in
                        ' fattoreDiProporzionamento_sistema. Later months and later calls reuse
                        ' the cached value, so a stale entry persists until the dictionary is
                        ' cleared.
                        If fattoreDiProporzionamento_sistema.ContainsKey(SisI.GUID) Then
                            ftSistema = fattoreDiProporzionamento_sistema.Item(SisI.GUID)
                        Else
                            ftSistema = calcolaFattoreDiProporzioneSistema("", "C", SisI.GUID)
                            fattoreDiProporzionamento_sistema.Add(SisI.GUID, ftSistema)
                        End If

                        If AbilitaTXT Then swrScrivi.WriteLine("Fattore di proporzione sistema: " & ftSistema)
                        ' Example: the 72 above with a factor of 0.8 becomes 57.6.
                        SisI.outDISIdro.Qaux_d_Tab(MESE) *= ftSistema
                        If AbilitaTXT Then swrScrivi.WriteLine("Qaux_d Tabellare: " & SisI.outDISIdro.Qaux_d_Tab(MESE))
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                    End If
                Next

            End If


        Next SisI

        If AbilitaTXT Then swrScrivi.Close()

        If MostraStato Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If Not TypeOf (progressBar) Is System.Windows.Forms.ToolStripProgressBar Then
                progressBar.refresh()
            End If
            If Not (TypeOf (progressBar) Is System.Windows.Forms.ToolStripProgressBar) And Not (TypeOf (progressBar) Is DevComponents.DotNetBar.Controls.ProgressBarX) Then
                progressBar.Parent.Refresh()
            End If
            If Not IsNothing(lblStato) Then lblStato.Text = My.Resources.Calcolo_valori_relativi_ai_con6
            If Not IsNothing(lblStato) Then lblStato.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' For hydronic systems with detailed distribution, sets each pipe's monthly air-side
    ''' temperature and computes its heat flow from length, U, the Ta minus T_InAria difference and
    ''' the cooling duration. The results are accumulated into the system's primary-loss totals.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Idronica_Primaria_Perdite_e_Recuperi()

        ' ROUTINE CALCOLO PERDITE DI CALORE GLOBALE DELLE TUBAZIONI IN AMBIENTE / FRAZIONE RECUPERABILE

        On Error Resume Next

        'apro il txt su cui effettuare le scritture funzionali al DEBUG
        Dim nomeTxt As String
        If AbilitaTXT Then
            nomeTxt = CreaNomeTxt_2013("C_Distribuzione_Idronica_Primaria_Perdite_e_Recuperi", False)
            swrScrivi = New System.IO.StreamWriter(nomeTxt & ".txt", False)
        End If


        For Each SisI As cl_SistemaImpiantistico_C In SistemiImpiantistici_C

            If SisI.IsIdronico AndAlso SisI.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then

                If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & SisI.Nome)

                ' Every pipe goes through two month loops: the first fixes T_InAria, and the
                ' second computes Ql_d after the per-pipe calculation call.
                For Each Tb As Archivi.clTubazione In SisI.DistribuzioneIdronica.Tubazioni

                    If AbilitaTXT Then swrScrivi.WriteLine("TUBO: " & Tb.Descrizione & " - disposizione: " & Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Tb.Disposizione_2013) & " - L: " & Tb.Lunghezza)

                    For MESE As Integer = 0 To 11
                        If progettoCorrente.MeseRaffrescato(MESE) Then
                            If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(MESE + 1))
                            ' Starting at 1000 means TMIN stays 1000 when the system has no active
                            ' branches in any cooled zone.
                            Dim TMIN As Double = 1000
                            For Each Zona As Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate
                                For Each rRaffr As cl_Ramificazione_C In Zona.Get_Ramificazioni_C_Attive_Di_Un_SI_C(SisI.GUID, StatoIMPIANTO_C)
                                    ' Each branch contributes its design mean temperature, and the
                                    ' pipe takes the lowest one. Example: branches at 7/12 and
                                    ' 10/15 give means of 9.5 and 12.5, so T_InAria is 9.5.
                                    Dim Tm As Double = (rRaffr.Teta_r_des + rRaffr.Teta_f_des) / 2
                                    If Tm < TMIN Then
                                        TMIN = Tm
                                    End If
                                Next
                            Next
                            Tb.OUT.T_InAria(MESE) = TMIN
                            If AbilitaTXT Then swrScrivi.WriteLine("Temperatura tubo in aria (valore minimo di media delle temperature dei secondari): " & Tb.OUT.T_InAria(MESE))
                            If AbilitaTXT Then swrScrivi.WriteLine("")
                        End If
                    Next

                    ' The returned text is only logged; the second loop then reads
                    ' Tb.OUT.LunghezzaFinale, U and Ta as they stand after this call.
                    Dim risCalcoli_Tubo As String = Epix5_Calcola_TuboAcqua_Ta_Krh_U(Tb, Archivi.clDati.E_SINGOLO_SERVIZIO.C, False)
                    If AbilitaTXT Then swrScrivi.WriteLine(risCalcoli_Tubo)

                    For MESE As Integer = 0 To 11
                        If progettoCorrente.MeseRaffrescato(MESE) Then
                            If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(MESE + 1))
                            ' Example: length 10, U 0.2, Ta 25, T_InAria 9.5 and duration 720 give
                            ' 10 × 0.2 × 15.5 × 720 = 22320.
                            Tb.OUT.Ql_d(MESE) = Tb.OUT.LunghezzaFinale * Tb.OUT.U(MESE) * (Tb.OUT.Ta(MESE) - Tb.OUT.T_InAria(MESE)) * SisI.outDURATA.Durata_RAFFRESCAMENTO(MESE)
                            If AbilitaTXT Then swrScrivi.WriteLine("Ql d: " & Tb.OUT.Ql_d(MESE))
                            ' The += sums over all pipes of the system, so the total equals the
                            ' pipe sum only if Ql_d_pr starts at 0 for the month.
                            SisI.outDISIdro.Ql_d_pr(MESE) += Tb.OUT.Ql_d(MESE)
                            ' The recoverable part is always 0 in this routine, so Qlrh_d_pr
                            ' receives nothing from these pipes.
                            Tb.OUT.Qlrh_d(MESE) = 0
                            If AbilitaTXT Then swrScrivi.WriteLine("Qlrh d: " & Tb.OUT.Qlrh_d(MESE))
                            SisI.outDISIdro.Qlrh_d_pr(MESE) += Tb.OUT.Qlrh_d(MESE)
                        End If
                    Next

                Next Tb
                If AbilitaTXT Then swrScrivi.WriteLine("")

                If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & SisI.Nome)

                ' This loop only logs the accumulated monthly totals and changes no values.
                For MESE As Integer = 0 To 11
                    If progettoCorrente.MeseRaffrescato(MESE) Then

                        If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(MESE + 1))
                        If AbilitaTXT Then swrScrivi.WriteLine("Ql_d_pr: " & SisI.outDISIdro.Ql_d_pr(MESE))
                        If AbilitaTXT Then swrScrivi.WriteLine("Qlrh_d_pr: " & SisI.outDISIdro.Qlrh_d_pr(MESE))

                        If AbilitaTXT Then swrScrivi.WriteLine("")

                    End If

                Next

                If AbilitaTXT Then swrScrivi.WriteLine("")

            End If

        Next SisI

        If AbilitaTXT Then swrScrivi.Close()

        ' As in the other routines, one progress step is taken and the status label is set to this
        ' step's text.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If Not TypeOf (progressBar) Is System.Windows.Forms.ToolStripProgressBar Then
                progressBar.refresh()
            End If
            If Not (TypeOf (progressBar) Is System.Windows.Forms.ToolStripProgressBar) And Not (TypeOf (progressBar) Is DevComponents.DotNetBar.Controls.ProgressBarX) Then
                progressBar.Parent.Refresh()
            End If
            If Not IsNothing(lblStato) Then lblStato.Text = My.Resources.Calcolo_perdite_e_recuperi_dis6
            If Not IsNothing(lblStato) Then lblStato.Refresh()
        End If

    End Sub

End Class
