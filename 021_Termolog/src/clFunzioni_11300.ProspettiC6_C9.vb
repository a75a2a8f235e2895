' Four independent functions each map two input temperatures to one coefficient by bilinear
' interpolation over a fixed grid, which is written out as nested Select Case blocks. The first
' argument picks a band of grid rows and the second picks a band of columns. Each leaf case loads
' the four corner values of its cell and the cell's two column temperatures. A common tail then
' interpolates along the row axis and afterwards along the column axis. No state is shared between
' calls. The only outside call is TERMOLOG.Strumenti.Programma.isNumero, which screens each
' partial result and turns a rejected one into 0. Inputs past the grid edges are not clamped; they
' are extrapolated linearly from the edge cell.
Imports System
Imports System.Data.SqlClient
Imports System.Math
Imports TERMOLOG.Strumenti.RigaMessaggi
Imports TERMOLOG.Strumenti.Utility
Imports TERMOLOG.Archivi

Imports DevComponents.TreeGX
Imports DevComponents.DotNetBar2
Imports TERMOLOG.Strumenti

Partial Public Module clFunzioni_11300

    ''' <summary>
    ''' Grid rows sit at TIngressoAcquaCondensatore = 18, 22, 26, 30 and 32, and columns sit at
    ''' TAcquaUscita = 4 through 10 in steps of 1. Example: 20 and 7.5 select the 18–22 row band and
    ''' the 7–8 column band. The row step gives 1.195 at column 7 and 1.226 at column 8, and the
    ''' column step returns 1.195 + 0.031 × 0.5 ≈ 1.2105.
    ''' </summary>
    Function RAFFRESCAMENTO_ProspettoC6_eta1(ByVal TIngressoAcquaCondensatore As Double, ByVal TAcquaUscita As Double) As Double
        ' With On Error Resume Next, any runtime error skips to the next statement, so the
        ' function does not raise. A skipped assignment leaves its variable at the value it
        ' already held, which for these fresh locals is 0.
        On Error Resume Next

        ' The four diff values are the corner values of the chosen cell. The Text pair belongs to
        ' the lower column temperature TAcquaUscitabassa and the Uscita pair to the upper one,
        ' TAcquaUscitaalta. The bassa/alta suffix marks the row bound, TIngressobassaAcqua or
        ' TIngressoaltaAcqua. All are Single, so table numbers and both row-step results are
        ' rounded to single precision; only the final total is Double.
        Dim diffTextalta As Single
        Dim diffTextbassa As Single
        Dim diffUscitaalta As Single
        Dim diffUscitabassa As Single
        Dim TIngressoaltaAcqua As Single
        Dim TIngressobassaAcqua As Single
        Dim TAcquaUscitaalta As Single
        Dim TAcquaUscitabassa As Single
        Dim diffinterpolazione As Single
        Dim diffinterpolazione1 As Single
        Dim diffinterpolazioneTot As Double

        ' Select Case takes the first Case that matches, so a boundary value such as 22 lands in
        ' the 18–22 band. Values below 18 share the first band and values above 32 share the last,
        ' where the formulas below extrapolate. Every non-NaN input matches some Case. A NaN
        ' matches none, which leaves every bound at 0 and the denominators below at zero.
        Select Case TIngressoAcquaCondensatore
            Case 18 To 22, Is < 18
                TIngressobassaAcqua = 18
                TIngressoaltaAcqua = 22

                ' Column bands are tested from high to low, so an integer boundary like 9 goes to
                ' the 9–10 band rather than 8–9. Neighbouring cases share their edge values, so at
                ' a boundary either band gives the same result, up to rounding.
                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        ' At row 18, 1.366 is the value at column 10 and 1.333 the value at column
                        ' 9; the 8–9 case below repeats 1.333 as its column-9 value. A grid point
                        ' appears in every case that touches it, so changing one number means
                        ' changing all of its copies.
                        diffUscitabassa = 1.366
                        diffTextbassa = 1.333

                        ' These row-22 values reappear as the bassa values of the 22–26 band,
                        ' which keeps the surface continuous across the row boundary.
                        diffUscitaalta = 1.21
                        diffTextalta = 1.182

                        TAcquaUscitaalta = 10
                        TAcquaUscitabassa = 9

                    Case 8 To 9
                        diffUscitabassa = 1.333
                        diffTextbassa = 1.299

                        diffUscitaalta = 1.182
                        diffTextalta = 1.153

                        TAcquaUscitaalta = 9
                        TAcquaUscitabassa = 8

                    Case 7 To 8
                        diffUscitabassa = 1.299
                        diffTextbassa = 1.266

                        diffUscitaalta = 1.153
                        diffTextalta = 1.124

                        TAcquaUscitaalta = 8
                        TAcquaUscitabassa = 7

                    Case 6 To 7
                        diffUscitabassa = 1.266
                        diffTextbassa = 1.257

                        diffUscitaalta = 1.124
                        diffTextalta = 1.114

                        TAcquaUscitaalta = 7
                        TAcquaUscitabassa = 6

                    Case 5 To 6
                        diffUscitabassa = 1.257
                        diffTextbassa = 1.25

                        diffUscitaalta = 1.114
                        diffTextalta = 1.105

                        TAcquaUscitaalta = 6
                        TAcquaUscitabassa = 5

                    ' The lowest column band also takes every TAcquaUscita below 4. The column
                    ' step then extrapolates along the 4–5 slope instead of stopping at the
                    ' column-4 value.
                    Case 4 To 5, Is < 4
                        diffUscitabassa = 1.25
                        diffTextbassa = 1.216

                        diffUscitaalta = 1.105
                        diffTextalta = 1.07

                        TAcquaUscitaalta = 5
                        TAcquaUscitabassa = 4

                End Select

            ' Only values strictly above 22 reach this band, because 22 itself was taken by the
            ' first Case.
            Case 22 To 26
                TIngressobassaAcqua = 22
                TIngressoaltaAcqua = 26

                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        diffUscitabassa = 1.21
                        diffTextbassa = 1.182

                        diffUscitaalta = 1.054
                        diffTextalta = 1.037

                        TAcquaUscitaalta = 10
                        TAcquaUscitabassa = 9

                    Case 8 To 9
                        diffUscitabassa = 1.182
                        diffTextbassa = 1.153

                        diffUscitaalta = 1.037
                        diffTextalta = 1.018

                        TAcquaUscitaalta = 9
                        TAcquaUscitabassa = 8

                    Case 7 To 8
                        diffUscitabassa = 1.153
                        diffTextbassa = 1.124

                        diffUscitaalta = 1.018
                        diffTextalta = 1

                        TAcquaUscitaalta = 8
                        TAcquaUscitabassa = 7

                    Case 6 To 7
                        diffUscitabassa = 1.124
                        diffTextbassa = 1.114

                        diffUscitaalta = 1
                        diffTextalta = 0.979

                        TAcquaUscitaalta = 7
                        TAcquaUscitabassa = 6

                    Case 5 To 6
                        diffUscitabassa = 1.114
                        diffTextbassa = 1.105

                        diffUscitaalta = 0.979
                        diffTextalta = 0.961

                        TAcquaUscitaalta = 6
                        TAcquaUscitabassa = 5

                    Case 4 To 5, Is < 4
                        diffUscitabassa = 1.105
                        diffTextbassa = 1.07

                        diffUscitaalta = 0.961
                        diffTextalta = 0.928

                        TAcquaUscitaalta = 5
                        TAcquaUscitabassa = 4

                End Select

            Case 26 To 30
                TIngressobassaAcqua = 26
                TIngressoaltaAcqua = 30

                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        diffUscitabassa = 1.054
                        diffTextbassa = 1.037

                        diffUscitaalta = 1.003
                        diffTextalta = 0.986

                        TAcquaUscitaalta = 10
                        TAcquaUscitabassa = 9

                    Case 8 To 9
                        diffUscitabassa = 1.037
                        diffTextbassa = 1.018

                        diffUscitaalta = 0.986
                        diffTextalta = 0.967

                        TAcquaUscitaalta = 9
                        TAcquaUscitabassa = 8

                    Case 7 To 8
                        diffUscitabassa = 1.018
                        diffTextbassa = 1

                        diffUscitaalta = 0.967
                        diffTextalta = 0.948

                        TAcquaUscitaalta = 8
                        TAcquaUscitabassa = 7

                    Case 6 To 7
                        diffUscitabassa = 1
                        diffTextbassa = 0.979

                        diffUscitaalta = 0.948
                        diffTextalta = 0.929

                        TAcquaUscitaalta = 7
                        TAcquaUscitabassa = 6

                    Case 5 To 6
                        diffUscitabassa = 0.979
                        diffTextbassa = 0.961

                        diffUscitaalta = 0.929
                        diffTextalta = 0.913

                        TAcquaUscitaalta = 6
                        TAcquaUscitabassa = 5

                    Case 4 To 5, Is < 4
                        diffUscitabassa = 0.961
                        diffTextbassa = 0.928

                        diffUscitaalta = 0.913
                        diffTextalta = 0.88

                        TAcquaUscitaalta = 5
                        TAcquaUscitabassa = 4

                End Select

            ' This last band is 2 wide instead of 4, so the row fraction divides by 2. Inputs
            ' above 32 extrapolate. At 34 and column 10 the fraction is 2, giving 0.780 at column
            ' 9 and 0.801 at column 10, so the result is 0.801.
            Case 30 To 32, Is > 32
                TIngressobassaAcqua = 30
                TIngressoaltaAcqua = 32

                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        diffUscitabassa = 1.003
                        diffTextbassa = 0.986

                        diffUscitaalta = 0.902
                        diffTextalta = 0.883

                        TAcquaUscitaalta = 10
                        TAcquaUscitabassa = 9

                    Case 8 To 9
                        diffUscitabassa = 0.986
                        diffTextbassa = 0.967

                        diffUscitaalta = 0.883
                        diffTextalta = 0.864

                        TAcquaUscitaalta = 9
                        TAcquaUscitabassa = 8

                    Case 7 To 8
                        diffUscitabassa = 0.967
                        diffTextbassa = 0.948

                        diffUscitaalta = 0.864
                        diffTextalta = 0.845

                        TAcquaUscitaalta = 8
                        TAcquaUscitabassa = 7

                    Case 6 To 7
                        diffUscitabassa = 0.948
                        diffTextbassa = 0.929

                        diffUscitaalta = 0.845
                        diffTextalta = 0.831

                        TAcquaUscitaalta = 7
                        TAcquaUscitabassa = 6

                    Case 5 To 6
                        diffUscitabassa = 0.929
                        diffTextbassa = 0.913

                        diffUscitaalta = 0.831
                        diffTextalta = 0.817

                        TAcquaUscitaalta = 6
                        TAcquaUscitabassa = 5

                    Case 4 To 5, Is < 4
                        diffUscitabassa = 0.913
                        diffTextbassa = 0.88

                        diffUscitaalta = 0.817
                        diffTextalta = 0.782

                        TAcquaUscitaalta = 5
                        TAcquaUscitabassa = 4

                End Select

        End Select

        ' Row step at the lower column. It starts from the row-bassa value and moves toward the
        ' row-alta value by the fraction (input − lower bound) / band width. At 20 in the 18–22
        ' band the fraction is 0.5, so 1.266 − (1.266 − 1.124) × 0.5 = 1.195.
        diffinterpolazione = diffTextbassa - ((diffTextbassa - diffTextalta) * (TIngressoAcquaCondensatore - TIngressobassaAcqua) / (TIngressoaltaAcqua - TIngressobassaAcqua))
        ' Same row step for the upper column, using the Uscita pair: 1.299 − (1.299 − 1.153) × 0.5
        ' = 1.226 in the example. Both steps use the same row fraction, so the two results lie on
        ' the same row.
        diffinterpolazione1 = diffUscitabassa - ((diffUscitabassa - diffUscitaalta) * (TIngressoAcquaCondensatore - TIngressobassaAcqua) / (TIngressoaltaAcqua - TIngressobassaAcqua))

        ' A row-step result that isNumero rejects is replaced by 0 before the column step, and
        ' that 0 is then blended in like any table value.
        If (TERMOLOG.Strumenti.Programma.isNumero(diffinterpolazione) = False) Then
            diffinterpolazione = 0
        End If

        If (TERMOLOG.Strumenti.Programma.isNumero(diffinterpolazione1) = False) Then
            diffinterpolazione1 = 0
        End If

        ' Column step: the slope between the two row-step results over the column width (1 in
        ' every case here), times the distance of TAcquaUscita above the lower column. For 7.5
        ' this is (1.226 − 1.195) / 1 × 0.5 + 1.195 ≈ 1.2105. When TAcquaUscita equals the lower
        ' column, the result is exactly the first row-step value.
        diffinterpolazioneTot = ((diffinterpolazione1 - diffinterpolazione) / (TAcquaUscitaalta - TAcquaUscitabassa) * (TAcquaUscita - TAcquaUscitabassa)) + diffinterpolazione

        ' A total that isNumero rejects is returned as 0. This is the last screen before the value
        ' leaves the function.
        If (TERMOLOG.Strumenti.Programma.isNumero(diffinterpolazioneTot) = False) Then
            diffinterpolazioneTot = 0
        End If


        ' Assigning to the function name sets the return value; nothing after this line changes
        ' it.
        RAFFRESCAMENTO_ProspettoC6_eta1 = diffinterpolazioneTot
    End Function

    ''' <summary>
    ''' Same grid positions, column bands, boundary handling and interpolation tail as
    ''' RAFFRESCAMENTO_ProspettoC6_eta1; only the table differs. The values here at rows 18, 22, 26
    ''' and 30 are that function's values at rows 22, 26, 30 and 32. Example: 24 and 6.5 give 0.954
    ''' at column 6 and 0.974 at column 7, and the result is 0.964.
    ''' </summary>
    Function RAFFRESCAMENTO_ProspettoC7_eta1(ByVal TIngressoAcquaCondensatore As Double, ByVal TAcquaUscita As Double) As Double
        ' Runtime errors are suppressed here as well: a failing statement is skipped and execution
        ' continues.
        On Error Resume Next

        ' Same roles as in RAFFRESCAMENTO_ProspettoC6_eta1. The Text pair is at the lower column,
        ' the Uscita pair at the upper column, and bassa/alta mark the row bounds. All are Single
        ' except the total.
        Dim diffTextalta As Single
        Dim diffTextbassa As Single
        Dim diffUscitaalta As Single
        Dim diffUscitabassa As Single
        Dim TIngressoaltaAcqua As Single
        Dim TIngressobassaAcqua As Single
        Dim TAcquaUscitaalta As Single
        Dim TAcquaUscitabassa As Single
        Dim diffinterpolazione As Single
        Dim diffinterpolazione1 As Single
        Dim diffinterpolazioneTot As Double

        ' The first Case also takes inputs below 18 and the value 22 itself; a NaN matches no
        ' Case.
        Select Case TIngressoAcquaCondensatore
            Case 18 To 22, Is < 18
                TIngressobassaAcqua = 18
                TIngressoaltaAcqua = 22

                Select Case TAcquaUscita
                    ' These are the same four numbers as the 22–26, 9–10 cell of
                    ' RAFFRESCAMENTO_ProspettoC6_eta1.
                    Case 9 To 10, Is > 10
                        diffUscitabassa = 1.21
                        diffTextbassa = 1.182

                        diffUscitaalta = 1.054
                        diffTextalta = 1.037

                        TAcquaUscitaalta = 10
                        TAcquaUscitabassa = 9

                    Case 8 To 9
                        diffUscitabassa = 1.182
                        diffTextbassa = 1.153

                        diffUscitaalta = 1.037
                        diffTextalta = 1.018

                        TAcquaUscitaalta = 9
                        TAcquaUscitabassa = 8

                    Case 7 To 8
                        diffUscitabassa = 1.153
                        diffTextbassa = 1.124

                        diffUscitaalta = 1.018
                        diffTextalta = 1

                        TAcquaUscitaalta = 8
                        TAcquaUscitabassa = 7

                    Case 6 To 7
                        diffUscitabassa = 1.124
                        diffTextbassa = 1.114

                        diffUscitaalta = 1
                        diffTextalta = 0.979

                        TAcquaUscitaalta = 7
                        TAcquaUscitabassa = 6

                    Case 5 To 6
                        diffUscitabassa = 1.114
                        diffTextbassa = 1.105

                        diffUscitaalta = 0.979
                        diffTextalta = 0.961

                        TAcquaUscitaalta = 6
                        TAcquaUscitabassa = 5

                    Case 4 To 5, Is < 4
                        diffUscitabassa = 1.105
                        diffTextbassa = 1.07

                        diffUscitaalta = 0.961
                        diffTextalta = 0.928

                        TAcquaUscitaalta = 5
                        TAcquaUscitabassa = 4

                End Select

            Case 22 To 26
                TIngressobassaAcqua = 22
                TIngressoaltaAcqua = 26

                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        diffUscitabassa = 1.054
                        diffTextbassa = 1.037

                        diffUscitaalta = 1.003
                        diffTextalta = 0.986

                        TAcquaUscitaalta = 10
                        TAcquaUscitabassa = 9

                    Case 8 To 9
                        diffUscitabassa = 1.037
                        diffTextbassa = 1.018

                        diffUscitaalta = 0.986
                        diffTextalta = 0.967

                        TAcquaUscitaalta = 9
                        TAcquaUscitabassa = 8

                    Case 7 To 8
                        diffUscitabassa = 1.018
                        diffTextbassa = 1

                        diffUscitaalta = 0.967
                        diffTextalta = 0.948

                        TAcquaUscitaalta = 8
                        TAcquaUscitabassa = 7

                    Case 6 To 7
                        diffUscitabassa = 1
                        diffTextbassa = 0.979

                        diffUscitaalta = 0.948
                        diffTextalta = 0.929

                        TAcquaUscitaalta = 7
                        TAcquaUscitabassa = 6

                    Case 5 To 6
                        diffUscitabassa = 0.979
                        diffTextbassa = 0.961

                        diffUscitaalta = 0.929
                        diffTextalta = 0.913

                        TAcquaUscitaalta = 6
                        TAcquaUscitabassa = 5

                    Case 4 To 5, Is < 4
                        diffUscitabassa = 0.961
                        diffTextbassa = 0.928

                        diffUscitaalta = 0.913
                        diffTextalta = 0.88

                        TAcquaUscitaalta = 5
                        TAcquaUscitabassa = 4

                End Select

            Case 26 To 30
                TIngressobassaAcqua = 26
                TIngressoaltaAcqua = 30

                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        diffUscitabassa = 1.003
                        diffTextbassa = 0.986

                        diffUscitaalta = 0.902
                        diffTextalta = 0.883

                        TAcquaUscitaalta = 10
                        TAcquaUscitabassa = 9

                    Case 8 To 9
                        diffUscitabassa = 0.986
                        diffTextbassa = 0.967

                        diffUscitaalta = 0.883
                        diffTextalta = 0.864

                        TAcquaUscitaalta = 9
                        TAcquaUscitabassa = 8

                    Case 7 To 8
                        diffUscitabassa = 0.967
                        diffTextbassa = 0.948

                        diffUscitaalta = 0.864
                        diffTextalta = 0.845

                        TAcquaUscitaalta = 8
                        TAcquaUscitabassa = 7

                    Case 6 To 7
                        diffUscitabassa = 0.948
                        diffTextbassa = 0.929

                        diffUscitaalta = 0.845
                        diffTextalta = 0.831

                        TAcquaUscitaalta = 7
                        TAcquaUscitabassa = 6

                    Case 5 To 6
                        diffUscitabassa = 0.929
                        diffTextbassa = 0.913

                        diffUscitaalta = 0.831
                        diffTextalta = 0.817

                        TAcquaUscitaalta = 6
                        TAcquaUscitabassa = 5

                    Case 4 To 5, Is < 4
                        diffUscitabassa = 0.913
                        diffTextbassa = 0.88

                        diffUscitaalta = 0.817
                        diffTextalta = 0.782

                        TAcquaUscitaalta = 5
                        TAcquaUscitabassa = 4

                End Select

            ' This band is 2 wide, which halves the row divisor. Its bassa numbers are row 32 of
            ' RAFFRESCAMENTO_ProspettoC6_eta1. Its alta numbers, row 32 here, appear again as the
            ' bassa numbers of the same band in RAFFRESCAMENTO_ProspettoC8_eta1. Inputs above 32
            ' extrapolate from this cell.
            Case 30 To 32, Is > 32
                TIngressobassaAcqua = 30
                TIngressoaltaAcqua = 32

                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        diffUscitabassa = 0.902
                        diffTextbassa = 0.883

                        diffUscitaalta = 0.802
                        diffTextalta = 0.784

                        TAcquaUscitaalta = 10
                        TAcquaUscitabassa = 9

                    Case 8 To 9
                        diffUscitabassa = 0.883
                        diffTextbassa = 0.864

                        diffUscitaalta = 0.784
                        diffTextalta = 0.767

                        TAcquaUscitaalta = 9
                        TAcquaUscitabassa = 8

                    Case 7 To 8
                        diffUscitabassa = 0.864
                        diffTextbassa = 0.845

                        diffUscitaalta = 0.767
                        diffTextalta = 0.75

                        TAcquaUscitaalta = 8
                        TAcquaUscitabassa = 7

                    Case 6 To 7
                        diffUscitabassa = 0.845
                        diffTextbassa = 0.831

                        diffUscitaalta = 0.75
                        diffTextalta = 0.736

                        TAcquaUscitaalta = 7
                        TAcquaUscitabassa = 6

                    Case 5 To 6
                        diffUscitabassa = 0.831
                        diffTextbassa = 0.817

                        diffUscitaalta = 0.736
                        diffTextalta = 0.722

                        TAcquaUscitaalta = 6
                        TAcquaUscitabassa = 5

                    ' Any TAcquaUscita under 4 lands here and is extrapolated downward along the
                    ' 4–5 slope.
                    Case 4 To 5, Is < 4
                        diffUscitabassa = 0.817
                        diffTextbassa = 0.782

                        diffUscitaalta = 0.722
                        diffTextalta = 0.685

                        TAcquaUscitaalta = 5
                        TAcquaUscitabassa = 4

                End Select

        End Select

        ' Row step at the lower column. For the example 24 and 6.5, the band is 22–26 and the
        ' fraction is (24 − 22) / 4 = 0.5, so 0.979 − (0.979 − 0.929) × 0.5 = 0.954.
        diffinterpolazione = diffTextbassa - ((diffTextbassa - diffTextalta) * (TIngressoAcquaCondensatore - TIngressobassaAcqua) / (TIngressoaltaAcqua - TIngressobassaAcqua))
        ' Upper column in the example: 1 − (1 − 0.948) × 0.5 = 0.974.
        diffinterpolazione1 = diffUscitabassa - ((diffUscitabassa - diffUscitaalta) * (TIngressoAcquaCondensatore - TIngressobassaAcqua) / (TIngressoaltaAcqua - TIngressobassaAcqua))

        ' A rejected row-step value becomes 0 and still enters the column step.
        If (TERMOLOG.Strumenti.Programma.isNumero(diffinterpolazione) = False) Then
            diffinterpolazione = 0
        End If

        If (TERMOLOG.Strumenti.Programma.isNumero(diffinterpolazione1) = False) Then
            diffinterpolazione1 = 0
        End If

        ' In the example: (0.974 − 0.954) / (7 − 6) × (6.5 − 6) + 0.954 = 0.964.
        diffinterpolazioneTot = ((diffinterpolazione1 - diffinterpolazione) / (TAcquaUscitaalta - TAcquaUscitabassa) * (TAcquaUscita - TAcquaUscitabassa)) + diffinterpolazione

        ' A rejected total is returned as 0.
        If (TERMOLOG.Strumenti.Programma.isNumero(diffinterpolazioneTot) = False) Then
            diffinterpolazioneTot = 0
        End If


        RAFFRESCAMENTO_ProspettoC7_eta1 = diffinterpolazioneTot
    End Function

    ''' <summary>
    ''' Same mechanism again, with the table shifted by one more row. Rows 18, 22, 26 and 30 here
    ''' equal rows 22, 26, 30 and 32 of RAFFRESCAMENTO_ProspettoC7_eta1, so row 18 here equals row
    ''' 26 of RAFFRESCAMENTO_ProspettoC6_eta1. Only the row-32 values belong to this function alone.
    ''' </summary>
    Function RAFFRESCAMENTO_ProspettoC8_eta1(ByVal TIngressoAcquaCondensatore As Double, ByVal TAcquaUscita As Double) As Double
        ' Runtime errors are suppressed; a failing statement is skipped.
        On Error Resume Next

        ' The corner values and bounds keep the same roles as in the two functions above.
        Dim diffTextalta As Single
        Dim diffTextbassa As Single
        Dim diffUscitaalta As Single
        Dim diffUscitabassa As Single
        Dim TIngressoaltaAcqua As Single
        Dim TIngressobassaAcqua As Single
        Dim TAcquaUscitaalta As Single
        Dim TAcquaUscitabassa As Single
        Dim diffinterpolazione As Single
        Dim diffinterpolazione1 As Single
        Dim diffinterpolazioneTot As Double

        ' Boundary values go to the lower row band, inputs below 18 or above 32 are extrapolated
        ' from the edge bands, and a NaN matches no Case.
        Select Case TIngressoAcquaCondensatore
            Case 18 To 22, Is < 18
                TIngressobassaAcqua = 18
                TIngressoaltaAcqua = 22

                Select Case TAcquaUscita
                    ' These four numbers match the 26–30, 9–10 cell of
                    ' RAFFRESCAMENTO_ProspettoC6_eta1 and the 22–26, 9–10 cell of
                    ' RAFFRESCAMENTO_ProspettoC7_eta1.
                    Case 9 To 10, Is > 10
                        diffUscitabassa = 1.054
                        diffTextbassa = 1.037

                        diffUscitaalta = 1.003
                        diffTextalta = 0.986

                        TAcquaUscitaalta = 10
                        TAcquaUscitabassa = 9

                    Case 8 To 9
                        diffUscitabassa = 1.037
                        diffTextbassa = 1.018

                        diffUscitaalta = 0.986
                        diffTextalta = 0.967

                        TAcquaUscitaalta = 9
                        TAcquaUscitabassa = 8

                    Case 7 To 8
                        diffUscitabassa = 1.018
                        diffTextbassa = 1

                        diffUscitaalta = 0.967
                        diffTextalta = 0.948

                        TAcquaUscitaalta = 8
                        TAcquaUscitabassa = 7

                    Case 6 To 7
                        diffUscitabassa = 1
                        diffTextbassa = 0.979

                        diffUscitaalta = 0.948
                        diffTextalta = 0.929

                        TAcquaUscitaalta = 7
                        TAcquaUscitabassa = 6

                    Case 5 To 6
                        diffUscitabassa = 0.979
                        diffTextbassa = 0.961

                        diffUscitaalta = 0.929
                        diffTextalta = 0.913

                        TAcquaUscitaalta = 6
                        TAcquaUscitabassa = 5

                    Case 4 To 5, Is < 4
                        diffUscitabassa = 0.961
                        diffTextbassa = 0.928

                        diffUscitaalta = 0.913
                        diffTextalta = 0.88

                        TAcquaUscitaalta = 5
                        TAcquaUscitabassa = 4

                End Select

            Case 22 To 26
                TIngressobassaAcqua = 22
                TIngressoaltaAcqua = 26

                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        diffUscitabassa = 1.003
                        diffTextbassa = 0.986

                        diffUscitaalta = 0.902
                        diffTextalta = 0.883

                        TAcquaUscitaalta = 10
                        TAcquaUscitabassa = 9

                    Case 8 To 9
                        diffUscitabassa = 0.986
                        diffTextbassa = 0.967

                        diffUscitaalta = 0.883
                        diffTextalta = 0.864

                        TAcquaUscitaalta = 9
                        TAcquaUscitabassa = 8

                    Case 7 To 8
                        diffUscitabassa = 0.967
                        diffTextbassa = 0.948

                        diffUscitaalta = 0.864
                        diffTextalta = 0.845

                        TAcquaUscitaalta = 8
                        TAcquaUscitabassa = 7

                    Case 6 To 7
                        diffUscitabassa = 0.948
                        diffTextbassa = 0.929

                        diffUscitaalta = 0.845
                        diffTextalta = 0.831

                        TAcquaUscitaalta = 7
                        TAcquaUscitabassa = 6

                    Case 5 To 6
                        diffUscitabassa = 0.929
                        diffTextbassa = 0.913

                        diffUscitaalta = 0.831
                        diffTextalta = 0.817

                        TAcquaUscitaalta = 6
                        TAcquaUscitabassa = 5

                    Case 4 To 5, Is < 4
                        diffUscitabassa = 0.913
                        diffTextbassa = 0.88

                        diffUscitaalta = 0.817
                        diffTextalta = 0.782

                        TAcquaUscitaalta = 5
                        TAcquaUscitabassa = 4

                End Select

            Case 26 To 30
                TIngressobassaAcqua = 26
                TIngressoaltaAcqua = 30

                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        diffUscitabassa = 0.902
                        diffTextbassa = 0.883

                        diffUscitaalta = 0.802
                        diffTextalta = 0.784

                        TAcquaUscitaalta = 10
                        TAcquaUscitabassa = 9

                    Case 8 To 9
                        diffUscitabassa = 0.883
                        diffTextbassa = 0.864

                        diffUscitaalta = 0.784
                        diffTextalta = 0.767

                        TAcquaUscitaalta = 9
                        TAcquaUscitabassa = 8

                    Case 7 To 8
                        diffUscitabassa = 0.864
                        diffTextbassa = 0.845

                        diffUscitaalta = 0.767
                        diffTextalta = 0.75

                        TAcquaUscitaalta = 8
                        TAcquaUscitabassa = 7

                    Case 6 To 7
                        diffUscitabassa = 0.845
                        diffTextbassa = 0.831

                        diffUscitaalta = 0.75
                        diffTextalta = 0.736

                        TAcquaUscitaalta = 7
                        TAcquaUscitabassa = 6

                    Case 5 To 6
                        diffUscitabassa = 0.831
                        diffTextbassa = 0.817

                        diffUscitaalta = 0.736
                        diffTextalta = 0.722

                        TAcquaUscitaalta = 6
                        TAcquaUscitabassa = 5

                    Case 4 To 5, Is < 4
                        diffUscitabassa = 0.817
                        diffTextbassa = 0.782

                        diffUscitaalta = 0.722
                        diffTextalta = 0.685

                        TAcquaUscitaalta = 5
                        TAcquaUscitabassa = 4

                End Select

            ' The alta numbers of this band, the row-32 values, are not repeated in the other
            ' three functions. Inputs above 32 extrapolate with a row divisor of 2.
            Case 30 To 32, Is > 32
                TIngressobassaAcqua = 30
                TIngressoaltaAcqua = 32

                Select Case TAcquaUscita
                    Case 9 To 10, Is > 10
                        diffUscitabassa = 0.802
                        diffTextbassa = 0.784

                        diffUscitaalta = 0.7
                        diffTextalta = 0.684

                        TAcquaUscitaalta = 10
                        TAcquaUscitabassa = 9

                    Case 8 To 9
                        diffUscitabassa = 0.784
                        diffTextbassa = 0.767

                        diffUscitaalta = 0.684
                        diffTextalta = 0.667

                        TAcquaUscitaalta = 9
                        TAcquaUscitabassa = 8

                    Case 7 To 8
                        diffUscitabassa = 0.767
                        diffTextbassa = 0.75

                        diffUscitaalta = 0.667
                        diffTextalta = 0.65

                        TAcquaUscitaalta = 8
                        TAcquaUscitabassa = 7

                    Case 6 To 7
                        diffUscitabassa = 0.75
                        diffTextbassa = 0.736

                        diffUscitaalta = 0.65
                        diffTextalta = 0.636

                        TAcquaUscitaalta = 7
                        TAcquaUscitabassa = 6

                    Case 5 To 6
                        diffUscitabassa = 0.736
                        diffTextbassa = 0.722

                        diffUscitaalta = 0.636
                        diffTextalta = 0.622

                        TAcquaUscitaalta = 6
                        TAcquaUscitabassa = 5

                    ' The value 4 matches "4 To 5", so at 31 and 4 the column fraction is 0 and
                    ' the result is the column-4 row-step value, 0.635. Anything below 4 is
                    ' extrapolated; at 3 the result is 0.598.
                    Case 4 To 5, Is < 4
                        diffUscitabassa = 0.722
                        diffTextbassa = 0.685

                        diffUscitaalta = 0.622
                        diffTextalta = 0.585

                        TAcquaUscitaalta = 5
                        TAcquaUscitabassa = 4

                End Select

        End Select

        ' Row step at the lower column. For 31 the fraction is (31 − 30) / 2 = 0.5, so 0.685 −
        ' (0.685 − 0.585) × 0.5 = 0.635.
        diffinterpolazione = diffTextbassa - ((diffTextbassa - diffTextalta) * (TIngressoAcquaCondensatore - TIngressobassaAcqua) / (TIngressoaltaAcqua - TIngressobassaAcqua))
        ' Upper column: 0.722 − (0.722 − 0.622) × 0.5 = 0.672.
        diffinterpolazione1 = diffUscitabassa - ((diffUscitabassa - diffUscitaalta) * (TIngressoAcquaCondensatore - TIngressobassaAcqua) / (TIngressoaltaAcqua - TIngressobassaAcqua))

        ' A rejected row-step value becomes 0 before the column step.
        If (TERMOLOG.Strumenti.Programma.isNumero(diffinterpolazione) = False) Then
            diffinterpolazione = 0
        End If

        If (TERMOLOG.Strumenti.Programma.isNumero(diffinterpolazione1) = False) Then
            diffinterpolazione1 = 0
        End If

        ' With TAcquaUscita = 4 the last factor is 0, giving 0.635. With 3 it is −1, giving 0.635
        ' − 0.037 = 0.598.
        diffinterpolazioneTot = ((diffinterpolazione1 - diffinterpolazione) / (TAcquaUscitaalta - TAcquaUscitabassa) * (TAcquaUscita - TAcquaUscitabassa)) + diffinterpolazione

        ' A rejected total is returned as 0.
        If (TERMOLOG.Strumenti.Programma.isNumero(diffinterpolazioneTot) = False) Then
            diffinterpolazioneTot = 0
        End If


        RAFFRESCAMENTO_ProspettoC8_eta1 = diffinterpolazioneTot
    End Function

    ''' <summary>
    ''' This function uses a different grid. Rows sit at TBulboSeccoAriaEsterna = 15, 20, 25, 30,
    ''' 35, 40 and 45, with bands 5 wide. Columns sit at TAriaAmbienteInterno = 16, 18, 19, 20 and
    ''' 22. The two-step interpolation is the same, but the column temperatures are stored in
    ''' reverse order. Example: 27 and 18.5 give 1.2612 at column 19 and 1.2554 at column 18, and
    ''' the result is 1.2583.
    ''' </summary>
    Function RAFFRESCAMENTO_ProspettoC9_eta1(ByVal TBulboSeccoAriaEsterna As Double, ByVal TAriaAmbienteInterno As Double) As Double

        ' Runtime errors are suppressed; a failing statement is skipped and execution continues.
        On Error Resume Next

        ' The locals keep the names used above, with new meanings. The row bounds hold
        ' TBulboSeccoAriaEsterna values. The Uscita pair holds values at TAcquaUscitaalta and the
        ' Text pair holds values at TAcquaUscitabassa, but here TAcquaUscitaalta is the lower
        ' column temperature.
        Dim diffTextalta As Single
        Dim diffTextbassa As Single
        Dim diffUscitaalta As Single
        Dim diffUscitabassa As Single
        Dim TIngressoaltaAcqua As Single
        Dim TIngressobassaAcqua As Single
        Dim TAcquaUscitaalta As Single
        Dim TAcquaUscitabassa As Single
        Dim diffinterpolazione As Single
        Dim diffinterpolazione1 As Single
        Dim diffinterpolazioneTot As Double

        ' The Cases ascend, so a boundary such as 20 goes to the lower band, 15–20. Inputs below
        ' 15 join the first band and inputs above 45 the last, and both are extrapolated. A NaN
        ' matches nothing.
        Select Case TBulboSeccoAriaEsterna
            Case 15 To 20, Is < 15
                TIngressobassaAcqua = 15
                TIngressoaltaAcqua = 20

                ' The column bands are uneven: 16–18 is 2 wide, the next two are 1 wide, and 20–22
                ' is again 2 wide. With ascending Cases, 18 falls in 16–18 and 20 in 19–20. Inputs
                ' below 16 or above 22 extrapolate from the edge bands.
                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        ' At row 15, 1.634 is the column-16 value and 1.72 the column-18 value.
                        ' 1.72 reappears as the column-18 value of the next case, and this case's
                        ' row-20 numbers reappear in the 20–25 band.
                        diffUscitabassa = 1.634
                        diffTextbassa = 1.72

                        diffUscitaalta = 1.457
                        diffTextalta = 1.518

                        ' TAcquaUscitaalta gets the smaller temperature (16) and TAcquaUscitabassa
                        ' the larger (18), the opposite of the other functions. Their pairing with
                        ' the Uscita and Text values is kept, so the column step divides by 16 −
                        ' 18 = −2 and multiplies by TAriaAmbienteInterno − 18. The two signs
                        ' cancel and the interpolation runs the right way. Swapping only these two
                        ' numbers would mirror the result within the cell.
                        TAcquaUscitaalta = 16
                        TAcquaUscitabassa = 18

                    Case 18 To 19
                        diffUscitabassa = 1.72
                        diffTextbassa = 1.756

                        diffUscitaalta = 1.518
                        diffTextalta = 1.534

                        TAcquaUscitaalta = 18
                        TAcquaUscitabassa = 19

                    Case 19 To 20
                        diffUscitabassa = 1.756
                        diffTextbassa = 1.782

                        diffUscitaalta = 1.534
                        diffTextalta = 1.569

                        TAcquaUscitaalta = 19
                        TAcquaUscitabassa = 20

                    ' Inputs above 22 continue the 20–22 slope. At row 15 and TAriaAmbienteInterno
                    ' 24: (1.782 − 1.834) / (20 − 22) × (24 − 22) + 1.834 = 1.886.
                    Case 20 To 22, Is > 22
                        diffUscitabassa = 1.782
                        diffTextbassa = 1.834

                        diffUscitaalta = 1.569
                        diffTextalta = 1.639

                        TAcquaUscitaalta = 20
                        TAcquaUscitabassa = 22

                End Select

            ' Only values strictly above 20 reach this band, because 20 itself was taken by the
            ' first Case.
            Case 20 To 25
                TIngressobassaAcqua = 20
                TIngressoaltaAcqua = 25

                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        diffUscitabassa = 1.457
                        diffTextbassa = 1.518

                        diffUscitaalta = 1.281
                        diffTextalta = 1.327

                        TAcquaUscitaalta = 16
                        TAcquaUscitabassa = 18

                    Case 18 To 19
                        diffUscitabassa = 1.518
                        diffTextbassa = 1.534

                        diffUscitaalta = 1.327
                        diffTextalta = 1.332

                        TAcquaUscitaalta = 18
                        TAcquaUscitabassa = 19

                    Case 19 To 20
                        diffUscitabassa = 1.534
                        diffTextbassa = 1.569

                        diffUscitaalta = 1.332
                        diffTextalta = 1.37

                        TAcquaUscitaalta = 19
                        TAcquaUscitabassa = 20

                    Case 20 To 22, Is > 22
                        diffUscitabassa = 1.569
                        diffTextbassa = 1.639

                        diffUscitaalta = 1.37
                        diffTextalta = 1.444

                        TAcquaUscitaalta = 20
                        TAcquaUscitabassa = 22

                End Select

            Case 25 To 30
                TIngressobassaAcqua = 25
                TIngressoaltaAcqua = 30

                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        diffUscitabassa = 1.281
                        diffTextbassa = 1.327

                        diffUscitaalta = 1.105
                        diffTextalta = 1.148

                        TAcquaUscitaalta = 16
                        TAcquaUscitabassa = 18

                    Case 18 To 19
                        diffUscitabassa = 1.327
                        diffTextbassa = 1.332

                        diffUscitaalta = 1.148
                        diffTextalta = 1.155

                        TAcquaUscitaalta = 18
                        TAcquaUscitabassa = 19

                    Case 19 To 20
                        diffUscitabassa = 1.332
                        diffTextbassa = 1.37

                        diffUscitaalta = 1.155
                        diffTextalta = 1.187

                        TAcquaUscitaalta = 19
                        TAcquaUscitabassa = 20

                    Case 20 To 22, Is > 22
                        diffUscitabassa = 1.37
                        diffTextbassa = 1.444

                        diffUscitaalta = 1.187
                        diffTextalta = 1.249

                        TAcquaUscitaalta = 20
                        TAcquaUscitabassa = 22

                End Select

            Case 30 To 35
                TIngressobassaAcqua = 30
                TIngressoaltaAcqua = 35

                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        diffUscitabassa = 1.105
                        diffTextbassa = 1.148

                        diffUscitaalta = 0.928
                        diffTextalta = 0.979

                        TAcquaUscitaalta = 16
                        TAcquaUscitabassa = 18

                    Case 18 To 19
                        diffUscitabassa = 1.148
                        diffTextbassa = 1.155

                        diffUscitaalta = 0.979
                        diffTextalta = 1

                        TAcquaUscitaalta = 18
                        TAcquaUscitabassa = 19

                    Case 19 To 20
                        diffUscitabassa = 1.155
                        diffTextbassa = 1.187

                        diffUscitaalta = 1
                        diffTextalta = 1.018

                        TAcquaUscitaalta = 19
                        TAcquaUscitabassa = 20

                    Case 20 To 22, Is > 22
                        diffUscitabassa = 1.187
                        diffTextbassa = 1.249

                        diffUscitaalta = 1.018
                        diffTextalta = 1.054

                        TAcquaUscitaalta = 20
                        TAcquaUscitabassa = 22

                End Select

            Case 35 To 40
                TIngressobassaAcqua = 35
                TIngressoaltaAcqua = 40

                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        diffUscitabassa = 0.928
                        diffTextbassa = 0.979

                        diffUscitaalta = 0.807
                        diffTextalta = 0.856

                        TAcquaUscitaalta = 16
                        TAcquaUscitabassa = 18

                    Case 18 To 19
                        diffUscitabassa = 0.979
                        diffTextbassa = 1

                        diffUscitaalta = 0.856
                        diffTextalta = 0.871

                        TAcquaUscitaalta = 18
                        TAcquaUscitabassa = 19

                    Case 19 To 20
                        diffUscitabassa = 1
                        diffTextbassa = 1.018

                        diffUscitaalta = 0.871
                        diffTextalta = 0.89

                        TAcquaUscitaalta = 19
                        TAcquaUscitabassa = 20

                    Case 20 To 22, Is > 22
                        diffUscitabassa = 1.018
                        diffTextbassa = 1.054

                        diffUscitaalta = 0.89
                        diffTextalta = 0.928

                        TAcquaUscitaalta = 20
                        TAcquaUscitabassa = 22

                End Select

            ' Inputs above 45 are extrapolated along the 40–45 row slope.
            Case 40 To 45, Is > 45
                TIngressobassaAcqua = 40
                TIngressoaltaAcqua = 45

                Select Case TAriaAmbienteInterno
                    Case 16 To 18, Is < 16
                        diffUscitabassa = 0.807
                        diffTextbassa = 0.856

                        diffUscitaalta = 0.685
                        diffTextalta = 0.736

                        TAcquaUscitaalta = 16
                        TAcquaUscitabassa = 18

                    Case 18 To 19
                        diffUscitabassa = 0.856
                        diffTextbassa = 0.871

                        diffUscitaalta = 0.736
                        diffTextalta = 0.75

                        TAcquaUscitaalta = 18
                        TAcquaUscitabassa = 19

                    Case 19 To 20
                        diffUscitabassa = 0.871
                        diffTextbassa = 0.89

                        diffUscitaalta = 0.75
                        diffTextalta = 0.767

                        TAcquaUscitaalta = 19
                        TAcquaUscitabassa = 20

                    Case 20 To 22, Is > 22
                        diffUscitabassa = 0.89
                        diffTextbassa = 0.928

                        diffUscitaalta = 0.767
                        diffTextalta = 0.802

                        TAcquaUscitaalta = 20
                        TAcquaUscitabassa = 22

                End Select

        End Select

        ' Row step at the column held in TAcquaUscitabassa. For 27 in the 25–30 band and the 18–19
        ' column band, the fraction is (27 − 25) / 5 = 0.4, so 1.332 − (1.332 − 1.155) × 0.4 =
        ' 1.2612, the value at column 19.
        diffinterpolazione = diffTextbassa - ((diffTextbassa - diffTextalta) * (TBulboSeccoAriaEsterna - TIngressobassaAcqua) / (TIngressoaltaAcqua - TIngressobassaAcqua))
        ' Same row step at the column held in TAcquaUscitaalta: 1.327 − (1.327 − 1.148) × 0.4 =
        ' 1.2554, the value at column 18.
        diffinterpolazione1 = diffUscitabassa - ((diffUscitabassa - diffUscitaalta) * (TBulboSeccoAriaEsterna - TIngressobassaAcqua) / (TIngressoaltaAcqua - TIngressobassaAcqua))

        ' A rejected row-step value becomes 0 and is still used in the column step.
        If (TERMOLOG.Strumenti.Programma.isNumero(diffinterpolazione) = False) Then
            diffinterpolazione = 0
        End If

        If (TERMOLOG.Strumenti.Programma.isNumero(diffinterpolazione1) = False) Then
            diffinterpolazione1 = 0
        End If


        ' In the example: (1.2554 − 1.2612) / (18 − 19) × (18.5 − 19) + 1.2612 ≈ 1.2583, halfway
        ' between the two row-step values. When TAriaAmbienteInterno equals TAcquaUscitabassa, the
        ' product is 0 and the first row-step value is returned.
        diffinterpolazioneTot = ((diffinterpolazione1 - diffinterpolazione) / (TAcquaUscitaalta - TAcquaUscitabassa) * (TAriaAmbienteInterno - TAcquaUscitabassa)) + diffinterpolazione

        ' A total that isNumero rejects is returned as 0.
        If (TERMOLOG.Strumenti.Programma.isNumero(diffinterpolazioneTot) = False) Then
            diffinterpolazioneTot = 0
        End If

        ' Assigning to the function name sets the return value.
        RAFFRESCAMENTO_ProspettoC9_eta1 = diffinterpolazioneTot
    End Function

End Module
