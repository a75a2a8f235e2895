' Computes tabulated coefficients for window-frame situations in sections 5.2 and 5.3, plus one
' two-axis table in 6.1. Each _5_ function stores a grid of Uy columns and one row chosen by frame
' material in the class fields Uy and U_riga_1, then passes the caller's u_y and both arrays to
' CalcolaPSI and returns its result. Because those fields belong to the whole partial class, each
' call overwrites what the previous call left there. _5_Maggiorazioni maps a bridge type to a new
' list of MaggiorazionePonteTermicoSvizzero entries. As a side effect it rebuilds the text field
' pCondStd, so that field reflects only the latest call. _6_1_U_1 fills a grid with a second axis,
' Ux, for the CalcolaPSI overload that takes two inputs.
Imports System.Data.SqlServerCe
Imports System.ComponentModel
Imports TERMOLOG.Allegati.Normative
Imports TERMOLOG.Strumenti.PonteTermico
Imports DevComponents.Editors.DateTimeAdv

Namespace Elementi
    Partial Public Class PonteTermicoSvizzero

#Region "TABELLE"

#Region "5.2"
        ''' <summary>
        ''' Every _5_ table follows the same pattern. Uy lists the tabulated columns, and U_riga_1
        ''' gets the row for the chosen material, where the nth row value belongs to the nth Uy. For
        ''' example, a LEGNO frame here at u_y = 0.25 lines up with the third entry, 0.09. The
        ''' Description attribute text can be read at runtime through reflection or TypeDescriptor.
        ''' </summary>
        <DescriptionAttribute("Installato lato interno, davanzale pietra artificiale")>
        Public Function _5_2_I3(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            ' Uy is a class field, not a local, so this replaces the grid stored by any earlier
            ' table call; the same array is also handed to CalcolaPSI explicitly below.
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            ' Only LEGNO, LEGNO_METALLO and PLASTICA have a branch. For any other E_SERRAMENTO
            ' value none runs, and U_riga_1 keeps whatever array the last table call stored in it.
            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.11, 0.1, 0.09, 0.09, 0.08, 0.08}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.09, 0.08, 0.07, 0.07, 0.06, 0.06}
                ' No _5_ row in this file rises from left to right, so a higher Uy column never
                ' pairs with a larger value than a lower one; this row stays at 0.06 from Uy 0.25
                ' onward.
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.07, 0.07, 0.06, 0.06, 0.06, 0.06}
            End Select
            ' The row and Uy must keep the same length, six here, for the column-by-column pairing
            ' to hold when CalcolaPSI receives them.
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        ''' <summary>
        ''' Worked pairing: LEGNO_METALLO at u_y = 0.35 lines up with the fifth entry of its row,
        ''' 0.1. Every LEGNO entry here is above the matching one in _5_2_I3, for example 0.14
        ''' against 0.11 at Uy 0.15.
        ''' </summary>
        <DescriptionAttribute("Telaio nel muro in posizione interna, davanzale metallico")>
        Public Function _5_2_I4(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.14, 0.13, 0.12, 0.11, 0.11, 0.1}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.14, 0.13, 0.12, 0.11, 0.1, 0.09}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.1, 0.1, 0.09, 0.08, 0.08, 0.07}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        ''' <summary>
        ''' The PLASTICA row here reaches 0.05 in the last two columns, so Uy 0.35 and 0.40 carry
        ''' the same row value.
        ''' </summary>
        <DescriptionAttribute("Telaio nel muro in posizione interna, davanzale Filenit")>
        Public Function _5_2_I5(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.12, 0.11, 0.1, 0.1, 0.09, 0.08}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.13, 0.12, 0.11, 0.1, 0.09, 0.08}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.08, 0.07, 0.06, 0.06, 0.05, 0.05}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        <DescriptionAttribute("Telaio nel muro in posizione interna, davanzale pietra artificiale")>
        Public Function _5_2_I6(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.13, 0.12, 0.11, 0.11, 0.1, 0.09}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.14, 0.13, 0.12, 0.11, 0.1, 0.09}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.09, 0.08, 0.07, 0.06, 0.06, 0.05}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        ''' <summary>
        ''' In each of _5_2_I3 to _5_2_I8 the PLASTICA row lies below the LEGNO row in every column;
        ''' here it is 0.14 against 0.16 at Uy 0.15.
        ''' </summary>
        <DescriptionAttribute("Telaio nel muro in posizione mediana, davanzale metallico")>
        Public Function _5_2_I7(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.16, 0.15, 0.14, 0.13, 0.12, 0.12}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.16, 0.15, 0.14, 0.13, 0.12, 0.11}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.14, 0.13, 0.12, 0.11, 0.11, 0.1}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        ''' <summary>
        ''' The Description text is identical to that of _5_2_I7, and so is the LEGNO_METALLO row.
        ''' The LEGNO and PLASTICA rows differ, for example 0.1 against 0.14 for plastic at Uy 0.15,
        ''' so only the function name tells the two tables apart.
        ''' </summary>
        <DescriptionAttribute("Telaio nel muro in posizione mediana, davanzale metallico")>
        Public Function _5_2_I8(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.16, 0.15, 0.14, 0.14, 0.13, 0.12}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.16, 0.15, 0.14, 0.13, 0.12, 0.11}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.1, 0.09, 0.08, 0.07, 0.07, 0.06}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        ''' <summary>
        ''' Unlike _5_2_I3 to _5_2_I8, the PLASTICA row here never falls below the LEGNO row: at Uy
        ''' 0.20 it is 0.16 against 0.15.
        ''' </summary>
        <DescriptionAttribute("Telaio nel muro in posizione esterna")>
        Public Function _5_2_I9(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.16, 0.15, 0.15, 0.14, 0.13, 0.13}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.15, 0.14, 0.14, 0.13, 0.12, 0.12}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.16, 0.16, 0.15, 0.14, 0.13, 0.13}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        ''' <summary>
        ''' The LEGNO_METALLO and PLASTICA rows hold the same six numbers, so those two materials
        ''' hand CalcolaPSI identical arrays for any u_y.
        ''' </summary>
        <DescriptionAttribute("Davanzale metallico")>
        Public Function _5_2_Z1(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.09, 0.08, 0.08, 0.08, 0.07, 0.07}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.08, 0.07, 0.06, 0.06, 0.06, 0.05}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.08, 0.07, 0.06, 0.06, 0.06, 0.05}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        ''' <summary>
        ''' The LEGNO row starts with two equal entries, 0.1 at Uy 0.15 and 0.20, before falling by
        ''' 0.01 per column to 0.08 and then 0.07 at the last column.
        ''' </summary>
        <DescriptionAttribute("Davanzale Filenit")>
        Public Function _5_2_Z2(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.1, 0.1, 0.09, 0.08, 0.08, 0.07}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.09, 0.08, 0.07, 0.07, 0.06, 0.06}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.08, 0.08, 0.07, 0.06, 0.06, 0.05}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        ''' <summary>
        ''' The LEGNO_METALLO row drops from 0.09 to 0.07 between Uy 0.20 and 0.25, the largest
        ''' single step between neighbouring columns in this table.
        ''' </summary>
        <DescriptionAttribute("Davanzale pietra artificiale")>
        Public Function _5_2_Z3(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.12, 0.11, 0.1, 0.09, 0.08, 0.07}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.1, 0.09, 0.07, 0.06, 0.06, 0.06}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.09, 0.08, 0.07, 0.06, 0.06, 0.05}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function
#End Region

#Region "5.3"
        ''' <summary>
        ''' The 5.3 tables use the same six-column Uy grid as 5.2, except the H group below. In
        ''' these A tables the LEGNO_METALLO row is the highest of the three, for example 0.16
        ''' against 0.11 for LEGNO at Uy 0.15.
        ''' </summary>
        <DescriptionAttribute("Telaio nel muro in posizione interna")>
        Public Function _5_3_A1(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.11, 0.1, 0.09, 0.09, 0.08, 0.07}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.16, 0.15, 0.14, 0.13, 0.13, 0.12}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.12, 0.11, 0.11, 0.1, 0.09, 0.09}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        <DescriptionAttribute("Telaio nel muro in posizione mediana")>
        Public Function _5_3_A2(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.09, 0.08, 0.07, 0.07, 0.06, 0.06}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.14, 0.13, 0.12, 0.11, 0.11, 0.1}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.1, 0.09, 0.09, 0.08, 0.07, 0.07}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        ''' <summary>
        ''' Worked pairing: a PLASTICA frame at u_y = 0.35 lines up with the fifth entry, 0.07, the
        ''' same value found at Uy 0.30 and 0.25.
        ''' </summary>
        <DescriptionAttribute("Telaio nel muro in posizione esterna")>
        Public Function _5_3_A3(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.08, 0.07, 0.06, 0.06, 0.05, 0.05}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.12, 0.11, 0.1, 0.1, 0.09, 0.09}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.09, 0.08, 0.07, 0.07, 0.07, 0.06}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        ''' <summary>
        ''' The H tables stop at Uy 0.30, so both grid and rows have four entries. PLASTICA returns
        ''' 0 directly, without calling CalcolaPSI and without assigning U_riga_1, although Uy has
        ''' already been overwritten by then.
        ''' </summary>
        <DescriptionAttribute("Installato lato interno")>
        Public Function _5_3_H1(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            ' Four columns, 0.15 to 0.30; each row assigned below must have exactly four values to
            ' stay aligned with them.
            Uy = {0.15, 0.2, 0.25, 0.3}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.14, 0.12, 0.12, 0.11}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.18, 0.17, 0.16, 0.16}
                ' This early Return skips CalcolaPSI entirely, so for plastic frames every H table
                ' yields exactly 0, whatever u_y is.
                Case E_SERRAMENTO.PLASTICA : Return 0
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        <DescriptionAttribute("Telaio nel muro in posizione interna")>
        Public Function _5_3_H2(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.1, 0.1, 0.1, 0.09}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.13, 0.13, 0.12, 0.12}
                Case E_SERRAMENTO.PLASTICA : Return 0
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        <DescriptionAttribute("Telaio nel muro in posizione mediana")>
        Public Function _5_3_H3(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.1, 0.09, 0.09, 0.09}
                ' The LEGNO_METALLO row is 0.12 in all four columns, so for this material the row
                ' supplies the same value whichever column u_y falls in.
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.12, 0.12, 0.12, 0.12}
                Case E_SERRAMENTO.PLASTICA : Return 0
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        <DescriptionAttribute("Telaio nel muro in posizione esterna")>
        Public Function _5_3_H4(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.14, 0.13, 0.12, 0.11}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.14, 0.13, 0.13, 0.12}
                Case E_SERRAMENTO.PLASTICA : Return 0
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        ''' <summary>
        ''' In this table the PLASTICA row is the highest of the three, 0.13 against 0.11 for both
        ''' LEGNO and LEGNO_METALLO at Uy 0.15.
        ''' </summary>
        <DescriptionAttribute("Installato lato interno")>
        Public Function _5_3_I1(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.11, 0.1, 0.09, 0.09, 0.08, 0.08}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.11, 0.11, 0.1, 0.09, 0.09, 0.09}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.13, 0.12, 0.11, 0.11, 0.1, 0.1}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        <DescriptionAttribute("Telaio nel muro in posizione interna")>
        Public Function _5_3_I2(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.14, 0.13, 0.12, 0.12, 0.11, 0.1}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.15, 0.14, 0.13, 0.12, 0.12, 0.11}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.16, 0.15, 0.14, 0.14, 0.13, 0.12}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        ''' <summary>
        ''' The PLASTICA entry 0.2 at Uy 0.15 is the largest value in any _5_ table in this file.
        ''' </summary>
        <DescriptionAttribute("Telaio nel muro in posizione mediana")>
        Public Function _5_3_I3(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.18, 0.17, 0.16, 0.15, 0.14, 0.14}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.18, 0.17, 0.16, 0.15, 0.14, 0.13}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.2, 0.19, 0.18, 0.17, 0.16, 0.16}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        ''' <summary>
        ''' The Description matches that of _5_3_I3. The rows differ, for example 0.19 against 0.18
        ''' for LEGNO at Uy 0.15, so callers must pick by name.
        ''' </summary>
        <DescriptionAttribute("Telaio nel muro in posizione mediana")>
        Public Function _5_3_I4(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.19, 0.18, 0.17, 0.17, 0.16, 0.15}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.18, 0.17, 0.16, 0.15, 0.15, 0.14}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.19, 0.18, 0.18, 0.17, 0.16, 0.16}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function

        ''' <summary>
        ''' Worked pairing: LEGNO_METALLO at u_y = 0.20 lines up with the second entry, 0.12, which
        ''' the third column repeats.
        ''' </summary>
        <DescriptionAttribute("Mattone dietro apertura")>
        Public Function _5_3_Z1(ByVal u_y As Double, Tipo As E_SERRAMENTO) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}

            Select Case Tipo
                Case E_SERRAMENTO.LEGNO : U_riga_1 = {0.12, 0.11, 0.1, 0.1, 0.09, 0.09}
                Case E_SERRAMENTO.LEGNO_METALLO : U_riga_1 = {0.14, 0.12, 0.12, 0.11, 0.1, 0.1}
                Case E_SERRAMENTO.PLASTICA : U_riga_1 = {0.14, 0.13, 0.12, 0.12, 0.11, 0.11}
            End Select
            Return CalcolaPSI(u_y, Uy, U_riga_1)
        End Function
#End Region

#End Region

#Region "MAGGIORAZIONI"
        ''' <summary>
        ''' Returns a newly built list of MaggiorazionePonteTermicoSvizzero for the given bridge
        ''' type and, along the way, rewrites pCondStd with one line per listed condition. Each
        ''' entry takes two strings and a numeric value. The list and the text are both empty for
        ''' every case that only holds a comment, and for any enum value not named in the Select.
        ''' </summary>
        Public Function _5_Maggiorazioni(ponte As E_TIPO_PONTE_SUISSE) As Generic.List(Of MaggiorazionePonteTermicoSvizzero)
            ' With On Error Resume Next, a runtime error inside the body moves on to the next
            ' statement. If a constructor throws, that entry's Add is skipped and the partly
            ' filled list is still returned.
            On Error Resume Next
            Dim lista As New Generic.List(Of MaggiorazionePonteTermicoSvizzero)
            ' pCondStd is cleared on every call, so after the call it holds only the lines for
            ' this ponte; read it after calling, since a later call replaces it.
            pCondStd = ""

            ' A Select Case runs at most one branch, so the lines and entries of different bridge
            ' types never mix within one call.
            Select Case ponte

                Case E_TIPO_PONTE_SUISSE._5_1_A1
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    ' In VB the / operator divides as floating point, so 2 / 100 is 0.02 as a
                    ' Double rather than an integer 0.
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 2 / 100))

                Case E_TIPO_PONTE_SUISSE._5_1_A2
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_1_A3
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_1_H1
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_1_H2
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_1_H3
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_1_H4
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_1_I1
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_1_I2
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_1_I3
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 2 / 100))

                Case E_TIPO_PONTE_SUISSE._5_1_I4
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 3 / 100))

                Case E_TIPO_PONTE_SUISSE._5_1_Z1
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_A1
                    ' After this branch pCondStd holds two lines, each ending with vbCrLf. The
                    ' list holds two entries in insertion order, the first with the negative value
                    ' -2 / 100, that is -0.02.
                    pCondStd &= "tipo di facciata: facciato isolamento esterno compattato" & vbCrLf
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("facciata ventilata", "ventilata", -2 / 100))
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 3 / 100))

                Case E_TIPO_PONTE_SUISSE._5_2_A2
                    pCondStd &= "tipo di facciata: facciato isolamento esterno compattato" & vbCrLf
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("facciata ventilata", "ventilata", -2 / 100))
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 5 / 100))

                Case E_TIPO_PONTE_SUISSE._5_2_A3
                    pCondStd &= "tipo di facciata: facciato isolamento esterno compattato" & vbCrLf
                    ' This is the only case that adds four entries. Two of them share the first
                    ' argument "muro facciata" and differ only in the second argument and value
                    ' (0.03 and 0.06).
                    pCondStd &= "muro facciata: mattoni sp. 17,5 cm" & vbCrLf
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("facciata ventilata", "ventilata", -2 / 100))
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "mattoni sp. 20 cm", 3 / 100))
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato sp. 20 cm", 6 / 100))
                    ' The value 0.2 is written as a decimal rather than a fraction; it is ten
                    ' times the 2 / 100 entries elsewhere, so take care with the scale when
                    ' editing.
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("davanzale", "non isolato", 0.2))

                Case E_TIPO_PONTE_SUISSE._5_2_A4
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato sp. 20 cm", 3 / 100))

                Case E_TIPO_PONTE_SUISSE._5_2_A5
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato sp. 20 cm", 2 / 100))

                Case E_TIPO_PONTE_SUISSE._5_2_A6
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    ' pCondStd gets two lines here. The davanzale entry uses 0.06, the same number
                    ' that 6 / 100 produces in _5_2_A3.
                    pCondStd &= "davanzale: isolato" & vbCrLf
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato sp. 20 cm", 2 / 100))
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("davanzale", "non isolato", 0.06))

                Case E_TIPO_PONTE_SUISSE._5_2_A7
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_A8
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_H1
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_H2
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_H3
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_H4
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_I1
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_I2
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_I3
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_I4
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_I5
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_I6
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_I7
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_I8
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_I9
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_Z1
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_Z2
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_2_Z3
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_3_A1
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 2 / 100))

                Case E_TIPO_PONTE_SUISSE._5_3_A2
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_3_A3
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_3_H1
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_3_H2
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_3_H3
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_3_H4
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_3_I1
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_3_I2
                    'nessuna condizione

                Case E_TIPO_PONTE_SUISSE._5_3_I3
                    pCondStd &= "muro facciata: mattoni" & vbCrLf
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 2 / 100))

                Case E_TIPO_PONTE_SUISSE._5_3_I4
                    ' As in _5_2_A3, two entries share "muro facciata" as the first argument, so
                    ' the list can hold duplicates of that argument; here their values are 0.08
                    ' and 0.02.
                    pCondStd &= "muro facciata: mattoni sp 17,5 cm" & vbCrLf
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "cemento armato", 8 / 100))
                    lista.Add(New MaggiorazionePonteTermicoSvizzero("muro facciata", "mattoni sp 20 cm", 2 / 100))

                Case E_TIPO_PONTE_SUISSE._5_3_Z1
                    'nessuna condizione

            End Select

            ' lista is created anew on each call, so the caller receives its own list; changing it
            ' does not affect later calls.
            Return lista
        End Function
#End Region

#Region "6.0"

        ''' <summary>
        ''' Two-axis table: Uy gives four columns, Ux the three values 10, 12 and 15, and u and s
        ''' are passed ahead of the grids to the CalcolaPSI overload that takes two inputs. U_riga_2
        ''' to U_riga_4 are not assigned here, so they go out holding whatever earlier code stored
        ''' in them.
        ''' </summary>
        Public Function _6_1_U_1(ByVal u As Double, ByVal s As Double) As Double
            Uy = {0.15, 0.2, 0.25, 0.3}
            Ux = {10, 12, 15}
            ' The three entries match Ux in count, not the four Uy values: 0.2 goes with 10, 0.24
            ' with 12 and 0.29 with 15, rising as Ux rises.
            U_riga_1 = {0.2, 0.24, 0.29}

            Return CalcolaPSI(u, s, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4)
        End Function

#End Region

    End Class
End Namespace
