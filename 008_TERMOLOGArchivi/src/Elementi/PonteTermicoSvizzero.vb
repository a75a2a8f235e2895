' Computes linear thermal transmittance (psi) for a catalogue of thermal bridge cases by
' interpolating fixed tables against the transmittance of the adjoining elements, and lists the
' corrections and standard conditions for some cases. Each case function first loads its grid and
' value rows into the shared public arrays Uy, Ux and U_riga_n, then hands them to a CalcolaPSI
' overload. The 1.1 cases use a single input and one row. The 1.2 cases pass two inputs, two grids
' and four or six rows. _1_1_Maggiorazioni returns correction entries for a 1.1 case and, as a
' side effect, rewrites CondizioniStandard. Every lookup overwrites the same array fields, so they
' hold only the last table loaded, and one instance cannot serve overlapping calls.
Imports LOGICAL.ArchivioBase

Namespace Elementi
    Partial Public Class PonteTermicoSvizzero
        ''' <summary>
        ''' Grid axes of the most recently loaded table. The 1.1 functions set only Uy and leave Ux
        ''' as it was, and H1/H2 load four-point grids instead of six.
        ''' </summary>
        Public Uy() As Double, Ux() As Double
        ''' <summary>
        ''' Value rows of the last table. A 1.1 call replaces only U_riga_1, and H1/H2 replace rows
        ''' 1 to 4, so any row not rewritten keeps the numbers from an earlier call.
        ''' </summary>
        Public U_riga_1() As Double, U_riga_2() As Double, U_riga_3() As Double, U_riga_4() As Double, U_riga_5() As Double, U_riga_6() As Double
        Private pU1 As Double
        ''' <summary>
        ''' U1 and U2 are plain stored values; none of the lookup functions here read them, since
        ''' their inputs arrive as parameters.
        ''' </summary>
        Public Property U1() As Double
            Get
                Return pU1
            End Get
            Set(ByVal value As Double)
                pU1 = value
            End Set
        End Property
        Private pU2 As Double
        Public Property U2() As Double
            Get
                Return pU2
            End Get
            Set(ByVal value As Double)
                pU2 = value
            End Set
        End Property
        Private pCategoria As E_CATEGORIA_SUISSE
        Public Property Categoria() As E_CATEGORIA_SUISSE
            Get
                Return pCategoria
            End Get
            Set(ByVal value As E_CATEGORIA_SUISSE)
                pCategoria = value
            End Set
        End Property
        Private pTipoPonte As E_TIPO_PONTE_SUISSE
        ''' <summary>
        ''' Stored only; _1_1_Maggiorazioni takes the bridge type as a parameter and does not
        ''' consult this property.
        ''' </summary>
        Public Property TipoPonte() As E_TIPO_PONTE_SUISSE
            Get
                Return pTipoPonte
            End Get
            Set(ByVal value As E_TIPO_PONTE_SUISSE)
                pTipoPonte = value
            End Set
        End Property
        ''' <summary>
        ''' Backing field shared with _1_1_Maggiorazioni, which clears and rebuilds it, so any text
        ''' set through CondizioniStandard is lost on the next call to that method.
        ''' </summary>
        Private pCondStd As String
        Public Property CondizioniStandard() As String
            Get
                Return pCondStd
            End Get
            Set(ByVal value As String)
                pCondStd = value
            End Set
        End Property
        Private pMaterialeSerramento As E_SERRAMENTO
        Public Property MaterialeSerramento() As E_SERRAMENTO
            Get
                Return pMaterialeSerramento
            End Get
            Set(ByVal value As E_SERRAMENTO)
                pMaterialeSerramento = value
            End Set
        End Property
        Private pIdStruttura1 As Integer
        ''' <summary>
        ''' IdStruttura1 and IdStruttura2 are plain integers that no calculation in this class
        ''' reads.
        ''' </summary>
        Public Property IdStruttura1() As Integer
            Get
                Return pIdStruttura1
            End Get
            Set(ByVal value As Integer)
                pIdStruttura1 = value
            End Set
        End Property
        Private pIdStruttura2 As Integer
        Public Property IdStruttura2() As Integer
            Get
                Return pIdStruttura2
            End Get
            Set(ByVal value As Integer)
                pIdStruttura2 = value
            End Set
        End Property
        Private pMaggiorazioni As String
        ''' <summary>
        ''' Independent of the list returned by _1_1_Maggiorazioni, which never writes this string.
        ''' </summary>
        Public Property Maggiorazioni() As String
            Get
                Return pMaggiorazioni
            End Get
            Set(ByVal value As String)
                pMaggiorazioni = value
            End Set
        End Property
        ''' <summary>
        ''' The flag picks one of two value rows before a one-axis interpolation on the 0.15 to 0.4
        ''' grid. For example, u = 0.3 with the flag False lands exactly on a grid point and returns
        ''' 1.01.
        ''' </summary>
        Public Function _1_1_A1(u As Double, murodimmattoni As Boolean) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            ' In A1, I1 and Z1 the True row is lower than the False row at every grid point, so
            ' the flag always lowers the result for the same u.
            If murodimmattoni Then
                U_riga_1 = {0.69, 0.75, 0.78, 0.8, 0.81, 0.81}
            Else
                U_riga_1 = {0.84, 0.92, 0.97, 1.01, 1.04, 1.05}
            End If
            Return CalcolaPSI(u, Uy, U_riga_1)
        End Function
        ''' <summary>
        ''' For u = 0.22 the segment 0.2 to 0.25 is used: 0.25 + (0.24 - 0.25) * (0.02 / 0.05) =
        ''' 0.246.
        ''' </summary>
        Public Function _1_1_A2(u As Double) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.26, 0.25, 0.24, 0.23, 0.23, 0.22}
            Return CalcolaPSI(u, Uy, U_riga_1)
        End Function
        ''' <summary>
        ''' The values fall as u rises. Above 0.4 the last segment keeps falling at -0.2 per unit,
        ''' e.g. u = 0.5 gives 0.07 - 0.01 * 3 = 0.04, and the result crosses zero at u = 0.7.
        ''' </summary>
        Public Function _1_1_A3(u As Double) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.13, 0.12, 0.1, 0.09, 0.07, 0.06}
            Return CalcolaPSI(u, Uy, U_riga_1)
        End Function
        ''' <summary>
        ''' Same pattern as _1_1_A1, with its own pair of rows chosen by the flag.
        ''' </summary>
        Public Function _1_1_I1(u As Double, murodimmattoni As Boolean) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            If murodimmattoni Then
                U_riga_1 = {0.62, 0.68, 0.7, 0.72, 0.73, 0.73}
            Else
                U_riga_1 = {0.7, 0.78, 0.82, 0.85, 0.87, 0.87}
            End If
            Return CalcolaPSI(u, Uy, U_riga_1)
        End Function
        Public Function _1_1_I2(u As Double) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.25, 0.25, 0.24, 0.23, 0.22, 0.21}
            Return CalcolaPSI(u, Uy, U_riga_1)
        End Function
        Public Function _1_1_I3(u As Double) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.14, 0.13, 0.11, 0.1, 0.08, 0.07}
            Return CalcolaPSI(u, Uy, U_riga_1)
        End Function
        ''' <summary>
        ''' With the flag True the row peaks at 0.69 and then drops to 0.68 at 0.4, so values
        ''' extrapolated above the grid decrease.
        ''' </summary>
        Public Function _1_1_Z1(u As Double, murodimmattoni As Boolean) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            If murodimmattoni Then
                U_riga_1 = {0.62, 0.66, 0.68, 0.69, 0.69, 0.68}
            Else
                U_riga_1 = {0.72, 0.78, 0.81, 0.83, 0.84, 0.84}
            End If
            Return CalcolaPSI(u, Uy, U_riga_1)
        End Function
        Public Function _1_1_Z2(u As Double) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.24, 0.23, 0.22, 0.22, 0.21, 0.2}
            Return CalcolaPSI(u, Uy, U_riga_1)
        End Function
        ''' <summary>
        ''' Below the grid the first segment is extended, e.g. u = 0.1 gives 0.13 + (0.11 - 0.13) *
        ''' (-1) = 0.15, higher than any table value.
        ''' </summary>
        Public Function _1_1_Z3(u As Double) As Double
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.13, 0.11, 0.09, 0.08, 0.06, 0.05}
            Return CalcolaPSI(u, Uy, U_riga_1)
        End Function
        ''' <summary>
        ''' Expects urif sorted ascending with no repeated points, psirif of matching length, and at
        ''' least two points. With fewer, urif(1) is out of range. Two equal adjacent points make a
        ''' zero divisor, which in Double arithmetic yields NaN or infinity rather than an
        ''' exception.
        ''' </summary>
        Private Function CalcolaPSI(u As Double, urif() As Double, psirif() As Double) As Double
            '------------------------------------------
            ' psi = psi1 + (psi2-psi1)/(u2-u1)*(u-u1)
            'in cui:
            'u è la trasmittanza parietale (nota)
            'psi, psi1, psi2 le trasmittanze lineiche
            'u1, u2 i valori di trasmittanza parietale (due righe tabella) che comprendono il valore u
            '------------------------------------------
            Dim psi As Double
            ' Outside the table the result is extended linearly from the nearest segment instead
            ' of being clamped. With _1_1_A3 and u = 0.1: 0.13 + (-0.01) * (-0.05 / 0.05) = 0.14.
            If u < urif(0) Then 'u<0.15
                psi = psirif(0) + (psirif(1) - psirif(0)) * ((u - urif(0)) / (urif(1) - urif(0)))
            ElseIf u > urif(urif.Length - 1) Then
                ' Extends the last segment, between the second-to-last and last points, past the
                ' top of the grid.
                psi = psirif(psirif.Length - 2) + (psirif(psirif.Length - 1) - psirif(psirif.Length - 2)) * ((u - urif(psirif.Length - 2)) / (urif(psirif.Length - 1) - urif(psirif.Length - 2)))
            Else
                ' A u equal to an interior grid point matches two adjacent segments; the later one
                ' overwrites psi, but both give the same tabulated value. When u is NaN every
                ' comparison is false, so no branch assigns psi and 0 is returned.
                For i As Integer = 0 To urif.Length - 2
                    If u >= urif(i) And u <= urif(i + 1) Then
                        psi = psirif(i) + (psirif(i + 1) - psirif(i)) * ((u - urif(i)) / (urif(i + 1) - urif(i)))
                    End If
                Next
            End If
            Return psi
        End Function
        ''' <summary>
        ''' Builds a fresh list per call. Each entry carries a label, an option text and a signed
        ''' number, all taken from the case chosen by ponte. A type without a Case branch returns an
        ''' empty list and leaves CondizioniStandard empty. On Error Resume Next makes any failing
        ''' statement be skipped, so the list and text can come back partly filled without an
        ''' exception.
        ''' </summary>
        Public Function _1_1_Maggiorazioni(ponte As E_TIPO_PONTE_SUISSE) As List(Of MaggiorazionePonteTermicoSvizzero)
            On Error Resume Next
            Dim m As New List(Of MaggiorazionePonteTermicoSvizzero)
            ' Clearing first is needed because the branches only append, and without it text from
            ' a previous call would accumulate.
            pCondStd = ""
            Select Case ponte
                ' The slab thickness entries sit around the 20 cm reference written into the
                ' standard conditions below, with 18 cm negative and 22 and 24 cm positive.
                Case E_TIPO_PONTE_SUISSE._1_1_A1
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore lastra ", "18 cm", -0.05))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore lastra ", "22 cm", 0.05))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore lastra ", "24 cm", 0.09))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.07))
                    ' The option text is empty here, since this entry has no variant to choose.
                    ' Its value differs by group: -0.06 for A1, -0.14 for I1 and -0.05 for Z1.
                    m.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto il bordo della lastra (2x50cm)", "", -0.06))
                    pCondStd &= "Spessore lastra: 20 cm" & vbCrLf
                    pCondStd &= "Riscaldamento a pavimento: no" & vbCrLf
                    pCondStd &= "isolamento lastra: no" & vbCrLf
                Case E_TIPO_PONTE_SUISSE._1_1_A2
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento sbalzo ", "6 cm", 0.03))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.02))
                    pCondStd &= "Spessore isolamento mensola: 8 cm" & vbCrLf
                    pCondStd &= "Riscaldamento a pavimento: no" & vbCrLf
                Case E_TIPO_PONTE_SUISSE._1_1_A3
                    ' Two thinner overhang insulation options against the 5 cm reference, the
                    ' thinner one carrying the larger positive value.
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento sbalzo ", "3 cm", 0.07))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento sbalzo ", "4 cm", 0.03))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.02))
                    pCondStd &= "spessore isolamento sbalzo: 5 cm" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                Case E_TIPO_PONTE_SUISSE._1_1_I1
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore lastra ", "18 cm", -0.05))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore lastra ", "22 cm", 0.04))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore lastra ", "24 cm", 0.08))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.07))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto il bordo della lastra (2x50cm)", "", -0.14))
                    pCondStd &= "spessore lastra: 20 cm" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                    pCondStd &= "isolamento lastra: no" & vbCrLf
                Case E_TIPO_PONTE_SUISSE._1_1_I2
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento sbalzo ", "6 cm", 0.03))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.02))
                    pCondStd &= "spessore isolamento sbalzo: 8 cm" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                Case E_TIPO_PONTE_SUISSE._1_1_I3
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento sbalzo ", "3 cm", 0.07))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento sbalzo ", "4 cm", 0.03))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.03))
                    pCondStd &= "spessore isolamento sbalzo: 5 cm" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                Case E_TIPO_PONTE_SUISSE._1_1_Z1
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore lastra ", "18 cm", -0.04))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore lastra ", "22 cm", 0.04))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore lastra ", "24 cm", 0.08))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.06))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("isolamento sotto il bordo della lastra (2x50cm)", "", -0.05))
                    pCondStd &= "spessore lastra: 20 cm" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                    pCondStd &= "isolamento lastra: no" & vbCrLf
                Case E_TIPO_PONTE_SUISSE._1_1_Z2
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento sbalzo ", "6 cm", 0.03))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.02))
                    pCondStd &= "spessore isolamento sbalzo: 8 cm" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
                Case E_TIPO_PONTE_SUISSE._1_1_Z3
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento sbalzo ", "3 cm", 0.06))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("spessore isolamento sbalzo ", "4 cm", 0.03))
                    m.Add(New MaggiorazionePonteTermicoSvizzero("riscaldamento a pavimento", "si", 0.02))
                    pCondStd &= "spessore isolamento sbalzo: 5 cm" & vbCrLf
                    pCondStd &= "riscaldamento a pavimento: no" & vbCrLf
            End Select
            Return m
        End Function
#Region "Ponti termici - 1.2"
        ''' <summary>
        ''' The 1.2 cases take two transmittance inputs and a table of six rows by six columns, one
        ''' row per grid point, and both axes use the same 0.15 to 0.4 steps.
        ''' </summary>
        <System.ComponentModel.Description("Gronda non isolata, facciata con isolamento esterno intonacato")>
        Public Function _1_2_A1(u_y As Double, u_x As Double) As Double
            Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.49, 0.48, 0.46, 0.44, 0.42, 0.4}
            U_riga_2 = {0.52, 0.51, 0.5, 0.48, 0.47, 0.45}
            U_riga_3 = {0.53, 0.53, 0.52, 0.5, 0.49, 0.47}
            U_riga_4 = {0.53, 0.53, 0.52, 0.51, 0.5, 0.48}
            U_riga_5 = {0.53, 0.53, 0.52, 0.51, 0.5, 0.48}
            U_riga_6 = {0.51, 0.52, 0.52, 0.51, 0.49, 0.48}
            ' Grids and rows go to the multi-row CalcolaPSI overload in this fixed order: y value,
            ' x value, y grid, x grid, then rows 1 upward, so reordering the arguments changes the
            ' result.
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
        End Function
        <System.ComponentModel.Description("Gronda non isolata, facciata ventilata")>
        Public Function _1_2_A2(u_y As Double, u_x As Double) As Double
            Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.45, 0.44, 0.42, 0.4, 0.38, 0.35}
            U_riga_2 = {0.47, 0.46, 0.45, 0.43, 0.41, 0.39}
            U_riga_3 = {0.49, 0.48, 0.47, 0.45, 0.44, 0.42}
            U_riga_4 = {0.5, 0.49, 0.48, 0.47, 0.45, 0.43}
            U_riga_5 = {0.5, 0.49, 0.49, 0.47, 0.46, 0.44}
            U_riga_6 = {0.49, 0.49, 0.48, 0.47, 0.46, 0.44}
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
        End Function
        <System.ComponentModel.Description("Gronda Isolata, facciata con isolamento esterno intonacato")>
        Public Function _1_2_A3(u_y As Double, u_x As Double) As Double
            Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.17, 0.18, 0.18, 0.17, 0.17, 0.16}
            U_riga_2 = {0.16, 0.17, 0.17, 0.17, 0.17, 0.17}
            U_riga_3 = {0.14, 0.15, 0.16, 0.16, 0.16, 0.16}
            U_riga_4 = {0.12, 0.14, 0.15, 0.15, 0.15, 0.15}
            U_riga_5 = {0.1, 0.12, 0.13, 0.13, 0.14, 0.14}
            U_riga_6 = {0.07, 0.1, 0.11, 0.12, 0.12, 0.12}
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
        End Function
        <System.ComponentModel.Description("Gronda isolata, facciata ventilata")>
        Public Function _1_2_A4(u_y As Double, u_x As Double) As Double
            Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.14, 0.14, 0.14, 0.13, 0.13, 0.12}
            U_riga_2 = {0.13, 0.14, 0.14, 0.13, 0.13, 0.12}
            U_riga_3 = {0.11, 0.12, 0.13, 0.13, 0.12, 0.12}
            U_riga_4 = {0.09, 0.11, 0.11, 0.11, 0.11, 0.11}
            U_riga_5 = {0.07, 0.09, 0.1, 0.1, 0.1, 0.1}
            U_riga_6 = {0.05, 0.07, 0.08, 0.09, 0.09, 0.09}
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
        End Function
        <System.ComponentModel.Description("Soletta isolata con connettori, facciata intonacata con isolamento esterno")>
        Public Function _1_2_A5(u_y As Double, u_x As Double) As Double
            Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.15, 0.14, 0.13, 0.12, 0.11, 0.1}
            U_riga_2 = {0.13, 0.13, 0.12, 0.12, 0.11, 0.1}
            U_riga_3 = {0.11, 0.11, 0.11, 0.11, 0.1, 0.1}
            U_riga_4 = {0.09, 0.1, 0.1, 0.1, 0.09, 0.09}
            U_riga_5 = {0.07, 0.08, 0.08, 0.08, 0.08, 0.08}
            U_riga_6 = {0.05, 0.06, 0.07, 0.07, 0.07, 0.06}
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
        End Function
        <System.ComponentModel.Description("Soletta isolata con connettori, facciata ventilata")>
        Public Function _1_2_A6(u_y As Double, u_x As Double) As Double
            Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.11, 0.1, 0.09, 0.08, 0.06, 0.05}
            U_riga_2 = {0.1, 0.1, 0.09, 0.08, 0.06, 0.05}
            U_riga_3 = {0.08, 0.08, 0.08, 0.07, 0.06, 0.05}
            U_riga_4 = {0.06, 0.07, 0.06, 0.06, 0.05, 0.04}
            U_riga_5 = {0.04, 0.05, 0.05, 0.05, 0.04, 0.04}
            U_riga_6 = {0.02, 0.04, 0.04, 0.04, 0.03, 0.03}
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
        End Function
        <System.ComponentModel.Description("Bulloni di ancoraggio, facciata con isolamento esterno intonacato")>
        Public Function _1_2_A7(u_y As Double, u_x As Double) As Double
            Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            ' This table contains zero and negative values, so the returned psi can be negative or
            ' zero.
            U_riga_1 = {0.04, 0.04, 0.03, 0.01, 0.0, -0.01}
            U_riga_2 = {0.03, 0.03, 0.02, 0.01, 0.0, -0.01}
            U_riga_3 = {0.01, 0.01, 0.01, 0.0, -0.01, -0.01}
            U_riga_4 = {-0.02, -0.01, -0.01, -0.01, -0.02, -0.02}
            U_riga_5 = {-0.04, -0.03, -0.02, -0.03, -0.03, -0.03}
            U_riga_6 = {-0.06, -0.05, -0.04, -0.04, -0.04, -0.05}
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
        End Function
        <System.ComponentModel.Description("Bulloni di ancoraggio, facciata ventilata")>
        Public Function _1_2_A8(u_y As Double, u_x As Double) As Double
            Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.01, 0.0, -0.01, -0.03, -0.04, -0.06}
            U_riga_2 = {0.0, -0.01, -0.02, -0.03, -0.04, -0.06}
            U_riga_3 = {-0.02, -0.02, -0.03, -0.04, -0.05, -0.06}
            U_riga_4 = {-0.04, -0.04, -0.04, -0.05, -0.06, -0.06}
            U_riga_5 = {-0.06, -0.06, -0.06, -0.06, -0.07, -0.07}
            U_riga_6 = {-0.08, -0.07, -0.07, -0.07, -0.08, -0.08}
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
        End Function
        <System.ComponentModel.Description("Tetto ricoperto di ghiaia")>
        Public Function _1_2_H1(u_y As Double, u_x As Double) As Double
            ' Four-point grids ending at 0.3 instead of 0.4, so inputs above 0.3 fall outside the
            ' table for this case.
            Ux = {0.15, 0.2, 0.25, 0.3}
            Uy = {0.15, 0.2, 0.25, 0.3}
            U_riga_1 = {-0.03, -0.03, -0.04, -0.05}
            U_riga_2 = {-0.02, -0.02, -0.03, -0.03}
            U_riga_3 = {-0.02, -0.02, -0.02, -0.02}
            U_riga_4 = {-0.02, -0.02, -0.02, -0.02}
            ' Only four rows are passed; U_riga_5 and U_riga_6 are neither rewritten nor sent, and
            ' keep whatever an earlier call stored.
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4)
        End Function
        <System.ComponentModel.Description("Tetto con rivestimento metallico")>
        Public Function _1_2_H2(u_y As Double, u_x As Double) As Double
            Ux = {0.15, 0.2, 0.25, 0.3}
            Uy = {0.15, 0.2, 0.25, 0.3}
            ' Every value is negative, so results near the grid are negative throughout.
            U_riga_1 = {-0.06, -0.06, -0.07, -0.08}
            U_riga_2 = {-0.06, -0.06, -0.06, -0.07}
            U_riga_3 = {-0.06, -0.06, -0.06, -0.07}
            U_riga_4 = {-0.06, -0.07, -0.07, -0.07}
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4)
        End Function
        ''' <summary>
        ''' I1 to I4 differ in the under-edge insulation and the wall type named in their
        ''' descriptions. The rows with that insulation (I2, I4) are roughly half of those without
        ''' it (I1, I3) across the grid.
        ''' </summary>
        <System.ComponentModel.Description("Gronda non isolata, senza isolamento sotto il bordo della soletta, muro in cemento armato")>
        Public Function _1_2_I1(u_y As Double, u_x As Double) As Double
            Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.5, 0.48, 0.46, 0.44, 0.42, 0.39}
            U_riga_2 = {0.54, 0.52, 0.5, 0.48, 0.46, 0.43}
            U_riga_3 = {0.56, 0.55, 0.53, 0.51, 0.49, 0.47}
            U_riga_4 = {0.57, 0.56, 0.55, 0.53, 0.51, 0.49}
            U_riga_5 = {0.57, 0.57, 0.55, 0.54, 0.52, 0.5}
            U_riga_6 = {0.56, 0.56, 0.55, 0.54, 0.52, 0.5}
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
        End Function
        <System.ComponentModel.Description("Gronda non isolata, con isolamento sotto il bordo della soletta, muro in cemento armato")>
        Public Function _1_2_I2(u_y As Double, u_x As Double) As Double
            Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.3, 0.28, 0.25, 0.23, 0.21, 0.18}
            U_riga_2 = {0.34, 0.32, 0.29, 0.27, 0.24, 0.21}
            U_riga_3 = {0.32, 0.31, 0.28, 0.26, 0.23, 0.21}
            U_riga_4 = {0.31, 0.3, 0.28, 0.26, 0.23, 0.21}
            U_riga_5 = {0.29, 0.29, 0.26, 0.25, 0.22, 0.2}
            U_riga_6 = {0.26, 0.26, 0.24, 0.23, 0.2, 0.18}
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
        End Function
        <System.ComponentModel.Description("Gronda non isolata, senza isolamento sotto il bordo della soletta, muro in mattoni")>
        Public Function _1_2_I3(u_y As Double, u_x As Double) As Double
            Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.45, 0.43, 0.41, 0.39, 0.36, 0.34}
            U_riga_2 = {0.48, 0.46, 0.45, 0.43, 0.41, 0.39}
            U_riga_3 = {0.49, 0.48, 0.47, 0.45, 0.43, 0.41}
            U_riga_4 = {0.49, 0.49, 0.48, 0.46, 0.44, 0.43}
            U_riga_5 = {0.49, 0.49, 0.48, 0.46, 0.45, 0.43}
            U_riga_6 = {0.48, 0.48, 0.47, 0.46, 0.45, 0.43}
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
        End Function
        <System.ComponentModel.Description("Gronda non isolata, isolamento sotto il bordo della soletta, muro in mattoni")>
        Public Function _1_2_I4(u_y As Double, u_x As Double) As Double
            Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            U_riga_1 = {0.29, 0.27, 0.24, 0.21, 0.18, 0.15}
            U_riga_2 = {0.3, 0.28, 0.26, 0.23, 0.21, 0.18}
            U_riga_3 = {0.29, 0.28, 0.26, 0.23, 0.21, 0.18}
            U_riga_4 = {0.28, 0.28, 0.26, 0.23, 0.21, 0.19}
            U_riga_5 = {0.26, 0.26, 0.25, 0.22, 0.21, 0.18}
            U_riga_6 = {0.24, 0.24, 0.23, 0.21, 0.2, 0.17}
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
        End Function
        <System.ComponentModel.Description("Gronda isolata, muro in cemento armato")>
        Public Function _1_2_I5(u_y As Double, u_x As Double) As Double
            Ux = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            Uy = {0.15, 0.2, 0.25, 0.3, 0.35, 0.4}
            ' Unlike I1 and I3, this table has no variant with under-edge insulation, so it is
            ' used as loaded for both inputs.
            U_riga_1 = {0.44, 0.42, 0.4, 0.38, 0.35, 0.33}
            U_riga_2 = {0.46, 0.44, 0.43, 0.41, 0.39, 0.37}
            U_riga_3 = {0.47, 0.46, 0.45, 0.43, 0.41, 0.39}
            U_riga_4 = {0.47, 0.46, 0.45, 0.44, 0.42, 0.41}
            U_riga_5 = {0.46, 0.46, 0.45, 0.44, 0.42, 0.41}
            U_riga_6 = {0.44, 0.45, 0.44, 0.43, 0.42, 0.4}
            Return CalcolaPSI(u_y, u_x, Uy, Ux, U_riga_1, U_riga_2, U_riga_3, U_riga_4, U_riga_5, U_riga_6)
        End Function

#End Region

    End Class
End Namespace
