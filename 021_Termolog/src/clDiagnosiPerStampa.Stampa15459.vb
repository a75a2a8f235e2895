' Fills a Word template with one scenario's economic evaluation by running a series of Syncfusion
' DocIO nested mail-merge groups. Each group gets a freshly built single-table DataSet: the table
' name matches a group region in the template and the column names match its merge fields, with
' every value turned into text beforehand. After the merge the document is saved over the template
' path. Charts are then generated from the same output arrays, and the file is reopened in an
' off-screen TX Text Control so chart images can replace the grafico15459_1 to _3 application
' fields before it is saved again. The two stages share the file at template, so the merge must be
' saved before the reload.
Imports TERMOLOG.Strumenti.GestoreTxtControl
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi.Certificazione
Imports Syncfusion.DocIO
Imports TERMOLOG.Strumenti
Imports System.IO

Partial Public Class clDiagnosiPerStampa

    ''' <summary>
    ''' Risolvo i campi
    ''' Unisco il documento Word relativo
    ''' Salvo il file Word
    ''' </summary>
    Private Sub stampa15459(ByVal template As String, ByVal pScenarioSelezionatoDallUtente As Scenario, ByVal capitolo As String)
        ' With this statement, any runtime error in the method jumps to the next statement instead
        ' of propagating. A missing template, absent data or a failing export does not stop the
        ' run, later sections still execute, and the caller gets no exception to react to.
        On Error Resume Next

        '-------------------------------------------------------------
        '-- APRO IL DOCUMENTO WORD E LO ARRICCHISCO DEI MIEI DATI
        '-------------------------------------------------------------
        Dim WordDocument As New Syncfusion.DocIO.DLS.WordDocument
        ' FormatType.Automatic lets DocIO detect the file format itself; because Save below writes
        ' back to the same path, after this method the file at template holds the merged report,
        ' not the original template.
        WordDocument.Open(template, Syncfusion.DocIO.FormatType.Automatic)
        ' Together, these three settings make DocIO remove group regions that receive no rows and
        ' paragraphs the merge leaves empty. They also clear merge fields that have no matching
        ' column, instead of leaving them as visible field codes.
        WordDocument.MailMerge.RemoveEmptyGroup = True
        WordDocument.MailMerge.RemoveEmptyParagraphs = True
        WordDocument.MailMerge.ClearFields = True

        ' With no mapped fields, each merge field binds only to a column of exactly the same name,
        ' so column names below must match the template's field names character for character.
        WordDocument.MailMerge.MappedFields.Clear()
        ' nameGroups is shared by every section: it is cleared and given one DictionaryEntry keyed
        ' by the table name, so each ExecuteNestedGroup call merges exactly one region.
        Dim nameGroups As New ArrayList
        Dim itemGroup As DictionaryEntry
        ' dataSet is replaced with a new instance before each section, so every merge sees only
        ' its own table and table names never clash between sections.
        Dim dataSet As DataSet = New DataSet()

        '-----------------
        '--- 15459R
        '-----------------
        dataSet.Tables.Add("g15459")
        ' All columns are String and values are formatted before insertion, so number formatting
        ' (N2, N3 follow the current culture's separators) is decided here rather than by field
        ' switches in the template.
        dataSet.Tables("g15459").Columns.Add("capitolo", GetType(System.String))
        dataSet.Tables("g15459").Columns.Add("15459R", GetType(System.String))
        dataSet.Tables("g15459").Columns.Add("15459Ri", GetType(System.String))
        dataSet.Tables("g15459").Columns.Add("15459Anni", GetType(System.String))
        dataSet.Tables("g15459").Columns.Add("15459Complessivo", GetType(System.String))
        dataSet.Tables("g15459").Columns.Add("15459Attuale", GetType(System.String))
        dataSet.Tables("g15459").Columns.Add("15459Equivalenteannuale", GetType(System.String))
        dataSet.Tables("g15459").Columns.Add("15459Equivalenteannuale_annualita", GetType(System.String))
        dataSet.Tables("g15459").Columns.Add("15459Equivalenteannuale_tasso", GetType(System.String))
        dataSet.Tables("g15459").Columns.Add("15459Equivalenteannuale_tot", GetType(System.String))

        nameGroups.Clear()
        ' The key is the table name DocIO uses to find the matching group region; the value is
        ' left empty.
        itemGroup = New DictionaryEntry("g15459", String.Empty)
        nameGroups.Add(itemGroup)

        ' Regolabile starts from the global cost and removes the discounted value, at the output
        ' period, of every incentive entered with a negative Costo. Example: CostoGlobale 10,000
        ' and one such incentive discounted to −1,500 gives 10,000 − (−1,500) = 11,500. That
        ' figure is printed as 15459Complessivo, while the unadjusted 10,000 goes to 15459Attuale.
        Dim Regolabile As Double = pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.CostoGlobale
        ' The loop walks positions in Costi rather than a filtered list because f is also the
        ' column index into the ValoriAttualizzati and ValoriFinali matrices; every section below
        ' relies on the same pairing of Costi(f) with column f.
        For f = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
            If pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi(f).Tipo = clCosto_Calcolo.E_TIPO_COSTO.Incentivi Then
                If pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi(f).Costo < 0 Then
                    Regolabile -= (pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, f))
                End If
            End If
        Next

        ' Values must follow the column order declared above. R, Ri and Periodo are passed
        ' unformatted and converted to text by the DataTable. The annuity factor a and
        ' EquivalenteAnnuale are read at DatiOutput.Periodo with three and two decimals; the
        ' literal "Equivalente annuale" fills the label column.
        dataSet.Tables("g15459").Rows.Add(capitolo, CType(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.R, Object), CType(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Ri, Object), CType(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Periodo, Object), (Regolabile).ToString("N2"), (pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.CostoGlobale).ToString("N2"), "Equivalente annuale", (pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Periodo), (pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.a(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo)).ToString("N3"), (pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.EquivalenteAnnuale(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo)).ToString("N2"))
        ' Merges the single row into the g15459 region; fields of that region with no value were
        ' already set to be cleared.
        WordDocument.MailMerge.ExecuteNestedGroup(dataSet, nameGroups)

        '-------------------------------------------------------------------------------------
        '--- 15459CostiIniziali
        '-------------------------------------------------------------------------------------
        dataSet = New DataSet()
        dataSet.Tables.Add("15459CostiIniziali")
        dataSet.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali", GetType(System.String))
        dataSet.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_costo", GetType(System.String))
        dataSet.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_qnt", GetType(System.String))
        dataSet.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_det", GetType(System.String))
        dataSet.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_tot", GetType(System.String))
        dataSet.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_sost", GetType(System.String))

        nameGroups.Clear()
        itemGroup = New DictionaryEntry("15459CostiIniziali", String.Empty)
        nameGroups.Add(itemGroup)

        ' costoTotaleInizaile is reused as the running total of every later section and reset to
        ' zero before each; costoTotaleSostituzioni belongs only to this table.
        Dim costoTotaleInizaile As Double = 0
        Dim costoTotaleSostituzioni As Double = 0
        ' When CostiIniziali is Nothing or empty the loop is skipped, but the Totale row below is
        ' still added, so the table always ends with a total (0.00 and "-" in that case).
        If Not pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiIniziali Is Nothing AndAlso pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiIniziali.Count > 0 Then
            Dim costo As Double
            With pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput
                For Each item In .CostiIniziali
                    ' GetCostoSostituzioni gives the replacement cost for the item; a zero result
                    ' is shown as "-" instead of 0.00, both in the row and in the total.
                    costo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.GetCostoSostituzioni(item)
                    ' VB's IIf evaluates both branches before choosing, so costo.ToString runs
                    ' even when "-" is printed. The row total is Quantita × Costo, e.g. 3 × 250.00
                    ' = 750.00, and the same product feeds the running total below.
                    dataSet.Tables("15459CostiIniziali").Rows.Add(item.Descrizione, item.Costo.ToString("N2"), item.Quantita, IIf(item.Detraibile, "Sì", "No"), (item.Quantita * item.Costo).ToString("N2"), IIf(costo = 0, "-", costo.ToString("N2")))
                    costoTotaleInizaile += item.Quantita * item.Costo
                    costoTotaleSostituzioni += costo
                Next
            End With
        End If
        ' The Totale row leaves unit cost, quantity and deductibility blank and puts the sums
        ' under the total and replacement columns.
        dataSet.Tables("15459CostiIniziali").Rows.Add("Totale", "", "", "", costoTotaleInizaile.ToString("N2"), IIf(costoTotaleSostituzioni = 0, "-", costoTotaleSostituzioni.ToString("N2")))
        WordDocument.MailMerge.ExecuteNestedGroup(dataSet, nameGroups)

        '-------------------------------------------------------------------------------------
        '--- 15459CostiManutenzione
        '-------------------------------------------------------------------------------------
        dataSet = New DataSet()
        dataSet.Tables.Add("15459CostiManutenzione")
        dataSet.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione", GetType(System.String))
        dataSet.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione_incidenza", GetType(System.String))
        dataSet.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione_valore", GetType(System.String))
        dataSet.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione_agg", GetType(System.String))
        dataSet.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione_anno", GetType(System.String))

        nameGroups.Clear()
        itemGroup = New DictionaryEntry("15459CostiManutenzione", String.Empty)
        nameGroups.Add(itemGroup)

        costoTotaleInizaile = 0
        ' Only CostiManutenzioneRicavati feeds this table; row and total use the same expression,
        ' so the printed rows always add up to the printed total.
        If Not pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiManutenzioneRicavati Is Nothing AndAlso pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiManutenzioneRicavati.Count > 0 Then
            With pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput
                For Each item In .CostiManutenzioneRicavati
                    ' The yearly maintenance amount is Costo × Quantita × percentage / 100 plus
                    ' the fixed part. Example: Costo 1,000, Quantita 2, CostoManutenzione_Perc 5,
                    ' CostoManutenzione_Fisso 30 gives 2,000 × 5 / 100 + 30 = 130.00, and the base
                    ' value column shows 2,000.00.
                    dataSet.Tables("15459CostiManutenzione").Rows.Add(item.Descrizione, item.CostoManutenzione_Perc.ToString("N2"), (item.Quantita * item.Costo).ToString("N2"), item.CostoManutenzione_Fisso.ToString("N2"), (item.Costo * item.Quantita * item.CostoManutenzione_Perc / 100 + item.CostoManutenzione_Fisso).ToString("N2"))
                    costoTotaleInizaile += (item.Costo * item.Quantita * item.CostoManutenzione_Perc / 100 + item.CostoManutenzione_Fisso)
                Next
            End With
        End If
        dataSet.Tables("15459CostiManutenzione").Rows.Add("Totale", "", "", "", costoTotaleInizaile.ToString("N2"))
        WordDocument.MailMerge.ExecuteNestedGroup(dataSet, nameGroups)

        '-------------------------------------------------------------------------------------
        '--- 15459CostiSmaltimentoNominali
        '-------------------------------------------------------------------------------------
        dataSet = New DataSet()
        dataSet.Tables.Add("15459CostiSmaltimentoNominali")
        dataSet.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali", GetType(System.String))
        dataSet.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali_incidenza", GetType(System.String))
        dataSet.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali_valore", GetType(System.String))
        dataSet.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali_agg", GetType(System.String))
        dataSet.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali_tot", GetType(System.String))

        nameGroups.Clear()
        itemGroup = New DictionaryEntry("15459CostiSmaltimentoNominali", String.Empty)
        nameGroups.Add(itemGroup)

        costoTotaleInizaile = 0
        ' Both lists must be non-null for either to be listed. If one of them is Nothing, the
        ' section gets only the Totale row with 0.00, even when the other list has entries.
        If Not pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiSmaltimentoRicavati Is Nothing AndAlso Not pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiSmaltimento Is Nothing AndAlso pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiSmaltimentoRicavati.Count + pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiSmaltimento.Count > 0 Then
            With pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput
                For Each item In .CostiSmaltimentoRicavati
                    ' Derived disposal entries use the same percentage-plus-fixed formula as
                    ' maintenance, with the CostoSmaltimento fields.
                    dataSet.Tables("15459CostiSmaltimentoNominali").Rows.Add(item.Descrizione, item.CostoSmaltimento_Perc.ToString("N2"), (item.Quantita * item.Costo).ToString("N2"), item.CostoSmaltimento_Fisso.ToString("N2"), (item.Costo * item.Quantita * item.CostoSmaltimento_Perc / 100 + item.CostoSmaltimento_Fisso).ToString("N2"))
                    costoTotaleInizaile += (item.Costo * item.Quantita * item.CostoSmaltimento_Perc / 100 + item.CostoSmaltimento_Fisso)
                Next
                For Each item In .CostiSmaltimento
                    ' Directly entered disposal costs have no percentage part: incidence and base
                    ' show the literal "0.00", which is not culture-formatted. Quantita × Costo
                    ' fills both the fixed and the total column.
                    dataSet.Tables("15459CostiSmaltimentoNominali").Rows.Add(item.Descrizione, "0.00", "0.00", (item.Quantita * item.Costo).ToString("N2"), (item.Quantita * item.Costo).ToString("N2"))
                    costoTotaleInizaile += (item.Quantita * item.Costo)
                Next
            End With
        End If
        dataSet.Tables("15459CostiSmaltimentoNominali").Rows.Add("Totale", "", "", "", costoTotaleInizaile.ToString("N2"))
        WordDocument.MailMerge.ExecuteNestedGroup(dataSet, nameGroups)

        '-------------------------------------------------------------------------------------
        '--- 15459CostiSmaltimentoAttualizzati
        '-------------------------------------------------------------------------------------
        dataSet = New DataSet()
        ' The table name is shorter than the field names ("…Attualiz" against "…Attualizzati").
        ' The group lookup uses the table name, so it must match the template region exactly,
        ' while the columns keep the full field names.
        dataSet.Tables.Add("15459CostiSmaltimentoAttualiz")
        dataSet.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati", GetType(System.String))
        dataSet.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_vita", GetType(System.String))
        dataSet.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_anno", GetType(System.String))
        dataSet.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_costo", GetType(System.String))
        dataSet.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_tasso", GetType(System.String))
        dataSet.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_valore", GetType(System.String))

        nameGroups.Clear()
        itemGroup = New DictionaryEntry("15459CostiSmaltimentoAttualiz", String.Empty)
        nameGroups.Add(itemGroup)

        costoTotaleInizaile = 0

        ' CostiPerTipo serves only as a guard that at least one disposal entry exists; rows are
        ' still built by scanning Costi, so that f indexes the output matrices.
        Dim cCosti_Calcolo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.CostiPerTipo(clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento)
        If Not cCosti_Calcolo Is Nothing AndAlso cCosti_Calcolo.Count > 0 Then
            For f = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                Dim item As clCosto_Calcolo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi(f)
                If item.Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento Then
                    ' anno is AnnoFine capped at the output period. For example, AnnoFine 15 with
                    ' Periodo 30 gives 15, and AnnoFine 40 gives 30. IIf returns Object, which is
                    ' converted to Integer here.
                    Dim anno As Integer = IIf(item.AnnoFine < pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, item.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo)
                    ' When Periodo / AnnoFine is at least 2, "VAR" is printed instead of a single
                    ' Rd factor. Periodo 30 with AnnoFine 15 gives 2 and prints "VAR"; with
                    ' AnnoFine 20 it gives 1.5 and Rd(20) is shown. The value column always reads
                    ' ValoriFinali at Periodo, not at anno.
                    dataSet.Tables("15459CostiSmaltimentoAttualiz").Rows.Add(item.Descrizione, item.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, item.Costo.ToString("N2"), IIf((pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo / item.AnnoFine >= 2), "VAR", pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Rd(anno).ToString("N3")), (pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriFinali(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, f)).ToString("N2"))
                    costoTotaleInizaile += pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriFinali(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, f)
                End If
            Next
        End If
        dataSet.Tables("15459CostiSmaltimentoAttualiz").Rows.Add("Totale", "", "", "", "", costoTotaleInizaile.ToString("N2"))
        WordDocument.MailMerge.ExecuteNestedGroup(dataSet, nameGroups)

        '-------------------------------------------------------------------------------------
        '--- 15459CostiPeriodici
        '-------------------------------------------------------------------------------------
        dataSet = New DataSet()
        dataSet.Tables.Add("15459CostiPeriodici")
        dataSet.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici", GetType(System.String))
        dataSet.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici_anno", GetType(System.String))
        dataSet.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici_annualita", GetType(System.String))
        dataSet.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici_tasso", GetType(System.String))
        dataSet.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici_tot", GetType(System.String))

        nameGroups.Clear()
        itemGroup = New DictionaryEntry("15459CostiPeriodici", String.Empty)
        nameGroups.Add(itemGroup)

        costoTotaleInizaile = 0

        ' Same guard-then-scan pattern. Only CostiPeriodici entries with a positive Costo are
        ' listed here; the remaining periodic entries go to the revenue table that follows.
        cCosti_Calcolo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.CostiPerTipo(clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici)
        If Not cCosti_Calcolo Is Nothing AndAlso cCosti_Calcolo.Count > 0 Then
            For f = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                Dim item As clCosto_Calcolo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi(f)
                If item.Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici AndAlso item.Costo > 0 Then
                    Dim anno As Integer = IIf(item.AnnoFine < pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, item.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo)
                    ' The factor column shows fpv at the capped year, and the value column shows
                    ' ValoriAttualizzati at that year for column f; the total adds the same value,
                    ' so rows and total agree.
                    dataSet.Tables("15459CostiPeriodici").Rows.Add(item.Descrizione, item.Costo.ToString("N2"), item.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.fpv(anno).ToString("N3"), pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(anno, f).ToString("N2"))
                    costoTotaleInizaile += pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(anno, f)
                End If
            Next
        End If
        dataSet.Tables("15459CostiPeriodici").Rows.Add("Totale", "", "", "", costoTotaleInizaile.ToString("N2"))
        WordDocument.MailMerge.ExecuteNestedGroup(dataSet, nameGroups)

        '-------------------------------------------------------------------------------------
        '--- 15459RicaviPeriodici
        '-------------------------------------------------------------------------------------
        dataSet = New DataSet()
        dataSet.Tables.Add("15459RicaviPeriodici")
        dataSet.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici", GetType(System.String))
        dataSet.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici_anno", GetType(System.String))
        dataSet.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici_annualita", GetType(System.String))
        dataSet.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici_tasso", GetType(System.String))
        dataSet.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici_tot", GetType(System.String))

        nameGroups.Clear()
        itemGroup = New DictionaryEntry("15459RicaviPeriodici", String.Empty)
        nameGroups.Add(itemGroup)

        costoTotaleInizaile = 0

        ' Rows here are CostiPeriodici entries with Costo ≤ 0, so together with the previous table
        ' every periodic entry appears once, with a zero Costo landing here. The block runs only
        ' when CostiPerTipo returns entries for RicaviPeriodici.
        cCosti_Calcolo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.CostiPerTipo(clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici)
        If Not cCosti_Calcolo Is Nothing AndAlso cCosti_Calcolo.Count > 0 Then
            For f = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                Dim item As clCosto_Calcolo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi(f)
                If item.Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici AndAlso item.Costo <= 0 Then
                    Dim anno As Integer = IIf(item.AnnoFine < pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, item.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo)
                    dataSet.Tables("15459RicaviPeriodici").Rows.Add(item.Descrizione, item.Costo.ToString("N2"), item.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.fpv(anno).ToString("N3"), (pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(anno, f).ToString("N2")))
                    costoTotaleInizaile += pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(anno, f)
                End If
            Next
        End If
        dataSet.Tables("15459RicaviPeriodici").Rows.Add("Totale", "", "", "", costoTotaleInizaile.ToString("N2"))
        WordDocument.MailMerge.ExecuteNestedGroup(dataSet, nameGroups)

        '-------------------------------------------------------------------------------------
        '--- 15459CostiUnaTantum
        '-------------------------------------------------------------------------------------
        dataSet = New DataSet()
        dataSet.Tables.Add("15459CostiUnaTantum")
        dataSet.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum", GetType(System.String))
        dataSet.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum_anno", GetType(System.String))
        dataSet.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum_annualita", GetType(System.String))
        dataSet.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum_tasso", GetType(System.String))
        dataSet.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum_tot", GetType(System.String))

        nameGroups.Clear()
        itemGroup = New DictionaryEntry("15459CostiUnaTantum", String.Empty)
        nameGroups.Add(itemGroup)

        costoTotaleInizaile = 0

        ' For one-off costs, the year column shows AnnoInizio. Both the Rd factor and ValoriFinali
        ' are read at the capped year anno.
        cCosti_Calcolo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.CostiPerTipo(clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum)
        If Not cCosti_Calcolo Is Nothing AndAlso cCosti_Calcolo.Count > 0 Then
            For f = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                Dim item As clCosto_Calcolo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi(f)
                If item.Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum Then
                    Dim anno As Integer = IIf(item.AnnoFine < pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, item.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo)
                    dataSet.Tables("15459CostiUnaTantum").Rows.Add(item.Descrizione, item.Costo.ToString("N2"), item.AnnoInizio, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Rd(anno).ToString("N3"), (pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriFinali(anno, f)).ToString("N2"))
                    costoTotaleInizaile += pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriFinali(anno, f)
                End If
            Next
        End If
        dataSet.Tables("15459CostiUnaTantum").Rows.Add("Totale", "", "", "", costoTotaleInizaile.ToString("N2"))
        WordDocument.MailMerge.ExecuteNestedGroup(dataSet, nameGroups)

        '-------------------------------------------------------------------------------------
        '--- 15459Valorifinali
        '-------------------------------------------------------------------------------------
        dataSet = New DataSet()
        dataSet.Tables.Add("15459Valorifinali")
        dataSet.Tables("15459Valorifinali").Columns.Add("15459Valorifinali", GetType(System.String))
        dataSet.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_vita", GetType(System.String))
        dataSet.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_inizio", GetType(System.String))
        dataSet.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_uso", GetType(System.String))
        dataSet.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_fine", GetType(System.String))
        dataSet.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_att", GetType(System.String))

        nameGroups.Clear()
        itemGroup = New DictionaryEntry("15459Valorifinali", String.Empty)
        nameGroups.Add(itemGroup)

        costoTotaleInizaile = 0

        cCosti_Calcolo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.CostiPerTipo(clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali)
        If Not cCosti_Calcolo Is Nothing AndAlso cCosti_Calcolo.Count > 0 Then
            For f = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                Dim item As clCosto_Calcolo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi(f)
                If item.Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali Then
                    ' uso is (Periodo Mod AnnoFine) / AnnoFine. For example, Periodo 30 with
                    ' AnnoFine 20 gives 10 / 20 = 0.50, and with AnnoFine 15 it gives 0 / 15 =
                    ' 0.00.
                    Dim uso As Double = (pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Periodo Mod item.AnnoFine) / item.AnnoFine
                    ' GetValoreFinale is given the Costi element itself and the input period; its
                    ' result fills the last column and the total.
                    Dim valorefinale As Double = pScenarioSelezionatoDallUtente.ValutazioneEconomica.GetValoreFinale(pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi(f), pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Periodo)
                    ' The "_fine" column divides the residual value by Rd at the input period,
                    ' e.g. 300 / 0.6 = 500.00, while "_att" shows the value itself; only the
                    ' latter enters the total.
                    dataSet.Tables("15459Valorifinali").Rows.Add(item.Descrizione, item.AnnoFine, item.Costo.ToString("N2"), uso.ToString("N2"), (valorefinale / pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Rd(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Periodo)).ToString("N2"), valorefinale.ToString("N2"))
                    costoTotaleInizaile += valorefinale
                End If
            Next
        End If
        dataSet.Tables("15459Valorifinali").Rows.Add("Totale", "", "", "", "", costoTotaleInizaile.ToString("N2"))
        WordDocument.MailMerge.ExecuteNestedGroup(dataSet, nameGroups)

        '-------------------------------------------------------------------------------------
        '--- 15459Detrazionifiscali
        '-------------------------------------------------------------------------------------
        dataSet = New DataSet()
        dataSet.Tables.Add("15459Detrazionifiscali")
        dataSet.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali", GetType(System.String))
        dataSet.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali_anno", GetType(System.String))
        dataSet.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali_annualita", GetType(System.String))
        dataSet.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali_tasso", GetType(System.String))
        dataSet.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali_tot", GetType(System.String))

        nameGroups.Clear()
        itemGroup = New DictionaryEntry("15459Detrazionifiscali", String.Empty)
        nameGroups.Add(itemGroup)

        costoTotaleInizaile = 0

        ' The LINQ query is evaluated lazily; Count enumerates it just to check that a negative
        ' incentive exists, and the loop below repeats both conditions while scanning Costi by
        ' index.
        cCosti_Calcolo = (From x In pScenarioSelezionatoDallUtente.ValutazioneEconomica.CostiPerTipo(clCosto_Calcolo.E_TIPO_COSTO.Incentivi) Where x.Costo < 0)
        If Not cCosti_Calcolo Is Nothing AndAlso cCosti_Calcolo.Count > 0 Then
            For f = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                Dim item As clCosto_Calcolo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi(f)
                If item.Tipo = clCosto_Calcolo.E_TIPO_COSTO.Incentivi Then
                    If item.Costo < 0 Then
                        ' Every row uses fpv and ValoriAttualizzati at DatiOutput.Periodo; the
                        ' entry's AnnoFine is only displayed. Negative incentives give a negative
                        ' total.
                        dataSet.Tables("15459Detrazionifiscali").Rows.Add(item.Descrizione, item.Costo.ToString("N2"), item.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.fpv(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo).ToString("N3"), pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, f).ToString("N2"))
                        costoTotaleInizaile += pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, f)
                    End If
                End If
            Next
        End If
        dataSet.Tables("15459Detrazionifiscali").Rows.Add("Totale", "", "", "", costoTotaleInizaile.ToString("N2"))
        WordDocument.MailMerge.ExecuteNestedGroup(dataSet, nameGroups)


        '-------------------------------------------------------------------------------------
        '--- Andamento15459
        '-------------------------------------------------------------------------------------
        Dim inizio As Integer = pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Periodo
        ' The yearly arrays are laid out five years per row, so numeroRighe is Length / 5 rounded
        ' up. Example: 23 entries give 23 \ 5 = 4 with remainder 3, so 5 rows.
        Dim numeroRighe As Integer = pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.CostiAnnuali.Length \ 5
        If pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.CostiAnnuali.Length Mod 5 <> 0 Then numeroRighe += 1

        dataSet = New DataSet()
        dataSet.Tables.Add("andamento15459")
        dataSet.Tables("andamento15459").Columns.Add("Anno0", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("Anno1", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("Anno2", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("Anno3", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("Anno4", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("CostoA0", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("CostoA1", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("CostoA2", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("CostoA3", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("CostoA4", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("Benef0", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("Benef1", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("Benef2", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("Benef3", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("Benef4", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("FlusCas0", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("FlusCas1", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("FlusCas2", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("FlusCas3", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("FlusCas4", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("FlusCum0", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("FlusCum1", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("FlusCum2", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("FlusCum3", GetType(System.String))
        dataSet.Tables("andamento15459").Columns.Add("FlusCum4", GetType(System.String))

        nameGroups.Clear()
        itemGroup = New DictionaryEntry("andamento15459", String.Empty)
        nameGroups.Add(itemGroup)

        With pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput
            ' Each array has five slots (0 to 4) matching the five column groups; they are reused
            ' across rows and fully overwritten on every pass, so nothing carries over from an
            ' earlier row.
            Dim dati(4) As String
            Dim costi(4) As String
            Dim benifici(4) As String
            Dim flussoCassa(4) As String
            Dim flussoCumulato(4) As String
            For f = 0 To numeroRighe - 1
                For g = 0 To 4
                    ' Slots past the end of CostiAnnuali become "-", so with 23 entries the last
                    ' row holds years 20 to 22 plus two "-" cells. Benifici, FlussiCassa and
                    ' FlussiCumulato are read at the same positions, so they must be at least as
                    ' long as CostiAnnuali.
                    If g + 5 * f < .CostiAnnuali.Length Then
                        ' Labels use the array index directly, so the first element is shown as
                        ' "Anno 0".
                        dati(g) = "Anno " & (g + 5 * f)
                        costi(g) = .CostiAnnuali(g + 5 * f).ToString("N2")
                        benifici(g) = .Benifici(g + 5 * f).ToString("N2")
                        flussoCassa(g) = .FlussiCassa(g + 5 * f).ToString("N2")
                        flussoCumulato(g) = .FlussiCumulato(g + 5 * f).ToString("N2")
                    Else
                        dati(g) = "-"
                        costi(g) = "-"
                        benifici(g) = "-"
                        flussoCassa(g) = "-"
                        flussoCumulato(g) = "-"
                    End If
                Next
                ' The argument order must match the column order: five labels, then five each of
                ' costs, benefits, cash flow and cumulative flow.
                dataSet.Tables("andamento15459").Rows.Add(dati(0), dati(1), dati(2), dati(3), dati(4), costi(0), costi(1), costi(2), costi(3), costi(4), benifici(0), benifici(1), benifici(2), benifici(3), benifici(4), flussoCassa(0), flussoCassa(1), flussoCassa(2), flussoCassa(3), flussoCassa(4), flussoCumulato(0), flussoCumulato(1), flussoCumulato(2), flussoCumulato(3), flussoCumulato(4))
            Next
        End With
        WordDocument.MailMerge.ExecuteNestedGroup(dataSet, nameGroups)

        '-------------------------------------------------------------------------------------
        '--- indici15459
        '-------------------------------------------------------------------------------------
        dataSet = New DataSet()
        dataSet.Tables.Add("indici15459")
        dataSet.Tables("indici15459").Columns.Add("costoRes", GetType(System.String))
        dataSet.Tables("indici15459").Columns.Add("IP", GetType(System.String))
        dataSet.Tables("indici15459").Columns.Add("TRatt", GetType(System.String))
        dataSet.Tables("indici15459").Columns.Add("CostoGlob", GetType(System.String))
        dataSet.Tables("indici15459").Columns.Add("Incentivo", GetType(System.String))

        nameGroups.Clear()
        itemGroup = New DictionaryEntry("indici15459", String.Empty)
        nameGroups.Add(itemGroup)

        With pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput
            ' Regolabile is reused from zero and becomes the positive sum of the negative
            ' incentives' discounted values, read at inizio rather than at the output period.
            ' Example: values −1,500 and −500 give 2,000.00 under Incentivo.
            Regolabile = 0
            For f = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                If pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi(f).Tipo = clCosto_Calcolo.E_TIPO_COSTO.Incentivi Then
                    If pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi(f).Costo < 0 Then
                        Regolabile -= (pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(inizio, f))
                    End If
                End If
            Next
            ' When the payback is reached, TempoRitornoEsatto is rounded to one decimal away from
            ' zero (7.25 becomes 7.3); otherwise the text "Non raggiunto" is printed. ValoreFinale
            ' fills costoRes and IP gets three decimals.
            dataSet.Tables("indici15459").Rows.Add(.ValoreFinale.ToString("N2"), .IP.ToString("N3"), IIf(.TempoRitornoRaggiunto, Math.Round(.TempoRitornoEsatto, 1, MidpointRounding.AwayFromZero).ToString("N1"), "Non raggiunto"), .CostoGlobale.ToString("N2"), Regolabile.ToString("N2"))
        End With
        WordDocument.MailMerge.ExecuteNestedGroup(dataSet, nameGroups)

        '------------------------------------------------------
        '--- SALVO E CHIUDO IL FILE WORD
        '------------------------------------------------------
        WordDocument.Save(template)
        ' The merged document has just been written to template, which the TX Text Control stage
        ' below reloads; Close releases the DocIO document.
        WordDocument.Close()


        '---------------------------------------------------------------------
        '--- GENERO I GRAFICI PER IL 15459
        '---------------------------------------------------------------------
        Dim gChart As New TERMOLOG.Strumenti.Chart.ctrChartJS()
        ' The chart page is written under ClGlobal.folderTemp with a fixed name, and SvuotaGrafico
        ' is called before the charts are generated into it.
        gChart.NomeFile = System.IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "CONFRONTA_15459_GRAFICI.html")
        gChart.SvuotaGrafico()
        ' The chart uses the scenario-level IP, rounded to three decimals and turned into text
        ' with Str, which always uses a period as decimal mark and adds a leading space for
        ' non-negative numbers. The yearly arrays are copied into new lists.
        TERMOLOG.Strumenti.Chart.ChartHelper.GeneraChart_Confronto_15459(gChart.NomeFile, "containerIP", Str(Math.Round(pScenarioSelezionatoDallUtente.IP, 3)), "containerAndamento", CType(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.CostiAnnuali, System.Collections.Generic.IEnumerable(Of Double)).ToList(), CType(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Benifici, System.Collections.Generic.IEnumerable(Of Double)).ToList(), "containerFlusso", CType(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.FlussiCumulato, System.Collections.Generic.IEnumerable(Of Double)).ToList(), pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.TempoRitornoEsatto, False, False, False, False, 700, 100)
        ' Three exports with indexes 1 to 3, one per chart slot. The insertion loop below looks
        ' for PNG files ending in 1, 2 and 3 in pFoldertemp, and a missing file simply leaves its
        ' slot empty.
        gChart.EsportaPhantom(1600, 0, 0, 1, "", 0, 0)
        gChart.EsportaPhantom(1600, 0, 0, 2, "", 0, 0)
        gChart.EsportaPhantom(1600, 0, 0, 3, "", 0, 0)

        '--------------------------------------------------
        '--- INSERISCO I GRAFICI NEL DOC FINALE
        '--------------------------------------------------
        Dim txt As New TXTextControl.TextControl
        ' CreateControl creates the control's handle without placing it on a form, so the document
        ' can be loaded and edited off-screen.
        txt.CreateControl()

        TERMOLOG.Strumenti.GestoreTxtControl.CaricaFile(txt, template, False)

        Dim nomeImg As String
        ' Matching upper-cases both the field's first parameter and the literal, so it ignores
        ' case; fields with other names are left unchanged.
        For Each item As TXTextControl.ApplicationField In txt.ApplicationFields
            Select Case item.Parameters(0).ToUpper
                Case "grafico15459_1".ToUpper
                    nomeImg = System.IO.Path.Combine(pFoldertemp, "CONFRONTA_15459_GRAFICI1.png")
                    If System.IO.File.Exists(nomeImg) Then
                        ' Moving the selection to the field start makes InserisciImmagine place
                        ' the picture at the placeholder's position.
                        txt.Selection.Start = item.Start
                        With TERMOLOG.Strumenti.Immagini.CaricaImmagine(nomeImg)
                            ' The size is scaled from the page width and the image's own width,
                            ' then multiplied by MaggiorazioneCaratteri. The 0.25 factor here,
                            ' against 0.85 for the other two charts, makes this picture narrower;
                            ' the same value is passed for both dimensions.
                            Dim dimensione As Double = 100 * (0.25 * (txt.Sections.GetItem.Format.PageSize.Width * 0.0254)) / (.Width * 0.026458) * TERMOLOG.Strumenti.GestoreTxtControl.MaggiorazioneCaratteri()
                            TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(txt, nomeImg, True, dimensione, dimensione)
                        End With
                        ' The PNG is deleted once inserted, so on a later run the File.Exists
                        ' check only succeeds for a freshly exported image.
                        eliminaFile(nomeImg)
                    End If
                    ' The field text is cleared in every case, so the placeholder disappears even
                    ' when no image file was found.
                    item.Text = ""
                Case "grafico15459_2".ToUpper
                    nomeImg = System.IO.Path.Combine(pFoldertemp, "CONFRONTA_15459_GRAFICI2.png")
                    If System.IO.File.Exists(nomeImg) Then
                        txt.Selection.Start = item.Start
                        With TERMOLOG.Strumenti.Immagini.CaricaImmagine(nomeImg)
                            Dim dimensione As Double = 100 * (0.85 * (txt.Sections.GetItem.Format.PageSize.Width * 0.0254)) / (.Width * 0.026458) * TERMOLOG.Strumenti.GestoreTxtControl.MaggiorazioneCaratteri()
                            TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(txt, nomeImg, True, dimensione, dimensione)
                        End With
                        eliminaFile(nomeImg)
                    End If
                    item.Text = ""
                Case "grafico15459_3".ToUpper
                    nomeImg = System.IO.Path.Combine(pFoldertemp, "CONFRONTA_15459_GRAFICI3.png")
                    If System.IO.File.Exists(nomeImg) Then
                        txt.Selection.Start = item.Start
                        With TERMOLOG.Strumenti.Immagini.CaricaImmagine(nomeImg)
                            Dim dimensione As Double = 100 * (0.85 * (txt.Sections.GetItem.Format.PageSize.Width * 0.0254)) / (.Width * 0.026458) * TERMOLOG.Strumenti.GestoreTxtControl.MaggiorazioneCaratteri()
                            TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(txt, nomeImg, True, dimensione, dimensione)
                        End With
                        eliminaFile(nomeImg)
                    End If
                    item.Text = ""
            End Select
        Next
        ' The edited document is saved over template a second time, then Dispose releases the
        ' control.
        TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txt, template)
        txt.Dispose()

    End Sub

End Class
