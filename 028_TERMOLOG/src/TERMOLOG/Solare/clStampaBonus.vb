' Builds a Word report of tax-deduction options for a photovoltaic system and returns the path of
' the finished file. The template is copied into the temp folder, opened with DocIO, and filled by
' a fixed sequence of nested mail merges. Each merge uses a new DataSet whose single table name
' matches a merge group in the template. When a bonus or payment case does not apply, that group
' gets a table with no rows, and RemoveEmptyGroup removes it. The bonus sections set two flags
' (bonus110, sbonusCasa) and the deduction caps, and the later direct-deduction, invoice-discount,
' credit-transfer and loan sections depend on them. filtraTagHTML cleans each bonus note before it
' is merged.
Imports System.IO
Imports Syncfusion.DocIO.DLS

Namespace TERMOLOG.Solare
Public Class clStampaBonus
    ''' <summary>
    ''' Scenario supplies only the per-bonus accessibility, deductible spending, deduction and
    ''' notes. Every other value comes from clGlobal.impiantoSolareF and its wizard, so those must
    ''' be loaded before the call. Returns the path of the saved file in the temp folder.
    ''' </summary>
    Public Shared Function stampaAccessoDetrazioni(ByVal scenario As Archivi.Certificazione.Scenario) As String

        ' Any statement that throws ends the function and the exception reaches the caller. The
        ' path is returned only after the template has been copied, merged and saved.
        On Error GoTo 0

        ' The output name is fixed, so each call deletes and overwrites the previous report in the
        ' temp folder. A caller still holding that file open will make the delete or copy throw.
        Dim _filename = Path.Combine(clGlobal.folderTemp, "Fotovoltaico_valutazione.doc")
        If File.Exists(_filename) Then File.Delete(_filename)
        File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates(), "Fotovoltaico_valutazione.doc"), _filename, True)

        Dim auto As New WordDocument()
        'Open the template document.
        auto.Open(_filename, Syncfusion.DocIO.FormatType.Doc)

        ' RemoveEmptyGroup is what lets every "empty table" branch below remove its section.
        ' ClearFields blanks any merge field left without a value, so template fields with no
        ' matching column do not stay visible.
        auto.MailMerge.RemoveEmptyGroup = True
        auto.MailMerge.RemoveEmptyParagraphs = True
        auto.MailMerge.ClearFields = True
        'clear the mapped fields
        auto.MailMerge.MappedFields.Clear()

        ' lista always holds exactly one DictionaryEntry, whose key names the table and group to
        ' merge. It is cleared and refilled before each ExecuteNestedGroup call, and pair is
        ' reused in the same way.
        Dim lista As New ArrayList
        Dim pair As DictionaryEntry

        Dim dati As New DataSet

        'TABELLA VALUTAZIONE GENERALE
        dati.Tables.Add("valutazione")
        ' Column names must match the merge field names inside the template's "valutazione" group.
        ' All columns are strings, so numbers are formatted here rather than by the template.
        dati.Tables("valutazione").Columns.Add("Villetta_condominio", GetType(String))
        dati.Tables("valutazione").Columns.Add("Greed_accumulo_stand", GetType(String))
        dati.Tables("valutazione").Columns.Add("CostoFOTO", GetType(String))
        dati.Tables("valutazione").Columns.Add("CostoBatterie", GetType(String))
        dati.Tables("valutazione").Columns.Add("NrUI", GetType(String))
        dati.Tables("valutazione").Columns.Add("IRPEF", GetType(String))
        dati.Tables("valutazione").Columns.Add("Condominiale", GetType(String))
        dati.Tables("valutazione").Columns.Add("demolizione", GetType(String))
        dati.Tables("valutazione").Columns.Add("SuperEcobonus", GetType(String))
        dati.Tables("valutazione").Columns.Add("Comma1A", GetType(String))
        dati.Tables("valutazione").Columns.Add("Comma1B", GetType(String))
        dati.Tables("valutazione").Columns.Add("Comma1C", GetType(String))
        dati.Tables("valutazione").Columns.Add("SuperSismabonus", GetType(String))
        dati.Tables("valutazione").Columns.Add("CostoSuperSismabonus", GetType(String))


        lista.Clear()
        pair = New DictionaryEntry("valutazione", String.Empty)
        lista.Add(pair)

        Dim edificio As String = ""
        ' A TipoEdificio value not listed here leaves the label empty, and ClearFields then shows
        ' nothing for that field.
        Select Case clGlobal.impiantoSolareF.TipoEdificio
            Case Archivi.Solare.clWizardPhv.ETIPOEDIFICIO.villetta
                edificio = "Villetta"
            Case Archivi.Solare.clWizardPhv.ETIPOEDIFICIO.condominio
                edificio = "Condominio"
            Case Archivi.Solare.clWizardPhv.ETIPOEDIFICIO.altro
                edificio = "Altro"
        End Select
        Dim impianto As String = ""
        Select Case clGlobal.impiantoSolareF.TipoImpianto
            Case Archivi.Solare.clSolarePhv.E_TIPO_IMPIANTO.GridConnected
                impianto = "Grid connected"
            Case Archivi.Solare.clSolarePhv.E_TIPO_IMPIANTO.Standalone
                impianto = "Stand alone"
            Case Archivi.Solare.clSolarePhv.E_TIPO_IMPIANTO.Storage
                impianto = "Storage"
        End Select

        Dim demolizione As String = ""
        ' Bonus_Demolizione is a numeric code from 0 to 4 that selects the works label. Any other
        ' value leaves the label empty.
        Select Case clGlobal.impiantoSolareF.wizard.Bonus_Demolizione
            Case 0
                demolizione = "Demolizione e ricostruzione"
            Case 1
                demolizione = "Ristrutturazione edilizia"
            Case 2
                demolizione = "Nuova costruzione"
            Case 3
                demolizione = "Manutenzione straordinaria"
            Case 4
                demolizione = "Restauro e risanamento conservativo"
        End Select

        ' Values are matched to columns by position, so this order must follow the Columns.Add
        ' order above. N2 uses the current culture's separators, and booleans become "SI" or "NO".
        dati.Tables("valutazione").Rows.Add(edificio,
                                            impianto,
                                            clGlobal.impiantoSolareF.wizard.Bonus_Importo.ToString("N2"),
                                            clGlobal.impiantoSolareF.wizard.Bonus_Importo_Batterie.ToString("N2"),
                                            clGlobal.impiantoSolareF.NumUnita,
                                            IIf(clGlobal.impiantoSolareF.wizard.Bonus_Irpef, "SI", "NO"),
                                            IIf(clGlobal.impiantoSolareF.wizard.Bonus_ImpiantoInCondominioResidenziale, "SI", "NO"),
                                            demolizione,
                                            IIf(clGlobal.impiantoSolareF.wizard.Bonus_InterventiTrainanti_EcoBonus, "SI", "NO"),
                                            IIf(clGlobal.impiantoSolareF.wizard.Bonus_InterventiTrainanti_1a, "SI", "NO"),
                                            IIf(clGlobal.impiantoSolareF.wizard.Bonus_InterventiTrainanti_1b, "SI", "NO"),
                                            IIf(clGlobal.impiantoSolareF.wizard.Bonus_InterventiTrainanti_1c, "SI", "NO"),
                                            IIf(clGlobal.impiantoSolareF.wizard.Bonus_InterventiTrainanti_SismaBonus, "SI", "NO"),
                                            clGlobal.impiantoSolareF.wizard.Bonus_InterventiTrainanti_SismaBonus_Costo.ToString("N2"))


        ' Fills the general evaluation group with its single row before any bonus section is
        ' handled.
        auto.MailMerge.ExecuteNestedGroup(dati, lista)


        Dim attivazione As Boolean = False
        Dim valutazione As TERMOLOG.Archivi.Certificazione.AccessoDetrazione = Nothing
        Dim bonus110 As Boolean = False
        Dim sbonusCasa As Boolean = False

        ' Nothing assigned to a Double gives 0. detrazione110 and percCasaIndice stay 0 unless the
        ' Superbonus variant for the project year sets them, and then dettFV110 = Min(spesa*0, 0)
        ' = 0.
        Dim detrazione110 As Double = Nothing
        Dim percCasaIndice As Double = Nothing

        Dim detrazione As Double = Nothing



        '110%
        dati = New DataSet
        dati.Tables.Add("110")
        dati.Tables("110").Columns.Add("spesa", GetType(String))
        dati.Tables("110").Columns.Add("detrazione", GetType(String))
        dati.Tables("110").Columns.Add("note", GetType(String))

        lista.Clear()
        pair = New DictionaryEntry("110", String.Empty)
        lista.Add(pair)
        ' The deduction output is indexed by bonus type; this entry is the full Superbonus.
        valutazione = scenario.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        attivazione = valutazione.Accessibile
        ' Any accessible Superbonus variant sets bonus110. The deduction cap and rate are taken
        ' only from the variant whose year matches DataProgetto: 2022 or earlier here, then 2023,
        ' 2024 and 2025 below. For a 2026 project, bonus110 can be True while both amounts remain
        ' 0.
        If attivazione Then
            bonus110 = True
            If clGlobal.impiantoSolareF.DataProgetto.Year <= 2022 Then
                detrazione110 = valutazione.Detrazione
                ' Percentuale is a percentage, so 110 becomes 1.1 for multiplying spending.
                percCasaIndice = valutazione.Bonus.Percentuale / 100
            End If
        End If

        ' Both branches merge. With no row added, the "110" table is empty and the group is
        ' removed from the document.
        If attivazione Then
            dati.Tables("110").Rows.Add(valutazione.SpesaDetraibile.ToString("#,0.00"),
                                        valutazione.Detrazione.ToString("#,0.00"),
                                        filtraTagHTML(valutazione.Note))
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        Else
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        End If


        '90%
        dati = New DataSet
        dati.Tables.Add("SB90")
        dati.Tables("SB90").Columns.Add("spesa", GetType(String))
        dati.Tables("SB90").Columns.Add("detrazione", GetType(String))
        dati.Tables("SB90").Columns.Add("note", GetType(String))

        lista.Clear()
        pair = New DictionaryEntry("SB90", String.Empty)
        lista.Add(pair)


        ' Same pattern for the 90% variant. Because the year tests (<=2022, 2023, 2024, 2025) do
        ' not overlap, at most one variant writes detrazione110 and percCasaIndice.
        valutazione = scenario.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90)
        attivazione = valutazione.Accessibile
        If attivazione Then
            bonus110 = True
            If clGlobal.impiantoSolareF.DataProgetto.Year = 2023 Then
                detrazione110 = valutazione.Detrazione
                percCasaIndice = valutazione.Bonus.Percentuale / 100
            End If
        End If

        If attivazione Then
            dati.Tables("SB90").Rows.Add(valutazione.SpesaDetraibile.ToString("#,0.00"),
                                         valutazione.Detrazione.ToString("#,0.00"),
                                         filtraTagHTML(valutazione.Note))
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        Else
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        End If


        '70%
        dati = New DataSet
        dati.Tables.Add("SB70")
        dati.Tables("SB70").Columns.Add("spesa", GetType(String))
        dati.Tables("SB70").Columns.Add("detrazione", GetType(String))
        dati.Tables("SB70").Columns.Add("note", GetType(String))

        lista.Clear()
        pair = New DictionaryEntry("SB70", String.Empty)
        lista.Add(pair)


        ' 70% variant; it supplies the deduction figures only for 2024 projects.
        valutazione = scenario.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70)
        attivazione = valutazione.Accessibile
        If attivazione Then
            bonus110 = True
            If clGlobal.impiantoSolareF.DataProgetto.Year = 2024 Then
                detrazione110 = valutazione.Detrazione
                percCasaIndice = valutazione.Bonus.Percentuale / 100
            End If
        End If

        If attivazione Then
            dati.Tables("SB70").Rows.Add(valutazione.SpesaDetraibile.ToString("#,0.00"),
                                         valutazione.Detrazione.ToString("#,0.00"),
                                         filtraTagHTML(valutazione.Note))
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        Else
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        End If

        '65%
        dati = New DataSet
        dati.Tables.Add("SB65")
        dati.Tables("SB65").Columns.Add("spesa", GetType(String))
        dati.Tables("SB65").Columns.Add("detrazione", GetType(String))
        dati.Tables("SB65").Columns.Add("note", GetType(String))

        lista.Clear()
        pair = New DictionaryEntry("SB65", String.Empty)
        lista.Add(pair)


        ' 65% variant; it supplies the deduction figures only for 2025 projects.
        valutazione = scenario.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65)
        attivazione = valutazione.Accessibile
        If attivazione Then
            bonus110 = True
            If clGlobal.impiantoSolareF.DataProgetto.Year = 2025 Then
                detrazione110 = valutazione.Detrazione
                percCasaIndice = valutazione.Bonus.Percentuale / 100
            End If
        End If

        If attivazione Then
            dati.Tables("SB65").Rows.Add(valutazione.SpesaDetraibile.ToString("#,0.00"),
                                         valutazione.Detrazione.ToString("#,0.00"),
                                         filtraTagHTML(valutazione.Note))
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        Else
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        End If

        '50%
        dati = New DataSet
        dati.Tables.Add("50")
        dati.Tables("50").Columns.Add("spesa", GetType(String))
        dati.Tables("50").Columns.Add("detrazione", GetType(String))
        dati.Tables("50").Columns.Add("note", GetType(String))

        lista.Clear()
        pair = New DictionaryEntry("50", String.Empty)
        lista.Add(pair)


        ' Bonus Casa has no year test. Whenever it is accessible, its deduction becomes the cap
        ' used for the 50% calculations.
        valutazione = scenario.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUSCASA)
        attivazione = valutazione.Accessibile
        If attivazione Then
            sbonusCasa = True
            detrazione = valutazione.Detrazione
        End If

        If attivazione Then
            dati.Tables("50").Rows.Add(valutazione.SpesaDetraibile.ToString("#,0.00"),
                                       valutazione.Detrazione.ToString("#,0.00"),
                                       filtraTagHTML(valutazione.Note))
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        Else
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        End If

        'LOGICA DETRAZIONE DIRETTA
        If clGlobal.impiantoSolareF.wizard.Bonus_Importo = 0 Then
            bonus110 = False
            sbonusCasa = False
        End If
        Dim spesaFV As Double = clGlobal.impiantoSolareF.wizard.Bonus_Importo
        ' Battery cost is added only when TipoImpianto has the underlying value 1. Otherwise
        ' spesaFV is the panel cost alone.
        If clGlobal.impiantoSolareF.TipoImpianto = 1 Then
            spesaFV += clGlobal.impiantoSolareF.wizard.Bonus_Importo_Batterie
        End If
        ' Each deduction is the lower of the rate applied to spending and the scenario's cap. For
        ' example, spesaFV 10000 at 1.1 gives 11000, so with detrazione110 = 8000 the result is
        ' 8000. At 0.5 the same spending gives 5000, capped by detrazione.
        Dim dettFV110 As Double = Math.Min(spesaFV * percCasaIndice, detrazione110)
        Dim dettFV50 As Double = Math.Min(spesaFV * 0.5, detrazione)

        ' These divisors turn a total deduction into the per-period figure in the detrazione2
        ' column, for example 8000 / 5 = 1600 and 5000 / 10 = 500.
        Dim percSuperbonus As Double = 5
        Dim percBonusCasa As Double = 10


        ' Adds one row per active bonus, then one placeholder row so the DetrazioneDiretta group
        ' is kept. In the Else branch only DetrazioneDiretta is merged, with an empty table, so
        ' that group is removed.
        If bonus110 Or sbonusCasa Then
            Dim d110 As Double = dettFV110 / percSuperbonus
            Dim d50 As Double = dettFV50 / percBonusCasa
            dati = New DataSet
            dati.Tables.Add("Detrazione")
            dati.Tables("Detrazione").Columns.Add("Detrazione", GetType(String))
            dati.Tables("Detrazione").Columns.Add("Spesatotale", GetType(String))
            dati.Tables("Detrazione").Columns.Add("Spesadetraibile", GetType(String))
            dati.Tables("Detrazione").Columns.Add("detrazione2", GetType(String))
            lista.Clear()
            pair = New DictionaryEntry("Detrazione", String.Empty)
            lista.Add(pair)

            If bonus110 Then
                dati.Tables("Detrazione").Rows.Add("Superbonus",
                                                   spesaFV.ToString("N2"), dettFV110.ToString("N2"),
                                                   d110.ToString("N2"))
            End If
            If sbonusCasa Then
                dati.Tables("Detrazione").Rows.Add("Bonus Casa", spesaFV.ToString("N2"), dettFV50.ToString("N2"),
                                                   d50.ToString("N2"))
            End If
            auto.MailMerge.ExecuteNestedGroup(dati, lista)

            dati = New DataSet
            dati.Tables.Add("DetrazioneDiretta")
            dati.Tables("DetrazioneDiretta").Columns.Add("nullo", GetType(String))
            lista.Clear()
            pair = New DictionaryEntry("DetrazioneDiretta", String.Empty)
            lista.Add(pair)
            ' A single space is enough to make the table non-empty, so RemoveEmptyGroup keeps the
            ' section.
            dati.Tables("DetrazioneDiretta").Rows.Add(" ")
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        Else
            'mettere tabella per vuoto
            dati = New DataSet
            dati.Tables.Add("DetrazioneDiretta")
            dati.Tables("DetrazioneDiretta").Columns.Add("nullo", GetType(String))
            lista.Clear()
            pair = New DictionaryEntry("DetrazioneDiretta", String.Empty)
            lista.Add(pair)
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        End If

        'SCONTO IN FATTURA
        If bonus110 Or sbonusCasa Then
            ' ScontoFattura is a percentage. At 50, a spending of 10000 shows as 5000, and a
            ' per-period deduction of 1600 becomes 800. The total deduction itself (dettFV110) is
            ' not reduced.
            Dim percSconto As Double = clGlobal.impiantoSolareF.wizard.ScontoFattura / 100
            Dim spesaTotale_Sconto110 As Double = spesaFV * (1 - percSconto)
            Dim spesaTotale_Sconto50 As Double = spesaFV * (1 - percSconto)

            Dim d110 As Double = dettFV110 / percSuperbonus
            d110 = d110 * (1 - percSconto)

            Dim d50 As Double = dettFV50 / percBonusCasa
            d50 = d50 * (1 - percSconto)

            dati = New DataSet
            dati.Tables.Add("Sconto")
            dati.Tables("Sconto").Columns.Add("Detrazione", GetType(String))
            dati.Tables("Sconto").Columns.Add("Spesatotale", GetType(String))
            dati.Tables("Sconto").Columns.Add("Sconto", GetType(String))
            dati.Tables("Sconto").Columns.Add("Spesadetraibile", GetType(String))
            dati.Tables("Sconto").Columns.Add("detrazione2", GetType(String))
            lista.Clear()
            pair = New DictionaryEntry("Sconto", String.Empty)
            lista.Add(pair)

            If bonus110 Then
                dati.Tables("Sconto").Rows.Add("Superbonus",
                                               spesaTotale_Sconto110.ToString("N2"),
                                               (percSconto * 100).ToString("N0"),
                                               dettFV110.ToString("N2"),
                                               d110.ToString("N2"))
            End If
            If sbonusCasa Then
                dati.Tables("Sconto").Rows.Add("Bonus Casa", spesaTotale_Sconto50.ToString("N2"),
                                               (percSconto * 100).ToString("N0"),
                                               dettFV50.ToString("N2"),
                                               d50.ToString("N2"))
            End If

            auto.MailMerge.ExecuteNestedGroup(dati, lista)

            ' Same placeholder technique as DetrazioneDiretta: one blank row keeps the
            ' ScontoFattura group, and an empty table removes it.
            dati = New DataSet
            dati.Tables.Add("ScontoFattura")
            dati.Tables("ScontoFattura").Columns.Add("nullo", GetType(String))
            lista.Clear()
            pair = New DictionaryEntry("ScontoFattura", String.Empty)
            lista.Add(pair)
            dati.Tables("ScontoFattura").Rows.Add(" ")
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        Else
            'mettere tabella per vuoto
            dati = New DataSet
            dati.Tables.Add("ScontoFattura")
            dati.Tables("ScontoFattura").Columns.Add("nullo", GetType(String))
            lista.Clear()
            pair = New DictionaryEntry("ScontoFattura", String.Empty)
            lista.Add(pair)
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        End If

        'CASO DI CESSIONE DEL CREDITO

        If bonus110 Or sbonusCasa Then
            ' ValoreCredito and CreditoCeduto are percentages. For example, 90 and 100 with
            ' spesaFV 10000 give a credit total of 10000*0.9*1 = 9000. All of the 8000 deduction
            ' is transferred, and the remaining per-period deduction is 8000*0/5 = 0.
            Dim percCredito As Double = clGlobal.impiantoSolareF.wizard.ValoreCredito / 100
            Dim percCeduto As Double = clGlobal.impiantoSolareF.wizard.CreditoCeduto / 100

            Dim d110 As Double = dettFV110 * (1 - percCeduto) / percSuperbonus
            Dim d50 As Double = dettFV50 * (1 - percCeduto) / percBonusCasa

            Dim spesaTotale_Cessione110 As Double = spesaFV * percCredito * percCeduto
            Dim spesaTotale_Cessione50 As Double = spesaFV * percCredito * percCeduto

            Dim spesaDetraibile_Cessione110 As Double = dettFV110 * percCeduto
            Dim spesaDetraibile_Cessione50 As Double = dettFV50 * percCeduto


            dati = New DataSet
            dati.Tables.Add("Cessione")
            dati.Tables("Cessione").Columns.Add("Detrazione", GetType(String))
            dati.Tables("Cessione").Columns.Add("Spesatotale", GetType(String))
            dati.Tables("Cessione").Columns.Add("Spesadetraibile", GetType(String))
            dati.Tables("Cessione").Columns.Add("ValoreCredito", GetType(String))
            dati.Tables("Cessione").Columns.Add("Credito", GetType(String))
            dati.Tables("Cessione").Columns.Add("detrazione2", GetType(String))
            lista.Clear()
            pair = New DictionaryEntry("Cessione", String.Empty)
            lista.Add(pair)

            If bonus110 Then
                ' The mapping is positional. Spesadetraibile receives dettFV110, ValoreCredito
                ' receives spesaTotale_Cessione110, and Credito receives
                ' spesaDetraibile_Cessione110, so reordering either list changes what the template
                ' shows.
                dati.Tables("Cessione").Rows.Add("Superbonus", spesaFV.ToString("N2"), dettFV110.ToString("N2"), spesaTotale_Cessione110.ToString("N2"),
                                    spesaDetraibile_Cessione110.ToString("N2"), d110.ToString("N2"))
            End If
            If sbonusCasa Then
                dati.Tables("Cessione").Rows.Add("Bonus Casa", spesaFV.ToString("N2"), dettFV50.ToString("N2"), spesaTotale_Cessione50.ToString("N2"),
                                    spesaDetraibile_Cessione50.ToString("N2"), d50.ToString("N2"))
            End If
            auto.MailMerge.ExecuteNestedGroup(dati, lista)

            ' Scaled back to percentages only after every calculation above has used them as
            ' fractions, so these lines must stay after those calculations.
            percCeduto *= 100
            percCredito *= 100

            dati = New DataSet
            dati.Tables.Add("CessioneCredito")
            dati.Tables("CessioneCredito").Columns.Add("Acquisto", GetType(String))
            dati.Tables("CessioneCredito").Columns.Add("PercCeduto", GetType(String))
            lista.Clear()
            pair = New DictionaryEntry("CessioneCredito", String.Empty)
            lista.Add(pair)
            ' The shown percentages are whole numbers, for example 90 and 100.
            dati.Tables("CessioneCredito").Rows.Add(percCredito.ToString("N0"), percCeduto.ToString("N0"))
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        Else
            'mettere tabella per vuoto
            dati = New DataSet
            dati.Tables.Add("CessioneCredito")
            dati.Tables("CessioneCredito").Columns.Add("Acquisto", GetType(String))
            dati.Tables("CessioneCredito").Columns.Add("PercCeduto", GetType(String))
            lista.Clear()
            pair = New DictionaryEntry("CessioneCredito", String.Empty)
            lista.Add(pair)
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        End If


        'CASO DI CESSIONE DEL CREDITO CON PRESTITO
        If bonus110 Or sbonusCasa Then
            Dim percCredito As Double = clGlobal.impiantoSolareF.wizard.ValoreCredito / 100
            Dim percCeduto As Double = clGlobal.impiantoSolareF.wizard.CreditoCeduto / 100
            ' ImportoFinanziato is the share of spesaFV paid by the loan. For example, 50 on 10000
            ' finances 5000.
            Dim percFinanziato As Double = clGlobal.impiantoSolareF.wizard.ImportoFinanziato / 100

            Dim tasso As Double = clGlobal.impiantoSolareF.wizard.Tassointeresse
            Dim varianza As Double = clGlobal.impiantoSolareF.wizard.VarianzaTasso
            Dim anni As Double = clGlobal.impiantoSolareF.wizard.Anni
            Dim numRate As Double = clGlobal.impiantoSolareF.wizard.NumeroRatePerAnno

            Dim spesaFinanziata As Double = percFinanziato * spesaFV
            Dim rata As Double

            ' The per-period rate is tasso*(1+varianza)/numRate over numRate*anni periods. Pmt
            ' returns a negative value for a positive loan amount, hence Abs. For example, 5000 at
            ' 0.05 with no variance, 12 rates a year over 10 years, gives a payment of about
            ' 53.03, about 6364 in total and about 1364 of interest.
            rata = Math.Abs(Financial.Pmt((tasso + (tasso * varianza)) / numRate, numRate * anni, spesaFinanziata))
            Dim spesaInteressi As Double = (rata * anni * numRate)
            Dim puroInteresse As Double = spesaInteressi - spesaFinanziata

            'Superbonus
            Dim spesaTotale_C110 As Double = spesaFV * (1 - percFinanziato)

            ' puroInteresse / spesaFV * spesaFV equals puroInteresse whenever spesaFV is nonzero.
            ' Continuing the examples, 10000*0.9*1 - 1364 gives about 7636.
            Dim spesaDetraibile_C110 As Double = spesaFV * (percCredito * percCeduto) - (puroInteresse / spesaFV * spesaFV)

            Dim valoreCredito_C110 As Double = dettFV110 * percCeduto

            Dim credito_C110 As Double = puroInteresse


            'Bonus casa
            Dim spesaTotale_C50 As Double = spesaFV * (1 - percFinanziato)

            Dim spesaDetraibile_C50 As Double = spesaFV * (percCredito * percCeduto) - (puroInteresse / spesaFV * spesaFV)

            Dim valoreCredito_C50 As Double = dettFV50 * percCeduto

            Dim credito_C50 As Double = puroInteresse


            ' The per-period deduction that remains after transfer, computed as in the
            ' credit-transfer section. With CreditoCeduto at 100 it is 0.
            Dim detrazione1 As Double = dettFV110 * (1 - percCeduto) / percSuperbonus
            Dim detrazione2 As Double = dettFV50 * (1 - percCeduto) / percBonusCasa


            percCeduto *= 100
            percCredito *= 100

            dati = New DataSet
            dati.Tables.Add("CessionePrestito")
            dati.Tables("CessionePrestito").Columns.Add("Detrazione", GetType(String))
            dati.Tables("CessionePrestito").Columns.Add("Spesatotale", GetType(String))
            dati.Tables("CessionePrestito").Columns.Add("Spesadetraibile", GetType(String))
            dati.Tables("CessionePrestito").Columns.Add("ValoreCredito", GetType(String))
            dati.Tables("CessionePrestito").Columns.Add("Interessi", GetType(String))
            dati.Tables("CessionePrestito").Columns.Add("Credito", GetType(String))
            dati.Tables("CessionePrestito").Columns.Add("detrazione2", GetType(String))
            lista.Clear()
            pair = New DictionaryEntry("CessionePrestito", String.Empty)
            lista.Add(pair)

            If bonus110 Then
                ' The mapping is positional. Spesadetraibile receives dettFV110, ValoreCredito
                ' receives spesaDetraibile_C110, Interessi receives the pure interest, and Credito
                ' receives valoreCredito_C110.
                dati.Tables("CessionePrestito").Rows.Add("Superbonus", spesaTotale_C110.ToString("N2"), dettFV110.ToString("N2"), spesaDetraibile_C110.ToString("N2"),
                                            credito_C110.ToString("N2"), valoreCredito_C110.ToString("N2"), detrazione1.ToString("N2"))
            End If
            If sbonusCasa Then
                dati.Tables("CessionePrestito").Rows.Add("Bonus Casa", spesaTotale_C50.ToString("N2"), dettFV50.ToString("N2"), spesaDetraibile_C50.ToString("N2"),
                                                credito_C50.ToString("N2"), valoreCredito_C50.ToString("N2"), detrazione2.ToString("N2"))
            End If

            auto.MailMerge.ExecuteNestedGroup(dati, lista)

            dati = New DataSet
            dati.Tables.Add("CessioneCreditoPrestito")
            dati.Tables("CessioneCreditoPrestito").Columns.Add("Acquisto", GetType(String))
            dati.Tables("CessioneCreditoPrestito").Columns.Add("PercCeduto", GetType(String))
            dati.Tables("CessioneCreditoPrestito").Columns.Add("Finanziamento", GetType(String))
            dati.Tables("CessioneCreditoPrestito").Columns.Add("Tasso", GetType(String))
            dati.Tables("CessioneCreditoPrestito").Columns.Add("Varianza", GetType(String))
            dati.Tables("CessioneCreditoPrestito").Columns.Add("Anni", GetType(String))
            dati.Tables("CessioneCreditoPrestito").Columns.Add("NRate", GetType(String))
            lista.Clear()
            pair = New DictionaryEntry("CessioneCreditoPrestito", String.Empty)
            lista.Add(pair)
            ' ImportoFinanziato is shown as the raw percentage with two decimals. Rate and
            ' variance are shown with three decimals, as they are stored.
            dati.Tables("CessioneCreditoPrestito").Rows.Add(percCredito.ToString("N0"), percCeduto.ToString("N0"), clGlobal.impiantoSolareF.wizard.ImportoFinanziato.ToString("N2"),
                                                            tasso.ToString("N3"), varianza.ToString("N3"), anni.ToString("N2"),
                                                            numRate.ToString("N0"))
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        Else
            'mettere tabella per vuoto
            dati = New DataSet
            dati.Tables.Add("CessioneCreditoPrestito")
            dati.Tables("CessioneCreditoPrestito").Columns.Add("Acquisto", GetType(String))
            dati.Tables("CessioneCreditoPrestito").Columns.Add("PercCeduto", GetType(String))
            dati.Tables("CessioneCreditoPrestito").Columns.Add("Finanziamento", GetType(String))
            dati.Tables("CessioneCreditoPrestito").Columns.Add("Tasso", GetType(String))
            dati.Tables("CessioneCreditoPrestito").Columns.Add("Varianza", GetType(String))
            dati.Tables("CessioneCreditoPrestito").Columns.Add("Anni", GetType(String))
            dati.Tables("CessioneCreditoPrestito").Columns.Add("NRate", GetType(String))
            lista.Clear()
            pair = New DictionaryEntry("CessioneCreditoPrestito", String.Empty)
            lista.Add(pair)
            ' The empty table removes the loan parameters group when neither bonus applies.
            auto.MailMerge.ExecuteNestedGroup(dati, lista)
        End If

        ' Saves over the temp copy; the template in the templates folder is never written to.
        ' Close releases the document before its path is returned.
        auto.Save(_filename)
        auto.Close()

        Return _filename

    End Function
    ''' <summary>
    ''' Strips only the &lt;b&gt; and &lt;/b&gt; tags and turns &lt;br/&gt; into a space; any other
    ''' markup is kept. A Nothing note throws inside this function, and the exception reaches the
    ''' caller of stampaAccessoDetrazioni.
    ''' </summary>
    Private Shared Function filtraTagHTML(ByVal testo As String) As String

        ' Replacement is case-sensitive and matches only these exact spellings, so variants such
        ' as "<B>" or "<br />" stay in the text.
        testo = testo.Replace("<b>", "")
        testo = testo.Replace("</b>", "")
        testo = testo.Replace("<br/>", " ")

        Return testo


    End Function
End Class
End Namespace
