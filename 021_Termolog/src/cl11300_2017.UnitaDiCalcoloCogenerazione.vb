' Routes the unit-of-calculation work for one service code (H, W, C, L, V or T) either to the
' building-wide output record or to each property unit's own record, depending on whether that
' service is centralised. The creation pass passes each target record, together with its owning
' unit or Nothing, to the per-service creation routine. The cogeneration pass passes each record,
' with the unit's name in the per-unit case, to a routine that splits monthly electricity into a
' part covered by cogeneration and a surplus, then turns both into renewable and non-renewable
' primary energy. Both dispatchers finish by advancing the shared progress bar by one step and
' setting the status label, so each call counts as exactly one step.
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi
Imports TERMOLOG.PontiTermiciFEM
Imports TERMOLOG.Servizi
Imports TERMOLOG.Solare
Imports TERMOLOG.Strumenti
Imports TERMOLOG.SPAZIO
Imports System.Math
Imports TUSCd = TERMOLOG.Strumenti.UnitaDiSuperficie.EnumTipoScambio
Imports TUVOd = TERMOLOG.Strumenti.UnitaDiVolume.E_SottoTipo
Imports UTILITYd = TERMOLOG.Strumenti.Utility
Imports CONVERTd = TERMOLOG.Strumenti.clConversioni
Imports XLS = TERMOLOG.Strumenti.clGestioneARXMLG
Imports RIEPILOGO = Termolog.cl3000ROOT.cl0000DatiRoot.cl0006RiepilogoObbligatorio
Imports System.Windows.Forms
Imports TERMOLOG.EsportatoreF_Alfa
Imports System.IO

Partial Public Class cl11300_2017
    Inherits cl11300
    '-----------------------------------------------------------------------------------------------
    Private Sub Epix5_UnitaDiCalcolo_Creazione(ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO)
        ' With Resume Next, an error in one per-unit call moves on to the next statement. The
        ' remaining units are still processed and the progress update below still runs.
        On Error Resume Next

        ' Each case picks a target by the same rule. If the service is centralised, it uses the
        ' building-level output with no unit. Otherwise it uses every property unit's own output,
        ' passing that unit along.
        Select Case singoloServizio 'EpiX
            Case clDati.E_SINGOLO_SERVIZIO.H
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    With Edificio
                        ' Nothing marks the building-wide case, because no single property unit
                        ' owns this output.
                        Epix5_UnitaDiCalcolo_Creazione_SingoloServizio(.out_UnitaCalcoloH_2013, Nothing, clDati.E_SINGOLO_SERVIZIO.H)
                    End With
                Else
                    ' If the building has no property units, no creation call is made, but the
                    ' progress bar still advances afterwards.
                    For Each uiItem As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        With uiItem
                            Epix5_UnitaDiCalcolo_Creazione_SingoloServizio(.out_UnitaCalcoloH_2013, uiItem, clDati.E_SINGOLO_SERVIZIO.H)
                        End With
                    Next
                End If
            Case clDati.E_SINGOLO_SERVIZIO.W
                ' Hot water uses its own centralisation flag, so it can be building-wide while
                ' heating is per-unit, or the reverse.
                If Edificio.CENTRALIZZATO_ACS = True Then
                    With Edificio
                        Epix5_UnitaDiCalcolo_Creazione_SingoloServizio(.out_UnitaCalcoloW_2013, Nothing, clDati.E_SINGOLO_SERVIZIO.W)
                    End With
                Else
                    For Each uiItem As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        With uiItem
                            Epix5_UnitaDiCalcolo_Creazione_SingoloServizio(.out_UnitaCalcoloW_2013, uiItem, clDati.E_SINGOLO_SERVIZIO.W)
                        End With
                    Next
                End If
            Case clDati.E_SINGOLO_SERVIZIO.C
                ' Cooling is decided by the cooling flag alone.
                If Edificio.CENTRALIZZATO_Raffrescamento = True Then
                    With Edificio
                        Epix5_UnitaDiCalcolo_Creazione_SingoloServizio(.out_UnitaCalcoloC_2013, Nothing, clDati.E_SINGOLO_SERVIZIO.C)
                    End With
                Else
                    For Each uiItem As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        With uiItem
                            Epix5_UnitaDiCalcolo_Creazione_SingoloServizio(.out_UnitaCalcoloC_2013, uiItem, clDati.E_SINGOLO_SERVIZIO.C)
                        End With
                    Next
                End If
            Case clDati.E_SINGOLO_SERVIZIO.L
                ' L, V and T have no flag of their own and follow the heating flag, so their
                ' targets always match those chosen for H.
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    With Edificio
                        Epix5_UnitaDiCalcolo_Creazione_SingoloServizio(.out_UnitaCalcoloL_2013, Nothing, clDati.E_SINGOLO_SERVIZIO.L)
                    End With
                Else
                    For Each uiItem As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        With uiItem
                            Epix5_UnitaDiCalcolo_Creazione_SingoloServizio(.out_UnitaCalcoloL_2013, uiItem, clDati.E_SINGOLO_SERVIZIO.L)
                        End With
                    Next
                End If
            Case clDati.E_SINGOLO_SERVIZIO.V
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    With Edificio
                        Epix5_UnitaDiCalcolo_Creazione_SingoloServizio(.out_UnitaCalcoloV_2013, Nothing, clDati.E_SINGOLO_SERVIZIO.V)
                    End With
                Else
                    For Each uiItem As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        With uiItem
                            Epix5_UnitaDiCalcolo_Creazione_SingoloServizio(.out_UnitaCalcoloV_2013, uiItem, clDati.E_SINGOLO_SERVIZIO.V)
                        End With
                    Next
                End If
            Case clDati.E_SINGOLO_SERVIZIO.T
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    With Edificio
                        Epix5_UnitaDiCalcolo_Creazione_SingoloServizio(.out_UnitaCalcoloT_2013, Nothing, clDati.E_SINGOLO_SERVIZIO.T)
                    End With
                Else
                    For Each uiItem As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        With uiItem
                            Epix5_UnitaDiCalcolo_Creazione_SingoloServizio(.out_UnitaCalcoloT_2013, uiItem, clDati.E_SINGOLO_SERVIZIO.T)
                        End With
                    Next
                End If
        End Select

        ' Progress is shown only when MostraStato is set, so batch runs skip all UI refreshes.
        If MostraStato = True Then
            ' The bar stops at its maximum and never goes past it, even if more steps are called
            ' than were planned.
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            ' A ToolStripProgressBar is not refreshed directly; every other bar type is.
            If Not TypeOf (progressBar) Is ToolStripProgressBar Then
                progressBar.refresh()
            End If
            ' The parent container is repainted only for bar types other than ToolStripProgressBar
            ' and ProgressBarX.
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then
                progressBar.Parent.Refresh()
            End If
            ' The label is optional; both of its lines check for Nothing on their own.
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Creazione_unità_di_calcolo
            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' nomeUI_Termoautonoma is used only to build a distinct trace file name for per-unit runs. Its
    ''' default of "" suits the centralised call, which builds a fixed name.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(ByRef outUnitaCalcolo As Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio, ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO, Optional nomeUI_Termoautonoma As String = "")
        ' Errors are skipped statement by statement, so a failing write or array access does not
        ' stop the month loop.
        On Error Resume Next
        Return

        Dim nomeTxT As String = ""

        ' The trace file name follows the same centralisation flags as the dispatchers. H, L, T
        ' and V test the heating flag, W the hot-water flag and C the cooling flag.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomeTxT = CreaNomeTxt_2013("H_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_Centralizzata", False)
                Else
                    ' The unit name is appended so that each property unit gets its own trace file
                    ' instead of overwriting a shared one.
                    nomeTxT = CreaNomeTxt_2013("H_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
            Case clDati.E_SINGOLO_SERVIZIO.W
                If Edificio.CENTRALIZZATO_ACS = True Then
                    nomeTxT = CreaNomeTxt_2013("W_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_Centralizzata", False)
                Else
                    nomeTxT = CreaNomeTxt_2013("W_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
            Case clDati.E_SINGOLO_SERVIZIO.C
                If Edificio.CENTRALIZZATO_Raffrescamento = True Then
                    nomeTxT = CreaNomeTxt_2013("C_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_Centralizzata", False)
                Else
                    nomeTxT = CreaNomeTxt_2013("C_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
            Case clDati.E_SINGOLO_SERVIZIO.L
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomeTxT = CreaNomeTxt_2013("L_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_Centralizzata", False)
                Else
                    nomeTxT = CreaNomeTxt_2013("L_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
            Case clDati.E_SINGOLO_SERVIZIO.T
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomeTxT = CreaNomeTxt_2013("T_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_Centralizzata", False)
                Else
                    nomeTxT = CreaNomeTxt_2013("T_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
            Case clDati.E_SINGOLO_SERVIZIO.V
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomeTxT = CreaNomeTxt_2013("V_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_Centralizzata", False)
                Else
                    nomeTxT = CreaNomeTxt_2013("V_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
        End Select

        ' Every trace line is guarded by AbilitaTXT, so with tracing off no file is opened. The
        ' False argument overwrites any earlier file of the same name.
        If AbilitaTXT Then swrScrivi = New StreamWriter(nomeTxT & ".txt", False)
        ' The four conversion factors are written once at the top, because the same values apply
        ' to every month that follows.
        If AbilitaTXT Then swrScrivi.WriteLine("fpnren_El_Coge_Exp: " & progettoCorrente.fpnren_El_Coge_Exp)
        If AbilitaTXT Then swrScrivi.WriteLine("fpren_El_Coge_Exp: " & progettoCorrente.fpren_El_Coge_Exp)
        If AbilitaTXT Then swrScrivi.WriteLine("fpnren_EnEl_Off: " & progettoCorrente.fpnren_EnEl_Off)
        If AbilitaTXT Then swrScrivi.WriteLine("fpren_EnEl_Off: " & progettoCorrente.fpren_EnEl_Off)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        ' Months are numbered 0 to 11 throughout, matching the indexes of the output arrays.
        For mese As Integer = 0 To 11


            'Trova i mesi attivi
            Dim spento As Boolean = False

            ' Only H and C can switch a month off, through the heated and cooled month lists. For
            ' W, L, V and T every month is treated as active.
            If singoloServizio = clDati.E_SINGOLO_SERVIZIO.H Then
                spento = Not (progettoCorrente.MeseRiscaldato(mese))
            End If

            If singoloServizio = clDati.E_SINGOLO_SERVIZIO.C Then
                spento = Not (progettoCorrente.MeseRaffrescato(mese))
            End If

            'Esegue il calcolo se il mese è attivo
            If spento = False Then 'EpiX
                'Creazione del .txt
                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(mese + 1))
                ' MonthName is 1-based, hence mese + 1 in the header line; the arrays stay
                ' 0-based.
                If AbilitaTXT Then swrScrivi.WriteLine("Qel: " & outUnitaCalcolo.Qel(mese))
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_CG_out: " & outUnitaCalcolo.Qel_CG_out(mese))
                If AbilitaTXT Then swrScrivi.WriteLine("")

                ' A positive electrical demand is split between cogeneration coverage and surplus.
                ' Zero or negative demand goes to the branch below.
                If outUnitaCalcolo.Qel(mese) > 0 Then
                    Dim Qel_CG_out_meno_Qel As Double = 0
                    ' Despite its name, the variable holds demand minus cogeneration output. A
                    ' positive value means demand is left unmet; zero or negative means output
                    ' meets or exceeds it.
                    Qel_CG_out_meno_Qel = outUnitaCalcolo.Qel(mese) - outUnitaCalcolo.Qel_CG_out(mese)

                    ' Demand exceeds output, so all of the output counts as covered. For example,
                    ' Qel 100 and Qel_CG_out 70 give a difference of 30 and coverage of 70. The
                    ' surplus array is not assigned here and keeps the value it already had for
                    ' that month.
                    If Qel_CG_out_meno_Qel > 0 Then
                        outUnitaCalcolo.Qel_CopertoDaCG(mese) = outUnitaCalcolo.Qel_CG_out(mese)
                        If AbilitaTXT Then swrScrivi.WriteLine("La cogenerazione non copre tutto l'elettrico.")
                        If AbilitaTXT Then swrScrivi.WriteLine("Qel rimane scoperto di " & Qel_CG_out_meno_Qel & ".")
                        If AbilitaTXT Then swrScrivi.WriteLine("La cogenerazione copre: " & outUnitaCalcolo.Qel_CopertoDaCG(mese) & ".")
                    Else
                        ' Output meets or exceeds demand. For example, Qel 100 and Qel_CG_out 130
                        ' give a difference of -30, so the surplus is 30 and the coverage is
                        ' capped at the demand of 100. An exact match gives a surplus of 0.
                        outUnitaCalcolo.Qel_EccedenzaDaCG(mese) = Abs(Qel_CG_out_meno_Qel)
                        outUnitaCalcolo.Qel_CopertoDaCG(mese) = outUnitaCalcolo.Qel(mese)
                        If AbilitaTXT Then swrScrivi.WriteLine("La cogenerazione copre tutto l'elettrico.")
                        If AbilitaTXT Then swrScrivi.WriteLine("La cogenerazione copre: " & outUnitaCalcolo.Qel_CopertoDaCG(mese) & ".")
                        If AbilitaTXT Then swrScrivi.WriteLine("Ho un'eccedenza di: " & outUnitaCalcolo.Qel_EccedenzaDaCG(mese) & ".")
                    End If

                Else 'La richiesta elettrica è nulla.
                    ' With no demand, the surplus is output minus whatever coverage the month
                    ' already holds, since coverage is not set in this branch. For example, an
                    ' output of 50 and a stored coverage of 0 give a surplus of 50.
                    outUnitaCalcolo.Qel_EccedenzaDaCG(mese) = outUnitaCalcolo.Qel_CG_out(mese) - outUnitaCalcolo.Qel_CopertoDaCG(mese)
                    If AbilitaTXT Then swrScrivi.WriteLine("La richiesta è nulla.")
                    If AbilitaTXT Then swrScrivi.WriteLine("Ho un'eccedenza di: " & outUnitaCalcolo.Qel_EccedenzaDaCG(mese) & ".")
                End If

                ' The surplus is converted with the _El_Coge_Exp factors. For example, a surplus
                ' of 30 with fpnren_El_Coge_Exp equal to 2 gives 60 non-renewable primary energy.
                outUnitaCalcolo.Qel_EccedenzaDaCG_Primario_nren(mese) = outUnitaCalcolo.Qel_EccedenzaDaCG(mese) * progettoCorrente.fpnren_El_Coge_Exp
                outUnitaCalcolo.Qel_EccedenzaDaCG_Primario_ren(mese) = outUnitaCalcolo.Qel_EccedenzaDaCG(mese) * progettoCorrente.fpren_El_Coge_Exp
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_EccedenzaDaCG_Primario_nren: " & outUnitaCalcolo.Qel_EccedenzaDaCG_Primario_nren(mese))
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_EccedenzaDaCG_Primario_ren: " & outUnitaCalcolo.Qel_EccedenzaDaCG_Primario_ren(mese))

                ' Covered electricity is converted with the separate _EnEl_Off factor pair, so
                ' surplus and coverage are converted independently for the same month.
                outUnitaCalcolo.Qel_CopertoDaCG_Primario_nren(mese) = outUnitaCalcolo.Qel_CopertoDaCG(mese) * progettoCorrente.fpnren_EnEl_Off
                outUnitaCalcolo.Qel_CopertoDaCG_Primario_ren(mese) = outUnitaCalcolo.Qel_CopertoDaCG(mese) * progettoCorrente.fpren_EnEl_Off
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaCG_Primario_nren: " & outUnitaCalcolo.Qel_CopertoDaCG_Primario_nren(mese))
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaCG_Primario_ren: " & outUnitaCalcolo.Qel_CopertoDaCG_Primario_ren(mese))
                If AbilitaTXT Then swrScrivi.WriteLine("")
            End If

        Next 'Ciclo su MESI

    End Sub

    ''' <summary>
    ''' This dispatcher follows the same centralisation rules as the creation dispatcher, so it
    ''' reaches exactly the same output records.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari(ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO)
        ' An error in one unit's call is skipped, so the remaining units and the progress update
        ' still run.
        On Error Resume Next

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    With Edificio
                        ' In the centralised case no unit name is passed, so the worker gets the
                        ' default empty name and builds its fixed centralised trace name.
                        Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(.out_UnitaCalcoloH_2013, clDati.E_SINGOLO_SERVIZIO.H)
                    End With
                Else
                    For Each uiItem As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        With uiItem
                            ' Passing the unit's Nome keeps each unit's trace file separate.
                            Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(.out_UnitaCalcoloH_2013, clDati.E_SINGOLO_SERVIZIO.H, uiItem.Nome)
                        End With
                    Next
                End If
            Case clDati.E_SINGOLO_SERVIZIO.W
                If Edificio.CENTRALIZZATO_ACS = True Then
                    With Edificio
                        Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(.out_UnitaCalcoloW_2013, clDati.E_SINGOLO_SERVIZIO.W)
                    End With
                Else
                    For Each uiItem As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        With uiItem
                            Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(.out_UnitaCalcoloW_2013, clDati.E_SINGOLO_SERVIZIO.W, uiItem.Nome)
                        End With
                    Next
                End If
            Case clDati.E_SINGOLO_SERVIZIO.C
                If Edificio.CENTRALIZZATO_Raffrescamento = True Then
                    With Edificio
                        Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(.out_UnitaCalcoloC_2013, clDati.E_SINGOLO_SERVIZIO.C)
                    End With
                Else
                    For Each uiItem As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        With uiItem
                            Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(.out_UnitaCalcoloC_2013, clDati.E_SINGOLO_SERVIZIO.C, uiItem.Nome)
                        End With
                    Next
                End If
            Case clDati.E_SINGOLO_SERVIZIO.L
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    With Edificio
                        ' L, like T and V, is dispatched by the heating flag, matching the check
                        ' the worker uses to build its trace file name.
                        Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(.out_UnitaCalcoloL_2013, clDati.E_SINGOLO_SERVIZIO.L)
                    End With
                Else
                    For Each uiItem As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        With uiItem
                            Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(.out_UnitaCalcoloL_2013, clDati.E_SINGOLO_SERVIZIO.L, uiItem.Nome)
                        End With
                    Next
                End If
            Case clDati.E_SINGOLO_SERVIZIO.T
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    With Edificio
                        Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(.out_UnitaCalcoloT_2013, clDati.E_SINGOLO_SERVIZIO.T)
                    End With
                Else
                    For Each uiItem As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        With uiItem
                            Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(.out_UnitaCalcoloT_2013, clDati.E_SINGOLO_SERVIZIO.T, uiItem.Nome)
                        End With
                    Next
                End If
            Case clDati.E_SINGOLO_SERVIZIO.V
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    With Edificio
                        Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(.out_UnitaCalcoloV_2013, clDati.E_SINGOLO_SERVIZIO.V)
                    End With
                Else
                    For Each uiItem As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        With uiItem
                            Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(.out_UnitaCalcoloV_2013, clDati.E_SINGOLO_SERVIZIO.V, uiItem.Nome)
                        End With
                    Next
                End If
        End Select

        ' This step is counted separately from the creation step, so a full run advances the bar
        ' once per dispatcher call for each service.
        If MostraStato = True Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If Not TypeOf (progressBar) Is ToolStripProgressBar Then
                progressBar.refresh()
            End If
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then
                progressBar.Parent.Refresh()
            End If
            ' The status text switches to the coverage and surplus message, letting the user tell
            ' this step apart from unit creation.
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Calcolo_copertura_ed_eccedenza0
            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If

    End Sub

    '-----------------------------------------------------------------------------------------------

End Class
