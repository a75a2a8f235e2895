' Fills this form's result fields from the thermal bridge held in
' TERMOLOG.Archivi.Globale.ilPonte. CalcolaCC walks the measurement segments of that bridge, takes
' a U value for each non-numeric segment, and adds up lengths per group (primary, secondary,
' third) and per side (internal, external). It writes the length totals to the text boxes only
' after the loop ends. calcolaTznr derives txtTZnr from txtTInt and txtTEst, but only while its
' lock box is ticked. The other handlers only change layout and drawing.
Imports TERMOLOG

Partial Public Class frmCC
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' With On Error Resume Next, a statement that throws is skipped and the loop carries on, so
    ''' the totals keep whatever had been added up to that point.
    ''' </summary>
    Private Sub CalcolaCC()
        On Error Resume Next
        ' The U fields are reset first because the loop writes them only for a nonzero value, so a
        ' group with no nonzero U shows 0.
        txtUPrimaria.Value = 0
        txtUSecondaria.Value = 0
        txtU3.Value = 0
        ' Six length accumulators, matched to the fields at the end: p is primary, e is secondary
        ' and 3 is the third group, with a trailing i for internal and a for external.
        Dim lpi As Double
        Dim lpa As Double
        Dim lei As Double
        Dim lea As Double
        Dim l3ei As Double
        Dim l3ea As Double
        Dim sdm As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura
        Dim l As Double
        Dim u As Double
        For j As Integer = 0 To TERMOLOG.Archivi.Globale.ilPonte.SegmentiDiMisura.Count - 1
            sdm = TERMOLOG.Archivi.Globale.ilPonte.SegmentiDiMisura(j)
            'Per ognuno dei segmenti di misura ricavo l e U, se necessario 
            If Not sdm.Numerico Then
                ' Each segment's U holders start at 0, so only the group that this segment belongs
                ' to gets a value.
                Dim uPrimaria As Double = 0
                Dim uSecondaria As Double = 0
                Dim u3 As Double = 0
                ' The sixth argument is True only when Verso equals 2, and False for any other
                ' Verso.
                u = TERMOLOG.Archivi.Globale.ilPonte.CalcolaUDaPuntoAPunto(sdm.PuntoA.x, sdm.PuntoA.y, sdm.PuntoB.x, sdm.PuntoB.y, "", sdm.Verso = 2, 0, 0)
                ' Secondario is checked before Terziario, so a segment flagged as both counts as
                ' secondary.
                If sdm.Secondario Then
                    uSecondaria = u
                ElseIf sdm.Terziario Then
                    u3 = u
                Else
                    'si considera primario
                    uPrimaria = u
                End If

                ' l is read for every segment, but floor segments ignore it and add lengths
                ' derived from the floor data instead.
                l = sdm.LineaDiCalcolo.GetL()
                Select Case sdm.Tipo
                    Case TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.SuperficieEsterna
                        If sdm.Secondario Then
                            lea += l
                        ElseIf sdm.Terziario Then
                            l3ea += l
                        Else
                            lpa += l
                        End If
                    Case TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.SuperficieInterna
                        If sdm.Secondario Then
                            lei += l
                        ElseIf sdm.Terziario Then
                            l3ei += l
                        Else
                            lpi += l
                        End If
                    Case TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.Pavimento 'Perimetro al piano 0.5*lp1+0,5(sp+(Ap/(0,5lp1))
                        ' A zero perimeter skips the floor case entirely and avoids a division by
                        ' zero. Example: area 20 and perimeter 18 give 20/9 ≈ 2.22, so the
                        ' internal length gains 1.11; with a wall thickness of 0.3, the external
                        ' length gains 0.5·(0.3+2.22) ≈ 1.26.
                        If TERMOLOG.Archivi.Globale.ilPonte.PerimetroPavimento <> 0 Then
                            If sdm.Secondario Then
                                lei += 0.5 * (TERMOLOG.Archivi.Globale.ilPonte.AreaPavimento / (0.5 * TERMOLOG.Archivi.Globale.ilPonte.PerimetroPavimento))
                                lea += 0.5 * (TERMOLOG.Archivi.Globale.ilPonte.SpessorePareteSuPavimento + (TERMOLOG.Archivi.Globale.ilPonte.AreaPavimento / (0.5 * TERMOLOG.Archivi.Globale.ilPonte.PerimetroPavimento)))
                            Else
                                ' Any floor segment that is not secondary, third-group ones
                                ' included, adds to the primary sums.
                                lpi += 0.5 * (TERMOLOG.Archivi.Globale.ilPonte.AreaPavimento / (0.5 * TERMOLOG.Archivi.Globale.ilPonte.PerimetroPavimento))
                                lpa += 0.5 * (TERMOLOG.Archivi.Globale.ilPonte.SpessorePareteSuPavimento + (TERMOLOG.Archivi.Globale.ilPonte.AreaPavimento / (0.5 * TERMOLOG.Archivi.Globale.ilPonte.PerimetroPavimento)))
                            End If

                        End If
                End Select
                ' The fields are overwritten segment by segment, so when several segments of one
                ' group give a nonzero U, the last one in list order is shown.
                If uPrimaria <> 0 Then
                    txtUPrimaria.Value = uPrimaria
                End If
                If uSecondaria <> 0 Then
                    txtUSecondaria.Value = uSecondaria
                End If
                If u3 <> 0 Then
                    txtU3.Value = u3
                End If
            End If
        Next
        ' The totals are written once, after all segments, and replace the earlier values even
        ' when they are zero.
        txtLInternaPrimaria.Value = lpi
        txtLEsternaPrimaria.Value = lpa
        txtLInternaSecondaria.Value = lei
        txtLEsternaSecondaria.Value = lea
        txtLinterna3.Value = l3ei
        txtLEsterna3.Value = l3ea
    End Sub

    ''' <summary>
    ''' Does nothing unless chkTZNRLock is ticked. The result moves from txtTInt towards txtTEst by
    ''' the fraction fattore: with 20 and 0 and index 2 (0.6), txtTZnr becomes 20 − 20·0.6 = 8.
    ''' </summary>
    Sub calcolaTznr()
        On Error Resume Next
        If chkTZNRLock.Checked = True Then
            Dim fattore As Double
            ' An index outside 0–10, including -1 when nothing is selected, leaves fattore at 0,
            ' so txtTZnr equals txtTInt.
            Select Case cmbAmbienteEsterno.SelectedIndex
                Case 0
                    fattore = 0.4
                Case 1
                    fattore = 0.5
                Case 2
                    fattore = 0.6
                Case 3
                    fattore = 0.8
                Case 4
                    fattore = 0.5
                Case 5
                    fattore = 0.8
                Case 6
                    fattore = 1
                Case 7
                    fattore = 0.9
                Case 8
                    fattore = 0.7
                Case 9
                    fattore = 0
                Case 10
                    fattore = 1
            End Select
            Dim tz As Double = txtTInt.Value - (txtTInt.Value - txtTEst.Value) * fattore
            txtTZnr.Value = tz

        End If
    End Sub

    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        On Error Resume Next
        ' Layout is suspended so that showing or hiding the six labels and two fields together
        ' causes a single relayout at ResumeLayout.
        TableLayoutPanelFlussoCalore.SuspendLayout()
        Label8.Visible = ButtonX2.Checked
        Label39.Visible = ButtonX2.Checked
        Label40.Visible = ButtonX2.Checked
        Label52.Visible = ButtonX2.Checked
        Label53.Visible = ButtonX2.Checked
        Label12.Visible = ButtonX2.Checked
        txtAreaMin.Visible = ButtonX2.Checked
        txtnumMaxTri.Visible = ButtonX2.Checked
        TableLayoutPanelFlussoCalore.ResumeLayout()
    End Sub

    Private Sub Label15_Click(sender As System.Object, e As EventArgs) Handles Label15.Click, Label57.Click

    End Sub

    Private Sub FlowLayoutPanelTitolo_Paint(sender As System.Object, e As PaintEventArgs) Handles FlowLayoutPanelTitolo.Paint
        ' Using Height − 1 and Width − 1 keeps the silver underline on the last visible pixel row
        ' of the panel.
        e.Graphics.DrawLine(Pens.Silver, 0, FlowLayoutPanelTitolo.Height - 1, FlowLayoutPanelTitolo.Width - 1, FlowLayoutPanelTitolo.Height - 1)
    End Sub
End Class
