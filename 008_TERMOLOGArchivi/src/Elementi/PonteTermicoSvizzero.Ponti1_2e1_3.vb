' Returns tabulated values for a set of thermal bridge types, each read from a six-by-six grid by
' bilinear interpolation on two input values. Every table function fills an Uy axis, an Ux axis
' and six rows, one row per Uy node, then passes them with the caller's u_y and u_x to CalcolaPSI.
' CalcolaPSI interpolates between the two rows around u_y, then along Ux. Outside the grid it
' extrapolates linearly from the nearest edge pair. _1_2_Maggiorazioni returns a list of
' corrections for a bridge type and rebuilds pCondStd as a side effect, so pCondStd must be read
' only after calling it.
Imports System.ComponentModel
Imports TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero

Namespace Elementi
Partial Public Class PonteTermicoSvizzero

    ''' <summary>
    ''' Reads the grid for this type: u_y chooses between rows (Uy axis) and u_x chooses between
    ''' columns (Ux axis). The order of the two arguments must match, because CalcolaPSI uses the
    ''' first one against Uy.
    ''' </summary>
    <Description("Gronda isolata, muro in mattoni")>
    Function _1_2_I6(u_y As Double, u_x As Double) As Double

        ' Column nodes: column j of every row belongs to Ux(j), so each row must have exactly as
        ' many entries as Ux.
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Row nodes must be ascending and evenly spaced, because CalcolaPSI takes the row step
        ' from the first two entries alone (0.2 - 0.15 = 0.05).
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' U_riga_n holds the values at Uy(n - 1): this row is at u_y = 0.15 and U_riga_6 is at u_y
        ' = 0.4.
        U_riga_1 = {0.28, 0.27, 0.26, 0.25, 0.23, 0.22}
        U_riga_2 = {0.29, 0.28, 0.27, 0.26, 0.25, 0.24}
        U_riga_3 = {0.28, 0.28, 0.27, 0.27, 0.26, 0.24}
        U_riga_4 = {0.26, 0.27, 0.26, 0.26, 0.25, 0.24}
        U_riga_5 = {0.24, 0.25, 0.25, 0.25, 0.24, 0.23}
        U_riga_6 = {0.22, 0.23, 0.24, 0.23, 0.23, 0.22}

        ' The return value is set by assigning to the function name. Example: u_y = 0.225 and u_x
        ' = 0.275 give 0.2675, as traced in CalcolaPSI.
        _1_2_I6 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' The grid goes down to 0.0 at its bottom-right corner. An input exactly on that node returns
    ''' 0, and inputs beyond it extrapolate below zero.
    ''' </summary>
    <Description("Soletta isolata con connettori")>
    Function _1_2_I7(u_y As Double, u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.14, 0.13, 0.12, 0.11, 0.09, 0.08}
        U_riga_2 = {0.12, 0.11, 0.1, 0.09, 0.08, 0.06}
        U_riga_3 = {0.09, 0.09, 0.08, 0.07, 0.06, 0.05}
        U_riga_4 = {0.07, 0.07, 0.06, 0.06, 0.05, 0.03}
        U_riga_5 = {0.04, 0.05, 0.05, 0.04, 0.03, 0.02}
        U_riga_6 = {0.02, 0.03, 0.03, 0.02, 0.01, 0.0}

        _1_2_I7 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function
    ''' <summary>
    ''' Most entries here are negative, and interpolation keeps the sign, so the result can be
    ''' negative or change sign inside the grid (row 1 crosses zero at u_x = 0.3).
    ''' </summary>
    <Description("Bulloni d'ancoraggio")>
    Function _1_2_I8(u_y As Double, u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.04, 0.03, 0.02, 0.0, -0.01, -0.03}
        U_riga_2 = {0.02, 0.01, 0.0, -0.01, -0.02, -0.04}
        U_riga_3 = {-0.01, -0.01, -0.02, -0.03, -0.04, -0.05}
        U_riga_4 = {-0.03, -0.03, -0.04, -0.04, -0.05, -0.06}
        U_riga_5 = {-0.06, -0.05, -0.05, -0.06, -0.07, -0.08}
        U_riga_6 = {-0.08, -0.07, -0.07, -0.08, -0.09, -0.1}

        _1_2_I8 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Same layout and axes as the other 1_2 tables; only the row values differ.
    ''' </summary>
    <Description("Gronda non isolata")>
    Function _1_2_Z1(u_y As Double, u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.44, 0.41, 0.39, 0.36, 0.34, 0.31}
        U_riga_2 = {0.45, 0.43, 0.42, 0.4, 0.37, 0.35}
        U_riga_3 = {0.45, 0.44, 0.43, 0.41, 0.39, 0.37}
        U_riga_4 = {0.44, 0.44, 0.43, 0.41, 0.39, 0.38}
        U_riga_5 = {0.43, 0.43, 0.42, 0.41, 0.39, 0.37}
        U_riga_6 = {0.42, 0.42, 0.41, 0.4, 0.39, 0.37}

        _1_2_Z1 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Same axes as the others; rows 1 to 6 belong to u_y = 0.15 to 0.4.
    ''' </summary>
    <Description("Gronda isolata")>
    Function _1_2_Z2(u_y As Double, u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.19, 0.19, 0.18, 0.17, 0.15, 0.14}
        U_riga_2 = {0.18, 0.18, 0.18, 0.17, 0.16, 0.15}
        U_riga_3 = {0.16, 0.17, 0.17, 0.16, 0.15, 0.15}
        U_riga_4 = {0.14, 0.15, 0.15, 0.15, 0.14, 0.14}
        U_riga_5 = {0.12, 0.13, 0.14, 0.13, 0.13, 0.13}
        U_riga_6 = {0.1, 0.11, 0.12, 0.12, 0.12, 0.11}

        _1_2_Z2 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Its Description text is the same as _1_2_I7's, but the table values differ, so the two
    ''' methods are not interchangeable.
    ''' </summary>
    <Description("Soletta isolata con connettori")>
    Function _1_2_Z3(u_y As Double, u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.12, 0.11, 0.09, 0.07, 0.06, 0.04}
        U_riga_2 = {0.1, 0.09, 0.08, 0.07, 0.06, 0.04}
        U_riga_3 = {0.08, 0.08, 0.07, 0.06, 0.05, 0.04}
        U_riga_4 = {0.06, 0.06, 0.06, 0.05, 0.04, 0.03}
        U_riga_5 = {0.04, 0.04, 0.04, 0.03, 0.03, 0.02}
        U_riga_6 = {0.02, 0.03, 0.03, 0.02, 0.01, 0.01}

        _1_2_Z3 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Row 2 starts with two exact zeros, so inputs on those nodes return 0.
    ''' </summary>
    <Description("Bulloni di ancoraggio")>
    Function _1_2_Z4(u_y As Double, u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.02, 0.01, -0.01, -0.03, -0.04, -0.06}
        U_riga_2 = {0.0, 0.0, -0.02, -0.03, -0.04, -0.06}
        U_riga_3 = {-0.02, -0.02, -0.03, -0.04, -0.05, -0.06}
        U_riga_4 = {-0.04, -0.04, -0.04, -0.05, -0.06, -0.07}
        U_riga_5 = {-0.06, -0.06, -0.06, -0.07, -0.08, -0.09}
        U_riga_6 = {-0.08, -0.08, -0.08, -0.08, -0.09, -0.1}

        _1_2_Z4 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Bilinear interpolation on a 6x6 grid. Preconditions: Uy has six ascending, evenly spaced
    ''' nodes that match the six rows. Ux is ascending and as long as each row. The row pair is
    ''' chosen by a step search over Uy. A vertical blend gives one intermediate row Ui, and a
    ''' segment search over Ux gives the final value. Inputs outside either axis are extrapolated
    ''' along the edge segment rather than clamped.
    ''' </summary>
    Private Function CalcolaPSI(U_y As Double, U_x As Double,
                                Uy() As Double, Ux() As Double,
                                U_riga_1() As Double,
                                U_riga_2() As Double,
                                U_riga_3() As Double,
                                U_riga_4() As Double,
                                U_riga_5() As Double,
                                U_riga_6() As Double) As Double

        Dim u_riga_sopra() As Double
        Dim u_riga_sotto() As Double
        Dim i As Integer
        Dim passo As Double
        Dim ui_0 As Double
        Dim up As Double
        Dim uu As Double

        ' The vertical interpolation divides by this single step, so a table with uneven Uy
        ' spacing would be weighted wrongly between its rows.
        passo = Uy(1) - Uy(0)

        uu = Uy(0)
        ' up is the last node and bounds the search loop.
        up = Uy(Uy.Length - 1)

        ' i counts the intervals passed before the one holding U_y. Example: U_y = 0.225 skips
        ' [0.15, 0.2] (i becomes 1) and stops in [0.2, 0.25] with i = 1. A value exactly on a node
        ' stops in the lower interval: 0.2 gives i = 0.
        For uu = Uy(0) To up Step passo
            If U_y >= uu And U_y <= uu + passo Then Exit For
            i = i + 1
        Next

        ' Below the first node, rows 1 and 2 are used from Uy(0) and the offset is negative.
        ' Example for _1_2_Z1 column 0 at U_y = 0.1: 0.44 + (-0.05) * (0.45 - 0.44) / 0.05 = 0.43.
        If U_y < Uy(0) Then
            u_riga_sopra = U_riga_1
            u_riga_sotto = U_riga_2
            ui_0 = Uy(0)
        ElseIf U_y > Uy(Uy.Length - 1) Then
            u_riga_sopra = U_riga_5
            u_riga_sotto = U_riga_6
            ui_0 = Uy(Uy.Length - 2)
        Else
            ' Inside the range, interval i lies between rows i + 1 and i + 2 and starts at Uy(i).
            ' Only cases 0 to 4 exist, which is why the grid must have exactly six rows.
            Select Case i
                Case 0
                    u_riga_sopra = U_riga_1
                    u_riga_sotto = U_riga_2
                    ui_0 = Uy(0)
                Case 1
                    u_riga_sopra = U_riga_2
                    u_riga_sotto = U_riga_3
                    ui_0 = Uy(1)
                Case 2
                    u_riga_sopra = U_riga_3
                    u_riga_sotto = U_riga_4
                    ui_0 = Uy(2)
                Case 3
                    u_riga_sopra = U_riga_4
                    u_riga_sotto = U_riga_5
                    ui_0 = Uy(3)
                Case 4
                    u_riga_sopra = U_riga_5
                    u_riga_sotto = U_riga_6
                    ui_0 = Uy(4)
            End Select
        End If


        Dim Ui() As Double

        ' Builds Ui, one blended value per column. Example with i = 1 in _1_2_I6 at U_y = 0.225:
        ' the factor is 0.025 / 0.05 = 0.5, so column 3 becomes 0.26 + 0.5 * (0.27 - 0.26) = 0.265
        ' and column 2 stays 0.27.
        ReDim Ui(u_riga_sopra.Length - 1)
        For j = 0 To u_riga_sopra.Length - 1
            Ui(j) = u_riga_sopra(j) + (U_y - ui_0) * (u_riga_sotto(j) - u_riga_sopra(j)) / passo
        Next

        Dim uii As Double

        ' Below Ux(0), the line through the first two Ui points is extended. Example for _1_3_A1
        ' row 1 at U_x = 0.1: 0.49 + (-0.05) * 0.03 / 0.05 = 0.46.
        If U_x < Ux(0) Then
            uii = Ui(0) + (U_x - Ux(0)) * (Ui(1) - Ui(0)) / (Ux(1) - Ux(0))
        ElseIf U_x > Ux(Ux.Length - 1) Then
            uii = Ui(Ui.Length - 2) + (U_x - Ux(Ui.Length - 2)) * (Ui(Ui.Length - 1) - Ui(Ui.Length - 2)) / (Ux(Ui.Length - 1) - Ux(Ui.Length - 2))
        Else
            ' The slope is computed per segment, so Ux need not be evenly spaced, unlike Uy.
            ' Example: U_x = 0.275 falls in [0.25, 0.3], giving 0.27 + 0.025 * (0.265 - 0.27) /
            ' 0.05 = 0.2675. On an inner node, two segments match. The later one wins, and both
            ' give the node's own value.
            For j = 0 To Ux.Length - 2
                If U_x >= Ux(j) And U_x <= Ux(j + 1) Then
                    uii = Ui(j) + (U_x - Ux(j)) * (Ui(j + 1) - Ui(j)) / (Ux(j + 1) - Ux(j))
                End If
            Next
        End If

        ' If U_x is inside the axis but matches no segment (for example NaN), uii keeps its
        ' default of 0.
        CalcolaPSI = uii

    End Function


    ''' <summary>
    ''' Maps a bridge type to its list of corrections. Each correction is built from a label, a
    ''' value text and a signed number. The labels match the baseline lines written to pCondStd.
    ''' Types with no Case, and the empty H1 and H2 cases, return an empty list and leave pCondStd
    ''' empty.
    ''' </summary>
    Function _1_2_Maggiorazioni(ponte As E_TIPO_PONTE_SUISSE) As List(Of MaggiorazionePonteTermicoSvizzero)
        ' With On Error Resume Next, a failing Add is skipped and execution continues, so the list
        ' may be partial instead of raising an error.
        On Error Resume Next
        Dim out As New List(Of MaggiorazionePonteTermicoSvizzero)
        ' pCondStd is cleared on each call, so its text always belongs to the last type passed
        ' here. Each line ends with vbCrLf.
        pCondStd = ""
        Select Case ponte
            Case E_TIPO_PONTE_SUISSE._1_2_A1
                ' The A1 and A2 cases add identical entries and identical baseline text. A change
                ' to one usually needs the same change in the other.
                out.Add(New MaggiorazionePonteTermicoSvizzero("muro di cemento armato", "si", 0.11))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.06))

                pCondStd &= "muro: mattone" & vbCrLf
                pCondStd &= "spessore soletta: 20 cm" & vbCrLf

            Case E_TIPO_PONTE_SUISSE._1_2_A2
                out.Add(New MaggiorazionePonteTermicoSvizzero("muro di cemento armato", "si", 0.11))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.06))
                pCondStd &= "muro: mattone" & vbCrLf
                pCondStd &= "spessore soletta: 20 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_A3
                ' A3 and A4 share every entry. Their wall-type correction is much smaller than for
                ' A1 and A2 (0.02 against 0.11).
                out.Add(New MaggiorazionePonteTermicoSvizzero("muro di cemento armato", "si", 0.02))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.02))
                out.Add(New MaggiorazionePonteTermicoSvizzero("mensola", "50 cm", -0.05))
                out.Add(New MaggiorazionePonteTermicoSvizzero("mensola", "150 cm", 0.02))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento porzione sporgente", "4 cm", 0.06))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento porzione sporgente", "12 cm", -0.04))
                pCondStd &= "muro: mattone" & vbCrLf
                pCondStd &= "spessore soletta: 18-22 cm" & vbCrLf
                pCondStd &= "mensola: 100 cm" & vbCrLf
                pCondStd &= "spessore isolamento porzione sporgente: 8 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_A4
                out.Add(New MaggiorazionePonteTermicoSvizzero("muro di cemento armato", "si", 0.02))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.02))
                out.Add(New MaggiorazionePonteTermicoSvizzero("mensola", "50 cm", -0.05))
                out.Add(New MaggiorazionePonteTermicoSvizzero("mensola", "150 cm", 0.02))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento porzione sporgente", "4 cm", 0.06))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento porzione sporgente", "12 cm", -0.04))
                pCondStd &= "muro: mattone" & vbCrLf
                pCondStd &= "spessore soletta: 18-22 cm" & vbCrLf
                pCondStd &= "mensola: 100 cm" & vbCrLf
                pCondStd &= "spessore isolamento porzione sporgente: 8 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_A5
                ' A5 and A6 are identical: one correction, for 6 cm against an 8 cm baseline.
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento sbalzo", "6 cm", 0.02))
                pCondStd &= "spessore isolamento collegamento sbalzo: 8 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_A6
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento sbalzo", "6 cm", 0.02))
                pCondStd &= "spessore isolamento collegamento sbalzo: 8 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_A7
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento sbalzo", "3 cm", 0.05))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento sbalzo", "4 cm", 0.02))
                pCondStd &= "spessore isolamento collegamento sbalzo: 5 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_A8
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento sbalzo", "3 cm", 0.05))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento sbalzo", "4 cm", 0.02))
                pCondStd &= "spessore isolamento collegamento sbalzo: 5 cm" & vbCrLf
            ' H1 and H2 have no body, so they return an empty list with pCondStd left as "".
            Case E_TIPO_PONTE_SUISSE._1_2_H1
            Case E_TIPO_PONTE_SUISSE._1_2_H2
            Case E_TIPO_PONTE_SUISSE._1_2_I1
                ' I1 to I4 share the same three floor-thickness corrections around a 20 cm
                ' baseline: -0.03, 0.03 and 0.06.
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.06))
                pCondStd &= "spessore soletta: 20 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_I2
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.06))
                pCondStd &= "spessore soletta: 20 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_I3
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.06))
                pCondStd &= "spessore soletta: 20 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_I4
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.06))
                pCondStd &= "spessore soletta: 20 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_I5
                ' The I5 corrections are smaller than those for I1 to I4, and its baseline adds a
                ' wall line, unlike them.
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.02))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.02))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.04))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento porzione sporgente", "4 cm", 0.02))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento porzione sporgente", "8 cm", -0.02))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento porzione sporgente", "12 cm", -0.04))
                pCondStd &= "muro: cemento armato" & vbCrLf
                pCondStd &= "spessore soletta: 20 cm" & vbCrLf
                pCondStd &= "spessore isolamento porzione sporgente: 6 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_I6
                ' The I6 baseline is a range, 20-22 cm, so no 22 cm entry appears, only 18 and 24
                ' cm.
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.02))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.02))
                out.Add(New MaggiorazionePonteTermicoSvizzero("lunghezza mensola", "50 cm", -0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento porzione sporgente", "4 cm", 0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento porzione sporgente", "8 cm", -0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento porzione sporgente", "12 cm", -0.06))
                pCondStd &= "spessore soletta: 20-22 cm" & vbCrLf
                pCondStd &= "lunghezza mensola: > 100 cm" & vbCrLf
                pCondStd &= "spessore isolamento porzione sporgente: 6 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_I7
                ' I7 to Z4 use "collegamento mensola" labels, while A5 to A8 use "collegamento
                ' sbalzo". Callers that match on label text see these as different keys.
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento mensola", "6 cm", 0.03))
                pCondStd &= "spessore isolamento collegamento mensola: 8 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_I8
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento mensola", "3 cm", 0.06))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento mensola", "4 cm", 0.02))
                pCondStd &= "spessore isolamento collegamento mensola: 5 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_Z1
                ' Z1 repeats the I1 floor corrections and adds an inner-wall entry against a
                ' baseline of "mattoni".
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.06))
                out.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "cemento armato", 0.07))
                pCondStd &= "spessore soletta: 20 cm" & vbCrLf
                pCondStd &= "muro interno: mattoni" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_Z2
                ' Z2 has a single 24 cm floor entry because its baseline is the 18-22 cm range.
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.02))
                out.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "cemento armato", 0.02))
                out.Add(New MaggiorazionePonteTermicoSvizzero("lunghezza mensola", "50 cm", -0.04))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento porzione sporgente", "4 cm", 0.03))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento porzione sporgente", "8 cm", -0.03))
                pCondStd &= "spessore soletta: 18-22 cm" & vbCrLf
                pCondStd &= "muro interno: mattoni" & vbCrLf
                pCondStd &= "lunghezza mensola: > 100 cm" & vbCrLf
                pCondStd &= "spessore isolamento porzione sporgente: 6 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_Z3
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento mensola", "6 cm", 0.02))
                pCondStd &= "spessore isolamento collegamento mensola: 8 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._1_2_Z4
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento mensola", "3 cm", 0.05))
                out.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento mensola", "4 cm", 0.02))
                pCondStd &= "spessore isolamento collegamento mensola: 5 cm" & vbCrLf
        End Select
        ' An empty list comes back for unmatched types. It is never Nothing.
        Return out
    End Function

    ''' <summary>
    ''' The 1_3 tables use the same 0.15 to 0.4 axes and go through the same CalcolaPSI rules,
    ''' including extrapolation outside the grid.
    ''' </summary>
    <Description("Parapetto non isolato in cemento armato, facciata con isolamento esterno intonacato")>
    Function _1_3_A1(u_y As Double, u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Along each row, values rise from Ux(0) and then level off. Extrapolation below 0.15
        ' follows the steeper first segment: row 1 at u_x = 0.1 gives 0.46.
        U_riga_1 = {0.49, 0.52, 0.53, 0.53, 0.52, 0.52}
        U_riga_2 = {0.48, 0.51, 0.53, 0.53, 0.53, 0.52}
        U_riga_3 = {0.46, 0.5, 0.52, 0.52, 0.52, 0.51}
        U_riga_4 = {0.44, 0.49, 0.5, 0.51, 0.51, 0.51}
        U_riga_5 = {0.42, 0.47, 0.49, 0.5, 0.5, 0.49}
        U_riga_6 = {0.41, 0.45, 0.47, 0.48, 0.48, 0.48}

        _1_3_A1 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Values stay between 0.02 and 0.09, so extrapolation far outside the axes can give values
    ''' near or below zero.
    ''' </summary>
    <Description("Parapetto non isolato in mattoni, facciata con isolamento esterno intonacato")>
    Function _1_3_A2(u_y As Double, u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.06, 0.08, 0.08, 0.08, 0.07, 0.07}
        U_riga_2 = {0.06, 0.08, 0.09, 0.09, 0.08, 0.08}
        U_riga_3 = {0.05, 0.07, 0.08, 0.09, 0.09, 0.08}
        U_riga_4 = {0.04, 0.07, 0.08, 0.08, 0.08, 0.08}
        U_riga_5 = {0.03, 0.06, 0.07, 0.08, 0.08, 0.08}
        U_riga_6 = {0.02, 0.05, 0.06, 0.07, 0.07, 0.07}

        _1_3_A2 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' The row pattern is close to _1_3_A1's, with lower values.
    ''' </summary>
    <Description("Parapetto non isolato in cemento armato, facciata ventilata")>
    Function _1_3_A3(u_y As Double, u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.44, 0.48, 0.48, 0.48, 0.47, 0.46}
        U_riga_2 = {0.44, 0.47, 0.48, 0.48, 0.47, 0.46}
        U_riga_3 = {0.42, 0.46, 0.47, 0.47, 0.47, 0.46}
        U_riga_4 = {0.4, 0.44, 0.46, 0.46, 0.46, 0.45}
        U_riga_5 = {0.39, 0.43, 0.45, 0.45, 0.45, 0.45}
        U_riga_6 = {0.37, 0.42, 0.44, 0.44, 0.44, 0.44}

        _1_3_A3 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Row 5 starts at -0.01, so results near u_x = 0.15 and u_y of 0.35 or more can be negative.
    ''' </summary>
    <Description("Parapetto non isolato in mattoni, facciata ventilata")>
    Function _1_3_A4(u_y As Double, u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.02, 0.03, 0.03, 0.02, 0.02, 0.01}
        U_riga_2 = {0.02, 0.03, 0.04, 0.03, 0.03, 0.02}
        U_riga_3 = {0.01, 0.03, 0.03, 0.03, 0.03, 0.02}
        U_riga_4 = {0.0, 0.02, 0.03, 0.03, 0.03, 0.02}
        U_riga_5 = {-0.01, 0.02, 0.03, 0.03, 0.03, 0.02}
        U_riga_6 = {-0.01, 0.01, 0.02, 0.03, 0.03, 0.02}

        _1_3_A4 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Rows 5 and 6 are identical, so for u_y above 0.35 the result stops depending on u_y, even
    ''' when extrapolating above 0.4.
    ''' </summary>
    <Description("Parapetto isolato in cemento armato, facciata con isolamento esterno intonacato")>
    Function _1_3_A5(u_y As Double, u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.26, 0.25, 0.24, 0.22, 0.2, 0.18}
        U_riga_2 = {0.26, 0.26, 0.25, 0.23, 0.22, 0.2}
        U_riga_3 = {0.24, 0.26, 0.25, 0.24, 0.22, 0.21}
        U_riga_4 = {0.24, 0.26, 0.25, 0.24, 0.23, 0.21}
        U_riga_5 = {0.24, 0.25, 0.25, 0.24, 0.23, 0.22}
        U_riga_6 = {0.24, 0.25, 0.25, 0.24, 0.23, 0.22}

        _1_3_A5 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

End Class
End Namespace
