' Supplies fixed lookup data for thermal bridge details coded 4.1, 4.2, 5.1 and 5.2, plus a list
' of surcharges with their standard conditions. Each table method writes a grid of wall
' transmittance values into Uy and the row for the chosen frame material into U_riga_1. It then
' passes the caller's u_y and both arrays to CalcolaPSI and returns the result unchanged.
' _4_Maggiorazioni instead builds a fresh list of surcharge entries and rebuilds pCondStd as a
' side result. Uy, U_riga_1 and pCondStd are shared fields of the partial class, so a caller that
' reads them must do so before the next table or surcharge call replaces them.
Imports TERMOLOG.Archivi
Imports System.ComponentModel

Namespace Global.TERMOLOG.Archivi.Elementi
Partial Public Class PonteTermicoSvizzero

    ''' <summary>
    ''' Grid of wall heat transmittance values for the detail evaluated last. Every table method
    ''' overwrites it before the lookup, so its content is only meaningful right after a call and
    ''' belongs to whichever method ran last.
    ''' </summary>
    ''' <summary>
    ''' Loss values for the chosen frame material, paired by position with Uy, so its length must
    ''' match Uy. When the material has no row in a detail, the field is left as the previous call
    ''' set it.
    ''' </summary>
    ''' <summary>
    ''' Text of the standard conditions for the surcharges of the detail last passed to
    ''' _4_Maggiorazioni. There is one line per condition, each ended by vbNewLine.
    ''' </summary>

#Region "5.1 - davanzale in legno"

    ''' <summary>
    ''' Returns a new list on each call, so a caller can keep or change it without affecting later
    ''' calls. Each entry carries a group label, a variant text and a surcharge value. For example,
    ''' detail 4.1 A1 with a brick facade and 2 cm of over-window insulation yields ("muro
    ''' facciata", "mattoni (isolamento soprafinestra 2 cm)", 0.07). After the call, pCondStd holds
    ''' the condition text for the same detail.
    ''' </summary>
    Public Function _4_Maggiorazioni(ByVal ponte As E_TIPO_PONTE_SUISSE) As List(Of MaggiorazionePonteTermicoSvizzero)
        ' With On Error Resume Next, a statement that raises an error is skipped and execution
        ' continues. The method therefore still reaches Return with whatever entries were added
        ' before that point.
        On Error Resume Next
        Dim lst As New List(Of MaggiorazionePonteTermicoSvizzero)
        ' Reset before the Select so the text reflects only this call. Every case appends with &=,
        ' so without this line the condition lines from earlier calls would pile up.
        pCondStd = ""

        Select Case ponte
            ' The A1 and A2 cases hold the same five entries and the same condition line, so an
            ' edit to one must be repeated in the other to keep them equal. Concrete variants
            ' carry higher surcharges than brick at the same thickness, for example 0.14 against
            ' 0.07 at 2 cm.
            Case E_TIPO_PONTE_SUISSE._4_1_A1
                pCondStd &= "spessore isolamento soprafinestra: 6 cm" & vbNewLine
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "mattoni (isolamento soprafinestra 2 cm)", 0.07))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "mattoni (isolamento soprafinestra 4 cm)", 0.02))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato (isolamento soprafinestra 2 cm)", 0.14))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato (isolamento soprafinestra 4 cm)", 0.06))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato (isolamento soprafinestra 6 cm)", 0.02))

            Case E_TIPO_PONTE_SUISSE._4_1_A2
                pCondStd &= "spessore isolamento soprafinestra: 6 cm" & vbNewLine
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "mattoni (isolamento soprafinestra 2 cm)", 0.07))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "mattoni (isolamento soprafinestra 4 cm)", 0.02))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato (isolamento soprafinestra 2 cm)", 0.14))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato (isolamento soprafinestra 4 cm)", 0.06))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato (isolamento soprafinestra 6 cm)", 0.02))

            ' Same labels as A1 and A2 but with lower values, for example 0.04 instead of 0.07 for
            ' brick at 2 cm. The A4 case repeats these numbers exactly.
            Case E_TIPO_PONTE_SUISSE._4_1_A3
                pCondStd &= "spessore isolamento soprafinestra: 6 cm" & vbNewLine
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "mattoni (isolamento soprafinestra 2 cm)", 0.04))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "mattoni (isolamento soprafinestra 4 cm)", 0.02))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato (isolamento soprafinestra 2 cm)", 0.08))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato (isolamento soprafinestra 4 cm)", 0.04))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato (isolamento soprafinestra 6 cm)", 0.02))

            Case E_TIPO_PONTE_SUISSE._4_1_A4
                pCondStd &= "spessore isolamento soprafinestra: 6 cm" & vbNewLine
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "mattoni (isolamento soprafinestra 2 cm)", 0.04))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "mattoni (isolamento soprafinestra 4 cm)", 0.02))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato (isolamento soprafinestra 2 cm)", 0.08))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato (isolamento soprafinestra 4 cm)", 0.04))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato (isolamento soprafinestra 6 cm)", 0.02))

            ' Here the group label is the insulation thickness itself rather than the facade
            ' material. There are two entries: 0.02 for 2 cm and 0.01 for 4 cm. The A6 case is
            ' identical.
            Case E_TIPO_PONTE_SUISSE._4_1_A5
                pCondStd &= "spessore isolamento soprafinestra: 6 cm" & vbNewLine
                lst.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento soprafinestra", "2 cm", 0.02))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento soprafinestra", "4 cm", 0.01))

            Case E_TIPO_PONTE_SUISSE._4_1_A6
                pCondStd &= "spessore isolamento soprafinestra: 6 cm" & vbNewLine
                lst.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento soprafinestra", "2 cm", 0.02))
                lst.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento soprafinestra", "4 cm", 0.01))

            Case E_TIPO_PONTE_SUISSE._4_1_H1

            Case E_TIPO_PONTE_SUISSE._4_1_H2

            Case E_TIPO_PONTE_SUISSE._4_1_H3

            Case E_TIPO_PONTE_SUISSE._4_1_H4

            Case E_TIPO_PONTE_SUISSE._4_1_I1

            Case E_TIPO_PONTE_SUISSE._4_1_I2

            Case E_TIPO_PONTE_SUISSE._4_1_I3

            Case E_TIPO_PONTE_SUISSE._4_1_I4

            Case E_TIPO_PONTE_SUISSE._4_1_Z1

            Case E_TIPO_PONTE_SUISSE._4_1_Z2

            Case E_TIPO_PONTE_SUISSE._4_2_A1

            Case E_TIPO_PONTE_SUISSE._4_2_A2



        End Select


        ' Every path ends here, so the caller always receives a list object, possibly empty, never
        ' Nothing.
        Return lst

    End Function

    ''' <summary>
    ''' Every table method follows the same three steps: load the grid, pick the row by Tipo, call
    ''' CalcolaPSI. The Description text is attribute metadata and plays no part in the returned
    ''' value. In this detail, a wood frame with u_y 0.25 meets grid position 2 (0.25), whose paired
    ''' row value is 0.09.
    ''' </summary>
    <Description("Telaio nel muro in posizione interna")>
    Public Function _5_1_A1(u_y As Double, Tipo As E_SERRAMENTO) As Double

        ' Six points from 0.15 to 0.4 in steps of 0.05. Every row chosen below also has six
        ' entries, one per grid point.
        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        ' In each row, the value falls or stays level as the grid value rises. The wood row, for
        ' example, goes from 0.11 at 0.15 down to 0.07 at 0.4.
        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.11, 0.1, 0.09, 0.08, 0.08, 0.07}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.15, 0.14, 0.14, 0.13, 0.12, 0.11}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.12, 0.11, 0.1, 0.1, 0.09, 0.08}
        End Select

        ' The caller's u_y is passed on unchanged. How values between or outside the grid points
        ' are handled is decided inside CalcolaPSI, not here.
        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    ''' <summary>
    ''' Compared with A1, each frame type has lower row values at the same grid points, for example
    ''' wood at 0.15 drops from 0.11 to 0.09.
    ''' </summary>
    <Description("Telaio nel muro in posizione mediana")>
    Public Function _5_1_A2(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.09, 0.08, 0.08, 0.07, 0.06, 0.06}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.14, 0.13, 0.12, 0.11, 0.1, 0.1}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.1, 0.09, 0.08, 0.08, 0.07, 0.07}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    ''' <summary>
    ''' Lower again than A2 for wood: 0.08 at 0.15, falling to 0.05 at 0.4.
    ''' </summary>
    <Description("Telaio nel muro in posizione esterna")>
    Public Function _5_1_A3(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.08, 0.07, 0.07, 0.06, 0.06, 0.05}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.12, 0.11, 0.11, 0.1, 0.09, 0.09}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.09, 0.08, 0.08, 0.07, 0.07, 0.06}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function

    ''' <summary>
    ''' The H details use a shorter four-point grid (0.15 to 0.3) and have no row for plastic
    ''' frames.
    ''' </summary>
    <Description("")>
    Public Function _5_1_H1(u_y As Double, Tipo As E_SERRAMENTO) As Double

        ' Four points, so the LEGNO and LEGNO_METALLO rows below also have four entries each, one
        ' per grid point.
        Uy = New Double() {0.15, 0.2, 0.25, 0.3}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.12, 0.11, 0.1, 0.1}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.16, 0.15, 0.14, 0.13}
            Case E_SERRAMENTO.PLASTICA
                ' For PLASTICA, the result is a fixed 0 rather than a table value, and CalcolaPSI
                ' is not called. Uy has already been replaced by the four-point grid before this
                ' return.
                Return 0
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    <Description("Telaio nel muro in posizione interna")>
    Public Function _5_1_H2(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                ' The wood row is 0.1 at every grid point, so wood contributes the same row value
                ' whatever grid point u_y falls on.
                U_riga_1 = New Double() {0.1, 0.1, 0.1, 0.1}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.13, 0.12, 0.12, 0.12}
            Case E_SERRAMENTO.PLASTICA
                Return 0
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    <Description("Telaio nel muro in posizione mediana")>
    Public Function _5_1_H3(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.1, 0.1, 0.09, 0.09}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.12, 0.11, 0.11, 0.11}
            Case E_SERRAMENTO.PLASTICA
                Return 0
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    ''' <summary>
    ''' The wood-metal row here (0.13, 0.12, 0.12, 0.12) is identical to the one in _5_1_H2.
    ''' </summary>
    <Description("Telaio nel muro in posizione esterna")>
    Public Function _5_1_H4(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.13, 0.12, 0.11, 0.11}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.13, 0.12, 0.12, 0.12}
            Case E_SERRAMENTO.PLASTICA
                Return 0
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function

    <Description("")>
    Public Function _5_1_I1(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.12, 0.11, 0.1, 0.09, 0.08, 0.08}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.12, 0.11, 0.1, 0.1, 0.09, 0.09}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.13, 0.12, 0.11, 0.11, 0.1, 0.09}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    ''' <summary>
    ''' Every row here is higher than the matching row in I1 at the same grid point, for example
    ''' wood at 0.15 is 0.13 against 0.12.
    ''' </summary>
    <Description("")>
    Public Function _5_1_I2(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.13, 0.12, 0.11, 0.11, 0.1, 0.09}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.14, 0.13, 0.12, 0.11, 0.11, 0.1}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.15, 0.14, 0.13, 0.12, 0.11, 0.11}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    ''' <summary>
    ''' The wood and wood-metal rows are identical here (0.16 down to 0.11). Only plastic differs,
    ''' starting at 0.17.
    ''' </summary>
    <Description("")>
    Public Function _5_1_I3(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.16, 0.15, 0.14, 0.13, 0.12, 0.11}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.16, 0.15, 0.14, 0.13, 0.12, 0.11}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.17, 0.16, 0.15, 0.14, 0.14, 0.13}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    <Description("")>
    Public Function _5_1_I4(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.08, 0.07, 0.06, 0.06, 0.05, 0.05}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.07, 0.06, 0.06, 0.05, 0.05, 0.04}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.08, 0.07, 0.06, 0.06, 0.05, 0.05}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function

    ''' <summary>
    ''' The wood row and the plastic row repeat those of _5_1_I2 exactly, while the wood-metal row
    ''' differs in its last two points.
    ''' </summary>
    <Description("")>
    Public Function _5_1_Z1(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.13, 0.12, 0.11, 0.11, 0.1, 0.09}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.15, 0.14, 0.13, 0.12, 0.11, 0.1}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.15, 0.14, 0.13, 0.12, 0.11, 0.11}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function

#End Region

#Region "5.2 - davanzale metallico"

    ''' <summary>
    ''' In this table, the wood-metal row lies below the wood row at each grid point, for example
    ''' 0.12 against 0.15 at 0.15, and 0.08 against 0.11 at 0.4.
    ''' </summary>
    <Description("Telaio nel muro in posizione interna, davanzale metallico")>
    Public Function _5_2_A1(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.15, 0.14, 0.13, 0.12, 0.12, 0.11}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.12, 0.11, 0.1, 0.09, 0.09, 0.08}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.17, 0.15, 0.15, 0.14, 0.13, 0.12}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    ''' <summary>
    ''' The wood row spans only 0.19 to 0.17 across the whole grid, a narrower range than in A1.
    ''' </summary>
    <Description("Telaio nel muro in posizione interna, davanzale Filenit")>
    Public Function _5_2_A2(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.19, 0.19, 0.18, 0.18, 0.18, 0.17}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.18, 0.17, 0.17, 0.15, 0.15, 0.15}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.17, 0.17, 0.16, 0.16, 0.16, 0.15}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    ''' <summary>
    ''' This table holds the highest wood value in the 5.2 A group, 0.22 at the grid's first point.
    ''' </summary>
    <Description("Telaio nel muro in posizione interna, davanzale pietra artificiale")>
    Public Function _5_2_A3(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.22, 0.21, 0.2, 0.19, 0.18, 0.17}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.18, 0.17, 0.16, 0.15, 0.14, 0.13}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.2, 0.19, 0.18, 0.17, 0.16, 0.15}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    ''' <summary>
    ''' The mid-wall counterpart of A1, with every frame type lower, for example wood at 0.15 is
    ''' 0.12 against 0.15.
    ''' </summary>
    <Description("Telaio nel muro in posizione mediana, davanzale metallico")>
    Public Function _5_2_A4(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.12, 0.11, 0.11, 0.1, 0.09, 0.09}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.1, 0.09, 0.08, 0.08, 0.07, 0.06}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.13, 0.12, 0.11, 0.1, 0.1, 0.09}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    <Description("Telaio nel muro in posizione mediana, davanzale Filenit")>
    Public Function _5_2_A5(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.14, 0.13, 0.12, 0.12, 0.11, 0.11}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.11, 0.1, 0.1, 0.09, 0.08, 0.08}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.13, 0.13, 0.12, 0.11, 0.11, 0.1}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    <Description("Telaio nel muro in posizione mediana, davanzale pietra artificiale")>
    Public Function _5_2_A6(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.17, 0.16, 0.15, 0.14, 0.13, 0.12}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.13, 0.12, 0.11, 0.11, 0.1, 0.09}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.16, 0.15, 0.14, 0.13, 0.12, 0.12}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    ''' <summary>
    ''' The outer-wall position gives the lowest rows of the 5.2 A group, starting at 0.1 for wood.
    ''' </summary>
    <Description("Telaio nel muro in posizione esterna, davanzale metallico")>
    Public Function _5_2_A7(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.1, 0.09, 0.09, 0.08, 0.08, 0.07}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.08, 0.08, 0.07, 0.06, 0.06, 0.05}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.09, 0.08, 0.07, 0.07, 0.06, 0.06}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    ''' <summary>
    ''' Compared with A7, same frame position, each row here starts higher: wood 0.19, wood-metal
    ''' 0.14, plastic 0.2.
    ''' </summary>
    <Description("Telaio nel muro in posizione esterna, davanzale pietra artificiale")>
    Public Function _5_2_A8(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.19, 0.18, 0.17, 0.16, 0.15, 0.14}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.14, 0.13, 0.12, 0.11, 0.1, 0.1}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.2, 0.19, 0.18, 0.17, 0.16, 0.15}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function

    ''' <summary>
    ''' Like the 5.1 H details, this uses the four-point grid and returns a fixed 0 for PLASTICA
    ''' without calling CalcolaPSI.
    ''' </summary>
    <Description("Installato lato interno")>
    Public Function _5_2_H1(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.16, 0.16, 0.15, 0.14}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.13, 0.12, 0.11, 0.11}
            Case E_SERRAMENTO.PLASTICA
                ' Uy already holds the four-point grid when this return is taken.
                Return 0
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    <Description("Telaio nel muro in posizione interna")>
    Public Function _5_2_H2(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.12, 0.12, 0.11, 0.11}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.1, 0.1, 0.09, 0.09}
            Case E_SERRAMENTO.PLASTICA
                Return 0
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    ''' <summary>
    ''' Both rows are flat: every grid point pairs with 0.11 for wood and 0.1 for wood-metal.
    ''' </summary>
    <Description("Telaio nel muro in posizione mediana")>
    Public Function _5_2_H3(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.11, 0.11, 0.11, 0.11}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.1, 0.1, 0.1, 0.1}
            Case E_SERRAMENTO.PLASTICA
                Return 0
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    <Description("Telaio nel muro in posizione esterna")>
    Public Function _5_2_H4(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.13, 0.12, 0.12, 0.11}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.11, 0.1, 0.09, 0.09}
            Case E_SERRAMENTO.PLASTICA
                Return 0
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function

    <Description("Installato lato interno, davanzale metallico")>
    Public Function _5_2_I1(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.11, 0.1, 0.1, 0.09, 0.09, 0.09}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.11, 0.1, 0.09, 0.08, 0.08, 0.08}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.08, 0.07, 0.06, 0.06, 0.06, 0.06}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
    ''' <summary>
    ''' Every row here is at or below the matching row in _5_2_I1 at each grid point. For example,
    ''' plastic at 0.15 is 0.07 against 0.08.
    ''' </summary>
    <Description("Installato lato interno, davanzale Filenit")>
    Public Function _5_2_I2(u_y As Double, Tipo As E_SERRAMENTO) As Double

        Uy = New Double() {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

        Select Case Tipo
            Case E_SERRAMENTO.LEGNO
                U_riga_1 = New Double() {0.1, 0.09, 0.08, 0.08, 0.07, 0.07}
            Case E_SERRAMENTO.LEGNO_METALLO
                U_riga_1 = New Double() {0.09, 0.08, 0.08, 0.07, 0.06, 0.06}
            Case E_SERRAMENTO.PLASTICA
                U_riga_1 = New Double() {0.07, 0.06, 0.06, 0.05, 0.05, 0.05}
        End Select

        Return CalcolaPSI(u_y, Uy, U_riga_1)
    End Function
#End Region

End Class
End Namespace
