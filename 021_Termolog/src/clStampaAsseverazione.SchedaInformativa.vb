' Produces the information sheet by copying a Word template into the temp folder, opening the copy
' with Syncfusion DocIO and running one nested-group mail merge for each section of the sheet. The
' sections run from the general Scheda group, through the numbered quadri, to the closing 1314
' group. Each section builds a fresh DataSet holding a single String-typed table, adds one row
' with no values set, and passes a one-entry group list to ExecuteNestedGroup. The table's name
' matches a group in the template and its columns match that group's fields. The merge settings
' fixed right after opening apply to every call, so all sections treat empty groups, emptied
' paragraphs and unmatched fields the same way. After the last merge a shared style routine runs
' on the document, and the result is saved over the temp copy, leaving the template file
' untouched.
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports System.IO

Partial Public Class clStampaAsseverazione

    ''' <summary>
    ''' The output is the file scheda_informativa.doc in foldertemp, which is rewritten on each
    ''' call. The groups are merged one after another on the same open document, so each call works
    ''' on what the earlier merges left. Errors from copying, opening or merging are not caught here
    ''' and reach the caller; in that case no document is saved or closed.
    ''' </summary>
    Public Sub Stampa_SchedaInformativa()

        ' Working copy in the temp folder. The file name is fixed, so each run replaces the
        ' previous run's output instead of creating a new file.
        Dim file1 As String = Path.Combine(foldertemp, "scheda_informativa.doc")
        ' Source template found through Programma.Folder_Templates(). It is only read as the
        ' source of the copy and is never opened as the document being edited.
        Dim sourcepath As String = Path.Combine(Programma.Folder_Templates(), "scheda_informativa.doc")
        ' Overwrite is True, so a copy left by an earlier run doesn't make File.Copy fail. A
        ' missing template makes it throw before any document object exists.
        File.Copy(sourcepath, file1, True)

        ' A new document object is created for each call, so no state from a previous sheet
        ' carries over.
        Dim doc As WordDocument = New WordDocument
        ' Opens the copy rather than the template, which is why the Save below writes into
        ' foldertemp. FormatType.Doc matches the .doc extension of both files.
        doc.Open(file1, FormatType.Doc)
        ' Set once before any merge, so it governs every ExecuteNestedGroup call below whenever a
        ' group's fields come out empty.
        doc.MailMerge.RemoveEmptyGroup = True
        ' Paragraphs left empty by the merge are removed instead of being kept as blank lines in
        ' the sheet.
        doc.MailMerge.RemoveEmptyParagraphs = True
        ' Merge fields that find no column of the same name in the group's table are cleared
        ' instead of staying in the document as field codes. For example, a field named
        ' tipoAccumulo inside region 7D would be cleared, because the 7D table has no such column.
        doc.MailMerge.ClearFields = True
        ' No field-to-column mapping is registered, so every template field is matched to a column
        ' only by its own name. Each column name below must therefore be spelled exactly like its
        ' field, including names with symbols such as aria/aria, 13363-1 or classeA+.
        doc.MailMerge.MappedFields.Clear()

        ' Reassigned to a fresh DataSet for each group, so each merge sees only the one table
        ' built for it and never a table from an earlier section.
        Dim data As DataSet 'dichiaro il dataset
        ' Command list for ExecuteNestedGroup. It is cleared before each group so it holds exactly
        ' one entry per call. Without the Clear, the list would also name tables that the new
        ' DataSet doesn't contain.
        Dim gruppi As New ArrayList
        ' DictionaryEntry is a structure, so adding it to the ArrayList stores a boxed copy.
        ' Reassigning td for the next group therefore never alters an entry already in the list.
        Dim td As DictionaryEntry


        'scheda
        data = New DataSet
        ' The table name Scheda is the group name the merge looks for in the template. The 82
        ' columns below, all String, must match the field names inside that region one for one.
        data.Tables.Add("Scheda")
        data.Tables("Scheda").Columns.Add("personafisica", GetType(String))
        data.Tables("Scheda").Columns.Add("cf", GetType(String))
        data.Tables("Scheda").Columns.Add("cognome", GetType(String))
        data.Tables("Scheda").Columns.Add("nome", GetType(String))
        data.Tables("Scheda").Columns.Add("datanascita", GetType(String))
        data.Tables("Scheda").Columns.Add("residenza", GetType(String))
        data.Tables("Scheda").Columns.Add("sesso", GetType(String))
        data.Tables("Scheda").Columns.Add("personagiuridica", GetType(String))
        data.Tables("Scheda").Columns.Add("denominazione", GetType(String))
        data.Tables("Scheda").Columns.Add("pIVA", GetType(String))
        data.Tables("Scheda").Columns.Add("sede", GetType(String))
        data.Tables("Scheda").Columns.Add("possessore", GetType(String))
        data.Tables("Scheda").Columns.Add("detentore", GetType(String))
        data.Tables("Scheda").Columns.Add("familiareconvivente", GetType(String))
        data.Tables("Scheda").Columns.Add("contitolare", GetType(String))
        data.Tables("Scheda").Columns.Add("partiComuniCondominiali", GetType(String))
        data.Tables("Scheda").Columns.Add("amministratore", GetType(String))
        data.Tables("Scheda").Columns.Add("condominio", GetType(String))
        data.Tables("Scheda").Columns.Add("PEC", GetType(String))
        data.Tables("Scheda").Columns.Add("Comune", GetType(String))
        data.Tables("Scheda").Columns.Add("Provincia", GetType(String))
        data.Tables("Scheda").Columns.Add("Indirizzoedificio", GetType(String))
        data.Tables("Scheda").Columns.Add("Interno", GetType(String))
        data.Tables("Scheda").Columns.Add("ComuneCatastale", GetType(String))
        data.Tables("Scheda").Columns.Add("Foglio", GetType(String))
        data.Tables("Scheda").Columns.Add("Mappale", GetType(String))
        data.Tables("Scheda").Columns.Add("Subalterni", GetType(String))
        data.Tables("Scheda").Columns.Add("annoEdificio", GetType(String))
        data.Tables("Scheda").Columns.Add("GradiGiorno", GetType(String))
        data.Tables("Scheda").Columns.Add("zonaClimatica", GetType(String))
        data.Tables("Scheda").Columns.Add("classEdificioSoloCodice", GetType(String))
        data.Tables("Scheda").Columns.Add("tipologiaEdilizia", GetType(String))
        data.Tables("Scheda").Columns.Add("interoEdificio", GetType(String))
        data.Tables("Scheda").Columns.Add("partiComuni", GetType(String))
        data.Tables("Scheda").Columns.Add("singolaUI", GetType(String))
        data.Tables("Scheda").Columns.Add("numUnitaIntervento", GetType(String))
        data.Tables("Scheda").Columns.Add("numUnitaEdificio", GetType(String))
        data.Tables("Scheda").Columns.Add("supUtile", GetType(String))
        data.Tables("Scheda").Columns.Add("centralizzato", GetType(String))
        data.Tables("Scheda").Columns.Add("autonomo", GetType(String))
        data.Tables("Scheda").Columns.Add("erogazione", GetType(String))
        data.Tables("Scheda").Columns.Add("distribuzione", GetType(String))
        data.Tables("Scheda").Columns.Add("regolazione", GetType(String))
        data.Tables("Scheda").Columns.Add("potenzaTermicaComplessiva", GetType(String))
        data.Tables("Scheda").Columns.Add("caldaiaStandard", GetType(String))
        data.Tables("Scheda").Columns.Add("caldaiaBassaTemp", GetType(String))
        data.Tables("Scheda").Columns.Add("caldaiaGasCond", GetType(String))
        data.Tables("Scheda").Columns.Add("caldaiaGasolioCond", GetType(String))
        data.Tables("Scheda").Columns.Add("pdc", GetType(String))
        data.Tables("Scheda").Columns.Add("ibrido", GetType(String))
        data.Tables("Scheda").Columns.Add("genAria", GetType(String))
        data.Tables("Scheda").Columns.Add("tlr", GetType(String))
        data.Tables("Scheda").Columns.Add("cogen", GetType(String))
        data.Tables("Scheda").Columns.Add("altroGen", GetType(String))
        data.Tables("Scheda").Columns.Add("metano", GetType(String))
        data.Tables("Scheda").Columns.Add("gasolio", GetType(String))
        data.Tables("Scheda").Columns.Add("GPL", GetType(String))
        data.Tables("Scheda").Columns.Add("teleriscaldamento", GetType(String))
        data.Tables("Scheda").Columns.Add("olio", GetType(String))
        data.Tables("Scheda").Columns.Add("enElettrica", GetType(String))
        data.Tables("Scheda").Columns.Add("biomassa", GetType(String))
        data.Tables("Scheda").Columns.Add("altroVettore", GetType(String))
        data.Tables("Scheda").Columns.Add("interventiManStraordinaria", GetType(String))
        data.Tables("Scheda").Columns.Add("riqualificazione", GetType(String))
        data.Tables("Scheda").Columns.Add("isoOpache", GetType(String))
        data.Tables("Scheda").Columns.Add("serramenti", GetType(String))
        data.Tables("Scheda").Columns.Add("schermature", GetType(String))
        data.Tables("Scheda").Columns.Add("detrazione70", GetType(String))
        data.Tables("Scheda").Columns.Add("detrazione75", GetType(String))
        data.Tables("Scheda").Columns.Add("detrazione80", GetType(String))
        data.Tables("Scheda").Columns.Add("detrazione85", GetType(String))
        data.Tables("Scheda").Columns.Add("solareTermico", GetType(String))
        data.Tables("Scheda").Columns.Add("impianto", GetType(String))
        data.Tables("Scheda").Columns.Add("caldaiaClasseA", GetType(String))
        data.Tables("Scheda").Columns.Add("condensazioneA", GetType(String))
        data.Tables("Scheda").Columns.Add("genAriaCond", GetType(String))
        data.Tables("Scheda").Columns.Add("pdcAltoRend", GetType(String))
        data.Tables("Scheda").Columns.Add("sistemiIbridi", GetType(String))
        data.Tables("Scheda").Columns.Add("microcogen", GetType(String))
        data.Tables("Scheda").Columns.Add("scaldaacquaPDC", GetType(String))
        data.Tables("Scheda").Columns.Add("genBiomassa", GetType(String))
        data.Tables("Scheda").Columns.Add("BACS", GetType(String))

        ' Empties the list, which is still empty at this point. The same Clear comes first in
        ' every section so the sections stay interchangeable in order.
        gruppi.Clear()
        ' The key names both the table and the template group. The empty value gives no filter or
        ' link to a parent group, so every row of the table is merged as a top-level group.
        td = New DictionaryEntry("Scheda", String.Empty)
        gruppi.Add(td)
        ' Adds one row without assigning any column, so every cell holds DBNull. The group is
        ' merged once, and each of its fields gets no value. With zero rows the group would have
        ' no record to merge at all.
        data.Tables("Scheda").Rows.Add()

        ' First merge. The DataSet and the command list name only Scheda, so only that region is
        ' filled, and the quadro regions are left for the calls that follow.
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 5A - Interventi su murature esterne (isolamento dall’esterno)
        data = New DataSet
        ' Group 5A follows the same pattern with 15 columns. Names such as U_anteOpera,
        ' costoIntervento and detrazione recur in many later groups. Since each merge passes a
        ' single table, a field is filled only from the table of the region that contains it.
        data.Tables.Add("5A")
        data.Tables("5A").Columns.Add("ElementoED_U", GetType(String))
        data.Tables("5A").Columns.Add("supParete", GetType(String))
        data.Tables("5A").Columns.Add("U_anteOpera", GetType(String))
        data.Tables("5A").Columns.Add("U_postOpera", GetType(String))
        data.Tables("5A").Columns.Add("YIE", GetType(String))
        data.Tables("5A").Columns.Add("esterno", GetType(String))
        data.Tables("5A").Columns.Add("terreno", GetType(String))
        data.Tables("5A").Columns.Add("znr", GetType(String))
        data.Tables("5A").Columns.Add("isoEsterna", GetType(String))
        data.Tables("5A").Columns.Add("isoInterna", GetType(String))
        data.Tables("5A").Columns.Add("ventilata", GetType(String))
        data.Tables("5A").Columns.Add("costoIntervento", GetType(String))
        data.Tables("5A").Columns.Add("costoMassimo", GetType(String))
        data.Tables("5A").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("5A").Columns.Add("detrazione", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("5A", String.Empty)
        gruppi.Add(td)
        ' The single row makes the 5A region come out once. Calling Rows.Add twice would repeat
        ' the region twice, one copy for each row, with the same empty fields.
        data.Tables("5A").Rows.Add()
        ' Runs on the document already merged for Scheda. The options set after opening still
        ' apply, because nothing resets them between calls.
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 5B1
        data = New DataSet
        ' 5B1 has the same 15 columns as 5A, except that supCopertura takes the place of
        ' supParete.
        data.Tables.Add("5B1")
        data.Tables("5B1").Columns.Add("ElementoED_U", GetType(String))
        data.Tables("5B1").Columns.Add("supCopertura", GetType(String))
        data.Tables("5B1").Columns.Add("U_anteOpera", GetType(String))
        data.Tables("5B1").Columns.Add("U_postOpera", GetType(String))
        data.Tables("5B1").Columns.Add("YIE", GetType(String))
        data.Tables("5B1").Columns.Add("esterno", GetType(String))
        data.Tables("5B1").Columns.Add("terreno", GetType(String))
        data.Tables("5B1").Columns.Add("znr", GetType(String))
        data.Tables("5B1").Columns.Add("isoEsterna", GetType(String))
        data.Tables("5B1").Columns.Add("isoInterna", GetType(String))
        data.Tables("5B1").Columns.Add("ventilata", GetType(String))
        data.Tables("5B1").Columns.Add("costoIntervento", GetType(String))
        data.Tables("5B1").Columns.Add("costoMassimo", GetType(String))
        data.Tables("5B1").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("5B1").Columns.Add("detrazione", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("5B1", String.Empty)
        gruppi.Add(td)
        data.Tables("5B1").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 5B2
        data = New DataSet
        ' 5B2 differs from 5A in three columns: supPavimenti, isoInterno (spelled with a final o,
        ' unlike 5A's isoInterna) and isoTerreno in place of ventilata. A field in this region
        ' written with 5A's spelling would find no column and be cleared.
        data.Tables.Add("5B2")
        data.Tables("5B2").Columns.Add("ElementoED_U", GetType(String))
        data.Tables("5B2").Columns.Add("supPavimenti", GetType(String))
        data.Tables("5B2").Columns.Add("U_anteOpera", GetType(String))
        data.Tables("5B2").Columns.Add("U_postOpera", GetType(String))
        data.Tables("5B2").Columns.Add("YIE", GetType(String))
        data.Tables("5B2").Columns.Add("esterno", GetType(String))
        data.Tables("5B2").Columns.Add("terreno", GetType(String))
        data.Tables("5B2").Columns.Add("znr", GetType(String))
        data.Tables("5B2").Columns.Add("isoEsterna", GetType(String))
        data.Tables("5B2").Columns.Add("isoInterno", GetType(String))
        data.Tables("5B2").Columns.Add("isoTerreno", GetType(String))
        data.Tables("5B2").Columns.Add("costoIntervento", GetType(String))
        data.Tables("5B2").Columns.Add("costoMassimo", GetType(String))
        data.Tables("5B2").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("5B2").Columns.Add("detrazione", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("5B2", String.Empty)
        gruppi.Add(td)
        data.Tables("5B2").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 5C1 Sostituzione infissi - nuovo
        data = New DataSet
        ' 5C1 has 16 columns. Unlike the 5A and 5B groups it has no U_anteOpera or U_postOpera
        ' columns, so fields with those names inside its region would be cleared rather than
        ' filled.
        data.Tables.Add("5C1")
        data.Tables("5C1").Columns.Add("ElementoED_U", GetType(String))
        data.Tables("5C1").Columns.Add("vetroSingolo", GetType(String))
        data.Tables("5C1").Columns.Add("vetroDoppio", GetType(String))
        data.Tables("5C1").Columns.Add("vetroTriplo", GetType(String))
        data.Tables("5C1").Columns.Add("vetroBassoEmissivo", GetType(String))
        data.Tables("5C1").Columns.Add("legno", GetType(String))
        data.Tables("5C1").Columns.Add("policarbonato", GetType(String))
        data.Tables("5C1").Columns.Add("altro", GetType(String))
        data.Tables("5C1").Columns.Add("esterno", GetType(String))
        data.Tables("5C1").Columns.Add("znr", GetType(String))
        data.Tables("5C1").Columns.Add("sostInfisso", GetType(String))
        data.Tables("5C1").Columns.Add("sostVetro", GetType(String))
        data.Tables("5C1").Columns.Add("costoIntervento", GetType(String))
        data.Tables("5C1").Columns.Add("costoMassimo", GetType(String))
        data.Tables("5C1").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("5C1").Columns.Add("detrazione", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("5C1", String.Empty)
        gruppi.Add(td)
        data.Tables("5C1").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 5C2 Sostituzione infissi - preesistente
        data = New DataSet
        ' 5C2 uses the Post-suffixed variants of the 5C1 glazing columns, plus telaioPost,
        ' supSerramento and both U values, for 16 columns in all.
        data.Tables.Add("5C2")
        data.Tables("5C2").Columns.Add("ElementoED_U", GetType(String))
        data.Tables("5C2").Columns.Add("telaioPost", GetType(String))
        data.Tables("5C2").Columns.Add("vetroSingoloPost", GetType(String))
        data.Tables("5C2").Columns.Add("vetroDoppioPost", GetType(String))
        data.Tables("5C2").Columns.Add("vetroTriploPost", GetType(String))
        data.Tables("5C2").Columns.Add("vetroBassoEmissivoPost", GetType(String))
        data.Tables("5C2").Columns.Add("legnoPost", GetType(String))
        data.Tables("5C2").Columns.Add("policarbonatoPost", GetType(String))
        data.Tables("5C2").Columns.Add("altroPost", GetType(String))
        data.Tables("5C2").Columns.Add("supSerramento", GetType(String))
        data.Tables("5C2").Columns.Add("U_anteOpera", GetType(String))
        data.Tables("5C2").Columns.Add("U_postOpera", GetType(String))
        data.Tables("5C2").Columns.Add("costoIntervento", GetType(String))
        data.Tables("5C2").Columns.Add("costoMassimo", GetType(String))
        data.Tables("5C2").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("5C2").Columns.Add("detrazione", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("5C2", String.Empty)
        gruppi.Add(td)
        data.Tables("5C2").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 5D Schermature solari
        data = New DataSet
        ' 5D is one of the widest quadro tables, with 28 columns, and the only group of quadro 5
        ' that also carries costoTotale and detrazioneTotale. The names 13363-1 and 13363-2 are
        ' used exactly as written, digits and hyphen included, and a DataColumn accepts them.
        data.Tables.Add("5D")
        data.Tables("5D").Columns.Add("ElementoED_U", GetType(String))
        data.Tables("5D").Columns.Add("tipoSchermatura", GetType(String))
        data.Tables("5D").Columns.Add("schermTessuto", GetType(String))
        data.Tables("5D").Columns.Add("schermLegno", GetType(String))
        data.Tables("5D").Columns.Add("schermPVC", GetType(String))
        data.Tables("5D").Columns.Add("schermMetallo", GetType(String))
        data.Tables("5D").Columns.Add("schermMisto", GetType(String))
        data.Tables("5D").Columns.Add("schermAltro", GetType(String))
        data.Tables("5D").Columns.Add("schermInterna", GetType(String))
        data.Tables("5D").Columns.Add("schermEsterna", GetType(String))
        data.Tables("5D").Columns.Add("schermOrientamento", GetType(String))
        data.Tables("5D").Columns.Add("supSchermatura", GetType(String))
        data.Tables("5D").Columns.Add("gtot", GetType(String))
        data.Tables("5D").Columns.Add("fornitore", GetType(String))
        data.Tables("5D").Columns.Add("13363-1", GetType(String))
        data.Tables("5D").Columns.Add("13363-2", GetType(String))
        data.Tables("5D").Columns.Add("WinShelter", GetType(String))
        data.Tables("5D").Columns.Add("supProtetta", GetType(String))
        data.Tables("5D").Columns.Add("regAssente", GetType(String))
        data.Tables("5D").Columns.Add("regManuale", GetType(String))
        data.Tables("5D").Columns.Add("regAutomatico", GetType(String))
        data.Tables("5D").Columns.Add("regServoassistito", GetType(String))
        data.Tables("5D").Columns.Add("costoIntervento", GetType(String))
        data.Tables("5D").Columns.Add("costoMassimo", GetType(String))
        data.Tables("5D").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("5D").Columns.Add("detrazione", GetType(String))
        data.Tables("5D").Columns.Add("costoTotale", GetType(String))
        data.Tables("5D").Columns.Add("detrazioneTotale", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("5D", String.Empty)
        gruppi.Add(td)
        data.Tables("5D").Rows.Add()
        ' Merging 5D closes the run of quadro 5 groups. Each group of that quadro was merged in
        ' its own call, in the order 5A, 5B1, 5B2, 5C1, 5C2, 5D.
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 6 Solare Termico
        data = New DataSet
        ' "6" is a purely numeric group name. It is matched as text, like "8", "9", "10", "11" and
        ' "12" below, so the template region must carry the same string.
        data.Tables.Add("6")
        data.Tables("6").Columns.Add("supAg", GetType(String))
        data.Tables("6").Columns.Add("numModuli", GetType(String))
        data.Tables("6").Columns.Add("supLorda", GetType(String))
        data.Tables("6").Columns.Add("scoperti", GetType(String))
        data.Tables("6").Columns.Add("piani", GetType(String))
        data.Tables("6").Columns.Add("sottovuoto", GetType(String))
        data.Tables("6").Columns.Add("concentrazione", GetType(String))
        data.Tables("6").Columns.Add("factoryMade", GetType(String))
        data.Tables("6").Columns.Add("tipoInstallazione", GetType(String))
        data.Tables("6").Columns.Add("inclinazione", GetType(String))
        data.Tables("6").Columns.Add("orientamento", GetType(String))
        data.Tables("6").Columns.Add("QCOL", GetType(String))
        data.Tables("6").Columns.Add("QL", GetType(String))
        data.Tables("6").Columns.Add("QSOL", GetType(String))
        data.Tables("6").Columns.Add("volAccumulo", GetType(String))
        data.Tables("6").Columns.Add("costoIntervento", GetType(String))
        data.Tables("6").Columns.Add("costoMassimo", GetType(String))
        data.Tables("6").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("6").Columns.Add("detrazione", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("6", String.Empty)
        gruppi.Add(td)
        data.Tables("6").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 7A Generatori di Calore a Biomassa
        data = New DataSet
        ' 7A has 24 columns. It shares integrazAccumulo, noIntegrAccumulo, tipoAccumulo and the
        ' trasf and contabilizzazione columns with 7B and 7C, but each merge reads them only from
        ' its own table.
        data.Tables.Add("7A")
        data.Tables("7A").Columns.Add("PnCaldaia", GetType(String))
        data.Tables("7A").Columns.Add("PnCaldaiaNuova", GetType(String))
        data.Tables("7A").Columns.Add("H", GetType(String))
        data.Tables("7A").Columns.Add("HW", GetType(String))
        data.Tables("7A").Columns.Add("etas", GetType(String))
        data.Tables("7A").Columns.Add("etawh", GetType(String))
        data.Tables("7A").Columns.Add("metano", GetType(String))
        data.Tables("7A").Columns.Add("GPL", GetType(String))
        data.Tables("7A").Columns.Add("gasolio", GetType(String))
        data.Tables("7A").Columns.Add("sistemiEvoluti", GetType(String))
        data.Tables("7A").Columns.Add("sistemiNonEvoluti", GetType(String))
        data.Tables("7A").Columns.Add("classeV", GetType(String))
        data.Tables("7A").Columns.Add("classeVI", GetType(String))
        data.Tables("7A").Columns.Add("classeVIII", GetType(String))
        data.Tables("7A").Columns.Add("integrazAccumulo", GetType(String))
        data.Tables("7A").Columns.Add("noIntegrAccumulo", GetType(String))
        data.Tables("7A").Columns.Add("tipoAccumulo", GetType(String))
        data.Tables("7A").Columns.Add("trasfAutonomi", GetType(String))
        data.Tables("7A").Columns.Add("trasfCentralizzati", GetType(String))
        data.Tables("7A").Columns.Add("sistemaContabilizzazione", GetType(String))
        data.Tables("7A").Columns.Add("costoIntervento", GetType(String))
        data.Tables("7A").Columns.Add("costoMassimo", GetType(String))
        data.Tables("7A").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("7A").Columns.Add("detrazione", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("7A", String.Empty)
        gruppi.Add(td)
        data.Tables("7A").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 7B Generatori di Calore a Condensazione
        data = New DataSet
        ' 7B has 19 columns. H, HW, metano and GPL also exist in 7A; which table fills a given
        ' field depends only on the region the field sits in.
        data.Tables.Add("7B")
        data.Tables("7B").Columns.Add("PnGen", GetType(String))
        data.Tables("7B").Columns.Add("PnGenNuovo", GetType(String))
        data.Tables("7B").Columns.Add("H", GetType(String))
        data.Tables("7B").Columns.Add("HW", GetType(String))
        data.Tables("7B").Columns.Add("eta100", GetType(String))
        data.Tables("7B").Columns.Add("metano", GetType(String))
        data.Tables("7B").Columns.Add("GPL", GetType(String))
        data.Tables("7B").Columns.Add("gasolio", GetType(String))
        data.Tables("7B").Columns.Add("altro", GetType(String))
        data.Tables("7B").Columns.Add("integrazAccumulo", GetType(String))
        data.Tables("7B").Columns.Add("noIntegrAccumulo", GetType(String))
        data.Tables("7B").Columns.Add("tipoAccumulo", GetType(String))
        data.Tables("7B").Columns.Add("trasfAutonomi", GetType(String))
        data.Tables("7B").Columns.Add("trasfCentralizzati", GetType(String))
        data.Tables("7B").Columns.Add("sistemaContabilizzazione", GetType(String))
        data.Tables("7B").Columns.Add("costoIntervento", GetType(String))
        data.Tables("7B").Columns.Add("costoMassimo", GetType(String))
        data.Tables("7B").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("7B").Columns.Add("detrazione", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("7B", String.Empty)
        gruppi.Add(td)
        data.Tables("7B").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)


        'quadro 7C Pompe di Calore
        data = New DataSet
        ' 7C column names contain a slash (aria/aria, salamoia/acqua and so on). The matching
        ' template fields must carry the same text, slash included, because no mapping is
        ' registered.
        data.Tables.Add("7C")
        data.Tables("7C").Columns.Add("aria/aria", GetType(String))
        data.Tables("7C").Columns.Add("aria/acqua", GetType(String))
        data.Tables("7C").Columns.Add("salamoia/aria", GetType(String))
        data.Tables("7C").Columns.Add("salamoia/acqua", GetType(String))
        data.Tables("7C").Columns.Add("acqua/aria", GetType(String))
        data.Tables("7C").Columns.Add("acqua/acqua", GetType(String))
        data.Tables("7C").Columns.Add("compressioneElettrica", GetType(String))
        data.Tables("7C").Columns.Add("compressioneMotorePrimo", GetType(String))
        data.Tables("7C").Columns.Add("assorbimento", GetType(String))
        data.Tables("7C").Columns.Add("Putile", GetType(String))
        data.Tables("7C").Columns.Add("PEA", GetType(String))
        data.Tables("7C").Columns.Add("COP", GetType(String))
        data.Tables("7C").Columns.Add("EER", GetType(String))
        data.Tables("7C").Columns.Add("GUEh", GetType(String))
        data.Tables("7C").Columns.Add("GUEc", GetType(String))
        data.Tables("7C").Columns.Add("supPDC", GetType(String))
        data.Tables("7C").Columns.Add("integrazAccumulo", GetType(String))
        data.Tables("7C").Columns.Add("noIntegrAccumulo", GetType(String))
        data.Tables("7C").Columns.Add("tipoAccumulo", GetType(String))
        data.Tables("7C").Columns.Add("trasfAutonomi", GetType(String))
        data.Tables("7C").Columns.Add("trasfCentralizzati", GetType(String))
        data.Tables("7C").Columns.Add("sistemaContabilizzazione", GetType(String))
        data.Tables("7C").Columns.Add("costoIntervento", GetType(String))
        data.Tables("7C").Columns.Add("costoMassimo", GetType(String))
        data.Tables("7C").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("7C").Columns.Add("detrazione", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("7C", String.Empty)
        gruppi.Add(td)
        data.Tables("7C").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)


        'quadro 7D Sostituzione caldaia con USO di pompa di calore
        data = New DataSet
        ' 7D repeats the first 18 columns of 7C, up to noIntegrAccumulo, but lacks tipoAccumulo,
        ' trasfAutonomi, trasfCentralizzati and sistemaContabilizzazione. It has 22 columns
        ' against 7C's 26.
        data.Tables.Add("7D")
        data.Tables("7D").Columns.Add("aria/aria", GetType(String))
        data.Tables("7D").Columns.Add("aria/acqua", GetType(String))
        data.Tables("7D").Columns.Add("salamoia/aria", GetType(String))
        data.Tables("7D").Columns.Add("salamoia/acqua", GetType(String))
        data.Tables("7D").Columns.Add("acqua/aria", GetType(String))
        data.Tables("7D").Columns.Add("acqua/acqua", GetType(String))
        data.Tables("7D").Columns.Add("compressioneElettrica", GetType(String))
        data.Tables("7D").Columns.Add("compressioneMotorePrimo", GetType(String))
        data.Tables("7D").Columns.Add("assorbimento", GetType(String))
        data.Tables("7D").Columns.Add("Putile", GetType(String))
        data.Tables("7D").Columns.Add("PEA", GetType(String))
        data.Tables("7D").Columns.Add("COP", GetType(String))
        data.Tables("7D").Columns.Add("EER", GetType(String))
        data.Tables("7D").Columns.Add("GUEh", GetType(String))
        data.Tables("7D").Columns.Add("GUEc", GetType(String))
        data.Tables("7D").Columns.Add("supPDC", GetType(String))
        data.Tables("7D").Columns.Add("integrazAccumulo", GetType(String))
        data.Tables("7D").Columns.Add("noIntegrAccumulo", GetType(String))
        data.Tables("7D").Columns.Add("costoIntervento", GetType(String))
        data.Tables("7D").Columns.Add("costoMassimo", GetType(String))
        data.Tables("7D").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("7D").Columns.Add("detrazione", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("7D", String.Empty)
        gruppi.Add(td)
        data.Tables("7D").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 7E
        data = New DataSet
        ' 7E has 22 columns. classeA+, classeA++ and classeA+++ differ only in the number of plus
        ' signs, so each template field must match its column character by character.
        data.Tables.Add("7E")
        data.Tables("7E").Columns.Add("PeCogen", GetType(String))
        data.Tables("7E").Columns.Add("PcCogen", GetType(String))
        data.Tables("7E").Columns.Add("PtCogen", GetType(String))
        data.Tables("7E").Columns.Add("PES", GetType(String))
        data.Tables("7E").Columns.Add("metano", GetType(String))
        data.Tables("7E").Columns.Add("GPL", GetType(String))
        data.Tables("7E").Columns.Add("altro", GetType(String))
        data.Tables("7E").Columns.Add("trasfAutonomi", GetType(String))
        data.Tables("7E").Columns.Add("trasfCentralizzati", GetType(String))
        data.Tables("7E").Columns.Add("riscSupplementareSI", GetType(String))
        data.Tables("7E").Columns.Add("riscSupplementareNo", GetType(String))
        data.Tables("7E").Columns.Add("PnRiscSupp", GetType(String))
        data.Tables("7E").Columns.Add("etasRiscSupp", GetType(String))
        data.Tables("7E").Columns.Add("classeB", GetType(String))
        data.Tables("7E").Columns.Add("classeA", GetType(String))
        data.Tables("7E").Columns.Add("classeA+", GetType(String))
        data.Tables("7E").Columns.Add("classeA++", GetType(String))
        data.Tables("7E").Columns.Add("classeA+++", GetType(String))
        data.Tables("7E").Columns.Add("costoIntervento", GetType(String))
        data.Tables("7E").Columns.Add("costoMassimo", GetType(String))
        data.Tables("7E").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("7E").Columns.Add("detrazione", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("7E", String.Empty)
        gruppi.Add(td)
        data.Tables("7E").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 7F Scaldacqua
        data = New DataSet
        ' 7F spells its column noIntegAccumulo, unlike noIntegrAccumulo in 7A to 7D. The field in
        ' the 7F region must use this spelling to be filled.
        data.Tables.Add("7F")
        data.Tables("7F").Columns.Add("PnScaldaacqua", GetType(String))
        data.Tables("7F").Columns.Add("boilerElettrico", GetType(String))
        data.Tables("7F").Columns.Add("scaldaacquaGas", GetType(String))
        data.Tables("7F").Columns.Add("altro", GetType(String))
        data.Tables("7F").Columns.Add("PnScaldaacquaPDC", GetType(String))
        data.Tables("7F").Columns.Add("volAccumuloPDC", GetType(String))
        data.Tables("7F").Columns.Add("scaldaacquaCOP", GetType(String))
        data.Tables("7F").Columns.Add("integrazAccumulo", GetType(String))
        data.Tables("7F").Columns.Add("noIntegAccumulo", GetType(String))
        data.Tables("7F").Columns.Add("tipoAccumulo", GetType(String))
        data.Tables("7F").Columns.Add("trasfAutonomi", GetType(String))
        data.Tables("7F").Columns.Add("trasfCentralizzati", GetType(String))
        data.Tables("7F").Columns.Add("sistemaContabilizzazione", GetType(String))
        data.Tables("7F").Columns.Add("costoIntervento", GetType(String))
        data.Tables("7F").Columns.Add("costoMassimo", GetType(String))
        data.Tables("7F").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("7F").Columns.Add("detrazione", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("7F", String.Empty)
        gruppi.Add(td)
        data.Tables("7F").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 8
        data = New DataSet()
        ' Quadro 8 has 28 columns, including caldaiaStadard and noIntegAccumulo spelled exactly as
        ' here. Any field spelled differently would be cleared.
        data.Tables.Add("8")
        data.Tables("8").Columns.Add("caldaiaStadard", GetType(String))
        data.Tables("8").Columns.Add("caldaiaBassaTemp", GetType(String))
        data.Tables("8").Columns.Add("caldaiaCond", GetType(String))
        data.Tables("8").Columns.Add("caldaiaCondGasolio", GetType(String))
        data.Tables("8").Columns.Add("PDC", GetType(String))
        data.Tables("8").Columns.Add("genAriaCalda", GetType(String))
        data.Tables("8").Columns.Add("TLR", GetType(String))
        data.Tables("8").Columns.Add("biomassa", GetType(String))
        data.Tables("8").Columns.Add("altro", GetType(String))
        data.Tables("8").Columns.Add("nessuno", GetType(String))
        data.Tables("8").Columns.Add("caldaiaBiomassa", GetType(String))
        data.Tables("8").Columns.Add("termocaminoStufa", GetType(String))
        data.Tables("8").Columns.Add("legna", GetType(String))
        data.Tables("8").Columns.Add("pellet", GetType(String))
        data.Tables("8").Columns.Add("PnGenBiomassa", GetType(String))
        data.Tables("8").Columns.Add("PfocolareGenBiomassa", GetType(String))
        data.Tables("8").Columns.Add("etaBiomassa", GetType(String))
        data.Tables("8").Columns.Add("supBiomassa", GetType(String))
        data.Tables("8").Columns.Add("integrazAccumulo", GetType(String))
        data.Tables("8").Columns.Add("noIntegAccumulo", GetType(String))
        data.Tables("8").Columns.Add("tipoAccumulo", GetType(String))
        data.Tables("8").Columns.Add("trasfAutonomi", GetType(String))
        data.Tables("8").Columns.Add("trasfCentralizzati", GetType(String))
        data.Tables("8").Columns.Add("sistemaContabilizzazione", GetType(String))
        data.Tables("8").Columns.Add("costoIntervento", GetType(String))
        data.Tables("8").Columns.Add("costoMassimo", GetType(String))
        data.Tables("8").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("8").Columns.Add("detrazione", GetType(String))


        gruppi.Clear()
        td = New DictionaryEntry("8", String.Empty)
        gruppi.Add(td)
        data.Tables("8").Rows.Add()
        ' First merge for group 8, with one blank row like every other group.
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        ' A second DataSet is built with a table again named 8 and the same 28 columns, and the
        ' group 8 merge is run once more on the document as the previous call left it.
        data = New DataSet()
        data.Tables.Add("8")
        data.Tables("8").Columns.Add("caldaiaStadard", GetType(String))
        data.Tables("8").Columns.Add("caldaiaBassaTemp", GetType(String))
        data.Tables("8").Columns.Add("caldaiaCond", GetType(String))
        data.Tables("8").Columns.Add("caldaiaCondGasolio", GetType(String))
        data.Tables("8").Columns.Add("PDC", GetType(String))
        data.Tables("8").Columns.Add("genAriaCalda", GetType(String))
        data.Tables("8").Columns.Add("TLR", GetType(String))
        data.Tables("8").Columns.Add("biomassa", GetType(String))
        data.Tables("8").Columns.Add("altro", GetType(String))
        data.Tables("8").Columns.Add("nessuno", GetType(String))
        data.Tables("8").Columns.Add("caldaiaBiomassa", GetType(String))
        data.Tables("8").Columns.Add("termocaminoStufa", GetType(String))
        data.Tables("8").Columns.Add("legna", GetType(String))
        data.Tables("8").Columns.Add("pellet", GetType(String))
        data.Tables("8").Columns.Add("PnGenBiomassa", GetType(String))
        data.Tables("8").Columns.Add("PfocolareGenBiomassa", GetType(String))
        data.Tables("8").Columns.Add("etaBiomassa", GetType(String))
        data.Tables("8").Columns.Add("supBiomassa", GetType(String))
        data.Tables("8").Columns.Add("integrazAccumulo", GetType(String))
        data.Tables("8").Columns.Add("noIntegAccumulo", GetType(String))
        data.Tables("8").Columns.Add("tipoAccumulo", GetType(String))
        data.Tables("8").Columns.Add("trasfAutonomi", GetType(String))
        data.Tables("8").Columns.Add("trasfCentralizzati", GetType(String))
        data.Tables("8").Columns.Add("sistemaContabilizzazione", GetType(String))
        data.Tables("8").Columns.Add("costoIntervento", GetType(String))
        data.Tables("8").Columns.Add("costoMassimo", GetType(String))
        data.Tables("8").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("8").Columns.Add("detrazione", GetType(String))


        gruppi.Clear()
        td = New DictionaryEntry("8", String.Empty)
        gruppi.Add(td)
        data.Tables("8").Rows.Add()
        ' Second call for group 8, with the same single-entry list and one row without values.
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 9 Sistemi di Controllo e Automazione degli Edifici (BACS)
        data = New DataSet()
        ' Group 9 has 13 columns. H, W and C are single-letter column names; like all the others
        ' they only need to match the field names in region 9.
        data.Tables.Add("9")
        data.Tables("9").Columns.Add("residenziale", GetType(String))
        data.Tables("9").Columns.Add("nonResidenziale", GetType(String))
        data.Tables("9").Columns.Add("H", GetType(String))
        data.Tables("9").Columns.Add("W", GetType(String))
        data.Tables("9").Columns.Add("C", GetType(String))
        data.Tables("9").Columns.Add("bacsD", GetType(String))
        data.Tables("9").Columns.Add("bacsC", GetType(String))
        data.Tables("9").Columns.Add("bacsA", GetType(String))
        data.Tables("9").Columns.Add("bacsB", GetType(String))
        data.Tables("9").Columns.Add("costoIntervento", GetType(String))
        data.Tables("9").Columns.Add("costoMassimo", GetType(String))
        data.Tables("9").Columns.Add("costoAmmesso", GetType(String))
        data.Tables("9").Columns.Add("detrazione", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("9", String.Empty)
        gruppi.Add(td)
        data.Tables("9").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 10 Dettaglio Altri Interventi
        data = New DataSet()
        ' Group 10 has four columns. detrazioneTotale also exists in 5D, but each copy is filled
        ' within its own region.
        data.Tables.Add("10")
        data.Tables("10").Columns.Add("altriInterventi", GetType(String))
        data.Tables("10").Columns.Add("costoAltriInterventi", GetType(String))
        data.Tables("10").Columns.Add("totaleSpesa", GetType(String))
        data.Tables("10").Columns.Add("detrazioneTotale", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("10", String.Empty)
        gruppi.Add(td)
        data.Tables("10").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)


        'quadro 11 Considerazioni per gli Edifici Residenziali (quality check - qualità dell’involucro)
        data = New DataSet()
        ' Group 11 has four columns. totaleSpesaAmmessa and detrazioneComplessiva also appear in
        ' group 12, and each is resolved from its own table.
        data.Tables.Add("11")
        data.Tables("11").Columns.Add("qualita70", GetType(String))
        data.Tables("11").Columns.Add("qualita75", GetType(String))
        data.Tables("11").Columns.Add("totaleSpesaAmmessa", GetType(String))
        data.Tables("11").Columns.Add("detrazioneComplessiva", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("11", String.Empty)
        gruppi.Add(td)
        data.Tables("11").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 12 Interventi Antisismici(Allegato I comma 1 lettera A, parte I, del Decreto 06/08/2020)
        'e Riduzione del rischio Sismico(Allegato A comma 1 lettera B, parte I del Decreto 06 / 08 / 2020)
        data = New DataSet()
        ' Group 12 has 11 columns. zona1 to zona3 and the two riduzione columns are separate
        ' fields, each needing its own field in the region.
        data.Tables.Add("12")
        data.Tables("12").Columns.Add("zona1", GetType(String))
        data.Tables("12").Columns.Add("zona2", GetType(String))
        data.Tables("12").Columns.Add("zona3", GetType(String))
        data.Tables("12").Columns.Add("riduzione1classe", GetType(String))
        data.Tables("12").Columns.Add("riduzione2classi", GetType(String))
        data.Tables("12").Columns.Add("classeIniziale", GetType(String))
        data.Tables("12").Columns.Add("classeFinale", GetType(String))
        data.Tables("12").Columns.Add("descrInterventoSismico", GetType(String))
        data.Tables("12").Columns.Add("costoIntervento", GetType(String))
        data.Tables("12").Columns.Add("totaleSpesaAmmessa", GetType(String))
        data.Tables("12").Columns.Add("detrazioneComplessiva", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("12", String.Empty)
        gruppi.Add(td)
        data.Tables("12").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)

        'quadro 13-14-15-16 Firma del Committente / Tecnico / Dichiarazioni / Ulteriori informazioni
        'Tabella per stampa DataInizioLavori e DataDocumento
        data = New DataSet()
        ' Group 1314 gathers the closing fields into a single three-column region. It is the last
        ' merge, so its region is filled after every quadro.
        data.Tables.Add("1314")
        data.Tables("1314").Columns.Add("risparmioAnnuo", GetType(String))
        data.Tables("1314").Columns.Add("dataInizioLavori", GetType(String))
        data.Tables("1314").Columns.Add("Data_doc", GetType(String))

        gruppi.Clear()
        td = New DictionaryEntry("1314", String.Empty)
        gruppi.Add(td)
        data.Tables("1314").Rows.Add()
        ' Last ExecuteNestedGroup call. After it, no group region is merged again before styling
        ' and saving.
        doc.MailMerge.ExecuteNestedGroup(data, gruppi)


        ' applica stile e chiude il documento word

        GestoreSyncfusion.ApplicaStile(doc)

        ' Saves after every merge and after ApplicaStile, so the file holds the merged and styled
        ' result. It writes back over file1, the copy opened above, not over the template.
        doc.Save(file1)
        ' Releases the document after saving. It has to follow Save, because closing first would
        ' leave the merged content unwritten.
        doc.Close()

    End Sub

End Class
