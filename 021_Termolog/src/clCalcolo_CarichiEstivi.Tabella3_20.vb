' Fills the class-level three-dimensional coefficient table array_Tabella320 with fixed decimal
' values for the summer-load calculation of clCalcolo_CarichiEstivi. The table is keyed by three
' integer indices: a group from 0 to 7, a variant from 0 to 2, and a position from 5 to 20, giving
' 8 × 3 × 16 = 384 stored values. CaricaDati_Tabella_3_20 holds no state of its own and returns
' nothing; its only effect is writing into the shared array, which other members of the partial
' class can then read. The array must already be dimensioned to at least (7, 2, 20) before the
' call, or the writes are lost without any error being raised.
Imports System.Math

Partial Public Class clCalcolo_CarichiEstivi

#Region "Dichiarazioni"
#End Region


    ''' <summary>
    ''' Writes every (group, variant, position) entry once, as literal assignments with no loops or
    ''' calculation, so the value read later at array_Tabella320(i, j, k) is exactly the number
    ''' written for that triple. Calling it again rewrites the same numbers, so repeated calls leave
    ''' the table unchanged. Positions 0 to 4 of the third index are never written, so a read there
    ''' returns whatever the array held before. Every stored value lies between 0.03 and 0.99.
    ''' </summary>
    Private Sub CaricaDati_Tabella_3_20()

        ' Any failing assignment is skipped and the next line runs. That covers an array that is
        ' Nothing, or one dimensioned smaller than (7, 2, 20), in which case the out-of-range
        ' writes are simply dropped. The caller gets no signal of either case and would read
        ' partly filled or empty data afterwards, so check the array's bounds first when changing
        ' its declaration.
        On Error Resume Next

        ' Entries are grouped by first index, then by second, then run through positions 5 to 20,
        ' with 16 assignments per (group, variant) pair. An added or removed line shifts nothing
        ' else, but a mistyped index silently overwrites a neighbouring entry. In group 0, variant
        ' 0 starts at 0.28, peaks at 0.42 at position 7 and falls steadily to 0.12 at position 20.
        array_Tabella320(0, 0, 5) = 0.28
        array_Tabella320(0, 0, 6) = 0.37
        array_Tabella320(0, 0, 7) = 0.42
        array_Tabella320(0, 0, 8) = 0.41
        array_Tabella320(0, 0, 9) = 0.38
        array_Tabella320(0, 0, 10) = 0.36
        array_Tabella320(0, 0, 11) = 0.33
        array_Tabella320(0, 0, 12) = 0.31
        array_Tabella320(0, 0, 13) = 0.23
        array_Tabella320(0, 0, 14) = 0.22
        array_Tabella320(0, 0, 15) = 0.2
        array_Tabella320(0, 0, 16) = 0.19
        array_Tabella320(0, 0, 17) = 0.17
        array_Tabella320(0, 0, 18) = 0.15
        array_Tabella320(0, 0, 19) = 0.14
        array_Tabella320(0, 0, 20) = 0.12
        ' Group 0, variant 1 peaks at 0.45 at both positions 7 and 8, then drops to 0.1 at
        ' position 20.
        array_Tabella320(0, 1, 5) = 0.28
        array_Tabella320(0, 1, 6) = 0.39
        array_Tabella320(0, 1, 7) = 0.45
        array_Tabella320(0, 1, 8) = 0.45
        array_Tabella320(0, 1, 9) = 0.41
        array_Tabella320(0, 1, 10) = 0.39
        array_Tabella320(0, 1, 11) = 0.31
        array_Tabella320(0, 1, 12) = 0.27
        array_Tabella320(0, 1, 13) = 0.22
        array_Tabella320(0, 1, 14) = 0.21
        array_Tabella320(0, 1, 15) = 0.19
        array_Tabella320(0, 1, 16) = 0.17
        array_Tabella320(0, 1, 17) = 0.16
        array_Tabella320(0, 1, 18) = 0.14
        array_Tabella320(0, 1, 19) = 0.12
        array_Tabella320(0, 1, 20) = 0.1
        ' Group 0, variant 2 has the widest swing of the three variants in this group: 0.33 at
        ' position 5 up to 0.66 at position 7, then down to 0.03 at position 20. The other groups
        ' also show the sharpest peak in variant 2, which helps when checking a row for typing
        ' errors.
        array_Tabella320(0, 2, 5) = 0.33
        array_Tabella320(0, 2, 6) = 0.57
        array_Tabella320(0, 2, 7) = 0.66
        array_Tabella320(0, 2, 8) = 0.62
        array_Tabella320(0, 2, 9) = 0.46
        array_Tabella320(0, 2, 10) = 0.33
        array_Tabella320(0, 2, 11) = 0.26
        array_Tabella320(0, 2, 12) = 0.21
        array_Tabella320(0, 2, 13) = 0.18
        array_Tabella320(0, 2, 14) = 0.16
        array_Tabella320(0, 2, 15) = 0.14
        array_Tabella320(0, 2, 16) = 0.12
        array_Tabella320(0, 2, 17) = 0.09
        array_Tabella320(0, 2, 18) = 0.06
        array_Tabella320(0, 2, 19) = 0.04
        array_Tabella320(0, 2, 20) = 0.03
        ' Group 1 reaches its high point one position later than group 0. Variant 0 holds 0.48 at
        ' positions 8 and 9, and variant 1 reaches 0.54 at position 8.
        array_Tabella320(1, 0, 5) = 0.29
        array_Tabella320(1, 0, 6) = 0.38
        array_Tabella320(1, 0, 7) = 0.44
        array_Tabella320(1, 0, 8) = 0.48
        array_Tabella320(1, 0, 9) = 0.48
        array_Tabella320(1, 0, 10) = 0.46
        array_Tabella320(1, 0, 11) = 0.41
        array_Tabella320(1, 0, 12) = 0.36
        array_Tabella320(1, 0, 13) = 0.28
        array_Tabella320(1, 0, 14) = 0.26
        array_Tabella320(1, 0, 15) = 0.23
        array_Tabella320(1, 0, 16) = 0.22
        array_Tabella320(1, 0, 17) = 0.2
        array_Tabella320(1, 0, 18) = 0.18
        array_Tabella320(1, 0, 19) = 0.16
        array_Tabella320(1, 0, 20) = 0.14
        array_Tabella320(1, 1, 5) = 0.27
        array_Tabella320(1, 1, 6) = 0.38
        array_Tabella320(1, 1, 7) = 0.48
        array_Tabella320(1, 1, 8) = 0.54
        array_Tabella320(1, 1, 9) = 0.52
        array_Tabella320(1, 1, 10) = 0.48
        array_Tabella320(1, 1, 11) = 0.41
        array_Tabella320(1, 1, 12) = 0.35
        array_Tabella320(1, 1, 13) = 0.28
        array_Tabella320(1, 1, 14) = 0.25
        array_Tabella320(1, 1, 15) = 0.23
        array_Tabella320(1, 1, 16) = 0.2
        array_Tabella320(1, 1, 17) = 0.18
        array_Tabella320(1, 1, 18) = 0.15
        array_Tabella320(1, 1, 19) = 0.14
        array_Tabella320(1, 1, 20) = 0.12
        ' Group 1, variant 2 climbs from 0.29 to 0.74 at position 8 and ends at 0.03, the same
        ' final value as group 0, variant 2.
        array_Tabella320(1, 2, 5) = 0.29
        array_Tabella320(1, 2, 6) = 0.51
        array_Tabella320(1, 2, 7) = 0.68
        array_Tabella320(1, 2, 8) = 0.74
        array_Tabella320(1, 2, 9) = 0.69
        array_Tabella320(1, 2, 10) = 0.53
        array_Tabella320(1, 2, 11) = 0.38
        array_Tabella320(1, 2, 12) = 0.27
        array_Tabella320(1, 2, 13) = 0.22
        array_Tabella320(1, 2, 14) = 0.18
        array_Tabella320(1, 2, 15) = 0.15
        array_Tabella320(1, 2, 16) = 0.12
        array_Tabella320(1, 2, 17) = 0.09
        array_Tabella320(1, 2, 18) = 0.06
        array_Tabella320(1, 2, 19) = 0.04
        array_Tabella320(1, 2, 20) = 0.03
        ' Group 2 is highest in the middle of the range. Variant 0 sits at 0.53 at positions 10
        ' and 11, and variant 1 at 0.57 at the same two positions.
        array_Tabella320(2, 0, 5) = 0.24
        array_Tabella320(2, 0, 6) = 0.29
        array_Tabella320(2, 0, 7) = 0.35
        array_Tabella320(2, 0, 8) = 0.43
        array_Tabella320(2, 0, 9) = 0.49
        array_Tabella320(2, 0, 10) = 0.53
        array_Tabella320(2, 0, 11) = 0.53
        array_Tabella320(2, 0, 12) = 0.51
        array_Tabella320(2, 0, 13) = 0.39
        array_Tabella320(2, 0, 14) = 0.35
        array_Tabella320(2, 0, 15) = 0.32
        array_Tabella320(2, 0, 16) = 0.29
        array_Tabella320(2, 0, 17) = 0.26
        array_Tabella320(2, 0, 18) = 0.23
        array_Tabella320(2, 0, 19) = 0.21
        array_Tabella320(2, 0, 20) = 0.19
        array_Tabella320(2, 1, 5) = 0.19
        array_Tabella320(2, 1, 6) = 0.24
        array_Tabella320(2, 1, 7) = 0.33
        array_Tabella320(2, 1, 8) = 0.44
        array_Tabella320(2, 1, 9) = 0.52
        array_Tabella320(2, 1, 10) = 0.57
        array_Tabella320(2, 1, 11) = 0.57
        array_Tabella320(2, 1, 12) = 0.53
        array_Tabella320(2, 1, 13) = 0.41
        array_Tabella320(2, 1, 14) = 0.36
        array_Tabella320(2, 1, 15) = 0.31
        array_Tabella320(2, 1, 16) = 0.27
        array_Tabella320(2, 1, 17) = 0.24
        array_Tabella320(2, 1, 18) = 0.21
        array_Tabella320(2, 1, 19) = 0.18
        array_Tabella320(2, 1, 20) = 0.16
        ' Group 2, variant 2 is the reverse of groups 0 and 1 at the low end: it starts at 0.03 at
        ' position 5 and peaks at 0.77 at position 10.
        array_Tabella320(2, 2, 5) = 0.03
        array_Tabella320(2, 2, 6) = 0.2
        array_Tabella320(2, 2, 7) = 0.41
        array_Tabella320(2, 2, 8) = 0.6
        array_Tabella320(2, 2, 9) = 0.73
        array_Tabella320(2, 2, 10) = 0.77
        array_Tabella320(2, 2, 11) = 0.72
        array_Tabella320(2, 2, 12) = 0.6
        array_Tabella320(2, 2, 13) = 0.44
        array_Tabella320(2, 2, 14) = 0.32
        array_Tabella320(2, 2, 15) = 0.23
        array_Tabella320(2, 2, 16) = 0.18
        array_Tabella320(2, 2, 17) = 0.14
        array_Tabella320(2, 2, 18) = 0.09
        array_Tabella320(2, 2, 19) = 0.07
        array_Tabella320(2, 2, 20) = 0.05
        ' Group 3 is highest later again. Variant 0 reaches 0.6 at position 12, and variant 1
        ' holds 0.6 at positions 12 and 13. Both dip slightly before rising: variant 0 goes from
        ' 0.33 to 0.31, and variant 1 goes from 0.27 to 0.24.
        array_Tabella320(3, 0, 5) = 0.33
        array_Tabella320(3, 0, 6) = 0.31
        array_Tabella320(3, 0, 7) = 0.32
        array_Tabella320(3, 0, 8) = 0.37
        array_Tabella320(3, 0, 9) = 0.43
        array_Tabella320(3, 0, 10) = 0.49
        array_Tabella320(3, 0, 11) = 0.55
        array_Tabella320(3, 0, 12) = 0.6
        array_Tabella320(3, 0, 13) = 0.57
        array_Tabella320(3, 0, 14) = 0.51
        array_Tabella320(3, 0, 15) = 0.48
        array_Tabella320(3, 0, 16) = 0.42
        array_Tabella320(3, 0, 17) = 0.37
        array_Tabella320(3, 0, 18) = 0.33
        array_Tabella320(3, 0, 19) = 0.29
        array_Tabella320(3, 0, 20) = 0.26
        array_Tabella320(3, 1, 5) = 0.27
        array_Tabella320(3, 1, 6) = 0.24
        array_Tabella320(3, 1, 7) = 0.28
        array_Tabella320(3, 1, 8) = 0.34
        array_Tabella320(3, 1, 9) = 0.42
        array_Tabella320(3, 1, 10) = 0.5
        array_Tabella320(3, 1, 11) = 0.58
        array_Tabella320(3, 1, 12) = 0.6
        array_Tabella320(3, 1, 13) = 0.6
        array_Tabella320(3, 1, 14) = 0.57
        array_Tabella320(3, 1, 15) = 0.53
        array_Tabella320(3, 1, 16) = 0.45
        array_Tabella320(3, 1, 17) = 0.37
        array_Tabella320(3, 1, 18) = 0.31
        array_Tabella320(3, 1, 19) = 0.27
        array_Tabella320(3, 1, 20) = 0.23
        ' Group 3, variant 2 bottoms out at 0.04 at position 6 and peaks at 0.82 at position 12,
        ' the highest value among groups 0 to 6.
        array_Tabella320(3, 2, 5) = 0.06
        array_Tabella320(3, 2, 6) = 0.04
        array_Tabella320(3, 2, 7) = 0.15
        array_Tabella320(3, 2, 8) = 0.31
        array_Tabella320(3, 2, 9) = 0.49
        array_Tabella320(3, 2, 10) = 0.65
        array_Tabella320(3, 2, 11) = 0.75
        array_Tabella320(3, 2, 12) = 0.82
        array_Tabella320(3, 2, 13) = 0.81
        array_Tabella320(3, 2, 14) = 0.75
        array_Tabella320(3, 2, 15) = 0.61
        array_Tabella320(3, 2, 16) = 0.42
        array_Tabella320(3, 2, 17) = 0.28
        array_Tabella320(3, 2, 18) = 0.19
        array_Tabella320(3, 2, 19) = 0.13
        array_Tabella320(3, 2, 20) = 0.09
        ' Group 4 is low at the start and high toward the end of the range. Variant 0 falls to
        ' 0.26 at position 9 before reaching 0.47 at position 14.
        array_Tabella320(4, 0, 5) = 0.35
        array_Tabella320(4, 0, 6) = 0.32
        array_Tabella320(4, 0, 7) = 0.3
        array_Tabella320(4, 0, 8) = 0.28
        array_Tabella320(4, 0, 9) = 0.26
        array_Tabella320(4, 0, 10) = 0.28
        array_Tabella320(4, 0, 11) = 0.3
        array_Tabella320(4, 0, 12) = 0.37
        array_Tabella320(4, 0, 13) = 0.43
        array_Tabella320(4, 0, 14) = 0.47
        array_Tabella320(4, 0, 15) = 0.46
        array_Tabella320(4, 0, 16) = 0.4
        array_Tabella320(4, 0, 17) = 0.34
        array_Tabella320(4, 0, 18) = 0.3
        array_Tabella320(4, 0, 19) = 0.27
        array_Tabella320(4, 0, 20) = 0.24
        ' Group 4, variant 1 has its low of 0.22 at position 9 and its high of 0.53 at position
        ' 15.
        array_Tabella320(4, 1, 5) = 0.31
        array_Tabella320(4, 1, 6) = 0.28
        array_Tabella320(4, 1, 7) = 0.25
        array_Tabella320(4, 1, 8) = 0.24
        array_Tabella320(4, 1, 9) = 0.22
        array_Tabella320(4, 1, 10) = 0.26
        array_Tabella320(4, 1, 11) = 0.33
        array_Tabella320(4, 1, 12) = 0.4
        array_Tabella320(4, 1, 13) = 0.46
        array_Tabella320(4, 1, 14) = 0.5
        array_Tabella320(4, 1, 15) = 0.53
        array_Tabella320(4, 1, 16) = 0.51
        array_Tabella320(4, 1, 17) = 0.44
        array_Tabella320(4, 1, 18) = 0.35
        array_Tabella320(4, 1, 19) = 0.29
        array_Tabella320(4, 1, 20) = 0.26
        ' Group 4, variant 2 stays between 0.09 and 0.14 up to position 10, then rises to 0.78 at
        ' positions 14 and 15.
        array_Tabella320(4, 2, 5) = 0.11
        array_Tabella320(4, 2, 6) = 0.1
        array_Tabella320(4, 2, 7) = 0.1
        array_Tabella320(4, 2, 8) = 0.09
        array_Tabella320(4, 2, 9) = 0.1
        array_Tabella320(4, 2, 10) = 0.14
        array_Tabella320(4, 2, 11) = 0.35
        array_Tabella320(4, 2, 12) = 0.54
        array_Tabella320(4, 2, 13) = 0.68
        array_Tabella320(4, 2, 14) = 0.78
        array_Tabella320(4, 2, 15) = 0.78
        array_Tabella320(4, 2, 16) = 0.68
        array_Tabella320(4, 2, 17) = 0.46
        array_Tabella320(4, 2, 18) = 0.29
        array_Tabella320(4, 2, 19) = 0.2
        array_Tabella320(4, 2, 20) = 0.14
        ' Group 5 peaks near the end of the range. Variant 0 reaches 0.44 at position 17, and
        ' variant 1 reaches 0.51 at position 17. Variant 0 has its low of 0.23 at position 11.
        array_Tabella320(5, 0, 5) = 0.38
        array_Tabella320(5, 0, 6) = 0.34
        array_Tabella320(5, 0, 7) = 0.32
        array_Tabella320(5, 0, 8) = 0.28
        array_Tabella320(5, 0, 9) = 0.26
        array_Tabella320(5, 0, 10) = 0.25
        array_Tabella320(5, 0, 11) = 0.23
        array_Tabella320(5, 0, 12) = 0.25
        array_Tabella320(5, 0, 13) = 0.26
        array_Tabella320(5, 0, 14) = 0.27
        array_Tabella320(5, 0, 15) = 0.36
        array_Tabella320(5, 0, 16) = 0.42
        array_Tabella320(5, 0, 17) = 0.44
        array_Tabella320(5, 0, 18) = 0.38
        array_Tabella320(5, 0, 19) = 0.33
        array_Tabella320(5, 0, 20) = 0.29
        array_Tabella320(5, 1, 5) = 0.34
        array_Tabella320(5, 1, 6) = 0.31
        array_Tabella320(5, 1, 7) = 0.28
        array_Tabella320(5, 1, 8) = 0.25
        array_Tabella320(5, 1, 9) = 0.23
        array_Tabella320(5, 1, 10) = 0.22
        array_Tabella320(5, 1, 11) = 0.21
        array_Tabella320(5, 1, 12) = 0.21
        array_Tabella320(5, 1, 13) = 0.23
        array_Tabella320(5, 1, 14) = 0.3
        array_Tabella320(5, 1, 15) = 0.4
        array_Tabella320(5, 1, 16) = 0.48
        array_Tabella320(5, 1, 17) = 0.51
        array_Tabella320(5, 1, 18) = 0.43
        array_Tabella320(5, 1, 19) = 0.35
        array_Tabella320(5, 1, 20) = 0.3
        ' Group 5, variant 2 stays at 0.1 to 0.17 through position 12 and then peaks at 0.76 at
        ' position 16.
        array_Tabella320(5, 2, 5) = 0.17
        array_Tabella320(5, 2, 6) = 0.14
        array_Tabella320(5, 2, 7) = 0.13
        array_Tabella320(5, 2, 8) = 0.11
        array_Tabella320(5, 2, 9) = 0.11
        array_Tabella320(5, 2, 10) = 0.1
        array_Tabella320(5, 2, 11) = 0.1
        array_Tabella320(5, 2, 12) = 0.15
        array_Tabella320(5, 2, 13) = 0.29
        array_Tabella320(5, 2, 14) = 0.49
        array_Tabella320(5, 2, 15) = 0.67
        array_Tabella320(5, 2, 16) = 0.76
        array_Tabella320(5, 2, 17) = 0.75
        array_Tabella320(5, 2, 18) = 0.53
        array_Tabella320(5, 2, 19) = 0.33
        array_Tabella320(5, 2, 20) = 0.22
        ' Group 6 has the latest and lowest peaks. Variant 0 reaches 0.39 at position 17, and
        ' variant 1 reaches 0.46 at position 17. Both fall to about 0.17 around positions 12 to 14
        ' first.
        array_Tabella320(6, 0, 5) = 0.33
        array_Tabella320(6, 0, 6) = 0.3
        array_Tabella320(6, 0, 7) = 0.28
        array_Tabella320(6, 0, 8) = 0.26
        array_Tabella320(6, 0, 9) = 0.24
        array_Tabella320(6, 0, 10) = 0.23
        array_Tabella320(6, 0, 11) = 0.22
        array_Tabella320(6, 0, 12) = 0.2
        array_Tabella320(6, 0, 13) = 0.18
        array_Tabella320(6, 0, 14) = 0.17
        array_Tabella320(6, 0, 15) = 0.25
        array_Tabella320(6, 0, 16) = 0.34
        array_Tabella320(6, 0, 17) = 0.39
        array_Tabella320(6, 0, 18) = 0.34
        array_Tabella320(6, 0, 19) = 0.29
        array_Tabella320(6, 0, 20) = 0.26
        array_Tabella320(6, 1, 5) = 0.3
        array_Tabella320(6, 1, 6) = 0.28
        array_Tabella320(6, 1, 7) = 0.25
        array_Tabella320(6, 1, 8) = 0.23
        array_Tabella320(6, 1, 9) = 0.22
        array_Tabella320(6, 1, 10) = 0.2
        array_Tabella320(6, 1, 11) = 0.19
        array_Tabella320(6, 1, 12) = 0.17
        array_Tabella320(6, 1, 13) = 0.17
        array_Tabella320(6, 1, 14) = 0.19
        array_Tabella320(6, 1, 15) = 0.29
        array_Tabella320(6, 1, 16) = 0.4
        array_Tabella320(6, 1, 17) = 0.46
        array_Tabella320(6, 1, 18) = 0.4
        array_Tabella320(6, 1, 19) = 0.32
        array_Tabella320(6, 1, 20) = 0.26
        ' Group 6, variant 2 holds 0.12 across positions 7 to 11 and peaks at 0.73 at position 17.
        array_Tabella320(6, 2, 5) = 0.18
        array_Tabella320(6, 2, 6) = 0.14
        array_Tabella320(6, 2, 7) = 0.12
        array_Tabella320(6, 2, 8) = 0.12
        array_Tabella320(6, 2, 9) = 0.12
        array_Tabella320(6, 2, 10) = 0.12
        array_Tabella320(6, 2, 11) = 0.12
        array_Tabella320(6, 2, 12) = 0.11
        array_Tabella320(6, 2, 13) = 0.13
        array_Tabella320(6, 2, 14) = 0.27
        array_Tabella320(6, 2, 15) = 0.48
        array_Tabella320(6, 2, 16) = 0.65
        array_Tabella320(6, 2, 17) = 0.73
        array_Tabella320(6, 2, 18) = 0.49
        array_Tabella320(6, 2, 19) = 0.31
        array_Tabella320(6, 2, 20) = 0.21
        ' Group 7 differs from groups 0 to 6. Instead of a single hump, its values climb to a
        ' plateau that lasts through position 17 and then drop sharply. In variant 0, values rise
        ' from 0.31 to 0.78 at positions 16 and 17, then fall straight to 0.59 at position 18.
        array_Tabella320(7, 0, 5) = 0.31
        array_Tabella320(7, 0, 6) = 0.57
        array_Tabella320(7, 0, 7) = 0.64
        array_Tabella320(7, 0, 8) = 0.68
        array_Tabella320(7, 0, 9) = 0.72
        array_Tabella320(7, 0, 10) = 0.73
        array_Tabella320(7, 0, 11) = 0.73
        array_Tabella320(7, 0, 12) = 0.74
        array_Tabella320(7, 0, 13) = 0.74
        array_Tabella320(7, 0, 14) = 0.75
        array_Tabella320(7, 0, 15) = 0.76
        array_Tabella320(7, 0, 16) = 0.78
        array_Tabella320(7, 0, 17) = 0.78
        array_Tabella320(7, 0, 18) = 0.59
        array_Tabella320(7, 0, 19) = 0.52
        array_Tabella320(7, 0, 20) = 0.46
        ' Group 7, variant 1 follows the same plateau shape: it rises to 0.83 at position 17, then
        ' falls to 0.6 at position 18.
        array_Tabella320(7, 1, 5) = 0.3
        array_Tabella320(7, 1, 6) = 0.47
        array_Tabella320(7, 1, 7) = 0.6
        array_Tabella320(7, 1, 8) = 0.67
        array_Tabella320(7, 1, 9) = 0.72
        array_Tabella320(7, 1, 10) = 0.74
        array_Tabella320(7, 1, 11) = 0.77
        array_Tabella320(7, 1, 12) = 0.78
        array_Tabella320(7, 1, 13) = 0.79
        array_Tabella320(7, 1, 14) = 0.8
        array_Tabella320(7, 1, 15) = 0.81
        array_Tabella320(7, 1, 16) = 0.82
        array_Tabella320(7, 1, 17) = 0.83
        array_Tabella320(7, 1, 18) = 0.6
        array_Tabella320(7, 1, 19) = 0.51
        array_Tabella320(7, 1, 20) = 0.44
        ' Group 7, variant 2 holds the table's extremes. It jumps from 0.07 at position 6 to 0.53
        ' at position 7, climbs to 0.99 at position 17, then falls to 0.62, 0.34 and 0.24 over
        ' positions 18 to 20.
        array_Tabella320(7, 2, 5) = 0.04
        array_Tabella320(7, 2, 6) = 0.07
        array_Tabella320(7, 2, 7) = 0.53
        array_Tabella320(7, 2, 8) = 0.7
        array_Tabella320(7, 2, 9) = 0.78
        array_Tabella320(7, 2, 10) = 0.84
        array_Tabella320(7, 2, 11) = 0.88
        array_Tabella320(7, 2, 12) = 0.91
        array_Tabella320(7, 2, 13) = 0.93
        array_Tabella320(7, 2, 14) = 0.95
        array_Tabella320(7, 2, 15) = 0.97
        array_Tabella320(7, 2, 16) = 0.98
        array_Tabella320(7, 2, 17) = 0.99
        array_Tabella320(7, 2, 18) = 0.62
        array_Tabella320(7, 2, 19) = 0.34
        ' Last assignment; entry (7, 2, 20) is the highest index written, so the array needs upper
        ' bounds of at least 7, 2 and 20.
        array_Tabella320(7, 2, 20) = 0.24

    End Sub


End Class
