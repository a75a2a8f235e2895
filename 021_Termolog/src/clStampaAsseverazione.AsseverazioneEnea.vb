' Fills the superbonus declaration .doc template by mail merge and returns the path of the filled
' copy. StampaAsseverazioneEnea copies the template into foldertemp and opens it with Syncfusion
' DocIO. It then merges one region after another, each from a one-table DataSet built from the
' building (p_ed, p_prog, ClGlobal.edificio), the deduction instance and the substitutions of the
' chosen scenario. For each optional section a companion Cancella* region is merged with one blank
' row when the section has data, and with no rows otherwise, so RemoveEmptyGroup keeps or drops
' it. At the end the document is styled, saved over the temp copy and closed.
Imports System.IO
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione.Sostituzione
Imports TERMOLOG.Archivi.clGeneratoreBase_XML
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

Partial Public Class clStampaAsseverazione


    ''' <summary>
    ''' Returns the full path of the merged copy in foldertemp; the file name never changes, so each
    ''' call overwrites the output of the previous one. The body runs under On Error Resume Next:
    ''' any statement that throws is skipped and execution goes on with the next one. A failing
    ''' lookup or load therefore never reaches the caller; it can instead leave a row, a value or a
    ''' whole region unfilled in the returned document.
    ''' </summary>
    Public Function StampaAsseverazioneEnea(pScenarioSelezionatoDallUtente As TERMOLOG.Archivi.Certificazione.Scenario) As String

        'asseverazione ENEA

        On Error Resume Next

        ' cosaCalcolo starts at its default value and is passed to
        ' OutputXML_IMPIANTO_ParametriDefault before the certification object receives it, so that
        ' call has to stay ahead of the constructor.
        Dim cosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(cosaCalcolo)

        ' The building's GUID goes where a central-plant GUID is expected. It reaches
        ' clCertificazionePerStampa, the zone retrieval for non-centralised heating in the second
        ' sheet and the Trento image helpers. It is also compared with ClGlobal.edificio's GUID in
        ' the ZONA_centraleOparteImpianto test.
        Dim GUID_CentraleTermica As Object = p_ed.GUID

        ' c supplies every computed figure of the second sheet: gross volume, dispersing surface,
        ' S/V, net areas, the Ep indices with their limits, Yie and the summer and winter
        ' indicators. Its SLordaDisperdente is also the denominator of the photovoltaic share. It
        ' is built once here and only read afterwards.
        Dim c As New Archivi.Risultati.Stampa.clCertificazionePerStampa("", foldertemp, GUID_CentraleTermica, False, False, False, False, "", cosaCalcolo)

        Dim template_document As String
        Dim Temp_strAppoggioFile As String
        ' The template itself is never opened. All merging happens on a copy with the same file
        ' name in foldertemp, and that copy is the path returned at the end.
        Temp_strAppoggioFile = System.IO.Path.Combine(foldertemp, "superbonus_asseverazione_enea.doc")
        template_document = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "superbonus_asseverazione_enea.doc")
        ' With overwrite set to True, a copy left by an earlier call is replaced. If the copy
        ' throws, On Error Resume Next carries on, and the following steps work on whatever file
        ' is already at the temp path.
        System.IO.File.Copy(template_document, Temp_strAppoggioFile, True) 'SE ESISTE VIENE SOVRASCRITTO


        '<summary>
        '-----------------------
        'CARICO IL TEMPLATE
        '-----------------------
        '<summary>
        Dim detrazioni As Termolog.BonusFiscali.clIstanzaDetrazioni = Nothing
        If detrazioni Is Nothing Then
            ' Deduction data are keyed by the scenario GUID only for REN_NuoviInterventiSuperbonus
            ' and PROGETTO scenarios. Every other scenario type reads the single shared entry
            ' stored under an empty key.
            If pScenarioSelezionatoDallUtente.TipoDiIntervento = Termolog.Archivi.Certificazione.Scenario.E_TIPO_REN.REN_NuoviInterventiSuperbonus OrElse pScenarioSelezionatoDallUtente.TipoDiIntervento = Termolog.Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO Then
                detrazioni = Termolog.BonusFiscali.clIstanzaDetrazioni.DeSerialize(pScenarioSelezionatoDallUtente.GUID)
            Else
                detrazioni = Termolog.BonusFiscali.clIstanzaDetrazioni.DeSerialize("")
            End If

            ' When nothing can be read, a default instance is created and saved under the key it
            ' was read from, so the shared entry of the other types is not overwritten.
            If detrazioni Is Nothing Then
                ' clIstanzaDetrazioni(True) builds the default instance. The key given to
                ' Serialize repeats the scenario-type test above, so the saved default sits
                ' exactly where the next DeSerialize for this scenario will look.
                detrazioni = New Termolog.BonusFiscali.clIstanzaDetrazioni(True)
                detrazioni.Serialize(If(pScenarioSelezionatoDallUtente.TipoDiIntervento = Termolog.Archivi.Certificazione.Scenario.E_TIPO_REN.REN_NuoviInterventiSuperbonus OrElse pScenarioSelezionatoDallUtente.TipoDiIntervento = Termolog.Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO, pScenarioSelezionatoDallUtente.GUID, ""))
            End If
        End If

        ' Only the structure part of the deductions is used in this method. It feeds the five
        ' mean-transmittance checks printed in the Ver_detr_TRAS region.
        Dim strutturePerDetrazione As ElencoStrutturePerDetrazione = detrazioni.detrazioni_STRUTTURE


        ' One WordDocument instance receives every merge below, in code order. Each
        ' ExecuteNestedGroup call changes the document in place, so a region already merged cannot
        ' be merged again with other data.
        Dim document As WordDocument = New WordDocument()
        ' The copy is opened in the binary .doc format, matching the template's extension, and the
        ' same path is passed to Save at the end.
        document.Open(Temp_strAppoggioFile, FormatType.Doc)
        'Enable below code to reduce the line spacing
        document.MailMerge.RemoveEmptyGroup = True
        ' These settings apply to every merge below. RemoveEmptyGroup deletes a region merged with
        ' zero rows, RemoveEmptyParagraphs drops paragraphs left blank, and ClearFields removes
        ' fields that have no matching column. The Cancella* show-or-hide pattern used by every
        ' optional section depends on RemoveEmptyGroup staying True.
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        'Clearing all mapped fields
        document.MailMerge.MappedFields.Clear()
        ' Shared merge scaffolding. Each section clears this list and adds one DictionaryEntry
        ' whose key is the region and table name and whose value, left empty, applies no filter
        ' expression. The DataSet is replaced before every section, so one ExecuteNestedGroup call
        ' fills exactly one region and no table carries over.
        Dim NestedGrpTables_SsubLista_prima As ArrayList = New ArrayList()
        Dim de_SsubLista_prima As DictionaryEntry
        Dim dsSsubLista_prima As DataSet


        '
        '#####################################################################################
        '#####################################################################################
        'SCHEDA
        '#####################################################################################
        '#####################################################################################
        '


        dsSsubLista_prima = New DataSet()
        ' The Scheda columns are added in the exact order in which the single row is built later.
        ' Rows.Add maps values by position, so adding or moving a column here needs the same
        ' change in the row, or every later value shifts into the wrong field.
        dsSsubLista_prima.Tables.Add("Scheda")
        dsSsubLista_prima.Tables("Scheda").Columns.Add("Comune", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("Provincia", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("Indirizzoedificio", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("annoEdificio", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("numUnitaIntervento", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("numUnitaEdificio", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("supUtile", GetType(String))
        'dati centralizzati oppure no
        dsSsubLista_prima.Tables("Scheda").Columns.Add("centralizzato", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("autonomo", GetType(String))
        'caldaie
        dsSsubLista_prima.Tables("Scheda").Columns.Add("nCaldaiaStandard", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("PotcaldaiaStandard", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("nCaldaiaBassaTemp", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("PotcaldaiaBassaTemp", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("nCaldaiaGasCond", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("PotcaldaiaGasCond", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("nCaldaiaGasolioCond", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("PotcaldaiaGasolioCond", GetType(String))
        'pompa di calore
        dsSsubLista_prima.Tables("Scheda").Columns.Add("nPDC", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("PotPDC", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("nGenAria", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("PotgenAria", GetType(String))
        'teleriscaldamento
        dsSsubLista_prima.Tables("Scheda").Columns.Add("nTLR", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("PotTLR", GetType(String))
        'biomassa
        dsSsubLista_prima.Tables("Scheda").Columns.Add("nBiomassa", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("PotBiomassa", GetType(String))
        'altro combustibile
        dsSsubLista_prima.Tables("Scheda").Columns.Add("nAltroGen", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("PotaltroGen", GetType(String))
        'vettore caldaie
        dsSsubLista_prima.Tables("Scheda").Columns.Add("metano", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("gasolio", GetType(String))
        dsSsubLista_prima.Tables("Scheda").Columns.Add("GPL", GetType(String))
        'vettore TLR
        dsSsubLista_prima.Tables("Scheda").Columns.Add("teleriscaldamento", GetType(String))
        'olio vegetale o biodiesel
        dsSsubLista_prima.Tables("Scheda").Columns.Add("olio", GetType(String))
        'vettore generatori elettrici
        dsSsubLista_prima.Tables("Scheda").Columns.Add("enElettrica", GetType(String))
        'vettore biomassa
        dsSsubLista_prima.Tables("Scheda").Columns.Add("biomassa", GetType(String))
        'altro generatore
        dsSsubLista_prima.Tables("Scheda").Columns.Add("altroVettore", GetType(String))


        ' Scheda is a single region with one row; the unit counts, areas, generator counts, powers
        ' and carrier flags computed next all end up in that row.
        NestedGrpTables_SsubLista_prima.Clear()
        de_SsubLista_prima = New DictionaryEntry("Scheda", String.Empty)
        NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

        'PREPARO TABELLA
        Dim ZoneRiscaldate As New Archivi.Edificio.clCollezione_ZoneRiscaldate(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp, False)
        ' This per-building zone collection is used twice: here, for the area of the units under
        ' intervention, and again for each unit's reference area in the unita region near the end.
        ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.per_EDIFICIO, Archivi.ClGlobal.edificio, "", False, False, False)

        ' Units are counted two ways. totUnitaImmob counts every unit, countUnitaIntervento only
        ' units flagged InterventoSuperBonus, and supTotaleIntervento sums SupUtile over the
        ' heated zones of flagged units. For example, with three units of which two are flagged,
        ' having zones of 50 and 40 and of 30, the row shows 2 of 3 units and 120.00.
        Dim totUnitaImmob As Integer = p_ed.UnitàImmobiliari.Count
        Dim countUnitaIntervento As Integer = 0
        Dim supTotaleIntervento As Double = 0

        For i As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
            If p_ed.UnitàImmobiliari.Item(i).Dati_Aggiuntivi.InterventoSuperBonus = True Then
                countUnitaIntervento += 1

                ' Get_Zone_DiUI returns the zones owned by the unit's GUID. A flagged unit with no
                ' zones is still counted but adds no area.
                For Each Zona As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(p_ed.UnitàImmobiliari.Item(i).GUID)
                    supTotaleIntervento += Zona.SupUtile
                Next

            End If

        Next


        '################ GENERATORI ######################
        Dim caldaieHT As Integer = 0
        ' Each generator family has one counter and one power total. Every counted generator
        ' raises exactly one counter and adds its Pn(False, False) to the matching total, so the
        ' numbers in each pair always describe the same set of generators.
        Dim caldaieBT As Integer = 0
        Dim caldaieCondensGas As Integer = 0
        Dim caldaieCondensGasolio As Integer = 0
        Dim HP As Integer = 0
        Dim generatoriAria As Integer = 0
        Dim TLR As Integer = 0
        Dim biomassaNr As Integer = 0
        Dim altriGen As Integer = 0
        Dim potenzaCaldaieHT As Double = 0
        Dim potenzaCaldaieBT As Double = 0
        Dim potenzaCondensGas As Double = 0
        Dim potenzaCondensGasolio As Double = 0
        Dim potenzaHP As Double = 0
        Dim potenzaAria As Double = 0
        Dim potenzaTLR As Double = 0
        Dim potenzaBiomassa As Double = 0
        Dim potenzaAltriGen As Double = 0

        'lista vettori disponibili per caldaie
        Dim vCSDmetano As Boolean = False
        ' The carrier flags only ever go from False to True. A single matching generator anywhere
        ' in the building is enough to tick its box, and neither the number nor the power of such
        ' generators changes the mark.
        Dim vCSDgasolio As Boolean = False
        Dim vCSDgpl As Boolean = False

        'vettori TLR
        Dim vTLR As Boolean = False

        'vettori olio
        Dim comb_gen_generic As Boolean = False

        'vettori elettrici generatori
        Dim el_gen As Boolean = False

        'vettori biomassa
        Dim vBio As Boolean = False

        'altri vettori
        Dim altro_GeneratoreVeloce As Boolean = False


        ' Plants whose generatori_XML list is Nothing are skipped before their generators are
        ' touched, so they add neither counts nor carrier marks.
        For i As Integer = 0 To p_ed.CentraliTermiche.Count - 1
            'workaround
            If IsNothing(p_ed.CentraliTermiche.Item(i).generatori_XML) = True Then
                Continue For
            End If

            For j As Integer = 0 To p_ed.CentraliTermiche.Item(i).generatori_XML.Count - 1

                ' The Stato test sits inside the generator loop, so each generator of a plant not
                ' marked STATODIFATTO is skipped one by one. The Scheda counts therefore cover
                ' only plants in that state. The generators of new plants are read later, from the
                ' scenario's substitutions.
                If p_ed.CentraliTermiche.Item(i).Stato <> "STATODIFATTO" Then Continue For

                ' The category chooses the column. Fossil-fuel generators are split by condensing,
                ' warm-air and design flow temperature, and heat pumps by cooling service.
                ' Cogenerators, electric generators and mini-wind all go to altriGen. A category
                ' without a Case here adds nothing and sets no flag.
                Select Case p_ed.CentraliTermiche.Item(i).generatori_XML(j).categoria
                    Case E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                        'CALDAIE

                        Dim generatore As Archivi.clGeneratore_Gas_CombustibileFossile = p_ed.CentraliTermiche.Item(i).generatori_XML(j)
                        ' vettoreCSD_adeguato defaults to True, so a fuel name that matches none
                        ' of the cases is treated like a gas fuel. vettore_gpl becomes True only
                        ' on an explicit GPL match.
                        Dim vettoreCSD_adeguato As Boolean = True
                        Dim vettore_gpl As Boolean = False

                        ' Select Case True runs only the first case that holds, in the listed
                        ' order. A name containing METANO also contains ETANO but stops at the
                        ' first case. BUTANO, PROPANO and ETANO leave vettore_gpl False, so they
                        ' tick the metano mark below. Only names containing GASOLIO or OLIO
                        ' COMBUSTIBILE set the oil path; for example, 'Gasolio' ends in the
                        ' condensing-oil column or the gasolio mark.
                        Select Case True
                            Case p_ed.CentraliTermiche.Item(i).generatori_XML(j).Combustibile.ToUpper.Contains("METANO") : vettoreCSD_adeguato = True 'metano
                            Case p_ed.CentraliTermiche.Item(i).generatori_XML(j).Combustibile.ToUpper.Contains("BUTANO") : vettoreCSD_adeguato = True 'metano
                            Case p_ed.CentraliTermiche.Item(i).generatori_XML(j).Combustibile.ToUpper.Contains("GPL") : vettoreCSD_adeguato = True : vettore_gpl = True 'gpl
                            Case p_ed.CentraliTermiche.Item(i).generatori_XML(j).Combustibile.ToUpper.Contains("PROPANO") : vettoreCSD_adeguato = True 'gpl
                            Case p_ed.CentraliTermiche.Item(i).generatori_XML(j).Combustibile.ToUpper.Contains("ETANO") : vettoreCSD_adeguato = True 'gpl
                            Case p_ed.CentraliTermiche.Item(i).generatori_XML(j).Combustibile.ToUpper.Contains("GASOLIO") : vettoreCSD_adeguato = False 'gasolio
                            Case p_ed.CentraliTermiche.Item(i).generatori_XML(j).Combustibile.ToUpper.Contains("OLIO COMBUSTIBILE") : vettoreCSD_adeguato = False
                        End Select

                        ' A condensing generator goes to the gas or oil condensing column
                        ' according to its fuel. A non-condensing one is first checked for warm
                        ' air, and only then split by design flow temperature.
                        If generatore.EunGeneratoreACondensazione = True Then
                            If vettoreCSD_adeguato = True Then
                                caldaieCondensGas += 1
                                potenzaCondensGas += generatore.Pn(False, False)

                                If vettore_gpl = True Then
                                    vCSDgpl = True
                                Else
                                    vCSDmetano = True
                                End If
                            Else
                                caldaieCondensGasolio += 1
                                potenzaCondensGasolio += generatore.Pn(False, False)
                                vCSDgasolio = True
                            End If
                        Else
                            ' Warm-air generators have their own counter whatever their fuel, but
                            ' they still set the metano, GPL or gasolio mark the same way boilers
                            ' do.
                            If generatore.EunGeneratoreAdAriaCalda = True Then
                                'generatore ad aria calda
                                generatoriAria += 1
                                potenzaAria += generatore.Pn(False, False)
                                If vettoreCSD_adeguato = True Then
                                    If vettore_gpl = True Then
                                        vCSDgpl = True
                                    Else
                                        vCSDmetano = True
                                    End If
                                Else
                                    vCSDgasolio = True
                                End If

                            Else
                                ' The split is strictly above 50. A design flow temperature of 55
                                ' counts under caldaieHT, while exactly 50, or 45, counts under
                                ' caldaieBT.
                                If generatore.TemperaturaMandataProgetto > 50 Then
                                    caldaieHT += 1
                                    potenzaCaldaieHT += generatore.Pn(False, False)
                                    If vettoreCSD_adeguato = True Then
                                        If vettore_gpl = True Then
                                            vCSDgpl = True
                                        Else
                                            vCSDmetano = True
                                        End If
                                    Else
                                        vCSDgasolio = True
                                    End If

                                Else
                                    caldaieBT += 1
                                    potenzaCaldaieBT += generatore.Pn(False, False)
                                    If vettoreCSD_adeguato = True Then
                                        If vettore_gpl = True Then
                                            vCSDgpl = True
                                        Else
                                            vCSDmetano = True
                                        End If
                                    Else
                                        vCSDgasolio = True
                                    End If
                                End If
                            End If
                        End If

                    ' Heat pumps that serve cooling (Serve_C) are counted with the other
                    ' generators and their power is added to potenzaAltriGen. All other heat pumps
                    ' go to HP. In both cases the electric-energy mark is set.
                    Case E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        'POMPE DI CALORE (compreso split e scambiatori vari e pompe calore all)
                        Dim generatore As Archivi.clPompaDiCalore = p_ed.CentraliTermiche.Item(i).generatori_XML(j)
                        If generatore.Serve_C = True Then
                            altriGen += 1
                            potenzaAltriGen += generatore.Pn(False, False)
                        Else
                            HP += 1
                            potenzaHP += generatore.Pn(False, False)
                        End If

                        el_gen = True

                    ' District heating, biomass, cogeneration, electric and mini-wind generators
                    ' each add one to their counter and their Pn to the matching total, then set
                    ' their carrier mark. Cogeneration and mini-wind share altro_GeneratoreVeloce.
                    ' Electric generators share el_gen with heat pumps.
                    Case E_CATEGORIA_GENERATORE.Teleriscaldamento
                        'TELERISCALDAMENTO
                        Dim generatore As Archivi.clTeleriscaldamento = p_ed.CentraliTermiche.Item(i).generatori_XML(j)
                        TLR += 1
                        potenzaTLR += generatore.Pn(False, False)

                        vTLR = True

                    Case E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                        'BIOMASSA
                        Dim generatore As Archivi.clGeneratore_Biomassa = p_ed.CentraliTermiche.Item(i).generatori_XML(j)

                        biomassaNr += 1
                        potenzaBiomassa += generatore.Pn(False, False)

                        vBio = True

                    Case E_CATEGORIA_GENERATORE.COGENERAZIONE
                        'COGENERATORE
                        Dim generatore As Archivi.clCogeneratori = p_ed.CentraliTermiche.Item(i).generatori_XML(j)

                        altriGen += 1
                        potenzaAltriGen += generatore.Pn(False, False)

                        altro_GeneratoreVeloce = True

                    Case E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                        'generatore elettrico
                        Dim generatore As Archivi.clGeneratore_EnergiaElettrica = p_ed.CentraliTermiche.Item(i).generatori_XML(j)

                        altriGen += 1
                        potenzaAltriGen += generatore.Pn(False, False)

                        el_gen = True

                    Case E_CATEGORIA_GENERATORE.MiniEolico
                        'minieolico
                        Dim generatore As Archivi.clGeneratoreBase_XML = p_ed.CentraliTermiche.Item(i).generatori_XML(j)

                        altriGen += 1
                        potenzaAltriGen += generatore.Pn(False, False)

                        altro_GeneratoreVeloce = True

                    ' INDEFINITO generators are skipped explicitly; Continue For moves to the next
                    ' generator of the same plant.
                    Case E_CATEGORIA_GENERATORE.INDEFINITO
                        Continue For
                End Select

            Next
        Next


        ' Values in the Scheda column order. Powers use N2 (two decimals, current culture) and
        ' counts plain ToString. centralizzato and autonomo are exclusive X marks taken from
        ' CENTRALIZZATO_Riscaldamento. Each carrier column shows X only when its flag was set
        ' above.
        dsSsubLista_prima.Tables("Scheda").Rows.Add(
                p_prog.istanzaComune.Nome,
                p_prog.istanzaComune.Provincia,
                p_prog.Indirizzo & " " & p_prog.NCivico,
                p_prog.AnnoCostruzione,
                countUnitaIntervento,
                totUnitaImmob,
                supTotaleIntervento.ToString("N2"),
                IIf(p_ed.CENTRALIZZATO_Riscaldamento = True, "X", ""),
                IIf(p_ed.CENTRALIZZATO_Riscaldamento = True, "", "X"),
                caldaieHT.ToString,
                potenzaCaldaieHT.ToString("N2"),
                caldaieBT.ToString,
                potenzaCaldaieBT.ToString("N2"),
                caldaieCondensGas.ToString,
                potenzaCondensGas.ToString("N2"),
                caldaieCondensGasolio.ToString,
                potenzaCondensGasolio.ToString("N2"),
                HP.ToString,
                potenzaHP.ToString("N2"),
                generatoriAria.ToString,
                potenzaAria.ToString("N2"),
                TLR.ToString,
                potenzaTLR.ToString("N2"),
                biomassaNr.ToString,
                potenzaBiomassa.ToString("N2"),
                altriGen.ToString,
                potenzaAltriGen.ToString("N2"),
                IIf(vCSDmetano = True, "X", ""),
                IIf(vCSDgasolio = True, "X", ""),
                IIf(vCSDgpl = True, "X", ""),
                IIf(vTLR = True, "X", ""),
                IIf(comb_gen_generic = True, "X", ""),
                IIf(el_gen = True, "X", ""),
                IIf(vBio = True, "X", ""),
                IIf(altro_GeneratoreVeloce = True, "X", "")
                )


        ' The first merge fills the Scheda region. It runs whatever the scenario contains, before
        ' any section that depends on substitutions.
        document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)


        '#####################################################################################
        '#####################################################################################
        'VERIFICA DETRAZIONI trasmettanza
        '#####################################################################################
        '#####################################################################################

        Dim sostituzioni_trasmettanza As Boolean = False
        ' The transmittance section appears when the scenario holds at least one E_STRUTTURA
        ' substitution of any structure type. A single match is enough; the loop does not count.
        For Each sostituzione_certificato In pScenarioSelezionatoDallUtente.Sostituzioni
            If sostituzione_certificato.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                sostituzioni_trasmettanza = True
            End If
        Next

        If sostituzioni_trasmettanza = True Then
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("Ver_detr_TRAS")

            dsSsubLista_prima.Tables("Ver_detr_TRAS").Columns.Add("Valore_Ver_detr_TRAS", GetType(String))
            dsSsubLista_prima.Tables("Ver_detr_TRAS").Columns.Add("Limite_Ver_detr_TRAS", GetType(String))

            dsSsubLista_prima.Tables("Ver_detr_TRAS").Columns.Add("Valore_Pav_detr_TRAS", GetType(String))
            dsSsubLista_prima.Tables("Ver_detr_TRAS").Columns.Add("Limite_Pav_detr_TRAS", GetType(String))

            dsSsubLista_prima.Tables("Ver_detr_TRAS").Columns.Add("Valore_Cop_detr_TRAS", GetType(String))
            dsSsubLista_prima.Tables("Ver_detr_TRAS").Columns.Add("Limite_Cop_detr_TRAS", GetType(String))

            dsSsubLista_prima.Tables("Ver_detr_TRAS").Columns.Add("Valore_Serr_detr_TRAS", GetType(String))
            dsSsubLista_prima.Tables("Ver_detr_TRAS").Columns.Add("Limite_Serr_detr_TRAS", GetType(String))

            dsSsubLista_prima.Tables("Ver_detr_TRAS").Columns.Add("Valore_copZNR_detr_TRAS", GetType(String))
            dsSsubLista_prima.Tables("Ver_detr_TRAS").Columns.Add("Limite_copZNR_detr_TRAS", GetType(String))


            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("Ver_detr_TRAS", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

            'PREPARO TABELLA

            Dim valoreM_media_ZNR As String = "-"
            Dim limiteUM_media_ZNR As String = "-"


            ' Of the five checks, only the unheated-zone roof check is tested for Nothing; when it
            ' is absent, its pair stays '-'. A NaN value prints My.Resources.N_C, and any other
            ' value prints with three decimals, so 0.2846 shows as 0.285 with the culture's
            ' separator.
            If IsNothing(strutturePerDetrazione.VerificaU_Media_Strutture_Orizzontali_Opache_ZNR) = False Then


                valoreM_media_ZNR = IIf(Double.IsNaN(strutturePerDetrazione.VerificaU_Media_Strutture_Orizzontali_Opache_ZNR.Ucorretta_dbl), My.Resources.N_C, strutturePerDetrazione.VerificaU_Media_Strutture_Orizzontali_Opache_ZNR.Ucorretta_dbl.ToString("N3"))

                limiteUM_media_ZNR = IIf(Double.IsNaN(strutturePerDetrazione.VerificaU_Media_Strutture_Orizzontali_Opache_ZNR.Ulimite_dbl), My.Resources.N_C, strutturePerDetrazione.VerificaU_Media_Strutture_Orizzontali_Opache_ZNR.Ulimite_dbl.ToString("N3"))

            End If

            ' One row of five value/limit pairs in column order: vertical opaque walls, floors,
            ' roofs, windows, then the unheated-zone pair prepared above.
            dsSsubLista_prima.Tables("Ver_detr_TRAS").Rows.Add(
                   IIf(Double.IsNaN(strutturePerDetrazione.VerificaU_Media_Strutture_Verticali_Opache.Ucorretta_dbl), My.Resources.N_C, strutturePerDetrazione.VerificaU_Media_Strutture_Verticali_Opache.Ucorretta_dbl.ToString("N3")),
                       IIf(Double.IsNaN(strutturePerDetrazione.VerificaU_Media_Strutture_Verticali_Opache.Ulimite_dbl), My.Resources.N_C, strutturePerDetrazione.VerificaU_Media_Strutture_Verticali_Opache.Ulimite_dbl.ToString("N3")),
                           IIf(Double.IsNaN(strutturePerDetrazione.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.Ucorretta_dbl), My.Resources.N_C, strutturePerDetrazione.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.Ucorretta_dbl.ToString("N3")),
                                IIf(Double.IsNaN(strutturePerDetrazione.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.Ulimite_dbl), My.Resources.N_C, strutturePerDetrazione.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.Ulimite_dbl.ToString("N3")),
                                IIf(Double.IsNaN(strutturePerDetrazione.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.Ucorretta_dbl), My.Resources.N_C, strutturePerDetrazione.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.Ucorretta_dbl.ToString("N3")),
                                IIf(Double.IsNaN(strutturePerDetrazione.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.Ulimite_dbl), My.Resources.N_C, strutturePerDetrazione.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.Ulimite_dbl.ToString("N3")),
                                IIf(Double.IsNaN(strutturePerDetrazione.VerificaU_Media_Serramenti.Ucorretta_dbl), My.Resources.N_C, strutturePerDetrazione.VerificaU_Media_Serramenti.Ucorretta_dbl.ToString("N3")),
                                        IIf(Double.IsNaN(strutturePerDetrazione.VerificaU_Media_Serramenti.Ulimite_dbl), My.Resources.N_C, strutturePerDetrazione.VerificaU_Media_Serramenti.Ulimite_dbl.ToString("N3")),
                                         valoreM_media_ZNR, limiteUM_media_ZNR
                                         )

            ' After the data region, CancellaTrasm is merged with one blank row, so
            ' RemoveEmptyGroup keeps it and only its one field is emptied. In the else branch the
            ' same region is merged with no rows and is removed. Every optional section below
            ' repeats this pair, so each template block wrapped in a Cancella* region appears only
            ' when its section's flag is True.
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            'FINE VERIFICA DETRAZIONI trasmettanza

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaTrasm")
            dsSsubLista_prima.Tables("CancellaTrasm").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaTrasm", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            dsSsubLista_prima.Tables("CancellaTrasm").Rows.Add("")
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
        Else
            'CANCELLA DETRAZIONI ******************************************************
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaTrasm")
            dsSsubLista_prima.Tables("CancellaTrasm").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaTrasm", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            ' With no transmittance data the Ver_detr_TRAS region is never merged in this branch;
            ' only the empty CancellaTrasm merge runs.
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
        End If


        '#####################################################################################
        '#####################################################################################
        'OPACHE
        '#####################################################################################
        '#####################################################################################

        Dim sostituzioni_opache As Boolean = False
        For Each sostituzione_certificato In pScenarioSelezionatoDallUtente.Sostituzioni

            ' Opaque means any E_STRUTTURA substitution that is not a Serramento. The row loop
            ' below also leaves out E_FINESTRA. A scenario whose only non-Serramento structures
            ' are E_FINESTRA therefore turns the section on but merges no opache rows: the empty
            ' opache region is removed, while CancellaOpache is kept.
            If sostituzione_certificato.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso
                    sostituzione_certificato.TipoStruttura <> E_TIPO_STRUTTURAS.Serramento Then
                sostituzioni_opache = True

            End If
        Next

        If sostituzioni_opache Then

            '<summary>
            '-----------------------
            'strutture opache 
            '-----------------------
            '<summary>

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("opache")
            dsSsubLista_prima.Tables("opache").Columns.Add("StruPost", GetType(String))
            dsSsubLista_prima.Tables("opache").Columns.Add("CostoTot", GetType(String))
            dsSsubLista_prima.Tables("opache").Columns.Add("SupInt", GetType(String))
            dsSsubLista_prima.Tables("opache").Columns.Add("TrasmStruttAnte", GetType(String))
            dsSsubLista_prima.Tables("opache").Columns.Add("TrasmStruttPost", GetType(String))
            dsSsubLista_prima.Tables("opache").Columns.Add("YIE", GetType(String))


            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("opache", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

            For Each scostituzioni As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If scostituzioni.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso
                        (scostituzioni.TipoStruttura <> E_TIPO_STRUTTURAS.Serramento AndAlso scostituzioni.TipoStruttura <> E_TIPO_STRUTTURAS.E_FINESTRA) Then


                    ' The after-state structure is loaded from pNomeDB by IdDopo only to read
                    ' Sfasamento_Y12_Modulo for the YIE column; the object is dropped once the row
                    ' is added.
                    Dim struttura_dopo As New Archivi.Elementi.Opaca
                    struttura_dopo.RetrieveFromId(pNomeDB, CInt(scostituzioni.IdDopo), False, Nothing)

                    Dim y12_m As String = "-"

                    ' YIE formatting: zero stays '-'. A modulus below 0.01, e.g. 0.004, prints the
                    ' fixed text 0,01. Anything else is formatted with '#,##0.000', so 0.1234
                    ' prints as 0.123 with the current culture's separators.
                    If struttura_dopo.Sfasamento_Y12_Modulo <> 0 Then
                        If struttura_dopo.Sfasamento_Y12_Modulo < 0.01 Then
                            y12_m = "0,01"
                        Else
                            y12_m = Format(struttura_dopo.Sfasamento_Y12_Modulo, "#,##0.000")
                        End If
                    End If


                    ' One row per opaque substitution: after-state description, then cost exactly
                    ' as CostoOutput returns it, then area and before and after transmittance with
                    ' two decimals.
                    dsSsubLista_prima.Tables("opache").Rows.Add(
                            scostituzioni.DescDopo,
                            scostituzioni.CostoOutput,
                            scostituzioni.Area.ToString("N2"),
                            scostituzioni.Uprima.ToString("N2"),
                            scostituzioni.Udopo.ToString("N2"),
                            y12_m
                            )

                    struttura_dopo = Nothing

                End If

            Next

            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaOpache")
            dsSsubLista_prima.Tables("CancellaOpache").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaOpache", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            dsSsubLista_prima.Tables("CancellaOpache").Rows.Add("")
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

        Else

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaOpache")
            dsSsubLista_prima.Tables("CancellaOpache").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaOpache", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            'fine opache
        End If


        '#####################################################################################
        '#####################################################################################
        'SERRAMENTI
        '#####################################################################################
        '#####################################################################################

        Dim sostituzioni_serramenti As Boolean = False
        For Each sostituzione_certificato In pScenarioSelezionatoDallUtente.Sostituzioni

            ' The window section takes only E_STRUTTURA substitutions whose TipoStruttura is
            ' Serramento, both for the flag and for the rows. E_FINESTRA entries appear in neither
            ' this table nor the opaque one.
            If sostituzione_certificato.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso
                    sostituzione_certificato.TipoStruttura = E_TIPO_STRUTTURAS.Serramento Then

                sostituzioni_serramenti = True
            End If
        Next

        If sostituzioni_serramenti Then

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("serramenti")
            dsSsubLista_prima.Tables("serramenti").Columns.Add("StruPost", GetType(String))
            dsSsubLista_prima.Tables("serramenti").Columns.Add("CostoTot", GetType(String))
            dsSsubLista_prima.Tables("serramenti").Columns.Add("SupInt", GetType(String))
            dsSsubLista_prima.Tables("serramenti").Columns.Add("TrasmStruttAnte", GetType(String))
            dsSsubLista_prima.Tables("serramenti").Columns.Add("TrasmStruttPost", GetType(String))

            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("serramenti", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

            For Each scostituzioni As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If scostituzioni.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso
                        scostituzioni.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento Then

                    ' Same columns as the opaque table except YIE. No structure is loaded from the
                    ' database here; every value comes from the substitution itself.
                    dsSsubLista_prima.Tables("serramenti").Rows.Add(
                            scostituzioni.DescDopo,
                            scostituzioni.CostoOutput,
                            scostituzioni.Area.ToString("N2"),
                            scostituzioni.Uprima.ToString("N2"),
                            scostituzioni.Udopo.ToString("N2")
                            )
                End If
            Next

            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaSerramenti")
            dsSsubLista_prima.Tables("CancellaSerramenti").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaSerramenti", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            dsSsubLista_prima.Tables("CancellaSerramenti").Rows.Add("")
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

        Else

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaSerramenti")
            dsSsubLista_prima.Tables("CancellaSerramenti").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaSerramenti", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            'fine serramenti
        End If


        '#####################################################################################
        '#####################################################################################
        'SCHERMATURE
        '#####################################################################################
        '#####################################################################################
        Dim sostituzioni_schermature As Boolean = False
        For Each sostituzione_certificato In pScenarioSelezionatoDallUtente.Sostituzioni

            ' The shading section is driven by E_SCHERMATURE substitutions. These have a different
            ' Tipo from E_STRUTTURA, so none of the structure sections above ever lists them.
            If sostituzione_certificato.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE Then

                sostituzioni_schermature = True
            End If
        Next

        'schermature

        If sostituzioni_schermature = True Then

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("schermature")
            dsSsubLista_prima.Tables("schermature").Columns.Add("serramento", GetType(String))
            dsSsubLista_prima.Tables("schermature").Columns.Add("CostoTot", GetType(String))
            dsSsubLista_prima.Tables("schermature").Columns.Add("SchermaturaPost", GetType(String))
            dsSsubLista_prima.Tables("schermature").Columns.Add("Posizione", GetType(String))
            dsSsubLista_prima.Tables("schermature").Columns.Add("Trasp_gglshPost", GetType(String))

            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("schermature", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

            'PREPARO PER SALVARE DIZIONARIO CON GUID UI e Id Schermature  
            Dim dizionario_schermature As Dictionary(Of String, Archivi.Certificazione.Sostituzione) = Nothing


            For Each scostituzioni As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If scostituzioni.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE Then


                    ' The dictionary maps a window GUID to its shading substitution, and the empty
                    ' key stands for a substitution that covers every window. The dictionary is
                    ' created on the first shading substitution, so it stays Nothing only if none
                    ' passes the test.
                    If IsNothing(dizionario_schermature) Then dizionario_schermature = New Dictionary(Of String, Archivi.Certificazione.Sostituzione)

                    ' A substitution whose EstensioneIntervento is Tutto goes under the empty key;
                    ' any other goes under each GUID listed in Estensione. The ContainsKey guards
                    ' keep the first substitution per key, so when two substitutions name the same
                    ' window, the one earlier in the scenario's list wins.
                    If scostituzioni.EstensioneIntervento = Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Tutto Then

                        'aggiungo la struttura solo se non è già stata aggiunta                        
                        If dizionario_schermature.ContainsKey("") = False Then dizionario_schermature.Add("", scostituzioni)

                    Else

                        For Each singola_UI As String In scostituzioni.Estensione
                            If dizionario_schermature.ContainsKey(singola_UI) = False Then dizionario_schermature.Add(singola_UI, scostituzioni)
                        Next
                    End If

                End If
            Next

            'CAMPIONATURA FINESTRE DI DEFAULT()
            Dim struttureFinestreVuote As String = String.Empty
            ' These two strings are declared once, outside the window loop. For each shaded window
            ' they are passed to settaSchermature and then written to the SchermaturaPost and
            ' Posizione columns, so whatever they hold after one window is what the next call
            ' receives.
            Dim struttureFinestrePiene As String = String.Empty

            If dizionario_schermature IsNot Nothing Then

                Dim c_db_f As New Archivi.Elementi.clCollezioneFinestre(foldertemp)
                ' Every window is read from pNomeDB for p_prog in name order, so the shading rows
                ' come out sorted by window name.
                c_db_f.RetrieveFromDB(pNomeDB, p_prog, Archivi.Elementi.clCollezioneFinestre.E_ORDINA.Nome, "", False, False)

                Dim _apporto As Double
                Dim _trasp_gglsh As Double = 0

                For Each Finestra_DB In c_db_f 'ciclo su tutte le strutture in database
                    ' A window gets a row when it has its own entry, or when a whole-building
                    ' entry exists; any other window is left out of the table.
                    If dizionario_schermature.ContainsKey("") OrElse dizionario_schermature.ContainsKey(Finestra_DB.GUID) Then

                        Dim _costo As String = String.Empty

                        ' A window-specific substitution takes precedence over the whole-building
                        ' one. In both branches the window object first gets the screen type and a
                        ' ggl_sh_su_ggl from Calcola_ggl_sh_su_ggl (curtain type, transmission
                        ' coefficient, position). Only then is the transmittance computed, so the
                        ' value reflects the screen just applied.
                        If IsNothing(Finestra_DB.GUID) = False AndAlso dizionario_schermature.ContainsKey(Finestra_DB.GUID) = True Then
                            'schermatura assegnata alla singola finestra
                            Call settaSchermature(struttureFinestreVuote, struttureFinestrePiene, dizionario_schermature(Finestra_DB.GUID).Schermatura)

                            _apporto = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(6, Finestra_DB.primoCoeffTrasmSolare.g_gl_n * 0.9, p_prog, Finestra_DB)

                            Finestra_DB.cmbTipoSchermaturaSolare = dizionario_schermature(Finestra_DB.GUID).Schermatura.TipoSchermatura
                            Finestra_DB.ggl_sh_su_ggl = Archivi.Elementi.Finestra.Calcola_ggl_sh_su_ggl(dizionario_schermature(Finestra_DB.GUID).Schermatura.TipoTenda, dizionario_schermature(Finestra_DB.GUID).Schermatura.CoefficienteTrasmissione, dizionario_schermature(Finestra_DB.GUID).Schermatura.PosizioneTenda)
                            ' ApportiSolari_fcDaSchermo_Finestra receives the window's first
                            ' g_gl_n scaled by 0.9 together with the window now carrying its
                            ' screen. The result becomes Trasp_gglshPost with two decimals.
                            _trasp_gglsh = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(6, Finestra_DB.primoCoeffTrasmSolare.g_gl_n * 0.9, p_prog, Finestra_DB)

                            _costo = dizionario_schermature(Finestra_DB.GUID).CostoOutput
                        Else

                            ' With no window-specific entry, the whole-building substitution is
                            ' applied the same way. Its single cost is repeated on every window
                            ' row it covers.
                            If dizionario_schermature.ContainsKey("") Then
                                'schermatura estesa a tutte le finestre

                                Call settaSchermature(struttureFinestreVuote, struttureFinestrePiene, dizionario_schermature("").Schermatura)

                                _apporto = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(6, Finestra_DB.primoCoeffTrasmSolare.g_gl_n * 0.9, p_prog, Finestra_DB)


                                Finestra_DB.cmbTipoSchermaturaSolare = dizionario_schermature("").Schermatura.TipoSchermatura

                                Finestra_DB.ggl_sh_su_ggl = Archivi.Elementi.Finestra.Calcola_ggl_sh_su_ggl(dizionario_schermature("").Schermatura.TipoTenda, dizionario_schermature("").Schermatura.CoefficienteTrasmissione, dizionario_schermature("").Schermatura.PosizioneTenda)

                                _trasp_gglsh = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(6, Finestra_DB.primoCoeffTrasmSolare.g_gl_n * 0.9, p_prog, Finestra_DB)
                                _costo = dizionario_schermature("").CostoOutput
                            End If

                        End If

                        ' One row per shaded window: name, the substitution's cost, the two
                        ' strings after settaSchermature, and the shaded transmittance.
                        dsSsubLista_prima.Tables("schermature").Rows.Add(
                             Finestra_DB.Nome,
                                _costo,
                                struttureFinestreVuote,
                                struttureFinestrePiene,
                             _trasp_gglsh.ToString("N2")
                                )

                    End If


                Next
            End If

            ' If no window qualified, the schermature region merges with zero rows and is removed.
            ' CancellaSchermature is still kept with its blank row, because the section flag was
            ' already True.
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaSchermature")
            dsSsubLista_prima.Tables("CancellaSchermature").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaSchermature", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            dsSsubLista_prima.Tables("CancellaSchermature").Rows.Add("")
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

        Else

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaSchermature")
            dsSsubLista_prima.Tables("CancellaSchermature").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaSchermature", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            'fine schermature
        End If

        '#####################################################################################
        '#####################################################################################
        'IMPIANTI TERMICI (post )
        '#####################################################################################
        '#####################################################################################

        Dim list_caldaie As New List(Of structGeneratori)
        ' Post-intervention generators are collected into five lists of structGeneratori, one per
        ' output table. list_ibrido is filled by a second pass and then used to remove its
        ' members, by GUID, from the boiler and heat-pump tables.
        Dim list_pdc As New List(Of structGeneratori)
        Dim list_ibrido As New List(Of structGeneratori)
        Dim list_cogen As New List(Of structGeneratori)
        Dim list_biomassa As New List(Of structGeneratori)

        ' This flag is reused several times below. First it marks a boiler or heat pump that is
        ' excluded because it belongs to a hybrid; then it serves as the has-rows flag of the
        ' BACS, charging-point and barrier sections. It is reset before each use.
        Dim sostituzioni_generatori_POST As Boolean = False
        For Each sostituzione_certificato In pScenarioSelezionatoDallUtente.Sostituzioni

            If sostituzione_certificato.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                ' The new plant is looked up by GUIDCentraleNuova in ClGlobal.edificio, and its
                ' input generators are loaded before the loop, so generatori_XML lists the
                ' generators of the plant that the substitution puts in place.
                Dim centrale_nuova As Archivi.cl_CentraleTermica = Archivi.ClGlobal.edificio.CentraliTermiche.Find(sostituzione_certificato.GUIDCentraleNuova) 'questo diventa nuovo impianto post
                centrale_nuova.Carica_INPUT_Generatori(Archivi.ClGlobal.edificio, p_prog, foldertemp)
                For Each gen In centrale_nuova.generatori_XML


                    ' mod_or_man starts as '-' and becomes etaS only for condensing boilers, so a
                    ' non-condensing boiler shows '-' under EtaS. Every generator of the plant
                    ' gets the substitution's CostoOutput, so a plant with two boilers lists the
                    ' same cost twice.
                    Dim mod_or_man As String = "-"
                    ' Only four categories produce an output row here: fossil-fuel boilers, heat
                    ' pumps, cogenerators and biomass. District heating, electric and mini-wind
                    ' generators of the new plant appear in none of the post tables.
                    Select Case gen.categoria
                        Case E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                            If CType(gen, Archivi.clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione = True Then
                                mod_or_man = CType(gen, Archivi.clGeneratore_Gas_CombustibileFossile).etaS.ToString("N2")
                            End If

                            Dim gen_out_ As New structGeneratori
                            gen_out_.nome = gen.NomeGeneratore
                            gen_out_.costo = sostituzione_certificato.CostoOutput
                            gen_out_.potenza = gen.Pn(False, False).ToString("N2")
                            gen_out_.eta100 = gen.Eta100.ToString("N2")
                            gen_out_.etas = mod_or_man
                            gen_out_.GUID = gen.GUID_XML

                            list_caldaie.Add(gen_out_)
                        ' A heat pump shows its nominal COP only when it serves heating or hot
                        ' water, and its EER (the first RAFF_EER value) only when it serves
                        ' cooling; otherwise the column shows '-'. Both numbers pass through IIf
                        ' as Objects and are stored without the N2 format used for power.
                        Case E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            Dim pdc As Archivi.clPompaDiCalore = gen
                            Dim est_cop = Double.MinValue
                            Dim est_eer = Double.MinValue

                            est_cop = pdc.CopGueNominale
                            est_eer = pdc.RAFF_EER(0)


                            'creo gen out devo raggruppare le pdc
                            Dim gen_out_ As New structGeneratori
                            gen_out_.nome = gen.NomeGeneratore
                            gen_out_.costo = sostituzione_certificato.CostoOutput
                            gen_out_.potenza = pdc.Pn(False, False).ToString("N2")

                            gen_out_.copgue = IIf(gen.Serve_H = True OrElse gen.Serve_W = True, est_cop, "-")
                            gen_out_.eer = IIf(gen.Serve_C = True, est_eer, "-")

                            gen_out_.servizio = gen.Servizio.ToString

                            gen_out_.GUID = gen.GUID_XML

                            list_pdc.Add(gen_out_)

                        ' The cogenerator row pairs the thermal Pn with PotenzaAusiliariElettrici,
                        ' which becomes the potEL column, both with two decimals.
                        Case E_CATEGORIA_GENERATORE.COGENERAZIONE
                            'cogeneratore

                            Dim pdc As Archivi.clCogeneratori = gen

                            Dim gen_out_ As New structGeneratori
                            gen_out_.nome = gen.NomeGeneratore
                            gen_out_.costo = sostituzione_certificato.CostoOutput
                            gen_out_.potenza = pdc.Pn(False, False).ToString("N2")
                            gen_out_.potenzaEl = pdc.PotenzaAusiliariElettrici.ToString("N2")
                            gen_out_.GUID = gen.GUID_XML

                            list_cogen.Add(gen_out_)

                        ' Biomass rows carry Eta100 with two decimals as stored, without the ×100
                        ' scaling applied to hybrid boilers.
                        Case E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                            'BIOMASSA
                            Dim pdc As Archivi.clGeneratore_Biomassa = gen

                            Dim gen_out_ As New structGeneratori
                            gen_out_.nome = gen.NomeGeneratore
                            gen_out_.costo = sostituzione_certificato.CostoOutput
                            gen_out_.potenza = pdc.Pn(False, False).ToString("N2")
                            gen_out_.eta100 = pdc.Eta100.ToString("N2")
                            gen_out_.GUID = gen.GUID_XML

                            list_biomassa.Add(gen_out_)

                    End Select

                Next

            End If

        Next


        'impianto H o W e C



        For Each sostituzione_certificato In pScenarioSelezionatoDallUtente.Sostituzioni
            If sostituzione_certificato.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then

                ' The second pass over generator substitutions looks for hybrid plants.
                ' Substitutions without a new-plant GUID are skipped, and this time the plant is
                ' looked up in p_ed.
                If sostituzione_certificato.GUIDCentraleNuova <> "" Then
                    Dim centrale As Archivi.cl_CentraleTermica = p_ed.CentraliTermiche.Find(sostituzione_certificato.GUIDCentraleNuova)

                    ' The flags and both structs are created anew for each substitution, so a
                    ' hybrid is detected within a single new plant only. A condensing boiler in
                    ' one plant and a heat pump in another never form a hybrid.
                    Dim firstNoCaldaiaCondens As Boolean = False
                    Dim firstCaldaiaCondens As Boolean = False

                    Dim dati_HW_C As New structGeneratori
                    Dim dati_H_condens As New structGeneratori

                    ' The loop walks every generator and overwrites the structs on each match, so
                    ' with two condensing boilers only the last one is described. The category
                    ' comes from generatori_DB at the same index as generatori_XML, so the two
                    ' lists must line up position by position.
                    For jj = 0 To centrale.generatori_XML.Count - 1

                        'caldaie condensazione
                        If centrale.generatori_DB(jj).Categoria = E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE AndAlso CType(centrale.generatori_XML(jj), Archivi.clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione = True Then
                            firstCaldaiaCondens = True

                            ' Here the name joins NomeGeneratore, Marca, a space and Modello.
                            ' eta100 is multiplied by 100, so a stored 0.98 prints as 98.00 in the
                            ' ibrido table, while the caldaia table shows it unscaled. etas is the
                            ' raw etaS.
                            dati_H_condens.nome = String.Concat(centrale.generatori_XML(jj).NomeGeneratore, centrale.generatori_XML(jj).Marca, " ", centrale.generatori_XML(jj).Modello)
                            dati_H_condens.costo = sostituzione_certificato.CostoOutput
                            dati_H_condens.potenza = centrale.generatori_XML(jj).Pn(False, False).ToString("N2")
                            dati_H_condens.eta100 = (centrale.generatori_XML(jj).Eta100 * 100).ToString("N2")
                            dati_H_condens.etas = CType(centrale.generatori_XML(jj), Archivi.clGeneratore_Gas_CombustibileFossile).etaS
                            dati_H_condens.copgue = "-"
                            dati_H_condens.GUID = centrale.generatori_XML(jj).GUID_XML

                        End If

                        'pdc
                        If centrale.generatori_DB(jj).Categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse
                        centrale.generatori_DB(jj).Categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then


                            ' A heat pump counts toward a hybrid only if it serves heating or hot
                            ' water; a cooling-only unit leaves firstNoCaldaiaCondens False.
                            If centrale.generatori_XML(jj).Serve_H = True OrElse centrale.generatori_XML(jj).Serve_W = True Then

                                firstNoCaldaiaCondens = True

                                Dim est_cop = Double.MinValue
                                Dim est_eer As Double = Double.MinValue
                                Dim pdc As Archivi.clPompaDiCalore = centrale.generatori_XML(jj)

                                ' In the hybrid heat-pump entry, potenza is PUtileNominale,
                                ' carried in est_eer, and copgue is the nominal COP, both
                                ' unformatted. eta100 and etas are '-'.
                                est_cop = pdc.CopGueNominale
                                est_eer = pdc.PUtileNominale
                                pdc = Nothing

                                dati_HW_C.nome = String.Concat(centrale.generatori_XML(jj).NomeGeneratore, " ", centrale.generatori_XML(jj).Marca, " ", centrale.generatori_XML(jj).Modello)
                                dati_HW_C.costo = sostituzione_certificato.CostoOutput
                                dati_HW_C.potenza = est_eer
                                dati_HW_C.copgue = est_cop
                                dati_HW_C.eta100 = "-"
                                dati_HW_C.etas = "-"
                                dati_HW_C.GUID = centrale.generatori_XML(jj).GUID_XML

                            End If

                        End If

                    Next


                    ' A hybrid needs both a condensing boiler and a qualifying heat pump in the
                    ' same new plant. It then adds two rows, boiler first and heat pump second,
                    ' which the ibrido table prints in that order.
                    If firstNoCaldaiaCondens = True And firstCaldaiaCondens = True Then
                        list_ibrido.Add(dati_H_condens)
                        list_ibrido.Add(dati_HW_C)
                    End If

                End If

            End If


        Next


        '-----------------------------------------------
        '' CALDAIE
        '-----------------------------------------------

        Dim list_caldaie_solo_H = New List(Of structGeneratori)

        ' A boiler is dropped from the caldaia table when its GUID_XML matches any hybrid entry,
        ' so a hybrid's boiler is printed only once, in the ibrido table. Example: boilers A and B
        ' with hybrid entries A and HP1 leave only B in the caldaia table.
        For i = 0 To list_caldaie.Count - 1
            sostituzioni_generatori_POST = False

            For j = 0 To list_ibrido.Count - 1
                If list_caldaie(i).GUID = list_ibrido(j).GUID Then
                    sostituzioni_generatori_POST = True 'la escludo
                End If
            Next

            If sostituzioni_generatori_POST = False Then
                list_caldaie_solo_H.Add(list_caldaie(i))

            End If

        Next

        ' The caldaia region is merged only when boilers remain after the exclusion; otherwise
        ' only the empty CancellaCaldaia merge runs, and RemoveEmptyGroup removes that block.
        If list_caldaie_solo_H.Count > 0 Then

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("caldaia")
            dsSsubLista_prima.Tables("caldaia").Columns.Add("Nomegeneratore", GetType(String))
            dsSsubLista_prima.Tables("caldaia").Columns.Add("CostoTot", GetType(String))
            dsSsubLista_prima.Tables("caldaia").Columns.Add("PnGen", GetType(String))
            dsSsubLista_prima.Tables("caldaia").Columns.Add("Rend100", GetType(String))
            dsSsubLista_prima.Tables("caldaia").Columns.Add("EtaS", GetType(String))

            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("caldaia", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)


            ' One row per remaining boiler in collection order: name, cost, power and Eta100 as
            ' stored, and etaS or '-'.
            For i = 0 To list_caldaie_solo_H.Count - 1

                dsSsubLista_prima.Tables("caldaia").Rows.Add(
                        list_caldaie_solo_H(i).nome,
                         list_caldaie_solo_H(i).costo,
                       list_caldaie_solo_H(i).potenza,
                       list_caldaie_solo_H(i).eta100,
                       list_caldaie_solo_H(i).etas
                     )
            Next
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)


            '-----------------------------------------------
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaCaldaia")
            dsSsubLista_prima.Tables("CancellaCaldaia").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaCaldaia", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            dsSsubLista_prima.Tables("CancellaCaldaia").Rows.Add("")
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            '-----------------------------------------------

        Else

            '-----------------------------------------------
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaCaldaia")
            dsSsubLista_prima.Tables("CancellaCaldaia").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaCaldaia", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            '-----------------------------------------------

        End If

        ' The filtered list is discarded once merged. list_caldaie itself is kept until every
        ' generator table is done.
        list_caldaie_solo_H.Clear()
        list_caldaie_solo_H = Nothing


        '-----------------------------------------------
        '' POMPA DI CALORE
        '-----------------------------------------------

        Dim list_pdc_solo_H = New List(Of structGeneratori)

        ' Heat pumps are excluded the same way. A heat pump whose GUID_XML matches the heat-pump
        ' half of a hybrid is printed only in the ibrido table; cooling-only units never reach the
        ' hybrid list, so they always stay here.
        For i = 0 To list_pdc.Count - 1
            sostituzioni_generatori_POST = False

            For j = 0 To list_ibrido.Count - 1
                If list_pdc(i).GUID = list_ibrido(j).GUID Then
                    sostituzioni_generatori_POST = True 'la escludo
                End If
            Next

            If sostituzioni_generatori_POST = False Then
                list_pdc_solo_H.Add(list_pdc(i))

            End If

        Next

        ' The PDC columns run name, cost, service, power, COP, EER. The servizio value is the
        ' generator's Servizio as text, exactly as ToString returns it.
        If list_pdc_solo_H.Count > 0 Then

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("PDC")
            dsSsubLista_prima.Tables("PDC").Columns.Add("Nomegeneratore", GetType(String))
            dsSsubLista_prima.Tables("PDC").Columns.Add("CostoTot", GetType(String))
            dsSsubLista_prima.Tables("PDC").Columns.Add("servizio", GetType(String))
            dsSsubLista_prima.Tables("PDC").Columns.Add("PnGen", GetType(String))
            dsSsubLista_prima.Tables("PDC").Columns.Add("COP", GetType(String))
            dsSsubLista_prima.Tables("PDC").Columns.Add("EER", GetType(String))

            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("PDC", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)


            For i = 0 To list_pdc_solo_H.Count - 1

                dsSsubLista_prima.Tables("PDC").Rows.Add(
                        list_pdc_solo_H(i).nome,
                        list_pdc_solo_H(i).costo,
                         list_pdc_solo_H(i).servizio,
                          list_pdc_solo_H(i).potenza,
                       list_pdc_solo_H(i).copgue,
                        list_pdc_solo_H(i).eer
                     )

            Next

            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)


            '-----------------------------------------------
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaPDC")
            dsSsubLista_prima.Tables("CancellaPDC").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaPDC", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            dsSsubLista_prima.Tables("CancellaPDC").Rows.Add("")
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            '-----------------------------------------------

        Else

            '-----------------------------------------------
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaPDC")
            dsSsubLista_prima.Tables("CancellaPDC").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaPDC", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            '-----------------------------------------------

        End If

        list_pdc_solo_H.Clear()
        list_pdc_solo_H = Nothing


        '-----------------------------------------------
        '' HP_IBRIDO
        '-----------------------------------------------

        If list_ibrido.Count > 0 Then

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("ibrido")
            dsSsubLista_prima.Tables("ibrido").Columns.Add("Nomegeneratore", GetType(String))
            dsSsubLista_prima.Tables("ibrido").Columns.Add("CostoTot", GetType(String))
            dsSsubLista_prima.Tables("ibrido").Columns.Add("PnGen", GetType(String))
            dsSsubLista_prima.Tables("ibrido").Columns.Add("COP", GetType(String))
            dsSsubLista_prima.Tables("ibrido").Columns.Add("Rend100", GetType(String))
            dsSsubLista_prima.Tables("ibrido").Columns.Add("EtaS", GetType(String))

            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("ibrido", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

            ' Hybrid rows alternate boiler and heat pump. The boiler row fills Rend100 and EtaS
            ' with '-' under COP; the heat-pump row is the other way round.
            For i = 0 To list_ibrido.Count - 1

                dsSsubLista_prima.Tables("ibrido").Rows.Add(
                        list_ibrido(i).nome,
                         list_ibrido(i).costo,
                       list_ibrido(i).potenza,
                        list_ibrido(i).copgue,
                       list_ibrido(i).eta100,
                       list_ibrido(i).etas
                     )
            Next
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)


            '-----------------------------------------------
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaIbrido")
            dsSsubLista_prima.Tables("CancellaIbrido").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaIbrido", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            dsSsubLista_prima.Tables("CancellaIbrido").Rows.Add("")
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            '-----------------------------------------------


        Else


            '-----------------------------------------------
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaIbrido")
            dsSsubLista_prima.Tables("CancellaIbrido").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaIbrido", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            '-----------------------------------------------
        End If


        '-----------------------------------------------
        '' cogen
        '-----------------------------------------------

        If list_cogen.Count > 0 Then

            ' Cogenerators have no hybrid exclusion; each one collected from the new plants gets a
            ' row.
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("cogen")
            dsSsubLista_prima.Tables("cogen").Columns.Add("Nomegeneratore", GetType(String))
            dsSsubLista_prima.Tables("cogen").Columns.Add("CostoTot", GetType(String))
            dsSsubLista_prima.Tables("cogen").Columns.Add("PnGen", GetType(String))
            dsSsubLista_prima.Tables("cogen").Columns.Add("potEL", GetType(String))

            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("cogen", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)


            For i = 0 To list_cogen.Count - 1

                dsSsubLista_prima.Tables("cogen").Rows.Add(
                        list_cogen(i).nome,
                         list_cogen(i).costo,
                       list_cogen(i).potenza,
                       list_cogen(i).potenzaEl
                     )
            Next
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)


            '-----------------------------------------------
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaCogen")
            dsSsubLista_prima.Tables("CancellaCogen").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaCogen", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            dsSsubLista_prima.Tables("CancellaCogen").Rows.Add("")
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            '-----------------------------------------------

        Else

            '-----------------------------------------------
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaCogen")
            dsSsubLista_prima.Tables("CancellaCogen").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaCogen", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            '-----------------------------------------------

        End If


        '-----------------------------------------------
        '' biomassa
        '-----------------------------------------------
        If list_biomassa.Count > 0 Then
            ' Biomass generators are listed in collection order with name, cost, power and
            ' efficiency. Like cogenerators, they are never checked against the hybrid list.
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("biomassa")
            dsSsubLista_prima.Tables("biomassa").Columns.Add("Nomegeneratore", GetType(String))
            dsSsubLista_prima.Tables("biomassa").Columns.Add("CostoTot", GetType(String))
            dsSsubLista_prima.Tables("biomassa").Columns.Add("PnGen", GetType(String))
            dsSsubLista_prima.Tables("biomassa").Columns.Add("Rend100", GetType(String))

            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("biomassa", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)


            For i = 0 To list_biomassa.Count - 1

                dsSsubLista_prima.Tables("biomassa").Rows.Add(
                        list_biomassa(i).nome,
                        list_biomassa(i).costo,
                        list_biomassa(i).potenza,
                        list_biomassa(i).eta100
                     )
            Next
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

            '-----------------------------------------------
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaBiomassa")
            dsSsubLista_prima.Tables("CancellaBiomassa").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaBiomassa", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            dsSsubLista_prima.Tables("CancellaBiomassa").Rows.Add("")
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            '-----------------------------------------------

        Else

            '-----------------------------------------------
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaBiomassa")
            dsSsubLista_prima.Tables("CancellaBiomassa").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaBiomassa", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            '-----------------------------------------------

        End If

        ' All generator lists are cleared once their tables are merged. None of them is read again
        ' in this method.
        list_caldaie.Clear()
        list_caldaie = Nothing

        list_pdc.Clear()
        list_pdc = Nothing

        list_biomassa.Clear()
        list_biomassa = Nothing

        list_cogen.Clear()
        list_cogen = Nothing

        list_ibrido.Clear()
        list_ibrido = Nothing


        '#####################################################################################
        '#####################################################################################
        'ANALISI SISTEMI SOLARI/FOTOVOLTAICI
        '#####################################################################################
        '#####################################################################################

        '<summary>
        '-----------------------------------------------
        'pre test per sapere se ci sono sostituzioni
        '-----------------------------------------------
        '<summary>

        Dim sostituzioni_solare_termico As Boolean = False
        For Each sostituzione_certificato In pScenarioSelezionatoDallUtente.Sostituzioni

            ' The pre-check stops at the first solar-thermal substitution.
            ' E_SOLARETERMICO_FOTOVOLTAICO covers both solar kinds, so isSolareTermico here and
            ' isSolareFotovoltaico further on tell them apart.
            If sostituzione_certificato.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO AndAlso sostituzione_certificato.isSolareTermico Then

                sostituzioni_solare_termico = True
                Exit For
            End If
        Next

        'CONTROLLO SOLARE TERMICO ************************************************

        '================================================
        'SOLARE TERMICO
        '================================================
        If sostituzioni_solare_termico Then

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("solare")
            dsSsubLista_prima.Tables("solare").Columns.Add("MarcaColl", GetType(String))
            dsSsubLista_prima.Tables("solare").Columns.Add("ModelloColl", GetType(String))
            dsSsubLista_prima.Tables("solare").Columns.Add("CostoTot", GetType(String))
            dsSsubLista_prima.Tables("solare").Columns.Add("servizio", GetType(String))
            dsSsubLista_prima.Tables("solare").Columns.Add("supSolare", GetType(String))
            dsSsubLista_prima.Tables("solare").Columns.Add("beta", GetType(String))
            dsSsubLista_prima.Tables("solare").Columns.Add("Azimut", GetType(String))

            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("solare", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

            For Each sostituzione_certificato In pScenarioSelezionatoDallUtente.Sostituzioni

                If sostituzione_certificato.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then


                    ' Each solar substitution is matched to the building's SolariTermici by
                    ' GUIDSolareTermico. Substitutions without a solar-thermal GUID, such as
                    ' photovoltaic ones, add no row here.
                    If sostituzione_certificato.GUIDSolareTermico <> "" Then

                        For iii As Integer = 0 To Archivi.ClGlobal.edificio.SolariTermici.Count - 1


                            If Archivi.ClGlobal.edificio.SolariTermici.Item(iii).GUID = sostituzione_certificato.GUIDSolareTermico Then

                                Dim Sistema_Solare As Archivi.Solare.clSolare

                                ' The system's details come from its own file, nomeFileSlrX in
                                ' foldertemp. Carica(True) loads it before Marca, Modello, capture
                                ' area, tilt and azimuth are read.
                                Sistema_Solare = New Archivi.Solare.clSolare(Archivi.ClGlobal.edificio.SolariTermici.Item(iii).nomeFileSlrX(foldertemp), "", foldertemp, False, False, False, True)
                                Sistema_Solare.Carica(True)

                                Dim servizio_ As String = ""
                                ' servizio joins the two service flags: 'H W' for both, 'H ' or
                                ' 'W' for one, and nothing for neither.
                                If Archivi.ClGlobal.edificio.SolariTermici.Item(iii).boolServoH = True Then
                                    servizio_ = "H "
                                End If

                                If Archivi.ClGlobal.edificio.SolariTermici.Item(iii).boolServoW = True Then
                                    servizio_ &= "W"
                                End If

                                ' Area, tilt (beta) and azimuth are printed with two decimals, and
                                ' cost is the substitution's CostoOutput.
                                dsSsubLista_prima.Tables("solare").Rows.Add(
                                Sistema_Solare.Marca,
                                Sistema_Solare.Modello,
                                sostituzione_certificato.CostoOutput,
                                servizio_,
                                Sistema_Solare.AreaTotaleCaptazione.ToString("N2"),
                                Sistema_Solare.Inclinazione.ToString("N2"),
                                Sistema_Solare.Azimut.ToString("N2")
                            )

                            End If

                        Next
                    End If
                End If
            Next

            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaSolare")
            dsSsubLista_prima.Tables("CancellaSolare").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaSolare", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            dsSsubLista_prima.Tables("CancellaSolare").Rows.Add("")
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

        Else

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaSolare")
            dsSsubLista_prima.Tables("CancellaSolare").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaSolare", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

        End If

        'fine CONTROLLO SOLARE TERMICO ************************************************


        '================================================
        'SOLARE FOTOVOLTAICO
        '================================================
        sostituzioni_solare_termico = False
        ' The same flag variable is reset and reused for photovoltaics; it now turns True on the
        ' first substitution flagged isSolareFotovoltaico.
        For Each sostituzione_certificato In pScenarioSelezionatoDallUtente.Sostituzioni
            If sostituzione_certificato.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO AndAlso sostituzione_certificato.isSolareFotovoltaico Then
                sostituzioni_solare_termico = True
                Exit For
            End If
        Next

        If sostituzioni_solare_termico Then

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("FV")
            dsSsubLista_prima.Tables("FV").Columns.Add("ModelloPannFV", GetType(String))
            dsSsubLista_prima.Tables("FV").Columns.Add("CostoTot", GetType(String))
            dsSsubLista_prima.Tables("FV").Columns.Add("potenzaFV", GetType(String))
            dsSsubLista_prima.Tables("FV").Columns.Add("accumulo", GetType(String))

            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("FV", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)


            For Each sostituzione_certificato In pScenarioSelezionatoDallUtente.Sostituzioni

                If sostituzione_certificato.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
                    ' Each solar substitution scans every photovoltaic system of the building and
                    ' adds a row for each system whose GUID equals GUIDSolareFoto.
                    For iii As Integer = 0 To Archivi.ClGlobal.edificio.SolariFotovoltaici.Count - 1

                        Dim _potenzaUtile As Double = 0
                        Dim sistema_fv_db As Termolog.Archivi.cl_SolareFotovoltaico = Archivi.ClGlobal.edificio.SolariFotovoltaici.Item(iii)

                        If Archivi.ClGlobal.edificio.SolariFotovoltaici.Item(iii).GUID = sostituzione_certificato.GUIDSolareFoto Then

                            Dim Sistema_Solare As Termolog.Archivi.Solare.clSolarePhv

                            Sistema_Solare = New Termolog.Archivi.Solare.clSolarePhv(sistema_fv_db.nomeFileSlrY(foldertemp), "", foldertemp, False, True)
                            Sistema_Solare.Carica()


                            Dim accumuli As String = "-"

                            ' Storage shows '-' unless Accumulo is set. Otherwise it is unit
                            ' capacity times number of units, so two units of 5 give 10.00.
                            If IsNothing(Sistema_Solare.Accumulo) = False Then

                                Dim capacita_tot As Double = Sistema_Solare.Accumulo.Capacita * Sistema_Solare.Accumulo.Numero
                                accumuli = capacita_tot.ToString("N2")

                            End If

                            Dim rendimentoPhv As Single = Sistema_Solare.dblEffPannello


                            Dim superficie_stanze_uu As Double = 0.0

                            ' Power is capture area times panel efficiency. Under centralised
                            ' heating it is then scaled by the served intervention surface over
                            ' c.SLordaDisperdente. Example: 20 × 0.2 = 4, and with 300 served out
                            ' of 1200 the row prints 1.00; autonomous heating prints 4.00. When
                            ' SLordaDisperdente is zero or less, the power stays 0.00.
                            superficie_stanze_uu = c.SLordaDisperdente


                            Dim superficie_stanze_sup As Double = 0.0

                            ' Only units flagged for the intervention and served by this system,
                            ' per ServeUI, add their Superficie_2013 to the numerator of the
                            ' share.
                            For ii As Integer = 0 To Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1

                                If Archivi.ClGlobal.edificio.UnitàImmobiliari.Item(ii).Dati_Aggiuntivi.InterventoSuperBonus = True Then

                                    If sistema_fv_db.ServeUI(Archivi.ClGlobal.edificio.UnitàImmobiliari.Item(ii).GUID) Then

                                        superficie_stanze_sup += Archivi.ClGlobal.edificio.UnitàImmobiliari.Item(ii).Superficie_2013

                                    End If

                                End If
                            Next


                            If superficie_stanze_uu > 0 Then
                                If Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                                    _potenzaUtile += Sistema_Solare.AreaTotaleCaptazione * rendimentoPhv * superficie_stanze_sup / superficie_stanze_uu
                                Else
                                    _potenzaUtile += Sistema_Solare.AreaTotaleCaptazione * rendimentoPhv
                                End If
                            End If

                            ' The model column joins Marca and Modello with a space; cost, power
                            ' and storage follow in column order.
                            dsSsubLista_prima.Tables("FV").Rows.Add(
                                    Sistema_Solare.Marca & " " & Sistema_Solare.Modello,
                                    sostituzione_certificato.CostoOutput,
                                       _potenzaUtile.ToString("N2"),
                                        accumuli
                                 )
                        End If

                        sistema_fv_db = Nothing

                    Next

                End If
            Next

            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaFV")
            dsSsubLista_prima.Tables("CancellaFV").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaFV", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            dsSsubLista_prima.Tables("CancellaFV").Rows.Add("")
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

        Else

            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaFV")
            dsSsubLista_prima.Tables("CancellaFV").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaFV", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

        End If


        '#####################################################################################
        '#####################################################################################
        'BACS
        '#####################################################################################
        '#####################################################################################

        sostituzioni_generatori_POST = False
        ' BACS rows come from E_BACS substitutions. Any one of them turns the section and its
        ' CancellaBACS block on.
        For Each sostituzione_certificato In pScenarioSelezionatoDallUtente.Sostituzioni

            If sostituzione_certificato.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then
                sostituzioni_generatori_POST = True

            End If
        Next

        If sostituzioni_generatori_POST Then


            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("BACS")
            dsSsubLista_prima.Tables("BACS").Columns.Add("descrizione", GetType(String))
            dsSsubLista_prima.Tables("BACS").Columns.Add("CostoTot", GetType(String))
            dsSsubLista_prima.Tables("BACS").Columns.Add("classeH", GetType(String))
            dsSsubLista_prima.Tables("BACS").Columns.Add("classeW", GetType(String))
            dsSsubLista_prima.Tables("BACS").Columns.Add("classeC", GetType(String))
            dsSsubLista_prima.Tables("BACS").Columns.Add("classeV", GetType(String))
            dsSsubLista_prima.Tables("BACS").Columns.Add("classeL", GetType(String))

            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("BACS", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

            For Each scostituzioni As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If scostituzioni.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then

                    ' A BACS sub-system that is set prints SI in its column and one that is
                    ' Nothing prints NO. Nothing else about the sub-system is read.
                    Dim serveH As Boolean = Not IsNothing(scostituzioni.BACS.ImpiantoH)
                    Dim serveW As Boolean = Not IsNothing(scostituzioni.BACS.ImpiantoW)
                    Dim serveC As Boolean = Not IsNothing(scostituzioni.BACS.ImpiantoC)
                    Dim serveV As Boolean = Not IsNothing(scostituzioni.BACS.ImpiantoV)
                    Dim serveL As Boolean = Not IsNothing(scostituzioni.BACS.ImpiantoL)

                    dsSsubLista_prima.Tables("BACS").Rows.Add(
                            scostituzioni.DescDopo,
                            scostituzioni.CostoOutput,
                            IIf(serveH = True, "SI", "NO"),
                            IIf(serveW, "SI", "NO"),
                            IIf(serveC, "SI", "NO"),
                            IIf(serveV, "SI", "NO"),
                            IIf(serveL, "SI", "NO")
                            )
                End If

            Next

            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)


            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaBACS")
            dsSsubLista_prima.Tables("CancellaBACS").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaBACS", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            dsSsubLista_prima.Tables("CancellaBACS").Rows.Add("")
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

        Else

            '-----------------------------------------------
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaBACS")
            dsSsubLista_prima.Tables("CancellaBACS").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaBACS", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            '-----------------------------------------------

        End If


        '#####################################################################################
        '#####################################################################################
        'Colonnine ricarica per auto elettriche
        '#####################################################################################
        '#####################################################################################
        sostituzioni_generatori_POST = False
        For Each sostituzione_certificato In pScenarioSelezionatoDallUtente.Sostituzioni

            If sostituzione_certificato.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA Then

                sostituzioni_generatori_POST = True

            End If
        Next

        If sostituzioni_generatori_POST Then


            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("colonnine")
            dsSsubLista_prima.Tables("colonnine").Columns.Add("CostoTot", GetType(String))
            dsSsubLista_prima.Tables("colonnine").Columns.Add("numColonnine", GetType(String))
            dsSsubLista_prima.Tables("colonnine").Columns.Add("dia", GetType(String))

            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("colonnine", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

            For Each scostituzioni As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If scostituzioni.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA Then

                    ' Each charging-point substitution prints its cost, NumeroColonnine, and the
                    ' project's DataDIA as a short date in the current culture. The date is the
                    ' same on every row.
                    dsSsubLista_prima.Tables("colonnine").Rows.Add(
                            scostituzioni.CostoOutput, scostituzioni.NumeroColonnine, p_prog.DataDIA.ToShortDateString
                            )
                End If

            Next

            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)


            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaColonnine")
            dsSsubLista_prima.Tables("CancellaColonnine").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaColonnine", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            dsSsubLista_prima.Tables("CancellaColonnine").Rows.Add("")
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

        Else

            '-----------------------------------------------
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaColonnine")
            dsSsubLista_prima.Tables("CancellaColonnine").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaColonnine", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            '-----------------------------------------------

        End If

        '#####################################################################################
        '#####################################################################################
        'BARRIERE ARCHITETTONICHE
        '#####################################################################################
        '#####################################################################################

        sostituzioni_generatori_POST = False
        For Each sostituzione_certificato In pScenarioSelezionatoDallUtente.Sostituzioni

            If sostituzione_certificato.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE Then

                sostituzioni_generatori_POST = True

            End If
        Next

        If sostituzioni_generatori_POST Then


            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("barriere")
            dsSsubLista_prima.Tables("barriere").Columns.Add("CostoTot", GetType(String))

            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("barriere", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

            For Each scostituzioni As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If scostituzioni.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE Then

                    ' Barrier-removal rows carry only the cost, one per E_ELIMINAZIONE_BARRIERE
                    ' substitution.
                    dsSsubLista_prima.Tables("barriere").Rows.Add(
                            scostituzioni.CostoOutput
                            )
                End If

            Next

            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)


            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaBarriere")
            dsSsubLista_prima.Tables("CancellaBarriere").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaBarriere", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            dsSsubLista_prima.Tables("CancellaBarriere").Rows.Add("")
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

        Else

            '-----------------------------------------------
            dsSsubLista_prima = New DataSet()
            dsSsubLista_prima.Tables.Add("CancellaBarriere")
            dsSsubLista_prima.Tables("CancellaBarriere").Columns.Add("nullo", GetType(String))
            NestedGrpTables_SsubLista_prima.Clear()
            de_SsubLista_prima = New DictionaryEntry("CancellaBarriere", String.Empty)
            NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)
            document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)
            '-----------------------------------------------

        End If

        ' The unita region has no Cancella companion and is always merged. If no unit is flagged,
        ' it merges zero rows and RemoveEmptyGroup removes it.
        dsSsubLista_prima = New DataSet()
        dsSsubLista_prima.Tables.Add("unita")
        dsSsubLista_prima.Tables("unita").Columns.Add("unità_immobiliare", GetType(String))
        dsSsubLista_prima.Tables("unita").Columns.Add("foglio", GetType(String))
        dsSsubLista_prima.Tables("unita").Columns.Add("sezione", GetType(String))
        dsSsubLista_prima.Tables("unita").Columns.Add("subalterno", GetType(String))
        dsSsubLista_prima.Tables("unita").Columns.Add("sup_utile", GetType(String))
        dsSsubLista_prima.Tables("unita").Columns.Add("categoriaCatastale", GetType(String))

        NestedGrpTables_SsubLista_prima.Clear()
        de_SsubLista_prima = New DictionaryEntry("unita", String.Empty)
        NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

        For i As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1

            Dim supRiferimento As Double = 0

            ' Reference area is summed for every unit, but only flagged units get a row. The
            ' template field sezione is filled from Particella, and the cadastral category index
            ' is turned into text by CategoriaCatastale_DaIndexAStringa.
            For Each Zona As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(p_ed.UnitàImmobiliari.Item(i).GUID)
                supRiferimento += Zona.SupUtile
            Next

            If p_ed.UnitàImmobiliari.Item(i).Dati_Aggiuntivi.InterventoSuperBonus = True Then

                dsSsubLista_prima.Tables("unita").Rows.Add(p_ed.UnitàImmobiliari(i).Nome, p_ed.UnitàImmobiliari(i).Dati_Aggiuntivi.Foglio, p_ed.UnitàImmobiliari(i).Dati_Aggiuntivi.Particella, p_ed.UnitàImmobiliari(i).Dati_Aggiuntivi.Subalterno,
                                                        supRiferimento.ToString("N2"), cl_Dati_Aggiuntivi.CategoriaCatastale_DaIndexAStringa(p_ed.UnitàImmobiliari(i).Dati_Aggiuntivi.CategoriaCatastale))
            End If

        Next

        document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

        '#####################################################################################
        '#####################################################################################
        '                           SCHEDA 2
        '#####################################################################################
        '#####################################################################################

        dsSsubLista_prima = New DataSet()
        dsSsubLista_prima.Tables.Add("Scheda2")
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("tipoCostruttiva", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("VolLordoEd", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("SlordaDisp", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("FattFormaEd", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("SUtile", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("SUtileRaff", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("H", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("VMC", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("L", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("C", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("W", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("T", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("zonaClimatica_Lettera", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("gradiGiorno", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("tempProgetto", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("PpiccoFV", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("PnomEolico", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("supSolareTermico", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("descrizioneEdificio", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("Ep_H_nren", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("Ep_H_ren", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("E_p_H_nrent", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("E_p_H_ren", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("Ep_C_nren", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("Ep_C_ren", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("E_p_C_nren", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("E_p_C_ren", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("EPi_involucSenzaUM", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("EPi_involuc_limite", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("Legge90_ASolEst_ASupUtile", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("Legge90_Yie", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("EP_gl_nren", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("EP_gl_nren_limite", GetType(String))

        ' These two columns hold Image objects rather than strings, so the template's picture
        ' fields receive the resized winter and summer icons prepared below.
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("faccina_inverno", GetType(Image))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("faccina_estate", GetType(Image))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("classe", GetType(String))
        dsSsubLista_prima.Tables("Scheda2").Columns.Add("nzeb", GetType(String))


        dsSsubLista_prima.Tables("Scheda2").Columns.Add("Data_doc", GetType(String))

        ' Scheda2 is the last region and, like Scheda, always merged with exactly one row.
        NestedGrpTables_SsubLista_prima.Clear()
        de_SsubLista_prima = New DictionaryEntry("Scheda2", String.Empty)
        NestedGrpTables_SsubLista_prima.Add(de_SsubLista_prima)

        Dim ZoneRiscaldate_2 As Object
        ' ZoneRiscaldate_2 is typed Object, so its RetrieveFromDB, Count and indexer are bound at
        ' run time. Centralised heating loads the zones per building. Otherwise no filter is
        ' applied, and GUID_CentraleTermica is passed as the key argument.
        ZoneRiscaldate_2 = New Archivi.Edificio.clCollezione_ZoneRiscaldate(Archivi.ClGlobal.prog, foldertemp, False)

        If Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            ZoneRiscaldate_2.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.per_EDIFICIO, Archivi.ClGlobal.edificio, "", False, False)

        Else
            ZoneRiscaldate_2.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Archivi.ClGlobal.edificio, GUID_CentraleTermica, False, False)

        End If


        ' True when GUID_CentraleTermica is empty or equals ClGlobal.edificio's GUID. When True,
        ' the per-unit GUID_UI filter in the solar-thermal zone loop is not applied.
        Dim ZONA_centraleOparteImpianto As Object = GUID_CentraleTermica = "" OrElse GUID_CentraleTermica = Archivi.ClGlobal.edificio.GUID


        'creo sommatorie delle caratteristiche ZNR
        Dim sommatoria_potenzaFV As Double = 0
        ' Three totals for the second sheet: photovoltaic power (PpiccoFV), mini-wind power
        ' (PnomEolico) and the capture area of solar-thermal systems serving intervention units
        ' (supSolareTermico).
        Dim sommatoria_potenzaMiniEolicoCorretta As Double = 0
        Dim sommatoria_pptermici_qni As Double = 0

        ' GUIDs of the units flagged for the intervention; the solar-thermal zone test ignores
        ' zones of any unit not in this list.
        Dim list_Solari_diund_II As New List(Of String) 'unità immobiliari oggetto di intervento

        For Each UI As Termolog.Archivi.Edificio.UnitàImmobiliare In Archivi.ClGlobal.edificio.UnitàImmobiliari
            If UI.Dati_Aggiuntivi.InterventoSuperBonus Then list_Solari_diund_II.Add(UI.GUID)
        Next


        For Each Fv_db In Archivi.ClGlobal.edificio.SolariFotovoltaici

            ' Unlike the Scheda generator count, systems marked STATODIFATTO are skipped here, so
            ' only systems in other states add to the totals.
            If Fv_db.Stato = "STATODIFATTO" Then Continue For


            ' Each system is loaded from its own file and put through the same area × efficiency ×
            ' share rule as the photovoltaic table. A system listed there therefore contributes
            ' the same value to this total.
            Dim solare_termicoV2 As New Termolog.Archivi.Solare.clSolarePhv(Fv_db.nomeFileSlrY(foldertemp), "", foldertemp, False, True)
            solare_termicoV2.Carica()


            Dim rendimentoPhv As Single = solare_termicoV2.dblEffPannello


            Dim superficie_stanze_uu As Double = 0.0

            superficie_stanze_uu = c.SLordaDisperdente


            Dim superficie_stanze_sup As Double = 0.0

            For i As Integer = 0 To Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1

                If Archivi.ClGlobal.edificio.UnitàImmobiliari.Item(i).Dati_Aggiuntivi.InterventoSuperBonus = True Then


                    If Fv_db.ServeUI(Archivi.ClGlobal.edificio.UnitàImmobiliari.Item(i).GUID) Then

                        superficie_stanze_sup += Archivi.ClGlobal.edificio.UnitàImmobiliari.Item(i).Superficie_2013

                    End If


                End If
            Next

            If superficie_stanze_uu > 0 Then

                If Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                    sommatoria_potenzaFV += solare_termicoV2.AreaTotaleCaptazione * rendimentoPhv * superficie_stanze_sup / superficie_stanze_uu

                Else
                    sommatoria_potenzaFV += solare_termicoV2.AreaTotaleCaptazione * rendimentoPhv

                End If

            End If

        Next

        'potenza miniEolico (kW)
        For i_v = 0 To Archivi.ClGlobal.edificio.MiniEolici.Count - 1
            ' Mini-wind entries not in STATODIFATTO are apportioned over the intervention units
            ' they list: PotNomEl × unit Superficie_2013 ÷ building Superficie_2013 ÷ 1000.
            ' Example: 3000 × 100 ÷ 400 ÷ 1000 = 0.75. Entries of type FOTOVOLTAICO go to the
            ' photovoltaic total with the same formula.
            If Archivi.ClGlobal.edificio.MiniEolici.Item(i_v).Stato = "STATODIFATTO" Then Continue For

            For i_c = 0 To Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1
                If Archivi.ClGlobal.edificio.UnitàImmobiliari.Item(i_c).Dati_Aggiuntivi.InterventoSuperBonus = True Then
                    If Archivi.ClGlobal.edificio.MiniEolici.Item(i_v).listGUID_UI.Contains(Archivi.ClGlobal.edificio.UnitàImmobiliari.Item(i_c).GUID) Then
                        If Archivi.ClGlobal.edificio.MiniEolici.Item(i_v).Tipo = Archivi.cl_MiniEolico.E_TIPO.MINIEOLICO Then
                            sommatoria_potenzaMiniEolicoCorretta += (Archivi.ClGlobal.edificio.MiniEolici.Item(i_v).PotNomEl * Archivi.ClGlobal.edificio.UnitàImmobiliari.Item(i_c).Superficie_2013 / Archivi.ClGlobal.edificio.Superficie_2013 / 1000)
                        ElseIf Archivi.ClGlobal.edificio.MiniEolici.Item(i_v).Tipo = Archivi.cl_MiniEolico.E_TIPO.FOTOVOLTAICO Then
                            sommatoria_potenzaFV += (Archivi.ClGlobal.edificio.MiniEolici.Item(i_v).PotNomEl * Archivi.ClGlobal.edificio.UnitàImmobiliari.Item(i_c).Superficie_2013 / Archivi.ClGlobal.edificio.Superficie_2013 / 1000)
                        End If

                    End If

                End If
            Next
        Next

        'superficie dei solari termici che servono le zone delle unità oggetto di intervento
        If Archivi.ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then


            ' Systems returned by Get_SolariTermici_Attivi are scanned one by one, and any whose
            ' own Stato is STATODIFATTO is skipped.
            For Each solareTermicoZ In Archivi.ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")

                If solareTermicoZ.Stato = "STATODIFATTO" Then Continue For

                Dim servito_da_usare As Boolean = False

                ' A system counts once if at least one zone of an intervention unit is fed through
                ' an active hydraulic branch whose GUID_SI equals the system's GUID_SI_H or
                ' GUID_SI_W. The first such zone ends the scan.
                For i As Integer = 0 To ZoneRiscaldate_2.Count - 1

                    If Not list_Solari_diund_II.Contains(ZoneRiscaldate_2(i).GUID_UI) Then Continue For

                    ' Outside the whole-building case, and when GUID_UI is set, zones of any other
                    ' unit are ignored.
                    If Not ZONA_centraleOparteImpianto AndAlso GUID_UI <> "" AndAlso ZoneRiscaldate_2(i).GUID_UI <> GUID_UI Then Continue For


                    If solareTermicoZ.boolServoH = True Then

                        For Each ramificazione_h_attivaY As Archivi.cl_Ramificazione_H In ZoneRiscaldate_2(i).Get_Ramificazioni_H_Attive
                            'schema idraulico attivo
                            If ramificazione_h_attivaY.boolAttiva_2013 AndAlso ramificazione_h_attivaY.GUID_SI = solareTermicoZ.GUID_SI_H Then
                                servito_da_usare = True
                                Exit For
                            End If
                        Next

                        If servito_da_usare Then Exit For


                    End If


                    If solareTermicoZ.boolServoW = True Then


                        ' Zones without hot water are skipped for the W test. The heating test for
                        ' the same zone has already run, so only a hot-water match is lost.
                        If ZoneRiscaldate_2(i).boolACSassente Then Continue For


                        For Each ramificazione_w_attivaY As Archivi.cl_Ramificazione_W In ZoneRiscaldate_2(i).Get_Ramificazioni_W_Attive
                            'schema idraulico attivo
                            If ramificazione_w_attivaY.boolAttiva_2013 AndAlso ramificazione_w_attivaY.GUID_SI = solareTermicoZ.GUID_SI_W Then
                                servito_da_usare = True

                                Exit For
                            End If
                        Next

                        If servito_da_usare Then Exit For

                    End If


                Next


                If servito_da_usare = True Then


                    Dim collettore_solareIIZ As New Termolog.Archivi.Solare.clSolare(solareTermicoZ.nomeFileSlrX(foldertemp), "", foldertemp, False, False, False, True)
                    collettore_solareIIZ.Carica(True)

                    ' The area added is the minimum necessary area when the collector is set to
                    ' compute it, and the total capture area otherwise.
                    If collettore_solareIIZ.boolCalcolaAreaMinimaNecessaria = True Then
                        sommatoria_pptermici_qni += collettore_solareIIZ.AreaINPUT_o_MinimaNecessaria
                    Else
                        sommatoria_pptermici_qni += collettore_solareIIZ.AreaTotaleCaptazione
                    End If

                End If

            Next

        End If

        '#########################################################################
        '-------------------------------------------------------------------------
        'IMMAGINE "faccina" ENERGIA prestazione di fabbricato ESTATE-INVERNO
        '-------------------------------------------------------------------------
        '#########################################################################


        Dim path_immagine_inv As String = String.Empty
        ' The image paths start empty and the Images start as Nothing, so the picture fields
        ' receive nothing unless a path is chosen and its file exists.
        Dim path_immagine_est As String = String.Empty
        Dim immagine_prestazione_inv As Image = Nothing
        Dim immagine_prestazione_est As Image = Nothing


        ' On Trento projects the paths come from the Trento helpers for GUID_CentraleTermica.
        ' Elsewhere, the winter and summer indicators of c.Certificazione_Legge90 each pick one of
        ' three fixed image files, and a value outside the three cases leaves the path unset.
        If Archivi.ClGlobal.prog.IsTrento Then

            path_immagine_inv = Archivi.clCertificazione_Immagini_Legge90_Trento.OUTPUT_nomefileImmagine_PrestazioneInverno_TRENTO(foldertemp, GUID_CentraleTermica, False)
            path_immagine_est = Archivi.clCertificazione_Immagini_Legge90_Trento.OUTPUT_nomefileImmagine_PrestazioneEstate_TRENTO(foldertemp, GUID_CentraleTermica, False)

        Else
            Select Case c.Certificazione_Legge90.Indicatore_Fabbricato_Inverno
                Case Termolog.Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
                    path_immagine_inv = Termolog.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_ALTA
                Case Termolog.Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                    path_immagine_inv = Termolog.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_MEDIA
                Case Termolog.Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                    path_immagine_inv = Termolog.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_BASSA
            End Select

            Select Case c.Certificazione_Legge90.Indicatore_Fabbricato_Estate
                Case Termolog.Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
                    path_immagine_est = Termolog.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_ALTA
                Case Termolog.Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                    path_immagine_est = Termolog.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_MEDIA
                Case Termolog.Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                    path_immagine_est = Termolog.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_Qualita_BASSA
            End Select

        End If


        ' Each image is loaded and resized only when its file exists; a missing file leaves the
        ' Image as Nothing.
        If File.Exists(path_immagine_inv) Then immagine_prestazione_inv = Strumenti.Immagini.CaricaImmagine(path_immagine_inv) : immagine_prestazione_inv = Strumenti.Immagini.Ridimensiona(immagine_prestazione_inv, 100)
        If File.Exists(path_immagine_est) Then immagine_prestazione_est = Strumenti.Immagini.CaricaImmagine(path_immagine_est) : immagine_prestazione_est = Strumenti.Immagini.Ridimensiona(immagine_prestazione_est, 100)


        ' Values follow the Scheda2 column order. A service column prints X unless the project is
        ' flagged as lacking that system. The total columns multiply an index by an area:
        ' Ep_H_nren 80 × SNetta_H 100 gives 8,000.00, and the cooling totals also use SNetta_H.
        ' The class is the scenario's post-intervention class, and Data_doc is today's short date.
        dsSsubLista_prima.Tables("Scheda2").Rows.Add(
                                                 clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(Archivi.ClGlobal.prog.TipoCostruttiva_APE_Legge90),
                                                 Format(c.VLordo_H, "#,##0.0"),
                                                  Format(c.SLordaDisperdente, "#,##0.0"),
                                                  c.SsuV.ToString("N2"),
                                                  Format(c.SNetta_H, "#,##0.0"),
                                                   Format(c.SNetta_C, "#,##0.0"),
                                                   IIf(p_prog.EdificioNonDotatoDiImpianto_RISC_2013, "", "X"),
                                                    IIf(p_prog.EdificioNonDotatoDiImpianto_VENT_2013, "", "X"),
                                                    IIf(p_prog.EdificioNonDotatoDiImpianto_ILL_2013, "", "X"),
                                                    IIf(p_prog.EdificioNonDotatoDiImpianto_RAFF_2013, "", "X"),
                                                    IIf(p_prog.EdificioNonDotatoDiImpianto_ACS_2013, "", "X"),
                                                    IIf(p_prog.EdificioNonDotatoDiImpianto_TRA_2013, "", "X"),
                                                Archivi.Elementi.Comune.DaIndexAZona(p_prog.istanzaComune.ZonaClimatica_INDICE),
                                                    p_prog.istanzaComune.GradiGiorno,
                                                    p_prog.istanzaComune.TRif.ToString("N2"),
                                                    sommatoria_potenzaFV.ToString("N2"),
                                                              sommatoria_potenzaMiniEolicoCorretta.ToString("N2"),
                                                               sommatoria_pptermici_qni.ToString("N2"),
                                                   p_ed.Descrizione,
                                                    Format(c.Ep_H_nren, "#,##0.00"),
                                                    Format(c.Ep_H_ren, "#,##0.00"),
                                                    Format((c.Ep_H_nren * c.SNetta_H), "#,##0.00"),
                                                    Format((c.Ep_H_ren * c.SNetta_H), "#,##0.00"),
                                                    Format((c.Ep_C_nren), "#,##0.00"),
                                                    Format((c.Ep_C_ren), "#,##0.00"),
                                                    Format((c.Ep_C_nren * c.SNetta_H), "#,##0.00"),
                                                    Format((c.Ep_C_ren * c.SNetta_H), "#,##0.00"),
                                                      Format((c.Ep_invol_H), "#,##0.00"),
                                                      Format((c.Ep_invol_H_limite_CER), "#,##0.00"),
                                                         Format((c.ASolEst_ASupUtile), "#,##0.00"),
                                                     Format((c.Yie), "#,##0.00"),
                                                  Format((c.Ep_gl_nren), "#,##0.00"),
                                                  Format((c.Ep_gl_Limite_nren_CER), "#,##0.00"),
                                                  immagine_prestazione_inv, immagine_prestazione_est,
                                                  pScenarioSelezionatoDallUtente.ClasseCertificatoStatoDiPost,
                                                  IIf(p_prog.EdificioEnergiaQuasiZero, "SI", "NO"),
                                                    DateTime.Now.ToShortDateString
                                                               )

        ' Last merge. It has to run before ApplicaStile and Save, so that the second sheet is in
        ' the document that gets styled and written.
        document.MailMerge.ExecuteNestedGroup(dsSsubLista_prima, NestedGrpTables_SsubLista_prima)

        ' Styling runs after every merge, so it also covers the rows and paragraphs inserted by
        ' the regions.
        Strumenti.GestoreSyncfusion.ApplicaStile(document)
        ' The result is saved over the temp copy and the document is closed. The returned path
        ' then points to a finished file that no open handle holds.
        document.Save(Temp_strAppoggioFile)
        document.Close()
        Return Temp_strAppoggioFile

    End Function

End Class
