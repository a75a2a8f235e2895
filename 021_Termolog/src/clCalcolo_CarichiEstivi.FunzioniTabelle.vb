' Turns the summer-load reference tables into interpolated values and combines them into the
' equivalent temperature difference of one opaque element. Each table function reads a three-index
' array (orientation, roof case or operating hours; a weight column; an hour). It interpolates
' linearly between the two weight columns around the element's mass and returns the end column
' outside the tabulated span. function_DeltaTe uses these readers: it picks wall or roof tables,
' fills the element's output record, and adds colour, latitude and temperature-swing corrections,
' the last from a bilinear lookup. A shared pre-check requires at least one cooled zone and the
' province CSV file, which it tries to unpack once if absent.
Option Strict Off
Option Explicit On

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi

Partial Public Class clCalcolo_CarichiEstivi

    'Tabella 3.22

    'Tabella 3.17

    'Tabella 3.18

    'Tabella 3.19

    'Tabella 3.20

    'Tabella 3.21 Pag 39

    'Tabella 3.8 Pag. 28

    'Tabella 3.9 Pag. 29

    'Tabella 3.8-3.9 Correzione Escursione Pag. 29

#Region "Metodi temporanei per la latitudine <40"
    ''' <summary>
    ''' Column order for the sun-exposed branch of Table 3.9: the members number 0 to 4 and match
    ''' the second index that function_Tabella_3_9_COPERTURA_PAVIMENTO reads for weights 50 to 400.
    ''' </summary>
    Private Enum E_Tab39_PESO
        _50
        _100
        _200
        _300
        _400
    End Enum
#End Region

#Region "Metodi per la tabella 3.21, liv 3.6 - pag.39 della dispensa 88"

    ''' <summary>
    ''' Values 0 to 7 are used directly as the first index of the Table 3.8 and 3.17–3.21 arrays, so
    ''' renumbering or reordering members changes which row every orientation reads.
    ''' </summary>
    Private Enum E_Tab_DIREZIONE
        NE = 0
        E = 1
        SE = 2
        S = 3
        SW = 4
        W = 5
        NW = 6
        N = 7
    End Enum


    ''' <summary>
    ''' Weight columns of the 3.17–3.22 arrays in stored order: index 0 is 730, 1 is 490, 2 is 150.
    ''' This is why the lookups read column 2 for the lightest bound and column 0 for the heaviest.
    ''' </summary>
    Private Enum E_TabAccumulo_PESO
        _730
        _490
        _150
    End Enum

#End Region

#Region "Procedure Matematiche"

    ''' <summary>
    ''' Members _0 to _20 take the implicit values 0 to 20, the same span
    ''' function_Correzione_Tabelle_3_8__3_9 accepts for its temperature index.
    ''' </summary>
    Private Enum E_Corr_Tab38_Tab39_Temperatura
        _0
        _1
        _2
        _3
        _4
        _5
        _6
        _7
        _8
        _9
        _10
        _11
        _12
        _13
        _14
        _15
        _16
        _17
        _18
        _19
        _20
    End Enum

    ''' <summary>
    ''' Members _0 to _20 take the implicit values 0 to 20, matching the excursion span the
    ''' correction lookup accepts.
    ''' </summary>
    Private Enum E_Corr_Tab38_Tab39_Escursione
        _0
        _1
        _2
        _3
        _4
        _5
        _6
        _7
        _8
        _9
        _10
        _11
        _12
        _13
        _14
        _15
        _16
        _17
        _18
        _19
        _20
    End Enum


    ''' <summary>
    ''' Bilinear lookup in array_Correzione_Tab38_Tab39, with temperature as the first index and
    ''' excursion as the second, both on a unit grid from 0 to 20. It first interpolates along
    ''' temperature at the two bracketing excursion columns, then along excursion between those two
    ''' results. Example: Temperatura 12.4 and Escursione 8.0 give x1 12, x2 13 and y1 = y2 = 8. The
    ''' result is then p1 - (p1 - p3) * 0.4, and the excursion step is skipped.
    ''' </summary>
    Private Function function_Correzione_Tabelle_3_8__3_9(ByVal Escursione As Double, ByVal Temperatura As Double) As Double
        Dim p1, p2, p3, p4 As Single

        Dim x1 As Integer
        Dim x2 As Integer
        Dim y1 As Integer
        Dim y2 As Integer

        ' A failing array read skips its assignment, leaving that corner at its initial 0 instead
        ' of aborting the load calculation.
        On Error Resume Next


        ' Inputs outside 0..20 on either axis return 0, so an out-of-table correction contributes
        ' nothing rather than being extrapolated.
        If Escursione < 0 Then
            'Errore
            Return 0
        End If

        If Escursione > 20 Then

            Return 0
        End If


        If Temperatura < 0 Then
            'Errore

            Return 0
        End If

        If Temperatura > 20 Then

            Return 0
        End If


        ' Floor and Ceiling bracket the value; for a whole number they coincide, which the x2 <>
        ' x1 and y2 <> y1 tests below rely on to avoid dividing by zero.
        x1 = Math.Floor(Temperatura)
        x2 = Math.Ceiling(Temperatura)


        y1 = Math.Floor(Escursione)
        y2 = Math.Ceiling(Escursione)


        ' p1 and p2 sit on the lower temperature row, p3 and p4 on the upper; p1 and p3 are on the
        ' lower excursion column, p2 and p4 on the upper.
        p1 = array_Correzione_Tab38_Tab39(x1, y1)
        p2 = array_Correzione_Tab38_Tab39(x1, y2)
        p3 = array_Correzione_Tab38_Tab39(x2, y1)
        p4 = array_Correzione_Tab38_Tab39(x2, y2)

        Dim aq_y1 As Single = p1
        Dim aq_y2 As Single = p2
        ' aq_y1 and aq_y2 become the values at the exact Temperatura for excursion y1 and y2
        ' respectively.
        If x2 <> x1 Then
            aq_y1 = (p1 - (p1 - p3) * ((Temperatura - x1) / (x2 - x1)))
            aq_y2 = (p2 - (p2 - p4) * ((Temperatura - x1) / (x2 - x1)))
        End If

        ' Intermediate values rejected by isNumero are reset to 0 before the second interpolation
        ' step.
        If (Not TERMOLOG.Strumenti.Programma.isNumero(aq_y1)) Then aq_y1 = 0.0
        If (Not TERMOLOG.Strumenti.Programma.isNumero(aq_y2)) Then aq_y2 = 0.0


        Dim aq_Temperatura As Double = aq_y1
        ' Linear step along excursion; e.g. aq_y1 3, aq_y2 5 and Escursione 8.25 with y1 8 and y2
        ' 9 give 2 * 0.25 + 3 = 3.5.
        If y2 <> y1 Then aq_Temperatura = ((aq_y2 - aq_y1) / (y2 - y1) * (Escursione - y1) + aq_y1)

        If Not TERMOLOG.Strumenti.Programma.isNumero(aq_Temperatura) Then
            aq_Temperatura = 0
        End If

        Return aq_Temperatura

    End Function

#End Region

#Region "Procedure Tabella 3.22"
    'Legenda
    ' 730	490	150
    '  A	o	o	o
    '  B	o	o	o
    '  C	o	o	o


    Private Function function_Tabella_3_22_C(ByVal Peso As Double, ByVal nOrePassatePrimaAccensione As Integer) As Double
        Dim peso_1, peso_2 As Double
        Dim p1, p2 As Double


        On Error Resume Next
        ' At or below 150, and at or above 730, the end column is returned unchanged. Between
        ' those, the two bracketing columns are read at the same row and hour and interpolated.
        ' Select Case takes the first matching case, so 150 itself goes to the first branch and
        ' 490 to the 150–490 branch.
        Select Case Peso

            Case Is <= 150
                ' progettoCorrente.CarichiEstivi_hFunz picks the first index, so all three Table
                ' 3.22 readers depend on the project's operating hours as well as on the passed
                ' hour count.
                Return array_Tabella322_C(progettoCorrente.CarichiEstivi_hFunz, 2, nOrePassatePrimaAccensione)

            Case 150 To 490
                peso_1 = 150
                p1 = array_Tabella322_C(progettoCorrente.CarichiEstivi_hFunz, 2, nOrePassatePrimaAccensione)

                peso_2 = 490
                p2 = array_Tabella322_C(progettoCorrente.CarichiEstivi_hFunz, 1, nOrePassatePrimaAccensione)

                Exit Select

            Case 490 To 730
                peso_1 = 490
                p1 = array_Tabella322_C(progettoCorrente.CarichiEstivi_hFunz, 1, nOrePassatePrimaAccensione)

                peso_2 = 730
                p2 = array_Tabella322_C(progettoCorrente.CarichiEstivi_hFunz, 0, nOrePassatePrimaAccensione)


            Case Is >= 730

                Return array_Tabella322_C(progettoCorrente.CarichiEstivi_hFunz, 0, nOrePassatePrimaAccensione)

        End Select

        ' Example: Peso 300 with p1 (150 column) 0.6 and p2 (490 column) 0.8 gives 0.2 / 340 * 150
        ' + 0.6 ≈ 0.688.
        Dim temp = (p2 - p1) / (peso_2 - peso_1) * (Peso - peso_1) + p1

        If Not TERMOLOG.Strumenti.Programma.isNumero(temp) Then
            temp = 0
        End If

        Return temp

    End Function

    ''' <summary>
    ''' Same weight selection and interpolation as function_Tabella_3_22_C, reading
    ''' array_Tabella322_B instead.
    ''' </summary>
    Private Function function_Tabella_3_22_B(ByVal Peso As Double, ByVal nOrePassatePrimaAccensione As Integer) As Double
        Dim peso_1, peso_2 As Double
        Dim p1, p2 As Double


        On Error Resume Next
        Select Case Peso

            Case Is <= 150
                Return array_Tabella322_B(progettoCorrente.CarichiEstivi_hFunz, 2, nOrePassatePrimaAccensione)

            Case 150 To 490
                peso_1 = 150
                p1 = array_Tabella322_B(progettoCorrente.CarichiEstivi_hFunz, 2, nOrePassatePrimaAccensione)

                peso_2 = 490
                p2 = array_Tabella322_B(progettoCorrente.CarichiEstivi_hFunz, 1, nOrePassatePrimaAccensione)

                Exit Select

            Case 490 To 730
                peso_1 = 490
                p1 = array_Tabella322_B(progettoCorrente.CarichiEstivi_hFunz, 1, nOrePassatePrimaAccensione)

                peso_2 = 730
                p2 = array_Tabella322_B(progettoCorrente.CarichiEstivi_hFunz, 0, nOrePassatePrimaAccensione)


            Case Is >= 730

                Return array_Tabella322_B(progettoCorrente.CarichiEstivi_hFunz, 0, nOrePassatePrimaAccensione)

        End Select

        Dim temp = (p2 - p1) / (peso_2 - peso_1) * (Peso - peso_1) + p1

        If Not TERMOLOG.Strumenti.Programma.isNumero(temp) Then
            temp = 0
        End If

        Return temp

    End Function

    ''' <summary>
    ''' Same weight selection and interpolation as function_Tabella_3_22_C, reading
    ''' array_Tabella322_A instead.
    ''' </summary>
    Private Function function_Tabella_3_22_A(ByVal Peso As Double, ByVal nOrePassatePrimaAccensione As Integer) As Double
        Dim peso_1, peso_2 As Double
        Dim p1, p2 As Double


        On Error Resume Next
        Select Case Peso

            Case Is <= 150
                Return array_Tabella322_A(progettoCorrente.CarichiEstivi_hFunz, 2, nOrePassatePrimaAccensione)

            Case 150 To 490
                peso_1 = 150
                p1 = array_Tabella322_A(progettoCorrente.CarichiEstivi_hFunz, 2, nOrePassatePrimaAccensione)

                peso_2 = 490
                p2 = array_Tabella322_A(progettoCorrente.CarichiEstivi_hFunz, 1, nOrePassatePrimaAccensione)

                Exit Select

            Case 490 To 730
                peso_1 = 490
                p1 = array_Tabella322_A(progettoCorrente.CarichiEstivi_hFunz, 1, nOrePassatePrimaAccensione)

                peso_2 = 730
                p2 = array_Tabella322_A(progettoCorrente.CarichiEstivi_hFunz, 0, nOrePassatePrimaAccensione)


            Case Is >= 730

                Return array_Tabella322_A(progettoCorrente.CarichiEstivi_hFunz, 0, nOrePassatePrimaAccensione)

        End Select

        Dim temp = (p2 - p1) / (peso_2 - peso_1) * (Peso - peso_1) + p1

        If Not TERMOLOG.Strumenti.Programma.isNumero(temp) Then
            temp = 0
        End If

        Return temp

    End Function

#End Region

#Region "Procedure Tabella 3.21, liv 3.6'' - pag.39 della dispensa 88"
    ''' <summary>
    ''' Direzione is the first index and nOra_da0a23 the hour, expected 0 to 23. Weight handling
    ''' matches the Table 3.22 readers, with the end columns returned outside 150..730.
    ''' </summary>
    Private Function function_Tabella_3_21_12ORE_SENZA(ByVal Direzione As E_Tab_DIREZIONE, ByVal Peso As Double, ByVal nOra_da0a23 As Integer) As Double

        Dim peso_1, peso_2 As Double
        Dim p1, p2 As Double

        On Error Resume Next
        Select Case Peso

            Case Is <= 150
                Return array_Tabella321_Senza(Direzione, 2, nOra_da0a23)

            Case 150 To 490
                peso_1 = 150
                p1 = array_Tabella321_Senza(Direzione, 2, nOra_da0a23)

                peso_2 = 490
                p2 = array_Tabella321_Senza(Direzione, 1, nOra_da0a23)

            Case 490 To 730
                peso_1 = 490
                p1 = array_Tabella321_Senza(Direzione, 1, nOra_da0a23)

                peso_2 = 730
                p2 = array_Tabella321_Senza(Direzione, 0, nOra_da0a23)

            Case Is >= 730
                Return array_Tabella321_Senza(Direzione, 0, nOra_da0a23)

        End Select

        Dim temp = (p2 - p1) / (peso_2 - peso_1) * (Peso - peso_1) + p1

        If Not TERMOLOG.Strumenti.Programma.isNumero(temp) Then
            temp = 0
        End If

        Return temp

    End Function


    ''' <summary>
    ''' Counterpart of function_Tabella_3_21_12ORE_SENZA; the two differ only in reading
    ''' array_Tabella321_Con.
    ''' </summary>
    Private Function function_Tabella_3_21_12ORE_CON(ByVal Direzione As E_Tab_DIREZIONE, ByVal Peso As Double, ByVal nOra_da0a23 As Integer) As Double

        Dim peso_1, peso_2 As Double
        Dim p1, p2 As Double

        On Error Resume Next
        Select Case Peso

            Case Is <= 150
                Return array_Tabella321_Con(Direzione, 2, nOra_da0a23)

            Case 150 To 490
                peso_1 = 150
                p1 = array_Tabella321_Con(Direzione, 2, nOra_da0a23)

                peso_2 = 490
                p2 = array_Tabella321_Con(Direzione, 1, nOra_da0a23)

            Case 490 To 730
                peso_1 = 490
                p1 = array_Tabella321_Con(Direzione, 1, nOra_da0a23)

                peso_2 = 730
                p2 = array_Tabella321_Con(Direzione, 0, nOra_da0a23)

            Case Is >= 730
                Return array_Tabella321_Con(Direzione, 0, nOra_da0a23)

        End Select

        Dim temp = (p2 - p1) / (peso_2 - peso_1) * (Peso - peso_1) + p1

        If Not TERMOLOG.Strumenti.Programma.isNumero(temp) Then
            temp = 0
        End If

        Return temp

    End Function

#End Region

#Region "Procedure Tabella 3.20, liv 3.5 - pag.38 della dispensa 88"

    ''' <summary>
    ''' Reads array_Tabella320 with the same orientation, weight and hour scheme as the Table 3.21
    ''' readers.
    ''' </summary>
    Private Function function_Tabella_3_20_16ORE_SENZA(ByVal Direzione As E_Tab_DIREZIONE, ByVal Peso As Double, ByVal nOra_da0a23 As Integer) As Double

        Dim peso_1, peso_2 As Double
        Dim p1, p2 As Double


        On Error Resume Next
        Select Case Peso

            Case Is <= 150

                Return array_Tabella320(Direzione, 2, nOra_da0a23)

            Case 150 To 490
                peso_1 = 150
                p1 = array_Tabella320(Direzione, 2, nOra_da0a23)

                peso_2 = 490
                p2 = array_Tabella320(Direzione, 1, nOra_da0a23)

                Exit Select

            Case 490 To 730
                peso_1 = 490
                p1 = array_Tabella320(Direzione, 1, nOra_da0a23)

                peso_2 = 730
                p2 = array_Tabella320(Direzione, 0, nOra_da0a23)


            Case Is >= 730

                Return array_Tabella320(Direzione, 0, nOra_da0a23)

        End Select


        Dim temp = (p2 - p1) / (peso_2 - peso_1) * (Peso - peso_1) + p1

        If Not TERMOLOG.Strumenti.Programma.isNumero(temp) Then
            temp = 0
        End If

        Return temp

    End Function

#End Region

#Region "Procedure Tabella 3.19, liv 3.4 - pag.37 della dispensa 88"
    ''' <summary>
    ''' Reads array_Tabella319 with the same orientation, weight and hour scheme as the Table 3.21
    ''' readers.
    ''' </summary>
    Private Function function_Tabella_3_19_16ORE_CON(ByVal Direzione As E_Tab_DIREZIONE, ByVal Peso As Double, ByVal nOra_da0a23 As Integer) As Double

        Dim peso_1, peso_2 As Double
        Dim p1, p2 As Double


        On Error Resume Next
        Select Case Peso

            Case Is <= 150
                Return array_Tabella319(Direzione, 2, nOra_da0a23)

            Case 150 To 490
                peso_1 = 150
                p1 = array_Tabella319(Direzione, 2, nOra_da0a23)

                peso_2 = 490
                p2 = array_Tabella319(Direzione, 1, nOra_da0a23)

                Exit Select

            Case 490 To 730
                peso_1 = 490
                p1 = array_Tabella319(Direzione, 1, nOra_da0a23)

                peso_2 = 730
                p2 = array_Tabella319(Direzione, 0, nOra_da0a23)


            Case Is >= 730
                Return array_Tabella319(Direzione, 0, nOra_da0a23)

        End Select


        Dim temp = (p2 - p1) / (peso_2 - peso_1) * (Peso - peso_1) + p1

        If Not TERMOLOG.Strumenti.Programma.isNumero(temp) Then
            temp = 0
        End If

        Return temp

    End Function
#End Region

#Region "Procedure Tabella 3.18, liv 3.3 - pag.36 della dispensa 88"
    ''' <summary>
    ''' Reads array_Tabella318 with the same orientation, weight and hour scheme as the Table 3.21
    ''' readers.
    ''' </summary>
    Private Function function_Tabella_3_18_24ORE_SENZA(ByVal Direzione As E_Tab_DIREZIONE, ByVal Peso As Double, ByVal nOra_da0a23 As Integer) As Double

        Dim peso_1, peso_2 As Double
        Dim p1, p2 As Double


        On Error Resume Next
        Select Case Peso

            Case Is <= 150
                Return array_Tabella318(Direzione, 2, nOra_da0a23)

            Case 150 To 490
                peso_1 = 150
                p1 = array_Tabella318(Direzione, 2, nOra_da0a23)

                peso_2 = 490
                p2 = array_Tabella318(Direzione, 1, nOra_da0a23)

                Exit Select

            Case 490 To 730
                peso_1 = 490
                p1 = array_Tabella318(Direzione, 1, nOra_da0a23)

                peso_2 = 730
                p2 = array_Tabella318(Direzione, 0, nOra_da0a23)


            Case Is >= 730
                Return array_Tabella318(Direzione, 0, nOra_da0a23)

        End Select


        Dim temp = (p2 - p1) / (peso_2 - peso_1) * (Peso - peso_1) + p1

        If Not TERMOLOG.Strumenti.Programma.isNumero(temp) Then
            temp = 0
        End If

        Return temp

    End Function

#End Region

#Region "Procedure Tabella 3.17 Liv 3.2 - Pag. 35 della disp 88"

    ''' <summary>
    ''' Reads array_Tabella317 with the same orientation, weight and hour scheme as the Table 3.21
    ''' readers.
    ''' </summary>
    Private Function function_Tabella_3_17_24ORE_CON(ByVal Direzione As E_Tab_DIREZIONE, ByVal Peso As Double, ByVal nOra_da0a23 As Integer) As Double

        Dim peso_1, peso_2 As Double
        Dim p1, p2 As Double


        On Error Resume Next
        Select Case Peso

            Case Is <= 150
                Return array_Tabella317(Direzione, 2, nOra_da0a23)

            Case 150 To 490
                peso_1 = 150
                p1 = array_Tabella317(Direzione, 2, nOra_da0a23)

                peso_2 = 490
                p2 = array_Tabella317(Direzione, 1, nOra_da0a23)

                Exit Select

            Case 490 To 730
                peso_1 = 490
                p1 = array_Tabella317(Direzione, 1, nOra_da0a23)

                peso_2 = 730
                p2 = array_Tabella317(Direzione, 0, nOra_da0a23)


            Case Is >= 730
                Return array_Tabella317(Direzione, 0, nOra_da0a23)

        End Select


        Dim temp = (p2 - p1) / (peso_2 - peso_1) * (Peso - peso_1) + p1

        If Not TERMOLOG.Strumenti.Programma.isNumero(temp) Then
            temp = 0
        End If

        Return temp

    End Function
#End Region

#Region "Proceudure Tabella 3.8 pag. 28 della disp 88"

    ''' <summary>
    ''' Table 3.8 columns in ascending order, 100 to 700 at indices 0 to 3, the reverse of the
    ''' descending order in E_TabAccumulo_PESO.
    ''' </summary>
    Private Enum E_Tab38_PESO
        _100
        _300
        _500
        _700
    End Enum


    ''' <summary>
    ''' Wall reading for one orientation and hour, interpolated over the four ascending weight
    ''' columns. Example: Peso 400 lies in 300 To 500 and yields the midpoint of columns 1 and 2.
    ''' </summary>
    Private Function function_Tabella_3_8_PARETE(ByVal Direzione As E_Tab_DIREZIONE, ByVal Peso As Double, ByVal nOra_da0a23 As Integer) As Double

        Dim peso_1, peso_2 As Double
        Dim p1, p2 As Double

        On Error Resume Next
        Select Case Peso

            ' The first case starts at 0, so a negative weight matches no case and reaches the
            ' interpolation with peso_1 and peso_2 both still 0.
            Case 0 To 100
                Return array_Tabella38(Direzione, 0, nOra_da0a23)

            Case 100 To 300
                peso_1 = 100
                p1 = array_Tabella38(Direzione, 0, nOra_da0a23)

                peso_2 = 300
                p2 = array_Tabella38(Direzione, 1, nOra_da0a23)

            Case 300 To 500
                peso_1 = 300
                p1 = array_Tabella38(Direzione, 1, nOra_da0a23)

                peso_2 = 500
                p2 = array_Tabella38(Direzione, 2, nOra_da0a23)

            Case 500 To 700
                peso_1 = 500
                p1 = array_Tabella38(Direzione, 2, nOra_da0a23)

                peso_2 = 700
                p2 = array_Tabella38(Direzione, 3, nOra_da0a23)

            ' Strictly greater than 700, because exactly 700 is caught by 500 To 700, whose
            ' interpolation then yields column 3 itself.
            Case Is > 700
                Return array_Tabella38(Direzione, 3, nOra_da0a23)

        End Select

        Dim temp = (p2 - p1) / (peso_2 - peso_1) * (Peso - peso_1) + p1

        If Not TERMOLOG.Strumenti.Programma.isNumero(temp) Then
            temp = 0
        End If

        Return temp

    End Function

#End Region

#Region "Proceudure Tabella 3.9 pag. 29 della disp 88"

    ''' <summary>
    ''' Roof cases, used as the first index of array_Tabella39; function_DeltaTe passes
    ''' disp.cmbTetto here and In_ombra as the reference case.
    ''' </summary>
    Public Enum E_Tab39_TETTO
        Esposto_al_sole = 0
        Ricoperto_di_acqua = 1
        Irrorato_di_acqua = 2
        In_ombra = 3
    End Enum


    ''' <summary>
    ''' Roof and floor reading from Table 3.9. The sun-exposed case uses all five weight columns,
    ''' 50..400. Every other roof case uses only columns 1 to 3 (100..300), so its results clamp at
    ''' 100 and 300, and column 0 is never read for it.
    ''' </summary>
    Private Function function_Tabella_3_9_COPERTURA_PAVIMENTO(ByVal Tetto As E_Tab39_TETTO, ByVal Peso As Double, ByVal nOra_da0a23 As Integer) As Double

        Dim peso_1, peso_2 As Double
        Dim p1, p2 As Double

        On Error Resume Next
        If Tetto <> E_Tab39_TETTO.Esposto_al_sole Then

            Select Case Peso
                Case 0 To 100

                    Return array_Tabella39(Tetto, 1, nOra_da0a23)
                Case 100 To 200
                    peso_1 = 100
                    p1 = array_Tabella39(Tetto, 1, nOra_da0a23)

                    peso_2 = 200
                    p2 = array_Tabella39(Tetto, 2, nOra_da0a23)

                Case 200 To 300
                    peso_1 = 200
                    p1 = array_Tabella39(Tetto, 2, nOra_da0a23)

                    peso_2 = 300
                    p2 = array_Tabella39(Tetto, 3, nOra_da0a23)

                Case Is > 300
                    Return array_Tabella39(Tetto, 3, nOra_da0a23)

            End Select

        Else

            ' Example: Peso 75 for a sun-exposed roof lies in 50 To 100 and gives the average of
            ' columns 0 and 1.
            Select Case Peso
                Case 0 To 50
                    Return array_Tabella39(Tetto, 0, nOra_da0a23)

                Case 50 To 100
                    peso_1 = 50
                    p1 = array_Tabella39(Tetto, 0, nOra_da0a23)

                    peso_2 = 100
                    p2 = array_Tabella39(Tetto, 1, nOra_da0a23)

                Case 100 To 200
                    peso_1 = 100
                    p1 = array_Tabella39(Tetto, 1, nOra_da0a23)

                    peso_2 = 200
                    p2 = array_Tabella39(Tetto, 2, nOra_da0a23)

                Case 200 To 300
                    peso_1 = 200
                    p1 = array_Tabella39(Tetto, 2, nOra_da0a23)

                    peso_2 = 300
                    p2 = array_Tabella39(Tetto, 3, nOra_da0a23)

                Case 300 To 400
                    peso_1 = 300
                    p1 = array_Tabella39(Tetto, 3, nOra_da0a23)

                    peso_2 = 400
                    p2 = array_Tabella39(Tetto, 4, nOra_da0a23)


                Case Is > 400
                    Return array_Tabella39(Tetto, 4, nOra_da0a23)
            End Select
        End If


        ' Shared by both branches: whichever case interpolates has already set peso_1, peso_2, p1
        ' and p2.
        Dim temp = (p2 - p1) / (peso_2 - peso_1) * (Peso - peso_1) + p1

        If Not TERMOLOG.Strumenti.Programma.isNumero(temp) Then
            temp = 0
        End If

        Return temp

    End Function

#End Region

    'Passaggio da orientamento Enumerativo a Tabellare (pag.39 della disp. 88). 
    Private Function function_DaDirezione_Enumerativo(disp As Archivi.Edificio.clDispersione_11300) As E_Tab_DIREZIONE

        On Error Resume Next

        ' Strings must match exactly. Any value not listed reaches End Function and yields the
        ' enum's default 0, which is NE.
        Select Case disp.Direzione
            Case "E" : Return E_Tab_DIREZIONE.E
            Case "N" : Return E_Tab_DIREZIONE.N
            Case "NE" : Return E_Tab_DIREZIONE.NE
            Case "NW" : Return E_Tab_DIREZIONE.NW
            Case "-" : Return E_Tab_DIREZIONE.N   'CASO DEL TETTO

            Case "W" : Return E_Tab_DIREZIONE.W
            Case "S" : Return E_Tab_DIREZIONE.S
            Case "SE" : Return E_Tab_DIREZIONE.SE
            Case "SW" : Return E_Tab_DIREZIONE.SW

        End Select


    End Function

    ''' <summary>
    ''' Equivalent temperature difference of one opaque element for day nGiorno and hour nOra. It
    ''' stores the mass and both table readings in the element's output record, then computes three
    ''' corrections. It returns deltaTes plus all corrections, so deltaTem enters only through the
    ''' colour and latitude corrections. With AbilitaTXT set, each value is also written to
    ''' swrScrivi and a row is appended to stringa.
    ''' </summary>
    Private Function function_DeltaTe(ByVal nGiorno As Integer, ByVal nOra As Integer, ByRef disp As Archivi.Edificio.clDispersione_11300, ByRef swrScrivi As System.IO.StreamWriter, ByRef stringa As String) As Double

        On Error Resume Next

        Dim outPRO As Archivi.Edificio.clDispersione_OUTPUT_PRO_C
        ' Con_Accumulo decides which of the element's two output records receives Peso, the deltas
        ' and the corrections.
        If Con_Accumulo Then
            outPRO = disp.outPRO_C_Con_Accumulo
        Else
            outPRO = disp.outPRO_C_Senza_Accumulo
        End If

        ' struttFisica supplies Tipo and TipoOpaca for the table choice below and schermo_Opaca
        ' for the colour correction.
        Dim struttFisica As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)

        Dim neiCalcoli_Escursione_E_Temperatura As Boolean = True

        ' Only opaque walls, doors and cassonetto switch to Table 3.8; other opaque types and
        ' every non-opaque structure keep the default True and use Table 3.9.
        Select Case struttFisica.Tipo
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Struttura_Opaca
                Select Case struttFisica.TipoOpaca
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PARETE, Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE, Archivi.clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                        neiCalcoli_Escursione_E_Temperatura = False
                End Select
        End Select


        ' The element mass, found in dictionaryOPACHE by IDStruttura, is the weight that selects
        ' and interpolates the table columns.
        outPRO.Peso = dictionaryOPACHE.Item(disp.IDStruttura).MassaTotale(False)

        If AbilitaTXT Then swrScrivi.WriteLine("Peso " & outPRO.Peso)

        ' False reads Table 3.8 with the orientation of disp and takes north as the reference.
        ' True reads Table 3.9 with disp.cmbTetto and takes the shaded case as the reference.
        If Not neiCalcoli_Escursione_E_Temperatura Then
            'Parete
            outPRO.deltaTem = Me.function_Tabella_3_8_PARETE(function_DaDirezione_Enumerativo(disp), outPRO.Peso, nOra) 'calcolo ad ogni ora con la stessa direzione
            outPRO.deltaTes = Me.function_Tabella_3_8_PARETE(E_Tab_DIREZIONE.N, outPRO.Peso, nOra)
        Else
            'Tetto
            outPRO.deltaTem = Me.function_Tabella_3_9_COPERTURA_PAVIMENTO(disp.cmbTetto, outPRO.Peso, nOra)
            outPRO.deltaTes = Me.function_Tabella_3_9_COPERTURA_PAVIMENTO(E_Tab39_TETTO.In_ombra, outPRO.Peso, nOra)
        End If

        If AbilitaTXT Then swrScrivi.WriteLine("deltaTem " & outPRO.deltaTem)
        If AbilitaTXT Then swrScrivi.WriteLine("deltaTes " & outPRO.deltaTes)


        ' Corrections are reset first so that a correction whose condition does not apply
        ' contributes 0 rather than a value left from an earlier call.
        outPRO.correzioneColore = 0
        outPRO.correzioneLatitudine = 0
        outPRO.correzioneEscursione = 0

        ' schermo_Opaca 0 and 1 scale deltaTem - deltaTes by about 0.556 and 0.778; any other
        ' value leaves the colour correction at 0. Example: deltaTem 10, deltaTes 4 and
        ' schermo_Opaca 0 give about 3.33.
        Select Case struttFisica.schermo_Opaca
            Case 0
                outPRO.correzioneColore = 0.5555555555555556 * (outPRO.deltaTem - outPRO.deltaTes)
            Case 1
                outPRO.correzioneColore = 0.7777777777777777 * (outPRO.deltaTem - outPRO.deltaTes)
        End Select

        ' Applies only when the town's latitude differs from 40. The ratio of the maximum
        ' irradiance for the element's beta and gamma, at the town and at 40, scales deltaTem -
        ' deltaTes. At exactly 40 this correction stays 0.
        If Not progettoCorrente.istanzaComune.Latitudine_sessagesimale = 40 Then
            Dim IiMax_Longitudine_Comune = outPRO_C_Irr.dictionary_IiMax_Assoluta_BetaGamma_LongitudineComune(KEY_IrrMax_Assoluta_per_beta_gamma(disp.beta, disp.gamma))
            Dim IiMax_Longitudine_40 = outPRO_C_Irr.dictionary_IiMax_Assoluta_BetaGamma_Longitudine40(KEY_IrrMax_Assoluta_per_beta_gamma(disp.beta, disp.gamma))
            outPRO.correzioneLatitudine = IiMax_Longitudine_Comune / IiMax_Longitudine_40 * (outPRO.deltaTem - outPRO.deltaTes)
        End If


        ' The temperature argument is the day's Temperatura_Delta minus the room's design
        ' temperature from dizionarioTProgettoC. If either argument falls outside 0..20, the
        ' helper returns 0.
        outPRO.correzioneEscursione = function_Correzione_Tabelle_3_8__3_9(outPRO_C_Ext.Escursione_giornaliera(nGiorno), outPRO_C_Ext.Temperatura_Delta(nGiorno) - dizionarioTProgettoC.Item(disp.IDLocale))

        If AbilitaTXT Then swrScrivi.WriteLine("correzioneColore " & outPRO.correzioneColore)
        If AbilitaTXT Then swrScrivi.WriteLine("correzioneLatitudine " & outPRO.correzioneLatitudine)
        If AbilitaTXT Then swrScrivi.WriteLine("correzioneEscursione " & outPRO.correzioneEscursione)

        struttFisica = Nothing

        ' Row fields are Peso, deltaTem, deltaTes and the colour, latitude and excursion
        ' corrections, tab-separated and ending with CRLF. stringa is ByRef, so the caller
        ' accumulates rows across calls.
        If AbilitaTXT Then
            stringa = stringa & outPRO.Peso.ToString & vbTab
            stringa = stringa & outPRO.deltaTem.ToString & vbTab
            stringa = stringa & outPRO.deltaTes.ToString & vbTab
            stringa = stringa & outPRO.correzioneColore.ToString & vbTab
            stringa = stringa & outPRO.correzioneLatitudine.ToString & vbTab
            stringa = stringa & outPRO.correzioneEscursione.ToString & vbCrLf
        End If

        ' Example: deltaTes 4, colour 3.33, latitude 0 and excursion 1.2 return 8.53.
        Return outPRO.deltaTes + outPRO.correzioneColore + outPRO.correzioneLatitudine + outPRO.correzioneEscursione

    End Function

    ''' <summary>
    ''' Pre-check for the summer calculation, callable without an instance. It shows a message and
    ''' returns False if no zone is cooled. It does the same if the province CSV is still missing
    ''' after one run of setupcsv.exe; otherwise it returns True.
    ''' </summary>
    Public Shared Function Controllo_EsistonoZoneRaffrescate(progettocorrente As Archivi.clProgetto) As Boolean

        On Error Resume Next

        Dim EsistonoZoneRaffrescate As Boolean = False

        ' Zones are indexed from 1 to gb_numZone, and the loop stops at the first zone whose
        ' RAFFassente is False.
        For numZONA As Integer = 1 To progettocorrente.IstanzaProprieta.gb_numZone
            With progettocorrente.IstanzaProprieta.gb_Zone(numZONA)
                If Not .RAFFassente Then
                    'Ci sono zone raffrescate
                    EsistonoZoneRaffrescate = True
                    Exit For
                End If
            End With
        Next


        If EsistonoZoneRaffrescate = False Then
            Dim stringa As String
            stringa = My.Resources.Il_calcolo_dei_carichi_termici & vbCr
            stringa = stringa & My.Resources.Nel_progetto_non_risultano_zon

            MsgBox(stringa, MsgBoxStyle.Information, "TERMOLOG")
            Return False
        End If


        'Verifico che la tabella con le partita e le irrdiazioni solari minime delle 
        'superifici verticali per la citta selezionata dall'utente con lo scopo di 
        'determinare i Carichi Termici Estivi sia presente

        Dim percorso_csv As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Eseguibile_Archivi, progettocorrente.istanzaComune.Stazione.Provincia & ".csv")

        ' setupcsv.exe is taken from the application folder and awaited with WaitForExit, so the
        ' check below sees whatever it unpacked.
        If Not System.IO.File.Exists(percorso_csv) Then
            'Apro il setup che scompatta i files all'interno di Archivi

            Dim ProcessoEseguibile As System.Diagnostics.Process = New System.Diagnostics.Process()
            ProcessoEseguibile.StartInfo.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "setupcsv.exe")
            ProcessoEseguibile.Start()
            ProcessoEseguibile.WaitForExit()
            ProcessoEseguibile.Dispose()

        End If

        ' If the installer did not produce the file, the user is told and the calculation is
        ' refused.
        If Not System.IO.File.Exists(percorso_csv) Then

            MsgBox(My.Resources.Impossibile_trovare_il_file & progettocorrente.istanzaComune.Stazione.Provincia & ".csv'." & vbCr & _
                   My.Resources.L_aggiornamento_del_software_n, MsgBoxStyle.Information, "TERMOLOG")
            Return False
        End If

        'Else -> Esegue il calcolo dei carichi termici estivi...


        Return True


    End Function

#Region "Strutture Dati"

    ''' <summary>
    ''' One weather sample held as four Double fields: temperature, radiation, humidity and wind.
    ''' </summary>
    Public Structure STRUCT_DATO_METEREOLOGICO
        Public Temperatura As Double
        Public Radiazione As Double
        Public Umidita As Double
        Public Vento As Double
    End Structure

#End Region


End Class
