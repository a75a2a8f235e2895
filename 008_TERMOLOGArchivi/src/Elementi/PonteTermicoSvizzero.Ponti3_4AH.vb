' Returns values read from fixed two-way tables: each public function taking u_y and u_x fills the
' shared variables Ux, Uy and U_riga_1 onward with one grid, then hands u_y, u_x, both axes and
' the rows to CalcolaPSI and returns its result. Those variables are not declared in these
' functions, so each lookup overwrites what the previous one left, and a table only holds until
' the next lookup on the same object. creaRiga builds evenly spaced rows from two anchor values
' for the tables given as straight lines. _3_3_Maggiorazioni stands apart: it returns the
' correction options for a chosen bridge type and rewrites pCondStd as a side effect.
Namespace Elementi

Partial Public Class PonteTermicoSvizzero

#Region "PONTI TERMICI SVIZZERI"

    ''' <summary>
    ''' Every entry in this table is negative, running from -0.1 to -0.19, on a full six by six
    ''' grid.
    ''' </summary>
    <ComponentModel.Description("Isolamento sulle travi")>
    Public Function _3_3_Z1(ByVal u_y As Double, ByVal u_x As Double) As Double

        ' Both axes step by 0.05 from 0.15 to 0.4, and the six entries of each row line up by
        ' position with these six Ux values.
        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Uy has one entry per row passed on, so six Uy values go with six rows here.
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' These are assignments to variables shared with the rest of the class, not new local
        ' arrays, so they replace the previous lookup's table.
        U_riga_1 = {-0.1, -0.11, -0.12, -0.14, -0.16, -0.17}
        U_riga_2 = {-0.11, -0.12, -0.12, -0.13, -0.15, -0.17}
        U_riga_3 = {-0.13, -0.13, -0.13, -0.14, -0.15, -0.17}
        U_riga_4 = {-0.14, -0.14, -0.14, -0.15, -0.16, -0.17}
        U_riga_5 = {-0.16, -0.16, -0.15, -0.16, -0.17, -0.18}
        U_riga_6 = {-0.17, -0.17, -0.17, -0.17, -0.18, -0.19}

        ' Uy is passed before Ux even though Ux is filled first; swapping them would pair each
        ' input with the other axis.
        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Same axes as _3_3_Z1, with entries between -0.02 and -0.15.
    ''' </summary>
    <ComponentModel.Description("Isolamento nelle travi")>
    Public Function _3_3_Z2(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {-0.03, -0.02, -0.05, -0.08, -0.1, -0.13}
        U_riga_2 = {-0.05, -0.03, -0.06, -0.08, -0.1, -0.12}
        U_riga_3 = {-0.06, -0.04, -0.06, -0.08, -0.1, -0.12}
        U_riga_4 = {-0.07, -0.05, -0.07, -0.09, -0.11, -0.13}
        U_riga_5 = {-0.09, -0.07, -0.08, -0.1, -0.12, -0.14}
        U_riga_6 = {-0.1, -0.07, -0.09, -0.11, -0.13, -0.15}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Builds the correction options for one bridge type and, as a side effect, rewrites pCondStd
    ''' with the matching standard conditions, one line per condition, each ending in vbCrLf.
    ''' </summary>
    Public Function _3_3_Maggiorazioni(ByVal ponte As E_TIPO_PONTE_SUISSE) As List(Of MaggiorazionePonteTermicoSvizzero)

        ' With On Error Resume Next, a failing statement, such as a
        ' MaggiorazionePonteTermicoSvizzero constructor, is skipped, and the method still returns
        ' whatever list was built up to that point.
        On Error Resume Next

        Dim lst As New List(Of MaggiorazionePonteTermicoSvizzero)
        ' pCondStd is cleared first so text from an earlier call never carries over; a caller must
        ' read it after this call and before the next one.
        pCondStd = ""

        ' Only _3_3_A1, _3_3_A2 and _3_3_Z2 add anything; _3_3_H1, I1, I2, Z1 and any value not
        ' listed return an empty list and leave pCondStd empty.
        Select Case ponte
            Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_A1
                pCondStd &= "Tipo di parete esterna: Facciata con isolamento esterno intonacato" & vbCrLf
                ' Each option holds a label, a choice text and a signed amount, here -0.04.
                lst.Add(New MaggiorazionePonteTermicoSvizzero("Facciata ventilata", "si", -0.04))

            ' A2 repeats the A1 condition and option and then adds a second pair for the inner
            ' wall, so its list has two entries in that order.
            Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_A2
                pCondStd &= "Tipo di parete esterna: Facciata con isolamento esterno intonacato" & vbCrLf
                pCondStd &= "muro interno: mattoni" & vbCrLf
                lst.Add(New MaggiorazionePonteTermicoSvizzero("Facciata ventilata", "si", -0.04))
                ' The explicit plus sign marks this amount as positive, against the negative one
                ' above.
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "cemento armato", +0.05))

            Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_H1

            Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_I1

            Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_I2

            Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_Z1

            Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_Z2
                ' Z2 takes only the inner-wall condition and option from A2, giving a one-entry
                ' list.
                pCondStd &= "muro interno: mattoni" & vbCrLf
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "cemento armato", +0.05))

        End Select

        Return lst

    End Function

    ''' <summary>
    ''' Returns six values on a straight line through v1 at the second position and v2 at the last,
    ''' spaced to match the 0.05 steps of the Ux axis, so out(i) equals v1 + a * (Ux(i) - 0.2). The
    ''' slope divides by 0.2 because the second and sixth positions lie four steps of 0.05 apart.
    ''' For creaRiga(0.12, -0.01), a is -0.65 and the row is 0.1525, 0.12, 0.0875, 0.055, 0.0225,
    ''' -0.01; the first value lies beyond v1 on the same line.
    ''' </summary>
    Private Function creaRiga(v1 As Double, v2 As Double) As Double()
        Dim a = (v2 - v1) / 0.2
        ' In VB an upper bound of 5 gives six elements, one per Ux entry.
        Dim out(5) As Double
        ' x starts at 0, so the offset x - 0.05 is -0.05 for the first entry, which places v1 at
        ' index 1 rather than index 0.
        Dim x As Double = 0
        For i = 0 To 5
            out(i) = v1 + a * (x - 0.05)
            x += 0.05
        Next
        Return out
    End Function

    ''' <summary>
    ''' Values fall along each row and down each column, from 0.24 at the first entry to -0.01 at
    ''' the last.
    ''' </summary>
    <ComponentModel.Description("Piano seminterrato non riscaldato")>
    Public Function _3_4_A1(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.24, 0.2, 0.15, 0.12, 0.08, 0.04}
        U_riga_2 = {0.22, 0.18, 0.14, 0.1, 0.07, 0.04}
        U_riga_3 = {0.2, 0.16, 0.12, 0.09, 0.06, 0.02}
        U_riga_4 = {0.17, 0.14, 0.1, 0.08, 0.05, 0.02}
        U_riga_5 = {0.15, 0.12, 0.08, 0.06, 0.03, 0.01}
        U_riga_6 = {0.12, 0.09, 0.06, 0.04, 0.01, -0.01}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Same layout as _3_4_A1, with a lower table from 0.19 down to -0.04; only the last row goes
    ''' negative.
    ''' </summary>
    <ComponentModel.Description("Controterra, piano seminterrato non riscaldato")>
    Public Function _3_4_A2(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.19, 0.15, 0.11, 0.08, 0.05, 0.02}
        U_riga_2 = {0.17, 0.14, 0.1, 0.08, 0.05, 0.03}
        U_riga_3 = {0.15, 0.12, 0.09, 0.06, 0.04, 0.02}
        U_riga_4 = {0.13, 0.1, 0.07, 0.05, 0.03, 0.01}
        U_riga_5 = {0.11, 0.08, 0.05, 0.03, 0.01, 0.0}
        U_riga_6 = {0.08, 0.06, 0.03, 0.01, -0.02, -0.04}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' This table is nearly flat: every entry lies between 0.77 and 0.82.
    ''' </summary>
    <ComponentModel.Description("Piano seminterrato riscaldato, isolamento fino alla parte inferiore della soletta")>
    Public Function _3_4_A3(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.82, 0.82, 0.82, 0.81, 0.8, 0.78}
        U_riga_2 = {0.81, 0.82, 0.81, 0.81, 0.79, 0.78}
        U_riga_3 = {0.81, 0.81, 0.81, 0.8, 0.79, 0.78}
        U_riga_4 = {0.81, 0.81, 0.81, 0.8, 0.79, 0.78}
        U_riga_5 = {0.81, 0.81, 0.81, 0.8, 0.79, 0.78}
        U_riga_6 = {0.8, 0.81, 0.8, 0.8, 0.79, 0.77}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Entries stay between 0.54 and 0.63 and fall along each row.
    ''' </summary>
    <ComponentModel.Description("Piano seminterrato riscaldato, isolamento fino alla parte inferiore della soletta di 20 cm")>
    Public Function _3_4_A4(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.62, 0.61, 0.59, 0.58, 0.56, 0.54}
        U_riga_2 = {0.62, 0.61, 0.6, 0.58, 0.56, 0.54}
        U_riga_3 = {0.63, 0.62, 0.6, 0.58, 0.56, 0.54}
        U_riga_4 = {0.63, 0.62, 0.6, 0.59, 0.57, 0.55}
        U_riga_5 = {0.63, 0.62, 0.61, 0.59, 0.57, 0.55}
        U_riga_6 = {0.63, 0.62, 0.61, 0.59, 0.58, 0.56}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Entries run from 0.28 to 0.48, falling along each row and rising down each column.
    ''' </summary>
    <ComponentModel.Description("Piano seminterrato riscaldato, isolamento fino alla parte inferiore della soletta di 50 cm")>
    Public Function _3_4_A5(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.43, 0.41, 0.38, 0.35, 0.32, 0.28}
        U_riga_2 = {0.44, 0.42, 0.39, 0.36, 0.33, 0.29}
        U_riga_3 = {0.45, 0.42, 0.4, 0.37, 0.34, 0.31}
        U_riga_4 = {0.46, 0.43, 0.41, 0.38, 0.35, 0.32}
        U_riga_5 = {0.47, 0.44, 0.42, 0.39, 0.36, 0.33}
        U_riga_6 = {0.48, 0.46, 0.43, 0.4, 0.37, 0.34}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Entries run from 0.11 to 0.39, with the same pattern as _3_4_A5.
    ''' </summary>
    <ComponentModel.Description("Piano seminterrato riscaldato, isolamento fino alla parte inferiore della soletta di 80 cm")>
    Public Function _3_4_A6(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.31, 0.28, 0.24, 0.2, 0.15, 0.11}
        U_riga_2 = {0.33, 0.3, 0.26, 0.21, 0.17, 0.13}
        U_riga_3 = {0.34, 0.31, 0.27, 0.23, 0.19, 0.15}
        U_riga_4 = {0.36, 0.33, 0.29, 0.25, 0.21, 0.17}
        U_riga_5 = {0.37, 0.34, 0.31, 0.27, 0.23, 0.19}
        U_riga_6 = {0.39, 0.36, 0.33, 0.29, 0.25, 0.21}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Entries run from 0.32 to 0.53, falling along each row and rising down each column.
    ''' </summary>
    <ComponentModel.Description("Controterra, interrato riscaldato")>
    Public Function _3_4_A7(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.46, 0.43, 0.4, 0.37, 0.34, 0.32}
        U_riga_2 = {0.48, 0.45, 0.43, 0.41, 0.38, 0.35}
        U_riga_3 = {0.5, 0.47, 0.44, 0.42, 0.4, 0.37}
        U_riga_4 = {0.51, 0.48, 0.46, 0.44, 0.41, 0.39}
        U_riga_5 = {0.52, 0.49, 0.47, 0.45, 0.42, 0.4}
        U_riga_6 = {0.53, 0.5, 0.48, 0.45, 0.43, 0.41}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' The rows here come from creaRiga, so each one is a straight line set by its values at Ux 0.2
    ''' and 0.4.
    ''' </summary>
    <ComponentModel.Description("Non scavata, senza riscaldamento a pavimento")>
    Public Function _3_4_A8(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' Over the six rows, the anchor at the second column drops from 0.12 to 0.03, and the
        ' anchor at the last column drops from -0.01 to -0.06.
        U_riga_1 = creaRiga(0.12, -0.01)
        U_riga_2 = creaRiga(0.11, -0.01)
        U_riga_3 = creaRiga(0.09, -0.02)
        U_riga_4 = creaRiga(0.07, -0.03)
        ' creaRiga(0.05, -0.05) has a slope of -0.5, giving 0.075, 0.05, 0.025, 0, -0.025, -0.05.
        U_riga_5 = creaRiga(0.05, -0.05)
        U_riga_6 = creaRiga(0.03, -0.06)

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Built like _3_4_A8 with higher anchors; the first three rows end at 0.0 in the last column.
    ''' </summary>
    <ComponentModel.Description("Non scavata, con riscaldamento a pavimento")>
    Public Function _3_4_A9(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' creaRiga(0.21, 0.0) has a slope of -1.05, so the row starts at 0.2625 and drops 0.0525
        ' per step to 0.
        U_riga_1 = creaRiga(0.21, 0.0)
        U_riga_2 = creaRiga(0.2, 0.0)
        U_riga_3 = creaRiga(0.19, 0.0)
        U_riga_4 = creaRiga(0.17, -0.01)
        U_riga_5 = creaRiga(0.15, -0.03)
        U_riga_6 = creaRiga(0.13, -0.04)

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' The grid is six Ux values by four Uy values, and only four rows are passed on.
    ''' </summary>
    <ComponentModel.Description("Seminterrato non riscaldato, fondazione isolata")>
    Public Function _3_4_H1(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Uy stops at 0.3, giving four entries to match U_riga_1 to U_riga_4; U_riga_5 and
        ' U_riga_6 are neither set nor passed here.
        Uy = {0.15, 0.2, 0.25, 0.3}
        U_riga_1 = {0.08, 0.03, -0.01, -0.04, -0.08, -0.11}
        U_riga_2 = {0.07, 0.03, -0.01, -0.04, -0.08, -0.11}
        U_riga_3 = {0.05, 0.02, -0.02, -0.05, -0.08, -0.11}
        U_riga_4 = {0.04, 0.01, -0.03, -0.05, -0.08, -0.11}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4)

    End Function

    ''' <summary>
    ''' Entries run from 0.11 down to -0.1, and every row ends at -0.1.
    ''' </summary>
    <ComponentModel.Description("Seminterrato non riscaldato, fondazione non isolata")>
    Public Function _3_4_H2(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3}
        U_riga_1 = {0.11, 0.06, 0.02, -0.03, -0.06, -0.1}
        U_riga_2 = {0.11, 0.06, 0.02, -0.02, -0.06, -0.1}
        U_riga_3 = {0.1, 0.05, 0.01, -0.03, -0.06, -0.1}
        U_riga_4 = {0.09, 0.05, 0.0, -0.03, -0.06, -0.1}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4)

    End Function

    ''' <summary>
    ''' Differs from _3_4_H1 only in the first entry of the first two rows: 0.07 and 0.06 here
    ''' instead of 0.08 and 0.07.
    ''' </summary>
    <ComponentModel.Description("Controterra, seminterrato non riscaldato")>
    Public Function _3_4_H3(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3}
        U_riga_1 = {0.07, 0.03, -0.01, -0.04, -0.08, -0.11}
        U_riga_2 = {0.06, 0.03, -0.01, -0.04, -0.08, -0.11}
        U_riga_3 = {0.05, 0.02, -0.02, -0.05, -0.08, -0.11}
        U_riga_4 = {0.04, 0.01, -0.03, -0.05, -0.08, -0.11}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4)

    End Function

    ''' <summary>
    ''' Entries run from 0.46 to 0.6, falling along each row and rising down each column.
    ''' </summary>
    <ComponentModel.Description("Seminterrato riscaldato, isolamento sotto il bordo della soletta, isolamento della fondazione (5x50 cm)")>
    Public Function _3_4_H4(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3}
        U_riga_1 = {0.54, 0.53, 0.52, 0.5, 0.48, 0.46}
        U_riga_2 = {0.57, 0.56, 0.55, 0.53, 0.51, 0.48}
        U_riga_3 = {0.59, 0.58, 0.56, 0.54, 0.52, 0.5}
        U_riga_4 = {0.6, 0.59, 0.57, 0.55, 0.53, 0.51}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4)

    End Function

    ''' <summary>
    ''' Entries run from 0.23 to 0.44, with the same pattern as _3_4_H4.
    ''' </summary>
    <ComponentModel.Description("Seminterrato riscaldato, isolamento sotto il bordo della soletta, isolamento della fondazione (5x100 cm)")>
    Public Function _3_4_H5(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3}
        U_riga_1 = {0.4, 0.37, 0.34, 0.3, 0.27, 0.23}
        U_riga_2 = {0.43, 0.4, 0.37, 0.33, 0.3, 0.25}
        U_riga_3 = {0.44, 0.41, 0.37, 0.33, 0.3, 0.26}
        U_riga_4 = {0.44, 0.42, 0.38, 0.34, 0.31, 0.27}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4)

    End Function

    ''' <summary>
    ''' Each row rises and then eases off, peaking in the middle columns; values run from 0.79 to
    ''' 0.94.
    ''' </summary>
    <ComponentModel.Description("Seminterrato riscaldato, senza isolamento sotto il bordo della soletta")>
    Public Function _3_4_H6(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3}
        U_riga_1 = {0.79, 0.81, 0.82, 0.82, 0.82, 0.81}
        U_riga_2 = {0.85, 0.87, 0.88, 0.88, 0.88, 0.87}
        U_riga_3 = {0.89, 0.91, 0.92, 0.92, 0.92, 0.91}
        U_riga_4 = {0.92, 0.93, 0.94, 0.94, 0.94, 0.93}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4)

    End Function

    ''' <summary>
    ''' Entries run from 0.62 to 0.8 and grow down each column.
    ''' </summary>
    <ComponentModel.Description("Seminterrato riscaldato, isolamento sotto il bordo della soletta")>
    Public Function _3_4_H7(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3}
        U_riga_1 = {0.69, 0.69, 0.69, 0.67, 0.64, 0.62}
        U_riga_2 = {0.74, 0.74, 0.73, 0.71, 0.69, 0.67}
        U_riga_3 = {0.79, 0.79, 0.78, 0.76, 0.73, 0.71}
        U_riga_4 = {0.8, 0.8, 0.79, 0.77, 0.75, 0.73}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4)

    End Function

    ''' <summary>
    ''' Entries run from 0.31 to 0.48, and the last column barely changes between rows.
    ''' </summary>
    <ComponentModel.Description("Controterra, seminterrato riscaldato, isolamento fondazione")>
    Public Function _3_4_H8(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3}
        U_riga_1 = {0.45, 0.42, 0.4, 0.37, 0.34, 0.31}
        U_riga_2 = {0.47, 0.43, 0.41, 0.38, 0.35, 0.32}
        U_riga_3 = {0.47, 0.44, 0.41, 0.39, 0.35, 0.32}
        U_riga_4 = {0.48, 0.45, 0.42, 0.39, 0.35, 0.32}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4)

    End Function

    ''' <summary>
    ''' Four rows come from creaRiga as in _3_4_A8, and then two more are extended below the fourth.
    ''' </summary>
    <ComponentModel.Description("Non scavato, senza riscaldamento a pavimento, isolamento fondazione")>
    Public Function _3_4_H9(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3}

        ' Both anchors fall by 0.01 per row, except the left one between rows 2 and 3, where it
        ' falls by 0.02.
        U_riga_1 = creaRiga(0.03, -0.1)
        U_riga_2 = creaRiga(0.02, -0.11)
        U_riga_3 = creaRiga(0.0, -0.12)
        U_riga_4 = creaRiga(-0.01, -0.13)
        ' Multiplied by 5/100 and 10/100, these move both anchors down by about 0.01 per added
        ' row, so U_riga_5 works out to creaRiga(-0.02, -0.14) and U_riga_6 to creaRiga(-0.03,
        ' -0.15), up to rounding.
        Dim deltarigaA As Double = -0.19999999999999998
        Dim deltarigaB As Double = -0.20000000000000018
        U_riga_5 = creaRiga(-0.01 + (deltarigaA) * (5 / 100), -0.13 + (deltarigaB) * (5 / 100))
        U_riga_6 = creaRiga(-0.01 + (deltarigaA) * (10 / 100), -0.13 + (deltarigaB) * (10 / 100))

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Built the same way as _3_4_H9, starting from higher left anchors.
    ''' </summary>
    <ComponentModel.Description("Non scavato, con riscaldamento a pavimento, isolamento fondazione")>
    Public Function _3_4_H10(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3}

        U_riga_1 = creaRiga(0.13, -0.09)
        U_riga_2 = creaRiga(0.12, -0.1)
        U_riga_3 = creaRiga(0.1, -0.11)
        U_riga_4 = creaRiga(0.09, -0.12)

        Dim deltarigaA As Double = -0.20000000000000018
        Dim deltarigaB As Double = -0.1999999999999999
        ' U_riga_5 works out to creaRiga(0.08, -0.13) and U_riga_6 to creaRiga(0.07, -0.14), up to
        ' rounding, continuing the 0.01 steps of the earlier rows at both ends.
        U_riga_5 = creaRiga(0.09 + (deltarigaA) * (5 / 100), -0.12 + (deltarigaB) * (5 / 100))
        U_riga_6 = creaRiga(0.09 + (deltarigaA) * (10 / 100), -0.12 + (deltarigaB) * (10 / 100))

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' This is a six by six grid; values run from 0.05 to -0.18, and the last column holds -0.16 in
    ''' the first four rows.
    ''' </summary>
    <ComponentModel.Description("Seminterrato non riscaldato")>
    Public Function _3_4_I1(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.05, 0.0, -0.05, -0.09, -0.12, -0.16}
        U_riga_2 = {0.04, 0.0, -0.05, -0.08, -0.12, -0.16}
        U_riga_3 = {0.03, -0.01, -0.05, -0.09, -0.12, -0.16}
        U_riga_4 = {0.01, -0.03, -0.07, -0.1, -0.13, -0.16}
        U_riga_5 = {-0.01, -0.04, -0.08, -0.11, -0.14, -0.17}
        U_riga_6 = {-0.02, -0.06, -0.09, -0.12, -0.15, -0.18}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Entries run from 0.06 down to -0.16, falling along each row.
    ''' </summary>
    <ComponentModel.Description("Controterra, Seminterrato non riscaldato")>
    Public Function _3_4_I2(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.06, 0.01, -0.03, -0.07, -0.11, -0.15}
        U_riga_2 = {0.05, 0.01, -0.03, -0.07, -0.11, -0.14}
        U_riga_3 = {0.04, 0.0, -0.04, -0.07, -0.11, -0.14}
        U_riga_4 = {0.03, -0.01, -0.05, -0.08, -0.11, -0.15}
        U_riga_5 = {0.02, -0.02, -0.06, -0.09, -0.12, -0.15}
        U_riga_6 = {0.0, -0.03, -0.06, -0.1, -0.13, -0.16}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Each row climbs over the first columns and then levels off, with all values between 0.59 and
    ''' 0.68.
    ''' </summary>
    <ComponentModel.Description("Seminterrato riscaldato, muro esterno in mattoni, senza isolamento sotto bordo soletta")>
    Public Function _3_4_I3(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.59, 0.62, 0.63, 0.63, 0.63, 0.63}
        U_riga_2 = {0.61, 0.63, 0.64, 0.65, 0.65, 0.64}
        U_riga_3 = {0.63, 0.65, 0.66, 0.66, 0.65, 0.65}
        U_riga_4 = {0.64, 0.66, 0.66, 0.66, 0.66, 0.65}
        U_riga_5 = {0.65, 0.66, 0.67, 0.67, 0.67, 0.66}
        U_riga_6 = {0.65, 0.67, 0.67, 0.68, 0.67, 0.66}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Entries run from 0.72 to 0.88, mostly rising along each row and down each column.
    ''' </summary>
    <ComponentModel.Description("Seminterrato riscaldato, muro esterno in cemento armato, senza isolamento sotto bordo soletta")>
    Public Function _3_4_I4(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.72, 0.76, 0.78, 0.8, 0.82, 0.82}
        U_riga_2 = {0.74, 0.77, 0.79, 0.82, 0.84, 0.83}
        U_riga_3 = {0.76, 0.8, 0.82, 0.84, 0.84, 0.85}
        U_riga_4 = {0.78, 0.81, 0.83, 0.84, 0.86, 0.85}
        U_riga_5 = {0.79, 0.82, 0.84, 0.86, 0.87, 0.86}
        U_riga_6 = {0.79, 0.83, 0.85, 0.88, 0.88, 0.87}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Entries stay between 0.46 and 0.57 and grow down the first column.
    ''' </summary>
    <ComponentModel.Description("Seminterrato riscaldato, muro esterno in mattoni, isolamento sotto bordo soletta")>
    Public Function _3_4_I5(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.48, 0.5, 0.5, 0.48, 0.46, 0.46}
        U_riga_2 = {0.5, 0.51, 0.51, 0.5, 0.48, 0.47}
        U_riga_3 = {0.53, 0.54, 0.53, 0.51, 0.48, 0.48}
        U_riga_4 = {0.54, 0.55, 0.53, 0.52, 0.5, 0.49}
        U_riga_5 = {0.56, 0.56, 0.55, 0.53, 0.51, 0.5}
        U_riga_6 = {0.56, 0.57, 0.55, 0.54, 0.51, 0.5}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

    ''' <summary>
    ''' Entries run from 0.55 to 0.66, rising down each column and easing along each row.
    ''' </summary>
    <ComponentModel.Description("Seminterrato riscaldato, muro esterno in cemento armato, isolamento sotto bordo soletta")>
    Public Function _3_4_I6(ByVal u_y As Double, ByVal u_x As Double) As Double

        Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = {0.57, 0.57, 0.57, 0.56, 0.56, 0.55}
        U_riga_2 = {0.6, 0.6, 0.6, 0.59, 0.58, 0.57}
        U_riga_3 = {0.62, 0.62, 0.62, 0.61, 0.6, 0.59}
        U_riga_4 = {0.63, 0.64, 0.63, 0.63, 0.62, 0.61}
        U_riga_5 = {0.65, 0.65, 0.64, 0.64, 0.63, 0.62}
        U_riga_6 = {0.66, 0.66, 0.65, 0.65, 0.64, 0.63}

        Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

    End Function

#End Region

End Class

End Namespace
