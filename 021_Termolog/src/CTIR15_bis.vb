''' <summary>
''' Turns a construction type and a thickness in centimetres into a thermal transmittance U, and
''' wraps that value in an Archivi.Elementi.Precalcolata. Four of the five tables also take a
''' climatic zone group and a construction period. Each GetU_Prospetto function fills a small table
''' for the chosen case and returns the end value for thicknesses outside the tabulated range.
''' Inside the range, it linearly interpolates between the two 5 cm columns around the thickness,
''' treating zero cells as missing. The CreaPrecalcolata overloads are picked by the enum type of
''' their first argument; each builds the name, thickness and source label, calls the matching GetU
''' function and then Normalizza. All members are Shared and no state is kept between calls.
''' </summary>
Public Class CTIR15_bis
#Region "Enum"
    ''' <summary>
    ''' Wall types for GetU_Prospetto2. The Select there maps each member to a table row from 0 to 4
    ''' in this same order.
    ''' </summary>
    Enum E_TIPO_PROSPETTO2
        MURATURA_DI_PIETRAME_INTONACATA                                 ' Muratura di pietrame intonacata
        MURATURA_DI_MATTONI_PIENI_INTONACATI_SULLE_DUE_FACCE            ' Muratura di mattoni pieni intonacati sulle due facce
        MURATURA_DI_MATTONI_SEMIPIENI_O_TUFO                            ' Muratura di mattoni semipieni o tufo
        PANNELLO_PREFABBRICATO_IN_CALCESTRUZZO_NON_ISOLATO              ' Pannello prefabbricato in calcestruzzo non isolato
        PARETE_A_CASSA_VUOTA_CON_MATTONI_FORATI_C                       ' Parete a cassa vuota con mattoni forati
    End Enum

    ''' <summary>
    ''' The two insulated-wall cases of GetU_Prospetto3. They differ in which cells are filled and
    ''' in the upper thickness limit, 40 cm or 35 cm.
    ''' </summary>
    Enum E_TIPO_PROSPETTO3
        CHIUSURE_VERTICALI_OPACHE_COIBENTATE                            ' Chiusure verticali opache coibentate
        CHIUSURE_VERTICALI_OPACHE_COIBENTATE_AMBIENTI_INTERNI           ' Chiusure verticali opache coibentate per murature tra ambienti interni
    End Enum

    ''' <summary>
    ''' Floor and base types for GetU_Prospetto4. Only
    ''' SOLAI_SOTTO_AMBIENTI_NON_CLIMATIZZATI_COIBENTATI and the three coibentato bases read Zona
    ''' and Anni. The others have one fixed row.
    ''' </summary>
    Enum E_TIPO_PROSPETTO4
        SOLETTA_LATEROCEMENTO                                           ' Soletta laterocemento	
        SOLAIO_PREFABBRCATO_CLS_TIPO_PREDALLES                          ' Solaio prefabbrcato cls tipo predalles	
        SOLAI_SOTTO_AMBIENTI_NON_CLIMATIZZATI_COIBENTATI                ' Solai sotto ambienti non climatizzati coibentati	
        SOLETTA_LATEROCEMENTO_SU_CANTINA                                ' Soletta laterocemento su cantina
        SOLETTA_LATEROCEMENTO_SU_VESPAIO_O_PILOTIS                      ' Soletta laterocemento su vespaio o pilotis	
        BASAMENTO_IN_CLS_SU_TERRENO                                     ' Basamento in cls su terreno	
        BASAMENTO_SU_VESPAIO_O_CANTINA_COIBENTATI                       ' Basamento su vespaio o cantina coibentati	
        BASAMENTO_SU_PILOTIS_COIBENTATO                                 ' Basamento su pilotis coibentato	
        BASAMENTO_SU_TERRENO_COIBENTATO                                 ' Basamento su terreno coibentato
    End Enum

    ''' <summary>
    ''' Flat-roof types for GetU_Prospetto5. Only the coibentate case depends on Zona and Anni.
    ''' </summary>
    Enum E_TIPO_PROSPETTO5
        COPERTURE_PIANE_NON_COIBENTATE                                  ' Coperture piane non coibentate
        COPERTURE_PIANE_COIBENTATE                                      ' Coperture piane coibentate
    End Enum

    ''' <summary>
    ''' Roof types for GetU_Prospetto6. Only STRUTTURE_COIBENTATE depends on Zona and Anni.
    ''' </summary>
    Enum E_TIPO_PROSPETTO6
        TETTO_FALDA_IN_LATERIZIO                                        ' Tetto falda in laterizio
        TETTO_IN_LEGNO                                                  ' Tetto in legno
        STRUTTURE_COIBENTATE                                            ' Strutture coibentate
    End Enum

    ''' <summary>
    ''' Climatic zone group used to pick the value set for insulated cases. Combined with E_ANNI,
    ''' the CD values for 1986-1991 always equal the EF values for 1976-1985 in the tables below.
    ''' </summary>
    Enum E_ZONA_CLIMATICA
        CD                                                              ' CD
        EF                                                              ' E F
    End Enum

    ''' <summary>
    ''' Construction period that, with the zone group, picks one of four value sets for the
    ''' insulated cases.
    ''' </summary>
    Enum E_ANNI
        ANNI_1976_1985                                                  ' 1976  1985
        ANNI_1986_1991                                                  ' 1986  1991
    End Enum
#End Region

#Region "Prospetti"
    ''' <summary>
    ''' Returns U for a wall row, with thickness columns at 15, 20, ... 60 cm. Zona and Anni play no
    ''' part. The result is 0 when the relevant cells are empty.
    ''' </summary>
    Shared Function GetU_Prospetto2(ByVal tipo As E_TIPO_PROSPETTO2, ByVal spessore As Double) As Double
        ' With this, any runtime error skips only the failing statement. The function then returns
        ' whatever was last assigned to it, which is 0 if nothing was.
        On Error Resume Next
        Dim indice_1 As Integer
        ' A value outside the five cases leaves indice_1 at 0, so the pietrame row is read.
        Select Case (tipo)
            Case E_TIPO_PROSPETTO2.MURATURA_DI_PIETRAME_INTONACATA
                indice_1 = 0
            Case E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_PIENI_INTONACATI_SULLE_DUE_FACCE
                indice_1 = 1
            Case E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_SEMIPIENI_O_TUFO
                indice_1 = 2
            Case E_TIPO_PROSPETTO2.PANNELLO_PREFABBRICATO_IN_CALCESTRUZZO_NON_ISOLATO
                indice_1 = 3
            Case E_TIPO_PROSPETTO2.PARETE_A_CASSA_VUOTA_CON_MATTONI_FORATI_C
                indice_1 = 4
        End Select

        ' The first index is the row from indice_1 and the second is column k for thickness 15 +
        ' 5k cm. Only rows 0-4 and columns 0-9 are filled, and a 0 marks a thickness the table has
        ' no value for.
        Dim Prospetto2(10, 10) As Double
        Prospetto2(0, 0) = 0.0
        Prospetto2(1, 0) = 2.59
        Prospetto2(2, 0) = 2.19
        Prospetto2(3, 0) = 3.59
        Prospetto2(4, 0) = 0.0
        Prospetto2(0, 1) = 0.0
        Prospetto2(1, 1) = 2.58
        Prospetto2(2, 1) = 1.96
        Prospetto2(3, 1) = 3.28
        Prospetto2(4, 1) = 0.0
        Prospetto2(0, 2) = 0.0
        Prospetto2(1, 2) = 2.01
        Prospetto2(2, 2) = 1.76
        Prospetto2(3, 2) = 3.02
        Prospetto2(4, 2) = 0.0
        ' The pietrame row starts at column 3 (30 cm) and the cassa vuota row spans columns 3-7
        ' (30 to 50 cm). The pannello row stops after column 5 (40 cm).
        Prospetto2(0, 3) = 2.99
        Prospetto2(1, 3) = 1.77
        Prospetto2(2, 3) = 1.57
        Prospetto2(3, 3) = 2.8
        Prospetto2(4, 3) = 1.15
        Prospetto2(0, 4) = 2.76
        Prospetto2(1, 4) = 1.56
        Prospetto2(2, 4) = 1.41
        Prospetto2(3, 4) = 2.61
        Prospetto2(4, 4) = 1.1
        Prospetto2(0, 5) = 2.57
        Prospetto2(1, 5) = 1.39
        Prospetto2(2, 5) = 1.26
        Prospetto2(3, 5) = 2.44
        Prospetto2(4, 5) = 1.1
        Prospetto2(0, 6) = 2.4
        Prospetto2(1, 6) = 1.25
        Prospetto2(2, 6) = 1.14
        Prospetto2(3, 6) = 0.0
        Prospetto2(4, 6) = 1.1
        Prospetto2(0, 7) = 2.25
        Prospetto2(1, 7) = 1.14
        Prospetto2(2, 7) = 1.04
        Prospetto2(3, 7) = 0.0
        Prospetto2(4, 7) = 1.1
        Prospetto2(0, 8) = 2.11
        Prospetto2(1, 8) = 1.07
        Prospetto2(2, 8) = 0.96
        Prospetto2(3, 8) = 0
        Prospetto2(4, 8) = 0
        Prospetto2(0, 9) = 2.0
        Prospetto2(1, 9) = 1.04
        Prospetto2(2, 9) = 0.9
        Prospetto2(3, 9) = 0
        Prospetto2(4, 9) = 0
        ' Column index of the current loop step. It starts at 0 together with s = 15 and is bumped
        ' at the end of every pass, so it always equals (s - 15) / 5.
        Dim indice_2 As Integer
        ' Below 15 cm the 15 cm column is returned as is. For pietrame and cassa vuota that cell
        ' is 0, so the result is 0.
        If spessore < 15 Then
            GetU_Prospetto2 = Prospetto2(indice_1, 0)
        ElseIf spessore > 60 Then
            GetU_Prospetto2 = Prospetto2(indice_1, 9)
        Else
            ' Walks the nine 5 cm intervals from 15-20 to 55-60. The first interval that contains
            ' the thickness and has at least one filled end decides the result.
            For s As Double = 15 To 55 Step 5
                ' Both bounds are inclusive, so a value such as 20 first matches 15-20.
                ' Interpolating with (20 - 15) / 5 = 1 then gives exactly the 20 cm column.
                If s <= spessore And spessore <= s + 5 Then
                    Dim x As Double = Prospetto2(indice_1, indice_2)
                    Dim y As Double = Prospetto2(indice_1, indice_2 + 1)
                    ' Example: mattoni pieni (row 1) at 27 cm matches s = 25 with x = 2.01 and y =
                    ' 1.77, giving 2.01 + (1.77 - 2.01) * 2 / 5 = 1.914.
                    If x > 0 And y > 0 Then
                        GetU_Prospetto2 = x + (y - x) * (spessore - s) / 5
                        Exit For
                    ElseIf x > 0 Then
                        GetU_Prospetto2 = x
                        Exit For
                    ElseIf y > 0 Then
                        GetU_Prospetto2 = y
                        Exit For
                    End If
                End If
                ' When both ends are 0 the loop goes on without assigning. If no later interval
                ' contains the thickness, for example pietrame at 17 cm, the function returns 0.
                indice_2 += 1
            Next
        End If
    End Function
    ''' <summary>
    ''' Returns U for the two insulated-wall cases from Zona and Anni. Cell k stands for 25 + 5k cm.
    ''' Below 25 cm cell 0 is used, and above the case's limit the cell in indice_2 is used.
    ''' </summary>
    Shared Function GetU_Prospetto3(ByVal tipo As E_TIPO_PROSPETTO3, ByVal Zona As E_ZONA_CLIMATICA, ByVal Anni As E_ANNI, ByVal spessore As Double) As Double
        On Error Resume Next
        Dim indice_2 As Integer
        ' Only cells 0, 1, 3 and 4 (first case) or 0, 1 and 3 (second case) are filled. Cell 2 is
        ' always 0, so the interpolation skips it.
        Dim Prospetto3(10) As Double
        ' Upper thickness limit of the loop, set per case. An unknown tipo leaves it and indice_2
        ' at 0, and every thickness then returns 0.
        Dim massimo As Double

        ' A Zona or Anni value outside the listed cases leaves the table all zero, so the result
        ' is 0.
        Select Case tipo
            Case E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE
                Select Case Zona
                    Case E_ZONA_CLIMATICA.CD                    ' CD
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985          ' 1976  1985
                                Prospetto3(0) = 1.2
                                Prospetto3(1) = 1.15
                                Prospetto3(3) = 1.1
                                Prospetto3(4) = 1.1
                            Case E_ANNI.ANNI_1986_1991          ' 1986  1991
                                Prospetto3(0) = 0.81
                                Prospetto3(1) = 0.79
                                Prospetto3(3) = 0.76
                                Prospetto3(4) = 0.76
                        End Select
                    Case E_ZONA_CLIMATICA.EF                    ' E F
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985          ' 1976  1985
                                Prospetto3(0) = 0.81
                                Prospetto3(1) = 0.79
                                Prospetto3(3) = 0.76
                                Prospetto3(4) = 0.76
                            Case E_ANNI.ANNI_1986_1991          ' 1986  1991
                                Prospetto3(0) = 0.61
                                Prospetto3(1) = 0.6
                                Prospetto3(3) = 0.59
                                Prospetto3(4) = 0.59
                        End Select
                End Select
                ' The 40 cm limit makes the loop cover 25-40 cm, and cell 4 is the value above 40
                ' cm.
                massimo = 40
                indice_2 = 4
            Case E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE_AMBIENTI_INTERNI
                Select Case Zona
                    Case E_ZONA_CLIMATICA.CD                    ' CD
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985          ' 1976  1985
                                Prospetto3(0) = 1.11
                                Prospetto3(1) = 0.99
                                Prospetto3(3) = 0.98
                            Case E_ANNI.ANNI_1986_1991          ' 1986  1991
                                Prospetto3(0) = 0.77
                                Prospetto3(1) = 0.71
                                Prospetto3(3) = 0.7
                        End Select
                    Case E_ZONA_CLIMATICA.EF                    ' E F
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985          ' 1976  1985
                                Prospetto3(0) = 0.77
                                Prospetto3(1) = 0.71
                                Prospetto3(3) = 0.7
                            Case E_ANNI.ANNI_1986_1991          ' 1986  1991
                                Prospetto3(0) = 0.59
                                Prospetto3(1) = 0.55
                                Prospetto3(3) = 0.55
                        End Select
                End Select
                ' The 35 cm limit makes the loop cover 25-35 cm, and cell 3 is the value above 35
                ' cm.
                massimo = 35
                indice_2 = 3
        End Select
        ' Cell index of the current loop step, equal to (s - 25) / 5.
        Dim indice_3 As Integer
        If spessore < 25 Then
            GetU_Prospetto3 = Prospetto3(0)
        ElseIf spessore > massimo Then
            GetU_Prospetto3 = Prospetto3(indice_2)
        Else
            ' The limit minus 1 makes the last s equal to the limit minus 5, so the last interval
            ' ends exactly at the limit. With 40 the steps are 25, 30 and 35.
            For s As Double = 25 To massimo - 1 Step 5
                If s <= spessore And spessore <= s + 5 Then
                    Dim x As Double = Prospetto3(indice_3)
                    Dim y As Double = Prospetto3(indice_3 + 1)
                    ' Example: first case, CD, 1976-1985, at 27 cm gives 1.2 + (1.15 - 1.2) * 2 /
                    ' 5 = 1.18.
                    If x > 0 And y > 0 Then
                        GetU_Prospetto3 = x + (y - x) * (spessore - s) / 5
                        Exit For
                    ElseIf x > 0 Then
                        GetU_Prospetto3 = x
                        Exit For
                    ElseIf y > 0 Then
                        GetU_Prospetto3 = y
                        Exit For
                    End If
                End If
                ' Advances in step with s. With both ends 0 and no Exit, the next interval is
                ' tried and the result may stay 0.
                indice_3 += 1
            Next
        End If
    End Function

    ''' <summary>
    ''' Returns U for a floor or base type, with cells 0-3 at 20, 25, 30 and 35 cm. Below 20 cm cell
    ''' 0 is returned, and above 35 cm cell 3.
    ''' </summary>
    Shared Function GetU_Prospetto4(ByVal tipo As E_TIPO_PROSPETTO4, ByVal Zona As E_ZONA_CLIMATICA, ByVal Anni As E_ANNI, ByVal spessore As Double) As Double
        On Error Resume Next
        Dim indice_2 As Integer
        Dim Prospetto4(10) As Double
        ' Fixed upper limit, so the loop below runs with s = 20, 25 and 30.
        Dim massimo As Double = 35

        ' Types with a single row ignore Zona and Anni. For the zone-dependent types, an unmatched
        ' combination or an unknown tipo leaves all cells 0 and the result 0.
        Select Case tipo
            Case E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO                                ' Soletta laterocemento
                Prospetto4(0) = 1.7
                Prospetto4(1) = 1.6
                Prospetto4(2) = 1.4
                Prospetto4(3) = 1.3
            Case E_TIPO_PROSPETTO4.SOLAIO_PREFABBRCATO_CLS_TIPO_PREDALLES               ' Solaio prefabbrcato cls tipo predalles
                Prospetto4(0) = 2.15
                Prospetto4(1) = 2.0
                Prospetto4(2) = 1.85
                Prospetto4(3) = 1.75
            Case E_TIPO_PROSPETTO4.SOLAI_SOTTO_AMBIENTI_NON_CLIMATIZZATI_COIBENTATI     ' Solai sotto ambienti non climatizzati coibentati	
                Select Case Zona
                    Case E_ZONA_CLIMATICA.CD                                            ' CD
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985                                  ' 1976  1985
                                Prospetto4(0) = 1.7
                                Prospetto4(1) = 1.6
                                Prospetto4(2) = 1.4
                                Prospetto4(3) = 1.3
                            Case E_ANNI.ANNI_1986_1991                                  ' 1986  1991
                                Prospetto4(0) = 1.01
                                Prospetto4(1) = 0.97
                                Prospetto4(2) = 0.9
                                Prospetto4(3) = 0.86
                        End Select
                    Case E_ZONA_CLIMATICA.EF                                            ' E F
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985                                  ' 1976  1985
                                Prospetto4(0) = 1.01
                                Prospetto4(1) = 0.97
                                Prospetto4(2) = 0.9
                                Prospetto4(3) = 0.86
                            Case E_ANNI.ANNI_1986_1991                                  ' 1986  1991
                                Prospetto4(0) = 0.72
                                Prospetto4(1) = 0.7
                                Prospetto4(2) = 0.66
                                Prospetto4(3) = 0.64
                        End Select
                End Select
            Case E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_CANTINA                     ' Soletta laterocemento su cantina
                Prospetto4(0) = 1.45
                Prospetto4(1) = 1.35
                Prospetto4(2) = 1.25
                Prospetto4(3) = 1.15
            Case E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_VESPAIO_O_PILOTIS           ' Soletta laterocemento su vespaio o pilotis
                Prospetto4(0) = 1.75
                Prospetto4(1) = 1.65
                Prospetto4(2) = 1.5
                Prospetto4(3) = 1.3
            Case E_TIPO_PROSPETTO4.BASAMENTO_IN_CLS_SU_TERRENO                          ' Basamento in cls su terreno
                Prospetto4(0) = 2.0
                Prospetto4(1) = 1.8
                Prospetto4(2) = 1.65
                Prospetto4(3) = 1.5
            Case E_TIPO_PROSPETTO4.BASAMENTO_SU_VESPAIO_O_CANTINA_COIBENTATI            ' Basamento su vespaio o cantina coibentati	
                Select Case Zona
                    Case E_ZONA_CLIMATICA.CD                                            ' CD
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985                                  ' 1976  1985
                                Prospetto4(0) = 1.45
                                Prospetto4(1) = 1.35
                                Prospetto4(2) = 1.25
                                Prospetto4(3) = 1.15
                            Case E_ANNI.ANNI_1986_1991                                  ' 1986  1991
                                Prospetto4(0) = 1.06
                                Prospetto4(1) = 1.0
                                Prospetto4(2) = 0.95
                                Prospetto4(3) = 0.9
                        End Select
                    Case E_ZONA_CLIMATICA.EF                                            ' E F
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985                                  ' 1976  1985
                                Prospetto4(0) = 1.06
                                Prospetto4(1) = 1.0
                                Prospetto4(2) = 0.95
                                Prospetto4(3) = 0.9
                            Case E_ANNI.ANNI_1986_1991                                  ' 1986  1991
                                Prospetto4(0) = 0.84
                                Prospetto4(1) = 0.81
                                Prospetto4(2) = 0.77
                                Prospetto4(3) = 0.73
                        End Select
                End Select
            Case E_TIPO_PROSPETTO4.BASAMENTO_SU_PILOTIS_COIBENTATO                      ' Basamento su pilotis coibentato
                Select Case Zona
                    Case E_ZONA_CLIMATICA.CD                                            ' CD
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985                                  ' 1976  1985
                                Prospetto4(0) = 1.75
                                Prospetto4(1) = 1.65
                                Prospetto4(2) = 1.5
                                Prospetto4(3) = 1.3
                            Case E_ANNI.ANNI_1986_1991                                  ' 1986  1991
                                Prospetto4(0) = 1.22
                                Prospetto4(1) = 1.17
                                Prospetto4(2) = 1.1
                                Prospetto4(3) = 0.98
                        End Select
                    Case E_ZONA_CLIMATICA.EF                                            ' E F
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985                                  ' 1976  1985
                                Prospetto4(0) = 1.22
                                Prospetto4(1) = 1.17
                                Prospetto4(2) = 1.1
                                Prospetto4(3) = 0.98
                            Case E_ANNI.ANNI_1986_1991                                  ' 1986  1991
                                Prospetto4(0) = 0.93
                                Prospetto4(1) = 0.9
                                Prospetto4(2) = 0.86
                                Prospetto4(3) = 0.79
                        End Select
                End Select
            Case E_TIPO_PROSPETTO4.BASAMENTO_SU_TERRENO_COIBENTATO                      ' Basamento su terreno coibentato
                Select Case Zona
                    Case E_ZONA_CLIMATICA.CD                                            ' CD
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985                                  ' 1976  1985
                                Prospetto4(0) = 2.0
                                Prospetto4(1) = 1.8
                                Prospetto4(2) = 1.65
                                Prospetto4(3) = 1.5
                            Case E_ANNI.ANNI_1986_1991                                  ' 1986  1991
                                Prospetto4(0) = 1.33
                                Prospetto4(1) = 1.24
                                Prospetto4(2) = 1.17
                                Prospetto4(3) = 1.1
                        End Select
                    Case E_ZONA_CLIMATICA.EF                                            ' E F
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985                                  ' 1976  1985
                                Prospetto4(0) = 1.33
                                Prospetto4(1) = 1.24
                                Prospetto4(2) = 1.17
                                Prospetto4(3) = 1.1
                            Case E_ANNI.ANNI_1986_1991                                  ' 1986  1991
                                Prospetto4(0) = 1.0
                                Prospetto4(1) = 0.9
                                ' Here cells 1 and 2 are equal, so 25-30 cm interpolates to a
                                ' constant 0.9.
                                Prospetto4(2) = 0.9
                                Prospetto4(3) = 0.86
                        End Select
                End Select
        End Select
        ' The clamps return the end cells directly, without the zero check done in the loop.
        If spessore < 20 Then
            GetU_Prospetto4 = Prospetto4(0)
        ElseIf spessore > massimo Then
            GetU_Prospetto4 = Prospetto4(3)
        Else
            ' Example: SOLETTA_LATEROCEMENTO at 22 cm matches s = 20 and gives 1.7 + (1.6 - 1.7) *
            ' 2 / 5 = 1.66.
            For s As Double = 20 To massimo - 1 Step 5
                If s <= spessore And spessore <= s + 5 Then
                    Dim x As Double = Prospetto4(indice_2)
                    Dim y As Double = Prospetto4(indice_2 + 1)
                    ' Every filled row here has all four cells non-zero, so in practice this
                    ' branch interpolates.
                    If x > 0 And y > 0 Then
                        GetU_Prospetto4 = x + (y - x) * (spessore - s) / 5
                        Exit For
                    ElseIf x > 0 Then
                        GetU_Prospetto4 = x
                        Exit For
                    ElseIf y > 0 Then
                        GetU_Prospetto4 = y
                        Exit For
                    End If
                End If
                ' Keeps the cell index equal to (s - 20) / 5.
                indice_2 += 1
            Next
        End If
    End Function

    ''' <summary>
    ''' Returns U for flat roofs on the same 20-35 cm grid and with the same clamping and
    ''' interpolation as GetU_Prospetto4.
    ''' </summary>
    Shared Function GetU_Prospetto5(ByVal tipo As E_TIPO_PROSPETTO5, ByVal Zona As E_ZONA_CLIMATICA, ByVal Anni As E_ANNI, ByVal spessore As Double) As Double
        On Error Resume Next
        Dim indice_2 As Integer
        Dim Prospetto5(10) As Double
        Dim massimo As Double = 35

        Select Case tipo
            ' The non-coibentate row is fixed and equals the coibentate CD 1976-1985 row.
            Case E_TIPO_PROSPETTO5.COPERTURE_PIANE_NON_COIBENTATE                       ' Coperture piane non coibentate
                Prospetto5(0) = 1.85
                Prospetto5(1) = 1.7
                Prospetto5(2) = 1.5
                Prospetto5(3) = 1.35
            Case E_TIPO_PROSPETTO5.COPERTURE_PIANE_COIBENTATE                           ' Coperture piane coibentate
                Select Case Zona
                    Case E_ZONA_CLIMATICA.CD                                            ' CD
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985                                  ' 1976  1985
                                Prospetto5(0) = 1.85
                                Prospetto5(1) = 1.7
                                Prospetto5(2) = 1.5
                                Prospetto5(3) = 1.35
                            Case E_ANNI.ANNI_1986_1991                                  ' 1986  1991
                                Prospetto5(0) = 1.06
                                Prospetto5(1) = 1.01
                                Prospetto5(2) = 0.93
                                Prospetto5(3) = 0.88
                        End Select
                    Case E_ZONA_CLIMATICA.EF                                            ' E F
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985                                  ' 1976  1985
                                Prospetto5(0) = 1.06
                                Prospetto5(1) = 1.01
                                Prospetto5(2) = 0.93
                                Prospetto5(3) = 0.88
                            Case E_ANNI.ANNI_1986_1991                                  ' 1986  1991
                                Prospetto5(0) = 0.75
                                Prospetto5(1) = 0.72
                                Prospetto5(2) = 0.68
                                Prospetto5(3) = 0.65
                        End Select
                End Select
        End Select
        ' Example: coibentate, EF, 1986-1991, at 33 cm matches s = 30 and gives 0.68 + (0.65 -
        ' 0.68) * 3 / 5 = 0.662.
        If spessore < 20 Then
            GetU_Prospetto5 = Prospetto5(0)
        ElseIf spessore > massimo Then
            GetU_Prospetto5 = Prospetto5(3)
        Else
            For s As Double = 20 To massimo - 1 Step 5
                If s <= spessore And spessore <= s + 5 Then
                    Dim x As Double = Prospetto5(indice_2)
                    Dim y As Double = Prospetto5(indice_2 + 1)
                    If x > 0 And y > 0 Then
                        GetU_Prospetto5 = x + (y - x) * (spessore - s) / 5
                        Exit For
                    ElseIf x > 0 Then
                        GetU_Prospetto5 = x
                        Exit For
                    ElseIf y > 0 Then
                        GetU_Prospetto5 = y
                        Exit For
                    End If
                End If
                indice_2 += 1
            Next
        End If
    End Function

    ''' <summary>
    ''' Returns U for roofs on the same 20-35 cm grid and with the same clamping and interpolation
    ''' as GetU_Prospetto4.
    ''' </summary>
    Shared Function GetU_Prospetto6(ByVal tipo As E_TIPO_PROSPETTO6, ByVal Zona As E_ZONA_CLIMATICA, ByVal Anni As E_ANNI, ByVal spessore As Double) As Double
        On Error Resume Next
        Dim indice_2 As Integer
        Dim Prospetto6(10) As Double
        Dim massimo As Double = 35

        Select Case tipo
            Case E_TIPO_PROSPETTO6.TETTO_FALDA_IN_LATERIZIO
                Prospetto6(0) = 2.2
                Prospetto6(1) = 2.1
                Prospetto6(2) = 1.8
                Prospetto6(3) = 1.6
            ' All four cells are equal, so a wooden roof gives 1.8 at any thickness.
            Case E_TIPO_PROSPETTO6.TETTO_IN_LEGNO
                Prospetto6(0) = 1.8
                Prospetto6(1) = 1.8
                Prospetto6(2) = 1.8
                Prospetto6(3) = 1.8
            Case E_TIPO_PROSPETTO6.STRUTTURE_COIBENTATE
                Select Case Zona
                    Case E_ZONA_CLIMATICA.CD                                                ' CD
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985                                      ' 1976  1985
                                Prospetto6(0) = 2.2
                                Prospetto6(1) = 2.1
                                Prospetto6(2) = 1.8
                                Prospetto6(3) = 1.6
                            Case E_ANNI.ANNI_1986_1991                                      ' 1986  1991
                                Prospetto6(0) = 1.17
                                Prospetto6(1) = 1.14
                                Prospetto6(2) = 1.05
                                Prospetto6(3) = 0.97
                        End Select
                    Case E_ZONA_CLIMATICA.EF                                                ' E F
                        Select Case Anni
                            Case E_ANNI.ANNI_1976_1985                                      ' 1976  1985
                                Prospetto6(0) = 1.17
                                Prospetto6(1) = 1.14
                                Prospetto6(2) = 1.05
                                Prospetto6(3) = 0.97
                            Case E_ANNI.ANNI_1986_1991                                      ' 1986  1991
                                Prospetto6(0) = 0.8
                                Prospetto6(1) = 0.78
                                Prospetto6(2) = 0.74
                                Prospetto6(3) = 0.7
                        End Select
                End Select
        End Select

        ' Unmatched Zona or Anni for STRUTTURE_COIBENTATE leaves all cells 0, and every thickness
        ' then returns 0.
        If spessore < 20 Then
            GetU_Prospetto6 = Prospetto6(0)
        ElseIf spessore > massimo Then
            GetU_Prospetto6 = Prospetto6(3)
        Else
            ' Example: TETTO_FALDA_IN_LATERIZIO at 28 cm matches s = 25 and gives 2.1 + (1.8 -
            ' 2.1) * 3 / 5 = 1.92.
            For s As Double = 20 To massimo - 1 Step 5
                If s <= spessore And spessore <= s + 5 Then
                    Dim x As Double = Prospetto6(indice_2)
                    Dim y As Double = Prospetto6(indice_2 + 1)
                    If x > 0 And y > 0 Then
                        GetU_Prospetto6 = x + (y - x) * (spessore - s) / 5
                        Exit For
                    ElseIf x > 0 Then
                        GetU_Prospetto6 = x
                        Exit For
                    ElseIf y > 0 Then
                        GetU_Prospetto6 = y
                        Exit For
                    End If
                End If
                indice_2 += 1
            Next
        End If
    End Function
#End Region

#Region "Funzioni Rapide"

    ''' <summary>
    ''' Builds a Precalcolata for a wall row of GetU_Prospetto2. Tipo is not set here, so it keeps
    ''' whatever the constructor gives.
    ''' </summary>
    Shared Function CreaPrecalcolata(ByVal tipo As E_TIPO_PROSPETTO2, ByVal spessore As Double) As Archivi.Elementi.Precalcolata
        ' An error in any step skips only that step, and the partly filled object is still
        ' returned.
        On Error Resume Next
        CreaPrecalcolata = New Archivi.Elementi.Precalcolata()

        ' A tipo outside these cases leaves Nome as the constructor set it, and only the thickness
        ' suffix is added.
        Select Case tipo
            Case E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_PIENI_INTONACATI_SULLE_DUE_FACCE
                CreaPrecalcolata.Nome = "Muratura di mattoni pieni intonacati sulle due facce"
            Case E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_SEMIPIENI_O_TUFO
                CreaPrecalcolata.Nome = "Muratura di mattoni semipieni o tufo"
            Case E_TIPO_PROSPETTO2.MURATURA_DI_PIETRAME_INTONACATA
                CreaPrecalcolata.Nome = "Muratura di pietrame intonacata"
            Case E_TIPO_PROSPETTO2.PANNELLO_PREFABBRICATO_IN_CALCESTRUZZO_NON_ISOLATO
                CreaPrecalcolata.Nome = "Pannello prefabbricato in calcestruzzo non isolato"
            Case E_TIPO_PROSPETTO2.PARETE_A_CASSA_VUOTA_CON_MATTONI_FORATI_C
                CreaPrecalcolata.Nome = "Parete a cassa vuota con mattoni forati"
        End Select
        ' ToString without arguments uses the current culture, so 27.5 may appear as "27,5" in the
        ' name.
        CreaPrecalcolata.Nome &= String.Format(" s={0} cm", spessore.ToString)
        ' Stored as ten times the centimetre input, so 30 cm becomes 300.
        CreaPrecalcolata.Spessore = spessore * 10

        ' Uses the same centimetre value as the name. The U can be 0 for cells the table leaves
        ' empty.
        CreaPrecalcolata.U = GetU_Prospetto2(tipo, spessore)
        CreaPrecalcolata.ValoreRicavatoDa = "UNI 11552:2014"

        ' Runs after all descriptive fields except DisperdeVerso are set.
        CreaPrecalcolata.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)
        ' Assigned after Normalizza, so the last value written is "Esterno".
        CreaPrecalcolata.DisperdeVerso = "Esterno"
    End Function

    ''' <summary>
    ''' Builds a Precalcolata for an insulated wall. Both cases share one name, so only U and the
    ''' thickness tell them apart.
    ''' </summary>
    Shared Function CreaPrecalcolata(ByVal tipo As E_TIPO_PROSPETTO3, ByVal Zona As E_ZONA_CLIMATICA, ByVal Anni As E_ANNI, ByVal spessore As Double) As Archivi.Elementi.Precalcolata
        On Error Resume Next
        CreaPrecalcolata = New Archivi.Elementi.Precalcolata()

        Select Case tipo
            Case E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE, E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE_AMBIENTI_INTERNI
                CreaPrecalcolata.Nome = "Chiusure verticali opache coibentate"
        End Select
        CreaPrecalcolata.Nome &= String.Format(" s={0} cm", spessore.ToString)
        CreaPrecalcolata.Spessore = spessore * 10

        ' Zona and Anni reach only the U lookup and are not recorded in the name.
        CreaPrecalcolata.U = GetU_Prospetto3(tipo, Zona, Anni, spessore)
        CreaPrecalcolata.ValoreRicavatoDa = "UNI 11552:2014"

        CreaPrecalcolata.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)
        CreaPrecalcolata.DisperdeVerso = "Esterno"
    End Function

    ''' <summary>
    ''' Builds a Precalcolata for a floor or base with Tipo SOFFITTO for every case. Unlike the wall
    ''' overloads, DisperdeVerso is set before Normalizza.
    ''' </summary>
    Shared Function CreaPrecalcolata(ByVal tipo As E_TIPO_PROSPETTO4, ByVal Zona As E_ZONA_CLIMATICA, ByVal Anni As E_ANNI, ByVal spessore As Double) As Archivi.Elementi.Precalcolata
        On Error Resume Next
        CreaPrecalcolata = New Archivi.Elementi.Precalcolata()

        ' Default for the cases below that do not override it: the two pilotis/vespaio ones and
        ' plain SOLETTA_LATEROCEMENTO.
        CreaPrecalcolata.DisperdeVerso = "Esterno"
        CreaPrecalcolata.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
        Select Case tipo
            Case E_TIPO_PROSPETTO4.BASAMENTO_IN_CLS_SU_TERRENO                          ' Basamento in cls su terreno
                CreaPrecalcolata.Nome = "Basamento in cls su terreno"
                ' Slabs on the ground disperse to "Terreno". The cantina, vespaio and
                ' unheated-space cases use "Zona non riscaldata" instead.
                CreaPrecalcolata.DisperdeVerso = "Terreno"
            Case E_TIPO_PROSPETTO4.BASAMENTO_SU_PILOTIS_COIBENTATO                      ' Basamento su pilotis coibentato
                CreaPrecalcolata.Nome = "Basamento su pilotis coibentato"
            Case E_TIPO_PROSPETTO4.BASAMENTO_SU_TERRENO_COIBENTATO                      ' Basamento su terreno coibentato
                CreaPrecalcolata.Nome = "Basamento su terreno coibentato"
                CreaPrecalcolata.DisperdeVerso = "Terreno"
            Case E_TIPO_PROSPETTO4.BASAMENTO_SU_VESPAIO_O_CANTINA_COIBENTATI            ' Basamento su vespaio o cantina coibentati	
                CreaPrecalcolata.Nome = "Basamento su vespaio o cantina coibentati"
                CreaPrecalcolata.DisperdeVerso = "Zona non riscaldata"
            Case E_TIPO_PROSPETTO4.SOLAIO_PREFABBRCATO_CLS_TIPO_PREDALLES               ' Solaio prefabbrcato cls tipo predalles	
                CreaPrecalcolata.Nome = "Solaio prefabbrcato cls tipo predalles"
                CreaPrecalcolata.DisperdeVerso = "Zona non riscaldata"
            Case E_TIPO_PROSPETTO4.SOLAI_SOTTO_AMBIENTI_NON_CLIMATIZZATI_COIBENTATI     ' Solai sotto ambienti non climatizzati coibentati	
                CreaPrecalcolata.Nome = "Solai sotto ambienti non climatizzati coibentati"
                CreaPrecalcolata.DisperdeVerso = "Zona non riscaldata"
            Case E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO                                ' Soletta laterocemento	
                CreaPrecalcolata.Nome = "Soletta laterocemento"
            Case E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_CANTINA                     ' Soletta laterocemento su cantina
                CreaPrecalcolata.Nome = "Soletta laterocemento su cantina"
                CreaPrecalcolata.DisperdeVerso = "Zona non riscaldata"
            Case E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_VESPAIO_O_PILOTIS           ' Soletta laterocemento su vespaio o pilotis	
                CreaPrecalcolata.Nome = "Soletta laterocemento su vespaio o pilotis"
        End Select
        CreaPrecalcolata.Nome &= String.Format(" s={0} cm", spessore.ToString)
        ' Same scaling as the other overloads: ten times the centimetre input.
        CreaPrecalcolata.Spessore = spessore * 10

        ' For the zone-dependent types an unmatched Zona or Anni yields U = 0. The other types
        ' ignore those two arguments.
        CreaPrecalcolata.U = GetU_Prospetto4(tipo, Zona, Anni, spessore)
        CreaPrecalcolata.ValoreRicavatoDa = "UNI 11552:2014"

        CreaPrecalcolata.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)
    End Function

    ''' <summary>
    ''' Builds a Precalcolata for a flat roof, always with Tipo Copertura and DisperdeVerso
    ''' "Esterno" set before Normalizza.
    ''' </summary>
    Shared Function CreaPrecalcolata(ByVal tipo As E_TIPO_PROSPETTO5, ByVal Zona As E_ZONA_CLIMATICA, ByVal Anni As E_ANNI, ByVal spessore As Double) As Archivi.Elementi.Precalcolata
        On Error Resume Next
        CreaPrecalcolata = New Archivi.Elementi.Precalcolata()

        CreaPrecalcolata.DisperdeVerso = "Esterno"
        CreaPrecalcolata.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Copertura
        Select Case tipo
            Case E_TIPO_PROSPETTO5.COPERTURE_PIANE_COIBENTATE                           ' Coperture piane coibentate
                CreaPrecalcolata.Nome = "Coperture piane coibentate"
            Case E_TIPO_PROSPETTO5.COPERTURE_PIANE_NON_COIBENTATE                       ' Coperture piane non coibentate
                CreaPrecalcolata.Nome = "Coperture piane non coibentate"
        End Select
        CreaPrecalcolata.Nome &= String.Format(" s={0} cm", spessore.ToString)
        CreaPrecalcolata.Spessore = spessore * 10

        ' Zona and Anni change U only for COPERTURE_PIANE_COIBENTATE.
        CreaPrecalcolata.U = GetU_Prospetto5(tipo, Zona, Anni, spessore)
        CreaPrecalcolata.ValoreRicavatoDa = "UNI 11552:2014"

        CreaPrecalcolata.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)
    End Function

    ''' <summary>
    ''' Builds a Precalcolata for a pitched or insulated roof, always with Tipo Copertura and
    ''' DisperdeVerso "Esterno" set before Normalizza.
    ''' </summary>
    Shared Function CreaPrecalcolata(ByVal tipo As E_TIPO_PROSPETTO6, ByVal Zona As E_ZONA_CLIMATICA, ByVal Anni As E_ANNI, ByVal spessore As Double) As Archivi.Elementi.Precalcolata
        On Error Resume Next
        CreaPrecalcolata = New Archivi.Elementi.Precalcolata()

        CreaPrecalcolata.DisperdeVerso = "Esterno"
        CreaPrecalcolata.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Copertura
        Select Case tipo
            Case E_TIPO_PROSPETTO6.STRUTTURE_COIBENTATE
                CreaPrecalcolata.Nome = "Strutture coibentate"
            Case E_TIPO_PROSPETTO6.TETTO_FALDA_IN_LATERIZIO
                CreaPrecalcolata.Nome = "Tetto falda in laterizio"
            Case E_TIPO_PROSPETTO6.TETTO_IN_LEGNO
                CreaPrecalcolata.Nome = "Tetto in legno"
        End Select
        CreaPrecalcolata.Nome &= String.Format(" s={0} cm", spessore.ToString)
        CreaPrecalcolata.Spessore = spessore * 10

        ' A TETTO_IN_LEGNO entry gets U = 1.8 whatever the thickness, zone or period.
        CreaPrecalcolata.U = GetU_Prospetto6(tipo, Zona, Anni, spessore)
        CreaPrecalcolata.ValoreRicavatoDa = "UNI 11552:2014"

        CreaPrecalcolata.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)
    End Function

#End Region

End Class
