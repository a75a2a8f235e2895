' Adjusts one service's twelve monthly results in place, working on a
' cl_UnitaDiCalcolo_OUTPUT_PerServizio passed ByRef. Two methods subtract the electricity covered
' by CG from Qel and a matching primary-energy share from Qp_nren and Qp_ren. The third subtracts
' the exported Phv and CG primary energy from Qp_nren and Qp_ren. Each value reduced here is
' clamped at zero. All three share the same setup: they build a trace file name from the service
' and the building's centralized flags, and, when AbilitaTXT is set, open the shared swrScrivi
' field, write to it and close it within the same call. They skip months in which heating or
' cooling is inactive.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports System.IO
Imports TERMOLOG.PontiTermiciFEM
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.XCAD2D

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Removes the CG-covered electricity from Qel and the OSEl primary shares from Qp_nren and
    ''' Qp_ren, month by month, for one service. Under On Error Resume Next a failing statement is
    ''' skipped and execution goes on with the next one, so the arithmetic still runs when writing
    ''' the trace fails.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG_SingoloServizio(ByRef outUnitaCalcolo As cl_UnitaDiCalcolo_OUTPUT_PerServizio, singoloServizio As clDati.E_SINGOLO_SERVIZIO, Optional nomeUI_Termoautonoma As String = "")
        'UE 2389/13

        On Error Resume Next
        ' The trace name depends on the service letter and on whether that service is centralized.
        ' W checks the ACS flag, C checks the cooling flag, and H, L, T and V all check the
        ' heating flag. In the autonomous case nomeUI_Termoautonoma is appended after an
        ' underscore, so the default empty value gives a name ending in "_".
        Dim nomeFileTXT As String = ""
        ' A service value not listed below leaves nomeFileTXT as the empty string it was
        ' initialized with.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    nomeFileTXT = CreaNomeTxt_2013("H_UnitaDiCalcolo_Qp_Al_Netto_CG_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("H_UnitaDiCalcolo_Qp_Al_Netto_CG_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

            Case clDati.E_SINGOLO_SERVIZIO.W

                If Edificio.CENTRALIZZATO_ACS Then
                    nomeFileTXT = CreaNomeTxt_2013("W_UnitaDiCalcolo_Qp_Al_Netto_CG_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("W_UnitaDiCalcolo_Qp_Al_Netto_CG_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If


            Case clDati.E_SINGOLO_SERVIZIO.C
                If Edificio.CENTRALIZZATO_Raffrescamento Then
                    nomeFileTXT = CreaNomeTxt_2013("C_UnitaDiCalcolo_Qp_Al_Netto_CG_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("C_UnitaDiCalcolo_Qp_Al_Netto_CG_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

            Case clDati.E_SINGOLO_SERVIZIO.L
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    nomeFileTXT = CreaNomeTxt_2013("L_UnitaDiCalcolo_Qp_Al_Netto_CG_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("L_UnitaDiCalcolo_Qp_Al_Netto_CG_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

            Case clDati.E_SINGOLO_SERVIZIO.T

                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    nomeFileTXT = CreaNomeTxt_2013("T_UnitaDiCalcolo_Qp_Al_Netto_CG_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("T_UnitaDiCalcolo_Qp_Al_Netto_CG_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

            Case clDati.E_SINGOLO_SERVIZIO.V

                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    nomeFileTXT = CreaNomeTxt_2013("V_UnitaDiCalcolo_Qp_Al_Netto_CG_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("V_UnitaDiCalcolo_Qp_Al_Netto_CG_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

        End Select

        ' The writer is opened with append set to False, so each call overwrites any earlier trace
        ' with the same name. It is stored in the shared swrScrivi field and must be closed before
        ' another method reopens that field.
        If AbilitaTXT Then
            swrScrivi = New System.IO.StreamWriter(nomeFileTXT & ".txt", False)
        End If

        'ATTENZIONE: non si puo' uscire con il RETURN per isola non servita alla mensilita' int_len ESCLUSA, poiche' in coda alla funzione chiamante c'e' l'integrazione di carico con metodo mensile semplificato

        Dim i As Integer

        ' Index i runs over the 0-based monthly arrays, so MonthName receives i + 1 (i = 0 is
        ' month 1).
        For i = 0 To 11

            ' Only H and C can skip a month. Every other service handles all twelve months, and a
            ' skipped month keeps its values unchanged.
            Dim dontConsider As Boolean = False

            'Riscaldamento: Select Case int_mese_inizio_Risc To int_mese_fine_Risc
            If singoloServizio = clDati.E_SINGOLO_SERVIZIO.H AndAlso Not progettoCorrente.MeseRiscaldato(i) Then
                ' For H, a month that progettoCorrente.MeseRiscaldato reports as not heated is
                ' left untouched.
                dontConsider = True
            End If

            'Raffrescamento: Select Case int_mese_inizio_Raffr To int_mese_fine_Raffr
            If singoloServizio = clDati.E_SINGOLO_SERVIZIO.C AndAlso Not progettoCorrente.MeseRaffrescato(i) Then
                ' For C, months that progettoCorrente.MeseRaffrescato reports as not cooled are
                ' left untouched.
                dontConsider = True
            End If


            If Not dontConsider Then
                ' These lines write the "before" values, so they must stay ahead of the
                ' subtraction to show the unmodified figures.
                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(i + 1))
                If AbilitaTXT Then swrScrivi.WriteLine("")
                'x TXT
                If AbilitaTXT Then swrScrivi.WriteLine("Qel PRIMA DI SOTTRARRE l' On Site CG: " & outUnitaCalcolo.Qel(i) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("On Site CG: " & outUnitaCalcolo.Qel_CopertoDaCG(i) & ".")

                'NB: prima si tiene in considerazione la quota di QEL coperta dal CG
                outUnitaCalcolo.Qel(i) -= outUnitaCalcolo.Qel_CopertoDaCG(i)

                ' Qel cannot go below zero. Example: Qel 120 with 150 covered gives -30, which
                ' becomes 0.
                If outUnitaCalcolo.Qel(i) < 0 Then outUnitaCalcolo.Qel(i) = 0

                ' Logged after the clamp, so the trace shows the value that is actually stored.
                If AbilitaTXT Then swrScrivi.WriteLine("Qel DOPO AVER SOTTRATTO On Site CG: " & outUnitaCalcolo.Qel(i) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("")

                ' The primary-energy subtraction below is independent of the Qel clamp above. It
                ' uses the separate OSEl primary arrays, not a value derived from the clamped Qel.
                If AbilitaTXT Then swrScrivi.WriteLine("Qp_nren PRIMA DI SOTTRARRE l' On Site CG elettrico nren: " & outUnitaCalcolo.Qp_nren(i) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("Qp_ren PRIMA DI SOTTRARRE l' On Site CG elettrico ren: " & outUnitaCalcolo.Qp_ren(i) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("On Site CG elettrico nren: " & outUnitaCalcolo.Qel_CopertoDaCG_OSEl_Primario_nren(i) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("On Site CG elettrico ren: " & outUnitaCalcolo.Qel_CopertoDaCG_OSEl_Primario_ren(i) & ".")

                ' Non-renewable and renewable parts are reduced separately, each by its own OSEl
                ' share.
                outUnitaCalcolo.Qp_nren(i) -= outUnitaCalcolo.Qel_CopertoDaCG_OSEl_Primario_nren(i)
                outUnitaCalcolo.Qp_ren(i) -= outUnitaCalcolo.Qel_CopertoDaCG_OSEl_Primario_ren(i)

                ' Logged before the clamp, so a negative intermediate result shows up in the trace
                ' before the note that it was reset.
                If AbilitaTXT Then swrScrivi.WriteLine("Qp_nren DOPO AVER SOTTRATTO On Site CG elettrico nren: " & outUnitaCalcolo.Qp_nren(i) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("Qp_ren DOPO AVER SOTTRATTO On Site CG elettrico ren: " & outUnitaCalcolo.Qp_ren(i) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("")
                ' Example: Qp_nren 80 minus an OSEl nren share of 95 gives -15, which is stored as
                ' 0. The N.B. line below records the reset.
                If outUnitaCalcolo.Qp_nren(i) < 0 Then
                    outUnitaCalcolo.Qp_nren(i) = 0
                    If AbilitaTXT Then swrScrivi.WriteLine("N.B. SETTO Qp_nren =0 perchè negativa")
                    If AbilitaTXT Then swrScrivi.WriteLine("")
                End If
                ' Same clamp for the renewable part, applied regardless of whether the
                ' non-renewable part was clamped.
                If outUnitaCalcolo.Qp_ren(i) < 0 Then
                    outUnitaCalcolo.Qp_ren(i) = 0
                    If AbilitaTXT Then swrScrivi.WriteLine("N.B. SETTO Qp_ren =0 perchè negativa")
                    If AbilitaTXT Then swrScrivi.WriteLine("")
                End If

            End If 'If Not dontConsider 

        Next i


        ' Closes the writer opened above, flushing the trace. The call is guarded by the same flag
        ' that opened it.
        If AbilitaTXT Then swrScrivi.Close()

    End Sub

    ''' <summary>
    ''' Subtracts the exported primary energy from Qp_nren and Qp_ren for each month: first the Phv
    ''' excess, then the CG excess. Qel is not changed here. The notes above state that each service
    ''' is handled independently of the others.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_SingoloServizio(ByRef outUnitaCalcolo As cl_UnitaDiCalcolo_OUTPUT_PerServizio, singoloServizio As clDati.E_SINGOLO_SERVIZIO, Optional nomeUI_Termoautonoma As String = "")
        'UE 2389/13
        ' il contagiri "i" riferisce ai VETTORI MENSILI INTERNI per il singolo servizio

        'Energia esportata su base energia primaria:-->PHV, CG
        'PER OGNI SERVIZIO INDEPENDENTE DALL'ALTRO PER PRIMARIO GLOBALE!!!!
        On Error Resume Next
        ' Uses the same naming scheme as the other two methods, with a "_Phv_CG_Exp" infix so this
        ' trace does not overwrite theirs.
        Dim nomeFileTXT As String = ""
        ' As elsewhere, L, T and V fall back on the heating centralization flag. Only W and C use
        ' their own flags.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    nomeFileTXT = CreaNomeTxt_2013("H_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("H_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

            Case clDati.E_SINGOLO_SERVIZIO.W

                If Edificio.CENTRALIZZATO_ACS Then
                    nomeFileTXT = CreaNomeTxt_2013("W_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("W_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If


            Case clDati.E_SINGOLO_SERVIZIO.C
                If Edificio.CENTRALIZZATO_Raffrescamento Then
                    nomeFileTXT = CreaNomeTxt_2013("C_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("C_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

            Case clDati.E_SINGOLO_SERVIZIO.L
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    nomeFileTXT = CreaNomeTxt_2013("L_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("L_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

            Case clDati.E_SINGOLO_SERVIZIO.T

                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    nomeFileTXT = CreaNomeTxt_2013("T_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("T_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

            Case clDati.E_SINGOLO_SERVIZIO.V

                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    nomeFileTXT = CreaNomeTxt_2013("V_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("V_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

        End Select

        ' Overwrites any earlier file with this name, because append is False. The shared
        ' swrScrivi field is reused.
        If AbilitaTXT Then
            swrScrivi = New System.IO.StreamWriter(nomeFileTXT & ".txt", False)
        End If

        Dim i As Integer

        ' Twelve months, 0-based, following the same month filter as the other two methods.
        For i = 0 To 11

            ' Only heating and cooling can exclude a month. The other services always have all
            ' twelve months reduced.
            Dim dontConsider As Boolean = False

            'Riscaldamento: Select Case int_mese_inizio_Risc To int_mese_fine_Risc
            If singoloServizio = clDati.E_SINGOLO_SERVIZIO.H AndAlso Not progettoCorrente.MeseRiscaldato(i) Then
                ' A non-heated month for H keeps its Qp values as they are.
                dontConsider = True
            End If

            'Raffrescamento: Select Case int_mese_inizio_Raffr To int_mese_fine_Raffr
            If singoloServizio = clDati.E_SINGOLO_SERVIZIO.C AndAlso Not progettoCorrente.MeseRaffrescato(i) Then
                ' A non-cooled month for C keeps its Qp values as they are.
                dontConsider = True
            End If

            If Not dontConsider Then

                ' Unlike the other methods, no blank line follows the month heading.
                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(i + 1))
                'x TXT

                If AbilitaTXT Then swrScrivi.WriteLine("Qp_nren PRIMA DI SOTTRARRE energia esportata nren: " & outUnitaCalcolo.Qp_nren(i))
                If AbilitaTXT Then swrScrivi.WriteLine("Qp_ren PRIMA DI SOTTRARRE energia esportata ren: " & outUnitaCalcolo.Qp_ren(i))
                If AbilitaTXT Then swrScrivi.WriteLine("energia esportata PHV nren: " & outUnitaCalcolo.Qel_EccedenzaDaPhv_Primario_nren(i))
                If AbilitaTXT Then swrScrivi.WriteLine("energia esportata PHV ren: " & outUnitaCalcolo.Qel_EccedenzaDaPhv_Primario_ren(i))
                ' Phv export is taken off first. The result may go negative here, because clamping
                ' waits until both exports are removed.
                outUnitaCalcolo.Qp_nren(i) -= outUnitaCalcolo.Qel_EccedenzaDaPhv_Primario_nren(i)
                outUnitaCalcolo.Qp_ren(i) -= outUnitaCalcolo.Qel_EccedenzaDaPhv_Primario_ren(i)
                If AbilitaTXT Then swrScrivi.WriteLine("")

                If AbilitaTXT Then swrScrivi.WriteLine("energia esportata CG nren: " & outUnitaCalcolo.Qel_EccedenzaDaCG_Primario_nren(i))
                If AbilitaTXT Then swrScrivi.WriteLine("energia esportata CG ren: " & outUnitaCalcolo.Qel_EccedenzaDaCG_Primario_ren(i))
                ' CG export is then subtracted from the already reduced totals. Example: Qp_nren
                ' 100 minus Phv 70 gives 30, and minus CG 50 gives -20, which the check below
                ' turns into 0.
                outUnitaCalcolo.Qp_nren(i) -= outUnitaCalcolo.Qel_EccedenzaDaCG_Primario_nren(i)
                outUnitaCalcolo.Qp_ren(i) -= outUnitaCalcolo.Qel_EccedenzaDaCG_Primario_ren(i)
                If AbilitaTXT Then swrScrivi.WriteLine("")


                ' Logs the combined result before clamping, so a negative value is visible in the
                ' trace.
                If AbilitaTXT Then swrScrivi.WriteLine("Qp_nren DOPO AVER SOTTRATTO energia esportata nren: " & outUnitaCalcolo.Qp_nren(i))
                If AbilitaTXT Then swrScrivi.WriteLine("Qp_ren DOPO AVER SOTTRATTO energia esportata ren: " & outUnitaCalcolo.Qp_ren(i))
                If AbilitaTXT Then swrScrivi.WriteLine("")
                ' Clamping happens only once, after both exports. Clamping between the two
                ' subtractions would give a different result: with 100, 70 and 50 it would still
                ' be 0, but with Phv 120 and CG 10 it would be 0 instead of -30.
                If outUnitaCalcolo.Qp_nren(i) < 0 Then
                    outUnitaCalcolo.Qp_nren(i) = 0
                    If AbilitaTXT Then swrScrivi.WriteLine("N.B. SETTO Qp_nren =0 perchè negativa")
                    If AbilitaTXT Then swrScrivi.WriteLine("")
                End If
                ' The renewable part is clamped independently of the non-renewable one.
                If outUnitaCalcolo.Qp_ren(i) < 0 Then
                    outUnitaCalcolo.Qp_ren(i) = 0
                    If AbilitaTXT Then swrScrivi.WriteLine("N.B. SETTO Qp_ren =0 perchè negativa")
                    If AbilitaTXT Then swrScrivi.WriteLine("")
                End If

            End If 'If Not dontConsider

        Next

        ' Closes the trace file opened for this service.
        If AbilitaTXT Then swrScrivi.Close()

    End Sub

    ''' <summary>
    ''' Removes the CG-covered electricity from Qel, then subtracts Qel_CopertoDaCG_Primario_nren
    ''' and _ren from Qp_nren and Qp_ren. It follows the first method step by step but uses the
    ''' non-OSEl primary arrays.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG_SingoloServizio(ByRef outUnitaCalcolo As cl_UnitaDiCalcolo_OUTPUT_PerServizio, singoloServizio As clDati.E_SINGOLO_SERVIZIO, Optional nomeUI_Termoautonoma As String = "")
        'UE 2389/13

        On Error Resume Next
        ' Builds exactly the same file names as the first method. With AbilitaTXT on, whichever of
        ' the two runs later overwrites the other's trace.
        Dim nomeFileTXT As String = ""

        ' Service-to-flag mapping is the same as above: W uses ACS, C uses cooling, and H, L, T
        ' and V use heating.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    nomeFileTXT = CreaNomeTxt_2013("H_UnitaDiCalcolo_Qp_Al_Netto_CG_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("H_UnitaDiCalcolo_Qp_Al_Netto_CG_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

            Case clDati.E_SINGOLO_SERVIZIO.W

                If Edificio.CENTRALIZZATO_ACS Then
                    nomeFileTXT = CreaNomeTxt_2013("W_UnitaDiCalcolo_Qp_Al_Netto_CG_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("W_UnitaDiCalcolo_Qp_Al_Netto_CG_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If


            Case clDati.E_SINGOLO_SERVIZIO.C
                If Edificio.CENTRALIZZATO_Raffrescamento Then
                    nomeFileTXT = CreaNomeTxt_2013("C_UnitaDiCalcolo_Qp_Al_Netto_CG_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("C_UnitaDiCalcolo_Qp_Al_Netto_CG_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

            Case clDati.E_SINGOLO_SERVIZIO.L
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    nomeFileTXT = CreaNomeTxt_2013("L_UnitaDiCalcolo_Qp_Al_Netto_CG_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("L_UnitaDiCalcolo_Qp_Al_Netto_CG_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

            Case clDati.E_SINGOLO_SERVIZIO.T

                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    nomeFileTXT = CreaNomeTxt_2013("T_UnitaDiCalcolo_Qp_Al_Netto_CG_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("T_UnitaDiCalcolo_Qp_Al_Netto_CG_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

            Case clDati.E_SINGOLO_SERVIZIO.V

                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    nomeFileTXT = CreaNomeTxt_2013("V_UnitaDiCalcolo_Qp_Al_Netto_CG_Centralizzata", False)
                Else
                    nomeFileTXT = CreaNomeTxt_2013("V_UnitaDiCalcolo_Qp_Al_Netto_CG_Termoautonoma" & "_" & nomeUI_Termoautonoma, False)
                End If

        End Select

        ' Opened for overwrite and stored in the shared writer field, which is closed at the end
        ' of this method.
        If AbilitaTXT Then
            swrScrivi = New System.IO.StreamWriter(nomeFileTXT & ".txt", False)
        End If

        'ATTENZIONE: non si puo' uscire con il RETURN per isola non servita alla mensilita' int_len ESCLUSA, poiche' in coda alla funzione chiamante c'e' l'integrazione di carico con metodo mensile semplificato

        Dim i As Integer

        ' Twelve months, 0-based, with MonthName given i + 1.
        For i = 0 To 11

            ' Only H and C filter months. Excluded months keep their Qel and Qp values unchanged.
            Dim dontConsider As Boolean = False

            'Riscaldamento: Select Case int_mese_inizio_Risc To int_mese_fine_Risc
            If singoloServizio = clDati.E_SINGOLO_SERVIZIO.H AndAlso Not progettoCorrente.MeseRiscaldato(i) Then
                ' Non-heated month for H: skipped.
                dontConsider = True
            End If

            'Raffrescamento: Select Case int_mese_inizio_Raffr To int_mese_fine_Raffr
            If singoloServizio = clDati.E_SINGOLO_SERVIZIO.C AndAlso Not progettoCorrente.MeseRaffrescato(i) Then
                ' Non-cooled month for C: skipped.
                dontConsider = True
            End If


            If Not dontConsider Then
                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(i + 1))
                If AbilitaTXT Then swrScrivi.WriteLine("")
                'x TXT
                If AbilitaTXT Then swrScrivi.WriteLine("Qel al lordo On Site CG: " & outUnitaCalcolo.Qel(i) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaCG: " & outUnitaCalcolo.Qel_CopertoDaCG(i) & ".")
                ' Example: Qel 40 with 25 covered by CG gives 15. A cover larger than Qel is
                ' clamped to 0 on the next line.
                outUnitaCalcolo.Qel(i) -= outUnitaCalcolo.Qel_CopertoDaCG(i)
                If outUnitaCalcolo.Qel(i) < 0 Then outUnitaCalcolo.Qel(i) = 0
                If AbilitaTXT Then swrScrivi.WriteLine("Qel al netto On Site CG: " & outUnitaCalcolo.Qel(i) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("")

                ' The primary-energy reduction uses its own arrays, so it is not affected by
                ' whether Qel was clamped above.
                If AbilitaTXT Then swrScrivi.WriteLine("Qp_nren PRIMA DI SOTTRARRE On Site CG nren: " & outUnitaCalcolo.Qp_nren(i) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("Qp_ren PRIMA DI SOTTRARRE On Site CG ren: " & outUnitaCalcolo.Qp_ren(i) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("On Site CG nren: " & outUnitaCalcolo.Qel_CopertoDaCG_Primario_nren(i) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("On Site CG ren: " & outUnitaCalcolo.Qel_CopertoDaCG_Primario_ren(i) & ".")
                ' nren and ren are each reduced by their own CG primary share.
                outUnitaCalcolo.Qp_nren(i) -= outUnitaCalcolo.Qel_CopertoDaCG_Primario_nren(i)
                outUnitaCalcolo.Qp_ren(i) -= outUnitaCalcolo.Qel_CopertoDaCG_Primario_ren(i)
                If AbilitaTXT Then swrScrivi.WriteLine("Qp_nren DOPO AVER SOTTRATTO On Site CG: " & outUnitaCalcolo.Qp_nren(i) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("Qp_ren DOPO AVER SOTTRATTO On Site CG: " & outUnitaCalcolo.Qp_ren(i) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("")
                ' A negative result, for instance 30 minus 45 = -15, is reset to 0 and noted in
                ' the trace.
                If outUnitaCalcolo.Qp_nren(i) < 0 Then
                    outUnitaCalcolo.Qp_nren(i) = 0
                    If AbilitaTXT Then swrScrivi.WriteLine("N.B. SETTO Qp_nren =0 perchè negativa")
                    If AbilitaTXT Then swrScrivi.WriteLine("")

                End If
                ' The renewable part is clamped on its own.
                If outUnitaCalcolo.Qp_ren(i) < 0 Then
                    outUnitaCalcolo.Qp_ren(i) = 0
                    If AbilitaTXT Then swrScrivi.WriteLine("N.B. SETTO Qp_ren =0 perchè negativa")
                    If AbilitaTXT Then swrScrivi.WriteLine("")

                End If

            End If 'If Not dontConsider 

        Next i

        ' Closes the writer, flushing this service's trace to disk.
        If AbilitaTXT Then swrScrivi.Close()

    End Sub

End Class
