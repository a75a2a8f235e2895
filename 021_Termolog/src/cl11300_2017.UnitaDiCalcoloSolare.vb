' Converts each month's solar-thermal output Q_sol_out into primary energy, split into a
' non-renewable and a renewable part, and dispatches the per-service primary-energy steps. Each
' dispatcher looks at whether a service is centralised. If it is, it passes the building-level
' output object with an empty unit name; if not, it passes the output object of each
' UnitàImmobiliare together with that unit's name. The Q_sol_out worker reads Q_sol_out, so an
' earlier step must have filled it. It writes the two primary arrays back into the same object it
' was given and can log to a text file through the shared swrScrivi writer. After its calls, each
' dispatcher advances the shared progress bar and status label when MostraStato is set.
Imports System.Math
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.Cantiere
Imports TERMOLOG.Archivi.Edificio

Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi.ElaborazioniCalcolo


Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Calcolo Q_sol_out A.11
    ''' st_13790_2008_A, 2013
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Q_sol_out_Primario_SingoloServizio(ByRef outUnitaCalcolo As cl_UnitaDiCalcolo_OUTPUT_PerServizio, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, Optional ByVal nomeUI_Termoautonoma As String = "")

        ' With On Error Resume Next, a failing statement is skipped and the next one runs. If the
        ' StreamWriter cannot be opened, the later WriteLine calls fail and are skipped in the
        ' same way, and the monthly arrays are still filled.
        On Error Resume Next

        ' Stays empty when singoloServizio is not H, W or C, because no Case below assigns it.
        Dim vNomeTxt As String = ""

        ' The log name depends on the service and on whether that service is centralised. Per-unit
        ' names end with the unit name, so each unit writes its own file. For example, H with unit
        ' "A1" gives the base "H_UnitaDiCalcolo_Q_sol_out_Primario_Termoautonoma_A1".
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    vNomeTxt = CreaNomeTxt_2013("H_UnitaDiCalcolo_Q_sol_out_Primario_Centralizzata", False)
                Else
                    vNomeTxt = CreaNomeTxt_2013("H_UnitaDiCalcolo_Q_sol_out_Primario_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
            Case clDati.E_SINGOLO_SERVIZIO.W
                If Edificio.CENTRALIZZATO_ACS Then
                    vNomeTxt = CreaNomeTxt_2013("W_UnitaDiCalcolo_Q_sol_out_Primario_Centralizzata", False)
                Else
                    vNomeTxt = CreaNomeTxt_2013("W_UnitaDiCalcolo_Q_sol_out_Primario_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
            Case clDati.E_SINGOLO_SERVIZIO.C
                If Edificio.CENTRALIZZATO_Raffrescamento Then
                    vNomeTxt = CreaNomeTxt_2013("C_UnitaDiCalcolo_Q_sol_out_Primario_Centralizzata", False)
                Else
                    vNomeTxt = CreaNomeTxt_2013("C_UnitaDiCalcolo_Q_sol_out_Primario_Termoautonoma_" & nomeUI_Termoautonoma, False)
                End If
        End Select

        ' swrScrivi is a shared field. Opening with append False overwrites any earlier file of
        ' the same name. Every write below is guarded by AbilitaTXT, and so is the Close at the
        ' end.
        If AbilitaTXT Then swrScrivi = New System.IO.StreamWriter(vNomeTxt & ".txt", False)

        ' The two conversion factors are project-wide and the same for every month, so they are
        ' logged once before the loop.
        If AbilitaTXT Then swrScrivi.WriteLine("fpnren_Sol_On: " & progettoCorrente.fpnren_Sol_On)
        If AbilitaTXT Then swrScrivi.WriteLine("fpren_Sol_On: " & progettoCorrente.fpren_Sol_On)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        Dim vMese As Integer
        ' Months are indexed 0 to 11. MonthName takes 1 to 12, which is why the log uses vMese +
        ' 1.
        For vMese = 0 To 11

            ' Heating skips months that are not heated, and cooling skips months that are not
            ' cooled. W runs all twelve months. For a skipped month the primary arrays are not
            ' written and keep whatever they already held.
            Dim vSkip As Boolean = False
            If singoloServizio = clDati.E_SINGOLO_SERVIZIO.H Then
                If Not progettoCorrente.MeseRiscaldato(vMese) Then vSkip = True
            End If
            If singoloServizio = clDati.E_SINGOLO_SERVIZIO.C Then
                If Not progettoCorrente.MeseRaffrescato(vMese) Then vSkip = True
            End If

            If Not vSkip Then

                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(vMese + 1))
                If AbilitaTXT Then swrScrivi.WriteLine("")
                If AbilitaTXT Then swrScrivi.WriteLine("Q_sol_out: " & outUnitaCalcolo.Q_sol_out(vMese))

                ' Both parts come from the same Q_sol_out, each scaled by its own factor. For
                ' example, Q_sol_out = 120 with fpnren_Sol_On = 0.5 and fpren_Sol_On = 1.0 gives
                ' nren = 60 and ren = 120.
                outUnitaCalcolo.Q_sol_out_Primario_nren(vMese) = outUnitaCalcolo.Q_sol_out(vMese) * progettoCorrente.fpnren_Sol_On
                outUnitaCalcolo.Q_sol_out_Primario_ren(vMese) = outUnitaCalcolo.Q_sol_out(vMese) * progettoCorrente.fpren_Sol_On

                If AbilitaTXT Then swrScrivi.WriteLine("Q_sol_out_Primario_nren: " & outUnitaCalcolo.Q_sol_out_Primario_nren(vMese))
                If AbilitaTXT Then swrScrivi.WriteLine("Q_sol_out_Primario_ren: " & outUnitaCalcolo.Q_sol_out_Primario_ren(vMese))

                If AbilitaTXT Then swrScrivi.WriteLine("")
            End If

        Next

        ' Closing flushes the buffered lines to the file and releases it before the next unit or
        ' service opens swrScrivi again.
        If AbilitaTXT Then swrScrivi.Close()

    End Sub
    ''' <summary>
    ''' Runs the Q_sol_out primary conversion for one service. There is a single call on the
    ''' building object when the service is centralised, and one call per unit otherwise. Only H, W
    ''' and C are handled; any other value makes no call, but the progress step still runs.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Q_sol_out_Primario(ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO)

        ' Errors are skipped here too, so a problem with one unit does not stop the progress
        ' update below.
        On Error Resume Next

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Q_sol_out_Primario_SingoloServizio(Edificio.out_UnitaCalcoloH_2013, clDati.E_SINGOLO_SERVIZIO.H, "")
                Else
                    ' The unit name is passed so the worker can build a distinct log file name for
                    ' each unit.
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Q_sol_out_Primario_SingoloServizio(UI.out_UnitaCalcoloH_2013, clDati.E_SINGOLO_SERVIZIO.H, UI.Nome)
                    Next
                End If

            Case clDati.E_SINGOLO_SERVIZIO.W
                If Edificio.CENTRALIZZATO_ACS Then
                    Epix5_UnitaDiCalcolo_Q_sol_out_Primario_SingoloServizio(Edificio.out_UnitaCalcoloW_2013, clDati.E_SINGOLO_SERVIZIO.W, "")
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Q_sol_out_Primario_SingoloServizio(UI.out_UnitaCalcoloW_2013, clDati.E_SINGOLO_SERVIZIO.W, UI.Nome)
                    Next
                End If

            Case clDati.E_SINGOLO_SERVIZIO.C
                If Edificio.CENTRALIZZATO_Raffrescamento Then
                    Epix5_UnitaDiCalcolo_Q_sol_out_Primario_SingoloServizio(Edificio.out_UnitaCalcoloC_2013, clDati.E_SINGOLO_SERVIZIO.C, "")
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Q_sol_out_Primario_SingoloServizio(UI.out_UnitaCalcoloC_2013, clDati.E_SINGOLO_SERVIZIO.C, UI.Nome)
                    Next
                End If
        End Select

        ' The bar moves one step per dispatcher call, and the check stops it at its maximum.
        ' Refresh is skipped for ToolStripProgressBar. The parent refresh is skipped for both
        ' ToolStripProgressBar and ProgressBarX.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If TypeOf Me.progressBar Is ToolStripProgressBar = False Then progressBar.refresh()
            If TypeOf Me.progressBar Is ToolStripProgressBar = False And TypeOf Me.progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX = False Then progressBar.Parent.Refresh()
            ' lblStato may be Nothing, so both label calls check it first.
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_solare_termico_primari
            If lblStato IsNot Nothing Then lblStato.Refresh()

        End If

    End Sub
    ''' <summary>
    ''' Runs the net-of-PV primary step for six services: H, W, C, L, T and V. Only H, W and C have
    ''' their own centralisation flag. L, T and V follow CENTRALIZZATO_Riscaldamento, so they switch
    ''' between building and units together with heating.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv(ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO)

        ' Errors are skipped, so a failure in one unit's call does not prevent the progress step
        ' at the end.
        On Error Resume Next

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H

                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_SingoloServizio(Edificio.out_UnitaCalcoloH_2013, clDati.E_SINGOLO_SERVIZIO.H, "")
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_SingoloServizio(UI.out_UnitaCalcoloH_2013, clDati.E_SINGOLO_SERVIZIO.H, UI.Nome)
                    Next
                End If

            Case clDati.E_SINGOLO_SERVIZIO.W

                If Edificio.CENTRALIZZATO_ACS Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_SingoloServizio(Edificio.out_UnitaCalcoloW_2013, clDati.E_SINGOLO_SERVIZIO.W, "")
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_SingoloServizio(UI.out_UnitaCalcoloW_2013, clDati.E_SINGOLO_SERVIZIO.W, UI.Nome)
                    Next
                End If

            Case clDati.E_SINGOLO_SERVIZIO.C

                If Edificio.CENTRALIZZATO_Raffrescamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_SingoloServizio(Edificio.out_UnitaCalcoloC_2013, clDati.E_SINGOLO_SERVIZIO.C, "")
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_SingoloServizio(UI.out_UnitaCalcoloC_2013, clDati.E_SINGOLO_SERVIZIO.C, UI.Nome)
                    Next
                End If

            ' L reads the heating flag, so its building-level object out_UnitaCalcoloL_2013 is
            ' used exactly when heating is centralised.
            Case clDati.E_SINGOLO_SERVIZIO.L

                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_SingoloServizio(Edificio.out_UnitaCalcoloL_2013, clDati.E_SINGOLO_SERVIZIO.L, "")
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_SingoloServizio(UI.out_UnitaCalcoloL_2013, clDati.E_SINGOLO_SERVIZIO.L, UI.Nome)
                    Next
                End If

            ' T also follows the heating flag, using out_UnitaCalcoloT_2013 for the building or
            ' for each unit.
            Case clDati.E_SINGOLO_SERVIZIO.T
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_SingoloServizio(Edificio.out_UnitaCalcoloT_2013, clDati.E_SINGOLO_SERVIZIO.T, "")
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_SingoloServizio(UI.out_UnitaCalcoloT_2013, clDati.E_SINGOLO_SERVIZIO.T, UI.Nome)
                    Next
                End If


            ' V follows the heating flag in the same way, with out_UnitaCalcoloV_2013.
            Case clDati.E_SINGOLO_SERVIZIO.V
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_SingoloServizio(Edificio.out_UnitaCalcoloV_2013, clDati.E_SINGOLO_SERVIZIO.V, "")
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_SingoloServizio(UI.out_UnitaCalcoloV_2013, clDati.E_SINGOLO_SERVIZIO.V, UI.Nome)
                    Next
                End If
        End Select

        ' This is the same progress update as in the Q_sol_out dispatcher: one step, capped at the
        ' maximum, with type-dependent refreshes.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If TypeOf Me.progressBar Is ToolStripProgressBar = False Then progressBar.refresh()
            If TypeOf Me.progressBar Is ToolStripProgressBar = False And TypeOf Me.progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX = False Then progressBar.Parent.Refresh()
            ' This status text is the same resource the CG dispatcher below shows.
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_energia_primaria_al_ne0
            If lblStato IsNot Nothing Then lblStato.Refresh()

        End If

    End Sub
    ''' <summary>
    ''' Runs the CG step with the same branching as the net-of-PV dispatcher, covering the same six
    ''' services. L, T and V again follow CENTRALIZZATO_Riscaldamento, and per-unit calls pass the
    ''' unit name.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG(ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO)

        ' Errors are skipped so the progress step below is still reached.
        On Error Resume Next

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H

                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG_SingoloServizio(Edificio.out_UnitaCalcoloH_2013, clDati.E_SINGOLO_SERVIZIO.H, "")
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG_SingoloServizio(UI.out_UnitaCalcoloH_2013, clDati.E_SINGOLO_SERVIZIO.H, UI.Nome)
                    Next
                End If

            Case clDati.E_SINGOLO_SERVIZIO.W

                If Edificio.CENTRALIZZATO_ACS Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG_SingoloServizio(Edificio.out_UnitaCalcoloW_2013, clDati.E_SINGOLO_SERVIZIO.W, "")
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG_SingoloServizio(UI.out_UnitaCalcoloW_2013, clDati.E_SINGOLO_SERVIZIO.W, UI.Nome)
                    Next
                End If

            Case clDati.E_SINGOLO_SERVIZIO.C

                If Edificio.CENTRALIZZATO_Raffrescamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG_SingoloServizio(Edificio.out_UnitaCalcoloC_2013, clDati.E_SINGOLO_SERVIZIO.C, "")
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG_SingoloServizio(UI.out_UnitaCalcoloC_2013, clDati.E_SINGOLO_SERVIZIO.C, UI.Nome)
                    Next
                End If

            ' Like the net-of-PV step, L uses the heating flag to choose between the building
            ' object and each unit's object.
            Case clDati.E_SINGOLO_SERVIZIO.L

                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG_SingoloServizio(Edificio.out_UnitaCalcoloL_2013, clDati.E_SINGOLO_SERVIZIO.L, "")
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG_SingoloServizio(UI.out_UnitaCalcoloL_2013, clDati.E_SINGOLO_SERVIZIO.L, UI.Nome)
                    Next
                End If

            ' T follows the heating centralisation flag here as well.
            Case clDati.E_SINGOLO_SERVIZIO.T
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG_SingoloServizio(Edificio.out_UnitaCalcoloT_2013, clDati.E_SINGOLO_SERVIZIO.T, "")
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG_SingoloServizio(UI.out_UnitaCalcoloT_2013, clDati.E_SINGOLO_SERVIZIO.T, UI.Nome)
                    Next
                End If


            ' V follows the heating centralisation flag here as well.
            Case clDati.E_SINGOLO_SERVIZIO.V
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG_SingoloServizio(Edificio.out_UnitaCalcoloV_2013, clDati.E_SINGOLO_SERVIZIO.V, "")
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG_SingoloServizio(UI.out_UnitaCalcoloV_2013, clDati.E_SINGOLO_SERVIZIO.V, UI.Nome)
                    Next
                End If
        End Select

        ' Advances the shared progress bar once more. With all three dispatchers run, the bar
        ' moves three steps unless it reaches its maximum first.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If TypeOf Me.progressBar Is ToolStripProgressBar = False Then progressBar.refresh()
            If TypeOf Me.progressBar Is ToolStripProgressBar = False And TypeOf Me.progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX = False Then progressBar.Parent.Refresh()
            ' Shows the same status text as the net-of-PV step, so the label does not change
            ' between these two steps.
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_energia_primaria_al_ne0
            If lblStato IsNot Nothing Then lblStato.Refresh()

        End If

    End Sub

End Class
