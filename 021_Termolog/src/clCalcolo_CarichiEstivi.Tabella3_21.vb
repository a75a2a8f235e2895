' Fills the class's three-index coefficient array array_Tabella321_Senza with fixed values written
' straight into the code, and provides a second loader that only writes a warning to the program
' log. Neither sub takes arguments or returns anything. Both work purely by side effect on
' class-level state declared in another part of the partial class. Code elsewhere in the class
' that reads array_Tabella321_Senza only sees these numbers after CaricaDati_Tabella_3_21_Senza
' has run, because nothing else in this file writes the array. Every cell it sets gets the same
' value on each call, so running it more than once does no harm.
Option Strict Off
Option Explicit On

Partial Public Class clCalcolo_CarichiEstivi

    ''' <summary>
    ''' Loads 8 × 3 groups of 12 values: first index 0 to 7, second index 0 to 2, third index 5 to
    ''' 16. Slots with a third index below 5 or above 16 are never written here and keep whatever
    ''' the array already held. A lookup such as (3, 1, 12) returns 0.68 once this sub has run. The
    ''' array must already be allocated with bounds that cover these indices before the call.
    ''' </summary>
    Private Sub CaricaDati_Tabella_3_21_Senza()
        ' With this in force, a failing assignment is skipped and the next one still runs, and no
        ' error reaches the caller. An index past the array's bounds, or an array not yet
        ' allocated, is such a failure. A wrongly sized array therefore ends up partly filled or
        ' left untouched, with no message.
        On Error Resume Next

        ' First index 0, second index 0: values rise from 0.34 to a peak of 0.47 at third index 7,
        ' then fall steadily to 0.25 at 16.
        array_Tabella321_Senza(0, 0, 5) = 0.34
        array_Tabella321_Senza(0, 0, 6) = 0.42
        array_Tabella321_Senza(0, 0, 7) = 0.47
        array_Tabella321_Senza(0, 0, 8) = 0.45
        array_Tabella321_Senza(0, 0, 9) = 0.42
        array_Tabella321_Senza(0, 0, 10) = 0.39
        array_Tabella321_Senza(0, 0, 11) = 0.36
        array_Tabella321_Senza(0, 0, 12) = 0.33
        array_Tabella321_Senza(0, 0, 13) = 0.3
        array_Tabella321_Senza(0, 0, 14) = 0.29
        array_Tabella321_Senza(0, 0, 15) = 0.26
        array_Tabella321_Senza(0, 0, 16) = 0.25

        ' Same first index, second index 1. The peak is still at third index 7 (0.5), but the tail
        ' drops lower, to 0.2 at 16.
        array_Tabella321_Senza(0, 1, 5) = 0.35
        array_Tabella321_Senza(0, 1, 6) = 0.45
        array_Tabella321_Senza(0, 1, 7) = 0.5
        array_Tabella321_Senza(0, 1, 8) = 0.49
        array_Tabella321_Senza(0, 1, 9) = 0.45
        array_Tabella321_Senza(0, 1, 10) = 0.42
        array_Tabella321_Senza(0, 1, 11) = 0.34
        array_Tabella321_Senza(0, 1, 12) = 0.3
        array_Tabella321_Senza(0, 1, 13) = 0.27
        array_Tabella321_Senza(0, 1, 14) = 0.26
        array_Tabella321_Senza(0, 1, 15) = 0.23
        array_Tabella321_Senza(0, 1, 16) = 0.2

        ' Second index 2 gives the widest spread for first index 0, from 0.69 at third index 7
        ' down to 0.12 at 16. The same holds for every first index below 7: its second-index-2
        ' group has both the lowest and the highest value.
        array_Tabella321_Senza(0, 2, 5) = 0.4
        array_Tabella321_Senza(0, 2, 6) = 0.62
        array_Tabella321_Senza(0, 2, 7) = 0.69
        array_Tabella321_Senza(0, 2, 8) = 0.64
        array_Tabella321_Senza(0, 2, 9) = 0.48
        array_Tabella321_Senza(0, 2, 10) = 0.34
        array_Tabella321_Senza(0, 2, 11) = 0.27
        array_Tabella321_Senza(0, 2, 12) = 0.22
        array_Tabella321_Senza(0, 2, 13) = 0.18
        array_Tabella321_Senza(0, 2, 14) = 0.16
        array_Tabella321_Senza(0, 2, 15) = 0.14
        array_Tabella321_Senza(0, 2, 16) = 0.12


        ' First index 1: the peak moves later than in group 0. It reaches 0.53 at third indices 8
        ' and 9 for second index 0, and 0.58 at index 8 for second index 1.
        array_Tabella321_Senza(1, 0, 5) = 0.36
        array_Tabella321_Senza(1, 0, 6) = 0.44
        array_Tabella321_Senza(1, 0, 7) = 0.5
        array_Tabella321_Senza(1, 0, 8) = 0.53
        array_Tabella321_Senza(1, 0, 9) = 0.53
        array_Tabella321_Senza(1, 0, 10) = 0.5
        array_Tabella321_Senza(1, 0, 11) = 0.44
        array_Tabella321_Senza(1, 0, 12) = 0.39
        array_Tabella321_Senza(1, 0, 13) = 0.36
        array_Tabella321_Senza(1, 0, 14) = 0.34
        array_Tabella321_Senza(1, 0, 15) = 0.3
        array_Tabella321_Senza(1, 0, 16) = 0.28

        array_Tabella321_Senza(1, 1, 5) = 0.34
        array_Tabella321_Senza(1, 1, 6) = 0.44
        array_Tabella321_Senza(1, 1, 7) = 0.54
        array_Tabella321_Senza(1, 1, 8) = 0.58
        array_Tabella321_Senza(1, 1, 9) = 0.57
        array_Tabella321_Senza(1, 1, 10) = 0.51
        array_Tabella321_Senza(1, 1, 11) = 0.44
        array_Tabella321_Senza(1, 1, 12) = 0.39
        array_Tabella321_Senza(1, 1, 13) = 0.34
        array_Tabella321_Senza(1, 1, 14) = 0.31
        array_Tabella321_Senza(1, 1, 15) = 0.28
        array_Tabella321_Senza(1, 1, 16) = 0.24

        ' Second index 2 for first index 1 spans 0.12 to 0.76, with the maximum at third index 8.
        array_Tabella321_Senza(1, 2, 5) = 0.36
        array_Tabella321_Senza(1, 2, 6) = 0.56
        array_Tabella321_Senza(1, 2, 7) = 0.71
        array_Tabella321_Senza(1, 2, 8) = 0.76
        array_Tabella321_Senza(1, 2, 9) = 0.7
        array_Tabella321_Senza(1, 2, 10) = 0.54
        array_Tabella321_Senza(1, 2, 11) = 0.39
        array_Tabella321_Senza(1, 2, 12) = 0.28
        array_Tabella321_Senza(1, 2, 13) = 0.23
        array_Tabella321_Senza(1, 2, 14) = 0.18
        array_Tabella321_Senza(1, 2, 15) = 0.15
        array_Tabella321_Senza(1, 2, 16) = 0.12

        ' First index 2: values climb through the morning part of the range. The maximum comes at
        ' third index 10 (0.58), later than in groups 0 and 1.
        array_Tabella321_Senza(2, 0, 5) = 0.34
        array_Tabella321_Senza(2, 0, 6) = 0.37
        array_Tabella321_Senza(2, 0, 7) = 0.43
        array_Tabella321_Senza(2, 0, 8) = 0.5
        array_Tabella321_Senza(2, 0, 9) = 0.54
        array_Tabella321_Senza(2, 0, 10) = 0.58
        array_Tabella321_Senza(2, 0, 11) = 0.57
        array_Tabella321_Senza(2, 0, 12) = 0.55
        array_Tabella321_Senza(2, 0, 13) = 0.5
        array_Tabella321_Senza(2, 0, 14) = 0.45
        array_Tabella321_Senza(2, 0, 15) = 0.41
        array_Tabella321_Senza(2, 0, 16) = 0.37

        array_Tabella321_Senza(2, 1, 5) = 0.29
        array_Tabella321_Senza(2, 1, 6) = 0.33
        array_Tabella321_Senza(2, 1, 7) = 0.41
        array_Tabella321_Senza(2, 1, 8) = 0.51
        array_Tabella321_Senza(2, 1, 9) = 0.58
        array_Tabella321_Senza(2, 1, 10) = 0.61
        array_Tabella321_Senza(2, 1, 11) = 0.61
        array_Tabella321_Senza(2, 1, 12) = 0.56
        array_Tabella321_Senza(2, 1, 13) = 0.49
        array_Tabella321_Senza(2, 1, 14) = 0.44
        array_Tabella321_Senza(2, 1, 15) = 0.37
        array_Tabella321_Senza(2, 1, 16) = 0.33

        ' The lowest starting value of any group is here: 0.14 at third index 5. The values rise
        ' to 0.79 at third index 10, then fall to 0.18.
        array_Tabella321_Senza(2, 2, 5) = 0.14
        array_Tabella321_Senza(2, 2, 6) = 0.27
        array_Tabella321_Senza(2, 2, 7) = 0.47
        array_Tabella321_Senza(2, 2, 8) = 0.64
        array_Tabella321_Senza(2, 2, 9) = 0.75
        array_Tabella321_Senza(2, 2, 10) = 0.79
        array_Tabella321_Senza(2, 2, 11) = 0.73
        array_Tabella321_Senza(2, 2, 12) = 0.61
        array_Tabella321_Senza(2, 2, 13) = 0.45
        array_Tabella321_Senza(2, 2, 14) = 0.32
        array_Tabella321_Senza(2, 2, 15) = 0.23
        array_Tabella321_Senza(2, 2, 16) = 0.18

        ' First index 3: the peak falls late in the range, at third index 13, where second index 0
        ' gives 0.66 and second index 1 gives 0.7.
        array_Tabella321_Senza(3, 0, 5) = 0.47
        array_Tabella321_Senza(3, 0, 6) = 0.43
        array_Tabella321_Senza(3, 0, 7) = 0.42
        array_Tabella321_Senza(3, 0, 8) = 0.46
        array_Tabella321_Senza(3, 0, 9) = 0.51
        array_Tabella321_Senza(3, 0, 10) = 0.56
        array_Tabella321_Senza(3, 0, 11) = 0.61
        array_Tabella321_Senza(3, 0, 12) = 0.65
        array_Tabella321_Senza(3, 0, 13) = 0.66
        array_Tabella321_Senza(3, 0, 14) = 0.65
        array_Tabella321_Senza(3, 0, 15) = 0.61
        array_Tabella321_Senza(3, 0, 16) = 0.54

        array_Tabella321_Senza(3, 1, 5) = 0.44
        array_Tabella321_Senza(3, 1, 6) = 0.37
        array_Tabella321_Senza(3, 1, 7) = 0.39
        array_Tabella321_Senza(3, 1, 8) = 0.43
        array_Tabella321_Senza(3, 1, 9) = 0.5
        array_Tabella321_Senza(3, 1, 10) = 0.57
        array_Tabella321_Senza(3, 1, 11) = 0.64
        array_Tabella321_Senza(3, 1, 12) = 0.68
        array_Tabella321_Senza(3, 1, 13) = 0.7
        array_Tabella321_Senza(3, 1, 14) = 0.68
        array_Tabella321_Senza(3, 1, 15) = 0.63
        array_Tabella321_Senza(3, 1, 16) = 0.53

        ' For first index 3, second index 2 dips to 0.19 at third index 6 before rising to 0.84 at
        ' 12. That is the highest value in any group with first index below 7.
        array_Tabella321_Senza(3, 2, 5) = 0.28
        array_Tabella321_Senza(3, 2, 6) = 0.19
        array_Tabella321_Senza(3, 2, 7) = 0.25
        array_Tabella321_Senza(3, 2, 8) = 0.38
        array_Tabella321_Senza(3, 2, 9) = 0.54
        array_Tabella321_Senza(3, 2, 10) = 0.68
        array_Tabella321_Senza(3, 2, 11) = 0.78
        array_Tabella321_Senza(3, 2, 12) = 0.84
        array_Tabella321_Senza(3, 2, 13) = 0.82
        array_Tabella321_Senza(3, 2, 14) = 0.76
        array_Tabella321_Senza(3, 2, 15) = 0.61
        array_Tabella321_Senza(3, 2, 16) = 0.42

        ' First index 4: each of its groups first falls to a minimum around third index 9, then
        ' rises to its maximum near 15. For second index 0 this runs from 0.34 up to 0.6.
        array_Tabella321_Senza(4, 0, 5) = 0.51
        array_Tabella321_Senza(4, 0, 6) = 0.44
        array_Tabella321_Senza(4, 0, 7) = 0.4
        array_Tabella321_Senza(4, 0, 8) = 0.37
        array_Tabella321_Senza(4, 0, 9) = 0.34
        array_Tabella321_Senza(4, 0, 10) = 0.36
        array_Tabella321_Senza(4, 0, 11) = 0.41
        array_Tabella321_Senza(4, 0, 12) = 0.47
        array_Tabella321_Senza(4, 0, 13) = 0.54
        array_Tabella321_Senza(4, 0, 14) = 0.57
        array_Tabella321_Senza(4, 0, 15) = 0.6
        array_Tabella321_Senza(4, 0, 16) = 0.58

        array_Tabella321_Senza(4, 1, 5) = 0.53
        array_Tabella321_Senza(4, 1, 6) = 0.44
        array_Tabella321_Senza(4, 1, 7) = 0.37
        array_Tabella321_Senza(4, 1, 8) = 0.35
        array_Tabella321_Senza(4, 1, 9) = 0.31
        array_Tabella321_Senza(4, 1, 10) = 0.33
        array_Tabella321_Senza(4, 1, 11) = 0.39
        array_Tabella321_Senza(4, 1, 12) = 0.46
        array_Tabella321_Senza(4, 1, 13) = 0.55
        array_Tabella321_Senza(4, 1, 14) = 0.62
        array_Tabella321_Senza(4, 1, 15) = 0.64
        array_Tabella321_Senza(4, 1, 16) = 0.6

        ' This group bottoms out at 0.17 (third index 9) and reaches 0.8 at third index 14.
        array_Tabella321_Senza(4, 2, 5) = 0.48
        array_Tabella321_Senza(4, 2, 6) = 0.32
        array_Tabella321_Senza(4, 2, 7) = 0.25
        array_Tabella321_Senza(4, 2, 8) = 0.2
        array_Tabella321_Senza(4, 2, 9) = 0.17
        array_Tabella321_Senza(4, 2, 10) = 0.19
        array_Tabella321_Senza(4, 2, 11) = 0.39
        array_Tabella321_Senza(4, 2, 12) = 0.56
        array_Tabella321_Senza(4, 2, 13) = 0.7
        array_Tabella321_Senza(4, 2, 14) = 0.8
        array_Tabella321_Senza(4, 2, 15) = 0.79
        array_Tabella321_Senza(4, 2, 16) = 0.69

        ' First index 5 has the reverse shape of groups 0 to 2: the values are high at third index
        ' 5, lowest around 11 to 12, and high again at 16. For second index 0 the range is 0.56,
        ' down to 0.31, back up to 0.54.
        array_Tabella321_Senza(5, 0, 5) = 0.56
        array_Tabella321_Senza(5, 0, 6) = 0.49
        array_Tabella321_Senza(5, 0, 7) = 0.44
        array_Tabella321_Senza(5, 0, 8) = 0.39
        array_Tabella321_Senza(5, 0, 9) = 0.36
        array_Tabella321_Senza(5, 0, 10) = 0.33
        array_Tabella321_Senza(5, 0, 11) = 0.31
        array_Tabella321_Senza(5, 0, 12) = 0.31
        array_Tabella321_Senza(5, 0, 13) = 0.35
        array_Tabella321_Senza(5, 0, 14) = 0.42
        array_Tabella321_Senza(5, 0, 15) = 0.49
        array_Tabella321_Senza(5, 0, 16) = 0.54

        array_Tabella321_Senza(5, 1, 5) = 0.6
        array_Tabella321_Senza(5, 1, 6) = 0.52
        array_Tabella321_Senza(5, 1, 7) = 0.44
        array_Tabella321_Senza(5, 1, 8) = 0.39
        array_Tabella321_Senza(5, 1, 9) = 0.34
        array_Tabella321_Senza(5, 1, 10) = 0.31
        array_Tabella321_Senza(5, 1, 11) = 0.29
        array_Tabella321_Senza(5, 1, 12) = 0.28
        array_Tabella321_Senza(5, 1, 13) = 0.33
        array_Tabella321_Senza(5, 1, 14) = 0.43
        array_Tabella321_Senza(5, 1, 15) = 0.51
        array_Tabella321_Senza(5, 1, 16) = 0.57


        ' Both ends of this group equal 0.77 (third indices 5 and 16), with a minimum of 0.16 at
        ' third index 11.
        array_Tabella321_Senza(5, 2, 5) = 0.77
        array_Tabella321_Senza(5, 2, 6) = 0.56
        array_Tabella321_Senza(5, 2, 7) = 0.38
        array_Tabella321_Senza(5, 2, 8) = 0.28
        array_Tabella321_Senza(5, 2, 9) = 0.22
        array_Tabella321_Senza(5, 2, 10) = 0.18
        array_Tabella321_Senza(5, 2, 11) = 0.16
        array_Tabella321_Senza(5, 2, 12) = 0.19
        array_Tabella321_Senza(5, 2, 13) = 0.33
        array_Tabella321_Senza(5, 2, 14) = 0.52
        array_Tabella321_Senza(5, 2, 15) = 0.69
        array_Tabella321_Senza(5, 2, 16) = 0.77

        ' First index 6 follows the same falling-then-rising shape as group 5, but lower. For
        ' second index 0 the values fall from 0.49 to 0.26 at third indices 12 and 13, then rise
        ' to 0.44.
        array_Tabella321_Senza(6, 0, 5) = 0.49
        array_Tabella321_Senza(6, 0, 6) = 0.44
        array_Tabella321_Senza(6, 0, 7) = 0.39
        array_Tabella321_Senza(6, 0, 8) = 0.36
        array_Tabella321_Senza(6, 0, 9) = 0.33
        array_Tabella321_Senza(6, 0, 10) = 0.3
        array_Tabella321_Senza(6, 0, 11) = 0.28
        array_Tabella321_Senza(6, 0, 12) = 0.26
        array_Tabella321_Senza(6, 0, 13) = 0.26
        array_Tabella321_Senza(6, 0, 14) = 0.3
        array_Tabella321_Senza(6, 0, 15) = 0.37
        array_Tabella321_Senza(6, 0, 16) = 0.44

        array_Tabella321_Senza(6, 1, 5) = 0.54
        array_Tabella321_Senza(6, 1, 6) = 0.49
        array_Tabella321_Senza(6, 1, 7) = 0.41
        array_Tabella321_Senza(6, 1, 8) = 0.35
        array_Tabella321_Senza(6, 1, 9) = 0.31
        array_Tabella321_Senza(6, 1, 10) = 0.28
        array_Tabella321_Senza(6, 1, 11) = 0.25
        array_Tabella321_Senza(6, 1, 12) = 0.23
        array_Tabella321_Senza(6, 1, 13) = 0.24
        array_Tabella321_Senza(6, 1, 14) = 0.3
        array_Tabella321_Senza(6, 1, 15) = 0.39
        array_Tabella321_Senza(6, 1, 16) = 0.48

        ' This group's values run 0.75, down to 0.15 at third index 12, and back up to 0.66 at 16.
        array_Tabella321_Senza(6, 2, 5) = 0.75
        array_Tabella321_Senza(6, 2, 6) = 0.53
        array_Tabella321_Senza(6, 2, 7) = 0.36
        array_Tabella321_Senza(6, 2, 8) = 0.28
        array_Tabella321_Senza(6, 2, 9) = 0.24
        array_Tabella321_Senza(6, 2, 10) = 0.19
        array_Tabella321_Senza(6, 2, 11) = 0.17
        array_Tabella321_Senza(6, 2, 12) = 0.15
        array_Tabella321_Senza(6, 2, 13) = 0.17
        array_Tabella321_Senza(6, 2, 14) = 0.3
        array_Tabella321_Senza(6, 2, 15) = 0.5
        array_Tabella321_Senza(6, 2, 16) = 0.66

        ' First index 7 stays far flatter and higher than the other groups. Second index 0 lies
        ' between 0.75 and 0.96, and second index 1 between 0.81 and 0.95.
        array_Tabella321_Senza(7, 0, 5) = 0.96
        array_Tabella321_Senza(7, 0, 6) = 0.75
        array_Tabella321_Senza(7, 0, 7) = 0.79
        array_Tabella321_Senza(7, 0, 8) = 0.83
        array_Tabella321_Senza(7, 0, 9) = 0.84
        array_Tabella321_Senza(7, 0, 10) = 0.86
        array_Tabella321_Senza(7, 0, 11) = 0.88
        array_Tabella321_Senza(7, 0, 12) = 0.88
        array_Tabella321_Senza(7, 0, 13) = 0.91
        array_Tabella321_Senza(7, 0, 14) = 0.92
        array_Tabella321_Senza(7, 0, 15) = 0.93
        array_Tabella321_Senza(7, 0, 16) = 0.93

        array_Tabella321_Senza(7, 1, 5) = 0.81
        array_Tabella321_Senza(7, 1, 6) = 0.84
        array_Tabella321_Senza(7, 1, 7) = 0.86
        array_Tabella321_Senza(7, 1, 8) = 0.89
        array_Tabella321_Senza(7, 1, 9) = 0.91
        array_Tabella321_Senza(7, 1, 10) = 0.93
        array_Tabella321_Senza(7, 1, 11) = 0.93
        array_Tabella321_Senza(7, 1, 12) = 0.94
        array_Tabella321_Senza(7, 1, 13) = 0.94
        array_Tabella321_Senza(7, 1, 14) = 0.95
        array_Tabella321_Senza(7, 1, 15) = 0.95
        array_Tabella321_Senza(7, 1, 16) = 0.95

        ' Every cell of (7, 2, 5 to 16) is exactly 1. When a later step multiplies by these
        ' values, they leave the other operand unchanged.
        array_Tabella321_Senza(7, 2, 5) = 1
        array_Tabella321_Senza(7, 2, 6) = 1
        array_Tabella321_Senza(7, 2, 7) = 1
        array_Tabella321_Senza(7, 2, 8) = 1
        array_Tabella321_Senza(7, 2, 9) = 1
        array_Tabella321_Senza(7, 2, 10) = 1
        array_Tabella321_Senza(7, 2, 11) = 1
        array_Tabella321_Senza(7, 2, 12) = 1
        array_Tabella321_Senza(7, 2, 13) = 1
        array_Tabella321_Senza(7, 2, 14) = 1
        array_Tabella321_Senza(7, 2, 15) = 1
        array_Tabella321_Senza(7, 2, 16) = 1


    End Sub

    ''' <summary>
    ''' Table 3.21 with shading (array_Tabella321_Con, 8 × 3 × 24 storage factors of the solar gains through shaded
    ''' glass), the counterpart of CaricaDati_Tabella_3_21_Senza. Its values are not in this build: the sub says so in
    ''' the log and leaves the array as it is (zeros), so the calculation goes on without those gains.
    ''' </summary>
    Private Sub CaricaDati_Tabella_3_21_Con()
        ' Each call writes the message once more, so calling this sub repeatedly adds one warning
        ' to the log per call. Unlike the loader above, it has no On Error Resume Next, so an
        ' exception raised by the logger propagates to the caller.
        Strumenti.LogWriter.Log.WriteMessage("Carichi estivi: i valori della tabella 3.21 (vetri con ombreggiamento) non sono disponibili in questa versione", TraceEventType.Warning)
    End Sub

End Class
