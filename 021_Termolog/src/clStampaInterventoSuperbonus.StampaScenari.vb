' Builds one scenario chapter of a Word report. It loads the current-state (Legge90) and scenario
' (2013) calculation outputs, has the scenario read their results and consolidate its costs, then
' fills the template through successive Syncfusion DocIO nested-group mail merges, one DataSet
' table per template group. Intervention tables are merged only for the flags set in interventi;
' savings, payback, envelope and system tables follow. The merged file overwrites the template
' path. Chart values gathered during the merge are rendered to images, and a TX Text Control pass
' swaps named application fields for those images and saves again. On Error Resume Next keeps
' later steps running after any failure.
Imports System.IO
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.BACS
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Chart

Partial Public Class clStampaInterventoSuperbonus
#Region "Private Methods"
    '--------funzione privata--------
    'Nome: stampaScenari
    'Funzione: richiede come argomenti il percorso del template WORD dentro cui
    '          inserire i dati e il puntatore a Scenario per valorizzare i campi in stampa
    Private Sub stampaScenari(template As String, pScenarioSelezionatoDallUtente As Certificazione.Scenario, interventi() As Boolean, pGUID_SCENARIO_2013 As String, pGUID_Legge90 As String, capitolo As String, daRealizzare As Boolean)
        ' Any run-time error from here on sends execution to the following statement. A failed
        ' load, lookup or merge therefore leaves later tables built from whatever the shared
        ' variables hold at that moment, and the caller never sees the failure.
        On Error Resume Next
        'VALORIZZO IL BOOLEANO DEL CALCOLO ORARIO
        calcoloOrario = pProgettoCorrente.IsDinamicoOrario

        'PER CALCOLARE I COSTI DEVO PER FORZA CARICARE LE CERTIFICAZIONI >>> LE CARICO SIA DELLA LEGGE90 CHE DELLA 2013 AL FINE DI 
        'RICAVARNE LE PRESTAZIONI

        '---------1---------- PER LA 90 -------------
        Dim _e_cosa_calcolo As ClGlobal.E_COSA_CALCOLO
        ' The selector starts at the enum's zero value. This call runs before both constructors
        ' below, so both outputs are built with the same selector value.
        Call ClGlobal.OutputXML_IMPIANTO_ParametriDefault(_e_cosa_calcolo)
        ' Current-state output: built from the temp folder and the Legge90 GUID, with all four
        ' boolean options False and an empty scenario GUID. Its fields supply the 'Ante' column of
        ' every envelope and system table further down.
        Dim _cert_OUTPUT_LEGGE90 As New Archivi.clCertificazione_OUTPUT(String.Empty, pFoldertemp, pGUID_Legge90, False, False, False, False, String.Empty, _e_cosa_calcolo, False)
        ' Must run before CalcolaIntervento2013_Legge90_LeggiRisultati reads this output, and
        ' before any 'Ante' value is printed below.
        _cert_OUTPUT_LEGGE90.CaricaDaXML()

        '-----2-------- PER LA 2013 ------------
        Dim _cert_OUTPUT_2013 As New Archivi.clCertificazione_OUTPUT(String.Empty, pFoldertemp, pGUID_Legge90, False, False, True, False, pGUID_SCENARIO_2013, _e_cosa_calcolo, False)
        ' Scenario output: built like the current-state one, also from pGUID_Legge90, but with the
        ' third boolean True and the 2013 scenario GUID supplied. Its fields become the 'Post'
        ' column of every comparison table.
        _cert_OUTPUT_2013.CaricaDaXML()

        '-----3------- LEGGO I 2 OUTPUT PER RILEVARE LE PRESTAZIONI ------------
        CalcolaIntervento2013_Legge90_LeggiRisultati(False, pScenarioSelezionatoDallUtente, _cert_OUTPUT_LEGGE90)
        ' The flag tells the reader which output it is given: False for the Legge90 one read
        ' first, True for this 2013 one. Both reads must finish before Calcola_ConsolidaRisultati.
        ' That consolidation must in turn precede every use of the scenario's Consumo_, Costo_,
        ' CO2 and TempoAmmortamento values below.
        CalcolaIntervento2013_Legge90_LeggiRisultati(True, pScenarioSelezionatoDallUtente, _cert_OUTPUT_2013)
        '------4---- CALCOLA ORA I COSTI ---------
        Call Calcola_ConsolidaRisultati(pScenarioSelezionatoDallUtente)

        'apro il file template
        Dim document As New WordDocument
        ' Opened as a Word 97-2003 .doc. The same path is overwritten later with the merged and
        ' then image-filled result, so the template content at that path is replaced by this
        ' method.
        document.Open(template, FormatType.Doc)
        ' properties of the document
        document.MailMerge.RemoveEmptyGroup = True
        ' Together with RemoveEmptyGroup on the line above, paragraphs left empty by merging are
        ' dropped. A group whose table receives no rows therefore leaves no blank table or gap in
        ' the report.
        document.MailMerge.RemoveEmptyParagraphs = True
        ' Merge fields that receive no value during a merge are removed from the output instead of
        ' being left as visible field codes.
        document.MailMerge.ClearFields = True
        ' No field-name mapping is used. DataSet column names must equal the template's merge
        ' field names exactly, including spellings such as 'var%_inv_risc', 'u.m.imm' or the
        ' spaced 'CLG_DISTR _CTRL _HYDR'.
        document.MailMerge.MappedFields.Clear()

        ' Reused for every merge. Each block clears it and adds one DictionaryEntry whose key is
        ' the table and group name, so each ExecuteNestedGroup call merges exactly one named
        ' group.
        Dim myList As ArrayList = New ArrayList()
        ' Holds the single entry placed into myList. It is rebuilt before each merge.
        Dim tmp1 As DictionaryEntry
        ' Replaced by a fresh DataSet before nearly every group, so each merge only sees the table
        ' it is meant to fill.
        Dim ds As New DataSet

        '   INTESTAZIONE GENERALE   
        ds.Tables.Add("p_Generale0")
        ' Header group: a single row with the chapter label, the scenario description and the
        ' scenario notes.
        ds.Tables("p_Generale0").Columns.Add("capitolo", GetType(String))
        ds.Tables("p_Generale0").Columns.Add("intervento", GetType(String))
        ds.Tables("p_Generale0").Columns.Add("sintesi", GetType(String))
        ' Cleared before each new entry, so a previous group name is never carried into the next
        ' merge.
        myList.Clear()  'svuoto la lista
        ' The entry value is an empty string, so no relation or command ties this group to another
        ' table.
        tmp1 = New DictionaryEntry("p_Generale0", String.Empty)
        myList.Add(tmp1)
        ' IIf evaluates both branches, so the description is read twice either way. When
        ' daRealizzare is True, ' - (Intervento consigliato)' is appended; for example, 'Cappotto'
        ' becomes 'Cappotto - (Intervento consigliato)'.
        ds.Tables("p_Generale0").Rows.Add(capitolo, IIf(daRealizzare, pScenarioSelezionatoDallUtente.Descrizione & " - (Intervento consigliato)", pScenarioSelezionatoDallUtente.Descrizione), pScenarioSelezionatoDallUtente.Note)
        ' Merges the header group. Every later call targets a different group name, and each call
        ' is prepared the same way: new DataSet, cleared list, one entry.
        document.MailMerge.ExecuteNestedGroup(ds, myList)
        'PRIMA TABELLA: RISPARMIO ENERGETICO -> CONSUMI ENERGETICI
        ds = New DataSet
        ' Consumption comparison: one row per energy carrier, with current (suffix 1) and scenario
        ' (suffix 2) consumption, absolute variation and percent variation.
        ds.Tables.Add("risp.energia")
        ds.Tables("risp.energia").Columns.Add("vettore1", GetType(String))
        ds.Tables("risp.energia").Columns.Add("consumo1", GetType(String))
        ds.Tables("risp.energia").Columns.Add("consumo2", GetType(String))
        ds.Tables("risp.energia").Columns.Add("variazione", GetType(String))
        ds.Tables("risp.energia").Columns.Add("variazionePerc", GetType(String))
        myList.Clear()  'svuoto la lista
        tmp1 = New DictionaryEntry("risp.energia", String.Empty)
        myList.Add(tmp1)

        'PERCENTUALE E ASSOLUTO
        Dim Differenza As String = String.Empty
        ' Both strings are overwritten by each Calcola_Variazione call and read right after it.
        ' Adding a row without a preceding call would print the previous row's variation.
        Dim DifferenzaPerc As String = String.Empty

        'lettura della u.m. dei combustibili
        pUM_Biomassa_solida = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.Biomassa_solida)
        ' These class-level unit strings are refreshed on every call and embedded in the row
        ' labels, for example 'Gas naturale [' plus pUM_Gas plus ']'.
        pUM_EnergiaElettrica = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA)
        pUM_Gas = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.GAS_NATURALE)
        pUM_Gasolio = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.GASOLIO)
        pUM_GPL = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.GPL)
        pUM_OlioComb = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE)
        pUM_Teleriscaldamento = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.TELERISCALDAMENTO)
        pUM_Teleraffrescamento = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO)
        pUM_Carbone = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.Carbone)
        pUM_Rifiuti_solidi_urbani = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani)
        pUM_Biomassa_liquida_o_gassosa = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa)

        'SERVE LO SPAZIO VUOTO PER FAR RIMANERE IL BLOCCO DEL TIPO STEP1
        If pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida2 > 0 Then
            ' A carrier is listed only if its current or its scenario consumption is above zero. A
            ' carrier that the scenario introduces (0 before, 500 after) still gets a row.
            ' Calcola_Variazione receives before and after and leaves the absolute and percent
            ' texts in Differenza and DifferenzaPerc.
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida1, pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida2, Differenza, DifferenzaPerc)
            ' Consumptions print with thousands separators and one decimal ('#,##0.0'): 1234.56
            ' becomes 1,234.6 under an English culture, since separators follow the current
            ' culture. Any percent sign is stripped from the percent variation before it enters
            ' the row.
            ds.Tables("risp.energia").Rows.Add("Biomassa solida [" & pUM_Biomassa_solida & "]", pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        ' The same pattern repeats for every carrier: a row only when before or after is positive,
        ' the same formats, and the fixed order written here. Table order therefore never depends
        ' on the data.
        If pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica1, pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica2, Differenza, DifferenzaPerc)
            ds.Tables("risp.energia").Rows.Add("Energia elettrica [" & pUM_EnergiaElettrica & "]", pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        ' Natural gas follows the same rule. Because Differenza and DifferenzaPerc are shared,
        ' each carrier's call must come immediately before its own Rows.Add.
        If pScenarioSelezionatoDallUtente.Consumo_Gas1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_Gas2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Gas1, pScenarioSelezionatoDallUtente.Consumo_Gas2, Differenza, DifferenzaPerc)
            ds.Tables("risp.energia").Rows.Add("Gas naturale [" & pUM_Gas & "]", pScenarioSelezionatoDallUtente.Consumo_Gas1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_Gas2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Consumo_Gasolio1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_Gasolio2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Gasolio1, pScenarioSelezionatoDallUtente.Consumo_Gasolio2, Differenza, DifferenzaPerc)
            ds.Tables("risp.energia").Rows.Add("Gasolio [" & pUM_Gasolio & "]", pScenarioSelezionatoDallUtente.Consumo_Gasolio1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_Gasolio2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Consumo_GPL1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_GPL2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_GPL1, pScenarioSelezionatoDallUtente.Consumo_GPL2, Differenza, DifferenzaPerc)
            ds.Tables("risp.energia").Rows.Add("GPL [" & pUM_GPL & "]", pScenarioSelezionatoDallUtente.Consumo_GPL1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_GPL2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Consumo_OlioComb1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_OlioComb2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_OlioComb1, pScenarioSelezionatoDallUtente.Consumo_OlioComb2, Differenza, DifferenzaPerc)
            ds.Tables("risp.energia").Rows.Add("Olio combustibile [" & pUM_OlioComb & "]", pScenarioSelezionatoDallUtente.Consumo_OlioComb1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_OlioComb2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento1, pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento2, Differenza, DifferenzaPerc)
            ds.Tables("risp.energia").Rows.Add("Teleriscaldamento [" & pUM_Teleriscaldamento & "]", pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento1, pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento2, Differenza, DifferenzaPerc)
            ds.Tables("risp.energia").Rows.Add("Teleraffrescamento [" & pUM_Teleraffrescamento & "]", pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Consumo_Carbone1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_Carbone2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Carbone1, pScenarioSelezionatoDallUtente.Consumo_Carbone2, Differenza, DifferenzaPerc)
            ds.Tables("risp.energia").Rows.Add("Carbone [" & pUM_Carbone & "]", pScenarioSelezionatoDallUtente.Consumo_Carbone1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_Carbone2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Consumo_Rifiuti1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_Rifiuti2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Rifiuti1, pScenarioSelezionatoDallUtente.Consumo_Rifiuti2, Differenza, DifferenzaPerc)
            ds.Tables("risp.energia").Rows.Add("Rifiuti solidi urbani [" & pUM_Rifiuti_solidi_urbani & "]", pScenarioSelezionatoDallUtente.Consumo_Rifiuti1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_Rifiuti2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        ' Last of the eleven carriers. The merge below receives between zero and eleven rows; with
        ' zero rows the group is removed because RemoveEmptyGroup is on.
        If pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida1, pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida2, Differenza, DifferenzaPerc)
            ds.Tables("risp.energia").Rows.Add("Biomassa liquida o gassosa [" & pUM_Biomassa_liquida_o_gassosa & "]", pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If

        ' Merges the consumption group once all carrier rows are in place.
        document.MailMerge.ExecuteNestedGroup(ds, myList)

        'SECONDA TABELLA: RISPARMIO ENERGETICO -> COSTI ENERGETICI
        ds = New DataSet
        ' Energy-cost comparison. It has the same structure and positive-value filter as the
        ' consumption table, with costs instead of consumptions and euro as the unit in every
        ' label.
        ds.Tables.Add("risp.costo")
        ds.Tables("risp.costo").Columns.Add("vettore_costo", GetType(String))
        ds.Tables("risp.costo").Columns.Add("costo1", GetType(String))
        ds.Tables("risp.costo").Columns.Add("costo2", GetType(String))
        ds.Tables("risp.costo").Columns.Add("variazioneCosto", GetType(String))
        ds.Tables("risp.costo").Columns.Add("variazioneCostoPerc", GetType(String))
        myList.Clear()  'svuoto la lista
        tmp1 = New DictionaryEntry("risp.costo", String.Empty)
        myList.Add(tmp1)

        'unita di misura dei costi
        Dim pUM_costo As String
        ' The cost unit is a fixed string, not taken from the carrier categories like the
        ' consumption units above.
        pUM_costo = "€"

        'SERVE LO SPAZIO VUOTO PER FAR RIMANERE IL BLOCCO DEL TIPO STEP1
        If pScenarioSelezionatoDallUtente.Costo_BiomassaSolida1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_BiomassaSolida2 > 0 Then
            ' Carrier rows again require a positive current or scenario cost. A carrier with
            ' consumption but zero cost therefore appears in the consumption table but not here.
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_BiomassaSolida1, pScenarioSelezionatoDallUtente.Costo_BiomassaSolida2, Differenza, DifferenzaPerc)
            ds.Tables("risp.costo").Rows.Add("Biomassa solida [" & pUM_costo & "]", pScenarioSelezionatoDallUtente.Costo_BiomassaSolida1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_BiomassaSolida2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica1, pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica2, Differenza, DifferenzaPerc)
            ds.Tables("risp.costo").Rows.Add("Energia elettrica [" & pUM_costo & "]", pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Costo_Gas1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_Gas2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Gas1, pScenarioSelezionatoDallUtente.Costo_Gas2, Differenza, DifferenzaPerc)
            ds.Tables("risp.costo").Rows.Add("Gas naturale [" & pUM_costo & "]", pScenarioSelezionatoDallUtente.Costo_Gas1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_Gas2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Costo_Gasolio1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_Gasolio2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Gasolio1, pScenarioSelezionatoDallUtente.Costo_Gasolio2, Differenza, DifferenzaPerc)
            ds.Tables("risp.costo").Rows.Add("Gasolio [" & pUM_costo & "]", pScenarioSelezionatoDallUtente.Costo_Gasolio1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_Gasolio2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Costo_GPL1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_GPL2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_GPL1, pScenarioSelezionatoDallUtente.Costo_GPL2, Differenza, DifferenzaPerc)
            ds.Tables("risp.costo").Rows.Add("GPL [" & pUM_costo & "]", pScenarioSelezionatoDallUtente.Costo_GPL1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_GPL2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Costo_OlioComb1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_OlioComb2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_OlioComb1, pScenarioSelezionatoDallUtente.Costo_OlioComb2, Differenza, DifferenzaPerc)
            ds.Tables("risp.costo").Rows.Add("Olio combustibile [" & pUM_costo & "]", pScenarioSelezionatoDallUtente.Costo_OlioComb1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_OlioComb2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento1, pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento2, Differenza, DifferenzaPerc)
            ds.Tables("risp.costo").Rows.Add("Teleriscaldamento [" & pUM_costo & "]", pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento1, pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento2, Differenza, DifferenzaPerc)
            ds.Tables("risp.costo").Rows.Add("Teleraffrescamento [" & pUM_costo & "]", pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Costo_Carbone1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_Carbone2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Carbone1, pScenarioSelezionatoDallUtente.Costo_Carbone2, Differenza, DifferenzaPerc)
            ds.Tables("risp.costo").Rows.Add("Carbone [" & pUM_costo & "]", pScenarioSelezionatoDallUtente.Costo_Carbone1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_Carbone2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Costo_Rifiuti1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_Rifiuti2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Rifiuti1, pScenarioSelezionatoDallUtente.Costo_Rifiuti2, Differenza, DifferenzaPerc)
            ds.Tables("risp.costo").Rows.Add("Rifiuti solidi urbani [" & pUM_costo & "]", pScenarioSelezionatoDallUtente.Costo_Rifiuti1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_Rifiuti2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If
        If pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida1, pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida2, Differenza, DifferenzaPerc)
            ds.Tables("risp.costo").Rows.Add("Biomassa liquida o gassosa [" & pUM_costo & "]", pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))
        End If

        'riga per il costo totale
        Call Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo1, pScenarioSelezionatoDallUtente.Costo2, Differenza, DifferenzaPerc)
        ' The total-cost row is added unconditionally, unlike the carrier rows. The table always
        ' has at least this row, even when every carrier cost is zero.
        ds.Tables("risp.costo").Rows.Add("Costo complessivo [" & pUM_costo & "]", pScenarioSelezionatoDallUtente.Costo1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo2.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""))

        ' Merges the cost group, including the total row added last.
        document.MailMerge.ExecuteNestedGroup(ds, myList)

        'tabella che contiene i dati rimanenti del file word
        'SE IL TEMPO DI RITORNO SEMPLICE CHE ABBIAMO TROVATO (MOLTO PROBABILMENTE) SARA' >10 ANNI SE NE OCCUPERA'
        'IL CAPITOLO CONCLUSIONE DEL DOCUMENTO WORD, QUESTA PAGINA PARLERA' DEI TEMPI DI RIPAGAMENTO PER OGNI CAPITOLO
        Dim AscisseGrafico_Involucro As New List(Of Double)
        ' Envelope chart series, collected in the envelope sections below. The abscissa list gets
        ' current-state values and the Utente list gets scenario values: ten entries each, five
        ' for heating then five for cooling, in a fixed order.
        Dim OrdinateUtente_Involucro As New List(Of Double)
        ' System chart series. Server lists hold current-state values and Utente lists hold
        ' scenario values, split into renewable and non-renewable parts. Each system section adds
        ' exactly one entry to each of the four lists, or -1 when the system is absent, so
        ' positions stay H, C, W, V, L, T.
        Dim OrdinateServer_Ep_imp As New List(Of Double)
        Dim OrdinateServer_ren_Ep_imp As New List(Of Double)
        Dim OrdinateUtente_Ep_imp As New List(Of Double)
        Dim OrdinateUtente_ren_Ep_imp As New List(Of Double)

        ds = New DataSet
        ' Payback group: one row with intervention cost, economic saving, simple payback time and
        ' CO2 variation.
        ds.Tables.Add("t_ritorno")
        ds.Tables("t_ritorno").Columns.Add("costoint", GetType(String))
        ds.Tables("t_ritorno").Columns.Add("rispecon", GetType(String))
        ds.Tables("t_ritorno").Columns.Add("tritsemp", GetType(String))
        ds.Tables("t_ritorno").Columns.Add("CO2", GetType(String))
        myList.Clear()  'svuoto la lista
        tmp1 = New DictionaryEntry("t_ritorno", String.Empty)
        myList.Add(tmp1)

        'VALORIZZO LA DIFFERENZA DI CO2 TRA LA SITUAZIONE ATTUALE E QUELLA NUOVA RIFERITA ALLO SCENARIO, IN MODO DA AVERE LA VARIAZIONE ASSOLUTA
        Dim DELTA_CO2 As Double = pScenarioSelezionatoDallUtente.CO2_1 - pScenarioSelezionatoDallUtente.CO2_2
        ' DELTA_CO2 is current minus scenario, so a reduction prints as positive. CO2_1 = 12.0 and
        ' CO2_2 = 9.5 give 2.5, while a scenario emitting more gives a negative value. All four
        ' values use one decimal.
        ds.Tables("t_ritorno").Rows.Add(pScenarioSelezionatoDallUtente.Costo.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.CostoDif.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.TempoAmmortamento_numerico.ToString("#,##0.0"), DELTA_CO2.ToString("#,##0.0"))
        document.MailMerge.ExecuteNestedGroup(ds, myList)

        ' Flags select intervention families. The indices read are 0 to 13 and 17 to 19, so
        ' interventi must hold at least 20 elements. Index 0 covers opaque structures:
        ' substitutions of type structure or requalification whose structure is not a window.
        If interventi(0) = True Then
            'inserisco tutti i parametri per struttura opache
            'TABELLA DELLE SOSTITUZIONI
            ds = New DataSet
            ' First opaque table: each matching substitution with its text, old description and
            ' new description.
            ds.Tables.Add("opaco")
            ds.Tables("opaco").Columns.Add("intervento", GetType(String))
            ds.Tables("opaco").Columns.Add("StruAnte", GetType(String))
            ds.Tables("opaco").Columns.Add("StruPost", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("opaco", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                ' The same filter is used by both opaque tables, so the two groups always list the
                ' same substitutions in Sostituzioni order.
                If (sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA OrElse sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE) AndAlso sost.TipoStruttura <> Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                    ' A wall whose IdDopo is 0 is reported as removed. The 'after' column shows
                    ' '[old description] Eliminato' instead of DescDopo.
                    If sost.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE AndAlso sost.IdDopo = 0 Then
                        ds.Tables("opaco").Rows.Add(sost.TestoSostituzione, sost.DescPrima, "[" & sost.DescPrima & "] Eliminato")
                    Else
                        ds.Tables("opaco").Rows.Add(sost.TestoSostituzione, sost.DescPrima, sost.DescDopo)
                    End If
                End If
            Next
            ' Merges the first opaque table before its DataSet is replaced.
            document.MailMerge.ExecuteNestedGroup(ds, myList)
            'TABELLA DELLO SCHERMO
            ds = New DataSet
            ' Second opaque table: area, U before and after, unit cost, fixed cost and total for
            ' each of the same substitutions, all with two decimals ('N2').
            ds.Tables.Add("opaco2")
            ds.Tables("opaco2").Columns.Add("StruPost", GetType(String))
            ds.Tables("opaco2").Columns.Add("SupInt", GetType(String))
            ds.Tables("opaco2").Columns.Add("TrasmStruttAnte", GetType(String))
            ds.Tables("opaco2").Columns.Add("TrasmStruttPost", GetType(String))
            ds.Tables("opaco2").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("opaco2").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("opaco2").Columns.Add("CostoTot", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("opaco2", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If (sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA OrElse sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE) AndAlso sost.TipoStruttura <> Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                    If sost.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE AndAlso sost.IdDopo = 0 Then
                        ' For a removed wall, the new-structure column uses the same '[...]
                        ' Eliminato' text as the first table, so the two tables stay consistent
                        ' row by row.
                        ds.Tables("opaco2").Rows.Add("[" & sost.DescPrima & "] Eliminato", sost.Area.ToString("N2"), sost.Uprima.ToString("N2"), sost.Udopo.ToString("N2"), sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"))
                    Else
                        ds.Tables("opaco2").Rows.Add(sost.DescDopo, sost.Area.ToString("N2"), sost.Uprima.ToString("N2"), sost.Udopo.ToString("N2"), sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"))
                    End If
                End If
            Next

            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If
        '-----------------------------------------------------------------------------------------
        If interventi(1) = True Then
            'inserisco tutti i parametri per serramenti
            'TABELLA DELLE SOSTITUZIONI
            ds = New DataSet
            ' Windows (index 1) include only substitutions of type structure on a window.
            ' Requalification substitutions on windows do not pass this filter.
            ds.Tables.Add("fin")
            ds.Tables("fin").Columns.Add("intervento", GetType(String))
            ds.Tables("fin").Columns.Add("StruAnte", GetType(String))
            ds.Tables("fin").Columns.Add("StruPost", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("fin", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                ' Filter shared with the fin2 table below, so both tables list the same windows in
                ' the same order.
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso sost.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                    ds.Tables("fin").Rows.Add(sost.TestoSostituzione, sost.DescPrima, sost.DescDopo)
                End If
            Next
            document.MailMerge.ExecuteNestedGroup(ds, myList)
            'TABELLA DELLO SCHERMO
            ds = New DataSet
            ' Second window table with area, U values and costs, using the same columns and
            ' formats as opaco2.
            ds.Tables.Add("fin2")
            ds.Tables("fin2").Columns.Add("StruPost", GetType(String))
            ds.Tables("fin2").Columns.Add("SupInt", GetType(String))
            ds.Tables("fin2").Columns.Add("TrasmStruttAnte", GetType(String))
            ds.Tables("fin2").Columns.Add("TrasmStruttPost", GetType(String))
            ds.Tables("fin2").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("fin2").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("fin2").Columns.Add("CostoTot", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("fin2", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso sost.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                    ds.Tables("fin2").Rows.Add(sost.DescDopo, sost.Area.ToString("N2"), sost.Uprima.ToString("N2"), sost.Udopo.ToString("N2"), sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"))
                End If
            Next

            ' Merges the window detail group.
            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If
        '-----------------------------------------------------------------------------------------
        If interventi(2) = True Then
            'inserisco tutti i parametri per schermature
            ds = New DataSet
            ' Shading (index 2): one row per affected window, pairing the old shading type and its
            ' fc factor with the new shading and the recomputed factor.
            ds.Tables.Add("schermatura")
            ds.Tables("schermatura").Columns.Add("serramento", GetType(String))
            ds.Tables("schermatura").Columns.Add("SchermaturaAnte", GetType(String))
            ds.Tables("schermatura").Columns.Add("Trasp_gglshAnte", GetType(String))
            ds.Tables("schermatura").Columns.Add("SchermaturaPost", GetType(String))
            ds.Tables("schermatura").Columns.Add("Trasp_gglshPost", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("schermatura", String.Empty)
            myList.Add(tmp1)

            'SE E' SELEZIONATO L'INTERO PROGETTO PER L'INTERVENTO SULLE FINESTRE, CONTIENE PER FORZA TUTTI I SERRAMENTI, QUINDI
            'si controlla la schermatura applicata al serramento nella Sostituzione: se l'intervento è su un dettaglio solo una schermatura per dettaglio
            'è applicata.
            'Si rilegge il progetto per vedere come erano prima le schermature e per ogni serramento interessato
            '(ESTENSIONE AMBIENTE SELEZIONATO, SERRAMENTO SINGOLO O INTERO PROGETTO) si stampa la schermatura applicata affiancata alla vecchia

            Dim DizionarioSchermature As Dictionary(Of String, Certificazione.SostituzioneSchermatura) = Nothing 'String è il GUID della finestra e il valore è la schermatura che riguarda quella finestra
            ' qui ho il risultato della modifica alle schermature
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                ' Builds a map from window GUID to the shading to apply; a substitution covering
                ' the whole project is stored under the empty-string key. The map stays Nothing
                ' when no shading substitution exists, and the table is then merged empty.
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE Then
                    'So che è uno schermo solare delle finestre e ho il dictionary sostituzioni della schermature interessate
                    If DizionarioSchermature Is Nothing Then
                        DizionarioSchermature = New Dictionary(Of String, Certificazione.SostituzioneSchermatura)()
                    End If
                    ' A whole-project extent goes under the empty key. Only the first such
                    ' substitution is kept, because later ones are skipped by ContainsKey.
                    If sost.EstensioneIntervento = Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                        'per l'intero progetto la chiave è vuota
                        If Not DizionarioSchermature.ContainsKey(String.Empty) Then
                            DizionarioSchermature.Add(String.Empty, sost.Schermatura)
                        End If
                    Else
                        ' For partial extents, every GUID in Estensione maps to this
                        ' substitution's shading. When two substitutions name the same GUID, the
                        ' first one in Sostituzioni wins.
                        For Each _GUIDDettaglio As String In sost.Estensione
                            If Not DizionarioSchermature.ContainsKey(_GUIDDettaglio) Then
                                DizionarioSchermature.Add(_GUIDDettaglio, sost.Schermatura)
                            End If
                        Next
                    End If
                End If
            Next

            'Le 2 stringhe per la schermatura applicata e la sua posizione
            Dim strSchermatura As String = String.Empty
            ' strSchermatura and strPosizione are filled by settaSchermature and reused across
            ' windows and again in the schermatura2 loop. Every row therefore calls it before
            ' reading them.
            Dim strPosizione As String = String.Empty
            ' Without any shading substitution, the window collection is not loaded and the merge
            ' below gets an empty table.
            If DizionarioSchermature IsNot Nothing Then
                ' Declared once outside the loop. Every printed window passes through one of the
                ' two branches below, and each branch sets both values before the row is added.
                Dim fcPrima As Double
                Dim fcDopo As Double
                ' Windows are reloaded from the project database ordered by code, so the table
                ' follows code order regardless of the order of substitutions.
                Dim _collFinestre As New Archivi.Elementi.clCollezioneFinestre(pFoldertemp)
                _collFinestre.RetrieveFromDB(pNomeDB, pProgettoCorrente, Archivi.Elementi.clCollezioneFinestre.E_ORDINA.codice_asc, String.Empty, False, False)
                For Each _f As Archivi.Elementi.Finestra In _collFinestre
                    ' A window is printed when a whole-project shading exists or its own GUID is a
                    ' key. The IsNothing test keeps a null GUID out of the lookup.
                    If DizionarioSchermature.ContainsKey(String.Empty) OrElse (Not IsNothing(_f.GUID) AndAlso DizionarioSchermature.ContainsKey(_f.GUID)) Then
                        ' The old shading name is read here, before the window's shading index is
                        ' overwritten a few lines below.
                        Dim strSchermaturaAnte As String = SchermaturaDaIndiceAStringa(_f.cmbTipoSchermaturaSolare)
                        ' A per-window entry takes precedence over the whole-project entry. A
                        ' window listed individually and also covered project-wide gets its
                        ' individual shading.
                        If Not IsNothing(_f.GUID) AndAlso DizionarioSchermature.ContainsKey(_f.GUID) Then
                            settaSchermature(strSchermatura, strPosizione, DizionarioSchermature(_f.GUID))
                            ' The fc factor is computed twice on the same window object: first
                            ' with its stored shading, then after cmbTipoSchermaturaSolare and
                            ' ggl_sh_su_ggl are replaced with the new shading values. These steps
                            ' must keep their order, or fcPrima would already reflect the new
                            ' shading.
                            fcPrima = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(6, _f.primoCoeffTrasmSolare.g_gl_n * 0.9, pProgettoCorrente, _f)
                            _f.cmbTipoSchermaturaSolare = DizionarioSchermature(_f.GUID).TipoSchermatura
                            ' ggl_sh_su_ggl is derived from the new shading's curtain type,
                            ' transmission coefficient and position, and only then is fcDopo
                            ' computed.
                            _f.ggl_sh_su_ggl = Archivi.Elementi.Finestra.Calcola_ggl_sh_su_ggl(DizionarioSchermature(_f.GUID).TipoTenda, DizionarioSchermature(_f.GUID).CoefficienteTrasmissione, DizionarioSchermature(_f.GUID).PosizioneTenda)
                            fcDopo = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(6, _f.primoCoeffTrasmSolare.g_gl_n * 0.9, pProgettoCorrente, _f)
                        ElseIf DizionarioSchermature.ContainsKey(String.Empty) Then
                            ' Project-wide branch: the same before, modify, after sequence, using
                            ' the shading stored under the empty key.
                            settaSchermature(strSchermatura, strPosizione, DizionarioSchermature(String.Empty))
                            fcPrima = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(6, _f.primoCoeffTrasmSolare.g_gl_n * 0.9, pProgettoCorrente, _f)
                            _f.cmbTipoSchermaturaSolare = DizionarioSchermature(String.Empty).TipoSchermatura
                            _f.ggl_sh_su_ggl = Archivi.Elementi.Finestra.Calcola_ggl_sh_su_ggl(DizionarioSchermature(String.Empty).TipoTenda, DizionarioSchermature(String.Empty).CoefficienteTrasmissione, DizionarioSchermature(String.Empty).PosizioneTenda)
                            fcDopo = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(6, _f.primoCoeffTrasmSolare.g_gl_n * 0.9, pProgettoCorrente, _f)
                        End If
                        ' Both fc values print with two decimals. The old shading text comes from
                        ' the saved index via SchermaturaDaIndiceAStringa.
                        ds.Tables("schermatura").Rows.Add(_f.Nome, strSchermaturaAnte, fcPrima.ToString("N2"), strSchermatura, fcDopo.ToString("N2"))
                    End If
                Next
            End If
            document.MailMerge.ExecuteNestedGroup(ds, myList)

            ds = New DataSet
            ' Second shading table: one row per shading substitution, not per window, with
            ' shading, position and costs.
            ds.Tables.Add("schermatura2")
            ds.Tables("schermatura2").Columns.Add("SchermaturaPost", GetType(String))
            ds.Tables("schermatura2").Columns.Add("Posizione", GetType(String))
            ds.Tables("schermatura2").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("schermatura2").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("schermatura2").Columns.Add("CostoTot", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("schermatura2", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE Then
                    ' settaSchermature refreshes strSchermatura and strPosizione for this
                    ' substitution before they go into the row.
                    settaSchermature(strSchermatura, strPosizione, sost.Schermatura)
                    ds.Tables("schermatura2").Rows.Add(strSchermatura, strPosizione, sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"))
                End If
            Next
            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If
        '-----------------------------------------------------------------------------------------
        If interventi(3) = True Then
            'inserisco tutti i parametri per pellicole
            ds = New DataSet
            ' Window films (index 3): one row per affected window, with g_gl,n before and after
            ' the film.
            ds.Tables.Add("pellicole")
            ds.Tables("pellicole").Columns.Add("serramento", GetType(String))
            ds.Tables("pellicole").Columns.Add("Trasp_gglnAnte", GetType(String))
            ds.Tables("pellicole").Columns.Add("Trasp_gglnPost", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("pellicole", String.Empty)
            myList.Add(tmp1)

            Dim DizionarioPellicole As Dictionary(Of String, Certificazione.ApplicazionePellicola) = Nothing 'String è il GUID della finestra e il valore è la pellicola che riguarda quella finestra
            ' qui ho il risultato della modifica alle pellicole
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                ' Same map rules as for shading: the empty key for whole-project films, the first
                ' substitution wins for duplicate GUIDs, and the map stays Nothing when no film
                ' substitution exists.
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE Then
                    If DizionarioPellicole Is Nothing Then
                        'creo il Dictionary, ma se non me lo chiedono non lo istanzio neanche
                        DizionarioPellicole = New Dictionary(Of String, Certificazione.ApplicazionePellicola)()
                    End If
                    If sost.EstensioneIntervento = Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                        'gestisco questo caso in maniera spicciola, tanto mi prendo tutta la collezione di finestre dell'intero progetto
                        'come se fosse un elemento selezionato per estensione e per la chiave INTERO_PROGETTO vuota
                        If Not DizionarioPellicole.ContainsKey(String.Empty) Then
                            DizionarioPellicole.Add(String.Empty, sost.Pellicola)
                        End If
                    Else
                        'per ogni elemento all'interno della estensione ho la sostituzione.
                        'Se è un dettaglio semplice allora nella Estensione c'e' solo il GUID del dettaglio.
                        'Se l'estensione e' un ambiente allora ho una serie di dettagli per ogni elemento conservato nella collezione di Estensione
                        For Each _GUIDDettaglio As String In sost.Estensione
                            'Key : GUID del elemento Dettaglio Intervento (con la medesima pellicola DA APPLICARE)
                            If Not DizionarioPellicole.ContainsKey(_GUIDDettaglio) Then
                                DizionarioPellicole.Add(_GUIDDettaglio, sost.Pellicola)
                            End If
                        Next
                    End If
                End If
            Next


            ' Windows are loaded only when at least one film substitution was found. Otherwise the
            ' group is merged with no rows.
            If DizionarioPellicole IsNot Nothing Then  'e' stata individuata almeno una pellicola da applicare nell'intero progetto
                Dim tmpsrt As String = String.Empty
                'Per prima cosa mi prendo le finestre in interno progetto
                Dim _collFinestreInterno As New Archivi.Elementi.clCollezioneFinestre(pFoldertemp)
                _collFinestreInterno.RetrieveFromDB(pNomeDB, pProgettoCorrente, Archivi.Elementi.clCollezioneFinestre.E_ORDINA.codice_asc, String.Empty, False, False)
                For Each _f As Archivi.Elementi.Finestra In _collFinestreInterno
                    ' A window is listed when a whole-project film exists or its GUID is a key of
                    ' the map.
                    If DizionarioPellicole.ContainsKey(String.Empty) OrElse DizionarioPellicole.ContainsKey(_f.GUID) Then
                        ' A per-window film wins over the project-wide one, as with shading.
                        If DizionarioPellicole.ContainsKey(_f.GUID) Then
                            ' New g_gl,n: with Ggln_Fisso, the film's fixed Ggln is used.
                            ' Otherwise the window value is reduced by Ggln_Percentuale percent;
                            ' for example, 30 and 0.60 give (100-30)*0.60/100 = 0.42. IIf
                            ' evaluates both branches, and CStr leaves the result unformatted,
                            ' unlike the 'N2' before-value.
                            tmpsrt = CStr(IIf(DizionarioPellicole(_f.GUID).Ggln_Fisso, DizionarioPellicole(_f.GUID).Ggln, (100 - DizionarioPellicole(_f.GUID).Ggln_Percentuale) * _f.primoCoeffTrasmSolare.g_gl_n / 100))
                        ElseIf DizionarioPellicole.ContainsKey(String.Empty) Then
                            tmpsrt = CStr(IIf(DizionarioPellicole(String.Empty).Ggln_Fisso, DizionarioPellicole(String.Empty).Ggln, (100 - DizionarioPellicole(String.Empty).Ggln_Percentuale) * _f.primoCoeffTrasmSolare.g_gl_n / 100))
                        End If
                        ' tmpsrt is declared outside the loop, but every listed window reaches one
                        ' of the two assignments above, so no row shows another window's value.
                        ds.Tables("pellicole").Rows.Add(_f.Nome, _f.primoCoeffTrasmSolare.g_gl_n.ToString("N2"), tmpsrt)
                    End If
                Next
            End If
            document.MailMerge.ExecuteNestedGroup(ds, myList)


            'TABELLA DELLA PELLICOLA APPLICATA
            ds = New DataSet
            ' Film cost table: one row per film substitution, with its text and costs.
            ds.Tables.Add("pellicole2")
            ds.Tables("pellicole2").Columns.Add("intervento", GetType(String))
            ds.Tables("pellicole2").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("pellicole2").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("pellicole2").Columns.Add("CostoTot", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("pellicole2", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE Then
                    ds.Tables("pellicole2").Rows.Add(sost.TestoSostituzione, sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"))
                End If
            Next

            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If
        '-----------------------------------------------------------------------------------------
        If interventi(4) = True Then
            'inserisco tutti i parametri per Generatori
            'TABELLA DELLA SOSTITUZIONE DEI GENERATORI
            Dim dst_SOSTITUZIONI As Object = New DataSet
            ' Heating generators (index 4) fill three tables in one pass: substitutions, old-plant
            ' generators and new-plant generators. The three are linked by the letter in the
            ' indice column and merged only after the loop.
            dst_SOSTITUZIONI.Tables.Add("gen_risc")
            dst_SOSTITUZIONI.Tables("gen_risc").Columns.Add("intervento", GetType(String))
            dst_SOSTITUZIONI.Tables("gen_risc").Columns.Add("CostoUnitario", GetType(String))
            dst_SOSTITUZIONI.Tables("gen_risc").Columns.Add("CostoFisso", GetType(String))
            dst_SOSTITUZIONI.Tables("gen_risc").Columns.Add("CostoTot", GetType(String))
            dst_SOSTITUZIONI.Tables("gen_risc").Columns.Add("indice", GetType(String))

            'TABELLA DEL GENERATORE DI RISCALDAMENTO
            Dim dst_RISCALDAMENTO As Object = New DataSet
            ' Like the other two DataSets here, declared As Object, so every Tables, Columns and
            ' Rows access is resolved late at run time.
            dst_RISCALDAMENTO.Tables.Add("gen_risc1")
            dst_RISCALDAMENTO.Tables("gen_risc1").Columns.Add("Nomegeneratore", GetType(String))
            dst_RISCALDAMENTO.Tables("gen_risc1").Columns.Add("MarcaCaldaia", GetType(String))
            dst_RISCALDAMENTO.Tables("gen_risc1").Columns.Add("ModelloCaldaia", GetType(String))
            dst_RISCALDAMENTO.Tables("gen_risc1").Columns.Add("Combustibile", GetType(String))
            dst_RISCALDAMENTO.Tables("gen_risc1").Columns.Add("FluidoGen", GetType(String))
            dst_RISCALDAMENTO.Tables("gen_risc1").Columns.Add("PnGen", GetType(String))
            dst_RISCALDAMENTO.Tables("gen_risc1").Columns.Add("Rend100", GetType(String))
            dst_RISCALDAMENTO.Tables("gen_risc1").Columns.Add("indice", GetType(String))

            'tabella del generatore della nuova centrale
            Dim dst_RISCALDAMENTO2 As Object = New DataSet
            dst_RISCALDAMENTO2.Tables.Add("gen_risc2")
            dst_RISCALDAMENTO2.Tables("gen_risc2").Columns.Add("Nomegeneratore", GetType(String))
            dst_RISCALDAMENTO2.Tables("gen_risc2").Columns.Add("MarcaCaldaia", GetType(String))
            dst_RISCALDAMENTO2.Tables("gen_risc2").Columns.Add("ModelloCaldaia", GetType(String))
            dst_RISCALDAMENTO2.Tables("gen_risc2").Columns.Add("Combustibile", GetType(String))
            dst_RISCALDAMENTO2.Tables("gen_risc2").Columns.Add("FluidoGen", GetType(String))
            dst_RISCALDAMENTO2.Tables("gen_risc2").Columns.Add("PnGen", GetType(String))
            dst_RISCALDAMENTO2.Tables("gen_risc2").Columns.Add("Rend100", GetType(String))
            dst_RISCALDAMENTO2.Tables("gen_risc2").Columns.Add("indice", GetType(String))

            ' A letter shared by one substitution row and the generator rows of its old and new
            ' plants. It starts at 'a', prints uppercased, and advances one character after each
            ' printed substitution, so the second is 'B'. After 'z' the next character is '{',
            ' which ToUpper leaves unchanged.
            Dim indice As Char = "a"c
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                    ' Old and new plants are looked up by GUID in the building's plant list.
                    ' Generator input is loaded on the old plant before its service flags are
                    ' tested.
                    Dim CenVecchia As Archivi.cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleDaSostuire)
                    CenVecchia.Carica_INPUT_Generatori(ClGlobal.edificio, pProgettoCorrente, pFoldertemp)
                    ' Plants serving neither heating nor hot water are skipped and do not advance
                    ' the letter. Cooling plants are handled under index 9.
                    If CenVecchia.Serve_H = False AndAlso CenVecchia.Serve_W = False Then Continue For
                    Dim CenNuova As Archivi.cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleNuova)
                    CenNuova.Carica_INPUT_Generatori(ClGlobal.edificio, pProgettoCorrente, pFoldertemp)

                    ' Substitution row with text, unit cost, fixed cost and total, tagged with the
                    ' current uppercase letter.
                    dst_SOSTITUZIONI.Tables("gen_risc").Rows.Add(sost.TestoSostituzione, sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"), CStr(indice).ToUpper)
                    'RIGHE DEI GENERATORI DELLA VECCHIA CENTRALE
                    Dim tipo_Caldaia As String = String.Empty
                    ' When the old plant has no generator list, its table simply gets no rows for
                    ' this letter.
                    If Not IsNothing(CenVecchia.generatori_XML) Then
                        For Each _generatore As Archivi.clGeneratoreBase_XML In CenVecchia.generatori_XML
                            'Mi servo della Centrale termica solo come tramite al Sistema Impiantistico che serve e da cui prendo il tipo di servizio dello stesso
                            For Each Centrale_termica As Archivi.cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                                ' To find the fluid type, the generator's owning plant is located
                                ' by GUID_appartenenza, then the heating plant system whose GUID
                                ' matches that plant's GUID_SI_H. Its typology maps Aeraulico to
                                ' 'Aria', Idronico to 'Acqua' and Diretto to 'Diretto'.
                                If Centrale_termica.GUID = _generatore.GUID_appartenenza Then
                                    'RICERCO IL TIPO DI SERVIZIO CHE DIPENDE DAL SISTEMA IMPIANTISTICO CHE STA SERVENDO.
                                    For Each Sistema_impiantistico_H As Archivi.cl_SistemaImpiantistico_H In ClGlobal.edificio.SistemiImpiantistici_H
                                        If Sistema_impiantistico_H.GUID = Centrale_termica.GUID_SI_H Then
                                            Select Case Sistema_impiantistico_H.Tipologia
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                                    tipo_Caldaia = "Aria"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                                    tipo_Caldaia = "Acqua"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                                                    tipo_Caldaia = "Diretto"
                                            End Select
                                            ' This Exit For leaves only the systems loop. The Exit
                                            ' For after it then leaves the plants loop, so only
                                            ' the first matching plant is consulted.
                                            Exit For  'esco dal ciclo dei sistemi
                                        End If
                                    Next 'ho ricercato il servizio
                                    Exit For 'TROVATO IL SISTEMA PER IL SERVIZIO
                                End If
                            Next        'qui ho il tipo_Caldaia in ogni caso
                            ' tipo_Caldaia is not reset per generator. If no plant or system
                            ' matches, or the typology is none of the three, the row shows the
                            ' previous generator's value, or an empty string for this
                            ' substitution's first generator.
                            dst_RISCALDAMENTO.Tables("gen_risc1").Rows.Add(_generatore.NomeGeneratore, _generatore.Marca, _generatore.Modello, _generatore.Combustibile, tipo_Caldaia, _generatore.Pn(False, False).ToString("N2"), _generatore.Eta100.ToString("N2"), CStr(indice).ToUpper)
                        Next
                    End If
                    'RIGHE DEI GENERATORI DELLA NUOVA CENTRALE
                    If Not IsNothing(CenNuova.generatori_XML) Then
                        For Each _generatore As Archivi.clGeneratoreBase_XML In CenNuova.generatori_XML
                            'Mi servo della Centrale termica solo come tramite al Sistema Impiantistico che serve e da cui prendo il tipo di servizio dello stesso
                            For Each Centrale_termica As Archivi.cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                                If Centrale_termica.GUID = _generatore.GUID_appartenenza Then
                                    'RICERCO IL TIPO DI SERVIZIO CHE DIPENDE DAL SISTEMA IMPIANTISTICO CHE STA SERVENDO.
                                    For Each Sistema_impiantistico_H As Archivi.cl_SistemaImpiantistico_H In ClGlobal.edificio.SistemiImpiantistici_H
                                        If Sistema_impiantistico_H.GUID = Centrale_termica.GUID_SI_H Then
                                            Select Case Sistema_impiantistico_H.Tipologia
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                                    tipo_Caldaia = "Aria"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                                    tipo_Caldaia = "Acqua"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                                                    tipo_Caldaia = "Diretto"
                                            End Select
                                            Exit For  'esco dal ciclo dei sistemi
                                        End If
                                    Next 'ho ricercato il servizio
                                    Exit For 'TROVATO IL SISTEMA PER IL SERVIZIO
                                End If
                            Next        'qui ho il tipo_Caldaia in ogni caso
                            ' New-plant rows use the same lookup and the same letter. tipo_Caldaia
                            ' still holds the last old-plant value at this point, so an unmatched
                            ' new generator shows that value.
                            dst_RISCALDAMENTO2.Tables("gen_risc2").Rows.Add(_generatore.NomeGeneratore, _generatore.Marca, _generatore.Modello, _generatore.Combustibile, tipo_Caldaia, _generatore.Pn(False, False).ToString("N2"), _generatore.Eta100.ToString("N2"), CStr(indice).ToUpper)
                        Next 'ciclo sul nuovo scenario generatori
                    End If
                    'incremento l'indice delle centrali in modo che ogni sostituzione ha le proprie caldaie
                    indice = Chr(Asc(indice) + 1)
                End If  'IF GENERATORE DI RISCALDAMENTO
            Next

            ' The three groups are merged only after the loop, once every substitution and
            ' generator row is in place. gen_risc, gen_risc1 and gen_risc2 are merged as separate
            ' groups.
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("gen_risc", String.Empty)
            myList.Add(tmp1)
            document.MailMerge.ExecuteNestedGroup(dst_SOSTITUZIONI, myList)
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("gen_risc1", String.Empty)
            myList.Add(tmp1)
            document.MailMerge.ExecuteNestedGroup(dst_RISCALDAMENTO, myList)
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("gen_risc2", String.Empty)
            myList.Add(tmp1)
            document.MailMerge.ExecuteNestedGroup(dst_RISCALDAMENTO2, myList)
        End If
        '-----------------------------------------------------------------------------------------
        If interventi(5) = True Then
            'inserisco tutti i parametri per regolazione termoregolazione
            'TABELLA DELLE SOSTITUZIONI
            ds = New DataSet
            ' Thermoregulation (index 5): the first table pairs each valve substitution's text
            ' with its description.
            ds.Tables.Add("Termreg")
            ds.Tables("Termreg").Columns.Add("intervento", GetType(String))
            ds.Tables("Termreg").Columns.Add("DescSistTermreg", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("Termreg", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE Then
                    ds.Tables("Termreg").Rows.Add(sost.TestoSostituzione, sost.Descrizione)
                End If
            Next
            document.MailMerge.ExecuteNestedGroup(ds, myList)

            ds = New DataSet
            ' Second table: quantity, regulation type, regulation characteristics, regulation
            ' efficiency and costs for each valve substitution.
            ds.Tables.Add("Termreg2")
            ds.Tables("Termreg2").Columns.Add("n_valvole", GetType(String))
            ds.Tables("Termreg2").Columns.Add("Tipo_Termreg", GetType(String))
            ds.Tables("Termreg2").Columns.Add("SistTermreg", GetType(String))
            ds.Tables("Termreg2").Columns.Add("eta_Termreg", GetType(String))
            ds.Tables("Termreg2").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("Termreg2").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("Termreg2").Columns.Add("CostoTot", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("Termreg2", String.Empty)
            myList.Add(tmp1)

            ' One valve object is reused for all substitutions. Each Carica call reloads it from
            ' that substitution's valve file before it is read.
            Dim ValvoleInStampa As New Certificazione.clValvoleRegolazione
            ' The two labels live outside the loop. An index outside the cases below keeps the
            ' previous substitution's label, or an empty string for the first.
            Dim strTipoRegolazione As String = String.Empty
            Dim strCaratteristicheRegolazione As String = String.Empty
            'INSERISCO UNA RIGA PER OGNI SOSTITUZIONE
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE Then
                    'carico le valvole, dalle valvole ricavo la descrizione della regolazione
                    ValvoleInStampa.Carica(sost.fileValvoleRegolazione)
                    ' Type 1 prints 'Solo di zona' and type 2 prints 'solo per singolo ambiente'.
                    ' Other values keep the previous text.
                    Select Case ValvoleInStampa.cmbTipoRegolazione
                        Case 1
                            strTipoRegolazione = "Solo di zona"
                        Case 2
                            strTipoRegolazione = "solo per singolo ambiente"
                    End Select
                    ' Characteristic indices 0 to 4 map to the five labels; any other value keeps
                    ' the previous text.
                    Select Case ValvoleInStampa.cmbCaratteristicheRegolazione
                        Case 0
                            strCaratteristicheRegolazione = "On off"
                        Case 1
                            strCaratteristicheRegolazione = "PI o PID"
                        Case 2
                            strCaratteristicheRegolazione = "P banda prop. 0,5 °C"
                        Case 3
                            strCaratteristicheRegolazione = "P banda prop. 1 °C"
                        Case 4
                            strCaratteristicheRegolazione = "P banda prop. 2 °C"
                    End Select
                    ' Efficiency is computed from the two loaded indices. It prints with three
                    ' decimals ('N3'), one more than the cost columns.
                    Dim prest_regolazione As Double = Archivi.cl_Ramificazione_H.Calcola_EtaRg_2013(ValvoleInStampa.cmbTipoRegolazione, ValvoleInStampa.cmbCaratteristicheRegolazione, True, 0)
                    ' Quantita is added as it is, without formatting.
                    ds.Tables("Termreg2").Rows.Add(sost.CostoIntervento.Quantita, strTipoRegolazione, strCaratteristicheRegolazione, prest_regolazione.ToString("N3"), sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"))
                End If
            Next

            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If
        '-----------------------------------------------------------------------------------------
        If interventi(6) = True Then
            'inserisco tutti i parametri per Pompe_circolazione
            'TABELLA DELLE SOSTITUZIONI
            ds = New DataSet
            ' Circulation pumps (index 6): the first table lists each pump substitution's text and
            ' old description.
            ds.Tables.Add("pompe_circ")
            ds.Tables("pompe_circ").Columns.Add("intervento", GetType(String))
            ds.Tables("pompe_circ").Columns.Add("NomeSistema", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("pompe_circ", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE Then
                    ds.Tables("pompe_circ").Rows.Add(sost.TestoSostituzione, sost.DescPrima)
                End If
            Next
            document.MailMerge.ExecuteNestedGroup(ds, myList)

            ds = New DataSet
            ds.Tables.Add("pompe_circ2")
            ds.Tables("pompe_circ2").Columns.Add("Funz_pompe_circ", GetType(String))
            ds.Tables("pompe_circ2").Columns.Add("Wauxd", GetType(String))
            ds.Tables("pompe_circ2").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("pompe_circ2").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("pompe_circ2").Columns.Add("CostoTot", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("pompe_circ2", String.Empty)
            myList.Add(tmp1)

            'INSERISCO UNA RIGA DI POMPE PER OGNI SOSTITUZIONE
            Dim strFunzionamento_pompe_circ As String = String.Empty
            ' Operating modes 0 and 1 map to two labels. Any other value keeps the previous pump
            ' substitution's label, because the string is declared outside the loop.
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE Then
                    Select Case sost.Ausiliari_Funzionamento
                        Case 0
                            strFunzionamento_pompe_circ = "Funzionamento continuo a portata costante"
                        Case 1
                            strFunzionamento_pompe_circ = "Funzionamento intermittente a portata costante o continuo a portata variabile"
                    End Select
                    ' Auxiliary power and all costs print with two decimals.
                    ds.Tables("pompe_circ2").Rows.Add(strFunzionamento_pompe_circ, sost.Ausiliari_Potenza.ToString("N2"), sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"))
                End If
            Next

            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If
        '-----------------------------------------------------------------------------------------
        If interventi(7) = True Then
            'inserisco tutti i parametri per UTA
            'TABELLA DELLE SOSTITUZIONI
            ds = New DataSet
            ' Heating air-handling units (index 7): one wide row per substitution holding old
            ' unit, new unit and costs side by side. Column names ending in 2 belong to the new
            ' unit.
            ds.Tables.Add("UTA_risc")
            ds.Tables("UTA_risc").Columns.Add("intervento", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("UTAname", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("portataUTA", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Sirecupero", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Etarecup", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Auxmand", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Auxrit", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Tipobattrisc", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Tipobattraff", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("UTAname2", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("portataUTA2", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Sirecupero2", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Etarecup2", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Auxmand2", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Auxrit2", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Tipobattrisc2", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("Tipobattraff2", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("UTA_risc").Columns.Add("CostoTot", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("UTA_risc", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA Then
                    ' Old and new units are found through the same GUID fields used for plant
                    ' substitutions. A substitution whose old unit does not serve heating is
                    ' skipped.
                    Dim UTAvecchia As cl_UTA = ClGlobal.edificio.UTA.Find(sost.GUIDCentraleDaSostuire)
                    If Not UTAvecchia.Serve_H Then Continue For

                    Dim UTAnuova As cl_UTA = ClGlobal.edificio.UTA.Find(sost.GUIDCentraleNuova)
                    ' Heating and cooling coil types of both units are converted from index to
                    ' text before the row is built.
                    Dim stringaPrePostRiscUTAvecchia As String = tipoPreriscUTAdaIndiceAStringa(UTAvecchia.PrePostRiscaldamento_Tipo)
                    Dim stringaPrePostRiscUTAnuova As String = tipoPreriscUTAdaIndiceAStringa(UTAnuova.PrePostRiscaldamento_Tipo)
                    Dim stringaPreRaffUTAvecchia As String = tipoPreraffUTAdaIndiceAStringa(UTAvecchia.PreRaffrescamento_Tipo)
                    Dim stringaPreRaffUTAnuova As String = tipoPreraffUTAdaIndiceAStringa(UTAnuova.PreRaffrescamento_Tipo)

                    ' Heat-recovery efficiency is shown only when the unit has heat recovery;
                    ' otherwise that column shows '-'. The preceding column states 'SI' or 'NO' to
                    ' match.
                    ds.Tables("UTA_risc").Rows.Add(sost.TestoSostituzione, UTAvecchia.Nome, UTAvecchia.VentilatoreMandata_PortataNom.ToString("N2"), IIf(UTAvecchia.boolRecuperoCalore, "SI", "NO"), IIf(UTAvecchia.boolRecuperoCalore, UTAvecchia.RecuperoCalore_PercEfficienzaNom.ToString("N2"), "-"), UTAvecchia.VentilatoreMandata_AssEle.ToString("N2"), UTAvecchia.VentilatoreRipresa_AssEle.ToString("N2"), stringaPrePostRiscUTAvecchia, stringaPreRaffUTAvecchia, UTAnuova.Nome, UTAnuova.VentilatoreMandata_PortataNom.ToString("N2"), IIf(UTAnuova.boolRecuperoCalore, "SI", "NO"), IIf(UTAnuova.boolRecuperoCalore, UTAnuova.RecuperoCalore_PercEfficienzaNom.ToString("N2"), "-"), UTAnuova.VentilatoreMandata_AssEle.ToString("N2"), UTAnuova.VentilatoreRipresa_AssEle.ToString("N2"), stringaPrePostRiscUTAnuova, stringaPreRaffUTAnuova, sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"))
                End If
            Next

            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If
        '-----------------------------------------------------------------------------------------
        If interventi(8) = True Then
            'inserisco tutti i parametri per Contabilizzazione
            'TABELLA DELLE SOSTITUZIONI
            ds = New DataSet
            ' Metering (index 8): one row per metering substitution. The description column always
            ' holds the literal text 'Descrizione'.
            ds.Tables.Add("contab")
            ds.Tables("contab").Columns.Add("intervento", GetType(String))
            ds.Tables("contab").Columns.Add("desc_contab", GetType(String))
            ds.Tables("contab").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("contab").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("contab").Columns.Add("CostoTot", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("contab", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE Then
                    ds.Tables("contab").Rows.Add(sost.TestoSostituzione, "Descrizione", sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"))
                End If
            Next
            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If
        '-----------------------------------------------------------------------------------------
        If interventi(9) = True Then
            'I GENERATORI SONO ANCHE PER IL RAFFRESCAMENTO, ALLORA ANCHE QUI DEVO VEDERE LE CENTRALI CON DENTRO I GENERATORI
            'PER IL RAFFRESCAMENTO
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                ' Cooling generators (index 9): unlike heating, each qualifying substitution is
                ' merged immediately as three groups, rather than collected into shared tables.
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                    Dim CenVecchia As Archivi.cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleDaSostuire)
                    CenVecchia.Carica_INPUT_Generatori(ClGlobal.edificio, pProgettoCorrente, pFoldertemp)
                    ' Substitutions whose old plant does not serve cooling are skipped after its
                    ' generators are loaded.
                    If Not CenVecchia.Serve_C Then Continue For
                    Dim CenNuova As Archivi.cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleNuova)
                    CenNuova.Carica_INPUT_Generatori(ClGlobal.edificio, pProgettoCorrente, pFoldertemp)

                    'aggiungo la sostituzione
                    ds = New DataSet
                    ' Fresh DataSet per substitution. gen_raff gets a single row with the
                    ' substitution text and costs.
                    ds.Tables.Add("gen_raff")
                    ds.Tables("gen_raff").Columns.Add("intervento", GetType(String))
                    ds.Tables("gen_raff").Columns.Add("CostoUnitario", GetType(String))
                    ds.Tables("gen_raff").Columns.Add("CostoFisso", GetType(String))
                    ds.Tables("gen_raff").Columns.Add("CostoTot", GetType(String))
                    myList.Clear()  'svuoto la lista
                    tmp1 = New DictionaryEntry("gen_raff", String.Empty)
                    myList.Add(tmp1)
                    ds.Tables("gen_raff").Rows.Add(sost.TestoSostituzione, sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"))
                    document.MailMerge.ExecuteNestedGroup(ds, myList)

                    'AGGIUNGO LE CALDAIE DELLA VECCHIA CENTRALE
                    ds = New DataSet
                    ' Old-plant cooling generators. The fuel column is named CombustGen here, not
                    ' Combustibile as in the heating tables.
                    ds.Tables.Add("gen_raff1")
                    ds.Tables("gen_raff1").Columns.Add("Nomegeneratore", GetType(String))
                    ds.Tables("gen_raff1").Columns.Add("MarcaCaldaia", GetType(String))
                    ds.Tables("gen_raff1").Columns.Add("ModelloCaldaia", GetType(String))
                    ds.Tables("gen_raff1").Columns.Add("CombustGen", GetType(String))
                    ds.Tables("gen_raff1").Columns.Add("FluidoGen", GetType(String))
                    ds.Tables("gen_raff1").Columns.Add("PnGen", GetType(String))
                    ds.Tables("gen_raff1").Columns.Add("Rend100", GetType(String))
                    myList.Clear()  'svuoto la lista
                    tmp1 = New DictionaryEntry("gen_raff1", String.Empty)
                    myList.Add(tmp1)
                    Dim tipo_Caldaia As String = String.Empty

                    If Not IsNothing(CenVecchia.generatori_XML) Then
                        For Each _generatore As Archivi.clGeneratoreBase_XML In CenVecchia.generatori_XML
                            'Mi servo della Centrale termica solo come tramite al Sistema Impiantistico che serve e da cui prendo il tipo di servizio dello stesso
                            For Each Centrale_termica As Archivi.cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                                ' Same plant-then-system lookup as for heating, but through
                                ' GUID_SI_C and the cooling plant systems. tipo_Caldaia carries
                                ' over between generators when nothing matches.
                                If Centrale_termica.GUID = _generatore.GUID_appartenenza Then
                                    'RICERCO IL TIPO DI SERVIZIO CHE DIPENDE DAL SISTEMA IMPIANTISTICO CHE STA SERVENDO.
                                    For Each Sistema_impiantistico_C As Archivi.cl_SistemaImpiantistico_C In ClGlobal.edificio.SistemiImpiantistici_C
                                        If Sistema_impiantistico_C.GUID = Centrale_termica.GUID_SI_C Then
                                            Select Case Sistema_impiantistico_C.Tipologia
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                                    tipo_Caldaia = "Aria"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                                    tipo_Caldaia = "Acqua"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                                                    tipo_Caldaia = "Diretto"
                                            End Select
                                            Exit For  'esco dal ciclo dei sistemi
                                        End If
                                    Next 'ho ricercato il servizio
                                    Exit For 'TROVATO IL SISTEMA PER IL SERVIZIO
                                End If
                            Next    'qui ho il tipo_Caldaia in ogni caso
                            ds.Tables("gen_raff1").Rows.Add(_generatore.NomeGeneratore, _generatore.Marca, _generatore.Modello, _generatore.Combustibile, tipo_Caldaia, _generatore.Pn(False, False).ToString("N2"), _generatore.Eta100.ToString("N2"))
                        Next
                    End If
                    ' Merges this substitution's old-plant rows before the new-plant DataSet
                    ' replaces ds.
                    document.MailMerge.ExecuteNestedGroup(ds, myList)

                    'AGGIUNGO LE CALDAIE DELLA NUOVA CENTRALE
                    ds = New DataSet
                    ds.Tables.Add("gen_raff2")
                    ds.Tables("gen_raff2").Columns.Add("Nomegeneratore", GetType(String))
                    ds.Tables("gen_raff2").Columns.Add("MarcaCaldaia", GetType(String))
                    ds.Tables("gen_raff2").Columns.Add("ModelloCaldaia", GetType(String))
                    ds.Tables("gen_raff2").Columns.Add("CombustGen", GetType(String))
                    ds.Tables("gen_raff2").Columns.Add("FluidoGen", GetType(String))
                    ds.Tables("gen_raff2").Columns.Add("PnGen", GetType(String))
                    ds.Tables("gen_raff2").Columns.Add("Rend100", GetType(String))
                    myList.Clear()  'svuoto la lista
                    tmp1 = New DictionaryEntry("gen_raff2", String.Empty)
                    myList.Add(tmp1)

                    If Not IsNothing(CenNuova.generatori_XML) Then
                        For Each _generatore As Archivi.clGeneratoreBase_XML In CenNuova.generatori_XML

                            'Mi servo della Centrale termica solo come tramite al Sistema Impiantistico che serve e da cui prendo il tipo di servizio dello stesso
                            For Each Centrale_termica As Archivi.cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                                If Centrale_termica.GUID = _generatore.GUID_appartenenza Then
                                    'RICERCO IL TIPO DI SERVIZIO CHE DIPENDE DAL SISTEMA IMPIANTISTICO CHE STA SERVENDO.
                                    For Each Sistema_impiantistico_C As Archivi.cl_SistemaImpiantistico_C In ClGlobal.edificio.SistemiImpiantistici_C
                                        If Sistema_impiantistico_C.GUID = Centrale_termica.GUID_SI_C Then
                                            Select Case Sistema_impiantistico_C.Tipologia
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                                    tipo_Caldaia = "Aria"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                                    tipo_Caldaia = "Acqua"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                                                    tipo_Caldaia = "Diretto"
                                            End Select
                                            Exit For  'esco dal ciclo dei sistemi
                                        End If
                                    Next 'ho ricercato il servizio
                                    Exit For 'TROVATO IL SISTEMA PER IL SERVIZIO
                                End If
                            Next    'qui ho il tipo_Caldaia in ogni caso

                            ds.Tables("gen_raff2").Rows.Add(_generatore.NomeGeneratore, _generatore.Marca, _generatore.Modello, _generatore.Combustibile, tipo_Caldaia, _generatore.Pn(False, False).ToString("N2"), _generatore.Eta100.ToString("N2"))
                        Next
                    End If
                    ' Merges this substitution's new-plant rows. The next qualifying substitution
                    ' starts again from a new gen_raff DataSet.
                    document.MailMerge.ExecuteNestedGroup(ds, myList)
                End If
            Next

            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If
        '-----------------------------------------------------------------------------------------
        If interventi(10) = True Then
            'inserisco tutti i parametri per Pompe_circolazione
            'TABELLA DELLE SOSTITUZIONI
            ds = New DataSet
            ' Index 10 produces the same two pump tables as index 6, with the same group names and
            ' filter.
            ds.Tables.Add("pompe_circ")
            ds.Tables("pompe_circ").Columns.Add("intervento", GetType(String))
            ds.Tables("pompe_circ").Columns.Add("NomeSistema", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("pompe_circ", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE Then
                    ds.Tables("pompe_circ").Rows.Add(sost.TestoSostituzione, sost.DescPrima)
                End If
            Next
            document.MailMerge.ExecuteNestedGroup(ds, myList)

            ds = New DataSet
            ds.Tables.Add("pompe_circ2")
            ds.Tables("pompe_circ2").Columns.Add("Funz_pompe_circ", GetType(String))
            ds.Tables("pompe_circ2").Columns.Add("Wauxd", GetType(String))
            ds.Tables("pompe_circ2").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("pompe_circ2").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("pompe_circ2").Columns.Add("CostoTot", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("pompe_circ2", String.Empty)
            myList.Add(tmp1)

            'INSERISCO UNA RIGA DI POMPE PER OGNI SOSTITUZIONE
            Dim strFunzionamento_pompe_circ As String = String.Empty
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE Then
                    Select Case sost.Ausiliari_Funzionamento
                        Case 0
                            strFunzionamento_pompe_circ = "Funzionamento continuo a portata costante"
                        Case 1
                            strFunzionamento_pompe_circ = "Funzionamento intermittente a portata costante o continuo a portata variabile"
                    End Select
                    ds.Tables("pompe_circ2").Rows.Add(strFunzionamento_pompe_circ, sost.Ausiliari_Potenza.ToString("N2"), sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"))
                End If
            Next

            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If
        '-----------------------------------------------------------------------------------------
        If interventi(11) = True Then
            'inserisco tutti i parametri per UTA
            'TABELLA DELLE SOSTITUZIONI
            ds = New DataSet
            ' Cooling air-handling units (index 11): same row layout as UTA_risc, but for
            ' substitutions whose old unit serves cooling.
            ds.Tables.Add("UTA_raff")
            ds.Tables("UTA_raff").Columns.Add("intervento", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("UTAname", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("portataUTA", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Sirecupero", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Etarecup", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Auxmand", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Auxrit", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Tipobattrisc", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Tipobattraff", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("UTAname2", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("portataUTA2", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Sirecupero2", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Etarecup2", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Auxmand2", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Auxrit2", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Tipobattrisc2", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("Tipobattraff2", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("UTA_raff").Columns.Add("CostoTot", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("UTA_raff", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA Then
                    Dim UTAvecchia As cl_UTA = ClGlobal.edificio.UTA.Find(sost.GUIDCentraleDaSostuire)
                    ' A unit serving both heating and cooling appears in both AHU tables when both
                    ' flags are set.
                    If Not UTAvecchia.Serve_C Then Continue For

                    Dim UTAnuova As cl_UTA = ClGlobal.edificio.UTA.Find(sost.GUIDCentraleNuova)
                    Dim stringaPrePostRiscUTAvecchia As String = tipoPreriscUTAdaIndiceAStringa(UTAvecchia.PrePostRiscaldamento_Tipo)
                    Dim stringaPrePostRiscUTAnuova As String = tipoPreriscUTAdaIndiceAStringa(UTAnuova.PrePostRiscaldamento_Tipo)
                    Dim stringaPreRaffUTAvecchia As String = tipoPreraffUTAdaIndiceAStringa(UTAvecchia.PreRaffrescamento_Tipo)
                    Dim stringaPreRaffUTAnuova As String = tipoPreraffUTAdaIndiceAStringa(UTAnuova.PreRaffrescamento_Tipo)

                    ds.Tables("UTA_raff").Rows.Add(sost.TestoSostituzione, UTAvecchia.Nome, UTAvecchia.VentilatoreMandata_PortataNom.ToString("N2"), IIf(UTAvecchia.boolRecuperoCalore, "SI", "NO"), IIf(UTAvecchia.boolRecuperoCalore, UTAvecchia.RecuperoCalore_PercEfficienzaNom.ToString("N2"), "-"), UTAvecchia.VentilatoreMandata_AssEle.ToString("N2"), UTAvecchia.VentilatoreRipresa_AssEle.ToString("N2"), stringaPrePostRiscUTAvecchia, stringaPreRaffUTAvecchia, UTAnuova.Nome, UTAnuova.VentilatoreMandata_PortataNom.ToString("N2"), IIf(UTAnuova.boolRecuperoCalore, "SI", "NO"), IIf(UTAnuova.boolRecuperoCalore, UTAnuova.RecuperoCalore_PercEfficienzaNom.ToString("N2"), "-"), UTAnuova.VentilatoreMandata_AssEle.ToString("N2"), UTAnuova.VentilatoreRipresa_AssEle.ToString("N2"), stringaPrePostRiscUTAnuova, stringaPreRaffUTAnuova, sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"))
                End If
            Next

            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If
        '-----------------------------------------------------------------------------------------
        If interventi(12) = True Then
            'inserisco tutti i parametri per Ventilazione meccanica controllata
            'TABELLA DELLE SOSTITUZIONI
            ds = New DataSet
            ' Mechanical ventilation (index 12): one row per ventilation substitution, built from
            ' the service collection stored as XML in the substitution.
            ds.Tables.Add("gVMC")
            ds.Tables("gVMC").Columns.Add("intervento", GetType(String))
            ds.Tables("gVMC").Columns.Add("Tipo_diffusore", GetType(String))
            ds.Tables("gVMC").Columns.Add("Funz_ventilatori", GetType(String))
            ds.Tables("gVMC").Columns.Add("Pot_el_ventilatori", GetType(String))
            ds.Tables("gVMC").Columns.Add("portata_in", GetType(String))
            ds.Tables("gVMC").Columns.Add("u.m.imm", GetType(String))
            ds.Tables("gVMC").Columns.Add("portata_ext", GetType(String))
            ds.Tables("gVMC").Columns.Add("u.m.ext", GetType(String))
            ds.Tables("gVMC").Columns.Add("etaH_vmc", GetType(String))
            ds.Tables("gVMC").Columns.Add("etaC_vmc", GetType(String))
            ds.Tables("gVMC").Columns.Add("etaV_vmc", GetType(String))
            ds.Tables("gVMC").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("gVMC").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("gVMC").Columns.Add("CostoTot", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("gVMC", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA Then
                    ' A new collection per substitution, filled only from that substitution's XML.
                    Dim ventilazione_parametro As New Archivi.Edificio.clLocale_Ventilazione_Collezione_Servizio(False)
                    ' The row reads entries 0, 1 and 2: most columns come from entry 0, while the
                    ' cooling and ventilation heat-recovery efficiencies come from entries 1 and
                    ' 2, so at least three services are needed. When mch is set, flows are
                    ' multiplied by 3600 and labelled m³/h (0.05 m³/s prints as 180); otherwise
                    ' they stay in m³/s. These flows are not formatted.
                    ventilazione_parametro.FromXML(sost.VentilazioneGenerale)
                    'adesso ho la collezione completa

                    'per ORA PRENDO COME RIFERIMENTO I PARAMETRI DEL PRIMO SERVIZIO DELLA COLLEZIONE
                    ds.Tables("gVMC").Rows.Add(sost.TestoSostituzione, ventilazione_parametro(0).PortataDiretta.PortataMeccanica.Stringa_TipologiaDiffusore, Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.Stringa_FunzionamentoVentilatori(ventilazione_parametro(0).PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori), ventilazione_parametro(0).Waux.ToString("N2"), ventilazione_parametro(0).PortataDiretta.PortataMeccanica.qve_sup * IIf(ventilazione_parametro(0).PortataDiretta.PortataMeccanica.mch, 3600, 1), IIf(ventilazione_parametro(0).PortataDiretta.PortataMeccanica.mch, "m³/h", "m³/s"), ventilazione_parametro(0).PortataDiretta.PortataMeccanica.qve_ext * IIf(ventilazione_parametro(0).PortataDiretta.PortataMeccanica.mch, 3600, 1), IIf(ventilazione_parametro(0).PortataDiretta.PortataMeccanica.mch, "m³/h", "m³/s"), ventilazione_parametro(0).PortataDiretta.PortataMeccanica.Eta_hru_eff.ToString("N2"), ventilazione_parametro(1).PortataDiretta.PortataMeccanica.Eta_hru_eff.ToString("N2"), ventilazione_parametro(2).PortataDiretta.PortataMeccanica.Eta_hru_eff.ToString("N2"), sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"))
                End If
            Next

            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If
        '-----------------------------------------------------------------------------------------
        If interventi(13) = True Then
            'inserisco tutti i parametri per Illuminazione
            'TABELLA DELLE SOSTITUZIONI
            ds = New DataSet
            ' Lighting (index 13): three tables, namely a summary of each relamping substitution,
            ' the indoor lamp comparison and the outdoor lamp comparison.
            ds.Tables.Add("gILL")
            ds.Tables("gILL").Columns.Add("intervento", GetType(String))
            ds.Tables("gILL").Columns.Add("Relamp_Int", GetType(String))
            ds.Tables("gILL").Columns.Add("Controllo_luce", GetType(String))
            ds.Tables("gILL").Columns.Add("Controllo_presenza", GetType(String))
            ds.Tables("gILL").Columns.Add("Relamp_Est", GetType(String))
            ds.Tables("gILL").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("gILL").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("gILL").Columns.Add("CostoTot", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("gILL", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING Then
                    ' Indoor and outdoor relamping flags print 'X' or a single space.
                    ' Control-system enums are turned into text by the lighting input helpers.
                    ds.Tables("gILL").Rows.Add(sost.TestoSostituzione, IIf(sost.Relamping_Interno, "X", " "), cl_INPUT_Illuminazione.SISTEMA_CONTROLLO_LUCE_ARTIFICIALE_Da_Enum_a_String(sost.Relamping_SistemaControllo_IlluminazioneArtificiale_Interno), cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(sost.Relamping_SistemaControlloPresenza_Interno), IIf(sost.Relamping_Esterno, "X", " "), sost.CostoIntervento.CostoUnitario.ToString("N2"), sost.CostoIntervento.CostoAggiuntivo.ToString("N2"), sost.CostoOutput.ToString("N2"))
                End If
            Next

            document.MailMerge.ExecuteNestedGroup(ds, myList)

            ds = New DataSet
            ' Indoor lamps: type before and after from the lamp index, efficiency with two
            ' decimals. Each relamping substitution gets a row whether or not indoor relamping is
            ' flagged.
            ds.Tables.Add("Ill_int")
            ds.Tables("Ill_int").Columns.Add("Tipo_lampade_ante", GetType(String))
            ds.Tables("Ill_int").Columns.Add("eff_lampade_ante", GetType(String))
            ds.Tables("Ill_int").Columns.Add("Tipo_lampade_post", GetType(String))
            ds.Tables("Ill_int").Columns.Add("eff_lampade_post", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("Ill_int", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING Then
                    ds.Tables("Ill_int").Rows.Add(tipoLampadaDaIndiceAString(sost.Relamping_Interno_StatoDiFatto), sost.Relamping_Interno_Efficienza_Prima.ToString("N2"), tipoLampadaDaIndiceAString(sost.Relamping_Interno_New), sost.Relamping_Interno_Efficienza_Dopo.ToString("N2"))
                End If
            Next

            document.MailMerge.ExecuteNestedGroup(ds, myList)

            ds = New DataSet
            ' Outdoor lamps, with the same layout filled from the outdoor fields.
            ds.Tables.Add("Ill_ext")
            ds.Tables("Ill_ext").Columns.Add("Tipo_lampade_ante", GetType(String))
            ds.Tables("Ill_ext").Columns.Add("eff_lampade_ante", GetType(String))
            ds.Tables("Ill_ext").Columns.Add("Tipo_lampade_post", GetType(String))
            ds.Tables("Ill_ext").Columns.Add("eff_lampade_post", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("Ill_ext", String.Empty)
            myList.Add(tmp1)
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING Then
                    ds.Tables("Ill_ext").Rows.Add(tipoLampadaDaIndiceAString(sost.Relamping_Esterno_StatoDiFatto), sost.Relamping_Esterno_Efficienza_Prima.ToString("N2"), tipoLampadaDaIndiceAString(sost.Relamping_Esterno_New), sost.Relamping_Esterno_Efficienza_Dopo.ToString("N2"))
                End If
            Next

            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If

        '-----------------------------------------------------------------------------------------
        If interventi(17) = True Then
            'inserisco tutti i parametri per BACS
            'TABELLA DELLE SOSTITUZIONI
            ds = New DataSet
            ' BACS (index 17): a summary table with one row built from an object array, then six
            ' class tables. Every table uses only the first BACS substitution.
            ds.Tables.Add("gBACS")
            ds.Tables("gBACS").Columns.Add("intervento", GetType(String))
            ds.Tables("gBACS").Columns.Add("BMS_SP", GetType(String))
            ds.Tables("gBACS").Columns.Add("classe_BMS_SP", GetType(String))
            ds.Tables("gBACS").Columns.Add("BMS_RT", GetType(String))
            ds.Tables("gBACS").Columns.Add("classe_BMS_RT", GetType(String))
            ds.Tables("gBACS").Columns.Add("BMS_FD", GetType(String))
            ds.Tables("gBACS").Columns.Add("classe_BMS_FD", GetType(String))
            ds.Tables("gBACS").Columns.Add("BMS_RPR", GetType(String))
            ds.Tables("gBACS").Columns.Add("classe_BMS_RPR", GetType(String))
            ds.Tables("gBACS").Columns.Add("BMS_RES", GetType(String))
            ds.Tables("gBACS").Columns.Add("classe_BMS_RES", GetType(String))
            ds.Tables("gBACS").Columns.Add("BMS_HRC", GetType(String))
            ds.Tables("gBACS").Columns.Add("classe_BMS_HRC", GetType(String))
            ds.Tables("gBACS").Columns.Add("BMS_SG", GetType(String))
            ds.Tables("gBACS").Columns.Add("classe_BMS_SG", GetType(String))
            ds.Tables("gBACS").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("gBACS").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("gBACS").Columns.Add("CostoTot", GetType(String))
            ' The last column holds an Image rather than text, so the efficiency picture itself is
            ' merged into the document.
            ds.Tables("gBACS").Columns.Add("ClasseEfficienza", GetType(System.Drawing.Image))

            ' Starts as Nothing. ReDim Preserve sizes it for the summary row, and later it is
            ' replaced by the arrays returned for each class table.
            Dim TextValues() As Object
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("gBACS", String.Empty)
            myList.Add(tmp1)

            'TESTO DEL PRIMO ELEMENTO
            For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                ' Only the first BACS substitution is printed; Exit For stops after its row.
                If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then
                    'trovo il primo elemento e imposto le righe di ds
                    'carico anche l'immagine
                    Dim Immagine_String As String = BACS_Immagini.OUTPUT_nomefileImmagine_TabellaEfficienza(ClGlobal.folderTemp)
                    ' The efficiency-table image produced in the temp folder is used when it
                    ' exists. Otherwise a fixed 'not calculated' image is loaded instead.
                    If Not File.Exists(Immagine_String) Then
                        Immagine_String = BACS_Immagini.INPUT_nomefileImmagine_TabellaEfficienza_NON_CALCOLATO()
                    End If
                    ' The chosen image is resized, with 400 as the size argument, before it goes
                    ' into the row.
                    Dim Immagine_Efficienza As System.Drawing.Image = Strumenti.Immagini.Ridimensiona(Strumenti.Immagini.CaricaImmagine(Immagine_String), 400)

                    Dim ValoriBACS As String() = clStampaBACS.GetValuesBACS_TBM(sost.BACS).ToArray
                    ' An upper bound of Length+4 gives Length+5 slots: slot 0 for the text, slots
                    ' 1 to Length for the BACS values, and the last four for unit cost, fixed
                    ' cost, total and image. With the 19 columns of gBACS, 14 values fill the row
                    ' exactly.
                    ReDim Preserve TextValues(ValoriBACS.Length + 4)
                    ' Values are copied starting at slot 1, leaving slot 0 free for the
                    ' substitution text set next.
                    Array.ConstrainedCopy(ValoriBACS, 0, TextValues, 1, ValoriBACS.Length)
                    TextValues(0) = sost.TestoSostituzione
                    TextValues(TextValues.Length - 4) = sost.CostoIntervento.CostoUnitario.ToString("N2")
                    TextValues(TextValues.Length - 3) = sost.CostoIntervento.CostoAggiuntivo.ToString("N2")
                    TextValues(TextValues.Length - 2) = sost.CostoOutput.ToString("N2")
                    TextValues(TextValues.Length - 1) = Immagine_Efficienza
                    ' Rows.Add with an object array assigns values to columns by position, so the
                    ' array order must match the column order declared above.
                    ds.Tables("gBACS").Rows.Add(TextValues)
                    Exit For
                End If
            Next


            document.MailMerge.ExecuteNestedGroup(ds, myList)

            'PER OGNI DOCUMENTO VEDERE SE CI SONO DIFFERENZE, IN CHE CASO SARA' PRESENTE LA STESSA SOSTITUZIONE CON UN ALTRA CLASSE
            'TABLE 1: CLASSI PER RISCALDAMENTO
            ds = New DataSet
            ' Heating class table. It is filled only when the building has heating according to
            ' pDiagnosi, or to the global project when pDiagnosi is Nothing.
            ds.Tables.Add("CancBACS_H")
            ds.Tables("CancBACS_H").Columns.Add("HEAT_EMIS_CTRL_DEF", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("classe_HEAT_EMIS_CTRL_DEF", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("HEAT_EMIS_CTRL_TABS", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("classe_HEAT_EMIS_CTRL_TABS", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("HEAT_DISTR_CTRL_TMP", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("classe_HEAT_DISTR_CTRL_TMP", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("HEAT_DISTR_CTRL_PMP", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("classe_HEAT_DISTR_CTRL_PMP", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("HEAT_DISTR_CTRL_HYDR", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("classe_HEAT_DISTR_CTRL_HYDR", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("HEAT_DISTR_CTRL", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("classe_HEAT_DISTR_CTRL", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("HEAT_GEN_CTRL_CD", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("classe_HEAT_GEN_CTRL_CD", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("HEAT_GEN_CTRL_HP", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("classe_HEAT_GEN_CTRL_HP", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("HEAT_GEN_CTRL_OU", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("classe_HEAT_GEN_CTRL_OU", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("HEAT_GEN_CTRL_SEQ", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("classe_HEAT_GEN_CTRL_SEQ", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("HEAT_TES_CTRL", GetType(String))
            ds.Tables("CancBACS_H").Columns.Add("classe_HEAT_TES_CTRL", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("CancBACS_H", String.Empty)
            myList.Add(tmp1)
            ' Each side of the Or guards its own null case, so the non-short-circuit Or never
            ' dereferences a Nothing pDiagnosi. With pDiagnosi set, only its flag counts;
            ' otherwise only the global project's flag counts.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013) Or (pDiagnosi Is Nothing AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013) Then
                For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                    If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then
                        'trovo il primo elemento e imposto le righe di ds
                        TextValues = clStampaBACS.GetValuesBACS_H(sost.BACS).ToArray
                        ' The array from GetValuesBACS_H is added by position, so it must follow
                        ' the order of the 22 columns above.
                        ds.Tables("CancBACS_H").Rows.Add(TextValues)
                        Exit For
                    End If
                Next
            End If
            document.MailMerge.ExecuteNestedGroup(ds, myList)

            'TABLE 2: CLASSI per produzione di ACS
            ds = New DataSet
            ' Hot-water class table with eight columns, gated on the hot-water flag in the same
            ' way.
            ds.Tables.Add("CancBACS_W")
            ds.Tables("CancBACS_W").Columns.Add("DHW_STRG_CTRL_EL", GetType(String))
            ds.Tables("CancBACS_W").Columns.Add("classe_DHW_STRG_CTRL_EL", GetType(String))
            ds.Tables("CancBACS_W").Columns.Add("DHW_STRG_CTRL_HG", GetType(String))
            ds.Tables("CancBACS_W").Columns.Add("classe_DHW_STRG_CTRL_HG", GetType(String))
            ds.Tables("CancBACS_W").Columns.Add("DHW_STRG_CTRL_SOL", GetType(String))
            ds.Tables("CancBACS_W").Columns.Add("classe_DHW_STRG_CTRL_SOL", GetType(String))
            ds.Tables("CancBACS_W").Columns.Add("DHW_CIRC_CTRL", GetType(String))
            ds.Tables("CancBACS_W").Columns.Add("classe_DHW_CIRC_CTRL", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("CancBACS_W", String.Empty)
            myList.Add(tmp1)
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_ACS_2013) Or (pDiagnosi Is Nothing AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013) Then
                For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                    If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then
                        'trovo il primo elemento e imposto le righe di ds
                        TextValues = clStampaBACS.GetValuesBACS_W(sost.BACS).ToArray
                        ds.Tables("CancBACS_W").Rows.Add(TextValues)
                        Exit For
                    End If
                Next
            End If
            document.MailMerge.ExecuteNestedGroup(ds, myList)


            'TABLE 3: CLASSI PER RAFFRESCAMENTO
            ds = New DataSet
            ' Cooling class table, gated on the cooling flag. Two column names contain spaces and
            ' must match the template fields exactly as written.
            ds.Tables.Add("CancBACS_C")
            ds.Tables("CancBACS_C").Columns.Add("CLG_EMIS_CTRL_DEF", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("classe_CLG_EMIS_CTRL_DEF", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("CLG_EMIS_CTRL_TABS", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("classe_CLG_EMIS_CTRL_TABS", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("CLG_DISTR_CTRL_TMP", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("classe_CLG_DISTR_CTRL_TMP", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("CLG_DISTR_CTRL_PMP", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("classe_CLG_DISTR_CTRL_PMP", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("CLG_DISTR _CTRL _HYDR", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("classe_CLG_DISTR _CTRL _HYDR", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("CLG_DISTR_CTRL", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("classe_CLG_DISTR_CTRL", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("CLG_GEN_CTRL_HC", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("classe_CLG_GEN_CTRL_HC", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("CLG_GEN_CTRL", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("classe_CLG_GEN_CTRL", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("CLG_GEN_CTRL_SEQ", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("classe_CLG_GEN_CTRL_SEQ", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("CLG_TES_CTRL", GetType(String))
            ds.Tables("CancBACS_C").Columns.Add("classe_CLG_TES_CTRL", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("CancBACS_C", String.Empty)
            myList.Add(tmp1)
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013) Or (pDiagnosi Is Nothing AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013) Then
                For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                    If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then
                        'trovo il primo elemento e imposto le righe di ds
                        TextValues = clStampaBACS.GetValuesBACS_C(sost.BACS).ToArray
                        ds.Tables("CancBACS_C").Rows.Add(TextValues)
                        Exit For
                    End If
                Next
            End If
            document.MailMerge.ExecuteNestedGroup(ds, myList)

            'TABLE 4: CLASSI PER VENTILAZIONE
            ds = New DataSet
            ' Ventilation class table (20 columns, ten value and class pairs), gated on the
            ' ventilation flag.
            ds.Tables.Add("CancBACS_V")
            ds.Tables("CancBACS_V").Columns.Add("VENT_RMFLOW_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("classe_VENT_RMFLOW_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("VENT_RTEMP_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("classe_VENT_RTEMP_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("VENT_RTEMP_COORD", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("classe_VENT_RTEMP_COORD", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("VENT_OAFLOW_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("classe_VENT_OAFLOW_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("VENT_AHUFLOW_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("classe_VENT_AHUFLOW_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("VENT_HRICE_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("classe_VENT_HRICE_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("VENT_HRHEAT_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("classe_VENT_HRHEAT_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("VENT_FREECOOL_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("classe_VENT_FREECOOL_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("VENT_AHUSAT_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("classe_VENT_AHUSAT_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("VENT_HUM_CTRL", GetType(String))
            ds.Tables("CancBACS_V").Columns.Add("classe_VENT_HUM_CTRL", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("CancBACS_V", String.Empty)
            myList.Add(tmp1)
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_VENT_2013) Or (pDiagnosi Is Nothing AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013) Then
                For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                    If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then
                        'trovo il primo elemento e imposto le righe di ds
                        TextValues = clStampaBACS.GetValuesBACS_V(sost.BACS).ToArray
                        ds.Tables("CancBACS_V").Rows.Add(TextValues)
                        Exit For
                    End If
                Next
            End If
            document.MailMerge.ExecuteNestedGroup(ds, myList)

            'TABLE 5: CLASSI PER ILLUMINAZIONE
            ds = New DataSet
            ' Lighting class table, gated on the lighting flag.
            ds.Tables.Add("CancBACS_L")
            ds.Tables("CancBACS_L").Columns.Add("LIGHT_OCC_CTRL", GetType(String))
            ds.Tables("CancBACS_L").Columns.Add("classe_LIGHT_OCC_CTRL", GetType(String))
            ds.Tables("CancBACS_L").Columns.Add("LIGHT_LEVEL_CTRL", GetType(String))
            ds.Tables("CancBACS_L").Columns.Add("classe_LIGHT_LEVEL_CTRL", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("CancBACS_L", String.Empty)
            myList.Add(tmp1)
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_ILL_2013) Or (pDiagnosi Is Nothing AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013) Then
                For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                    If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then
                        'trovo il primo elemento e imposto le righe di ds
                        TextValues = clStampaBACS.GetValuesBACS_L(sost.BACS).ToArray
                        ds.Tables("CancBACS_L").Rows.Add(TextValues)
                        Exit For
                    End If
                Next
            End If
            document.MailMerge.ExecuteNestedGroup(ds, myList)

            'TABLE 6: CLASSI PER SCHERMATURE
            ds = New DataSet
            ' Shading class table: a single value and class pair from the first BACS substitution.
            ds.Tables.Add("CancBACS_scherm")
            ds.Tables("CancBACS_scherm").Columns.Add("BLIND_CTRL", GetType(String))
            ds.Tables("CancBACS_scherm").Columns.Add("classe_BLIND_CTRL", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("CancBACS_scherm", String.Empty)
            myList.Add(tmp1)
            ' Filled when the building has heating or cooling, each resolved through pDiagnosi or
            ' the global project as above.
            If ((pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013) Or (pDiagnosi Is Nothing AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013)) OrElse
               ((pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013) Or (pDiagnosi Is Nothing AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013)) Then
                For Each sost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                    If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then
                        'trovo il primo elemento e imposto le righe di ds
                        TextValues = clStampaBACS.GetValuesBACS_Fin(sost.BACS).ToArray
                        ds.Tables("CancBACS_scherm").Rows.Add(TextValues)
                        Exit For
                    End If
                Next
            End If
            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If

        '-----------------------------------------------------------------------------------------
        If interventi(18) = True Then
            'inserisco tutti i parametri per Colonnine di ricarica
            'TABELLA DELLE SOSTITUZIONI
            ds = New DataSet
            ' Charging points (index 18): only the first charging-point substitution is printed.
            ds.Tables.Add("Colonnine")
            ds.Tables("Colonnine").Columns.Add("Ncolonnine", GetType(String))
            ds.Tables("Colonnine").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("Colonnine").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("Colonnine").Columns.Add("CostoTot", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("Colonnine", String.Empty)
            myList.Add(tmp1)
            For Each sostituzione As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sostituzione.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA Then
                    ' NumeroColonnine goes into the row unformatted.
                    ds.Tables("Colonnine").Rows.Add(sostituzione.NumeroColonnine, sostituzione.CostoIntervento.CostoUnitario.ToString("N2"), sostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), sostituzione.CostoOutput.ToString("N2"))
                    Exit For
                End If
            Next
            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If

        '-----------------------------------------------------------------------------------------
        If interventi(19) = True Then
            'inserisco tutti i parametri per le barriere
            'TABELLA DELLE SOSTITUZIONI
            ds = New DataSet
            ' Barrier removal (index 19): the costs of the first matching substitution only.
            ds.Tables.Add("Barriere")
            ds.Tables("Barriere").Columns.Add("CostoUnitario", GetType(String))
            ds.Tables("Barriere").Columns.Add("CostoFisso", GetType(String))
            ds.Tables("Barriere").Columns.Add("CostoTot", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("Barriere", String.Empty)
            myList.Add(tmp1)
            For Each sostituzione As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If sostituzione.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE Then
                    ds.Tables("Barriere").Rows.Add(sostituzione.CostoIntervento.CostoUnitario.ToString("N2"), sostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), sostituzione.CostoOutput.ToString("N2"))
                    Exit For
                End If
            Next
            document.MailMerge.ExecuteNestedGroup(ds, myList)
        End If
        '-----------------------------------------------------------------------------------------
        ds = New DataSet
        ' Heating envelope table. Detail terms appear only in non-hourly mode; the need QH,nd
        ' appears always.
        ds.Tables.Add("inv_risc")

        ds.Tables("inv_risc").Columns.Add("desc_inv_risc", GetType(String))
        ds.Tables("inv_risc").Columns.Add("UM_inv_risc", GetType(String))
        ds.Tables("inv_risc").Columns.Add("Ante_inv_risc", GetType(String))
        ds.Tables("inv_risc").Columns.Add("Post_inv_risc", GetType(String))
        ds.Tables("inv_risc").Columns.Add("var_inv_risc", GetType(String))
        ds.Tables("inv_risc").Columns.Add("var%_inv_risc", GetType(String))
        ds.Tables("inv_risc").Columns.Add("legenda_inv_risc", GetType(String))

        myList.Clear()  'svuoto la lista
        tmp1 = New DictionaryEntry("inv_risc", String.Empty)
        myList.Add(tmp1)

        Dim ValoreModificatoTermini_Energetici As Double
        Dim strUnitaMisuraTermine_Energetico As String
        ' MJ-to-kWh factor (1/3.6): 360 MJ times 0.27778 gives 100 kWh.
        Const ConversioneKW As Double = 0.2777777777777778 'DA MJ A kWh

        'setto l'unita di misura dei termini energetici
        ValoreModificatoTermini_Energetici = ConversioneKW
        ' Energy terms in the three envelope-need tables are converted to kWh. The indices in
        ' later tables are used as read and labelled kWh/m².
        strUnitaMisuraTermine_Energetico = "kWh"
        ' When the project is calculated hourly, the transmission, ventilation, solar and internal
        ' rows are not listed and only QH,nd is printed. The chart lists below still receive all
        ' five terms.
        If calcoloOrario = False Then
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Qh_tr * ValoreModificatoTermini_Energetici, _cert_OUTPUT_2013.Qh_tr * ValoreModificatoTermini_Energetici, Differenza, DifferenzaPerc)
            ' Each value is converted before the variation is computed and before it is printed,
            ' so every column of a row is in kWh.
            ds.Tables("inv_risc").Rows.Add("QH,tr", strUnitaMisuraTermine_Energetico, (_cert_OUTPUT_LEGGE90.Qh_tr * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), (_cert_OUTPUT_2013.Qh_tr * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Fabbisogno di energia termica per trasmissione")

            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Qh_ve * ValoreModificatoTermini_Energetici, _cert_OUTPUT_2013.Qh_ve * ValoreModificatoTermini_Energetici, Differenza, DifferenzaPerc)
            ds.Tables("inv_risc").Rows.Add("QH,ve", strUnitaMisuraTermine_Energetico, (_cert_OUTPUT_LEGGE90.Qh_ve * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), (_cert_OUTPUT_2013.Qh_ve * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Fabbisogno di energia termica per ventilazione")

            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Qsol_e_H * ValoreModificatoTermini_Energetici, _cert_OUTPUT_2013.Qsol_e_H * ValoreModificatoTermini_Energetici, Differenza, DifferenzaPerc)
            ds.Tables("inv_risc").Rows.Add("Qsol,op", strUnitaMisuraTermine_Energetico, (_cert_OUTPUT_LEGGE90.Qsol_e_H * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), (_cert_OUTPUT_2013.Qsol_e_H * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Apporti solari sulle superfici opache in riscaldamento")

            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Qsol_i_H * ValoreModificatoTermini_Energetici, _cert_OUTPUT_2013.Qsol_i_H * ValoreModificatoTermini_Energetici, Differenza, DifferenzaPerc)
            ds.Tables("inv_risc").Rows.Add("Qsol,w", strUnitaMisuraTermine_Energetico, (_cert_OUTPUT_LEGGE90.Qsol_i_H * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), (_cert_OUTPUT_2013.Qsol_i_H * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Apporti solari sulle superfici trasparenti in riscaldamento")

            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Qi_H * ValoreModificatoTermini_Energetici, _cert_OUTPUT_2013.Qi_H * ValoreModificatoTermini_Energetici, Differenza, DifferenzaPerc)
            ds.Tables("inv_risc").Rows.Add("Qint", strUnitaMisuraTermine_Energetico, (_cert_OUTPUT_LEGGE90.Qi_H * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), (_cert_OUTPUT_2013.Qi_H * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Apporti interni in riscaldamento")

        End If
        ' The need row is added in both calculation modes.
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Qhnd * ValoreModificatoTermini_Energetici, _cert_OUTPUT_2013.Qhnd * ValoreModificatoTermini_Energetici, Differenza, DifferenzaPerc)
        ds.Tables("inv_risc").Rows.Add("QH,nd", strUnitaMisuraTermine_Energetico, (_cert_OUTPUT_LEGGE90.Qhnd * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), (_cert_OUTPUT_2013.Qhnd * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Fabbisogno di energia termica per il riscaldamento")

        'grafico dell'involucro: stato attuale e scenario
        AscisseGrafico_Involucro.Add(System.Math.Round(_cert_OUTPUT_LEGGE90.Qh_tr * ValoreModificatoTermini_Energetici, 1))
        ' Heating chart values are rounded to one decimal after conversion. Transmission and
        ' ventilation enter as positive values, and gains enter negated, so they plot on the
        ' opposite side.
        OrdinateUtente_Involucro.Add(System.Math.Round(_cert_OUTPUT_2013.Qh_tr * ValoreModificatoTermini_Energetici, 1))
        AscisseGrafico_Involucro.Add(System.Math.Round(_cert_OUTPUT_LEGGE90.Qh_ve * ValoreModificatoTermini_Energetici, 1))
        OrdinateUtente_Involucro.Add(System.Math.Round(_cert_OUTPUT_2013.Qh_ve * ValoreModificatoTermini_Energetici, 1))
        ' Solar and internal gains are negated here; the cooling block reverses these signs.
        AscisseGrafico_Involucro.Add(System.Math.Round(_cert_OUTPUT_LEGGE90.Qsol_e_H * ValoreModificatoTermini_Energetici, 1) * -1) 'SENNO' SARANNO TUTTI POSITIVI
        OrdinateUtente_Involucro.Add(System.Math.Round(_cert_OUTPUT_2013.Qsol_e_H * ValoreModificatoTermini_Energetici, 1) * -1)
        AscisseGrafico_Involucro.Add(System.Math.Round(_cert_OUTPUT_LEGGE90.Qsol_i_H * ValoreModificatoTermini_Energetici, 1) * -1)
        OrdinateUtente_Involucro.Add(System.Math.Round(_cert_OUTPUT_2013.Qsol_i_H * ValoreModificatoTermini_Energetici, 1) * -1)
        AscisseGrafico_Involucro.Add(System.Math.Round(_cert_OUTPUT_LEGGE90.Qi_H * ValoreModificatoTermini_Energetici, 1) * -1)
        OrdinateUtente_Involucro.Add(System.Math.Round(_cert_OUTPUT_2013.Qi_H * ValoreModificatoTermini_Energetici, 1) * -1)
        ' Merges the heating envelope table after all its chart values have been collected.
        document.MailMerge.ExecuteNestedGroup(ds, myList)

        '------------------------------------------------------------------------------------------------------------------
        ds = New DataSet
        ' Cooling envelope table, with the same structure and the same hourly rule as the heating
        ' one.
        ds.Tables.Add("inv_raff")
        ds.Tables("inv_raff").Columns.Add("desc_inv_raff", GetType(String))
        ds.Tables("inv_raff").Columns.Add("UM_inv_raff", GetType(String))
        ds.Tables("inv_raff").Columns.Add("Ante_inv_raff", GetType(String))
        ds.Tables("inv_raff").Columns.Add("Post_inv_raff", GetType(String))
        ds.Tables("inv_raff").Columns.Add("var_inv_raff", GetType(String))
        ds.Tables("inv_raff").Columns.Add("var%_inv_raff", GetType(String))
        ds.Tables("inv_raff").Columns.Add("legenda_inv_raff", GetType(String))
        'VOCI PER RAFFRESCAMENTO
        myList.Clear()  'svuoto la lista
        tmp1 = New DictionaryEntry("inv_raff", String.Empty)
        myList.Add(tmp1)
        If calcoloOrario = False Then
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Qc_tr * ValoreModificatoTermini_Energetici, _cert_OUTPUT_2013.Qc_tr * ValoreModificatoTermini_Energetici, Differenza, DifferenzaPerc)
            ds.Tables("inv_raff").Rows.Add("QC,tr", strUnitaMisuraTermine_Energetico, (_cert_OUTPUT_LEGGE90.Qc_tr * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), (_cert_OUTPUT_2013.Qc_tr * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Fabbisogno di energia termica per trasmissione")

            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Qc_ve * ValoreModificatoTermini_Energetici, _cert_OUTPUT_2013.Qc_ve * ValoreModificatoTermini_Energetici, Differenza, DifferenzaPerc)
            ds.Tables("inv_raff").Rows.Add("QC,ve", strUnitaMisuraTermine_Energetico, (_cert_OUTPUT_LEGGE90.Qc_ve * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), (_cert_OUTPUT_2013.Qc_ve * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Fabbisogno di energia termica per ventilazione")

            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Qsol_e_C * ValoreModificatoTermini_Energetici, _cert_OUTPUT_2013.Qsol_e_C * ValoreModificatoTermini_Energetici, Differenza, DifferenzaPerc)
            ds.Tables("inv_raff").Rows.Add("Qsol,op", strUnitaMisuraTermine_Energetico, (_cert_OUTPUT_LEGGE90.Qsol_e_C * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), (_cert_OUTPUT_2013.Qsol_e_C * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Apporti solari sulle superfici opache in raffrescamento")

            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Qsol_i_C * ValoreModificatoTermini_Energetici, _cert_OUTPUT_2013.Qsol_i_C * ValoreModificatoTermini_Energetici, Differenza, DifferenzaPerc)
            ds.Tables("inv_raff").Rows.Add("Qsol,w", strUnitaMisuraTermine_Energetico, (_cert_OUTPUT_LEGGE90.Qsol_i_C * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), (_cert_OUTPUT_2013.Qsol_i_C * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Apporti solari sulle superfici trasparenti in raffrescamento")

            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Qi_C * ValoreModificatoTermini_Energetici, _cert_OUTPUT_2013.Qi_C * ValoreModificatoTermini_Energetici, Differenza, DifferenzaPerc)
            ds.Tables("inv_raff").Rows.Add("Qint", strUnitaMisuraTermine_Energetico, (_cert_OUTPUT_LEGGE90.Qi_C * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), (_cert_OUTPUT_2013.Qi_C * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Apporti interni in raffrescamento")
        End If
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Qcnd * ValoreModificatoTermini_Energetici, _cert_OUTPUT_2013.Qcnd * ValoreModificatoTermini_Energetici, Differenza, DifferenzaPerc)
        ds.Tables("inv_raff").Rows.Add("QC,nd", strUnitaMisuraTermine_Energetico, (_cert_OUTPUT_LEGGE90.Qcnd * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), (_cert_OUTPUT_2013.Qcnd * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Fabbisogno di energia termica per il raffrescamento")

        'grafico dell'involucro: stato attuale e scenario
        AscisseGrafico_Involucro.Add(System.Math.Round(_cert_OUTPUT_LEGGE90.Qc_tr * ValoreModificatoTermini_Energetici, 1) * -1)
        ' Cooling chart terms: transmission and ventilation are negated and gains kept positive,
        ' the opposite of heating. This completes ten entries per list in the order tr, ve, sol
        ' op, sol w, int for heating, then the same for cooling.
        OrdinateUtente_Involucro.Add(System.Math.Round(_cert_OUTPUT_2013.Qc_tr * ValoreModificatoTermini_Energetici, 1) * -1)
        AscisseGrafico_Involucro.Add(System.Math.Round(_cert_OUTPUT_LEGGE90.Qc_ve * ValoreModificatoTermini_Energetici, 1) * -1) 'SENNO' SARANNO TUTTI POSITIVI
        OrdinateUtente_Involucro.Add(System.Math.Round(_cert_OUTPUT_2013.Qc_ve * ValoreModificatoTermini_Energetici, 1) * -1)
        AscisseGrafico_Involucro.Add(System.Math.Round(_cert_OUTPUT_LEGGE90.Qsol_e_C * ValoreModificatoTermini_Energetici, 1))
        OrdinateUtente_Involucro.Add(System.Math.Round(_cert_OUTPUT_2013.Qsol_e_C * ValoreModificatoTermini_Energetici, 1))
        AscisseGrafico_Involucro.Add(System.Math.Round(_cert_OUTPUT_LEGGE90.Qsol_i_C * ValoreModificatoTermini_Energetici, 1))
        OrdinateUtente_Involucro.Add(System.Math.Round(_cert_OUTPUT_2013.Qsol_i_C * ValoreModificatoTermini_Energetici, 1))
        AscisseGrafico_Involucro.Add(System.Math.Round(_cert_OUTPUT_LEGGE90.Qi_C * ValoreModificatoTermini_Energetici, 1))
        OrdinateUtente_Involucro.Add(System.Math.Round(_cert_OUTPUT_2013.Qi_C * ValoreModificatoTermini_Energetici, 1))
        document.MailMerge.ExecuteNestedGroup(ds, myList)
        '------------------------------------------------------------------------------------------------------------------
        ds = New DataSet
        ' Hot-water need: a single converted row with no chart entry.
        ds.Tables.Add("inv_acs")
        ds.Tables("inv_acs").Columns.Add("desc_inv_acs", GetType(String))
        ds.Tables("inv_acs").Columns.Add("UM_inv_acs", GetType(String))
        ds.Tables("inv_acs").Columns.Add("Ante_inv_acs", GetType(String))
        ds.Tables("inv_acs").Columns.Add("Post_inv_acs", GetType(String))
        ds.Tables("inv_acs").Columns.Add("var_inv_acs", GetType(String))
        ds.Tables("inv_acs").Columns.Add("var%_inv_acs", GetType(String))
        ds.Tables("inv_acs").Columns.Add("legenda_inv_acs", GetType(String))
        myList.Clear()  'svuoto la lista
        tmp1 = New DictionaryEntry("inv_acs", String.Empty)
        myList.Add(tmp1)
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Qhw * ValoreModificatoTermini_Energetici, _cert_OUTPUT_2013.Qhw * ValoreModificatoTermini_Energetici, Differenza, DifferenzaPerc)
        ds.Tables("inv_acs").Rows.Add("QW", strUnitaMisuraTermine_Energetico, (_cert_OUTPUT_LEGGE90.Qhw * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), (_cert_OUTPUT_2013.Qhw * ValoreModificatoTermini_Energetici).ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Fabbisogno di energia termica per ACS")
        document.MailMerge.ExecuteNestedGroup(ds, myList)
        '------------------------------------------------------------------------------------------------------------------------------------------
        'SETTO I NOMI DEI DATAGROUP E DEI DATASET
        ds = New DataSet
        ' Envelope performance indices, printed as read in kWh/m² without the MJ conversion.
        ds.Tables.Add("inv_dett")
        ds.Tables("inv_dett").Columns.Add("desc_inv_dett", GetType(String))
        ds.Tables("inv_dett").Columns.Add("UM_inv_dett", GetType(String))
        ds.Tables("inv_dett").Columns.Add("Ante_inv_dett", GetType(String))
        ds.Tables("inv_dett").Columns.Add("Post_inv_dett", GetType(String))
        ds.Tables("inv_dett").Columns.Add("var_inv_dett", GetType(String))
        ds.Tables("inv_dett").Columns.Add("var%_inv_dett", GetType(String))
        ds.Tables("inv_dett").Columns.Add("legenda_inv_dett", GetType(String))
        myList.Clear()
        tmp1 = New DictionaryEntry("inv_dett", String.Empty)
        myList.Add(tmp1)
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_invol_H, _cert_OUTPUT_2013.Ep_invol_H, Differenza, DifferenzaPerc)
        ds.Tables("inv_dett").Rows.Add("EPH,nd", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_invol_H.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_invol_H.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione termica utile di riscaldamento")
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_invol_C, _cert_OUTPUT_2013.Ep_invol_C, Differenza, DifferenzaPerc)
        ds.Tables("inv_dett").Rows.Add("EPC,nd", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_invol_C.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_invol_C.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione termica utile di raffrescamento")
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_invol_W, _cert_OUTPUT_2013.Ep_invol_W, Differenza, DifferenzaPerc)
        ds.Tables("inv_dett").Rows.Add("EPW,nd", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_invol_W.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_invol_W.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione termica utile di acs")
        ' This row passes extra arguments to Calcola_Variazione. The ratio prints with three
        ' decimals and the unit '-'.
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.ASolEst_ASupUtile, _cert_OUTPUT_2013.ASolEst_ASupUtile, Differenza, DifferenzaPerc, 3, False)
        ds.Tables("inv_dett").Rows.Add("Asol est/A sup utile ", "-", _cert_OUTPUT_LEGGE90.ASolEst_ASupUtile.ToString("#,##0.000"), _cert_OUTPUT_2013.ASolEst_ASupUtile.ToString("#,##0.000"), Differenza, DifferenzaPerc.Replace("%", ""), "Area solare estiva equivalente")
        ' Periodic transmittance prints with two decimals and its own extra arguments to
        ' Calcola_Variazione.
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Yie, _cert_OUTPUT_2013.Yie, Differenza, DifferenzaPerc, 2, False)
        ds.Tables("inv_dett").Rows.Add("YIE", "W/m²K", _cert_OUTPUT_LEGGE90.Yie.ToString("#,##0.00"), _cert_OUTPUT_2013.Yie.ToString("#,##0.00"), Differenza, DifferenzaPerc.Replace("%", ""), "Trasmittanza termica periodica media")
        document.MailMerge.ExecuteNestedGroup(ds, myList)
        '----------------------------------------------------------------------------------------------------------------------------------------------------------
        ds = New DataSet
        ' Heating system indices. The renewable, efficiency and quota rows pass extra arguments to
        ' Calcola_Variazione; the non-renewable and total rows use the plain call.
        ds.Tables.Add("imp_risc")
        ds.Tables("imp_risc").Columns.Add("desc_imp_risc", GetType(String))
        ds.Tables("imp_risc").Columns.Add("UM_imp_risc", GetType(String))
        ds.Tables("imp_risc").Columns.Add("Ante_imp_risc", GetType(String))
        ds.Tables("imp_risc").Columns.Add("Post_imp_risc", GetType(String))
        ds.Tables("imp_risc").Columns.Add("var_imp_risc", GetType(String))
        ds.Tables("imp_risc").Columns.Add("var%_imp_risc", GetType(String))
        ds.Tables("imp_risc").Columns.Add("legenda_imp_risc", GetType(String))

        myList.Clear()  'svuoto la lista
        tmp1 = New DictionaryEntry("imp_risc", String.Empty)
        myList.Add(tmp1)
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_H_ren, _cert_OUTPUT_2013.Ep_H_ren, Differenza, DifferenzaPerc, 1, True)
        ds.Tables("imp_risc").Rows.Add("EPH,ren", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_H_ren.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_H_ren.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione rinnovabile per riscaldamento")
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_H_nren, _cert_OUTPUT_2013.Ep_H_nren, Differenza, DifferenzaPerc)
        ds.Tables("imp_risc").Rows.Add("EPH,nren", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_H_nren.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_H_nren.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione non rinnovabile per riscaldamento")
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_H_tot, _cert_OUTPUT_2013.Ep_H_tot, Differenza, DifferenzaPerc)
        ds.Tables("imp_risc").Rows.Add("EPH,tot", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_H_tot.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_H_tot.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione totale per riscaldamento")
        ' Efficiency prints with three decimals, matching the '#,##0.000' values in the same row.
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Eta_g_H_nren, _cert_OUTPUT_2013.Eta_g_H_nren, Differenza, DifferenzaPerc, 3, True, 1000)
        ds.Tables("imp_risc").Rows.Add("ηH,nren", "-", _cert_OUTPUT_LEGGE90.Eta_g_H_nren.ToString("#,##0.000"), _cert_OUTPUT_2013.Eta_g_H_nren.ToString("#,##0.000"), Differenza, DifferenzaPerc.Replace("%", ""), "Efficienza globale stagionale di riscaldamento")
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.QrH, _cert_OUTPUT_2013.QrH, Differenza, DifferenzaPerc, 1, True)
        ds.Tables("imp_risc").Rows.Add("QR,H", "%", _cert_OUTPUT_LEGGE90.QrH.ToString("#,##0.0"), _cert_OUTPUT_2013.QrH.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Quota rinnovabile per riscaldamento ")
        'valori per il grafico dell'impianto: stato attuale e scenario
        OrdinateServer_ren_Ep_imp.Add(Math.Round(_cert_OUTPUT_LEGGE90.Ep_H_ren, 1))
        ' First position of the system chart lists (heating). It is added unconditionally, unlike
        ' the five positions that follow.
        OrdinateServer_Ep_imp.Add(Math.Round(_cert_OUTPUT_LEGGE90.Ep_H_nren, 1))
        OrdinateUtente_ren_Ep_imp.Add(Math.Round(_cert_OUTPUT_2013.Ep_H_ren, 1))
        OrdinateUtente_Ep_imp.Add(Math.Round(_cert_OUTPUT_2013.Ep_H_nren, 1))
        document.MailMerge.ExecuteNestedGroup(ds, myList)
        '------------------------------------------------------------------------------------------------------------------------------------------------------
        'Se non è disattivato l'impianto di raffrescamento inserisco le prestazioni
        If pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
            ' Cooling system table and chart position 2, added only when the project does not flag
            ' the building as lacking cooling. This test reads pProgettoCorrente, whereas the BACS
            ' tables consult pDiagnosi first.
            ds = New DataSet
            ds.Tables.Add("imp_raff")
            ds.Tables("imp_raff").Columns.Add("desc_imp_raff", GetType(String))
            ds.Tables("imp_raff").Columns.Add("UM_imp_raff", GetType(String))
            ds.Tables("imp_raff").Columns.Add("Ante_imp_raff", GetType(String))
            ds.Tables("imp_raff").Columns.Add("Post_imp_raff", GetType(String))
            ds.Tables("imp_raff").Columns.Add("var_imp_raff", GetType(String))
            ds.Tables("imp_raff").Columns.Add("var%_imp_raff", GetType(String))
            ds.Tables("imp_raff").Columns.Add("legenda_imp_raff", GetType(String))
            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("imp_raff", String.Empty)
            myList.Add(tmp1)
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_C_ren, _cert_OUTPUT_2013.Ep_C_ren, Differenza, DifferenzaPerc, 1, True)
            ds.Tables("imp_raff").Rows.Add("EPC,ren", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_C_ren.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_C_ren.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione rinnovabile per raffrescamento ")
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_C_nren, _cert_OUTPUT_2013.Ep_C_nren, Differenza, DifferenzaPerc)
            ds.Tables("imp_raff").Rows.Add("EPC,nren", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_C_nren.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_C_nren.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione non rinnovabile per raffrescamento ")
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_C_tot, _cert_OUTPUT_2013.Ep_C_tot, Differenza, DifferenzaPerc)
            ds.Tables("imp_raff").Rows.Add("EPC,tot", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_C_tot.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_C_tot.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione totale per raffrescamento ")
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Eta_g_C_nren, _cert_OUTPUT_2013.Eta_g_C_nren, Differenza, DifferenzaPerc, 3, True, 1000)
            ds.Tables("imp_raff").Rows.Add("ηC,nren", "-", _cert_OUTPUT_LEGGE90.Eta_g_C_nren.ToString("#,##0.000"), _cert_OUTPUT_2013.Eta_g_C_nren.ToString("#,##0.000"), Differenza, DifferenzaPerc.Replace("%", ""), "Efficienza globale stagionale di raffrescamento")
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.QrC, _cert_OUTPUT_2013.QrC, Differenza, DifferenzaPerc, 1, True)
            ds.Tables("imp_raff").Rows.Add("QR,C", "%", _cert_OUTPUT_LEGGE90.QrC.ToString("#,##0.0"), _cert_OUTPUT_2013.QrC.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Quota rinnovabile per raffrescamento ")
            'valori per il grafico dell'impianto: stato attuale e scenario
            OrdinateServer_ren_Ep_imp.Add(Math.Round(_cert_OUTPUT_LEGGE90.Ep_C_ren, 1))
            OrdinateServer_Ep_imp.Add(Math.Round(_cert_OUTPUT_LEGGE90.Ep_C_nren, 1))
            OrdinateUtente_ren_Ep_imp.Add(Math.Round(_cert_OUTPUT_2013.Ep_C_ren, 1))
            OrdinateUtente_Ep_imp.Add(Math.Round(_cert_OUTPUT_2013.Ep_C_nren, 1))
            document.MailMerge.ExecuteNestedGroup(ds, myList)
        Else
            'PER EVITARE DI SFASARE DISEGNO E ASCISSE DEI GRAFICI RIEMPIO DI -1 I VETTORI DEI GRAFICI
            OrdinateServer_ren_Ep_imp.Add(-1)
            OrdinateServer_Ep_imp.Add(-1)
            OrdinateUtente_ren_Ep_imp.Add(-1)
            OrdinateUtente_Ep_imp.Add(-1)
        End If
        '------------------------------------------------------------------------------------------------------------------
        'Se non è disattivato l'impianto di produzione acqua calda sanitaria inserisco le prestazioni
        If pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = False Then
            ' Hot-water system table and chart position 3, under the same present-or-placeholder
            ' rule.
            ds = New DataSet
            ds.Tables.Add("imp_acs")
            ds.Tables("imp_acs").Columns.Add("desc_imp_acs", GetType(String))
            ds.Tables("imp_acs").Columns.Add("UM_imp_acs", GetType(String))
            ds.Tables("imp_acs").Columns.Add("Ante_imp_acs", GetType(String))
            ds.Tables("imp_acs").Columns.Add("Post_imp_acs", GetType(String))
            ds.Tables("imp_acs").Columns.Add("var_imp_acs", GetType(String))
            ds.Tables("imp_acs").Columns.Add("var%_imp_acs", GetType(String))
            ds.Tables("imp_acs").Columns.Add("legenda_imp_acs", GetType(String))

            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("imp_acs", String.Empty)
            myList.Add(tmp1)
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_W_ren, _cert_OUTPUT_2013.Ep_W_ren, Differenza, DifferenzaPerc, 1, True)
            ds.Tables("imp_acs").Rows.Add("EPW,ren", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_W_ren.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_W_ren.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione rinnovabile per ACS ")
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_W_nren, _cert_OUTPUT_2013.Ep_W_nren, Differenza, DifferenzaPerc)
            ds.Tables("imp_acs").Rows.Add("EPW,nren", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_W_nren.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_W_nren.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione non rinnovabile per ACS")
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_W_tot, _cert_OUTPUT_2013.Ep_W_tot, Differenza, DifferenzaPerc)
            ds.Tables("imp_acs").Rows.Add("EPW,tot", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_W_tot.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_W_tot.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione totale per ACS")
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Eta_g_W_nren, _cert_OUTPUT_2013.Eta_g_W_nren, Differenza, DifferenzaPerc, 3, True, 1000)
            ds.Tables("imp_acs").Rows.Add("ηW,nren", "-", _cert_OUTPUT_LEGGE90.Eta_g_W_nren.ToString("#,##0.000"), _cert_OUTPUT_2013.Eta_g_W_nren.ToString("#,##0.000"), Differenza, DifferenzaPerc.Replace("%", ""), "Efficienza globale stagionale di ACS")
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.QrW, _cert_OUTPUT_2013.QrW, Differenza, DifferenzaPerc, 1, True)
            ds.Tables("imp_acs").Rows.Add("QR,W", "%", _cert_OUTPUT_LEGGE90.QrW.ToString("#,##0.0"), _cert_OUTPUT_2013.QrW.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Quota rinnovabile per ACS")
            'valori per il grafico dell'impianto: stato attuale e scenario
            OrdinateServer_ren_Ep_imp.Add(Math.Round(_cert_OUTPUT_LEGGE90.Ep_W_ren, 1))
            OrdinateServer_Ep_imp.Add(Math.Round(_cert_OUTPUT_LEGGE90.Ep_W_nren, 1))
            OrdinateUtente_ren_Ep_imp.Add(Math.Round(_cert_OUTPUT_2013.Ep_W_ren, 1))
            OrdinateUtente_Ep_imp.Add(Math.Round(_cert_OUTPUT_2013.Ep_W_nren, 1))
            document.MailMerge.ExecuteNestedGroup(ds, myList)
        Else
            'PER EVITARE DI SFASARE DISEGNO E ASCISSE DEI GRAFICI RIEMPIO DI -1 I VETTORI DEI GRAFICI
            OrdinateServer_ren_Ep_imp.Add(-1)
            OrdinateServer_Ep_imp.Add(-1)
            OrdinateUtente_ren_Ep_imp.Add(-1)
            OrdinateUtente_Ep_imp.Add(-1)
        End If
        '------------------------------------------------------------------------------------------------------------------
        'Se non è disattivato l'impianto di ventilazione inserisco le prestazioni
        If pProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then
            ' Ventilation, chart position 4. This table has no efficiency or renewable-quota rows.
            ds = New DataSet
            ds.Tables.Add("imp_vmc")
            ds.Tables("imp_vmc").Columns.Add("desc_imp_vmc", GetType(String))
            ds.Tables("imp_vmc").Columns.Add("UM_imp_vmc", GetType(String))
            ds.Tables("imp_vmc").Columns.Add("Ante_imp_vmc", GetType(String))
            ds.Tables("imp_vmc").Columns.Add("Post_imp_vmc", GetType(String))
            ds.Tables("imp_vmc").Columns.Add("var_imp_vmc", GetType(String))
            ds.Tables("imp_vmc").Columns.Add("var%_imp_vmc", GetType(String))
            ds.Tables("imp_vmc").Columns.Add("legenda_imp_vmc", GetType(String))

            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("imp_vmc", String.Empty)
            myList.Add(tmp1)
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_V_ren, _cert_OUTPUT_2013.Ep_V_ren, Differenza, DifferenzaPerc, 1, True)
            ds.Tables("imp_vmc").Rows.Add("EPV,ren", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_V_ren.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_V_ren.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione rinnovabile per ventilazione")
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_V_nren, _cert_OUTPUT_2013.Ep_V_nren, Differenza, DifferenzaPerc)
            ds.Tables("imp_vmc").Rows.Add("EPV,nren", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_V_nren.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_V_nren.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione non rinnovabile per ventilazione")
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_V_tot, _cert_OUTPUT_2013.Ep_V_tot, Differenza, DifferenzaPerc)
            ds.Tables("imp_vmc").Rows.Add("EPV,tot", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_V_tot.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_V_tot.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione totale per ventilazione")
            'valori per il grafico dell'impianto: stato attuale e scenario
            OrdinateServer_ren_Ep_imp.Add(Math.Round(_cert_OUTPUT_LEGGE90.Ep_V_ren, 1))
            OrdinateServer_Ep_imp.Add(Math.Round(_cert_OUTPUT_LEGGE90.Ep_V_nren, 1))
            OrdinateUtente_ren_Ep_imp.Add(Math.Round(_cert_OUTPUT_2013.Ep_V_ren, 1))
            OrdinateUtente_Ep_imp.Add(Math.Round(_cert_OUTPUT_2013.Ep_V_nren, 1))
            document.MailMerge.ExecuteNestedGroup(ds, myList)
        Else
            'PER EVITARE DI SFASARE DISEGNO E ASCISSE DEI GRAFICI RIEMPIO DI -1 I VETTORI DEI GRAFICI
            OrdinateServer_ren_Ep_imp.Add(-1)
            OrdinateServer_Ep_imp.Add(-1)
            OrdinateUtente_ren_Ep_imp.Add(-1)
            OrdinateUtente_Ep_imp.Add(-1)
        End If
        '------------------------------------------------------------------------------------------------------------------
        'Se non è disattivato l'impianto di illuminazione inserisco le prestazioni
        If pProgettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then
            ' Lighting, chart position 5, with the same three index rows as ventilation.
            ds = New DataSet
            ds.Tables.Add("imp_ill")
            ds.Tables("imp_ill").Columns.Add("desc_imp_ill", GetType(String))
            ds.Tables("imp_ill").Columns.Add("UM_imp_ill", GetType(String))
            ds.Tables("imp_ill").Columns.Add("Ante_imp_ill", GetType(String))
            ds.Tables("imp_ill").Columns.Add("Post_imp_ill", GetType(String))
            ds.Tables("imp_ill").Columns.Add("var_imp_ill", GetType(String))
            ds.Tables("imp_ill").Columns.Add("var%_imp_ill", GetType(String))
            ds.Tables("imp_ill").Columns.Add("legenda_imp_ill", GetType(String))

            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("imp_ill", String.Empty)
            myList.Add(tmp1)
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_L_ren, _cert_OUTPUT_2013.Ep_L_ren, Differenza, DifferenzaPerc, 1, True)
            ds.Tables("imp_ill").Rows.Add("EPL,ren", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_L_ren.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_L_ren.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione rinnovabile per illuminazione")
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_L_nren, _cert_OUTPUT_2013.Ep_L_nren, Differenza, DifferenzaPerc)
            ds.Tables("imp_ill").Rows.Add("EPL,nren", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_L_nren.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_L_nren.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione non rinnovabile per illuminazione")
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_L_tot, _cert_OUTPUT_2013.Ep_L_tot, Differenza, DifferenzaPerc)
            ds.Tables("imp_ill").Rows.Add("EPL,tot", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_L_tot.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_L_tot.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione totale per illuminazione")
            'valori per il grafico dell'impianto: stato attuale e scenario
            OrdinateServer_ren_Ep_imp.Add(Math.Round(_cert_OUTPUT_LEGGE90.Ep_L_ren, 1))
            OrdinateServer_Ep_imp.Add(Math.Round(_cert_OUTPUT_LEGGE90.Ep_L_nren, 1))
            OrdinateUtente_ren_Ep_imp.Add(Math.Round(_cert_OUTPUT_2013.Ep_L_ren, 1))
            OrdinateUtente_Ep_imp.Add(Math.Round(_cert_OUTPUT_2013.Ep_L_nren, 1))
            document.MailMerge.ExecuteNestedGroup(ds, myList)
        Else
            'PER EVITARE DI SFASARE DISEGNO E ASCISSE DEI GRAFICI RIEMPIO DI -1 I VETTORI DEI GRAFICI
            OrdinateServer_ren_Ep_imp.Add(-1)
            OrdinateServer_Ep_imp.Add(-1)
            OrdinateUtente_ren_Ep_imp.Add(-1)
            OrdinateUtente_Ep_imp.Add(-1)
        End If
        '------------------------------------------------------------------------------------------------------------------
        'Se non è disattivato l'impianto di trasporto inserisco le prestazioni
        If pProgettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then
            ' Transport, chart position 6. Its values pass through CDbl before rounding.
            ds = New DataSet
            ds.Tables.Add("imp_tra")
            ds.Tables("imp_tra").Columns.Add("desc_imp_tra", GetType(String))
            ds.Tables("imp_tra").Columns.Add("UM_imp_tra", GetType(String))
            ds.Tables("imp_tra").Columns.Add("Ante_imp_tra", GetType(String))
            ds.Tables("imp_tra").Columns.Add("Post_imp_tra", GetType(String))
            ds.Tables("imp_tra").Columns.Add("var_imp_tra", GetType(String))
            ds.Tables("imp_tra").Columns.Add("var%_imp_tra", GetType(String))
            ds.Tables("imp_tra").Columns.Add("legenda_imp_tra", GetType(String))

            myList.Clear()  'svuoto la lista
            tmp1 = New DictionaryEntry("imp_tra", String.Empty)
            myList.Add(tmp1)
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_T_ren, _cert_OUTPUT_2013.Ep_T_ren, Differenza, DifferenzaPerc, 1, True)
            ds.Tables("imp_tra").Rows.Add("EPT,ren", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_T_ren.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_T_ren.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione rinnovabile per trasporto")
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_T_nren, _cert_OUTPUT_2013.Ep_T_nren, Differenza, DifferenzaPerc)
            ds.Tables("imp_tra").Rows.Add("EPT,nren", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_T_nren.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_T_nren.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione non rinnovabile per trasporto")
            Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_T_tot, _cert_OUTPUT_2013.Ep_T_tot, Differenza, DifferenzaPerc)
            ds.Tables("imp_tra").Rows.Add("EPT,tot", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_T_tot.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_T_tot.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione totale per trasporto")
            'valori per il grafico dell'impianto: stato attuale e scenario
            OrdinateServer_ren_Ep_imp.Add(Math.Round(CDbl(_cert_OUTPUT_LEGGE90.Ep_T_ren), 1))
            OrdinateServer_Ep_imp.Add(Math.Round(CDbl(_cert_OUTPUT_LEGGE90.Ep_T_nren), 1))
            OrdinateUtente_ren_Ep_imp.Add(Math.Round(CDbl(_cert_OUTPUT_2013.Ep_T_ren), 1))
            OrdinateUtente_Ep_imp.Add(Math.Round(CDbl(_cert_OUTPUT_2013.Ep_T_nren), 1))
            document.MailMerge.ExecuteNestedGroup(ds, myList)
        Else
            'PER EVITARE DI SFASARE DISEGNO E ASCISSE DEI GRAFICI RIEMPIO DI -1 I VETTORI DEI GRAFICI
            OrdinateServer_ren_Ep_imp.Add(-1)
            OrdinateServer_Ep_imp.Add(-1)
            OrdinateUtente_ren_Ep_imp.Add(-1)
            OrdinateUtente_Ep_imp.Add(-1)
        End If
        '------------------------------------------------------------------------------------------------------------------
        'Adesso devo mettere i valori globali come quota rinnovabile
        ds = New DataSet
        ' Global indices and global renewable quota, merged unconditionally.
        ds.Tables.Add("imp_tot")
        ds.Tables("imp_tot").Columns.Add("desc_imp_tot", GetType(String))
        ds.Tables("imp_tot").Columns.Add("UM_imp_tot", GetType(String))
        ds.Tables("imp_tot").Columns.Add("Ante_imp_tot", GetType(String))
        ds.Tables("imp_tot").Columns.Add("Post_imp_tot", GetType(String))
        ds.Tables("imp_tot").Columns.Add("var_imp_tot", GetType(String))
        ds.Tables("imp_tot").Columns.Add("var%_imp_tot", GetType(String))
        ds.Tables("imp_tot").Columns.Add("legenda_imp_tot", GetType(String))
        myList.Clear()  'svuoto la lista
        tmp1 = New DictionaryEntry("imp_tot", String.Empty)
        myList.Add(tmp1)
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_gl_ren, _cert_OUTPUT_2013.Ep_gl_ren, Differenza, DifferenzaPerc, 1, True)
        ds.Tables("imp_tot").Rows.Add("EPgl,ren", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_gl_ren.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_gl_ren.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione globale rinnovabile")
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_gl_nren, _cert_OUTPUT_2013.Ep_gl_nren, Differenza, DifferenzaPerc)
        ds.Tables("imp_tot").Rows.Add("EPgl,nren", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_gl_nren.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_gl_nren.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione globale non rinnovabile")
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_gl_tot, _cert_OUTPUT_2013.Ep_gl_tot, Differenza, DifferenzaPerc)
        ds.Tables("imp_tot").Rows.Add("EPgl,tot", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_gl_tot.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_gl_tot.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione globale dell'edificio")
        'adesso inserisco le quote rinnovabili
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Qrgl, _cert_OUTPUT_2013.Qrgl, Differenza, DifferenzaPerc, 1, True)
        ds.Tables("imp_tot").Rows.Add("QR,HWC", "%", _cert_OUTPUT_LEGGE90.Qrgl.ToString("#,##0.0"), _cert_OUTPUT_2013.Qrgl.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Quota rinnovabile per risc., acs e raff.")
        document.MailMerge.ExecuteNestedGroup(ds, myList)
        '------------------------------------------------------------------------------------------------------------------
        'In questa sezione inserisco gli indici di prestazione di riferimento
        ds = New DataSet
        ' Reference non-renewable index, current versus scenario.
        ds.Tables.Add("imp_rif")
        ds.Tables("imp_rif").Columns.Add("desc_imp_rif", GetType(String))
        ds.Tables("imp_rif").Columns.Add("UM_imp_rif", GetType(String))
        ds.Tables("imp_rif").Columns.Add("Ante_imp_rif", GetType(String))
        ds.Tables("imp_rif").Columns.Add("Post_imp_rif", GetType(String))
        ds.Tables("imp_rif").Columns.Add("var_imp_rif", GetType(String))
        ds.Tables("imp_rif").Columns.Add("var%_imp_rif", GetType(String))
        ds.Tables("imp_rif").Columns.Add("legenda_imp_rif", GetType(String))
        myList.Clear()  'svuoto la lista
        tmp1 = New DictionaryEntry("imp_rif", String.Empty)
        myList.Add(tmp1)
        Calcola_Variazione(_cert_OUTPUT_LEGGE90.Ep_gl_Limite_nren_CER, _cert_OUTPUT_2013.Ep_gl_Limite_nren_CER, Differenza, DifferenzaPerc)
        ds.Tables("imp_rif").Rows.Add("EPgl,nren,rif", "kWh/m²", _cert_OUTPUT_LEGGE90.Ep_gl_Limite_nren_CER.ToString("#,##0.0"), _cert_OUTPUT_2013.Ep_gl_Limite_nren_CER.ToString("#,##0.0"), Differenza, DifferenzaPerc.Replace("%", ""), "Indice di prestazione non rinnovabile")
        document.MailMerge.ExecuteNestedGroup(ds, myList)
        '------------------------------------------------------------------------------------------------------------------

        'scrivo il documento e poi lo salvo su file
        If Programma.isLogical() Then
            ' The merged document overwrites the template path. Only this branch passes the format
            ' explicitly; the other uses the Save overload without a format.
            document.Save(template, FormatType.Doc)
        Else
            document.Save(template)
        End If
        ' Closed before the same file is reopened by TX Text Control below.
        document.Close()

        'GRAFICI: tempo di ritorno, involucro e indici di prestazione dell'impianto
        Dim ctlC3_Ritorno As New ctrChartJS With {
            .NomeFile = Path.Combine(ClGlobal.folderTemp, "CONFRONTA_GRAFICI.html")
        }
        ' Clears the HTML chart page before the charts are regenerated into it.
        ctlC3_Ritorno.SvuotaGrafico()
        ' Writes the three charts into one page: the payback value, the envelope series and the
        ' system series, plus the hourly flag. Str gives positive numbers a leading space and
        ' always uses a period, so a payback of 7.46 becomes ' 7.5'.
        ChartHelper.GeneraChart_Confronto(ctlC3_Ritorno.NomeFile, "containerRitorno", Str(Math.Round(pScenarioSelezionatoDallUtente.TempoAmmortamento_numerico, 1)), "containerInvolucro", AscisseGrafico_Involucro, OrdinateUtente_Involucro, "containerImpianto", OrdinateServer_ren_Ep_imp, OrdinateServer_Ep_imp, OrdinateUtente_ren_Ep_imp, OrdinateUtente_Ep_imp, calcoloOrario)

        'esporto le immagini dei grafici
        ctlC3_Ritorno.EsportaPhantom(800, 0, 0, 1, "", False, False)
        ' Exports charts 1, 2 and 3. The code below looks for CONFRONTA_GRAFICI1, 2 and 3 .png in
        ' pFoldertemp and skips any image that does not exist.
        ctlC3_Ritorno.EsportaPhantom(1600, 0, 0, 2, "", False, False)
        ctlC3_Ritorno.EsportaPhantom(1600, 0, 0, 3, "", False, False)

        Dim TXDocument As New TXTextControl.TextControl
        ' The control is created in code so the file can be loaded and edited without being shown.
        TXDocument.CreateControl()

        'carico il file
        If Programma.isLogical() Then
            ' Reloads the merged file just saved, for the image pass.
            GestoreTxtControl.CaricaFile(TXDocument, template, False)
        Else
            GestoreTxtControl.CaricaFile(TXDocument, template, False)
        End If
        Dim imageDaInserire As String
        ' Each application field is matched on its first parameter, compared in uppercase, so the
        ' case used in the template does not matter.
        For Each field As TXTextControl.ApplicationField In TXDocument.ApplicationFields
            Dim strParametroCampo As String = field.Parameters(0).ToUpper
            Select Case strParametroCampo
                Case "immagine_t.ritorno".ToUpper
                    ' The payback image goes at the field's start and is scaled toward a quarter
                    ' of the page width.
                    imageDaInserire = Path.Combine(pFoldertemp, "CONFRONTA_GRAFICI1.png")
                    If File.Exists(imageDaInserire) Then
                        TXDocument.Selection.Start = field.Start
                        Dim TXImage As System.Drawing.Image = Immagini.CaricaImmagine(imageDaInserire)
                        ' Scale in percent: the target width (0.25 of the page width times 0.0254)
                        ' divided by the image width in centimetres (pixels times 0.026458, a
                        ' pixel's size at 96 dpi), times the font enlargement factor. A page term
                        ' of 21 and an 800 px image (21.17 cm) give 100*5.25/21.17 ≈ 24.8 before
                        ' that factor.
                        Dim scalaImmagine As Object = 100 * ((0.25 * (TXDocument.Sections.GetItem.Format.PageSize.Width * 0.0254)) / (TXImage.Width * 0.026458)) * GestoreTxtControl.MaggiorazioneCaratteri()
                        ' The image is loaded only to read its width and is released before
                        ' insertion, so the file can be deleted right after.
                        TXImage.Dispose()
                        GestoreTxtControl.InserisciImmagine(TXDocument, imageDaInserire, True, CInt(scalaImmagine), CInt(scalaImmagine))
                        ' The PNG is deleted once it has been inserted.
                        eliminaFile(imageDaInserire)
                    End If
                    ' The field text is cleared whether or not the image existed, so the
                    ' placeholder never remains in the report.
                    field.Text = ""
                Case "grafico_involucro".ToUpper
                    imageDaInserire = Path.Combine(pFoldertemp, "CONFRONTA_GRAFICI2.png")
                    If File.Exists(imageDaInserire) Then
                        TXDocument.Selection.Start = field.Start
                        Dim TXImage As System.Drawing.Image = Immagini.CaricaImmagine(imageDaInserire)
                        ' Envelope and system charts target 85% of the page width. A 1600 px image
                        ' (42.33 cm) with a page term of 21 gives 100*17.85/42.33 ≈ 42 before the
                        ' enlargement factor.
                        Dim scalaImmagine As Object = 100 * ((0.85 * (TXDocument.Sections.GetItem.Format.PageSize.Width * 0.0254)) / (TXImage.Width * 0.026458)) * GestoreTxtControl.MaggiorazioneCaratteri()
                        TXImage.Dispose()
                        GestoreTxtControl.InserisciImmagine(TXDocument, imageDaInserire, True, CInt(scalaImmagine), CInt(scalaImmagine))
                        eliminaFile(imageDaInserire)
                    End If
                    field.Text = ""
                Case "grafico_EP".ToUpper
                    imageDaInserire = Path.Combine(pFoldertemp, "CONFRONTA_GRAFICI3.png")
                    If File.Exists(imageDaInserire) Then
                        TXDocument.Selection.Start = field.Start
                        Dim TXImage As System.Drawing.Image = Immagini.CaricaImmagine(imageDaInserire)
                        Dim scalaImmagine As Object = 100 * ((0.85 * (TXDocument.Sections.GetItem.Format.PageSize.Width * 0.0254)) / (TXImage.Width * 0.026458)) * GestoreTxtControl.MaggiorazioneCaratteri()
                        TXImage.Dispose()
                        GestoreTxtControl.InserisciImmagine(TXDocument, imageDaInserire, True, CInt(scalaImmagine), CInt(scalaImmagine))
                        eliminaFile(imageDaInserire)
                    End If
                    field.Text = ""
            End Select
        Next

        ' The final document, now with images, overwrites the template path once more.
        GestoreTxtControl.SalvaFile(TXDocument, template)
        TXDocument.Dispose()

        'se c'è il file rtf lo cancello
        If File.Exists(template & ".rtf") Then File.Delete(template & ".rtf")

    End Sub
#End Region
End Class
