' Interpolates a heat pump's hot-water performance for one month from tables indexed by cold-side
' and hot-side temperature, then turns the month's hot-water demand into running hours, energy
' input and a daily load factor. The method scans the temperature grid for the cell whose corners
' bracket the air temperature and TPozzoCaldo_ACS, clamping to an edge row or column when a value
' lies outside the grid. It then passes the four corner values to the shared interpolation
' routines. It uses class state throughout: mese selects the month, swrScrivi takes an optional
' trace, error flags are latched, and the monthly results are copied into rcW.
Imports TERMOLOG.Strumenti
Imports RensaTra
Imports System.Math
Imports System.Linq
Imports System.Data.SqlServerCe
Imports System.Web
Imports System.IO
Imports System.Collections.Generic

Partial Public Class clPompaDiCalore
    Inherits clGeneratoreBase_XML

    '########################################################
    '            DICHIARAZIONE VARIABILI: clPompaDiCalore
    '########################################################

    ''''''''''''''''''''''''''''''''''''''''''''
    '            FUNZIONE: Pompa_ACS_tipoB
    ' 
    ''' <summary>
    ''' This finds the table cell bracketing the air and hot water temperatures and interpolates it.
    ''' It then derives the month's hours, energy and load factor for mese.
    ''' </summary>
    Public Function Pompa_ACS_tipoB() As RisCalcoloPompa
        ' Stays Nothing until a grid cell matches; the monthly step after the scan dereferences
        ' it, so the scan must find a cell.
        Dim ris As RisCalcoloPompa = Nothing
        Dim P As New C_Bin(swrScrivi, iterazioneRISCALDAMENTO)

        ' Corner suffixes give row then column: 11 is (t, tc), 12 is (t, tc+1), 21 is (t+1, tc)
        ' and 22 is (t+1, tc+1), where rows follow TFredda and columns follow TCalda.
        Dim cop11, cop12, cop21, cop22 As Double
        Dim putile11, putile12, putile21, putile22 As Double
        Dim pTU11, pTU12, pTU21, pTU22 As Double
        Dim pAux11, pAux12, pAux21, pAux22 As Double
        Dim t1, t2 As Double

        Dim tcalda1, tcalda2 As Double
        Dim tempariainput As Double
        ' Uses a cold-side air temperature of 20 in months with heating days and 26 in all other
        ' months.
        If GiorniRiscMese(mese) > 0 Then
            tempariainput = 20
        Else
            tempariainput = 26
        End If
        If Not swrScrivi Is Nothing Then
            swrScrivi.WriteLine("t aria: " & tempariainput)
        End If

        ' The inputs do not change during the scan, so each flag gets the same value on every
        ' pass; once set, it satisfies that side of the match test on the first cell tried.
        Dim bTFreddaFuoriRange, bTCaldaFuoriRange As Boolean
        For t As Integer = 0 To TFredda.Count - 1

            For tc As Integer = 0 To TCalda.Count - 1

                cop11 = CopGue(t, tc)
                putile11 = PUtile(t, tc)
                pTU11 = PTU(t, tc)
                pAux11 = PAux(t, tc)

                tcalda1 = TCalda(tc)
                t1 = TFredda(t)

                ' On the last column the 12 corner copies 11, so the cell collapses to a single
                ' column instead of indexing past the table.
                If tc + 1 < TCalda.Count Then
                    cop12 = CopGue(t, tc + 1)
                    putile12 = PUtile(t, tc + 1)
                    pTU12 = PTU(t, tc + 1)
                    pAux12 = PAux(t, tc + 1)

                    tcalda2 = TCalda(tc + 1)

                    ' Corner 22 needs both a next row and a next column; otherwise it copies 12.
                    If t + 1 < TFredda.Count Then
                        cop22 = CopGue(t + 1, tc + 1)
                        putile22 = PUtile(t + 1, tc + 1)
                        pTU22 = PTU(t + 1, tc + 1)
                        pAux22 = PAux(t + 1, tc + 1)
                        t2 = TFredda(t + 1)
                    Else
                        cop22 = cop12
                        putile22 = putile12
                        pTU22 = pTU12
                        pAux22 = pAux12
                        t2 = t1
                    End If
                Else
                    cop12 = cop11
                    putile12 = putile11
                    pTU12 = pTU11
                    pAux12 = pAux11
                    tcalda2 = tcalda1
                End If

                ' On the last row the 21 corner copies 11 and t2 equals t1, giving a zero-width
                ' bracket.
                If t + 1 < TFredda.Count Then
                    cop21 = CopGue(t + 1, tc)
                    putile21 = PUtile(t + 1, tc)
                    pTU21 = PTU(t + 1, tc)
                    pAux21 = PAux(t + 1, tc)
                    t2 = TFredda(t + 1)
                Else
                    cop21 = cop11
                    putile21 = putile11
                    pTU21 = pTU11
                    pAux21 = pAux11
                    t2 = t1
                End If

                ' Below the grid, t1 and t2 both become the first row temperature and corners 21
                ' and 22 are reloaded from row 0; each GetUpperBound(1) check reads the next
                ' column only if that array has one.
                If tempariainput < TFredda(0) Or tempariainput > TFredda(TFredda.Count - 1) Then
                    bTFreddaFuoriRange = True

                    If tempariainput < TFredda(0) Then
                        'T1 passa sopra T2
                        t2 = t1
                        t1 = TFredda(0)
                        t2 = TFredda(0)

                        cop21 = CopGue(0, tc)
                        cop22 = cop21
                        If CopGue.GetUpperBound(1) >= tc + 1 Then
                            cop22 = CopGue(0, tc + 1)
                        End If

                        putile21 = PUtile(0, tc)
                        pTU21 = PTU(0, tc)
                        pAux21 = PAux(0, tc)
                        putile22 = putile21
                        pTU22 = pTU21
                        pAux22 = pAux21
                        If PUtile.GetUpperBound(1) >= tc + 1 Then
                            putile22 = PUtile(0, tc + 1)
                        End If
                        If PTU.GetUpperBound(1) >= tc + 1 Then
                            pTU22 = PTU(0, tc + 1)
                        End If
                        If PAux.GetUpperBound(1) >= tc + 1 Then
                            pAux22 = PAux(0, tc + 1)
                        End If
                    Else
                        'T1 passa sotto T2
                        t1 = TFredda(TFredda.Count - 1)
                        ' Above the grid, corners 11 and 12 are reloaded from the last row, while
                        ' 21 and 22 keep the values loaded above; t1 equals t2, so the bracket has
                        ' zero width.
                        t2 = TFredda(TFredda.Count - 1)

                        cop11 = CopGue((TFredda.Count - 1), tc)
                        cop12 = cop11
                        If CopGue.GetUpperBound(1) >= tc + 1 Then
                            cop12 = CopGue((TFredda.Count - 1), tc + 1)
                        End If

                        putile11 = PUtile((TFredda.Count - 1), tc)
                        pTU11 = PTU((TFredda.Count - 1), tc)
                        pAux11 = PAux((TFredda.Count - 1), tc)
                        putile12 = putile11
                        pTU12 = pTU11
                        pAux12 = pAux11
                        If PUtile.GetUpperBound(1) >= tc + 1 Then
                            putile12 = PUtile((TFredda.Count - 1), tc + 1)
                        End If
                        If PTU.GetUpperBound(1) >= tc + 1 Then
                            pTU12 = PTU((TFredda.Count - 1), tc + 1)
                        End If
                        If PAux.GetUpperBound(1) >= tc + 1 Then
                            pAux12 = PAux((TFredda.Count - 1), tc + 1)
                        End If
                    End If
                End If

                ' Same clamping on the hot side: the column is pinned to the first or last TCalda
                ' value, and GetUpperBound(0) checks whether a next row exists before it is read.
                If TPozzoCaldo_ACS < TCalda(0) Or TPozzoCaldo_ACS > TCalda(TCalda.Count - 1) Then
                    bTCaldaFuoriRange = True
                    If TPozzoCaldo_ACS < TCalda(0) Then
                        'Tcalda1 passa sopra Tcalda2
                        tcalda1 = TCalda(0)
                        tcalda2 = TCalda(0)

                        cop12 = CopGue(t, 0)
                        cop22 = cop12
                        If CopGue.GetUpperBound(0) >= t + 1 Then
                            cop22 = CopGue(t + 1, 0)
                        End If

                        putile12 = PUtile(t, 0)
                        pTU12 = PTU(t, 0)
                        pAux12 = PAux(t, 0)
                        putile22 = putile12
                        pTU22 = pTU12
                        pAux22 = pAux12
                        If PUtile.GetUpperBound(0) >= t + 1 Then
                            putile22 = PUtile(t + 1, 0)
                        End If
                        If PTU.GetUpperBound(0) >= t + 1 Then
                            pTU22 = PTU(t + 1, 0)
                        End If
                        If PAux.GetUpperBound(0) >= t + 1 Then
                            pAux22 = PAux(t + 1, 0)
                        End If
                    Else
                        'TCalda1 passa sotto TClda2
                        tcalda1 = TCalda(TCalda.Count - 1)
                        tcalda2 = TCalda(TCalda.Count - 1)

                        cop11 = CopGue(t, (TCalda.Count - 1))
                        cop21 = cop11
                        If CopGue.GetUpperBound(0) >= t + 1 Then
                            cop21 = CopGue(t + 1, (TCalda.Count - 1))
                        End If

                        putile11 = PUtile(t, (TCalda.Count - 1))
                        pTU11 = PTU(t, (TCalda.Count - 1))
                        pAux11 = PAux(t, (TCalda.Count - 1))
                        putile21 = putile11
                        pTU21 = pTU11
                        pAux21 = pAux11
                        If PUtile.GetUpperBound(0) >= t + 1 Then
                            putile21 = PUtile(t + 1, (TCalda.Count - 1))
                        End If
                        If PTU.GetUpperBound(0) >= t + 1 Then
                            pTU21 = PTU(t + 1, (TCalda.Count - 1))
                        End If
                        If PAux.GetUpperBound(0) >= t + 1 Then
                            pAux21 = PAux(t + 1, (TCalda.Count - 1))
                        End If
                    End If
                End If
                ' A cell matches when each temperature lies inside its bracket, inclusive, or that
                ' side is flagged out of range; the first match wins.
                If ((tempariainput >= t1 And tempariainput <= t2) Or bTFreddaFuoriRange) And ((TPozzoCaldo_ACS >= tcalda1 And TPozzoCaldo_ACS <= tcalda2) Or bTCaldaFuoriRange) Then
                    Dim pUtileCalcolo As Double = 0
                    If boolEndotermico Then
                        ' The endothermic variant also interpolates the PTU and PAux tables and
                        ' returns Pres and PercAux, which the next line uses.
                        ris = CalcolaCopGuePutileCompEndo(cop11, cop12, cop21, cop22, putile11, putile12, putile21, putile22, pTU11, pTU12, pTU21, pTU22, pAux11, pAux12, pAux21, pAux22, t1, t2, tempariainput, tcalda1, tcalda2, TPozzoCaldo_ACS, 90, bTCaldaFuoriRange, bTFreddaFuoriRange)
                        ' Auxiliary electric power is a percentage of Pres plus Putile, scaled by
                        ' 1000 into watts: with Pres 10, Putile 5 and PercAux 2, this gives 1000 ×
                        ' 15 × 2 / 100 = 300 W.
                        AusiliariElettrici_W = 1000 * (ris.Pres + ris.Putile) * ris.PercAux / 100
                    Else
                        ' The electric branch leaves AusiliariElettrici_W unchanged, so the energy
                        ' formula after the scan uses whatever value the field already holds.
                        ris = CalcolaCopGuePutile(False, cop11, cop12, cop21, cop22, putile11, putile12, putile21, putile22, t1, t2, tempariainput, tcalda1, tcalda2, TPozzoCaldo_ACS, 90, bTCaldaFuoriRange, bTFreddaFuoriRange, pUtileCalcolo)
                    End If

                    If Not swrScrivi Is Nothing Then
                        swrScrivi.WriteLine("")
                    End If
                    If Not swrScrivi Is Nothing Then
                        swrScrivi.WriteLine("Dato di input TFredda: " & tempariainput)
                    End If
                    If Not swrScrivi Is Nothing Then
                        swrScrivi.WriteLine("Dato di input TCalda: " & TPozzoCaldo_ACS)
                    End If
                    If Not swrScrivi Is Nothing Then
                        swrScrivi.WriteLine("tfredda1: " & t1)
                    End If
                    If Not swrScrivi Is Nothing Then
                        swrScrivi.WriteLine("tfredda2: " & t2)
                    End If
                    If Not swrScrivi Is Nothing Then
                        swrScrivi.WriteLine("tcalda1: " & tcalda1)
                    End If
                    If Not swrScrivi Is Nothing Then
                        swrScrivi.WriteLine("tcalda2: " & tcalda2)
                    End If
                    ' Outside the heating iteration, an input more than 5 degrees beyond the
                    ' clamped grid edge latches the error flag; with air at 26 and a top TFredda
                    ' of 20, the difference of 6 sets HoErroreTemperatureFREDDE_ACS. The flags are
                    ' only ever set here, never cleared.
                    If iterazioneRISCALDAMENTO = False Then
                        If bTFreddaFuoriRange Then
                            If Abs(tempariainput - t1) > 5 OrElse Abs(tempariainput - t2) > 5 Then
                                If HoErroreTemperatureFREDDE_ACS = False Then
                                    HoErroreTemperatureFREDDE_ACS = True
                                End If
                            End If
                        End If
                        If bTCaldaFuoriRange Then
                            If Abs(TPozzoCaldo_ACS - tcalda1) > 5 OrElse Abs(TPozzoCaldo_ACS - tcalda2) > 5 Then
                                If HoErroreTemperatureCALDE_ACS = False Then
                                    HoErroreTemperatureCALDE_ACS = True
                                End If
                            End If
                        End If
                    End If

                    If Not swrScrivi Is Nothing Then
                        swrScrivi.WriteLine("Cop/Gue: " & ris.CopGuex)
                    End If
                    If Not swrScrivi Is Nothing Then
                        swrScrivi.WriteLine("P utile: " & ris.Putile)
                    End If

                    ' Leaves the column loop after the first match; the check after the loop also
                    ' stops the row loop.
                    Exit For

                End If
            Next
            If Not ris Is Nothing Then Exit For

        Next
        If Not swrScrivi Is Nothing Then
            swrScrivi.WriteLine("")
        End If
        If boolEndotermico Then
            ' Endothermic hours are demand divided by Pres, and the energy input is the demand
            ' plus auxiliary kW multiplied by those hours. IIf evaluates both operands, but Double
            ' division by zero yields Infinity rather than throwing, so the guard only selects 0.
            ris.NhWmese(mese) = IIf(ris.Pres <> 0, Qwdinmese(mese) / (ris.Pres), 0)
            ris.QWphpmese(mese) = Qwdinmese(mese) + AusiliariElettrici_W / 1000 * ris.NhWmese(mese)
        Else
            ' Running hours are demand over useful power: 300 kWh at 2 kW gives 150 h.
            ris.NhWmese(mese) = IIf(ris.Putile <> 0, Qwdinmese(mese) / (ris.Putile), 0)
            If ris.CopGuex <> 0 Then
                ' Electric input is demand divided by COP plus auxiliary energy: 300 / 3 = 100
                ' kWh, plus 0.05 kW × 150 h = 7.5 kWh, giving 107.5 kWh.
                ris.QWphpmese(mese) = Qwdinmese(mese) / ris.CopGuex + AusiliariElettrici_W / 1000 * ris.NhWmese(mese)
            Else
                ris.QWphpmese(mese) = 0
            End If
        End If

        ' The load factor is running hours per day of the month: 150 h over 30 days gives 5.
        ris.FCw(mese) = ris.NhWmese(mese) / GiorniMese(mese)

        If Not swrScrivi Is Nothing Then
            swrScrivi.WriteLine("")
        End If
        If Not swrScrivi Is Nothing Then
            ' mese is zero-based, so one is added before calling MonthName.
            swrScrivi.WriteLine("DATI MENSILI ACS " + MonthName(mese + 1))
        End If
        If Not swrScrivi Is Nothing Then
            swrScrivi.WriteLine("NhWmese [h]: " & ris.NhWmese(mese))
        End If
        If Not swrScrivi Is Nothing Then
            swrScrivi.WriteLine("QWphpmese [kWh]: " & ris.QWphpmese(mese))
        End If
        ' Publishes the month's load factor and energy into rcW, which other code reads; ris also
        ' keeps its own copy.
        rcW.FCw(mese) = ris.FCw(mese)
        rcW.QWphpmese(mese) = ris.QWphpmese(mese)
        Return ris
    End Function

End Class
