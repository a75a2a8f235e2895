Imports TERMOLOG.Strumenti.Programma

Partial Public Module clFunzioni_11300

    ''' <summary>
    ''' Returns the Prospetto C.10 factor by interpolating twice. The first step runs along the
    ''' outdoor dry-bulb temperature within a 5 °C band from 15 to 45. The second runs along the
    ''' indoor temperature within the bands 16-18, 18-19, 19-20 and 20-22. Input outside 15-45 or
    ''' 16-22 is not clamped: the edge band is chosen and its straight line is extended beyond the
    ''' table. On Error Resume Next keeps runtime errors inside the function, and any result that
    ''' isNumero rejects is returned as 0.0.
    ''' </summary>
    Public Function RAFFRESCAMENTO_ProspettoC10_eta1(ByVal TBulboSeccoAriaEsterna As Double, ByVal TAriaAmbienteInterno As Double) As Double
        'Prospetto C.10 Potenza fornita esclusa la potenza assorbita dai ventilatori interni (eta=1)

        On Error Resume Next

        ' These hold the four corners of one table cell. B values sit on outdoor row TBSE_Min and
        ' D values on row TBSE_Max. The "max" ones sit on indoor column TBSI_Min and the "min"
        ' ones on column TBSI_Max. All four stay 0 when no Case matches.
        Dim Bmax As Single
        Dim Bmin As Single
        Dim Dmax As Single
        Dim Dmin As Single

        ' These are Single, so each edge value is rounded to Single precision before the indoor
        ' step. The returned Double keeps that rounding, and the table constants are Single
        ' approximations as well.
        Dim temp_DmaxInterp As Single
        Dim temp_DminInterp As Single

        Dim temp_Result As Double

        Dim TBSE_Min As Single
        Dim TBSE_Max As Single

        Dim TBSI_Min As Single
        Dim TBSI_Max As Single

        ' Neighbouring bands share their end points, and Select Case takes the first Case that
        ' matches, so 20 °C lands in 15-20 and not in 20-25. Both bands give the same number there
        ' because each band's D values repeat the next band's B values (1.281, 1.327, 1.332, 1.37
        ' between 15-20 and 20-25). A table edit must keep that pairing, or the factor jumps at
        ' 20, 25, 30, 35 and 40 °C.
        Select Case TBulboSeccoAriaEsterna
            ' Is < 15 joins the lowest band, but the value is not held at the 15 °C row. Below 15
            ' the outdoor fraction used later turns negative, so the factor keeps rising past the
            ' B row. At 10 °C outdoor and 16 °C indoor the fraction is (10 - 15) / 5 = -1, giving
            ' 1.457 + 0.176 = 1.633 instead of 1.457.
            Case 15 To 20, Is < 15

                TBSE_Min = 15                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 20                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella


                Select Case TAriaAmbienteInterno

                    ' The same first-match rule applies indoors: 18, 19 and 20 °C take the lower
                    ' band, where they sit on its TBSI_Max column. Below 16 the indoor fraction is
                    ' negative, so the result is extended from the 16-18 pair as well.
                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        ' Bmax and Bmin are the 15 °C row at 16 and 18 °C indoor. Dmax and Dmin
                        ' are the 20 °C row at the same two indoor temperatures.
                        Bmax = 1.457
                        Bmin = 1.518
                        Dmax = 1.281
                        Dmin = 1.327

                    ' Within one outdoor band, each indoor row's Bmin and Dmin equal the next
                    ' row's Bmax and Dmax (1.518 and 1.327 here). This keeps the factor continuous
                    ' at 18, 19 and 20 °C indoor, and the rows must be edited in pairs.
                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.518
                        Bmin = 1.534
                        Dmax = 1.327
                        Dmin = 1.332

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.534
                        Bmin = 1.569
                        Dmax = 1.332
                        Dmin = 1.37

                    ' Is > 22 joins the top indoor band and extends its slope. At 20 °C outdoor
                    ' and 24 °C indoor the result is 1.37 + (1.444 - 1.37) / 2 * 4 = 1.518,
                    ' against 1.444 at the 22 °C edge.
                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.569
                        Bmin = 1.639
                        Dmax = 1.37
                        Dmin = 1.444

                End Select

            Case 20 To 25

                TBSE_Min = 20                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 25                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.281
                        Bmin = 1.327
                        Dmax = 1.105
                        Dmin = 1.148

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.327
                        Bmin = 1.332
                        Dmax = 1.148
                        Dmin = 1.155

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.332
                        Bmin = 1.37
                        Dmax = 1.155
                        Dmin = 1.187

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.37
                        Bmin = 1.444
                        Dmax = 1.187
                        Dmin = 1.249

                End Select

            Case 25 To 30

                TBSE_Min = 25                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 30                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.105
                        Bmin = 1.148
                        Dmax = 0.928
                        Dmin = 0.979

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.148
                        Bmin = 1.155
                        Dmax = 0.979
                        Dmin = 1

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.155
                        Bmin = 1.187
                        Dmax = 1
                        Dmin = 1.018

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.187
                        Bmin = 1.249
                        Dmax = 1.018
                        Dmin = 1.054

                End Select

            Case 30 To 35

                TBSE_Min = 30                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 35                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.928
                        Bmin = 0.979
                        Dmax = 0.807
                        Dmin = 0.856

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.979
                        Bmin = 1
                        Dmax = 0.856
                        Dmin = 0.871

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1
                        Bmin = 1.018
                        Dmax = 0.871
                        Dmin = 0.89

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.018
                        Bmin = 1.054
                        Dmax = 0.89
                        Dmin = 0.928

                End Select

            Case 35 To 40

                TBSE_Min = 35                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 40                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.807
                        Bmin = 0.856
                        Dmax = 0.685
                        Dmin = 0.736

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.856
                        Bmin = 0.871
                        Dmax = 0.736
                        Dmin = 0.75

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.871
                        Bmin = 0.89
                        Dmax = 0.75
                        Dmin = 0.767

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.89
                        Bmin = 0.928
                        Dmax = 0.767
                        Dmin = 0.802

                End Select

            ' Is > 45 joins the top outdoor band. Above 45 the fraction exceeds 1, so the values
            ' keep moving past the D row in the same direction.
            Case 40 To 45, Is > 45

                TBSE_Min = 40                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 45                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.685
                        Bmin = 0.736
                        Dmax = 0.585
                        Dmin = 0.636

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.736
                        Bmin = 0.75
                        Dmax = 0.636
                        Dmin = 0.65

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.75
                        Bmin = 0.767
                        Dmax = 0.65
                        Dmin = 0.667

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.767
                        Bmin = 0.802
                        Dmax = 0.667
                        Dmin = 0.7

                End Select

            ' Reached only when no comparison above holds, for example for a NaN argument. The
            ' bounds and corner values then stay 0, and both divisions below become 0/0. Floating
            ' point division raises no error for this, so the outcome depends on the isNumero
            ' checks that follow.
            Case Else

        End Select

        ' Moves from the B row toward the D row in proportion to where the outdoor temperature
        ' lies in its band. Example: 22.5 °C in 20-25 is fraction 0.5, so with Bmax 1.37 and Dmax
        ' 1.187 (indoor row 20-22) this gives 1.37 - 0.183 * 0.5 = 1.2785.
        temp_DmaxInterp = CSng(Bmax - ((Bmax - Dmax) * (TBulboSeccoAriaEsterna - TBSE_Min) / (TBSE_Max - TBSE_Min)))
        ' Same fraction on the TBSI_Max column. For that row it gives 1.444 - 0.195 * 0.5 =
        ' 1.3465.
        temp_DminInterp = CSng(Bmin - ((Bmin - Dmin) * (TBulboSeccoAriaEsterna - TBSE_Min) / (TBSE_Max - TBSE_Min)))

        ' An edge value that isNumero rejects becomes 0.0, so the indoor step below works with 0.0
        ' in its place.
        If isNumero(temp_DmaxInterp) = False Then temp_DmaxInterp = 0.0
        If isNumero(temp_DminInterp) = False Then temp_DminInterp = 0.0

        'Eseguo un'interpolazione lineare

        temp_Result = (((temp_DminInterp - temp_DmaxInterp) / (TBSI_Max - TBSI_Min)) * (TAriaAmbienteInterno - TBSI_Min)) + temp_DmaxInterp       'Risultato interpolato sulla temperatura dell'aria ambiente interna

        ' Continuing the example at 21 °C indoor in 20-22: 1.2785 + (1.3465 - 1.2785) / 2 * 1 =
        ' 1.3125. A result that isNumero rejects is returned as 0.0, which is also what a Case
        ' Else lookup ends in when isNumero rejects it.
        If isNumero(temp_Result) = False Then temp_Result = 0.0

        RAFFRESCAMENTO_ProspettoC10_eta1 = temp_Result

    End Function

    ''' <summary>
    ''' Returns the Prospetto C.11 factor with the same layout, bands and edge handling as
    ''' RAFFRESCAMENTO_ProspettoC10_eta1. Outdoor runs from 15 to 45 in 5 °C steps and indoor from
    ''' 16 to 22. Edge bands are extended without clamping, and 0.0 is returned for any result that
    ''' isNumero rejects.
    ''' </summary>
    Public Function RAFFRESCAMENTO_ProspettoC11_eta1(ByVal TBulboSeccoAriaEsterna As Double, ByVal TAriaAmbienteInterno As Double) As Double
        'Prospetto C.11 Sottrazione dovuta alla deumidificazione (eta=1)

        On Error Resume Next

        Dim Bmax As Single
        Dim Bmin As Single
        Dim Dmax As Single
        Dim Dmin As Single

        Dim temp_DmaxInterp As Single
        Dim temp_DminInterp As Single

        Dim TBSE_Min As Single
        Dim TBSE_Max As Single

        Dim TBSI_Min As Single
        Dim TBSI_Max As Single

        Dim temp_Result As Double


        ' The first Case that matches wins at 20, 25, 30, 35 and 40 °C. Each band's D values equal
        ' the next band's B values, so the factor does not jump at those temperatures.
        Select Case TBulboSeccoAriaEsterna
            Case 15 To 20, Is < 15

                TBSE_Min = 15                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 20                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella


                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.281
                        Bmin = 1.327
                        Dmax = 1.105
                        Dmin = 1.148

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.327
                        Bmin = 1.332
                        Dmax = 1.148
                        Dmin = 1.155

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.332
                        Bmin = 1.37
                        Dmax = 1.155
                        Dmin = 1.187

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.37
                        Bmin = 1.444
                        Dmax = 1.187
                        Dmin = 1.249

                End Select

            Case 20 To 25

                TBSE_Min = 20                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 25                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.105
                        Bmin = 1.148
                        Dmax = 0.928
                        Dmin = 0.979

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.148
                        Bmin = 1.155
                        Dmax = 0.979
                        Dmin = 1

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.155
                        Bmin = 1.187
                        Dmax = 1
                        Dmin = 1.018

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.187
                        Bmin = 1.249
                        Dmax = 1.018
                        Dmin = 1.054

                End Select

            Case 25 To 30

                TBSE_Min = 25                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 30                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.928
                        Bmin = 0.979
                        Dmax = 0.807
                        Dmin = 0.856

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.979
                        Bmin = 1
                        Dmax = 0.856
                        Dmin = 0.871

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1
                        Bmin = 1.018
                        Dmax = 0.871
                        Dmin = 0.89

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.018
                        Bmin = 1.054
                        Dmax = 0.89
                        Dmin = 0.928

                End Select

            Case 30 To 35

                TBSE_Min = 30                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 35                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.807
                        Bmin = 0.856
                        Dmax = 0.685
                        Dmin = 0.736

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.856
                        Bmin = 0.871
                        Dmax = 0.736
                        Dmin = 0.75

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.871
                        Bmin = 0.89
                        Dmax = 0.75
                        Dmin = 0.767

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.89
                        Bmin = 0.928
                        Dmax = 0.767
                        Dmin = 0.802

                End Select

            Case 35 To 40

                TBSE_Min = 35                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 40                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.685
                        Bmin = 0.736
                        Dmax = 0.585
                        Dmin = 0.636

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.736
                        Bmin = 0.75
                        Dmax = 0.636
                        Dmin = 0.65

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.75
                        Bmin = 0.767
                        Dmax = 0.65
                        Dmin = 0.667

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.767
                        Bmin = 0.802
                        Dmax = 0.667
                        Dmin = 0.7

                End Select

            Case 40 To 45, Is > 45

                TBSE_Min = 40                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 45                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.585
                        Bmin = 0.636
                        Dmax = 0.505
                        Dmin = 0.556

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        ' Here and in the next two rows, each Dmin is repeated as the next row's
                        ' Dmax (0.57, then 0.587). This keeps the 40-45 band continuous at 19 and
                        ' 20 °C indoor, and the values must move together when edited.
                        Bmax = 0.636
                        Bmin = 0.65
                        Dmax = 0.556
                        Dmin = 0.57

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.65
                        Bmin = 0.667
                        Dmax = 0.57
                        Dmin = 0.587

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.667
                        Bmin = 0.7
                        Dmax = 0.587
                        Dmin = 0.698

                End Select

            ' Reached only when no comparison above holds, such as for NaN. The bounds then stay 0
            ' and the divisions below are 0/0.
            Case Else

        End Select

        ' Example: 27 °C lies in 25-30 at fraction 0.4. With indoor row 18-19 this gives 0.979 -
        ' 0.123 * 0.4 = 0.9298.
        temp_DmaxInterp = CSng(Bmax - ((Bmax - Dmax) * (TBulboSeccoAriaEsterna - TBSE_Min) / (TBSE_Max - TBSE_Min)))
        ' For the same row and fraction: 1 - 0.129 * 0.4 = 0.9484.
        temp_DminInterp = CSng(Bmin - ((Bmin - Dmin) * (TBulboSeccoAriaEsterna - TBSE_Min) / (TBSE_Max - TBSE_Min)))

        If isNumero(temp_DmaxInterp) = False Then temp_DmaxInterp = 0.0
        If isNumero(temp_DminInterp) = False Then temp_DminInterp = 0.0


        'Eseguo un'interpolazione lineare

        temp_Result = (((temp_DminInterp - temp_DmaxInterp) / (TBSI_Max - TBSI_Min)) * (TAriaAmbienteInterno - TBSI_Min)) + temp_DmaxInterp       'Risultato interpolato sulla temperatura dell'aria ambiente interna

        ' At 18.5 °C indoor the example ends at 0.9298 + (0.9484 - 0.9298) * 0.5 = 0.9391.
        If isNumero(temp_Result) = False Then temp_Result = 0.0

        RAFFRESCAMENTO_ProspettoC11_eta1 = temp_Result

    End Function

    ''' <summary>
    ''' Same two-step interpolation as RAFFRESCAMENTO_ProspettoC10_eta1, but the outdoor table has
    ''' six bands covering 15 to 50 °C. Indoor bands and the extension beyond the table edges are
    ''' unchanged.
    ''' </summary>
    Public Function RAFFRESCAMENTO_ProspettoC12_eta1(ByVal TBulboSeccoAriaEsterna As Double, ByVal TAriaAmbienteInterno As Double) As Double
        'Prospetto C.12 Variazione della potenza per la temperatura a bulbo secco interno della zona calcolato rispetto ad una temperatura di riferimento esterna "34 °C" (eta=1)

        On Error Resume Next

        Dim Bmax As Single
        Dim Bmin As Single
        Dim Dmax As Single
        Dim Dmin As Single

        Dim temp_DmaxInterp As Single
        Dim temp_DminInterp As Single

        Dim TBSE_Min As Single
        Dim TBSE_Max As Single

        Dim TBSI_Min As Single
        Dim TBSI_Max As Single

        Dim temp_Result As Double

        ' The first Case that matches wins at each shared end point. Each band's D values equal
        ' the next band's B values (0.962, 0.981, 1, 1.02 between 15-20 and 20-25), so the factor
        ' is continuous there.
        Select Case TBulboSeccoAriaEsterna
            Case 15 To 20, Is < 15

                TBSE_Min = 15                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 20                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella


                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.062
                        Bmin = 1.083
                        Dmax = 0.962
                        Dmin = 0.981

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.083
                        Bmin = 1.105
                        Dmax = 0.981
                        Dmin = 1

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.105
                        Bmin = 1.126
                        Dmax = 1
                        Dmin = 1.02

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.126
                        Bmin = 1.149
                        Dmax = 1.02
                        Dmin = 1.04

                End Select

            Case 20 To 25

                TBSE_Min = 20                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 25                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.962
                        Bmin = 0.981
                        Dmax = 0.871
                        Dmin = 0.888

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.981
                        Bmin = 1
                        Dmax = 0.888
                        Dmin = 0.905

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1
                        Bmin = 1.02
                        Dmax = 0.905
                        Dmin = 0.923

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.02
                        Bmin = 1.04
                        Dmax = 0.923
                        Dmin = 0.941

                End Select

            Case 25 To 30

                TBSE_Min = 25                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 30                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.871
                        Bmin = 0.888
                        Dmax = 0.788
                        Dmin = 0.804

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.888
                        Bmin = 0.905
                        Dmax = 0.804
                        Dmin = 0.82

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.905
                        Bmin = 0.923
                        Dmax = 0.82
                        Dmin = 0.836

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.923
                        Bmin = 0.941
                        Dmax = 0.836
                        Dmin = 0.852

                End Select

            Case 30 To 35

                TBSE_Min = 30                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 35                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.788
                        Bmin = 0.804
                        Dmax = 0.714
                        Dmin = 0.728

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.804
                        Bmin = 0.82
                        Dmax = 0.728
                        Dmin = 0.742

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.82
                        Bmin = 0.836
                        Dmax = 0.742
                        Dmin = 0.757

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.836
                        Bmin = 0.852
                        Dmax = 0.757
                        Dmin = 0.771

                End Select

            Case 35 To 40

                TBSE_Min = 35                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 40                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.714
                        Bmin = 0.728
                        Dmax = 0.646
                        Dmin = 0.659

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.728
                        Bmin = 0.742
                        Dmax = 0.659
                        Dmin = 0.672

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.742
                        Bmin = 0.757
                        Dmax = 0.672
                        Dmin = 0.685

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.757
                        Bmin = 0.771
                        Dmax = 0.685
                        Dmin = 0.698

                End Select

            ' Unlike the other tables, this band ends at 45 without Is > 45, because 45-50 follows
            ' it.
            Case 40 To 45

                TBSE_Min = 40                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 45                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.646
                        Bmin = 0.659
                        Dmax = 0.585
                        Dmin = 0.596

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.659
                        Bmin = 0.672
                        Dmax = 0.596
                        Dmin = 0.608

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.672
                        Bmin = 0.685
                        Dmax = 0.608
                        Dmin = 0.62

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.685
                        Bmin = 0.698
                        Dmax = 0.62
                        Dmin = 0.632

                End Select

            ' Only this last band takes Is > 50. Adding or removing a band means moving this
            ' clause to the new last band, or higher temperatures fall through to Case Else.
            Case 45 To 50, Is > 50

                TBSE_Min = 45                   'Temperatura a bulbo secco aria esterna inferiore al valore di tabella
                TBSE_Max = 50                   'Temperatura a bulbo secco aria esterna superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.585
                        Bmin = 0.596
                        Dmax = 0.529
                        Dmin = 0.54

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.596
                        Bmin = 0.608
                        Dmax = 0.54
                        Dmin = 0.551

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.608
                        Bmin = 0.62
                        Dmax = 0.551
                        Dmin = 0.561

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.62
                        Bmin = 0.632
                        Dmax = 0.561
                        Dmin = 0.572

                End Select

            ' Reached only when no comparison above holds, such as for NaN. The bounds then stay 0
            ' and the divisions below are 0/0.
            Case Else

        End Select

        ' Example in the sixth band: 47 °C is fraction 0.4 in 45-50. With indoor row 20-22 this
        ' gives 0.62 - 0.059 * 0.4 = 0.5964.
        temp_DmaxInterp = CSng(Bmax - ((Bmax - Dmax) * (TBulboSeccoAriaEsterna - TBSE_Min) / (TBSE_Max - TBSE_Min)))
        ' For the same row: 0.632 - 0.06 * 0.4 = 0.608.
        temp_DminInterp = CSng(Bmin - ((Bmin - Dmin) * (TBulboSeccoAriaEsterna - TBSE_Min) / (TBSE_Max - TBSE_Min)))

        If isNumero(temp_DmaxInterp) = False Then temp_DmaxInterp = 0.0
        If isNumero(temp_DminInterp) = False Then temp_DminInterp = 0.0


        'Eseguo un'interpolazione lineare

        temp_Result = (((temp_DminInterp - temp_DmaxInterp) / (TBSI_Max - TBSI_Min)) * (TAriaAmbienteInterno - TBSI_Min)) + temp_DmaxInterp       'Risultato interpolato sulla temperatura dell'aria ambiente interna

        ' At 21 °C indoor the example ends at 0.5964 + (0.608 - 0.5964) / 2 * 1 = 0.6022.
        If isNumero(temp_Result) = False Then temp_Result = 0.0

        RAFFRESCAMENTO_ProspettoC12_eta1 = temp_Result

    End Function

    ''' <summary>
    ''' Same scheme, with the condenser water inlet temperature in place of outdoor air. Its bands
    ''' are 18-22, 22-26, 26-30 and 30-32, below 18 joins the first and above 32 joins the last.
    ''' Indoor bands, the first-match rule and the extension beyond the table edges match the other
    ''' functions.
    ''' </summary>
    Public Function RAFFRESCAMENTO_ProspettoC13_eta1(ByVal TIngressoAcquaCondensatore As Double, ByVal TAriaAmbienteInterno As Double) As Double
        'Prospetto 13 Variazione della potenza per la temperatura di ingresso del fluido circolante eccetto l'aria calcolato rispetto ad una temperatura di riferimento di "30°C"(eta1)

        On Error Resume Next

        Dim Bmax As Single
        Dim Bmin As Single
        Dim Dmax As Single
        Dim Dmin As Single

        Dim temp_DmaxInterp As Single
        Dim temp_DminInterp As Single

        Dim TIng_Min As Single
        Dim TIng_Max As Single

        Dim TBSI_Min As Single
        Dim TBSI_Max As Single

        Dim temp_Result As Double

        ' Each band's D values equal the next band's B values (1.21, 1.257, 1.266, 1.299 between
        ' 18-22 and 22-26). A value of 22, 26 or 30 °C gives the same factor whichever band takes
        ' it.
        Select Case TIngressoAcquaCondensatore
            Case 18 To 22, Is < 18

                TIng_Min = 18                   'Temperatura di ingresso acqua al condensatore inferiore al valore di tabella
                TIng_Max = 22                   'Temperatura di ingresso acqua al condensatore superiore al valore di tabella


                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.351
                        Bmin = 1.41
                        Dmax = 1.21
                        Dmin = 1.257

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.41
                        Bmin = 1.427
                        Dmax = 1.257
                        Dmin = 1.266

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.427
                        Bmin = 1.459
                        Dmax = 1.266
                        Dmin = 1.299

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.459
                        Bmin = 1.522
                        Dmax = 1.299
                        Dmin = 1.366

                End Select

            Case 22 To 26

                TIng_Min = 22                   'Temperatura di ingresso acqua al condensatore inferiore al valore di tabella
                TIng_Max = 26                   'Temperatura di ingresso acqua al condensatore superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.21
                        Bmin = 1.257
                        Dmax = 1.07
                        Dmin = 1.114

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.257
                        Bmin = 1.266
                        Dmax = 1.114
                        Dmin = 1.124

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.266
                        Bmin = 1.299
                        Dmax = 1.124
                        Dmin = 1.153

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.299
                        Bmin = 1.366
                        Dmax = 1.153
                        Dmin = 1.21

                End Select

            Case 26 To 30

                TIng_Min = 26                   'Temperatura di ingresso acqua al condensatore inferiore al valore di tabella
                TIng_Max = 30                   'Temperatura di ingresso acqua al condensatore superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.07
                        Bmin = 1.114
                        Dmax = 0.928
                        Dmin = 0.979

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.114
                        Bmin = 1.124
                        Dmax = 0.979
                        Dmin = 1

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.124
                        Bmin = 1.153
                        Dmax = 1
                        Dmin = 1.018

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.153
                        Bmin = 1.21
                        Dmax = 1.018
                        Dmin = 1.054

                End Select

            ' This band spans 2 °C while the others span 4, so each degree here moves the fraction
            ' by 0.5 instead of 0.25. Is > 32 joins it: at 34 °C the fraction is 2, and the D
            ' row's step is applied twice over.
            Case 30 To 32, Is > 32

                TIng_Min = 30                   'Temperatura di ingresso acqua al condensatore inferiore al valore di tabella
                TIng_Max = 32                   'Temperatura di ingresso acqua al condensatore superiore al valore di tabella

                Select Case TAriaAmbienteInterno

                    Case 16 To 18, Is < 16

                        TBSI_Min = 16           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 18           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.928
                        Bmin = 0.979
                        Dmax = 0.88
                        Dmin = 0.929

                    Case 18 To 19

                        TBSI_Min = 18           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 19           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 0.979
                        Bmin = 1
                        Dmax = 0.929
                        Dmin = 0.948

                    Case 19 To 20

                        ' .. 19 .. 20 ..

                        TBSI_Min = 19           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 20           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1
                        Bmin = 1.018
                        Dmax = 0.948
                        Dmin = 0.967

                    Case 20 To 22, Is > 22

                        TBSI_Min = 20           'Temperatura a bulbo secco ambiente interno inferiore al valore di tabella
                        TBSI_Max = 22           'Temperatura a bulbo secco ambiente interno superiore al valore di tabella

                        Bmax = 1.018
                        Bmin = 1.054
                        Dmax = 0.967
                        Dmin = 1.003

                End Select

            ' Reached only when no comparison above holds, such as for NaN. TIng_Min and TIng_Max
            ' then stay 0 and the divisions below are 0/0.
            Case Else

        End Select

        ' Example: 31 °C is fraction 0.5 in 30-32. With indoor row 19-20 this gives 1 - (1 -
        ' 0.948) * 0.5 = 0.974.
        temp_DmaxInterp = CSng(Bmax - ((Bmax - Dmax) * (TIngressoAcquaCondensatore - TIng_Min) / (TIng_Max - TIng_Min)))
        ' For the same row: 1.018 - (1.018 - 0.967) * 0.5 = 0.9925.
        temp_DminInterp = CSng(Bmin - ((Bmin - Dmin) * (TIngressoAcquaCondensatore - TIng_Min) / (TIng_Max - TIng_Min)))

        If isNumero(temp_DmaxInterp) = False Then temp_DmaxInterp = 0.0
        If isNumero(temp_DminInterp) = False Then temp_DminInterp = 0.0


        'Eseguo un'interpolazione lineare

        temp_Result = (((temp_DminInterp - temp_DmaxInterp) / (TBSI_Max - TBSI_Min)) * (TAriaAmbienteInterno - TBSI_Min)) + temp_DmaxInterp       'Risultato interpolato sulla temperatura dell'aria ambiente interna

        ' At 19.5 °C indoor the example ends at 0.974 + (0.9925 - 0.974) * 0.5 = 0.98325. A result
        ' that isNumero rejects is returned as 0.0.
        If isNumero(temp_Result) = False Then temp_Result = 0.0

        RAFFRESCAMENTO_ProspettoC13_eta1 = temp_Result

    End Function


End Module
