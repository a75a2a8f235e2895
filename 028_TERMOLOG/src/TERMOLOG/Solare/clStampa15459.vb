' Fills a Word mail-merge template with a scenario's economic evaluation and returns the path of
' the merged file. The single shared function copies the template into the temp folder and opens
' it, or works on a document supplied by the caller. It then builds one single-table DataSet per
' template region and merges it. The regions cover the summary, initial, maintenance, disposal,
' periodic, one-off, final-value, deduction, yearly-trend, index and chart sections, all read from
' the scenario's ValutazioneEconomica inputs and outputs. Chart images are exported to temporary
' PNG files, merged as pictures and then disposed, and the document is saved only when this
' function opened it.
Imports System.Windows.Forms
Imports System.IO

Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS

Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti.Chart
Imports System.Drawing
Imports TERMOLOG.Strumenti


Namespace TERMOLOG.Solare
    ''' <summary>
    ''' Holds only the shared report builder, so it keeps no state between calls; everything lives
    ''' in locals and in the temp folder.
    ''' </summary>
    Public Class clStampa15459


        ''' <summary>
        ''' The caller chooses between two modes. Pass wd = Nothing to have the function open,
        ''' merge, save and close its own copy of the template. Pass an open WordDocument to have
        ''' every region merged into it, with saving and closing left to the caller. capitolo is
        ''' written unchanged into the first region. The returned path is always the temp copy of
        ''' the template.
        ''' </summary>
        Public Shared Function stampa15459(pScenarioSelezionatoDallUtente As TERMOLOG.Archivi.Certificazione.Scenario, capitolo As String, Optional ByVal wd As WordDocument = Nothing) As String
            ' With this in force, a failing statement is skipped and execution goes on with the
            ' next one. A missing template, a null collection or an out-of-range index therefore
            ' yields a partly merged document rather than an exception reaching the caller.
            On Error Resume Next
            ' Fixed file name in the shared temp folder, so every call reuses and overwrites the
            ' same output file.
            Dim pFileOut As String = Path.Combine(clGlobal.folderTemp, "Diagnosi_interventi_15459.doc")

            ' The old output is removed and the template copied over it. The copy happens in both
            ' modes, even though it is opened only when no document is passed in.
            If System.IO.File.Exists(pFileOut) Then System.IO.File.Delete(pFileOut)
            ' The template's regions must carry the same names as the DataTables built below, or
            ' their merge fills nothing.
            System.IO.File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_15459_gsf.doc"), pFileOut, True)

            Dim MerDoc As WordDocument
            ' Only a document created here gets these merge settings. A caller-supplied document
            ' keeps whatever MailMerge settings the caller gave it.
            If IsNothing(wd) Then
                MerDoc = New WordDocument
                MerDoc.Open(pFileOut, Syncfusion.DocIO.FormatType.Doc)

                ' Drops template groups that receive no rows and paragraphs left empty.
                ' ClearFields removes merge fields that got no value, so unmatched fields leave no
                ' placeholders in the output.
                MerDoc.MailMerge.RemoveEmptyGroup = True
                MerDoc.MailMerge.RemoveEmptyParagraphs = True
                MerDoc.MailMerge.ClearFields = True
                MerDoc.MailMerge.MappedFields.Clear()
            Else
                ' The caller's document is merged in place; the file at pFileOut is neither opened
                ' nor saved in this mode.
                MerDoc = wd
            End If

            'Definizione dei campi
            Dim CampiDaValorizzare As New ArrayList
            Dim StuffMergeData As System.Collections.DictionaryEntry

            ' A fresh DataSet is built for each region, so each merge call sees only the one table
            ' meant for the region of the same name.
            Dim ds As System.Data.DataSet

            ' Running total reused by most sections. Each section resets it before summing, and
            ' its last value is also printed as that section's "Totale" row.
            Dim costo_totale As Double
            Dim costo_iniziale As Double
            Dim costo_ripristino As Double

            ' Used only to test whether any entry of a given type exists. Rows are taken from the
            ' full Costi list by index instead, because the output matrices are indexed by
            ' position in that list.
            Dim costi As IEnumerable(Of clCosto_Calcolo)
            Dim costo As clCosto_Calcolo

            CampiDaValorizzare.Clear()

            ds = New System.Data.DataSet
            ' Summary region. Its columns are filled positionally by the single Rows.Add below, so
            ' their order here must match the argument order there.
            ds.Tables.Add("g15459")
            ds.Tables("g15459").Columns.Add("capitolo", GetType(String))
            ds.Tables("g15459").Columns.Add("15459R", GetType(String))
            ds.Tables("g15459").Columns.Add("15459Ri", GetType(String))
            ds.Tables("g15459").Columns.Add("15459Anni", GetType(String))
            ds.Tables("g15459").Columns.Add("15459Complessivo", GetType(String))
            ds.Tables("g15459").Columns.Add("15459Attuale", GetType(String))
            ds.Tables("g15459").Columns.Add("15459Equivalenteannuale", GetType(String))
            ds.Tables("g15459").Columns.Add("15459Equivalenteannuale_annualita", GetType(String))
            ds.Tables("g15459").Columns.Add("15459Equivalenteannuale_tasso", GetType(String))
            ds.Tables("g15459").Columns.Add("15459Equivalenteannuale_tot", GetType(String))

            CampiDaValorizzare.Clear()
            StuffMergeData = New System.Collections.DictionaryEntry("g15459", String.Empty)
            CampiDaValorizzare.Add(StuffMergeData)

            ' Starts from the global cost and removes the discounted value of each negative-cost
            ' incentive at the output period. Example: CostoGlobale 10,000 with one such incentive
            ' worth -2,000 gives 12,000, the cost without incentives.
            costo_totale = pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.CostoGlobale

            ' Loops by index over Costi because ValoriAttualizzati is addressed as (year, position
            ' in Costi).
            For i As Integer = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                If pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Item(i).Tipo = TERMOLOG.Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi AndAlso pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Item(i).Costo < 0 Then
                    costo_totale = costo_totale - pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, i)
                End If
            Next

            ' Complessivo gets the total without incentives computed above, while Attuale gets
            ' CostoGlobale as it is. R, Ri and Periodo are stored through the String-typed columns
            ' unformatted, while monetary values use N2 and the factor a uses N3.
            ds.Tables("g15459").Rows.Add(capitolo, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.R, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Ri, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Periodo, costo_totale.ToString("N2"), pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.CostoGlobale.ToString("N2"), "Equivalente annuale", pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Periodo, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.a(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo).ToString("N3"), pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.EquivalenteAnnuale(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo).ToString("N2"))

            ' Merges the summary row into the template region named g15459. This must run before
            ' the DataSet variable is replaced for the next section.
            MerDoc.MailMerge.ExecuteNestedGroup(ds, CampiDaValorizzare)

            'g COSTI INIZIALI
            '------------------------------------------------
            '------------------------------------------------
            ds = New System.Data.DataSet
            ' Initial-costs region: one row per input cost plus a final total row.
            ds.Tables.Add("15459CostiIniziali")
            ds.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali", GetType(String))
            ds.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_costo", GetType(String))
            ds.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_qnt", GetType(String))
            ds.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_det", GetType(String))
            ds.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_tot", GetType(String))
            ds.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_sost", GetType(String))

            CampiDaValorizzare.Clear()
            StuffMergeData = New System.Collections.DictionaryEntry("15459CostiIniziali", String.Empty)
            CampiDaValorizzare.Add(StuffMergeData)

            ' Both accumulators start at zero here, so the Totale row is still written, with 0.00
            ' and "-", when there are no initial costs.
            costo_iniziale = 0
            costo_ripristino = 0

            ' Guards against both a missing and an empty list before iterating.
            If Not pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiIniziali Is Nothing AndAlso pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiIniziali.Count > 0 Then
                For Each _costo As clCosto In pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiIniziali

                    ' Replacement cost for this item over the evaluation, taken from the
                    ' evaluation object; a zero result is shown as "-" in the last column.
                    Dim costo_revisione As Double = pScenarioSelezionatoDallUtente.ValutazioneEconomica.GetCostoSostituzioni(_costo)

                    ' Columns in order: description, unit cost, quantity, deductible flag as
                    ' Sì/No, line total, replacement cost. The line total is Quantita × Costo, so
                    ' 2 × 1,500.00 shows 3,000.00.
                    ds.Tables("15459CostiIniziali").Rows.Add(_costo.Descrizione, _costo.Costo.ToString("N2"), _costo.Quantita, IIf(_costo.Detraibile, "Sì", "No"), (_costo.Quantita * _costo.Costo).ToString("N2"), If(costo_revisione = 0, "-", costo_revisione.ToString("N2")))

                    ' Sums the same products shown per row, so the Totale row matches the sum of
                    ' the line totals.
                    costo_iniziale += _costo.Quantita * _costo.Costo
                    costo_ripristino += costo_revisione
                Next
            End If

            ' Totale row leaves the unit, quantity and deductible cells blank. The replacement
            ' total is shown as "-" when every item had none.
            ds.Tables("15459CostiIniziali").Rows.Add("Totale", "", "", "", costo_iniziale.ToString("N2"), If(costo_ripristino = 0, "-", costo_ripristino.ToString("N2")))

            MerDoc.MailMerge.ExecuteNestedGroup(ds, CampiDaValorizzare)

            '-------------
            ds = New System.Data.DataSet
            ' Maintenance region, fed from the costs from which maintenance is derived.
            ds.Tables.Add("15459CostiManutenzione")
            ds.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione", GetType(String))
            ds.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione_incidenza", GetType(String))
            ds.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione_valore", GetType(String))
            ds.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione_agg", GetType(String))
            ds.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione_anno", GetType(String))


            CampiDaValorizzare.Clear()
            StuffMergeData = New System.Collections.DictionaryEntry("15459CostiManutenzione", String.Empty)
            CampiDaValorizzare.Add(StuffMergeData)

            ' Reset so the maintenance total does not carry over the summary figure computed
            ' earlier.
            costo_totale = 0

            If pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiManutenzioneRicavati IsNot Nothing AndAlso pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiManutenzioneRicavati.Count > 0 Then
                For Each _costo In pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiManutenzioneRicavati

                    ' Yearly maintenance = Costo × Quantita × Perc / 100 + Fisso. Example: base
                    ' 3,000 at 2 % gives 60, plus 50 fixed, so 110.00. The percentage, base and
                    ' fixed part are shown in the earlier columns.
                    ds.Tables("15459CostiManutenzione").Rows.Add(_costo.Descrizione, _costo.CostoManutenzione_Perc.ToString("N2"), (_costo.Quantita * _costo.Costo).ToString("N2"), _costo.CostoManutenzione_Fisso.ToString("N2"), ((_costo.Costo * _costo.Quantita * _costo.CostoManutenzione_Perc / 100) + _costo.CostoManutenzione_Fisso).ToString("N2"))

                    ' Repeats the row formula so the total equals the sum of the last column.
                    costo_totale += (_costo.Costo * _costo.Quantita * _costo.CostoManutenzione_Perc / 100) + _costo.CostoManutenzione_Fisso
                Next
            End If

            ds.Tables("15459CostiManutenzione").Rows.Add("Totale", "", "", "", costo_totale.ToString("N2"))

            MerDoc.MailMerge.ExecuteNestedGroup(ds, CampiDaValorizzare)

            '--------------

            ds = New System.Data.DataSet
            ' Nominal disposal region, listing two sources in one table: costs with derived
            ' disposal and explicit disposal costs.
            ds.Tables.Add("15459CostiSmaltimentoNominali")
            ds.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali", GetType(String))
            ds.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali_incidenza", GetType(String))
            ds.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali_valore", GetType(String))
            ds.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali_agg", GetType(String))
            ds.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali_tot", GetType(String))

            CampiDaValorizzare.Clear()
            StuffMergeData = New System.Collections.DictionaryEntry("15459CostiSmaltimentoNominali", String.Empty)
            CampiDaValorizzare.Add(StuffMergeData)

            costo_totale = 0

            ' Both lists must be non-null, and at least one must have items, before either is
            ' listed. If either list is missing, only the zero Totale row is written.
            If pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiSmaltimentoRicavati IsNot Nothing AndAlso pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiSmaltimento IsNot Nothing AndAlso (pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiSmaltimentoRicavati.Count + pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiSmaltimento.Count) > 0 Then
                For Each _costo In pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiSmaltimentoRicavati

                    ' Derived disposal = Costo × Quantita × Perc / 100 + Fisso, the same structure
                    ' as maintenance but using the disposal percentage and fixed part.
                    ds.Tables("15459CostiSmaltimentoNominali").Rows.Add(_costo.Descrizione, _costo.CostoSmaltimento_Perc.ToString("N2"), (_costo.Quantita * _costo.Costo).ToString("N2"), _costo.CostoSmaltimento_Fisso.ToString("N2"), ((_costo.Costo * _costo.Quantita * _costo.CostoSmaltimento_Perc / 100) + _costo.CostoSmaltimento_Fisso).ToString("N2"))

                    costo_totale += (_costo.Costo * _costo.Quantita * _costo.CostoSmaltimento_Perc / 100) + _costo.CostoSmaltimento_Fisso
                Next
                For Each _costo In pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.CostiSmaltimento

                    ' Explicit disposal costs have no percentage or base, so those cells get the
                    ' literal text "0.00", which is not culture-formatted like the other N2
                    ' values. Both the fixed and total columns carry Quantita × Costo.
                    ds.Tables("15459CostiSmaltimentoNominali").Rows.Add(_costo.Descrizione, "0.00", "0.00", (_costo.Quantita * _costo.Costo).ToString("N2"), (_costo.Quantita * _costo.Costo).ToString("N2"))

                    costo_totale += _costo.Quantita * _costo.Costo
                Next
            End If

            ds.Tables("15459CostiSmaltimentoNominali").Rows.Add("Totale", "", "", "", costo_totale.ToString("N2"))

            MerDoc.MailMerge.ExecuteNestedGroup(ds, CampiDaValorizzare)


            '-------------

            ds = New System.Data.DataSet
            ' Discounted disposal region. The table name is shorter than the column prefix, and
            ' the template region must use the table name.
            ds.Tables.Add("15459CostiSmaltimentoAttualiz")
            ds.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati", GetType(String))
            ds.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_vita", GetType(String))
            ds.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_anno", GetType(String))
            ds.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_costo", GetType(String))
            ds.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_tasso", GetType(String))
            ds.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_valore", GetType(String))


            CampiDaValorizzare.Clear()
            StuffMergeData = New System.Collections.DictionaryEntry("15459CostiSmaltimentoAttualiz", String.Empty)
            CampiDaValorizzare.Add(StuffMergeData)

            costo_totale = 0

            ' The filtered list only decides whether the section has content. The rows come from
            ' the indexed loop below, so ValoriFinali can be read at column i.
            costi = pScenarioSelezionatoDallUtente.ValutazioneEconomica.CostiPerTipo(Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento)
            If Not costi Is Nothing AndAlso costi.Count > 0 Then
                For i As Integer = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                    costo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Item(i)
                    If costo.Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento Then
                        ' Year at which factors are read: the item's end year capped at the output
                        ' period. Example: Periodo 20 with AnnoFine 15 gives 15, and with AnnoFine
                        ' 25 gives 20.
                        Dim I2 As Integer = IIf(costo.AnnoFine < pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, costo.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo)
                        ' The rate cell shows "VAR" when the period spans at least two lifetimes
                        ' of the item. Example: Periodo 30 with AnnoFine 15 gives 2, so "VAR";
                        ' with AnnoFine 20 it gives 1.5, so Rd at year 20 is shown. The value
                        ' column and the total both read ValoriFinali at the full period.
                        ds.Tables("15459CostiSmaltimentoAttualiz").Rows.Add(costo.Descrizione, costo.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, costo.Costo.ToString("N2"), IIf(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo / costo.AnnoFine >= 2, "VAR", pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Rd(I2).ToString("N3")), pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriFinali(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, i).ToString("N2"))
                        costo_totale += pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriFinali(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, i)
                    End If
                    costo = Nothing
                Next
            End If
            ds.Tables("15459CostiSmaltimentoAttualiz").Rows.Add("Totale", "", "", "", "", costo_totale.ToString("N2"))
            MerDoc.MailMerge.ExecuteNestedGroup(ds, CampiDaValorizzare)

            '-------------

            ds = New System.Data.DataSet
            ' Periodic costs region: only periodic entries with a strictly positive cost.
            ds.Tables.Add("15459CostiPeriodici")
            ds.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici", GetType(String))
            ds.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici_anno", GetType(String))
            ds.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici_annualita", GetType(String))
            ds.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici_tasso", GetType(String))
            ds.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici_tot", GetType(String))

            CampiDaValorizzare.Clear()
            StuffMergeData = New System.Collections.DictionaryEntry("15459CostiPeriodici", String.Empty)
            CampiDaValorizzare.Add(StuffMergeData)

            costo_totale = 0

            costi = pScenarioSelezionatoDallUtente.ValutazioneEconomica.CostiPerTipo(Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici)
            If Not costi Is Nothing AndAlso costi.Count > 0 Then
                For i As Integer = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                    costo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Item(i)
                    ' Entries with Costo <= 0 are left to the revenues table below, so each
                    ' periodic entry appears in exactly one of the two tables.
                    If costo.Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici AndAlso costo.Costo > 0 Then
                        Dim I2 As Integer = IIf(costo.AnnoFine < pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, costo.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo)
                        ' Year column shows AnnoFine. The factor fpv and the discounted value are
                        ' both read at the capped year I2, so an item ending after the period is
                        ' valued at the period's last year.
                        ds.Tables("15459CostiPeriodici").Rows.Add(costo.Descrizione, costo.Costo.ToString("N2"), costo.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.fpv(I2).ToString("N3"), pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(I2, i).ToString("N2"))
                        costo_totale += pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(I2, i)
                    End If
                    costo = Nothing
                Next
            End If

            ds.Tables("15459CostiPeriodici").Rows.Add("Totale", "", "", "", costo_totale.ToString("N2"))

            MerDoc.MailMerge.ExecuteNestedGroup(ds, CampiDaValorizzare)

            '--------------

            ds = New System.Data.DataSet
            ' Periodic revenues region, with the same column layout and capped-year lookup as
            ' periodic costs.
            ds.Tables.Add("15459RicaviPeriodici")
            ds.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici", GetType(String))
            ds.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici_anno", GetType(String))
            ds.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici_annualita", GetType(String))
            ds.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici_tasso", GetType(String))
            ds.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici_tot", GetType(String))

            CampiDaValorizzare.Clear()
            StuffMergeData = New System.Collections.DictionaryEntry("15459RicaviPeriodici", String.Empty)
            CampiDaValorizzare.Add(StuffMergeData)

            costo_totale = 0

            costi = pScenarioSelezionatoDallUtente.ValutazioneEconomica.CostiPerTipo(Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici)
            If Not costi Is Nothing AndAlso costi.Count > 0 Then
                For i As Integer = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                    costo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Item(i)
                    ' Rows here are the periodic entries whose cost is zero or negative, the
                    ' complement of the positive test used for periodic costs.
                    If costo.Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici AndAlso costo.Costo <= 0 Then
                        Dim I2 As Integer = IIf(costo.AnnoFine < pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, costo.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo)
                        ds.Tables("15459RicaviPeriodici").Rows.Add(costo.Descrizione, costo.Costo.ToString("N2"), costo.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.fpv(I2).ToString("N3"), pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(I2, i).ToString("N2"))
                        costo_totale += pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(I2, i)
                    End If
                    costo = Nothing
                Next
            End If
            ds.Tables("15459RicaviPeriodici").Rows.Add("Totale", "", "", "", costo_totale.ToString("N2"))

            MerDoc.MailMerge.ExecuteNestedGroup(ds, CampiDaValorizzare)

            '--------------
            ds = New System.Data.DataSet
            ' One-off costs region.
            ds.Tables.Add("15459CostiUnaTantum")
            ds.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum", GetType(String))
            ds.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum_anno", GetType(String))
            ds.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum_annualita", GetType(String))
            ds.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum_tasso", GetType(String))
            ds.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum_tot", GetType(String))

            CampiDaValorizzare.Clear()
            StuffMergeData = New System.Collections.DictionaryEntry("15459CostiUnaTantum", String.Empty)
            CampiDaValorizzare.Add(StuffMergeData)

            costo_totale = 0

            costi = pScenarioSelezionatoDallUtente.ValutazioneEconomica.CostiPerTipo(Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum)
            If Not costi Is Nothing AndAlso costi.Count > 0 Then
                For i As Integer = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                    costo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Item(i)
                    ' Year column shows AnnoInizio, while the factor and the value are looked up
                    ' at the capped AnnoFine year I2. The value is taken from ValoriFinali rather
                    ' than ValoriAttualizzati.
                    If costo.Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum Then
                        Dim I2 As Integer = IIf(costo.AnnoFine < pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, costo.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo)
                        ds.Tables("15459CostiUnaTantum").Rows.Add(costo.Descrizione, costo.Costo.ToString("N2"), costo.AnnoInizio, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Rd(I2).ToString("N3"), pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriFinali(I2, i).ToString("N2"))
                        costo_totale += pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriFinali(I2, i)
                    End If
                    costo = Nothing
                Next
            End If


            ds.Tables("15459CostiUnaTantum").Rows.Add("Totale", "", "", "", costo_totale.ToString("N2"))

            MerDoc.MailMerge.ExecuteNestedGroup(ds, CampiDaValorizzare)

            '------------

            ds = New System.Data.DataSet
            ' Final values region: residual value of items still in use at the end of the
            ' evaluation period.
            ds.Tables.Add("15459Valorifinali")
            ds.Tables("15459Valorifinali").Columns.Add("15459Valorifinali", GetType(String))
            ds.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_vita", GetType(String))
            ds.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_inizio", GetType(String))
            ds.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_uso", GetType(String))
            ds.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_fine", GetType(String))
            ds.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_att", GetType(String))


            CampiDaValorizzare.Clear()
            StuffMergeData = New System.Collections.DictionaryEntry("15459Valorifinali", String.Empty)
            CampiDaValorizzare.Add(StuffMergeData)

            costo_totale = 0

            costi = pScenarioSelezionatoDallUtente.ValutazioneEconomica.CostiPerTipo(Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.ValoriFinali)
            If Not costi Is Nothing AndAlso costi.Count > 0 Then
                For i As Integer = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                    costo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Item(i)
                    If costo.Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.ValoriFinali Then
                        ' Fraction of the current life cycle used when the period ends: (Periodo
                        ' Mod AnnoFine) / AnnoFine. Example: Periodo 30 with AnnoFine 20 gives 10
                        ' / 20 = 0.50. A period that is an exact multiple of the lifetime gives 0.
                        Dim uso As Double = (pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Periodo Mod costo.AnnoFine) / costo.AnnoFine
                        ' Residual value is computed by the evaluation object for this entry at
                        ' the input period. It is shown in the last column and summed into the
                        ' total.
                        Dim valFine As Double = pScenarioSelezionatoDallUtente.ValutazioneEconomica.GetValoreFinale(pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Item(i), pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Periodo)
                        ' The second-to-last column divides that residual value by Rd at the input
                        ' period; the last column shows the residual value itself.
                        ds.Tables("15459Valorifinali").Rows.Add(costo.Descrizione, costo.AnnoFine, costo.Costo.ToString("N2"), uso.ToString("N2"), ((valFine) / pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Rd(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Periodo)).ToString("N2"), valFine.ToString("N2"))
                        costo_totale += valFine
                    End If
                    costo = Nothing
                Next
            End If

            ds.Tables("15459Valorifinali").Rows.Add("Totale", "", "", "", "", costo_totale.ToString("N2"))

            MerDoc.MailMerge.ExecuteNestedGroup(ds, CampiDaValorizzare)


            ds = New System.Data.DataSet
            ' Tax deduction region: incentive entries with a negative cost.
            ds.Tables.Add("15459Detrazionifiscali")
            ds.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali", GetType(String))
            ds.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali_anno", GetType(String))
            ds.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali_annualita", GetType(String))
            ds.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali_tasso", GetType(String))
            ds.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali_tot", GetType(String))

            CampiDaValorizzare.Clear()
            StuffMergeData = New System.Collections.DictionaryEntry("15459Detrazionifiscali", String.Empty)
            CampiDaValorizzare.Add(StuffMergeData)

            costo_totale = 0

            ' The Where keeps only negative incentives, matching the test inside the loop, so the
            ' section is skipped when there are none.
            costi = pScenarioSelezionatoDallUtente.ValutazioneEconomica.CostiPerTipo(Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi).Where(Function(x) x.Costo < 0)
            If Not costi Is Nothing AndAlso costi.Count > 0 Then
                For i As Integer = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                    costo = pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Item(i)
                    If costo.Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi AndAlso costo.Costo < 0 Then
                        ' Unlike the periodic sections, the factor and the value are both read at
                        ' the full output period, not at a capped year.
                        ds.Tables("15459Detrazionifiscali").Rows.Add(costo.Descrizione, costo.Costo.ToString("N2"), costo.AnnoFine, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.fpv(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo).ToString("N3"), pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, i).ToString("N2"))
                        costo_totale += pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.ValoriAttualizzati(pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Periodo, i)
                    End If
                    costo = Nothing
                Next
            End If

            ds.Tables("15459Detrazionifiscali").Rows.Add("Totale", "", "", "", costo_totale.ToString("N2"))

            MerDoc.MailMerge.ExecuteNestedGroup(ds, CampiDaValorizzare)

            '-------------------

            Dim colonne As Integer = pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Periodo
            ' Rows of five years each, rounded up. Example: 31 yearly values (years 0 to 30) give
            ' 31 \ 5 = 6 with remainder 1, so 7 rows.
            Dim righe As Integer = pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.CostiAnnuali.Length \ 5
            If pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.CostiAnnuali.Length Mod 5 <> 0 Then righe = righe + 1

            ds = New System.Data.DataSet
            ' Trend table laid out five years across. Each block of columns (year, costs,
            ' benefits, cash flow, cumulative flow) has slots 0 to 4.
            ds.Tables.Add("andamento15459")
            ds.Tables("andamento15459").Columns.Add("Anno0", GetType(String))
            ds.Tables("andamento15459").Columns.Add("Anno1", GetType(String))
            ds.Tables("andamento15459").Columns.Add("Anno2", GetType(String))
            ds.Tables("andamento15459").Columns.Add("Anno3", GetType(String))
            ds.Tables("andamento15459").Columns.Add("Anno4", GetType(String))
            ds.Tables("andamento15459").Columns.Add("CostoA0", GetType(String))
            ds.Tables("andamento15459").Columns.Add("CostoA1", GetType(String))
            ds.Tables("andamento15459").Columns.Add("CostoA2", GetType(String))
            ds.Tables("andamento15459").Columns.Add("CostoA3", GetType(String))
            ds.Tables("andamento15459").Columns.Add("CostoA4", GetType(String))
            ds.Tables("andamento15459").Columns.Add("Benef0", GetType(String))
            ds.Tables("andamento15459").Columns.Add("Benef1", GetType(String))
            ds.Tables("andamento15459").Columns.Add("Benef2", GetType(String))
            ds.Tables("andamento15459").Columns.Add("Benef3", GetType(String))
            ds.Tables("andamento15459").Columns.Add("Benef4", GetType(String))
            ds.Tables("andamento15459").Columns.Add("FlusCas0", GetType(String))
            ds.Tables("andamento15459").Columns.Add("FlusCas1", GetType(String))
            ds.Tables("andamento15459").Columns.Add("FlusCas2", GetType(String))
            ds.Tables("andamento15459").Columns.Add("FlusCas3", GetType(String))
            ds.Tables("andamento15459").Columns.Add("FlusCas4", GetType(String))
            ds.Tables("andamento15459").Columns.Add("FlusCum0", GetType(String))
            ds.Tables("andamento15459").Columns.Add("FlusCum1", GetType(String))
            ds.Tables("andamento15459").Columns.Add("FlusCum2", GetType(String))
            ds.Tables("andamento15459").Columns.Add("FlusCum3", GetType(String))
            ds.Tables("andamento15459").Columns.Add("FlusCum4", GetType(String))


            CampiDaValorizzare.Clear()
            StuffMergeData = New System.Collections.DictionaryEntry("andamento15459", String.Empty)
            CampiDaValorizzare.Add(StuffMergeData)

            With pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput
                ' Buffers for one table row. Every slot is rewritten on each pass, so no value
                ' from the previous row survives.
                Dim anno(4) As String
                Dim costiSostenuti(4) As String
                Dim benefici(4) As String
                Dim flussoCassa(4) As String
                Dim flussoCumulato(4) As String

                ' Row i covers years 5i to 5i + 4. Example: in row 1, slot 2 maps to year 7.
                For i As Integer = 0 To righe - 1
                    For j As Integer = 0 To 4
                        ' Slots beyond the last year are filled with "-" so the final row is
                        ' always complete. Example: with 31 values, row 6 holds year 30 followed
                        ' by four dashes.
                        If j + 5 * i < .CostiAnnuali.Length Then
                            ' VB evaluates + before &, so the year number is computed first: i =
                            ' 1, j = 2 gives "Anno 7".
                            anno(j) = "Anno " & j + 5 * i
                            costiSostenuti(j) = .CostiAnnuali(j + 5 * i).ToString("N2")
                            ' All four series are indexed with the same year. They are assumed to
                            ' be at least as long as CostiAnnuali, which is the array that sets
                            ' the bounds.
                            benefici(j) = .Benifici(j + 5 * i).ToString("N2")
                            flussoCassa(j) = .FlussiCassa(j + 5 * i).ToString("N2")
                            flussoCumulato(j) = .FlussiCumulato(j + 5 * i).ToString("N2")
                        Else
                            anno(j) = "-"
                            costiSostenuti(j) = "-"
                            benefici(j) = "-"
                            flussoCassa(j) = "-"
                            flussoCumulato(j) = "-"
                        End If
                    Next
                    ds.Tables("andamento15459").Rows.Add(anno(0), anno(1), anno(2), anno(3), anno(4), costiSostenuti(0), costiSostenuti(1), costiSostenuti(2), costiSostenuti(3), costiSostenuti(4), benefici(0), benefici(1), benefici(2), benefici(3), benefici(4), flussoCassa(0), flussoCassa(1), flussoCassa(2), flussoCassa(3), flussoCassa(4), flussoCumulato(0), flussoCumulato(1), flussoCumulato(2), flussoCumulato(3), flussoCumulato(4))
                Next
            End With

            MerDoc.MailMerge.ExecuteNestedGroup(ds, CampiDaValorizzare)

            'indici
            '-------------------
            ds = New System.Data.DataSet
            ' Indices region: a single row of headline results.
            ds.Tables.Add("indici15459")
            ds.Tables("indici15459").Columns.Add("costoRes", GetType(String))
            ds.Tables("indici15459").Columns.Add("IP", GetType(String))
            ds.Tables("indici15459").Columns.Add("TRatt", GetType(String))
            ds.Tables("indici15459").Columns.Add("CostoGlob", GetType(String))
            ds.Tables("indici15459").Columns.Add("Incentivo", GetType(String))

            CampiDaValorizzare.Clear()
            StuffMergeData = New System.Collections.DictionaryEntry("indici15459", String.Empty)
            CampiDaValorizzare.Add(StuffMergeData)

            With pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput
                ' Payback time rounded to one decimal with halves away from zero. Example: 7.25
                ' becomes 7.3, where the default banker's rounding would give 7.2.
                Dim TRatt As String = Math.Round(.TempoRitornoEsatto, 1, MidpointRounding.AwayFromZero).ToString("N1")

                costo_totale = 0
                ' Recomputes the incentive total at the input period by subtracting each negative
                ' incentive's discounted value, so negative values add up to a positive amount.
                For i As Integer = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                    If pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Item(i).Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi AndAlso pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Item(i).Costo < 0 Then
                        costo_totale = costo_totale - .ValoriAttualizzati(colonne, i)
                    End If
                Next

                ' Payback is shown only when TempoRitornoRaggiunto is set, otherwise the text "Non
                ' raggiunto". IIf evaluates both branches, but both are already-computed strings.
                ds.Tables("indici15459").Rows.Add(.ValoreFinale.ToString("N2"), .IP.ToString("N3"), IIf(.TempoRitornoRaggiunto, TRatt, "Non raggiunto"), .CostoGlobale.ToString("N2"), costo_totale.ToString("N2"))
            End With

            MerDoc.MailMerge.ExecuteNestedGroup(ds, CampiDaValorizzare)

            '--------------
            'Grafici 
            '-------------------

            Dim Grafico_CONFRONTA_15459 As New ctrChartJS
            ' The chart HTML is written to the temp folder. The code below reads PNGs named after
            ' it with the suffixes 1, 2 and 3.
            Grafico_CONFRONTA_15459.NomeFile = System.IO.Path.Combine(clGlobal.folderTemp, "CONFRONTA_15459_GRAFICI.html")

            ' The chart is cleared before being regenerated, so series from an earlier call are
            ' not carried into this report.
            Grafico_CONFRONTA_15459.SvuotaGrafico()
            ' Three chart containers: IP, yearly costs against benefits, and cumulative flow with
            ' the payback time. Str formats the rounded IP with a period as decimal separator and
            ' a leading space for non-negative values, whatever the current culture.
            ChartHelper.GeneraChart_Confronto_15459(Grafico_CONFRONTA_15459.NomeFile, "containerIP", Str(Math.Round(pScenarioSelezionatoDallUtente.IP, 3)), "containerAndamento", pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.CostiAnnuali.ToList, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.Benifici.ToList, "containerFlusso", pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.FlussiCumulato.ToList, pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput.TempoRitornoEsatto, False, False, False, False, 700, 100)
            ' Chart exports 1 to 3, in the order matching the three PNG files loaded below.
            Grafico_CONFRONTA_15459.EsportaPhantom(1600, 0, 0, 1, "", False, False)
            Grafico_CONFRONTA_15459.EsportaPhantom(1600, 0, 0, 2, "", False, False)
            Grafico_CONFRONTA_15459.EsportaPhantom(1600, 0, 0, 3, "", False, False)

            ds = New System.Data.DataSet
            ds.Tables.Add("grafici")
            ' Image-typed columns make the merge insert the values as pictures rather than as
            ' text.
            ds.Tables("grafici").Columns.Add("grafico15459_1", GetType(System.Drawing.Image))
            ds.Tables("grafici").Columns.Add("grafico15459_2", GetType(System.Drawing.Image))
            ds.Tables("grafici").Columns.Add("grafico15459_3", GetType(System.Drawing.Image))


            CampiDaValorizzare.Clear()
            StuffMergeData = New System.Collections.DictionaryEntry("grafici", String.Empty)
            CampiDaValorizzare.Add(StuffMergeData)

            Dim fileGrafico As String = Path.Combine(clGlobal.folderTemp, "CONFRONTA_15459_GRAFICI1.png")
            Dim graf As Image = Nothing
            ' A missing PNG leaves its image as Nothing, so that slot of the merged row has no
            ' picture.
            If File.Exists(fileGrafico) Then
                Dim grafOrig As Image = Strumenti.Immagini.CaricaImmagine(fileGrafico)
                ' The IP chart is scaled to 200, the two trend charts below to 650. Ridimensiona
                ' returns a new image, so the loaded one is released.
                graf = Strumenti.Immagini.Ridimensiona(grafOrig, 200)
                If grafOrig IsNot Nothing Then grafOrig.Dispose()
                ' The PNG is deleted right after loading, so a later call cannot pick up a stale
                ' chart if its own export fails.
                File.Delete(fileGrafico)
            End If

            fileGrafico = Path.Combine(clGlobal.folderTemp, "CONFRONTA_15459_GRAFICI2.png")
            Dim graf2 As Image = Nothing
            If File.Exists(fileGrafico) Then
                Dim grafOrig As Image = Strumenti.Immagini.CaricaImmagine(fileGrafico)
                ' The two trend charts get the wider size; the loaded original is released once
                ' the resized copy exists.
                graf2 = Strumenti.Immagini.Ridimensiona(grafOrig, 650)
                If grafOrig IsNot Nothing Then grafOrig.Dispose()
                File.Delete(fileGrafico)
            End If

            fileGrafico = Path.Combine(clGlobal.folderTemp, "CONFRONTA_15459_GRAFICI3.png")
            Dim graf3 As Image = Nothing
            If File.Exists(fileGrafico) Then
                Dim grafOrig As Image = Strumenti.Immagini.CaricaImmagine(fileGrafico)
                graf3 = Strumenti.Immagini.Ridimensiona(grafOrig, 650)
                If grafOrig IsNot Nothing Then grafOrig.Dispose()
                File.Delete(fileGrafico)
            End If

            ' One row carries all three images, in the column order declared above.
            ds.Tables("grafici").Rows.Add(graf, graf2, graf3)

            MerDoc.MailMerge.ExecuteNestedGroup(ds, CampiDaValorizzare)

            ' The images are disposed only after the merge has read them; disposing them earlier
            ' would hand the merge released bitmaps.
            If graf IsNot Nothing Then graf.Dispose()
            If graf2 IsNot Nothing Then graf2.Dispose()
            If graf3 IsNot Nothing Then graf3.Dispose()

            'END
            '-------------------
            '-------------------
            'stampa riepilogo (raffronto)
            '-------------------
            '-------------------
            If IsNothing(wd) Then
                MerDoc.Save(pFileOut)
                MerDoc.Close()
            End If

            ' The same temp path is returned in both modes. It holds the merged report only when
            ' no document was passed in.
            Return pFileOut
        End Function

    End Class

End Namespace
