' Fills a Word report by mail-merging a Syncfusion DocIO template, working on a copy so that the
' template keeps its merge fields. Stampa_Allegato1 copies the template into foldertemp, opens the
' copy and sets merge options once. It then runs seventeen nested-group merges. Each merge uses a
' fresh DataSet with one table, and the table name selects the template group while the column
' names select its merge fields. Each table gets one row added with no values, so each group is
' merged once. Styling and saving come only after the last merge, and the result is written back
' over the temporary copy.
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS

Imports TERMOLOG.ArchiviUI
Imports WW.Cad.Base
Imports WW.Cad.Drawing
Imports WW.Cad.IO
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables
Imports WW.Cad.Render
Imports WW.Colors
Imports WW.Drawing
Imports WW.GDI

Partial Public Class clStampaAsseverazione

#Region "Allegato A: Relazione tecnica asseverata"
    ''' <summary>
    ''' Takes no arguments and returns nothing; its only output is Allegato_1.doc left in
    ''' foldertemp, so a caller must find the file by that same path. The order is fixed: copy,
    ''' open, configure the merge, seventeen group merges, style, save, close. There is no exception
    ''' handling, so any failing step ends the method at that point and the later steps, including
    ''' Close, do not run.
    ''' </summary>
    Public Sub Stampa_Allegato1()
        ' The working copy lives in foldertemp under the template's own file name, so every run
        ' reuses and overwrites this one path.
        Dim SourceFile As String = IO.Path.Combine(foldertemp, "Allegato_1.doc")
        ' This is only the source of the copy and is never opened as a document, so the template
        ' on disk keeps its unmerged fields for the next run.
        Dim TemplateFile As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Allegato_1.doc")

        ' Overwrite is True, so a file left from an earlier run is replaced rather than raising an
        ' error. A missing template, or a target held open by another process, makes File.Copy
        ' throw before any document exists.
        IO.File.Copy(TemplateFile, SourceFile, True)
        ' caricamento template e setup stili per importazione valori:
        Dim wordDocument As New WordDocument
        ' Opened explicitly in the binary Doc format, which matches the .doc extension. Every
        ' merge below edits this in-memory document, and nothing reaches disk until Save.
        wordDocument.Open(SourceFile, FormatType.Doc)
        ' These options sit on the document's single MailMerge object and stay in force for every
        ' ExecuteNestedGroup call below, so they must be set before the first merge.
        wordDocument.MailMerge.RemoveEmptyGroup = True
        ' Paragraphs that hold only empty merge fields are removed, so empty groups leave no blank
        ' lines behind.
        wordDocument.MailMerge.RemoveEmptyParagraphs = True
        ' Merge fields that receive no value are cleared from the output instead of being left as
        ' visible field codes.
        wordDocument.MailMerge.ClearFields = True
        ' Clearing the mapping between field names and column names means a field is filled only
        ' by a column with exactly its name. That is why every column name below must be spelled
        ' exactly as its template field, including leading digits, underscores and hyphens.
        wordDocument.MailMerge.MappedFields.Clear()
        ' inizializzazione lista mappatura campi con dati nested (tabelle)
        Dim listaDatiNested As New System.Collections.ArrayList
        ' voce dati asseverazione
        Dim entry As System.Collections.DictionaryEntry
        ' Reassigned to a brand-new DataSet before each group, so each merge call sees exactly one
        ' table. Because of this, the same column name, such as foglio or numUI, can appear in
        ' several groups without clashing.
        Dim nestedDS As DataSet
        ' caricamento dati
        nestedDS = New DataSet
        ' The table name must equal the name of the group region in the template, because the
        ' merge finds the region to fill by this name. A mismatch leaves that region unfilled.
        nestedDS.Tables.Add("Asseverazione")
        ' Every column here except Timbro is typed String, so anything bound to these fields is
        ' printed as the given text; this code applies no number or date formatting.
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_Comune", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_CAP", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_PROV", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_Civico", GetType(String))

        ' The merge looks fields up by name, so column order does not matter; the blank lines only
        ' group the columns for reading.
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_ComuneStudio", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_CAPStudio", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_PROVStudio", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_IndirizzoStudio", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_CivicoStudio", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofPROV", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType(String))

        ' Each prefixed column is a distinct merge field. Renaming one here without renaming it in
        ' the template leaves that field unmatched, and ClearFields then removes it from the
        ' output.
        nestedDS.Tables("Asseverazione").Columns.Add("RelTec_Comune", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("RelTec_PROV", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("RelTec_Data", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("RelTec_Protocollo", GetType(String))

        nestedDS.Tables("Asseverazione").Columns.Add("DataInizioLavori", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("condominio", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("numUI", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("centralizzato", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("unifamiliare", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("pluriIndip", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("vincolato", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("SupDisp", GetType(String))
        nestedDS.Tables("Asseverazione").Columns.Add("Data_doc", GetType(String))
        ' This is the only column not typed String. It is declared as System.Drawing.Image so that
        ' a picture rather than text can be bound to this field; in the row added below it holds
        ' no value.
        nestedDS.Tables("Asseverazione").Columns.Add("Timbro", GetType(System.Drawing.Image))
        ' The list is shared by every block and is cleared first, so it names only the table
        ' present in the DataSet passed with it.
        listaDatiNested.Clear()
        ' The key names the table, and therefore the group, to merge. The value is the command
        ' expression for that table; String.Empty passes no filter or parent relation, so all rows
        ' of the table are used, here just one.
        entry = New System.Collections.DictionaryEntry("Asseverazione", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("Asseverazione").Rows.Add()

        ' The Rows.Add() call above takes no arguments, so it appended one row whose every column
        ' is DBNull. The group region is therefore produced once, and each of its fields resolves
        ' to no value.
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)
        'caldaia cond
        nestedDS = New DataSet
        ' Same pattern as the first block: a new DataSet, one table, one empty row and one merge
        ' call. Only the table and column names change from block to block.
        nestedDS.Tables.Add("CaldaiaCond")
        nestedDS.Tables("CaldaiaCond").Columns.Add("PnomCond", GetType(String))
        nestedDS.Tables("CaldaiaCond").Columns.Add("etasCond", GetType(String))
        nestedDS.Tables("CaldaiaCond").Columns.Add("eta100Cond", GetType(String))
        ' Cleared again before the new entry is added. Without this, the list would still name
        ' Asseverazione, a table absent from the new DataSet.
        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("CaldaiaCond", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("CaldaiaCond").Rows.Add()
        ' Runs against the same wordDocument, so groups merged by earlier calls keep their content
        ' and only this group's region is filled now.
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        'pdc
        nestedDS = New DataSet
        ' Like every table here, the columns inverter and geotermica are plain strings, so any
        ' value bound to them appears as text.
        nestedDS.Tables.Add("PDC")
        nestedDS.Tables("PDC").Columns.Add("tipoPDC", GetType(String))
        nestedDS.Tables("PDC").Columns.Add("PnomPDC", GetType(String))

        nestedDS.Tables("PDC").Columns.Add("PDC_COP", GetType(String))
        nestedDS.Tables("PDC").Columns.Add("PDC_EER", GetType(String))
        nestedDS.Tables("PDC").Columns.Add("inverter", GetType(String))
        nestedDS.Tables("PDC").Columns.Add("geotermica", GetType(String))
        ' Reusing the same entry variable is harmless: DictionaryEntry is a structure, so the
        ' value added earlier was copied into the list and a new assignment does not change it.
        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("PDC", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("PDC").Rows.Add()
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        'pdc gas
        nestedDS = New DataSet
        ' Most names in this group carry a _gas suffix that sets them apart from the PDC group's
        ' fields; GUEh and GUEc have no suffix and appear in no other table in this file.
        nestedDS.Tables.Add("PDC_gas")
        nestedDS.Tables("PDC_gas").Columns.Add("tipoPDC_gas", GetType(String))
        nestedDS.Tables("PDC_gas").Columns.Add("PnomPDC_gas", GetType(String))

        nestedDS.Tables("PDC_gas").Columns.Add("GUEh", GetType(String))
        nestedDS.Tables("PDC_gas").Columns.Add("GUEc", GetType(String))
        nestedDS.Tables("PDC_gas").Columns.Add("inverter_gas", GetType(String))

        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("PDC_gas", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("PDC_gas").Rows.Add()
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        'impianto ibrido
        nestedDS = New DataSet
        ' Every column name in this group ends in _ibridi, so none of them is shared with the
        ' CaldaiaCond or PDC tables even where the stem is the same.
        nestedDS.Tables.Add("Ibridi")
        nestedDS.Tables("Ibridi").Columns.Add("PnomCond_ibridi", GetType(String))
        nestedDS.Tables("Ibridi").Columns.Add("eta100Cond_ibridi", GetType(String))

        nestedDS.Tables("Ibridi").Columns.Add("tipoPDC_ibridi", GetType(String))
        nestedDS.Tables("Ibridi").Columns.Add("PnomPDC_ibridi", GetType(String))


        nestedDS.Tables("Ibridi").Columns.Add("COPPDC_ibridi", GetType(String))
        nestedDS.Tables("Ibridi").Columns.Add("EERPDC_ibridi", GetType(String))
        nestedDS.Tables("Ibridi").Columns.Add("inverter_ibridi", GetType(String))
        nestedDS.Tables("Ibridi").Columns.Add("geotermica_ibridi", GetType(String))
        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("Ibridi", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("Ibridi").Rows.Add()
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        'dati catastali
        nestedDS = New DataSet
        ' datiCatastali, datiCatastali2 and intTrainanti all use the same five names: foglio,
        ' particella, subalterno, millesimi and proprietario_CF. They do not collide because each
        ' sits in its own DataSet and is merged into its own group.
        nestedDS.Tables.Add("datiCatastali")
        nestedDS.Tables("datiCatastali").Columns.Add("foglio", GetType(String))
        nestedDS.Tables("datiCatastali").Columns.Add("particella", GetType(String))
        nestedDS.Tables("datiCatastali").Columns.Add("subalterno", GetType(String))
        nestedDS.Tables("datiCatastali").Columns.Add("millesimi", GetType(String))
        nestedDS.Tables("datiCatastali").Columns.Add("proprietario_CF", GetType(String))
        ' interventiTrainati exists only in this table; datiCatastali2 has the other five columns
        ' but not this one.
        nestedDS.Tables("datiCatastali").Columns.Add("interventiTrainati", GetType(String))

        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("datiCatastali", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("datiCatastali").Rows.Add()
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        'infissi trainati
        nestedDS = New DataSet
        ' Its columns share the intTrainati_ prefix used by the intTrainati table merged last, but
        ' none of the three names is repeated there. The group is still selected by the table name
        ' infissiTrainati, not by the prefix.
        nestedDS.Tables.Add("infissiTrainati")
        nestedDS.Tables("infissiTrainati").Columns.Add("intTrainati_supSerr", GetType(String))
        nestedDS.Tables("infissiTrainati").Columns.Add("intTrainati_UanteSerr", GetType(String))
        nestedDS.Tables("infissiTrainati").Columns.Add("intTrainati_UpostSerr", GetType(String))
        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("infissiTrainati", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("infissiTrainati").Rows.Add()
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        'dati catastali 2
        nestedDS = New DataSet
        ' This is a separate group from datiCatastali even though its columns repeat the same
        ' names. The suffix 2 in the table name is all that tells the two regions apart.
        nestedDS.Tables.Add("datiCatastali2")
        nestedDS.Tables("datiCatastali2").Columns.Add("foglio", GetType(String))
        nestedDS.Tables("datiCatastali2").Columns.Add("particella", GetType(String))
        nestedDS.Tables("datiCatastali2").Columns.Add("subalterno", GetType(String))
        nestedDS.Tables("datiCatastali2").Columns.Add("millesimi", GetType(String))
        nestedDS.Tables("datiCatastali2").Columns.Add("proprietario_CF", GetType(String))

        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("datiCatastali2", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("datiCatastali2").Rows.Add()
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        'infissi 1_2_2
        nestedDS = New DataSet
        ' Table and column names here begin with digits. DataTable accepts such names and the
        ' merge takes them literally, so the template group must be named 1_2_2 exactly.
        nestedDS.Tables.Add("1_2_2")
        nestedDS.Tables("1_2_2").Columns.Add("1_2_2_supInfissi", GetType(String))
        nestedDS.Tables("1_2_2").Columns.Add("1_2_2_infissi_Uante", GetType(String))
        nestedDS.Tables("1_2_2").Columns.Add("1_2_2_infissi_Upost", GetType(String))
        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("1_2_2", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("1_2_2").Rows.Add()
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        '        1_3_1  schermatura
        nestedDS = New DataSet
        ' This 1_3_1 table is not the 1_3_1 column of intTrainati. Table names and column names
        ' live in different scopes, so the same text can serve as both.
        nestedDS.Tables.Add("1_3_1")
        nestedDS.Tables("1_3_1").Columns.Add("1_3_1_supSchermatura", GetType(String))
        nestedDS.Tables("1_3_1").Columns.Add("1_3_1_tipoSchermatura", GetType(String))
        nestedDS.Tables("1_3_1").Columns.Add("1_3_1_gtot", GetType(String))
        nestedDS.Tables("1_3_1").Columns.Add("1_3_1_resSupp", GetType(String))
        nestedDS.Tables("1_3_1").Columns.Add("1_3_1_orientamento", GetType(String))

        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("1_3_1", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("1_3_1").Rows.Add()
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        '        2_2_a  caldaia a biomassa
        nestedDS = New DataSet
        ' This block and the next four, 2_2_a to 2_2_e, are merged one at a time, each as its own
        ' group. intTrainati also has columns named 2_2_a to 2_2_e, but those are fields inside
        ' the intTrainati group and share no data with these tables.
        nestedDS.Tables.Add("2_2_a")
        nestedDS.Tables("2_2_a").Columns.Add("2_2_a_Pnom", GetType(String))
        nestedDS.Tables("2_2_a").Columns.Add("2_2_a_etas", GetType(String))
        nestedDS.Tables("2_2_a").Columns.Add("2_2_a_eta100", GetType(String))
        nestedDS.Tables("2_2_a").Columns.Add("2_2_a_classe", GetType(String))
        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("2_2_a", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("2_2_a").Rows.Add()
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        '        2_2_b  caldaia a Condensazione
        nestedDS = New DataSet
        ' This has only two columns, the fewest of any group here; the merge works the same
        ' whatever the column count.
        nestedDS.Tables.Add("2_2_b")
        nestedDS.Tables("2_2_b").Columns.Add("2_2_b_Pnom", GetType(String))
        nestedDS.Tables("2_2_b").Columns.Add("2_2_b_eta100", GetType(String))
        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("2_2_b", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("2_2_b").Rows.Add()
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        '        2_2_c  pdc elettriche
        nestedDS = New DataSet
        ' As with every block, a field added to the template group needs a matching column here.
        ' Otherwise it gets no value and is cleared.
        nestedDS.Tables.Add("2_2_c")
        nestedDS.Tables("2_2_c").Columns.Add("2_2_c_tipoPDC", GetType(String))
        nestedDS.Tables("2_2_c").Columns.Add("2_2_c_Pnom", GetType(String))
        nestedDS.Tables("2_2_c").Columns.Add("2_2_c_COP", GetType(String))
        nestedDS.Tables("2_2_c").Columns.Add("2_2_c_EER", GetType(String))
        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("2_2_c", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("2_2_c").Rows.Add()
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        '        2_2_d  pdc ad assorbimento
        nestedDS = New DataSet
        nestedDS.Tables.Add("2_2_d")
        nestedDS.Tables("2_2_d").Columns.Add("2_2_d_tipoPDC", GetType(String))
        nestedDS.Tables("2_2_d").Columns.Add("2_2_d_Pnom", GetType(String))
        nestedDS.Tables("2_2_d").Columns.Add("2_2_d_GUEh", GetType(String))
        nestedDS.Tables("2_2_d").Columns.Add("2_2_d_GUEc", GetType(String))
        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("2_2_d", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("2_2_d").Rows.Add()
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        '            2_2_e  impianto ibrido
        nestedDS = New DataSet
        ' The caldaia and PDC values are kept apart by the suffixes _caldaia and _PDC on the two
        ' Pnom columns; the other four columns have no such suffix.
        nestedDS.Tables.Add("2_2_e")
        nestedDS.Tables("2_2_e").Columns.Add("2_2_e_Pnom_caldaia", GetType(String))
        nestedDS.Tables("2_2_e").Columns.Add("2_2_e_eta100", GetType(String))
        nestedDS.Tables("2_2_e").Columns.Add("2_2_e_tipoPDC", GetType(String))
        nestedDS.Tables("2_2_e").Columns.Add("2_2_e_Pnom_PDC", GetType(String))
        nestedDS.Tables("2_2_e").Columns.Add("2_2_e_COP", GetType(String))
        nestedDS.Tables("2_2_e").Columns.Add("2_2_e_EER", GetType(String))
        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("2_2_e", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("2_2_e").Rows.Add()
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        'interventi trainanti
        nestedDS = New DataSet
        ' intTrainanti is also the name of one of its own columns. This is allowed because a
        ' DataTable name and a DataColumn name never need to be distinct.
        nestedDS.Tables.Add("intTrainanti")
        nestedDS.Tables("intTrainanti").Columns.Add("intTrainanti", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("isolamento", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("mqPareti", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("UantePareti", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("UpostPareti", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("mqCop", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("UanteCop", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("UpostCop", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("mqPavim", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("UantePavim", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("UpostPavim", GetType(String))
        ' numUI is also a column of Asseverazione. Since each merge call fills only its own group,
        ' the two fields get their values from separate tables.
        nestedDS.Tables("intTrainanti").Columns.Add("numUI", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("spesaIsolamento", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("costoTotOpache", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("impianto", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("PotTotGenAnte", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("numGenAnte", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("caldaiaCond", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("pdc", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("pdc_gas", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("ibridi", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("cogen", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("Pel_cogen", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("Pterm_cogen", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("PES_cogen", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("riscSup_Cogen", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("Priscsup_cogen", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("solareTermico", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("supModulo", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("numModuli", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("supTotSolare", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("tipoCollettori", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("tipoInstallazioneST", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("inclinazione_ST", GetType(String))
        ' Fields are matched literally, so oreintamento_ST and factory_made must appear in the
        ' template exactly as spelled here. The same holds for 2_2_j_oreintamento_ST in
        ' intTrainati.
        nestedDS.Tables("intTrainanti").Columns.Add("oreintamento_ST", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("factory_made", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("accumulo_ST", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("servizio_ST", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("tipoImpSost", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("solar_keymark", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("TLR", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("Pnom_TLR", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("eta_TLR", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("fpnren_TLR", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("tipoRete_TLR", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("biomassa", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("Putile_biomassa", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("eta_biomassa", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("biomassa_H", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("biomassa_C", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("biomassa_W", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("spesaImpianto", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("costoTotImpianto", GetType(String))

        'riutilizzo delle EA x recuperare il tipo edificio
        nestedDS.Tables("intTrainanti").Columns.Add("EA_condominio", GetType(String))
        ' These building columns sit in the same single row as the intervention columns, so the
        ' merge fills them within the intTrainanti region alongside the other fields.
        nestedDS.Tables("intTrainanti").Columns.Add("nomeCondominio", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("indirizzioEdificio", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("CAPEdificio", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("comuneEdificio", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("PROVEdificio", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("impCentralizzato", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("EB_unifamiliare", GetType(String))

        ' These five names repeat those of datiCatastali and are legal here because each appears
        ' only once in this table. DataColumnCollection rejects a second column with the same name
        ' inside one table.
        nestedDS.Tables("intTrainanti").Columns.Add("foglio", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("particella", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("subalterno", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("millesimi", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("proprietario_CF", GetType(String))
        nestedDS.Tables("intTrainanti").Columns.Add("GradiGiorno", GetType(String))

        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("intTrainanti", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("intTrainanti").Rows.Add()
        ' This fills the intTrainanti group. The long run of Columns.Add calls above must finish
        ' before this line, because the merge reads only the columns present at call time.
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        'interventi trainati
        nestedDS = New DataSet

        ' This is the widest table, built in one long run of String columns. Adding a name already
        ' in this table makes Columns.Add throw a DuplicateNameException, so a new field here
        ' needs a name not yet in the list.
        nestedDS.Tables.Add("intTrainati")
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_isol", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_mqPareti", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_UantePareti", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_UpostPareti", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_mqCop", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_UanteCop", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_UpostCop", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_mqPavim", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_UantePavim", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_UpostPavim", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_Serr", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_isolSerr_spese", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_isolSerr_detrazione", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_isolSerr_costo", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_schermatura", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_supSchermatura", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_tipoSchermatura", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_gtot", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_resTermicaSuppl", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_schermaturaOrientamento", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_schermatura_spese", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_schermatura_detrazione", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_schermatura_costo", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_impianto", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("intTrainati_potImpiantoAnte", GetType(String))
        ' Names like 2_1_a serve as a field on their own and as the prefix of related fields such
        ' as 2_1_a_Pnom and 2_1_a_eta100. Each is still a separate column looked up by its full
        ' name.
        nestedDS.Tables("intTrainati").Columns.Add("2_1_a", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_1_a_Pnom", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_1_a_eta100", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_1_b", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_1_b_Pu", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_1_b_etanom", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_1_c", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_1_c_Pu_ante", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_1_c_tipo_ante", GetType(String))

        nestedDS.Tables("intTrainati").Columns.Add("2_1_c_Pu_post", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_1_c_COP_post", GetType(String))
        ' These three cost columns follow the 2_1_a to 2_1_c fields but are plain columns like the
        ' rest. Nothing in this code adds them up or derives them from the fields above.
        nestedDS.Tables("intTrainati").Columns.Add("spese_2_1_abc", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("spesa_max_2_1_abc", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("costo_interventi_2_1_abc", GetType(String))

        'solare photovoltaico termico
        nestedDS.Tables("intTrainati").Columns.Add("2_1_d", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_1_d_kWp", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("spese_2_1_d", GetType(String))
        'sistemi di accumulo
        nestedDS.Tables("intTrainati").Columns.Add("2_1_e", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_1_e_capacitaAccumulo", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("spese_2_1_e", GetType(String))
        'colonnine ricarica veicoli elettrici
        nestedDS.Tables("intTrainati").Columns.Add("2_1_f", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("spese_2_1_f", GetType(String))
        'condominio e case unifamiliari
        nestedDS.Tables("intTrainati").Columns.Add("EA_condominio_unita", GetType(String))
        ' EB_unifamiliare is also a column of intTrainanti. The two belong to different groups and
        ' are filled by different merge calls.
        nestedDS.Tables("intTrainati").Columns.Add("EB_unifamiliare", GetType(String))

        nestedDS.Tables("intTrainati").Columns.Add("1_1_2", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("1_1_2_pareti_mq", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("1_1_2_pareti_Uante", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("1_1_2_pareti_Upost", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("1_1_2_cop_mq", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("1_1_2_cop_Uante", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("1_1_2_cop_Upost", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("1_1_2_pav_mq", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("1_1_2_pav_Uante", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("1_1_2_pav_Upost", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("1_2_2", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("spese_1_2_2", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2", GetType(String))

        ' These columns share their names with the five group tables merged earlier. Within this
        ' DataSet they are ordinary string fields of intTrainati and get no data from those
        ' tables.
        nestedDS.Tables("intTrainati").Columns.Add("2_2_a", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_b", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_c", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_d", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_e", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_f", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_f_Pu_ante", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_f_tipoAnte", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_f_Pu_post", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_f_COP", GetType(String))
        ' Hyphenated names such as spese_2_2_a-f are valid DataColumn names and are matched as
        ' written, so the template field must carry the hyphen too.
        nestedDS.Tables("intTrainati").Columns.Add("spese_2_2_a-f", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_g", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_g_Pel", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_g_Pterm", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_g_PES", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_g_riscSup", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_g_PriscSup", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("spese_2_2_g", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_h", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_h_Pu", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_h_etanom", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("spese_2_2_h", GetType(String))

        nestedDS.Tables("intTrainati").Columns.Add("2_2_i", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("spese_2_2_i", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("spesamax_2_2_i", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_i_H", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_i_C", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_i_W", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_j", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_j_supModulo", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_j_numModuli", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_j_supTotSolare", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_j_tipoCollettori", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_j_tipoInstallazioneST", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_j_inclinazione_ST", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_j_oreintamento_ST", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_j_factory_made", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_j_accumulo_ST", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_j_servizio_ST", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_j_tipoImpSost", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_j_solar_keymark", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("spese_2_2_j", GetType(String))
        ' Here 1_3_1 is a column of intTrainati, not the 1_3_1 group table merged earlier.
        nestedDS.Tables("intTrainati").Columns.Add("1_3_1", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("costo_interventi_conclusi", GetType(String))

        'potenza_H_ante
        nestedDS.Tables("intTrainati").Columns.Add("Potenza_H_ante", GetType(String))

        'solare photovoltaico termico
        nestedDS.Tables("intTrainati").Columns.Add("2_2_k", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_k_kWp", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("spese_2_2_k", GetType(String))
        'sistemi di accumulo
        nestedDS.Tables("intTrainati").Columns.Add("2_2_l", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("2_2_l_capacitaAccumulo", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("spese_2_2_l", GetType(String))
        'colonnine ricarica veicoli elettrici
        nestedDS.Tables("intTrainati").Columns.Add("2_2_m", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("spese_2_2_m", GetType(String))

        ' This name begins with a digit, like the other numbered fields, and is matched literally
        ' against the template.
        nestedDS.Tables("intTrainati").Columns.Add("3_spese_dichiarazioni", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("costo_3_1", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("costo_3_1_1", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("costo_3_2", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("costo_3_2_1", GetType(String))

        'importo totale 3.1.1 + 3.2.1
        nestedDS.Tables("intTrainati").Columns.Add("importo_3_1_1-3_2_1", GetType(String))


        nestedDS.Tables("intTrainati").Columns.Add("numeroPolizza", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("assicurazione", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("autorizzazione", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("importoLavori", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("altreAsseverazioni", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("importo_altreAsseverazioni", GetType(String))

        ' The three codEnea_n and importoAssicurato_n pairs are separate columns of one row, not
        ' rows of a child table, so each pair is addressed by its numbered column name.
        nestedDS.Tables("intTrainati").Columns.Add("codEnea_1", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("importoAssicurato_1", GetType(String))

        nestedDS.Tables("intTrainati").Columns.Add("codEnea_2", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("importoAssicurato_2", GetType(String))

        nestedDS.Tables("intTrainati").Columns.Add("codEnea_3", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("importoAssicurato_3", GetType(String))

        nestedDS.Tables("intTrainati").Columns.Add("prezziario", GetType(String))

        nestedDS.Tables("intTrainati").Columns.Add("classe_ante", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("classe_post", GetType(String))

        ' The _APE columns form a second set of name, birth, residence, studio and register
        ' fields, similar in shape to the DatiStudio_ columns of Asseverazione. They use different
        ' names and are filled within this group.
        nestedDS.Tables("intTrainati").Columns.Add("nominativo_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("luogoNascita_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("provNascita_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("dataNascita_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("CF_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("comuneResidenza_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("CAPResidenza_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("provResidenza_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("indirizzoResidenza_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("civicoResidenza_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("comuneStudio_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("CAPStudio_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("provStudio_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("indirizzoStudio_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("civicoStudio_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("ordine_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("provOrdine_APE", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("numeroOrdine_APE", GetType(String))

        ' Two fixed code and date pairs, numbered 1 and 2, held as separate columns of the single
        ' row in the same way as the codEnea pairs.
        nestedDS.Tables("intTrainati").Columns.Add("codice_SAL_1", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("data_SAL_1", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("codice_SAL_2", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("data_SAL_2", GetType(String))
        nestedDS.Tables("intTrainati").Columns.Add("PEC", GetType(String))

        listaDatiNested.Clear()
        entry = New System.Collections.DictionaryEntry("intTrainati", String.Empty)
        listaDatiNested.Add(entry)
        ' assegnazione dati da variabile dati ad oggetto dataset
        nestedDS.Tables("intTrainati").Rows.Add()
        ' This is the last merge. By this point each of the seventeen groups has been merged
        ' exactly once, in the order of the blocks above.
        wordDocument.MailMerge.ExecuteNestedGroup(nestedDS, listaDatiNested)

        ' applicazione stili da cartella templates a word (per compatibilità dati)
        Termolog.Strumenti.GestoreSyncfusion.ApplicaStile(wordDocument)
        ' Saved only after the style call, so the file on disk holds both the merged content and
        ' the styling. The target is SourceFile, the copy in foldertemp, never the template path.
        wordDocument.Save(SourceFile)
        ' Releases the document after saving; wordDocument is not used afterwards. This line is
        ' reached only if every earlier step succeeded.
        wordDocument.Close()


    End Sub

#End Region 'Allegato A - relazione tecnica per interventi trainanti
End Class
