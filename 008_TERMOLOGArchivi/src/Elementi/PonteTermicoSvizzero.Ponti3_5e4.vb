' Returns linear thermal bridge values for a set of construction details. Each method loads a
' small table into members shared across the class and hands it to CalcolaPSI. The 3.5 details use
' a two-way grid with one row per Uy entry and one column per Ux entry, and take both u_y and u_x.
' The 4.1 and 4.2 details use a single row over Uy, chosen by the E_SERRAMENTO frame type, and
' take only u_y. Each call overwrites the shared members it uses, and _3_5_Maggiorazioni lists the
' adjustments for the 3.5 details while rewriting pCondStd with their standard conditions.
Namespace Elementi
Partial Public Class PonteTermicoSvizzero

    'tabelle dei psi

    <System.ComponentModel.Description("sbalzo")> _
    Public Function _3_5_Z1(u_y As Double, u_x As Double) As Double

        ' 3.5.Z1
        ' Vorsprung, d.h. teilweise Isolationsschicht auf der Kellerdecke an Luft 0.15 m. 
        ' Im Detail: Wandheizung im Verputz. Leichtbeton, Beton, Mauerwerk 12.0 cm mit Innenputz und Aussendämmung 4 cm.
        Ux = New Double() {0.35, 0.4, 0.45}
        ' Six row values: U_riga_1 to U_riga_6 belong to them in the same order, and each row has
        ' as many entries as Ux. Adding a grid value means extending the axis and every matching
        ' row together.
        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Row 1 pairs with u_y = 0.15, and its entries 0.02, 0.01 and 0 sit at u_x = 0.35, 0.4 and
        ' 0.45.
        U_riga_1 = New Double() {0.02, 0.01, 0}
        U_riga_2 = New Double() {0.02, 0.01, 0}
        U_riga_3 = New Double() {0.01, 0.01, 0}
        ' From this row on the entries turn negative, down to -0.05 at u_y = 0.4 and u_x = 0.45,
        ' so this table holds values below zero.
        U_riga_4 = New Double() {0, -0.01, -0.02}
        U_riga_5 = New Double() {-0.01, -0.02, -0.03}
        U_riga_6 = New Double() {-0.01, -0.04, -0.05}

        ' Arguments follow the parameter order, u_y then u_x, matched by Uy then Ux. Swapping
        ' either pair would read the table along the wrong axis. Assigning to the function name
        ' sets the return value.
        _3_5_Z1 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

        Return _3_5_Z1

    End Function
    ''' <summary>
    ''' The Description attribute attaches this label as metadata readable through reflection. It
    ''' plays no part in the value computed below.
    ''' </summary>
    <System.ComponentModel.Description("isolamento sotto massetto 2 cm")> _
    Public Function _3_5_Z2(u_y As Double, u_x As Double) As Double

        ' 3.5.Z2
        ' Isolationsschicht unter doppelter Luftschicht 0.02 m.
        ' Im Detail: Magnesitunterlagsboden 12 cm. Beton 8.0 cm, Wärmedämmung auf Kellerboden 2.0 cm. 
        ' Wandheizung im Verputz Leichtbeton, Beton, Mauerwerk 12.0 cm mit Innenputz und Aussendämmung 4 cm.

        Ux = New Double() {0.15, 0.2, 0.25, 0.3}
        ' The same six u_y rows as 3.5.Z1, but Ux has four columns here, so every row below must
        ' keep four entries.
        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Values fall along each row as u_x rises: at u_y = 0.15 and u_x = 0.25 the grid entry is
        ' 0.2.
        U_riga_1 = New Double() {0.27, 0.24, 0.2, 0.17}
        U_riga_2 = New Double() {0.29, 0.26, 0.22, 0.19}
        U_riga_3 = New Double() {0.28, 0.26, 0.23, 0.2}
        U_riga_4 = New Double() {0.28, 0.25, 0.23, 0.19}
        U_riga_5 = New Double() {0.26, 0.24, 0.22, 0.19}
        U_riga_6 = New Double() {0.25, 0.23, 0.21, 0.18}
        ' Same call shape as in 3.5.Z1; only the contents of the shared table differ.
        _3_5_Z2 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

        Return _3_5_Z2

    End Function
    ''' <summary>
    ''' Differs from 3.5.Z2 by the thicker insulation in its label and by a narrower table with
    ''' three u_x columns.
    ''' </summary>
    <System.ComponentModel.Description("isolamento sotto massetto 4 cm")> _
    Public Function _3_5_Z3(u_y As Double, u_x As Double) As Double

        ' 3.5.Z3
        ' Isolationsschicht unter doppelter Luftschicht 0.04 m.
        ' Im Detail: Magnesitunterlagsboden 12 cm. Beton 8.0 cm, Wärmedämmung auf Kellerboden 4.0 cm.
        ' Wandheizung im Verputz Leichtbeton, Beton, Mauerwerk 12.0 cm mit Innenputz und Aussendämmung 4 cm
        Ux = New Double() {0.15, 0.2, 0.25}
        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Across the Z details the same grid point shrinks with thicker insulation: at u_y = 0.2
        ' and u_x = 0.2 the entry is 0.26 in 3.5.Z2, 0.19 here, 0.14 in 3.5.Z4 and 0.1 in 3.5.Z5.
        U_riga_1 = New Double() {0.21, 0.18, 0.14}
        U_riga_2 = New Double() {0.22, 0.19, 0.15}
        U_riga_3 = New Double() {0.21, 0.18, 0.15}
        U_riga_4 = New Double() {0.2, 0.17, 0.14}
        U_riga_5 = New Double() {0.18, 0.16, 0.13}
        U_riga_6 = New Double() {0.17, 0.15, 0.12}

        ' The table was fully reassigned just above, so nothing left over from an earlier call
        ' reaches CalcolaPSI.
        _3_5_Z3 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

        Return _3_5_Z3

    End Function
    <System.ComponentModel.Description("isolamento sotto massetto 6 cm")> _
    Public Function _3_5_Z4(u_y As Double, u_x As Double) As Double

        ' 3.5.Z4
        ' Isolationsschicht unter doppelter Luftschicht 0.06 m.
        ' Im Detail: Magnesitunterlagsboden 12 cm. Beton 8.0 cm, Wärmedämmung auf Kellerboden 6.0 cm. 
        ' Wandheizung im Verputz Leichtbeton, Beton, Mauerwerk 12.0 cm mit Innenputz und Aussendämmung 4 cm
        Ux = New Double() {0.15, 0.2, 0.25}
        ' Three u_x columns again, so each of the six rows below holds three entries.
        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = New Double() {0.17, 0.13, 0.09}
        U_riga_2 = New Double() {0.17, 0.14, 0.1}
        U_riga_3 = New Double() {0.16, 0.13, 0.1}
        U_riga_4 = New Double() {0.15, 0.12, 0.09}
        U_riga_5 = New Double() {0.13, 0.1, 0.07}
        U_riga_6 = New Double() {0.11, 0.09, 0.06}

        ' The two-axis CalcolaPSI call, fed the 3.5.Z4 table.
        _3_5_Z4 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

        Return _3_5_Z4

    End Function
    <System.ComponentModel.Description("isolamento sotto massetto 8 cm")> _
    Public Function _3_5_Z5(u_y As Double, u_x As Double) As Double

        ' 3.5.Z5
        ' Isolationsschicht unter doppelter Luftschicht 0.08 m.
        ' Im Detail: Magnesitunterlagsboden 12 cm. Beton 8.0 cm, Wärmedämmung auf Kellerboden 8.0 cm.
        '  Wandheizung im Verputz Leichtbeton, Beton, Mauerwerk 12.0 cm mit Innenputz und Aussendämmung 4 cm.
        Ux = New Double() {0.15, 0.2}
        ' Only two u_x columns, 0.15 and 0.2, so each row below holds two entries. The u_x range
        ' covered is narrower than in the other 3.5 details.
        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        U_riga_1 = New Double() {0.13, 0.1}
        U_riga_2 = New Double() {0.13, 0.1}
        U_riga_3 = New Double() {0.12, 0.09}
        U_riga_4 = New Double() {0.11, 0.08}
        U_riga_5 = New Double() {0.09, 0.06}
        U_riga_6 = New Double() {0.07, 0.04}

        ' Same lookup, with two-entry rows.
        _3_5_Z5 = CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)

        Return _3_5_Z5

    End Function

    ''' <summary>
    ''' Builds the list of adjustments for one 3.5 detail and, as a side effect, rebuilds pCondStd
    ''' with that detail's standard conditions, one per line. Each adjustment carries a condition
    ''' label, an alternative setting and a signed number. A detail outside 3.5.Z1 to 3.5.Z5 matches
    ''' no case, so it gets an empty list and an empty pCondStd.
    ''' </summary>
    Public Function _3_5_Maggiorazioni(ponte As E_TIPO_PONTE_SUISSE) As List(Of MaggiorazionePonteTermicoSvizzero)

        ' With On Error Resume Next, a runtime error moves execution to the following statement. A
        ' failing constructor or Add therefore drops that entry, and the method still returns the
        ' list built so far instead of throwing.
        On Error Resume Next

        Dim MAGS As New List(Of MaggiorazionePonteTermicoSvizzero)
        ' Cleared first so the text describes only this call's detail; each case below appends to
        ' it.
        pCondStd = ""
        Select Case ponte
            Case E_TIPO_PONTE_SUISSE._3_5_Z1
                ' Each condition ends with vbCrLf, so the finished text ends with a line break.
                pCondStd &= "isolamento piede muro: no" & vbCrLf
                pCondStd &= "muro interno: mattoni" & vbCrLf

                ' The label repeats a standard condition written to pCondStd just above, paired
                ' with an alternative setting and a number, -0.07 here.
                MAGS.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.07))
                ' For 3.5.Z1 the second condition is the inner wall material, not the slab
                ' thickness used by the other four details.
                MAGS.Add(New MaggiorazionePonteTermicoSvizzero("muro interno", "cem armato", 0.5))
            ' 3.5.Z2 to 3.5.Z5 share the same conditions and labels. Only two numbers differ: the
            ' slab thickness number (0.03 for Z2 and Z3, 0.02 for Z4 and Z5), and the wall foot
            ' number, which is -0.05 for all four against -0.07 for Z1.
            Case E_TIPO_PONTE_SUISSE._3_5_Z2
                pCondStd &= "isolamento piede muro: no" & vbCrLf
                pCondStd &= "spessore soletta: 16 cm" & vbCrLf

                MAGS.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.05))
                MAGS.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "20 cm", 0.03))

            Case E_TIPO_PONTE_SUISSE._3_5_Z3
                pCondStd &= "isolamento piede muro: no" & vbCrLf
                pCondStd &= "spessore soletta: 16 cm" & vbCrLf

                MAGS.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.05))
                MAGS.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "20 cm", 0.03))

            Case E_TIPO_PONTE_SUISSE._3_5_Z4
                pCondStd &= "isolamento piede muro: no" & vbCrLf
                pCondStd &= "spessore soletta: 16 cm" & vbCrLf

                MAGS.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.05))
                MAGS.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "20 cm", 0.02))

            Case E_TIPO_PONTE_SUISSE._3_5_Z5
                pCondStd &= "isolamento piede muro: no" & vbCrLf
                pCondStd &= "spessore soletta: 16 cm" & vbCrLf

                MAGS.Add(New MaggiorazionePonteTermicoSvizzero("isolamento piede muro", "si", -0.05))
                MAGS.Add(New MaggiorazionePonteTermicoSvizzero("spessore soletta", "20 cm", 0.02))


        End Select

        ' A new list is built on each call, so callers never share one.
        Return MAGS

    End Function

    ''' <summary>
    ''' The 4.1 and 4.2 details take u_y only: a single row of values over Uy, picked by frame type.
    ''' </summary>
    <System.ComponentModel.Description("Serramento a filo interno, altezza nicchia 23 cm")> _
    Public Function _4_1_A1(u_y As Double, TIPO As E_SERRAMENTO) As Double
        ''4.1.A1

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        ' Picks the row for the frame type. Each row must have as many entries as Uy, six here.
        Select Case TIPO
            Case E_SERRAMENTO.LEGNO
                ' At u_y = 0.25 the wood entry is 0.24, while the metal and plastic rows both read
                ' 0.26 there.
                U_riga_1 = New Double() {0.28, 0.26, 0.24, 0.22, 0.21, 0.19} 'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.3, 0.28, 0.26, 0.24, 0.22, 0.21}  'metallo
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.3, 0.28, 0.26, 0.24, 0.23, 0.21}  'plastica
        End Select

        ' This CalcolaPSI overload receives only the u_y value, the axis and one row.
        _4_1_A1 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_A1

    End Function
    ''' <summary>
    ''' Same layout as 4.1.A1 with the deeper reveal. The entries run higher: wood at u_y = 0.25
    ''' reads 0.29 against 0.24.
    ''' </summary>
    <System.ComponentModel.Description("Serramento a filo interno, altezza nicchia 35 cm")> _
    Public Function _4_1_A2(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.A2

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.35, 0.32, 0.29, 0.27, 0.25, 0.22}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.36, 0.34, 0.31, 0.29, 0.26, 0.24}  'metalllo/legno
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.36, 0.34, 0.31, 0.29, 0.27, 0.24} 'plastica
        End Select

        ' Same single-row lookup as in 4.1.A1.
        _4_1_A2 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_A2

    End Function
    <System.ComponentModel.Description("Serramento a filo mediano, altezza nicchia 23 cm")> _
    Public Function _4_1_A3(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.A3
        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.25, 0.23, 0.22, 0.2, 0.18, 0.17}  'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.27, 0.25, 0.23, 0.22, 0.2, 0.18}  'metallo/legno
            Case E_SERRAMENTO.PLASTICA
                ' The metal and plastic rows are identical for this detail, so either type gives
                ' the same result.
                U_riga_1 = New Double() {0.27, 0.25, 0.23, 0.22, 0.2, 0.18}  'plastica
        End Select

        ' Single-row lookup over the six Uy values.
        _4_1_A3 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_A3

    End Function
    <System.ComponentModel.Description("Serramento a filo mediano, altezza nicchia 35 cm")> _
    Public Function _4_1_A4(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.A4
        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.32, 0.29, 0.27, 0.24, 0.22, 0.2}  'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.34, 0.31, 0.29, 0.26, 0.24, 0.22}  'metallo/legno
            Case E_SERRAMENTO.PLASTICA
                ' Again the metal and plastic rows match, so only wood differs.
                U_riga_1 = New Double() {0.34, 0.31, 0.29, 0.26, 0.24, 0.22}  'plastica
        End Select

        _4_1_A4 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_A4

    End Function
    <System.ComponentModel.Description("Serramento a filo esterno, altezza nicchia 23 cm")> _
    Public Function _4_1_A5(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.A5

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                ' For wood at u_y = 0.15 the entry is 0.23, the lowest starting value among 4.1.A1
                ' to 4.1.A6.
                U_riga_1 = New Double() {0.23, 0.21, 0.2, 0.18, 0.16, 0.15}  'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.25, 0.23, 0.22, 0.2, 0.18, 0.17}   'metallo/legno
            Case E_SERRAMENTO.PLASTICA
                ' Plastic differs from metal here only at u_y = 0.25, 0.21 against 0.22.
                U_riga_1 = New Double() {0.25, 0.23, 0.21, 0.2, 0.18, 0.17}   'plastica
        End Select

        _4_1_A5 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_A5

    End Function
    <System.ComponentModel.Description("Serramento a filo esterno, altezza nicchia 35 cm")> _
    Public Function _4_1_A6(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.A6

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.3, 0.27, 0.25, 0.23, 0.2, 0.18}  'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.32, 0.29, 0.27, 0.25, 0.23, 0.2}   'metallo/legno
            Case E_SERRAMENTO.PLASTICA
                ' The plastic row starts at 0.31, below the metal row's 0.32, and the two meet
                ' again at 0.2 for u_y = 0.4.
                U_riga_1 = New Double() {0.31, 0.29, 0.27, 0.24, 0.22, 0.2}    'plastica
        End Select

        _4_1_A6 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_A6

    End Function
    ''' <summary>
    ''' The label is identical to those of 4.1.H1's siblings 4.1.I1 and 4.1.I3, so it does not
    ''' identify this detail on its own.
    ''' </summary>
    <System.ComponentModel.Description("Serramento installato all'interno, altezza nicchia 23 cm")> _
    Public Function _4_1_H1(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.H1

        Uy = New Double() {0.15, 0.2, 0.25, 0.3}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.27, 0.25, 0.24, 0.22}  'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.29, 0.27, 0.25, 0.24}
            Case E_SERRAMENTO.PLASTICA
                ' Plastic frames return 0 straight away and skip CalcolaPSI. Uy has already been
                ' overwritten at this point, but U_riga_1 keeps its previous contents.
                Return 0
        End Select

        ' Reached only for wood and metal frames.
        _4_1_H1 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_H1

    End Function
    <System.ComponentModel.Description("Serramento installato all'interno, altezza nicchia 35 cm")> _
    Public Function _4_1_H2(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.H2

        Uy = New Double() {0.15, 0.2, 0.25, 0.3}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.33, 0.31, 0.29, 0.27} 'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.35, 0.33, 0.31, 0.29}
            Case E_SERRAMENTO.PLASTICA
                ' Same early return of 0 for plastic as in 4.1.H1.
                Return 0
        End Select

        _4_1_H2 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_H2

    End Function
    ''' <summary>
    ''' The label matches that of 4.1.A1, although the table below differs and has only four u_y
    ''' points.
    ''' </summary>
    <System.ComponentModel.Description("Serramento a filo interno, altezza nicchia 23 cm")> _
    Public Function _4_1_H3(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.H3

        Uy = New Double() {0.15, 0.2, 0.25, 0.3}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.26, 0.24, 0.23, 0.21} 'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.27, 0.26, 0.24, 0.23}
            Case E_SERRAMENTO.PLASTICA
                ' Same early return of 0 for plastic as in 4.1.H1.
                Return 0
        End Select

        _4_1_H3 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_H3

    End Function
    <System.ComponentModel.Description("Serramento a filo interno, altezza nicchia 35 cm")> _
    Public Function _4_1_H4(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.H4

        Uy = New Double() {0.15, 0.2, 0.25, 0.3}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.32, 0.3, 0.28, 0.26} 'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.34, 0.31, 0.29, 0.27}
            Case E_SERRAMENTO.PLASTICA
                ' Same early return of 0 for plastic as in 4.1.H1.
                Return 0
        End Select

        ' The four-point lookup, reached for wood and metal only.
        _4_1_H4 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_H4

    End Function
    <System.ComponentModel.Description("Serramento installato all'interno, altezza nicchia 23 cm")> _
    Public Function _4_1_I1(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.I1

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.24, 0.22, 0.2, 0.18, 0.17, 0.15}  'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.26, 0.24, 0.22, 0.2, 0.19, 0.17}  'metallo/legno
            Case E_SERRAMENTO.PLASTICA
                ' Metal and plastic rows coincide here too.
                U_riga_1 = New Double() {0.26, 0.24, 0.22, 0.2, 0.19, 0.17}  'plastica
        End Select

        _4_1_I1 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_I1

    End Function
    <System.ComponentModel.Description("Serramento installato all'interno, altezza nicchia 35 cm")> _
    Public Function _4_1_I2(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.I2

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.31, 0.28, 0.25, 0.23, 0.21, 0.18} 'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                ' At u_y = 0.4 the metal entry is 0.21 and the plastic entry is 0.2, the only
                ' point where they differ.
                U_riga_1 = New Double() {0.33, 0.3, 0.27, 0.25, 0.23, 0.21}  'metallo/legno
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.33, 0.3, 0.27, 0.25, 0.23, 0.2} 'plastica
        End Select

        _4_1_I2 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_I2

    End Function
    ''' <summary>
    ''' The label repeats that of 4.1.I1 and 4.1.H1.
    ''' </summary>
    <System.ComponentModel.Description("Serramento installato all'interno, altezza nicchia 23 cm")> _
    Public Function _4_1_I3(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.I3

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                ' These rows are roughly half those of 4.1.I1: at u_y = 0.15 wood reads 0.13
                ' against 0.24.
                U_riga_1 = New Double() {0.13, 0.12, 0.11, 0.1, 0.09, 0.08} 'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                ' The metal row holds 0.11 at both u_y = 0.25 and 0.3, so it stays flat over that
                ' interval.
                U_riga_1 = New Double() {0.14, 0.12, 0.11, 0.11, 0.1, 0.09}  'metallo/legno
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.15, 0.14, 0.13, 0.12, 0.11, 0.1}    'plastica
        End Select

        _4_1_I3 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_I3

    End Function
    <System.ComponentModel.Description("Serramento installato all'interno, altezza nicchia 35 cm")> _
    Public Function _4_1_I4(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.I4

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                ' Each row falls by about 0.01 per step of u_y, from 0.12 down to 0.07 for wood.
                U_riga_1 = New Double() {0.12, 0.11, 0.1, 0.09, 0.08, 0.07} 'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.13, 0.12, 0.11, 0.1, 0.09, 0.08} 'metallo/legno
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.14, 0.13, 0.12, 0.11, 0.1, 0.09} 'plastica
        End Select

        _4_1_I4 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_I4

    End Function
    ''' <summary>
    ''' The label gives only the reveal height, with no frame position.
    ''' </summary>
    <System.ComponentModel.Description("Altezza nicchia 23 cm")> _
    Public Function _4_1_Z1(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.Z1

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.25, 0.23, 0.21, 0.19, 0.17, 0.15}  'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                ' The metal row ends at 0.18 for u_y = 0.4, while plastic ends at 0.17.
                U_riga_1 = New Double() {0.27, 0.25, 0.23, 0.21, 0.19, 0.18}  'metallo/legno
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.27, 0.25, 0.23, 0.21, 0.19, 0.17}  'plastica
        End Select

        _4_1_Z1 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_Z1

    End Function
    <System.ComponentModel.Description("Altezza nicchia 35 cm")> _
    Public Function _4_1_Z2(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.1.Z2

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.31, 0.28, 0.26, 0.23, 0.21, 0.19}  'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                ' Here the metal row lies above the plastic one, 0.34 against 0.33 at u_y = 0.15.
                U_riga_1 = New Double() {0.34, 0.31, 0.28, 0.26, 0.23, 0.21} 'metallo/legno
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.33, 0.3, 0.28, 0.25, 0.23, 0.21}   'plastica
        End Select

        _4_1_Z2 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_1_Z2

    End Function
    ''' <summary>
    ''' The 4.2 details use a four-value Uy, 0.15 to 0.3, and give a row for all three frame types,
    ''' plastic included, unlike 4.1.H1 to 4.1.H4.
    ''' </summary>
    <System.ComponentModel.Description("Cassonetto. Serramento a filo interno, altezza nicchia 25 cm")> _
    Public Function _4_2_A1(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.2.A1

        Uy = New Double() {0.15, 0.2, 0.25, 0.3}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.24, 0.22, 0.2, 0.18}  'legno
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.25, 0.23, 0.21, 0.19}  'metallo/legno
            Case E_SERRAMENTO.PLASTICA
                ' The plastic row lies 0.01 to 0.02 above the metal row at each point.
                U_riga_1 = New Double() {0.26, 0.24, 0.22, 0.21}
        End Select

        ' Four-point lookup for the chosen frame type.
        _4_2_A1 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_2_A1

    End Function
    <System.ComponentModel.Description("Cassonetto. Serramento a filo mediano, altezza nicchia 25 cm")> _
    Public Function _4_2_A2(u_y As Double, Tipo As E_SERRAMENTO) As Double
        ''4.2.A2

        Uy = New Double() {0.15, 0.2, 0.25, 0.3}
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                ' Wood differs from 4.2.A1 only at u_y = 0.2, 0.21 against 0.22.
                U_riga_1 = New Double() {0.24, 0.21, 0.2, 0.18} ' legno
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.25, 0.23, 0.21, 0.19}
            Case E_SERRAMENTO.PLASTICA
                ' Plastic ends at 0.2 for u_y = 0.3, where 4.2.A1 reads 0.21.
                U_riga_1 = New Double() {0.26, 0.24, 0.22, 0.2}
        End Select

        ' Same four-point lookup as in 4.2.A1.
        _4_2_A2 = CalcolaPSI(u_y, Uy, U_riga_1)

        Return _4_2_A2

    End Function

End Class
End Namespace
