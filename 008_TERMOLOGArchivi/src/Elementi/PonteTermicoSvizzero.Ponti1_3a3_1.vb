' Supplies fixed coefficient tables for a set of thermal-bridge details, plus the standard
' conditions and the list of corrections that belong to each detail. Each table method fills Uy,
' and Ux where it takes two inputs, with axis values from 0.15 in steps of 0.05. It fills one or
' six U_riga_ arrays with the grid, then passes the caller's values and those arrays to CalcolaPSI
' and returns its result. None of these names is declared inside the methods, so each call
' replaces what the previous call stored in them. The _Maggiorazioni methods clear pCondStd,
' append one line per standard condition and return new MaggiorazionePonteTermicoSvizzero entries,
' each a label, an alternative value and a signed number. Any text needed from pCondStd must be
' read after the matching _Maggiorazioni call and before the next one clears it.
Imports System.ComponentModel
Namespace Elementi
Partial Public Class PonteTermicoSvizzero


#Region "1.3 Finestre"

    ''' <summary>
    ''' Two-input table: u_y and u_x go to CalcolaPSI together with both axis arrays and six rows of
    ''' six values, and every value in this grid lies between -0.02 and 0.04.
    ''' </summary>
    <Description("Parapetto isolato in mattoni, facciata con isolamento esterno intonacato")>
    Public Function _1_3_A6(ByVal u_y As Double, ByVal u_x As Double) As Double

        ' Ux and Uy both run from 0.15 to 0.4 in steps of 0.05, and every row below also has six
        ' entries, so each position in a row lines up with one axis value.
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Reading by position, this row's fourth entry 0.01 sits under axis value 0.3 and its last
        ' entry -0.02 under 0.4.
        U_riga_1 = {0.04, 0.04, 0.03, 0.01, 0, -0.02}
        U_riga_2 = {0.04, 0.04, 0.04, 0.03, 0.01, 0}
        U_riga_3 = {0.04, 0.04, 0.04, 0.03, 0.02, 0.01}
        U_riga_4 = {0.03, 0.04, 0.04, 0.04, 0.03, 0.01}
        U_riga_5 = {0.03, 0.04, 0.04, 0.04, 0.03, 0.02}
        U_riga_6 = {0.02, 0.04, 0.04, 0.04, 0.03, 0.02}
        ' u_y is passed next to Uy and u_x next to Ux, and the rows go in order one to six;
        ' swapping either pair would match each input with the other axis.
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)


    End Function
    ''' <summary>
    ''' Same layout as _1_3_A6 with a different grid, in which every value is positive, from 0.12 up
    ''' to 0.21.
    ''' </summary>
    <Description("Parapetto isolato in cemento armato, facciata ventilata")>
    Public Function _1_3_A7(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.21, 0.2, 0.18, 0.17, 0.14, 0.12}
        U_riga_2 = {0.21, 0.21, 0.19, 0.18, 0.16, 0.13}
        U_riga_3 = {0.2, 0.21, 0.2, 0.19, 0.17, 0.15}
        U_riga_4 = {0.2, 0.21, 0.2, 0.19, 0.17, 0.16}
        U_riga_5 = {0.2, 0.21, 0.21, 0.2, 0.18, 0.17}
        U_riga_6 = {0.2, 0.21, 0.21, 0.2, 0.19, 0.17}
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function
    ''' <summary>
    ''' Every entry of this grid is zero or negative, ranging from 0 down to -0.08, and rows five
    ''' and six hold identical values.
    ''' </summary>
    <Description("Parapetto isolato in mattoni, facciata ventilata")>
    Public Function _1_3_A8(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0, -0.01, -0.02, -0.04, -0.06, -0.08}
        U_riga_2 = {0, -0.01, -0.01, -0.03, -0.05, -0.06}
        U_riga_3 = {-0.01, 0, -0.01, -0.02, -0.03, -0.05}
        U_riga_4 = {-0.01, 0, -0.01, -0.02, -0.03, -0.04}
        U_riga_5 = {-0.01, 0, 0, -0.01, -0.02, -0.03}
        U_riga_6 = {-0.01, 0, 0, -0.01, -0.02, -0.03}
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function
    ''' <summary>
    ''' Grid values run from 0.07 at the first position of row one down to -0.03 at its last
    ''' position, and the last column is negative in every row.
    ''' </summary>
    <Description("Collegamenti nella soletta, facciata con isolamento esterno intonacato")>
    Public Function _1_3_A9(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.07, 0.06, 0.04, 0.02, -0.01, -0.03}
        U_riga_2 = {0.06, 0.05, 0.04, 0.02, 0, -0.01}
        U_riga_3 = {0.05, 0.05, 0.04, 0.02, 0.01, -0.01}
        U_riga_4 = {0.04, 0.04, 0.03, 0.02, 0.01, -0.01}
        U_riga_5 = {0.03, 0.03, 0.03, 0.02, 0.01, -0.01}
        U_riga_6 = {0.02, 0.03, 0.02, 0.01, 0, -0.01}
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function
    ''' <summary>
    ''' Only the first positions of the upper rows are positive here; the grid reaches -0.08 at the
    ''' end of row one, and rows five and six are identical.
    ''' </summary>
    <Description("Collegamenti nella soletta, facciata ventilata")>
    Public Function _1_3_A10(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.03, 0.01, -0.02, -0.04, -0.06, -0.08}
        U_riga_2 = {0.02, 0.01, -0.01, -0.03, -0.05, -0.07}
        U_riga_3 = {0.01, 0, -0.01, -0.03, -0.05, -0.07}
        U_riga_4 = {0, 0, -0.01, -0.03, -0.05, -0.06}
        U_riga_5 = {-0.01, -0.01, -0.02, -0.03, -0.04, -0.06}
        U_riga_6 = {-0.01, -0.01, -0.02, -0.03, -0.04, -0.06}
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function
    ''' <summary>
    ''' Entries lie between 0.45 and 0.68; rows five and six differ only at positions four and five,
    ''' 0.65 and 0.63 against 0.66 and 0.64.
    ''' </summary>
    <Description("Senza isolamento sotto il bordo della soletta del tetto")>
    Public Function _1_3_I1(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.56, 0.54, 0.52, 0.5, 0.47, 0.45}
        U_riga_2 = {0.62, 0.61, 0.59, 0.57, 0.55, 0.52}
        U_riga_3 = {0.66, 0.64, 0.63, 0.61, 0.59, 0.57}
        U_riga_4 = {0.67, 0.67, 0.65, 0.64, 0.62, 0.6}
        U_riga_5 = {0.68, 0.68, 0.67, 0.65, 0.63, 0.62}
        U_riga_6 = {0.68, 0.68, 0.67, 0.66, 0.64, 0.62}
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function
    ''' <summary>
    ''' Every entry here is lower than the entry at the same position in _1_3_I1, for example 0.36
    ''' against 0.56 at the first position of row one.
    ''' </summary>
    <Description("Isolamento sotto il bordo della soletta del tetto")>
    Public Function _1_3_I2(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.36, 0.34, 0.31, 0.28, 0.25, 0.22}
        U_riga_2 = {0.38, 0.37, 0.34, 0.31, 0.29, 0.25}
        U_riga_3 = {0.38, 0.36, 0.34, 0.31, 0.28, 0.25}
        U_riga_4 = {0.38, 0.38, 0.35, 0.32, 0.29, 0.26}
        U_riga_5 = {0.37, 0.37, 0.35, 0.32, 0.29, 0.27}
        U_riga_6 = {0.36, 0.36, 0.34, 0.32, 0.29, 0.26}
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function
    ''' <summary>
    ''' This grid never rises, either along a row or down a column: it starts at 0.05 in the first
    ''' position of row one and ends at -0.09 in the last position of row six.
    ''' </summary>
    <Description("Bulloni di ancoraggio")>
    Public Function _1_3_I3(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.05, 0.03, 0.02, 0, -0.01, -0.03}
        U_riga_2 = {0.03, 0.02, 0.01, -0.01, -0.02, -0.04}
        U_riga_3 = {0, 0, -0.01, -0.02, -0.04, -0.05}
        U_riga_4 = {-0.02, -0.02, -0.03, -0.04, -0.05, -0.06}
        U_riga_5 = {-0.04, -0.04, -0.05, -0.05, -0.07, -0.08}
        U_riga_6 = {-0.06, -0.06, -0.06, -0.07, -0.08, -0.09}
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function
    ''' <summary>
    ''' Entries lie between 0.42 and 0.61, with the first row holding the lowest values of each
    ''' column.
    ''' </summary>
    <Description("Senza isolamento sotto il bordo della soletta")>
    Public Function _1_3_Z1(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.54, 0.52, 0.5, 0.48, 0.45, 0.42}
        U_riga_2 = {0.59, 0.57, 0.55, 0.53, 0.51, 0.48}
        U_riga_3 = {0.61, 0.6, 0.58, 0.56, 0.54, 0.52}
        U_riga_4 = {0.61, 0.61, 0.59, 0.58, 0.56, 0.53}
        U_riga_5 = {0.61, 0.61, 0.6, 0.58, 0.56, 0.54}
        U_riga_6 = {0.61, 0.61, 0.6, 0.58, 0.57, 0.55}
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function
    ''' <summary>
    ''' Same layout as _1_3_Z1; every entry is lower than its counterpart there, for example 0.26
    ''' against 0.42 at the end of row one.
    ''' </summary>
    <Description("Isolamento sotto il bordo della soletta")>
    Public Function _1_3_Z2(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.42, 0.39, 0.36, 0.33, 0.29, 0.26}
        U_riga_2 = {0.46, 0.44, 0.41, 0.38, 0.34, 0.3}
        U_riga_3 = {0.47, 0.46, 0.43, 0.4, 0.36, 0.33}
        U_riga_4 = {0.45, 0.45, 0.42, 0.4, 0.37, 0.33}
        U_riga_5 = {0.44, 0.43, 0.41, 0.38, 0.35, 0.33}
        U_riga_6 = {0.43, 0.42, 0.4, 0.37, 0.35, 0.33}
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function
    ''' <summary>
    ''' Builds the corrections for one 1.3 detail and rewrites pCondStd with its standard
    ''' conditions, one line per condition, each ending in vbCrLf. Under On Error Resume Next, a
    ''' statement that raises is skipped and the list built so far is still returned. _1_3_A2,
    ''' _1_3_A4 and any value without a Case give an empty list and an empty pCondStd.
    ''' </summary>
    Public Function _1_3_Maggiorazioni(ByVal ponte As E_TIPO_PONTE_SUISSE) As List(Of MaggiorazionePonteTermicoSvizzero)

        On Error Resume Next
        Dim mgg As New List(Of MaggiorazionePonteTermicoSvizzero)
        ' Cleared first so that the += lines below build the text from nothing instead of
        ' appending to what an earlier call left.
        pCondStd = ""

        Select Case ponte

            ' Example: for _1_3_A1, pCondStd ends as "muro: mattoni" plus vbCrLf, and the list
            ' holds one entry with label "muro", value "cemento armato" and number +0.05.
            Case E_TIPO_PONTE_SUISSE._1_3_A1
                pCondStd += "muro: mattoni" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("muro", "cemento armato", +0.05))
            Case E_TIPO_PONTE_SUISSE._1_3_A2
                pCondStd += ""

            Case E_TIPO_PONTE_SUISSE._1_3_A3
                pCondStd += "muro: mattoni" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("muro", "cemento armato", +0.05))
            Case E_TIPO_PONTE_SUISSE._1_3_A4
                ' Plain assignment has the same effect here as += would, since pCondStd was
                ' already emptied above.
                pCondStd = ""
            Case E_TIPO_PONTE_SUISSE._1_3_A5
                ' Entries that share a label list alternative values for one condition: 6 cm
                ' carries -0.04 and 8 cm carries -0.06, against the 4 cm stated in pCondStd.
                pCondStd += "spessore isolamento parapetto: 4 cm" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento parapetto", "6 cm", -0.04))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento parapetto", "8 cm", -0.06))
            ' For a 4-6 cm standard only the 8 cm alternative is listed, at -0.02; _1_3_A8 repeats
            ' exactly this text and entry.
            Case E_TIPO_PONTE_SUISSE._1_3_A6
                pCondStd += "spessore isolamento parapetto: 4-6 cm" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento parapetto", "8 cm", -0.02))
            Case E_TIPO_PONTE_SUISSE._1_3_A7
                pCondStd += "spessore isolamento parapetto: 4 cm" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento parapetto", "6 cm", -0.04))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento parapetto", "8 cm", -0.06))
            Case E_TIPO_PONTE_SUISSE._1_3_A8
                pCondStd += "spessore isolamento parapetto: 4-6 cm" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento parapetto", "8 cm", -0.02))
            ' _1_3_A9 and _1_3_A10 produce the same single line and the same single entry.
            Case E_TIPO_PONTE_SUISSE._1_3_A9
                pCondStd += "spessore isolamento collegamento parapetto: 6 cm" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento parapetto", "8 cm", -0.02))
            Case E_TIPO_PONTE_SUISSE._1_3_A10
                pCondStd += "spessore isolamento collegamento parapetto: 6 cm" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento parapetto", "8 cm", -0.02))
            ' _1_3_I1 and _1_3_I2 produce identical text and identical lists, so a change made to
            ' one Case is not seen by the other.
            Case E_TIPO_PONTE_SUISSE._1_3_I1
                pCondStd += "spessore soletta tetto: 20 cm" & vbCrLf
                pCondStd += "muro: mattoni 17,5 cm" & vbCrLf
                pCondStd += "parapetto: cemento armato" & vbCrLf
                pCondStd += "isolamento superiore soletta : no" & vbCrLf
                ' The three slab-thickness alternatives straddle the 20 cm standard: 18 cm lowers
                ' by 0.04, while 22 cm and 24 cm raise by 0.04 and 0.07.
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta tetto", "18 cm", -0.04))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta tetto", "22 cm", +0.04))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta tetto", "24 cm", +0.07))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("muro", "mattoni 20 cm", -0.03))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("parapetto", "mattoni", -0.08))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("isolamento superiore soletta ", "4 cm", -0.08))
            Case E_TIPO_PONTE_SUISSE._1_3_I2
                pCondStd += "spessore soletta tetto: 20 cm" & vbCrLf
                pCondStd += "muro: mattoni 17,5 cm" & vbCrLf

                pCondStd += "parapetto: cemento armato" & vbCrLf
                pCondStd += "isolamento superiore soletta : no" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta tetto", "18 cm", -0.04))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta tetto", "22 cm", +0.04))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta tetto", "24 cm", +0.07))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("muro", "mattoni 20 cm", -0.03))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("parapetto", "mattoni", -0.08))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("isolamento superiore soletta ", "4 cm", -0.08))
            ' Here both alternatives are positive: 3 cm at +0.07 and 4 cm at +0.03, against a 5 cm
            ' standard.
            Case E_TIPO_PONTE_SUISSE._1_3_I3
                pCondStd += "spessore isolamento collegamento parapetto: 5 cm" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento parapetto", "3 cm", +0.07))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento collegamento parapetto", "4 cm", +0.03))
            ' _1_3_Z1 and _1_3_Z2 again share text and list; the inner wall has two alternatives,
            ' 17,5 cm brick at -0.04 and reinforced concrete at +0.11, against the 15 cm brick
            ' named in pCondStd.
            Case E_TIPO_PONTE_SUISSE._1_3_Z1
                pCondStd += "spessore soletta tetto: 20 cm" & vbCrLf
                pCondStd += "parete interna: mattoni 15 cm" & vbCrLf
                pCondStd += "parapetto: cemento armato" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta tetto", "18 cm", -0.04))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta tetto", "22 cm", +0.04))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta tetto", "24 cm", +0.07))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "mattoni 17,5 cm", -0.04))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "cemento armato", +0.11))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("parapetto", "mattoni", -0.08))
            Case E_TIPO_PONTE_SUISSE._1_3_Z2
                pCondStd += "spessore soletta tetto: 20 cm" & vbCrLf
                pCondStd += "parete interna: mattoni 15 cm" & vbCrLf
                pCondStd += "parapetto: cemento armato" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta tetto", "18 cm", -0.04))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta tetto", "22 cm", +0.04))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta tetto", "24 cm", +0.07))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "mattoni 17,5 cm", -0.04))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "cemento armato", +0.11))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("parapetto", "mattoni", -0.08))

        End Select
        Return mgg
    End Function

#End Region


#Region "2.1 Connessione parete solaio intermedio"

    ''' <summary>
    ''' Single-input table: only Uy and one row are filled, and CalcolaPSI receives U, Uy and that
    ''' row, whose values fall from 0.15 to 0.07 across the six positions.
    ''' </summary>
    <Description("Soletta isolata con connettori")>
    Public Function _2_1_I2(ByVal U As Double) As Double

        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.15, 0.13, 0.12, 0.1, 0.09, 0.07}
        Return CalcolaPSI(U, Uy, U_riga_1)


    End Function

    ''' <summary>
    ''' Uy has only four entries here, 0.15 to 0.3, to match the four-value rows; the flag picks the
    ''' row, and the true row equals the false row at 0.04 in the first position and is higher at
    ''' the other three.
    ''' </summary>
    <Description("Appoggio")>
    Public Function _2_1_H1(ByVal U As Double, ByVal pannelloAPavimento As Boolean) As Double
        Uy = {0.15, 0.2, 0.25, 0.3}
        If Not pannelloAPavimento Then
            U_riga_1 = {0.04, 0.05, 0.05, 0.06}
        Else
            U_riga_1 = {0.04, 0.06, 0.07, 0.08}
        End If
        Return CalcolaPSI(U, Uy, U_riga_1)

    End Function

    ''' <summary>
    ''' The flag picks one of two six-value rows; at the fourth position, Uy 0.3, the brick row
    ''' gives 0.73 and the other row gives 0.86. Neither row falls along Uy.
    ''' </summary>
    <Description("Soletta continua sull'appoggio")>
    Public Function _2_1_I1(ByVal U As Double, ByVal MuroInMattoni As Boolean) As Double
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        If MuroInMattoni Then
            U_riga_1 = {0.63, 0.68, 0.71, 0.73, 0.74, 0.74}
        Else
            U_riga_1 = {0.71, 0.78, 0.83, 0.86, 0.88, 0.89}
        End If
        Return CalcolaPSI(U, Uy, U_riga_1)

    End Function

    ''' <summary>
    ''' Same pattern as _1_3_Maggiorazioni: pCondStd is emptied, then filled for the chosen detail,
    ''' and the corrections are returned; _2_1_H1 and any unmatched value give an empty list and
    ''' empty text.
    ''' </summary>
    Public Function _2_1_Maggiorazioni(ByVal ponte As E_TIPO_PONTE_SUISSE) As List(Of MaggiorazionePonteTermicoSvizzero)

        On Error Resume Next
        Dim mgg As New List(Of MaggiorazionePonteTermicoSvizzero)
        pCondStd = ""

        Select Case ponte

            Case E_TIPO_PONTE_SUISSE._2_1_H1

            Case E_TIPO_PONTE_SUISSE._2_1_I1
                pCondStd += "riscaldamento a pavimento: no" & vbCrLf
                pCondStd += "isolamento sotto il bordo soletta: no" & vbCrLf
                pCondStd += "isolamento sopra la soletta: no" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", +0.07))
                ' These three entries all carry the value "si" and differ only by label, which
                ' names the insulation combination; with insulation both under the edge and over
                ' the slab the number is -0.28.
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto il bordo soletta (2x50cm) senza isolamento sopra la soletta", "si", -0.13))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sopra la soletta 4 cm senza isolamento sotto il bordo della soletta", "si", -0.2))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto il bordo soletta (2x50cm) con isolamento sopra la soletta", "si", -0.28))
            ' The standard text for _2_1_I2 has two lines, but only floor heating gets an entry,
            ' at +0.02.
            Case E_TIPO_PONTE_SUISSE._2_1_I2
                pCondStd += "riscaldamento a pavimento: no" & vbCrLf
                pCondStd += "spessore isolamento dei connettori: 8 cm" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", +0.02))

        End Select
        Return mgg
    End Function


#End Region
#Region "2.2 Base della parete"

    ''' <summary>
    ''' Single-input table whose row rises slightly, from 0.23 to 0.26, across the six Uy positions.
    ''' </summary>
    <Description("Parete sopra connessione")>
    Public Function _2_2_U1(ByVal U As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.23, 0.23, 0.23, 0.24, 0.25, 0.26}
        Return CalcolaPSI(U, Uy, U_riga_1)

    End Function
    ''' <summary>
    ''' The row falls from 0.14 to -0.02, passing zero at the fifth position, Uy 0.35.
    ''' </summary>
    <Description("Parete sotto soletta pavimento")>
    Public Function _2_2_U2(ByVal U As Double) As Double


        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.14, 0.11, 0.07, 0.03, 0, -0.02}
        Return CalcolaPSI(U, Uy, U_riga_1)

    End Function

    ''' <summary>
    ''' Both base-of-wall details write the same two lines of standard text and differ only in the
    ''' numbers: +0.04 against +0.12 for a 4 cm screed insulation, and +0.05 against +0.06 for floor
    ''' heating.
    ''' </summary>
    Public Function _2_2_Maggiorazioni(ByVal ponte As E_TIPO_PONTE_SUISSE) As List(Of MaggiorazionePonteTermicoSvizzero)

        On Error Resume Next
        Dim mgg As New List(Of MaggiorazionePonteTermicoSvizzero)
        pCondStd = ""

        Select Case ponte

            Case E_TIPO_PONTE_SUISSE._2_2_U1
                pCondStd += "spessore isolamento massetto: 8 cm" & vbCrLf
                pCondStd += "riscaldamento a pavimento: no" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento massetto", "4 cm", +0.04))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", +0.05))
            Case E_TIPO_PONTE_SUISSE._2_2_U2
                pCondStd += "spessore isolamento massetto: 8 cm" & vbCrLf
                pCondStd += "riscaldamento a pavimento: no" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento massetto", "4 cm", +0.12))
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", +0.06))

        End Select
        Return mgg
    End Function

#End Region
#Region "2.3 Connessione parete parete"

    ''' <summary>
    ''' The flag picks the brick row, which levels off at 0.15, or the other row, which climbs to
    ''' 0.24; at Uy 0.25 the two rows give 0.14 and 0.19.
    ''' </summary>
    <Description("Parete interna connessa a parete esterna")>
    Public Function _2_3_i1(ByVal U As Double, ByVal muroInMattoni As Boolean) As Double


        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        If muroInMattoni Then
            U_riga_1 = {0.11, 0.13, 0.14, 0.14, 0.15, 0.15}
        Else
            U_riga_1 = {0.15, 0.17, 0.19, 0.22, 0.23, 0.24}
        End If
        Return CalcolaPSI(U, Uy, U_riga_1)

    End Function

    ''' <summary>
    ''' Only one Case is handled here; any other value returns an empty list and leaves pCondStd
    ''' empty.
    ''' </summary>
    Public Function _2_3_Maggiorazioni(ByVal ponte As E_TIPO_PONTE_SUISSE) As List(Of MaggiorazionePonteTermicoSvizzero)

        On Error Resume Next
        Dim mgg As New List(Of MaggiorazionePonteTermicoSvizzero)
        pCondStd = ""

        Select Case ponte

            Case E_TIPO_PONTE_SUISSE._2_3_I1
                pCondStd += "spessore parete interna in mattoni: 12,5 cm" & vbCrLf
                mgg.Add(New MaggiorazionePonteTermicoSvizzero("spessore parete interna in mattoni", "15 cm", +0.02))

        End Select
        Return mgg
    End Function

#End Region

#Region "3.1 Sporgenti del tetto"
    ''' <summary>
    ''' Two-input table whose entries are all negative, between -0.06 and -0.1, and never below
    ''' -0.08 from row three on.
    ''' </summary>
    <Description("Senza grondaia")>
    Public Function _3_1_A1(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {-0.06, -0.07, -0.07, -0.08, -0.09, -0.1}
        U_riga_2 = {-0.06, -0.06, -0.07, -0.07, -0.08, -0.09}
        U_riga_3 = {-0.07, -0.07, -0.07, -0.07, -0.08, -0.08}
        U_riga_4 = {-0.08, -0.07, -0.07, -0.07, -0.08, -0.08}
        U_riga_5 = {-0.09, -0.08, -0.07, -0.07, -0.08, -0.08}
        U_riga_6 = {-0.09, -0.08, -0.08, -0.08, -0.08, -0.08}
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function
    ''' <summary>
    ''' Same two-input layout, with entries between 0.36 and 0.53; each position of the first row is
    ''' below the same position of the second row.
    ''' </summary>
    <Description("Senza isolamento sotto il bordo della soletta, parete in mattoni")>
    Public Function _3_1_I1(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.47, 0.45, 0.43, 0.41, 0.38, 0.36}
        U_riga_2 = {0.51, 0.49, 0.48, 0.46, 0.43, 0.41}
        U_riga_3 = {0.53, 0.52, 0.5, 0.48, 0.46, 0.44}
        U_riga_4 = {0.53, 0.52, 0.51, 0.5, 0.48, 0.46}
        U_riga_5 = {0.53, 0.53, 0.51, 0.5, 0.48, 0.47}
        U_riga_6 = {0.52, 0.52, 0.51, 0.5, 0.48, 0.47}
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function


#End Region

End Class
End Namespace
