' Fills the Word template for the APE data sheet of buildings at design stage by mail merge. The
' template is first copied into the temporary folder, and only that copy is opened, merged, styled
' and saved, so the template file itself stays unchanged. A DataSet with one table, Scheda, made
' of string columns is built, and its column names act as merge field names. A one-entry command
' list then tells ExecuteNestedGroup to merge that table into the template group of the same name.
' The steps must run in this order: open, set merge options, build data, merge, style, save,
' close.
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS.XML
Imports System.IO
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports Syncfusion.XlsIO
Imports Syncfusion.Pdf
Imports DevComponents.DotNetBar.TabStrip
Imports TERMOLOG.Solare
Imports System.Web.UI.WebControls
Imports TERMOLOG.pdfTabula
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports System.Windows.Forms
Imports RensaTra
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Web.UI.WebControls.WebControl
Imports System.Windows.Forms.LinkLabel

Partial Public Class clStampaAsseverazione

    '***********************************************************************************************
    '************** ALLEGATO G - SCHEDA DATI APE PER EDIFICI IN FASE DI PROGETTAZIONE
    '***********************************************************************************************
    Sub Stampa_SchedaDatiApe()
        ' The output name is fixed, so every run writes to the same path in foldertemp and a later
        ' run replaces the earlier result.
        Dim nomefile As String = Path.Combine(foldertemp, "scheda_dati_ape.doc")
        Dim nomefileTemplate As String = Path.Combine(Programma.Folder_Templates(), "scheda_dati_ape.doc")
        ' Overwrite is True so a copy left by an earlier run does not make the copy fail; a
        ' missing template or folder makes File.Copy throw before any document is opened.
        System.IO.File.Copy(nomefileTemplate, nomefile, True)
        Dim Doc As New Syncfusion.DocIO.DLS.WordDocument
        ' The copy is opened as a Word 97-2003 binary document, matching the .doc extension; the
        ' merge, styling and save all act on this in-memory copy.
        Doc.Open(nomefile, FormatType.Doc)

        ' These options must be set before ExecuteNestedGroup, since they govern how the merge
        ' treats group regions without rows, paragraphs left empty and fields that have no
        ' matching column.
        Doc.MailMerge.RemoveEmptyGroup = True
        Doc.MailMerge.RemoveEmptyParagraphs = True
        Doc.MailMerge.ClearFields = True
        ' Clearing the mappings means each merge field binds only to the column with exactly the
        ' same name, so the column names below must match the field names in the template letter
        ' for letter.
        Doc.MailMerge.MappedFields.Clear()

        ' lista is the command list for the nested merge, where each entry pairs a table name with
        ' a filter expression.
        Dim lista As New ArrayList
        Dim lVoci As System.Collections.DictionaryEntry

        'NOTA: SE CAMBIAMO I NOMI DELLE TABELLE CAMBIARLI ANCHE NEI DOCX PERCHÈ RESTITUISCE "Name {0} is null or empty"
        Dim dati_Scheda As New DataSet
        ' Every column is typed String, so each value reaches the document as text exactly as
        ' stored, with no number or date formatting added by the merge.
        dati_Scheda.Tables.Add("Scheda")

        ' 113 columns are added in three blocks (36, 37 and 40). Their order does not affect the
        ' merge, because fields are matched by name only, so a column can be added anywhere as
        ' long as its name matches the template.
        dati_Scheda.Tables("Scheda").Columns.Add("IndirizzoEdificio", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Civico", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("CAP", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Comune", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Provincia", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Foglio", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Sezione", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Subalterni", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("annoEdificio", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Nome", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Cognome", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("ragioneSociale", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("indirizzoProprietario", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("CF", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("pIVA", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Res", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Nonres", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("classEdificioSoloCodice", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("tipoEdificio", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Cen", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Aut", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("nUnitaImm", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("tipoCostruttiva", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("VolLordoEd", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("SlordaDisp", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("FattFormaEd", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("SUtile", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("SUtileRaff", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("elencoInterventi", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("annoGeneratore", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("impiantoAutonomo", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("impiantoCentralizzato", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("contabilizzazione", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("emissione", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("distribuzione", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("regolazione", GetType(String))

        ' This block pairs a count column whose name starts with n and a power column whose name
        ' starts with Pn for each generator kind, closed by the Tot pair. Spelling must match the
        ' template exactly, for example ngenAria with a lowercase g next to PnGenAria.
        dati_Scheda.Tables("Scheda").Columns.Add("nStandard", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PnStandard", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("nBassaTemp", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PnBassaTemp", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("nCondensazione", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PnCondensazione", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("nGasolioCond", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PnGasolioCond", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("nPDC", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PnPDC", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PEApdc", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("ngenAria", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PnGenAria", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("nTLR", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PnTLR", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("nBiomassa", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PnBiomassa", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("nCogen", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PnCogen", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PEAcogen", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("nAltro", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PnAltro", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PEAaltro", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("nTot", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PnTot", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PEATot", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("enEletterica", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("metano", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("GPL", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("carbone", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("BioSolide", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("BioLiquide", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Biogassose", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Fotovoltaico", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("SolareTermico", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Teleriscaldamento", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("altroVettore", GetType(String))

        ' Names in this block, such as E_p_H_nrent beside E_p_H_ren, are used as they stand;
        ' renaming one here without renaming the template field leaves that field unmatched, and
        ' ClearFields then blanks it.
        dati_Scheda.Tables("Scheda").Columns.Add("H", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("VMC", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("L", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("C", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("W", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("T", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("zonaClimatica_Lettera", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("gradiGiorno", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("tempProgetto", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PpiccoFV", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("PnomEolico", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("supSolareTermico", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("norme", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("metodo", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("descrizioneEdificio", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Ep_H_nren", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Ep_H_ren", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("E_p_H_nrent", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("E_p_H_ren", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Ep_C_nren", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Ep_C_ren", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("E_p_C_nren", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("E_p_C_ren", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("EPi_involucSenzaUM", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("EPi_involuc_limite", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Legge90_ASolEst_ASupUtile", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Legge90_Yie", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("EP_gl_nren", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("EP_gl_nren_limite", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("faccina_inverno_alta", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("faccina_inverno_media", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("faccina_inverno_bassa", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("faccina_estate_alta", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("faccina_estate_media", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("faccina_estate_bassa", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("nzeb_si", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("nzeb_no", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Legge90_InfoMiglioramentoPrestazioneEner", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("tecnico", GetType(String))
        dati_Scheda.Tables("Scheda").Columns.Add("Data_doc", GetType(String))

        ' Clear keeps the command list at exactly one entry, so only the Scheda table is merged.
        lista.Clear()
        ' The key Scheda names both the table in dati_Scheda and the group region in the template;
        ' the empty value means no filter expression, so every row of the table takes part in the
        ' merge.
        lVoci = New System.Collections.DictionaryEntry("Scheda", String.Empty)
        lista.Add(lVoci)
        ' One row is added, so the Scheda group region is produced once; with zero rows,
        ' RemoveEmptyGroup would drop the whole region from the output.
        dati_Scheda.Tables("Scheda").Rows.Add()

        ' ExecuteNestedGroup goes through lista, finds each table by its key in dati_Scheda and
        ' repeats the matching group region in the document once per row, filling fields from the
        ' columns of that row.
        Doc.MailMerge.ExecuteNestedGroup(dati_Scheda, lista)

        ' ApplicaStile receives the document after the merge, so whatever it changes applies to
        ' the merged content and not to the bare template fields.
        GestoreSyncfusion.ApplicaStile(Doc)

        ' Save writes back over the temp copy at nomefile; this file is the only result, since the
        ' Sub returns nothing and anything that needs the sheet must read it from this path.
        Doc.Save(nomefile)
        ' Close must come after Save, because it releases the in-memory document and the merged
        ' content would otherwise be lost.
        Doc.Close()

    End Sub


End Class
