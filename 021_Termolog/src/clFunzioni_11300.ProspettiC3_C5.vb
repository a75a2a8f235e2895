' Three functions read a coefficient from a two-dimensional table and interpolate it. The first
' key is the outdoor dry-bulb temperature for C3 and C4, and the condenser inlet water temperature
' for C5; the second key is the outlet water temperature. Each function uses nested Select Case
' blocks: the outer one picks the band of the first temperature and the inner one picks the
' one-degree row of the water temperature, loading that cell's four corner values and its limits
' into locals. The code after the blocks interpolates linearly along the first temperature at both
' row edges, then linearly between those two results along the water temperature. Inputs beyond
' the first or last band or row reuse that edge cell, so the same formulas extrapolate instead of
' clamping; the functions share no module state and replace any YY, V or result that
' Programma.isNumero rejects with 0.
Imports TERMOLOG.Strumenti

Partial Public Module clFunzioni_11300


    ''' <summary>
    ''' Looks up the C3 cell around the two temperatures and interpolates it bilinearly. The Select
    ''' blocks only assign locals, and the formula after End Select is the same for every cell, so
    ''' changing a table value means editing only the four corner constants in the affected Case.
    ''' </summary>
    Public Function RAFFRESCAMENTO_ProspettoC3_eta1(ByVal TBulboSeccoAriaEsterna As Double, ByVal TAcquaUscita As Double) As Double
        ' A runtime error makes execution continue with the next statement instead of leaving the
        ' function; the statement that failed leaves its target unchanged, which for these locals
        ' is their starting value 0, and the isNumero checks at the end decide what is returned.
        On Error Resume Next
        ' Holds the value interpolated along the band at the row's lower water limit A_TBAE_int2.
        ' It is declared Single, so the Double expression assigned to it is rounded to single
        ' precision before the final step.
        Dim YY As Single
        ' Same interpolation as YY, but at the row's upper water limit A_TBAE_int1; also rounded
        ' to single precision.
        Dim V As Single

        'PROSPETTO C3
        '*********************************

        Dim DaT As Single
        ' DaT and AT are the table values at the band's lower limit Da_TBAE_int1: DaT at the row's
        ' upper water temperature, AT at its lower one.
        Dim AT As Single
        ' Table value at the band's upper limit and the row's upper water temperature; V runs from
        ' DaT to this value.
        Dim Da_TBAE_1 As Single
        ' Table value at the band's upper limit and the row's lower water temperature; YY runs
        ' from AT to this value.
        Dim A_TBAE_2 As Single
        ' Upper temperature of the selected band; subtracting Da_TBAE_int1 gives the divisor of
        ' the band fraction, which is 5 in every band of this function.
        Dim Da_TBAE_int2 As Single 'nuova assegnazione

        Dim Da_TBAE_int1 As Single 'si riferisce al valore piu piccolo delle temp bulbo secco (il limite inferiore)
        ' Upper water temperature of the selected row, the point where V applies.
        Dim A_TBAE_int1 As Single
        ' Lower water temperature of the row, the point where YY applies; A_TBAE_int1 minus this
        ' value is 1 in every row and is the divisor of the last step.
        Dim A_TBAE_int2 As Single


        '*********************************

        ' Select un From
        Select Case TBulboSeccoAriaEsterna

            ' Case clauses are tested top to bottom and the first match wins, so a value on a
            ' shared limit such as 20 falls in this band and not the next. The result is the same
            ' either way because adjacent bands share their edge values. Anything below 15 also
            ' uses this band; the band fraction then goes negative and the values are extrapolated
            ' beyond the table.
            Case 15 To 20, Is < 15

                ' These limits feed the YY and V formulas and must match the Case range. Otherwise
                ' the band fraction would leave 0..1 even for inputs inside the table.
                Da_TBAE_int1 = 15
                Da_TBAE_int2 = 20

                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    ' Rows run from warm to cold water, and 9 To 10 is tested first, so water at
                    ' exactly 9 takes this row. Water above 10 also uses it, and the final step
                    ' extrapolates with a factor above 1.
                    Case 9 To 10, Is > 10
                        ' Corners for band 15-20, row 9-10: 1.444 and 1.407 at 15 degrees for
                        ' water 10 and 9, and 1.249 and 1.218 at 20 degrees. The 20-degree pair
                        ' reappears as DaT and AT of the 20-25 band, so the result is continuous
                        ' at the band edge.
                        DaT = 1.444
                        AT = 1.407
                        Da_TBAE_1 = 1.249
                        A_TBAE_2 = 1.218

                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 10
                        ' The final formula needs A_TBAE_int1 to be the water temperature where V
                        ' holds and A_TBAE_int2 the one where YY holds. Swapping them would return
                        ' YY's value at the wrong water limit.
                        A_TBAE_int2 = 9

                        '*******************
                    Case 8 To 9
                        ' Each row's DaT and Da_TBAE_1 equal the AT and A_TBAE_2 of the row above
                        ' (1.407 and 1.218 here), so both rows give the same result at water 9.
                        DaT = 1.407
                        AT = 1.37
                        Da_TBAE_1 = 1.218
                        A_TBAE_2 = 1.187
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 9
                        A_TBAE_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 1.37
                        AT = 1.332
                        Da_TBAE_1 = 1.187
                        A_TBAE_2 = 1.155
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 8
                        A_TBAE_int2 = 7

                        '*******************
                    Case 6 To 7
                        ' This row spans only 1.332 to 1.327, much less than the 7-8 row, so the
                        ' slope along water temperature changes at 7. The interpolation is
                        ' piecewise linear per row, not one line across the table.
                        DaT = 1.332
                        AT = 1.327
                        Da_TBAE_1 = 1.155
                        A_TBAE_2 = 1.148
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 7
                        A_TBAE_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 1.327
                        AT = 1.322
                        Da_TBAE_1 = 1.148
                        A_TBAE_2 = 1.141
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 6
                        A_TBAE_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        ' Water below 4 uses this coldest row, with a negative final factor.
                        ' Example: TBulboSeccoAriaEsterna 12 and TAcquaUscita 3 give a band
                        ' fraction of (12 - 15) / 5 = -0.6, YY = 1.281 + 0.176 * 0.6 = 1.3866, V =
                        ' 1.322 + 0.181 * 0.6 = 1.4306, and a result of (1.4306 - 1.3866) * (3 -
                        ' 4) + 1.3866 = 1.3426, which lies outside the table.
                        DaT = 1.322
                        AT = 1.281
                        Da_TBAE_1 = 1.141
                        A_TBAE_2 = 1.105
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 5
                        A_TBAE_int2 = 4

                        '*******************
                    Case Else
                End Select
                '------------------------------------------------------------------------------------

            Case 20 To 25

                ' Only values above 20 reach this band, because exactly 20 was caught by the
                ' previous Case; exactly 25 stays here.
                Da_TBAE_int1 = 20
                Da_TBAE_int2 = 25

                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    Case 9 To 10, Is > 10
                        ' DaT and AT repeat the 20-degree values of the previous band (1.249,
                        ' 1.218). Da_TBAE_1 and A_TBAE_2 (1.054, 1.037) reappear as DaT and AT of
                        ' the 25-30 band.
                        DaT = 1.249
                        AT = 1.218
                        Da_TBAE_1 = 1.054
                        A_TBAE_2 = 1.037
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 10
                        A_TBAE_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 1.218
                        AT = 1.187
                        Da_TBAE_1 = 1.037
                        A_TBAE_2 = 1.018
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 9
                        A_TBAE_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 1.187
                        AT = 1.155
                        Da_TBAE_1 = 1.018
                        A_TBAE_2 = 1
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 8
                        A_TBAE_int2 = 7

                        '*******************
                    Case 6 To 7
                        DaT = 1.155
                        AT = 1.148
                        Da_TBAE_1 = 1
                        A_TBAE_2 = 0.979
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 7
                        A_TBAE_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 1.148
                        AT = 1.141
                        Da_TBAE_1 = 0.979
                        A_TBAE_2 = 0.961
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 6
                        A_TBAE_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        DaT = 1.141
                        AT = 1.105
                        Da_TBAE_1 = 0.961
                        A_TBAE_2 = 0.928
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 5
                        A_TBAE_int2 = 4

                        '*******************
                    Case Else
                End Select

            ' Third band; its 30-degree values (0.928 and 0.909 in the top row) are carried on as
            ' DaT and AT of the 30-35 band.
            Case 25 To 30

                Da_TBAE_int1 = 25
                Da_TBAE_int2 = 30


                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    Case 9 To 10, Is > 10
                        DaT = 1.054
                        AT = 1.037
                        Da_TBAE_1 = 0.928
                        A_TBAE_2 = 0.909
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 10
                        A_TBAE_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 1.037
                        AT = 1.018
                        Da_TBAE_1 = 0.909
                        A_TBAE_2 = 0.89
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 9
                        A_TBAE_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 1.018
                        AT = 1
                        Da_TBAE_1 = 0.89
                        A_TBAE_2 = 0.871
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 8
                        A_TBAE_int2 = 7

                        '*******************
                    Case 6 To 7
                        DaT = 1
                        AT = 0.979
                        Da_TBAE_1 = 0.871
                        A_TBAE_2 = 0.856
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 7
                        A_TBAE_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 0.979
                        AT = 0.961
                        Da_TBAE_1 = 0.856
                        A_TBAE_2 = 0.841
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 6
                        A_TBAE_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        DaT = 0.961
                        AT = 0.928
                        Da_TBAE_1 = 0.841
                        A_TBAE_2 = 0.807
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 5
                        A_TBAE_int2 = 4

                        '*******************
                    Case Else
                End Select

            ' Band 30-35. In every row here the 35-degree value is below the 30-degree value, so
            ' YY and V fall as the outdoor temperature rises.
            Case 30 To 35

                Da_TBAE_int1 = 30
                Da_TBAE_int2 = 35

                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    Case 9 To 10, Is > 10
                        DaT = 0.928
                        AT = 0.909
                        Da_TBAE_1 = 0.802
                        A_TBAE_2 = 0.784
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 10
                        A_TBAE_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 0.909
                        AT = 0.89
                        Da_TBAE_1 = 0.784
                        A_TBAE_2 = 0.767
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 9
                        A_TBAE_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 0.89
                        AT = 0.871
                        Da_TBAE_1 = 0.767
                        A_TBAE_2 = 0.75
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 8
                        A_TBAE_int2 = 7

                        '*******************
                    Case 6 To 7
                        DaT = 0.871
                        AT = 0.856
                        Da_TBAE_1 = 0.75
                        A_TBAE_2 = 0.736
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 7
                        A_TBAE_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 0.856
                        AT = 0.841
                        Da_TBAE_1 = 0.736
                        A_TBAE_2 = 0.722
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 6
                        A_TBAE_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        DaT = 0.841
                        AT = 0.807
                        Da_TBAE_1 = 0.722
                        A_TBAE_2 = 0.685
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 5
                        A_TBAE_int2 = 4

                        '*******************
                    Case Else
                End Select

            ' Band 35-40; at 38 degrees the band fraction is (38 - 35) / 5 = 0.6.
            Case 35 To 40
                Da_TBAE_int1 = 35
                Da_TBAE_int2 = 40

                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    Case 9 To 10, Is > 10
                        DaT = 0.802
                        AT = 0.784
                        Da_TBAE_1 = 0.7
                        A_TBAE_2 = 0.684
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 10
                        A_TBAE_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 0.784
                        AT = 0.767
                        Da_TBAE_1 = 0.684
                        A_TBAE_2 = 0.667
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 9
                        A_TBAE_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 0.767
                        AT = 0.75
                        Da_TBAE_1 = 0.667
                        A_TBAE_2 = 0.65
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 8
                        A_TBAE_int2 = 7

                        '*******************
                    Case 6 To 7
                        DaT = 0.75
                        AT = 0.736
                        Da_TBAE_1 = 0.65
                        A_TBAE_2 = 0.636
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 7
                        A_TBAE_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 0.736
                        AT = 0.722
                        Da_TBAE_1 = 0.636
                        A_TBAE_2 = 0.622
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 6
                        A_TBAE_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        DaT = 0.722
                        AT = 0.685
                        Da_TBAE_1 = 0.622
                        A_TBAE_2 = 0.585
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 5
                        A_TBAE_int2 = 4

                        '*******************
                    Case Else
                End Select
            ' Last band. Any temperature above 45 also lands here: 50 gives a band fraction of (50
            ' - 40) / 5 = 2, so YY and V are extrapolated beyond the 45-degree values with no
            ' clamping.
            Case 40 To 45, Is > 45

                Da_TBAE_int1 = 40
                Da_TBAE_int2 = 45

                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    Case 9 To 10, Is > 10
                        DaT = 0.7
                        AT = 0.684
                        Da_TBAE_1 = 0.62
                        A_TBAE_2 = 0.604
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 10
                        A_TBAE_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 0.684
                        AT = 0.667
                        Da_TBAE_1 = 0.604
                        A_TBAE_2 = 0.587
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 9
                        A_TBAE_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 0.667
                        AT = 0.65
                        Da_TBAE_1 = 0.587
                        A_TBAE_2 = 0.57
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 8
                        A_TBAE_int2 = 7

                        '*******************
                    Case 6 To 7
                        DaT = 0.65
                        AT = 0.636
                        Da_TBAE_1 = 0.57
                        A_TBAE_2 = 0.556
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 7
                        A_TBAE_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 0.636
                        AT = 0.622
                        Da_TBAE_1 = 0.556
                        A_TBAE_2 = 0.542
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 6
                        A_TBAE_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        DaT = 0.622
                        AT = 0.585
                        Da_TBAE_1 = 0.542
                        A_TBAE_2 = 0.505
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 5
                        A_TBAE_int2 = 4

                        '*******************
                    Case Else
                End Select

            ' Every real number matches one of the Cases above, so this branch is reached only by
            ' a value that fails every comparison, such as NaN. All limits and corners then stay
            ' 0, the band width is 0, and the isNumero checks below decide the outcome.
            Case Else

        End Select

        '*********************************
        YY = AT - (AT - A_TBAE_2) * (TBulboSeccoAriaEsterna - Da_TBAE_int1) / (Da_TBAE_int2 - Da_TBAE_int1)
        ' YY (the line above) and V move from the lower band limit toward the upper one in
        ' proportion to the band fraction. Example: band 20-25, row 8-9, TBulboSeccoAriaEsterna
        ' 22.5 gives a fraction of 0.5, so YY = 1.187 - (1.187 - 1.018) * 0.5 = 1.1025 and V =
        ' 1.218 - (1.218 - 1.037) * 0.5 = 1.1275.
        V = DaT - (DaT - Da_TBAE_1) * (TBulboSeccoAriaEsterna - Da_TBAE_int1) / (Da_TBAE_int2 - Da_TBAE_int1)


        ' A YY that Programma.isNumero rejects is replaced by 0 so that the final step runs on a
        ' number; that step then scales V by the water position in the row.
        If Not Programma.isNumero(YY) Then
            YY = 0
        End If

        ' Same replacement for V. Both checks run before the final combination, which uses both
        ' values.
        If Not Programma.isNumero(V) Then
            V = 0
        End If

        ' Linear interpolation along the water temperature between YY at A_TBAE_int2 and V at
        ' A_TBAE_int1. Continuing the example, TAcquaUscita 8.5 gives (1.1275 - 1.1025) / (9 - 8)
        ' * (8.5 - 8) + 1.1025 = 1.115, up to the single-precision rounding of the stored corners
        ' and of YY and V.
        RAFFRESCAMENTO_ProspettoC3_eta1 = ((V - YY) / (A_TBAE_int1 - A_TBAE_int2)) * (TAcquaUscita - A_TBAE_int2) + YY


        ' Checks the returned value itself, which covers a zero-width row (inner Case Else) or NaN
        ' input that got this far; the caller then receives 0.
        If Not Programma.isNumero(RAFFRESCAMENTO_ProspettoC3_eta1) Then
            RAFFRESCAMENTO_ProspettoC3_eta1 = 0
        End If

    End Function


    ''' <summary>
    ''' Same two-step interpolation as RAFFRESCAMENTO_ProspettoC3_eta1, with the same parameters,
    ''' bands and rows but the C4 corner constants. The statements after End Select are identical in
    ''' all three functions, so a change to the formula has to be repeated by hand in each.
    ''' </summary>
    Public Function RAFFRESCAMENTO_ProspettoC4_eta1(ByVal TBulboSeccoAriaEsterna As Double, ByVal TAcquaUscita As Double) As Double
        ' Errors continue with the next statement, as in C3; a step that fails leaves its local at
        ' 0 or at its earlier value, and the final checks turn a non-numeric outcome into 0.
        On Error Resume Next
        ' Value interpolated along the band at the row's lower water limit, rounded to single
        ' precision like every local here.
        Dim YY As Single
        ' Value interpolated along the band at the row's upper water limit.
        Dim V As Single



        'PROSPETTO C4
        '*********************************

        Dim DaT As Single
        ' DaT and AT are the corners at the lower band limit: DaT at the row's upper water
        ' temperature, AT at its lower one.
        Dim AT As Single
        ' Corner at the upper band limit and the upper water temperature, the end point of V.
        Dim Da_TBAE_1 As Single
        ' Corner at the upper band limit and the lower water temperature, the end point of YY.
        Dim A_TBAE_2 As Single
        ' Upper band limit, 5 above Da_TBAE_int1 in every band, which sets the divisor of the band
        ' fraction.
        Dim Da_TBAE_int2 As Single
        Dim Da_TBAE_int1 As Single 'si riferisce al valore piu piccolo delle temp bulbo secco (il limite inferiore)
        ' Upper water limit of the selected row, where V applies.
        Dim A_TBAE_int1 As Single
        ' Lower water limit of the row, where YY applies; always one degree below A_TBAE_int1.
        Dim A_TBAE_int2 As Single


        '*********************************

        ' Select un From
        Select Case TBulboSeccoAriaEsterna

            ' Values below 15 and exactly 20 both land here because the clauses are tried in
            ' order; under 15 the band fraction is negative and the result is extrapolated.
            Case 15 To 20, Is < 15

                ' Band limits must match the Case range for the band fraction to stay within 0..1
                ' inside the table.
                Da_TBAE_int1 = 15
                Da_TBAE_int2 = 20

                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    ' Water at exactly 9, or above 10, takes this row; above 10 the final factor
                    ' exceeds 1.
                    Case 9 To 10, Is > 10
                        ' These constants equal C3's 20-25 band, row 9-10. Each of the first five
                        ' C4 bands holds the corners C3 uses one band higher, so for first
                        ' temperatures from 15 to 40 this function returns what C3 returns 5
                        ' degrees warmer; below 15 the two differ because each extrapolates from
                        ' its own first band.
                        DaT = 1.249
                        AT = 1.218
                        Da_TBAE_1 = 1.054
                        A_TBAE_2 = 1.037
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 10
                        A_TBAE_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 1.218
                        AT = 1.187
                        Da_TBAE_1 = 1.037
                        A_TBAE_2 = 1.018
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 9
                        A_TBAE_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 1.187
                        AT = 1.155
                        Da_TBAE_1 = 1.018
                        A_TBAE_2 = 1
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 8
                        A_TBAE_int2 = 7

                        '*******************
                    Case 6 To 7
                        DaT = 1.155
                        AT = 1.148
                        Da_TBAE_1 = 1
                        A_TBAE_2 = 0.979
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 7
                        A_TBAE_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 1.148
                        AT = 1.141
                        Da_TBAE_1 = 0.979
                        A_TBAE_2 = 0.961
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 6
                        A_TBAE_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        DaT = 1.141
                        AT = 1.105
                        Da_TBAE_1 = 0.961
                        A_TBAE_2 = 0.928
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 5
                        A_TBAE_int2 = 4

                        '*******************
                    Case Else
                End Select
                '------------------------------------------------------------------------------------

            Case 20 To 25

                ' Exactly 20 never reaches this band; exactly 25 does.
                Da_TBAE_int1 = 20
                Da_TBAE_int2 = 25

                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    Case 9 To 10, Is > 10
                        DaT = 1.054
                        AT = 1.037
                        Da_TBAE_1 = 0.928
                        A_TBAE_2 = 0.909
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 10
                        A_TBAE_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 1.037
                        AT = 1.018
                        Da_TBAE_1 = 0.909
                        A_TBAE_2 = 0.89
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 9
                        A_TBAE_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 1.018
                        AT = 1
                        Da_TBAE_1 = 0.89
                        A_TBAE_2 = 0.871
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 8
                        A_TBAE_int2 = 7

                        '*******************
                    Case 6 To 7
                        DaT = 1
                        AT = 0.979
                        Da_TBAE_1 = 0.871
                        A_TBAE_2 = 0.856
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 7
                        A_TBAE_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 0.979
                        AT = 0.961
                        Da_TBAE_1 = 0.856
                        A_TBAE_2 = 0.841
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 6
                        A_TBAE_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        DaT = 0.961
                        AT = 0.928
                        Da_TBAE_1 = 0.841
                        A_TBAE_2 = 0.807
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 5
                        A_TBAE_int2 = 4

                        '*******************
                    Case Else
                End Select

            ' Band 25-30; its corners are C3's 30-35 corners.
            Case 25 To 30

                Da_TBAE_int1 = 25
                Da_TBAE_int2 = 30


                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    Case 9 To 10, Is > 10
                        DaT = 0.928
                        AT = 0.909
                        Da_TBAE_1 = 0.802
                        A_TBAE_2 = 0.784
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 10
                        A_TBAE_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 0.909
                        AT = 0.89
                        Da_TBAE_1 = 0.784
                        A_TBAE_2 = 0.767
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 9
                        A_TBAE_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 0.89
                        AT = 0.871
                        Da_TBAE_1 = 0.767
                        A_TBAE_2 = 0.75
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 8
                        A_TBAE_int2 = 7

                        '*******************
                    Case 6 To 7
                        DaT = 0.871
                        AT = 0.856
                        Da_TBAE_1 = 0.75
                        A_TBAE_2 = 0.736
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 7
                        A_TBAE_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 0.856
                        AT = 0.841
                        Da_TBAE_1 = 0.736
                        A_TBAE_2 = 0.722
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 6
                        A_TBAE_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        DaT = 0.841
                        AT = 0.807
                        Da_TBAE_1 = 0.722
                        A_TBAE_2 = 0.685
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 5
                        A_TBAE_int2 = 4

                        '*******************
                    Case Else
                End Select

            ' Band 30-35; its 35-degree values (0.7, 0.684 in the top row) become DaT and AT of
            ' the 35-40 band.
            Case 30 To 35

                Da_TBAE_int1 = 30
                Da_TBAE_int2 = 35

                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    Case 9 To 10, Is > 10
                        DaT = 0.802
                        AT = 0.784
                        Da_TBAE_1 = 0.7
                        A_TBAE_2 = 0.684
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 10
                        A_TBAE_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 0.784
                        AT = 0.767
                        Da_TBAE_1 = 0.684
                        A_TBAE_2 = 0.667
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 9
                        A_TBAE_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 0.767
                        AT = 0.75
                        Da_TBAE_1 = 0.667
                        A_TBAE_2 = 0.65
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 8
                        A_TBAE_int2 = 7

                        '*******************
                    Case 6 To 7
                        DaT = 0.75
                        AT = 0.736
                        Da_TBAE_1 = 0.65
                        A_TBAE_2 = 0.636
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 7
                        A_TBAE_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 0.736
                        AT = 0.722
                        Da_TBAE_1 = 0.636
                        A_TBAE_2 = 0.622
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 6
                        A_TBAE_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        DaT = 0.722
                        AT = 0.685
                        Da_TBAE_1 = 0.622
                        A_TBAE_2 = 0.585
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 5
                        A_TBAE_int2 = 4

                        '*******************
                    Case Else
                End Select

            ' Band 35-40; its 40-degree values (0.62, 0.604 in the top row) continue into the last
            ' band.
            Case 35 To 40
                Da_TBAE_int1 = 35
                Da_TBAE_int2 = 40

                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    Case 9 To 10, Is > 10
                        DaT = 0.7
                        AT = 0.684
                        Da_TBAE_1 = 0.62
                        A_TBAE_2 = 0.604
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 10
                        A_TBAE_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 0.684
                        AT = 0.667
                        Da_TBAE_1 = 0.604
                        A_TBAE_2 = 0.587
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 9
                        A_TBAE_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 0.667
                        AT = 0.65
                        Da_TBAE_1 = 0.587
                        A_TBAE_2 = 0.57
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 8
                        A_TBAE_int2 = 7

                        '*******************
                    Case 6 To 7
                        DaT = 0.65
                        AT = 0.636
                        Da_TBAE_1 = 0.57
                        A_TBAE_2 = 0.556
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 7
                        A_TBAE_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 0.636
                        AT = 0.622
                        Da_TBAE_1 = 0.556
                        A_TBAE_2 = 0.542
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 6
                        A_TBAE_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        DaT = 0.622
                        AT = 0.585
                        Da_TBAE_1 = 0.542
                        A_TBAE_2 = 0.505
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 5
                        A_TBAE_int2 = 4

                        '*******************
                    Case Else
                End Select
            ' The last band is the only one whose corners do not come from C3. Its 45-degree
            ' values run from 0.55 and 0.534 in the top row down to 0.472 and 0.435 in the coldest
            ' row, and temperatures above 45 are extrapolated from them.
            Case 40 To 45, Is > 45

                Da_TBAE_int1 = 40
                Da_TBAE_int2 = 45

                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    Case 9 To 10, Is > 10
                        ' DaT and AT continue the 40-degree values of the previous band (0.62,
                        ' 0.604), which keeps the result continuous at 40.
                        DaT = 0.62
                        AT = 0.604
                        Da_TBAE_1 = 0.55
                        A_TBAE_2 = 0.534
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 10
                        A_TBAE_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 0.604
                        AT = 0.587
                        Da_TBAE_1 = 0.534
                        A_TBAE_2 = 0.517
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 9
                        A_TBAE_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 0.587
                        AT = 0.57
                        Da_TBAE_1 = 0.517
                        A_TBAE_2 = 0.5
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 8
                        A_TBAE_int2 = 7

                        '*******************
                    Case 6 To 7
                        DaT = 0.57
                        AT = 0.556
                        Da_TBAE_1 = 0.5
                        A_TBAE_2 = 0.486
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 7
                        A_TBAE_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 0.556
                        AT = 0.542
                        Da_TBAE_1 = 0.486
                        A_TBAE_2 = 0.472
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 6
                        A_TBAE_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        DaT = 0.542
                        AT = 0.505
                        Da_TBAE_1 = 0.472
                        A_TBAE_2 = 0.435
                        'nuova assegnazione 
                        '*******************

                        A_TBAE_int1 = 5
                        A_TBAE_int2 = 4

                        '*******************
                    Case Else
                End Select

            ' Reached only by a value that fails every comparison, such as NaN; the zero band
            ' width then leaves the outcome to the isNumero checks.
            Case Else

        End Select

        '*********************************
        YY = AT - (AT - A_TBAE_2) * (TBulboSeccoAriaEsterna - Da_TBAE_int1) / (Da_TBAE_int2 - Da_TBAE_int1)
        ' Example for YY (above) and V: band 40-45, row 6-7, TBulboSeccoAriaEsterna 42 gives a
        ' fraction of 0.4, so YY = 0.556 - 0.07 * 0.4 = 0.528 and V = 0.57 - 0.07 * 0.4 = 0.542.
        V = DaT - (DaT - Da_TBAE_1) * (TBulboSeccoAriaEsterna - Da_TBAE_int1) / (Da_TBAE_int2 - Da_TBAE_int1)

        ' A YY that Programma.isNumero rejects becomes 0 before the final step.
        If Not Programma.isNumero(YY) Then
            YY = 0
        End If

        ' Same replacement for V.
        If Not Programma.isNumero(V) Then
            V = 0
        End If

        ' Interpolates between YY and V by the water position in the row. Continuing the example,
        ' TAcquaUscita 6.5 gives (0.542 - 0.528) / (7 - 6) * (6.5 - 6) + 0.528 = 0.535.
        RAFFRESCAMENTO_ProspettoC4_eta1 = ((V - YY) / (A_TBAE_int1 - A_TBAE_int2)) * (TAcquaUscita - A_TBAE_int2) + YY

        ' A returned value that isNumero rejects, for example after NaN input, becomes 0.
        If Not Programma.isNumero(RAFFRESCAMENTO_ProspettoC4_eta1) Then
            RAFFRESCAMENTO_ProspettoC4_eta1 = 0
        End If

    End Function


    ''' <summary>
    ''' Same interpolation scheme for table C5, but the first input is TIngressoAcquaCondensatore.
    ''' It is split into 4-degree bands from 18 to 30 and a last band of only 2 degrees, 30-32; the
    ''' rows of TAcquaUscita are the same one-degree rows as in C3 and C4.
    ''' </summary>
    Public Function RAFFRESCAMENTO_ProspettoC5_eta1(ByVal TIngressoAcquaCondensatore As Double, ByVal TAcquaUscita As Double) As Double
        ' Errors continue with the next statement, and the isNumero checks at the end turn any
        ' non-numeric outcome into 0.
        On Error Resume Next

        ' Value interpolated along the condenser band at the row's lower water limit, kept in
        ' single precision.
        Dim YY As Single
        ' Value interpolated along the condenser band at the row's upper water limit.
        Dim V As Single

      

        'PROSPETTO C5
        '*********************************

        Dim DaT As Single
        ' DaT and AT are the corners at the lower band limit: DaT at the row's upper water
        ' temperature, AT at its lower one.
        Dim AT As Single
        ' Corner at the upper band limit and the upper water temperature, the end point of V.
        Dim Da_TACC_1 As Single
        ' Corner at the upper band limit and the lower water temperature, the end point of YY.
        Dim A_TACC_2 As Single
        ' Upper band limit. The band width is 4 in the first three bands and 2 in the last, so
        ' there the same temperature step moves the band fraction twice as far.
        Dim Da_TACC_int2 As Single
        Dim Da_TACC_int1 As Single 'si riferisce al valore piu piccolo delle temp ingresso acqua condensatore (il limite inferiore)
        ' Upper water limit of the selected row, where V applies.
        Dim A_TACC_int1 As Single
        ' Lower water limit of the row, where YY applies; one degree below A_TACC_int1 in every
        ' row.
        Dim A_TACC_int2 As Single

        '*********************************

        ' Select un From
        Select Case TIngressoAcquaCondensatore

            ' First band; it also takes everything below 18 (extrapolated, negative fraction) and
            ' exactly 22, because the clauses are tried in order.
            Case 18 To 22, Is < 18
                ' Limits must match the Case range so that the band fraction stays within 0..1
                ' inside the table.
                Da_TACC_int1 = 18
                Da_TACC_int2 = 22

                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    ' Water at exactly 9, or above 10, takes this row; above 10 the final factor
                    ' exceeds 1.
                    Case 9 To 10, Is > 10
                        ' Corners for band 18-22, row 9-10. The 22-degree pair 1.366 and 1.333
                        ' reappears as DaT and AT of the 22-26 band.
                        DaT = 1.522
                        AT = 1.49
                        Da_TACC_1 = 1.366
                        A_TACC_2 = 1.333
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 10
                        A_TACC_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 1.49
                        AT = 1.459
                        Da_TACC_1 = 1.333
                        A_TACC_2 = 1.299
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 9
                        A_TACC_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 1.459
                        AT = 1.427
                        Da_TACC_1 = 1.299
                        A_TACC_2 = 1.266
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 8
                        A_TACC_int2 = 7

                        '*******************
                    Case 6 To 7
                        ' This row spans only 1.427 to 1.41 at 18 degrees, less than the rows
                        ' above it, so the slope along water temperature changes at 7.
                        DaT = 1.427
                        AT = 1.41
                        Da_TACC_1 = 1.266
                        A_TACC_2 = 1.257
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 7
                        A_TACC_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 1.41
                        AT = 1.394
                        Da_TACC_1 = 1.257
                        A_TACC_2 = 1.25
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 6
                        A_TACC_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4
                        ' Water below 4 also uses this coldest row, with a negative final factor.
                        DaT = 1.394
                        AT = 1.351
                        Da_TACC_1 = 1.25
                        A_TACC_2 = 1.21
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 5
                        A_TACC_int2 = 4

                        '*******************

                    Case Else
                End Select
                '------------------------------------------------------------------------------------

            Case 22 To 26      '<============================================================================
                ' Only values above 22 arrive here; exactly 26 stays in this band.
                Da_TACC_int1 = 22
                Da_TACC_int2 = 26

                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    Case 9 To 10, Is > 10
                        ' DaT and AT repeat the 22-degree values of the previous band, and the
                        ' 26-degree pair 1.21 and 1.182 continues into the 26-30 band.
                        DaT = 1.366
                        AT = 1.333
                        Da_TACC_1 = 1.21
                        A_TACC_2 = 1.182
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 10
                        A_TACC_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 1.333
                        AT = 1.299
                        Da_TACC_1 = 1.182
                        A_TACC_2 = 1.153
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 9
                        A_TACC_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 1.299
                        AT = 1.266
                        Da_TACC_1 = 1.153
                        A_TACC_2 = 1.124
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 8
                        A_TACC_int2 = 7

                        '*******************
                    Case 6 To 7
                        DaT = 1.266
                        AT = 1.257
                        Da_TACC_1 = 1.124
                        A_TACC_2 = 1.114
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 7
                        A_TACC_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 1.257
                        AT = 1.25
                        Da_TACC_1 = 1.114
                        A_TACC_2 = 1.105
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 6
                        A_TACC_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        DaT = 1.25
                        AT = 1.21
                        Da_TACC_1 = 1.105
                        A_TACC_2 = 1.07
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 5
                        A_TACC_int2 = 4

                        '*******************
                    Case Else
                End Select

            ' Band 26-30; its 30-degree values (1.054, 1.037 in the top row) become DaT and AT of
            ' the last band.
            Case 26 To 30
                Da_TACC_int1 = 26
                Da_TACC_int2 = 30

                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    Case 9 To 10, Is > 10
                        ' DaT and AT equal the 26-degree values of the previous band, 1.21 and
                        ' 1.182.
                        DaT = 1.21
                        AT = 1.182
                        Da_TACC_1 = 1.054
                        A_TACC_2 = 1.037
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 10
                        A_TACC_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 1.182
                        AT = 1.153
                        Da_TACC_1 = 1.037
                        A_TACC_2 = 1.018
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 9
                        A_TACC_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 1.153
                        AT = 1.124
                        Da_TACC_1 = 1.018
                        A_TACC_2 = 1
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 8
                        A_TACC_int2 = 7

                        '*******************
                    Case 6 To 7
                        DaT = 1.124
                        AT = 1.114
                        Da_TACC_1 = 1
                        A_TACC_2 = 0.979
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 7
                        A_TACC_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 1.114
                        AT = 1.105
                        Da_TACC_1 = 0.979
                        A_TACC_2 = 0.961
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 6
                        A_TACC_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        DaT = 1.105
                        AT = 1.07
                        Da_TACC_1 = 0.961
                        A_TACC_2 = 0.928
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 5
                        A_TACC_int2 = 4

                        '*******************
                    Case Else
                End Select

            ' Last band, 2 degrees wide. Temperatures above 32 also land here: 34 gives a band
            ' fraction of (34 - 30) / 2 = 2, so YY and V are extrapolated.
            Case 30 To 32, Is > 32
                ' The divisor of the band fraction here is 32 - 30 = 2, not 4.
                Da_TACC_int1 = 30
                Da_TACC_int2 = 32

                'From TEMP CA in USCITA (dal prospetto) -----------------------------------------
                Select Case TAcquaUscita

                    Case 9 To 10, Is > 10
                        ' DaT and AT continue the 30-degree values of the 26-30 band, keeping the
                        ' result continuous at 30.
                        DaT = 1.054
                        AT = 1.037
                        Da_TACC_1 = 1.003
                        A_TACC_2 = 0.986
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 10
                        A_TACC_int2 = 9

                        '*******************
                    Case 8 To 9
                        DaT = 1.037
                        AT = 1.018
                        Da_TACC_1 = 0.986
                        A_TACC_2 = 0.967
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 9
                        A_TACC_int2 = 8

                        '*******************
                    Case 7 To 8
                        DaT = 1.018
                        AT = 1
                        Da_TACC_1 = 0.967
                        A_TACC_2 = 0.948
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 8
                        A_TACC_int2 = 7

                        '*******************
                    Case 6 To 7
                        DaT = 1
                        AT = 0.979
                        Da_TACC_1 = 0.948
                        A_TACC_2 = 0.929
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 7
                        A_TACC_int2 = 6

                        '*******************
                    Case 5 To 6
                        DaT = 0.979
                        AT = 0.961
                        Da_TACC_1 = 0.929
                        A_TACC_2 = 0.913
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 6
                        A_TACC_int2 = 5

                        '*******************
                    Case 4 To 5, Is < 4

                        DaT = 0.961
                        AT = 0.928
                        Da_TACC_1 = 0.913
                        A_TACC_2 = 0.88
                        'nuova assegnazione 
                        '*******************

                        A_TACC_int1 = 5
                        A_TACC_int2 = 4

                        '*******************
                    Case Else
                End Select

            ' Reached only by a value that fails every comparison, such as NaN; the zero band
            ' width leaves the outcome to the isNumero checks.
            Case Else

        End Select

        '*********************************
        YY = (AT - (AT - A_TACC_2) * (TIngressoAcquaCondensatore - Da_TACC_int1) / (Da_TACC_int2 - Da_TACC_int1))

        ' Example for YY (above) and V: band 30-32, row 7-8, TIngressoAcquaCondensatore 31 gives a
        ' fraction of 0.5, so YY = 1 - (1 - 0.948) * 0.5 = 0.974 and V = 1.018 - (1.018 - 0.967) *
        ' 0.5 = 0.9925.
        V = (DaT - (DaT - Da_TACC_1) * (TIngressoAcquaCondensatore - Da_TACC_int1) / (Da_TACC_int2 - Da_TACC_int1))

        ' A YY that Programma.isNumero rejects becomes 0 before the final step.
        If Not Programma.isNumero(YY) Then
            YY = 0
        End If

        ' Same replacement for V.
        If Not Programma.isNumero(V) Then
            V = 0
        End If

        ' Interpolates between YY and V by the water position in the row. Continuing the example,
        ' TAcquaUscita 7.5 gives (0.9925 - 0.974) / (8 - 7) * (7.5 - 7) + 0.974 = 0.98325, up to
        ' single-precision rounding.
        RAFFRESCAMENTO_ProspettoC5_eta1 = ((V - YY) / (A_TACC_int1 - A_TACC_int2)) * (TAcquaUscita - A_TACC_int2) + YY


        ' A returned value that isNumero rejects, for example after NaN input, becomes 0.
        If Not Programma.isNumero(RAFFRESCAMENTO_ProspettoC5_eta1) Then
            RAFFRESCAMENTO_ProspettoC5_eta1 = 0
        End If

        '--------------------------------------------------------------

    End Function

End Module
