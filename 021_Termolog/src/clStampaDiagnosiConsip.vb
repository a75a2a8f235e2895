' Builds one Word diagnosis report by filling several .doc templates with Syncfusion DocIO mail
' merge and appending them in order into a single document. Stampa first loads the heated-zone
' archive and the saved envelope and system results (CaricaDati). It then produces a cover page, a
' model section, a building results page, and either one results page per unit or a single one for
' centralized heating, each saved as a temporary file in the temp folder. The results builders
' read the fields that CaricaDati fills, so they give results only after it has run. Every method
' uses On Error Resume Next, so a failing statement is skipped and the report is assembled from
' whatever parts were produced. Numbers are turned into strings by the helpers in the Valori
' Mensili region before being merged.
Imports Syncfusion.Shared
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Public Class clStampaDiagnosiConsip
    Private p_ed As Edificio
    Private p_prog As clProgetto
    Private foldertemp As String
    ''' <summary>
    ''' CaricaDati fills these three fields on each Stampa call. Risultati_TableZR looks up zone
    ''' descriptions in ZoneArchivio, and StampaRisultati prints no results page while either of the
    ''' other two is Nothing.
    ''' </summary>
    Private ZoneArchivio As Archivi.Edificio.clCollezione_ZoneRiscaldate
    Private DettagliImpianto As clSalvataggio_DettagliImpianto_2013
    Private DettagliInvolucro As clSalvataggio_Involucro_2013


    ''' <summary>
    ''' Building, project and temp folder are read from ClGlobal once, here, so an instance keeps
    ''' working on the objects that were current when it was created.
    ''' </summary>
    Public Sub New()

        p_ed = ClGlobal.edificio
        p_prog = ClGlobal.prog
        foldertemp = ClGlobal.folderTemp

    End Sub

    ''' <summary>
    ''' NomeFileStampato is ByRef: when empty it is set to Diagnosi_Consip.doc in the temp folder,
    ''' so the caller learns where the report went. When status is given, it is reset to 0 of 7 and
    ''' advanced as parts are produced, and its progress bar is also handed to the model section.
    ''' </summary>
    Public Sub Stampa(Optional ByRef NomeFileStampato As String = "", Optional ByRef status As frmStatus = Nothing)

        ' With Resume Next an error in one step, such as a missing template, does not stop the
        ' remaining parts from being generated and appended.
        On Error Resume Next

        If Not IsNothing(status) Then
            status.Maximum = 7
            status.Value = 0
        End If

        'Controllo nome
        If String.IsNullOrEmpty(NomeFileStampato) Then
            NomeFileStampato = IO.Path.Combine(foldertemp, "Diagnosi_Consip.doc")
        End If

        'Elimino il file se già esiste
        If IO.File.Exists(NomeFileStampato) Then IO.File.Delete(NomeFileStampato)

        'oggetto WordDocument di appoggio
        Dim DocDiag As WordDocument = Nothing
        'List di nomi dei files da accodare
        Dim listaPath As New List(Of String)

        ' Must run before StampaRisultati, because the results pages and their table builders read
        ' the archive and saved results that this call loads.
        Call CaricaDati()

        If Not IsNothing(status) Then status.Avanza(1)
        'Copertina
        listaPath.Add(StampaCopertina())

        If Not IsNothing(status) Then status.Avanza(1)
        'Modello
        listaPath.Add(StampaModello(status))

        'Risultati
        listaPath.AddRange(StampaRisultati())

        If Not IsNothing(status) Then status.Avanza(1)
        'Accodo tutto
        For Each nomefile As String In listaPath
            If IO.File.Exists(nomefile) Then
                ' DocDiag starts as Nothing and goes into each call. The save below runs only if
                ' it is no longer Nothing after the loop, so when no part file exists nothing is
                ' written at the output path, which was already deleted above.
                TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(DocDiag, nomefile, False)
                IO.File.Delete(nomefile)
            End If
        Next

        'Salvo
        If Not IsNothing(DocDiag) Then
            'Applico lo stile standard
            TERMOLOG.Strumenti.GestoreSyncfusion.ApplicaStile(DocDiag)
            'Salvo il documento
            DocDiag.Save(NomeFileStampato)
            'Chiudo il documento
            DocDiag.Close()
        End If

    End Sub

    ''' <summary>
    ''' Copies the cover template to the temp folder and opens the copy. It merges the copertina
    ''' group with one row, then the rifnorma field, and saves over the copy, returning its path for
    ''' Stampa to append.
    ''' </summary>
    Private Function StampaCopertina() As String

        On Error Resume Next

        'File temporaneo
        Dim nomefile As String = IO.Path.Combine(foldertemp, "RelConsipCopertina.doc")
        Dim templatefilecopertina As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "RelazioneConsip_copertina.doc")

        'Copio il template nella cartella dei temporanei
        IO.File.Copy(templatefilecopertina, nomefile, True)

        Dim DocModello As New WordDocument
        Dim ms As IO.MemoryStream

        'Apro il documento nella cartella temporanea
        DocModello.Open(nomefile, Syncfusion.DocIO.FormatType.Doc)
        'Imposto la cancellazione delle righe senza campi di unione
        DocModello.MailMerge.RemoveEmptyGroup = True
        'Imposto la cancellazione dei Paragrafi senza testo
        DocModello.MailMerge.RemoveEmptyParagraphs = True
        'Imposto la cancellazione di tutti i campi non associati
        DocModello.MailMerge.ClearFields = True
        'Aggiorno la collezione dei campi non associati
        DocModello.MailMerge.MappedFields.Clear()

        Dim fieldNameList As ArrayList
        Dim keyvalueRowTable As DictionaryEntry
        Dim ds As DataSet

        'Tabella copertina

        'Rimuovo righeTable
        ds = New DataSet
        ' The five columns are filled by position in Rows.Add below, so a new column must be added
        ' at the same position in both places.
        ds.Tables.Add("copertina")
        ds.Tables("copertina").Columns.Add("Comune", GetType(String))
        ds.Tables("copertina").Columns.Add("Provincia", GetType(String))
        ds.Tables("copertina").Columns.Add("indirizzoEdificio", GetType(String))
        ds.Tables("copertina").Columns.Add("Progettista", GetType(String))
        ds.Tables("copertina").Columns.Add("Data", GetType(String))

        'verifico quale Field cancellare
        fieldNameList = New ArrayList
        fieldNameList.Clear()
        ' The list pairs the group name copertina with an empty value, so ExecuteNestedGroup
        ' merges the ds table of that name into the template region with the same name.
        keyvalueRowTable = New DictionaryEntry("copertina", String.Empty)
        fieldNameList.Add(keyvalueRowTable)
        ' Street and house number are joined with a space: "Via Roma" and "12" give "Via Roma 12".
        ' With no street and number "5" the result is " 5", keeping the leading space.
        Dim indirizzoEd As String = ""
        If Not p_prog.Indirizzo = "" Then
            indirizzoEd = p_prog.Indirizzo
        End If
        If Not p_prog.NCivico = "" Then
            indirizzoEd = indirizzoEd & " " & p_prog.NCivico
        End If

        ' The designer is the first Anagrafica entry, and the date is today's in the current
        ' culture's short format.
        ds.Tables("copertina").Rows.Add(p_prog.Comune, p_prog.istanzaComune.Provincia, indirizzoEd, p_ed.Anagrafica(0).ToString, Now.ToShortDateString)
        DocModello.MailMerge.ExecuteNestedGroup(ds, fieldNameList)

        Dim nomicampi As New List(Of String)
        Dim valoricampi As New List(Of String)

        ' The reference defaults to appendix 12 and changes only for the two intervention types
        ' tested. StampaRisultatiEdificio repeats the same choice, so the two must be kept in
        ' step.
        Dim Riferimento_Normativo_in_Tabella As String = "Appendice 12 del Capitolato tecnico CONSIP"
        If p_prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore Then
            Riferimento_Normativo_in_Tabella = "Appendice 11 del Capitolato tecnico CONSIP"
        ElseIf p_prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.SOSTITUZIONE_GENERATORE Then
            Riferimento_Normativo_in_Tabella = "Appendice 9 del Capitolato tecnico CONSIP"
        End If

        nomicampi.Add("rifnorma")
        valoricampi.Add(Riferimento_Normativo_in_Tabella)

        ' Execute matches the name array to the value array by index, so both lists must grow
        ' together. Plain fields left without a value are cleared because ClearFields was set.
        DocModello.MailMerge.Execute(nomicampi.ToArray, valoricampi.ToArray)

        If Not IsNothing(DocModello) Then
            DocModello.Save(nomefile)
            DocModello.Close()
            Return nomefile
        End If

        Return ""

    End Function
    ''' <summary>
    ''' Delegates the model section to clStampaRelazioneModello and returns the path that
    ''' StampaTutto yields. If that call raises, Resume Next makes this function return Nothing,
    ''' which Stampa then skips.
    ''' </summary>
    Private Function StampaModello(Optional ByRef status As frmStatus = Nothing) As String

        On Error Resume Next

        'Status progressBar
        Dim prg As ProgressBar = Nothing

        ' prg stays Nothing when no status form is given, and is passed on as it is.
        If Not IsNothing(status) Then prg = status.GetProgressBar()

        'File temporaneo
        Dim nomefile As String = IO.Path.Combine(foldertemp, "RelConsipModello.doc")

        'Cosa stampare (TUTTO)
        Dim listastampa As New List(Of Boolean)
        ' Five flags are passed to StampaTutto by position; only the first is off, and their order
        ' must match what StampaTutto reads.
        listastampa.Add(False)
        listastampa.Add(True)
        listastampa.Add(True)
        listastampa.Add(True)
        listastampa.Add(True)

        'Modello
        Dim stamp As New clStampaRelazioneModello(prg)
        Return stamp.StampaTutto(listastampa, nomefile)
    End Function


    ''' <summary>
    ''' Returns the results page paths in printing order. The list is empty, so no results pages are
    ''' printed, when the envelope or system results failed to load.
    ''' </summary>
    Private Function StampaRisultati() As List(Of String)

        On Error Resume Next

        Dim ListaNomiFilesRisultati As New List(Of String)

        If IsNothing(DettagliImpianto) OrElse IsNothing(DettagliInvolucro) Then Return ListaNomiFilesRisultati


        'Totale edificio
        ListaNomiFilesRisultati.Add(StampaRisultatiEdificio())

        ' Centralized heating gets one page built with UI Nothing, which lists every heated zone
        ' of the envelope. Otherwise there is one page per unit, each file named by the unit's
        ' GUID so the files do not overwrite each other before Stampa appends them.
        If p_ed.CENTRALIZZATO_Riscaldamento Then
            'SE EDIFICIO CENTRALIZZATO non serve ripetere le tabelle di risultati per ogni UI guardo 
            ListaNomiFilesRisultati.Add(StampaRisultatiUI(Nothing))
        Else
            For Each U As UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                ListaNomiFilesRisultati.Add(StampaRisultatiUI(U))
            Next
        End If

        Return ListaNomiFilesRisultati

    End Function

    ''' <summary>
    ''' Fills the building results template. It first removes the regions that do not apply by
    ''' merging empty tables named after them, then merges the building totals and the regulation
    ''' reference as plain fields.
    ''' </summary>
    Private Function StampaRisultatiEdificio() As String

        On Error Resume Next

        'File temporaneo
        Dim nomefile As String = IO.Path.Combine(foldertemp, "RelConsipRisultati.doc")
        Dim templatefile As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "RelazioneConsip_risultati.doc")

        'Copio il template nella cartella dei temporanei
        IO.File.Copy(templatefile, nomefile, True)

        Dim DocModello As New WordDocument
        Dim ms As IO.MemoryStream

        'Apro il documento nella cartella temporanea
        DocModello.Open(nomefile, Syncfusion.DocIO.FormatType.Doc)
        'Imposto la cancellazione delle righe senza campi di unione
        DocModello.MailMerge.RemoveEmptyGroup = True
        'Imposto la cancellazione dei Paragrafi senza testo
        DocModello.MailMerge.RemoveEmptyParagraphs = True
        'Imposto la cancellazione di tutti i campi non associati
        DocModello.MailMerge.ClearFields = True
        'Aggiorno la collezione dei campi non associati
        DocModello.MailMerge.MappedFields.Clear()

        Dim fieldNameList As ArrayList
        Dim keyvalueRowTable As DictionaryEntry
        Dim ds As DataSet

        'Controllo se l'edificio è centralizzato ed elimino le tabelle Piede e Acs della parte edificio
        If p_ed.CENTRALIZZATO_Riscaldamento Then

            ' Merging an empty table for the group leaves its region with no rows; this is how the
            ' cancellaEdificio part is taken out of the page.
            ds = New DataSet
            ds.Tables.Add("cancellaEdificio")
            fieldNameList = New ArrayList
            fieldNameList.Clear()
            keyvalueRowTable = New DictionaryEntry("cancellaEdificio", String.Empty)
            fieldNameList.Add(keyvalueRowTable)
            DocModello.MailMerge.ExecuteNestedGroup(ds, fieldNameList)

        Else

            ' Without centralized heating, the centralized-only region is removed the same way,
            ' with an empty table.
            ds = New DataSet
            ds.Tables.Add("cancellaEdificioCentralizzato")
            fieldNameList = New ArrayList
            fieldNameList.Clear()
            keyvalueRowTable = New DictionaryEntry("cancellaEdificioCentralizzato", String.Empty)
            fieldNameList.Add(keyvalueRowTable)
            DocModello.MailMerge.ExecuteNestedGroup(ds, fieldNameList)

            'Controllo se c'è più di una Ui
            If DettagliImpianto.UnitàImmobiliari.Count <= 1 Then

                'Non serve ripetere la diagnosi per UI
                ds = New DataSet
                ds.Tables.Add("cancellaEdificio")
                fieldNameList = New ArrayList
                fieldNameList.Clear()
                keyvalueRowTable = New DictionaryEntry("cancellaEdificio", String.Empty)
                fieldNameList.Add(keyvalueRowTable)
                DocModello.MailMerge.ExecuteNestedGroup(ds, fieldNameList)

            End If


        End If


        Dim nomicampi As New List(Of String)
        Dim valoricampi As New List(Of String)

        'Dati Edificio (Diagnosi edifico)
        Risultati_TableEdificio(nomicampi, valoricampi, p_ed.CENTRALIZZATO_Riscaldamento)

        Dim Riferimento_Normativo_in_Tabella As String = "Appendice 12 del Capitolato tecnico CONSIP"
        If p_prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore Then
            Riferimento_Normativo_in_Tabella = "Appendice 11 del Capitolato tecnico CONSIP"
        ElseIf p_prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.SOSTITUZIONE_GENERATORE Then
            Riferimento_Normativo_in_Tabella = "Appendice 9 del Capitolato tecnico CONSIP"
        End If

        nomicampi.Add("rifnorma")
        valoricampi.Add(Riferimento_Normativo_in_Tabella)

        DocModello.MailMerge.Execute(nomicampi.ToArray, valoricampi.ToArray)


        If Not IsNothing(DocModello) Then
            DocModello.Save(nomefile)
            DocModello.Close()
        End If

        ' The path is returned whatever happened above; Stampa appends it only if the file exists.
        Return nomefile
    End Function

    ''' <summary>
    ''' Builds parallel name and value lists from the centralized heating calculation unit. They
    ''' hold the total and twelve monthly values for QHmens and Jmens, each divided by 3.6 and shown
    ''' with two decimals, plus the efficiency when mostraRendimento is True.
    ''' </summary>
    Private Sub Risultati_TableEdificio(ByRef listaNomiField As List(Of String), ByRef listaValoriField As List(Of String), mostraRendimento As Boolean)

        On Error Resume Next

        ' Both ByRef lists are replaced rather than appended to, so whatever the caller had put in
        ' them is discarded.
        listaNomiField = New List(Of String)
        listaValoriField = New List(Of String)

        listaNomiField.Add("Edificio")
        listaValoriField.Add(p_ed.Edifici(0).Nome)

        Dim qhmens_tot_ed() As Single
        Dim endmens_tot_ed As String = ""
        Dim jhmens_tot_ed() As Single

        With DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA

            ' Each monthly value is divided by 3.6 before printing, so 360 becomes 100.00.
            ' Efficiency is rounded to three decimals, so 0.87654 prints as 0.877.
            qhmens_tot_ed = .QHmens.Select(Function(x) CSng(x / 3.6)).ToArray
            endmens_tot_ed = Math.Round(.Eta_tot, 3).ToString("N3")

            jhmens_tot_ed = .Jmens.Select(Function(x) CSng(x / 3.6)).ToArray

        End With


        listaNomiField.Add("qhmens_tot_ed")
        ' The total is the sum of the monthly values after rounding to two decimals, so it matches
        ' the printed months. Month fields use index 0 for January through 11 for December and
        ' print zero when the array is shorter.
        listaValoriField.Add(ValoreStagionale(qhmens_tot_ed, 2))

        listaNomiField.Add("qhmens_gen_ed")
        listaValoriField.Add(ValoriMensili_ToString(qhmens_tot_ed, 0, 2))

        listaNomiField.Add("qhmens_feb_ed")
        listaValoriField.Add(ValoriMensili_ToString(qhmens_tot_ed, 1, 2))

        listaNomiField.Add("qhmens_mar_ed")
        listaValoriField.Add(ValoriMensili_ToString(qhmens_tot_ed, 2, 2))

        listaNomiField.Add("qhmens_apr_ed")
        listaValoriField.Add(ValoriMensili_ToString(qhmens_tot_ed, 3, 2))

        listaNomiField.Add("qhmens_mag_ed")
        listaValoriField.Add(ValoriMensili_ToString(qhmens_tot_ed, 4, 2))

        listaNomiField.Add("qhmens_giu_ed")
        listaValoriField.Add(ValoriMensili_ToString(qhmens_tot_ed, 5, 2))

        listaNomiField.Add("qhmens_lug_ed")
        listaValoriField.Add(ValoriMensili_ToString(qhmens_tot_ed, 6, 2))

        listaNomiField.Add("qhmens_ago_ed")
        listaValoriField.Add(ValoriMensili_ToString(qhmens_tot_ed, 7, 2))

        listaNomiField.Add("qhmens_set_ed")
        listaValoriField.Add(ValoriMensili_ToString(qhmens_tot_ed, 8, 2))

        listaNomiField.Add("qhmens_ott_ed")
        listaValoriField.Add(ValoriMensili_ToString(qhmens_tot_ed, 9, 2))

        listaNomiField.Add("qhmens_nov_ed")
        listaValoriField.Add(ValoriMensili_ToString(qhmens_tot_ed, 10, 2))

        listaNomiField.Add("qhmens_dic_ed")
        listaValoriField.Add(ValoriMensili_ToString(qhmens_tot_ed, 11, 2))

        ' Only one seasonal efficiency is computed, so the same Eta_tot string fills the total and
        ' all twelve month fields. When the flag is False no n_ field is passed, and ClearFields
        ' blanks them in the template.
        If mostraRendimento Then

            'Se integrato con Tabella Generatore passo solo il rendimento globale
            listaNomiField.Add("n_tot_ed")
            listaValoriField.Add(endmens_tot_ed)

            listaNomiField.Add("n_gen_ed")
            listaValoriField.Add(endmens_tot_ed)

            listaNomiField.Add("n_feb_ed")
            listaValoriField.Add(endmens_tot_ed)

            listaNomiField.Add("n_mar_ed")
            listaValoriField.Add(endmens_tot_ed)

            listaNomiField.Add("n_apr_ed")
            listaValoriField.Add(endmens_tot_ed)

            listaNomiField.Add("n_mag_ed")
            listaValoriField.Add(endmens_tot_ed)

            listaNomiField.Add("n_giu_ed")
            listaValoriField.Add(endmens_tot_ed)

            listaNomiField.Add("n_lug_ed")
            listaValoriField.Add(endmens_tot_ed)

            listaNomiField.Add("n_ago_ed")
            listaValoriField.Add(endmens_tot_ed)

            listaNomiField.Add("n_set_ed")
            listaValoriField.Add(endmens_tot_ed)

            listaNomiField.Add("n_ott_ed")
            listaValoriField.Add(endmens_tot_ed)

            listaNomiField.Add("n_nov_ed")
            listaValoriField.Add(endmens_tot_ed)

            listaNomiField.Add("n_dic_ed")
            listaValoriField.Add(endmens_tot_ed)

        End If

        ' Jmens gets the same layout and formatting as QHmens: the seasonal total first, then the
        ' twelve months.
        listaNomiField.Add("j_tot_ed")
        listaValoriField.Add(ValoreStagionale(jhmens_tot_ed, 2))

        listaNomiField.Add("j_gen_ed")
        listaValoriField.Add(ValoriMensili_ToString(jhmens_tot_ed, 0, 2))

        listaNomiField.Add("j_feb_ed")
        listaValoriField.Add(ValoriMensili_ToString(jhmens_tot_ed, 1, 2))

        listaNomiField.Add("j_mar_ed")
        listaValoriField.Add(ValoriMensili_ToString(jhmens_tot_ed, 2, 2))

        listaNomiField.Add("j_apr_ed")
        listaValoriField.Add(ValoriMensili_ToString(jhmens_tot_ed, 3, 2))

        listaNomiField.Add("j_mag_ed")
        listaValoriField.Add(ValoriMensili_ToString(jhmens_tot_ed, 4, 2))

        listaNomiField.Add("j_giu_ed")
        listaValoriField.Add(ValoriMensili_ToString(jhmens_tot_ed, 5, 2))

        listaNomiField.Add("j_lug_ed")
        listaValoriField.Add(ValoriMensili_ToString(jhmens_tot_ed, 6, 2))

        listaNomiField.Add("j_ago_ed")
        listaValoriField.Add(ValoriMensili_ToString(jhmens_tot_ed, 7, 2))

        listaNomiField.Add("j_set_ed")
        listaValoriField.Add(ValoriMensili_ToString(jhmens_tot_ed, 8, 2))

        listaNomiField.Add("j_ott_ed")
        listaValoriField.Add(ValoriMensili_ToString(jhmens_tot_ed, 9, 2))

        listaNomiField.Add("j_nov_ed")
        listaValoriField.Add(ValoriMensili_ToString(jhmens_tot_ed, 10, 2))

        listaNomiField.Add("j_dic_ed")
        listaValoriField.Add(ValoriMensili_ToString(jhmens_tot_ed, 11, 2))

    End Sub
    ''' <summary>
    ''' Fills the unit results template with one zona table row per heated zone. It then either
    ''' merges the unit's own figures as plain fields or, when UI is Nothing, removes the unit
    ''' section.
    ''' </summary>
    Private Function StampaRisultatiUI(UI As UnitàImmobiliare) As String

        On Error Resume Next

        'File temporaneo
        Dim nomefile As String = IO.Path.Combine(foldertemp, "RelConsipRisultatiUI.doc")
        ' The per-unit name includes the GUID, so several units printed in one run do not
        ' overwrite each other's temp files. UI Nothing uses the fixed name.
        If Not IsNothing(UI) Then
            nomefile = IO.Path.Combine(foldertemp, "RelConsipRisultatiUI_" & UI.GUID & ".doc")
        End If
        Dim templatefile As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "RelazioneConsip_risultati_unita.doc")

        'Copio il template nella cartella dei temporanei
        IO.File.Copy(templatefile, nomefile, True)

        Dim DocModello As New WordDocument
        Dim ms As IO.MemoryStream

        'Apro il documento nella cartella temporanea
        DocModello.Open(nomefile, Syncfusion.DocIO.FormatType.Doc)
        'Imposto la cancellazione delle righe senza campi di unione
        DocModello.MailMerge.RemoveEmptyGroup = True
        'Imposto la cancellazione dei Paragrafi senza testo
        DocModello.MailMerge.RemoveEmptyParagraphs = True
        'Imposto la cancellazione di tutti i campi non associati
        DocModello.MailMerge.ClearFields = True
        'Aggiorno la collezione dei campi non associati
        DocModello.MailMerge.MappedFields.Clear()

        Dim fieldNameList As ArrayList
        Dim keyvalueRowTable As DictionaryEntry

        Dim nomicampi As New List(Of String)
        Dim valoricampi As New List(Of String)
        Dim ds As DataSet

        'Tabella ZR
        ds = New DataSet
        ds.Tables.Add("zona")
        ' dt starts with no columns. The first Risultati_TableZR call creates them and every call
        ' adds one row, so the table has one row per zone iterated.
        Dim dt As DataTable = ds.Tables("zona")

        'ZR della UI o di tutto l'edificio se centralizzato
        If IsNothing(UI) Then
            For Each ZR As clZonaRiscaldata_11300 In DettagliInvolucro.outINV_ZoneRiscaldate
                Call Risultati_TableZR(ZR, dt)
            Next
        Else
            For Each ZR As clZonaRiscaldata_11300 In DettagliInvolucro.outINV_ZoneRiscaldate.Get_Zone_DiUI(UI.GUID)
                Call Risultati_TableZR(ZR, dt)
            Next
        End If

        'verifico quale Field cancellare
        fieldNameList = New ArrayList
        fieldNameList.Clear()
        keyvalueRowTable = New DictionaryEntry("zona", String.Empty)
        fieldNameList.Add(keyvalueRowTable)
        'Execute MailMerge with the nested group of data
        DocModello.MailMerge.ExecuteNestedGroup(ds, fieldNameList)

        'Dati Unità Immobiliari
        If IsNothing(UI) Then

            'Dati edificio già inseriti... Elimino la tabella delle unità
            ds = New DataSet
            ds.Tables.Add("cancellaUnita")
            fieldNameList = New ArrayList
            fieldNameList.Clear()
            keyvalueRowTable = New DictionaryEntry("cancellaUnita", String.Empty)
            fieldNameList.Add(keyvalueRowTable)
            'Execute MailMerge with the nested group of data
            DocModello.MailMerge.ExecuteNestedGroup(ds, fieldNameList)

        Else

            ' The lists are replaced inside Risultati_TableUI, which is why they are read only
            ' after it returns.
            Risultati_TableUI(UI, nomicampi, valoricampi)

            DocModello.MailMerge.Execute(nomicampi.ToArray, valoricampi.ToArray)

        End If

        If Not IsNothing(DocModello) Then
            DocModello.Save(nomefile)
            DocModello.Close()
        End If

        Return nomefile
    End Function
    ''' <summary>
    ''' Uses the same field layout as Risultati_TableEdificio but with the _unita suffix, reading
    ''' the unit's out_UnitaCalcoloH_2013. The efficiency fields are always filled here, with the
    ''' seasonal value repeated for every month.
    ''' </summary>
    Private Sub Risultati_TableUI(UI As UnitàImmobiliare, ByRef listaNomiField As List(Of String), ByRef listaValoriField As List(Of String))

        On Error Resume Next

        listaNomiField = New List(Of String)
        listaValoriField = New List(Of String)

        listaNomiField.Add("unita")
        listaValoriField.Add(UI.Nome)

        Dim pn_unita() As Single
        Dim j_unita() As Single
        Dim eta_tot_unita As String = ""

        With UI.out_UnitaCalcoloH_2013

            ' Scaling matches the building page: monthly QHmens and Jmens are divided by 3.6, and
            ' efficiency is rounded to three decimals.
            pn_unita = .QHmens.Select(Function(x) CSng(x / 3.6)).ToArray
            eta_tot_unita = Math.Round(.Eta_tot, 3).ToString("N3")

            j_unita = .Jmens.Select(Function(x) CSng(x / 3.6)).ToArray

        End With

        listaNomiField.Add("qhmens_tot_unita")
        listaValoriField.Add(ValoreStagionale(pn_unita, 2))

        listaNomiField.Add("qhmens_gen_unita")
        listaValoriField.Add(ValoriMensili_ToString(pn_unita, 0, 2))

        listaNomiField.Add("qhmens_feb_unita")
        listaValoriField.Add(ValoriMensili_ToString(pn_unita, 1, 2))

        listaNomiField.Add("qhmens_mar_unita")
        listaValoriField.Add(ValoriMensili_ToString(pn_unita, 2, 2))

        listaNomiField.Add("qhmens_apr_unita")
        listaValoriField.Add(ValoriMensili_ToString(pn_unita, 3, 2))

        listaNomiField.Add("qhmens_mag_unita")
        listaValoriField.Add(ValoriMensili_ToString(pn_unita, 4, 2))

        listaNomiField.Add("qhmens_giu_unita")
        listaValoriField.Add(ValoriMensili_ToString(pn_unita, 5, 2))

        listaNomiField.Add("qhmens_lug_unita")
        listaValoriField.Add(ValoriMensili_ToString(pn_unita, 6, 2))

        listaNomiField.Add("qhmens_ago_unita")
        listaValoriField.Add(ValoriMensili_ToString(pn_unita, 7, 2))

        listaNomiField.Add("qhmens_set_unita")
        listaValoriField.Add(ValoriMensili_ToString(pn_unita, 8, 2))

        listaNomiField.Add("qhmens_ott_unita")
        listaValoriField.Add(ValoriMensili_ToString(pn_unita, 9, 2))

        listaNomiField.Add("qhmens_nov_unita")
        listaValoriField.Add(ValoriMensili_ToString(pn_unita, 10, 2))

        listaNomiField.Add("qhmens_dic_unita")
        listaValoriField.Add(ValoriMensili_ToString(pn_unita, 11, 2))

        listaNomiField.Add("n_tot_unita")
        listaValoriField.Add(eta_tot_unita)

        listaNomiField.Add("n_gen_unita")
        listaValoriField.Add(eta_tot_unita)

        listaNomiField.Add("n_feb_unita")
        listaValoriField.Add(eta_tot_unita)

        listaNomiField.Add("n_mar_unita")
        listaValoriField.Add(eta_tot_unita)

        listaNomiField.Add("n_apr_unita")
        listaValoriField.Add(eta_tot_unita)

        listaNomiField.Add("n_mag_unita")
        listaValoriField.Add(eta_tot_unita)

        listaNomiField.Add("n_giu_unita")
        listaValoriField.Add(eta_tot_unita)

        listaNomiField.Add("n_lug_unita")
        listaValoriField.Add(eta_tot_unita)

        listaNomiField.Add("n_ago_unita")
        listaValoriField.Add(eta_tot_unita)

        listaNomiField.Add("n_set_unita")
        listaValoriField.Add(eta_tot_unita)

        listaNomiField.Add("n_ott_unita")
        listaValoriField.Add(eta_tot_unita)

        listaNomiField.Add("n_nov_unita")
        listaValoriField.Add(eta_tot_unita)

        listaNomiField.Add("n_dic_unita")
        listaValoriField.Add(eta_tot_unita)

        listaNomiField.Add("j_tot_unita")
        listaValoriField.Add(ValoreStagionale(j_unita, 2))

        listaNomiField.Add("j_gen_unita")
        listaValoriField.Add(ValoriMensili_ToString(j_unita, 0, 2))

        listaNomiField.Add("j_feb_unita")
        listaValoriField.Add(ValoriMensili_ToString(j_unita, 1, 2))

        listaNomiField.Add("j_mar_unita")
        listaValoriField.Add(ValoriMensili_ToString(j_unita, 2, 2))

        listaNomiField.Add("j_apr_unita")
        listaValoriField.Add(ValoriMensili_ToString(j_unita, 3, 2))

        listaNomiField.Add("j_mag_unita")
        listaValoriField.Add(ValoriMensili_ToString(j_unita, 4, 2))

        listaNomiField.Add("j_giu_unita")
        listaValoriField.Add(ValoriMensili_ToString(j_unita, 5, 2))

        listaNomiField.Add("j_lug_unita")
        listaValoriField.Add(ValoriMensili_ToString(j_unita, 6, 2))

        listaNomiField.Add("j_ago_unita")
        listaValoriField.Add(ValoriMensili_ToString(j_unita, 7, 2))

        listaNomiField.Add("j_set_unita")
        listaValoriField.Add(ValoriMensili_ToString(j_unita, 8, 2))

        listaNomiField.Add("j_ott_unita")
        listaValoriField.Add(ValoriMensili_ToString(j_unita, 9, 2))

        listaNomiField.Add("j_nov_unita")
        listaValoriField.Add(ValoriMensili_ToString(j_unita, 10, 2))

        listaNomiField.Add("j_dic_unita")
        listaValoriField.Add(ValoriMensili_ToString(j_unita, 11, 2))

    End Sub
    ''' <summary>
    ''' Adds one row for a heated zone to the shared zona table. Descriptive values come from the
    ''' archive copy of the zone, and computed results come from the zone object passed in.
    ''' </summary>
    Private Sub Risultati_TableZR(ZR As Archivi.Edificio.clZonaRiscaldata_11300, ByRef dt As DataTable)

        On Error Resume Next

        'CREO RIGA DATIK zone --------------------------------------------------------
        If dt.Columns.Count = 0 Then

            dt.Columns.Add("zona", GetType(String))
            dt.Columns.Add("af", GetType(String))
            dt.Columns.Add("x", GetType(String))
            dt.Columns.Add("hsett", GetType(String))

            'CAPACIta
            dt.Columns.Add("cm", GetType(String))

            dt.Columns.Add("gh_gen_zona", GetType(String))
            dt.Columns.Add("gh_feb_zona", GetType(String))
            dt.Columns.Add("gh_mar_zona", GetType(String))
            dt.Columns.Add("gh_apr_zona", GetType(String))
            dt.Columns.Add("gh_mag_zona", GetType(String))
            dt.Columns.Add("gh_giu_zona", GetType(String))
            dt.Columns.Add("gh_lug_zona", GetType(String))
            dt.Columns.Add("gh_ago_zona", GetType(String))
            dt.Columns.Add("gh_set_zona", GetType(String))
            dt.Columns.Add("gh_ott_zona", GetType(String))
            dt.Columns.Add("gh_nov_zona", GetType(String))
            dt.Columns.Add("gh_dic_zona", GetType(String))

            dt.Columns.Add("t_gen_zona", GetType(String))
            dt.Columns.Add("t_feb_zona", GetType(String))
            dt.Columns.Add("t_mar_zona", GetType(String))
            dt.Columns.Add("t_apr_zona", GetType(String))
            dt.Columns.Add("t_mag_zona", GetType(String))
            dt.Columns.Add("t_giu_zona", GetType(String))
            dt.Columns.Add("t_lug_zona", GetType(String))
            dt.Columns.Add("t_ago_zona", GetType(String))
            dt.Columns.Add("t_set_zona", GetType(String))
            dt.Columns.Add("t_ott_zona", GetType(String))
            dt.Columns.Add("t_nov_zona", GetType(String))
            dt.Columns.Add("t_dic_zona", GetType(String))


            'QHND
            dt.Columns.Add("qhnd_tot_zona", GetType(String))
            dt.Columns.Add("qhnd_gen_zona", GetType(String))
            dt.Columns.Add("qhnd_feb_zona", GetType(String))
            dt.Columns.Add("qhnd_mar_zona", GetType(String))
            dt.Columns.Add("qhnd_apr_zona", GetType(String))
            dt.Columns.Add("qhnd_mag_zona", GetType(String))
            dt.Columns.Add("qhnd_giu_zona", GetType(String))
            dt.Columns.Add("qhnd_lug_zona", GetType(String))
            dt.Columns.Add("qhnd_ago_zona", GetType(String))
            dt.Columns.Add("qhnd_set_zona", GetType(String))
            dt.Columns.Add("qhnd_ott_zona", GetType(String))
            dt.Columns.Add("qhnd_nov_zona", GetType(String))
            dt.Columns.Add("qhnd_dic_zona", GetType(String))

            'FH
            dt.Columns.Add("fh_tot_zona", GetType(String))
            dt.Columns.Add("fh_gen_zona", GetType(String))
            dt.Columns.Add("fh_feb_zona", GetType(String))
            dt.Columns.Add("fh_mar_zona", GetType(String))
            dt.Columns.Add("fh_apr_zona", GetType(String))
            dt.Columns.Add("fh_mag_zona", GetType(String))
            dt.Columns.Add("fh_giu_zona", GetType(String))
            dt.Columns.Add("fh_lug_zona", GetType(String))
            dt.Columns.Add("fh_ago_zona", GetType(String))
            dt.Columns.Add("fh_set_zona", GetType(String))
            dt.Columns.Add("fh_ott_zona", GetType(String))
            dt.Columns.Add("fh_nov_zona", GetType(String))
            dt.Columns.Add("fh_dic_zona", GetType(String))

            dt.Columns.Add("ah_gen_zona", GetType(String))
            dt.Columns.Add("ah_feb_zona", GetType(String))
            dt.Columns.Add("ah_mar_zona", GetType(String))
            dt.Columns.Add("ah_apr_zona", GetType(String))
            dt.Columns.Add("ah_mag_zona", GetType(String))
            dt.Columns.Add("ah_giu_zona", GetType(String))
            dt.Columns.Add("ah_lug_zona", GetType(String))
            dt.Columns.Add("ah_ago_zona", GetType(String))
            dt.Columns.Add("ah_set_zona", GetType(String))
            dt.Columns.Add("ah_ott_zona", GetType(String))
            dt.Columns.Add("ah_nov_zona", GetType(String))
            dt.Columns.Add("ah_dic_zona", GetType(String))

            dt.Columns.Add("qhmens_tot_zona", GetType(String))
            dt.Columns.Add("qhmens_gen_zona", GetType(String))
            dt.Columns.Add("qhmens_feb_zona", GetType(String))
            dt.Columns.Add("qhmens_mar_zona", GetType(String))
            dt.Columns.Add("qhmens_apr_zona", GetType(String))
            dt.Columns.Add("qhmens_mag_zona", GetType(String))
            dt.Columns.Add("qhmens_giu_zona", GetType(String))
            dt.Columns.Add("qhmens_lug_zona", GetType(String))
            dt.Columns.Add("qhmens_ago_zona", GetType(String))
            dt.Columns.Add("qhmens_set_zona", GetType(String))
            dt.Columns.Add("qhmens_ott_zona", GetType(String))
            dt.Columns.Add("qhmens_nov_zona", GetType(String))
            dt.Columns.Add("qhmens_dic_zona", GetType(String))


        End If

        Dim values As New List(Of String)


        ' The zone is looked up by Id in the archive loaded by CaricaDati. Description, useful
        ' area, structure factor and hSett come from that copy, not from ZR.
        Dim Zoneclassificate As clZonaRiscaldata_11300 = ZoneArchivio.Find(ZR.Id)


        values.Add(Zoneclassificate.Descrizione)
        values.Add(Math.Round(Zoneclassificate.SupUtile, 2).ToString("N2"))
        ' FattoreStrutturaConsip and Cm_J_K are both divided by 1000 before formatting, so 250000
        ' prints as 250.00.
        values.Add((Zoneclassificate.FattoreStrutturaConsip / 1000).ToString("N2"))
        values.Add(Zoneclassificate.hSettConsip.ToString)
        values.Add(Math.Round(ZR.outINV.Cm_J_K / 1000, 2).ToString("N2"))


        ' The array overload returns one string per element. gammaH_EFF, tau_Risc, a_star_H and
        ' the QH arrays must each have twelve entries, or later values shift under the wrong
        ' columns.
        Dim values2() As Single = ZR.outINV.risultatiH.gammaH_EFF
        values.AddRange(ValoriMensili_ToString(values2, 2))

        values2 = ZR.outINV.tau_Risc
        values.AddRange(ValoriMensili_ToString(values2, 2))

        'qhnd
        values2 = ZR.outINV.risultatiH.QH_nd.Select(Function(x) CSng(x / 3.6)).ToArray
        ' The seasonal total is the sum of the monthly values rounded to two decimals. It goes in
        ' the tot column ahead of the months.
        values.Add(ValoreStagionale(values2, 2))
        values.AddRange(ValoriMensili_ToString(values2, 2))

        'fh
        values.Add(Math.Round(ZR.outINV_CONSIP.fh * 100, 0).ToString())
        values.AddRange(ValoriMensili_ToString(ZR.outINV_CONSIP.fh * 100, 0))

        'ah
        values2 = ZR.outINV_CONSIP.a_star_H
        values.AddRange(ValoriMensili_ToString(values2, 2))
        'QHMENS

        values2 = ZR.outINV_CONSIP.QHmens.Select(Function(x) CSng(x / 3.6)).ToArray
        values.Add(ValoreStagionale(values2, 2))
        values.AddRange(ValoriMensili_ToString(values2, 2))


        'aggiungo la riga
        dt.Rows.Add(values.ToArray)

    End Sub

    ''' <summary>
    ''' Loads everything the results pages need: the heated-zone archive filtered to heating only,
    ''' then the envelope and system results saved as XML. Each results object is built with the
    ''' default calculation parameters that ClGlobal writes into the ByRef enum variables.
    ''' </summary>
    Private Sub CaricaDati()

        On Error Resume Next

        '---------------------
        ZoneArchivio = New Archivi.Edificio.clCollezione_ZoneRiscaldate(p_prog, foldertemp, False)
        ZoneArchivio.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.SOLO_RISCALDAMENTO, p_ed, String.Empty, False, False, False)


        '------------------------------------------------
        Dim COSA_CALCOLO_INV As ClGlobal.E_QUANTO_CALCOLO
        Dim QUANTO_CALCOLO_INV As ClGlobal.E_COSA_CALCOLO
        Dim COME_CALCOLO_INV As ClGlobal.E_COME_CALCOLO_INVOLUCRO

        'INV
        ClGlobal.OutputXML_INVOLUCRO_ParametriDefault(COSA_CALCOLO_INV, QUANTO_CALCOLO_INV, COME_CALCOLO_INV)
        DettagliInvolucro = New clSalvataggio_Involucro_2013(COSA_CALCOLO_INV, QUANTO_CALCOLO_INV, COME_CALCOLO_INV, p_ed, p_prog, foldertemp, "", False, False, String.Empty, False)
        ' The envelope and system results are read back from their saved XML; a failure sets the
        ' object back to Nothing, so no results pages are printed.
        If Not DettagliInvolucro.CaricaDaXML() Then DettagliInvolucro = Nothing

        Dim COSA_CALCOLO_IMP As ClGlobal.E_COSA_CALCOLO
        'IMP
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(COSA_CALCOLO_IMP)

        DettagliImpianto = New clSalvataggio_DettagliImpianto_2013(COSA_CALCOLO_IMP, False, False, String.Empty, p_ed, p_prog, foldertemp, False)
        If Not DettagliImpianto.CaricaDaXML() Then DettagliImpianto = Nothing

    End Sub

#Region "Valori Mensili"

    ''' <summary>
    ''' Turns one value into a twelve-month array of identical strings. With 0 decimals CInt rounds
    ''' to the nearest integer, taking the even one on halves, so 2.5 gives "2". Otherwise N
    ''' formatting is used with the given decimals, so 1.234 with 2 gives 1.23.
    ''' </summary>
    Private Function ValoriMensili_ToString(valore As Single, decimali As UShort) As String()

        On Error Resume Next

        Dim v(11) As String
        If decimali = 0 Then
            v(0) = CInt(valore).ToString()
        Else
            v(0) = Math.Round(valore, decimali).ToString("N" & decimali)
        End If

        For m As Short = 1 To 11

            v(m) = v(0)

        Next

        Return v

    End Function

    ''' <summary>
    ''' Formats each element the same way as the single-value overload. The result is as long as the
    ''' input, which is not necessarily twelve.
    ''' </summary>
    Private Function ValoriMensili_ToString(valori() As Single, decimali As UShort) As String()

        On Error Resume Next
        Dim v(valori.Length - 1) As String

        For m As Short = 0 To valori.Length - 1

            If decimali = 0 Then
                v(m) = CInt(valori(m)).ToString()
            Else
                v(m) = Math.Round(valori(m), decimali).ToString("N" & decimali)
            End If

        Next

        Return v

    End Function
    ''' <summary>
    ''' Returns the value at index, rounded and formatted. When index is past the end it returns
    ''' zero with the same decimals, so a short array prints 0.00 for the missing months when
    ''' decimali is 2, using the current culture's separator.
    ''' </summary>
    Private Function ValoriMensili_ToString(valori() As Single, index As Integer, decimali As UShort) As String

        On Error Resume Next

        If valori.Length <= index Then Return 0.ToString("N" & decimali)

        Return Math.Round(valori(index), decimali).ToString("N" & decimali)

    End Function
    ''' <summary>
    ''' Sums the values after rounding each one, so the total equals the sum of the printed months:
    ''' 1.234 and 2.341 with 2 decimals give 1.23 + 2.34 = 3.57. An empty array gives zero.
    ''' </summary>
    Private Function ValoreStagionale(valori() As Single, decimali As UShort) As String

        On Error Resume Next

        Dim totale As Single = 0

        For m As Short = 0 To valori.Length - 1

            totale += Math.Round(valori(m), decimali)

        Next

        Return totale.ToString("N" & decimali)

    End Function

#End Region

End Class
