' Describes a window element by frame material, glazing type and closure type, and derives a
' combined transmittance value from them. CreaSerramento turns a structure code into a preset
' instance by filling the three type properties. CalcolaU is a shared, stateless function that
' takes those three values as arguments. It returns the blended value and hands back the frame
' value Uf, the glazing value Ug and the factor g_gl_n through ByRef parameters. Inside CalcolaU,
' the enums are mapped to Uf and Ug, each is bracketed in a grid of reference values, a Uw is
' interpolated from a 30 by 13 table, and Uw is finally blended with a closure-adjusted value.
Imports TERMOLOG.Computi

Namespace Elementi

    ''' <summary>
    ''' Holds one preset. Only Codice, TipoTelaio, TipoVetro and TipoChiusura are read or written by
    ''' the methods here; the name, flags and dimension fields are plain public data.
    ''' </summary>
    Public Class clWizardStrutture_Serramento
        Public Property Codice As clWizardStrutture_Opaca.CODICE_STRUTTURA
        Public ReadOnly Property CodiceToString As String
            Get
                ' Gives the enum member name with underscores turned into dots, so a code named
                ' SER_01 reads as SER.01.
                Dim C = Codice.ToString
                Return C.Replace("_", ".")
            End Get
        End Property
        ''' <summary>
        ''' CalcolaU maps each member to a fixed Uf. POLIURETANO is 0, so it is also the value of a
        ''' TipoTelaio that was never assigned.
        ''' </summary>
        Public Enum MATERIALE_TELAIO
            POLIURETANO = 0
            PVC = 1
            LEGNO_DURO = 2
            LEGNO_TENERO = 3
            METALLO = 4
            METALLO_TAGLIO = 5
        End Enum
        ''' <summary>
        ''' TipoTelaio, TipoVetro and TipoChiusura correspond, in that order, to the three enum
        ''' arguments of CalcolaU.
        ''' </summary>
        Public Property TipoTelaio As MATERIALE_TELAIO
        Public Property TipoVetro As Finestra.E_TIPO_VETRO
        Public Property TipoChiusura As Finestra.E_TIPO_CHIUSURA
        Public Property Nome As String
        Public Tende, Cassonetto, CassonettoIsolato As Boolean
        Public Altezza, Larghezza, SpessTelaio, NDivOrizz, NDivVert, SpessDiv As Double


        ''' <summary>
        ''' Copies only the preset part: Codice and the three type properties. Nome, the Boolean
        ''' flags and the dimension fields keep their defaults in the copy (Nothing, False, 0).
        ''' Because of On Error Resume Next, a failing assignment is skipped instead of raising an
        ''' error.
        ''' </summary>
        Public Function Clone() As clWizardStrutture_Serramento
            On Error Resume Next

            Dim C As New clWizardStrutture_Serramento
            C.Codice = Codice
            C.TipoTelaio = TipoTelaio
            C.TipoVetro = TipoVetro
            C.TipoChiusura = TipoChiusura

            Return C
        End Function


        ''' <summary>
        ''' Returns the blended value and writes Uf, Ug and g_gl_n back through ByRef. If
        ''' indexTelaio or indexVetro matches no Case, the corresponding ByRef values keep whatever
        ''' the caller passed in, and the lookup goes on with them. Traced case for SER_01
        ''' (LEGNO_DURO, VETRO_SINGOLO, PlasticaSenzaSchiuma): Uf 2.2, Ug 5.7, g_gl_n 0.85, Uw 5.0,
        ''' result 4.0.
        ''' </summary>
        Public Shared Function CalcolaU(ByVal indexTelaio As MATERIALE_TELAIO, ByVal indexVetro As Finestra.E_TIPO_VETRO, ByVal indexChiusure As Finestra.E_TIPO_CHIUSURA, ByRef g_gl_n As Double, ByRef Uf As Double, ByRef Ug As Double) As Double


            ' With this statement, a runtime error jumps to the next statement instead of ending
            ' the call. Any later step then works with whatever values were already set.
            On Error Resume Next


            'SERRAMENTO
            Select Case indexTelaio
                ' Uf comes straight from the frame material. LEGNO_DURO and PVC share 2.2, and
                ' POLIURETANO and METALLO_TAGLIO share 2.8.
                Case MATERIALE_TELAIO.POLIURETANO 'POLIURETANO 
                    Uf = 2.8
                Case MATERIALE_TELAIO.PVC 'PVC 
                    Uf = 2.2
                Case MATERIALE_TELAIO.LEGNO_DURO    ' "LEGNO DURO (PIù DI 600kg/M3)"
                    Uf = 2.2
                Case MATERIALE_TELAIO.LEGNO_TENERO    '"LEGNO TENERO (MENO DI 600Kg/M3)"
                    Uf = 2.0
                Case MATERIALE_TELAIO.METALLO    '' "METALLO"
                    Uf = 7.0
                Case MATERIALE_TELAIO.METALLO_TAGLIO    ' "METALLO CON TAGLIO TERMICO"
                    Uf = 2.8
            End Select


            'VETRATA
            Dim indexMatriceUg As Integer = 0
            ' Each glazing type sets Ug and g_gl_n together. The nested selects pick Ug by
            ' indexMatriceUg, which is set to 0 just above.
            Select Case indexVetro
                Case Finestra.E_TIPO_VETRO.VETRO_SINGOLO 'SINGOLA
                    Ug = 5.7 '
                    g_gl_n = 0.85
                Case Finestra.E_TIPO_VETRO.DOPPIO_VETRO_NORMALE 'DOPPIO VETRO NORMALE
                    Select Case indexMatriceUg
                        Case 0 'PVC
                            Ug = 2.8
                        Case 1 'ALLUMINIO
                            Ug = 2.7
                        Case 2 'DOPPIO VETRO CON RIVESTIMENTO BASSO EMISSIVO
                            Ug = 2.6
                        Case 3 'TAVOLA SELLO
                            Ug = 3.1
                        Case 4 'stranieri
                            Ug = 2.6
                    End Select
                    g_gl_n = 0.75
                Case Finestra.E_TIPO_VETRO.DOPPIO_VETRO_CON_RIVESTIMENTO_BASSO_EMISSIVO 'DOPPIO VETRO CON RIVESTIMENTO BASSO EMISSIVO
                    Select Case indexMatriceUg
                        Case 0 'PVC
                            Ug = 2.0
                        Case 1 ' ALLUMINIO
                            Ug = 1.8
                        Case 2 ' DOPPIO VETRO CON RIVESTIMENTO BASSO EMISSIVO
                            Ug = 1.6
                        Case 3 ' TAVOLA SELLO
                            Ug = 2.4
                        Case 4 'stranieri
                            Ug = 1.6
                    End Select
                    g_gl_n = 0.67
                Case Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE ' TRIPLO VETRO NORMALE
                    Select Case indexMatriceUg
                        Case 0 'PVC
                            Ug = 1.9
                        Case 1 'ALLUMINIO
                            Ug = 1.8
                        Case 2 'DOPPIO VETRO CON RIVESTIMENTO BASSO EMISSIVO
                            Ug = 1.6
                        Case 3 ' TAVOLA SELLO
                            Ug = 2.0
                        Case 4 'stranieri
                            Ug = 1.6
                    End Select
                    g_gl_n = 0.7
                Case Finestra.E_TIPO_VETRO.TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO ' TRIPLO VETRO CON DOPPIO RIVESTIMENTO BASSO EMISSIVO
                    Select Case indexMatriceUg
                        Case 0 'PVC
                            Ug = 1.5
                        Case 1 ' ALLUMINIO
                            Ug = 1.3
                        Case 2 ' DOPPIO VETRO CON RIVESTIMENTO BASSO EMISSIVO
                            Ug = 1.0
                        Case 3 ' TAVOLA SELLO
                            Ug = 1.3
                        Case 4 'stranieri
                            Ug = 0.8
                    End Select
                    g_gl_n = 0.5
            End Select
            '
            '___CALCOLO della Uw
            '
            Dim minUf, maxUf, minUg, maxUg As Integer
            ' Reference Uf values in ascending order, one for each column of the MatrUg rows
            ' below. The loop takes the first segment that contains Uf, so a value sitting on a
            ' boundary falls in the segment with the lower indices. Example: Uf 2.2 gives minUf 6
            ' and maxUf 7 (2.0 to 2.2), and Uf 2.8 gives 8 and 9 (2.6 to 3.0).
            Dim RetUf() As Double = {0.8, 1.0, 1.2, 1.4, 1.6, 1.8, 2.0, 2.2, 2.6, 3.0, 3.4, 3.8, 7.0}
            If Uf >= RetUf(0) And Uf <= RetUf(RetUf.Length - 1) Then
                For J As Integer = 0 To RetUf.Length - 2
                    If Uf >= RetUf(J) And Uf <= RetUf(J + 1) Then
                        minUf = J
                        maxUf = J + 1
                        Exit For
                    End If
                Next
            Else
                ' When Uf is outside the range, the first or last segment is used, so the
                ' interpolation below extrapolates linearly from that edge.
                If Uf <= RetUf(0) Then
                    minUf = 0
                    maxUf = 1
                Else
                    If Uf >= RetUf(RetUf.Length - 1) Then
                        maxUf = RetUf.Length - 1
                        minUf = RetUf.Length - 2
                    End If
                End If
            End If
            '-----
            Dim RetUg() As Double = {5.7, 3.3, 3.2, 3.1, 3.0, 2.9, 2.8, 2.7, 2.6, 2.5, 2.4, 2.3, 2.2, 2.1, 2.0, 1.9, 1.8, 1.7, 1.6, 1.5, 1.4, 1.3, 1.2, 1.1, 1.0, 0.9, 0.8, 0.7, 0.6, 0.5}
            ' RetUg is in descending order, so the comparisons are reversed. Index J corresponds
            ' to row MatrUgJ of the table. Examples: Ug 5.7 gives rows 0 and 1, Ug 2.8 gives 5 and
            ' 6, and Ug 1.6 gives 17 and 18.
            If Ug <= RetUg(0) And Ug >= RetUg(RetUg.Length - 1) Then
                For J As Integer = 0 To RetUg.Length - 2
                    If Ug <= RetUg(J) And Ug >= RetUg(J + 1) Then
                        minUg = J
                        maxUg = J + 1
                        Exit For
                    End If
                Next
            Else
                ' Above 5.7, rows 0 and 1 are used. Below 0.5, rows 28 and 29 are used, so an
                ' out-of-range Ug extrapolates from the nearest edge pair.
                If Ug >= RetUg(0) Then
                    minUg = 0
                    maxUg = 1
                Else
                    If Ug <= RetUg(RetUg.Length - 1) Then
                        maxUg = RetUg.Length - 1
                        minUg = RetUg.Length - 2
                    End If
                End If
            End If


            ' Table of Uw values. Row N belongs to RetUg(N) and column M to RetUf(M), giving 13
            ' entries per row and 30 rows, which matches the lengths of the two reference arrays.
            Dim MatrUg0() As Double = {4.7, 4.8, 4.8, 4.8, 4.9, 4.9, 5.0, 5.0, 5.1, 5.2, 5.2, 5.3, 6.0}     '0
            Dim MatrUg1() As Double = {3.0, 3.0, 3.0, 3.1, 3.1, 3.2, 3.2, 3.3, 3.4, 3.5, 3.5, 3.6, 4.1}     '1
            Dim MatrUg2() As Double = {2.9, 2.9, 3.0, 3.0, 3.0, 3.1, 3.1, 3.2, 3.3, 3.4, 3.5, 3.5, 4.0}     '2
            Dim MatrUg3() As Double = {2.8, 2.8, 2.9, 2.9, 3.0, 3.0, 3.0, 3.1, 3.2, 3.3, 3.4, 3.5, 3.9}     '3
            Dim MatrUg4() As Double = {2.7, 2.8, 2.8, 2.8, 2.9, 2.9, 3.0, 3.1, 3.1, 3.2, 3.3, 3.4, 3.9}     '4
            Dim MatrUg5() As Double = {2.6, 2.7, 2.7, 2.8, 2.8, 2.8, 2.9, 3.0, 3.1, 3.1, 3.2, 3.3, 3.8}     '5
            Dim MatrUg6() As Double = {2.6, 2.6, 2.6, 2.7, 2.7, 2.8, 2.8, 2.9, 3.0, 3.1, 3.1, 3.1, 3.7}     '6
            Dim MatrUg7() As Double = {2.5, 2.5, 2.6, 2.6, 2.6, 2.7, 2.7, 2.8, 2.9, 3.0, 3.1, 3.1, 3.6}     '7
            Dim MatrUg8() As Double = {2.4, 2.4, 2.5, 2.5, 2.6, 2.6, 2.6, 2.7, 2.8, 2.9, 3.0, 3.1, 3.5}     '8
            Dim MatrUg9() As Double = {2.3, 2.4, 2.4, 2.4, 2.5, 2.5, 2.6, 2.7, 2.7, 2.8, 2.9, 3.0, 3.5}     '9
            Dim MatrUg10() As Double = {2.2, 2.3, 2.3, 2.4, 2.4, 2.4, 2.5, 2.6, 2.6, 2.7, 2.8, 2.9, 3.4}     '10
            Dim MatrUg11() As Double = {2.2, 2.2, 2.2, 2.3, 2.3, 2.4, 2.4, 2.5, 2.6, 2.7, 2.7, 2.8, 3.3}     '11
            Dim MatrUg12() As Double = {2.1, 2.1, 2.2, 2.2, 2.2, 2.3, 2.3, 2.4, 2.5, 2.6, 2.7, 2.7, 3.2}     '12
            Dim MatrUg13() As Double = {2.0, 2.0, 2.1, 2.1, 2.2, 2.2, 2.2, 2.3, 2.4, 2.5, 2.6, 2.7, 3.1}     '13
            Dim MatrUg14() As Double = {2.0, 2.0, 2.1, 2.1, 2.1, 2.2, 2.2, 2.3, 2.4, 2.5, 2.6, 2.7, 3.1}     '14
            Dim MatrUg15() As Double = {1.9, 1.9, 2.0, 2.0, 2.1, 2.1, 2.1, 2.3, 2.3, 2.4, 2.5, 2.6, 3.1}     '15
            Dim MatrUg16() As Double = {1.8, 1.9, 1.9, 1.9, 2.0, 2.0, 2.1, 2.2, 2.3, 2.3, 2.4, 2.5, 3.0}     '16
            Dim MatrUg17() As Double = {1.7, 1.8, 1.8, 1.9, 1.9, 1.9, 2.0, 2.1, 2.2, 2.3, 2.3, 2.4, 2.9}     '17
            Dim MatrUg18() As Double = {1.7, 1.7, 1.7, 1.8, 1.8, 1.9, 1.9, 2.0, 2.1, 2.2, 2.3, 2.3, 2.8}     '18
            Dim MatrUg19() As Double = {1.6, 1.6, 1.7, 1.7, 1.7, 1.8, 1.8, 1.9, 2.0, 2.1, 2.2, 2.3, 2.7}     '19
            Dim MatrUg20() As Double = {1.5, 1.5, 1.6, 1.6, 1.7, 1.7, 1.7, 1.9, 1.9, 2.0, 2.1, 2.2, 2.7}     '20
            Dim MatrUg21() As Double = {1.4, 1.5, 1.5, 1.5, 1.6, 1.6, 1.7, 1.8, 1.9, 1.9, 2.0, 2.1, 2.6}     '21
            Dim MatrUg22() As Double = {1.3, 1.4, 1.4, 1.5, 1.5, 1.5, 1.6, 1.7, 1.8, 1.9, 1.9, 2.0, 2.5}     '22
            Dim MatrUg23() As Double = {1.3, 1.3, 1.3, 1.4, 1.4, 1.5, 1.5, 1.6, 1.7, 1.8, 1.9, 1.9, 2.4}     '23
            Dim MatrUg24() As Double = {1.2, 1.2, 1.3, 1.3, 1.3, 1.4, 1.4, 1.5, 1.6, 1.7, 1.8, 1.9, 2.3}     '24
            Dim MatrUg25() As Double = {1.1, 1.1, 1.2, 1.2, 1.3, 1.3, 1.3, 1.5, 1.5, 1.6, 1.7, 1.8, 2.3}     '25
            Dim MatrUg26() As Double = {1.0, 1.1, 1.1, 1.1, 1.2, 1.2, 1.3, 1.4, 1.5, 1.5, 1.6, 1.7, 2.2}     '26
            Dim MatrUg27() As Double = {0.9, 1.0, 1.0, 1.1, 1.1, 1.1, 1.2, 1.3, 1.4, 1.5, 1.5, 1.6, 2.1}     '27
            Dim MatrUg28() As Double = {0.9, 0.9, 0.9, 1.0, 1.0, 1.1, 1.1, 1.2, 1.3, 1.4, 1.5, 1.5, 2.0}     '28
            Dim MatrUg29() As Double = {0.8, 0.8, 0.9, 0.9, 0.9, 1.0, 1.0, 1.2, 1.2, 1.3, 1.4, 1.5, 1.9}     '29
            '----------------------------------
            Dim minUw(12), maxUw(12) As Double
            ' C is 13, the row length. minUw and maxUw are declared with upper bound 12 so that
            ' each can receive a whole row.
            Dim C As Integer = MatrUg0.Length
            ' Copies row minUg into minUw and the following row into maxUw, which is the row that
            ' maxUg points to after the bracketing above.
            Select Case minUg
                Case 0
                    Array.Copy(MatrUg0, minUw, C)
                    Array.Copy(MatrUg1, maxUw, C)
                Case 1
                    Array.Copy(MatrUg1, minUw, C)
                    Array.Copy(MatrUg2, maxUw, C)
                Case 2
                    Array.Copy(MatrUg2, minUw, C)
                    Array.Copy(MatrUg3, maxUw, C)
                Case 3
                    Array.Copy(MatrUg3, minUw, C)
                    Array.Copy(MatrUg4, maxUw, C)
                Case 4
                    Array.Copy(MatrUg4, minUw, C)
                    Array.Copy(MatrUg5, maxUw, C)
                Case 5
                    Array.Copy(MatrUg5, minUw, C)
                    Array.Copy(MatrUg6, maxUw, C)
                Case 6
                    Array.Copy(MatrUg6, minUw, C)
                    Array.Copy(MatrUg7, maxUw, C)
                Case 7
                    Array.Copy(MatrUg7, minUw, C)
                    Array.Copy(MatrUg8, maxUw, C)
                Case 8
                    Array.Copy(MatrUg8, minUw, C)
                    Array.Copy(MatrUg9, maxUw, C)
                Case 9
                    Array.Copy(MatrUg9, minUw, C)
                    Array.Copy(MatrUg10, maxUw, C)
                Case 10
                    Array.Copy(MatrUg10, minUw, C)
                    Array.Copy(MatrUg11, maxUw, C)
                Case 11
                    Array.Copy(MatrUg11, minUw, C)
                    Array.Copy(MatrUg12, maxUw, C)
                Case 12
                    Array.Copy(MatrUg12, minUw, C)
                    Array.Copy(MatrUg13, maxUw, C)
                Case 13
                    Array.Copy(MatrUg13, minUw, C)
                    Array.Copy(MatrUg14, maxUw, C)
                Case 14
                    Array.Copy(MatrUg14, minUw, C)
                    Array.Copy(MatrUg15, maxUw, C)
                Case 15
                    Array.Copy(MatrUg15, minUw, C)
                    Array.Copy(MatrUg16, maxUw, C)
                Case 16
                    Array.Copy(MatrUg16, minUw, C)
                    Array.Copy(MatrUg17, maxUw, C)
                Case 17
                    Array.Copy(MatrUg17, minUw, C)
                    Array.Copy(MatrUg18, maxUw, C)
                Case 18
                    Array.Copy(MatrUg18, minUw, C)
                    Array.Copy(MatrUg19, maxUw, C)
                Case 19
                    Array.Copy(MatrUg19, minUw, C)
                    Array.Copy(MatrUg20, maxUw, C)
                Case 20
                    Array.Copy(MatrUg20, minUw, C)
                    Array.Copy(MatrUg21, maxUw, C)
                Case 21
                    Array.Copy(MatrUg21, minUw, C)
                    Array.Copy(MatrUg22, maxUw, C)
                Case 22
                    Array.Copy(MatrUg22, minUw, C)
                    Array.Copy(MatrUg23, maxUw, C)
                Case 23
                    Array.Copy(MatrUg23, minUw, C)
                    Array.Copy(MatrUg24, maxUw, C)
                Case 24
                    Array.Copy(MatrUg24, minUw, C)
                    Array.Copy(MatrUg25, maxUw, C)
                Case 25
                    Array.Copy(MatrUg25, minUw, C)
                    Array.Copy(MatrUg26, maxUw, C)
                Case 26
                    Array.Copy(MatrUg26, minUw, C)
                    Array.Copy(MatrUg27, maxUw, C)
                Case 27
                    Array.Copy(MatrUg27, minUw, C)
                    Array.Copy(MatrUg28, maxUw, C)
                Case 28
                    Array.Copy(MatrUg28, minUw, C)
                    Array.Copy(MatrUg29, maxUw, C)
                Case 29
                    Array.Copy(MatrUg29, minUw, C)
                    Array.Copy(MatrUg1, maxUw, C)
            End Select
            ' Interpolates linearly along Uf inside row minUg, and the next line does the same in
            ' row maxUg. For SER_01, Uf 2.2 lies between columns 6 and 7. This gives minUwg = 5.0
            ' + 0.2*(5.0-5.0)/0.2 = 5.0 from row 0, and maxUwg = 3.2 + 0.2*(3.3-3.2)/0.2 = 3.3
            ' from row 1.
            Dim minUwg As Double = minUw(minUf) + ((Uf - RetUf(minUf)) * (minUw(maxUf) - minUw(minUf))) / (RetUf(maxUf) - RetUf(minUf))
            Dim maxUwg As Double = maxUw(minUf) + ((Uf - RetUf(minUf)) * (maxUw(maxUf) - maxUw(minUf))) / (RetUf(maxUf) - RetUf(minUf))
            '
            Dim lambdaOut As Double
            ' Interpolates between the two row results along Ug. Numerator and denominator are
            ' both measured on the descending RetUg, so their signs cancel. For SER_01, Ug 5.7
            ' equals RetUg(0), so Uw = minUwg = 5.0. With Ug 5.5, Uw would be 5.0 +
            ' (-0.2)(3.3-5.0)/(-2.4), about 4.86.
            Dim Uw = minUwg + (((Ug - RetUg(minUg)) * (maxUwg - minUwg)) / (RetUg(maxUg) - RetUg(minUg)))
            '
            Dim dRes As Double
            ' Turns Uw into a resistance 1/Uw and adds a fixed amount that depends on the closure
            ' type; Nessuna adds nothing. An unmatched indexChiusure leaves dRes at 0. For SER_01:
            ' 0.1 + 1/5.0 = 0.3.
            Select Case indexChiusure
                Case Finestra.E_TIPO_CHIUSURA.Nessuna
                    'NESSUNA
                    dRes = 1 / Uw
                Case Finestra.E_TIPO_CHIUSURA.Alluminio
                    'ALLUMINIO
                    dRes = 0.01 + 1 / Uw
                Case Finestra.E_TIPO_CHIUSURA.PlasticaSenzaSchiuma
                    'PLASTICA SENZA SCHIUMA
                    dRes = 0.1 + 1 / Uw
                Case Finestra.E_TIPO_CHIUSURA.PlasticaConSchiuma
                    'PLASTICA CON SCHIUMA
                    dRes = 0.15 + 1 / Uw
                Case Finestra.E_TIPO_CHIUSURA.Legno
                    'LEGNO
                    dRes = 0.2 + 1 / Uw
            End Select


            '----------- con telaio -----------
            Dim Altezzarelativa As Double = 0.6
            ' Weighted mix of 0.6 times the closure-adjusted value 1/dRes and 0.4 times the bare
            ' Uw. With Nessuna both parts equal Uw, so the result is Uw itself. For SER_01:
            ' (1/0.3)*0.6 + 5.0*0.4 = 2.0 + 2.0 = 4.0.
            lambdaOut = (1 / dRes) * Altezzarelativa + (Uw * (1 - Altezzarelativa))
            ' When dRes is 0, 1/dRes is Double infinity rather than an error, so lambdaOut becomes
            ' infinite. This line turns that case into a result of 0.
            If Double.IsInfinity(lambdaOut) Then lambdaOut = 0
            Return lambdaOut
        End Function


        ''' <summary>
        ''' Builds a preset from a structure code. Codice is always set, but the type properties are
        ''' filled only for SER_01 to SER_08; any other code leaves them at the zero member of each
        ''' enum. SER_01 to SER_04 share the same settings, and so do SER_05 and SER_06.
        ''' </summary>
        Public Shared Function CreaSerramento(codice As clWizardStrutture_Opaca.CODICE_STRUTTURA) As clWizardStrutture_Serramento
            On Error Resume Next

            Dim c As New clWizardStrutture_Serramento
            c.Codice = codice
            Select Case codice
                Case clWizardStrutture_Opaca.CODICE_STRUTTURA.SER_01
                    c.TipoTelaio = MATERIALE_TELAIO.LEGNO_DURO
                    c.TipoVetro = Finestra.E_TIPO_VETRO.VETRO_SINGOLO
                    c.TipoChiusura = Finestra.E_TIPO_CHIUSURA.PlasticaSenzaSchiuma
                Case clWizardStrutture_Opaca.CODICE_STRUTTURA.SER_02
                    c.TipoTelaio = MATERIALE_TELAIO.LEGNO_DURO
                    c.TipoVetro = Finestra.E_TIPO_VETRO.VETRO_SINGOLO
                    c.TipoChiusura = Finestra.E_TIPO_CHIUSURA.PlasticaSenzaSchiuma
                Case clWizardStrutture_Opaca.CODICE_STRUTTURA.SER_03
                    c.TipoTelaio = MATERIALE_TELAIO.LEGNO_DURO
                    c.TipoVetro = Finestra.E_TIPO_VETRO.VETRO_SINGOLO
                    c.TipoChiusura = Finestra.E_TIPO_CHIUSURA.PlasticaSenzaSchiuma
                Case clWizardStrutture_Opaca.CODICE_STRUTTURA.SER_04
                    c.TipoTelaio = MATERIALE_TELAIO.LEGNO_DURO
                    c.TipoVetro = Finestra.E_TIPO_VETRO.VETRO_SINGOLO
                    c.TipoChiusura = Finestra.E_TIPO_CHIUSURA.PlasticaSenzaSchiuma
                Case clWizardStrutture_Opaca.CODICE_STRUTTURA.SER_05
                    c.TipoTelaio = MATERIALE_TELAIO.METALLO
                    c.TipoVetro = Finestra.E_TIPO_VETRO.DOPPIO_VETRO_NORMALE
                    c.TipoChiusura = Finestra.E_TIPO_CHIUSURA.Alluminio
                Case clWizardStrutture_Opaca.CODICE_STRUTTURA.SER_06
                    c.TipoTelaio = MATERIALE_TELAIO.METALLO
                    c.TipoVetro = Finestra.E_TIPO_VETRO.DOPPIO_VETRO_NORMALE
                    c.TipoChiusura = Finestra.E_TIPO_CHIUSURA.Alluminio
                Case clWizardStrutture_Opaca.CODICE_STRUTTURA.SER_07
                    c.TipoTelaio = MATERIALE_TELAIO.METALLO_TAGLIO
                    c.TipoVetro = Finestra.E_TIPO_VETRO.DOPPIO_VETRO_NORMALE
                    c.TipoChiusura = Finestra.E_TIPO_CHIUSURA.Alluminio
                Case clWizardStrutture_Opaca.CODICE_STRUTTURA.SER_08
                    c.TipoTelaio = MATERIALE_TELAIO.METALLO_TAGLIO
                    c.TipoVetro = Finestra.E_TIPO_VETRO.TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO
                    c.TipoChiusura = Finestra.E_TIPO_CHIUSURA.Alluminio
            End Select

            ' No value is computed here. CalcolaU takes the three type properties as separate
            ' arguments, so the instance carries no result of its own.
            Return c

        End Function

    End Class


End Namespace
