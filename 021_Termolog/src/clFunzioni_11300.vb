''' <summary>
''' Supplies the fixed coefficients used by an energy calculation: generation efficiencies and
''' non-renewable primary energy factors for reference buildings, envelope limits, distribution
''' efficiencies, window shading factors, solar-gain inclusion tests and cooling correction factors.
''' Each function is stateless and picks its value with Select Case on enums, categories or numeric
''' bands, or by linear interpolation between table points. The two E_COSA_CALCOLO dispatchers route
''' to private per-calculation tables, and the three cooling tables share the private interpola
''' helper. Every function runs under On Error Resume Next, so an input that matches no case reaches
''' the end and returns the type's default, 0 or False. The only shared state is the fuel dictionary
''' that the caller passes to PROGETTO_Eta_gn and the global project used by the generic solar-gain
''' test.
''' </summary>
Public Module clFunzioni_11300

#Region "Prospetto_11300_Gen_1_HW"


    ''' <summary>
    ''' Fixed generation efficiency with no plant: heating 0.95 and hot water 0.85. Any other
    ''' service, C included, matches no Case and returns the Double default 0. PROGETTO_Eta_gn also
    ''' uses it for GENERATORE_LEGGE90_SENZAIMPIANTO.
    ''' </summary>
    Public Function Legge90_SENZA_IMPIANTO_H_W_Eta_gn(singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As Double

        ''Prospetto_90_

        On Error Resume Next
        Select Case singoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : Return 0.95
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 0.85
        End Select

    End Function

    ''' <summary>
    ''' Calculation types other than the certificate's reference building and Dlgs_199 get 0.
    ''' </summary>
    Public Function Legge90_EDIFICIO_RIFERIMENTO_fp_nren_lst(CosaCalcolo As TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO, singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As Single

        On Error Resume Next

        ' The two private tables differ only for H and W: the certificate variant gives 1.05 and
        ' Dlgs_199 gives 1.95, while C is 1.95 in both.
        Select Case CosaCalcolo
            Case Is = Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE
                Legge90_EDIFICIO_RIFERIMENTO_fp_nren_lst = Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_fp_nren_lst(singoloServizio)
            Case Is = Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199
                Legge90_EDIFICIO_RIFERIMENTO_fp_nren_lst = Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199_fp_nren_lst(singoloServizio)
            Case Else
                Legge90_EDIFICIO_RIFERIMENTO_fp_nren_lst = 0
        End Select

    End Function

    ''' <summary>
    ''' Certificate table: H and W give 1.05 and C gives 1.95. Any other service returns 0 because
    ''' no Case matches.
    ''' </summary>
    Private Function Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_fp_nren_lst(singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As Single

        On Error Resume Next
        Select Case singoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : Return 1.05
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 1.05
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C : Return 1.95
        End Select

    End Function

    ''' <summary>
    ''' Dlgs_199 table: 1.95 for each of H, W and C, and 0 for any other service.
    ''' </summary>
    Private Function Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199_fp_nren_lst(singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As Single

        On Error Resume Next
        Select Case singoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : Return 1.95
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 1.95
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C : Return 1.95
        End Select

    End Function
#End Region

#Region " Prospetto_11300_Gen_4"


    ''' <summary>
    ''' Picks the reference generation efficiency from the generator category, the fuel family of
    ''' gen_XML.Combustibile and the service. The fuel is first resolved through iCombustibili,
    ''' which acts as a cache owned by the caller. A missing key is loaded via readFromDB and added,
    ''' so later calls with the same fuel name reuse that instance. Combinations that are not
    ''' listed, such as a gaseous fuel in CALDAIA_TRADIEVLARIX, return 0.
    ''' </summary>
    Public Function Legge90_EDIFICIO_RIFERIMENTO_PROGETTO_Eta_gn(ByRef iCombustibili As Generic.Dictionary(Of String, TERMOLOG.Archivi.clCombustibile), gen_XML As TERMOLOG.Archivi.clGeneratoreBase_XML, singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As Double

        On Error Resume Next

        'APPORTO FISSO
        Dim comb As Archivi.clCombustibile
        ' Testing the key first means readFromDB runs at most once per fuel name for a given
        ' dictionary. It also keeps the Add below from meeting a duplicate key, which would throw.
        If iCombustibili.ContainsKey(gen_XML.Combustibile) = True Then
            comb = iCombustibili.Item(gen_XML.Combustibile)
        Else
            comb = New TERMOLOG.Archivi.clCombustibile
            comb.readFromDB(gen_XML.Combustibile, Nothing)
            iCombustibili.Add(gen_XML.Combustibile, comb)
        End If

        Select Case gen_XML.categoria
            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : Return 0.6
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 0.6
                End Select

            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_TRADIEVLARIX
                ' Fuel families are tested on comb.Categoria. For a boiler, a fuel that is neither
                ' liquid nor solid reaches no Return, and the function yields 0.
                If Archivi.clCombustibile.E_Combustibile_Liquido(comb.Categoria) Then
                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : Return 0.82
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 0.75
                    End Select
                ElseIf Archivi.clCombustibile.E_Combustibile_Solido(comb.Categoria) Then
                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : Return 0.72
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 0.65
                    End Select
                End If

            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.SCAMBIO_TERMICO_PER_USI_PRODUTTIVI
                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : Return 1
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 1
                End Select

            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                ' Fossil generators test liquid first, then gaseous, then solid. For example, a
                ' gaseous fuel with service W gives 0.85.
                If Archivi.clCombustibile.E_Combustibile_Liquido(comb.Categoria) Then
                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : Return 0.82
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 0.8
                    End Select
                ElseIf Archivi.clCombustibile.E_Combustibile_Gassoso(comb.Categoria) Then
                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : Return 0.95
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 0.85
                    End Select
                ElseIf Archivi.clCombustibile.E_Combustibile_Solido(comb.Categoria) Then
                    Select Case singoloServizio
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : Return 0.72
                        Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 0.7
                    End Select
                End If

            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        ' The DirectCast treats a generator of this category as a clPompaDiCalore.
                        ' boolEndotermico selects 1.15 for H and 1.05 for W instead of 3 and 2.5,
                        ' while C stays 2.5 either way.
                        If DirectCast(gen_XML, Archivi.clPompaDiCalore).boolEndotermico Then
                            Return 1.15
                        Else
                            Return 3
                        End If
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        If DirectCast(gen_XML, Archivi.clPompaDiCalore).boolEndotermico Then
                            Return 1.05
                        Else
                            Return 2.5
                        End If
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C : Return 2.5
                End Select

            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : Return 1.2
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 1.1
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C : Return 0.6
                End Select

            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                Select Case singoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : Return 0.97
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 0.97
                End Select

            ' Delegating keeps this category's values identical to the no-plant table above (H
            ' 0.95, W 0.85).
            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_LEGGE90_SENZAIMPIANTO
                Return Legge90_SENZA_IMPIANTO_H_W_Eta_gn(singoloServizio)

        End Select

        comb = Nothing

    End Function
    ''' <summary>
    ''' Limit ratio: 0.03 for classifications E_1_1 and E_1_2, and 0.04 for every other
    ''' classification.
    ''' </summary>
    Public Function Legge90_EDIFICIO_RIFERIMENTO_PROGETTO_ASolEst_ASupUtile_Limite(ByVal Classificazione As TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE) As Double

        On Error Resume Next

        Select Case Classificazione

            Case Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1, Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_2
                Return 0.03
            Case Else
                Return 0.04

        End Select

    End Function

    ''' <summary>
    ''' Chooses the limit first by IsTrento, then by TipoIntervento_Legge90, then by the SsuV band
    ''' and, outside Trento, by the climate-zone letter. Bands are tested in order, so an SsuV of
    ''' exactly 0.4 or 0.7 falls in the middle band.
    ''' </summary>
    Public Function Legge90_EDIFICIO_RIFERIMENTO_PROGETTO_HprimoT_Limite(progettoCorrente As Archivi.clProgetto, SsuV As Double) As Double

        On Error Resume Next


        If progettoCorrente.IsTrento = True Then
            Select Case progettoCorrente.TipoIntervento_Legge90

                ' In the Trento branch these intervention types return 0.62 whatever SsuV is.
                ' NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico appears
                ' here but not in the non-Trento list, so outside Trento it goes through the SsuV
                ' bands.
                Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione,
                     Archivi.clProgetto.E_INTERVENTI_LEGGE90.AttoEdilizio,
                     Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico,
                     Archivi.clProgetto.E_INTERVENTI_LEGGE90.ampliamenti_con_nuovo_volume_climatizzato,
                     Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione,
                     Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                    Return 0.62
                Case Else
                    ' Other Trento interventions are chosen by SsuV alone. For example, SsuV 0.3
                    ' gives 0.7, 0.55 gives 0.53 and 0.9 gives 0.48.
                    Select Case SsuV
                        Case Is < 0.4 : Return 0.7
                        Case 0.4 To 0.7 : Return 0.53
                        Case Else : Return 0.48
                    End Select
            End Select
        Else
            Select Case progettoCorrente.TipoIntervento_Legge90

                Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione,
                     Archivi.clProgetto.E_INTERVENTI_LEGGE90.AttoEdilizio,
                     Archivi.clProgetto.E_INTERVENTI_LEGGE90.ampliamenti_con_nuovo_volume_climatizzato,
                     Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione,
                     Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione

                    ' The zone letter comes from DaIndexAZona on the project's climate-zone index
                    ' and is upper-cased, so the comparison ignores case. Any letter other than A
                    ' to E, such as F, returns 0.62.
                    Select Case Archivi.Elementi.Comune.DaIndexAZona(progettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper
                        Case "A", "B" : Return 0.73
                        Case "C" : Return 0.7
                        Case "D" : Return 0.68
                        Case "E" : Return 0.65
                        Case Else : Return 0.62
                    End Select
                Case Else

                    ' Example: SsuV 0.55 in zone "D" takes the 0.4 To 0.7 band and returns 0.58,
                    ' while the same project in zone "F" returns 0.53. Within each band the values
                    ' never rise from zone A/B to the Else letter.
                    Select Case SsuV
                        Case Is < 0.4
                            Select Case Archivi.Elementi.Comune.DaIndexAZona(progettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper
                                Case "A", "B" : Return 0.8
                                Case "C" : Return 0.8
                                Case "D" : Return 0.8
                                Case "E" : Return 0.75
                                Case Else : Return 0.7
                            End Select


                        Case 0.4 To 0.7
                            Select Case Archivi.Elementi.Comune.DaIndexAZona(progettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper
                                Case "A", "B" : Return 0.63
                                Case "C" : Return 0.6
                                Case "D" : Return 0.58
                                Case "E" : Return 0.55
                                Case Else : Return 0.53
                            End Select
                        Case Else
                            Select Case Archivi.Elementi.Comune.DaIndexAZona(progettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper
                                Case "A", "B" : Return 0.58
                                Case "C" : Return 0.55
                                Case "D" : Return 0.53
                                Case "E" : Return 0.5
                                Case Else : Return 0.48
                            End Select
                    End Select

            End Select

        End If
    End Function

#Region "Gen 5 "
    ''' <summary>
    ''' Calculation types other than the certificate's reference building and Dlgs_199 get 0.
    ''' </summary>
    Public Function Legge90_EDIFICIO_RIFERIMENTO_Eta_gn(CosaCalcolo As TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO, singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As Single

        ''Prospetto_90_

        On Error Resume Next

        ' The certificate variant returns 0.95, 0.85 and 2.5 for H, W and C, and the Dlgs_199
        ' variant returns 3, 2.5 and 2.5. Only H and W differ between the two.
        Select Case CosaCalcolo
            Case Is = Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE
                Legge90_EDIFICIO_RIFERIMENTO_Eta_gn = Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_Eta_gn(singoloServizio)
            Case Is = Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199
                Legge90_EDIFICIO_RIFERIMENTO_Eta_gn = Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199_Eta_gn(singoloServizio)
            Case Else
                Legge90_EDIFICIO_RIFERIMENTO_Eta_gn = 0
        End Select

    End Function

    ''' <summary>
    ''' A service other than H, W or C matches no Case and returns 0.
    ''' </summary>
    Private Function Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_Eta_gn(singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As Single

        ''Prospetto_90_

        On Error Resume Next
        Select Case singoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : Return 0.95
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 0.85
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C : Return 2.5
        End Select

    End Function


    ''' <summary>
    ''' As with the certificate table, a service outside H, W and C returns 0.
    ''' </summary>
    Private Function Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199_Eta_gn(singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As Single

        ''Prospetto_90_

        On Error Resume Next
        Select Case singoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : Return 3
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 2.5
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C : Return 2.5
        End Select

    End Function

#End Region

#End Region

#Region " Prospetto_11300_Distrib_4 "


    ''' <summary>
    ''' Reports whether any active system for the service, in state STATO_SI, serves at least one of
    ''' the given zones and is IsAeraulicoMistoAriaAcqua. A system serves a zone when the zone has
    ''' active branches for it, looked up by the system's GUID and Stato. Service W returns False
    ''' straight away.
    ''' </summary>
    Public Function Legge90_TipologiaMISTA_SI_per_Etau_EDIFICIO_RIFERIMENTO(Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                                                                            Zone As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate,
                                                                            STATO_SI As String,
                                                                            singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As Boolean
        On Error Resume Next

        Select Case singoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                For Each SistImp As Archivi.cl_SistemaImpiantistico_H In Edificio.Get_SistemiImpiantistici_H_Attivi(STATO_SI)
                    For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Zone
                        ' For H every zone is tested for each system. The first served zone whose
                        ' system is mixed ends the function with True.
                        If ZR.Get_Ramificazioni_H_Attive_Di_Un_SI_H(SistImp.GUID, SistImp.Stato).Count > 0 Then
                            If SistImp.IsAeraulicoMistoAriaAcqua = True Then Return True
                        End If
                    Next
                Next

            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return False
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                For Each SistImp As Archivi.cl_SistemaImpiantistico_C In Edificio.Get_SistemiImpiantistici_C_Attivi(STATO_SI)
                    For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Zone
                        If ZR.Get_Ramificazioni_C_Attive_Di_Un_SI_C(SistImp.GUID, SistImp.Stato).Count > 0 Then
                            If SistImp.IsAeraulicoMistoAriaAcqua = True Then Return True
                            ' For C the zone loop stops at the first zone the system serves. Each
                            ' system is therefore tested once, mixed or not, before the search
                            ' moves to the next system.
                            Exit For
                        End If
                    Next
                Next

        End Select

        ' Reached when no served zone belongs to a mixed system, which includes the case of no
        ' active systems or no zones.
        Return False

    End Function

    ''' <summary>
    ''' H and C share the same efficiency per type: Idronico 0.81, Aeraulico 0.83 and Misto 0.82. W
    ''' is 0.7 for any type, and a type outside these three gives 0 for H and C.
    ''' </summary>
    Public Function Legge90_EDIFICIO_RIFERIMENTO_Eta_u(Tipologia_SI_per_Etau As E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau, singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As Double

        ''Prospetto_90_

        On Error Resume Next
        Select Case singoloServizio

            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H

                Select Case Tipologia_SI_per_Etau
                    Case E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Idronico : Return 0.81
                    Case E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Aeraulico : Return 0.83
                    Case E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Misto : Return 0.82
                End Select

            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : Return 0.7

            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C

                Select Case Tipologia_SI_per_Etau
                    Case E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Idronico : Return 0.81
                    Case E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Aeraulico : Return 0.83
                    Case E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Misto : Return 0.82
                End Select

        End Select

    End Function

#End Region

#Region " Tabella Finestra - Eyeshot Ombreggiamento "

#Region "Fhor"
    ''' <summary>
    ''' Horizon shading factor, interpolated linearly between points every 10 degrees: 1, 0.83,
    ''' 0.67, 0.52 and 0.38 at 0 to 40. Above 40 the factor stays at 0.38.
    ''' </summary>
    Public Function Ombreggiamenti_CalcolaFhor_d_2013(angolo As Double) As Double

        On Error Resume Next

        Dim angoloBase As Double
        Dim angoloSuccessivo As Double
        Dim FhorBase As Double
        Dim FhorSuccessivo As Double
        Dim ris As Double

        ' Select Case takes the first matching range, so a boundary angle such as 10 uses the
        ' lower segment, whose end value gives the same 0.83. Example: an angle of 15 uses the
        ' points 10→0.83 and 20→0.67, giving (0.67−0.83)·5/10+0.83 = 0.75.
        Select Case angolo
            Case 0 To 10
                angoloBase = 0
                FhorBase = 1
                angoloSuccessivo = 10
                FhorSuccessivo = 0.83
            Case 10 To 20
                angoloBase = 10
                FhorBase = 0.83
                angoloSuccessivo = 20
                FhorSuccessivo = 0.67
            Case 20 To 30
                angoloBase = 20
                FhorBase = 0.67
                angoloSuccessivo = 30
                FhorSuccessivo = 0.52
            Case 30 To 40
                angoloBase = 30
                FhorBase = 0.52
                angoloSuccessivo = 40
                FhorSuccessivo = 0.38
            Case Is > 40
                Return 0.38
        End Select

        '' INTERPOLAZIONE
        ris = ((FhorSuccessivo - FhorBase) * (angolo - angoloBase) / (angoloSuccessivo - angoloBase)) + FhorBase

        ' A negative angle matches no case and leaves every bound at zero, so the formula divides
        ' 0 by 0. The isNumero check then replaces the result with 0 when it rejects it.
        If Not Strumenti.Programma.isNumero(ris) Then ris = 0

        Return ris

    End Function

#End Region

#Region "Fov"
    ''' <summary>
    ''' Overhang factor on the same scheme, with points 0, 30, 45 and 60 giving 1, 0.8, 0.72 and
    ''' 0.65, held at 0.65 above 60. The FhorBase and FhorSuccessivo variables hold these values
    ''' here. Example: 37.5 degrees gives (0.72−0.8)·7.5/15+0.8 = 0.76.
    ''' </summary>
    Public Function Ombreggiamenti_CalcolaFov_d_2013(angolo As Double) As Double

        On Error Resume Next

        Dim angoloBase As Double
        Dim angoloSuccessivo As Double
        Dim FhorBase As Double
        Dim FhorSuccessivo As Double
        Dim ris As Double

        Select Case angolo
            Case 0 To 30
                angoloBase = 0
                FhorBase = 1
                angoloSuccessivo = 30
                FhorSuccessivo = 0.8
            Case 30 To 45
                angoloBase = 30
                FhorBase = 0.8
                angoloSuccessivo = 45
                FhorSuccessivo = 0.72
            Case 45 To 60
                angoloBase = 45
                FhorBase = 0.72
                angoloSuccessivo = 60
                FhorSuccessivo = 0.65
            Case Is > 60
                Return 0.65
        End Select

        '' INTERPOLAZIONE
        ris = ((FhorSuccessivo - FhorBase) * (angolo - angoloBase) / (angoloSuccessivo - angoloBase)) + FhorBase

        If Not Strumenti.Programma.isNumero(ris) Then ris = 0

        Return ris

    End Function


#End Region

#Region "Ffin"

    ''' <summary>
    ''' Side-fin factor on the same points, giving 1, 0.89, 0.85 and 0.8, held at 0.8 above 60.
    ''' Example: 52.5 degrees gives (0.8−0.85)·7.5/15+0.85 = 0.825.
    ''' </summary>
    Public Function Ombreggiamenti_CalcolaFfin_d_2013(angolo As Double) As Double

        On Error Resume Next

        Dim angoloBase As Double
        Dim angoloSuccessivo As Double
        Dim FhorBase As Double
        Dim FhorSuccessivo As Double
        Dim ris As Double

        Select Case angolo
            Case 0 To 30
                angoloBase = 0
                FhorBase = 1
                angoloSuccessivo = 30
                FhorSuccessivo = 0.89
            Case 30 To 45
                angoloBase = 30
                FhorBase = 0.89
                angoloSuccessivo = 45
                FhorSuccessivo = 0.85
            Case 45 To 60
                angoloBase = 45
                FhorBase = 0.85
                angoloSuccessivo = 60
                FhorSuccessivo = 0.8
            Case Is > 60
                Return 0.8
        End Select

        '' INTERPOLAZIONE
        ris = ((FhorSuccessivo - FhorBase) * (angolo - angoloBase) / (angoloSuccessivo - angoloBase)) + FhorBase

        If Not Strumenti.Programma.isNumero(ris) Then ris = 0

        Return ris
    End Function

#End Region

#End Region

#Region " Apporto solare vano chiuso "

    ''' <summary>
    ''' Shading correction for a window in month nMese. A window flagged with no movable shading
    ''' returns 1 before its shading type is looked at. A type other than senzaSchermatura blends
    ''' two window values by the month's direct share of irradiance. Otherwise the stored ratio
    ''' ggl_sh_su_ggl is returned.
    ''' </summary>
    Public Function ApportiSolari_fcDaSchermo_Finestra(nMese As Integer, disp_outINV_g_gl_nMese As Double, progettoCorrente As TERMOLOG.Archivi.clProgetto, Finestra As TERMOLOG.Archivi.Elementi.Finestra) As Single

        On Error Resume Next

        If Finestra.boolNessunaSchermaturaMobile = True Then
            Return 1
        ElseIf Finestra.cmbTipoSchermaturaSolare <> TERMOLOG.Archivi.Elementi.Finestra.E_SCHERMATURA_SOLARE_TIPO.senzaSchermatura Then

            Dim res As Double

            ' Problema 2331
            res = (progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(nMese) / (progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(nMese) + progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(nMese)))
            ' res is the direct fraction of direct plus diffuse irradiance. ggl_sh_b is weighted
            ' by res and ggl_sh_d by the rest, and the sum is divided by disp_outINV_g_gl_nMese.
            ' Example: direct 60 and diffuse 40 give res 0.6; with ggl_sh_d 0.3 and ggl_sh_b 0.2
            ' the numerator is 0.12+0.12 = 0.24, and a divisor of 0.5 returns 0.48.
            Return (Finestra.ggl_sh_d * (1 - res) + Finestra.ggl_sh_b * res) / disp_outINV_g_gl_nMese

        Else
            Return Finestra.ggl_sh_su_ggl
        End If

    End Function

#End Region

    ''' <summary>
    ''' Decides whether a dispersion's solar gain counts. Only when RISC is False can a dispersion
    ''' toward a solar greenhouse return True, through the EscludiRaffrescamento_SerreSolari flag of
    ''' the unheated zone it points to. Every other path ends in the generic test, which rejects
    ''' greenhouse dispersions.
    ''' </summary>
    Public Function ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente As Archivi.clProgetto, disp As Archivi.Edificio.clDispersione_11300, RISC As Boolean) As Boolean
        On Error Resume Next

        '''Non è possibile aggiungere apporto solare per una disperzione verso una ZR

        If RISC = False Then
            If disp.Verso_SerraSolare = True Then

                ' Unheated zones are indexed from 1 to gb_numZoneNon. Names are compared
                ' lower-cased, so differences in case still match.
                For i = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                    With progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)

                        If .Nome.ToLower = disp.Verso.ToLower Then

                            If .EscludiRaffrescamento_SerreSolari Then Return True

                            ' Only the first zone with a matching name is consulted. If its flag
                            ' is off, the loop stops and the generic test decides, which returns
                            ' False for a greenhouse.
                            Exit For
                        End If

                    End With
                Next

            End If

        End If

        Return ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(disp)

    End Function

    ''' <summary>
    ''' Applies the exclusions in order, each giving False: dispersions toward an unheated zone or
    ''' greenhouse, toward a heated neighbouring building, toward SCALA_CONDOMINIALE and toward
    ''' GARAGE. The neighbouring-building test uses the global ClGlobal.prog, not a passed-in
    ''' project. Only the remaining dispersions return their own Includi_Apportosolare flag.
    ''' </summary>
    Public Function ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(disp As Archivi.Edificio.clDispersione_11300) As Boolean

        On Error Resume Next

        If Not (disp.Verso_ZNR = False AndAlso disp.Verso_SerraSolare = False) Then Return False

        If disp.Verso_Edificio_Confinante_Riscaldato(Archivi.ClGlobal.prog) Then Return False

        ''Problema 2336
        If Archivi.ClGlobal.VERSO_DaStringaAEnum(disp.Verso) = Archivi.ClGlobal.E_VERSO.SCALA_CONDOMINIALE Then Return False

        ''Problema 2468 
        If Archivi.ClGlobal.VERSO_DaStringaAEnum(disp.Verso) = Archivi.ClGlobal.E_VERSO.GARAGE Then Return False

        Return disp.Includi_Apportosolare

    End Function
    ''' <summary>
    ''' Piecewise-linear interpolation. args holds n ascending breakpoints followed by their n
    ''' values, so it needs an even count of at least four; iMeta indexes the first value and iMax
    ''' the last. Below the first breakpoint the first segment is extended, and above the last
    ''' breakpoint the last segment is extended. An empty args returns the Double default 0.
    ''' </summary>
    Private Function interpola(ByVal x As Double, ByVal ParamArray args() As Double) As Double

        On Error Resume Next

        If args.Length <= 0 Then Exit Function

        Dim iMeta As Integer = CInt((UBound(args) + 1) / 2)
        Dim iMax As Integer = UBound(args)

        'primo intervallo
        If x < args(0) Then

            ' Example with the eta3 table: x = 2 gives 1.04 + (2−3)·(1.0−1.04)/(7.5−3) ≈ 1.0489.
            ' Values below the table keep the slope of its first segment.
            interpola = args(iMeta) + ((x - args(0)) * (args(iMeta + 1) - args(iMeta)) / (args(1) - args(0)))

            'intervallo oltre l'ultimo
        ElseIf x > args(iMeta - 1) Then

            ' Example with the eta3 table: x = 60 gives 0.81 + (60−50)·(0.81−0.875)/(50−40) =
            ' 0.745.
            interpola = args(iMax) + ((x - args(iMeta - 1)) * (args(iMax) - args(iMax - 1)) / (args(iMeta - 1) - args(iMeta - 2)))

        Else 'intervallo intermedio
            ' Scans adjacent breakpoint pairs. A breakpoint equal to x matches the first pair that
            ' contains it, and both neighbouring segments give the same value there. Example: x =
            ' 12 in the eta3 table falls between 10 and 15 (i = 2) and returns 0.975 +
            ' 2·(0.955−0.975)/5 = 0.967.
            For i As Integer = 0 To iMeta - 2
                If args(i) <= x And x <= args(i + 1) Then
                    Return args(iMeta + i) + ((x - args(i)) * (args(iMeta + i + 1) - args(iMeta + i)) / (args(i + 1) - args(i)))
                End If
            Next


        End If

    End Function

    ''' <summary>
    ''' Fan-speed correction: speeds 0, 1 and 2 give 1, 0.99 and 0.98. Any other speed returns 0.
    ''' </summary>
    Public Function RAFFRESCAMENTO_ProspettoD1_eta2(VelocitaVentilatore As Integer) As Double
        On Error Resume Next

        Select Case VelocitaVentilatore
            Case 0 : Return 1
            Case 1 : Return 0.99
            Case 2 : Return 0.98
        End Select

    End Function

    Public Function RAFFRESCAMENTO_ProspettoD2_eta3(Lunghezza As Double) As Double
        On Error Resume Next :
        ' Eight lengths are followed by eight efficiencies, so interpola sees 16 arguments with
        ' iMeta 8. Lengths outside 3 to 50 are extrapolated from the end segments.
        Return interpola(Lunghezza, 3, 7.5, 10, 15, 20, 30, 40, 50,
                         1.04, 1.0, 0.975, 0.955, 0.94, 0.915, 0.875, 0.81)

    End Function

    Public Function RAFFRESCAMENTO_ProspettoD3_eta4(PercentualePortataNominale As Double) As Double
        On Error Resume Next
        ' Five flow percentages are followed by five factors. Example: 105 gives 1.0 + 5·0.02/10 =
        ' 1.01, and 130 extrapolates to 1.03 + 10·0.01/10 = 1.04.
        Return interpola(PercentualePortataNominale, 80, 90, 100, 110, 120,
                         0.96, 0.98, 1.0, 1.02, 1.03)
    End Function

    Public Function RAFFRESCAMENTO_ProspettoD4_eta5(PercentualePortataNominale As Double) As Double
        On Error Resume Next
        ' Uses the same percentages as eta4 with steeper factors. Example: 85 gives 0.94 +
        ' 5·0.03/10 = 0.955.
        Return interpola(PercentualePortataNominale, 80, 90, 100, 110, 120,
                         0.94, 0.97, 1.0, 1.02, 1.04)
    End Function

End Module
