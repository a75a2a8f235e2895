' Two functions look up a coefficient in hard-coded tables by linear interpolation along two axes,
' tetaE and D. Each one first picks a tetaE band of width 2 and a D segment, which yields the band
' limits and four corner values. It then interpolates along D at both band edges and blends the
' two results linearly by tetaE. The functions share no state and each result depends only on its
' arguments. The A11 table covers D from 0.532 to 1.990 on a coarser grid, while the A10 table
' covers D from 0.376 to 1.407.
Option Strict Off
Option Explicit On

Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports RensaTra
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports TERMOLOG.ArchiviUI.Modello
Imports System.Web.UI
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Modulistica.clProgrammaModulistica


Partial Public Module clFunzioni_11300
    ''' <summary>
    ''' Returns a coefficient from a two-way table. The row is chosen by tetaE (bands 26–28, 28–30,
    ''' 30–32) and by D. The value is then interpolated by D within the row and by tetaE between the
    ''' band limits. Example: tetaE 29 and D 0.5 take the 28–30 row 0.461–0.532. The D fraction is
    ''' 0.039/0.071 ≈ 0.549, which gives aI ≈ 14.60 and aS ≈ 19.33. Half-way across the band, the
    ''' result is ≈ 16.96.
    ''' </summary>
    Public Function RAFFRESCAMENTO_ProspettoA10_Fil_d(ByVal tetaE As Double, D As Double) As Double
        ' Any runtime error resumes at the next statement, so the function still returns whatever
        ' the remaining steps compute rather than throwing.
        On Error Resume Next
        ' In VB.NET all eight variables are Single. Tarif0 and Tarif1 bound the tetaE band and
        ' Tarif2 and Tarif3 bound the D segment. C and e are the table values at Tarif2 and Tarif3
        ' for tetaE = Tarif0, and f and g are the same for tetaE = Tarif1.
        Dim C, e, f, g, Tarif0, Tarif1, Tarif2, Tarif3 As Single
        ' Cases are tested in order, so a tetaE of exactly 28 or 30 lands in the 28–30 band. Every
        ' row's f and g repeat the C and e of the same row in the next band, which keeps the
        ' result continuous at 28 and 30.
        Select Case tetaE
            Case Is < 28
                Tarif0 = 26 : Tarif1 = 28
                ' A D value on a boundary such as 0.532 matches the earlier row "0.461 To 0.532"
                ' first and gets fraction 1, giving e. Each row's e equals the next row's C, so
                ' the result does not jump at the boundary.
                Select Case D
                    ' D below 0.376 is not clamped and extrapolates along this segment. For
                    ' example, D 0.3 gives fraction (0.3−0.376)/0.085 ≈ −0.894 and aI ≈ 7.6 +
                    ' 1.5·(−0.894) ≈ 6.26.
                    Case Is < 0.461 : C = 7.6 : e = 9.1 : f = 11.2 : g = 13.5 : Tarif2 = 0.376 : Tarif3 = 0.461
                    Case 0.461 To 0.532 : C = 9.1 : e = 10.5 : f = 13.5 : g = 15.5 : Tarif2 = 0.461 : Tarif3 = 0.532
                    Case 0.532 To 0.651 : C = 10.5 : e = 12.7 : f = 15.5 : g = 18.8 : Tarif2 = 0.532 : Tarif3 = 0.651
                    Case 0.651 To 0.752 : C = 12.7 : e = 14.6 : f = 18.8 : g = 21.5 : Tarif2 = 0.651 : Tarif3 = 0.752
                    Case 0.752 To 0.841 : C = 14.6 : e = 16.3 : f = 21.5 : g = 24 : Tarif2 = 0.752 : Tarif3 = 0.841
                    Case 0.841 To 0.921 : C = 16.3 : e = 17.8 : f = 24 : g = 26.2 : Tarif2 = 0.841 : Tarif3 = 0.921
                    Case 0.921 To 0.995 : C = 17.8 : e = 19.1 : f = 26.2 : g = 28.2 : Tarif2 = 0.921 : Tarif3 = 0.995
                    Case 0.995 To 1.064 : C = 19.1 : e = 20.4 : f = 28.2 : g = 30.1 : Tarif2 = 0.995 : Tarif3 = 1.064
                    Case 1.064 To 1.128 : C = 20.4 : e = 21.6 : f = 30.1 : g = 31.9 : Tarif2 = 1.064 : Tarif3 = 1.128
                    Case 1.128 To 1.189 : C = 21.6 : e = 22.8 : f = 31.9 : g = 33.6 : Tarif2 = 1.128 : Tarif3 = 1.189
                    Case 1.189 To 1.303 : C = 22.8 : e = 24.9 : f = 33.6 : g = 36.7 : Tarif2 = 1.189 : Tarif3 = 1.303
                    ' D above 1.407 likewise extrapolates beyond the last segment 1.303–1.407.
                    Case Is > 1.303 : C = 24.9 : e = 26.8 : f = 36.7 : g = 39.6 : Tarif2 = 1.303 : Tarif3 = 1.407
                End Select

            Case 28 To 30
                Tarif0 = 28 : Tarif1 = 30
                Select Case D
                    Case Is < 0.461 : C = 11.2 : e = 13.5 : f = 14.8 : g = 17.9 : Tarif2 = 0.376 : Tarif3 = 0.461
                    Case 0.461 To 0.532 : C = 13.5 : e = 15.5 : f = 17.9 : g = 20.5 : Tarif2 = 0.461 : Tarif3 = 0.532
                    Case 0.532 To 0.651 : C = 15.5 : e = 18.8 : f = 20.5 : g = 24.8 : Tarif2 = 0.532 : Tarif3 = 0.651
                    Case 0.651 To 0.752 : C = 18.8 : e = 21.5 : f = 24.8 : g = 28.5 : Tarif2 = 0.651 : Tarif3 = 0.752
                    Case 0.752 To 0.841 : C = 21.5 : e = 24 : f = 28.5 : g = 31.7 : Tarif2 = 0.752 : Tarif3 = 0.841
                    Case 0.841 To 0.921 : C = 24 : e = 26.2 : f = 31.7 : g = 34.7 : Tarif2 = 0.841 : Tarif3 = 0.921
                    Case 0.921 To 0.995 : C = 26.2 : e = 28.2 : f = 34.7 : g = 37.4 : Tarif2 = 0.921 : Tarif3 = 0.995
                    Case 0.995 To 1.064 : C = 28.2 : e = 30.1 : f = 37.4 : g = 39.9 : Tarif2 = 0.995 : Tarif3 = 1.064
                    Case 1.064 To 1.128 : C = 30.1 : e = 31.9 : f = 39.9 : g = 42.2 : Tarif2 = 1.064 : Tarif3 = 1.128
                    Case 1.128 To 1.189 : C = 31.9 : e = 33.6 : f = 42.2 : g = 44.4 : Tarif2 = 1.128 : Tarif3 = 1.189
                    Case 1.189 To 1.303 : C = 33.6 : e = 36.7 : f = 44.4 : g = 48.6 : Tarif2 = 1.189 : Tarif3 = 1.303
                    Case Is > 1.303 : C = 36.7 : e = 39.6 : f = 48.6 : g = 52.4 : Tarif2 = 1.303 : Tarif3 = 1.407
                End Select

            ' tetaE above 32 is not clamped either. For tetaE 34 the factor (34−30)/2 = 2 gives aI
            ' + 2·(aS − aI), beyond the band's upper value.
            Case Is > 30
                Tarif0 = 30 : Tarif1 = 32
                Select Case D
                    Case Is < 0.461 : C = 14.8 : e = 17.9 : f = 18.4 : g = 22.2 : Tarif2 = 0.376 : Tarif3 = 0.461
                    Case 0.461 To 0.532 : C = 17.9 : e = 20.5 : f = 22.2 : g = 25.4 : Tarif2 = 0.461 : Tarif3 = 0.532
                    Case 0.532 To 0.651 : C = 20.5 : e = 24.8 : f = 25.4 : g = 30.9 : Tarif2 = 0.532 : Tarif3 = 0.651
                    Case 0.651 To 0.752 : C = 24.8 : e = 28.5 : f = 30.9 : g = 35.4 : Tarif2 = 0.651 : Tarif3 = 0.752
                    Case 0.752 To 0.841 : C = 28.5 : e = 31.7 : f = 35.4 : g = 39.5 : Tarif2 = 0.752 : Tarif3 = 0.841
                    Case 0.841 To 0.921 : C = 31.7 : e = 34.7 : f = 39.5 : g = 43.1 : Tarif2 = 0.841 : Tarif3 = 0.921
                    Case 0.921 To 0.995 : C = 34.7 : e = 37.4 : f = 43.1 : g = 46.5 : Tarif2 = 0.921 : Tarif3 = 0.995
                    Case 0.995 To 1.064 : C = 37.4 : e = 39.9 : f = 46.5 : g = 49.6 : Tarif2 = 0.995 : Tarif3 = 1.064
                    Case 1.064 To 1.128 : C = 39.9 : e = 42.2 : f = 49.6 : g = 52.5 : Tarif2 = 1.064 : Tarif3 = 1.128
                    Case 1.128 To 1.189 : C = 42.2 : e = 44.4 : f = 52.5 : g = 55.3 : Tarif2 = 1.128 : Tarif3 = 1.189
                    Case 1.189 To 1.303 : C = 44.4 : e = 48.6 : f = 55.3 : g = 60.4 : Tarif2 = 1.189 : Tarif3 = 1.303
                    Case Is > 1.303 : C = 48.6 : e = 52.4 : f = 60.4 : g = 65.2 : Tarif2 = 1.303 : Tarif3 = 1.407
                End Select

        End Select
        Dim aI, [aS] As Single
        ' aI interpolates between C and e along D at tetaE = Tarif0, and aS does the same between
        ' f and g at Tarif1. A fraction of 0 gives C and f, and a fraction of 1 gives e and g.
        aI = C - (C - e) * (D - Tarif2) / (Tarif3 - Tarif2)
        [aS] = f - (f - g) * (D - Tarif2) / (Tarif3 - Tarif2)
        ' A value that fails isNumero is forced to 0 before the tetaE blend.
        If Not TERMOLOG.Strumenti.Programma.isNumero(aI) Then aI = 0
        If Not TERMOLOG.Strumenti.Programma.isNumero([aS]) Then [aS] = 0
        ' This is the linear blend in tetaE: weight (tetaE − Tarif0)/2 moves the result from aI at
        ' Tarif0 to aS at Tarif1. The Single intermediates widen back to Double here.
        Return ([aS] - aI) / (Tarif1 - Tarif0) * (tetaE - Tarif0) + aI
    End Function

    ''' <summary>
    ''' This function uses the same lookup-and-blend scheme with a second table. Worked example:
    ''' tetaE 31 and D 1.0 select band 30–32 and row 0.921–1.064. The D fraction is 0.079/0.143 ≈
    ''' 0.552, giving aI ≈ 34.7 + 5.2·0.552 ≈ 37.57 and aS ≈ 43.1 + 6.5·0.552 ≈ 46.69. The result is
    ''' (46.69 − 37.57)/2·1 + 37.57 ≈ 42.13.
    ''' </summary>
    Public Function RAFFRESCAMENTO_ProspettoA11_Fil_d(ByVal tetaE As Double, D As Double) As Double
        On Error Resume Next
        Dim C, e, f, g, Tarif0, Tarif1, Tarif2, Tarif3 As Single
        Select Case tetaE
            ' tetaE bands and boundary handling match the A10 function, with 28 and 30 taken by
            ' the middle band.
            Case Is < 28
                Tarif0 = 26 : Tarif1 = 28
                Select Case D
                    ' Any D below 0.651 uses the 0.532–0.651 segment, so D below 0.532
                    ' extrapolates.
                    Case Is < 0.651 : C = 10.5 : e = 12.7 : f = 15.5 : g = 18.8 : Tarif2 = 0.532 : Tarif3 = 0.651
                    Case 0.651 To 0.752 : C = 12.7 : e = 14.6 : f = 18.8 : g = 21.5 : Tarif2 = 0.651 : Tarif3 = 0.752
                    ' Above 0.752 the D grid skips some of A10's nodes. At every node the two
                    ' tables share, up to 1.407, the values are the same as A10's.
                    Case 0.752 To 0.921 : C = 14.6 : e = 17.8 : f = 21.5 : g = 26.2 : Tarif2 = 0.752 : Tarif3 = 0.921
                    Case 0.921 To 1.064 : C = 17.8 : e = 20.4 : f = 26.2 : g = 30.1 : Tarif2 = 0.921 : Tarif3 = 1.064
                    Case 1.064 To 1.189 : C = 20.4 : e = 22.8 : f = 30.1 : g = 33.6 : Tarif2 = 1.064 : Tarif3 = 1.189
                    Case 1.189 To 1.303 : C = 22.8 : e = 24.9 : f = 33.6 : g = 36.7 : Tarif2 = 1.189 : Tarif3 = 1.303
                    Case 1.303 To 1.407 : C = 24.9 : e = 26.8 : f = 36.7 : g = 39.6 : Tarif2 = 1.303 : Tarif3 = 1.407
                    Case 1.407 To 1.505 : C = 26.8 : e = 28.6 : f = 39.6 : g = 42.3 : Tarif2 = 1.407 : Tarif3 = 1.505
                    Case 1.505 To 1.596 : C = 28.6 : e = 30.4 : f = 42.3 : g = 44.8 : Tarif2 = 1.505 : Tarif3 = 1.596
                    Case 1.596 To 1.682 : C = 30.4 : e = 32 : f = 44.8 : g = 47.2 : Tarif2 = 1.596 : Tarif3 = 1.682
                    Case 1.682 To 1.843 : C = 32 : e = 35 : f = 47.2 : g = 51.6 : Tarif2 = 1.682 : Tarif3 = 1.843
                    ' D above 1.990 extrapolates along the 1.843–1.990 segment.
                    Case Is > 1.843 : C = 35.0 : e = 37.7 : f = 51.6 : g = 55.7 : Tarif2 = 1.843 : Tarif3 = 1.990
                End Select

            Case 28 To 30
                Tarif0 = 28 : Tarif1 = 30
                Select Case D
                    ' As in A10, each row's C and e here equal the f and g of the same row in the
                    ' 26–28 band, so results at tetaE 28 agree from both sides.
                    Case Is < 0.651 : C = 15.5 : e = 18.8 : f = 20.5 : g = 24.8 : Tarif2 = 0.532 : Tarif3 = 0.651
                    Case 0.651 To 0.752 : C = 18.8 : e = 21.5 : f = 24.8 : g = 28.5 : Tarif2 = 0.651 : Tarif3 = 0.752
                    Case 0.752 To 0.921 : C = 21.5 : e = 26.2 : f = 28.5 : g = 34.7 : Tarif2 = 0.752 : Tarif3 = 0.921
                    Case 0.921 To 1.064 : C = 26.2 : e = 30.1 : f = 34.7 : g = 39.9 : Tarif2 = 0.921 : Tarif3 = 1.064
                    Case 1.064 To 1.189 : C = 30.1 : e = 33.6 : f = 39.9 : g = 44.4 : Tarif2 = 1.064 : Tarif3 = 1.189
                    Case 1.189 To 1.303 : C = 33.6 : e = 36.7 : f = 44.4 : g = 48.6 : Tarif2 = 1.189 : Tarif3 = 1.303
                    Case 1.303 To 1.407 : C = 36.7 : e = 39.6 : f = 48.6 : g = 52.4 : Tarif2 = 1.303 : Tarif3 = 1.407
                    Case 1.407 To 1.505 : C = 39.6 : e = 42.3 : f = 52.4 : g = 55.9 : Tarif2 = 1.407 : Tarif3 = 1.505
                    Case 1.505 To 1.596 : C = 42.3 : e = 44.8 : f = 55.9 : g = 59.3 : Tarif2 = 1.505 : Tarif3 = 1.596
                    Case 1.596 To 1.682 : C = 44.8 : e = 47.2 : f = 59.3 : g = 62.4 : Tarif2 = 1.596 : Tarif3 = 1.682
                    Case 1.682 To 1.843 : C = 47.2 : e = 51.6 : f = 62.4 : g = 68.3 : Tarif2 = 1.682 : Tarif3 = 1.843
                    Case Is > 1.843 : C = 51.6 : e = 55.7 : f = 68.3 : g = 73.7 : Tarif2 = 1.843 : Tarif3 = 1.99

                End Select

            ' Values for tetaE above 32 extrapolate through the 30–32 band without any clamp.
            Case Is > 30
                Tarif0 = 30 : Tarif1 = 32
                Select Case D
                    Case Is < 0.651 : C = 20.5 : e = 24.8 : f = 25.4 : g = 30.9 : Tarif2 = 0.532 : Tarif3 = 0.651
                    Case 0.651 To 0.752 : C = 24.8 : e = 28.5 : f = 30.9 : g = 35.4 : Tarif2 = 0.651 : Tarif3 = 0.752
                    Case 0.752 To 0.921 : C = 28.5 : e = 34.7 : f = 35.4 : g = 43.1 : Tarif2 = 0.752 : Tarif3 = 0.921
                    Case 0.921 To 1.064 : C = 34.7 : e = 39.9 : f = 43.1 : g = 49.6 : Tarif2 = 0.921 : Tarif3 = 1.064
                    Case 1.064 To 1.189 : C = 39.9 : e = 44.4 : f = 49.6 : g = 55.3 : Tarif2 = 1.064 : Tarif3 = 1.189
                    Case 1.189 To 1.303 : C = 44.4 : e = 48.6 : f = 55.3 : g = 60.4 : Tarif2 = 1.189 : Tarif3 = 1.303
                    Case 1.303 To 1.407 : C = 48.6 : e = 52.4 : f = 60.4 : g = 65.2 : Tarif2 = 1.303 : Tarif3 = 1.407
                    Case 1.407 To 1.505 : C = 52.4 : e = 55.9 : f = 65.2 : g = 69.6 : Tarif2 = 1.407 : Tarif3 = 1.505
                    Case 1.505 To 1.596 : C = 55.9 : e = 59.3 : f = 69.6 : g = 73.7 : Tarif2 = 1.505 : Tarif3 = 1.596
                    Case 1.596 To 1.682 : C = 59.3 : e = 62.4 : f = 73.7 : g = 77.6 : Tarif2 = 1.596 : Tarif3 = 1.682
                    Case 1.682 To 1.843 : C = 62.4 : e = 68.3 : f = 77.6 : g = 84.9 : Tarif2 = 1.682 : Tarif3 = 1.843
                    Case Is > 1.843 : C = 68.3 : e = 73.7 : f = 84.9 : g = 91.6 : Tarif2 = 1.843 : Tarif3 = 1.99

                End Select
        End Select
        Dim aI, [aS] As Single
        ' This uses the same interpolation along D as the A10 function. Tarif3 − Tarif2 is nonzero
        ' in every row shown.
        aI = C - (C - e) * (D - Tarif2) / (Tarif3 - Tarif2)
        [aS] = f - (f - g) * (D - Tarif2) / (Tarif3 - Tarif2)
        If Not TERMOLOG.Strumenti.Programma.isNumero(aI) Then aI = 0
        If Not TERMOLOG.Strumenti.Programma.isNumero([aS]) Then [aS] = 0
        ' The result is the tetaE blend between aI and aS, computed as in the A10 function.
        Return ([aS] - aI) / (Tarif1 - Tarif0) * (tetaE - Tarif0) + aI

    End Function


End Module
