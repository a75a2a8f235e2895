' Three dispatcher methods each take one service code (H, W, C, L, T or V) and route the work to a
' matching per-service worker. The worker runs once on the building-level calculation unit when
' the service is centralized, passing an empty name, or once per property unit with that unit's
' own calculation unit and name. Service W checks CENTRALIZZATO_ACS, C checks
' CENTRALIZZATO_Raffrescamento, and H, L, T and V all check CENTRALIZZATO_Riscaldamento. All three
' read the shared Edificio object, and the third also advances progressBar and updates lblStato
' when MostraStato is set.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clImpianto
Imports TERMOLOG.Archivi.clDatiTecnici
Imports TERMOLOG.Archivi.Database
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.clStratigrafia

Imports System.Math

Partial Public Class cl11300_2017
    Inherits cl11300
    ''' <summary>
    ''' Dispatcher for the worker that computes the gross quantity excluding generation. For each
    ''' service it picks the matching out_UnitaCalcolo*_2013 object from either the building or each
    ''' property unit.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione(ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO)
        ' With On Error Resume Next, an error raised inside a worker call skips to the next
        ' statement. In the per-unit loops, a failure on one unit therefore does not stop the
        ' remaining units from being processed.
        On Error Resume Next
        ' A service code that matches none of the Case branches falls through without any worker
        ' call.
        Select Case singoloServizio
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                ' When heating is centralized, the building's single H calculation unit is
                ' processed once. The empty string takes the place of a unit name.
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_SingoloServizio(Edificio.out_UnitaCalcoloH_2013, singoloServizio, "")
                Else
                    ' When heating is not centralized, each property unit is handled separately
                    ' and passes its own Nome. If UnitàImmobiliari is empty, no call is made for
                    ' H.
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_SingoloServizio(u.out_UnitaCalcoloH_2013, singoloServizio, u.Nome)
                    Next
                End If

            ' Domestic hot water is the only service routed by the CENTRALIZZATO_ACS flag.
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                ' For example, a building with centralized heating but independent hot water takes
                ' the building path for H and the per-unit loop for W.
                If Edificio.CENTRALIZZATO_ACS Then
                    Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_SingoloServizio(Edificio.out_UnitaCalcoloW_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_SingoloServizio(u.out_UnitaCalcoloW_2013, singoloServizio, u.Nome)
                    Next
                End If

            ' Cooling is the only service routed by CENTRALIZZATO_Raffrescamento, so it can be
            ' per-unit while heating is centralized.
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                If Edificio.CENTRALIZZATO_Raffrescamento Then
                    Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_SingoloServizio(Edificio.out_UnitaCalcoloC_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_SingoloServizio(u.out_UnitaCalcoloC_2013, singoloServizio, u.Nome)
                    Next
                End If

            ' L, T and V have no flag of their own and follow the heating centralization flag.
            ' Changing CENTRALIZZATO_Riscaldamento therefore switches all four of H, L, T and V
            ' between the building path and the per-unit path together.
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_SingoloServizio(Edificio.out_UnitaCalcoloL_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_SingoloServizio(u.out_UnitaCalcoloL_2013, singoloServizio, u.Nome)
                    Next
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_SingoloServizio(Edificio.out_UnitaCalcoloT_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_SingoloServizio(u.out_UnitaCalcoloT_2013, singoloServizio, u.Nome)
                    Next
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_SingoloServizio(Edificio.out_UnitaCalcoloV_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_SingoloServizio(u.out_UnitaCalcoloV_2013, singoloServizio, u.Nome)
                    Next
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Dispatcher for the "covered by Phv" worker. It uses the same service-to-flag routing and the
    ''' same building-or-per-unit choice as the dispatcher above; only the worker called differs.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv(ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO)
        ' As above, errors inside worker calls are skipped, so a failure on one unit does not stop
        ' processing of the others.
        On Error Resume Next
        Select Case singoloServizio
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_SingoloServizio(Edificio.out_UnitaCalcoloH_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_SingoloServizio(u.out_UnitaCalcoloH_2013, singoloServizio, u.Nome)
                    Next
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                If Edificio.CENTRALIZZATO_ACS Then
                    Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_SingoloServizio(Edificio.out_UnitaCalcoloW_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_SingoloServizio(u.out_UnitaCalcoloW_2013, singoloServizio, u.Nome)
                    Next
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                If Edificio.CENTRALIZZATO_Raffrescamento Then
                    Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_SingoloServizio(Edificio.out_UnitaCalcoloC_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_SingoloServizio(u.out_UnitaCalcoloC_2013, singoloServizio, u.Nome)
                    Next
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_SingoloServizio(Edificio.out_UnitaCalcoloL_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_SingoloServizio(u.out_UnitaCalcoloL_2013, singoloServizio, u.Nome)
                    Next
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_SingoloServizio(Edificio.out_UnitaCalcoloT_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_SingoloServizio(u.out_UnitaCalcoloT_2013, singoloServizio, u.Nome)
                    Next
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_SingoloServizio(Edificio.out_UnitaCalcoloV_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_SingoloServizio(u.out_UnitaCalcoloV_2013, singoloServizio, u.Nome)
                    Next
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Dispatcher for the net-of-Phv worker. It routes like the two methods above, and when
    ''' MostraStato is set it also advances the progress display after the dispatch.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp(ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO)
        ' Because error trapping stays active, the progress update below still runs even if a
        ' worker call failed.
        On Error Resume Next
        Select Case singoloServizio
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_SingoloServizio(Edificio.out_UnitaCalcoloH_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_SingoloServizio(u.out_UnitaCalcoloH_2013, singoloServizio, u.Nome)
                    Next
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                If Edificio.CENTRALIZZATO_ACS Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_SingoloServizio(Edificio.out_UnitaCalcoloW_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_SingoloServizio(u.out_UnitaCalcoloW_2013, singoloServizio, u.Nome)
                    Next
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                If Edificio.CENTRALIZZATO_Raffrescamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_SingoloServizio(Edificio.out_UnitaCalcoloC_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_SingoloServizio(u.out_UnitaCalcoloC_2013, singoloServizio, u.Nome)
                    Next
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_SingoloServizio(Edificio.out_UnitaCalcoloL_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_SingoloServizio(u.out_UnitaCalcoloL_2013, singoloServizio, u.Nome)
                    Next
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_SingoloServizio(Edificio.out_UnitaCalcoloT_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_SingoloServizio(u.out_UnitaCalcoloT_2013, singoloServizio, u.Nome)
                    Next
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_SingoloServizio(Edificio.out_UnitaCalcoloV_2013, singoloServizio, "")
                Else
                    For Each u As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp_SingoloServizio(u.out_UnitaCalcoloV_2013, singoloServizio, u.Nome)
                    Next
                End If

        End Select

        ' The progress step happens once per call of this method, after all units for the service
        ' have been dispatched, not once per unit.
        If MostraStato Then
            ' The value is raised only while it is below the maximum, so it never passes the bar's
            ' range. For example, with maximum 10 a value of 9 becomes 10, and a further call
            ' leaves it at 10.
            If progressBar.value < progressBar.maximum _
            Then progressBar.value += 1
            ' Every bar type except ToolStripProgressBar is redrawn right away, so the new value
            ' shows while the calculation keeps the thread busy.
            If TypeOf progressBar Is ToolStripProgressBar = False Then progressBar.refresh()
            ' The parent container is also refreshed, but only when the bar is neither a
            ' ToolStripProgressBar nor a ProgressBarX.
            If TypeOf progressBar Is ToolStripProgressBar = False And TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX = False Then
                progressBar.Parent.Refresh()
            End If
            ' The status label is optional; when it is present, its text is set to the localized
            ' resource string for this step and then redrawn immediately.
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Resources.Calcolo_energia_primaria_al_ne1
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If
    End Sub

End Class
