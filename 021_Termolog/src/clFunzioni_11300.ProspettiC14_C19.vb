' Turns cooling correction-coefficient tables into continuous functions by piecewise linear
' interpolation. Each two-input function uses nested Select Case to pick the table cell that
' brackets both inputs. It then interpolates along the first input at the cell's two second-input
' edges, and finally interpolates between those two results along the second input. The two Cd
' functions do the same in one dimension over Fk. Inputs outside a table are extrapolated from the
' nearest edge cell, except in C17, which returns 0 outside its ranges; a result that isNumero
' rejects comes back as 0. The functions share no state and can be called in any order.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Costanti
Imports TERMOLOG.Archivi

Partial Public Module clFunzioni_11300

    '-------------------------------------------
    'Coefficiente correttivo ProspettoC.14 pag 250
    Public Function RAFFRESCAMENTO_ProspettoC14_eta1(ByVal TIngressoAcquaCondensatore As Double,
                                                     ByVal TAriaAmbienteInterno As Double) As Double

        ' With On Error Resume Next, a runtime error in the body moves execution to the next
        ' statement, so this function never raises to its caller. A failing step leaves its
        ' variable unchanged, and the isNumero checks below then act on that value.
        On Error Resume Next

        ' x1, x2, y1 and y2 are the four corners of the chosen table cell: x1 at (water xx0, air
        ' yy0), x2 at (xx1, yy0), y1 at (xx0, yy1) and y2 at (xx1, yy1). They are held as Single.
        Dim x1 As Single
        Dim x2 As Single
        Dim y1 As Single
        Dim y2 As Single

        ' xx0/xx1 bracket the condenser inlet water temperature and yy0/yy1 bracket the indoor air
        ' temperature. Every clause sets them to two different values, so the divisions below
        ' always have a nonzero denominator once a clause has matched.
        Dim xx0 As Single
        Dim xx1 As Single
        Dim yy0 As Single
        Dim yy1 As Single

        ' y and yy are the interpolated values at air yy0 and yy1. Because they are Single, they
        ' are rounded to single precision before the final Double step into yyy.
        Dim y As Single
        Dim yy As Single
        Dim yyy As Double

        ' Select Case takes the first matching clause, so a boundary value such as 22 lands in 18
        ' To 22. The result is the same either way, because each cell's x2/y2 equal the next
        ' cell's x1/y1. Below 18 the 18-22 cell is reused and above 32 the 30-32 cell, so those
        ' inputs are extrapolated along that cell's slope. A NaN input matches no clause.
        Select Case TIngressoAcquaCondensatore
            Case 18 To 22, Is < 18
                xx0 = 18
                xx1 = 22
                ' Air edges are 16, 18, 19, 20 and 22, unevenly spaced, so each row carries its
                ' own yy0/yy1. Air below 16 or above 22 is extrapolated from the edge row.
                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        ' At water 18 the table reads 1.21 (air 16), 1.257 (18), 1.266 (19), 1.299
                        ' (20) and 1.366 (22). Each row's y1 reappears as the next row's x1, and
                        ' each value reappears in the neighbouring water bracket. When a table
                        ' value is changed, every copy must change together, or the surface gets a
                        ' step.
                        x1 = 1.21
                        y1 = 1.257
                        x2 = 1.07
                        y2 = 1.114
                        yy0 = 16
                        yy1 = 18
                    Case 18 To 19
                        x1 = 1.257
                        y1 = 1.266
                        x2 = 1.114
                        y2 = 1.124
                        yy0 = 18
                        yy1 = 19
                    Case 19 To 20
                        x1 = 1.266
                        y1 = 1.299
                        x2 = 1.124
                        y2 = 1.153
                        yy0 = 19
                        yy1 = 20
                    Case 20 To 22, Is > 22
                        x1 = 1.299
                        y1 = 1.366
                        x2 = 1.153
                        y2 = 1.21
                        yy0 = 20
                        yy1 = 22
                End Select

            ' Water edge 22 reads 1.07, 1.114, 1.124, 1.153 and 1.21 across the five air edges.
            ' These values are the x2/y2 of the 18-22 block above.
            Case 22 To 26
                xx0 = 22
                xx1 = 26
                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        x1 = 1.07
                        y1 = 1.114
                        x2 = 0.928
                        y2 = 0.979
                        yy0 = 16
                        yy1 = 18
                    Case 18 To 19
                        x1 = 1.114
                        y1 = 1.124
                        x2 = 0.979
                        y2 = 1
                        yy0 = 18
                        yy1 = 19
                    Case 19 To 20
                        x1 = 1.124
                        y1 = 1.153
                        x2 = 1
                        y2 = 1.018
                        yy0 = 19
                        yy1 = 20
                    Case 20 To 22, Is > 22
                        x1 = 1.153
                        y1 = 1.21
                        x2 = 1.018
                        y2 = 1.054
                        yy0 = 20
                        yy1 = 22
                End Select

            ' Water 26 reads 0.928 to 1.054 and water 30 reads 0.88 to 1.003 across the air edges.
            Case 26 To 30
                xx0 = 26
                xx1 = 30
                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        x1 = 0.928
                        y1 = 0.979
                        x2 = 0.88
                        y2 = 0.929
                        yy0 = 16
                        yy1 = 18
                    Case 18 To 19
                        x1 = 0.979
                        y1 = 1
                        x2 = 0.929
                        y2 = 0.948
                        yy0 = 18
                        yy1 = 19
                    Case 19 To 20
                        x1 = 1
                        y1 = 1.018
                        x2 = 0.948
                        y2 = 0.967
                        yy0 = 19
                        yy1 = 20
                    Case 20 To 22, Is > 22
                        x1 = 1.018
                        y1 = 1.054
                        x2 = 0.967
                        y2 = 1.003
                        yy0 = 20
                        yy1 = 22
                End Select

            ' This cell is only 2 degrees wide, so extrapolation above 32 follows its steep slope.
            ' For example, water 34 and air 16 gives y = 0.88 - 0.098*4/2 = 0.684.
            Case 30 To 32, Is > 32
                xx0 = 30
                xx1 = 32
                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        x1 = 0.88
                        y1 = 0.929
                        x2 = 0.782
                        y2 = 0.831
                        yy0 = 16
                        yy1 = 18
                    Case 18 To 19
                        x1 = 0.929
                        y1 = 0.948
                        x2 = 0.831
                        y2 = 0.845
                        yy0 = 18
                        yy1 = 19
                    Case 19 To 20
                        x1 = 0.948
                        y1 = 0.967
                        x2 = 0.845
                        y2 = 0.864
                        yy0 = 19
                        yy1 = 20
                    Case 20 To 22, Is > 22
                        x1 = 0.967
                        y1 = 1.003
                        x2 = 0.864
                        y2 = 0.902
                        yy0 = 20
                        yy1 = 22
                End Select

        End Select

        ' Interpolates along water temperature, first at air yy0 and then at air yy1. Example:
        ' water 20 and air 17 choose cell 18-22 / 16-18. This gives y = 1.21 - 0.14*2/4 = 1.14 and
        ' yy = 1.257 - 0.143*2/4 = 1.1855.
        y = x1 - ((x1 - x2) * (TIngressoAcquaCondensatore - xx0)) / (xx1 - xx0)
        yy = y1 - ((y1 - y2) * (TIngressoAcquaCondensatore - xx0)) / (xx1 - xx0)


        ' A NaN input leaves every bound and corner at 0, so the divisions become 0/0. Floating
        ' division does not raise, so these isNumero checks decide whether such a value is
        ' replaced by 0 before it reaches the caller.
        If Not TERMOLOG.Strumenti.Programma.isNumero(y) Then y = 0
        If Not TERMOLOG.Strumenti.Programma.isNumero(yy) Then yy = 0

        ' Interpolates between y and yy along the indoor air temperature. Continuing the example:
        ' (1.1855 - 1.14)/2*(17 - 16) + 1.14 = 1.16275.
        yyy = ((yy - y) / (yy1 - yy0)) * (TAriaAmbienteInterno - yy0) + y
        If Not TERMOLOG.Strumenti.Programma.isNumero(yyy) Then yyy = 0

        ' Assigning to the function name sets the return value. This statement still runs after an
        ' earlier failure, because of On Error Resume Next.
        RAFFRESCAMENTO_ProspettoC14_eta1 = yyy


    End Function

    '-------------------------------------------
    'Coefficiente correttivo ProspettoC.15 pag 251
    Public Function RAFFRESCAMENTO_ProspettoC15_eta1(ByVal TIngressoAcquaCondensatore As Double,
                                                     ByVal TAriaAmbienteInterno As Double) As Double

        ' Uses the same cell layout and the same two-stage interpolation as C14; only the numbers
        ' differ.
        On Error Resume Next

        Dim x1 As Single
        Dim x2 As Single
        Dim y1 As Single
        Dim y2 As Single

        Dim xx0 As Single
        Dim xx1 As Single
        Dim yy0 As Single
        Dim yy1 As Single

        Dim y As Single
        Dim yy As Single
        Dim yyy As Double

        ' This table is C14's table shifted by one water column. Values at water 18 here equal
        ' C14's at 22, 22 equals C14's 26, 26 equals C14's 30, and 30 equals C14's 32. Only the
        ' water-32 column is new.
        Select Case TIngressoAcquaCondensatore
            Case 18 To 22, Is < 18
                xx0 = 18
                xx1 = 22
                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        x1 = 1.07
                        y1 = 1.114
                        x2 = 0.928
                        y2 = 0.979
                        yy0 = 16
                        yy1 = 18
                    Case 18 To 19
                        x1 = 1.114
                        y1 = 1.124
                        x2 = 0.979
                        y2 = 1
                        yy0 = 18
                        yy1 = 19
                    Case 19 To 20
                        x1 = 1.124
                        y1 = 1.153
                        x2 = 1
                        y2 = 1.018
                        yy0 = 19
                        yy1 = 20
                    Case 20 To 22, Is > 22
                        x1 = 1.153
                        y1 = 1.21
                        x2 = 1.018
                        y2 = 1.054
                        yy0 = 20
                        yy1 = 22
                End Select

            ' Like C14, values below 18 and above 32 are extrapolated from the edge cells, and a
            ' boundary value goes to the lower-listed cell.
            Case 22 To 26
                xx0 = 22
                xx1 = 26
                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        x1 = 0.928
                        y1 = 0.979
                        x2 = 0.88
                        y2 = 0.929
                        yy0 = 16
                        yy1 = 18
                    Case 18 To 19
                        x1 = 0.979
                        y1 = 1
                        x2 = 0.929
                        y2 = 0.948
                        yy0 = 18
                        yy1 = 19
                    Case 19 To 20
                        x1 = 1
                        y1 = 1.018
                        x2 = 0.948
                        y2 = 0.967
                        yy0 = 19
                        yy1 = 20
                    Case 20 To 22, Is > 22
                        x1 = 1.018
                        y1 = 1.054
                        x2 = 0.967
                        y2 = 1.003
                        yy0 = 20
                        yy1 = 22
                End Select

            Case 26 To 30
                xx0 = 26
                xx1 = 30
                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        x1 = 0.88
                        y1 = 0.929
                        x2 = 0.782
                        y2 = 0.831
                        yy0 = 16
                        yy1 = 18
                    Case 18 To 19
                        x1 = 0.929
                        y1 = 0.948
                        x2 = 0.831
                        y2 = 0.845
                        yy0 = 18
                        yy1 = 19
                    Case 19 To 20
                        x1 = 0.948
                        y1 = 0.967
                        x2 = 0.845
                        y2 = 0.864
                        yy0 = 19
                        yy1 = 20
                    Case 20 To 22, Is > 22
                        x1 = 0.967
                        y1 = 1.003
                        x2 = 0.864
                        y2 = 0.902
                        yy0 = 20
                        yy1 = 22
                End Select

            Case 30 To 32, Is > 32
                xx0 = 30
                xx1 = 32
                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        ' The new water-32 column reads 0.685, 0.736, 0.75, 0.767 and 0.802 across
                        ' air 16 to 22.
                        x1 = 0.782
                        y1 = 0.831
                        x2 = 0.685
                        y2 = 0.736
                        yy0 = 16
                        yy1 = 18
                    Case 18 To 19
                        x1 = 0.831
                        y1 = 0.845
                        x2 = 0.736
                        y2 = 0.75
                        yy0 = 18
                        yy1 = 19
                    Case 19 To 20
                        x1 = 0.845
                        y1 = 0.864
                        x2 = 0.75
                        y2 = 0.767
                        yy0 = 19
                        yy1 = 20
                    Case 20 To 22, Is > 22
                        x1 = 0.864
                        y1 = 0.902
                        x2 = 0.767
                        y2 = 0.802
                        yy0 = 20
                        yy1 = 22
                End Select

        End Select

        ' Example: water 24 and air 19.5 choose cell 22-26 / 19-20. This gives y = 1 - 0.052*2/4 =
        ' 0.974, yy = 1.018 - 0.051*2/4 = 0.9925, and yyy = (0.9925 - 0.974)*0.5 + 0.974 =
        ' 0.98325.
        y = x1 - ((x1 - x2) * (TIngressoAcquaCondensatore - xx0)) / (xx1 - xx0)
        yy = y1 - ((y1 - y2) * (TIngressoAcquaCondensatore - xx0)) / (xx1 - xx0)


        If Not TERMOLOG.Strumenti.Programma.isNumero(y) Then y = 0
        If Not TERMOLOG.Strumenti.Programma.isNumero(yy) Then yy = 0

        yyy = ((yy - y) / (yy1 - yy0)) * (TAriaAmbienteInterno - yy0) + y
        If Not TERMOLOG.Strumenti.Programma.isNumero(yyy) Then yyy = 0

        RAFFRESCAMENTO_ProspettoC15_eta1 = yyy

    End Function

    '-------------------------------------------
    'Coefficiente correttivo ProspettoC.16 pag 251
    Public Function RAFFRESCAMENTO_ProspettoC16_eta1(ByVal TIngressoAcquaCondensatore As Double,
                                                     ByVal TAriaAmbienteInterno As Double) As Double

        ' Uses the same algorithm and layout as C14 and C15; the table moves one more water
        ' column.
        On Error Resume Next

        Dim x1 As Single
        Dim x2 As Single
        Dim y1 As Single
        Dim y2 As Single

        Dim xx0 As Single
        Dim xx1 As Single
        Dim yy0 As Single
        Dim yy1 As Single

        Dim y As Single
        Dim yy As Single
        Dim yyy As Double

        ' Water 18 here equals C15's water 22, and so on down the columns. The only new column is
        ' water 32: 0.585, 0.636, 0.65, 0.667 and 0.7 across air 16 to 22.
        Select Case TIngressoAcquaCondensatore
            Case 18 To 22, Is < 18
                xx0 = 18
                xx1 = 22
                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        x1 = 0.928
                        y1 = 0.979
                        x2 = 0.88
                        y2 = 0.929
                        yy0 = 16
                        yy1 = 18
                    Case 18 To 19
                        x1 = 0.979
                        y1 = 1
                        x2 = 0.929
                        y2 = 0.948
                        yy0 = 18
                        yy1 = 19
                    Case 19 To 20
                        x1 = 1
                        y1 = 1.018
                        x2 = 0.948
                        y2 = 0.967
                        yy0 = 19
                        yy1 = 20
                    Case 20 To 22, Is > 22
                        x1 = 1.018
                        y1 = 1.054
                        x2 = 0.967
                        y2 = 1.003
                        yy0 = 20
                        yy1 = 22
                End Select

            Case 22 To 26
                xx0 = 22
                xx1 = 26
                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        x1 = 0.88
                        y1 = 0.929
                        x2 = 0.782
                        y2 = 0.831
                        yy0 = 16
                        yy1 = 18
                    Case 18 To 19
                        x1 = 0.929
                        y1 = 0.948
                        x2 = 0.831
                        y2 = 0.845
                        yy0 = 18
                        yy1 = 19
                    Case 19 To 20
                        x1 = 0.948
                        y1 = 0.967
                        x2 = 0.845
                        y2 = 0.864
                        yy0 = 19
                        yy1 = 20
                    Case 20 To 22, Is > 22
                        x1 = 0.967
                        y1 = 1.003
                        x2 = 0.864
                        y2 = 0.902
                        yy0 = 20
                        yy1 = 22
                End Select

            Case 26 To 30
                xx0 = 26
                xx1 = 30
                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        x1 = 0.782
                        y1 = 0.831
                        x2 = 0.685
                        y2 = 0.736
                        yy0 = 16
                        yy1 = 18
                    Case 18 To 19
                        x1 = 0.831
                        y1 = 0.845
                        x2 = 0.736
                        y2 = 0.75
                        yy0 = 18
                        yy1 = 19
                    Case 19 To 20
                        x1 = 0.845
                        y1 = 0.864
                        x2 = 0.75
                        y2 = 0.767
                        yy0 = 19
                        yy1 = 20
                    Case 20 To 22, Is > 22
                        x1 = 0.864
                        y1 = 0.902
                        x2 = 0.767
                        y2 = 0.802
                        yy0 = 20
                        yy1 = 22
                End Select

            ' This is the last water cell, so any inlet temperature above 32 is extrapolated with
            ' the 30-32 slope rather than clamped.
            Case 30 To 32, Is > 32
                xx0 = 30
                xx1 = 32
                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        x1 = 0.685
                        y1 = 0.736
                        x2 = 0.585
                        y2 = 0.636
                        yy0 = 16
                        yy1 = 18
                    Case 18 To 19
                        x1 = 0.736
                        y1 = 0.75
                        x2 = 0.636
                        y2 = 0.65
                        yy0 = 18
                        yy1 = 19
                    Case 19 To 20
                        x1 = 0.75
                        y1 = 0.767
                        x2 = 0.65
                        y2 = 0.667
                        yy0 = 19
                        yy1 = 20
                    Case 20 To 22, Is > 22
                        x1 = 0.767
                        y1 = 0.802
                        x2 = 0.667
                        y2 = 0.7
                        yy0 = 20
                        yy1 = 22
                End Select

        End Select

        ' Example with water 33 above the table and air 21: cell 30-32 / 20-22 gives y = 0.767 -
        ' 0.1*3/2 = 0.617 and yy = 0.802 - 0.102*3/2 = 0.649.
        y = x1 - ((x1 - x2) * (TIngressoAcquaCondensatore - xx0)) / (xx1 - xx0)
        yy = y1 - ((y1 - y2) * (TIngressoAcquaCondensatore - xx0)) / (xx1 - xx0)


        If Not TERMOLOG.Strumenti.Programma.isNumero(y) Then y = 0
        If Not TERMOLOG.Strumenti.Programma.isNumero(yy) Then yy = 0

        ' Continuing: (0.649 - 0.617)/2*(21 - 20) + 0.617 = 0.633. The result lies below every
        ' tabulated value because of the extrapolation along water.
        yyy = ((yy - y) / (yy1 - yy0)) * (TAriaAmbienteInterno - yy0) + y
        If Not TERMOLOG.Strumenti.Programma.isNumero(yyy) Then yyy = 0

        RAFFRESCAMENTO_ProspettoC16_eta1 = yyy

    End Function

    '-------------------------------------------
    'ProspettoC.17 pag 252 - coefficiente correttivo pompa di calore acqua
    Public Function RAFFRESCAMENTO_ProspettoC17_eta1(ByVal TAcquaUscita As Double,
                                                     ByVal TAriaEsterna As Double) As Double


        ' As above, this function does not raise; errors move execution to the next statement.
        On Error Resume Next
        ' Unlike C14 to C16, an out-of-range water outlet temperature returns 0 at once instead of
        ' being extrapolated. The bounds are inclusive, so exactly 3 and exactly 9 pass.
        If TAcquaUscita < 3 OrElse TAcquaUscita > 9 Then
            Return 0
        End If

        ' Outside air is checked the same way: it must lie within 0 to 45 inclusive. A 0 result
        ' can therefore come from these guards, from isNumero, or from the zero entries of the
        ' table.
        If TAriaEsterna < 0 OrElse TAriaEsterna > 45 Then
            Return 0
        End If

        ' The corners follow C14's layout. Here xx0/xx1 bracket the water outlet temperature and
        ' yy0/yy1 bracket the outside air temperature.
        Dim x1 As Single
        Dim x2 As Single
        Dim y1 As Single
        Dim y2 As Single

        Dim xx0 As Single
        Dim xx1 As Single
        Dim yy0 As Single
        Dim yy1 As Single

        Dim y As Single
        Dim yy As Single
        Dim yyy As Double

        ' There are three water cells: 3-5, 5-7 and 7-9. Because the first matching clause wins,
        ' exactly 5 uses 3-5 and exactly 7 uses 5-7.
        Select Case TAcquaUscita
            Case 3 To 5, Is < 3
                xx0 = 3
                xx1 = 5
                ' There are nine air rows, one every 5 degrees from 0 to 45. A boundary value such
                ' as 5 falls in the lower row, 0 To 5.
                Select Case TAriaEsterna
                    Case 0 To 5
                        ' At water 3 the table stays at 0.98 from air 0 to 20, then reads 0.97 at
                        ' 25, 0.9 at 30, 0.67 at 35 and 0 at 40 and 45.
                        x1 = 0.98
                        y1 = 0.98
                        x2 = 0.99
                        y2 = 0.99
                        yy0 = 0
                        yy1 = 5
                    Case 5 To 10
                        x1 = 0.98
                        y1 = 0.98
                        x2 = 0.99
                        y2 = 0.99
                        yy0 = 5
                        yy1 = 10
                    Case 10 To 15
                        x1 = 0.98
                        y1 = 0.98
                        x2 = 0.99
                        y2 = 0.99
                        yy0 = 10
                        yy1 = 15
                    Case 15 To 20
                        x1 = 0.98
                        y1 = 0.98
                        x2 = 0.99
                        y2 = 0.99
                        yy0 = 15
                        yy1 = 20
                    Case 20 To 25
                        x1 = 0.98
                        y1 = 0.97
                        x2 = 0.99
                        y2 = 0.99
                        yy0 = 20
                        yy1 = 25
                    Case 25 To 30
                        x1 = 0.97
                        y1 = 0.9
                        x2 = 0.99
                        y2 = 0.98
                        yy0 = 25
                        yy1 = 30
                    Case 30 To 35
                        x1 = 0.9
                        y1 = 0.67
                        x2 = 0.98
                        y2 = 0.87
                        yy0 = 30
                        yy1 = 35
                    ' The zeros are real table points that enter the interpolation, so results
                    ' slide linearly toward 0 near them. Example: water 3 and air 37.5 give y =
                    ' 0.67 and yy = 0, so yyy = -0.67/5*2.5 + 0.67 = 0.335.
                    Case 35 To 40
                        x1 = 0.67
                        y1 = 0
                        x2 = 0.87
                        y2 = 0
                        yy0 = 35
                        yy1 = 40
                    Case 40 To 45, Is > 45
                        x1 = 0
                        y1 = 0
                        x2 = 0
                        y2 = 0
                        yy0 = 40
                        yy1 = 45
                End Select

            Case 5 To 7
                xx0 = 5
                xx1 = 7
                Select Case TAriaEsterna
                    Case 0 To 5
                        ' At water 5 the table reads 0.99 up to air 25, then 0.98 at 30, 0.87 at
                        ' 35 and 0 at 40 and 45. These are the x2/y2 values of the 3-5 block.
                        x1 = 0.99
                        y1 = 0.99
                        x2 = 1.01
                        y2 = 1.01
                        yy0 = 0
                        yy1 = 5
                    Case 5 To 10
                        x1 = 0.99
                        y1 = 0.99
                        x2 = 1.01
                        y2 = 1.01
                        yy0 = 5
                        yy1 = 10
                    Case 10 To 15
                        x1 = 0.99
                        y1 = 0.99
                        x2 = 1.01
                        y2 = 1.01
                        yy0 = 10
                        yy1 = 15
                    Case 15 To 20
                        x1 = 0.99
                        y1 = 0.99
                        x2 = 1.01
                        y2 = 1.01
                        yy0 = 15
                        yy1 = 20
                    Case 20 To 25
                        x1 = 0.99
                        y1 = 0.99
                        x2 = 1.01
                        y2 = 1.01
                        yy0 = 20
                        yy1 = 25
                    Case 25 To 30
                        x1 = 0.99
                        y1 = 0.98
                        x2 = 1.01
                        y2 = 1.01
                        yy0 = 25
                        yy1 = 30
                    Case 30 To 35
                        x1 = 0.98
                        y1 = 0.87
                        x2 = 1.01
                        y2 = 1
                        yy0 = 30
                        yy1 = 35
                    Case 35 To 40
                        x1 = 0.87
                        y1 = 0
                        x2 = 1
                        y2 = 0.88
                        yy0 = 35
                        yy1 = 40
                    ' In this cell x1 and y1 sit on the zero corners at water 5, while x2 = 0.88
                    ' and y2 = 0.67 sit at water 7. So between water 5 and 7 the value rises from
                    ' 0 along the water axis.
                    Case 40 To 45, Is > 45
                        x1 = 0
                        y1 = 0
                        x2 = 0.88
                        y2 = 0.67
                        yy0 = 40
                        yy1 = 45
                End Select

            ' The water-9 column reads 1.03 up to air 30, then 1.02 at 35, 0.93 at 40 and 0.78 at
            ' 45, so it has no zero.
            Case 7 To 9, Is > 9
                xx0 = 7
                xx1 = 9
                Select Case TAriaEsterna
                    Case 0 To 5
                        x1 = 1.01
                        y1 = 1.01
                        x2 = 1.03
                        y2 = 1.03
                        yy0 = 0
                        yy1 = 5
                    Case 5 To 10
                        x1 = 1.01
                        y1 = 1.01
                        x2 = 1.03
                        y2 = 1.03
                        yy0 = 5
                        yy1 = 10
                    Case 10 To 15
                        x1 = 1.01
                        y1 = 1.01
                        x2 = 1.03
                        y2 = 1.03
                        yy0 = 10
                        yy1 = 15
                    Case 15 To 20
                        x1 = 1.01
                        y1 = 1.01
                        x2 = 1.03
                        y2 = 1.03
                        yy0 = 15
                        yy1 = 20
                    Case 20 To 25
                        x1 = 1.01
                        y1 = 1.01
                        x2 = 1.03
                        y2 = 1.03
                        yy0 = 20
                        yy1 = 25
                    Case 25 To 30
                        x1 = 1.01
                        y1 = 1.01
                        x2 = 1.03
                        y2 = 1.03
                        yy0 = 25
                        yy1 = 30
                    Case 30 To 35
                        x1 = 1.01
                        y1 = 1
                        x2 = 1.03
                        y2 = 1.02
                        yy0 = 30
                        yy1 = 35
                    Case 35 To 40
                        x1 = 1
                        y1 = 0.88
                        x2 = 1.02
                        y2 = 0.93
                        yy0 = 35
                        yy1 = 40
                    Case 40 To 45, Is > 45
                        x1 = 0.88
                        y1 = 0.67
                        x2 = 0.93
                        y2 = 0.78
                        yy0 = 40
                        yy1 = 45
                End Select

        End Select

        ' Example: water 6 and air 32 choose cell 5-7 / 30-35. This gives y = 0.98 - (0.98 -
        ' 1.01)*1/2 = 0.995 and yy = 0.87 - (0.87 - 1)*1/2 = 0.935.
        y = x1 - ((x1 - x2) * (TAcquaUscita - xx0)) / (xx1 - xx0)
        yy = y1 - ((y1 - y2) * (TAcquaUscita - xx0)) / (xx1 - xx0)


        If Not TERMOLOG.Strumenti.Programma.isNumero(y) Then y = 0
        If Not TERMOLOG.Strumenti.Programma.isNumero(yy) Then yy = 0

        ' Continuing: (0.935 - 0.995)/5*(32 - 30) + 0.995 = 0.971.
        yyy = ((yy - y) / (yy1 - yy0)) * (TAriaEsterna - yy0) + y
        If Not TERMOLOG.Strumenti.Programma.isNumero(yyy) Then yyy = 0

        RAFFRESCAMENTO_ProspettoC17_eta1 = yyy

    End Function

    '-------------------------------------------
    'ProspettoC18 Coefficiente correttivo Cd pag 252
    Public Function RAFFRESCAMENTO_ProspettoC18_Cd(ByVal Fk As Double) As Double
        ' The bracket endpoints are Double here, unlike the Single corners above, so no
        ' single-precision rounding occurs.
        Dim XXXX0 As Double
        Dim XXXX1 As Double
        Dim YYYY0 As Double
        Dim YYYY1 As Double

        Dim YYY As Double

        On Error Resume Next

        ' Fk is bracketed in steps of 10 from 10 to 100, and a boundary such as 20 falls in the
        ' lower cell. Below 10 the result follows the 10-20 slope with no lower clamp: Fk 5 gives
        ' 0.675, Fk 0 gives 0.63, and negative Fk keeps falling.
        Select Case Fk
            Case 10 To 20, Is < 10
                'Pendenza retta dalle 2 tabelle successive
                XXXX0 = 10
                YYYY0 = 0.72
                XXXX1 = 20
                YYYY1 = 0.81
            Case 20 To 30
                XXXX0 = 20
                YYYY0 = 0.81
                XXXX1 = 30
                YYYY1 = 0.88
            Case 30 To 40
                XXXX0 = 30
                YYYY0 = 0.88
                XXXX1 = 40
                YYYY1 = 0.93
            Case 40 To 50
                XXXX0 = 40
                YYYY0 = 0.93
                XXXX1 = 50
                YYYY1 = 0.97
            Case 50 To 60
                XXXX0 = 50
                YYYY0 = 0.97
                XXXX1 = 60
                YYYY1 = 0.99
            ' The table reaches 1 at Fk 70 and stays there, so every Fk of 70 or more, including
            ' values above 100, returns exactly 1.
            Case 60 To 70
                XXXX0 = 60
                YYYY0 = 0.99
                XXXX1 = 70
                YYYY1 = 1
            Case 70 To 80
                XXXX0 = 70
                YYYY0 = 1
                XXXX1 = 80
                YYYY1 = 1
            Case 80 To 90
                XXXX0 = 80
                YYYY0 = 1
                XXXX1 = 90
                YYYY1 = 1
            Case 90 To 100, Is > 100
                XXXX0 = 90
                YYYY0 = 1
                XXXX1 = 100
                YYYY1 = 1
        End Select

        ' This is straight-line interpolation between (XXXX0, YYYY0) and (XXXX1, YYYY1). Example:
        ' Fk 35 gives (0.93 - 0.88)*5/10 + 0.88 = 0.905.
        YYY = (YYYY1 - YYYY0) * (Fk - XXXX0) / (XXXX1 - XXXX0) + YYYY0

        ' A NaN Fk matches no clause, which leaves all four bounds at 0 and makes the division
        ' 0/0. This check replaces whatever isNumero rejects with 0.
        If Not TERMOLOG.Strumenti.Programma.isNumero(YYY) Then YYY = 0

        RAFFRESCAMENTO_ProspettoC18_Cd = YYY

    End Function

    'ProspettoC19 Coefficiente correttivo Cd pag 253
    Public Function RAFFRESCAMENTO_ProspettoC19_Cd(ByVal Fk As Double) As Double
        ' Uses the same one-dimensional scheme as C18 with Double endpoints. At each listed Fk its
        ' values are at or below C18's, and they are equal from 90 upward.
        Dim XXXX0 As Double
        Dim XXXX1 As Double
        Dim YYYY0 As Double
        Dim YYYY1 As Double

        Dim YYY As Double

        On Error Resume Next

        ' The table runs 0.68, 0.77, 0.84, 0.89, 0.92, 0.95, 0.97, 0.99, 1 and 1 at Fk 10 to 100.
        ' Below 10 the result extrapolates at 0.009 per unit, so Fk 0 gives 0.59.
        Select Case Fk
            Case 10 To 20, Is < 10
                XXXX0 = 10
                YYYY0 = 0.68
                XXXX1 = 20
                YYYY1 = 0.77
            Case 20 To 30
                XXXX0 = 20
                YYYY0 = 0.77
                XXXX1 = 30
                YYYY1 = 0.84
            Case 30 To 40
                XXXX0 = 30
                YYYY0 = 0.84
                XXXX1 = 40
                YYYY1 = 0.89
            Case 40 To 50
                XXXX0 = 40
                YYYY0 = 0.89
                XXXX1 = 50
                YYYY1 = 0.92
            Case 50 To 60
                XXXX0 = 50
                YYYY0 = 0.92
                XXXX1 = 60
                YYYY1 = 0.95
            Case 60 To 70
                XXXX0 = 60
                YYYY0 = 0.95
                XXXX1 = 70
                YYYY1 = 0.97
            Case 70 To 80
                XXXX0 = 70
                YYYY0 = 0.97
                XXXX1 = 80
                YYYY1 = 0.99
            ' The value first reaches 1 at Fk 90, so Fk of 90 or more returns exactly 1.
            Case 80 To 90
                XXXX0 = 80
                YYYY0 = 0.99
                XXXX1 = 90
                YYYY1 = 1
            Case 90 To 100, Is > 100
                XXXX0 = 90
                YYYY0 = 1
                XXXX1 = 100
                YYYY1 = 1
        End Select

        ' Example: Fk 75 gives (0.99 - 0.97)*5/10 + 0.97 = 0.98. A value that isNumero rejects is
        ' then replaced by 0.
        YYY = (YYYY1 - YYYY0) * (Fk - XXXX0) / (XXXX1 - XXXX0) + YYYY0
        If Not TERMOLOG.Strumenti.Programma.isNumero(YYY) Then YYY = 0
        RAFFRESCAMENTO_ProspettoC19_Cd = YYY
    End Function
End Module
