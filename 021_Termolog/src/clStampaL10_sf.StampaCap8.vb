' Fills the chapter 8 Word templates of the L10 report by mail merge with Syncfusion DocIO. Each
' routine copies a template from the templates folder over the working path, opens it, builds a
' DataSet whose table name matches a merge group in the template, runs ExecuteNestedGroup and
' saves the result back to the same path. stampaCap8 serves schemas 1 to 3 from one template and
' fills only the group for the chosen schema. stampaCap8_ER uses its own template for schema 1.
' For other schemas it prints section files, some through stampaCap8_a_ER, joins them into the
' working path and deletes them. Values come from string dictionaries keyed by field name, plus
' project and building state read from p_prog and p_ed.
Option Explicit On

Imports Termolog.Strumenti
Imports Syncfusion.DocIO.DLS

Partial Public Class clStampaL10_sf
    '-----------------------------------------------------------------------------
    'STAMPA L10 TEMPLATE CAPITOLO 8
    '-----------------------------------------------------------------------------
    Public Sub stampaCap8(ByRef TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), ByVal UI As Archivi.Edificio.UnitàImmobiliare, ByVal schema As Byte)
        ' Every failing statement is skipped and execution goes on with the next one, so a missing
        ' template or a failed open lets the later steps run on whatever state is left, and no
        ' error reaches the caller.
        On Error Resume Next

        '------------------------------------------------------------------
        'Copio il file template nella cartella @Lavoro, lo chiamo e lo salvo

        Dim pathtemplateKPI As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "L10_Schema123_CAP_08_sf.doc")

        ' Overwrite is True, so any earlier file at TemplateLavoro is replaced; the copy is then
        ' edited in place and saved back to this same path.
        IO.File.Copy(pathtemplateKPI, TemplateLavoro, True)

        Dim document As New Syncfusion.DocIO.DLS.WordDocument
        document.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

        ' With RemoveEmptyGroup, a merge group whose table has no rows is removed from the
        ' document; this is how the groups of the schemas not selected disappear. ClearFields
        ' blanks merge fields that receive no value.
        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True

        ' With no field mapping, each merge field in the template must carry exactly the column
        ' name declared below.
        document.MailMerge.MappedFields.Clear()

        Dim dataSet1 As System.Data.DataSet

        Dim NPiante As String = String.Empty
        Dim NProspetti As String = String.Empty
        Dim NElaborati As String = String.Empty
        Dim NSchemi As String = String.Empty
        Dim NSchemi2 As String = String.Empty
        Dim NTabelle As String = String.Empty
        Dim NTabelle2 As String = String.Empty
        Dim NFinestre As String = String.Empty
        Dim NSCHEDE As String = String.Empty
        Dim NSCHEDE2 As String = String.Empty
        Dim AltriALL As String = String.Empty
        Dim AllNonObb As String = String.Empty

        ' A missing key leaves the value as an empty string, so every column later receives a
        ' string.
        If dizionario.ContainsKey("NPIANTE") Then NPiante = dizionario.Item("NPIANTE")
        If dizionario.ContainsKey("NPROSPETTI") Then NProspetti = dizionario.Item("NPROSPETTI")
        If dizionario.ContainsKey("NELABORATI") Then NElaborati = dizionario.Item("NELABORATI")
        If dizionario.ContainsKey("NSCHEMI") Then NSchemi = dizionario.Item("NSCHEMI")
        If dizionario.ContainsKey("NSCHEMI2") Then NSchemi2 = dizionario.Item("NSCHEMI2")
        If dizionario.ContainsKey("NTABELLE") Then NTabelle = dizionario.Item("NTABELLE")
        If dizionario.ContainsKey("NTABELLE2") Then NTabelle2 = dizionario.Item("NTABELLE2")
        If dizionario.ContainsKey("NFINESTRE") Then NFinestre = dizionario.Item("NFINESTRE")
        If dizionario.ContainsKey("NSCHEDE") Then NSCHEDE = dizionario.Item("NSCHEDE")
        If dizionario.ContainsKey("NSCHEDE2") Then NSCHEDE2 = dizionario.Item("NSCHEDE2")
        If dizionario.ContainsKey("ALTRIALL") Then AltriALL = dizionario.Item("ALTRIALL")
        If dizionario.ContainsKey("ALLNONOBB") Then AllNonObb = dizionario.Item("ALLNONOBB")

        dataSet1 = New System.Data.DataSet()

        ' The table name is the group name the entry list points to; the template needs a group of
        ' that name for it to be filled.
        dataSet1.Tables.Add("Schema1_CAP08")

        dataSet1.Tables("Schema1_CAP08").Columns.Add("NPiante", GetType(String))
        dataSet1.Tables("Schema1_CAP08").Columns.Add("NProspetti", GetType(String))
        dataSet1.Tables("Schema1_CAP08").Columns.Add("NElaborati", GetType(String))
        dataSet1.Tables("Schema1_CAP08").Columns.Add("NSchemi", GetType(String))
        dataSet1.Tables("Schema1_CAP08").Columns.Add("NTabelle", GetType(String))
        dataSet1.Tables("Schema1_CAP08").Columns.Add("NTabelle2", GetType(String))
        dataSet1.Tables("Schema1_CAP08").Columns.Add("NFinestre", GetType(String))
        dataSet1.Tables("Schema1_CAP08").Columns.Add("NSchemi2", GetType(String))
        dataSet1.Tables("Schema1_CAP08").Columns.Add("AltriAll", GetType(String))
        dataSet1.Tables("Schema1_CAP08").Columns.Add("AllNonObb", GetType(String))

        Dim entrylist As New ArrayList()
        Dim dictionaryEntry As DictionaryEntry

        entrylist.Clear()
        ' The single entry names the table that ExecuteNestedGroup merges, with an empty string as
        ' its second value.
        dictionaryEntry = New DictionaryEntry("Schema1_CAP08", String.Empty)
        entrylist.Add(dictionaryEntry)

        ' Only the group for the chosen schema receives a row. Example: with schema = 2 the
        ' Schema1 and Schema3 tables stay empty and their groups are removed, while Schema2 is
        ' filled; with a value outside 1 to 3 all three groups are removed.
        If schema = 1 Then

            ' In schema 1 the NTabelle2 and NSchemi2 fields print the NFINESTRE and NSCHEDE
            ' values, replacing whatever NTABELLE2 and NSCHEMI2 held.
            NTabelle2 = NFinestre   'anche negli schemi 2 e 3

            NSchemi2 = NSCHEDE

            ' Rows.Add is positional: the arguments follow the column order declared above, so
            ' adding or moving a column needs the same change here.
            dataSet1.Tables("Schema1_CAP08").Rows.Add(NPiante, NProspetti, NElaborati, NSchemi, NTabelle, NTabelle2, NFinestre, NSchemi2, AltriALL, AllNonObb)

        End If
        ' Each schema gets a fresh DataSet and its own ExecuteNestedGroup call, so the three
        ' groups are merged one after another on the same open document.
        document.MailMerge.ExecuteNestedGroup(dataSet1, entrylist)

        dataSet1 = New System.Data.DataSet()

        dataSet1.Tables.Add("Schema2_CAP08")

        dataSet1.Tables("Schema2_CAP08").Columns.Add("NPiante", GetType(String))
        dataSet1.Tables("Schema2_CAP08").Columns.Add("NTabelle", GetType(String))
        dataSet1.Tables("Schema2_CAP08").Columns.Add("NTabelle2", GetType(String))
        dataSet1.Tables("Schema2_CAP08").Columns.Add("NFinestre", GetType(String))
        dataSet1.Tables("Schema2_CAP08").Columns.Add("NSchemi", GetType(String))
        dataSet1.Tables("Schema2_CAP08").Columns.Add("AltriAll", GetType(String))
        dataSet1.Tables("Schema2_CAP08").Columns.Add("AllNonObb", GetType(String))

        entrylist.Clear()
        dictionaryEntry = New DictionaryEntry("Schema2_CAP08", String.Empty)
        entrylist.Add(dictionaryEntry)

        If schema = 2 Then

            ' Same substitution as schema 1 for NTabelle2; this table has no NSchemi2 column.
            NTabelle2 = NFinestre   'anche negli schemi 2 e 3

            dataSet1.Tables("Schema2_CAP08").Rows.Add(NPiante, NTabelle, NTabelle2, NFinestre, NSchemi, AltriALL, AllNonObb)

        End If
        document.MailMerge.ExecuteNestedGroup(dataSet1, entrylist)


        dataSet1 = New System.Data.DataSet()

        dataSet1.Tables.Add("Schema3_CAP08")

        dataSet1.Tables("Schema3_CAP08").Columns.Add("NPiante", GetType(String))

        dataSet1.Tables("Schema3_CAP08").Columns.Add("NSchemi", GetType(String))
        dataSet1.Tables("Schema3_CAP08").Columns.Add("AltriAll", GetType(String))
        dataSet1.Tables("Schema3_CAP08").Columns.Add("AllNonObb", GetType(String))

        entrylist.Clear()
        dictionaryEntry = New DictionaryEntry("Schema3_CAP08", String.Empty)
        entrylist.Add(dictionaryEntry)

        If schema = 3 Then

            dataSet1.Tables("Schema3_CAP08").Rows.Add(NPiante, NSchemi, AltriALL, AllNonObb)

        End If
        document.MailMerge.ExecuteNestedGroup(dataSet1, entrylist)


        ' Saving to TemplateLavoro overwrites the copied template with the merged result.
        document.Save(TemplateLavoro)

        document.Close()

    End Sub

    '-----------------------------------------------------------------------------
    'STAMPA L10 TEMPLATE CAPITOLO 8 EMILIA ROMAGNA
    '-----------------------------------------------------------------------------
    Public Sub stampaCap8_ER(ByRef TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), ByVal dizionarioim As Dictionary(Of String, String), ByVal UI As Archivi.Edificio.UnitàImmobiliare, ByVal risultati_2013 As Archivi.clCertificazione_OUTPUT, ByVal schema As Byte)

        '------------------------------------------------------------------
        'Copio il file template nella cartella @Lavoro, lo chiamo e lo salvo

        Dim document As New Syncfusion.DocIO.DLS.WordDocument

        ' Schema 1 is printed from a single template of its own; every other schema value goes to
        ' the Else branch, which builds the chapter from section files.
        If schema = 1 Then

            Dim pathtemplateKPI As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "L10_Schema1_CAP_08_ER_sf.doc")

            IO.File.Copy(pathtemplateKPI, TemplateLavoro, True)

            document.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

            document.MailMerge.RemoveEmptyGroup = True
            document.MailMerge.RemoveEmptyParagraphs = True
            document.MailMerge.ClearFields = True

            document.MailMerge.MappedFields.Clear()

            Dim entrylist As New ArrayList()
            Dim dictionaryEntry As DictionaryEntry

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'SCHEMA
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            Dim dataSet2 = New System.Data.DataSet()

            dataSet2.Tables.Add("Schema1_ER")

            dataSet2.Tables("Schema1_ER").Columns.Add("Termoreg", GetType(String))
            dataSet2.Tables("Schema1_ER").Columns.Add("TermoDir", GetType(String))
            dataSet2.Tables("Schema1_ER").Columns.Add("TermoInd", GetType(String))
            dataSet2.Tables("Schema1_ER").Columns.Add("811", GetType(String))
            dataSet2.Tables("Schema1_ER").Columns.Add("812", GetType(String))
            dataSet2.Tables("Schema1_ER").Columns.Add("813", GetType(String))
            dataSet2.Tables("Schema1_ER").Columns.Add("Aut1", GetType(String))
            dataSet2.Tables("Schema1_ER").Columns.Add("ClasseBACS", GetType(String))
            dataSet2.Tables("Schema1_ER").Columns.Add("BACSDescrizione", GetType(String))
            dataSet2.Tables("Schema1_ER").Columns.Add("83Descrizione", GetType(String))
            dataSet2.Tables("Schema1_ER").Columns.Add("Timbro", GetType(Image))

            entrylist.Clear()
            dictionaryEntry = New DictionaryEntry("Schema1_ER", String.Empty)
            entrylist.Add(dictionaryEntry)

            Dim Termoreg As String = GetField("Termoreg", dizionario, "")
            Dim TermoDir As String = GetField("TermoDir", dizionario, "")
            Dim TermoInd As String = GetField("TermoInd", dizionario, "")
            Dim f811 As String = GetField("811", dizionario, "")
            Dim f812 As String = GetField("812", dizionario, "")
            Dim f813 As String = GetField("813", dizionario, "")
            Dim Aut1 As String = GetField("Aut1", dizionario, "")
            Dim ClasseBACS As String
            ' The BACS class comes from the project classification, not from the dictionary: 0, 1
            ' or 2 give C, anything else, negatives included, gives B. Example: Classificazione =
            ' 3 gives B.
            Select Case p_prog.Classificazione
                Case 0 To 2
                    ClasseBACS = "C"
                Case Else
                    ClasseBACS = "B"
            End Select
            Dim BACSDescrizione As String = GetField("BACSDescrizione", dizionario, "")
            Dim f83Descrizione As String = GetField("83Descrizione", dizionario, "")

            Dim Timbro As Image = Nothing

            ' The stamp image is loaded only when the TIMBRO key exists and its value is not
            ' empty; otherwise the Timbro column receives Nothing.
            If dizionarioim.ContainsKey("TIMBRO") Then
                If dizionarioim.Item("TIMBRO") <> "" Then
                    Timbro = Strumenti.Immagini.CaricaImmagine(dizionarioim.Item("TIMBRO"))
                End If
            End If


            ' The arguments must follow the Schema1_ER column order, with the Image column last.
            dataSet2.Tables("Schema1_ER").Rows.Add(Termoreg, TermoDir, TermoInd, f811, f812, f813, Aut1, ClasseBACS, BACSDescrizione, f83Descrizione, Timbro)

            document.MailMerge.ExecuteNestedGroup(dataSet2, entrylist)
            document.Save(TemplateLavoro)
            document.Close()
            ' The image is disposed only after the merge, save and close, so it is still alive
            ' while the document uses it.
            If Timbro IsNot Nothing Then Timbro.Dispose()

        Else

            'stampiamo le sezioni e uniamo tutto
            Dim listadocumenti As New List(Of String)

            'Sezione a: se presente, impianto sostituito
            Dim DocumentProgetto As String = TemplateLavoro.Substring(0, TemplateLavoro.Length - 4)
            ' The section name is TemplateLavoro minus its last four characters, which assumes a
            ' four-character extension such as .doc. Example: Cap8.doc becomes Cap8_a.doc.
            DocumentProgetto &= "_a.doc"
            stampaCap8_a_ER(DocumentProgetto, dizionario, UI, schema)       'impianto progettato (o esistente se non intervento)
            ' A section is listed only if its file exists, so a section that failed to write is
            ' left out of the final document.
            If IO.File.Exists(DocumentProgetto) Then listadocumenti.Add(DocumentProgetto)

            ''''''''''''''''''''''''''''''''''''
            'SEZIONE B: SCHEMA DELL'IMPIANTO termico ESISTENTE/PROGETTATO
            ''''''''''''''''''''''''''''''''''''

            If interventoSuGeneratore() Then listadocumenti.AddRange(stampaCap5_GENERATORI(TemplateLavoro, dizionario, UI, risultati_2013))

            ''''''''''''''''''''''''''''''''''''
            'SEZIONE D: TABELLE MODELLISTICHE - IMPIANTI
            ''''''''''''''''''''''''''''''''''''
            Dim DocumentSchede As String = TemplateLavoro.Substring(0, TemplateLavoro.Length - 4)
            ' Same naming rule as section a. Example: Cap8.doc becomes Cap8_b.doc.
            DocumentSchede &= "_b.doc"
            stampaCap8_b_ER(DocumentSchede, dizionario, dizionarioim, UI, risultati_2013, schema)
            If IO.File.Exists(DocumentSchede) Then listadocumenti.Add(DocumentSchede)

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'COSTRUZIONI DEL FILE FINALE
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim documentFinale As Syncfusion.DocIO.DLS.WordDocument = Nothing
            ' Files are appended in list order: section a, then any generator files, then section
            ' b. documentFinale starts as Nothing and is passed to AccodaFile for every source.
            For Each sorgente As String In listadocumenti
                Strumenti.GestoreSyncfusion.AccodaFile(documentFinale, sorgente, False)
            Next
            ' The joined result overwrites TemplateLavoro, the same path the schema 1 branch
            ' writes to.
            documentFinale.Save(TemplateLavoro)
            documentFinale.Close()
            ' Every listed section file, those returned for the generators included, is deleted
            ' after the final save, so the sections exist only as intermediate files.
            For Each sorgente As String In listadocumenti
                IO.File.Delete(sorgente)
            Next

        End If

    End Sub

    ''' <summary>
    ''' Prints section a of the Emilia Romagna chapter to the given path from the schema 2 ER
    ''' template, filling the Schema2_ER group either with heating system data or with blanks.
    ''' </summary>
    Private Sub stampaCap8_a_ER(ByVal TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), ByVal uI As Archivi.Edificio.UnitàImmobiliare, ByVal schema As Byte)
        ' Errors are skipped here, so stampaCap8_ER learns of a failure only by checking whether
        ' the file exists.
        On Error Resume Next

        '------------------------------------------------------------------
        'Copio il file template nella cartella @Lavoro, lo chiamo e lo salvo

        Dim pathtemplateKPI As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "L10_Schema2_CAP_08_ER_sf.doc")

        IO.File.Copy(pathtemplateKPI, TemplateLavoro, True)

        ' True when the intervention type is generator replacement but boolSostituzione_Generatore
        ' is False. Example: Sostituzione_Generatore with the flag False gives True; any other
        ' intervention type gives False whatever the flag.
        Dim calderagiàpresente As Boolean = (p_prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.Sostituzione_Generatore _
                                             AndAlso Not p_prog.boolSostituzione_Generatore)


        Dim document As New Syncfusion.DocIO.DLS.WordDocument
        document.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True

        document.MailMerge.MappedFields.Clear()

        Dim entrylist As New ArrayList()
        Dim dictionaryEntry As DictionaryEntry

        Dim dataSetX = New System.Data.DataSet()

        dataSetX.Tables.Add("Schema2_ER")

        dataSetX.Tables("Schema2_ER").Columns.Add("Cent", GetType(String))
        dataSetX.Tables("Schema2_ER").Columns.Add("Aut", GetType(String))
        dataSetX.Tables("Schema2_ER").Columns.Add("DescImp112", GetType(String))
        dataSetX.Tables("Schema2_ER").Columns.Add("813_1", GetType(String))
        dataSetX.Tables("Schema2_ER").Columns.Add("813_2", GetType(String))
        dataSetX.Tables("Schema2_ER").Columns.Add("Vol_ACS", GetType(String))
        dataSetX.Tables("Schema2_ER").Columns.Add("Vol_Reint", GetType(String))
        dataSetX.Tables("Schema2_ER").Columns.Add("DescImp2", GetType(String))

        entrylist.Clear()
        dictionaryEntry = New DictionaryEntry("Schema2_ER", String.Empty)
        entrylist.Add(dictionaryEntry)

        If calderagiàpresente Then

            ' A row of empty strings keeps the group in the document, since RemoveEmptyGroup
            ' removes only groups without rows, while every field prints blank.
            dataSetX.Tables("Schema2_ER").Rows.Add("", "", "", "", "", "", "", "")

        Else
            ' Cent and Aut are exclusive marks: centralized heating gives Cent = X and Aut a
            ' single space, and the reverse otherwise. IIf returns Object, which is converted here
            ' to String.
            Dim Cent As String = IIf(p_ed.CENTRALIZZATO_Riscaldamento, "X", " ")
            Dim Aut As String = IIf(Not p_ed.CENTRALIZZATO_Riscaldamento, "X", " ")
            Dim DescImp112 As String = GetField("DescImp112", dizionario, "")
            Dim f813_1 As String = GetField("813_1", dizionario, "")
            Dim f813_2 As String = GetField("813_2", dizionario, "")
            Dim Vol_ACS As String = GetField("Vol_ACS", dizionario, "")
            Dim Vol_Reint As String = GetField("Vol_Reint", dizionario, "")
            Dim DescImp2 As String = GetField("DescImp2", dizionario, "")

            dataSetX.Tables("Schema2_ER").Rows.Add(Cent, Aut, DescImp112, f813_1, f813_2, Vol_ACS, Vol_Reint, DescImp2)

        End If
        ' One merge call fills the single group; the document is then saved over the copy made at
        ' the start.
        document.MailMerge.ExecuteNestedGroup(dataSetX, entrylist)


        document.Save(TemplateLavoro)

        document.Close()

    End Sub

End Class
