' Loads a fixed lookup table into the class-level array array_Tabella39 and does nothing else:
' fourteen rows of 24 constants each, addressed as (first index, second index, slot). First index
' 0 receives five rows, with second index 0 to 4. First indices 1, 2 and 3 receive three rows
' each, with second index 1 to 3. Within every row the constants carry tags 1 to 24 in trailing
' comments but are stored rotated, so tag t goes to slot (t + 4) Mod 24. Any code reading these
' slots depends on this routine having run on an array already sized to at least (3, 4, 23).
Partial Public Class clCalcolo_CarichiEstivi

    ''' <summary>
    ''' Being Private and parameterless, it is called only from within the class. Each call writes
    ''' the same 336 slots with the same constants, so a repeat call leaves the contents unchanged.
    ''' Second index 0 and 4 under first indices 1, 2 and 3 are never written here, so those slots
    ''' keep whatever the array already held. Most rows contain negative constants, so callers must
    ''' accept values below zero.
    ''' </summary>
    Private Sub CaricaDati_Tabella_3_9_COPERTURA_PAVIMENTO()
        ' With this handler any failing assignment, such as an index past the array's bounds or an
        ' array not yet created, is skipped and execution continues with the next line. No error
        ' reaches the caller, and a sizing mismatch shows up only as slots left unfilled.
        On Error Resume Next
        '   Accoppiamenti
        '   Classe
        array_Tabella39(0, 0, 5) = -2.5 '1_leggero
        ' Row (0, 0), tagged 1_leggero. Tag t maps to slot (t + 4) Mod 24, so tag 2 goes to slot
        ' 6, and tag 1 on the line above went to slot 5. To read by tag, add 4 and wrap. To read
        ' by slot, subtract 4 and wrap.
        array_Tabella39(0, 0, 6) = -3.6 '2
        array_Tabella39(0, 0, 7) = -4.1 '3
        array_Tabella39(0, 0, 8) = -3.1 '4
        array_Tabella39(0, 0, 9) = -0.8 '5
        array_Tabella39(0, 0, 10) = 3.6 '6
        array_Tabella39(0, 0, 11) = 8.1 '7
        array_Tabella39(0, 0, 12) = 13.1    '8
        array_Tabella39(0, 0, 13) = 17.5    '9
        array_Tabella39(0, 0, 14) = 20.8    '10
        array_Tabella39(0, 0, 15) = 23.6    '11
        array_Tabella39(0, 0, 16) = 25.2    '12
        array_Tabella39(0, 0, 17) = 24.7    '13
        array_Tabella39(0, 0, 18) = 22.5    '14
        array_Tabella39(0, 0, 19) = 19.2    '15
        array_Tabella39(0, 0, 20) = 15.2    '16
        array_Tabella39(0, 0, 21) = 11.9    '17
        array_Tabella39(0, 0, 22) = 8.5 '18
        array_Tabella39(0, 0, 23) = 5.3 '19
        ' This is where the rotation wraps: tag 20 gives (20 + 4) Mod 24 = 0, so tags 20 to 24
        ' fill slots 0 to 4. Every row in the routine uses this same order, slots 5 to 23 and then
        ' 0 to 4, and a row is complete only after its last five lines.
        array_Tabella39(0, 0, 0) = 3.6  '20
        array_Tabella39(0, 0, 1) = 1.3  '21
        array_Tabella39(0, 0, 2) = 0.2  '22
        array_Tabella39(0, 0, 3) = -0.8 '23
        ' Row (0, 0) runs from -4.1 at tag 3 (slot 7) to 25.2 at tag 12 (slot 16), a spread of
        ' 29.3, the widest of all fourteen rows.
        array_Tabella39(0, 0, 4) = -1.9 '24
        ' Row (0, 1), tagged 1_medio, runs from -1.4 at tag 3 to 23.6 at tags 12 and 13. Moving
        ' along second index 0 to 4 under first index 0, each row's lowest value rises and its
        ' highest falls. The spread therefore shrinks from 29.3 through 25.0, 21.7 and 18.3 to
        ' 14.5.
        array_Tabella39(0, 1, 5) = -0.3 '1_medio
        array_Tabella39(0, 1, 6) = -0.8 '2
        array_Tabella39(0, 1, 7) = -1.4 '3
        array_Tabella39(0, 1, 8) = -0.8 '4
        array_Tabella39(0, 1, 9) = 0.8  '5
        array_Tabella39(0, 1, 10) = 4.7 '6
        array_Tabella39(0, 1, 11) = 8.5 '7
        array_Tabella39(0, 1, 12) = 12.5    '8
        array_Tabella39(0, 1, 13) = 16.4    '9
        array_Tabella39(0, 1, 14) = 19.7    '10
        array_Tabella39(0, 1, 15) = 22.5    '11
        array_Tabella39(0, 1, 16) = 23.6    '12
        array_Tabella39(0, 1, 17) = 23.6    '13
        array_Tabella39(0, 1, 18) = 21.9    '14
        array_Tabella39(0, 1, 19) = 19.2    '15
        array_Tabella39(0, 1, 20) = 16.4    '16
        array_Tabella39(0, 1, 21) = 13.6    '17
        array_Tabella39(0, 1, 22) = 10.8    '18
        array_Tabella39(0, 1, 23) = 8.1 '19
        array_Tabella39(0, 1, 0) = 6.4  '20
        array_Tabella39(0, 1, 1) = 4.2  '21
        array_Tabella39(0, 1, 2) = 3    '22
        array_Tabella39(0, 1, 3) = 1.9  '23
        array_Tabella39(0, 1, 4) = 0.8  '24
        ' Row (0, 2), tagged 2_leggero, runs from 0.8 at tag 3 to 22.5 at tag 13, a spread of
        ' 21.7. It is the first row under first index 0 with no negative constant.
        array_Tabella39(0, 2, 5) = 1.9  '2_leggero
        array_Tabella39(0, 2, 6) = 1.3  '2
        array_Tabella39(0, 2, 7) = 0.8  '3
        array_Tabella39(0, 2, 8) = 1.3  '4
        array_Tabella39(0, 2, 9) = 3    '5
        array_Tabella39(0, 2, 10) = 5.3 '6
        array_Tabella39(0, 2, 11) = 8.5 '7
        array_Tabella39(0, 2, 12) = 12.5    '8
        array_Tabella39(0, 2, 13) = 15.2    '9
        array_Tabella39(0, 2, 14) = 18.1    '10
        array_Tabella39(0, 2, 15) = 20.8    '11
        array_Tabella39(0, 2, 16) = 21.9    '12
        array_Tabella39(0, 2, 17) = 22.5    '13
        array_Tabella39(0, 2, 18) = 21.3    '14
        array_Tabella39(0, 2, 19) = 19.2    '15
        array_Tabella39(0, 2, 20) = 17.5    '16
        array_Tabella39(0, 2, 21) = 15.2    '17
        array_Tabella39(0, 2, 22) = 13.1    '18
        array_Tabella39(0, 2, 23) = 10.8    '19
        array_Tabella39(0, 2, 0) = 9.2  '20
        array_Tabella39(0, 2, 1) = 6.9  '21
        array_Tabella39(0, 2, 2) = 5.8  '22
        array_Tabella39(0, 2, 3) = 4.7  '23
        array_Tabella39(0, 2, 4) = 3    '24
        ' Row (0, 3), tagged 3_pesante, runs from 3 at tag 3 to 21.3 at tag 13, a spread of 18.3.
        array_Tabella39(0, 3, 5) = 4.7  '3_pesante
        array_Tabella39(0, 3, 6) = 4.2  '2
        array_Tabella39(0, 3, 7) = 3    '3
        array_Tabella39(0, 3, 8) = 3.6  '4
        array_Tabella39(0, 3, 9) = 4.2  '5
        array_Tabella39(0, 3, 10) = 5.8 '6
        array_Tabella39(0, 3, 11) = 8.5 '7
        array_Tabella39(0, 3, 12) = 11.9    '8
        array_Tabella39(0, 3, 13) = 14.7    '9
        array_Tabella39(0, 3, 14) = 16.9    '10
        array_Tabella39(0, 3, 15) = 19.2    '11
        array_Tabella39(0, 3, 16) = 20.8    '12
        array_Tabella39(0, 3, 17) = 21.3    '13
        array_Tabella39(0, 3, 18) = 20.8    '14
        array_Tabella39(0, 3, 19) = 19.7    '15
        array_Tabella39(0, 3, 20) = 18.6    '16
        array_Tabella39(0, 3, 21) = 16.9    '17
        array_Tabella39(0, 3, 22) = 15.2    '18
        array_Tabella39(0, 3, 23) = 13.6    '19
        array_Tabella39(0, 3, 0) = 11.9 '20
        array_Tabella39(0, 3, 1) = 9.7  '21
        array_Tabella39(0, 3, 2) = 8.5  '22
        array_Tabella39(0, 3, 3) = 6.9  '23
        array_Tabella39(0, 3, 4) = 5.8  '24
        ' Row (0, 4), tagged 4_pesante, is the only row written with second index 4. It runs from
        ' 5.8 at tags 3 and 4 to 20.3 at tags 13 and 14, a spread of 14.5.
        array_Tabella39(0, 4, 5) = 6.9  '4_pesante
        array_Tabella39(0, 4, 6) = 6.4  '2
        array_Tabella39(0, 4, 7) = 5.8  '3
        array_Tabella39(0, 4, 8) = 5.8  '4
        array_Tabella39(0, 4, 9) = 6.4  '5
        array_Tabella39(0, 4, 10) = 6.9 '6
        array_Tabella39(0, 4, 11) = 8.5 '7
        array_Tabella39(0, 4, 12) = 11.9    '8
        array_Tabella39(0, 4, 13) = 14.1    '9
        array_Tabella39(0, 4, 14) = 15.2    '10
        array_Tabella39(0, 4, 15) = 17.5    '11
        array_Tabella39(0, 4, 16) = 19.2    '12
        array_Tabella39(0, 4, 17) = 20.3    '13
        array_Tabella39(0, 4, 18) = 20.3    '14
        array_Tabella39(0, 4, 19) = 19.2    '15
        array_Tabella39(0, 4, 20) = 18.6    '16
        array_Tabella39(0, 4, 21) = 18.6    '17
        array_Tabella39(0, 4, 22) = 17.5    '18
        array_Tabella39(0, 4, 23) = 16.4    '19
        array_Tabella39(0, 4, 0) = 14.7 '20
        array_Tabella39(0, 4, 1) = 12.5 '21
        array_Tabella39(0, 4, 2) = 10.8 '22
        array_Tabella39(0, 4, 3) = 9.7  '23
        array_Tabella39(0, 4, 4) = 7.4  '24
        ' First index 1 starts here and, like indices 2 and 3, has no row at second index 0. Row
        ' (1, 1), tagged 1_medio, runs from -3.1 at tags 1 and 24 to 11.9 at tag 9 (slot 13). That
        ' peak is about half the 23.6 of row (0, 1), which has the same second index.
        array_Tabella39(1, 1, 5) = -3.1 '1_medio
        array_Tabella39(1, 1, 6) = -1.4     '2
        array_Tabella39(1, 1, 7) = -0.3     '3
        array_Tabella39(1, 1, 8) = 0.8  '4
        array_Tabella39(1, 1, 9) = 1.9  '5
        array_Tabella39(1, 1, 10) = 5.3 '6
        array_Tabella39(1, 1, 11) = 8.5 '7
        array_Tabella39(1, 1, 12) = 10.2    '8
        array_Tabella39(1, 1, 13) = 11.9    '9
        array_Tabella39(1, 1, 14) = 10.8    '10
        array_Tabella39(1, 1, 15) = 9.7     '11
        array_Tabella39(1, 1, 16) = 8.5     '12
        array_Tabella39(1, 1, 17) = 7.4     '13
        array_Tabella39(1, 1, 18) = 6.4     '14
        array_Tabella39(1, 1, 19) = 5.3     '15
        array_Tabella39(1, 1, 20) = 3   '16
        array_Tabella39(1, 1, 21) = 0.8     '17
        array_Tabella39(1, 1, 22) = 0.2     '18
        array_Tabella39(1, 1, 23) = 0.2     '19
        array_Tabella39(1, 1, 0) = -0.8     '20
        array_Tabella39(1, 1, 1) = -1.4     '21
        array_Tabella39(1, 1, 2) = -1.9     '22
        array_Tabella39(1, 1, 3) = -2.5     '23
        array_Tabella39(1, 1, 4) = -3.1 '24
        ' Row (1, 2), tagged 2_leggero, runs from -1.9 at tags 1, 23 and 24 to 8.5 at tag 11 (slot
        ' 15).
        array_Tabella39(1, 2, 5) = -1.9 '2_leggero
        array_Tabella39(1, 2, 6) = -1.4     '2
        array_Tabella39(1, 2, 7) = -0.8     '3
        array_Tabella39(1, 2, 8) = -0.8     '4
        array_Tabella39(1, 2, 9) = -0.3     '5
        array_Tabella39(1, 2, 10) = 2.5     '6
        array_Tabella39(1, 2, 11) = 5.3     '7
        array_Tabella39(1, 2, 12) = 6.9     '8
        array_Tabella39(1, 2, 13) = 8.1     '9
        array_Tabella39(1, 2, 14) = 8.1     '10
        array_Tabella39(1, 2, 15) = 8.5     '11
        array_Tabella39(1, 2, 16) = 8.1     '12
        array_Tabella39(1, 2, 17) = 8.1     '13
        array_Tabella39(1, 2, 18) = 7.4     '14
        array_Tabella39(1, 2, 19) = 6.4     '15
        array_Tabella39(1, 2, 20) = 5.3     '16
        array_Tabella39(1, 2, 21) = 3.6     '17
        array_Tabella39(1, 2, 22) = 2.5     '18
        array_Tabella39(1, 2, 23) = 1.3     '19
        array_Tabella39(1, 2, 0) = 0.2  '20
        array_Tabella39(1, 2, 1) = -0.8     '21
        array_Tabella39(1, 2, 2) = -1.4     '22
        array_Tabella39(1, 2, 3) = -1.9     '23
        array_Tabella39(1, 2, 4) = -1.9     '24
        ' Row (1, 3), tagged 3_pesante, is the last row for first index 1. It runs from -1.4 at
        ' tags 2 to 5 to 8.5 at tag 13 (slot 17).
        array_Tabella39(1, 3, 5) = -0.8     '3_pesante
        array_Tabella39(1, 3, 6) = -1.4     '2
        array_Tabella39(1, 3, 7) = -1.4     '3
        array_Tabella39(1, 3, 8) = -1.4     '4
        array_Tabella39(1, 3, 9) = -1.4     '5
        array_Tabella39(1, 3, 10) = 0.8     '6
        array_Tabella39(1, 3, 11) = 2.5     '7
        array_Tabella39(1, 3, 12) = 3.6     '8
        array_Tabella39(1, 3, 13) = 5.3     '9
        array_Tabella39(1, 3, 14) = 6.4     '10
        array_Tabella39(1, 3, 15) = 7.4     '11
        array_Tabella39(1, 3, 16) = 8.1     '12
        array_Tabella39(1, 3, 17) = 8.5     '13
        array_Tabella39(1, 3, 18) = 8.1     '14
        array_Tabella39(1, 3, 19) = 7.4     '15
        array_Tabella39(1, 3, 20) = 6.4     '16
        array_Tabella39(1, 3, 21) = 5.3     '17
        array_Tabella39(1, 3, 22) = 4.2     '18
        array_Tabella39(1, 3, 23) = 3   '19
        array_Tabella39(1, 3, 0) = 1.9  '20
        array_Tabella39(1, 3, 1) = 1.3  '21
        array_Tabella39(1, 3, 2) = 0.8  '22
        array_Tabella39(1, 3, 3) = 0.2  '23
        array_Tabella39(1, 3, 4) = -0.3     '24
        ' First index 2 repeats the layout of index 1 with rows (2, 1) to (2, 3). Row (2, 1),
        ' tagged 1_medio, runs from -2.5 at tag 1 to 9.7 at tag 9 (slot 13). For tags 13 to 18
        ' (slots 17 to 22) its constants are identical to row (1, 1).
        array_Tabella39(2, 1, 5) = -2.5     '1_medio
        array_Tabella39(2, 1, 6) = -1.4     '2
        array_Tabella39(2, 1, 7) = -0.3     '3
        array_Tabella39(2, 1, 8) = 0.8  '4
        array_Tabella39(2, 1, 9) = 1.9  '5
        array_Tabella39(2, 1, 10) = 4.2     '6
        array_Tabella39(2, 1, 11) = 6.4     '7
        array_Tabella39(2, 1, 12) = 8.1     '8
        array_Tabella39(2, 1, 13) = 9.7     '9
        array_Tabella39(2, 1, 14) = 9.2     '10
        array_Tabella39(2, 1, 15) = 8.5     '11
        array_Tabella39(2, 1, 16) = 8.1     '12
        array_Tabella39(2, 1, 17) = 7.4     '13
        array_Tabella39(2, 1, 18) = 6.4     '14
        array_Tabella39(2, 1, 19) = 5.3     '15
        array_Tabella39(2, 1, 20) = 3   '16
        array_Tabella39(2, 1, 21) = 0.8     '17
        array_Tabella39(2, 1, 22) = 0.2     '18
        array_Tabella39(2, 1, 23) = -0.3    '19
        array_Tabella39(2, 1, 0) = -0.8     '20
        array_Tabella39(2, 1, 1) = -1.4     '21
        array_Tabella39(2, 1, 2) = -1.9     '22
        array_Tabella39(2, 1, 3) = -1.9     '23
        array_Tabella39(2, 1, 4) = -1.9     '24
        ' Row (2, 2), tagged 2_leggero, runs from -1.4 at tags 1 and 2 to a flat top of 7.4 across
        ' tags 10 to 13 (slots 14 to 17).
        array_Tabella39(2, 2, 5) = -1.4     '2_leggero
        array_Tabella39(2, 2, 6) = -1.4     '2
        array_Tabella39(2, 2, 7) = -0.8     '3
        array_Tabella39(2, 2, 8) = -0.8     '4
        array_Tabella39(2, 2, 9) = -0.3     '5
        array_Tabella39(2, 2, 10) = 0.8     '6
        array_Tabella39(2, 2, 11) = 2.5     '7
        array_Tabella39(2, 2, 12) = 4.7     '8
        array_Tabella39(2, 2, 13) = 6.9     '9
        array_Tabella39(2, 2, 14) = 7.4     '10
        array_Tabella39(2, 2, 15) = 7.4     '11
        array_Tabella39(2, 2, 16) = 7.4     '12
        array_Tabella39(2, 2, 17) = 7.4     '13
        array_Tabella39(2, 2, 18) = 6.9     '14
        array_Tabella39(2, 2, 19) = 6.4     '15
        array_Tabella39(2, 2, 20) = 4.7     '16
        array_Tabella39(2, 2, 21) = 3.6     '17
        array_Tabella39(2, 2, 22) = 2.5     '18
        array_Tabella39(2, 2, 23) = 1.3     '19
        array_Tabella39(2, 2, 0) = 0.2  '20
        array_Tabella39(2, 2, 1) = -0.3     '21
        array_Tabella39(2, 2, 2) = -0.3     '22
        array_Tabella39(2, 2, 3) = -0.8     '23
        array_Tabella39(2, 2, 4) = -0.8     '24
        ' Row (2, 3), tagged 3_pesante, runs from -1.4 at tags 2 to 5 to 7.4 at tag 13. Tags 1 to
        ' 5 equal those of row (1, 3) exactly.
        array_Tabella39(2, 3, 5) = -0.8     '3_pesante
        array_Tabella39(2, 3, 6) = -1.4     '2
        array_Tabella39(2, 3, 7) = -1.4     '3
        array_Tabella39(2, 3, 8) = -1.4     '4
        array_Tabella39(2, 3, 9) = -1.4     '5
        array_Tabella39(2, 3, 10) = -0.3    '6
        array_Tabella39(2, 3, 11) = 0.8     '7
        array_Tabella39(2, 3, 12) = 2.5     '8
        array_Tabella39(2, 3, 13) = 4.2     '9
        array_Tabella39(2, 3, 14) = 5.3     '10
        array_Tabella39(2, 3, 15) = 6.4     '11
        array_Tabella39(2, 3, 16) = 6.9     '12
        array_Tabella39(2, 3, 17) = 7.4     '13
        array_Tabella39(2, 3, 18) = 6.9     '14
        array_Tabella39(2, 3, 19) = 6.4     '15
        array_Tabella39(2, 3, 20) = 5.8     '16
        array_Tabella39(2, 3, 21) = 5.3     '17
        array_Tabella39(2, 3, 22) = 4.2     '18
        array_Tabella39(2, 3, 23) = 3   '19
        array_Tabella39(2, 3, 0) = 1.9  '20
        array_Tabella39(2, 3, 1) = 0.8  '21
        array_Tabella39(2, 3, 2) = 0.2  '22
        array_Tabella39(2, 3, 3) = -0.3     '23
        array_Tabella39(2, 3, 4) = -0.3     '24
        ' First index 3 again fills only second index 1 to 3. Row (3, 1), tagged 1_medio, runs
        ' from -3.1 at tags 1, 2, 23 and 24 to 7.4 at tag 11 (slot 15).
        array_Tabella39(3, 1, 5) = -3.1     '1_medio
        array_Tabella39(3, 1, 6) = -3.1     '2
        array_Tabella39(3, 1, 7) = -2.5     '3
        array_Tabella39(3, 1, 8) = -1.4     '4
        array_Tabella39(3, 1, 9) = -0.3     '5
        array_Tabella39(3, 1, 10) = 0.8     '6
        array_Tabella39(3, 1, 11) = 3   '7
        array_Tabella39(3, 1, 12) = 4.7     '8
        array_Tabella39(3, 1, 13) = 6.4     '9
        array_Tabella39(3, 1, 14) = 6.9     '10
        array_Tabella39(3, 1, 15) = 7.4     '11
        array_Tabella39(3, 1, 16) = 6.9     '12
        array_Tabella39(3, 1, 17) = 6.4     '13
        array_Tabella39(3, 1, 18) = 5.3     '14
        array_Tabella39(3, 1, 19) = 4.2     '15
        array_Tabella39(3, 1, 20) = 2.5     '16
        array_Tabella39(3, 1, 21) = 0.8     '17
        array_Tabella39(3, 1, 22) = 0.2     '18
        array_Tabella39(3, 1, 23) = -0.3    '19
        array_Tabella39(3, 1, 0) = -0.8     '20
        array_Tabella39(3, 1, 1) = -1.9     '21
        array_Tabella39(3, 1, 2) = -2.5     '22
        array_Tabella39(3, 1, 3) = -3.1     '23
        array_Tabella39(3, 1, 4) = -3.1     '24
        ' Row (3, 2), tagged 2_leggero, runs from -3.1 at tags 1, 2 and 24 to 6.9 at tag 12 (slot
        ' 16).
        array_Tabella39(3, 2, 5) = -3.1     '2_leggero
        array_Tabella39(3, 2, 6) = -3.1     '2
        array_Tabella39(3, 2, 7) = -2.5     '3
        array_Tabella39(3, 2, 8) = -1.9     '4
        array_Tabella39(3, 2, 9) = -1.4     '5
        array_Tabella39(3, 2, 10) = -0.3    '6
        array_Tabella39(3, 2, 11) = 0.8     '7
        array_Tabella39(3, 2, 12) = 2.5     '8
        array_Tabella39(3, 2, 13) = 4.2     '9
        array_Tabella39(3, 2, 14) = 5.3     '10
        array_Tabella39(3, 2, 15) = 6.4     '11
        array_Tabella39(3, 2, 16) = 6.9     '12
        array_Tabella39(3, 2, 17) = 6.4     '13
        array_Tabella39(3, 2, 18) = 5.8     '14
        array_Tabella39(3, 2, 19) = 5.3     '15
        array_Tabella39(3, 2, 20) = 4.2     '16
        array_Tabella39(3, 2, 21) = 3   '17
        array_Tabella39(3, 2, 22) = 1.9     '18
        array_Tabella39(3, 2, 23) = 0.8     '19
        array_Tabella39(3, 2, 0) = -0.3     '20
        array_Tabella39(3, 2, 1) = -0.8     '21
        array_Tabella39(3, 2, 2) = -1.9     '22
        array_Tabella39(3, 2, 3) = -2.5     '23
        array_Tabella39(3, 2, 4) = -3.1     '24
        ' Row (3, 3), tagged 3_pesante, is the last row written. It runs from -1.9 at tags 1 and 2
        ' to 5.3 across tags 13 to 15 (slots 17 to 19). That is the smallest peak and, at 7.2, the
        ' smallest spread of all fourteen rows.
        array_Tabella39(3, 3, 5) = -1.9     '3_pesante
        array_Tabella39(3, 3, 6) = -1.9     '2
        array_Tabella39(3, 3, 7) = -1.4     '3
        array_Tabella39(3, 3, 8) = -1.4     '4
        array_Tabella39(3, 3, 9) = -1.4     '5
        array_Tabella39(3, 3, 10) = -0.8    '6
        array_Tabella39(3, 3, 11) = -0.3    '7
        array_Tabella39(3, 3, 12) = 0.8     '8
        array_Tabella39(3, 3, 13) = 1.9     '9
        array_Tabella39(3, 3, 14) = 3   '10
        array_Tabella39(3, 3, 15) = 4.2     '11
        array_Tabella39(3, 3, 16) = 4.7     '12
        array_Tabella39(3, 3, 17) = 5.3     '13
        array_Tabella39(3, 3, 18) = 5.3     '14
        array_Tabella39(3, 3, 19) = 5.3     '15
        array_Tabella39(3, 3, 20) = 4.7     '16
        array_Tabella39(3, 3, 21) = 4.2     '17
        array_Tabella39(3, 3, 22) = 3   '18
        array_Tabella39(3, 3, 23) = 1.9     '19
        array_Tabella39(3, 3, 0) = 0.8  '20
        array_Tabella39(3, 3, 1) = 0.2  '21
        array_Tabella39(3, 3, 2) = -0.3     '22
        array_Tabella39(3, 3, 3) = -0.8     '23
        ' Tag 24 lands in slot (24 + 4) Mod 24 = 4, which completes row (3, 3). After this line
        ' every row the routine writes has all 24 slots set.
        array_Tabella39(3, 3, 4) = -1.4     '24
    End Sub

End Class
