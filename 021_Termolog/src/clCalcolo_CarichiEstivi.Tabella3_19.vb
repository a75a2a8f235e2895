' Fills a class-level three-dimensional lookup array with the coefficients of table 3.19, one
' fixed value per element, so other code in the partial class can read them by index afterwards.
' The single method writes 8 × 3 × 16 = 384 entries: first index 0 to 7, second 0 to 2, third 5 to
' 20. Nothing is computed; each value is a literal between 0.02 and 0.99. The array must already
' be allocated with large enough bounds before the method runs, because an error on any write is
' suppressed rather than reported.
Option Strict Off
Option Explicit On


Partial Public Class clCalcolo_CarichiEstivi


    ''' <summary>
    ''' Writes the table in a fixed order: first index outermost, then second, then third from 5 up
    ''' to 20. Elements with third index 0 to 4, or above 20, are never assigned here and keep
    ''' whatever they held before the call, so a caller reading those positions gets that earlier
    ''' value rather than a table figure. Calling the method again rewrites the same 384 literals
    ''' and leaves the contents unchanged.
    ''' </summary>
    Private Sub CaricaDati_Tabella_3_19()

        ' With this handler in force, a write that fails is skipped and the next assignment runs,
        ' for example when the array is Nothing or an index is above its upper bound. The method
        ' then returns normally with part or all of the table unfilled, so bounds of at least (7,
        ' 2, 20) are a precondition. Option Strict Off lets each Double literal convert implicitly
        ' to the array's element type.
        On Error Resume Next


        'Tabella 3.19
        array_Tabella319(0, 0, 5) = 0.53
        array_Tabella319(0, 0, 6) = 0.64
        array_Tabella319(0, 0, 7) = 0.59
        array_Tabella319(0, 0, 8) = 0.47
        array_Tabella319(0, 0, 9) = 0.31
        array_Tabella319(0, 0, 10) = 0.25
        array_Tabella319(0, 0, 11) = 0.24
        array_Tabella319(0, 0, 12) = 0.22
        array_Tabella319(0, 0, 13) = 0.18
        array_Tabella319(0, 0, 14) = 0.17
        array_Tabella319(0, 0, 15) = 0.16
        array_Tabella319(0, 0, 16) = 0.14
        array_Tabella319(0, 0, 17) = 0.12
        array_Tabella319(0, 0, 18) = 0.09
        array_Tabella319(0, 0, 19) = 0.08
        array_Tabella319(0, 0, 20) = 0.07

        ' Second index 1 of the same group follows nearly the same curve: a peak of 0.65 at 6,
        ' ending at 0.06, and usually within 0.02 of the row above.
        array_Tabella319(0, 1, 5) = 0.53
        array_Tabella319(0, 1, 6) = 0.65
        array_Tabella319(0, 1, 7) = 0.61
        array_Tabella319(0, 1, 8) = 0.5
        array_Tabella319(0, 1, 9) = 0.33
        array_Tabella319(0, 1, 10) = 0.27
        array_Tabella319(0, 1, 11) = 0.22
        array_Tabella319(0, 1, 12) = 0.21
        array_Tabella319(0, 1, 13) = 0.17
        array_Tabella319(0, 1, 14) = 0.16
        array_Tabella319(0, 1, 15) = 0.15
        array_Tabella319(0, 1, 16) = 0.13
        array_Tabella319(0, 1, 17) = 0.11
        array_Tabella319(0, 1, 18) = 0.08
        array_Tabella319(0, 1, 19) = 0.07
        array_Tabella319(0, 1, 20) = 0.06

        ' In every group, second index 2 gives a sharper curve. In this group the peak rises to
        ' 0.77 and the tail drops to 0.02, against 0.64 and 0.07 for second index 0.
        array_Tabella319(0, 2, 5) = 0.56
        array_Tabella319(0, 2, 6) = 0.77
        array_Tabella319(0, 2, 7) = 0.73
        array_Tabella319(0, 2, 8) = 0.58
        array_Tabella319(0, 2, 9) = 0.36
        array_Tabella319(0, 2, 10) = 0.24
        array_Tabella319(0, 2, 11) = 0.19
        array_Tabella319(0, 2, 12) = 0.17
        array_Tabella319(0, 2, 13) = 0.15
        array_Tabella319(0, 2, 14) = 0.13
        array_Tabella319(0, 2, 15) = 0.12
        array_Tabella319(0, 2, 16) = 0.11
        array_Tabella319(0, 2, 17) = 0.07
        array_Tabella319(0, 2, 18) = 0.04
        array_Tabella319(0, 2, 19) = 0.02
        array_Tabella319(0, 2, 20) = 0.02

        ' First index 1: the peak moves one step later than in group 0, to third index 7 (0.68),
        ' and the values decline to 0.08 at 20.
        array_Tabella319(1, 0, 5) = 0.47
        array_Tabella319(1, 0, 6) = 0.63
        array_Tabella319(1, 0, 7) = 0.68
        array_Tabella319(1, 0, 8) = 0.64
        array_Tabella319(1, 0, 9) = 0.54
        array_Tabella319(1, 0, 10) = 0.38
        array_Tabella319(1, 0, 11) = 0.27
        array_Tabella319(1, 0, 12) = 0.25
        array_Tabella319(1, 0, 13) = 0.2
        array_Tabella319(1, 0, 14) = 0.18
        array_Tabella319(1, 0, 15) = 0.17
        array_Tabella319(1, 0, 16) = 0.15
        array_Tabella319(1, 0, 17) = 0.12
        array_Tabella319(1, 0, 18) = 0.1
        array_Tabella319(1, 0, 19) = 0.09
        array_Tabella319(1, 0, 20) = 0.08

        ' Here the maximum is 0.7 at index 7, with 0.67 just after it at 8.
        array_Tabella319(1, 1, 5) = 0.46
        array_Tabella319(1, 1, 6) = 0.63
        array_Tabella319(1, 1, 7) = 0.7
        array_Tabella319(1, 1, 8) = 0.67
        array_Tabella319(1, 1, 9) = 0.56
        array_Tabella319(1, 1, 10) = 0.38
        array_Tabella319(1, 1, 11) = 0.27
        array_Tabella319(1, 1, 12) = 0.24
        array_Tabella319(1, 1, 13) = 0.2
        array_Tabella319(1, 1, 14) = 0.18
        array_Tabella319(1, 1, 15) = 0.16
        array_Tabella319(1, 1, 16) = 0.14
        array_Tabella319(1, 1, 17) = 0.12
        array_Tabella319(1, 1, 18) = 0.09
        array_Tabella319(1, 1, 19) = 0.08
        array_Tabella319(1, 1, 20) = 0.07

        ' Peak of 0.8 at 7, then 0.79 at 8. As in group 0, the last two entries are both 0.02.
        array_Tabella319(1, 2, 5) = 0.47
        array_Tabella319(1, 2, 6) = 0.71
        array_Tabella319(1, 2, 7) = 0.8
        array_Tabella319(1, 2, 8) = 0.79
        array_Tabella319(1, 2, 9) = 0.64
        array_Tabella319(1, 2, 10) = 0.42
        array_Tabella319(1, 2, 11) = 0.25
        array_Tabella319(1, 2, 12) = 0.19
        array_Tabella319(1, 2, 13) = 0.16
        array_Tabella319(1, 2, 14) = 0.14
        array_Tabella319(1, 2, 15) = 0.11
        array_Tabella319(1, 2, 16) = 0.09
        array_Tabella319(1, 2, 17) = 0.07
        array_Tabella319(1, 2, 18) = 0.04
        array_Tabella319(1, 2, 19) = 0.02
        array_Tabella319(1, 2, 20) = 0.02

        ' First index 2: the curve starts low (0.14 at 5) and peaks at third index 9 with 0.7, so
        ' a lookup at index 5 returns a much smaller factor than in groups 0 and 1.
        array_Tabella319(2, 0, 5) = 0.14
        array_Tabella319(2, 0, 6) = 0.37
        array_Tabella319(2, 0, 7) = 0.55
        array_Tabella319(2, 0, 8) = 0.66
        array_Tabella319(2, 0, 9) = 0.7
        array_Tabella319(2, 0, 10) = 0.68
        array_Tabella319(2, 0, 11) = 0.58
        array_Tabella319(2, 0, 12) = 0.46
        array_Tabella319(2, 0, 13) = 0.27
        array_Tabella319(2, 0, 14) = 0.24
        array_Tabella319(2, 0, 15) = 0.21
        array_Tabella319(2, 0, 16) = 0.19
        array_Tabella319(2, 0, 17) = 0.16
        array_Tabella319(2, 0, 18) = 0.14
        array_Tabella319(2, 0, 19) = 0.12
        array_Tabella319(2, 0, 20) = 0.11

        ' Close to the row above: a peak of 0.72 at 9, with 0.11 at 5 and 0.09 at 20.
        array_Tabella319(2, 1, 5) = 0.11
        array_Tabella319(2, 1, 6) = 0.35
        array_Tabella319(2, 1, 7) = 0.53
        array_Tabella319(2, 1, 8) = 0.66
        array_Tabella319(2, 1, 9) = 0.72
        array_Tabella319(2, 1, 10) = 0.69
        array_Tabella319(2, 1, 11) = 0.61
        array_Tabella319(2, 1, 12) = 0.47
        array_Tabella319(2, 1, 13) = 0.29
        array_Tabella319(2, 1, 14) = 0.24
        array_Tabella319(2, 1, 15) = 0.21
        array_Tabella319(2, 1, 16) = 0.18
        array_Tabella319(2, 1, 17) = 0.15
        array_Tabella319(2, 1, 18) = 0.12
        array_Tabella319(2, 1, 19) = 0.1
        array_Tabella319(2, 1, 20) = 0.09

        ' Starts at 0.02, the lowest index-5 value in the whole table, and rises to 0.84 at 9.
        array_Tabella319(2, 2, 5) = 0.02
        array_Tabella319(2, 2, 6) = 0.31
        array_Tabella319(2, 2, 7) = 0.57
        array_Tabella319(2, 2, 8) = 0.75
        array_Tabella319(2, 2, 9) = 0.84
        array_Tabella319(2, 2, 10) = 0.81
        array_Tabella319(2, 2, 11) = 0.69
        array_Tabella319(2, 2, 12) = 0.5
        array_Tabella319(2, 2, 13) = 0.3
        array_Tabella319(2, 2, 14) = 0.2
        array_Tabella319(2, 2, 15) = 0.17
        array_Tabella319(2, 2, 16) = 0.13
        array_Tabella319(2, 2, 17) = 0.09
        array_Tabella319(2, 2, 18) = 0.05
        array_Tabella319(2, 2, 19) = 0.04
        array_Tabella319(2, 2, 20) = 0.03

        ' First index 3: the peak lies around third index 11 to 12 (0.73, 0.74), and the value at
        ' 5 (0.19) is slightly higher than at 6 (0.18).
        array_Tabella319(3, 0, 5) = 0.19
        array_Tabella319(3, 0, 6) = 0.18
        array_Tabella319(3, 0, 7) = 0.34
        array_Tabella319(3, 0, 8) = 0.48
        array_Tabella319(3, 0, 9) = 0.6
        array_Tabella319(3, 0, 10) = 0.68
        array_Tabella319(3, 0, 11) = 0.73
        array_Tabella319(3, 0, 12) = 0.74
        array_Tabella319(3, 0, 13) = 0.64
        array_Tabella319(3, 0, 14) = 0.59
        array_Tabella319(3, 0, 15) = 0.42
        array_Tabella319(3, 0, 16) = 0.24
        array_Tabella319(3, 0, 17) = 0.22
        array_Tabella319(3, 0, 18) = 0.19
        array_Tabella319(3, 0, 19) = 0.17
        array_Tabella319(3, 0, 20) = 0.15

        ' Maximum of 0.76 at index 11, after which the row falls to 0.13 at 20.
        array_Tabella319(3, 1, 5) = 0.16
        array_Tabella319(3, 1, 6) = 0.14
        array_Tabella319(3, 1, 7) = 0.31
        array_Tabella319(3, 1, 8) = 0.46
        array_Tabella319(3, 1, 9) = 0.59
        array_Tabella319(3, 1, 10) = 0.69
        array_Tabella319(3, 1, 11) = 0.76
        array_Tabella319(3, 1, 12) = 0.7
        array_Tabella319(3, 1, 13) = 0.69
        array_Tabella319(3, 1, 14) = 0.59
        array_Tabella319(3, 1, 15) = 0.45
        array_Tabella319(3, 1, 16) = 0.26
        array_Tabella319(3, 1, 17) = 0.22
        array_Tabella319(3, 1, 18) = 0.18
        array_Tabella319(3, 1, 19) = 0.16
        array_Tabella319(3, 1, 20) = 0.13

        ' Peak of 0.88 at index 11, the highest of the three rows for this group.
        array_Tabella319(3, 2, 5) = 0.12
        array_Tabella319(3, 2, 6) = 0.23
        array_Tabella319(3, 2, 7) = 0.44
        array_Tabella319(3, 2, 8) = 0.64
        array_Tabella319(3, 2, 9) = 0.77
        array_Tabella319(3, 2, 10) = 0.86
        array_Tabella319(3, 2, 11) = 0.88
        array_Tabella319(3, 2, 12) = 0.82
        array_Tabella319(3, 2, 13) = 0.56
        array_Tabella319(3, 2, 14) = 0.5
        array_Tabella319(3, 2, 15) = 0.24
        array_Tabella319(3, 2, 16) = 0.16
        array_Tabella319(3, 2, 17) = 0.11
        array_Tabella319(3, 2, 18) = 0.08
        array_Tabella319(3, 2, 19) = 0.05
        array_Tabella319(3, 2, 20) = 0.04

        ' First index 4: the first five entries stay nearly flat (0.22 down to 0.2), then the
        ' values rise to 0.66 at index 14 and fall back to 0.16.
        array_Tabella319(4, 0, 5) = 0.22
        array_Tabella319(4, 0, 6) = 0.21
        array_Tabella319(4, 0, 7) = 0.2
        array_Tabella319(4, 0, 8) = 0.2
        array_Tabella319(4, 0, 9) = 0.2
        array_Tabella319(4, 0, 10) = 0.32
        array_Tabella319(4, 0, 11) = 0.47
        array_Tabella319(4, 0, 12) = 0.6
        array_Tabella319(4, 0, 13) = 0.63
        array_Tabella319(4, 0, 14) = 0.66
        array_Tabella319(4, 0, 15) = 0.61
        array_Tabella319(4, 0, 16) = 0.47
        array_Tabella319(4, 0, 17) = 0.23
        array_Tabella319(4, 0, 18) = 0.19
        array_Tabella319(4, 0, 19) = 0.18
        array_Tabella319(4, 0, 20) = 0.16

        ' Peak of 0.7 at 14; the flat opening dips to 0.17 at index 8.
        array_Tabella319(4, 1, 5) = 0.2
        array_Tabella319(4, 1, 6) = 0.19
        array_Tabella319(4, 1, 7) = 0.18
        array_Tabella319(4, 1, 8) = 0.17
        array_Tabella319(4, 1, 9) = 0.18
        array_Tabella319(4, 1, 10) = 0.31
        array_Tabella319(4, 1, 11) = 0.46
        array_Tabella319(4, 1, 12) = 0.6
        array_Tabella319(4, 1, 13) = 0.66
        array_Tabella319(4, 1, 14) = 0.7
        array_Tabella319(4, 1, 15) = 0.64
        array_Tabella319(4, 1, 16) = 0.5
        array_Tabella319(4, 1, 17) = 0.26
        array_Tabella319(4, 1, 18) = 0.2
        array_Tabella319(4, 1, 19) = 0.17
        array_Tabella319(4, 1, 20) = 0.15

        ' Flat at 0.08 to 0.1 through index 9, then up to 0.86 at 14 and back down to 0.08 at 20,
        ' so both ends of the row are equal.
        array_Tabella319(4, 2, 5) = 0.08
        array_Tabella319(4, 2, 6) = 0.08
        array_Tabella319(4, 2, 7) = 0.09
        array_Tabella319(4, 2, 8) = 0.09
        array_Tabella319(4, 2, 9) = 0.1
        array_Tabella319(4, 2, 10) = 0.24
        array_Tabella319(4, 2, 11) = 0.47
        array_Tabella319(4, 2, 12) = 0.67
        array_Tabella319(4, 2, 13) = 0.81
        array_Tabella319(4, 2, 14) = 0.86
        array_Tabella319(4, 2, 15) = 0.79
        array_Tabella319(4, 2, 16) = 0.6
        array_Tabella319(4, 2, 17) = 0.26
        array_Tabella319(4, 2, 18) = 0.17
        array_Tabella319(4, 2, 19) = 0.12
        array_Tabella319(4, 2, 20) = 0.08

        ' First index 5: the rise starts later still, at index 12, and the peak is 0.65 at 16.
        array_Tabella319(5, 0, 5) = 0.23
        array_Tabella319(5, 0, 6) = 0.23
        array_Tabella319(5, 0, 7) = 0.21
        array_Tabella319(5, 0, 8) = 0.21
        array_Tabella319(5, 0, 9) = 0.2
        array_Tabella319(5, 0, 10) = 0.19
        array_Tabella319(5, 0, 11) = 0.18
        array_Tabella319(5, 0, 12) = 0.25
        array_Tabella319(5, 0, 13) = 0.36
        array_Tabella319(5, 0, 14) = 0.52
        array_Tabella319(5, 0, 15) = 0.63
        array_Tabella319(5, 0, 16) = 0.65
        array_Tabella319(5, 0, 17) = 0.55
        array_Tabella319(5, 0, 18) = 0.22
        array_Tabella319(5, 0, 19) = 0.19
        array_Tabella319(5, 0, 20) = 0.17

        ' Peak of 0.68 at 16; the lowest early value is 0.15 at 11.
        array_Tabella319(5, 1, 5) = 0.22
        array_Tabella319(5, 1, 6) = 0.21
        array_Tabella319(5, 1, 7) = 0.19
        array_Tabella319(5, 1, 8) = 0.19
        array_Tabella319(5, 1, 9) = 0.17
        array_Tabella319(5, 1, 10) = 0.16
        array_Tabella319(5, 1, 11) = 0.15
        array_Tabella319(5, 1, 12) = 0.23
        array_Tabella319(5, 1, 13) = 0.36
        array_Tabella319(5, 1, 14) = 0.54
        array_Tabella319(5, 1, 15) = 0.66
        array_Tabella319(5, 1, 16) = 0.68
        array_Tabella319(5, 1, 17) = 0.6
        array_Tabella319(5, 1, 18) = 0.25
        array_Tabella319(5, 1, 19) = 0.2
        array_Tabella319(5, 1, 20) = 0.17

        ' Stays between 0.09 and 0.12 up to index 11, then peaks at 0.85 at 16.
        array_Tabella319(5, 2, 5) = 0.12
        array_Tabella319(5, 2, 6) = 0.1
        array_Tabella319(5, 2, 7) = 0.1
        array_Tabella319(5, 2, 8) = 0.1
        array_Tabella319(5, 2, 9) = 0.1
        array_Tabella319(5, 2, 10) = 0.1
        array_Tabella319(5, 2, 11) = 0.09
        array_Tabella319(5, 2, 12) = 0.19
        array_Tabella319(5, 2, 13) = 0.42
        array_Tabella319(5, 2, 14) = 0.65
        array_Tabella319(5, 2, 15) = 0.81
        array_Tabella319(5, 2, 16) = 0.85
        array_Tabella319(5, 2, 17) = 0.74
        array_Tabella319(5, 2, 18) = 0.3
        array_Tabella319(5, 2, 19) = 0.19
        array_Tabella319(5, 2, 20) = 0.13

        ' First index 6: values stay below 0.22 through index 13, and the peak, 0.61, falls at 16.
        array_Tabella319(6, 0, 5) = 0.21
        array_Tabella319(6, 0, 6) = 0.21
        array_Tabella319(6, 0, 7) = 0.2
        array_Tabella319(6, 0, 8) = 0.19
        array_Tabella319(6, 0, 9) = 0.18
        array_Tabella319(6, 0, 10) = 0.18
        array_Tabella319(6, 0, 11) = 0.17
        array_Tabella319(6, 0, 12) = 0.16
        array_Tabella319(6, 0, 13) = 0.16
        array_Tabella319(6, 0, 14) = 0.33
        array_Tabella319(6, 0, 15) = 0.49
        array_Tabella319(6, 0, 16) = 0.61
        array_Tabella319(6, 0, 17) = 0.6
        array_Tabella319(6, 0, 18) = 0.19
        array_Tabella319(6, 0, 19) = 0.17
        array_Tabella319(6, 0, 20) = 0.15

        ' Peaks at index 16 with 0.65 and drops to 0.23 at 17.
        array_Tabella319(6, 1, 5) = 0.19
        array_Tabella319(6, 1, 6) = 0.19
        array_Tabella319(6, 1, 7) = 0.18
        array_Tabella319(6, 1, 8) = 0.17
        array_Tabella319(6, 1, 9) = 0.17
        array_Tabella319(6, 1, 10) = 0.16
        array_Tabella319(6, 1, 11) = 0.16
        array_Tabella319(6, 1, 12) = 0.15
        array_Tabella319(6, 1, 13) = 0.16
        array_Tabella319(6, 1, 14) = 0.34
        array_Tabella319(6, 1, 15) = 0.52
        array_Tabella319(6, 1, 16) = 0.65
        array_Tabella319(6, 1, 17) = 0.23
        array_Tabella319(6, 1, 18) = 0.18
        array_Tabella319(6, 1, 19) = 0.15
        array_Tabella319(6, 1, 20) = 0.12

        ' Near-constant at 0.1 to 0.12 through index 12, a peak of 0.8 at 16, and still 0.79 at 17
        ' before falling to 0.28 at 18.
        array_Tabella319(6, 2, 5) = 0.12
        array_Tabella319(6, 2, 6) = 0.11
        array_Tabella319(6, 2, 7) = 0.11
        array_Tabella319(6, 2, 8) = 0.11
        array_Tabella319(6, 2, 9) = 0.11
        array_Tabella319(6, 2, 10) = 0.11
        array_Tabella319(6, 2, 11) = 0.11
        array_Tabella319(6, 2, 12) = 0.1
        array_Tabella319(6, 2, 13) = 0.17
        array_Tabella319(6, 2, 14) = 0.39
        array_Tabella319(6, 2, 15) = 0.63
        array_Tabella319(6, 2, 16) = 0.8
        array_Tabella319(6, 2, 17) = 0.79
        array_Tabella319(6, 2, 18) = 0.28
        array_Tabella319(6, 2, 19) = 0.18
        array_Tabella319(6, 2, 20) = 0.12

        ' First index 7 behaves differently from the other groups. After climbing from 0.23 at 5,
        ' the values stay at 0.79 or above from index 8 to 17, then drop to 0.39 at 18.
        array_Tabella319(7, 0, 5) = 0.23
        array_Tabella319(7, 0, 6) = 0.58
        array_Tabella319(7, 0, 7) = 0.75
        array_Tabella319(7, 0, 8) = 0.79
        array_Tabella319(7, 0, 9) = 0.8
        array_Tabella319(7, 0, 10) = 0.8
        array_Tabella319(7, 0, 11) = 0.81
        array_Tabella319(7, 0, 12) = 0.82
        array_Tabella319(7, 0, 13) = 0.83
        array_Tabella319(7, 0, 14) = 0.84
        array_Tabella319(7, 0, 15) = 0.86
        array_Tabella319(7, 0, 16) = 0.87
        array_Tabella319(7, 0, 17) = 0.88
        array_Tabella319(7, 0, 18) = 0.39
        array_Tabella319(7, 0, 19) = 0.35
        array_Tabella319(7, 0, 20) = 0.31

        ' The same plateau, 0.78 to 0.9 between indices 8 and 17, then 0.4 at 18.
        array_Tabella319(7, 1, 5) = 0.25
        array_Tabella319(7, 1, 6) = 0.46
        array_Tabella319(7, 1, 7) = 0.73
        array_Tabella319(7, 1, 8) = 0.78
        array_Tabella319(7, 1, 9) = 0.82
        array_Tabella319(7, 1, 10) = 0.82
        array_Tabella319(7, 1, 11) = 0.83
        array_Tabella319(7, 1, 12) = 0.84
        array_Tabella319(7, 1, 13) = 0.85
        array_Tabella319(7, 1, 14) = 0.87
        array_Tabella319(7, 1, 15) = 0.88
        array_Tabella319(7, 1, 16) = 0.89
        array_Tabella319(7, 1, 17) = 0.9
        array_Tabella319(7, 1, 18) = 0.4
        array_Tabella319(7, 1, 19) = 0.34
        array_Tabella319(7, 1, 20) = 0.29

        ' The highest figures in the table: 0.93 or more from index 10 to 17, reaching 0.99 at 16
        ' and 17, before the drop to 0.35 at 18.
        array_Tabella319(7, 2, 5) = 0.07
        array_Tabella319(7, 2, 6) = 0.22
        array_Tabella319(7, 2, 7) = 0.69
        array_Tabella319(7, 2, 8) = 0.8
        array_Tabella319(7, 2, 9) = 0.86
        array_Tabella319(7, 2, 10) = 0.93
        array_Tabella319(7, 2, 11) = 0.94
        array_Tabella319(7, 2, 12) = 0.95
        array_Tabella319(7, 2, 13) = 0.97
        array_Tabella319(7, 2, 14) = 0.98
        array_Tabella319(7, 2, 15) = 0.98
        array_Tabella319(7, 2, 16) = 0.99
        array_Tabella319(7, 2, 17) = 0.99
        array_Tabella319(7, 2, 18) = 0.35
        array_Tabella319(7, 2, 19) = 0.23
        ' Last write of the method. For (7, 2, 20) to be stored, the array's upper bounds must
        ' reach 7, 2 and 20, the largest indices used anywhere here.
        array_Tabella319(7, 2, 20) = 0.16


    End Sub

End Class
