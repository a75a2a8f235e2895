' Turns tabulated values into continuous ones by linear interpolation over breakpoint tables
' written into the code. The first function maps a temperature difference DeltaT to a correction
' factor between 0.47 and 1 through a one-dimensional table. The other two lookups have the same
' shape. Each picks a tetaE band and, inside it, a D row, then reads two pairs of table values. It
' interpolates each pair along D and then interpolates between the two results along tetaE. None
' of the three keeps state or calls another, and each sets an intermediate to 0 whenever
' Programma.isNumero rejects it.
Imports TERMOLOG.Strumenti

Partial Public Module clFunzioni_11300

    '####################################################################################
    '# function_FattoreCorrezioneC_EtaDCorretto_2013
    '####################################################################################
    ''' <summary>
    ''' FattoreCorrezioneC_EtaDCorretto_2013
    ''' Restituisce il Fattore Di Correzione Prospetto A.14 (UNI-TS-11300 - anno 2013)
    ''' </summary>
    ''' <param name="DeltaT"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function function_FattoreCorrezioneC_EtaDCorretto_2013(ByVal DeltaT As Double) As Double
        ' Outside 10..50 the factor is held at the end values 0.47 and 1. Inside that range, each
        ' Case sets the two table points (Xa, Ya) and (Xb, Yb) that bracket DeltaT, and the one
        ' formula after the Select interpolates between them. Adjacent rows share their end point,
        ' so the curve has no jumps at the breakpoints. With On Error Resume Next, a run-time
        ' error skips to the next statement instead of reaching the caller.
        On Error Resume Next
        '*** Variabili Estrapolazione Lineare
        Dim Xa, Ya, Xb, Yb, Y As Double
        ' Cases are tested top to bottom and the first match wins, so a breakpoint such as 12.5 is
        ' handled by the lower row (10 To 12.5). That row's end value equals the next row's start
        ' value, so the choice does not change the result.
        Select Case DeltaT
            Case Is < 10
                Return 0.47
            Case 10 To 12.5 'intervallo da estrapolare
                Xa = 10
                Ya = 0.47
                Xb = 12.5
                Yb = 0.51
            Case 12.5 To 15 'intervallo da estrapolare
                Xa = 12.5
                Ya = 0.51
                Xb = 15
                Yb = 0.55
            Case 15 To 20 'intervallo da estrapolare
                Xa = 15
                Ya = 0.55
                Xb = 20
                Yb = 0.62
            Case 20 To 25 'intervallo da estrapolare
                Xa = 20
                Ya = 0.62
                Xb = 25
                Yb = 0.69
            Case 25 To 30 'intervallo da estrapolare
                Xa = 25
                Ya = 0.69
                Xb = 30
                Yb = 0.77
            Case 30 To 35 'intervallo da estrapolare
                Xa = 30
                Ya = 0.77
                Xb = 35
                Yb = 0.82
            Case 35 To 40 'intervallo da estrapolare
                Xa = 35
                Ya = 0.82
                Xb = 40
                Yb = 0.89
            Case 40 To 42.5 'intervallo da estrapolare
                Xa = 40
                Ya = 0.89
                Xb = 42.5
                Yb = 0.92
            Case 42.5 To 45 'intervallo da estrapolare
                Xa = 42.5
                Ya = 0.92
                Xb = 45
                Yb = 0.94
            Case 45 To 50 'intervallo da estrapolare
                Xa = 45
                Ya = 0.94
                Xb = 50
                Yb = 1
            ' The two Return cases bypass the interpolation. Any other finite DeltaT lands in one
            ' of the To rows, because together they cover 10 through 50 without gaps.
            Case Is > 50
                Return 1
        End Select

        'Estrapolazione Lineare
        Y = (Yb - Ya) * (DeltaT - Xa) / (Xb - Xa) + Ya
        ' Example: DeltaT = 17.5 selects 15 To 20, so Y = (0.62 - 0.55) * (17.5 - 15) / (20 - 15)
        ' + 0.55 = 0.585. A NaN DeltaT matches no Case, so every point stays 0 and the formula
        ' gives 0/0; this guard then decides what is returned.
        If Not Programma.isNumero(Y) Then Y = 0
        Return Y


    End Function


    '####################################################################################
    '# RAFFRESCAMENTO_ProspettoA13_Fil_d
    '####################################################################################
    ''' <summary>
    ''' RAFFRESCAMENTO_ProspettoA13_Fil_d
    ''' Determina La Temperatura di filtrazione Di Rugiada
    ''' https://www.chimiconline.it/chimica-e-scienza/grandezze-e-unita-di-misura/umidita-relativa-aria.html
    ''' </summary>
    ''' <param name="tetaE">Temperatura Esterna In °C</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RAFFRESCAMENTO_ProspettoA13_Fil_d(ByVal tetaE As Double, ByVal D As Double) As Double
        '*** PROSPETTO A.13
        'UNI-TS 11300-1  - 2013
        'Temperatura Di Filtrazione O Rugiada

        On Error Resume Next
        'Umidità Relativa 
        'φ = 40% 
        'T1 t21 t22
        'φ = 50% 
        'T2 t21 t22
        'φ = 60% 
        'T3 t21 t22
        '*** Sistema Le Variabili Variabili
        Dim Fil1, Fil2, Fil3, Fil4, x1, x2, y1, y2, xE, yE As Single
        ' Each tetaE band sets its edge temperatures x1 and x2. Each D row inside it sets the D
        ' edges y1 and y2 plus four table values: Fil1 and Fil2 belong to the x1 edge at y1 and
        ' y2, and Fil3 and Fil4 to the x2 edge at y1 and y2. The code after the Select
        ' interpolates first along D at each edge, then along tetaE between the two. A band's Fil3
        ' and Fil4 equal the next higher band's Fil1 and Fil2 for the same D row, so the result is
        ' continuous where bands meet.
        Select Case tetaE
            ' The top band spans only one degree, 27 to 28. tetaE = 27 itself is not greater than
            ' 27, so it is handled by the 26.5 To 27 band below.
            Case Is > 27
                x1 = 27
                x2 = 28
                ' D exactly at 0.461 goes to the row that starts there, because the first row uses
                ' the open test Is < 0.461. At every later breakpoint the row that ends there
                ' matches first. Neighbouring rows share their values at the breakpoint, so either
                ' row gives the same xE and yE.
                Select Case D
                    ' This row is open below but still interpolates from y1 = 0.376. For example,
                    ' D = 0.3 gives a D fraction of (0.3 - 0.376) / 0.085, about -0.89.
                    Case Is < 0.461
                        Fil3 = 11.2 : Fil4 = 13.5
                        Fil1 = 9.4 : Fil2 = 11.3
                        y1 = 0.376 : y2 = 0.461
                    Case 0.461 To 0.532
                        Fil3 = 13.5 : Fil4 = 15.5
                        Fil1 = 11.3 : Fil2 = 13
                        y1 = 0.461 : y2 = 0.532
                    Case 0.532 To 0.651
                        Fil3 = 15.5 : Fil4 = 18.8
                        Fil1 = 13 : Fil2 = 15.7
                        y1 = 0.532 : y2 = 0.651
                    Case 0.651 To 0.752
                        Fil3 = 18.8 : Fil4 = 21.5
                        Fil1 = 15.7 : Fil2 = 18.5
                        y1 = 0.651 : y2 = 0.752
                    Case 0.752 To 0.841
                        Fil3 = 21.5 : Fil4 = 24
                        Fil1 = 18.5 : Fil2 = 20.1
                        y1 = 0.752 : y2 = 0.841
                    Case 0.841 To 0.921
                        Fil3 = 24 : Fil4 = 26.2
                        Fil1 = 20.1 : Fil2 = 22
                        y1 = 0.841 : y2 = 0.921
                    Case 0.921 To 0.995
                        Fil3 = 26.2 : Fil4 = 28.2
                        Fil1 = 22 : Fil2 = 23.7
                        y1 = 0.921 : y2 = 0.995
                    Case 0.995 To 1.064
                        Fil3 = 28.2 : Fil4 = 30.1
                        Fil1 = 23.7 : Fil2 = 25.3
                        y1 = 0.995 : y2 = 1.064
                    Case 1.064 To 1.128
                        Fil3 = 30.1 : Fil4 = 31.9
                        Fil1 = 25.3 : Fil2 = 26.8
                        y1 = 1.064 : y2 = 1.128
                    Case 1.128 To 1.189
                        Fil3 = 31.9 : Fil4 = 33.6
                        Fil1 = 26.8 : Fil2 = 28.2
                        y1 = 1.128 : y2 = 1.189
                    Case 1.189 To 1.303
                        Fil3 = 33.6 : Fil4 = 36.7
                        Fil1 = 28.2 : Fil2 = 30.8
                        y1 = 1.189 : y2 = 1.303
                    Case Is > 1.303
                        Fil3 = 36.7 : Fil4 = 39.6
                        Fil1 = 30.8 : Fil2 = 33.2
                        y1 = 1.303 : y2 = 1.407
                End Select
            ' At tetaE = 27 this band's fraction (tetaE - x1) / (x2 - x1) is 1, so the result
            ' equals yE. yE is built from the same Fil3 and Fil4 values that the top band uses as
            ' Fil1 and Fil2 at its x1, so both bands agree at 27.
            Case 26.5 To 27
                x1 = 26.5
                x2 = 27
                Select Case D
                    Case Is < 0.461
                        Fil3 = 9.4 : Fil4 = 11.3
                        Fil1 = 8.5 : Fil2 = 10.2
                        y1 = 0.376 : y2 = 0.461
                    Case 0.461 To 0.532
                        Fil3 = 11.3 : Fil4 = 13
                        Fil1 = 10.2 : Fil2 = 11.7
                        y1 = 0.461 : y2 = 0.532
                    Case 0.532 To 0.651
                        Fil3 = 13 : Fil4 = 15.7
                        Fil1 = 11.7 : Fil2 = 14.2
                        y1 = 0.532 : y2 = 0.651
                    Case 0.651 To 0.752
                        Fil3 = 15.7 : Fil4 = 18.5
                        Fil1 = 14.2 : Fil2 = 16.3
                        y1 = 0.651 : y2 = 0.752
                    Case 0.752 To 0.841
                        Fil3 = 18.5 : Fil4 = 20.1
                        Fil1 = 16.3 : Fil2 = 18.2
                        y1 = 0.752 : y2 = 0.841
                    Case 0.841 To 0.921
                        Fil3 = 20.1 : Fil4 = 22
                        Fil1 = 18.2 : Fil2 = 19.9
                        y1 = 0.841 : y2 = 0.921
                    Case 0.921 To 0.995
                        Fil3 = 22 : Fil4 = 23.7
                        Fil1 = 19.9 : Fil2 = 21.4
                        y1 = 0.921 : y2 = 0.995
                    Case 0.995 To 1.064
                        Fil3 = 23.7 : Fil4 = 25.3
                        Fil1 = 21.4 : Fil2 = 22.8
                        y1 = 0.995 : y2 = 1.064
                    Case 1.064 To 1.128
                        Fil3 = 25.3 : Fil4 = 26.8
                        Fil1 = 22.8 : Fil2 = 24.2
                        y1 = 1.064 : y2 = 1.128
                    Case 1.128 To 1.189
                        Fil3 = 26.8 : Fil4 = 28.2
                        Fil1 = 24.2 : Fil2 = 25.5
                        y1 = 1.128 : y2 = 1.189
                    Case 1.189 To 1.303
                        Fil3 = 28.2 : Fil4 = 30.8
                        Fil1 = 25.5 : Fil2 = 27.8
                        y1 = 1.189 : y2 = 1.303
                    Case Is > 1.303
                        Fil3 = 30.8 : Fil4 = 33.2
                        Fil1 = 27.8 : Fil2 = 30
                        y1 = 1.303 : y2 = 1.407
                End Select
            ' Example: tetaE = 25.25 with D = 0.4965 lands here and in the 0.461..0.532 row. The D
            ' fraction is 0.5, so xE = 4.8 + 0.35 = 5.15 and yE = 10.2 + 0.75 = 10.95. The tetaE
            ' fraction is 1.25 / 2.5 = 0.5, giving 5.15 + 0.5 * 5.8 = 8.05.
            Case 24 To 26.5
                x1 = 24
                x2 = 26.5
                Select Case D
                    Case Is < 0.461
                        Fil3 = 8.5 : Fil4 = 10.2
                        Fil1 = 4 : Fil2 = 4.8
                        y1 = 0.376 : y2 = 0.461
                    Case 0.461 To 0.532
                        Fil3 = 10.2 : Fil4 = 11.7
                        Fil1 = 4.8 : Fil2 = 5.5
                        y1 = 0.461 : y2 = 0.532
                    Case 0.532 To 0.651
                        Fil3 = 11.7 : Fil4 = 14.2
                        Fil1 = 5.5 : Fil2 = 6.7
                        y1 = 0.532 : y2 = 0.651
                    Case 0.651 To 0.752
                        Fil3 = 14.2 : Fil4 = 16.3
                        Fil1 = 6.7 : Fil2 = 7.6
                        y1 = 0.651 : y2 = 0.752
                    Case 0.752 To 0.841
                        Fil3 = 16.3 : Fil4 = 18.2
                        Fil1 = 7.6 : Fil2 = 8.5
                        y1 = 0.752 : y2 = 0.841
                    Case 0.841 To 0.921
                        Fil3 = 18.2 : Fil4 = 19.9
                        Fil1 = 8.5 : Fil2 = 9.3
                        y1 = 0.841 : y2 = 0.921
                    Case 0.921 To 0.995
                        Fil3 = 19.9 : Fil4 = 21.4
                        Fil1 = 9.3 : Fil2 = 10
                        y1 = 0.921 : y2 = 0.995
                    Case 0.995 To 1.064
                        Fil3 = 21.4 : Fil4 = 22.8
                        Fil1 = 10 : Fil2 = 10.7
                        y1 = 0.995 : y2 = 1.064
                    Case 1.064 To 1.128
                        Fil3 = 22.8 : Fil4 = 24.2
                        Fil1 = 10.7 : Fil2 = 11.3
                        y1 = 1.064 : y2 = 1.128
                    Case 1.128 To 1.189
                        Fil3 = 24.2 : Fil4 = 25.5
                        Fil1 = 11.3 : Fil2 = 11.9
                        y1 = 1.128 : y2 = 1.189
                    Case 1.189 To 1.303
                        Fil3 = 25.5 : Fil4 = 27.8
                        Fil1 = 11.9 : Fil2 = 13.1
                        y1 = 1.189 : y2 = 1.303
                    Case Is > 1.303
                        Fil3 = 27.8 : Fil4 = 30
                        Fil1 = 13.1 : Fil2 = 14.1
                        y1 = 1.303 : y2 = 1.407
                End Select
            ' Below 24 the band is fixed at 18..24 with Fil1 and Fil2 zero. xE therefore is 0,
            ' and yE runs from Fil3 toward Fil4 by the humidity fraction.
            Case Is < 24
                ' Example: tetaE = 21 with D = 0.376 uses the first row with a D fraction of 0, so
                ' xE = 0 and yE = 4, and the result is 4 / 6 * (21 - 18) = 2. tetaE = 18 gives 0,
                ' and tetaE = 15 gives -2.
                x1 = 18
                x2 = 24
                Select Case D
                    Case Is < 0.461
                        Fil3 = 4 : Fil4 = 4.8
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.376 : y2 = 0.461
                    Case 0.461 To 0.532
                        Fil3 = 4.8 : Fil4 = 5.5
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.461 : y2 = 0.532
                    Case 0.532 To 0.651
                        Fil3 = 5.5 : Fil4 = 6.7
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.532 : y2 = 0.651
                    Case 0.651 To 0.752
                        Fil3 = 6.7 : Fil4 = 7.6
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.651 : y2 = 0.752
                    Case 0.752 To 0.841
                        Fil3 = 7.6 : Fil4 = 8.5
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.752 : y2 = 0.841
                    Case 0.841 To 0.921
                        Fil3 = 8.5 : Fil4 = 9.3
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.841 : y2 = 0.921
                    Case 0.921 To 0.995
                        Fil3 = 9.3 : Fil4 = 10
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.921 : y2 = 0.995
                    Case 0.995 To 1.064
                        Fil3 = 10 : Fil4 = 10.7
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.995 : y2 = 1.064
                    Case 1.064 To 1.128
                        Fil3 = 10.7 : Fil4 = 11.3
                        Fil1 = 0 : Fil2 = 0
                        y1 = 1.064 : y2 = 1.128
                    Case 1.128 To 1.189
                        Fil3 = 11.3 : Fil4 = 11.9
                        Fil1 = 0 : Fil2 = 0
                        y1 = 1.128 : y2 = 1.189
                    Case 1.189 To 1.303
                        Fil3 = 11.9 : Fil4 = 13.1
                        Fil1 = 0 : Fil2 = 0
                        y1 = 1.189 : y2 = 1.303
                    Case Is > 1.303
                        Fil3 = 13.1 : Fil4 = 14.1
                        Fil1 = 0 : Fil2 = 0
                        y1 = 1.303 : y2 = 1.407
                End Select
        End Select
        'Estrapolazione Lineare
        xE = Fil1 - (Fil1 - Fil2) * (D - y1) / (y2 - y1) 'y=f2+(f4-f2)*(x-p1)/(p2-p1) Estrapolazione Lineare Ultimo Intervallo
        ' xE moves from Fil1 toward Fil2 and yE from Fil3 toward Fil4 by the humidity fraction (D
        ' - y1) / (y2 - y1). Nothing clamps this fraction, so D below 0.376 or above 1.407 extends
        ' the end bands along the same line.
        yE = Fil3 - (Fil3 - Fil4) * (D - y1) / (y2 - y1) 'y=f2+(f4-f2)*(x-p1)/(p2-p1) Estrapolazione Lineare Ultimo Intervallo
        ' A NaN D matches no row, which leaves y1, y2 and the Fil values at 0, so the D fraction
        ' becomes 0/0. These lines set xE and yE to 0 whenever Programma.isNumero rejects them.
        If Not Programma.isNumero(xE) Then xE = 0
        If Not Programma.isNumero(yE) Then yE = 0
        ' The result then moves from xE toward yE by the temperature fraction (tetaE - x1) / (x2 -
        ' x1), also unclamped, so tetaE above 28 or below 18 extends the outer bands. Example:
        ' tetaE = 28 with D = 0.461 picks x1 = 27, x2 = 28 and y1 = 0.461. The humidity fraction
        ' is about 0, so xE is about 11.3 and yE about 13.5. The temperature fraction is 1, so the
        ' result is about 13.5.
        Return (((yE - xE) / (x2 - x1)) * (tetaE - x1) + xE)
    End Function

    '####################################################################################
    '# RAFFRESCAMENTO_ProspettoA12_Fil_d
    '####################################################################################
    ''' <summary>
    ''' RAFFRESCAMENTO_ProspettoA12_Fil_d
    ''' Determina La Temperatura di filtrazione Di Rugiada
    ''' </summary>
    ''' <param name="tetaE">Temperatura Esterna In °C</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RAFFRESCAMENTO_ProspettoA12_Fil_d(ByVal tetaE As Double, ByVal D As Double) As Double
        '*** PROSPETTO A.12
        'UNI-TS 11300-1  - 2013
        'Temperatura Di Filtrazione O Rugiada

        On Error Resume Next
        'Umidità Relativa 
        'φ = 40% 
        'T1 t21 t22
        'φ = 50% 
        'T2 t21 t22
        'φ = 60% 
        'T3 t21 t22
        '*** Sistema Le Variabili Variabili
        Dim Fil1, Fil2, Fil3, Fil4, x1, x2, y1, y2, xE, yE As Single
        ' Uses the same scheme as the A.13 lookup above, with its own bands: 24..25 for anything
        ' above 24, then 23.5..24, 21.5..23.5 and 16..21.5. The 23.5..24 band's Fil3 and Fil4 are
        ' the top band's Fil1 and Fil2, and its Fil1 and Fil2 are the next lower band's Fil3 and
        ' Fil4. The result is therefore continuous at every band edge.
        Select Case tetaE
            ' tetaE = 24 is not greater than 24, so it falls to the 23.5 To 24 band. There the
            ' tetaE fraction is 1 and the result equals yE, which is built from the same numbers
            ' this band uses as Fil1 and Fil2.
            Case Is > 24
                x1 = 24
                x2 = 25
                Select Case D
                    Case Is < 0.461
                        Fil3 = 5.7 : Fil4 = 6.9
                        Fil1 = 4 : Fil2 = 4.8
                        y1 = 0.376 : y2 = 0.461
                    Case 0.461 To 0.532
                        Fil3 = 6.9 : Fil4 = 8
                        Fil1 = 4.8 : Fil2 = 5.5
                        y1 = 0.461 : y2 = 0.532
                    Case 0.532 To 0.651
                        Fil3 = 8 : Fil4 = 9.7
                        Fil1 = 5.5 : Fil2 = 6.7
                        y1 = 0.532 : y2 = 0.651
                    Case 0.651 To 0.752
                        Fil3 = 9.7 : Fil4 = 11.1
                        Fil1 = 6.7 : Fil2 = 7.6
                        y1 = 0.651 : y2 = 0.752
                    Case 0.752 To 0.841
                        Fil3 = 11.1 : Fil4 = 12.4
                        Fil1 = 7.6 : Fil2 = 8.5
                        y1 = 0.752 : y2 = 0.841
                    Case 0.841 To 0.921
                        Fil3 = 12.4 : Fil4 = 13.5
                        Fil1 = 8.5 : Fil2 = 9.3
                        y1 = 0.841 : y2 = 0.921
                    Case 0.921 To 0.995
                        Fil3 = 13.5 : Fil4 = 14.6
                        Fil1 = 9.3 : Fil2 = 10
                        y1 = 0.921 : y2 = 0.995
                    Case 0.995 To 1.064
                        Fil3 = 14.6 : Fil4 = 15.6
                        Fil1 = 10 : Fil2 = 10.7
                        y1 = 0.995 : y2 = 1.064
                    Case 1.064 To 1.128
                        Fil3 = 15.6 : Fil4 = 16.5
                        Fil1 = 10.7 : Fil2 = 11.3
                        y1 = 1.064 : y2 = 1.128
                    Case 1.128 To 1.189
                        Fil3 = 16.5 : Fil4 = 17.4
                        Fil1 = 11.3 : Fil2 = 11.9
                        y1 = 1.128 : y2 = 1.189
                    Case 1.189 To 1.303
                        Fil3 = 17.4 : Fil4 = 19
                        Fil1 = 11.9 : Fil2 = 13.1
                        y1 = 1.189 : y2 = 1.303
                    Case Is > 1.303
                        Fil3 = 19 : Fil4 = 20.5
                        Fil1 = 13.1 : Fil2 = 14.1
                        y1 = 1.303 : y2 = 1.407
                End Select
            ' Example: tetaE = 23.75 with D = 0.376 gives a D fraction of 0, so xE = 3.1 and yE =
            ' 4. The tetaE fraction is 0.25 / 0.5 = 0.5, so the result is 3.1 + 0.5 * 0.9 = 3.55.
            Case 23.5 To 24
                x1 = 23.5
                x2 = 24
                Select Case D
                    Case Is < 0.461
                        Fil3 = 4 : Fil4 = 4.8
                        Fil1 = 3.1 : Fil2 = 3.7
                        y1 = 0.376 : y2 = 0.461
                    Case 0.461 To 0.532
                        Fil3 = 4.8 : Fil4 = 5.5
                        Fil1 = 3.7 : Fil2 = 4.3
                        y1 = 0.461 : y2 = 0.532
                    Case 0.532 To 0.651
                        Fil3 = 5.5 : Fil4 = 6.7
                        Fil1 = 4.3 : Fil2 = 5.1
                        y1 = 0.532 : y2 = 0.651
                    Case 0.651 To 0.752
                        Fil3 = 6.7 : Fil4 = 7.6
                        Fil1 = 5.1 : Fil2 = 5.9
                        y1 = 0.651 : y2 = 0.752
                    Case 0.752 To 0.841
                        Fil3 = 7.6 : Fil4 = 8.5
                        Fil1 = 5.9 : Fil2 = 6.6
                        y1 = 0.752 : y2 = 0.841
                    Case 0.841 To 0.921
                        Fil3 = 8.5 : Fil4 = 9.3
                        Fil1 = 6.6 : Fil2 = 7.2
                        y1 = 0.841 : y2 = 0.921
                    Case 0.921 To 0.995
                        Fil3 = 9.3 : Fil4 = 10
                        Fil1 = 7.2 : Fil2 = 7.7
                        y1 = 0.921 : y2 = 0.995
                    Case 0.995 To 1.064
                        Fil3 = 10 : Fil4 = 10.7
                        Fil1 = 7.7 : Fil2 = 8.2
                        y1 = 0.995 : y2 = 1.064
                    Case 1.064 To 1.128
                        Fil3 = 10.7 : Fil4 = 11.3
                        Fil1 = 8.2 : Fil2 = 8.8
                        y1 = 1.064 : y2 = 1.128
                    Case 1.128 To 1.189
                        Fil3 = 11.3 : Fil4 = 11.9
                        Fil1 = 8.8 : Fil2 = 9.2
                        y1 = 1.128 : y2 = 1.189
                    Case 1.189 To 1.303
                        Fil3 = 11.9 : Fil4 = 13.1
                        Fil1 = 9.2 : Fil2 = 10.1
                        y1 = 1.189 : y2 = 1.303
                    Case Is > 1.303
                        Fil3 = 13.1 : Fil4 = 14.1
                        Fil1 = 10.1 : Fil2 = 10.9
                        y1 = 1.303 : y2 = 1.407
                End Select
            ' Between 21.5 and 23.5, Fil1 and Fil2 are 0, so xE is 0 and yE runs from Fil3 toward
            ' Fil4 by the humidity fraction. Because the cases are tried in order, 21.5 lands here
            ' and 23.5 lands in the band above.
            Case 21.5 To 23.5
                ' Example: tetaE = 22.5 with D = 0.376 gives xE = 0 and yE = 3.1. The tetaE
                ' fraction is 1 / 2 = 0.5, so the result is 1.55.
                x1 = 21.5
                x2 = 23.5
                Select Case D
                    Case Is < 0.461
                        Fil3 = 3.1 : Fil4 = 3.7
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.376 : y2 = 0.461
                    Case 0.461 To 0.532
                        Fil3 = 3.7 : Fil4 = 4.3
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.461 : y2 = 0.532
                    Case 0.532 To 0.651
                        Fil3 = 4.3 : Fil4 = 5.1
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.532 : y2 = 0.651
                    Case 0.651 To 0.752
                        Fil3 = 5.1 : Fil4 = 5.9
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.651 : y2 = 0.752
                    Case 0.752 To 0.841
                        Fil3 = 5.9 : Fil4 = 6.6
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.752 : y2 = 0.841
                    Case 0.841 To 0.921
                        Fil3 = 6.6 : Fil4 = 7.2
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.841 : y2 = 0.921
                    Case 0.921 To 0.995
                        Fil3 = 7.2 : Fil4 = 7.7
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.921 : y2 = 0.995
                    Case 0.995 To 1.064
                        Fil3 = 7.7 : Fil4 = 8.2
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.995 : y2 = 1.064
                    Case 1.064 To 1.128
                        Fil3 = 8.2 : Fil4 = 8.8
                        Fil1 = 0 : Fil2 = 0
                        y1 = 1.064 : y2 = 1.128
                    Case 1.128 To 1.189
                        Fil3 = 8.8 : Fil4 = 9.2
                        Fil1 = 0 : Fil2 = 0
                        y1 = 1.128 : y2 = 1.189
                    Case 1.189 To 1.303
                        Fil3 = 9.2 : Fil4 = 10.1
                        Fil1 = 0 : Fil2 = 0
                        y1 = 1.189 : y2 = 1.303
                    Case Is > 1.303
                        Fil3 = 10.1 : Fil4 = 10.9
                        Fil1 = 0 : Fil2 = 0
                        y1 = 1.303 : y2 = 1.407
                End Select
            ' Below 21.5 every table value is 0, so xE and yE are 0 and the result is 0 for any
            ' finite tetaE and D. The D rows only set y1 and y2, and they do not change the
            ' outcome.
            Case Is < 21.5
                x1 = 16
                x2 = 21.5
                Select Case D
                    Case Is < 0.461
                        Fil3 = 0 : Fil4 = 0
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.376 : y2 = 0.461
                    Case 0.461 To 0.532
                        Fil3 = 0 : Fil4 = 0
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.461 : y2 = 0.532
                    Case 0.532 To 0.651
                        Fil3 = 0 : Fil4 = 0
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.532 : y2 = 0.651
                    Case 0.651 To 0.752
                        Fil3 = 0 : Fil4 = 0
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.651 : y2 = 0.752
                    Case 0.752 To 0.841
                        Fil3 = 0 : Fil4 = 0
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.752 : y2 = 0.841
                    Case 0.841 To 0.921
                        Fil3 = 0 : Fil4 = 0
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.841 : y2 = 0.921
                    Case 0.921 To 0.995
                        Fil3 = 0 : Fil4 = 0
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.921 : y2 = 0.995
                    Case 0.995 To 1.064
                        Fil3 = 0 : Fil4 = 0
                        Fil1 = 0 : Fil2 = 0
                        y1 = 0.995 : y2 = 1.064
                    Case 1.064 To 1.128
                        Fil3 = 0 : Fil4 = 0
                        Fil1 = 0 : Fil2 = 0
                        y1 = 1.064 : y2 = 1.128
                    Case 1.128 To 1.189
                        Fil3 = 0 : Fil4 = 0
                        Fil1 = 0 : Fil2 = 0
                        y1 = 1.128 : y2 = 1.189
                    Case 1.189 To 1.303
                        Fil3 = 0 : Fil4 = 0
                        Fil1 = 0 : Fil2 = 0
                        y1 = 1.189 : y2 = 1.303
                    Case Is > 1.303
                        Fil3 = 0 : Fil4 = 0
                        Fil1 = 0 : Fil2 = 0
                        y1 = 1.303 : y2 = 1.407
                End Select
        End Select
        'Estrapolazione Lineare
        xE = Fil1 - (Fil1 - Fil2) * (D - y1) / (y2 - y1) 'y=f2+(f4-f2)*(x-p1)/(p2-p1) Estrapolazione Lineare Ultimo Intervallo
        ' xE moves from Fil1 toward Fil2 and yE from Fil3 toward Fil4 by the humidity fraction.
        ' The fraction is unclamped, so D below 0.376 or above 1.407 extends the end bands.
        yE = Fil3 - (Fil3 - Fil4) * (D - y1) / (y2 - y1) 'y=f2+(f4-f2)*(x-p1)/(p2-p1) Estrapolazione Lineare Ultimo Intervallo
        ' At tetaE = 21.5 the 21.5 To 23.5 band is chosen and its tetaE fraction is 0, so the
        ' result is xE = 0, which matches the all-zero band below. These guards handle a
        ' non-numeric xE or yE the same way as in the A.13 lookup.
        If Not Programma.isNumero(xE) Then xE = 0
        If Not Programma.isNumero(yE) Then yE = 0
        ' Example: tetaE = 24.5 with D = 0.651 lands in the 24..25 band and, as the first match,
        ' in 0.532..0.651. The humidity fraction is about 1, so xE is about 6.7 and yE about 9.7.
        ' The temperature fraction is 0.5, so the result is about 8.2.
        Return (((yE - xE) / (x2 - x1)) * (tetaE - x1) + xE)
    End Function

End Module
