' Fills the generation section of one plant entry in an APEV5 export document from the generators
' of a thermal plant. For each generator in the plant's input list it builds one generator record.
' The record holds common data (name, fuel, carrier fluid, nominal power, location), a
' type-specific Item chosen by generator category and service, and monthly and annual energy
' results. Input data is read from centralet, while calculated results come from a second plant
' object looked up by the GUID of the system it serves. Both generator lists are read with the
' same index, so they must list generators in the same order. Results are taken from the heating,
' hot-water-only or cooling outputs, depending on what the plant serves.
Partial Public Class EstesoV5

    ''' <summary>
    ''' Writes into impianti(i).generazione, which is replaced here, so earlier generation data for
    ''' that plant entry is discarded. The caller must have created impianti(i) already; i is only
    ''' used as an index into that array.
    ''' </summary>
    Private Sub Generazione(centralet As TERMOLOG.Archivi.cl_CentraleTermica, i As Integer, ByRef impianti() As APEV5.documentoDatiCalcoloImpianto)
        ' Under this statement any failing line is skipped and execution continues with the next
        ' one. A field whose assignment fails simply keeps its previous or default value, and no
        ' error reaches the caller.
        On Error Resume Next
        ' Number of generators declared for the plant; it sizes the outer generazione array. If
        ' the Count call fails, the variable stays 0 and the array ends up empty.
        Dim MoltInt32num_gen As Integer = centralet.generatori_XML.Count()
        Dim contatore_geneneratori, j As Integer
        Dim centralett As TERMOLOG.Archivi.cl_CentraleTermica = Nothing


        ' Redimensioning to -1 first yields an empty array, and the next line then allocates
        ' exactly one slot per generator. With zero generators the second ReDim also gives an
        ' empty array.
        ReDim impianti(i).generazione(-1)
        ReDim impianti(i).generazione(MoltInt32num_gen - 1)

        For Each s As Object() In impianti(i).generazione
            ReDim s(MoltInt32num_gen)
        Next


        ' Each generator slot is itself an array; here each one gets 12 elements (indexes 0 to
        ' 11). Only element 0 is filled below.
        For j = 0 To impianti(i).generazione.Length - 1
            ReDim impianti(i).generazione(j)(11)
        Next

        ' Reset before the main loop; the For statement sets it again, and it indexes
        ' generatori_XML, generazione and generatori_CALCOLO alike.
        contatore_geneneratori = 0


        ' Finds the plant instance that carries the calculation results (generatori_CALCOLO),
        ' trying the heating GUID first, then cooling, then hot water. If the plant serves none of
        ' these, centralett stays Nothing and every later read of results from it fails.
        If centralet.Serve_H Then
            centralett = DettagliImpianto.CentraliTermiche.Find_By_GUID_SI_H(centralet.GUID_SI_H, "")
        ElseIf centralet.Serve_C Then
            centralett = DettagliImpianto.CentraliTermiche.Find_By_GUID_SI_C(centralet.GUID_SI_C, "")
        ElseIf centralet.Serve_W Then
            centralett = DettagliImpianto.CentraliTermiche.Find_By_GUID_SI_W(centralet.GUID_SI_W, "")
        End If

        ' With no generator list nothing is filled, and generazione keeps the empty or zero-length
        ' shape set above.
        If Not centralet.generatori_XML Is Nothing Then
            For contatore_geneneratori = 0 To centralet.generatori_XML.Count - 1


                ' Element 0 of the slot is the generator record; all data for this generator hangs
                ' under it.
                impianti(i).generazione(contatore_geneneratori)(0) = New APEV5.documentoDatiCalcoloImpiantoListaGeneratoriGeneratore
                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore = New APEV5.typeGeneratore
                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.descrizione = centralet.generatori_XML(contatore_geneneratori).NomeGeneratore


                ' The fuel of the input generator is mapped to the export's fuel code by
                ' APE2016_ConvertiVettore.
                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.combustibile = APE2016_ConvertiVettore(centralet.generatori_XML(contatore_geneneratori).Combustibile)

                ' Carrier fluid is 0 when the served system is hydronic and 1 otherwise. The
                ' checks run for heating, then hot water, then cooling, so for a plant serving
                ' several services the last matching check decides the value.
                If centralet.Serve_H Then
                    If DirectCast(ed.SistemiImpiantistici_H.Find(centralet.GUID_SI_H), TERMOLOG.Archivi.cl_SistemaImpiantistico).IsIdronico Then
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.fluidoTermovettore = 0 'acqua
                    Else
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.fluidoTermovettore = 1 'Aria
                    End If
                End If
                If centralet.Serve_W Then
                    If DirectCast(ed.SistemiImpiantistici_W.Find(centralet.GUID_SI_W), TERMOLOG.Archivi.cl_SistemaImpiantistico).IsIdronico Then
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.fluidoTermovettore = 0 'acqua
                    Else
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.fluidoTermovettore = 1 'Aria
                    End If
                End If
                If centralet.Serve_C Then
                    If DirectCast(ed.SistemiImpiantistici_C.Find(centralet.GUID_SI_C), TERMOLOG.Archivi.cl_SistemaImpiantistico).IsIdronico Then
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.fluidoTermovettore = 0 'acqua
                    Else
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.fluidoTermovettore = 1 'Aria
                    End If
                End If


                ' Placeholder value for Item; each category branch below replaces it. A category
                ' or sub-type not matched below leaves this three-element object array in place.
                impianti(i).generazione(contatore_geneneratori)(0).Item = New Object(2) {}
                Select Case centralet.generatori_XML(contatore_geneneratori).categoria

                    ' Gas or fossil-fuel boilers: heating or combined service gets a combustion
                    ' generator record, and hot-water-only service gets a gas water heater record.
                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                        Dim gt As TERMOLOG.Archivi.clGeneratore_Gas_CombustibileFossile = centralet.generatori_XML(contatore_geneneratori)
                        ' Pn is read with both flags False for every category that uses it.
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.potenzaNominale = gt.Pn(False, False)
                        If gt.Servizio <> TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then


                            Dim t As New APEV5.typeGeneratoreCombustione
                            ' Auxiliary electric power at nominal load, rounded to 4 decimals by
                            ' GetCampoRound.
                            t.potenzaAusiliariCaricoNominale = GetCampoRound(gt.PotenzaAusiliariElettrici_catasto(), 4)

                            ' Method 2 derives efficiency from measured losses given as
                            ' percentages. For example, B3_PchOn = 6 and B3_PgnEnv = 2 give 1 -
                            ' 0.06 - 0.02 = 0.92. Method 1 uses the nominal-power efficiency, and
                            ' any other method uses Eta100. The last two are both flagged as
                            ' generator-declared (fonteRendimento 1).
                            If gt.MetodoCalcolo_GeneratoreDiRelazione = 2 Then
                                t.fonteRendimento = 0 'misurato
                                t.rendimentoTermicoNominale = GetCampoRound(1 - gt.B3_PchOn / 100 - gt.B3_PgnEnv / 100, 2)
                            ElseIf gt.MetodoCalcolo_GeneratoreDiRelazione = 1 Then
                                t.fonteRendimento = 1 'Generatore
                                t.rendimentoTermicoNominale = GetCampoRound(gt.Eta_gn_Pn, 2)

                            Else
                                t.fonteRendimento = 1 'Generatore
                                t.rendimentoTermicoNominale = GetCampoRound(gt.Eta100(), 2)
                            End If

                            impianti(i).generazione(contatore_geneneratori)(0).Item = New APEV5.typeGeneratoreCombustione

                            ' Item ends up holding t, the record filled above; the object created
                            ' on the previous line is replaced.
                            impianti(i).generazione(contatore_geneneratori)(0).Item = t

                            ' Location is exported only for non-hot-water-only gas generators; the
                            ' hot-water-only branch leaves it at its default.
                            impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.ubicazione = gt.Ubicazione
                        ElseIf gt.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                            Dim d As New APEV5.typeScaldaAcquaGas
                            ' Auxiliary power of the water heater is the sum of the two simplified
                            ' auxiliary terms of the generator.
                            d.potenzaAusiliari = gt.Waux_Pn_Semp + gt.Wgn_Po_Semp
                            impianti(i).generazione(contatore_geneneratori)(0).Item = d
                        End If
                    ' Biomass generators follow the same service split as gas, but always use
                    ' Eta100 and fonteRendimento 0, and export the location in both cases.
                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Generatore_A_Biomassa
                        Dim gt As TERMOLOG.Archivi.clGeneratore_Biomassa = centralet.generatori_XML(contatore_geneneratori)

                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.potenzaNominale = gt.Pn(False, False)
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.ubicazione = gt.Ubicazione

                        If gt.Servizio <> TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then


                            Dim t As New APEV5.typeGeneratoreCombustione
                            t.fonteRendimento = 0
                            t.potenzaAusiliariCaricoNominale = GetCampoRound(gt.PotenzaAusiliariElettrici(), 4)
                            t.rendimentoTermicoNominale = GetCampoRound(gt.Eta100(), 2)

                            impianti(i).generazione(contatore_geneneratori)(0).Item = New APEV5.typeGeneratoreCombustione
                            impianti(i).generazione(contatore_geneneratori)(0).Item = t
                        ElseIf gt.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                            Dim d As New APEV5.typeScaldaAcquaGas
                            d.potenzaAusiliari = gt.PotenzaAusiliariElettrici()
                            impianti(i).generazione(contatore_geneneratori)(0).Item = d
                        End If
                    ' Heat pumps; both Case labels name the same category. A pump that serves
                    ' cooling is exported as a chiller with correction factors, and any other pump
                    ' as a heat pump with source and sink temperatures. Location is always 0 here.
                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                        Dim gt As TERMOLOG.Archivi.clPompaDiCalore = centralet.generatori_XML(contatore_geneneratori)
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.potenzaNominale = gt.Pn(False, False)
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.ubicazione = 0

                        If gt.Serve_C Then
                            Dim t As New APEV5.typeMacchinaFrigorifera
                            ' EER is taken from the first element of RAFF_EER, rounded to 2
                            ' decimals.
                            t.eer = GetCampoRound(gt.RAFF_EER(0), 2)
                            t.fattoriCorrezione = New APEV5.typeFattoriCorrezione

                            ' Twelve monthly eta1 factors plus single eta2 to eta7 values, all
                            ' read from the cooling output (outC) of the calculated generator at
                            ' the same index, converted by GetCampoEta.
                            ReDim t.fattoriCorrezione.eta1(11)
                            For j = 0 To 11
                                t.fattoriCorrezione.eta1(j) = GetCampoEta(centralett.generatori_CALCOLO(contatore_geneneratori).outC.Eta1(j))
                            Next
                            t.fattoriCorrezione.eta2 = GetCampoEta(centralett.generatori_CALCOLO(contatore_geneneratori).outC.Eta2)
                            t.fattoriCorrezione.eta3 = GetCampoEta(centralett.generatori_CALCOLO(contatore_geneneratori).outC.Eta3)
                            t.fattoriCorrezione.eta4 = GetCampoEta(centralett.generatori_CALCOLO(contatore_geneneratori).outC.Eta4)
                            t.fattoriCorrezione.eta5 = GetCampoEta(centralett.generatori_CALCOLO(contatore_geneneratori).outC.Eta5)
                            t.fattoriCorrezione.eta6 = GetCampoEta(centralett.generatori_CALCOLO(contatore_geneneratori).outC.Eta6)
                            t.fattoriCorrezione.eta7 = GetCampoEta(centralett.generatori_CALCOLO(contatore_geneneratori).outC.Eta7)

                            ' Type code depends on pump technology and operating mode.
                            ' Compression: sanitary-only gives 4, and climate-only or cascade with
                            ' priority hot water gives 3. Absorption: endothermic first sets 2,
                            ' but a sanitary-only mode then overwrites it with 1 and
                            ' climate/cascade modes with 0. So 2 survives only for other modes.
                            ' Any other combination leaves tipologia at its default.
                            If gt.TipoPompa = TERMOLOG.Archivi.clPompaDiCalore.E_TipoPompa.Compressione Then
                                If gt.TipoFunzionamento = TERMOLOG.Archivi.clPompaDiCalore.E_TipoFunzionamento.Solo_Sanitario Then 'cortesia
                                    t.tipologia = 4 '"Solo ACS"
                                ElseIf gt.TipoFunzionamento = TERMOLOG.Archivi.clPompaDiCalore.E_TipoFunzionamento.Solo_Climatizzazione OrElse gt.TipoFunzionamento = TERMOLOG.Archivi.clPompaDiCalore.E_TipoFunzionamento.Cascata_Centralizzata_con_ACS_prioritaria Then 'cortesia
                                    t.tipologia = 3 '"Solo Raffrescamento" 
                                End If
                            ElseIf gt.TipoPompa = TERMOLOG.Archivi.clPompaDiCalore.E_TipoPompa.Assorbimento Then
                                If gt.boolEndotermico Then
                                    t.tipologia = 2
                                End If
                                If gt.TipoFunzionamento = TERMOLOG.Archivi.clPompaDiCalore.E_TipoFunzionamento.Solo_Sanitario Then
                                    t.tipologia = 1 '"Solo ACS"
                                ElseIf gt.TipoFunzionamento = TERMOLOG.Archivi.clPompaDiCalore.E_TipoFunzionamento.Solo_Climatizzazione OrElse gt.TipoFunzionamento = TERMOLOG.Archivi.clPompaDiCalore.E_TipoFunzionamento.Cascata_Centralizzata_con_ACS_prioritaria Then
                                    t.tipologia = 0 '"Solo Raffrescamento"
                                End If
                            End If

                            impianti(i).generazione(contatore_geneneratori)(0).Item = t

                        Else
                            Dim t As New APEV5.typePompaDiCalore

                            ' First matching Case wins. Reject water, undisturbed ground and urban
                            ' sewage give 1, outdoor air gives 0, and groundwater, river, sea or
                            ' lake water gives 3. Any other source leaves fonteEnergetica at its
                            ' default.
                            Select Case gt.FonteEnergia

                                Case TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia.AcquaRisulta, TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia.TerrenoNonPerturbato, TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia.Liquamiurbani
                                    t.fonteEnergetica = 1

                                Case TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia.AriaEsterna
                                    t.fonteEnergetica = 0
                                Case TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago, TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago
                                    t.fonteEnergetica = 3
                                Case TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia.TerrenoNonPerturbato, TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia.TerrenoNonPerturbato
                                    t.fonteEnergetica = 2
                            End Select
                            t.temperaturaCutOff = gt.ThetaCutOff
                            ' Both monthly arrays get 12 entries, one per month.
                            ReDim t.temperatureSorgente(11)
                            ReDim t.temperaturePozzo(11)
                            For j = 0 To 11
                                t.temperatureSorgente(j) = gt.TemperaturaProgettoSorgenteFredda(j)
                                ' The sink temperature is the same for all 12 months: the
                                ' hot-water value when the plant serves only hot water, otherwise
                                ' the space-heating value. Each is rounded to 2 decimals.
                                If centralet.Serve_SoloW Then
                                    t.temperaturePozzo(j) = GetCampoRound(gt.TPozzoCaldo_ACS, 2)
                                Else
                                    t.temperaturePozzo(j) = GetCampoRound(gt.TPozzoCaldo_RISC, 2)
                                End If

                            Next

                            'Cop GUE
                            For i1 As Integer = 0 To gt.CopGue.GetLength(0) - 1
                                For j1 As Integer = 0 To gt.CopGue.GetLength(1) - 1
                                    t.copNominale = Math.Max(CDbl(t.copNominale), gt.CopGue(i1, j1))
                                    t.copNominaleSpecified = True
                                Next
                            Next
                            ' Rounded only after the maximum is found, so the comparison uses
                            ' full-precision table values.
                            t.copNominale = GetCampoRound(t.copNominale, 2)

                            ' Same type-code mapping as for the chiller branch above.
                            If gt.TipoPompa = TERMOLOG.Archivi.clPompaDiCalore.E_TipoPompa.Compressione Then
                                If gt.TipoFunzionamento = TERMOLOG.Archivi.clPompaDiCalore.E_TipoFunzionamento.Solo_Sanitario Then 'cortesia
                                    t.tipologia = 4 '"Solo ACS"
                                ElseIf gt.TipoFunzionamento = TERMOLOG.Archivi.clPompaDiCalore.E_TipoFunzionamento.Solo_Climatizzazione OrElse gt.TipoFunzionamento = TERMOLOG.Archivi.clPompaDiCalore.E_TipoFunzionamento.Cascata_Centralizzata_con_ACS_prioritaria Then 'cortesia
                                    t.tipologia = 3 '"Solo Raffrescamento" 
                                End If
                            ElseIf gt.TipoPompa = TERMOLOG.Archivi.clPompaDiCalore.E_TipoPompa.Assorbimento Then
                                If gt.boolEndotermico Then
                                    t.tipologia = 2
                                End If
                                If gt.TipoFunzionamento = TERMOLOG.Archivi.clPompaDiCalore.E_TipoFunzionamento.Solo_Sanitario Then
                                    t.tipologia = 1 '"Solo ACS"
                                ElseIf gt.TipoFunzionamento = TERMOLOG.Archivi.clPompaDiCalore.E_TipoFunzionamento.Solo_Climatizzazione OrElse gt.TipoFunzionamento = TERMOLOG.Archivi.clPompaDiCalore.E_TipoFunzionamento.Cascata_Centralizzata_con_ACS_prioritaria Then
                                    t.tipologia = 0 '"Solo Raffrescamento"
                                End If
                            End If
                            impianti(i).generazione(contatore_geneneratori)(0).Item = t
                        End If


                    ' Cogeneration units: location 1, and motor type chosen from the generator
                    ' name. The name check uses String.Contains, which is case-sensitive, so
                    ' "turbina" gives 1, "stirling" gives 2, and anything else, including
                    ' different capitalisation, gives 0.
                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                        Dim gt As TERMOLOG.Archivi.clCogeneratori = centralet.generatori_XML(contatore_geneneratori)
                        Dim t As New APEV5.typeCogeneratore
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.ubicazione = 1
                        ' Electric power is taken from Waux_Pn_Semp of the cogeneration generator.
                        t.potenzaElettricaNominale = gt.Waux_Pn_Semp
                        If centralet.generatori_XML(contatore_geneneratori).NomeGeneratore.Contains("turbina") Then
                            t.tipoMotore = 1
                        ElseIf centralet.generatori_XML(contatore_geneneratori).NomeGeneratore.Contains("stirling") Then
                            t.tipoMotore = 2
                        Else
                            t.tipoMotore = 0
                        End If
                        ' Unit count comes from the Cogeneratori list; a count of 0 is raised to 1
                        ' so the exported count is never zero.
                        t.numeroUnitaCogenerative = gt.Cogeneratori.Count()

                        If t.numeroUnitaCogenerative = 0 Then
                            t.numeroUnitaCogenerative = 1
                        End If

                        ' Electric and thermal efficiencies come only from the first unit in the
                        ' list, even when several units exist.
                        t.rendimentoElettricoNominale = gt.Cogeneratori(0).eta_el
                        t.rendimentoTermicoNominale = gt.Cogeneratori(0).eta_ter

                        impianti(i).generazione(contatore_geneneratori)(0).Item = t
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.potenzaNominale = gt.Pn(False, False)


                    ' District heating: location 1, loss factor from Kss, and nominal power from
                    ' fiss rather than Pn.
                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.ubicazione = 1
                        Dim t As New APEV5.typeTeleriscaldamento
                        Dim gt As TERMOLOG.Archivi.clTeleriscaldamento = centralet.generatori_XML(contatore_geneneratori)
                        t.fattoreDiPerdita = gt.Kss
                        impianti(i).generazione(contatore_geneneratori)(0).Item = t
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.potenzaNominale = gt.fiss
                    ' Electric generators: location 1. For heating or combined service,
                    ' cmbTipoGeneratore 0 gives a resistance heater and 1 an electric boiler, both
                    ' carrying PUtileNominale; other values keep the placeholder Item.
                    ' Hot-water-only service gives an electric boiler record with loss factor 0.
                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.ubicazione = 1

                        Dim gt As TERMOLOG.Archivi.clGeneratore_EnergiaElettrica = centralet.generatori_XML(contatore_geneneratori)

                        If gt.Servizio <> TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then

                            If gt.cmbTipoGeneratore = 0 Then 'resistenza

                                Dim t As New APEV5.typeResistenzaElettrica
                                t.potenzaElettrica = gt.PUtileNominale
                                impianti(i).generazione(contatore_geneneratori)(0).Item = t

                            ElseIf gt.cmbTipoGeneratore = 1 Then 'bollitore elettrico

                                Dim t As New APEV5.typeBollitoreElettrico
                                t.potenzaElettrica = gt.PUtileNominale
                                impianti(i).generazione(contatore_geneneratori)(0).Item = t
                            End If

                        ElseIf gt.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                            Dim t As New APEV5.typeCaldaiaElettrica
                            t.fattoreDiPerdita = 0.0
                            impianti(i).generazione(contatore_geneneratori)(0).Item = t
                        End If
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.potenzaNominale = gt.Pn(False, False)
                End Select


                ' The results block starts with annual totals at zero so the monthly loop can add
                ' into them.
                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati = New APEV5.typeGeneratoreRisultati
                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali = New APEV5.typeRisultatiSottosistema
                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.efficienza = 0
                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.energiaElettrica = 0
                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.energiaInIngresso = 0
                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.fabbisogno = 0
                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.perdite = 0
                ' Twelve monthly result entries, one per month, each filled from the calculated
                ' generator at the same index as the input generator.
                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili = New APEV5.typeRisultatiSottosistema(11) {}
                For j = 0 To 11
                    impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j) = New APEV5.typeRisultatiSottosistema
                    ' Results come from the heating output whenever the plant serves heating; the
                    ' extra And term adds no case beyond Serve_H. Otherwise they come from hot
                    ' water if the plant serves only that, and otherwise from cooling if it serves
                    ' cooling. With none of these, the month keeps its zero values.
                    If centralet.Serve_H Or (centralet.Serve_H And centralet.Serve_W) Then
                        ' Energies are divided by 3.6 on export; for example, 360 becomes 100.
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).fabbisogno = centralett.generatori_CALCOLO(contatore_geneneratori).outH.Qgn_out(j) / 3.6
                        ' When the calculated input energy is 0, input is rebuilt as output plus
                        ' generation losses. For example, Qgn_out 720, Ql_gn 36 and Qgn_in 0 give
                        ' (720 + 36) / 3.6 = 210.
                        If centralett.generatori_CALCOLO(contatore_geneneratori).outH.Qgn_in(j) = 0 Then
                            impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).energiaInIngresso = (centralett.generatori_CALCOLO(contatore_geneneratori).outH.Qgn_out(j) + centralett.generatori_CALCOLO(contatore_geneneratori).outH.Ql_gn(j)) / 3.6
                        Else
                            impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).energiaInIngresso = centralett.generatori_CALCOLO(contatore_geneneratori).outH.Qgn_in(j) / 3.6
                        End If
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).perdite = centralett.generatori_CALCOLO(contatore_geneneratori).outH.Ql_gn(j) / 3.6
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).energiaElettrica = centralett.generatori_CALCOLO(contatore_geneneratori).outH.Qaux_gn(j) / 3.6

                        ' For heat pumps and electric generators, monthly efficiency is output
                        ' over electric input, e.g. 900 / 300 = 3.00. A month with zero electric
                        ' input keeps its default efficiency instead of dividing by zero. Other
                        ' generators use the calculated monthly efficiency Etag_gn.
                        If centralet.generatori_XML(contatore_geneneratori).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or centralet.generatori_XML(contatore_geneneratori).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then

                            If centralett.generatori_CALCOLO(contatore_geneneratori).outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(j) <> 0 Then
                                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).efficienza = GetCampoRound(centralett.generatori_CALCOLO(contatore_geneneratori).outH.Qgn_out(j) / centralett.generatori_CALCOLO(contatore_geneneratori).outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(j), 2)
                            End If

                        Else
                            impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).efficienza = GetCampoRound(centralett.generatori_CALCOLO(contatore_geneneratori).outH.Etag_gn(j), 2)
                        End If

                    Else
                        ' Same monthly mapping as the heating branch, read from the hot-water
                        ' output.
                        If centralet.Serve_SoloW Then
                            impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).fabbisogno = centralett.generatori_CALCOLO(contatore_geneneratori).outW.Qgn_out(j) / 3.6
                            If centralett.generatori_CALCOLO(contatore_geneneratori).outW.Qgn_in(j) = 0 Then
                                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).energiaInIngresso = (centralett.generatori_CALCOLO(contatore_geneneratori).outW.Qgn_out(j) + centralett.generatori_CALCOLO(contatore_geneneratori).outW.Ql_gn(j)) / 3.6
                            Else
                                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).energiaInIngresso = centralett.generatori_CALCOLO(contatore_geneneratori).outW.Qgn_in(j) / 3.6
                            End If
                            impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).perdite = centralett.generatori_CALCOLO(contatore_geneneratori).outW.Ql_gn(j) / 3.6
                            impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).energiaElettrica = centralett.generatori_CALCOLO(contatore_geneneratori).outW.Qaux_gn(j) / 3.6

                            If centralet.generatori_XML(contatore_geneneratori).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or centralet.generatori_XML(contatore_geneneratori).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                                If centralett.generatori_CALCOLO(contatore_geneneratori).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(j) <> 0 Then
                                    impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).efficienza = GetCampoRound(centralett.generatori_CALCOLO(contatore_geneneratori).outW.Qgn_out(j) / centralett.generatori_CALCOLO(contatore_geneneratori).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(j), 2)
                                End If
                            Else
                                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).efficienza = GetCampoRound(centralett.generatori_CALCOLO(contatore_geneneratori).outW.Etag_gn(j), 2)
                            End If
                        Else
                            ' Same monthly mapping again, read from the cooling output.
                            If centralet.Serve_C Then
                                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).fabbisogno = centralett.generatori_CALCOLO(contatore_geneneratori).outC.Qgn_out(j) / 3.6
                                If centralett.generatori_CALCOLO(contatore_geneneratori).outC.Qgn_in(j) = 0 Then
                                    impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).energiaInIngresso = (centralett.generatori_CALCOLO(contatore_geneneratori).outC.Qgn_out(j) + centralett.generatori_CALCOLO(contatore_geneneratori).outC.Ql_gn(j)) / 3.6
                                Else
                                    impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).energiaInIngresso = centralett.generatori_CALCOLO(contatore_geneneratori).outC.Qgn_in(j) / 3.6
                                End If
                                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).perdite = centralett.generatori_CALCOLO(contatore_geneneratori).outC.Ql_gn(j) / 3.6
                                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).energiaElettrica = centralett.generatori_CALCOLO(contatore_geneneratori).outC.Qaux_gn(j) / 3.6

                                If centralet.generatori_XML(contatore_geneneratori).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or centralet.generatori_XML(contatore_geneneratori).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                                    If centralett.generatori_CALCOLO(contatore_geneneratori).outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico(j) <> 0 Then
                                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).efficienza = GetCampoRound(centralett.generatori_CALCOLO(contatore_geneneratori).outC.Qgn_out(j) / centralett.generatori_CALCOLO(contatore_geneneratori).outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico(j), 2)
                                    End If
                                Else
                                    impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).efficienza = GetCampoRound(centralett.generatori_CALCOLO(contatore_geneneratori).outC.Etag_gn(j), 2)
                                End If
                            End If
                        End If
                    End If

                    ' Annual totals are the sum of the 12 monthly values, already divided by 3.6.
                    ' Efficiency is not summed; it is set separately after the loop.
                    impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.fabbisogno += impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).fabbisogno
                    impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.energiaInIngresso += impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).energiaInIngresso
                    impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.perdite += impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).perdite
                    impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.energiaElettrica += impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriMensili(j).energiaElettrica
                Next

                ' Annual efficiency uses the same service priority as the monthly values. Heat
                ' pumps and electric generators use seasonal output over seasonal electric input,
                ' and only when that input is positive; otherwise efficiency stays at the 0 set
                ' above. Other generators use the seasonal efficiency Eta_gn, rounded to 2
                ' decimals.
                If centralet.Serve_H Or (centralet.Serve_H And centralet.Serve_W) Then
                    If centralet.generatori_XML(contatore_geneneratori).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or centralet.generatori_XML(contatore_geneneratori).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                        If centralett.generatori_CALCOLO(contatore_geneneratori).outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale > 0 Then
                            impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.efficienza = GetCampoRound(centralett.generatori_CALCOLO(contatore_geneneratori).outH.Qgn_out_Stagionale / centralett.generatori_CALCOLO(contatore_geneneratori).outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale, 2)
                        End If
                    Else
                        impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.efficienza = GetCampoRound(centralett.generatori_CALCOLO(contatore_geneneratori).outH.Eta_gn, 2)
                    End If
                Else
                    ' Hot-water-only plants take the annual efficiency from the hot-water output,
                    ' with the same rules as heating.
                    If centralet.Serve_SoloW Then
                        If centralet.generatori_XML(contatore_geneneratori).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or centralet.generatori_XML(contatore_geneneratori).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                            If centralett.generatori_CALCOLO(contatore_geneneratori).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale > 0 Then
                                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.efficienza = GetCampoRound(centralett.generatori_CALCOLO(contatore_geneneratori).outW.Qgn_out_Stagionale / centralett.generatori_CALCOLO(contatore_geneneratori).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale, 2)
                            End If
                        Else
                            impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.efficienza = GetCampoRound(centralett.generatori_CALCOLO(contatore_geneneratori).outW.Eta_gn, 2)
                        End If
                    Else
                        ' Cooling plants take the annual efficiency from the cooling output. A
                        ' plant serving none of the three services keeps efficiency 0.
                        If centralet.Serve_C Then
                            If centralet.generatori_XML(contatore_geneneratori).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or centralet.generatori_XML(contatore_geneneratori).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                                If centralett.generatori_CALCOLO(contatore_geneneratori).outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale > 0 Then
                                    impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.efficienza = GetCampoRound(centralett.generatori_CALCOLO(contatore_geneneratori).outC.Qgn_out_Stagionale / centralett.generatori_CALCOLO(contatore_geneneratori).outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale, 2)
                                End If
                            Else
                                impianti(i).generazione(contatore_geneneratori)(0).datiGeneratore.risultati.valoriAnnuali.efficienza = GetCampoRound(centralett.generatori_CALCOLO(contatore_geneneratori).outC.Eta_gn, 2)
                            End If
                        End If
                    End If
                End If

            Next
        End If

    End Sub
End Class
