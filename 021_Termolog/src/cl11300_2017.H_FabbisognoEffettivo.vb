' Computes each heated zone's monthly effective heating demand for every active branch. Starting
' from the branch's net load, it adds emission losses, subtracts recovered auxiliary energy, then
' adds regulation losses. Results are stored on the branch and summed per plant system, both in
' the zone's per-system collection and in the global system list, while a text trace of every
' value is built. Control runs zone by zone, branch by branch, month by month. Each zone's
' per-system totals are dumped, then the global totals, and the trace is written out. Both
' accumulators are only added to here, so the results build on whatever they already held.
Imports Syncfusion.GridConverter.Windows
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Partial Public Class cl11300_2017
    Inherits cl11300

#Region " FABBISOGNO DI ENERGIA TERMICA"

    Private Sub Epix5_H_FabbisognoEffettivo_Ramificazioni()
        ' Any runtime error skips only the failing statement and execution continues, so one bad
        ' branch or month does not stop the whole pass.
        On Error Resume Next
        AggiornaStato(My.Resources.Resources.Calcolo_valori_fabbisogno_effe0)


        Dim sb As New System.Text.StringBuilder
        For Each ZRH As Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
            For Each ramH As Archivi.cl_Ramificazione_H In ZRH.Get_Ramificazioni_H_Attive(Me.StatoIMPIANTO_H)
                Dim SIHCnew As String = ramH.GUID_SI
                ' Branches whose system GUID is not found, and mixed air-water aeraulic systems,
                ' are skipped entirely.
                Dim SIH As Archivi.cl_SistemaImpiantistico_H = Me.SistemiImpiantistici_H.Find(ramH.GUID_SI)
                If Not SIH Is Nothing Then
                    If SIH.IsAeraulicoMistoAriaAcqua = False Then

                        sb.AppendLine("Zona riscaldata: " & ZRH.Descrizione & " - " & "Sistema impiantistico: " & SIH.Nome & " - Ramificazione: " & ramH.Nome)

                        For i As Short = 0 To 11

                            ' Months with no heating days in this zone produce no values and no
                            ' trace lines.
                            If ZRH.outINV.ggMeseRiscaldamento(i) > 0 Then
                                sb.Append("Mese: ")
                                sb.AppendLine(MonthName(i + 1, False))

                                sb.Append("Q'h:")
                                sb.AppendLine(ramH.outDISCarichi_2013.Qprimo(i))

                                ' Emission losses from emission efficiency: Q'=900 with Eta_e=0.9
                                ' gives 900*0.1/0.9=100.
                                ramH.outFABB_EFF_H_2013.Ql_e(i) = ramH.outDISCarichi_2013.Qprimo(i) * ((1 - ramH.outEMI.Eta_e) / ramH.outEMI.Eta_e)

                                sb.Append("Ql e:")
                                sb.AppendLine(ramH.outFABB_EFF_H_2013.Ql_e(i))

                                ' Auxiliary energy recovered at emission is subtracted: 900+100-50
                                ' gives Qrg_out=950. Negative results are clamped to zero on the
                                ' next step.
                                ramH.outFABB_EFF_H_2013.Qrg_out(i) = ramH.outDISCarichi_2013.Qprimo(i) + ramH.outFABB_EFF_H_2013.Ql_e(i) - ramH.outEMI.Qlrh_aux_e(i)

                                sb.Append("Qlrh_aux_e:")
                                sb.AppendLine(ramH.outEMI.Qlrh_aux_e(i))

                                If ramH.outFABB_EFF_H_2013.Qrg_out(i) < 0 Then ramH.outFABB_EFF_H_2013.Qrg_out(i) = 0

                                sb.Append("Qrg out:")
                                sb.AppendLine(ramH.outFABB_EFF_H_2013.Qrg_out(i))

                                Dim eta_rg As Double
                                ' Regulation efficiency is taken per month when twelve values are
                                ' available, otherwise the branch's single value is used.
                                If ramH.outREG.boolEtaRg12Valori = True Then
                                    eta_rg = ramH.outREG.Eta_rg_mensile(i)
                                Else
                                    eta_rg = ramH.Eta_rg
                                End If

                                ' Regulation losses on the regulation output: 950 with eta_rg=0.95
                                ' gives 950*0.05/0.95=50, so Qhr becomes 1000.
                                ramH.outFABB_EFF_H_2013.Ql_rg(i) = ramH.outFABB_EFF_H_2013.Qrg_out(i) * ((1 - eta_rg) / eta_rg)

                                sb.Append("Eta_rg:")
                                sb.AppendLine(eta_rg)

                                sb.Append("Ql rg:")
                                sb.AppendLine(ramH.outFABB_EFF_H_2013.Ql_rg(i))

                                ramH.outFABB_EFF_H_2013.Qhr(i) = ramH.outFABB_EFF_H_2013.Qrg_out(i) + ramH.outFABB_EFF_H_2013.Ql_rg(i)

                                ' When comparing a metering system, or when the zone asks for a
                                ' diagnostic reduction, Qhr is cut by 10%, so 1000 becomes 900.
                                If CONFRONTA_SistemaContabilizzazione OrElse ZRH.DIAGNOSI_RiduciQhr Then
                                    ramH.outFABB_EFF_H_2013.Qhr(i) *= 0.9
                                    sb.Append("Qhr (Qrg_out + Ql_rg) * 0.9:")
                                    sb.AppendLine(ramH.outFABB_EFF_H_2013.Qhr(i))
                                Else
                                    sb.Append("Qhr (Qrg_out + Ql_rg):")
                                    sb.AppendLine(ramH.outFABB_EFF_H_2013.Qhr(i))
                                End If

                                ' The same branch Qhr is added to the zone's per-system total and
                                ' to the system's global total.
                                ZRH.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(ramH.GUID_SI).Qhr(i) += ramH.outFABB_EFF_H_2013.Qhr(i)
                                Me.SistemiImpiantistici_H.Find(ramH.GUID_SI).outFABB.Qhr(i) += ramH.outFABB_EFF_H_2013.Qhr(i)

                                sb.AppendLine(String.Empty)
                            End If
                        Next

                        sb.AppendLine(String.Empty)
                    End If
                End If
            Next

            ' Dumps this zone's per-system totals, accumulated over all of its branches above.
            For Each SI As Archivi.Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013 In ZRH.coll_OUT_PerOgni_SI_H_2013
                Dim si_ As Archivi.cl_SistemaImpiantistico_H = Me.SistemiImpiantistici_H.Find(SI.GUID_SI_H_C)
                If si_.IsAeraulicoMistoAriaAcqua = False Then
                    sb.AppendLine("Zona riscaldata: " & ZRH.Descrizione & " - " & "Sistema impiantistico: " & Me.SistemiImpiantistici_H.Find(SI.GUID_SI_H_C).Nome)

                    For i As Short = 0 To 11
                        If ZRH.outINV.ggMeseRiscaldamento(i) > 0 Then
                            sb.Append("Mese: ")
                            sb.AppendLine(MonthName(i + 1, False))

                            sb.Append("Qhr:")
                            sb.AppendLine(SI.Qhr(i))

                            sb.AppendLine(String.Empty)
                        End If
                    Next

                    sb.AppendLine(String.Empty)
                End If
            Next
        Next

        For Each SIH As Archivi.cl_SistemaImpiantistico_H In SistemiImpiantistici_H
            If SIH.IsAeraulicoMistoAriaAcqua = False Then
                sb.Append("Sistema impiantistico: ")
                sb.AppendLine(SIH.Nome)

                For i As Short = 0 To 11
                    ' The global dump filters months by the project's heated-month flags rather
                    ' than by the zone's heating days.
                    If progettoCorrente.MeseRiscaldato(i) = True Then
                        sb.Append("Mese: ")
                        sb.AppendLine(MonthName(i + 1, False))

                        sb.Append("Qhr:")
                        sb.AppendLine(SIH.outFABB.Qhr(i))
                    End If
                Next
                sb.AppendLine(String.Empty)
            End If
        Next

        sb.AppendLine(String.Empty)
        ' The complete trace is written as a named text output.
        swrScriviTXT("H_FabbisognoEffettivo_Ramificazioni", sb.ToString)
        sb.Clear()
        sb = Nothing
    End Sub

#End Region

End Class
