' Fills two class-level three-index coefficient arrays, array_Tabella322_A and array_Tabella322_B,
' by assigning each cell directly, and adds a third loader that only writes a warning to the
' application log. Both tables share one layout: first index 0 to 2, second index 0 to 2, and a
' third index whose filled length depends on the first index (24 cells when it is 2, 16 when it is
' 1, 12 when it is 0). The loaders keep no state of their own apart from the arrays they write,
' and each cell is written once, so they can run in any order and can be repeated without changing
' the result. The arrays must already be allocated with at least these bounds before a loader
' runs, because every write is under On Error Resume Next and a failing write is skipped without
' notice.
Partial Public Class clCalcolo_CarichiEstivi

    ''' <summary>
    ''' Writes table B cell by cell, from first index 2 down to 0. Only the listed cells change, so
    ''' any cell past third index 23, 15 or 11 for its first index keeps whatever value it held
    ''' before the call.
    ''' </summary>
    Private Sub CaricaDati_Tabella_3_22_B()
        ' Any assignment that throws, such as an index past the array's upper bound or an array
        ' that is Nothing, is skipped and the next line runs. A wrongly sized array therefore ends
        ' up partly filled, and no error is raised.
        On Error Resume Next
        ' Each row along the third index rises from its index 0 value up to index 10, drops
        ' sharply at index 11 and then keeps falling. Here 0.34 climbs to 0.83 at index 10 and
        ' falls to 0.39 at index 11.
        array_Tabella322_B(2, 0, 0) = 0.34
        array_Tabella322_B(2, 0, 1) = 0.55
        array_Tabella322_B(2, 0, 2) = 0.61
        array_Tabella322_B(2, 0, 3) = 0.65
        array_Tabella322_B(2, 0, 4) = 0.68
        array_Tabella322_B(2, 0, 5) = 0.71
        array_Tabella322_B(2, 0, 6) = 0.74
        array_Tabella322_B(2, 0, 7) = 0.77
        array_Tabella322_B(2, 0, 8) = 0.79
        array_Tabella322_B(2, 0, 9) = 0.81
        array_Tabella322_B(2, 0, 10) = 0.83
        array_Tabella322_B(2, 0, 11) = 0.39
        array_Tabella322_B(2, 0, 12) = 0.35
        array_Tabella322_B(2, 0, 13) = 0.31
        array_Tabella322_B(2, 0, 14) = 0.28
        array_Tabella322_B(2, 0, 15) = 0.25
        array_Tabella322_B(2, 0, 16) = 0.23
        array_Tabella322_B(2, 0, 17) = 0.2
        array_Tabella322_B(2, 0, 18) = 0.18
        array_Tabella322_B(2, 0, 19) = 0.16
        array_Tabella322_B(2, 0, 20) = 0.15
        array_Tabella322_B(2, 0, 21) = 0.14
        array_Tabella322_B(2, 0, 22) = 0.12
        array_Tabella322_B(2, 0, 23) = 0.11
        ' Second index 1 has the same shape with a lower start (0.24) and a slightly higher
        ' plateau (0.86 at index 10), and it falls to 0.08 by index 23.
        array_Tabella322_B(2, 1, 0) = 0.24
        array_Tabella322_B(2, 1, 1) = 0.56
        array_Tabella322_B(2, 1, 2) = 0.63
        array_Tabella322_B(2, 1, 3) = 0.68
        array_Tabella322_B(2, 1, 4) = 0.72
        array_Tabella322_B(2, 1, 5) = 0.75
        array_Tabella322_B(2, 1, 6) = 0.78
        array_Tabella322_B(2, 1, 7) = 0.8
        array_Tabella322_B(2, 1, 8) = 0.82
        array_Tabella322_B(2, 1, 9) = 0.84
        array_Tabella322_B(2, 1, 10) = 0.86
        array_Tabella322_B(2, 1, 11) = 0.4
        array_Tabella322_B(2, 1, 12) = 0.34
        array_Tabella322_B(2, 1, 13) = 0.29
        array_Tabella322_B(2, 1, 14) = 0.25
        array_Tabella322_B(2, 1, 15) = 0.2
        array_Tabella322_B(2, 1, 16) = 0.18
        array_Tabella322_B(2, 1, 17) = 0.17
        array_Tabella322_B(2, 1, 18) = 0.15
        array_Tabella322_B(2, 1, 19) = 0.14
        array_Tabella322_B(2, 1, 20) = 0.12
        array_Tabella322_B(2, 1, 21) = 0.1
        array_Tabella322_B(2, 1, 22) = 0.09
        array_Tabella322_B(2, 1, 23) = 0.08
        ' Second index 2 has the steepest profile: the lowest start at 0.17, the highest plateau
        ' at 0.98, and a tail that reaches exactly 0 at indices 22 and 23.
        array_Tabella322_B(2, 2, 0) = 0.17
        array_Tabella322_B(2, 2, 1) = 0.65
        array_Tabella322_B(2, 2, 2) = 0.77
        array_Tabella322_B(2, 2, 3) = 0.84
        array_Tabella322_B(2, 2, 4) = 0.88
        array_Tabella322_B(2, 2, 5) = 0.92
        array_Tabella322_B(2, 2, 6) = 0.94
        array_Tabella322_B(2, 2, 7) = 0.95
        array_Tabella322_B(2, 2, 8) = 0.97
        array_Tabella322_B(2, 2, 9) = 0.98
        array_Tabella322_B(2, 2, 10) = 0.98
        array_Tabella322_B(2, 2, 11) = 0.35
        array_Tabella322_B(2, 2, 12) = 0.23
        array_Tabella322_B(2, 2, 13) = 0.16
        array_Tabella322_B(2, 2, 14) = 0.11
        array_Tabella322_B(2, 2, 15) = 0.07
        array_Tabella322_B(2, 2, 16) = 0.05
        array_Tabella322_B(2, 2, 17) = 0.04
        array_Tabella322_B(2, 2, 18) = 0.03
        array_Tabella322_B(2, 2, 19) = 0.02
        array_Tabella322_B(2, 2, 20) = 0.01
        array_Tabella322_B(2, 2, 21) = 0.01
        array_Tabella322_B(2, 2, 22) = 0.0R
        array_Tabella322_B(2, 2, 23) = 0.0R
        ' First index 1 fills only third indices 0 to 15. For indices 11 to 15, each of its three
        ' rows repeats the matching row under first index 2 (for second index 0 that is 0.39,
        ' 0.35, 0.31, 0.28, 0.25). Indices 0 to 10 differ.
        array_Tabella322_B(1, 0, 0) = 0.58
        array_Tabella322_B(1, 0, 1) = 0.75
        array_Tabella322_B(1, 0, 2) = 0.79
        array_Tabella322_B(1, 0, 3) = 0.8
        array_Tabella322_B(1, 0, 4) = 0.8
        array_Tabella322_B(1, 0, 5) = 0.81
        array_Tabella322_B(1, 0, 6) = 0.82
        array_Tabella322_B(1, 0, 7) = 0.83
        array_Tabella322_B(1, 0, 8) = 0.84
        array_Tabella322_B(1, 0, 9) = 0.86
        array_Tabella322_B(1, 0, 10) = 0.87
        array_Tabella322_B(1, 0, 11) = 0.39
        array_Tabella322_B(1, 0, 12) = 0.35
        array_Tabella322_B(1, 0, 13) = 0.31
        array_Tabella322_B(1, 0, 14) = 0.28
        array_Tabella322_B(1, 0, 15) = 0.25
        array_Tabella322_B(1, 1, 0) = 0.46
        array_Tabella322_B(1, 1, 1) = 0.73
        array_Tabella322_B(1, 1, 2) = 0.78
        array_Tabella322_B(1, 1, 3) = 0.82
        array_Tabella322_B(1, 1, 4) = 0.82
        array_Tabella322_B(1, 1, 5) = 0.82
        array_Tabella322_B(1, 1, 6) = 0.83
        array_Tabella322_B(1, 1, 7) = 0.84
        array_Tabella322_B(1, 1, 8) = 0.85
        array_Tabella322_B(1, 1, 9) = 0.87
        array_Tabella322_B(1, 1, 10) = 0.88
        array_Tabella322_B(1, 1, 11) = 0.4
        array_Tabella322_B(1, 1, 12) = 0.34
        array_Tabella322_B(1, 1, 13) = 0.29
        array_Tabella322_B(1, 1, 14) = 0.25
        array_Tabella322_B(1, 1, 15) = 0.2
        array_Tabella322_B(1, 2, 0) = 0.22
        array_Tabella322_B(1, 2, 1) = 0.69
        array_Tabella322_B(1, 2, 2) = 0.8
        array_Tabella322_B(1, 2, 3) = 0.86
        array_Tabella322_B(1, 2, 4) = 0.89
        array_Tabella322_B(1, 2, 5) = 0.93
        array_Tabella322_B(1, 2, 6) = 0.94
        array_Tabella322_B(1, 2, 7) = 0.95
        array_Tabella322_B(1, 2, 8) = 0.97
        array_Tabella322_B(1, 2, 9) = 0.98
        array_Tabella322_B(1, 2, 10) = 0.98
        array_Tabella322_B(1, 2, 11) = 0.35
        array_Tabella322_B(1, 2, 12) = 0.23
        array_Tabella322_B(1, 2, 13) = 0.16
        array_Tabella322_B(1, 2, 14) = 0.11
        array_Tabella322_B(1, 2, 15) = 0.07
        ' First index 0 fills only third indices 0 to 11, so each row ends on its single drop
        ' value at index 11: 0.5, 0.48 and 0.35 for second indices 0, 1 and 2.
        array_Tabella322_B(0, 0, 0) = 0.69
        array_Tabella322_B(0, 0, 1) = 0.86
        array_Tabella322_B(0, 0, 2) = 0.89
        array_Tabella322_B(0, 0, 3) = 0.9
        array_Tabella322_B(0, 0, 4) = 0.91
        array_Tabella322_B(0, 0, 5) = 0.91
        array_Tabella322_B(0, 0, 6) = 0.92
        array_Tabella322_B(0, 0, 7) = 0.93
        array_Tabella322_B(0, 0, 8) = 0.94
        array_Tabella322_B(0, 0, 9) = 0.95
        array_Tabella322_B(0, 0, 10) = 0.95
        array_Tabella322_B(0, 0, 11) = 0.5
        array_Tabella322_B(0, 1, 0) = 0.58
        array_Tabella322_B(0, 1, 1) = 0.85
        array_Tabella322_B(0, 1, 2) = 0.88
        array_Tabella322_B(0, 1, 3) = 0.88
        array_Tabella322_B(0, 1, 4) = 0.9
        array_Tabella322_B(0, 1, 5) = 0.92
        array_Tabella322_B(0, 1, 6) = 0.93
        array_Tabella322_B(0, 1, 7) = 0.94
        array_Tabella322_B(0, 1, 8) = 0.94
        array_Tabella322_B(0, 1, 9) = 0.94
        array_Tabella322_B(0, 1, 10) = 0.95
        array_Tabella322_B(0, 1, 11) = 0.48
        array_Tabella322_B(0, 2, 0) = 0.4
        array_Tabella322_B(0, 2, 1) = 0.81
        array_Tabella322_B(0, 2, 2) = 0.88
        array_Tabella322_B(0, 2, 3) = 0.91
        array_Tabella322_B(0, 2, 4) = 0.93
        array_Tabella322_B(0, 2, 5) = 0.96
        array_Tabella322_B(0, 2, 6) = 0.97
        array_Tabella322_B(0, 2, 7) = 0.97
        array_Tabella322_B(0, 2, 8) = 0.98
        array_Tabella322_B(0, 2, 9) = 0.99
        array_Tabella322_B(0, 2, 10) = 0.99
        ' The last value, 0.35, equals the cells at (1, 2, 11) and (2, 2, 11), so all three
        ' first-index levels share the same drop value in this row.
        array_Tabella322_B(0, 2, 11) = 0.35

    End Sub
    ''' <summary>
    ''' Writes table A with the same index layout and the same filled lengths as table B. Code that
    ''' reads one table can index the other the same way, and cells past those lengths are left
    ''' untouched here too.
    ''' </summary>
    Private Sub CaricaDati_Tabella_3_22_A()
        ' Failing writes are skipped silently, as in the B loader. A missing or undersized array
        ' leaves table A partly or wholly unfilled without any error reaching the caller.
        On Error Resume Next

        ' In most rows, a cell in A is higher than the same cell in B up to index 10 and lower
        ' from index 11 on. At (2, 0, 1) A holds 0.67 against B's 0.55, and at (2, 0, 11) A holds
        ' 0.29 against B's 0.39. Index 0 can match, as 0.34 does here.
        array_Tabella322_A(2, 0, 0) = 0.34
        array_Tabella322_A(2, 0, 1) = 0.67
        array_Tabella322_A(2, 0, 2) = 0.71
        array_Tabella322_A(2, 0, 3) = 0.74
        array_Tabella322_A(2, 0, 4) = 0.76
        array_Tabella322_A(2, 0, 5) = 0.79
        array_Tabella322_A(2, 0, 6) = 0.81
        array_Tabella322_A(2, 0, 7) = 0.83
        array_Tabella322_A(2, 0, 8) = 0.84
        array_Tabella322_A(2, 0, 9) = 0.86
        array_Tabella322_A(2, 0, 10) = 0.87
        ' This drop value and the values after it, down to 0.08 at index 23, are what the 16-cell
        ' and 12-cell levels below cut short.
        array_Tabella322_A(2, 0, 11) = 0.29
        array_Tabella322_A(2, 0, 12) = 0.26
        array_Tabella322_A(2, 0, 13) = 0.23
        array_Tabella322_A(2, 0, 14) = 0.2
        array_Tabella322_A(2, 0, 15) = 0.19
        array_Tabella322_A(2, 0, 16) = 0.17
        array_Tabella322_A(2, 0, 17) = 0.15
        array_Tabella322_A(2, 0, 18) = 0.14
        array_Tabella322_A(2, 0, 19) = 0.12
        array_Tabella322_A(2, 0, 20) = 0.11
        array_Tabella322_A(2, 0, 21) = 0.1
        array_Tabella322_A(2, 0, 22) = 0.09
        array_Tabella322_A(2, 0, 23) = 0.08
        array_Tabella322_A(2, 1, 0) = 0.31
        array_Tabella322_A(2, 1, 1) = 0.67
        array_Tabella322_A(2, 1, 2) = 0.72
        array_Tabella322_A(2, 1, 3) = 0.76
        array_Tabella322_A(2, 1, 4) = 0.79
        array_Tabella322_A(2, 1, 5) = 0.81
        array_Tabella322_A(2, 1, 6) = 0.83
        array_Tabella322_A(2, 1, 7) = 0.85
        array_Tabella322_A(2, 1, 8) = 0.87
        array_Tabella322_A(2, 1, 9) = 0.88
        array_Tabella322_A(2, 1, 10) = 0.9
        array_Tabella322_A(2, 1, 11) = 0.3
        array_Tabella322_A(2, 1, 12) = 0.26
        array_Tabella322_A(2, 1, 13) = 0.22
        array_Tabella322_A(2, 1, 14) = 0.19
        array_Tabella322_A(2, 1, 15) = 0.16
        array_Tabella322_A(2, 1, 16) = 0.15
        array_Tabella322_A(2, 1, 17) = 0.13
        array_Tabella322_A(2, 1, 18) = 0.12
        array_Tabella322_A(2, 1, 19) = 0.1
        array_Tabella322_A(2, 1, 20) = 0.09
        array_Tabella322_A(2, 1, 21) = 0.08
        array_Tabella322_A(2, 1, 22) = 0.07
        array_Tabella322_A(2, 1, 23) = 0.06
        array_Tabella322_A(2, 2, 0) = 0.25
        array_Tabella322_A(2, 2, 1) = 0.74
        array_Tabella322_A(2, 2, 2) = 0.83
        array_Tabella322_A(2, 2, 3) = 0.88
        array_Tabella322_A(2, 2, 4) = 0.91
        array_Tabella322_A(2, 2, 5) = 0.94
        array_Tabella322_A(2, 2, 6) = 0.96
        array_Tabella322_A(2, 2, 7) = 0.96
        array_Tabella322_A(2, 2, 8) = 0.98
        array_Tabella322_A(2, 2, 9) = 0.98
        array_Tabella322_A(2, 2, 10) = 0.99
        array_Tabella322_A(2, 2, 11) = 0.26
        array_Tabella322_A(2, 2, 12) = 0.17
        array_Tabella322_A(2, 2, 13) = 0.12
        array_Tabella322_A(2, 2, 14) = 0.08
        array_Tabella322_A(2, 2, 15) = 0.05
        array_Tabella322_A(2, 2, 16) = 0.04
        array_Tabella322_A(2, 2, 17) = 0.03
        array_Tabella322_A(2, 2, 18) = 0.02
        array_Tabella322_A(2, 2, 19) = 0.01
        array_Tabella322_A(2, 2, 20) = 0.01
        array_Tabella322_A(2, 2, 21) = 0.01
        ' As in B, the last two cells of this row are exactly 0.
        array_Tabella322_A(2, 2, 22) = 0.0R
        array_Tabella322_A(2, 2, 23) = 0.0R

        ' First index 1 again stops at third index 15. Its rows for second indices 1 and 2 repeat
        ' the index-11-to-15 tails of the first-index-2 rows (0.3 to 0.16 and 0.26 to 0.05).
        array_Tabella322_A(1, 0, 0) = 0.6
        array_Tabella322_A(1, 0, 1) = 0.82
        array_Tabella322_A(1, 0, 2) = 0.83
        array_Tabella322_A(1, 0, 3) = 0.84
        array_Tabella322_A(1, 0, 4) = 0.84
        array_Tabella322_A(1, 0, 5) = 0.84
        array_Tabella322_A(1, 0, 6) = 0.85
        array_Tabella322_A(1, 0, 7) = 0.85
        array_Tabella322_A(1, 0, 8) = 0.86
        array_Tabella322_A(1, 0, 9) = 0.88
        array_Tabella322_A(1, 0, 10) = 0.9
        ' Unlike table B, this tail (0.32 down to 0.19) does not repeat row (2, 0) of A, whose
        ' values for the same indices run from 0.29 to 0.19.
        array_Tabella322_A(1, 0, 11) = 0.32
        array_Tabella322_A(1, 0, 12) = 0.28
        array_Tabella322_A(1, 0, 13) = 0.25
        array_Tabella322_A(1, 0, 14) = 0.23
        array_Tabella322_A(1, 0, 15) = 0.19
        array_Tabella322_A(1, 1, 0) = 0.46
        array_Tabella322_A(1, 1, 1) = 0.79
        array_Tabella322_A(1, 1, 2) = 0.84
        array_Tabella322_A(1, 1, 3) = 0.86
        array_Tabella322_A(1, 1, 4) = 0.87
        array_Tabella322_A(1, 1, 5) = 0.88
        array_Tabella322_A(1, 1, 6) = 0.88
        array_Tabella322_A(1, 1, 7) = 0.89
        array_Tabella322_A(1, 1, 8) = 0.89
        array_Tabella322_A(1, 1, 9) = 0.9
        array_Tabella322_A(1, 1, 10) = 0.9
        array_Tabella322_A(1, 1, 11) = 0.3
        array_Tabella322_A(1, 1, 12) = 0.26
        array_Tabella322_A(1, 1, 13) = 0.22
        array_Tabella322_A(1, 1, 14) = 0.19
        array_Tabella322_A(1, 1, 15) = 0.16
        array_Tabella322_A(1, 2, 0) = 0.29
        array_Tabella322_A(1, 2, 1) = 0.77
        array_Tabella322_A(1, 2, 2) = 0.85
        array_Tabella322_A(1, 2, 3) = 0.89
        array_Tabella322_A(1, 2, 4) = 0.92
        array_Tabella322_A(1, 2, 5) = 0.95
        array_Tabella322_A(1, 2, 6) = 0.96
        array_Tabella322_A(1, 2, 7) = 0.96
        array_Tabella322_A(1, 2, 8) = 0.98
        array_Tabella322_A(1, 2, 9) = 0.98
        array_Tabella322_A(1, 2, 10) = 0.99
        array_Tabella322_A(1, 2, 11) = 0.26
        array_Tabella322_A(1, 2, 12) = 0.17
        array_Tabella322_A(1, 2, 13) = 0.12
        array_Tabella322_A(1, 2, 14) = 0.08
        array_Tabella322_A(1, 2, 15) = 0.05

        ' First index 0 fills twelve cells per row. The index-11 value of row (0, 2), 0.26, equals
        ' the cells at (1, 2, 11) and (2, 2, 11), just as 0.35 does in table B.
        array_Tabella322_A(0, 0, 0) = 0.63
        array_Tabella322_A(0, 0, 1) = 0.9
        array_Tabella322_A(0, 0, 2) = 0.91
        array_Tabella322_A(0, 0, 3) = 0.93
        array_Tabella322_A(0, 0, 4) = 0.93
        array_Tabella322_A(0, 0, 5) = 0.94
        array_Tabella322_A(0, 0, 6) = 0.95
        array_Tabella322_A(0, 0, 7) = 0.95
        array_Tabella322_A(0, 0, 8) = 0.95
        array_Tabella322_A(0, 0, 9) = 0.96
        array_Tabella322_A(0, 0, 10) = 0.96
        ' At index 11, rows (0, 0) and (0, 1) hold 0.37 and 0.36, close to but different from B's
        ' 0.5 and 0.48 at the same positions.
        array_Tabella322_A(0, 0, 11) = 0.37
        array_Tabella322_A(0, 1, 0) = 0.57
        array_Tabella322_A(0, 1, 1) = 0.89
        array_Tabella322_A(0, 1, 2) = 0.91
        array_Tabella322_A(0, 1, 3) = 0.92
        array_Tabella322_A(0, 1, 4) = 0.94
        array_Tabella322_A(0, 1, 5) = 0.94
        array_Tabella322_A(0, 1, 6) = 0.95
        array_Tabella322_A(0, 1, 7) = 0.95
        array_Tabella322_A(0, 1, 8) = 0.96
        array_Tabella322_A(0, 1, 9) = 0.96
        array_Tabella322_A(0, 1, 10) = 0.97
        array_Tabella322_A(0, 1, 11) = 0.36
        array_Tabella322_A(0, 2, 0) = 0.42
        array_Tabella322_A(0, 2, 1) = 0.86
        array_Tabella322_A(0, 2, 2) = 0.91
        array_Tabella322_A(0, 2, 3) = 0.93
        array_Tabella322_A(0, 2, 4) = 0.95
        array_Tabella322_A(0, 2, 5) = 0.97
        array_Tabella322_A(0, 2, 6) = 0.98
        array_Tabella322_A(0, 2, 7) = 0.98
        array_Tabella322_A(0, 2, 8) = 0.99
        array_Tabella322_A(0, 2, 9) = 0.99
        array_Tabella322_A(0, 2, 10) = 0.99
        array_Tabella322_A(0, 2, 11) = 0.26

    End Sub

    ''' <summary>
    ''' Table 3.22 C (array_Tabella322_C, 3 × 3 × 24 storage factors of the lighting gains), the counterpart of
    ''' CaricaDati_Tabella_3_22_A and _B. Its values are not in this build: the sub says so in the log and leaves the
    ''' array as it is (zeros), so the calculation goes on.
    ''' </summary>
    Private Sub CaricaDati_Tabella_3_22_C()
        ' The message is logged at TraceEventType.Warning, so it is recorded as a warning and no
        ' exception reaches the caller. Nothing in this sub writes to array_Tabella322_C, so the
        ' sub has no effect on the array wherever it is called in the loading sequence.
        Strumenti.LogWriter.Log.WriteMessage("Carichi estivi: i valori della tabella 3.22 C non sono disponibili in questa versione", TraceEventType.Warning)
    End Sub

End Class
