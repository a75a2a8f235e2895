' Fills array_Tabella318 with a fixed set of hourly coefficients; the single method
' CaricaDati_Tabella_3_18 writes every value as a hard-coded literal and computes nothing. The
' array has three indices. The first runs 0 to 7 and selects one of eight blocks of three rows.
' The second runs 0 to 2 and selects a row within that block. The third runs 0 to 23 and is the
' hour. Other members of the partial class can read the table only after this method has run, and
' the array must already be allocated with bounds of at least (7, 2, 23).
Partial Public Class clCalcolo_CarichiEstivi



    ''' <summary>
    ''' Assigns all 576 cells (8 blocks × 3 rows × 24 hours) of array_Tabella318 by direct
    ''' assignment, with no parameters, no loop and no return value. Each row is written from hour 5
    ''' up to 23 and then from 0 to 4. Every assignment targets a distinct cell, so this order has
    ''' no effect on the stored result. Calling the method again rewrites the same constants, so
    ''' repeated calls leave the table unchanged.
    ''' </summary>
    Private Sub CaricaDati_Tabella_3_18()
        ' With Resume Next, any assignment that raises an error is skipped and execution moves to
        ' the next line. That happens, for example, when array_Tabella318 is Nothing or has a
        ' dimension smaller than an index used below. The caller then sees no error, and the
        ' skipped cells keep their previous contents, which is zero for a freshly allocated
        ' numeric array.
        On Error Resume Next

        'h >> radiazione(j, I, o) in W/m2.k.h

        'cemento, mattoni o blocchi chiari-------------------------------------
        'in vetrocemento

        'n1:nord
        'n7:chiaro ombreggiato

        'h in ore
        array_Tabella318(0, 0, 5) = 0.17
        ' Row (0, 0) starts at 0.17 at hour 5 and reaches a plateau of 0.33 at hours 7 and 8. It
        ' then declines every hour down to 0.06 at hours 3 and 4, so the morning hours carry the
        ' row's largest values.
        array_Tabella318(0, 0, 6) = 0.27
        array_Tabella318(0, 0, 7) = 0.33
        array_Tabella318(0, 0, 8) = 0.33
        array_Tabella318(0, 0, 9) = 0.31
        array_Tabella318(0, 0, 10) = 0.29
        array_Tabella318(0, 0, 11) = 0.27
        array_Tabella318(0, 0, 12) = 0.25
        array_Tabella318(0, 0, 13) = 0.23
        array_Tabella318(0, 0, 14) = 0.22
        array_Tabella318(0, 0, 15) = 0.2
        array_Tabella318(0, 0, 16) = 0.19
        array_Tabella318(0, 0, 17) = 0.17
        array_Tabella318(0, 0, 18) = 0.15
        array_Tabella318(0, 0, 19) = 0.14
        array_Tabella318(0, 0, 20) = 0.12
        array_Tabella318(0, 0, 21) = 0.11
        array_Tabella318(0, 0, 22) = 0.1
        array_Tabella318(0, 0, 23) = 0.09
        ' The hours after midnight, 0 to 4, are written last, but they still occupy the lowest
        ' slots of the third index; for example array_Tabella318(0, 0, 0) holds 0.08 and
        ' array_Tabella318(0, 0, 4) holds 0.06.
        array_Tabella318(0, 0, 0) = 0.08
        array_Tabella318(0, 0, 1) = 0.07
        array_Tabella318(0, 0, 2) = 0.07
        array_Tabella318(0, 0, 3) = 0.06
        array_Tabella318(0, 0, 4) = 0.06

        'n2:nord-est e nord-ovest
        'n7:chiaro ombreggiato
        'h in ore
        array_Tabella318(0, 1, 5) = 0.19
        ' Row (0, 1) follows the same shape as row (0, 0) with slightly larger numbers. It peaks
        ' at 0.39 at hour 8, against 0.33 in row (0, 0), and ends at 0.03 at hour 4.
        array_Tabella318(0, 1, 6) = 0.31
        array_Tabella318(0, 1, 7) = 0.38
        array_Tabella318(0, 1, 8) = 0.39
        array_Tabella318(0, 1, 9) = 0.36
        array_Tabella318(0, 1, 10) = 0.34
        array_Tabella318(0, 1, 11) = 0.27
        array_Tabella318(0, 1, 12) = 0.24
        array_Tabella318(0, 1, 13) = 0.22
        array_Tabella318(0, 1, 14) = 0.21
        array_Tabella318(0, 1, 15) = 0.19
        array_Tabella318(0, 1, 16) = 0.17
        array_Tabella318(0, 1, 17) = 0.16
        array_Tabella318(0, 1, 18) = 0.14
        array_Tabella318(0, 1, 19) = 0.12
        array_Tabella318(0, 1, 20) = 0.1
        array_Tabella318(0, 1, 21) = 0.07
        array_Tabella318(0, 1, 22) = 0.08
        array_Tabella318(0, 1, 23) = 0.07
        array_Tabella318(0, 1, 0) = 0.06
        array_Tabella318(0, 1, 1) = 0.05
        array_Tabella318(0, 1, 2) = 0.05
        array_Tabella318(0, 1, 3) = 0.04
        array_Tabella318(0, 1, 4) = 0.03

        'n3:est e ovest
        'n7:chiaro ombreggiato
        'h in ore
        array_Tabella318(0, 2, 5) = 0.31
        ' Row (0, 2) has the sharpest morning peak of block 0: from 0.31 at hour 5 it reaches 0.65
        ' at hour 7, then drops quickly to 0.21 by hour 12 and to 0.01 by hour 22.
        array_Tabella318(0, 2, 6) = 0.56
        array_Tabella318(0, 2, 7) = 0.65
        array_Tabella318(0, 2, 8) = 0.61
        array_Tabella318(0, 2, 9) = 0.46
        array_Tabella318(0, 2, 10) = 0.33
        array_Tabella318(0, 2, 11) = 0.26
        array_Tabella318(0, 2, 12) = 0.21
        array_Tabella318(0, 2, 13) = 0.18
        array_Tabella318(0, 2, 14) = 0.16
        array_Tabella318(0, 2, 15) = 0.14
        array_Tabella318(0, 2, 16) = 0.12
        array_Tabella318(0, 2, 17) = 0.09
        array_Tabella318(0, 2, 18) = 0.06
        array_Tabella318(0, 2, 19) = 0.04
        array_Tabella318(0, 2, 20) = 0.03
        array_Tabella318(0, 2, 21) = 0.02
        array_Tabella318(0, 2, 22) = 0.01
        array_Tabella318(0, 2, 23) = 0.01
        array_Tabella318(0, 2, 0) = 0.01
        ' From hour 1 through hour 4 row (0, 2) is exactly 0, so any product with these cells
        ' yields zero for those hours.
        array_Tabella318(0, 2, 1) = 0
        array_Tabella318(0, 2, 2) = 0
        array_Tabella318(0, 2, 3) = 0
        array_Tabella318(0, 2, 4) = 0

        'mattoni medio o scuro-----------------------------------------------

        ''n1:nord
        ''n7:med/scuro non ombreggiato
        ''h in ore
        array_Tabella318(1, 0, 5) = 0.16
        ' Row (1, 0) climbs more slowly than row (0, 0), reaching 0.40 only at hour 9. It then
        ' falls to 0.06 at hour 4, and each of its hourly values from hour 8 onward is at or above
        ' the matching value in row (0, 0).
        array_Tabella318(1, 0, 6) = 0.26
        array_Tabella318(1, 0, 7) = 0.34
        array_Tabella318(1, 0, 8) = 0.39
        array_Tabella318(1, 0, 9) = 0.4
        array_Tabella318(1, 0, 10) = 0.38
        array_Tabella318(1, 0, 11) = 0.34
        array_Tabella318(1, 0, 12) = 0.3
        array_Tabella318(1, 0, 13) = 0.28
        array_Tabella318(1, 0, 14) = 0.26
        array_Tabella318(1, 0, 15) = 0.23
        array_Tabella318(1, 0, 16) = 0.22
        array_Tabella318(1, 0, 17) = 0.2
        array_Tabella318(1, 0, 18) = 0.18
        array_Tabella318(1, 0, 19) = 0.16
        array_Tabella318(1, 0, 20) = 0.14
        array_Tabella318(1, 0, 21) = 0.13
        array_Tabella318(1, 0, 22) = 0.12
        array_Tabella318(1, 0, 23) = 0.1
        array_Tabella318(1, 0, 0) = 0.09
        array_Tabella318(1, 0, 1) = 0.08
        array_Tabella318(1, 0, 2) = 0.08
        array_Tabella318(1, 0, 3) = 0.07
        array_Tabella318(1, 0, 4) = 0.06

        ''n2:nord-est, nord-ovest
        ''n7:med/scuro non ombreggiato
        ''h in ore
        array_Tabella318(1, 1, 5) = 0.16
        ' Row (1, 1) holds its maximum of 0.46 at both hours 8 and 9 and then decreases one step
        ' per hour to 0.04 at hour 4.
        array_Tabella318(1, 1, 6) = 0.29
        array_Tabella318(1, 1, 7) = 0.4
        array_Tabella318(1, 1, 8) = 0.46
        array_Tabella318(1, 1, 9) = 0.46
        array_Tabella318(1, 1, 10) = 0.42
        array_Tabella318(1, 1, 11) = 0.36
        array_Tabella318(1, 1, 12) = 0.31
        array_Tabella318(1, 1, 13) = 0.28
        array_Tabella318(1, 1, 14) = 0.25
        array_Tabella318(1, 1, 15) = 0.23
        array_Tabella318(1, 1, 16) = 0.2
        array_Tabella318(1, 1, 17) = 0.18
        array_Tabella318(1, 1, 18) = 0.15
        array_Tabella318(1, 1, 19) = 0.14
        array_Tabella318(1, 1, 20) = 0.12
        array_Tabella318(1, 1, 21) = 0.11
        array_Tabella318(1, 1, 22) = 0.09
        array_Tabella318(1, 1, 23) = 0.08
        array_Tabella318(1, 1, 0) = 0.08
        array_Tabella318(1, 1, 1) = 0.06
        array_Tabella318(1, 1, 2) = 0.06
        array_Tabella318(1, 1, 3) = 0.05
        array_Tabella318(1, 1, 4) = 0.04

        ''n3:est, ovest
        ''n7:med/scuro non ombreggiato
        ''h in ore
        array_Tabella318(1, 2, 5) = 0.27
        ' Row (1, 2) is the morning-peaked row of block 1: 0.27 at hour 5, rising to 0.73 at hour
        ' 8 and back to 0.27 by hour 12. That is a swing of 0.46 within seven hours.
        array_Tabella318(1, 2, 6) = 0.5
        array_Tabella318(1, 2, 7) = 0.67
        array_Tabella318(1, 2, 8) = 0.73
        array_Tabella318(1, 2, 9) = 0.68
        array_Tabella318(1, 2, 10) = 0.53
        array_Tabella318(1, 2, 11) = 0.38
        array_Tabella318(1, 2, 12) = 0.27
        array_Tabella318(1, 2, 13) = 0.22
        array_Tabella318(1, 2, 14) = 0.18
        array_Tabella318(1, 2, 15) = 0.15
        array_Tabella318(1, 2, 16) = 0.12
        array_Tabella318(1, 2, 17) = 0.09
        array_Tabella318(1, 2, 18) = 0.06
        array_Tabella318(1, 2, 19) = 0.04
        array_Tabella318(1, 2, 20) = 0.03
        array_Tabella318(1, 2, 21) = 0.02
        array_Tabella318(1, 2, 22) = 0.01
        array_Tabella318(1, 2, 23) = 0.01
        array_Tabella318(1, 2, 0) = 0.01
        array_Tabella318(1, 2, 1) = 0.01
        array_Tabella318(1, 2, 2) = 0
        array_Tabella318(1, 2, 3) = 0
        ' In row (1, 2), hours 2 and 3 are 0 while hour 4 is 0.01, so the row's minimum is not at
        ' its last written hour.
        array_Tabella318(1, 2, 4) = 0.01

        ''n4:sud-est, sud-ovest
        ''n7:med/scuro non ombreggiato
        ''h in ore
        array_Tabella318(2, 0, 5) = 0.08
        ' Block 2 takes no new section heading in the code, so by position its rows sit under the
        ' heading written above block 1. Row (2, 0) peaks at midday, 0.44 at hour 11, with 0.43 on
        ' either side at hours 10 and 12.
        array_Tabella318(2, 0, 6) = 0.14
        array_Tabella318(2, 0, 7) = 0.22
        array_Tabella318(2, 0, 8) = 0.31
        array_Tabella318(2, 0, 9) = 0.38
        array_Tabella318(2, 0, 10) = 0.43
        array_Tabella318(2, 0, 11) = 0.44
        array_Tabella318(2, 0, 12) = 0.43
        array_Tabella318(2, 0, 13) = 0.39
        array_Tabella318(2, 0, 14) = 0.35
        array_Tabella318(2, 0, 15) = 0.32
        array_Tabella318(2, 0, 16) = 0.29
        array_Tabella318(2, 0, 17) = 0.26
        array_Tabella318(2, 0, 18) = 0.23
        array_Tabella318(2, 0, 19) = 0.21
        array_Tabella318(2, 0, 20) = 0.19
        array_Tabella318(2, 0, 21) = 0.16
        array_Tabella318(2, 0, 22) = 0.15
        array_Tabella318(2, 0, 23) = 0.13
        array_Tabella318(2, 0, 0) = 0.12
        array_Tabella318(2, 0, 1) = 0.11
        array_Tabella318(2, 0, 2) = 0.1
        array_Tabella318(2, 0, 3) = 0.09
        array_Tabella318(2, 0, 4) = 0.08

        ''n5:sud
        ''n8:med/scuro non ombreggiato
        ''h in ore
        array_Tabella318(2, 1, 5) = 0.05
        ' Row (2, 1) reaches 0.51 at hour 11, the highest of the three midday-peaked rows of block
        ' 2. It starts lower than row (2, 0), at 0.05 against 0.08 at hour 5.
        array_Tabella318(2, 1, 6) = 0.12
        array_Tabella318(2, 1, 7) = 0.23
        array_Tabella318(2, 1, 8) = 0.35
        array_Tabella318(2, 1, 9) = 0.44
        array_Tabella318(2, 1, 10) = 0.49
        array_Tabella318(2, 1, 11) = 0.51
        array_Tabella318(2, 1, 12) = 0.47
        array_Tabella318(2, 1, 13) = 0.41
        array_Tabella318(2, 1, 14) = 0.36
        array_Tabella318(2, 1, 15) = 0.31
        array_Tabella318(2, 1, 16) = 0.27
        array_Tabella318(2, 1, 17) = 0.24
        array_Tabella318(2, 1, 18) = 0.21
        array_Tabella318(2, 1, 19) = 0.18
        array_Tabella318(2, 1, 20) = 0.16
        array_Tabella318(2, 1, 21) = 0.14
        array_Tabella318(2, 1, 22) = 0.12
        array_Tabella318(2, 1, 23) = 0.1
        array_Tabella318(2, 1, 0) = 0.09
        array_Tabella318(2, 1, 1) = 0.08
        array_Tabella318(2, 1, 2) = 0.08
        array_Tabella318(2, 1, 3) = 0.06
        array_Tabella318(2, 1, 4) = 0.06

        ''n6:discontinuo, orizzontale
        ''n9:med/scuro ombreggiato
        ''h in ore
        array_Tabella318(2, 2, 5) = 0
        ' Row (2, 2) begins at exactly 0 at hour 5 and reaches 0.77 at hour 10, the largest value
        ' in blocks 0 to 2. It is 0 again from hour 2 to hour 4.
        array_Tabella318(2, 2, 6) = 0.18
        array_Tabella318(2, 2, 7) = 0.4
        array_Tabella318(2, 2, 8) = 0.59
        array_Tabella318(2, 2, 9) = 0.72
        array_Tabella318(2, 2, 10) = 0.77
        array_Tabella318(2, 2, 11) = 0.72
        array_Tabella318(2, 2, 12) = 0.6
        array_Tabella318(2, 2, 13) = 0.44
        array_Tabella318(2, 2, 14) = 0.32
        array_Tabella318(2, 2, 15) = 0.23
        array_Tabella318(2, 2, 16) = 0.18
        array_Tabella318(2, 2, 17) = 0.14
        array_Tabella318(2, 2, 18) = 0.09
        array_Tabella318(2, 2, 19) = 0.07
        array_Tabella318(2, 2, 20) = 0.05
        array_Tabella318(2, 2, 21) = 0.03
        array_Tabella318(2, 2, 22) = 0.02
        array_Tabella318(2, 2, 23) = 0.01
        array_Tabella318(2, 2, 0) = 0.01
        array_Tabella318(2, 2, 1) = 0.01
        array_Tabella318(2, 2, 2) = 0
        array_Tabella318(2, 2, 3) = 0
        array_Tabella318(2, 2, 4) = 0

        'legno-----------------------------------------------------------------

        ''n1:nord
        ''n7:chiaro ombreggiato
        ''h in ore
        array_Tabella318(3, 0, 5) = 0.1
        ' Row (3, 0) is shifted towards the afternoon. It stays at 0.10 for hours 5 and 6 and
        ' peaks at 0.51 at both hours 13 and 14. Its minimum is 0.10 rather than the near-zero
        ' values of the morning rows.
        array_Tabella318(3, 0, 6) = 0.1
        array_Tabella318(3, 0, 7) = 0.13
        array_Tabella318(3, 0, 8) = 0.2
        array_Tabella318(3, 0, 9) = 0.28
        array_Tabella318(3, 0, 10) = 0.35
        array_Tabella318(3, 0, 11) = 0.42
        array_Tabella318(3, 0, 12) = 0.48
        array_Tabella318(3, 0, 13) = 0.51
        array_Tabella318(3, 0, 14) = 0.51
        array_Tabella318(3, 0, 15) = 0.48
        array_Tabella318(3, 0, 16) = 0.42
        array_Tabella318(3, 0, 17) = 0.37
        array_Tabella318(3, 0, 18) = 0.33
        array_Tabella318(3, 0, 19) = 0.29
        array_Tabella318(3, 0, 20) = 0.26
        array_Tabella318(3, 0, 21) = 0.23
        array_Tabella318(3, 0, 22) = 0.21
        array_Tabella318(3, 0, 23) = 0.19
        array_Tabella318(3, 0, 0) = 0.17
        array_Tabella318(3, 0, 1) = 0.15
        array_Tabella318(3, 0, 2) = 0.14
        array_Tabella318(3, 0, 3) = 0.13
        array_Tabella318(3, 0, 4) = 0.12

        ''n2:nord-est, nord-ovest
        ''n8:med/scuro non ombreggiato
        ''h in ore
        array_Tabella318(3, 1, 5) = 0.07
        ' Row (3, 1) dips from 0.07 at hour 5 to 0.06 at hour 6 before rising. It peaks at 0.58 at
        ' hour 13, one hour before row (3, 0) leaves its own plateau.
        array_Tabella318(3, 1, 6) = 0.06
        array_Tabella318(3, 1, 7) = 0.12
        array_Tabella318(3, 1, 8) = 0.2
        array_Tabella318(3, 1, 9) = 0.3
        array_Tabella318(3, 1, 10) = 0.39
        array_Tabella318(3, 1, 11) = 0.48
        array_Tabella318(3, 1, 12) = 0.54
        array_Tabella318(3, 1, 13) = 0.58
        array_Tabella318(3, 1, 14) = 0.57
        array_Tabella318(3, 1, 15) = 0.53
        array_Tabella318(3, 1, 16) = 0.45
        array_Tabella318(3, 1, 17) = 0.37
        array_Tabella318(3, 1, 18) = 0.31
        array_Tabella318(3, 1, 19) = 0.27
        array_Tabella318(3, 1, 20) = 0.23
        array_Tabella318(3, 1, 21) = 0.2
        array_Tabella318(3, 1, 22) = 0.18
        array_Tabella318(3, 1, 23) = 0.16
        array_Tabella318(3, 1, 0) = 0.14
        array_Tabella318(3, 1, 1) = 0.12
        array_Tabella318(3, 1, 2) = 0.11
        array_Tabella318(3, 1, 3) = 0.1
        array_Tabella318(3, 1, 4) = 0.08

        ''n3:est, ovest
        ''n7:chiaro ombreggiato
        ''h in ore
        array_Tabella318(3, 2, 5) = 0
        ' Row (3, 2) is 0 at hours 5 and 6 and climbs to 0.82 at hour 12, the highest value so
        ' far. It returns to 0 at hours 3 and 4.
        array_Tabella318(3, 2, 6) = 0
        array_Tabella318(3, 2, 7) = 0.12
        array_Tabella318(3, 2, 8) = 0.29
        array_Tabella318(3, 2, 9) = 0.48
        array_Tabella318(3, 2, 10) = 0.64
        array_Tabella318(3, 2, 11) = 0.75
        array_Tabella318(3, 2, 12) = 0.82
        array_Tabella318(3, 2, 13) = 0.81
        array_Tabella318(3, 2, 14) = 0.75
        array_Tabella318(3, 2, 15) = 0.61
        array_Tabella318(3, 2, 16) = 0.42
        array_Tabella318(3, 2, 17) = 0.28
        array_Tabella318(3, 2, 18) = 0.19
        array_Tabella318(3, 2, 19) = 0.13
        array_Tabella318(3, 2, 20) = 0.09
        array_Tabella318(3, 2, 21) = 0.06
        array_Tabella318(3, 2, 22) = 0.04
        array_Tabella318(3, 2, 23) = 0.03
        array_Tabella318(3, 2, 0) = 0.02
        array_Tabella318(3, 2, 1) = 0.01
        array_Tabella318(3, 2, 2) = 0.01
        array_Tabella318(3, 2, 3) = 0
        array_Tabella318(3, 2, 4) = 0

        'vetrocemento---------------------------------------------------------

        ''n4:sud-est, sud-ovest
        ''n7:chiaro ombreggiato
        ''h in ore
        array_Tabella318(4, 0, 5) = 0.11
        ' Row (4, 0) stays flat at 0.10 from hour 6 to hour 9 and peaks late, at 0.47 at hour 15.
        ' Its lowest value is therefore 0.10 in mid-morning rather than at night.
        array_Tabella318(4, 0, 6) = 0.1
        array_Tabella318(4, 0, 7) = 0.1
        array_Tabella318(4, 0, 8) = 0.1
        array_Tabella318(4, 0, 9) = 0.1
        array_Tabella318(4, 0, 10) = 0.14
        array_Tabella318(4, 0, 11) = 0.21
        array_Tabella318(4, 0, 12) = 0.29
        array_Tabella318(4, 0, 13) = 0.36
        array_Tabella318(4, 0, 14) = 0.43
        array_Tabella318(4, 0, 15) = 0.47
        array_Tabella318(4, 0, 16) = 0.46
        array_Tabella318(4, 0, 17) = 0.4
        array_Tabella318(4, 0, 18) = 0.34
        array_Tabella318(4, 0, 19) = 0.3
        array_Tabella318(4, 0, 20) = 0.27
        array_Tabella318(4, 0, 21) = 0.24
        array_Tabella318(4, 0, 22) = 0.22
        array_Tabella318(4, 0, 23) = 0.2
        array_Tabella318(4, 0, 0) = 0.18
        array_Tabella318(4, 0, 1) = 0.16
        array_Tabella318(4, 0, 2) = 0.14
        array_Tabella318(4, 0, 3) = 0.13
        array_Tabella318(4, 0, 4) = 0.12

        ''n5:sud
        ''n8:chiaro ombreggiato
        ''h in ore
        array_Tabella318(4, 1, 5) = 0.09
        ' Row (4, 1) has its minimum of 0.08 at hour 7 and its maximum of 0.53 at hour 15. The
        ' night values, such as 0.15 at hour 0, stay above the morning ones.
        array_Tabella318(4, 1, 6) = 0.09
        array_Tabella318(4, 1, 7) = 0.08
        array_Tabella318(4, 1, 8) = 0.09
        array_Tabella318(4, 1, 9) = 0.09
        array_Tabella318(4, 1, 10) = 0.14
        array_Tabella318(4, 1, 11) = 0.22
        array_Tabella318(4, 1, 12) = 0.31
        array_Tabella318(4, 1, 13) = 0.42
        array_Tabella318(4, 1, 14) = 0.5
        array_Tabella318(4, 1, 15) = 0.53
        array_Tabella318(4, 1, 16) = 0.51
        array_Tabella318(4, 1, 17) = 0.44
        array_Tabella318(4, 1, 18) = 0.35
        array_Tabella318(4, 1, 19) = 0.29
        array_Tabella318(4, 1, 20) = 0.26
        array_Tabella318(4, 1, 21) = 0.22
        array_Tabella318(4, 1, 22) = 0.19
        array_Tabella318(4, 1, 23) = 0.17
        array_Tabella318(4, 1, 0) = 0.15
        array_Tabella318(4, 1, 1) = 0.13
        array_Tabella318(4, 1, 2) = 0.12
        array_Tabella318(4, 1, 3) = 0.11
        array_Tabella318(4, 1, 4) = 0.09

        ''n6:discontinuo, orizzontale
        ''n7:chiaro ombreggiato
        ''h in ore
        array_Tabella318(4, 2, 5) = 0.02
        ' Row (4, 2) rises from 0.02 at hour 5 to a double peak of 0.78 at hours 14 and 15, with
        ' the sharpest step between hours 10 and 11 (0.12 to 0.34).
        array_Tabella318(4, 2, 6) = 0.03
        array_Tabella318(4, 2, 7) = 0.05
        array_Tabella318(4, 2, 8) = 0.06
        array_Tabella318(4, 2, 9) = 0.08
        array_Tabella318(4, 2, 10) = 0.12
        array_Tabella318(4, 2, 11) = 0.34
        array_Tabella318(4, 2, 12) = 0.53
        array_Tabella318(4, 2, 13) = 0.68
        array_Tabella318(4, 2, 14) = 0.78
        array_Tabella318(4, 2, 15) = 0.78
        array_Tabella318(4, 2, 16) = 0.68
        array_Tabella318(4, 2, 17) = 0.46
        array_Tabella318(4, 2, 18) = 0.29
        array_Tabella318(4, 2, 19) = 0.2
        array_Tabella318(4, 2, 20) = 0.14
        array_Tabella318(4, 2, 21) = 0.09
        array_Tabella318(4, 2, 22) = 0.07
        array_Tabella318(4, 2, 23) = 0.05
        array_Tabella318(4, 2, 0) = 0.03
        array_Tabella318(4, 2, 1) = 0.02
        array_Tabella318(4, 2, 2) = 0.02
        array_Tabella318(4, 2, 3) = 0.01
        array_Tabella318(4, 2, 4) = 0.01

        'mattoni medio o scuro-----------------------------------------------

        ''n4:sud-est, sud-ovest
        ''n7:med/scuro non ombreggiato
        ''h in ore
        array_Tabella318(5, 0, 5) = 0.12
        ' Block 5 repeats the heading used for block 1, but its values differ throughout. Row (5,
        ' 0) holds 0.10 from hour 8 to hour 11 and peaks at 0.44 at hour 17.
        array_Tabella318(5, 0, 6) = 0.11
        array_Tabella318(5, 0, 7) = 0.11
        array_Tabella318(5, 0, 8) = 0.1
        array_Tabella318(5, 0, 9) = 0.1
        array_Tabella318(5, 0, 10) = 0.1
        array_Tabella318(5, 0, 11) = 0.1
        array_Tabella318(5, 0, 12) = 0.13
        array_Tabella318(5, 0, 13) = 0.19
        array_Tabella318(5, 0, 14) = 0.27
        array_Tabella318(5, 0, 15) = 0.36
        array_Tabella318(5, 0, 16) = 0.42
        array_Tabella318(5, 0, 17) = 0.44
        array_Tabella318(5, 0, 18) = 0.38
        array_Tabella318(5, 0, 19) = 0.33
        array_Tabella318(5, 0, 20) = 0.29
        array_Tabella318(5, 0, 21) = 0.26
        array_Tabella318(5, 0, 22) = 0.23
        array_Tabella318(5, 0, 23) = 0.21
        array_Tabella318(5, 0, 0) = 0.18
        array_Tabella318(5, 0, 1) = 0.16
        array_Tabella318(5, 0, 2) = 0.15
        array_Tabella318(5, 0, 3) = 0.13
        array_Tabella318(5, 0, 4) = 0.12

        ''n5:sud
        ''n9:med/scuro ombreggiato
        ''h in ore
        array_Tabella318(5, 1, 5) = 0.09
        ' Row (5, 1) is constant at 0.09 for hours 5 through 10 and again at hour 4. It rises to
        ' 0.51 at hour 17, six hours later than the 0.51 peak of row (2, 1).
        array_Tabella318(5, 1, 6) = 0.09
        array_Tabella318(5, 1, 7) = 0.09
        array_Tabella318(5, 1, 8) = 0.09
        array_Tabella318(5, 1, 9) = 0.09
        array_Tabella318(5, 1, 10) = 0.09
        array_Tabella318(5, 1, 11) = 0.1
        array_Tabella318(5, 1, 12) = 0.12
        array_Tabella318(5, 1, 13) = 0.19
        array_Tabella318(5, 1, 14) = 0.3
        array_Tabella318(5, 1, 15) = 0.4
        array_Tabella318(5, 1, 16) = 0.48
        array_Tabella318(5, 1, 17) = 0.51
        array_Tabella318(5, 1, 18) = 0.42
        array_Tabella318(5, 1, 19) = 0.35
        array_Tabella318(5, 1, 20) = 0.3
        array_Tabella318(5, 1, 21) = 0.25
        array_Tabella318(5, 1, 22) = 0.22
        array_Tabella318(5, 1, 23) = 0.19
        array_Tabella318(5, 1, 0) = 0.16
        array_Tabella318(5, 1, 1) = 0.14
        array_Tabella318(5, 1, 2) = 0.13
        array_Tabella318(5, 1, 3) = 0.11
        array_Tabella318(5, 1, 4) = 0.09

        ''n6:discontinuo, orizzontale
        ''n9:med/scuro ombreggiato
        ''h in ore
        array_Tabella318(5, 2, 5) = 0.02
        ' Row (5, 2) has a late peak of 0.76 at hour 16 with 0.75 at hour 17. Between hours 12 and
        ' 16 it rises from 0.14 to 0.76.
        array_Tabella318(5, 2, 6) = 0.03
        array_Tabella318(5, 2, 7) = 0.05
        array_Tabella318(5, 2, 8) = 0.06
        array_Tabella318(5, 2, 9) = 0.07
        array_Tabella318(5, 2, 10) = 0.07
        array_Tabella318(5, 2, 11) = 0.08
        array_Tabella318(5, 2, 12) = 0.14
        array_Tabella318(5, 2, 13) = 0.29
        array_Tabella318(5, 2, 14) = 0.49
        array_Tabella318(5, 2, 15) = 0.67
        array_Tabella318(5, 2, 16) = 0.76
        array_Tabella318(5, 2, 17) = 0.75
        array_Tabella318(5, 2, 18) = 0.53
        array_Tabella318(5, 2, 19) = 0.33
        array_Tabella318(5, 2, 20) = 0.22
        array_Tabella318(5, 2, 21) = 0.15
        array_Tabella318(5, 2, 22) = 0.11
        array_Tabella318(5, 2, 23) = 0.08
        array_Tabella318(5, 2, 0) = 0.05
        array_Tabella318(5, 2, 1) = 0.04
        array_Tabella318(5, 2, 2) = 0.03
        array_Tabella318(5, 2, 3) = 0.02
        array_Tabella318(5, 2, 4) = 0.01

        'legno-----------------------------------------------------------------

        ''n4:sud-est, sud-ovest
        ''n8:med/scuro non ombreggiato
        ''h in ore
        array_Tabella318(6, 0, 5) = 0.1
        ' Row (6, 0) is exactly 0.10 for the eight hours from 5 to 12, and again at hour 4. It
        ' peaks at 0.39 at hour 17, the lowest peak in the table.
        array_Tabella318(6, 0, 6) = 0.1
        array_Tabella318(6, 0, 7) = 0.1
        array_Tabella318(6, 0, 8) = 0.1
        array_Tabella318(6, 0, 9) = 0.1
        array_Tabella318(6, 0, 10) = 0.1
        array_Tabella318(6, 0, 11) = 0.1
        array_Tabella318(6, 0, 12) = 0.1
        array_Tabella318(6, 0, 13) = 0.12
        array_Tabella318(6, 0, 14) = 0.17
        array_Tabella318(6, 0, 15) = 0.25
        array_Tabella318(6, 0, 16) = 0.34
        array_Tabella318(6, 0, 17) = 0.39
        array_Tabella318(6, 0, 18) = 0.34
        array_Tabella318(6, 0, 19) = 0.29
        array_Tabella318(6, 0, 20) = 0.26
        array_Tabella318(6, 0, 21) = 0.23
        array_Tabella318(6, 0, 22) = 0.2
        array_Tabella318(6, 0, 23) = 0.18
        array_Tabella318(6, 0, 0) = 0.16
        array_Tabella318(6, 0, 1) = 0.14
        array_Tabella318(6, 0, 2) = 0.13
        array_Tabella318(6, 0, 3) = 0.12
        ' Hour 4 of row (6, 0) equals its daytime floor of 0.10, so this row's minimum appears at
        ' both ends of the written day.
        array_Tabella318(6, 0, 4) = 0.1

        ''n5:sud
        ''n9:med/scuro ombreggiato
        ''h in ore
        array_Tabella318(6, 1, 5) = 0.08
        ' Row (6, 1) starts at 0.08 at hour 5, holds 0.09 from hour 6 to hour 12, and reaches 0.46
        ' at hour 17 before falling back to 0.08 at hour 4.
        array_Tabella318(6, 1, 6) = 0.09
        array_Tabella318(6, 1, 7) = 0.09
        array_Tabella318(6, 1, 8) = 0.09
        array_Tabella318(6, 1, 9) = 0.09
        array_Tabella318(6, 1, 10) = 0.09
        array_Tabella318(6, 1, 11) = 0.09
        array_Tabella318(6, 1, 12) = 0.09
        array_Tabella318(6, 1, 13) = 0.11
        array_Tabella318(6, 1, 14) = 0.19
        array_Tabella318(6, 1, 15) = 0.29
        array_Tabella318(6, 1, 16) = 0.4
        array_Tabella318(6, 1, 17) = 0.46
        array_Tabella318(6, 1, 18) = 0.4
        array_Tabella318(6, 1, 19) = 0.32
        array_Tabella318(6, 1, 20) = 0.26
        array_Tabella318(6, 1, 21) = 0.22
        array_Tabella318(6, 1, 22) = 0.19
        array_Tabella318(6, 1, 23) = 0.16
        array_Tabella318(6, 1, 0) = 0.14
        array_Tabella318(6, 1, 1) = 0.13
        array_Tabella318(6, 1, 2) = 0.11
        array_Tabella318(6, 1, 3) = 0.1
        array_Tabella318(6, 1, 4) = 0.08

        ''n6:discontinuo, orizzontale
        ''n9:med/scuro ombreggiato
        ''h in ore
        array_Tabella318(6, 2, 5) = 0.02
        ' Row (6, 2) peaks at 0.73 at hour 17. Its steepest rise is from 0.13 at hour 13 to 0.48
        ' at hour 15, and its steepest fall is from 0.73 to 0.49 between hours 17 and 18.
        array_Tabella318(6, 2, 6) = 0.04
        array_Tabella318(6, 2, 7) = 0.05
        array_Tabella318(6, 2, 8) = 0.07
        array_Tabella318(6, 2, 9) = 0.08
        array_Tabella318(6, 2, 10) = 0.09
        array_Tabella318(6, 2, 11) = 0.1
        array_Tabella318(6, 2, 12) = 0.1
        array_Tabella318(6, 2, 13) = 0.13
        array_Tabella318(6, 2, 14) = 0.27
        array_Tabella318(6, 2, 15) = 0.48
        array_Tabella318(6, 2, 16) = 0.65
        array_Tabella318(6, 2, 17) = 0.73
        array_Tabella318(6, 2, 18) = 0.49
        array_Tabella318(6, 2, 19) = 0.31
        array_Tabella318(6, 2, 20) = 0.21
        array_Tabella318(6, 2, 21) = 0.16
        array_Tabella318(6, 2, 22) = 0.1
        array_Tabella318(6, 2, 23) = 0.07
        array_Tabella318(6, 2, 0) = 0.05
        array_Tabella318(6, 2, 1) = 0.04
        array_Tabella318(6, 2, 2) = 0.03
        array_Tabella318(6, 2, 3) = 0.02
        array_Tabella318(6, 2, 4) = 0.01

        'vetrocemento---------------------------------------------------------

        ''n4:sud-est, sud-ovest
        ''n7:chiaro ombreggiato
        ''h in ore
        array_Tabella318(7, 0, 5) = 0.16
        ' Block 7 holds the largest afternoon values. Row (7, 0) rises steadily from 0.16 at hour
        ' 5 to 0.74 at hour 16, an increase of 0.58 across eleven hours.
        array_Tabella318(7, 0, 6) = 0.23
        array_Tabella318(7, 0, 7) = 0.33
        array_Tabella318(7, 0, 8) = 0.41
        array_Tabella318(7, 0, 9) = 0.47
        array_Tabella318(7, 0, 10) = 0.52
        array_Tabella318(7, 0, 11) = 0.57
        array_Tabella318(7, 0, 12) = 0.61
        array_Tabella318(7, 0, 13) = 0.66
        array_Tabella318(7, 0, 14) = 0.69
        array_Tabella318(7, 0, 15) = 0.72
        array_Tabella318(7, 0, 16) = 0.74
        ' After its peak, row (7, 0) drops by 0.15 in one hour (0.74 at hour 16 to 0.59 at hour
        ' 17), the largest single-hour fall in that row.
        array_Tabella318(7, 0, 17) = 0.59
        array_Tabella318(7, 0, 18) = 0.52
        array_Tabella318(7, 0, 19) = 0.46
        array_Tabella318(7, 0, 20) = 0.42
        array_Tabella318(7, 0, 21) = 0.37
        array_Tabella318(7, 0, 22) = 0.34
        array_Tabella318(7, 0, 23) = 0.31
        array_Tabella318(7, 0, 0) = 0.27
        array_Tabella318(7, 0, 1) = 0.25
        array_Tabella318(7, 0, 2) = 0.23
        array_Tabella318(7, 0, 3) = 0.21
        array_Tabella318(7, 0, 4) = 0.17

        ''n5:sud
        ''n7:chiaro ombreggiato
        ''h in ore
        array_Tabella318(7, 1, 5) = 0.11
        ' Row (7, 1) goes from 0.11 at hour 5 to 0.33 at hour 6. It peaks at 0.80 at hour 16 and
        ' falls to 0.60 at hour 17, mirroring the step seen in row (7, 0).
        array_Tabella318(7, 1, 6) = 0.33
        array_Tabella318(7, 1, 7) = 0.44
        array_Tabella318(7, 1, 8) = 0.51
        array_Tabella318(7, 1, 9) = 0.57
        array_Tabella318(7, 1, 10) = 0.62
        array_Tabella318(7, 1, 11) = 0.66
        array_Tabella318(7, 1, 12) = 0.7
        array_Tabella318(7, 1, 13) = 0.74
        array_Tabella318(7, 1, 14) = 0.76
        array_Tabella318(7, 1, 15) = 0.79
        array_Tabella318(7, 1, 16) = 0.8
        array_Tabella318(7, 1, 17) = 0.6
        array_Tabella318(7, 1, 18) = 0.51
        array_Tabella318(7, 1, 19) = 0.44
        array_Tabella318(7, 1, 20) = 0.37
        array_Tabella318(7, 1, 21) = 0.32
        array_Tabella318(7, 1, 22) = 0.29
        array_Tabella318(7, 1, 23) = 0.27
        array_Tabella318(7, 1, 0) = 0.23
        array_Tabella318(7, 1, 1) = 0.21
        array_Tabella318(7, 1, 2) = 0.18
        array_Tabella318(7, 1, 3) = 0.16
        array_Tabella318(7, 1, 4) = 0.13

        ''n6:discontinuo, orizzontale
        ''n7:chiaro ombreggiato
        ''h in ore
        array_Tabella318(7, 2, 5) = 0
        ' Row (7, 2) contains the table's largest value, 0.98, at hours 15 and 16, and begins at
        ' exactly 0 at hour 5. Across the whole array the values therefore range from 0 to 0.98.
        array_Tabella318(7, 2, 6) = 0.48
        array_Tabella318(7, 2, 7) = 0.66
        array_Tabella318(7, 2, 8) = 0.76
        array_Tabella318(7, 2, 9) = 0.82
        array_Tabella318(7, 2, 10) = 0.87
        array_Tabella318(7, 2, 11) = 0.71
        array_Tabella318(7, 2, 12) = 0.73
        ' In row (7, 2) the values at hours 11 and 12 (0.71 and 0.73) sit below hour 10 (0.87)
        ' before jumping to 0.95 at hour 13. The row is not monotonic on the way up to its peak.
        array_Tabella318(7, 2, 13) = 0.95
        array_Tabella318(7, 2, 14) = 0.97
        array_Tabella318(7, 2, 15) = 0.98
        array_Tabella318(7, 2, 16) = 0.98
        array_Tabella318(7, 2, 17) = 0.52
        array_Tabella318(7, 2, 18) = 0.34
        array_Tabella318(7, 2, 19) = 0.24
        array_Tabella318(7, 2, 20) = 0.16
        array_Tabella318(7, 2, 21) = 0.11
        array_Tabella318(7, 2, 22) = 0.07
        array_Tabella318(7, 2, 23) = 0.05
        array_Tabella318(7, 2, 0) = 0.04
        array_Tabella318(7, 2, 1) = 0.02
        array_Tabella318(7, 2, 2) = 0.02
        array_Tabella318(7, 2, 3) = 0.01
        array_Tabella318(7, 2, 4) = 0.01

    End Sub

End Class
