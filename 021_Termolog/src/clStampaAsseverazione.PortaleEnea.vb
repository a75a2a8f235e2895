' Builds the ENEA portal attestation by mail-merging a working copy of the Word template with
' project, building and scenario data, then adding one page per Superbonus unit and an APE page
' and joining them into one file. The scenario's substitutions are sorted into lists, and each
' list drives a named merge group that is either filled with rows or merged empty so the template
' drops it. One SqlCE connection, opened first, serves the element lookups and the unit pages and
' is closed only after every page exists. The zones, old and new plant lists, windows and the
' detL1/detL2 flags computed here are passed on to StampaPortaleEneaUI and StampaPortaleEneaAPE.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi

Partial Public Class clStampaAsseverazione



    ''' <summary>
    ''' Stampa del documento attestazione inviata al portale enea
    ''' </summary>
    Public Function StampaPortaleEnea(pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario,
                                      Optional ByRef status As frmStatus = Nothing) As String
        ' With On Error Resume Next a failing statement is skipped and execution goes on with the
        ' next one. A failed lookup or a null member access therefore leaves the target variable
        ' at its previous value rather than raising. A failure shows up only as missing or default
        ' values in the printed document. New code added here gets no exception to handle, so any
        ' check must be explicit.
        On Error Resume Next


        ' PROGETTO scenarios are printed by StampaPortaleEneaDaProgettoEsistente, and its result
        ' is returned unchanged. For them nothing below runs: not the progress setup, not the
        ' connection, not the template copy.
        If pScenarioSelezionatoDallUtente.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO Then
            Return StampaPortaleEneaDaProgettoEsistente(pScenarioSelezionatoDallUtente, status)
        End If


        ' The maximum matches the Avanza calls below. There is one after the envelope section and
        ' one after the plant section. There is one per unit in the final loop, counted for every
        ' unit whether or not it is flagged, and one after the APE page. With 4 units that makes 3
        ' + 4 = 7 steps.
        If Not IsNothing(status) Then status.Maximum = 3 + Archivi.ClGlobal.edificio.UnitàImmobiliari.Count

        Dim cn As SqlServerCe.SqlCeConnection = Nothing
        ' The connection stays open for the whole function. Opaca, Pavimento, centrale and window
        ' lookups use cn, and so does every StampaPortaleEneaUI call. It is closed only after all
        ' pages are built and before the merged file is copied.
        Archivi.clHelperDBSqlCE.ApriConnessione(cn, pNomeDB, False)

        ' The heated zones are loaded once. They are reused to work out the useful area served by
        ' each new heat pump or biomass generator, and they are handed to the unit pages and the
        ' APE page.
        Dim zonarisc As New Archivi.Edificio.clCollezione_ZoneRiscaldate(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp, False)
        zonarisc.RetrieveFromDB(cn, 3, Archivi.ClGlobal.edificio, "", True, True, False)


        Dim dat As Archivi.Risultati.Stampa.clCertificazionePerStampa
        Dim cosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(cosaCalcolo)
        ' dat is not used by the merge in this function; it is only passed to StampaPortaleEneaUI
        ' for each unit. cosaCalcolo goes through OutputXML_IMPIANTO_ParametriDefault before this
        ' constructor receives it.
        dat = New Archivi.Risultati.Stampa.clCertificazionePerStampa("", foldertemp, p_ed.GUID, False, False, False, False, "", cosaCalcolo)


        ' The template and the working copy share the file name from
        ' NomeDOC_AsseverazionePortale_ENEA: one sits in the templates folder, the other in
        ' foldertemp. Copy with overwrite True replaces a copy left by an earlier print, so the
        ' merge always starts from the unmerged template.
        Dim _docOut As String = IO.Path.Combine(foldertemp, StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(False))
        Dim _docin As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(False))

        IO.File.Copy(_docin, _docOut, True)

        ' listaGen collects the old centrali named by generator substitutions and listanuovagen
        ' their replacements, in substitution order. Both are filled later. They are read by the
        ' plant tables, the served-area sums and the unit and APE pages.
        Dim listaGen As New List(Of Archivi.cl_CentraleTermica)
        Dim listanuovagen As New List(Of Archivi.cl_CentraleTermica)
        Dim superficieBeneficiaria As Double = 0
        ' Sums the 2013 surface of every unit flagged for Superbonus. For example, flagged units
        ' of 70.5 and 64.25 m² plus an unflagged one of 50 give 134.75, printed as SlordaDisp with
        ' two decimals. The flag is read from p_ed and the surface from ClGlobal.edificio at the
        ' same index, so both must list the units in the same order.
        For i As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
            If p_ed.UnitàImmobiliari(i).Dati_Aggiuntivi.InterventoSuperBonus Then superficieBeneficiaria += Archivi.ClGlobal.edificio.UnitàImmobiliari(i).Superficie_2013
        Next

        ' When SuperBonusCertificatore is set, the selected scenario is applied before the
        ' deduction instance is read, and RipristinaSDF restores the state right after. Both steps
        ' test the same flag, so _scenarioDaApplicare always exists when RipristinaSDF is called.
        Dim _scenarioDaApplicare As Certificazione.ScenarioDaApplicare = Nothing
        If Archivi.ClGlobal.prog.SuperBonusCertificatore Then
            _scenarioDaApplicare = New Archivi.Certificazione.ScenarioDaApplicare(pScenarioSelezionatoDallUtente, Archivi.ClGlobal.edificio.GUID)
            _scenarioDaApplicare.ApplicaScenario()
        End If

        Dim istDet As Termolog.BonusFiscali.clIstanzaDetrazioni = Nothing
        If istDet Is Nothing Then
            ' The stored deduction instance is keyed by the scenario GUID for PROGETTO and
            ' REN_NuoviInterventiSuperbonus scenarios. Every other scenario type reads and writes
            ' the same empty key, so those scenarios share one stored instance.
            If pScenarioSelezionatoDallUtente.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.PROGETTO OrElse pScenarioSelezionatoDallUtente.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.REN_NuoviInterventiSuperbonus Then
                istDet = BonusFiscali.clIstanzaDetrazioni.DeSerialize(pScenarioSelezionatoDallUtente.GUID)
            Else
                istDet = BonusFiscali.clIstanzaDetrazioni.DeSerialize("")
            End If

            ' With nothing stored, a default instance is created and saved under the key it was
            ' read from, so later reads find it.
            If istDet Is Nothing Then
                istDet = New BonusFiscali.clIstanzaDetrazioni(True)
                istDet.Serialize(If(pScenarioSelezionatoDallUtente.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.PROGETTO OrElse pScenarioSelezionatoDallUtente.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.REN_NuoviInterventiSuperbonus, pScenarioSelezionatoDallUtente.GUID, ""))
            Else
            End If
        End If

        ' Only verifiche_STRUTTURE is taken from the deduction instance into the class field. The
        ' copy is made while the scenario is still applied, before RipristinaSDF runs.
        verifiche_STRUTTURE = istDet.verifiche_STRUTTURE
        If Archivi.ClGlobal.prog.SuperBonusCertificatore Then
            _scenarioDaApplicare.RipristinaSDF()
        End If

        Dim wordDoc As New Syncfusion.DocIO.DLS.WordDocument

        ' The working copy is opened, not the template. It is saved back to the same path once
        ' every group has been merged, and that path is what the unit pages are joined to.
        wordDoc.Open(_docOut, Syncfusion.DocIO.FormatType.Docx)

        ' RemoveEmptyGroup deletes any merge group whose table has no rows, and every optional
        ' section below depends on this. A section is executed with rows to keep it or with an
        ' empty table to remove it. ClearFields drops fields that get no data, and
        ' RemoveEmptyParagraphs removes paragraphs left empty by the merge.
        wordDoc.MailMerge.RemoveEmptyGroup = True
        wordDoc.MailMerge.RemoveEmptyParagraphs = True
        wordDoc.MailMerge.ClearFields = True

        wordDoc.MailMerge.MappedFields.Clear()

        ' nomegroup always holds exactly one DictionaryEntry: the group name as key and an empty
        ' command. Each section clears it and adds its own name, which must equal the table name
        ' in dt and the group name in the template.
        Dim nomegroup As ArrayList = New ArrayList()
        Dim dt As DataSet
        Dim dictgroup As DictionaryEntry

        ' dati generali del progetto
        dt = New DataSet
        ' DatiENEA gets a single row of general data. Rows.Add maps the object array by position,
        ' so the columns declared here and the values in the row below must stay in the same
        ' order; both have 22 entries.
        dt.Tables.Add("DatiENEA")
        dt.Tables("DatiENEA").Columns.Add("TipoEdificio", GetType(String))
        dt.Tables("DatiENEA").Columns.Add("Comune", GetType(String))
        dt.Tables("DatiENEA").Columns.Add("Provincia", GetType(String))
        dt.Tables("DatiENEA").Columns.Add("Montano", GetType(String))

        dt.Tables("DatiENEA").Columns.Add("Infrazione", GetType(String))


        dt.Tables("DatiENEA").Columns.Add("NomeEdificio", GetType(String))
        dt.Tables("DatiENEA").Columns.Add("Indirizzoedificio_nocivico", GetType(String))
        dt.Tables("DatiENEA").Columns.Add("nCivico", GetType(String))
        dt.Tables("DatiENEA").Columns.Add("CAP", GetType(String))
        dt.Tables("DatiENEA").Columns.Add("UIPertinenze", GetType(String))

        dt.Tables("DatiENEA").Columns.Add("ImpiantoAnteIntervento", GetType(String))
        dt.Tables("DatiENEA").Columns.Add("annoEdificio", GetType(String))
        dt.Tables("DatiENEA").Columns.Add("SlordaDisp", GetType(String))

        dt.Tables("DatiENEA").Columns.Add("AreaMetanizzata", GetType(String))

        dt.Tables("DatiENEA").Columns.Add("TipoAutorizzazione", GetType(String))
        dt.Tables("DatiENEA").Columns.Add("NumeroAutorizzazione", GetType(String))
        dt.Tables("DatiENEA").Columns.Add("DataAutorizzazione", GetType(String))


        dt.Tables("DatiENEA").Columns.Add("Demolizione", GetType(String))

        dt.Tables("DatiENEA").Columns.Add("Vincolato", GetType(String))

        dt.Tables("DatiENEA").Columns.Add("RedditoRiferimento", GetType(String))
        dt.Tables("DatiENEA").Columns.Add("Sal30", GetType(String))
        dt.Tables("DatiENEA").Columns.Add("DataVerbale", GetType(String))

        nomegroup.Clear()
        dictgroup = New DictionaryEntry("DatiENEA", String.Empty)
        nomegroup.Add(dictgroup)


        Dim centralizzato = False
        Dim demolizione = False

        ' Variant substitutions are scanned for the lowercase words "centralizzato" and
        ' "demolizione" in DescDopo. Any match sets the flag, and one substitution can set both.
        ' Demolizione is printed as SI or NO and centralizzato picks the plant label.
        If pScenarioSelezionatoDallUtente.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.PROGETTO Then
            For i As Integer = 0 To pScenarioSelezionatoDallUtente.Sostituzioni.Count - 1
                If pScenarioSelezionatoDallUtente.Sostituzioni(i).Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE Then
                    If pScenarioSelezionatoDallUtente.Sostituzioni(i).DescDopo.ToLower.Contains("centralizzato") Then centralizzato = True
                    If pScenarioSelezionatoDallUtente.Sostituzioni(i).DescDopo.ToLower.Contains("demolizione") Then demolizione = True
                End If
            Next

        End If
        Dim ImpiantoAnteIntervento As String

        ' The plant label has three outcomes. A central plant created by the work takes
        ' precedence. Otherwise the building's CENTRALIZZATO_Riscaldamento flag chooses between an
        ' existing central plant and autonomous plants before and after.
        If centralizzato Then
            ImpiantoAnteIntervento = "Impianto Centralizzato Realizzato Con L’intervento"
        Else
            If Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                ImpiantoAnteIntervento = "Centralizzato Esistente Prima Dell’intervento"
            Else
                ImpiantoAnteIntervento = "Impianti Autonomi Prima E Dopo L’intervento"
            End If

        End If

        ' Boolean data are written as "SI"/"NO". Dates use ToShortDateString and so follow the
        ' current culture, and the beneficiary surface uses N2. The building name comes from the
        ' first entry of Edifici only.
        dt.Tables("DatiENEA").Rows.Add(New Object() {clProgetto.SuperBonus_TipoDaEnumAString(Archivi.ClGlobal.prog.SuperBonus_Tipo), Archivi.ClGlobal.prog.istanzaComune.Nome, Archivi.ClGlobal.prog.istanzaComune.Provincia, IIf(Archivi.ClGlobal.prog.istanzaComune.Montano, "SI", "NO"),
                                        IIf(Archivi.ClGlobal.prog.istanzaComune.SoggettoAdInfrazione, "SI", "NO"),
                                        Archivi.ClGlobal.edificio.Edifici(0).Nome, Archivi.ClGlobal.prog.Indirizzo, Archivi.ClGlobal.prog.NCivico, Archivi.ClGlobal.prog.istanzaComune.CAP,
                                             Archivi.ClGlobal.edificio.NrUnitàImmobiliariPerSuperbonus, ImpiantoAnteIntervento,
                                             Archivi.ClGlobal.prog.AnnoCostruzione, superficieBeneficiaria.ToString("N2"), IIf(Archivi.ClGlobal.prog.AreaNonMetanizzata, "SI", "NO"),
                                             clProgetto.SuperBonus_AutorizzazioneDaIntAString(Archivi.ClGlobal.prog.SuperBonus_Autorizzazione),
                                             Archivi.ClGlobal.prog.DIA, Archivi.ClGlobal.prog.DataDIA.ToShortDateString, IIf(demolizione, "SI", "NO"), IIf(Archivi.ClGlobal.prog.EdificioVincolato, "SI", "NO"),
                                             IIf(Archivi.ClGlobal.prog.SuperBonus_Reddito, "SI", "NO"),
                                             IIf(Archivi.ClGlobal.prog.SuperBonus_AvanzamentoLavori, "SI", "NO"),
                                             Archivi.ClGlobal.prog.DataVerbale.ToShortDateString})

        ' Merging the single DatiENEA row fills the general fields and keeps that group in the
        ' document.
        wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)


        Dim detL1 As Boolean = False
        Dim detL2 As Boolean = False


        ' SettaDatiScenario runs before AggiornaValutazioneDetrazioni, and both run before
        ' ValutazioneDetrazioni is read. That evaluation decides detL1 and detL2, and with them
        ' which whole sections are filled or removed.
        BonusFiscali.ctrDetrazioni.SettaDatiScenario(pScenarioSelezionatoDallUtente)

        pScenarioSelezionatoDallUtente.AggiornaValutazioneDetrazioni(False, Archivi.ClGlobal.Compenso)

        ' detL1 turns on the envelope section and is true only when the intervention is trainante
        ' and Superficie25 is set in the output. detL2 turns on the plant section and follows
        ' InterventoSuGeneratoreTrainante alone. Both flags are also passed to every unit page.
        If pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.InterventoTrainante AndAlso pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiOutput.Superficie25 Then detL1 = True

        If pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.InterventoSuGeneratoreTrainante Then detL2 = True

        'massimale
        Dim Massimali As Certificazione.MassimaleUI = pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS).MassimaliEdificio

        ' Opaque substitutions are split by template section: walls, roofs and ceilings, ordinary
        ' floors, and floors toward the ground. listaNegainferiore is filled by the second loop
        ' with roofs only.
        Dim lista1S, lista1COP, listapavSOTT, listaNegainferiore, listaPavExtra As New List(Of Certificazione.Sostituzione)

        Dim spesaSost, risparmiotot, risparmioImpianto As Double

        Dim listabonus As New List(Of String)
        For Each sostInc As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
            ' The double negative reduces to this: a structure substitution whose type is wall,
            ' roof, ceiling or floor, or one toward the ground. Any other structure type goes into
            ' no list and gets no dammiRisparmio call.
            If sostInc.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso (Not (sostInc.TipoStruttura <> Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE AndAlso sostInc.TipoStruttura <> Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA AndAlso sostInc.TipoStruttura <> Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO AndAlso sostInc.TipoStruttura <> Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO) OrElse sostInc.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO) Then

                Select Case sostInc.TipoStruttura
                    Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                        lista1S.Add(sostInc)
                    Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                        lista1COP.Add(sostInc)
                    Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                        listapavSOTT.Add(sostInc)
                    Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                        listaPavExtra.Add(sostInc)
                End Select
                ' dammiRisparmio is called for each listed substitution and is given listabonus
                ' and risparmiotot. Whatever it builds in risparmiotot is overwritten by the
                ' RisparmioSemplificato assignment after the second loop.
                dammiRisparmio(pScenarioSelezionatoDallUtente, sostInc, listabonus, risparmiotot)

            End If
        Next

        ' Roof substitutions are collected a second time here. Every roof therefore shows up both
        ' in the coperture table and in the copertureZNR table, and dammiRisparmio is called twice
        ' for it.
        For Each sostInc As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
            If sostInc.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso sostInc.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA Then
                listaNegainferiore.Add(sostInc)
                dammiRisparmio(pScenarioSelezionatoDallUtente, sostInc, listabonus, risparmiotot)
            End If

        Next

        ' The DeltaEP value printed for the envelope is element 0 of RisparmioSemplificato for the
        ' building, not the total from the loops above.
        risparmiotot = pScenarioSelezionatoDallUtente.RisparmioSemplificato(Archivi.ClGlobal.edificio.GUID)(0)

        ' Each envelope list has a data group and a Cancella group with one nullo column. If the
        ' list has items, the data group gets rows and the Cancella group gets one empty row, so
        ' its text stays. If the list is empty, the Cancella group is merged with no rows and
        ' RemoveEmptyGroup deletes that part of the template.
        If detL1 Then
            If lista1S.Count > 0 Then
                dt = New DataSet
                dt.Tables.Add("opache")

                dt.Tables("opache").Columns.Add("SupInt", GetType(String))
                dt.Tables("opache").Columns.Add("TrasmStruttAnte", GetType(String))
                dt.Tables("opache").Columns.Add("TrasmStruttPost", GetType(String))
                dt.Tables("opache").Columns.Add("YIE", GetType(String))
                dt.Tables("opache").Columns.Add("Verso", GetType(String))
                dt.Tables("opache").Columns.Add("Coibentazione", GetType(String))

                nomegroup.Clear()
                dictgroup = New DictionaryEntry("opache", String.Empty)
                nomegroup.Add(dictgroup)

                For Each pareteSost As Certificazione.Sostituzione In lista1S

                    ' Each wall is reloaded from the database by its after-work element id,
                    ' IdDopo, to read its exposure, dynamic transmittance modulus and insulation
                    ' text. obj is set to Nothing at the end of each pass.
                    Dim obj As New Archivi.Elementi.Opaca
                    obj.RetrieveFromId(pNomeDB, pareteSost.IdDopo, False, cn)


                    Dim coppareteverso As String = obj.DisperdeVerso

                    ' Walls whose exposure matches either of these two values, compared in
                    ' lowercase, get no row. They are left out of this table only; the lists and
                    ' the cost totals taken from Massimali are not changed.
                    If coppareteverso.ToLower = "locale interno alla zona" OrElse coppareteverso.ToLower = "edificio confinante riscaldato" Then Continue For

                    Dim ritardoStazionario As String = "-"

                    ' YIE is "-" when the modulus is exactly 0, and "0,01" for any value below
                    ' 0.01, e.g. 0.004 or a negative value. Otherwise it is the value with two
                    ' decimals in the current culture, so 0.183 prints as 0.18 or 0,18.
                    If obj.Sfasamento_Y12_Modulo <> 0 Then
                        If obj.Sfasamento_Y12_Modulo < 0.01 Then
                            ritardoStazionario = "0,01"
                        Else
                            ritardoStazionario = obj.Sfasamento_Y12_Modulo.ToString("N2")
                        End If
                    End If


                    ' The row follows the column order: area, transmittance before and after (all
                    ' N2), YIE, exposure, and the insulation text from InsufflaggioToString(True).
                    dt.Tables("opache").Rows.Add(New Object() {pareteSost.Area.ToString("N2"), pareteSost.Uprima.ToString("N2"), pareteSost.Udopo.ToString("N2"), ritardoStazionario, obj.DisperdeVerso, obj.InsufflaggioToString(True)})
                    obj = Nothing

                Next
                ' The opache rows are merged once, after the loop. If every wall was skipped for
                ' its exposure, the table is empty and the group is removed even though the list
                ' had items. CancellaPareti below still receives its row in that case.
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

                dt = New DataSet
                dt.Tables.Add("CancellaPareti")
                dt.Tables("CancellaPareti").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaPareti", String.Empty)
                nomegroup.Add(dictgroup)
                dt.Tables("CancellaPareti").Rows.Add(New Object() {""})
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            Else
                dt = New DataSet
                dt.Tables.Add("CancellaPareti")
                dt.Tables("CancellaPareti").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaPareti", String.Empty)
                nomegroup.Add(dictgroup)
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            End If
            ' Roofs and ceilings follow exactly the wall procedure, including the exposure filter
            ' and the YIE rule, into the coperture and CancellaCoperture groups.
            If lista1COP.Count > 0 Then
                dt = New DataSet
                dt.Tables.Add("coperture")

                dt.Tables("coperture").Columns.Add("SupInt", GetType(String))
                dt.Tables("coperture").Columns.Add("TrasmStruttAnte", GetType(String))
                dt.Tables("coperture").Columns.Add("TrasmStruttPost", GetType(String))
                dt.Tables("coperture").Columns.Add("YIE", GetType(String))
                dt.Tables("coperture").Columns.Add("Verso", GetType(String))
                dt.Tables("coperture").Columns.Add("Coibentazione", GetType(String))

                nomegroup.Clear()
                dictgroup = New DictionaryEntry("coperture", String.Empty)
                nomegroup.Add(dictgroup)

                For Each pareteSost As Certificazione.Sostituzione In lista1COP

                    Dim obj As New Archivi.Elementi.Opaca
                    obj.RetrieveFromId(pNomeDB, pareteSost.IdDopo, False, cn)


                    Dim coppareteverso As String = obj.DisperdeVerso

                    If coppareteverso.ToLower = "locale interno alla zona" OrElse coppareteverso.ToLower = "edificio confinante riscaldato" Then Continue For

                    Dim ritardoStazionario As String = "-"


                    If obj.Sfasamento_Y12_Modulo <> 0 Then
                        If obj.Sfasamento_Y12_Modulo < 0.01 Then
                            ritardoStazionario = "0,01"
                        Else
                            ritardoStazionario = obj.Sfasamento_Y12_Modulo.ToString("N2")
                        End If
                    End If


                    dt.Tables("coperture").Rows.Add(New Object() {pareteSost.Area.ToString("N2"), pareteSost.Uprima.ToString("N2"), pareteSost.Udopo.ToString("N2"), ritardoStazionario, obj.DisperdeVerso, obj.InsufflaggioToString(True)})
                    obj = Nothing

                Next
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

                dt = New DataSet
                dt.Tables.Add("CancellaCoperture")
                dt.Tables("CancellaCoperture").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaCoperture", String.Empty)
                nomegroup.Add(dictgroup)
                dt.Tables("CancellaCoperture").Rows.Add(New Object() {""})
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            Else
                dt = New DataSet
                dt.Tables.Add("CancellaCoperture")
                dt.Tables("CancellaCoperture").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaCoperture", String.Empty)
                nomegroup.Add(dictgroup)
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            End If

            ' copertureZNR is built from roofs only, with the same fields and rules as coperture.
            ' Any roof substitution therefore feeds both tables with identical values.
            If listaNegainferiore.Count > 0 Then
                dt = New DataSet
                dt.Tables.Add("copertureZNR")

                dt.Tables("copertureZNR").Columns.Add("SupInt", GetType(String))
                dt.Tables("copertureZNR").Columns.Add("TrasmStruttAnte", GetType(String))
                dt.Tables("copertureZNR").Columns.Add("TrasmStruttPost", GetType(String))
                dt.Tables("copertureZNR").Columns.Add("YIE", GetType(String))
                dt.Tables("copertureZNR").Columns.Add("Verso", GetType(String))
                dt.Tables("copertureZNR").Columns.Add("Coibentazione", GetType(String))

                nomegroup.Clear()
                dictgroup = New DictionaryEntry("copertureZNR", String.Empty)
                nomegroup.Add(dictgroup)

                For Each pareteSost As Certificazione.Sostituzione In listaNegainferiore

                    Dim obj As New Archivi.Elementi.Opaca
                    obj.RetrieveFromId(pNomeDB, pareteSost.IdDopo, False, cn)


                    Dim coppareteverso As String = obj.DisperdeVerso

                    If coppareteverso.ToLower = "locale interno alla zona" OrElse coppareteverso.ToLower = "edificio confinante riscaldato" Then Continue For

                    Dim ritardoStazionario As String = "-"


                    If obj.Sfasamento_Y12_Modulo <> 0 Then
                        If obj.Sfasamento_Y12_Modulo < 0.01 Then
                            ritardoStazionario = "0,01"
                        Else
                            ritardoStazionario = obj.Sfasamento_Y12_Modulo.ToString("N2")
                        End If
                    End If


                    dt.Tables("copertureZNR").Rows.Add(New Object() {pareteSost.Area.ToString("N2"), pareteSost.Uprima.ToString("N2"), pareteSost.Udopo.ToString("N2"), ritardoStazionario, obj.DisperdeVerso, obj.InsufflaggioToString(True)})
                    obj = Nothing

                Next
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

                dt = New DataSet
                dt.Tables.Add("CancellaCopertureZNR")
                dt.Tables("CancellaCopertureZNR").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaCopertureZNR", String.Empty)
                nomegroup.Add(dictgroup)
                dt.Tables("CancellaCopertureZNR").Rows.Add(New Object() {""})
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            Else
                dt = New DataSet
                dt.Tables.Add("CancellaCopertureZNR")
                dt.Tables("CancellaCopertureZNR").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaCopertureZNR", String.Empty)
                nomegroup.Add(dictgroup)
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            End If


            ' The floor group is kept if there are ordinary floors or floors toward the ground.
            ' Both kinds add rows to the same pavimenti table, ordinary floors first, before a
            ' single merge.
            If listapavSOTT.Count > 0 OrElse listaPavExtra.Count > 0 Then
                dt = New DataSet
                dt.Tables.Add("pavimenti")

                dt.Tables("pavimenti").Columns.Add("SupInt", GetType(String))
                dt.Tables("pavimenti").Columns.Add("TrasmStruttAnte", GetType(String))
                dt.Tables("pavimenti").Columns.Add("TrasmStruttPost", GetType(String))
                dt.Tables("pavimenti").Columns.Add("YIE", GetType(String))
                dt.Tables("pavimenti").Columns.Add("Verso", GetType(String))
                dt.Tables("pavimenti").Columns.Add("Coibentazione", GetType(String))

                nomegroup.Clear()
                dictgroup = New DictionaryEntry("pavimenti", String.Empty)
                nomegroup.Add(dictgroup)


                For Each pareteSost As Certificazione.Sostituzione In listapavSOTT

                    Dim obj As New Archivi.Elementi.Opaca
                    obj.RetrieveFromId(pNomeDB, pareteSost.IdDopo, False, cn)


                    Dim coppareteverso As String = obj.DisperdeVerso

                    If coppareteverso.ToLower = "locale interno alla zona" OrElse coppareteverso.ToLower = "edificio confinante riscaldato" Then Continue For

                    Dim ritardoStazionario As String = "-"


                    If obj.Sfasamento_Y12_Modulo <> 0 Then
                        If obj.Sfasamento_Y12_Modulo < 0.01 Then
                            ritardoStazionario = "0,01"
                        Else
                            ritardoStazionario = obj.Sfasamento_Y12_Modulo.ToString("N2")
                        End If
                    End If

                    dt.Tables("pavimenti").Rows.Add(New Object() {pareteSost.Area.ToString("N2"), pareteSost.Uprima.ToString("N2"), pareteSost.Udopo.ToString("N2"), ritardoStazionario, obj.DisperdeVerso, obj.InsufflaggioToString(True)})
                    obj = Nothing

                Next

                For Each pareteSost As Certificazione.Sostituzione In listaPavExtra

                    ' Floors toward the ground are read as Pavimento elements through the shared
                    ' connection. Their insulation text comes from an Opaca looked up by
                    ' description in the relation database under foldertemp, without that
                    ' connection.
                    Dim pav As New Archivi.Elementi.Pavimento
                    pav.RetrieveFromId(pareteSost.IdDopo, cn)

                    Dim opaca As New Archivi.Elementi.Opaca

                    ' For a heated basement or a floor over a ventilated space, the suspended slab
                    ' description is used; for any other floor type, the ground-contact floor
                    ' description. These rows always show "-" for YIE and take the exposure from
                    ' the Pavimento. They are not filtered by exposure.
                    If pav.Tipo = Pavimento.E_TIPO_PAVI.PIANO_INTERRATO_RISCALDATO OrElse pav.Tipo = Pavimento.E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE Then
                        opaca.RetrieveFromDescrizione(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), pav.SolettaSospesa, False, Nothing)
                    Else
                        opaca.RetrieveFromDescrizione(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), pav.PavimentoControterra, False, Nothing)
                    End If


                    dt.Tables("pavimenti").Rows.Add(New Object() {pareteSost.Area.ToString("N2"), pareteSost.Uprima.ToString("N2"), pareteSost.Udopo.ToString("N2"), "-", pav.DisperdeVerso, opaca.InsufflaggioToString(True)})
                    pav = Nothing

                Next
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

                dt = New DataSet
                dt.Tables.Add("CancellaPavimenti")
                dt.Tables("CancellaPavimenti").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaPavimenti", String.Empty)
                nomegroup.Add(dictgroup)
                dt.Tables("CancellaPavimenti").Rows.Add(New Object() {""})
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            Else
                dt = New DataSet
                dt.Tables.Add("CancellaPavimenti")
                dt.Tables("CancellaPavimenti").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaPavimenti", String.Empty)
                nomegroup.Add(dictgroup)
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            End If


            ' When detL1 holds, the envelope summary group is always kept, even if all four lists
            ' were empty. Its row carries the Strutture cost total from Massimali and the
            ' RisparmioSemplificato saving, both with two decimals.
            dt = New DataSet
            dt.Tables.Add("CancellaOpache")
            dt.Tables("CancellaOpache").Columns.Add("SommaCostoTot", GetType(String))

            dt.Tables("CancellaOpache").Columns.Add("DeltaEP", GetType(String))
            nomegroup.Clear()
            dictgroup = New DictionaryEntry("CancellaOpache", String.Empty)
            nomegroup.Add(dictgroup)

            spesaSost = Massimali.Interventi(Certificazione.MassimaleIntervento.TipoInterventoMassimale.Strutture).CostoComplessivo

            dt.Tables("CancellaOpache").Rows.Add(New Object() {spesaSost.ToString("N2"), risparmiotot.ToString("N2")})
            wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

        Else
            ' Without detL1 the envelope summary is merged with no rows and removed. The wall,
            ' roof and floor groups are not merged at all in this branch.
            dt = New DataSet
            dt.Tables.Add("CancellaOpache")
            dt.Tables("CancellaOpache").Columns.Add("SommaCostoTot", GetType(String))
            dt.Tables("CancellaOpache").Columns.Add("DeltaEP", GetType(String))
            nomegroup.Clear()
            dictgroup = New DictionaryEntry("CancellaOpache", String.Empty)
            nomegroup.Add(dictgroup)
            wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

        End If

        ' The status form advances one step and DoEvents lets it repaint between the long merge
        ' stages.
        If Not IsNothing(status) Then
            status.Avanza(1)
            Application.DoEvents()
        End If


        ' Generator substitutions are collected for the plant section. listabonus is cleared first
        ' because the envelope loops have already added to it.
        Dim listaCaldaia As New List(Of Certificazione.Sostituzione)

        listabonus.Clear()
        For Each sostInc As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
            If sostInc.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                listaCaldaia.Add(sostInc)
                dammiRisparmio(pScenarioSelezionatoDallUtente, sostInc, listabonus, risparmioImpianto)
            End If

        Next

        ' As for the envelope, the printed plant saving is element 2 of RisparmioSemplificato,
        ' which replaces what dammiRisparmio built in risparmioImpianto.
        risparmioImpianto = pScenarioSelezionatoDallUtente.RisparmioSemplificato(Archivi.ClGlobal.edificio.GUID)(2)

        Dim sommapnom As Double = 0
        Dim sommapgen As Integer = 0

        ' For each generator substitution, the old centrale is found by GUIDCentraleDaSostuire and
        ' the new one by GUIDCentraleNuova. Carica_INPUT_Generatori loads their generators and
        ' must run before generatori_XML is read. sommapgen counts every old generator, and
        ' sommapnom sums the nominal power of those with Serve_H. A 24 kW heating boiler plus a 2
        ' kW water-only heater give 2 and 24.
        If Not IsNothing(listaCaldaia) AndAlso listaCaldaia.Count > 0 Then
            For Each sostInc As Certificazione.Sostituzione In listaCaldaia
                ' A centrale named by two substitutions is found and added twice, so its
                ' generators are counted twice in both sums and in the plant tables.
                Dim gen As Archivi.cl_CentraleTermica = Archivi.ClGlobal.edificio.CentraliTermiche.Find(sostInc.GUIDCentraleDaSostuire)
                gen.Carica_INPUT_Generatori(Archivi.ClGlobal.edificio, p_prog, foldertemp, cn)
                listaGen.Add(gen)
                sommapgen += gen.generatori_XML.Count
                For i As Integer = 0 To gen.generatori_XML.Count - 1
                    If gen.generatori_XML(i).Serve_H Then sommapnom += gen.generatori_XML(i).Pn(False, False)
                Next
                Dim genPeso As Archivi.cl_CentraleTermica = Archivi.ClGlobal.edificio.CentraliTermiche.Find(sostInc.GUIDCentraleNuova)
                genPeso.Carica_INPUT_Generatori(Archivi.ClGlobal.edificio, p_prog, foldertemp, cn)
                listanuovagen.Add(genPeso)

            Next
        End If


        If detL2 Then

            ' The old heating power is summed, not maximised, over the Serve_H generators of every
            ' old centrale. The total is printed, formatted N2, as PNomSostituito in each plant
            ' table and the solar table, next to the grouped label of the old plant.
            Dim _Vecchia_scaldaRaggrupp As String = String.Empty
            Dim _Vecchia_scaldapot_max As Double = 0
            Dim strimpiantoesistenteintero_standard As Boolean = False
            Dim strimpiantoesistenteintero_lowtemp As Boolean = False
            Dim strimpiantoesistenteintero_condens_gas As Boolean = False
            Dim strimpiantoesistenteintero_condens_gasolio As Boolean = False
            Dim strimpiantoesistenteintero_pdc As Boolean = False
            Dim strimpiantoesistenteintero_airconditioner As Boolean = False
            Dim strimpiantoesistenteintero_teleris As Boolean = False
            Dim strimpiantoesistenteintero_biomassa As Boolean = False

            For i As Integer = 0 To listaGen.Count - 1
                For j As Integer = 0 To listaGen(i).generatori_XML.Count - 1
                    If listaGen(i).generatori_XML(j).Serve_H Then

                        _Vecchia_scaldapot_max += listaGen(i).generatori_XML(j).Pn(False, False)

                        ' Each old heating generator sets one category flag. Gas or fossil
                        ' generators are split by condensing, warm air and design flow
                        ' temperature. Heat pumps, district heating and biomass set their own
                        ' flag, while cogeneration, electric, undefined and hybrid boilers set
                        ' none.
                        Select Case listaGen(i).generatori_XML(j).categoria
                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE

                                Dim genegas As Archivi.clGeneratore_Gas_CombustibileFossile = listaGen(i).generatori_XML(j)
                                Dim boolgas As Boolean = True
                                ' Select Case True takes the first branch whose test holds, on
                                ' substrings of the uppercased fuel name. boolgas starts True, so
                                ' a condensing boiler counts as gasolio only when its fuel
                                ' contains GASOLIO or OLIO COMBUSTIBILE. Unknown fuels count as
                                ' gas.
                                Select Case True
                                    Case listaGen(i).generatori_XML(j).Combustibile.ToUpper.Contains("METANO")
                                        boolgas = True
                                    Case listaGen(i).generatori_XML(j).Combustibile.ToUpper.Contains("BUTANO")
                                        boolgas = True
                                    Case listaGen(i).generatori_XML(j).Combustibile.ToUpper.Contains("GPL")
                                        boolgas = True
                                    Case listaGen(i).generatori_XML(j).Combustibile.ToUpper.Contains("PROPANO")
                                        boolgas = True
                                    Case listaGen(i).generatori_XML(j).Combustibile.ToUpper.Contains("ETANO")
                                        boolgas = True
                                    Case listaGen(i).generatori_XML(j).Combustibile.ToUpper.Contains("GASOLIO")
                                        boolgas = False
                                    Case listaGen(i).generatori_XML(j).Combustibile.ToUpper.Contains("OLIO COMBUSTIBILE")
                                        boolgas = False
                                    Case Else

                                End Select

                                If genegas.EunGeneratoreACondensazione Then
                                    If boolgas Then
                                        strimpiantoesistenteintero_condens_gas = True
                                    Else
                                        strimpiantoesistenteintero_condens_gasolio = True
                                    End If

                                Else
                                    If genegas.EunGeneratoreAdAriaCalda Then
                                        strimpiantoesistenteintero_airconditioner = True
                                    Else

                                        ' A boiler that is neither condensing nor warm air counts
                                        ' as standard above 50 °C design flow temperature and as
                                        ' low temperature at 50 or below.
                                        If genegas.TemperaturaMandataProgetto > 50 Then
                                            strimpiantoesistenteintero_standard = True
                                        Else
                                            strimpiantoesistenteintero_lowtemp = True
                                        End If

                                    End If

                                End If

                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                strimpiantoesistenteintero_pdc = True
                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento
                                strimpiantoesistenteintero_teleris = True
                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                strimpiantoesistenteintero_biomassa = True
                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Cogenerazione

                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA

                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.INDEFINITO

                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_IBRIDA

                        End Select
                    End If
                Next
            Next


            ' Ncaseent counts how many different categories were flagged, not how many generators
            ' there were. Two standard boilers give 1; a standard boiler plus a heat pump give 2.
            Dim Ncaseent As Integer = 0

            If strimpiantoesistenteintero_standard Then
                Ncaseent = Ncaseent + 1
            End If
            If strimpiantoesistenteintero_lowtemp Then
                Ncaseent = Ncaseent + 1
            End If
            If strimpiantoesistenteintero_condens_gas Then
                Ncaseent = Ncaseent + 1
            End If
            If strimpiantoesistenteintero_condens_gasolio Then
                Ncaseent = Ncaseent + 1
            End If
            If strimpiantoesistenteintero_pdc Then
                Ncaseent = Ncaseent + 1
            End If
            If strimpiantoesistenteintero_airconditioner Then
                Ncaseent = Ncaseent + 1
            End If
            If strimpiantoesistenteintero_teleris Then
                Ncaseent = Ncaseent + 1
            End If

            If strimpiantoesistenteintero_biomassa Then
                Ncaseent = Ncaseent + 1

            End If

            ' Only a single category yields a specific label, found by the nested checks in flag
            ' order. Two or more categories give "Altro", and so do zero, e.g. when the old plant
            ' has only cogeneration or electric generators.
            If Ncaseent = 1 Then
                If strimpiantoesistenteintero_standard Then
                    _Vecchia_scaldaRaggrupp = "Caldaia standard"
                Else
                    If strimpiantoesistenteintero_lowtemp Then
                        _Vecchia_scaldaRaggrupp = "Caldaia a bassa temperatura"
                    Else
                        If strimpiantoesistenteintero_condens_gas Then
                            _Vecchia_scaldaRaggrupp = "Caldaia a condensazione e gas"
                        Else
                            If strimpiantoesistenteintero_condens_gasolio Then
                                _Vecchia_scaldaRaggrupp = "Caldaia a condensazione e gasolio"
                            Else
                                If strimpiantoesistenteintero_pdc Then
                                    _Vecchia_scaldaRaggrupp = "Pompa di calore"
                                Else
                                    If strimpiantoesistenteintero_airconditioner Then
                                        _Vecchia_scaldaRaggrupp = "Generatori di aria calda"
                                    Else
                                        If strimpiantoesistenteintero_teleris Then
                                            _Vecchia_scaldaRaggrupp = "Teleriscaldamento"

                                        Else
                                            If strimpiantoesistenteintero_biomassa Then
                                                _Vecchia_scaldaRaggrupp = "Impianto a biomassa"

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If


            Else
                _Vecchia_scaldaRaggrupp = "Altro"

            End If


            ' These lists feed the new-plant tables: condensing boilers, heat pumps for PDC, a
            ' second heat-pump list for PDCGAS, district heating, biomass and cogeneration.
            ' listacomb holds hot-water heat-pump replacements and ibrido boiler and heat-pump
            ' pairs.
            Dim listacondens As New List(Of Archivi.clGeneratore_Gas_CombustibileFossile)
            Dim listaPDCHSostituita As New List(Of Archivi.clPompaDiCalore)
            Dim listaPDCHSostituitaAch As New List(Of Archivi.clPompaDiCalore)
            Dim listateleris As New List(Of Archivi.clTeleriscaldamento)
            Dim listacaldaiabiomassa As New List(Of Archivi.clGeneratore_Biomassa)
            Dim listacogeneratori As New List(Of Archivi.clCogeneratori)


            Dim listacomb As New List(Of structPDCSA)
            Dim ibrido As New List(Of structIbrido)
            Dim listasolTerm As New List(Of Archivi.cl_SolareTermico)
            Dim ibridoap As New structIbrido
            Dim isNomCentrale As Boolean = False
            Dim cpaSost As New structPDCSA

            ' Builds listacomb. A generator substitution qualifies when its old centrale serves
            ' only hot water (Serve_SoloW) and holds either an electric generator with
            ' cmbTipoGeneratore 1, or a gas generator burning metano or gasolio on a bool31
            ' centrale. The first qualifying generator ends the scan of that centrale.
            For Each sostInc As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sostInc.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then

                    ' cpaSost is recreated for every substitution, so the old heater kind and
                    ' power never carry over from the previous substitution.
                    cpaSost = New structPDCSA

                    isNomCentrale = False
                    For i As Integer = 0 To listaGen.Count - 1
                        If listaGen(i).GUID = sostInc.GUIDCentraleDaSostuire AndAlso listaGen(i).Serve_SoloW Then
                            For j As Integer = 0 To listaGen(i).generatori_XML.Count - 1
                                Select Case listaGen(i).generatori_XML(j).categoria

                                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA

                                        Dim genel As Archivi.clGeneratore_EnergiaElettrica = listaGen(i).generatori_XML(j)

                                        If genel.cmbTipoGeneratore = 1 Then
                                            isNomCentrale = True
                                            cpaSost.tipoSost = "Boiler elettrico"
                                            cpaSost.pnSost = genel.Pn(False, False)
                                        End If

                                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                        Dim genegas As Archivi.clGeneratore_Gas_CombustibileFossile = listaGen(i).generatori_XML(j)

                                        If listaGen(i).bool31 AndAlso (genegas.Combustibile.ToLower = "metano" OrElse genegas.Combustibile.ToLower = "gasolio") Then
                                            isNomCentrale = True
                                        End If
                                        cpaSost.tipoSost = "Gas / gasolio"
                                        cpaSost.pnSost = genegas.Pn(False, False)
                                End Select

                                If isNomCentrale Then
                                    Exit For
                                End If
                            Next
                        End If
                    Next


                    ' For a qualifying substitution, each heat pump in the matching new centrale
                    ' adds an entry. The entry holds the pump's nominal power, nominal COP, and
                    ' the volume of the building accumulators whose GUID equals its
                    ' GUID_ACCUMULO_2013.
                    If isNomCentrale Then
                        'cerca Generatore di calore PDC nella nuova centrale
                        For i As Integer = 0 To listanuovagen.Count - 1
                            If listanuovagen(i).GUID = sostInc.GUIDCentraleNuova Then
                                For j As Integer = 0 To listanuovagen(i).generatori_XML.Count - 1
                                    Select Case listanuovagen(i).generatori_XML(j).categoria
                                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                            Dim pdc As Archivi.clPompaDiCalore = listanuovagen(i).generatori_XML(j)

                                            cpaSost.pnPDC = pdc.Pn(False, False)
                                            Dim AccumuloUI As Single = 0

                                            If pdc.boolHoAccumulo_2013 Then
                                                For k As Integer = 0 To Archivi.ClGlobal.edificio.Accumuli.Count - 1
                                                    ' Matching accumulators are summed, so two 150 l
                                                    ' tanks linked to the pump give 300. A pump without
                                                    ' boolHoAccumulo_2013 gets 0.
                                                    If Archivi.ClGlobal.edificio.Accumuli(k).GUID = pdc.GUID_ACCUMULO_2013 Then AccumuloUI += Archivi.ClGlobal.edificio.Accumuli(k).VolumeAccumulo
                                                Next
                                            End If

                                            cpaSost.COP = pdc.CopGueNominale
                                            cpaSost.CapacitàAcc = AccumuloUI

                                            listacomb.Add(cpaSost)

                                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                    End Select

                                Next
                            End If
                        Next

                    End If


                End If

            Next

            ' Each new centrale is scanned on its own. Condensing gas boilers go to listacondens,
            ' heat pumps with Serve_H to listaPDCHSostituita, and district heating, biomass and
            ' cogeneration to their lists. ibridoap keeps the last condensing boiler and heat pump
            ' seen.
            For i As Integer = 0 To listanuovagen.Count - 1
                Dim isCaldaiaCondensazioneSostituita As Boolean = False
                Dim isPDCSostituita As Boolean = False

                For j As Integer = 0 To listanuovagen(i).generatori_XML.Count - 1
                    Select Case listanuovagen(i).generatori_XML(j).categoria
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                            Dim genegas As Archivi.clGeneratore_Gas_CombustibileFossile = listanuovagen(i).generatori_XML(j)
                            If genegas.EunGeneratoreACondensazione Then
                                listacondens.Add(genegas)
                                isCaldaiaCondensazioneSostituita = True
                                ibridoap.genCOND = genegas
                            End If


                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                            Dim gen As Archivi.clPompaDiCalore = listanuovagen(i).generatori_XML(j)

                            If gen.Serve_H Then
                                listaPDCHSostituita.Add(gen)
                                isPDCSostituita = True
                                ibridoap.genPDC = gen
                            End If

                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            Dim genAria As Archivi.clPompaDiCalore = listanuovagen(i).generatori_XML(j)
                            If genAria.Serve_H Then
                                listaPDCHSostituitaAch.Add(genAria)
                                isPDCSostituita = True
                                ibridoap.genPDC = genAria
                            End If


                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento
                            Dim genAllaccio As Archivi.clTeleriscaldamento = listanuovagen(i).generatori_XML(j)
                            listateleris.Add(genAllaccio)

                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                            Dim genMulti As Archivi.clGeneratore_Biomassa = listanuovagen(i).generatori_XML(j)
                            listacaldaiabiomassa.Add(genMulti)

                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Cogenerazione
                            Dim genMulti As Archivi.clCogeneratori = listanuovagen(i).generatori_XML(j)
                            listacogeneratori.Add(genMulti)

                    End Select
                Next

                ' A new centrale holding both a condensing boiler and a heating heat pump is
                ' printed as a hybrid. The last pair seen is added to ibrido and removed from the
                ' separate lists, so that pair appears only in the Ibrido table. Other boilers or
                ' pumps in the same centrale stay in their own tables.
                If isCaldaiaCondensazioneSostituita AndAlso isPDCSostituita Then
                    ibrido.Add(ibridoap)
                    listacondens.Remove(ibridoap.genCOND)
                    listaPDCHSostituita.Remove(ibridoap.genPDC)
                End If

            Next

            ' Solar thermal substitutions that carry a GUID are matched against the building's
            ' solar thermal systems. A GUID that matches none adds nothing, and a system matched
            ' by two substitutions is listed twice.
            For Each sostInc As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sostInc.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO AndAlso sostInc.isSolareTermico Then
                    If sostInc.GUIDSolareTermico <> "" Then

                        For i As Integer = 0 To Archivi.ClGlobal.edificio.SolariTermici.Count - 1
                            If Archivi.ClGlobal.edificio.SolariTermici(i).GUID = sostInc.GUIDSolareTermico Then
                                listasolTerm.Add(Archivi.ClGlobal.edificio.SolariTermici(i))
                            End If
                        Next
                    End If
                End If
            Next

            ' There is one caldaia row per condensing boiler. Rend100 and EtaS are the
            ' efficiencies times 100, so 0.975 prints as 97.50. Destinata and Etawh depend on the
            ' boiler serving both heating and hot water; Etawh repeats EtaS or stays empty. A fuel
            ' named metano in any case prints as Gas naturale.
            If listacondens IsNot Nothing AndAlso listacondens.Count > 0 Then
                dt = New DataSet
                dt.Tables.Add("caldaia")
                dt.Tables("caldaia").Columns.Add("TipoSostituito", GetType(String))
                dt.Tables("caldaia").Columns.Add("PNomSostituito", GetType(String))
                dt.Tables("caldaia").Columns.Add("PnGen", GetType(String))
                dt.Tables("caldaia").Columns.Add("Rend100", GetType(String))
                dt.Tables("caldaia").Columns.Add("Destinata", GetType(String))
                dt.Tables("caldaia").Columns.Add("EtaS", GetType(String))
                dt.Tables("caldaia").Columns.Add("Etawh", GetType(String))
                dt.Tables("caldaia").Columns.Add("TipoAlimentazione", GetType(String))


                nomegroup.Clear()
                dictgroup = New DictionaryEntry("caldaia", String.Empty)
                nomegroup.Add(dictgroup)

                Dim almCaldaia As String
                For i As Integer = 0 To listacondens.Count - 1

                    almCaldaia = listacondens(i).Combustibile
                    If almCaldaia.ToLower = "metano" Then almCaldaia = "Gas naturale"
                    dt.Tables("caldaia").Rows.Add(New Object() {_Vecchia_scaldaRaggrupp, _Vecchia_scaldapot_max.ToString("N2"), listacondens(i).Pn(False, False), (listacondens(i).Eta100() * 100).ToString("N2"),
                                                  IIf(listacondens(i).Serve_H AndAlso listacondens(i).Serve_W, "Risc + ACS", "Riscaldamento"),
                                                  (listacondens(i).etaS * 100).ToString("N2"), IIf(listacondens(i).Serve_H AndAlso listacondens(i).Serve_W, (listacondens(i).etaS * 100).ToString("N2"), ""), almCaldaia})
                Next
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

                dt = New DataSet
                dt.Tables.Add("CancellaCaldaia")
                dt.Tables("CancellaCaldaia").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaCaldaia", String.Empty)
                nomegroup.Add(dictgroup)
                dt.Tables("CancellaCaldaia").Rows.Add(New Object() {""})
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            Else
                dt = New DataSet
                dt.Tables.Add("CancellaCaldaia")
                dt.Tables("CancellaCaldaia").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaCaldaia", String.Empty)
                nomegroup.Add(dictgroup)
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            End If

            If listaPDCHSostituita IsNot Nothing AndAlso listaPDCHSostituita.Count > 0 Then
                dt = New DataSet
                dt.Tables.Add("PDC")
                dt.Tables("PDC").Columns.Add("TipoSostituito", GetType(String))
                dt.Tables("PDC").Columns.Add("PNomSostituito", GetType(String))
                dt.Tables("PDC").Columns.Add("TipoPDC", GetType(String))
                dt.Tables("PDC").Columns.Add("PnGen", GetType(String))
                dt.Tables("PDC").Columns.Add("Inverter", GetType(String))

                dt.Tables("PDC").Columns.Add("COP", GetType(String))
                dt.Tables("PDC").Columns.Add("Sonde", GetType(String))
                dt.Tables("PDC").Columns.Add("SupPDC", GetType(String))

                nomegroup.Clear()
                dictgroup = New DictionaryEntry("PDC", String.Empty)
                nomegroup.Add(dictgroup)


                ' For each heat pump, _SupUt_raff sums the useful area of the zones it serves. For
                ' every Superbonus unit, each zone's STATODIFATTO heating branches with
                ' boolAttiva_2013 are matched to the new centrale whose GUID_SI_H equals the
                ' branch GUID_SI. That centrale's GUID must also be the pump's GUID_appartenenza.
                Dim _SupUt_raff As Double
                Dim _PDCMINORE10 As Double = Double.MinValue

                For i As Integer = 0 To listaPDCHSostituita.Count - 1
                    _SupUt_raff = 0
                    Dim _boolInverter As Boolean = False
                    Select Case listaPDCHSostituita(i).TipoFunzionamento
                        Case 0
                            _boolInverter = False
                        Case Else
                            _boolInverter = True
                    End Select

                    ' The COP column receives CopGueNominale unformatted. Inverter is "NO" only
                    ' when TipoFunzionamento is 0; any other value prints "SI".
                    _PDCMINORE10 = listaPDCHSostituita(i).CopGueNominale


                    For ii As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                        Dim _ui As Archivi.Edificio.UnitàImmobiliare = p_ed.UnitàImmobiliari(ii)
                        If _ui.Dati_Aggiuntivi.InterventoSuperBonus Then
                            Dim ZoneUI As Archivi.Edificio.clCollezione_ZoneRiscaldate = zonarisc.Get_Zone_DiUI(_ui.GUID)

                            For Each _zona As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneUI
                                Dim pasp As New List(Of String)

                                ' pasp is reset for each zone and records the centrali already
                                ' counted. A zone fed by the same centrale through two branches
                                ' therefore adds its area once: an 80 m² zone with two matching
                                ' branches contributes 80, not 160.
                                For Each _ramif As Archivi.cl_Ramificazione_H In _zona.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                    If _ramif.boolAttiva_2013 Then
                                        For j As Integer = 0 To listanuovagen.Count - 1
                                            If Not pasp.Contains(listanuovagen(j).GUID) Then
                                                If listanuovagen(j).GUID_SI_H = _ramif.GUID_SI Then
                                                    If listaPDCHSostituita(i).GUID_appartenenza = listanuovagen(j).GUID Then

                                                        _SupUt_raff += _zona.SupUtile

                                                        pasp.Add(listanuovagen(j).GUID)
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next

                                    End If
                                Next
                            Next

                        End If
                    Next
                    ' The row follows the column order: old plant label, old power, pump type,
                    ' nominal power unformatted, inverter, COP, geothermal flag and served area
                    ' with two decimals.
                    dt.Tables("PDC").Rows.Add(New Object() {_Vecchia_scaldaRaggrupp, _Vecchia_scaldapot_max.ToString("N2"), listaPDCHSostituita(i).StringaTipoPDC(), listaPDCHSostituita(i).Pn(False, False), IIf(_boolInverter, "SI", "NO"),
                                                  _PDCMINORE10, IIf(listaPDCHSostituita(i).PompaGeotermica, "SI", "NO"), _SupUt_raff.ToString("N2")})
                Next


                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

                dt = New DataSet
                dt.Tables.Add("CancellaPDC")
                dt.Tables("CancellaPDC").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaPDC", String.Empty)
                nomegroup.Add(dictgroup)
                dt.Tables("CancellaPDC").Rows.Add(New Object() {""})
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

            Else
                dt = New DataSet
                dt.Tables.Add("CancellaPDC")
                dt.Tables("CancellaPDC").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaPDC", String.Empty)
                nomegroup.Add(dictgroup)
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            End If

            ' PDCGAS repeats the heat-pump procedure, including the served-area sum, for
            ' listaPDCHSostituitaAch. The type comes from stringaTipoGeneratore and the nominal
            ' COP or GUE goes in the GUE column; this table has no geothermal column.
            If listaPDCHSostituitaAch IsNot Nothing AndAlso listaPDCHSostituitaAch.Count > 0 Then
                dt = New DataSet
                dt.Tables.Add("PDCGAS")
                dt.Tables("PDCGAS").Columns.Add("TipoSostituito", GetType(String))
                dt.Tables("PDCGAS").Columns.Add("PNomSostituito", GetType(String))
                dt.Tables("PDCGAS").Columns.Add("TipoPDC", GetType(String))
                dt.Tables("PDCGAS").Columns.Add("PnGen", GetType(String))
                dt.Tables("PDCGAS").Columns.Add("Inverter", GetType(String))

                dt.Tables("PDCGAS").Columns.Add("GUE", GetType(String))
                dt.Tables("PDCGAS").Columns.Add("SupPDC", GetType(String))

                nomegroup.Clear()
                dictgroup = New DictionaryEntry("PDCGAS", String.Empty)
                nomegroup.Add(dictgroup)


                Dim _SupUt_raff As Double
                Dim _PDCMINORE10 As Double = Double.MinValue

                For i As Integer = 0 To listaPDCHSostituitaAch.Count - 1
                    _SupUt_raff = 0
                    Dim _boolInverter As Boolean = False

                    Select Case listaPDCHSostituitaAch(i).TipoFunzionamento
                        Case 0
                            _boolInverter = False
                        Case Else
                            _boolInverter = True
                    End Select
                    _PDCMINORE10 = listaPDCHSostituitaAch(i).CopGueNominale


                    For ii As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                        Dim _ui As Archivi.Edificio.UnitàImmobiliare = p_ed.UnitàImmobiliari(ii)
                        If _ui.Dati_Aggiuntivi.InterventoSuperBonus Then
                            Dim ZoneUI As Archivi.Edificio.clCollezione_ZoneRiscaldate = zonarisc.Get_Zone_DiUI(_ui.GUID)

                            For Each _zona As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneUI
                                Dim pasp As New List(Of String)

                                For Each _ramif As Archivi.cl_Ramificazione_H In _zona.Get_Ramificazioni_H_Attive("STATODIFATTO")

                                    If _ramif.boolAttiva_2013 Then
                                        For j As Integer = 0 To listanuovagen.Count - 1
                                            If Not pasp.Contains(listanuovagen(j).GUID) Then
                                                If listanuovagen(j).GUID_SI_H = _ramif.GUID_SI Then
                                                    If listaPDCHSostituitaAch(i).GUID_appartenenza = listanuovagen(j).GUID Then
                                                        _SupUt_raff += _zona.SupUtile
                                                        pasp.Add(listanuovagen(j).GUID)
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next

                                    End If
                                Next
                            Next

                        End If
                    Next

                    dt.Tables("PDCGAS").Rows.Add(New Object() {_Vecchia_scaldaRaggrupp, _Vecchia_scaldapot_max.ToString("N2"), listaPDCHSostituitaAch(i).stringaTipoGeneratore(), listaPDCHSostituitaAch(i).Pn(False, False), IIf(_boolInverter, "SI", "NO"),
                    _PDCMINORE10, _SupUt_raff.ToString("N2")})
                Next

                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

                dt = New DataSet
                dt.Tables.Add("CancellaPDCGAS")
                dt.Tables("CancellaPDCGAS").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaPDCGAS", String.Empty)
                nomegroup.Add(dictgroup)
                dt.Tables("CancellaPDCGAS").Rows.Add(New Object() {""})
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

            Else
                dt = New DataSet
                dt.Tables.Add("CancellaPDCGAS")
                dt.Tables("CancellaPDCGAS").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaPDCGAS", String.Empty)
                nomegroup.Add(dictgroup)
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            End If


            ' There is one Ibrido row per pair. It carries the boiler's power, efficiencies times
            ' 100 and fuel (metano shown as Gas naturale), then the pump's type, power, nominal
            ' COP and the inverter and geothermal flags.
            If ibrido IsNot Nothing AndAlso ibrido.Count > 0 Then

                dt = New DataSet
                dt.Tables.Add("Ibrido")
                dt.Tables("Ibrido").Columns.Add("TipoSostituito", GetType(String))
                dt.Tables("Ibrido").Columns.Add("PNomSostituito", GetType(String))
                dt.Tables("Ibrido").Columns.Add("PnGen", GetType(String))
                dt.Tables("Ibrido").Columns.Add("Rend100", GetType(String))
                dt.Tables("Ibrido").Columns.Add("EtaS", GetType(String))
                dt.Tables("Ibrido").Columns.Add("TipoAlimentazione", GetType(String))
                dt.Tables("Ibrido").Columns.Add("TipoPDC", GetType(String))
                dt.Tables("Ibrido").Columns.Add("PnPDC", GetType(String))
                dt.Tables("Ibrido").Columns.Add("COP", GetType(String))
                dt.Tables("Ibrido").Columns.Add("Inverter", GetType(String))
                dt.Tables("Ibrido").Columns.Add("Geotermico", GetType(String))

                nomegroup.Clear()
                dictgroup = New DictionaryEntry("Ibrido", String.Empty)
                nomegroup.Add(dictgroup)

                Dim _PDCMINORE10 As Double = Double.MinValue

                For i As Integer = 0 To ibrido.Count - 1
                    Dim _boolInverter As Boolean = False
                    Select Case ibrido(i).genPDC.TipoFunzionamento
                        Case 0
                            _boolInverter = False
                        Case Else
                            _boolInverter = True
                    End Select

                    Dim almCaldaia As String

                    almCaldaia = ibrido(i).genCOND.Combustibile
                    If almCaldaia.ToLower = "metano" Then almCaldaia = "Gas naturale"
                    _PDCMINORE10 = ibrido(i).genPDC.CopGueNominale

                    dt.Tables("Ibrido").Rows.Add(New Object() {_Vecchia_scaldaRaggrupp, _Vecchia_scaldapot_max.ToString("N2"), ibrido(i).genCOND.Pn(False, False).ToString("N2"), (ibrido(i).genCOND.Eta100() * 100).ToString("N2"), (ibrido(i).genCOND.etaS * 100).ToString("N2"), almCaldaia,
                                                               ibrido(i).genPDC.StringaTipoPDC(), ibrido(i).genPDC.Pn(False, False).ToString("N2"), _PDCMINORE10, IIf(_boolInverter, "SI", "NO"), IIf(ibrido(i).genPDC.PompaGeotermica, "SI", "NO")})
                Next
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

                dt = New DataSet
                dt.Tables.Add("CancellaIbrido")
                dt.Tables("CancellaIbrido").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaIbrido", String.Empty)
                nomegroup.Add(dictgroup)
                dt.Tables("CancellaIbrido").Rows.Add(New Object() {""})
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            Else
                dt = New DataSet
                dt.Tables.Add("CancellaIbrido")
                dt.Tables("CancellaIbrido").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaIbrido", String.Empty)
                nomegroup.Add(dictgroup)
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            End If

            If listacogeneratori IsNot Nothing AndAlso listacogeneratori.Count > 0 Then
                dt = New DataSet
                dt.Tables.Add("cogen")
                dt.Tables("cogen").Columns.Add("TipoSostituito", GetType(String))
                dt.Tables("cogen").Columns.Add("PNomSostituito", GetType(String))
                dt.Tables("cogen").Columns.Add("PElettrica", GetType(String))
                dt.Tables("cogen").Columns.Add("PImmessa", GetType(String))
                dt.Tables("cogen").Columns.Add("PRecuperata", GetType(String))
                dt.Tables("cogen").Columns.Add("PES", GetType(String))
                dt.Tables("cogen").Columns.Add("TipoAlimentazione", GetType(String))
                dt.Tables("cogen").Columns.Add("TipoIntervento", GetType(String))
                dt.Tables("cogen").Columns.Add("EtaS", GetType(String))

                nomegroup.Clear()
                dictgroup = New DictionaryEntry("cogen", String.Empty)
                nomegroup.Add(dictgroup)
                ' One cogen row is added per new cogenerator; the first two columns carry the old
                ' plant label and the summed old heating power.
                For i As Integer = 0 To listacogeneratori.Count - 1
                    dt.Tables("cogen").Rows.Add(New Object() {_Vecchia_scaldaRaggrupp, _Vecchia_scaldapot_max.ToString("N2"), "C", "D", "E", "F", "G", "H", "I"})
                Next
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

                dt = New DataSet
                dt.Tables.Add("CancellaCogen")
                dt.Tables("CancellaCogen").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaCogen", String.Empty)
                nomegroup.Add(dictgroup)
                dt.Tables("CancellaCogen").Rows.Add(New Object() {""})
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            Else
                dt = New DataSet
                dt.Tables.Add("CancellaCogen")
                dt.Tables("CancellaCogen").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaCogen", String.Empty)
                nomegroup.Add(dictgroup)
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            End If

            ' There is one PDCACS row per listacomb entry: the old water heater kind and power,
            ' the new heat-pump power, its COP and the storage volume, with powers and volume in
            ' N2.
            If listacomb IsNot Nothing AndAlso listacomb.Count > 0 Then
                dt = New DataSet
                dt.Tables.Add("PDCACS")
                dt.Tables("PDCACS").Columns.Add("TipoSostituito", GetType(String))
                dt.Tables("PDCACS").Columns.Add("PNomSostituito", GetType(String))
                dt.Tables("PDCACS").Columns.Add("PnGen", GetType(String))
                dt.Tables("PDCACS").Columns.Add("COP", GetType(String))
                dt.Tables("PDCACS").Columns.Add("capacita", GetType(String))

                nomegroup.Clear()
                dictgroup = New DictionaryEntry("PDCACS", String.Empty)
                nomegroup.Add(dictgroup)

                For i As Integer = 0 To listacomb.Count - 1
                    dt.Tables("PDCACS").Rows.Add(New Object() {listacomb(i).tipoSost, listacomb(i).pnSost.ToString("N2"), listacomb(i).pnPDC.ToString("N2"), listacomb(i).COP, listacomb(i).CapacitàAcc.ToString("N2")})

                Next
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

                dt = New DataSet
                dt.Tables.Add("CancellaPDCACS")
                dt.Tables("CancellaPDCACS").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaPDCACS", String.Empty)
                nomegroup.Add(dictgroup)
                dt.Tables("CancellaPDCACS").Rows.Add(New Object() {""})
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            Else
                dt = New DataSet
                dt.Tables.Add("CancellaPDCACS")
                dt.Tables("CancellaPDCACS").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaPDCACS", String.Empty)
                nomegroup.Add(dictgroup)
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            End If

            ' The solar table is filled only when solar thermal systems were listed and the
            ' deduction input sets SolareTermicoPerH. Otherwise the group is removed even if
            ' systems exist.
            If listasolTerm IsNot Nothing AndAlso listasolTerm.Count > 0 _
            AndAlso pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.SolareTermicoPerH Then
                dt = New DataSet
                dt.Tables.Add("solare")
                dt.Tables("solare").Columns.Add("Ag", GetType(String))
                dt.Tables("solare").Columns.Add("Nmoduli", GetType(String))
                dt.Tables("solare").Columns.Add("Tipocollettori", GetType(String))
                dt.Tables("solare").Columns.Add("TipoInstallazione", GetType(String))
                dt.Tables("solare").Columns.Add("Inclinazione", GetType(String))
                dt.Tables("solare").Columns.Add("Orienta", GetType(String))
                dt.Tables("solare").Columns.Add("Qcol", GetType(String))
                dt.Tables("solare").Columns.Add("QL", GetType(String))
                dt.Tables("solare").Columns.Add("Accumulo", GetType(String))
                dt.Tables("solare").Columns.Add("Destinazione", GetType(String))
                dt.Tables("solare").Columns.Add("ImpiantoIntegrato", GetType(String))
                dt.Tables("solare").Columns.Add("Certificazione", GetType(String))


                nomegroup.Clear()
                dictgroup = New DictionaryEntry("solare", String.Empty)
                nomegroup.Add(dictgroup)
                Dim _cumulopertinefin As Double
                For i As Integer = 0 To listasolTerm.Count - 1
                    _cumulopertinefin = 0

                    ' The storage volume is assigned, not summed, from the matching accumulator,
                    ' so the last match wins. It stays 0 when the system has no storage.
                    If listasolTerm(i).boolHoAccumulo Then
                        For j As Integer = 0 To Archivi.ClGlobal.edificio.Accumuli.Count - 1
                            If Archivi.ClGlobal.edificio.Accumuli(j).GUID = listasolTerm(i).GUID_ACCUMULO Then
                                _cumulopertinefin = Archivi.ClGlobal.edificio.Accumuli(j).VolumeAccumulo
                            End If
                        Next

                    End If
                    ' The solar project file is loaded from foldertemp. Ag is the mean area per
                    ' panel, weighted by panel counts: 10 panels of 2.0 m² and 5 of 1.6 m² give 28
                    ' / 15 = 1.87, with Nmoduli 15.
                    Dim solare As New Archivi.Solare.clSolare(listasolTerm(i).nomeFileSlrX(foldertemp), "", foldertemp, False, False, False, True)
                    solare.Carica(True)

                    Dim numTot As Integer = 0
                    Dim nTot As Double = 0
                    For j As Integer = 0 To solare.Pannelli.Count - 1
                        numTot = numTot + solare.Pannelli(j).Numero
                        nTot = nTot + (solare.Pannelli(j).Area * solare.Pannelli(j).Numero)
                    Next


                    ' Several columns are filled with a single space. ImpiantoIntegrato receives
                    ' the grouped label of the old plant, and Destinazione the system's
                    ' ServizioStr.
                    dt.Tables("solare").Rows.Add(New Object() {(nTot / numTot).ToString("N2"), numTot, solare.TipoCollettore_PerStampa, " ", solare.getInclinazionePerc().ToString("N2"), solare.getOrientamentoString(), " ", " ", _cumulopertinefin.ToString("N2"), listasolTerm(i).ServizioStr, _Vecchia_scaldaRaggrupp, " "})
                Next
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

                dt = New DataSet
                dt.Tables.Add("CancellaSolare")
                dt.Tables("CancellaSolare").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaSolare", String.Empty)
                nomegroup.Add(dictgroup)
                dt.Tables("CancellaSolare").Rows.Add(New Object() {""})
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

            Else
                dt = New DataSet
                dt.Tables.Add("CancellaSolare")
                dt.Tables("CancellaSolare").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaSolare", String.Empty)
                nomegroup.Add(dictgroup)
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            End If

            ' There is one row per new district heating connection: fiss as PU, the project's
            ' fpnren_TeleRisc_Off and the connection's Eta100, each with two decimals, after the
            ' old plant label and power.
            If listateleris IsNot Nothing AndAlso listateleris.Count > 0 Then
                dt = New DataSet
                dt.Tables.Add("teleriscaldamentoTrainante")
                dt.Tables("teleriscaldamentoTrainante").Columns.Add("TipoSostituito", GetType(String))
                dt.Tables("teleriscaldamentoTrainante").Columns.Add("PNomSostituito", GetType(String))
                dt.Tables("teleriscaldamentoTrainante").Columns.Add("Tiposcambiatore", GetType(String))
                dt.Tables("teleriscaldamentoTrainante").Columns.Add("PU", GetType(String))
                dt.Tables("teleriscaldamentoTrainante").Columns.Add("fpnren", GetType(String))
                dt.Tables("teleriscaldamentoTrainante").Columns.Add("Eta100", GetType(String))

                nomegroup.Clear()
                dictgroup = New DictionaryEntry("teleriscaldamentoTrainante", String.Empty)
                nomegroup.Add(dictgroup)

                For i As Integer = 0 To listateleris.Count - 1
                    'al momento comparteci costanti

                    dt.Tables("teleriscaldamentoTrainante").Rows.Add(New Object() {_Vecchia_scaldaRaggrupp, _Vecchia_scaldapot_max.ToString("N2"), "C", listateleris(i).fiss.ToString("N2"),
                                                  TERMOLOG.Archivi.ClGlobal.prog.fpnren_TeleRisc_Off.ToString("N2"), listateleris(i).Eta100().ToString("N2")})

                Next

                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

                dt = New DataSet
                dt.Tables.Add("CancellaTeleriscaldamento")
                dt.Tables("CancellaTeleriscaldamento").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaTeleriscaldamento", String.Empty)
                nomegroup.Add(dictgroup)
                dt.Tables("CancellaTeleriscaldamento").Rows.Add(New Object() {""})
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            Else
                dt = New DataSet
                dt.Tables.Add("CancellaTeleriscaldamento")
                dt.Tables("CancellaTeleriscaldamento").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaTeleriscaldamento", String.Empty)
                nomegroup.Add(dictgroup)
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            End If

            If listacaldaiabiomassa IsNot Nothing AndAlso listacaldaiabiomassa.Count > 0 Then
                dt = New DataSet
                dt.Tables.Add("biomassaTrainante")

                dt.Tables("biomassaTrainante").Columns.Add("TipoSostituito", GetType(String))
                dt.Tables("biomassaTrainante").Columns.Add("PNomSostituito", GetType(String))
                dt.Tables("biomassaTrainante").Columns.Add("Tipogeneratore", GetType(String))
                dt.Tables("biomassaTrainante").Columns.Add("Destinata", GetType(String))
                dt.Tables("biomassaTrainante").Columns.Add("TipoAlimentazione", GetType(String))
                dt.Tables("biomassaTrainante").Columns.Add("PNom", GetType(String))
                dt.Tables("biomassaTrainante").Columns.Add("PFocolare", GetType(String))
                dt.Tables("biomassaTrainante").Columns.Add("Eta100", GetType(String))
                dt.Tables("biomassaTrainante").Columns.Add("SupBio", GetType(String))

                nomegroup.Clear()
                dictgroup = New DictionaryEntry("biomassaTrainante", String.Empty)
                nomegroup.Add(dictgroup)

                ' The area served by each biomass generator is summed the same way as for heat
                ' pumps: branches matched by GUID_SI_H, centrale matched by GUID_appartenenza, one
                ' count per centrale per zone.
                Dim _SupUt_rafflaCrecoll As Double
                For i As Integer = 0 To listacaldaiabiomassa.Count - 1
                    _SupUt_rafflaCrecoll = 0

                    For ii As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                        Dim _ui As Archivi.Edificio.UnitàImmobiliare = p_ed.UnitàImmobiliari(ii)
                        If _ui.Dati_Aggiuntivi.InterventoSuperBonus Then
                            Dim ZoneUI As Archivi.Edificio.clCollezione_ZoneRiscaldate = zonarisc.Get_Zone_DiUI(_ui.GUID)

                            For Each _zona As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneUI
                                Dim pasp As New List(Of String)

                                For Each _ramif As Archivi.cl_Ramificazione_H In _zona.Get_Ramificazioni_H_Attive("STATODIFATTO")

                                    If _ramif.boolAttiva_2013 Then
                                        For j As Integer = 0 To listanuovagen.Count - 1
                                            If Not pasp.Contains(listanuovagen(j).GUID) Then
                                                If listanuovagen(j).GUID_SI_H = _ramif.GUID_SI Then
                                                    If listacaldaiabiomassa(i).GUID_appartenenza = listanuovagen(j).GUID Then
                                                        _SupUt_rafflaCrecoll += _zona.SupUtile
                                                        pasp.Add(listanuovagen(j).GUID)
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next

                                    End If
                                Next
                            Next

                        End If
                    Next

                    ' The fuel name is printed as stored, with no metano substitution. Destinata
                    ' is "Risc + ACS" only when the generator serves both heating and hot water.
                    Dim almCaldaiabiomassa As String = listacaldaiabiomassa(i).Combustibile
                    Dim _destinata As String
                    If listacaldaiabiomassa(i).Serve_H AndAlso listacaldaiabiomassa(i).Serve_W Then
                        _destinata = "Risc + ACS"
                    Else
                        _destinata = "Riscaldamento"
                    End If

                    dt.Tables("biomassaTrainante").Rows.Add(New Object() {_Vecchia_scaldaRaggrupp, _Vecchia_scaldapot_max.ToString("N2"), listacaldaiabiomassa(i).stringaTipoGeneratore(), _destinata, almCaldaiabiomassa,
                                                            listacaldaiabiomassa(i).Pn(False, False), "-", listacaldaiabiomassa(i).Eta100().ToString("N2"), _SupUt_rafflaCrecoll.ToString("N2")})

                Next

                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

                dt = New DataSet
                dt.Tables.Add("CancellaBiomassa")
                dt.Tables("CancellaBiomassa").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaBiomassa", String.Empty)
                nomegroup.Add(dictgroup)
                dt.Tables("CancellaBiomassa").Rows.Add(New Object() {""})
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            Else
                dt = New DataSet
                dt.Tables.Add("CancellaBiomassa")
                dt.Tables("CancellaBiomassa").Columns.Add("nullo", GetType(String))
                nomegroup.Clear()
                dictgroup = New DictionaryEntry("CancellaBiomassa", String.Empty)
                nomegroup.Add(dictgroup)
                wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
            End If


            ' When detL2 holds, the plant summary is always kept. It shows the old total heating
            ' power, the number of old generators, the cost and the plant saving.
            dt = New DataSet
            dt.Tables.Add("CancellaImpiantoTrainante")
            dt.Tables("CancellaImpiantoTrainante").Columns.Add("PTotAnte", GetType(String))
            dt.Tables("CancellaImpiantoTrainante").Columns.Add("NumGen", GetType(String))

            dt.Tables("CancellaImpiantoTrainante").Columns.Add("CostoTot", GetType(String))
            dt.Tables("CancellaImpiantoTrainante").Columns.Add("RisparmioTotImpianto", GetType(String))

            nomegroup.Clear()
            dictgroup = New DictionaryEntry("CancellaImpiantoTrainante", String.Empty)
            nomegroup.Add(dictgroup)

            ' The cost is the Generatore total plus BACS when that intervention is present
            ' regardless of cost. For example 30,000 + 5,000 prints as 35,000.00 in the current
            ' culture.
            spesaSost = Massimali.Interventi(Certificazione.MassimaleIntervento.TipoInterventoMassimale.Generatore).CostoComplessivo
            If Massimali.InterventoPresenteIgnoraCosto(Certificazione.MassimaleIntervento.TipoInterventoMassimale.BACS) Then
                spesaSost += Massimali.Interventi(Certificazione.MassimaleIntervento.TipoInterventoMassimale.BACS).CostoComplessivo
            End If

            dt.Tables("CancellaImpiantoTrainante").Rows.Add(New Object() {sommapnom.ToString("N2"), sommapgen.ToString, spesaSost.ToString("N2"), risparmioImpianto.ToString("N2")})
            wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
        Else
            ' Without detL2 the plant summary is merged empty and removed. None of the plant data
            ' groups is merged in this branch.
            dt = New DataSet
            dt.Tables.Add("CancellaImpiantoTrainante")
            dt.Tables("CancellaImpiantoTrainante").Columns.Add("PTotAnte", GetType(String))
            dt.Tables("CancellaImpiantoTrainante").Columns.Add("NumGen", GetType(String))

            dt.Tables("CancellaImpiantoTrainante").Columns.Add("CostoTot", GetType(String))
            dt.Tables("CancellaImpiantoTrainante").Columns.Add("RisparmioTotImpianto", GetType(String))

            nomegroup.Clear()
            dictgroup = New DictionaryEntry("CancellaImpiantoTrainante", String.Empty)
            nomegroup.Add(dictgroup)
            wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
        End If

        If Not IsNothing(status) Then
            status.Avanza(1)
            Application.DoEvents()
        End If


        ' Photovoltaic systems are listed only when matched by GUID and not marked ServeSoloUnaUI.
        ' Systems serving one unit stay out of this building-level page.
        Dim listaFV As New List(Of Archivi.cl_SolareFotovoltaico)

        For Each sostInc As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
            If sostInc.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO AndAlso sostInc.isSolareFotovoltaico Then
                If sostInc.GUIDSolareFoto <> "" Then
                    For i As Integer = 0 To Archivi.ClGlobal.edificio.SolariFotovoltaici.Count - 1
                        If Archivi.ClGlobal.edificio.SolariFotovoltaici(i).GUID = sostInc.GUIDSolareFoto Then
                            If Not Archivi.ClGlobal.edificio.SolariFotovoltaici(i).ServeSoloUnaUI Then
                                Dim FVdaConteggio As Single = sostInc.CostoIntervento.CostoAggiuntivo + sostInc.CostoIntervento.CostoUnitario * sostInc.CostoIntervento.Quantita
                                Dim Accumulo As Single = sostInc.CostoIntervento.CostoElemento * sostInc.NumeroBatterie

                                listaFV.Add(Archivi.ClGlobal.edificio.SolariFotovoltaici(i))
                            End If
                        End If
                    Next
                End If
            End If
        Next


        Dim isCostoAggiuntivoColonnineA, isCostoAggiuntivoColonnineN, isColonnine As Boolean
        isCostoAggiuntivoColonnineA = False
        isCostoAggiuntivoColonnineN = False
        isColonnine = False
        Dim cancellaColonnine2020 As String = String.Empty
        Dim cancellaColonnine As String = String.Empty
        Dim cancellaBarriere As String = String.Empty

        ' altre opere
        For Each sostInc As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
            ' A charging-point substitution counts only when Massimali contains the Colonnine
            ' intervention. If there are several, the last one sets the count and cost.
            ' cancellaColonnine holds CostoComplessivo converted to text.
            If sostInc.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA AndAlso Massimali.InterventoPresenteIgnoraCosto(Certificazione.MassimaleIntervento.TipoInterventoMassimale.Colonnine) Then
                cancellaColonnine2020 = sostInc.NumeroColonnine.ToString
                Dim massimaleColonninePresent As Certificazione.MassimaleIntervento = Massimali.Interventi(Certificazione.MassimaleIntervento.TipoInterventoMassimale.Colonnine)
                cancellaColonnine = massimaleColonninePresent.CostoComplessivo
                ' The project's DataDIA sends charging points to the CancellaColonnine2020 group
                ' when it falls before the cutoff in the code, and to CancellaColonnine otherwise.
                ' Exactly one of the two flags is set.
                If TERMOLOG.Archivi.ClGlobal.prog.DataDIA < New Date(2020, 12, 31) Then isCostoAggiuntivoColonnineA = True Else isCostoAggiuntivoColonnineN = True
            End If
            ' A barrier-removal substitution sets isColonnine and takes the Barriere cost total.
            ' It is the only thing that fills the CancellaBarriere row below.
            If sostInc.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE Then
                isColonnine = True
                Dim massimaleColonninePresent As Certificazione.MassimaleIntervento = Massimali.Interventi(Certificazione.MassimaleIntervento.TipoInterventoMassimale.Barriere)
                cancellaBarriere = massimaleColonninePresent.CostoComplessivo
            End If
        Next

        ' The secondary-works block is kept when any photovoltaic system, charging point or
        ' barrier removal exists. Each subgroup is then merged with one row when its item applies
        ' and with none otherwise, so only the applicable subsections remain.
        If listaFV.Count > 0 OrElse isCostoAggiuntivoColonnineN OrElse isCostoAggiuntivoColonnineA OrElse isColonnine Then
            dt = New DataSet
            dt.Tables.Add("CancellaFotovoltaico")
            dt.Tables("CancellaFotovoltaico").Columns.Add("PotenzaPicco", GetType(String))
            dt.Tables("CancellaFotovoltaico").Columns.Add("Spesatotfotovoltaico", GetType(String))
            dt.Tables("CancellaFotovoltaico").Columns.Add("Capacita", GetType(String))
            dt.Tables("CancellaFotovoltaico").Columns.Add("SpesatotAccumulofotovoltaico", GetType(String))
            nomegroup.Clear()
            dictgroup = New DictionaryEntry("CancellaFotovoltaico", String.Empty)
            nomegroup.Add(dictgroup)

            If listaFV.Count > 0 Then
                Dim costoFV As Double = 0
                Dim costoAccumulo As Double = 0
                ' PotenzaPicco sums capture area times panel efficiency, so 20 m² at 0.20 gives
                ' 4.00. The storage figure sums battery capacity times count over all listed
                ' systems.
                For i As Integer = 0 To listaFV.Count - 1
                    Dim FV As Archivi.cl_SolareFotovoltaico = listaFV(i)
                    Dim pv As New Archivi.Solare.clSolarePhv(FV.nomeFileSlrY(foldertemp), "", foldertemp, False, True)
                    pv.Carica()
                    Dim pv_effPannello As Single = pv.dblEffPannello
                    costoAccumulo += pv.Accumulo.Capacita * pv.Accumulo.Numero
                    costoFV += pv.AreaTotaleCaptazione * pv_effPannello

                    FV = Nothing
                Next

                Dim ColonninePresent As Certificazione.MassimaleIntervento = Massimali.Interventi(Certificazione.MassimaleIntervento.TipoInterventoMassimale.Colonnine)

                Dim AccumuloPresent As Certificazione.MassimaleIntervento = Massimali.Interventi(Certificazione.MassimaleIntervento.TipoInterventoMassimale.Batterie)
                ' Total storage is divided by the number of units served by the first listed
                ' system: 10 over 4 units gives 2.50. Zero served units yields Infinity or NaN,
                ' which is reset to 0.
                Dim costoAccumuloUI As Double = costoAccumulo / listaFV(0).UIServite(Archivi.ClGlobal.edificio.UnitàImmobiliari).Count
                If Double.IsNaN(costoAccumuloUI) OrElse Double.IsInfinity(costoAccumuloUI) Then costoAccumuloUI = 0

                dt.Tables("CancellaFotovoltaico").Rows.Add(New Object() {costoFV.ToString("N2"), ColonninePresent.CostoComplessivo.ToString("N2"), costoAccumuloUI.ToString("N2"), AccumuloPresent.CostoComplessivo.ToString("N2")})

            End If

            ' When only charging points or barriers exist, the CancellaFotovoltaico table has no
            ' row, so the photovoltaic subsection is removed.
            wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

            dt = New DataSet
            dt.Tables.Add("CancellaColonnine2020")
            dt.Tables("CancellaColonnine2020").Columns.Add("NumeroColonnine", GetType(String))
            dt.Tables("CancellaColonnine2020").Columns.Add("Spesatotcolonnine", GetType(String))

            nomegroup.Clear()
            dictgroup = New DictionaryEntry("CancellaColonnine2020", String.Empty)
            nomegroup.Add(dictgroup)
            If isCostoAggiuntivoColonnineA Then
                dt.Tables("CancellaColonnine2020").Rows.Add(New Object() {cancellaColonnine2020, cancellaColonnine})
            End If

            wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

            dt = New DataSet
            dt.Tables.Add("CancellaColonnine")
            dt.Tables("CancellaColonnine").Columns.Add("NumeroColonnine", GetType(String))
            dt.Tables("CancellaColonnine").Columns.Add("Spesatotcolonnine", GetType(String))

            nomegroup.Clear()
            dictgroup = New DictionaryEntry("CancellaColonnine", String.Empty)
            nomegroup.Add(dictgroup)
            If isCostoAggiuntivoColonnineN Then
                dt.Tables("CancellaColonnine").Rows.Add(New Object() {cancellaColonnine2020, cancellaColonnine})
            End If

            wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

            dt = New DataSet
            dt.Tables.Add("CancellaBarriere")
            dt.Tables("CancellaBarriere").Columns.Add("SpesaBarriere", GetType(String))

            nomegroup.Clear()
            dictgroup = New DictionaryEntry("CancellaBarriere", String.Empty)
            nomegroup.Add(dictgroup)
            If isColonnine Then
                dt.Tables("CancellaBarriere").Rows.Add(New Object() {cancellaBarriere})
            End If

            wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

            dt = New DataSet
            dt.Tables.Add("CancellaTrainatiEdificio")
            dt.Tables("CancellaTrainatiEdificio").Columns.Add("nullo", GetType(String))
            nomegroup.Clear()
            dictgroup = New DictionaryEntry("CancellaTrainatiEdificio", String.Empty)
            nomegroup.Add(dictgroup)
            ' The single-space row keeps the block heading once at least one secondary work
            ' applies.
            dt.Tables("CancellaTrainatiEdificio").Rows.Add(New Object() {" "})
            wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)

        Else

            dt = New DataSet
            dt.Tables.Add("CancellaTrainatiEdificio")
            dt.Tables("CancellaTrainatiEdificio").Columns.Add("nullo", GetType(String))
            nomegroup.Clear()
            dictgroup = New DictionaryEntry("CancellaTrainatiEdificio", String.Empty)
            nomegroup.Add(dictgroup)
            wordDoc.MailMerge.ExecuteNestedGroup(dt, nomegroup)
        End If

        ' The window collection is loaded with the shared connection. It is used only by the unit
        ' pages, which receive it together with the zones.
        Dim _zonarisc As New Archivi.Elementi.clCollezioneFinestre(TERMOLOG.Archivi.ClGlobal.folderTemp)
        _zonarisc.RetrieveFromDB(pNomeDB, cn, TERMOLOG.Archivi.ClGlobal.prog)


        ' The main document is saved and closed before the unit pages are made, because pages are
        ' joined by file path.
        wordDoc.Save(_docOut)
        wordDoc.Close()

        Dim lstDocStampa As New List(Of String)
        lstDocStampa.Add(_docOut.Clone)

        Dim docUI As String

        ' One page is made per Superbonus unit, in the building's unit order. Each receives detL1,
        ' detL2, the zones, the windows, both plant lists, dat and the open connection. Progress
        ' advances for every unit, flagged or not.
        For Each unimm As Archivi.Edificio.UnitàImmobiliare In Archivi.ClGlobal.edificio.UnitàImmobiliari
            If unimm.Dati_Aggiuntivi.InterventoSuperBonus Then
                docUI = StampaPortaleEneaUI(pScenarioSelezionatoDallUtente, unimm, detL1, detL2, zonarisc, _zonarisc, listanuovagen, listaGen, dat, cn)
                lstDocStampa.Add(docUI.Clone)
            End If

            If Not IsNothing(status) Then
                status.Avanza(1)
                Application.DoEvents()
            End If
        Next

        docUI = ""
        ' The APE page is added last, so the joined document runs main page, unit pages, APE page.
        docUI = StampaPortaleEneaAPE(pScenarioSelezionatoDallUtente, listaGen, zonarisc)

        lstDocStampa.Add(docUI.Clone)

        If Not IsNothing(status) Then
            status.Avanza(1)
            Application.DoEvents()
        End If

        ' Any docUnito.docx left in Folder_Temp2 is deleted first, so unisciDocumenti writes a
        ' fresh file there.
        Dim nFileUnito As Object = IO.Path.Combine(Strumenti.Programma.Folder_Temp2(), "docUnito.docx")
        If IO.File.Exists(nFileUnito) Then IO.File.Delete(nFileUnito)

        Dim _unisciOk As Boolean = unisciDocumenti(lstDocStampa, nFileUnito)

        ' The connection is closed only now, after the unit pages that used it.
        Archivi.clHelperDBSqlCE.ChiudiDB(cn)
        cn = Nothing

        ' On success the joined file overwrites the working copy and its path is returned.
        ' Otherwise the separate pages go to creaCartellaFiles and an empty string is returned,
        ' which tells the caller no joined document exists.
        If _unisciOk Then
            IO.File.Copy(nFileUnito, _docOut, True)
            Return _docOut
        Else
            status.Close()
            creaCartellaFiles(lstDocStampa)
            Return ""
        End If

    End Function

End Class
