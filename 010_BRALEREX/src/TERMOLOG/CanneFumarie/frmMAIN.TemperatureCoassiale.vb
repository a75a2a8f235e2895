' Computes temperature profiles for two counter-flowing streams, flue gas and air, by marching in
' 0.1 m slices. It first marches through the connecting flue (CanaleFumo) and then through the
' chimney (CaminoFumo) of the first generator. Each slice is solved by fixed-point iteration on
' its outlet temperatures, and those outlets become the next slice's inlets, so the chimney march
' starts from the flue's last values. An outer shooting loop lowers the guessed air temperature by
' 0.1 per pass until the air temperature left at the chimney end lies within 1 of
' calcCamino.Taria. A helper rejects NaN results, and a shared function builds the fuels archive
' path.
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.General
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.CanneFumarie
Imports TXTextControl
Imports System.Web
Imports System.Net.Mail
Imports TERMOLOG.Archivi.CanneFumarie.CalcoloTemperature

Namespace TERMOLOG.CanneFumarie
Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    'Variabili associate a form generici

    ' Dati per coassiali

    Private Sub calcolaTemperatureCoassiale(tw As Double, m As Double, mAria As Double, calcCanale As cl_calcola, calcCamino As cl_calcola,
                                            ByRef TempCanaleFumi As List(Of c_datiTratto), ByRef TempCaminoFumi As List(Of c_datiTratto), ByRef TempCanaleAria As List(Of c_datiTratto), ByRef TempCaminoAria As List(Of c_datiTratto))

        ' Slice count is the truncated number of 0.1 m steps, and each slice takes L / nRip, so
        ' the slices always cover the whole length: L = 1.25 gives 12 slices of about 0.104 m.
        Dim nRip As Integer = Int(ilProgettoCanna.Generatori(0).CanaleFumo.L / 0.1) '0.1 metri ripartizioni
        ' Same slicing for the chimney, which is marched after the flue.
        Dim nRip2 As Integer = Int(ilProgettoCanna.Generatori(0).CaminoFumo.L / 0.1) '0.1 metri ripartizioni
        ' Offset subtracted from tw to guess the air temperature at the start of the march; raised
        ' by 0.1 after every unsuccessful pass.
        Dim dT As Double = 0
        Dim errDT As Double
        Dim errDTAria As Double
        ' Set when a slice yields NaN; never cleared, because it ends the outer loop at once.
        Dim errore As Boolean


        Dim Teq, TeqAria, th0, th1, TfumiPrec, TariaPrec, tstar, tstar2, DeltaT, ThP, qe As Double


        ' Temperature around which DeltaT is graded; read once from the flue calculator and reused
        ' for the chimney slices.
        Dim tSat0 As Double = calcCanale.Tsp()

        ' Shooting loop: each pass re-marches flue and chimney with a new air guess, ending on a
        ' stop request, NaN, a matching end air temperature, or dT reaching 274.
        While True
            ' The four Nusselt error flags are cleared at the start of every pass, so a flag
            ' raised by an earlier guess does not carry over.
            calcCamino.ErroreNusselt = False
            calcCamino.ErroreNusseltAria = False
            calcCanale.ErroreNusselt = False
            calcCanale.ErroreNusseltAria = False

            If frs.Fermati = True Then
                Exit While
            End If

            th0 = tw
            ' The air guess is floored at calcCamino.Taria, so once tw - dT drops below it the
            ' starting value no longer changes.
            th1 = tw - dT


            If th1 < calcCamino.Taria Then th1 = calcCamino.Taria

            '-----CALCOLA FUMI - CANALE-----
            For i As Integer = 1 To nRip
                ' The lists arrive ByRef and are only grown, never cleared, so later passes
                ' overwrite the slices of earlier passes in place.
                If TempCanaleFumi.Count < i Then
                    TempCanaleFumi.Add(New c_datiTratto)
                    TempCanaleAria.Add(New c_datiTratto)
                End If

                ' Each slice gets an equal share of height and length; the external and hNR shares
                ' come from the percentages, and hNR is raised to at least the external share.
                calcCanale.Heff = ilProgettoCanna.Generatori(0).CanaleFumo.H / nRip
                calcCanale.Ltot = ilProgettoCanna.Generatori(0).CanaleFumo.L / nRip

                calcCanale.ltotest = calcCanale.Ltot * ilProgettoCanna.Generatori(0).CanaleFumo.PercEsterno / 100
                calcCanale.hNR = calcCanale.Ltot * ilProgettoCanna.Generatori(0).CanaleFumo.PercZNC / 100
                calcCanale.hNR = Math.Max(calcCanale.ltotest, calcCanale.hNR)

                TempCanaleFumi(i - 1).Heff = calcCanale.Heff
                TempCanaleFumi(i - 1).Ltot = calcCanale.Ltot
                TempCanaleFumi(i - 1).ltotest = calcCanale.ltotest
                TempCanaleFumi(i - 1).hNR = calcCanale.hNR

                TempCanaleAria(i - 1).Heff = calcCanale.Heff
                TempCanaleAria(i - 1).Ltot = calcCanale.Ltot
                TempCanaleAria(i - 1).ltotest = calcCanale.ltotest
                TempCanaleAria(i - 1).hNR = calcCanale.hNR

                ' Slice inlets are the previous slice's outlets (tw and the air guess for slice
                ' 1), and they also seed the iteration.
                Teq = th0
                TeqAria = th1
                TfumiPrec = th0
                TariaPrec = th1
                Dim nint As Integer = 0
                ' ThP is chosen by where slice i ends, at distance Ltot*i: with L = 2 and
                ' PercCentrale = 50, slices 1 to 10 end within 1 m and use Tub, while later slices
                ' fall through the PercZR and PercZNC bands to Tuh, Tuu and finally Taria.
                If calcCanale.Ltot * i <= ilProgettoCanna.Generatori(0).CanaleFumo.L * ilProgettoCanna.Generatori(0).CanaleFumo.PercCentrale / 100 Then
                    ThP = calcCanale.Tub
                ElseIf calcCanale.Ltot * i <= ilProgettoCanna.Generatori(0).CanaleFumo.L * (ilProgettoCanna.Generatori(0).CanaleFumo.PercCentrale + ilProgettoCanna.Generatori(0).CanaleFumo.PercZR) / 100 Then
                    ThP = calcCanale.Tuh
                ElseIf calcCanale.Ltot * i <= ilProgettoCanna.Generatori(0).CanaleFumo.L * (ilProgettoCanna.Generatori(0).CanaleFumo.PercCentrale + ilProgettoCanna.Generatori(0).CanaleFumo.PercZR + ilProgettoCanna.Generatori(0).CanaleFumo.PercZNC) / 100 Then
                    ThP = calcCanale.Tuu
                Else
                    ThP = calcCanale.Taria
                End If
                Do
                    nint = nint + 1
                    ' Slice mean temperatures from the inlet and the latest outlet estimates; all
                    ' correlations below are evaluated at these.
                    tstar = (Teq + TfumiPrec) / 2
                    tstar2 = (TeqAria + TariaPrec) / 2

                    Dim kmin As Double
                    Dim ai_local As Double
                    Dim th_calc As Double

                    kmin = calcCanale.kminVj(tstar, m, 1, tstar2, mAria)
                    ai_local = calcCanale.alfa_i(tstar, m)
                    ' Temperature between th0 and th1, weighted by kmin / ai_local, used only to
                    ' choose DeltaT.
                    th_calc = th0 - kmin / ai_local * (th0 - th1)

                    ' DeltaT is 1 below tSat0 - 0.5, 2 above tSat0 + 0.5, and linear between, so
                    ' there is no jump: with tSat0 = 320, th_calc = 320.2 gives 320.2 + 1.5 - 320
                    ' = 1.7.
                    If th_calc < tSat0 - 0.5 Then
                        DeltaT = 1
                    Else
                        If th_calc > tSat0 + 0.5 Then
                            DeltaT = 2
                        Else
                            DeltaT = th_calc + 1.5 - tSat0
                        End If
                    End If

                    ' Order matters: Toj needs qe, and TeBj needs the new th0.
                    qe = calcCanale.Ej(m, mAria, tstar, tstar2)
                    th0 = calcCanale.Toj(Teq, TeqAria, ThP, qe, m, mAria, DeltaT, tstar, tstar2)
                    th1 = calcCanale.TeBj(Teq, th0, TeqAria, tstar, m, DeltaT, tstar2, mAria)

                    ' Convergence is judged on the change of both outlets; the loop stops below
                    ' 1e-8 or after 51 iterations, keeping the last estimates either way.
                    errDT = Math.Abs(TfumiPrec - th0)
                    errDTAria = Math.Abs(TariaPrec - th1)
                    TfumiPrec = th0
                    TariaPrec = th1
                    ' In the flue, a NaN ends the slice loop, but the failed slice's values are
                    ' still written below before the For exits.
                    If controllaNaN(Teq, th0, tstar, TeqAria, th1, tstar2) = False Then
                        errore = True
                        Exit Do
                    End If

                Loop Until Math.Max(errDT, errDTAria) < 0.00000001 Or nint > 50

                TempCanaleFumi(i - 1).Tin = Teq
                TempCanaleFumi(i - 1).Tout = th0
                TempCanaleFumi(i - 1).Tm = tstar

                ' Air values are stored reversed: the slice start in marching order is the air
                ' outlet, because the air flows the other way.
                TempCanaleAria(i - 1).Tout = TeqAria
                TempCanaleAria(i - 1).Tin = th1
                TempCanaleAria(i - 1).Tm = tstar2

                If errore = True Then
                    Exit For
                End If
            Next

            ' A NaN in the flue skips the chimney entirely; the message after the loop reports it.
            If errore = True Then
                Exit While
            End If

            For i As Integer = 1 To nRip2
                If TempCaminoFumi.Count < i Then
                    TempCaminoFumi.Add(New c_datiTratto)
                    TempCaminoAria.Add(New c_datiTratto)
                End If
                calcCamino.Heff = ilProgettoCanna.Generatori(0).CaminoFumo.H / nRip2
                calcCamino.Ltot = ilProgettoCanna.Generatori(0).CaminoFumo.L / nRip2
                calcCamino.ltotest = calcCamino.Ltot * ilProgettoCanna.Generatori(0).CaminoFumo.PercEsterno / 100
                calcCamino.hNR = calcCamino.Ltot * ilProgettoCanna.Generatori(0).CaminoFumo.PercZNC / 100
                calcCamino.hNR = Math.Max(calcCamino.ltotest, calcCamino.hNR)

                TempCaminoFumi(i - 1).Heff = calcCamino.Heff
                TempCaminoFumi(i - 1).Ltot = calcCamino.Ltot
                TempCaminoFumi(i - 1).ltotest = calcCamino.ltotest
                TempCaminoFumi(i - 1).hNR = calcCamino.hNR

                TempCaminoAria(i - 1).Heff = calcCamino.Heff
                TempCaminoAria(i - 1).Ltot = calcCamino.Ltot
                TempCaminoAria(i - 1).ltotest = calcCamino.ltotest
                TempCaminoAria(i - 1).hNR = calcCamino.hNR


                'cmq riceverà l'ingresso di aria-fumi e l'uscita aria fumi come ingresso del camino
                Teq = th0
                TeqAria = th1

                TfumiPrec = th0
                TariaPrec = th1
                Dim nint As Integer = 0
                ' Same zone selection as the flue, using the chimney's own percentages and
                ' temperatures.
                If calcCamino.Ltot * i <= ilProgettoCanna.Generatori(0).CaminoFumo.L * ilProgettoCanna.Generatori(0).CaminoFumo.PercCentrale / 100 Then
                    ThP = calcCamino.Tub
                ElseIf calcCamino.Ltot * i <= ilProgettoCanna.Generatori(0).CaminoFumo.L * (ilProgettoCanna.Generatori(0).CaminoFumo.PercCentrale + ilProgettoCanna.Generatori(0).CaminoFumo.PercZR) / 100 Then
                    ThP = calcCamino.Tuh
                ElseIf calcCamino.Ltot * i <= ilProgettoCanna.Generatori(0).CaminoFumo.L * (ilProgettoCanna.Generatori(0).CaminoFumo.PercCentrale + ilProgettoCanna.Generatori(0).CaminoFumo.PercZR + ilProgettoCanna.Generatori(0).CaminoFumo.PercZNC) / 100 Then
                    ThP = calcCamino.Tuu
                Else
                    ThP = calcCamino.Taria
                End If
                Do
                    nint = nint + 1
                    tstar = (Teq + TfumiPrec) / 2
                    tstar2 = (TeqAria + TariaPrec) / 2

                    Dim kmin As Double
                    Dim ai_local As Double
                    Dim th_calc As Double

                    kmin = calcCamino.kminVj(tstar, m, 1, tstar2, mAria)
                    ai_local = calcCamino.alfa_i(tstar, m)
                    th_calc = th0 - kmin / ai_local * (th0 - th1)

                    If th_calc < tSat0 - 0.5 Then
                        DeltaT = 1
                    Else
                        If th_calc > tSat0 + 0.5 Then
                            DeltaT = 2
                        Else
                            DeltaT = th_calc + 1.5 - tSat0
                        End If
                    End If

                    qe = calcCamino.Ej(m, mAria, tstar, tstar2)
                    th0 = calcCamino.Toj(Teq, TeqAria, ThP, qe, m, mAria, DeltaT, tstar, tstar2)
                    th1 = calcCamino.TeBj(Teq, th0, TeqAria, tstar, m, DeltaT, tstar2, mAria)

                    errDT = Math.Abs(TfumiPrec - th0)
                    errDTAria = Math.Abs(TariaPrec - th1)
                    TfumiPrec = th0
                    TariaPrec = th1
                    ' Unlike the flue loop, the chimney loop checks the stop flag on every
                    ' iteration, and it checks for NaN only after the slice has been stored.
                    If frs.Fermati = True Then
                        Exit Do
                    End If
                Loop Until Math.Max(errDT, errDTAria) < 0.00000001 Or nint > 50

                If frs.Fermati = True Then
                    Exit For
                End If

                TempCaminoFumi(i - 1).Tin = Teq
                TempCaminoFumi(i - 1).Tout = th0
                TempCaminoFumi(i - 1).Tm = tstar

                TempCaminoAria(i - 1).Tout = TeqAria
                TempCaminoAria(i - 1).Tin = th1
                TempCaminoAria(i - 1).Tm = tstar2

                If controllaNaN(Teq, th0, tstar, TeqAria, th1, tstar2) = False Then
                    errore = True
                    Exit For
                End If
                ' Tiob is the one extra value kept per chimney slice, computed with Kj and alfa_i
                ' at the converged means and the slice's ThP.
                TempCaminoFumi(i - 1).Tiob = th0 - calcCamino.Kj(tstar, m, DeltaT, tstar2, mAria) / calcCamino.alfa_i(tstar, m) * (th0 - ThP)
            Next

            If errore = True Then
                Exit While
            End If
            If frs.Fermati = True Then
                Exit While
            End If
            If Double.IsNaN(th1) = True Then
                MsgBox("Non è stato possibile far convergere i risultati. Controlla i dati di input", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "TERMOLOG")
                Exit While
            End If

            ' Shooting target: when the end air temperature is within 1 of calcCamino.Taria, the
            ' last slice's Tiob minus 273.15 (kelvin to degrees Celsius) becomes the reported
            ' result.
            If Double.IsNaN(th1) = False AndAlso Math.Abs(th1 - calcCamino.Taria) < 1 Then
                calcCamino.risultati.Tiob = TempCaminoFumi(TempCaminoFumi.Count - 1).Tiob - 273.15
                Exit While
            End If

            ' Each miss lowers the guess by 0.1; dT reaching 274 ends the search after roughly
            ' 2740 passes.
            dT += 0.1
            If dT >= 274 Then
                Exit While
            End If
        End While

        ' Reports failure when the search ran out or a NaN was found; a stop request ends
        ' silently.
        If dT >= 274 OrElse errore = True Then MsgBox("Non è stato possibile far convergere i risultati. Controlla i dati di input", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "TERMOLOG")
    End Sub

    ''' <summary>
    ''' Returns False at the first NaN argument and True when every argument is a number; with no
    ''' arguments it returns the default False.
    ''' </summary>
    Private Function controllaNaN(ParamArray args() As Double) As Boolean
        On Error Resume Next
        If args.Length <= 0 Then Exit Function
        For i As Integer = 0 To UBound(args)
            If Double.IsNaN(args(i)) Then Return False
        Next
        Return True
    End Function

#Region "Funzioni statiche per alcuni percorsi"

    ''' <summary>
    ''' Shared, so it needs no form instance; it builds the path under the user's Documents folder
    ''' and the application title without checking that the folder exists.
    ''' </summary>
    Public Shared Function FileCombustibili() As String
        On Error Resume Next
        Dim mioPercorso As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & My.Application.Info.Title & "\Archivi\combustibili"
        Return mioPercorso
    End Function

#End Region

End Class

End Namespace
