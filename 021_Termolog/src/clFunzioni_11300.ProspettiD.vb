' Computes the correction factors that the cooling heat-pump calculation reads from technical
' tables, each mapping one or two operating parameters to a dimensionless multiplier close to 1.
' The single-parameter tables go to the shared interpola routine as one array that lists the input
' points first and the matching factors second, in equal counts. The two C tables over outdoor
' dry-bulb and leaving-water temperature are instead looked up by hand with a bilinear
' interpolation. The functions share no state and can be called in any order. Every function
' starts with On Error Resume Next, so run-time errors are not raised to the caller.
Imports Termolog.Strumenti

Partial Public Module clFunzioni_11300

    '-------------------------------------------------------------
    ' 1. MODELLO ACS E PDC (Prospetti tecnici)
    '-------------------------------------------------------------

#Region "PDC - Raffrescamento"

    ''' <summary>Prospetto RD5 - in funzione della velocità ventilatore della pompa di calore lato utenza </summary>
    Function RAFFRESCAMENTO_ProspettoD5_eta2(ByVal VelocitaVentilatore As Integer) As Double
        ' Only speeds 0, 1 and 2 have a factor, e.g. speed 1 gives 0.99. Any other value matches
        ' no Case, so the function reaches End Function without a Return and yields the Double
        ' default 0.
        On Error Resume Next
        Select Case VelocitaVentilatore
            Case 0
                Return 1
            Case 1
                Return 0.99
            Case 2
                Return 0.98
        End Select
    End Function


    ''' <summary>Prospetto RD6 - in funzione della  lunghezza della tubazione esterna frigorifera </summary>
    Function RAFFRESCAMENTO_ProspettoD6_eta3(ByVal Lunghezza As Double) As Double
        On Error Resume Next

        ' Eight pipe lengths followed by their eight factors, in matching order. 7.5 m maps to 1,
        ' the 3 m point raises it to 1.04, and longer runs lower it to 0.81 at 50 m. What comes
        ' back between or beyond these points is decided by interpola.
        Return interpola(Lunghezza, {3, 7.5, 10, 15, 20, 30, 40, 50, 1.04, 1, 0.975, 0.955, 0.94, 0.915, 0.875, 0.81})

    End Function

    ''' <summary>Prospetto RD7 - in funzione dell’eventuale velocità della pompa di calore lato sorgente</summary>
    Function RAFFRESCAMENTO_ProspettoD7_eta4(ByVal PercentualePortataNominale As Double) As Double
        On Error Resume Next

        ' Five percentages of nominal flow, then their five factors. 100% gives 1 and 80% gives
        ' 0.96. RD14 holds the identical table, so a change here has to be copied there by hand.
        Return interpola(PercentualePortataNominale, {80, 90, 100, 110, 120, 0.96, 0.98, 1, 1.02, 1.03})

    End Function

    ''' <summary>Prospetto RD8 - in funzione della percentuale di portata d'acqua lato sorgente </summary>
    Function RAFFRESCAMENTO_ProspettoD8_eta5(ByVal PercentualePortataAcqua As Double) As Double
        On Error Resume Next

        ' Three points only: 65%, 100% and 130% of water flow map to 0.91, 1 and 1.05.
        Return interpola(PercentualePortataAcqua, {65, 100, 130, 0.91, 1, 1.05})

    End Function

    ''' <summary>Prospetto RD9 - in funzione dell'eventuale trattamento dell'acqua lato sorgente e lato utenza </summary>
    Function RAFFRESCAMENTO_ProspettoD9_eta6(ByVal FattoreSporcamento As Double) As Double
        On Error Resume Next

        ' Fouling factors, then the correction factors. 0.04403 is the reference point giving 1,
        ' and the factor drops to 0.907 at 0.17612. RD20 repeats this exact table, while RD12 and
        ' RD17 use the same fouling points with different factors.
        Return interpola(FattoreSporcamento, {0.002202, 0.04403, 0.08806, 0.13209, 0.17612, 1.006, 1, 0.961, 0.934, 0.907})

    End Function

    ''' <summary>Prospetto RD10 - in funzione dell’eventuale uso di glicole </summary>
    Function RAFFRESCAMENTO_ProspettoD10_eta7(ByVal PercentualeGlicole As Double) As Double
        On Error Resume Next

        ' Glycol at 10, 20 and 30 percent. No zero-percent point is listed, so the result for
        ' inputs below 10 depends on how interpola treats values outside the table. RD21 carries
        ' the same data.
        Return interpola(PercentualeGlicole, {10, 20, 30, 0.991, 0.989, 0.985})

    End Function

    ''' <summary>Prospetto RD11 - in funzione del valore del salto termico d’acqua lato sorgente </summary>
    Function RAFFRESCAMENTO_ProspettoD11_eta2(ByVal DeltaTetaAcqua As Double) As Double
        On Error Resume Next

        ' A temperature difference of 5 is the reference giving 1, with 0.99 at 4 and 1.03 at 7.
        ' RD16 uses the same four-point table.
        Return interpola(DeltaTetaAcqua, {4, 5, 6, 7, 0.99, 1, 1.01, 1.03})

    End Function


    ''' <summary>Prospetto RD12 - in funzione dell’eventuale trattamento dell’acqua lato sorgente e lato utenza</summary>
    Function RAFFRESCAMENTO_ProspettoD12_eta3(ByVal FattoreSporcamento As Double) As Double
        On Error Resume Next

        ' Same fouling points as RD9 but with the factors 1.007 down to 0.95, e.g. 0.986 at
        ' 0.08806 where RD9 gives 0.961. RD17 is identical.
        Return interpola(FattoreSporcamento, {0.002202, 0.04403, 0.08806, 0.13209, 0.17612, 1.007, 1, 0.986, 0.974, 0.95})

    End Function


    ''' <summary> Prospetto RD13 - in funzione dell’uso di glicole </summary>
    Function RAFFRESCAMENTO_ProspettoD13_eta4(ByVal PercentualeGlicole As Double) As Double
        On Error Resume Next

        ' These glycol factors are lower than RD10's at every listed percentage, e.g. 0.977
        ' against 0.989 at 20%. RD18 repeats this table.
        Return interpola(PercentualeGlicole, {10, 20, 30, 0.986, 0.977, 0.969})

    End Function

    ''' <summary>
    ''' Prospetto RD14 - in funzione dell’eventuale velocità della pompa di calore lato sorgente
    ''' </summary>
    Function RAFFRESCAMENTO_ProspettoD14_eta5(ByVal PercentualePortataNominale As Double) As Double
        On Error Resume Next

        ' Same five points and factors as RD7, so keep the two in step.
        Return interpola(PercentualePortataNominale, {80, 90, 100, 110, 120, 0.96, 0.98, 1, 1.02, 1.03})

    End Function

    ''' <summary>Prospetto RD15 - in funzione della  lunghezza della tubazione esterna frigorifera </summary>
    Function RAFFRESCAMENTO_ProspettoD15_eta6(ByVal Lunghezza As Double) As Double
        On Error Resume Next

        ' Six lengths followed by six factors. Unlike RD6, this table starts at 10 m and has no
        ' point equal to 1, so every listed length reduces the result, reaching 0.801 at 50 m.
        Return interpola(Lunghezza, {10, 15, 20, 30, 40, 50, 0.974, 0.953, 0.937, 0.908, 0.866, 0.801})

    End Function

    ''' <summary>Prospetto RD16 - in funzione del valore del salto termico d’acqua lato utenza </summary>
    Function RAFFRESCAMENTO_ProspettoD16_eta2(ByVal DeltaTetaAcqua As Double) As Double
        On Error Resume Next

        ' Identical to the RD11 table: 5 gives 1.
        Return interpola(DeltaTetaAcqua, {4, 5, 6, 7, 0.99, 1, 1.01, 1.03})

    End Function

    ''' <summary>Prospetto RD17 - in funzione dell’eventuale trattamento dell’acqua lato sorgente e lato utenza </summary>
    Function RAFFRESCAMENTO_ProspettoD17_eta3(ByVal FattoreSporcamento As Double) As Double
        On Error Resume Next

        ' Identical to the RD12 table.
        Return interpola(FattoreSporcamento, {0.002202, 0.04403, 0.08806, 0.13209, 0.17612, 1.007, 1, 0.986, 0.974, 0.95})

    End Function

    ''' <summary>Prospetto RD18 - in funzione dell’uso di glicole </summary>
    Function RAFFRESCAMENTO_ProspettoD18_eta4(ByVal PercentualeGlicole As Double) As Double
        On Error Resume Next

        ' Identical to the RD13 table.
        Return interpola(PercentualeGlicole, {10, 20, 30, 0.986, 0.977, 0.969})

    End Function

    ''' <summary>Prospetto RD19 - in funzione del salto termico al condensatore </summary>
    Function RAFFRESCAMENTO_ProspettoD19_eta5(ByVal DeltaTetaCondensatore As Double) As Double
        On Error Resume Next

        ' Eight condenser temperature differences, then eight factors. 5 gives 1, 3 gives 1.047
        ' and 10 gives 0.88, so the factor falls as the difference widens.
        Return interpola(DeltaTetaCondensatore, {3, 4, 5, 6, 7, 8, 9, 10, 1.047, 1.021, 1, 0.966, 0.956, 0.929, 0.907, 0.88})

    End Function

    ''' <summary>Prospetto RD20 - in funzione dell’eventuale trattamento dell’acqua </summary>
    Function RAFFRESCAMENTO_ProspettoD20_eta6(ByVal FattoreSporcamento As Double) As Double
        On Error Resume Next

        ' Identical to the RD9 table.
        Return interpola(FattoreSporcamento, {0.002202, 0.04403, 0.08806, 0.13209, 0.17612, 1.006, 1, 0.961, 0.934, 0.907})

    End Function

    ''' <summary>Prospetto RD21 - in funzione dell’uso di glicole </summary>
    Function RAFFRESCAMENTO_ProspettoD21_eta7(ByVal PercentualeGlicole As Double) As Double
        On Error Resume Next

        ' Identical to the RD10 table.
        Return interpola(PercentualeGlicole, {10, 20, 30, 0.991, 0.989, 0.985})

    End Function

#End Region

    '-------------------------------------------------------------
    ' PDC - Prospetti RC1, ... 


#Region "PDC - Prospetti RC1, RC2, RC3, RC4, "

    ''' <summary>Prospetto RC1 - acqua (Tabella A.2.2) </summary>
    Function RAFFRESCAMENTO_ProspettoC1_eta1(ByVal TBulboSeccoAriaEsterna As Double, ByVal TAcquaUscita As Double) As Double
        ' Bilinear lookup in a grid of outdoor dry-bulb temperatures from 15 to 45 in 5-degree
        ' bands and leaving-water temperatures from 4 to 10 in 1-degree cells. The nested Select
        ' blocks only pick the cell and load its four corners, and the two interpolation passes
        ' after them compute the value.
        On Error Resume Next
        Dim Risultato As Double
        ' Within a cell, x2 and x3 are the lower and upper air temperatures, and x0 and x1 are the
        ' lower and upper water temperatures. y1 and y2 hold the values at air x2 for water x0 and
        ' x1. y0 and y3 hold the values at air x3 for water x0 and x1. All are Single, so corners
        ' and intermediate results are kept in single precision.
        Dim x0 As Single, x1 As Single, y0 As Single, y1 As Single
        Dim y2 As Single, y3 As Single
        Dim x2 As Single, x3 As Single

        ' Select Case takes the first matching Case, so a temperature on a band edge such as 20
        ' uses the lower band 15 To 20. Values below 15 reuse the first band and values above 45
        ' the last, and the formula below then extrapolates from that band with the actual
        ' temperature.
        Select Case TBulboSeccoAriaEsterna
            Case 15 To 20, Is < 15 'TBulboSeccoAriaEsterna <= 20
                x2 = 15
                x3 = 20
                ' The same first-match rule applies to water: 9 falls in 9 To 10, not 8 To 9.
                ' Below 4 and above 10 the end cells are reused and the result is extrapolated
                ' linearly.
                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        y2 = 1.834 : y1 = 1.808
                        y3 = 1.639 : y0 = 1.604
                        x1 = 10 : x0 = 9
                    Case 8 To 9
                        y2 = 1.808 : y1 = 1.782
                        y3 = 1.604 : y0 = 1.569
                        x1 = 9 : x0 = 8
                    Case 7 To 8
                        y2 = 1.782 : y1 = 1.756
                        y3 = 1.569 : y0 = 1.534
                        x1 = 8 : x0 = 7
                    Case 6 To 7
                        y2 = 1.756 : y1 = 1.72
                        y3 = 1.534 : y0 = 1.518
                        x1 = 7 : x0 = 6
                    Case 5 To 6
                        y2 = 1.72 : y1 = 1.684
                        y3 = 1.518 : y0 = 1.503
                        x1 = 6 : x0 = 5
                    Case 4 To 5, Is < 4
                        y2 = 1.684 : y1 = 1.634
                        y3 = 1.503 : y0 = 1.457
                        x1 = 5 : x0 = 4
                End Select
            ' The lower-edge corners of each band repeat the upper-edge corners of the previous
            ' one, e.g. 1.639 at 20 degrees and water 10, so the result is continuous across band
            ' edges.
            Case 20 To 25
                x2 = 20
                x3 = 25
                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        y2 = 1.639 : y1 = 1.604
                        y3 = 1.444 : y0 = 1.407
                        x1 = 10 : x0 = 9
                    Case 8 To 9
                        y2 = 1.604 : y1 = 1.569
                        y3 = 1.407 : y0 = 1.37
                        x1 = 9 : x0 = 8
                    Case 7 To 8
                        y2 = 1.569 : y1 = 1.534
                        y3 = 1.37 : y0 = 1.332
                        x1 = 8 : x0 = 7
                    Case 6 To 7
                        y2 = 1.534 : y1 = 1.518
                        y3 = 1.332 : y0 = 1.327
                        x1 = 7 : x0 = 6
                    Case 5 To 6
                        y2 = 1.518 : y1 = 1.503
                        y3 = 1.327 : y0 = 1.322
                        x1 = 6 : x0 = 5
                    Case 4 To 5, Is < 4
                        y2 = 1.503 : y1 = 1.457
                        y3 = 1.322 : y0 = 1.281
                        x1 = 5 : x0 = 4
                End Select
            Case 25 To 30
                x2 = 25
                x3 = 30
                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        y2 = 1.444 : y1 = 1.407
                        y3 = 1.249 : y0 = 1.218
                        x1 = 10 : x0 = 9
                    Case 8 To 9
                        y2 = 1.407 : y1 = 1.37
                        y3 = 1.218 : y0 = 1.187
                        x1 = 9 : x0 = 8
                    Case 7 To 8
                        y2 = 1.37 : y1 = 1.332
                        y3 = 1.187 : y0 = 1.155
                        x1 = 8 : x0 = 7
                    Case 6 To 7
                        y2 = 1.332 : y1 = 1.327
                        y3 = 1.155 : y0 = 1.148
                        x1 = 7 : x0 = 6
                    Case 5 To 6
                        y2 = 1.327 : y1 = 1.322
                        y3 = 1.148 : y0 = 1.141
                        x1 = 6 : x0 = 5
                    Case 4 To 5, Is < 4
                        y2 = 1.322 : y1 = 1.281
                        y3 = 1.141 : y0 = 1.105
                        x1 = 5 : x0 = 4
                End Select
            Case 30 To 35
                x2 = 30
                x3 = 35
                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        y2 = 1.249 : y1 = 1.218
                        y3 = 1.054 : y0 = 1.037
                        x1 = 10 : x0 = 9
                    Case 8 To 9
                        y2 = 1.218 : y1 = 1.187
                        y3 = 1.037 : y0 = 1.018
                        x1 = 9 : x0 = 8
                    Case 7 To 8
                        y2 = 1.187 : y1 = 1.155
                        y3 = 1.018 : y0 = 1
                        x1 = 8 : x0 = 7
                    Case 6 To 7
                        y2 = 1.155 : y1 = 1.148
                        y3 = 1 : y0 = 0.979
                        x1 = 7 : x0 = 6
                    Case 5 To 6
                        y2 = 1.148 : y1 = 1.141
                        y3 = 0.979 : y0 = 0.961
                        x1 = 6 : x0 = 5
                    Case 4 To 5, Is < 4
                        y2 = 1.141 : y1 = 1.105
                        y3 = 0.961 : y0 = 0.928
                        x1 = 5 : x0 = 4
                End Select
            Case 35 To 40
                x2 = 35
                x3 = 40
                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        y2 = 1.054 : y1 = 1.037
                        y3 = 0.928 : y0 = 0.909
                        x1 = 10 : x0 = 9
                    Case 8 To 9
                        y2 = 1.037 : y1 = 1.018
                        y3 = 0.909 : y0 = 0.89
                        x1 = 9 : x0 = 8
                    Case 7 To 8
                        y2 = 1.018 : y1 = 1
                        y3 = 0.89 : y0 = 0.871
                        x1 = 8 : x0 = 7
                    Case 6 To 7
                        y2 = 1 : y1 = 0.979
                        y3 = 0.871 : y0 = 0.856
                        x1 = 7 : x0 = 6
                    Case 5 To 6
                        y2 = 0.979 : y1 = 0.961
                        y3 = 0.856 : y0 = 0.841
                        x1 = 6 : x0 = 5
                    Case 4 To 5, Is < 4
                        y2 = 0.961 : y1 = 0.928
                        y3 = 0.841 : y0 = 0.807
                        x1 = 5 : x0 = 4
                End Select
            ' Open-ended band: every temperature above 45 is handled here with the 40 to 45
            ' corners.
            Case 40 To 45, Is > 45
                x2 = 40
                x3 = 45
                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        y2 = 0.928 : y1 = 0.909
                        y3 = 0.802 : y0 = 0.784
                        x1 = 10 : x0 = 9
                    Case 8 To 9
                        y2 = 0.909 : y1 = 0.89
                        y3 = 0.784 : y0 = 0.767
                        x1 = 9 : x0 = 8
                    Case 7 To 8
                        y2 = 0.89 : y1 = 0.871
                        y3 = 0.767 : y0 = 0.75
                        x1 = 8 : x0 = 7
                    Case 6 To 7
                        y2 = 0.871 : y1 = 0.856
                        y3 = 0.75 : y0 = 0.736
                        x1 = 7 : x0 = 6
                    Case 5 To 6
                        y2 = 0.856 : y1 = 0.841
                        y3 = 0.736 : y0 = 0.722
                        x1 = 6 : x0 = 5
                    Case 4 To 5, Is < 4
                        y2 = 0.841 : y1 = 0.807
                        y3 = 0.722 : y0 = 0.685
                        x1 = 5 : x0 = 4
                End Select
            ' Only a temperature that satisfies no range, such as NaN, reaches this branch. All
            ' corners and bounds stay 0, and the isNumero checks below are then left to catch the
            ' non-numeric arithmetic.
            Case Else


        End Select

        ' First pass along air temperature at the lower water temperature x0, moving from y1
        ' toward y0 by the fraction (T - x2)/(x3 - x2). Example with T 17.5 and water 9.5: y1 =
        ' 1.808 - (1.808 - 1.604) * 0.5 = 1.706.
        y1 = y1 - (y1 - y0) * (TBulboSeccoAriaEsterna - x2) / (x3 - x2)
        ' Same pass at the upper water temperature x1. For the same example, y2 = 1.834 - (1.834 -
        ' 1.639) * 0.5 = 1.7365.
        y2 = y2 - (y2 - y3) * (TBulboSeccoAriaEsterna - x2) / (x3 - x2)

        ' An intermediate that isNumero rejects is forced to 0, so it cannot carry into the final
        ' step.
        If Not TERMOLOG.Strumenti.Programma.isNumero(y1) Then
            y1 = 0
        End If

        If Not TERMOLOG.Strumenti.Programma.isNumero(y2) Then
            y2 = 0
        End If

        ' Second pass along water temperature between x0 and x1, using the two air-interpolated
        ' values. Example continued: (1.7365 - 1.706) / 1 * (9.5 - 9) + 1.706 = about 1.721. When
        ' no water Case matched, x1 and x0 are both 0 and this divides zero by zero.
        Risultato = (y2 - y1) / (x1 - x0) * (TAcquaUscita - x0) + y1

        ' A final value that isNumero rejects, such as one produced by the zero-width bounds
        ' above, is returned as 0.
        If Not TERMOLOG.Strumenti.Programma.isNumero(Risultato) Then
            Risultato = 0
        End If

        Return Risultato

    End Function

    ''' <summary>
    ''' Same bilinear lookup, band and cell selection, edge rules and numeric checks as RC1 over the
    ''' same temperature grid, but with a lower table whose factors run from 1.639 down to 0.585.
    ''' </summary>
    Function RAFFRESCAMENTO_ProspettoC2_eta1(ByVal TBulboSeccoAriaEsterna As Double, ByVal TAcquaUscita As Double) As Double
        On Error Resume Next
        Dim Risultato As Double
        Dim x0 As Single, x1 As Single, y0 As Single, y1 As Single
        Dim y2 As Single, y3 As Single
        Dim x2 As Single, x3 As Single

        ' Corner roles match RC1: y1 and y2 at air x2, and y0 and y3 at air x3, for water x0 and
        ' x1 respectively.
        Select Case TBulboSeccoAriaEsterna
            Case 15 To 20, Is < 15 'TBulboSeccoAriaEsterna <= 20
                x2 = 15
                x3 = 20
                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        y2 = 1.639 : y1 = 1.604
                        y3 = 1.444 : y0 = 1.407
                        x1 = 10 : x0 = 9
                    Case 8 To 9
                        y2 = 1.604 : y1 = 1.569
                        y3 = 1.407 : y0 = 1.37
                        x1 = 9 : x0 = 8
                    Case 7 To 8
                        y2 = 1.569 : y1 = 1.534
                        y3 = 1.37 : y0 = 1.332
                        x1 = 8 : x0 = 7
                    Case 6 To 7
                        y2 = 1.534 : y1 = 1.518
                        y3 = 1.332 : y0 = 1.327
                        x1 = 7 : x0 = 6
                    Case 5 To 6
                        y2 = 1.518 : y1 = 1.503
                        y3 = 1.327 : y0 = 1.322
                        x1 = 6 : x0 = 5
                    Case 4 To 5, Is < 4
                        y2 = 1.503 : y1 = 1.457
                        y3 = 1.322 : y0 = 1.281
                        x1 = 5 : x0 = 4
                End Select
            Case 20 To 25
                x2 = 20
                x3 = 25
                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        y2 = 1.444 : y1 = 1.407
                        y3 = 1.249 : y0 = 1.218
                        x1 = 10 : x0 = 9
                    Case 8 To 9
                        y2 = 1.407 : y1 = 1.37
                        y3 = 1.218 : y0 = 1.187
                        x1 = 9 : x0 = 8
                    Case 7 To 8
                        y2 = 1.37 : y1 = 1.332
                        y3 = 1.187 : y0 = 1.155
                        x1 = 8 : x0 = 7
                    Case 6 To 7
                        y2 = 1.332 : y1 = 1.327
                        y3 = 1.155 : y0 = 1.148
                        x1 = 7 : x0 = 6
                    Case 5 To 6
                        y2 = 1.327 : y1 = 1.322
                        y3 = 1.148 : y0 = 1.141
                        x1 = 6 : x0 = 5
                    Case 4 To 5, Is < 4
                        y2 = 1.322 : y1 = 1.281
                        y3 = 1.141 : y0 = 1.105
                        x1 = 5 : x0 = 4
                End Select
            Case 25 To 30
                x2 = 25
                x3 = 30
                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        y2 = 1.249 : y1 = 1.218
                        y3 = 1.054 : y0 = 1.037
                        x1 = 10 : x0 = 9
                    Case 8 To 9
                        y2 = 1.218 : y1 = 1.187
                        y3 = 1.037 : y0 = 1.018
                        x1 = 9 : x0 = 8
                    Case 7 To 8
                        y2 = 1.187 : y1 = 1.155
                        y3 = 1.018 : y0 = 1
                        x1 = 8 : x0 = 7
                    Case 6 To 7
                        y2 = 1.155 : y1 = 1.148
                        y3 = 1 : y0 = 0.979
                        x1 = 7 : x0 = 6
                    Case 5 To 6
                        y2 = 1.148 : y1 = 1.141
                        y3 = 0.979 : y0 = 0.961
                        x1 = 6 : x0 = 5
                    Case 4 To 5, Is < 4
                        y2 = 1.141 : y1 = 1.105
                        y3 = 0.961 : y0 = 0.928
                        x1 = 5 : x0 = 4
                End Select
            Case 30 To 35
                x2 = 30
                x3 = 35
                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        y2 = 1.054 : y1 = 1.037
                        y3 = 0.928 : y0 = 0.909
                        x1 = 10 : x0 = 9
                    Case 8 To 9
                        y2 = 1.037 : y1 = 1.018
                        y3 = 0.909 : y0 = 0.89
                        x1 = 9 : x0 = 8
                    Case 7 To 8
                        y2 = 1.018 : y1 = 1
                        y3 = 0.89 : y0 = 0.871
                        x1 = 8 : x0 = 7
                    Case 6 To 7
                        y2 = 1 : y1 = 0.979
                        y3 = 0.871 : y0 = 0.856
                        x1 = 7 : x0 = 6
                    Case 5 To 6
                        y2 = 0.979 : y1 = 0.961
                        y3 = 0.856 : y0 = 0.841
                        x1 = 6 : x0 = 5
                    Case 4 To 5, Is < 4
                        y2 = 0.961 : y1 = 0.928
                        y3 = 0.841 : y0 = 0.807
                        x1 = 5 : x0 = 4
                End Select
            Case 35 To 40
                x2 = 35
                x3 = 40
                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        y2 = 0.928 : y1 = 0.909
                        y3 = 0.802 : y0 = 0.784
                        x1 = 10 : x0 = 9
                    Case 8 To 9
                        y2 = 0.909 : y1 = 0.89
                        y3 = 0.784 : y0 = 0.767
                        x1 = 9 : x0 = 8
                    Case 7 To 8
                        y2 = 0.89 : y1 = 0.871
                        y3 = 0.767 : y0 = 0.75
                        x1 = 8 : x0 = 7
                    Case 6 To 7
                        y2 = 0.871 : y1 = 0.856
                        y3 = 0.75 : y0 = 0.736
                        x1 = 7 : x0 = 6
                    Case 5 To 6
                        y2 = 0.856 : y1 = 0.841
                        y3 = 0.736 : y0 = 0.722
                        x1 = 6 : x0 = 5
                    Case 4 To 5, Is < 4
                        y2 = 0.841 : y1 = 0.807
                        y3 = 0.722 : y0 = 0.685
                        x1 = 5 : x0 = 4
                End Select
            ' Temperatures above 45 also land in this band. At 45 degrees and water 4, its corner
            ' y0 = 0.585 is the smallest factor in the table.
            Case 40 To 45, Is > 45
                x2 = 40
                x3 = 45
                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        y2 = 0.802 : y1 = 0.784
                        y3 = 0.7 : y0 = 0.684
                        x1 = 10 : x0 = 9
                    Case 8 To 9
                        y2 = 0.784 : y1 = 0.767
                        y3 = 0.684 : y0 = 0.667
                        x1 = 9 : x0 = 8
                    Case 7 To 8
                        y2 = 0.767 : y1 = 0.75
                        y3 = 0.667 : y0 = 0.65
                        x1 = 8 : x0 = 7
                    Case 6 To 7
                        y2 = 0.75 : y1 = 0.736
                        y3 = 0.65 : y0 = 0.636
                        x1 = 7 : x0 = 6
                    Case 5 To 6
                        y2 = 0.736 : y1 = 0.722
                        y3 = 0.636 : y0 = 0.622
                        x1 = 6 : x0 = 5
                    Case 4 To 5, Is < 4
                        y2 = 0.722 : y1 = 0.685
                        y3 = 0.622 : y0 = 0.585
                        x1 = 5 : x0 = 4
                End Select
            ' Reached only when the temperature fits no range, leaving every corner at 0 for the
            ' checks below.
            Case Else


        End Select

        ' Interpolate along air temperature at water x0 and x1, as in RC1. Example with T 42.5 and
        ' water 7.5 (band 40 To 45, cell 7 To 8): y1 = 0.75 - (0.75 - 0.65) * 0.5 = 0.70 and y2 =
        ' 0.767 - (0.767 - 0.667) * 0.5 = 0.717.
        y1 = y1 - (y1 - y0) * (TBulboSeccoAriaEsterna - x2) / (x3 - x2)
        y2 = y2 - (y2 - y3) * (TBulboSeccoAriaEsterna - x2) / (x3 - x2)

        ' A non-numeric intermediate becomes 0 before the water-temperature pass.
        If Not TERMOLOG.Strumenti.Programma.isNumero(y1) Then
            y1 = 0
        End If

        If Not TERMOLOG.Strumenti.Programma.isNumero(y2) Then
            y2 = 0
        End If

        ' Example continued along water temperature: (0.717 - 0.70) / 1 * (7.5 - 7) + 0.70 =
        ' 0.7085.
        Risultato = (y2 - y1) / (x1 - x0) * (TAcquaUscita - x0) + y1

        ' A non-numeric final result is returned as 0 rather than passed on.
        If Not TERMOLOG.Strumenti.Programma.isNumero(Risultato) Then
            Risultato = 0
        End If

        Return Risultato

    End Function


#End Region


End Module
