' Fills the class-level three-dimensional array array_Tabella317 with a fixed set of literal
' coefficients, all between 0 and 0.99, which other members of clCalcolo_CarichiEstivi then read
' by index. The first index runs 0 to 7, the second 0 to 2 and the third 0 to 23, giving 576
' assignments with no computation, file access or branching. Values are written group by group.
' Within each group, the third index starts at 5, climbs to 23 and wraps to 0 through 4. The
' single method must run before any code reads the array, since entries it has not yet written
' keep whatever the array held beforehand.
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports TERMOLOG.LIBSDB
Imports TERMOLOG.STRUTTURE
Imports TERMOLOG.PROTEZIONE

#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles


Partial Public Class clCalcolo_CarichiEstivi

    ''' <summary>
    ''' Takes no input and returns nothing. Its only effect is on array_Tabella317, so calling it
    ''' again rewrites the same 576 values and leaves the array as it was. Being Private, it can be
    ''' called only from code inside the class.
    ''' </summary>
    Private Sub CaricaDati_Tabella_3_17()
        ' With this in force, any assignment that throws is skipped silently and execution moves
        ' on to the next line. This would happen, for example, if the array has not been
        ' dimensioned or its bounds are smaller than (7, 2, 23). The method therefore never raises
        ' an error, and a partly filled table gives its caller no signal.
        On Error Resume Next
        ' Caricamento Dati dalla Tabella 3.17
        array_Tabella317(0, 0, 5) = 0.47
        array_Tabella317(0, 0, 6) = 0.58
        array_Tabella317(0, 0, 7) = 0.54
        array_Tabella317(0, 0, 8) = 0.42
        array_Tabella317(0, 0, 9) = 0.27
        array_Tabella317(0, 0, 10) = 0.21
        array_Tabella317(0, 0, 11) = 0.2
        array_Tabella317(0, 0, 12) = 0.19
        array_Tabella317(0, 0, 13) = 0.18
        array_Tabella317(0, 0, 14) = 0.17
        array_Tabella317(0, 0, 15) = 0.16
        array_Tabella317(0, 0, 16) = 0.14
        array_Tabella317(0, 0, 17) = 0.12
        array_Tabella317(0, 0, 18) = 0.09
        array_Tabella317(0, 0, 19) = 0.08
        array_Tabella317(0, 0, 20) = 0.07
        array_Tabella317(0, 0, 21) = 0.06
        array_Tabella317(0, 0, 22) = 0.06
        array_Tabella317(0, 0, 23) = 0.05
        ' Wrap-around point: position 0 follows 23 with the same value, 0.05, and positions 1 to 4
        ' continue the decline.
        array_Tabella317(0, 0, 0) = 0.05
        array_Tabella317(0, 0, 1) = 0.04
        array_Tabella317(0, 0, 2) = 0.04
        array_Tabella317(0, 0, 3) = 0.04
        array_Tabella317(0, 0, 4) = 0.03
        ' Same first index, second index 1. Compared with second index 0, the peak is slightly
        ' higher (0.60 at position 6 against 0.58) and the tail ends lower (0.02 at position 4
        ' against 0.03). A higher peak with a lower tail as the second index grows repeats in
        ' every group of the table.
        array_Tabella317(0, 1, 5) = 0.48
        array_Tabella317(0, 1, 6) = 0.6
        array_Tabella317(0, 1, 7) = 0.57
        array_Tabella317(0, 1, 8) = 0.46
        array_Tabella317(0, 1, 9) = 0.3
        array_Tabella317(0, 1, 10) = 0.24
        array_Tabella317(0, 1, 11) = 0.2
        array_Tabella317(0, 1, 12) = 0.19
        array_Tabella317(0, 1, 13) = 0.17
        array_Tabella317(0, 1, 14) = 0.16
        array_Tabella317(0, 1, 15) = 0.15
        array_Tabella317(0, 1, 16) = 0.13
        array_Tabella317(0, 1, 17) = 0.11
        array_Tabella317(0, 1, 18) = 0.08
        array_Tabella317(0, 1, 19) = 0.07
        array_Tabella317(0, 1, 20) = 0.06
        array_Tabella317(0, 1, 21) = 0.05
        array_Tabella317(0, 1, 22) = 0.05
        array_Tabella317(0, 1, 23) = 0.04
        array_Tabella317(0, 1, 0) = 0.04
        array_Tabella317(0, 1, 1) = 0.03
        array_Tabella317(0, 1, 2) = 0.03
        array_Tabella317(0, 1, 3) = 0.02
        array_Tabella317(0, 1, 4) = 0.02
        ' Second index 2 of the first group has the sharpest profile. The peak rises to 0.76 at
        ' position 6, and the values fall faster afterwards: 0.04 at position 18 against 0.09 and
        ' 0.08 in the two rows above.
        array_Tabella317(0, 2, 5) = 0.55
        array_Tabella317(0, 2, 6) = 0.76
        array_Tabella317(0, 2, 7) = 0.73
        array_Tabella317(0, 2, 8) = 0.58
        array_Tabella317(0, 2, 9) = 0.36
        array_Tabella317(0, 2, 10) = 0.24
        array_Tabella317(0, 2, 11) = 0.19
        array_Tabella317(0, 2, 12) = 0.17
        array_Tabella317(0, 2, 13) = 0.15
        array_Tabella317(0, 2, 14) = 0.13
        array_Tabella317(0, 2, 15) = 0.12
        array_Tabella317(0, 2, 16) = 0.11
        array_Tabella317(0, 2, 17) = 0.07
        array_Tabella317(0, 2, 18) = 0.04
        array_Tabella317(0, 2, 19) = 0.02
        array_Tabella317(0, 2, 20) = 0.02
        array_Tabella317(0, 2, 21) = 0.01
        array_Tabella317(0, 2, 22) = 0.01
        ' From position 23 through position 4, six consecutive entries are exactly 0. The next
        ' group's index-2 row has the same six zeros, and the third group's extends the run to
        ' position 5.
        array_Tabella317(0, 2, 23) = 0
        array_Tabella317(0, 2, 0) = 0
        array_Tabella317(0, 2, 1) = 0
        array_Tabella317(0, 2, 2) = 0
        array_Tabella317(0, 2, 3) = 0
        array_Tabella317(0, 2, 4) = 0
        ' Second group, first index 1. Its peak sits one position later than in the first group,
        ' 0.62 at position 7, and values stay above 0.2 through position 12.
        array_Tabella317(1, 0, 5) = 0.39
        array_Tabella317(1, 0, 6) = 0.56
        array_Tabella317(1, 0, 7) = 0.62
        array_Tabella317(1, 0, 8) = 0.59
        array_Tabella317(1, 0, 9) = 0.49
        array_Tabella317(1, 0, 10) = 0.33
        array_Tabella317(1, 0, 11) = 0.23
        array_Tabella317(1, 0, 12) = 0.21
        array_Tabella317(1, 0, 13) = 0.2
        array_Tabella317(1, 0, 14) = 0.18
        array_Tabella317(1, 0, 15) = 0.17
        array_Tabella317(1, 0, 16) = 0.15
        array_Tabella317(1, 0, 17) = 0.12
        array_Tabella317(1, 0, 18) = 0.1
        array_Tabella317(1, 0, 19) = 0.09
        array_Tabella317(1, 0, 20) = 0.08
        array_Tabella317(1, 0, 21) = 0.08
        array_Tabella317(1, 0, 22) = 0.07
        array_Tabella317(1, 0, 23) = 0.06
        array_Tabella317(1, 0, 0) = 0.05
        array_Tabella317(1, 0, 1) = 0.05
        array_Tabella317(1, 0, 2) = 0.05
        array_Tabella317(1, 0, 3) = 0.04
        array_Tabella317(1, 0, 4) = 0.04
        array_Tabella317(1, 1, 5) = 0.4
        array_Tabella317(1, 1, 6) = 0.58
        array_Tabella317(1, 1, 7) = 0.65
        array_Tabella317(1, 1, 8) = 0.63
        array_Tabella317(1, 1, 9) = 0.52
        array_Tabella317(1, 1, 10) = 0.35
        array_Tabella317(1, 1, 11) = 0.24
        array_Tabella317(1, 1, 12) = 0.22
        array_Tabella317(1, 1, 13) = 0.2
        array_Tabella317(1, 1, 14) = 0.18
        array_Tabella317(1, 1, 15) = 0.16
        array_Tabella317(1, 1, 16) = 0.14
        array_Tabella317(1, 1, 17) = 0.12
        array_Tabella317(1, 1, 18) = 0.09
        array_Tabella317(1, 1, 19) = 0.08
        array_Tabella317(1, 1, 20) = 0.07
        array_Tabella317(1, 1, 21) = 0.06
        array_Tabella317(1, 1, 22) = 0.05
        array_Tabella317(1, 1, 23) = 0.05
        array_Tabella317(1, 1, 0) = 0.04
        array_Tabella317(1, 1, 1) = 0.04
        array_Tabella317(1, 1, 2) = 0.03
        array_Tabella317(1, 1, 3) = 0.03
        array_Tabella317(1, 1, 4) = 0.02
        ' Second index 2 of this group peaks at 0.80 at position 7. A read of array_Tabella317(1,
        ' 2, 7) therefore returns 0.8, while array_Tabella317(1, 0, 7) returns 0.62 for the same
        ' first and third indices.
        array_Tabella317(1, 2, 5) = 0.46
        array_Tabella317(1, 2, 6) = 0.7
        array_Tabella317(1, 2, 7) = 0.8
        array_Tabella317(1, 2, 8) = 0.79
        array_Tabella317(1, 2, 9) = 0.64
        array_Tabella317(1, 2, 10) = 0.42
        array_Tabella317(1, 2, 11) = 0.25
        array_Tabella317(1, 2, 12) = 0.19
        array_Tabella317(1, 2, 13) = 0.16
        array_Tabella317(1, 2, 14) = 0.14
        array_Tabella317(1, 2, 15) = 0.11
        array_Tabella317(1, 2, 16) = 0.09
        array_Tabella317(1, 2, 17) = 0.07
        array_Tabella317(1, 2, 18) = 0.04
        array_Tabella317(1, 2, 19) = 0.02
        array_Tabella317(1, 2, 20) = 0.02
        array_Tabella317(1, 2, 21) = 0.01
        array_Tabella317(1, 2, 22) = 0.01
        array_Tabella317(1, 2, 23) = 0
        array_Tabella317(1, 2, 0) = 0
        array_Tabella317(1, 2, 1) = 0
        array_Tabella317(1, 2, 2) = 0
        array_Tabella317(1, 2, 3) = 0
        array_Tabella317(1, 2, 4) = 0
        ' Third group, first index 2. The profile shifts later again: position 5 starts low at
        ' 0.04, and values climb to 0.64 at position 9. They then decline, reaching 0.1 at
        ' position 21.
        array_Tabella317(2, 0, 5) = 0.04
        array_Tabella317(2, 0, 6) = 0.28
        array_Tabella317(2, 0, 7) = 0.47
        array_Tabella317(2, 0, 8) = 0.59
        array_Tabella317(2, 0, 9) = 0.64
        array_Tabella317(2, 0, 10) = 0.62
        array_Tabella317(2, 0, 11) = 0.53
        array_Tabella317(2, 0, 12) = 0.41
        array_Tabella317(2, 0, 13) = 0.27
        array_Tabella317(2, 0, 14) = 0.24
        array_Tabella317(2, 0, 15) = 0.21
        array_Tabella317(2, 0, 16) = 0.19
        array_Tabella317(2, 0, 17) = 0.16
        array_Tabella317(2, 0, 18) = 0.14
        array_Tabella317(2, 0, 19) = 0.12
        array_Tabella317(2, 0, 20) = 0.11
        array_Tabella317(2, 0, 21) = 0.1
        array_Tabella317(2, 0, 22) = 0.09
        array_Tabella317(2, 0, 23) = 0.08
        array_Tabella317(2, 0, 0) = 0.07
        array_Tabella317(2, 0, 1) = 0.06
        array_Tabella317(2, 0, 2) = 0.06
        array_Tabella317(2, 0, 3) = 0.05
        array_Tabella317(2, 0, 4) = 0.05
        array_Tabella317(2, 1, 5) = 0.03
        array_Tabella317(2, 1, 6) = 0.28
        array_Tabella317(2, 1, 7) = 0.47
        array_Tabella317(2, 1, 8) = 0.61
        array_Tabella317(2, 1, 9) = 0.67
        array_Tabella317(2, 1, 10) = 0.65
        array_Tabella317(2, 1, 11) = 0.57
        array_Tabella317(2, 1, 12) = 0.44
        array_Tabella317(2, 1, 13) = 0.29
        array_Tabella317(2, 1, 14) = 0.24
        array_Tabella317(2, 1, 15) = 0.21
        array_Tabella317(2, 1, 16) = 0.18
        array_Tabella317(2, 1, 17) = 0.15
        array_Tabella317(2, 1, 18) = 0.12
        array_Tabella317(2, 1, 19) = 0.1
        array_Tabella317(2, 1, 20) = 0.09
        array_Tabella317(2, 1, 21) = 0.08
        array_Tabella317(2, 1, 22) = 0.07
        array_Tabella317(2, 1, 23) = 0.06
        array_Tabella317(2, 1, 0) = 0.05
        array_Tabella317(2, 1, 1) = 0.05
        array_Tabella317(2, 1, 2) = 0.04
        array_Tabella317(2, 1, 3) = 0.04
        array_Tabella317(2, 1, 4) = 0.03
        ' In this row position 5 is 0, so together with positions 23 and 0 to 4 the row holds
        ' seven zeros. Its peak is 0.84 at position 9.
        array_Tabella317(2, 2, 5) = 0
        array_Tabella317(2, 2, 6) = 0.3
        array_Tabella317(2, 2, 7) = 0.57
        array_Tabella317(2, 2, 8) = 0.75
        array_Tabella317(2, 2, 9) = 0.84
        array_Tabella317(2, 2, 10) = 0.81
        array_Tabella317(2, 2, 11) = 0.69
        array_Tabella317(2, 2, 12) = 0.5
        array_Tabella317(2, 2, 13) = 0.3
        array_Tabella317(2, 2, 14) = 0.2
        array_Tabella317(2, 2, 15) = 0.17
        array_Tabella317(2, 2, 16) = 0.13
        array_Tabella317(2, 2, 17) = 0.09
        array_Tabella317(2, 2, 18) = 0.05
        array_Tabella317(2, 2, 19) = 0.04
        array_Tabella317(2, 2, 20) = 0.03
        array_Tabella317(2, 2, 21) = 0.02
        array_Tabella317(2, 2, 22) = 0.01
        array_Tabella317(2, 2, 23) = 0
        array_Tabella317(2, 2, 0) = 0
        array_Tabella317(2, 2, 1) = 0
        array_Tabella317(2, 2, 2) = 0
        array_Tabella317(2, 2, 3) = 0
        array_Tabella317(2, 2, 4) = 0
        ' Fourth group, first index 3. Positions 5 and 6 carry the same value, 0.06, before the
        ' climb starts, and the maximum is 0.67 at position 12. After position 14 (0.59), the
        ' values drop to 0.42 and then 0.24 in two steps.
        array_Tabella317(3, 0, 5) = 0.06
        array_Tabella317(3, 0, 6) = 0.06
        array_Tabella317(3, 0, 7) = 0.23
        array_Tabella317(3, 0, 8) = 0.38
        array_Tabella317(3, 0, 9) = 0.51
        array_Tabella317(3, 0, 10) = 0.6
        array_Tabella317(3, 0, 11) = 0.66
        array_Tabella317(3, 0, 12) = 0.67
        array_Tabella317(3, 0, 13) = 0.64
        array_Tabella317(3, 0, 14) = 0.59
        array_Tabella317(3, 0, 15) = 0.42
        array_Tabella317(3, 0, 16) = 0.24
        array_Tabella317(3, 0, 17) = 0.22
        array_Tabella317(3, 0, 18) = 0.19
        array_Tabella317(3, 0, 19) = 0.17
        array_Tabella317(3, 0, 20) = 0.15
        array_Tabella317(3, 0, 21) = 0.13
        array_Tabella317(3, 0, 22) = 0.12
        array_Tabella317(3, 0, 23) = 0.11
        array_Tabella317(3, 0, 0) = 0.1
        array_Tabella317(3, 0, 1) = 0.09
        array_Tabella317(3, 0, 2) = 0.08
        array_Tabella317(3, 0, 3) = 0.07
        array_Tabella317(3, 0, 4) = 0.07
        ' Second index 1 repeats the flat start, 0.04 at both positions 5 and 6, and reaches 0.71
        ' at position 12.
        array_Tabella317(3, 1, 5) = 0.04
        array_Tabella317(3, 1, 6) = 0.04
        array_Tabella317(3, 1, 7) = 0.22
        array_Tabella317(3, 1, 8) = 0.38
        array_Tabella317(3, 1, 9) = 0.52
        array_Tabella317(3, 1, 10) = 0.63
        array_Tabella317(3, 1, 11) = 0.7
        array_Tabella317(3, 1, 12) = 0.71
        array_Tabella317(3, 1, 13) = 0.69
        array_Tabella317(3, 1, 14) = 0.59
        array_Tabella317(3, 1, 15) = 0.45
        array_Tabella317(3, 1, 16) = 0.26
        array_Tabella317(3, 1, 17) = 0.22
        array_Tabella317(3, 1, 18) = 0.18
        array_Tabella317(3, 1, 19) = 0.16
        array_Tabella317(3, 1, 20) = 0.13
        array_Tabella317(3, 1, 21) = 0.12
        array_Tabella317(3, 1, 22) = 0.1
        array_Tabella317(3, 1, 23) = 0.09
        array_Tabella317(3, 1, 0) = 0.08
        array_Tabella317(3, 1, 1) = 0.07
        array_Tabella317(3, 1, 2) = 0.06
        array_Tabella317(3, 1, 3) = 0.06
        array_Tabella317(3, 1, 4) = 0.05
        ' This index-2 row does not start at its low: position 5 holds 0.1, above the 0.06 and
        ' 0.04 of the rows above. The peak of 0.88 arrives at position 11, one position before the
        ' peaks of the other two rows of this group, and positions 1 to 4 are 0.
        array_Tabella317(3, 2, 5) = 0.1
        array_Tabella317(3, 2, 6) = 0.21
        array_Tabella317(3, 2, 7) = 0.43
        array_Tabella317(3, 2, 8) = 0.63
        array_Tabella317(3, 2, 9) = 0.77
        array_Tabella317(3, 2, 10) = 0.86
        array_Tabella317(3, 2, 11) = 0.88
        array_Tabella317(3, 2, 12) = 0.82
        array_Tabella317(3, 2, 13) = 0.56
        array_Tabella317(3, 2, 14) = 0.5
        array_Tabella317(3, 2, 15) = 0.24
        array_Tabella317(3, 2, 16) = 0.16
        array_Tabella317(3, 2, 17) = 0.11
        array_Tabella317(3, 2, 18) = 0.08
        array_Tabella317(3, 2, 19) = 0.05
        array_Tabella317(3, 2, 20) = 0.04
        array_Tabella317(3, 2, 21) = 0.02
        array_Tabella317(3, 2, 22) = 0.02
        array_Tabella317(3, 2, 23) = 0.01
        array_Tabella317(3, 2, 0) = 0.01
        array_Tabella317(3, 2, 1) = 0
        array_Tabella317(3, 2, 2) = 0
        array_Tabella317(3, 2, 3) = 0
        array_Tabella317(3, 2, 4) = 0
        ' Fifth group, first index 4. Values stay at or below 0.11 through position 9 and rise
        ' only from position 10, reaching 0.66 at position 14 before falling to 0.23 at position
        ' 17.
        array_Tabella317(4, 0, 5) = 0.08
        array_Tabella317(4, 0, 6) = 0.08
        array_Tabella317(4, 0, 7) = 0.09
        array_Tabella317(4, 0, 8) = 0.1
        array_Tabella317(4, 0, 9) = 0.11
        array_Tabella317(4, 0, 10) = 0.24
        array_Tabella317(4, 0, 11) = 0.39
        array_Tabella317(4, 0, 12) = 0.53
        array_Tabella317(4, 0, 13) = 0.63
        array_Tabella317(4, 0, 14) = 0.66
        array_Tabella317(4, 0, 15) = 0.61
        array_Tabella317(4, 0, 16) = 0.47
        array_Tabella317(4, 0, 17) = 0.23
        array_Tabella317(4, 0, 18) = 0.19
        array_Tabella317(4, 0, 19) = 0.18
        array_Tabella317(4, 0, 20) = 0.16
        array_Tabella317(4, 0, 21) = 0.14
        array_Tabella317(4, 0, 22) = 0.13
        array_Tabella317(4, 0, 23) = 0.11
        array_Tabella317(4, 0, 0) = 0.1
        array_Tabella317(4, 0, 1) = 0.09
        array_Tabella317(4, 0, 2) = 0.08
        array_Tabella317(4, 0, 3) = 0.08
        array_Tabella317(4, 0, 4) = 0.07
        ' Second index 1 follows the same shape, with a peak of 0.70 at position 14.
        array_Tabella317(4, 1, 5) = 0.07
        array_Tabella317(4, 1, 6) = 0.08
        array_Tabella317(4, 1, 7) = 0.08
        array_Tabella317(4, 1, 8) = 0.08
        array_Tabella317(4, 1, 9) = 0.1
        array_Tabella317(4, 1, 10) = 0.24
        array_Tabella317(4, 1, 11) = 0.4
        array_Tabella317(4, 1, 12) = 0.55
        array_Tabella317(4, 1, 13) = 0.66
        array_Tabella317(4, 1, 14) = 0.7
        array_Tabella317(4, 1, 15) = 0.64
        array_Tabella317(4, 1, 16) = 0.5
        array_Tabella317(4, 1, 17) = 0.26
        array_Tabella317(4, 1, 18) = 0.2
        array_Tabella317(4, 1, 19) = 0.17
        array_Tabella317(4, 1, 20) = 0.15
        array_Tabella317(4, 1, 21) = 0.13
        array_Tabella317(4, 1, 22) = 0.11
        array_Tabella317(4, 1, 23) = 0.1
        array_Tabella317(4, 1, 0) = 0.09
        array_Tabella317(4, 1, 1) = 0.08
        array_Tabella317(4, 1, 2) = 0.07
        array_Tabella317(4, 1, 3) = 0.06
        array_Tabella317(4, 1, 4) = 0.05
        ' The index-2 row starts lowest, at 0.03 in position 5, and peaks at 0.86 at position 14.
        ' It reaches 0 only at positions 3 and 4.
        array_Tabella317(4, 2, 5) = 0.03
        array_Tabella317(4, 2, 6) = 0.04
        array_Tabella317(4, 2, 7) = 0.06
        array_Tabella317(4, 2, 8) = 0.07
        array_Tabella317(4, 2, 9) = 0.09
        array_Tabella317(4, 2, 10) = 0.23
        array_Tabella317(4, 2, 11) = 0.47
        array_Tabella317(4, 2, 12) = 0.67
        array_Tabella317(4, 2, 13) = 0.81
        array_Tabella317(4, 2, 14) = 0.86
        array_Tabella317(4, 2, 15) = 0.79
        array_Tabella317(4, 2, 16) = 0.6
        array_Tabella317(4, 2, 17) = 0.26
        array_Tabella317(4, 2, 18) = 0.17
        array_Tabella317(4, 2, 19) = 0.12
        array_Tabella317(4, 2, 20) = 0.08
        array_Tabella317(4, 2, 21) = 0.05
        array_Tabella317(4, 2, 22) = 0.04
        array_Tabella317(4, 2, 23) = 0.03
        array_Tabella317(4, 2, 0) = 0.02
        array_Tabella317(4, 2, 1) = 0.01
        array_Tabella317(4, 2, 2) = 0.01
        array_Tabella317(4, 2, 3) = 0
        array_Tabella317(4, 2, 4) = 0
        ' Sixth group, first index 5. The low plateau is longer here: entries stay between 0.08
        ' and 0.1 from position 5 through 11. The rise starts at position 12 (0.18), and the
        ' maximum, 0.65, falls at position 16.
        array_Tabella317(5, 0, 5) = 0.08
        array_Tabella317(5, 0, 6) = 0.09
        array_Tabella317(5, 0, 7) = 0.09
        array_Tabella317(5, 0, 8) = 0.1
        array_Tabella317(5, 0, 9) = 0.1
        array_Tabella317(5, 0, 10) = 0.1
        array_Tabella317(5, 0, 11) = 0.1
        array_Tabella317(5, 0, 12) = 0.18
        array_Tabella317(5, 0, 13) = 0.36
        array_Tabella317(5, 0, 14) = 0.52
        array_Tabella317(5, 0, 15) = 0.63
        array_Tabella317(5, 0, 16) = 0.65
        array_Tabella317(5, 0, 17) = 0.55
        array_Tabella317(5, 0, 18) = 0.22
        array_Tabella317(5, 0, 19) = 0.19
        array_Tabella317(5, 0, 20) = 0.17
        array_Tabella317(5, 0, 21) = 0.15
        array_Tabella317(5, 0, 22) = 0.14
        array_Tabella317(5, 0, 23) = 0.12
        array_Tabella317(5, 0, 0) = 0.11
        array_Tabella317(5, 0, 1) = 0.1
        array_Tabella317(5, 0, 2) = 0.09
        array_Tabella317(5, 0, 3) = 0.08
        array_Tabella317(5, 0, 4) = 0.07
        ' Second index 1 keeps the same plateau, 0.07 to 0.09, and peaks at 0.68, also at position
        ' 16.
        array_Tabella317(5, 1, 5) = 0.07
        array_Tabella317(5, 1, 6) = 0.08
        array_Tabella317(5, 1, 7) = 0.08
        array_Tabella317(5, 1, 8) = 0.09
        array_Tabella317(5, 1, 9) = 0.09
        array_Tabella317(5, 1, 10) = 0.09
        array_Tabella317(5, 1, 11) = 0.09
        array_Tabella317(5, 1, 12) = 0.18
        array_Tabella317(5, 1, 13) = 0.36
        array_Tabella317(5, 1, 14) = 0.54
        array_Tabella317(5, 1, 15) = 0.66
        array_Tabella317(5, 1, 16) = 0.68
        array_Tabella317(5, 1, 17) = 0.6
        array_Tabella317(5, 1, 18) = 0.25
        array_Tabella317(5, 1, 19) = 0.2
        array_Tabella317(5, 1, 20) = 0.17
        array_Tabella317(5, 1, 21) = 0.15
        array_Tabella317(5, 1, 22) = 0.13
        array_Tabella317(5, 1, 23) = 0.11
        array_Tabella317(5, 1, 0) = 0.1
        array_Tabella317(5, 1, 1) = 0.08
        array_Tabella317(5, 1, 2) = 0.07
        array_Tabella317(5, 1, 3) = 0.06
        array_Tabella317(5, 1, 4) = 0.05
        ' Index-2 row: the peak is 0.85 at position 16, followed by a sharp fall from 0.74 at
        ' position 17 to 0.3 at position 18. Only position 4 is exactly 0.
        array_Tabella317(5, 2, 5) = 0.03
        array_Tabella317(5, 2, 6) = 0.04
        array_Tabella317(5, 2, 7) = 0.06
        array_Tabella317(5, 2, 8) = 0.07
        array_Tabella317(5, 2, 9) = 0.08
        array_Tabella317(5, 2, 10) = 0.08
        array_Tabella317(5, 2, 11) = 0.08
        array_Tabella317(5, 2, 12) = 0.19
        array_Tabella317(5, 2, 13) = 0.42
        array_Tabella317(5, 2, 14) = 0.65
        array_Tabella317(5, 2, 15) = 0.81
        array_Tabella317(5, 2, 16) = 0.85
        array_Tabella317(5, 2, 17) = 0.74
        array_Tabella317(5, 2, 18) = 0.3
        array_Tabella317(5, 2, 19) = 0.19
        array_Tabella317(5, 2, 20) = 0.13
        array_Tabella317(5, 2, 21) = 0.09
        array_Tabella317(5, 2, 22) = 0.06
        array_Tabella317(5, 2, 23) = 0.05
        array_Tabella317(5, 2, 0) = 0.03
        array_Tabella317(5, 2, 1) = 0.02
        array_Tabella317(5, 2, 2) = 0.02
        array_Tabella317(5, 2, 3) = 0.01
        array_Tabella317(5, 2, 4) = 0
        ' Seventh group, first index 6. The plateau lasts through position 12 (0.1) and the climb
        ' starts at position 13. The maximum, 0.61 at position 16, is followed by 0.60 at 17 and
        ' then a drop to 0.19 at 18.
        array_Tabella317(6, 0, 5) = 0.08
        array_Tabella317(6, 0, 6) = 0.09
        array_Tabella317(6, 0, 7) = 0.1
        array_Tabella317(6, 0, 8) = 0.1
        array_Tabella317(6, 0, 9) = 0.1
        array_Tabella317(6, 0, 10) = 0.1
        array_Tabella317(6, 0, 11) = 0.1
        array_Tabella317(6, 0, 12) = 0.1
        array_Tabella317(6, 0, 13) = 0.16
        array_Tabella317(6, 0, 14) = 0.33
        array_Tabella317(6, 0, 15) = 0.49
        array_Tabella317(6, 0, 16) = 0.61
        array_Tabella317(6, 0, 17) = 0.6
        array_Tabella317(6, 0, 18) = 0.19
        array_Tabella317(6, 0, 19) = 0.17
        array_Tabella317(6, 0, 20) = 0.15
        array_Tabella317(6, 0, 21) = 0.13
        array_Tabella317(6, 0, 22) = 0.12
        array_Tabella317(6, 0, 23) = 0.1
        array_Tabella317(6, 0, 0) = 0.09
        array_Tabella317(6, 0, 1) = 0.08
        array_Tabella317(6, 0, 2) = 0.08
        array_Tabella317(6, 0, 3) = 0.07
        array_Tabella317(6, 0, 4) = 0.06
        ' Second index 1 peaks at 0.65 at position 16, with 0.64 at 17 before the drop to 0.23.
        array_Tabella317(6, 1, 5) = 0.07
        array_Tabella317(6, 1, 6) = 0.08
        array_Tabella317(6, 1, 7) = 0.09
        array_Tabella317(6, 1, 8) = 0.09
        array_Tabella317(6, 1, 9) = 0.1
        array_Tabella317(6, 1, 10) = 0.1
        array_Tabella317(6, 1, 11) = 0.1
        array_Tabella317(6, 1, 12) = 0.1
        array_Tabella317(6, 1, 13) = 0.16
        array_Tabella317(6, 1, 14) = 0.34
        array_Tabella317(6, 1, 15) = 0.52
        array_Tabella317(6, 1, 16) = 0.65
        array_Tabella317(6, 1, 17) = 0.64
        array_Tabella317(6, 1, 18) = 0.23
        array_Tabella317(6, 1, 19) = 0.18
        array_Tabella317(6, 1, 20) = 0.15
        array_Tabella317(6, 1, 21) = 0.12
        array_Tabella317(6, 1, 22) = 0.11
        array_Tabella317(6, 1, 23) = 0.09
        array_Tabella317(6, 1, 0) = 0.08
        array_Tabella317(6, 1, 1) = 0.07
        array_Tabella317(6, 1, 2) = 0.06
        array_Tabella317(6, 1, 3) = 0.06
        array_Tabella317(6, 1, 4) = 0.05
        ' Index-2 row: 0.80 at position 16 and 0.79 at 17, then 0.28. As in the sixth group,
        ' position 4 is the only 0.
        array_Tabella317(6, 2, 5) = 0.03
        array_Tabella317(6, 2, 6) = 0.05
        array_Tabella317(6, 2, 7) = 0.07
        array_Tabella317(6, 2, 8) = 0.08
        array_Tabella317(6, 2, 9) = 0.09
        array_Tabella317(6, 2, 10) = 0.09
        array_Tabella317(6, 2, 11) = 0.1
        array_Tabella317(6, 2, 12) = 0.1
        array_Tabella317(6, 2, 13) = 0.17
        array_Tabella317(6, 2, 14) = 0.39
        array_Tabella317(6, 2, 15) = 0.63
        array_Tabella317(6, 2, 16) = 0.8
        array_Tabella317(6, 2, 17) = 0.79
        array_Tabella317(6, 2, 18) = 0.28
        array_Tabella317(6, 2, 19) = 0.18
        array_Tabella317(6, 2, 20) = 0.12
        array_Tabella317(6, 2, 21) = 0.09
        array_Tabella317(6, 2, 22) = 0.06
        array_Tabella317(6, 2, 23) = 0.04
        array_Tabella317(6, 2, 0) = 0.03
        array_Tabella317(6, 2, 1) = 0.02
        array_Tabella317(6, 2, 2) = 0.02
        array_Tabella317(6, 2, 3) = 0.01
        array_Tabella317(6, 2, 4) = 0
        ' Eighth and last group, first index 7, holds the highest values in the table. After 0.08
        ' at position 5 and 0.37 at 6, the values rise steadily from 0.67 at position 7 to 0.88 at
        ' position 17, instead of rising and falling like the earlier groups.
        array_Tabella317(7, 0, 5) = 0.08
        array_Tabella317(7, 0, 6) = 0.37
        array_Tabella317(7, 0, 7) = 0.67
        array_Tabella317(7, 0, 8) = 0.71
        array_Tabella317(7, 0, 9) = 0.74
        array_Tabella317(7, 0, 10) = 0.76
        array_Tabella317(7, 0, 11) = 0.79
        array_Tabella317(7, 0, 12) = 0.81
        array_Tabella317(7, 0, 13) = 0.83
        array_Tabella317(7, 0, 14) = 0.84
        array_Tabella317(7, 0, 15) = 0.86
        array_Tabella317(7, 0, 16) = 0.87
        array_Tabella317(7, 0, 17) = 0.88
        ' At position 18 the value drops from 0.88 to 0.29 in one step, the largest single-step
        ' fall in this row.
        array_Tabella317(7, 0, 18) = 0.29
        array_Tabella317(7, 0, 19) = 0.26
        array_Tabella317(7, 0, 20) = 0.23
        array_Tabella317(7, 0, 21) = 0.2
        array_Tabella317(7, 0, 22) = 0.19
        array_Tabella317(7, 0, 23) = 0.17
        array_Tabella317(7, 0, 0) = 0.15
        array_Tabella317(7, 0, 1) = 0.14
        array_Tabella317(7, 0, 2) = 0.12
        array_Tabella317(7, 0, 3) = 0.11
        array_Tabella317(7, 0, 4) = 0.1
        ' Second index 1 has the same steady climb, from 0.67 at position 7 up to 0.91 at position
        ' 17, then falls to 0.3 at position 18.
        array_Tabella317(7, 1, 5) = 0.06
        array_Tabella317(7, 1, 6) = 0.31
        array_Tabella317(7, 1, 7) = 0.67
        array_Tabella317(7, 1, 8) = 0.72
        array_Tabella317(7, 1, 9) = 0.76
        array_Tabella317(7, 1, 10) = 0.79
        array_Tabella317(7, 1, 11) = 0.81
        array_Tabella317(7, 1, 12) = 0.83
        array_Tabella317(7, 1, 13) = 0.85
        array_Tabella317(7, 1, 14) = 0.87
        array_Tabella317(7, 1, 15) = 0.88
        array_Tabella317(7, 1, 16) = 0.9
        array_Tabella317(7, 1, 17) = 0.91
        array_Tabella317(7, 1, 18) = 0.3
        array_Tabella317(7, 1, 19) = 0.26
        array_Tabella317(7, 1, 20) = 0.22
        array_Tabella317(7, 1, 21) = 0.19
        array_Tabella317(7, 1, 22) = 0.16
        array_Tabella317(7, 1, 23) = 0.15
        array_Tabella317(7, 1, 0) = 0.13
        array_Tabella317(7, 1, 1) = 0.12
        array_Tabella317(7, 1, 2) = 0.1
        array_Tabella317(7, 1, 3) = 0.09
        array_Tabella317(7, 1, 4) = 0.08
        ' This index-2 row holds the table's largest entries: 0.99 at positions 16 and 17,
        ' preceded by two 0.96 entries and two 0.98 entries. No entry anywhere reaches 1, and
        ' position 5 is 0 here.
        array_Tabella317(7, 2, 5) = 0
        array_Tabella317(7, 2, 6) = 0.25
        array_Tabella317(7, 2, 7) = 0.74
        array_Tabella317(7, 2, 8) = 0.83
        array_Tabella317(7, 2, 9) = 0.88
        array_Tabella317(7, 2, 10) = 0.91
        array_Tabella317(7, 2, 11) = 0.94
        array_Tabella317(7, 2, 12) = 0.96
        array_Tabella317(7, 2, 13) = 0.96
        array_Tabella317(7, 2, 14) = 0.98
        array_Tabella317(7, 2, 15) = 0.98
        array_Tabella317(7, 2, 16) = 0.99
        array_Tabella317(7, 2, 17) = 0.99
        ' The fall at position 18 is from 0.99 to 0.26, after which the values shrink towards
        ' 0.01.
        array_Tabella317(7, 2, 18) = 0.26
        array_Tabella317(7, 2, 19) = 0.17
        array_Tabella317(7, 2, 20) = 0.12
        array_Tabella317(7, 2, 21) = 0.08
        array_Tabella317(7, 2, 22) = 0.05
        array_Tabella317(7, 2, 23) = 0.04
        array_Tabella317(7, 2, 0) = 0.03
        array_Tabella317(7, 2, 1) = 0.02
        array_Tabella317(7, 2, 2) = 0.01
        array_Tabella317(7, 2, 3) = 0.01
        ' Positions 2, 3 and 4 all hold 0.01, so this index-2 row's only zero is at position 5,
        ' while every other index-2 row has 0 at position 4. With this line the method ends, and
        ' no entry beyond (7, 2, 23) is written.
        array_Tabella317(7, 2, 4) = 0.01

    End Sub

End Class
