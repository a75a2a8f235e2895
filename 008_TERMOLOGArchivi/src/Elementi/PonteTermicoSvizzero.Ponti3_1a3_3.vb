' Holds lookup tables of thermal-bridge coefficients for intermediate slabs, outer slabs and
' roofs, with one function per construction variant, plus two functions that list the adjustments
' for each variant. Each table function writes a grid into the class fields Ux, Uy and U_riga_1
' onward. Columns follow Ux, rows follow Uy, and row k pairs with Uy(k). The function then passes
' the caller's u_y and u_x, the two axes and the rows to CalcolaPSI, whose result it returns
' unchanged. The two Maggiorazioni functions first clear the shared pCondStd text, then rebuild it
' and a fresh list of MaggiorazionePonteTermicoSvizzero entries, chosen by an E_TIPO_PONTE_SUISSE
' value.
Namespace Elementi
Partial Public Class PonteTermicoSvizzero


#Region "3.1 Solette intermedia"

#Region "isolate"
    ''' <summary>
    ''' The Description attribute attaches a label to the function through System.ComponentModel; it
    ''' plays no part in the calculation. Each table needs one row per Uy value, each with one entry
    ''' per Ux value, in the same order as Ux.
    ''' </summary>
    <ComponentModel.Description("Con isolamento sotto il bordo della soletta, parete in mattoni")>
    Public Function _3_1_I2(ByVal u_y As Double, ByVal u_x As Double) As Double
        ' Ux, Uy and the U_riga fields are not declared here, so they belong to the class and keep
        ' their values between calls. This call overwrites all six rows before CalcolaPSI reads
        ' them.
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Entries pair by position. For u_y = 0.25 and u_x = 0.3 the matching node is row 3 (Uy =
        ' 0.25), column 4 (Ux = 0.3), whose entry is 0.25.
        U_riga_1 = {0.3, 0.27, 0.24, 0.22, 0.18, 0.16}
        U_riga_2 = {0.32, 0.29, 0.27, 0.25, 0.21, 0.19}
        U_riga_3 = {0.32, 0.3, 0.27, 0.25, 0.22, 0.2}
        U_riga_4 = {0.3, 0.29, 0.27, 0.26, 0.23, 0.21}
        U_riga_5 = {0.28, 0.28, 0.25, 0.24, 0.21, 0.2}
        U_riga_6 = {0.26, 0.26, 0.24, 0.23, 0.2, 0.19}
        ' Both the inputs and the axes go in y-then-x order. The grid is not symmetric: row 1,
        ' column 2 is 0.27, while row 2, column 1 is 0.32. Swapping u_y and u_x would therefore
        ' read different numbers.
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function

    ''' <summary>
    ''' Same axes as _3_1_I2; only the wall case and the grid entries differ.
    ''' </summary>
    <ComponentModel.Description("Senza isolamento sotto il bordo della soletta, parete in cemento armato")>
    Public Function _3_1_I3(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' The entries here run from 0.42 to 0.6, well above the insulated-edge grids of I2 and I4.
        ' Within a row they fall as Ux grows: row 1 goes from 0.54 down to 0.42.
        U_riga_1 = {0.54, 0.51, 0.49, 0.47, 0.45, 0.42}
        U_riga_2 = {0.56, 0.55, 0.53, 0.5, 0.48, 0.45}
        U_riga_3 = {0.59, 0.58, 0.56, 0.54, 0.52, 0.49}
        U_riga_4 = {0.6, 0.59, 0.58, 0.56, 0.54, 0.51}
        U_riga_5 = {0.6, 0.6, 0.58, 0.57, 0.55, 0.53}
        U_riga_6 = {0.6, 0.6, 0.59, 0.57, 0.55, 0.53}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function

    ''' <summary>
    ''' Same six-by-six layout as I2 and I3; only the entries change.
    ''' </summary>
    <ComponentModel.Description("Con isolamento sotto il bordo della soletta, parete in cemento armato")>
    Public Function _3_1_I4(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.33, 0.3, 0.27, 0.25, 0.22, 0.19}
        ' Row 2 is higher than row 1 at every column (0.35 against 0.33 at column 1), while the
        ' rows below fall again. Editors should not assume the entries always move one way down a
        ' column.
        U_riga_2 = {0.35, 0.34, 0.31, 0.28, 0.25, 0.22}
        U_riga_3 = {0.33, 0.32, 0.3, 0.27, 0.25, 0.22}
        U_riga_4 = {0.32, 0.31, 0.29, 0.27, 0.24, 0.21}
        U_riga_5 = {0.3, 0.3, 0.27, 0.26, 0.23, 0.21}
        U_riga_6 = {0.28, 0.28, 0.26, 0.24, 0.21, 0.19}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function


    ''' <summary>
    ''' Every entry in this grid is negative. The numbers reach CalcolaPSI with their sign
    ''' unchanged.
    ''' </summary>
    <ComponentModel.Description("Isolamento continuo")>
    Public Function _3_1_I5(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Along row 1 the values grow more negative as Ux rises, from -0.12 at Ux 0.15 to -0.2 at
        ' Ux 0.4.
        U_riga_1 = {-0.12, -0.13, -0.15, -0.16, -0.18, -0.2}
        U_riga_2 = {-0.13, -0.14, -0.15, -0.16, -0.18, -0.19}
        U_riga_3 = {-0.15, -0.15, -0.16, -0.17, -0.18, -0.19}
        U_riga_4 = {-0.17, -0.17, -0.17, -0.18, -0.19, -0.2}
        U_riga_5 = {-0.19, -0.18, -0.19, -0.19, -0.2, -0.21}
        U_riga_6 = {-0.21, -0.2, -0.2, -0.21, -0.21, -0.22}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function
#End Region

#Region "ancorate"
    ''' <summary>
    ''' The anchored variants use the same axes as the insulated ones, so a u_y, u_x pair lands on
    ''' the same row and column index in every 3.1 table.
    ''' </summary>
    <ComponentModel.Description("Senza isolamento davanti alla soletta")>
    Public Function _3_1_Z1(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Rows 3 and 4 differ only in the first column (0.41 against 0.4), so a lookup near Uy
        ' 0.25 to 0.3 gives almost the same number either way.
        U_riga_1 = {0.39, 0.38, 0.36, 0.33, 0.31, 0.29}
        U_riga_2 = {0.41, 0.4, 0.38, 0.36, 0.34, 0.32}
        U_riga_3 = {0.41, 0.4, 0.39, 0.37, 0.35, 0.33}
        U_riga_4 = {0.4, 0.4, 0.39, 0.37, 0.35, 0.33}
        U_riga_5 = {0.39, 0.39, 0.38, 0.36, 0.35, 0.33}
        U_riga_6 = {0.37, 0.37, 0.37, 0.35, 0.34, 0.32}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function

    ''' <summary>
    ''' The insulation thickness in the label is not an input. Z2 and Z3 differ only in their grids,
    ''' and the caller picks one by choosing the function.
    ''' </summary>
    <ComponentModel.Description("Con isolamento davanti alla soletta 4 cm")>
    Public Function _3_1_Z2(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.21, 0.2, 0.18, 0.16, 0.15, 0.13}
        U_riga_2 = {0.2, 0.19, 0.18, 0.17, 0.15, 0.13}
        U_riga_3 = {0.18, 0.18, 0.17, 0.16, 0.14, 0.13}
        U_riga_4 = {0.16, 0.16, 0.15, 0.14, 0.13, 0.12}
        U_riga_5 = {0.14, 0.14, 0.13, 0.13, 0.12, 0.11}
        ' In row 6 the first entry (0.11) is below the second (0.12), so rows are not strictly
        ' decreasing either.
        U_riga_6 = {0.11, 0.12, 0.12, 0.11, 0.1, 0.09}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function


    ''' <summary>
    ''' The entries run a few hundredths below Z2 at each node; for example, row 1, column 1 is 0.17
    ''' here and 0.21 in Z2.
    ''' </summary>
    <ComponentModel.Description("Con isolamento davanti alla soletta 6 cm")>
    Public Function _3_1_Z3(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.17, 0.16, 0.15, 0.13, 0.11, 0.1}
        U_riga_2 = {0.16, 0.15, 0.14, 0.13, 0.11, 0.1}
        U_riga_3 = {0.14, 0.13, 0.13, 0.12, 0.11, 0.09}
        U_riga_4 = {0.12, 0.11, 0.11, 0.1, 0.09, 0.08}
        U_riga_5 = {0.09, 0.09, 0.09, 0.08, 0.07, 0.06}
        U_riga_6 = {0.06, 0.07, 0.07, 0.06, 0.06, 0.05}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function


    ''' <summary>
    ''' As in I5, the whole grid is negative. This one spans -0.08 to -0.15.
    ''' </summary>
    <ComponentModel.Description("Isolamento continuo")>
    Public Function _3_1_Z4(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {-0.08, -0.09, -0.1, -0.12, -0.13, -0.15}
        U_riga_2 = {-0.08, -0.09, -0.1, -0.11, -0.12, -0.14}
        U_riga_3 = {-0.09, -0.09, -0.1, -0.11, -0.12, -0.13}
        U_riga_4 = {-0.1, -0.1, -0.1, -0.11, -0.12, -0.13}
        U_riga_5 = {-0.1, -0.1, -0.1, -0.11, -0.12, -0.13}
        U_riga_6 = {-0.11, -0.11, -0.11, -0.11, -0.12, -0.13}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function
#End Region

    ''' <summary>
    ''' Returns adjustments for a 3.1 variant and rewrites pCondStd with text for the matching
    ''' standard case. Both results depend only on the ponte value passed.
    ''' </summary>
    Public Function _3_1_Maggiorazioni(ByVal ponte As E_TIPO_PONTE_SUISSE) As List(Of MaggiorazionePonteTermicoSvizzero)
        ' A runtime error in any statement moves execution on to the next statement, so the
        ' function still returns the list as built so far.
        On Error Resume Next
        Dim rit As New List(Of MaggiorazionePonteTermicoSvizzero)
        ' pCondStd is cleared first, so the text left on the instance describes only this ponte.
        ' Each appended line ends with vbCrLf, so any non-empty text ends with a line break.
        pCondStd = ""
        ' VB Select Case cases do not fall through. A listed value with no statements (I5, Z4) or
        ' an unlisted value leaves both the list and pCondStd empty.
        Select Case ponte
            Case E_TIPO_PONTE_SUISSE._3_1_A1
                pCondStd += "Tipo di parete esterna: Facciata con isolamento esterno intonacato" & vbCrLf
                ' The constructor takes a name, a value text (empty here) and a signed number. The
                ' A1 and I1 values are handled in this Select even though no table function for
                ' them appears in this file.
                rit.Add(New MaggiorazionePonteTermicoSvizzero("facciata ventilata", "", -0.04))
            Case E_TIPO_PONTE_SUISSE._3_1_I1
                ' The thickness entries sit on both sides of the 20 cm written to pCondStd: 18 cm
                ' gives -0.04, 22 cm gives +0.04 and 24 cm gives +0.08.
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.04))
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.04))
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.08))
                rit.Add(New MaggiorazionePonteTermicoSvizzero("parete", "mattoni; 20 cm", -0.02))
                pCondStd += "spessore soletta: 20 cm" & vbCrLf
                pCondStd += "parete: mattoni; 17,5 cm" & vbCrLf
            ' The I2 entries match I1 exactly, including the brick-wall entry and both
            ' standard-condition lines.
            Case E_TIPO_PONTE_SUISSE._3_1_I2
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.04))
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.04))
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.08))
                rit.Add(New MaggiorazionePonteTermicoSvizzero("parete", "mattoni; 20 cm", -0.02))
                pCondStd += "spessore soletta: 20 cm" & vbCrLf
                pCondStd += "parete: mattoni; 17,5 cm" & vbCrLf
            ' I3 and I4 add only the three thickness entries and one standard line, with no wall
            ' entry.
            Case E_TIPO_PONTE_SUISSE._3_1_I3
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.04))
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.04))
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.08))
                pCondStd += "spessore soletta: 20 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._3_1_I4
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.04))
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.04))
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.08))
                pCondStd += "spessore soletta: 20 cm" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._3_1_I5
            Case E_TIPO_PONTE_SUISSE._3_1_Z1
                ' The anchored Z1 case uses smaller thickness steps of ±0.03 and 0.06, and adds a
                ' positive entry for a reinforced-concrete inner wall.
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "18 cm", -0.03))
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "22 cm", 0.03))
                rit.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "24 cm", 0.06))
                rit.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "cemento armato", 0.07))
                pCondStd += "spessore soletta: 20 cm" & vbCrLf
                pCondStd += "muro interno: mattoni" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._3_1_Z2
                ' Z2 and Z3 each carry only the inner-wall entry, at 0.03 and 0.02 respectively.
                rit.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "cemento armato", 0.03))
                pCondStd += "muro interno: mattoni" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._3_1_Z3
                rit.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "cemento armato", 0.02))
                pCondStd += "muro interno: mattoni" & vbCrLf
            Case E_TIPO_PONTE_SUISSE._3_1_Z4
        End Select
        ' A new list is built on every call, so callers do not share list instances between calls.
        Return rit
    End Function

#End Region

#Region "3.2 Solette esterna"

#Region "intonacate"
    ''' <summary>
    ''' The 3.2 tables keep the six-by-six layout, with Ux and Uy from 0.15 to 0.4 in steps of 0.05.
    ''' </summary>
    <ComponentModel.Description("Isolamento sulle travi")>
    Public Function _3_2_A1(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' The entries stay between -0.09 and -0.03. Up the grid the magnitude shrinks: at column 1
        ' it goes from -0.09 in row 6 to -0.03 in row 1.
        U_riga_1 = {-0.03, -0.03, -0.03, -0.03, -0.04, -0.04}
        U_riga_2 = {-0.04, -0.04, -0.03, -0.03, -0.03, -0.03}
        U_riga_3 = {-0.05, -0.04, -0.03, -0.03, -0.03, -0.03}
        U_riga_4 = {-0.06, -0.05, -0.04, -0.03, -0.03, -0.03}
        U_riga_5 = {-0.07, -0.06, -0.05, -0.04, -0.03, -0.03}
        U_riga_6 = {-0.09, -0.08, -0.06, -0.05, -0.04, -0.04}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function

    ''' <summary>
    ''' Same axes as A1; only the entries differ.
    ''' </summary>
    <ComponentModel.Description("Isolamento tra le travi")>
    Public Function _3_2_A2(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {-0.03, -0.04, -0.04, -0.05, -0.05, -0.05}
        U_riga_2 = {-0.04, -0.04, -0.04, -0.04, -0.04, -0.04}
        U_riga_3 = {-0.05, -0.05, -0.05, -0.05, -0.04, -0.04}
        U_riga_4 = {-0.06, -0.06, -0.06, -0.05, -0.05, -0.04}
        U_riga_5 = {-0.07, -0.07, -0.07, -0.06, -0.05, -0.05}
        U_riga_6 = {-0.09, -0.09, -0.08, -0.07, -0.06, -0.05}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function
#End Region

#Region "tradizionali"

    ''' <summary>
    ''' The traditional variants have only four Uy values, up to 0.3.
    ''' </summary>
    <ComponentModel.Description("Isolamento sulle travi")>
    Public Function _3_2_H1(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Only U_riga_1 to U_riga_4 are written here. U_riga_5 and U_riga_6 keep whatever an
        ' earlier call stored, and they are not passed on.
        Uy = {0.15, 0.2, 0.25, 0.3}
        U_riga_1 = {-0.01, -0.02, -0.02, -0.03, -0.05, -0.05}
        U_riga_2 = {-0.01, -0.01, -0.01, -0.02, -0.02, -0.03}
        U_riga_3 = {-0.02, -0.01, -0.01, -0.01, -0.02, -0.02}
        U_riga_4 = {-0.02, -0.01, -0.01, -0.01, -0.01, -0.02}
        ' Four rows are passed, matching the four Uy values. Adding a Uy value would need a fifth
        ' row both assigned and passed.
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4)
    End Function

    ''' <summary>
    ''' Same reduced four-row layout as H1.
    ''' </summary>
    <ComponentModel.Description("Isolamento nelle travi")>
    Public Function _3_2_H2(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3}
        U_riga_1 = {-0.02, -0.02, -0.03, -0.04, -0.04, -0.05}
        U_riga_2 = {-0.03, -0.02, -0.03, -0.03, -0.04, -0.04}
        U_riga_3 = {-0.03, -0.03, -0.03, -0.04, -0.04, -0.04}
        U_riga_4 = {-0.04, -0.03, -0.04, -0.04, -0.04, -0.04}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4)
    End Function


    ''' <summary>
    ''' The full six-by-six layout returns for I1.
    ''' </summary>
    <ComponentModel.Description("Isolamento sulle travi")>
    Public Function _3_2_I1(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Along row 1 the values go from -0.07 at Ux 0.15 to -0.12 at Ux 0.4.
        U_riga_1 = {-0.07, -0.07, -0.08, -0.1, -0.11, -0.12}
        U_riga_2 = {-0.08, -0.08, -0.08, -0.09, -0.1, -0.11}
        U_riga_3 = {-0.1, -0.09, -0.09, -0.1, -0.11, -0.11}
        U_riga_4 = {-0.11, -0.11, -0.11, -0.11, -0.11, -0.12}
        U_riga_5 = {-0.14, -0.13, -0.12, -0.12, -0.12, -0.13}
        U_riga_6 = {-0.16, -0.15, -0.14, -0.14, -0.14, -0.14}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function


    ''' <summary>
    ''' Same axes as I1; the grids are close but not identical.
    ''' </summary>
    <ComponentModel.Description("Isolamento nelle travi")>
    Public Function _3_2_I2(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {-0.06, -0.07, -0.08, -0.1, -0.11, -0.12}
        U_riga_2 = {-0.07, -0.07, -0.08, -0.09, -0.1, -0.12}
        U_riga_3 = {-0.08, -0.08, -0.09, -0.1, -0.11, -0.12}
        U_riga_4 = {-0.09, -0.09, -0.09, -0.11, -0.11, -0.12}
        U_riga_5 = {-0.1, -0.1, -0.11, -0.12, -0.12, -0.13}
        U_riga_6 = {-0.11, -0.11, -0.12, -0.13, -0.13, -0.14}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function
#End Region

#Region "ancorate"

    ''' <summary>
    ''' The anchored outer-slab tables also use the full layout.
    ''' </summary>
    <ComponentModel.Description("Isolamento sulle travi")>
    Public Function _3_2_Z1(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Row 1 runs from -0.04 to -0.09. The middle rows stay near -0.05 across most columns.
        U_riga_1 = {-0.04, -0.05, -0.05, -0.06, -0.07, -0.09}
        U_riga_2 = {-0.05, -0.05, -0.05, -0.05, -0.06, -0.07}
        U_riga_3 = {-0.05, -0.05, -0.05, -0.05, -0.06, -0.06}
        U_riga_4 = {-0.06, -0.05, -0.05, -0.05, -0.05, -0.06}
        U_riga_5 = {-0.07, -0.06, -0.05, -0.05, -0.05, -0.06}
        U_riga_6 = {-0.08, -0.06, -0.06, -0.05, -0.05, -0.06}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function


    ''' <summary>
    ''' Same axes as Z1.
    ''' </summary>
    <ComponentModel.Description("Isolamento nelle travi")>
    Public Function _3_2_Z2(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {-0.04, -0.05, -0.07, -0.08, -0.09, -0.1}
        U_riga_2 = {-0.05, -0.05, -0.06, -0.07, -0.07, -0.08}
        U_riga_3 = {-0.06, -0.06, -0.07, -0.07, -0.07, -0.07}
        ' Row 4 holds -0.07 in every column, so any Ux along Uy = 0.3 meets the same entry.
        U_riga_4 = {-0.07, -0.07, -0.07, -0.07, -0.07, -0.07}
        U_riga_5 = {-0.07, -0.07, -0.08, -0.08, -0.07, -0.07}
        U_riga_6 = {-0.08, -0.08, -0.09, -0.08, -0.08, -0.07}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function
#End Region

    ''' <summary>
    ''' Works like _3_1_Maggiorazioni but for the 3.2 variants: it clears pCondStd, fills the list
    ''' by case and returns it.
    ''' </summary>
    Public Function _3_2_Maggiorazioni(ByVal ponte As E_TIPO_PONTE_SUISSE) As List(Of MaggiorazionePonteTermicoSvizzero)
        ' Errors are skipped statement by statement, as in the 3.1 function.
        On Error Resume Next
        Dim rit As New List(Of MaggiorazionePonteTermicoSvizzero)
        pCondStd = ""
        Select Case ponte
            Case E_TIPO_PONTE_SUISSE._3_2_A1
                pCondStd += "Tipo di parete esterna: facciata con isolamento esterno intonacato" & vbCrLf
                ' The value text here is "si", where the 3.1 A1 case uses an empty string for the
                ' same kind of entry.
                rit.Add(New MaggiorazionePonteTermicoSvizzero("Facciata ventilata", "si", -0.04))
            ' A2 adds two standard-condition lines and two entries of -0.02 each.
            Case E_TIPO_PONTE_SUISSE._3_2_A2
                pCondStd += "Tipo di parete esterna: facciata con isolamento esterno intonacato" & vbCrLf
                pCondStd += "Tipo di tetto: caldo" & vbCrLf
                rit.Add(New MaggiorazionePonteTermicoSvizzero("Facciata ventilata", "si", -0.02))
                rit.Add(New MaggiorazionePonteTermicoSvizzero("Tipo di tetto", "freddo", -0.02))
            ' H1, I1, I2 and Z1 have no statements, and VB does not fall through. They return an
            ' empty list with pCondStd empty, and only Z2 reaches the roof lines below.
            Case E_TIPO_PONTE_SUISSE._3_2_H1
            Case E_TIPO_PONTE_SUISSE._3_2_I1
            Case E_TIPO_PONTE_SUISSE._3_2_I2
            Case E_TIPO_PONTE_SUISSE._3_2_Z1
            Case E_TIPO_PONTE_SUISSE._3_2_Z2
                pCondStd += "Tipo di tetto: caldo" & vbCrLf
                rit.Add(New MaggiorazionePonteTermicoSvizzero("Tipo di tetto", "freddo", -0.02))
        End Select
        ' The list returned is new on each call, even when it is empty.
        Return rit
    End Function

#End Region

#Region "3.3 Tetto"

#Region "intonacati"
    ''' <summary>
    ''' The roof tables use the same axis values as the slab tables.
    ''' </summary>
    <ComponentModel.Description("Isolamento sulle travi")>
    Public Function _3_3_A1(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' The entries stay between -0.08 and -0.14. Row 1, column 1 is -0.08.
        U_riga_1 = {-0.08, -0.08, -0.09, -0.1, -0.12, -0.13}
        U_riga_2 = {-0.09, -0.09, -0.09, -0.1, -0.11, -0.12}
        U_riga_3 = {-0.1, -0.1, -0.1, -0.1, -0.11, -0.12}
        U_riga_4 = {-0.12, -0.11, -0.11, -0.11, -0.11, -0.12}
        U_riga_5 = {-0.13, -0.13, -0.12, -0.12, -0.12, -0.13}
        U_riga_6 = {-0.14, -0.14, -0.13, -0.13, -0.13, -0.14}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function

    ''' <summary>
    ''' Same axes as A1.
    ''' </summary>
    <ComponentModel.Description("Isolamento nelle travi")>
    Public Function _3_3_A2(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' The second column mixes signs: row 1 holds +0.01 and row 2 holds 0.0, while every other
        ' entry is negative. The grid is not one-signed, and neither is it monotonic along a row.
        U_riga_1 = {-0.01, 0.01, -0.02, -0.04, -0.06, -0.08}
        U_riga_2 = {-0.02, 0.0, -0.02, -0.04, -0.05, -0.07}
        U_riga_3 = {-0.04, -0.02, -0.03, -0.04, -0.06, -0.07}
        U_riga_4 = {-0.05, -0.02, -0.04, -0.05, -0.07, -0.08}
        U_riga_5 = {-0.06, -0.04, -0.05, -0.06, -0.08, -0.09}
        U_riga_6 = {-0.08, -0.05, -0.06, -0.08, -0.09, -0.1}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function
#End Region

#Region "tradizionali"
    ''' <summary>
    ''' Four Uy values again, so only four rows are set and passed, as in the 3.2 traditional
    ''' tables.
    ''' </summary>
    <ComponentModel.Description("Isolamento sulle travi")>
    Public Function _3_3_H1(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3}
        ' Row 4 is -0.07 in every column. The other rows become more negative as Ux grows.
        U_riga_1 = {-0.06, -0.06, -0.07, -0.08, -0.09, -0.1}
        U_riga_2 = {-0.06, -0.06, -0.07, -0.07, -0.08, -0.09}
        U_riga_3 = {-0.07, -0.07, -0.07, -0.07, -0.08, -0.08}
        U_riga_4 = {-0.07, -0.07, -0.07, -0.07, -0.07, -0.07}
        ' The row count passed must stay equal to the four Uy values.
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4)
    End Function

    ''' <summary>
    ''' Same reduced layout as H1; only the entries differ.
    ''' </summary>
    <ComponentModel.Description("Isolamento nelle travi")>
    Public Function _3_3_H2(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3}
        U_riga_1 = {-0.07, -0.07, -0.08, -0.09, -0.11, -0.12}
        ' In rows 2 to 4 the second column is less negative than the first, so values do not fall
        ' steadily along these rows.
        U_riga_2 = {-0.07, -0.06, -0.08, -0.09, -0.1, -0.11}
        U_riga_3 = {-0.08, -0.07, -0.08, -0.08, -0.09, -0.1}
        U_riga_4 = {-0.08, -0.07, -0.07, -0.08, -0.09, -0.1}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4)
    End Function

    ''' <summary>
    ''' The full six-row grid returns for I1.
    ''' </summary>
    <ComponentModel.Description("Isolamento sulle travi")>
    Public Function _3_3_I1(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Row 1 goes from -0.1 to -0.18 across Ux. Row 6 is -0.16 in every column but the last,
        ' which is -0.17.
        U_riga_1 = {-0.1, -0.11, -0.12, -0.14, -0.16, -0.18}
        U_riga_2 = {-0.11, -0.11, -0.12, -0.14, -0.15, -0.17}
        U_riga_3 = {-0.12, -0.12, -0.13, -0.14, -0.15, -0.16}
        U_riga_4 = {-0.13, -0.13, -0.14, -0.14, -0.15, -0.16}
        U_riga_5 = {-0.15, -0.15, -0.15, -0.15, -0.16, -0.17}
        U_riga_6 = {-0.16, -0.16, -0.16, -0.16, -0.16, -0.17}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function

    ''' <summary>
    ''' Same axes as I1, with slightly more negative entries at most nodes.
    ''' </summary>
    <ComponentModel.Description("Isolamento nelle travi")>
    Public Function _3_3_I2(ByVal u_y As Double, ByVal u_x As Double) As Double
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {-0.12, -0.12, -0.14, -0.15, -0.17, -0.19}
        ' The second column is again the least negative from row 2 down (-0.11 in rows 2 to 4).
        ' Entries do not fall steadily along these rows.
        U_riga_2 = {-0.12, -0.11, -0.13, -0.15, -0.16, -0.18}
        U_riga_3 = {-0.13, -0.11, -0.13, -0.14, -0.16, -0.17}
        U_riga_4 = {-0.14, -0.11, -0.13, -0.14, -0.16, -0.17}
        U_riga_5 = {-0.15, -0.12, -0.14, -0.15, -0.16, -0.17}
        U_riga_6 = {-0.17, -0.14, -0.14, -0.16, -0.17, -0.18}
        Return CalcolaPSI(u_y, u_x, Uy, Ux,
                          U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
    End Function
#End Region


#End Region


End Class
End Namespace
