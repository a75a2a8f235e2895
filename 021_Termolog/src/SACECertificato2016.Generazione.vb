' Builds the generation section of a SACE 2016 certificate for one plant entry of impianti, using
' one thermal plant (centralet). Each generator in centralet.generatori_XML gets one record with
' its name, fuel code, nominal power and a payload whose type depends on the generator category
' and service. Each record also gets monthly and annual results. Static data come from
' generatori_XML. Calculated results come from dett.generatori_CALCOLO, where dett is the matching
' plant looked up in DettagliImpianto.CentraliTermiche. Both lists are read with the same index
' i_genM, so their order must match. For results, heating takes priority over hot water only,
' which takes priority over cooling. Energies are divided by 3.6, and efficiencies are rounded to
' two decimals and then multiplied by 100.
Imports TERMOLOG.Archivi

Partial Public Class SACECertificato2016


#Region "Generazione"
    ''' <summary>
    ''' Replaces impianti(i).generazione with one slot per generator of centralet and fills element
    ''' 0 of each slot. The array is ByRef and only entry i is touched, so impianti(i) must already
    ''' exist. Results are read from the calculated plant found below, so the calculation for this
    ''' plant must have run before this method is called.
    ''' </summary>
    Private Sub Generazione(ByVal centralet As TERMOLOG.Archivi.cl_CentraleTermica, ByVal i As Integer, ByRef impianti As SACE2016.Cert2016DatiCalcoloImpianto())
        ' With this handler, any statement that throws is skipped and execution resumes at the
        ' next one. For example, if dett is Nothing or a calculation list is shorter than
        ' generatori_XML, every read from dett.generatori_CALCOLO fails and the field it would set
        ' keeps whatever value it already had. The method still returns normally.
        On Error Resume Next

        ' This is read before the Nothing check further down. If generatori_XML is Nothing, the
        ' call throws, the error is resumed past, and ng stays 0, so the array below becomes
        ' empty. With 3 generators, ng is 3 and the slots are 0 to 2.
        Dim ng As Integer = centralet.generatori_XML.Count

        ' Position of the current generator. The same value indexes generatori_XML,
        ' dett.generatori_CALCOLO and impianti(i).generazione, so the three stay aligned.
        Dim i_genM As Integer
        '----------------------------------------------------------------------------------------------------------------------------
        'GENERAZIONE.GENERATORE (dimensiona sulla base del numero di generatori contenuti nella centrale termica corrente)
        '----------------------------------------------------------------------------------------------------------------------------
        ReDim impianti(i).generazione(-1)
        ' ReDim without Preserve drops any generator records left from an earlier call for this
        ' plant. An upper bound of ng - 1 gives exactly ng slots, and ng = 0 gives an empty array.
        ReDim impianti(i).generazione(ng - 1)

        For Each gen As Object() In impianti(i).generazione
            ReDim gen(ng)
        Next
        '----------------------------------------------------------------------------------------------------------------------------
        'GENERAZIONE.GENERATORE (dimensiona sulla base del numero di valori mensili)
        '----------------------------------------------------------------------------------------------------------------------------
        For k = 0 To impianti(i).generazione.Length - 1
            ' Each slot becomes a 12-element array of generator records, all Nothing at first.
            ' Only element 0 is filled below, so element 0 is where readers of the certificate
            ' find the generator data.
            impianti(i).generazione(k) = New SACE2016.Cert2016DatiCalcoloImpiantoListaGeneratoriGeneratore(11) {}
        Next


        i_genM = 0
        ' dett is the calculated copy of the plant, which provides the outH, outW and outC results
        ' per generator. It stays Nothing when none of the three service flags is set, and every
        ' result field then keeps its default.
        Dim dett As cl_CentraleTermica = Nothing
        ' The lookup order is heating, then cooling, then hot water. A plant that serves heating
        ' is found by its heating GUID even when it also serves the other two services.
        If centralet.Serve_H Then
            dett = DettagliImpianto.CentraliTermiche.Find_By_GUID_SI_H(centralet.GUID_SI_H, "")
        Else
            ' Reached only for plants that do not serve heating, so the cooling GUID is used
            ' before the hot water GUID.
            If centralet.Serve_C Then
                dett = DettagliImpianto.CentraliTermiche.Find_By_GUID_SI_C(centralet.GUID_SI_C, "")
            Else
                If centralet.Serve_W Then
                    dett = DettagliImpianto.CentraliTermiche.Find_By_GUID_SI_W(centralet.GUID_SI_W, "")
                End If
            End If
        End If

        ' When there is no generator list, nothing is written, and generazione stays the empty
        ' array sized from ng = 0.
        If centralet.generatori_XML IsNot Nothing Then
            For i_genM = 0 To centralet.generatori_XML.Count - 1
                ' A new record is created for every generator, so nothing from a previous record
                ' carries over into element 0.
                impianti(i).generazione(i_genM)(0) = New SACE2016.Cert2016DatiCalcoloImpiantoListaGeneratoriGeneratore
                impianti(i).generazione(i_genM)(0).datiGeneratore = New SACE2016.typeGeneratore
                impianti(i).generazione(i_genM)(0).datiGeneratore.descrizione = centralet.generatori_XML(i_genM).NomeGeneratore
                ' The fuel code comes from an exact string comparison with the generator's fuel
                ' name, and any text not listed falls through to Item9. For example, "GPL" without
                ' dots gives Item9, while "G.P.L" gives Item1.
                Select Case centralet.generatori_XML(i_genM).Combustibile
                    Case "Metano"
                        impianti(i).generazione(i_genM)(0).datiGeneratore.combustibile = SACE2016.TypefuelType.Item0
                    Case "G.P.L"
                        impianti(i).generazione(i_genM)(0).datiGeneratore.combustibile = SACE2016.TypefuelType.Item1
                    Case "Gasolio"
                        impianti(i).generazione(i_genM)(0).datiGeneratore.combustibile = SACE2016.TypefuelType.Item2
                    Case "Olio combustibile"
                        impianti(i).generazione(i_genM)(0).datiGeneratore.combustibile = SACE2016.TypefuelType.Item3
                    Case "Kerosene"
                        impianti(i).generazione(i_genM)(0).datiGeneratore.combustibile = SACE2016.TypefuelType.Item4
                    ' Both spellings of electric energy produce the same fuel code, Item5.
                    Case "Elettricita", "Energia elettrica"
                        impianti(i).generazione(i_genM)(0).datiGeneratore.combustibile = SACE2016.TypefuelType.Item5
                    Case "Biomassa liquida"
                        impianti(i).generazione(i_genM)(0).datiGeneratore.combustibile = SACE2016.TypefuelType.Item6
                    Case "Biomassa solida"
                        impianti(i).generazione(i_genM)(0).datiGeneratore.combustibile = SACE2016.TypefuelType.Item7
                    Case "Biomassa gassosa"
                        impianti(i).generazione(i_genM)(0).datiGeneratore.combustibile = SACE2016.TypefuelType.Item8
                    Case Else
                        impianti(i).generazione(i_genM)(0).datiGeneratore.combustibile = SACE2016.TypefuelType.Item9
                End Select
                ' Nominal power is taken from Pn with both of its flags passed as False.
                impianti(i).generazione(i_genM)(0).datiGeneratore.potenzaNominale = centralet.generatori_XML(i_genM).Pn(False, False)
                '---------------------------------
                '   INDICE DEL VALORE GENERATORE
                '---------------------------------
                'I metodi dispnibili sono:
                'typeGeneratoreCombustione
                'typeCogeneratore
                'typeCaldaiaElettrica
                'typePompaDiCalore
                'typeMacchinaFrigorifera
                'typeResistenzaElettrica
                'typeBollitoreElettrico
                'typeScaldaAcquaGas
                'typeTeleriscaldamento
                ReDim impianti(i).generazione(i_genM)(0).Item(2)
                ' The generator category decides which SACE payload type goes into Item. A
                ' category not listed here leaves Item as it was prepared just above.
                Select Case centralet.generatori_XML(i_genM).categoria
                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                        'CALDAIE A COMBUSTIONE
                        Dim caldaia As clGeneratore_Gas_CombustibileFossile = centralet.generatori_XML(i_genM)

                        ' For fossil-fuel boilers, any service other than hot water alone produces
                        ' a combustion generator with efficiency source Item0. A hot-water-only
                        ' boiler becomes a gas water heater that carries only its auxiliary power.
                        If caldaia.Servizio <> cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                            Dim generatoreSACE = New SACE2016.typeGeneratoreCombustione()
                            generatoreSACE.fonteRendimento = SACE2016.typeFonteRendimento.Item0
                            ' Format rounds to four decimals and adds grouping separators before
                            ' the value is stored. For example, 0.12346 becomes 0.1235.
                            generatoreSACE.potenzaAusiliariCaricoNominale = Format(caldaia.PotenzaAusiliariElettrici, "#,##0.0000")
                            ' Nominal thermal efficiency is rounded to two decimals in the same
                            ' way. For example, 93.456 becomes 93.46.
                            generatoreSACE.rendimentoTermicoNominale = Format(caldaia.Eta100, "#,##0.00")
                            impianti(i).generazione(i_genM)(0).Item = New SACE2016.typeGeneratoreCombustione()
                            impianti(i).generazione(i_genM)(0).Item = generatoreSACE
                        Else
                            If caldaia.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                                Dim generatoreSACE = New SACE2016.typeScaldaAcquaGas()
                                ' The water heater's auxiliary power is stored without the
                                ' rounding applied to combustion generators.
                                generatoreSACE.potenzaAusiliari = caldaia.PotenzaAusiliariElettrici
                                impianti(i).generazione(i_genM)(0).Item = generatoreSACE
                            End If
                        End If

                    ' Biomass boilers use the same two payload shapes, the same service test and
                    ' the same rounding as fossil-fuel boilers.
                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA

                        'CALDAIE A BIOMASSA
                        Dim caldaia As clGeneratore_Biomassa = centralet.generatori_XML(i_genM)


                        ' A service other than hot water alone gives a combustion payload; hot
                        ' water alone gives a water heater payload.
                        If caldaia.Servizio <> cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                            Dim generatoreSACE = New SACE2016.typeGeneratoreCombustione()
                            generatoreSACE.fonteRendimento = SACE2016.typeFonteRendimento.Item0
                            generatoreSACE.potenzaAusiliariCaricoNominale = Format(caldaia.PotenzaAusiliariElettrici, "#,##0.0000")
                            generatoreSACE.rendimentoTermicoNominale = Format(caldaia.Eta100, "#,##0.00")
                            impianti(i).generazione(i_genM)(0).Item = New SACE2016.typeGeneratoreCombustione()
                            impianti(i).generazione(i_genM)(0).Item = generatoreSACE
                        Else
                            If caldaia.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                                Dim generatoreSACE = New SACE2016.typeScaldaAcquaGas()
                                generatoreSACE.potenzaAusiliari = caldaia.PotenzaAusiliariElettrici
                                impianti(i).generazione(i_genM)(0).Item = generatoreSACE
                            End If
                        End If

                    ' Absorption and vapour-compression heat pumps are handled together. The
                    ' pump's own Serve_C flag decides whether it is exported as a chiller or as a
                    ' heat pump.
                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO,
                            clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        'POMPA DI CALORE A COMPRESSIONE ELETTRICA e ASSORB/ADSORB
                        Dim pompaDiCalore As clPompaDiCalore = centralet.generatori_XML(i_genM)
                        ' Chiller data take the EER and the correction factors from the cooling
                        ' results (outC) of the calculated generator at the same index.
                        If pompaDiCalore.Serve_C Then
                            'MACCHINE FRIGORIFERE
                            Dim macchinaFRIG As New SACE2016.typeMacchinaFrigorifera
                            ' The EER is the first element of RAFF_EER, rounded to two decimals as
                            ' a culture-formatted string. For example, 3.456 becomes 3.46.
                            macchinaFRIG.eer = pompaDiCalore.RAFF_EER(0).ToString("N2")
                            macchinaFRIG.fattoriCorrezione = New SACE2016.typeFattoriCorrezione()
                            ' One correction factor is stored per month, January to December, at
                            ' indexes 0 to 11.
                            macchinaFRIG.fattoriCorrezione.eta1 = New Decimal(11) {}
                            For mese = 0 To 11
                                ' A monthly factor that is zero or negative is replaced by 1. For
                                ' example, a calculated 0.93 is kept, while a month with 0 exports
                                ' 1.
                                If dett.generatori_CALCOLO(i_genM).outC.Eta1(mese) > 0 Then
                                    macchinaFRIG.fattoriCorrezione.eta1(mese) = dett.generatori_CALCOLO(i_genM).outC.Eta1(mese)
                                Else
                                    macchinaFRIG.fattoriCorrezione.eta1(mese) = 1
                                End If
                            Next
                            ' The scalar factors eta2 to eta7 follow the same rule: any value that
                            ' is not positive is exported as 1.
                            If dett.generatori_CALCOLO(i_genM).outC.Eta2 > 0 Then
                                macchinaFRIG.fattoriCorrezione.eta2 = dett.generatori_CALCOLO(i_genM).outC.Eta2
                            Else
                                macchinaFRIG.fattoriCorrezione.eta2 = 1
                            End If
                            If dett.generatori_CALCOLO(i_genM).outC.Eta3 > 0 Then
                                macchinaFRIG.fattoriCorrezione.eta3 = dett.generatori_CALCOLO(i_genM).outC.Eta3
                            Else
                                macchinaFRIG.fattoriCorrezione.eta3 = 1
                            End If
                            If dett.generatori_CALCOLO(i_genM).outC.Eta4 > 0 Then
                                macchinaFRIG.fattoriCorrezione.eta4 = dett.generatori_CALCOLO(i_genM).outC.Eta4
                            Else
                                macchinaFRIG.fattoriCorrezione.eta4 = 1
                            End If
                            If dett.generatori_CALCOLO(i_genM).outC.Eta5 > 0 Then
                                macchinaFRIG.fattoriCorrezione.eta5 = dett.generatori_CALCOLO(i_genM).outC.Eta5
                            Else
                                macchinaFRIG.fattoriCorrezione.eta5 = 1
                            End If
                            If dett.generatori_CALCOLO(i_genM).outC.Eta6 > 0 Then
                                macchinaFRIG.fattoriCorrezione.eta6 = dett.generatori_CALCOLO(i_genM).outC.Eta6
                            Else
                                macchinaFRIG.fattoriCorrezione.eta6 = 1
                            End If
                            If dett.generatori_CALCOLO(i_genM).outC.Eta7 > 0 Then
                                macchinaFRIG.fattoriCorrezione.eta7 = dett.generatori_CALCOLO(i_genM).outC.Eta7
                            Else
                                macchinaFRIG.fattoriCorrezione.eta7 = 1
                            End If
                            ' For compression machines, high-temperature operation gives type
                            ' Item4, and medium or low temperature gives Item3. Any other
                            ' operating mode leaves tipologia at its default.
                            If pompaDiCalore.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione Then
                                If pompaDiCalore.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.alta_temperatura Then
                                    macchinaFRIG.tipologia = SACE2016.TypeMacchinaTipologia.Item4
                                Else
                                    If pompaDiCalore.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.media_temperatura OrElse pompaDiCalore.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.bassa_temperatura Then
                                        macchinaFRIG.tipologia = SACE2016.TypeMacchinaTipologia.Item3
                                    End If
                                End If
                            Else
                                If pompaDiCalore.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione Then
                                    If pompaDiCalore.boolEndotermico Then
                                        macchinaFRIG.tipologia = SACE2016.TypeMacchinaTipologia.Item2
                                    End If
                                    If pompaDiCalore.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.alta_temperatura Then
                                        macchinaFRIG.tipologia = SACE2016.TypeMacchinaTipologia.Item1
                                    Else
                                        If pompaDiCalore.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.media_temperatura OrElse pompaDiCalore.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.bassa_temperatura Then
                                            macchinaFRIG.tipologia = SACE2016.TypeMacchinaTipologia.Item0
                                        End If
                                    End If
                                End If
                            End If
                            ' The chiller payload replaces whatever Item held before.
                            impianti(i).generazione(i_genM)(0).Item = macchinaFRIG
                        Else
                            'POMPE DI CALORE
                            Dim PDC = New SACE2016.typePompaDiCalore()
                            ' A source not listed here is exported as Item2.
                            Select Case pompaDiCalore.FonteEnergia
                                ' An air source is exported as Item1.
                                Case clPompaDiCalore.E_FonteEnergia.Aria
                                    PDC.fonteEnergetica = SACE2016.Pompaetipo.Item1
                                ' Groundwater, river, sea or lake water is exported as Item0.
                                Case clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago
                                    PDC.fonteEnergetica = SACE2016.Pompaetipo.Item0
                                Case clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago
                                    PDC.fonteEnergetica = SACE2016.Pompaetipo.Item3
                                Case Else
                                    PDC.fonteEnergetica = SACE2016.Pompaetipo.Item2
                            End Select

                            '"temperaturaCutOff": 3,
                            PDC.temperaturaCutOff = pompaDiCalore.ThetaCutOff
                            '"temperatureSorgente": [{"Temperatura":[

                            PDC.temperatureSorgente = New Decimal(11) {}
                            '#####################
                            'INIZIO DELLA CICLO
                            '#####################
                            PDC.temperaturePozzo = New Decimal(11) {}

                            ' Each month gets the design cold-source temperature for that month,
                            ' rounded to two decimals. The sink temperature is the same
                            ' ThetaPozzoCaldo value in all 12 months.
                            For i_genmeseS = 0 To 11
                                '############################
                                ' TEMPERATURA SORGENTE
                                '############################
                                PDC.temperatureSorgente(i_genmeseS) = Format(pompaDiCalore.TemperaturaProgettoSorgenteFredda(i_genmeseS), "#,##0.00")

                                '############################
                                '   TEMPERATURE POZZI
                                '############################
                                PDC.temperaturePozzo(i_genmeseS) = Format(pompaDiCalore.ThetaPozzoCaldo, "#,##0.00")
                            Next

                            ' The nominal COP is the largest entry of the two-dimensional CopGue
                            ' table, compared against the field's starting value. For a table
                            ' {{2.8, 3.1}, {3.6, 4.2}} the result is 4.2. An empty table leaves
                            ' the starting value.
                            For cp1 = 0 To pompaDiCalore.CopGue.GetLength(0) - 1
                                For cp2 = 0 To pompaDiCalore.CopGue.GetLength(1) - 1
                                    PDC.copNominale = Math.Max(PDC.copNominale, pompaDiCalore.CopGue(cp1, cp2))
                                Next
                            Next
                            ' Passing the value through a "0.00" string rounds it to two decimals.
                            ' For example, 4.237 becomes 4.24.
                            PDC.copNominale = PDC.copNominale.ToString("0.00")

                            ' Heat-pump type uses the same mapping as chillers: compression at
                            ' high temperature gives Item4, and at medium or low temperature gives
                            ' Item3.
                            If pompaDiCalore.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione Then
                                If pompaDiCalore.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.alta_temperatura Then
                                    PDC.tipologia = SACE2016.TypepdctType.Item4
                                Else
                                    If pompaDiCalore.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.media_temperatura OrElse pompaDiCalore.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.bassa_temperatura Then
                                        PDC.tipologia = SACE2016.TypepdctType.Item3
                                    End If
                                End If
                            Else
                                If pompaDiCalore.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione Then
                                    If pompaDiCalore.boolEndotermico Then
                                        PDC.tipologia = SACE2016.TypepdctType.Item2
                                    End If
                                    If pompaDiCalore.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.alta_temperatura Then
                                        PDC.tipologia = SACE2016.TypepdctType.Item1
                                    Else
                                        If pompaDiCalore.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.media_temperatura OrElse pompaDiCalore.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.bassa_temperatura Then
                                            PDC.tipologia = SACE2016.TypepdctType.Item0
                                        End If
                                    End If
                                End If
                            End If
                            ' The heat-pump payload replaces whatever Item held before.
                            impianti(i).generazione(i_genM)(0).Item = PDC
                        End If
                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                        Dim cog As clCogeneratori = centralet.generatori_XML(i_genM)
                        Dim cogenerazione = New SACE2016.typeCogeneratore()
                        ' Nominal electric power is taken from Waux_Pn_Semp.
                        cogenerazione.potenzaElettricaNominale = cog.Waux_Pn_Semp
                        ' The engine type is guessed from the generator name. String.Contains is
                        ' case-sensitive, so "Turbina" with a capital letter falls to Item0. A
                        ' name containing both "turbina" and "stirling" gives Item1, because the
                        ' turbine check runs first.
                        If cog.NomeGeneratore.Contains("turbina") Then
                            cogenerazione.tipoMotore = SACE2016.TypeMotoreTipo.Item1
                        Else
                            If cog.NomeGeneratore.Contains("stirling") Then
                                cogenerazione.tipoMotore = SACE2016.TypeMotoreTipo.Item2
                            Else
                                cogenerazione.tipoMotore = SACE2016.TypeMotoreTipo.Item0
                            End If
                        End If
                        ' CByte throws for counts above 255. That statement is then skipped, and
                        ' the check below sees the field's previous value.
                        cogenerazione.numeroUnitaCogenerative = CByte(cog.Cogeneratori.Count)
                        ' A cogenerator with an empty unit list is exported as one unit. For
                        ' example, a Count of 0 gives 1.
                        If cogenerazione.numeroUnitaCogenerative = 0 Then
                            cogenerazione.numeroUnitaCogenerative = 1
                        End If
                        impianti(i).generazione(i_genM)(0).Item = cogenerazione
                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento
                        'RETE TELERISCALDAMENTO
                        Dim statTeleriscaldamento = New SACE2016.typeTeleriscaldamento()
                        Dim teleriscaldamento As clTeleriscaldamento = centralet.generatori_XML(i_genM)


                        ' The district-heating loss factor is copied unchanged from Kss.
                        statTeleriscaldamento.fattoreDiPerdita = teleriscaldamento.Kss
                        impianti(i).generazione(i_genM)(0).Item = statTeleriscaldamento

                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                        Dim generatoreElettrico As clGeneratore_EnergiaElettrica = centralet.generatori_XML(i_genM)

                        ' An electric generator that does not serve hot water alone is exported by
                        ' its type: RISCALDAMENTO gives a resistance heater and BOLLITORE gives an
                        ' electric boiler, both with PUtileNominale as electric power. Any other
                        ' type leaves Item unchanged.
                        If generatoreElettrico.Servizio <> cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                            If generatoreElettrico.cmbTipoGeneratore = clGeneratore_EnergiaElettrica.E_TIPO_GENERATORE.RISCALDAMENTO Then

                                Dim generatoreSACE = New SACE2016.typeResistenzaElettrica()
                                generatoreSACE.potenzaElettrica = generatoreElettrico.PUtileNominale
                                impianti(i).generazione(i_genM)(0).Item = generatoreSACE
                            ElseIf generatoreElettrico.cmbTipoGeneratore = clGeneratore_EnergiaElettrica.E_TIPO_GENERATORE.BOLLITORE Then
                                Dim generatoreSACE = New SACE2016.typeBollitoreElettrico()
                                generatoreSACE.potenzaElettrica = generatoreElettrico.PUtileNominale
                                impianti(i).generazione(i_genM)(0).Item = generatoreSACE
                            End If
                        Else
                            If generatoreElettrico.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                                ' For hot water alone, the payload is an electric boiler with no
                                ' fields set.
                                Dim generatoreSACE = New SACE2016.typeCaldaiaElettrica()
                                impianti(i).generazione(i_genM)(0).Item = generatoreSACE
                            End If
                        End If
                End Select

                ' Results are rebuilt for every generator. The annual totals start at zero so that
                ' the monthly loop can add into them.
                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati = New SACE2016.typeGeneratoreRisultati()
                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali = New SACE2016.typeRisultatiSottosistema()

                'Svuoto i risultati annuali
                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.efficienza = 0
                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.energiaElettrica = 0
                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.energiaInIngresso = 0
                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.fabbisogno = 0
                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.perdite = 0

                ' Twelve monthly result entries, January to December at indexes 0 to 11.
                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili = New SACE2016.typeRisultatiSottosistema(11) {}

                ' For each month, the energy fields come from one result set chosen by the plant's
                ' service, and the efficiency is then scaled and the energies added to the annual
                ' totals.
                For i_genmese = 0 To 11

                    ' The test below reduces to Serve_H, because its second term needs Serve_H
                    ' anyway. Heating plants read outH. Otherwise hot-water-only plants read outW,
                    ' and otherwise cooling plants read outC. A plant that matches none of these
                    ' leaves the month's fields unset.
                    impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese) = New SACE2016.typeRisultatiSottosistema

                    'GRANDEZZE A RISCALDAMENTO
                    If centralet.Serve_H Or (centralet.Serve_H And centralet.Serve_W) Then

                        'Qgn_out()              'Energia fornita dal generatore
                        '                       'al netto delle perdite + a vuoto

                        impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).fabbisogno = dett.generatori_CALCOLO(i_genM).outH.Qgn_out(i_genmese) / 3.6

                        'Qgn_in()               'Energia fornita al generatore
                        'Qgn_out + Ql_gn        'Energia fornita dal generatore
                        '                       'al netto delle perdite + a vuoto
                        '                       'UGUALE all'energia fornita al generatore
                        If dett.generatori_CALCOLO(i_genM).outH.Qgn_in(i_genmese) = 0 Then
                            ' If the calculated input is 0, input energy is rebuilt as output plus
                            ' losses. For example, Qgn_out 360 and Ql_gn 36 give (360 + 36) / 3.6
                            ' = 110.
                            impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).energiaInIngresso = (dett.generatori_CALCOLO(i_genM).outH.Qgn_out(i_genmese) + dett.generatori_CALCOLO(i_genM).outH.Ql_gn(i_genmese)) / 3.6
                        Else
                            ' Otherwise the calculated input is used directly. For example, Qgn_in
                            ' 432 gives 120.
                            impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).energiaInIngresso = dett.generatori_CALCOLO(i_genM).outH.Qgn_in(i_genmese) / 3.6
                        End If

                        'Ql_gn ()               'Perdite di energia del generatore
                        'Qaux_gn()              'Energia elettrica assorbita dagli
                        '                       'ausiliari del generatore
                        impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).perdite = dett.generatori_CALCOLO(i_genM).outH.Ql_gn(i_genmese) / 3.6
                        ' Electric energy is the auxiliary consumption of the generator, scaled by
                        ' the same 3.6 as the other quantities.
                        impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).energiaElettrica = dett.generatori_CALCOLO(i_genM).outH.Qaux_gn(i_genmese) / 3.6

                        'Qgn_in_PompaElettrica_o_GeneratoreElettrico() 'Energia fornita dalla Pompa 
                        If (centralet.generatori_XML(i_genM).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Or centralet.generatori_XML(i_genM).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA) Then
                            'ACQUA CALDA SANITARIA (PRIORITARIO RISPETTO AL SOLO RISCALDAMENTO)
                            If centralet.Serve_W AndAlso dett.generatori_CALCOLO(i_genM).outH.Qgn_out(i_genmese) = 0 Then
                                ' For direct-fired absorption pumps and electric generators,
                                ' efficiency is output divided by the device's own energy input.
                                ' When the plant also serves hot water and heating output is 0
                                ' that month, the hot water results are used instead. For example,
                                ' outW output 300 over input 100 gives 3.00. A zero input leaves
                                ' efficiency unset. Vapour-compression heat pumps are not in this
                                ' test and take the Etag_gn path below.
                                If dett.generatori_CALCOLO(i_genM).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i_genmese) <> 0 Then
                                    impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).efficienza = Format((dett.generatori_CALCOLO(i_genM).outW.Qgn_out(i_genmese) / dett.generatori_CALCOLO(i_genM).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i_genmese)), "#,##0.00")
                                End If
                            Else
                                ' This is the heating ratio, for months with heating output or for
                                ' plants without hot water service. A zero input again leaves
                                ' efficiency unset.
                                If dett.generatori_CALCOLO(i_genM).outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i_genmese) <> 0 Then
                                    impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).efficienza = Format((dett.generatori_CALCOLO(i_genM).outH.Qgn_out(i_genmese) / dett.generatori_CALCOLO(i_genM).outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i_genmese)), "#,##0.00")
                                End If
                            End If
                        Else
                            'Inserisco l'efficiecna media mensile
                            If centralet.Serve_W AndAlso dett.generatori_CALCOLO(i_genM).outH.Etag_gn(i_genmese) = 0 Then
                                ' For other categories, a month with heating Etag_gn of 0 on a
                                ' plant that also serves hot water uses the hot water Etag_gn
                                ' instead. Otherwise the heating value is used.
                                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).efficienza = Format(dett.generatori_CALCOLO(i_genM).outW.Etag_gn(i_genmese), "#,##0.00")
                            Else
                                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).efficienza = Format(dett.generatori_CALCOLO(i_genM).outH.Etag_gn(i_genmese), "#,##0.00")
                            End If
                        End If


                    Else
                        ' Hot-water-only plants take fabbisogno, input, losses and electric energy
                        ' from outW, with the same 3.6 scaling and the same rebuilt input when
                        ' Qgn_in is 0.
                        If centralet.Serve_SoloW Then

                            'GRANDEZZE A ACQUA CALDA SANITARIA

                            impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).fabbisogno = dett.generatori_CALCOLO(i_genM).outW.Qgn_out(i_genmese) / 3.6

                            'Qgn_in()               'Energia fornita al generatore
                            'Qgn_out + Ql_gn        'Energia fornita dal generatore
                            '                       'al netto delle perdite + a vuoto
                            '                       'UGUALE all'energia fornita al generatore
                            If dett.generatori_CALCOLO(i_genM).outW.Qgn_in(i_genmese) = 0 Then
                                ' Input rebuilt as output plus losses, because the calculated hot
                                ' water input is 0 for this month.
                                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).energiaInIngresso = (dett.generatori_CALCOLO(i_genM).outW.Qgn_out(i_genmese) + dett.generatori_CALCOLO(i_genM).outW.Ql_gn(i_genmese)) / 3.6
                            Else
                                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).energiaInIngresso = dett.generatori_CALCOLO(i_genM).outW.Qgn_in(i_genmese) / 3.6
                            End If

                            'Ql_gn ()               'Perdite di energia del generatore
                            'Qaux_gn()              'Energia elettrica assorbita dagli
                            '                       'ausiliari del generatore
                            impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).perdite = dett.generatori_CALCOLO(i_genM).outW.Ql_gn(i_genmese) / 3.6
                            ' Electric energy is the auxiliary consumption in the hot water
                            ' results.
                            impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).energiaElettrica = dett.generatori_CALCOLO(i_genM).outW.Qaux_gn(i_genmese) / 3.6

                            ' The same category rule as for heating: absorption pumps and electric
                            ' generators get the output/input ratio, and all other categories get
                            ' the hot water Etag_gn.
                            If (centralet.generatori_XML(i_genM).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Or centralet.generatori_XML(i_genM).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA) Then
                                If dett.generatori_CALCOLO(i_genM).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i_genmese) <> 0 Then
                                    impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).efficienza = Format((dett.generatori_CALCOLO(i_genM).outW.Qgn_out(i_genmese) / dett.generatori_CALCOLO(i_genM).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i_genmese)), "#,##0.00")
                                End If
                            Else
                                'Inserisco l'efficiecna media mensile
                                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).efficienza = Format(dett.generatori_CALCOLO(i_genM).outW.Etag_gn(i_genmese), "#,##0.00")
                            End If


                        Else
                            ' Cooling is reached only when the plant serves neither heating nor
                            ' hot water alone. It uses outC with the same formulas.
                            If centralet.Serve_C Then
                                'GRANDEZZE A RAFFRESCAMENTO

                                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).fabbisogno = dett.generatori_CALCOLO(i_genM).outC.Qgn_out(i_genmese) / 3.6

                                'Qgn_in()               'Energia fornita al generatore
                                'Qgn_out + Ql_gn        'Energia fornita dal generatore
                                '                       'al netto delle perdite + a vuoto
                                '                       'UGUALE all'energia fornita al generatore
                                If dett.generatori_CALCOLO(i_genM).outC.Qgn_in(i_genmese) = 0 Then
                                    ' Input rebuilt as cooling output plus cooling losses, because
                                    ' the calculated input is 0.
                                    impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).energiaInIngresso = (dett.generatori_CALCOLO(i_genM).outC.Qgn_out(i_genmese) + dett.generatori_CALCOLO(i_genM).outC.Ql_gn(i_genmese)) / 3.6
                                Else
                                    impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).energiaInIngresso = dett.generatori_CALCOLO(i_genM).outC.Qgn_in(i_genmese) / 3.6
                                End If

                                'Ql_gn ()               'Perdite di energia del generatore
                                'Qaux_gn()              'Energia elettrica assorbita dagli
                                '                       'ausiliari del generatore
                                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).perdite = dett.generatori_CALCOLO(i_genM).outC.Ql_gn(i_genmese) / 3.6
                                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).energiaElettrica = dett.generatori_CALCOLO(i_genM).outC.Qaux_gn(i_genmese) / 3.6

                                ' In cooling, the ratio for absorption pumps and electric
                                ' generators is cooling output over the device's input. A zero
                                ' input leaves efficiency unset.
                                If centralet.generatori_XML(i_genM).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Or centralet.generatori_XML(i_genM).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                                    If dett.generatori_CALCOLO(i_genM).outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i_genmese) <> 0 Then
                                        impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).efficienza = Format((dett.generatori_CALCOLO(i_genM).outC.Qgn_out(i_genmese) / dett.generatori_CALCOLO(i_genM).outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i_genmese)), "#,##0.00")
                                    End If
                                Else
                                    'Inserisco l'efficiecna media mensile
                                    impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).efficienza = Format(dett.generatori_CALCOLO(i_genM).outC.Etag_gn(i_genmese), "#,##0.00")
                                End If
                            End If
                        End If
                    End If
                    ' The efficiency is turned into a percentage after rounding. A ratio of 0.92
                    ' becomes 92, and a heat-pump ratio of 3.00 becomes 300. An unset value of 0
                    ' stays 0.
                    impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).efficienza *= 100

                    ' The annual energies are plain sums of the 12 monthly values. Efficiency is
                    ' not summed; it is computed separately after the loop.
                    impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.fabbisogno += impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).fabbisogno
                    impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.energiaInIngresso += impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).energiaInIngresso
                    impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.perdite += impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).perdite
                    impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.energiaElettrica += impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriMensili(i_genmese).energiaElettrica

                Next

                'Effettuo i calcoli annuali
                If centralet.Serve_H Or (centralet.Serve_H And centralet.Serve_W) Then
                    ' Annual efficiency follows the same service order as the monthly values. For
                    ' absorption pumps and electric generators it is the ratio of the seasonal
                    ' totals, set only when the seasonal input is positive. Other categories use
                    ' Eta_gn. Unlike the monthly values, there is no fallback to the hot water
                    ' results here.
                    If centralet.generatori_XML(i_genM).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Or centralet.generatori_XML(i_genM).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                        If dett.generatori_CALCOLO(i_genM).outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale > 0 Then
                            impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.efficienza = Format((dett.generatori_CALCOLO(i_genM).outH.Qgn_out_Stagionale / dett.generatori_CALCOLO(i_genM).outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale), "#,##0.00")
                        End If
                    Else
                        impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.efficienza = Format(dett.generatori_CALCOLO(i_genM).outH.Eta_gn, "#,##0.00")
                    End If
                Else
                    ' Hot-water-only plants take the annual efficiency from the seasonal hot water
                    ' results.
                    If centralet.Serve_SoloW Then
                        If centralet.generatori_XML(i_genM).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Or centralet.generatori_XML(i_genM).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                            If dett.generatori_CALCOLO(i_genM).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale > 0 Then
                                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.efficienza = Format((dett.generatori_CALCOLO(i_genM).outW.Qgn_out_Stagionale / dett.generatori_CALCOLO(i_genM).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale), "#,##0.00")
                            End If
                        Else
                            impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.efficienza = Format(dett.generatori_CALCOLO(i_genM).outW.Eta_gn, "#,##0.00")
                        End If
                    Else
                        ' Cooling plants take the annual efficiency from the seasonal cooling
                        ' results. A plant with none of the three services leaves it at 0.
                        If centralet.Serve_C Then
                            If centralet.generatori_XML(i_genM).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Or centralet.generatori_XML(i_genM).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                                If dett.generatori_CALCOLO(i_genM).outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale > 0 Then
                                    impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.efficienza = Format((dett.generatori_CALCOLO(i_genM).outC.Qgn_out_Stagionale / dett.generatori_CALCOLO(i_genM).outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale), "#,##0.00")
                                End If
                            Else
                                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.efficienza = Format(dett.generatori_CALCOLO(i_genM).outC.Eta_gn, "#,##0.00")
                            End If
                        End If
                    End If
                End If
                ' The annual efficiency is rounded to two decimals and then scaled to a
                ' percentage. For example, Eta_gn 0.9137 becomes "0.91" and then 91.
                impianti(i).generazione(i_genM)(0).datiGeneratore.risultati.valoriAnnuali.efficienza *= 100
            Next
        End If
    End Sub
#End Region

End Class
