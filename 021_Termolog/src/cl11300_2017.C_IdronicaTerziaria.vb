' Computes three monthly cooling-season quantities for hydronic distribution systems that use the
' detailed distribution method: the auxiliary electric energy of the tertiary circuit, the energy
' demand entering the tertiary circuit, and the heat losses of secondary delivery pipes. Each
' method walks the same nesting: cooling systems, then cooled zones, then the zone's active
' branches whose GUID_SI matches the system, then the cooled months. Per-branch results go into
' the branch output, and the zone and system totals are built with +=. Those totals are only right
' if they start from zero before each method runs. The demand method reads Qaux_lrh_d_tr, which
' the electric-consumption method writes, so the consumption method must run first. Every method
' can write a text trace through the shared writer swrScrivi, and each one ends by advancing the
' shared progress bar.
Imports Termolog.Archivi

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "Perdite e Recuperi"

    ''' <summary>
    ''' For each cooled month, derives a load factor for each branch, turns it into a speed factor,
    ''' and from that gets the auxiliary energy of the tertiary distribution.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Idronica_Terziaria_Consumi_Elettrici()

        ' Any runtime error jumps to the next statement, so a failing step leaves its target value
        ' as it was and the loop keeps going. If the trace file cannot be opened, every later
        ' WriteLine on it is skipped in the same way.
        On Error Resume Next

        'fa mancare l'energia necessaria per il funzionamento del sistema di distribuzione

        Dim NomeFile$

        ' The trace file is overwritten on each run. swrScrivi is a field shared by all three
        ' methods, so each one opens and closes its own file.
        If AbilitaTXT Then
            NomeFile = CreaNomeTxt_2013("C_Distribuzione_Idronica_Terziaria_Consumi_Elettrici", False)
            swrScrivi = New IO.StreamWriter(NomeFile & ".txt", False)
        End If

        'raffrescamento
        '======================
        '*******  x ogni sistema de sistemi impiantistici  estivi  *********
        For Each SIC In SistemiImpiantistici_C

            ' Systems that are not hydronic, or that do not use detailed distribution, are
            ' skipped, and their outputs keep whatever values they already held.
            If SIC.IsIdronico AndAlso SIC.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then
                '***** x ogni zona raffrescata di progetto *****
                For Each ZR In ZoneRaffrescate

                    '***** x ogni ramificazione della zona *****
                    For Each RAMI In ZR.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)

                        ' The zone and branch loops run again for every system, and only branches
                        ' tied to the current system by GUID_SI are computed. So each branch adds
                        ' to the totals of exactly one system.
                        If SIC.GUID = RAMI.GUID_SI Then

                            If AbilitaTXT Then
                                swrScrivi.WriteLine("Sistema impiantistico: " & SIC.Nome & "Zona raffrescata: " & ZR.Descrizione & " - Ramificazione: " & RAMI.Nome)
                            End If

                            '***** x ogni mese o subperiodo *****
                            For i As Int16 = 0 To 11

                                'in raffrescamento
                                If progettoCorrente.MeseRaffrescato(i) Then

                                    If AbilitaTXT Then
                                        swrScrivi.WriteLine("Mese: " & MonthName(i + 1))
                                    End If

                                    ' A zero emission power would make the division below fail. In
                                    ' that case the branch is treated as running at full load with
                                    ' a factor of 1.
                                    If RAMI.PotenzaEmissione(Edificio) = 0 Then
                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("N.B. potenza di emissione della ramificazione = 0")
                                        End If

                                        RAMI.outDISIdro_DETT_2013.FC_aux_d_tr(i) = 1
                                    Else

                                        ' Load factor is the average power needed in the month
                                        ' divided by the branch emission power. For example, Qhr
                                        ' 720, duration 360 and power 4 give 720/360/4 = 0.5. A
                                        ' month with no cooling hours falls back to 1.
                                        If ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(i) > 0 Then
                                            RAMI.outDISIdro_DETT_2013.FC_aux_d_tr(i) = RAMI.outFABB_EFF_C_2013.Qhr(i) / ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(i) / RAMI.PotenzaEmissione(Edificio)
                                        Else
                                            RAMI.outDISIdro_DETT_2013.FC_aux_d_tr(i) = 1
                                        End If

                                    End If

                                    ' Demand above the emission power would give a factor above 1,
                                    ' so the factor is capped at full load.
                                    If RAMI.outDISIdro_DETT_2013.FC_aux_d_tr(i) > 1 Then
                                        RAMI.outDISIdro_DETT_2013.FC_aux_d_tr(i) = 1
                                    End If

                                    If AbilitaTXT Then
                                        swrScrivi.WriteLine("FC_aux_d_tr: " & RAMI.outDISIdro_DETT_2013.FC_aux_d_tr(i))

                                    End If

                                    ' Type 0 runs at constant speed, so FV is 1. Type 1 follows
                                    ' the load factor. Any other value leaves FV_tr for that month
                                    ' unchanged.
                                    Select Case RAMI.cmbTipoVelocita_tr
                                        Case 0
                                            '''normalmente in funzionamento
                                            RAMI.outDISIdro_DETT_2013.FV_tr(i) = 1
                                        Case 1
                                            RAMI.outDISIdro_DETT_2013.FV_tr(i) = RAMI.outDISIdro_DETT_2013.FC_aux_d_tr(i)
                                    End Select

                                    If AbilitaTXT Then
                                        swrScrivi.WriteLine("FV_tr: " & RAMI.outDISIdro_DETT_2013.FV_tr(i))
                                    End If

                                    ' Auxiliary energy is installed auxiliary power times speed
                                    ' factor times cooling hours. For example, power 0.2, FV 0.5
                                    ' and 360 hours give 36.
                                    RAMI.outDISIdro_DETT_2013.Qaux_d_tr(i) = RAMI.PotenzeAusiliariSistemaDistribuzione_tr * RAMI.outDISIdro_DETT_2013.FV_tr(i) * ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(i)

                                    If AbilitaTXT Then
                                        swrScrivi.WriteLine("Qaux_d_tr: " & RAMI.outDISIdro_DETT_2013.Qaux_d_tr(i))
                                    End If

                                    '---------------------------------
                                    ZR.outDISIdro_C_2013.Qaux_d_tr(i) += RAMI.outDISIdro_DETT_2013.Qaux_d_tr(i)
                                    ' These totals use +=, so calling the method twice without
                                    ' resetting them first would double the zone and system
                                    ' values.
                                    SIC.outDISIdro.Qaux_d_tr(i) += RAMI.outDISIdro_DETT_2013.Qaux_d_tr(i)

                                    ' The recoverable share of auxiliary energy is fixed at zero
                                    ' here. It is still added to the totals, so the demand method
                                    ' always subtracts zero for it.
                                    RAMI.outDISIdro_DETT_2013.Qaux_lrh_d_tr(i) = 0

                                    If AbilitaTXT Then
                                        swrScrivi.WriteLine("Qaux_lrh_d_tr: " & RAMI.outDISIdro_DETT_2013.Qaux_lrh_d_tr(i))
                                    End If

                                    ZR.outDISIdro_C_2013.Qaux_lrh_d_tr(i) += RAMI.outDISIdro_DETT_2013.Qaux_lrh_d_tr(i)
                                    SIC.outDISIdro.Qaux_lrh_d_tr(i) += RAMI.outDISIdro_DETT_2013.Qaux_lrh_d_tr(i)

                                    If AbilitaTXT Then
                                        swrScrivi.WriteLine("")
                                    End If

                                End If '(in raffrescamento) fine

                            Next i

                            If AbilitaTXT Then
                                swrScrivi.WriteLine("")
                            End If

                        End If 'SIC.guid = ...

                    Next RAMI

                Next ZR

                If AbilitaTXT Then
                    swrScrivi.WriteLine("")
                End If

            End If 'SIC.IsIdronico

        Next SIC

        If AbilitaTXT Then
            ' The trace is closed only when it was opened. Under Resume Next, a Close that fails
            ' does not stop the progress update below.
            swrScrivi.Close()
        End If

        '# proresso 
        If MostraStato Then
            ' The bar moves one step but never past its maximum. Refresh calls are skipped for
            ' ToolStripProgressBar, and for ProgressBarX the parent refresh is also skipped.
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is Windows.Forms.ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is Windows.Forms.ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()

            ' The status label is optional, so each access to it checks for Nothing first.
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Calcolo_perdite_e_recuperi_dis3
            If Not lblStato Is Nothing Then lblStato.Refresh()

        End If

    End Sub

    ''' <summary>
    ''' Builds the energy entering the tertiary circuit of each branch, sums it per zone and per
    ''' system, then copies the system total into the generic Qd_in.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Idronica_Terziaria_Fabbisogno_Ingresso_Sistema()

        ' As above, errors are skipped statement by statement. A failed term leaves the previous
        ' Qd_in_tr in place.
        On Error Resume Next

        Dim NomeFile$

        ' This opens a new trace file, overwriting any earlier one, on the same shared writer.
        If AbilitaTXT Then
            NomeFile = CreaNomeTxt_2013("C_Distribuzione_Idronica_Terziaria_Fabbisogno_Ingresso_Sistema", False)
            swrScrivi = New IO.StreamWriter(NomeFile & ".txt", False)
        End If


        'raffrescamento
        '======================
        '*******  x ogni sistema de sistemi impiantistici  estivi  *********
        For Each SIC In SistemiImpiantistici_C

            ' The filter matches the one in the consumption method, so both fill the same set of
            ' systems.
            If SIC.IsIdronico AndAlso SIC.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then
                '***** x ogni zona raffrescata di progetto *****
                For Each ZR In ZoneRaffrescate

                    '***** x ogni ramificazione della zona *****
                    For Each RAMI In ZR.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)

                        ' Only branches served by the current system are computed.
                        If SIC.GUID = RAMI.GUID_SI Then

                            If AbilitaTXT Then
                                swrScrivi.WriteLine("Sistema impiantistico: " & SIC.Nome & "Zona raffrescata: " & ZR.Descrizione & " - Ramificazione: " & RAMI.Nome)
                            End If

                            '***** x ogni mese o subperiodo *****
                            For i As Int16 = 0 To 11

                                'in raffrescamento
                                If progettoCorrente.MeseRaffrescato(i) Then

                                    If AbilitaTXT Then
                                        swrScrivi.WriteLine("Mese: " & MonthName(i + 1))
                                    End If

                                    ' Input demand is the branch need plus its distribution
                                    ' losses, minus recovered losses and recovered auxiliary
                                    ' energy. For example, 720 + 30 - 5 - 0 = 745. The last term
                                    ' comes from the consumption method, so that method must
                                    ' already have run.
                                    RAMI.outDISIdro_DETT_2013.Qd_in_tr(i) = RAMI.outFABB_EFF_C_2013.Qhr(i) + RAMI.outDISIdro_DETT_2013.Ql_d_tr(i) - RAMI.outDISIdro_DETT_2013.Qlrh_d_tr(i) - RAMI.outDISIdro_DETT_2013.Qaux_lrh_d_tr(i)
                                    If AbilitaTXT Then
                                        swrScrivi.WriteLine("Qd_in_tr: " & RAMI.outDISIdro_DETT_2013.Qd_in_tr(i))
                                    End If
                                    '---------------------------------
                                    ZR.outDISIdro_C_2013.Qd_in_tr(i) += RAMI.outDISIdro_DETT_2013.Qd_in_tr(i)
                                    ' Accumulated with +=, so zone and system values must be reset
                                    ' before the call.
                                    SIC.outDISIdro.Qd_in_tr(i) += RAMI.outDISIdro_DETT_2013.Qd_in_tr(i)

                                    If AbilitaTXT Then
                                        swrScrivi.WriteLine("")
                                    End If

                                End If '(in raffrescamento) fine

                            Next i

                            If AbilitaTXT Then
                                swrScrivi.WriteLine("")
                            End If

                        End If 'SIC.guid = ...

                    Next RAMI

                Next ZR

                If AbilitaTXT Then
                    swrScrivi.WriteLine("")
                End If

            End If 'SIC.IsIdronico

        Next SIC

        'copia risultati
        '=============================
        '*******  x ogni sistema de sistemi impiantistici  estivi  *********
        For Each SIC In SistemiImpiantistici_C

            ' This second pass is needed because the system total is only complete once every zone
            ' and branch has been added in the loop above.
            If SIC.IsIdronico AndAlso SIC.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then

                If AbilitaTXT Then
                    swrScrivi.WriteLine("Sistema impiantistico: " & SIC.Nome)
                End If

                '***** x ogni mese o subperiodo *****
                For i As Int32 = 0 To 11

                    'in raffrescamento
                    If progettoCorrente.MeseRaffrescato(i) Then

                        If AbilitaTXT Then
                            swrScrivi.WriteLine("Mese: " & MonthName(i + 1))
                        End If

                        ' Qd_in is overwritten, not accumulated. Months that are not cooled keep
                        ' their earlier Qd_in.
                        SIC.outDISIdro.Qd_in(i) = SIC.outDISIdro.Qd_in_tr(i)

                        If AbilitaTXT Then
                            swrScrivi.WriteLine("Qd_in = Qd_in_tr: " & SIC.outDISIdro.Qd_in(i))
                        End If

                        If AbilitaTXT Then
                            swrScrivi.WriteLine("")
                        End If

                    End If

                Next i

            End If 'If SIC.IsIdronico

            ' This blank line sits outside the If, so it is written for every system, including
            ' the ones skipped.
            If AbilitaTXT Then
                swrScrivi.WriteLine("")
            End If

        Next SIC


        ' A single trace file covers both passes, so it is closed only once, after the second
        ' pass.
        If AbilitaTXT Then
            swrScrivi.Close()
        End If

        '# proresso 
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is Windows.Forms.ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is Windows.Forms.ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()

            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Calcolo_perdite_e_recuperi_dis3
            If Not lblStato Is Nothing Then lblStato.Refresh()

        End If

    End Sub

    ''' <summary>
    ''' Computes, for each cooled month, the heat exchanged by each secondary delivery pipe of a
    ''' branch, and adds it to the branch, zone and system totals.
    ''' </summary>
    Private Sub Epix5_C_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi()

        ' Errors are skipped statement by statement, so a pipe that fails mid-way keeps whatever
        ' values were stored for it earlier.
        On Error Resume Next

        Dim NomeFile$

        ' The trace for secondary losses gets its own file and is opened on the shared writer.
        If AbilitaTXT Then
            NomeFile = CreaNomeTxt_2013("C_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi", False)
            swrScrivi = New IO.StreamWriter(NomeFile & ".txt", False)
        End If


        'raffrescamento
        '======================
        '*******  x ogni sistema de sistemi impiantistici  estivi  *********
        For Each SIC In SistemiImpiantistici_C

            ' Same system filter as the tertiary methods.
            If SIC.IsIdronico AndAlso SIC.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then

                '***** x ogni zona raffrescata di progetto *****
                For Each ZR In ZoneRaffrescate

                    '-----------------------------------
                    Dim TubiMandata As clCollezioneTubazioni = Nothing
                    ' Gets every secondary delivery pipe of the zone across all of its branches. A
                    ' zone with none is skipped entirely.
                    TubiMandata = edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_TutteLeRam(ClGlobal.E_SERVIZIO.C, ZR.Id)
                    '---> SOLO se la ZR ha tubi di mandata
                    If TubiMandata.Count > 0 Then
                        '***** x ogni ramificazione della zona *****
                        For Each RAMI In ZR.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)

                            ' Branches of other systems are left to their own system's pass.
                            If SIC.GUID = RAMI.GUID_SI Then

                                If AbilitaTXT Then
                                    swrScrivi.WriteLine("Sistema impiantistico: " & SIC.Nome & "Zona raffrescata: " & ZR.Descrizione & " - Ramificazione: " & RAMI.Nome)
                                End If

                                '''Perdite sul secondario
                                Dim TubiMandataR As clCollezioneTubazioni = Nothing
                                ' Restricts the pipes to those belonging to this branch, so each
                                ' pipe is counted once per branch.
                                TubiMandataR = edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(ClGlobal.E_SERVIZIO.C, ZR.Id, RAMI.GUID)

                                '----------------------VERIFICA TUBO DI MANDATA-----------------------------
                                For Each tubo As clTubazione In TubiMandataR

                                    If AbilitaTXT Then
                                        swrScrivi.WriteLine("TUBO: " & tubo.Descrizione & " - disposizione: " & clTubazione.E_Disposizione_2013_DaEnum_aString(tubo.Disposizione_2013) & " - L: " & tubo.Lunghezza)
                                    End If


                                    For i As Int32 = 0 To 11
                                        If progettoCorrente.MeseRaffrescato(i) Then

                                            If AbilitaTXT Then
                                                swrScrivi.WriteLine("Mese:" & MonthName(i + 1))
                                            End If

                                            ' Water temperature in the pipe is the mean of design
                                            ' flow and return. For example, 7 and 12 give 9.5. It
                                            ' is set for all cooled months before the call below
                                            ' and before the loss loop.
                                            tubo.OUT.T_InAria(i) = (RAMI.Teta_f_des + RAMI.Teta_r_des) / 2

                                            If AbilitaTXT Then
                                                swrScrivi.WriteLine("Temperatura tubo in aria: " & tubo.OUT.T_InAria(i))
                                            End If


                                            If AbilitaTXT Then
                                                swrScrivi.WriteLine("")
                                            End If

                                        End If

                                    Next i


                                    ' The returned text is used only for the trace. The loss loop
                                    ' below reads tubo.OUT.LunghezzaFinale, U and Ta, which this
                                    ' method does not assign itself.
                                    Dim Messaggio$ = Epix5_Calcola_TuboAcqua_Ta_Krh_U(tubo, clDati.E_SINGOLO_SERVIZIO.W, False)

                                    If AbilitaTXT Then
                                        swrScrivi.WriteLine(Messaggio)
                                    End If

                                    ' A separate month loop is needed so the loss uses the pipe
                                    ' state as it stands after the call above.
                                    For i As Int32 = 0 To 11
                                        If progettoCorrente.MeseRaffrescato(i) Then

                                            If AbilitaTXT Then
                                                swrScrivi.WriteLine("Mese:" & MonthName(i + 1))
                                            End If

                                            ' Loss is final length times U times (ambient minus
                                            ' water temperature) times the system's cooling hours.
                                            ' The zone's hours are not used here. For example, 10
                                            ' × 0.2 × (26 − 9.5) × 360 = 11880. The result is
                                            ' positive when the surroundings are warmer than the
                                            ' water.
                                            tubo.OUT.Ql_d(i) = tubo.OUT.LunghezzaFinale * tubo.OUT.U(i) * (tubo.OUT.Ta(i) - tubo.OUT.T_InAria(i)) * SIC.outDURATA.Durata_RAFFRESCAMENTO(i)

                                            If AbilitaTXT Then
                                                swrScrivi.WriteLine("Ql d: " & tubo.OUT.Ql_d(i))
                                            End If

                                            '-----------------------------------
                                            RAMI.outDISIdro_DETT_2013.Ql_d_sc(i) += tubo.OUT.Ql_d(i)
                                            ZR.outDISIdro_C_2013.Ql_d_sc(i) += tubo.OUT.Ql_d(i)
                                            ' Branch totals also use +=, so they sum over all of
                                            ' the branch's pipes and rely on starting from zero.
                                            SIC.outDISIdro.Ql_d_sc(i) += tubo.OUT.Ql_d(i)

                                            '''''VERIFICA TUBO DI MANDATA - RITORNO
                                            tubo.OUT.Qlrh_d(i) = 0
                                            If AbilitaTXT Then
                                                swrScrivi.WriteLine("Qlrh d: " & tubo.OUT.Qlrh_d(i))
                                            End If

                                            '-----------------------------------
                                            RAMI.outDISIdro_DETT_2013.Qlrh_d_sc(i) += tubo.OUT.Qlrh_d(i)
                                            ' The recoverable pipe loss is fixed at zero, but it
                                            ' still goes through the same three totals that the
                                            ' demand method later subtracts.
                                            ZR.outDISIdro_C_2013.Qlrh_d_sc(i) += tubo.OUT.Qlrh_d(i)
                                            SIC.outDISIdro.Qlrh_d_sc(i) += tubo.OUT.Qlrh_d(i)

                                        End If

                                    Next i

                                Next tubo

                                ' A blank line is written after each branch's pipes to separate
                                ' blocks in the trace.
                                If AbilitaTXT Then
                                    swrScrivi.WriteLine("")
                                End If

                            End If 'SIC.guid = ...

                        Next RAMI

                    End If

                Next ZR

                If AbilitaTXT Then
                    swrScrivi.WriteLine("")
                End If

            End If

        Next SIC

        ' The trace closes after all systems have been processed.
        If AbilitaTXT Then
            swrScrivi.Close()
        End If

        '# proresso 
        If MostraStato Then
            ' The progress step and refresh rules are the same as in the two methods above.
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is Windows.Forms.ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is Windows.Forms.ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()

            ' The label text is the same resource used by the tertiary methods.
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Calcolo_perdite_e_recuperi_dis3
            If Not lblStato Is Nothing Then lblStato.Refresh()

        End If

    End Sub


#End Region

End Class
