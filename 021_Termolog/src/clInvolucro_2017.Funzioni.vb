' Supplies the 2017 envelope calculation with helper values: the U of each dispersing element,
' constants and lookup tables used in ventilation, glazing and shading steps, and cache keys. U
' either reads the element's own transmittance for the as-built case or, for the three
' reference-building cases, computes a limit value through ULimiteStruttura. It stores that limit
' in dictionary_ULimite_FINESTRE or dictionary_ULimite_STRUTTURE under strings built by the KEY
' helpers. These dictionaries, progettoCorrente, CosaCalcolo and folderTemp are read rather than
' passed in, so a cached limit is reused by every later element with the same category,
' orientation and reference year. Most members use On Error Resume Next, so a runtime error inside
' them does not reach the caller.
Partial Public Class clInvolucro_2017
    Inherits clInvolucro

    ''' <summary>
    ''' Returns the U used for disp. For Legge90_STATO_DI_FATTO it is the element's own value; for
    ''' the three reference-building modes it is the limit for the element's category, orientation
    ''' and reference year. Any other CosaCalcolo value leaves the outer Select without a Return, so
    ''' the function yields 0. nMese is read only when a monthly value is available.
    ''' </summary>
    Protected Function U(disp As Archivi.Edificio.clDispersione_11300, Optional ByVal nMese As Integer = 0) As Double
        ' With Resume Next a failing statement does not throw and execution moves to the next one,
        ' which is why the cache blocks below clear and test Err themselves.
        On Error Resume Next
        Select Case CosaCalcolo
            Case Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO
                ' Precomputed elements carry one U per month in Umensile, indexed by nMese; other
                ' elements have a single U used for every month.
                If disp.EunaPrecalcolataUmensile Then
                    Return disp.Umensile(nMese)
                Else
                    Return disp.U
                End If

            ' The three reference-building modes replace the real U with a limit value computed by
            ' ULimiteStruttura and cached per key.
            Case Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE
                ' Thermal bridges get no limit U in the reference building, so they contribute 0
                ' before any orientation or date work is done.
                If disp.tipoStrutt = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                    Return 0.0
                End If
                ' Computed once here because both the window key and the structure key include the
                ' orientation class.
                Dim versoDisp As Termolog.Archivi.ClGlobal.E_VERSO = Verso(disp)

                'DATA IMPOSTA
                Dim dataImposta As Date
                ' dataImposta selects which generation of limits applies; only its year enters the
                ' cache keys, so the two possible dates give key suffixes 2021 and 2015.
                Select Case CosaCalcolo
                    Case Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE
                        ' When the project is not certification-only and EdificioEnergiaQuasiZero
                        ' is set, the 2021 limits are used without looking at dates; otherwise
                        ' DataDIA is compared with a threshold date derived from the project.
                        If Not progettoCorrente.SoloCERTIFICAZIONE And progettoCorrente.EdificioEnergiaQuasiZero Then
                            dataImposta = "01/06/2021" ' questo sarebbe il limite adeguato del 2021
                        Else
                            ' A DataDIA strictly after this threshold selects 2021; a DataDIA
                            ' equal to or before it selects 2015.
                            Dim dataDisc1 As Date = Archivi.clFileXML_ULimite_Legge90.DataDiscriminante_PerColonnaLimiti(progettoCorrente)
                            'dell'edificio Nuovo a energia quasi zero appliquo i nuovi limiti dal 1/6/2021
                            If progettoCorrente.DataDIA > dataDisc1 Then
                                '2021
                                dataImposta = "01/06/2021" ' questo sarebbe il limite adeguato del 2021
                            Else
                                '2015
                                dataImposta = "01/06/2015" 'per gli edifici esistenti
                            End If
                        End If

                    ' The PROGETTO reference case ignores the project dates and always uses the
                    ' 2021 limits.
                    Case Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO
                        dataImposta = "01/06/2021" ' questo sarebbe il limite adeguato del 2021

                End Select

                'FINESTRE
                If disp.tipoStrutt = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                    ' Windows are keyed only by orientation and year, because their limit does not
                    ' depend on a structure category.
                    Dim keyFinestre As String = function_KEY_ULimite_FINESTRE(versoDisp, dataImposta)
                    If Not (dictionary_ULimite_FINESTRE.ContainsKey(keyFinestre)) Then
                        ' Clearing Err first makes the Err.Number test after the calculation
                        ' reflect only errors raised inside this block.
                        Err.Clear()
                        Dim ulim As Archivi.ULimiteStruttura
                        ulim = New Termolog.Archivi.ULimiteStruttura(folderTemp)
                        ulim.Verso = versoDisp
                        ' The limit object is configured with the orientation, then related to the
                        ' project and reference date; only after both steps is the window limit
                        ' computed for the current CosaCalcolo.
                        ulim.E_UnaStruttura_Relazione(progettoCorrente, dataImposta, "")

                        Dim struct As STRUCT_ULimite_FINESTRE
                        struct.Verso = versoDisp
                        struct.ULimite = ulim.CalcolaULimite_Finestra(CosaCalcolo)
                        ulim = Nothing
                        ' On error the function returns 0 without adding the key, so a later call
                        ' for the same key retries the calculation instead of reusing a bad value.
                        If Err.Number <> 0 Then Return 0.0
                        dictionary_ULimite_FINESTRE.Add(keyFinestre, struct)
                    End If
                    ' Fresh and cached paths both read the value stored under the key, so every
                    ' window with the same orientation and year gets the same limit.
                    Return dictionary_ULimite_FINESTRE(keyFinestre).ULimite
                End If

                'STRUTTURE
                Dim trovataStruttura As Boolean = False
                ' RecuperaStruttura reports through its third argument whether the referenced
                ' structure exists; when it does not, the code skips to the final Return 0.
                Dim strutt As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, trovataStruttura)
                If trovataStruttura Then
                    Dim CategoriaStruttura As Archivi.ULimiteStruttura.Enum_CategoriaStruttura
                    ' Maps the element type, and for opaque and precalculated elements their
                    ' subtype, onto the ULimiteStruttura category whose limit applies.
                    Select Case disp.tipoStrutt
                        Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                            Return 0.0

                        Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                            CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.MuroControterra

                        Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                            Select Case strutt.TipoOpaca
                                Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                                    ' A wall whose disposition text is orizzontale or inclinata,
                                    ' in any letter case, takes the roof limit; any other
                                    ' disposition counts as a vertical opaque wall.
                                    If strutt.disposizione_Stringa.ToLower = "orizzontale" Or strutt.disposizione_Stringa.ToLower = "inclinata" Then
                                        CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                                    Else
                                        CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                                    End If
                                Case Archivi.clProprietaProgetto.E_TIPO_OPACA.Contro_Terra
                                    CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.MuroControterra
                                Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                                    CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Porta
                                Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                                    CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                                Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                                    CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
                                Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                                    CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto
                            End Select

                        ' Opaque elements with an opening use the ceiling category limit.
                        Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                            CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Soffitto

                        Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                            Select Case strutt.TipoPrecalcolata
                                Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                                    CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                                Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.Contro_Terra
                                    CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.MuroControterra
                                Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                                    CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Porta
                                Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA
                                    CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                                Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                                    CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
                                Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                                    CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto
                            End Select

                        Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                            'GIA GESTITO SOPRA

                        Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.VETRATA

                        Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.ELEMENTO_FINESTRA_PERIMETRO_VETRO
                            'ancora non gestito per il calcolo del limite U

                    End Select

                    'RECUPERO _ CALCOLO
                    Dim key As String = function_KEY_ULimite_STRUTTURE(CategoriaStruttura, versoDisp, dataImposta)
                    ' Same cache pattern as for windows, but the key also carries the category, so
                    ' a roof and a vertical wall with equal orientation and year are cached
                    ' separately.
                    If Not (dictionary_ULimite_STRUTTURE.ContainsKey(key)) Then
                        Err.Clear()
                        Dim ucalc = New Termolog.Archivi.ULimiteStruttura(folderTemp)
                        ucalc.Verso = versoDisp
                        ucalc.CategoriaStruttura = CategoriaStruttura
                        ucalc.E_UnaStruttura_Relazione(progettoCorrente, dataImposta, "")

                        Dim struct As STRUCT_ULimite_STRUTTURE
                        struct.CategoriaStruttura = CategoriaStruttura
                        struct.Verso = versoDisp
                        struct.ULimite = ucalc.CalcolaULimite_Struttura(CosaCalcolo)
                        ucalc = Nothing
                        If Err.Number <> 0 Then Return 0.0
                        dictionary_ULimite_STRUTTURE.Add(key, struct)
                    End If

                    Return dictionary_ULimite_STRUTTURE(key).ULimite
                End If

                ' Reached only when the structure lookup fails in a reference-building mode.
                Return 0
        End Select

    End Function

    ''' <summary>
    ''' Builds the structure cache key as category*orientation*year from the enum integer values;
    ''' category 2, orientation 3 and a 2021 date give "2*3*2021". Day and month of DataImposta do
    ''' not affect the key.
    ''' </summary>
    Private Function function_KEY_ULimite_STRUTTURE(CategoriaStruttura As Archivi.ULimiteStruttura.Enum_CategoriaStruttura,
                                                    Verso As Archivi.ClGlobal.E_VERSO,
                                                    DataImposta As Date) As String
        On Error Resume Next
        Return Format(CInt(CategoriaStruttura), "0") & "*" &
                Format(CInt(Verso), "0") & "*" &
                Format(CInt(Year(DataImposta)), "0")
    End Function

    ''' <summary>
    ''' Window cache key as orientation*year, so orientation 3 with a 2015 date gives "3*2015"; it
    ''' lives in its own dictionary, separate from the structure keys.
    ''' </summary>
    Private Function function_KEY_ULimite_FINESTRE(Verso As Archivi.ClGlobal.E_VERSO,
                                                    DataImposta As Date) As String
        On Error Resume Next
        Return Format(CInt(Verso), "0") & "*" &
                Format(CInt(Year(DataImposta)), "0")
    End Function


    ''' <summary>
    ''' Classifies what lies beyond disp in priority order: Verso_ZNR or Verso_SerraSolare first,
    ''' then a heated neighbouring building, and only otherwise the orientation parsed from the
    ''' disp.Verso string.
    ''' </summary>
    Private Function Verso(disp As Archivi.Edificio.clDispersione_11300) As Archivi.ClGlobal.E_VERSO
        On Error Resume Next
        ' OrElse short-circuits, so Verso_SerraSolare is read only when Verso_ZNR is False; both
        ' lead to the same enum value.
        If disp.Verso_ZNR OrElse disp.Verso_SerraSolare Then
            Return Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
        Else
            If disp.Verso_Edificio_Confinante_Riscaldato(progettoCorrente) Then
                Return Archivi.ClGlobal.E_VERSO.Edificio_Confinante_RISCALDATO
            Else
                Return Archivi.ClGlobal.VERSO_DaStringaAEnum(disp.Verso)
            End If
        End If
    End Function

    ''' <summary>
    ''' Key for solar data by beta and gamma, each formatted with two decimals, so 30.004 and 30.0
    ''' share the part "30.00"; the decimal separator follows the current culture.
    ''' </summary>
    Private Function function_KEY_Sole_per_beta_gamma(beta As Double, gamma As Double) As String
        On Error Resume Next
        Return Format(beta, "0.00") & "*" & Format(gamma, "0.00")
    End Function

    ''' <summary>
    ''' 0.34 × 3600 = 1224, the value returned by the per-m3/s variant below, so the two constants
    ''' agree once the flow is converted from hours to seconds.
    ''' </summary>
    Private Function function_CapacitaTermicaAria_per_m3h() As Double
        On Error Resume Next
        Return 0.34
    End Function

    Private Function function_CapacitaTermicaAria_per_m3s() As Double
        Return 1224
    End Function


    ''' <summary>
    ''' Returns an integer rate chosen by classification and subclassification multiplied by
    ''' SupUtile; CATE with SupUtile 100 gives 14 × 100 = 1400. CATA1 and the Alberghi subclass of
    ''' Commessa return a flat 250.0 regardless of area.
    ''' </summary>
    Private Function function_UmDeum_SOMMA_Gwv_a_Gwv_Oc(ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300) As Double
        Dim vals_m3_su_hqmq As Integer
        On Error Resume Next
        ' A classification or subclassification not listed leaves vals_m3_su_hqmq at 0, so the
        ' product and the result are 0.
        Select Case ZR.Classificazione
            Case Archivi.clProgetto.E_CLASSIFICAZIONE.Commessa
                If ZR.SubClassificazione = Archivi.clProgetto.E_SUBCLASSIFICAZIONE.subCategoriaProgetto_Commesse_Commesse Then
                    vals_m3_su_hqmq = 6
                Else
                    If ZR.SubClassificazione = Archivi.clProgetto.E_SUBCLASSIFICAZIONE.subCategoriaProgetto_Commesse_Alberghi Then ' alberghi non soo abitazioni
                        Return 250.0
                    End If
                End If

            Case Archivi.clProgetto.E_CLASSIFICAZIONE.CATA1
                Return 250.0
            Case Archivi.clProgetto.E_CLASSIFICAZIONE.CATB
                vals_m3_su_hqmq = 5
            Case Archivi.clProgetto.E_CLASSIFICAZIONE.CATC
                vals_m3_su_hqmq = 6
            Case Archivi.clProgetto.E_CLASSIFICAZIONE.CATE
                vals_m3_su_hqmq = 14
            Case Archivi.clProgetto.E_CLASSIFICAZIONE.CATF
                vals_m3_su_hqmq = 27
            Case Archivi.clProgetto.E_CLASSIFICAZIONE.CATG
                Select Case ZR.SubClassificazione
                    Case Archivi.clProgetto.E_SUBCLASSIFICAZIONE.subCategoriaProgetto_CAT_G_NONResidenziale
                        vals_m3_su_hqmq = 12
                    Case Archivi.clProgetto.E_SUBCLASSIFICAZIONE.subCategoriaProgetto_CAT_G_Scuole
                        vals_m3_su_hqmq = 16
                End Select
            Case Archivi.clProgetto.E_CLASSIFICAZIONE.CATAE
                Select Case ZR.SubClassificazione
                    Case Archivi.clProgetto.E_SUBCLASSIFICAZIONE.subCategoriaProgetto_CAT_AE_UnaOPiuUtenze
                        vals_m3_su_hqmq = 26
                    Case Archivi.clProgetto.E_SUBCLASSIFICAZIONE.subCategoriaProgetto_CAT_AE_CondominioMultiUtenze, Archivi.clProgetto.E_SUBCLASSIFICAZIONE.subCategoriaProgetto_CAT_AE_AltreUtenze
                        vals_m3_su_hqmq = 31
                End Select
            Case Archivi.clProgetto.E_CLASSIFICAZIONE.CATU1
                vals_m3_su_hqmq = 9
            Case Archivi.clProgetto.E_CLASSIFICAZIONE.CATU2
                ' CATU2 and CATU6 take the rate from the zone's own UmDeum_PortataMassica; it is
                ' assigned to the Integer variable, so a fractional value would be rounded before
                ' the multiplication.
                vals_m3_su_hqmq = ZR.UmDeum_PortataMassica
            Case Archivi.clProgetto.E_CLASSIFICAZIONE.CATU3
                vals_m3_su_hqmq = 11
            Case Archivi.clProgetto.E_CLASSIFICAZIONE.CATU4
                vals_m3_su_hqmq = 8
            Case Archivi.clProgetto.E_CLASSIFICAZIONE.CATU5
                vals_m3_su_hqmq = 16
            Case Archivi.clProgetto.E_CLASSIFICAZIONE.CATU6
                vals_m3_su_hqmq = ZR.UmDeum_PortataMassica
        End Select

        Return vals_m3_su_hqmq * ZR.SupUtile
    End Function

    ''' <summary>
    ''' Looks up a factor from a table of three Ug bands (at least 2.5, 1 up to 2.5, below 1) and
    ''' four Gn bands (below 0.5, 0.5 up to 0.7, 0.7 up to 0.9, at least 0.9). Ug 1.8 with Gn 0.75
    ''' falls in the middle Ug band and third Gn band and gives 0.9.
    ''' </summary>
    Protected Function function_Fgl_perCENED(Ug As Double, Gn As Double) As Double
        On Error Resume Next
        ' Lower bounds are inclusive, so Ug exactly 2.5 uses this band and Gn exactly 0.9 reaches
        ' the last Else. A NaN fails every comparison, ending in the lowest Ug band and the last
        ' Gn branch.
        If Ug >= 2.5 Then
            If Gn < 0.5 Then
                Return 0.85
            Else
                If Gn >= 0.5 And Gn < 0.7 Then
                    Return 0.85
                Else
                    If Gn >= 0.7 And Gn < 0.9 Then
                        Return 0.9
                    Else
                        Return 0.95
                    End If
                End If
            End If
        Else
            ' In this Ug band the last two Gn bands share 0.9.
            If Ug >= 1.0 And Ug < 2.5 Then
                If Gn < 0.5 Then
                    Return 0.8
                Else
                    If Gn >= 0.5 And Gn < 0.7 Then
                        Return 0.85
                    Else
                        If Gn >= 0.7 And Gn < 0.9 Then
                            Return 0.9
                        Else
                            Return 0.9
                        End If
                    End If
                End If

            Else
                ' Below Ug 1.0 the two middle Gn bands both give 0.85.
                If Gn < 0.5 Then
                    Return 0.8
                Else
                    If Gn >= 0.5 And Gn < 0.7 Then
                        Return 0.85
                    Else
                        If Gn >= 0.7 And Gn < 0.9 Then
                            Return 0.85
                        Else
                            Return 0.9
                        End If
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Monthly factor by compass direction for months 1 to 12; N is 0 all year. A direction not
    ''' listed, or a month outside 1 to 12, matches no Case and the function returns 0.
    ''' </summary>
    Private Function function_FShWith(nMeseDa1a12 As Integer, direzione As String) As Single
        On Error Resume Next
        Select Case direzione
            Case "N"
                Select Case nMeseDa1a12
                    Case 1
                        Return 0
                    Case 2
                        Return 0
                    Case 3
                        Return 0
                    Case 4
                        Return 0
                    Case 5
                        Return 0
                    Case 6
                        Return 0
                    Case 7
                        Return 0
                    Case 8
                        Return 0
                    Case 9
                        Return 0
                    Case 10
                        Return 0
                    Case 11
                        Return 0
                    Case 12
                        Return 0
                End Select
            Case "E"
                Select Case nMeseDa1a12
                    Case 1
                        Return 0.52
                    Case 2
                        Return 0.48
                    Case 3
                        Return 0.66
                    Case 4
                        Return 0.71
                    Case 5
                        Return 0.71
                    Case 6
                        Return 0.75
                    Case 7
                        Return 0.74
                    Case 8
                        Return 0.75
                    Case 9
                        Return 0.73
                    Case 10
                        Return 0.72
                    Case 11
                        Return 0.62
                    Case 12
                        Return 0.5
                End Select
            ' Each NE value is half the E value of the same month, for example April 0.71 / 2 =
            ' 0.355.
            Case "NE"
                Select Case nMeseDa1a12
                    Case 1
                        Return 0.26
                    Case 2
                        Return 0.24
                    Case 3
                        Return 0.33
                    Case 4
                        Return 0.355
                    Case 5
                        Return 0.355
                    Case 6
                        Return 0.375
                    Case 7
                        Return 0.37
                    Case 8
                        Return 0.375
                    Case 9
                        Return 0.365
                    Case 10
                        Return 0.36
                    Case 11
                        Return 0.31
                    Case 12
                        Return 0.25
                End Select
            Case "W"
                Select Case nMeseDa1a12
                    Case 1
                        Return 0.39
                    Case 2
                        Return 0.55
                    Case 3
                        Return 0.63
                    Case 4
                        Return 0.62
                    Case 5
                        Return 0.64
                    Case 6
                        Return 0.68
                    Case 7
                        Return 0.73
                    Case 8
                        Return 0.72
                    Case 9
                        Return 0.67
                    Case 10
                        Return 0.6
                    Case 11
                        Return 0.3
                    Case 12
                        Return 0.42
                End Select
            ' Each NW value is half the W value of the same month, for example January 0.39 / 2 =
            ' 0.195.
            Case "NW"
                Select Case nMeseDa1a12
                    Case 1
                        Return 0.195
                    Case 2
                        Return 0.275
                    Case 3
                        Return 0.315
                    Case 4
                        Return 0.31
                    Case 5
                        Return 0.32
                    Case 6
                        Return 0.34
                    Case 7
                        Return 0.365
                    Case 8
                        Return 0.36
                    Case 9
                        Return 0.335
                    Case 10
                        Return 0.3
                    Case 11
                        Return 0.15
                    Case 12
                        Return 0.21
                End Select
            ' The "-" direction shares the S row.
            Case "S", "-"
                Select Case nMeseDa1a12
                    Case 1
                        Return 0.81
                    Case 2
                        Return 0.82
                    Case 3
                        Return 0.81
                    Case 4
                        Return 0.74
                    Case 5
                        Return 0.62
                    Case 6
                        Return 0.56
                    Case 7
                        Return 0.62
                    Case 8
                        Return 0.76
                    Case 9
                        Return 0.82
                    Case 10
                        Return 0.86
                    Case 11
                        Return 0.84
                    Case 12
                        Return 0.86
                End Select
            ' Each SE value is the mean of S and E for the same month, for example January (0.81 +
            ' 0.52) / 2 = 0.665.
            Case "SE"
                Select Case nMeseDa1a12
                    Case 1
                        Return 0.665
                    Case 2
                        Return 0.65
                    Case 3
                        Return 0.735
                    Case 4
                        Return 0.725
                    Case 5
                        Return 0.665
                    Case 6
                        Return 0.655
                    Case 7
                        Return 0.68
                    Case 8
                        Return 0.755
                    Case 9
                        Return 0.775
                    Case 10
                        Return 0.79
                    Case 11
                        Return 0.73
                    Case 12
                        Return 0.68
                End Select
            ' Each SW value is the mean of S and W for the same month, for example November (0.84
            ' + 0.3) / 2 = 0.57.
            Case "SW"
                Select Case nMeseDa1a12
                    Case 1
                        Return 0.6
                    Case 2
                        Return 0.685
                    Case 3
                        Return 0.72
                    Case 4
                        Return 0.68
                    Case 5
                        Return 0.63
                    Case 6
                        Return 0.62
                    Case 7
                        Return 0.675
                    Case 8
                        Return 0.74
                    Case 9
                        Return 0.745
                    Case 10
                        Return 0.73
                    Case 11
                        Return 0.57
                    Case 12
                        Return 0.64
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Returns day 15 for every month; the month argument does not change the result.
    ''' </summary>
    Private Function function_Involucro_Calcolo_GiornoCentrale(nMese_Da1_a12 As Integer) As Integer
        On Error Resume Next
        Return 15
    End Function


End Class
