' Builds the PDC project report as one Word document. Each chapter, or each room or generator
' instance of a chapter, is mail-merged from its own template into a file in the system temp
' folder, and stampa then appends those files in order into a new document. Chapter methods copy a
' template, open it with DocIO, fill named merge groups from DataSets built from
' frmMAIN.ilProgetto, archive records and files in ClGlobal.folderTemp, and save. CancellaGruppo,
' CompilaOpaca, CompilaFinestra and stampaCap03c_lista rebuild the caller's dataset and command
' list for one group. The chapter and helper methods run under On Error Resume Next, so a failing
' step is skipped instead of ending the run.
Imports System.IO
Imports TERMOLOG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports PDC.ProgettoPDC

Public Class clRelazionePDC

    ''' <summary>
    ''' Worker that stampa reports progress through, so assign it before calling stampa. If it is
    ''' Nothing, or was not set up with WorkerReportsProgress, each ReportProgress call raises an
    ''' error. On Error Resume Next skips that error, so the document is still produced, only
    ''' without progress updates.
    ''' </summary>
    Public BackgroundWorker1 As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Produces the complete report at nomeFileFinale. Chapters are generated in a fixed sequence
    ''' and their temp paths are queued in listaFile, so the order of the calls below is the order
    ''' of the chapters in the final document. An existing file at nomeFileFinale is replaced.
    ''' </summary>
    Public Sub stampa(nomeFileFinale As String)
        ' With error resumption on, a chapter whose generation fails may leave only the raw
        ' template copy or no file at all. The assembly loop skips any path that does not exist.
        On Error Resume Next

        ' listaFile and listaCondivisioni are parallel lists: every Add to one is matched by an
        ' Add to the other, and each flag travels with its file into GestoreSyncfusion.AccodaFile.
        ' Single chapters pass True and the per-room and per-generator repeats pass False.
        ' capitolo3d is the one single chapter that passes False.
        Dim listaFile As New Collections.Generic.List(Of String)
        Dim listaCondivisioni As New Collections.Generic.List(Of Boolean)

        Dim tmpfilename As String

        'copertina
        tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "sost_copertina.docx")
        ' The cover is generated first. Besides filling the cover, it loads
        ' ClGlobal.prog.istanzaComune from the database, and stampaCap02a later reads that object
        ' without reloading it.
        stampaCopertina(tmpfilename, IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_copertina.docx"))

        listaFile.Add(tmpfilename)
        listaCondivisioni.Add(True)

        ' Progress advances by 11 per step: reports go out as 0, 11, 22 and so on up to 121 after
        ' chapter 6, then a final 100 once assembly is done. The progress handler therefore
        ' receives 110 and 121 before the 100.
        Dim resto As Integer = 11
        Dim parziale As Integer

        parziale = 0
        BackgroundWorker1.ReportProgress(parziale)
        parziale += resto

        'capitolo1
        tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo1.docx")
        stampaCap01(tmpfilename)

        listaFile.Add(tmpfilename)
        listaCondivisioni.Add(True)

        BackgroundWorker1.ReportProgress(parziale)
        parziale += resto

        'capitolo2
        tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo2a.docx")
        stampaCap02a(tmpfilename)

        listaFile.Add(tmpfilename)
        listaCondivisioni.Add(True)

        BackgroundWorker1.ReportProgress(parziale)
        parziale += resto

        ' One 2b chapter is written per room. The file name carries the room guid so per-room
        ' outputs do not overwrite each other in the shared temp folder.
        For Each locale As clLocale In frmMAIN.ilProgetto.locali
            tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo2b" & locale.guid & ".docx")
            stampaCap02b(tmpfilename, locale)

            listaFile.Add(tmpfilename)
            listaCondivisioni.Add(False)
        Next

        BackgroundWorker1.ReportProgress(parziale)
        parziale += resto

        'capitolo3a
        tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo3a.docx")
        stampaCap03a(tmpfilename)

        listaFile.Add(tmpfilename)
        listaCondivisioni.Add(True)

        ' For each generator, the full record is read from the archive database by idArchivio and
        ' its PompaCalore XML is loaded into a clPompaDiCalore. That object feeds the 3a generator
        ' sheet and, for generators with ServeC, the cooling sheet placed directly after it.
        For Each generatore0 As clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori
            Dim generatore As New TERMOLOG.Archivi.Elementi.Generatore
            generatore.RetrieveFromId(Programma.Nome_db, generatore0.idArchivio)

            ' The object is constructed with empty strings, category
            ' POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE and service H, and then filled from the
            ' XML. stampaCap03a_PDC_MacchinaFrigo later reads Servizio and categoria from this
            ' object.
            Dim pdc As New TERMOLOG.Archivi.clPompaDiCalore("", "", TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
            pdc.FromXMLNew(generatore.PompaCalore)

            tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo3a" & generatore0.GUID & ".docx")
            stampaCap03a_PDC(tmpfilename, pdc)

            listaFile.Add(tmpfilename)
            listaCondivisioni.Add(False)

            If (generatore0.ServeC) Then
                tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo3aC" & generatore0.GUID & ".docx")
                stampaCap03a_PDC_MacchinaFrigo(tmpfilename, pdc)

                listaFile.Add(tmpfilename)
                listaCondivisioni.Add(False)
            End If

        Next

        BackgroundWorker1.ReportProgress(parziale)
        parziale += resto

        'capitolo3b
        tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo3b.docx")
        stampaCap03b(tmpfilename)

        listaFile.Add(tmpfilename)
        listaCondivisioni.Add(True)

        'capitolo3c
        For Each locale As clLocale In frmMAIN.ilProgetto.locali
            ' The weekly-schedule chapter 3c is also written once per room, named by room guid.
            tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo3c" & locale.guid & ".docx")
            stampaCap03c(tmpfilename, locale)

            listaFile.Add(tmpfilename)
            listaCondivisioni.Add(False)
        Next

        BackgroundWorker1.ReportProgress(parziale)
        parziale += resto

        'capitolo3d
        tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo3d.docx")
        stampaCap03d(tmpfilename)

        listaFile.Add(tmpfilename)
        listaCondivisioni.Add(False)

        BackgroundWorker1.ReportProgress(parziale)
        parziale += resto

        'capitolo4a
        tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo4a.docx")
        stampaCap04(tmpfilename)

        listaFile.Add(tmpfilename)

        listaCondivisioni.Add(True)

        'capitolo4b
        For Each gene As clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori
            ' Chapter 4b is emitted per generator-room pair, with generators in the outer loop and
            ' rooms in the inner one, so all rooms of one generator appear together. Pairs where
            ' servoIlLocale is False for that room produce no file.
            For Each locale As clLocale In frmMAIN.ilProgetto.locali
                If Not gene.servoIlLocale(locale.guid) Then Continue For

                tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo4b" & gene.GUID & locale.guid & ".docx")
                stampaCap04b(tmpfilename, gene, locale)

                listaFile.Add(tmpfilename)
                listaCondivisioni.Add(False)
            Next
        Next

        BackgroundWorker1.ReportProgress(parziale)
        parziale += resto

        'capitolo4c
        tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo4c.docx")
        stampaCap04c(tmpfilename)

        listaFile.Add(tmpfilename)
        listaCondivisioni.Add(True)

        'capitolo4d
        For Each gene As clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori
            ' Chapter 4d, and chapter 4f below, produce one file per generator, named by the
            ' generator GUID.
            tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo4d" & gene.GUID & ".docx")
            stampaCap04d(tmpfilename, gene)

            listaFile.Add(tmpfilename)
            listaCondivisioni.Add(False)
        Next

        BackgroundWorker1.ReportProgress(parziale)
        parziale += resto

        'capitolo4e
        tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo4e.docx")
        stampaCap04e(tmpfilename)

        listaFile.Add(tmpfilename)
        listaCondivisioni.Add(True)

        'capitolo4f
        For Each gene As clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori
            tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo4f" & gene.GUID & ".docx")
            stampaCap04f(tmpfilename, gene)

            listaFile.Add(tmpfilename)
            listaCondivisioni.Add(False)

        Next

        BackgroundWorker1.ReportProgress(parziale)
        parziale += resto

        'capitolo5a
        tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo5a.docx")
        stampaCap05a(tmpfilename)

        listaFile.Add(tmpfilename)
        listaCondivisioni.Add(True)

        'capitolo5b
        For Each gene As clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori
            tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo5b" & gene.GUID & ".docx")

            Dim valuta As New TERMOLOG.Archivi.Certificazione.ValutazioneEconomica
            ' Each generator's economic evaluation is read from an XML file in ClGlobal.folderTemp
            ' named "15459" plus the generator GUID, so that file must already exist there. This
            ' folder setting is separate from the Path.GetTempPath() used for the chapter files.
            Dim nomefile As String = Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "15459" & gene.GUID & ".xml")
            valuta.Carica(nomefile)

            stampaCap05b(tmpfilename, valuta, gene)

            listaFile.Add(tmpfilename)
            listaCondivisioni.Add(False)
        Next

        BackgroundWorker1.ReportProgress(parziale)
        parziale += resto

        'capitolo6
        tmpfilename = IO.Path.Combine(System.IO.Path.GetTempPath(), "capitolo6.docx")
        stampaCap06(tmpfilename)

        listaFile.Add(tmpfilename)
        listaCondivisioni.Add(True)

        BackgroundWorker1.ReportProgress(parziale)
        parziale += resto

        'assemblaggio
        Dim docFinale As New Syncfusion.DocIO.DLS.WordDocument

        ' idx starts at 0 and selects, from listaCondivisioni, the flag passed with the file being
        ' appended.
        Dim idx As Integer
        ' Files are appended in queue order into a new, empty DocIO document. A path whose file
        ' does not exist is skipped.
        For Each fileCapitolo As String In listaFile
            If File.Exists(fileCapitolo) Then
                GestoreSyncfusion.AccodaFile(docFinale, fileCapitolo, listaCondivisioni(idx))
                idx += 1
            End If
        Next

        BackgroundWorker1.ReportProgress(100)

        ' Deleting first means any existing output is replaced. If either the delete or the save
        ' raises, the error is skipped and stampa returns without raising.
        If File.Exists(nomeFileFinale) Then File.Delete(nomeFileFinale)
        docFinale.Save(nomeFileFinale)

    End Sub

    ''' <summary>
    ''' Builds the cover from the template path passed in. The same four merge options are set in
    ''' every chapter method. RemoveEmptyGroup drops a group region whose table has no rows,
    ''' RemoveEmptyParagraphs drops paragraphs left empty, ClearFields blanks fields that have no
    ''' matching column, and clearing MappedFields removes any custom field-to-column mapping.
    ''' </summary>
    Private Sub stampaCopertina(ByRef nomeFileFinale As String, template As String)
        On Error Resume Next
        ' The template is copied over any earlier temp file and then opened from the copy. The
        ' copy is later deleted and rewritten by Save, so the template file itself is left
        ' unchanged.
        IO.File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim findList As New Collections.ArrayList

        Dim dsStampa As New DataSet
        dsStampa.Tables.Add("copertina")
        dsStampa.Tables("copertina").Columns.Add("TipoIntervento", GetType(String))
        dsStampa.Tables("copertina").Columns.Add("indirizzoEdificio", GetType(String))
        dsStampa.Tables("copertina").Columns.Add("Comune", GetType(String))
        dsStampa.Tables("copertina").Columns.Add("Provincia", GetType(String))
        dsStampa.Tables("copertina").Columns.Add("Progettista", GetType(String))
        dsStampa.Tables("copertina").Columns.Add("Data", GetType(String))

        findList.Clear()
        ' ExecuteNestedGroup takes a list of DictionaryEntry items whose key names the template
        ' group; the key must equal the DataTable name for that group to be filled.
        Dim entry As New Collections.DictionaryEntry("copertina", String.Empty)
        findList.Add(entry)

        ' Title, first name and surname are joined with single spaces. Without a Progettista the
        ' field stays empty.
        Dim nomeprogettista As String = ""
        If Not IsNothing(frmMAIN.ilProgetto.Progettista) Then
            nomeprogettista = frmMAIN.ilProgetto.Progettista.titolo & " " & frmMAIN.ilProgetto.Progettista.Nome & " " & frmMAIN.ilProgetto.Progettista.Cognome
        End If

        ' Loads the istanzaComune record for ClGlobal.prog.Comune. The cover only reads Provincia
        ' from it, but stampaCap02a relies on the same object being filled for zone, TRif,
        ' GradiGiorno and N_GG_Riscaldamento.
        ClGlobal.prog.istanzaComune.RetrieveFromDb(ClGlobal.prog.Comune, Programma.Nome_db, Nothing)

        ' Adds one row whose values follow the column order declared above. The date is today, in
        ' the current culture's short format.
        dsStampa.Tables("copertina").Rows.Add(frmMAIN.ilProgetto.TipoInterventoInStringa, frmMAIN.ilProgetto.Indirizzo & " " & frmMAIN.ilProgetto.civico, frmMAIN.ilProgetto.Comune, ClGlobal.prog.istanzaComune.Provincia, nomeprogettista, Date.Now.ToShortDateString)
        doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    ''' <summary>
    ''' Copies the chapter 1 template and re-saves it through DocIO without running any merge, so
    ''' the chapter keeps the template's fixed content. stampaCap03a, stampaCap03b, stampaCap04c,
    ''' stampaCap04e, stampaCap05a and stampaCap06 follow the same pattern with their own templates.
    ''' </summary>
    Private Sub stampaCap01(ByRef nomeFileFinale As String)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap01.docx")

        IO.File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        ' The copy made above is deleted, and Save writes the in-memory document back to the same
        ' path.
        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    ''' <summary>
    ''' Fills chapter 2a with the room list, one table per opaque structure type, one table for
    ''' windows, and the site and building group Cap02. Each group gets a fresh dataset and command
    ''' list and is merged immediately, so a later group never sees an earlier group's table.
    ''' </summary>
    Private Sub stampaCap02a(ByRef nomeFileFinale As String)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap02_a.docx")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim dsStampa As DataSet
        Dim listaCommand As New Collections.ArrayList
        Dim entry As Collections.DictionaryEntry

        'LOCALI MAIN
        dsStampa = New DataSet
        dsStampa.Tables.Add("ElencoLocali")
        dsStampa.Tables("ElencoLocali").Columns.Add("locali", GetType(String))
        dsStampa.Tables("ElencoLocali").Columns.Add("SupUtile", GetType(String))
        dsStampa.Tables("ElencoLocali").Columns.Add("Hnetta", GetType(String))
        dsStampa.Tables("ElencoLocali").Columns.Add("Vnetto", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("ElencoLocali", String.Empty)
        listaCommand.Add(entry)

        ' Surface and height are printed with two decimals and volume with three, all in the
        ' current culture.
        For Each locale As clLocale In frmMAIN.ilProgetto.locali
            dsStampa.Tables("ElencoLocali").Rows.Add(locale.nome, locale.S.ToString("N2"), locale.h.ToString("N2"), locale.V.ToString("N3"))
        Next
        ' A project with no rooms still gets one "-" row, so the ElencoLocali region is printed
        ' instead of being dropped by RemoveEmptyGroup.
        If dsStampa.Tables("ElencoLocali").Rows.Count = 0 Then
            dsStampa.Tables("ElencoLocali").Rows.Add("-", "", "", "")
        End If
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        ' Each CompilaOpaca call replaces dsStampa, listaCommand and entry through ByRef with the
        ' table for one structure type. Each call must therefore be followed by its own
        ' ExecuteNestedGroup before the next call overwrites them. The fourth argument is the
        ' template group name and the fifth is the tipo value matched in ilProgetto.strutture.
        entry = CompilaOpaca(dsStampa, listaCommand, entry, "Pareti", "Parete")
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)
        entry = CompilaOpaca(dsStampa, listaCommand, entry, "Coperture", "Copertura")
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)
        entry = CompilaOpaca(dsStampa, listaCommand, entry, "Soffitti", "Soffitto")
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)
        entry = CompilaOpaca(dsStampa, listaCommand, entry, "Pavimenti", "Pavimento")
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)
        entry = CompilaOpaca(dsStampa, listaCommand, entry, "Porte", "Porta")
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        ' Windows use a different column set (glass and frame) and match strutture whose tipo is
        ' "Finestra".
        entry = CompilaFinestra(dsStampa, listaCommand, entry, "Serramenti")
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'Cap02
        dsStampa = New DataSet
        dsStampa.Tables.Add("Cap02")
        dsStampa.Tables("Cap02").Columns.Add("Comune", GetType(String))
        dsStampa.Tables("Cap02").Columns.Add("Provincia", GetType(String))
        dsStampa.Tables("Cap02").Columns.Add("Indirizzoedificio", GetType(String))
        dsStampa.Tables("Cap02").Columns.Add("AnnoCostruzione", GetType(String))
        dsStampa.Tables("Cap02").Columns.Add("TipoUnita", GetType(String))
        dsStampa.Tables("Cap02").Columns.Add("nUnita", GetType(String))
        dsStampa.Tables("Cap02").Columns.Add("TipoImpiantoEsistente", GetType(String))
        dsStampa.Tables("Cap02").Columns.Add("CaldaiaEsistente", GetType(String))
        dsStampa.Tables("Cap02").Columns.Add("ZonaClimatica", GetType(String))
        dsStampa.Tables("Cap02").Columns.Add("TMinProgetto_K", GetType(String))
        dsStampa.Tables("Cap02").Columns.Add("GradiGiorno", GetType(String))
        dsStampa.Tables("Cap02").Columns.Add("durataRisc", GetType(String))

        ' The number of units is printed as a fixed 1.
        Dim nUnita As String = "1"

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("Cap02", String.Empty)
        listaCommand.Add(entry)

        Dim ImpiantoEsistente As String = ""

        ' The existing-system description is filled only when tipologiaCostruzione is above 0;
        ' otherwise that field stays empty.
        If (frmMAIN.ilProgetto.tipologiaCostruzione > 0) Then
            ImpiantoEsistente = frmMAIN.ilProgetto.tipologiaImpiantoITA
        End If

        ' The zone comes from DaIndexAZona applied to the stored index. TRif passes through
        ' bonificaNumero, so a NaN or infinite value prints "-" instead of a number.
        dsStampa.Tables("Cap02").Rows.Add(frmMAIN.ilProgetto.Comune, ClGlobal.prog.istanzaComune.Provincia, frmMAIN.ilProgetto.Indirizzo & " " & frmMAIN.ilProgetto.civico, frmMAIN.ilProgetto.annoCostruzione, frmMAIN.ilProgetto.tipologiaCostruzioneITA, nUnita,
                                          ImpiantoEsistente, frmMAIN.ilProgetto.tipologiaCombustibileITA, Elementi.Comune.DaIndexAZona(ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE), bonificaNumero(ClGlobal.prog.istanzaComune.TRif, 2), ClGlobal.prog.istanzaComune.GradiGiorno.ToString, ClGlobal.prog.istanzaComune.N_GG_Riscaldamento.ToString)

        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    ''' <summary>
    ''' Fills chapter 2b for one room with a header group, the clDispersione entries of that room,
    ''' and a one-row bridge group that keeps the Cap02 region.
    ''' </summary>
    Private Sub stampaCap02b(ByRef nomeFileFinale As String, locale As clLocale)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap02_b.docx")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim dsStampa As DataSet
        Dim listaCommand As New Collections.ArrayList
        Dim entry As Collections.DictionaryEntry

        dsStampa = New DataSet
        dsStampa.Tables.Add("Dispersioni")
        dsStampa.Tables("Dispersioni").Columns.Add("NomeUI", GetType(String))
        dsStampa.Tables("Dispersioni").Columns.Add("NomeZona", GetType(String))
        dsStampa.Tables("Dispersioni").Columns.Add("NomeLocale", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("Dispersioni", String.Empty)
        listaCommand.Add(entry)

        ' The unit and zone labels are fixed texts; only the room name varies.
        dsStampa.Tables("Dispersioni").Rows.Add("Unità immobiliare", "Zona climatizzata", locale.nome)
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'Bridge Dispersione
        dsStampa = New DataSet
        dsStampa.Tables.Add("Dispersione")
        dsStampa.Tables("Dispersione").Columns.Add("Dispersione", GetType(String))
        dsStampa.Tables("Dispersione").Columns.Add("NomeElemento", GetType(String))
        dsStampa.Tables("Dispersione").Columns.Add("VersoDispersione", GetType(String))
        dsStampa.Tables("Dispersione").Columns.Add("Orientamento", GetType(String))
        dsStampa.Tables("Dispersione").Columns.Add("Anetta", GetType(String))
        dsStampa.Tables("Dispersione").Columns.Add("U_PSI", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("Dispersione", String.Empty)
        listaCommand.Add(entry)

        ' Entries are matched to the room by name (dispersione.locale against locale.nome), not by
        ' guid. Rooms that share a name would therefore each list the entries of both.
        For Each dispersione As clDispersione In frmMAIN.ilProgetto.dispersioni
            If (dispersione.locale <> locale.nome) Then Continue For

            dsStampa.Tables("Dispersione").Rows.Add(dispersione.tipo, dispersione.nome, dispersione.verso, dispersione.orienta, dispersione.sup.ToString("N2"), dispersione.U.ToString("N3"))
        Next

        ' As in 2a, a "-" row keeps the Dispersione region when the room has no entries.
        If dsStampa.Tables("Dispersione").Rows.Count = 0 Then
            dsStampa.Tables("Dispersione").Rows.Add("-", "", "", "", "")
        End If
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'DispersioneU
        listaCommand.Clear()
        ' One blank row is enough to keep the Cap02 region. The Anetta column only exists so that
        ' the table has a column.
        entry = New Collections.DictionaryEntry("Cap02", String.Empty)
        listaCommand.Add(entry)

        dsStampa = New DataSet
        dsStampa.Tables.Add("Cap02")
        dsStampa.Tables("Cap02").Columns.Add("Anetta", GetType(String))
        dsStampa.Tables("Cap02").Rows.Add("")

        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    Public Sub stampaCap03a(ByRef nomeFileFinale As String)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap03_a.docx")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    ''' <summary>
    ''' Fills the generator sheet for one clPompaDiCalore from the .doc template. It writes the
    ''' identification data, then two tables, PUtile and CopGue, with one row per TFredda value and
    ''' up to eight TCalda columns.
    ''' </summary>
    Public Sub stampaCap03a_PDC(ByRef nomeFileFinale As String, gen As Archivi.clPompaDiCalore)
        On Error Resume Next

        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Generatore_PDC_sf.doc")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim findList As New Collections.ArrayList
        Dim entry As Collections.DictionaryEntry

        'generale
        Dim dsStampa As New DataSet
        dsStampa.Tables.Add("PDC")
        dsStampa.Tables("PDC").Columns.Add("Nomegeneratore", GetType(String))
        dsStampa.Tables("PDC").Columns.Add("MarcaCaldaia", GetType(String))
        dsStampa.Tables("PDC").Columns.Add("ModelloCaldaia", GetType(String))
        dsStampa.Tables("PDC").Columns.Add("PDCcomp", GetType(String))
        dsStampa.Tables("PDC").Columns.Add("PDCass", GetType(String))
        dsStampa.Tables("PDC").Columns.Add("SorgFr", GetType(String))
        dsStampa.Tables("PDC").Columns.Add("PozCal", GetType(String))
        dsStampa.Tables("PDC").Columns.Add("LatoEsterno", GetType(String))
        dsStampa.Tables("PDC").Columns.Add("AusiliarePDC", GetType(String))

        findList.Clear()
        entry = New Collections.DictionaryEntry("PDC", String.Empty)
        findList.Add(entry)

        ' PDCcomp and PDCass behave as check boxes: exactly one of them gets "X", depending on
        ' GeneratoreElettrico_o_PompaElettrica. Ancillary power is formatted with a thousands
        ' separator and two decimals.
        dsStampa.Tables("PDC").Rows.Add(gen.NomeGeneratore, gen.Marca, gen.Modello, IIf(gen.GeneratoreElettrico_o_PompaElettrica, "X", " "), IIf(Not gen.GeneratoreElettrico_o_PompaElettrica, "X", " "), gen.Stampa_SorgenteFredda, gen.Stampa_PozzoCaldo, gen.LatoEsterno, Format(gen.PotenzaAusiliariElettrici, "#,##0.00"))

        doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

        'potenze
        dsStampa = New DataSet
        dsStampa.Tables.Add("PotPompa")
        dsStampa.Tables("PotPompa").Columns.Add("PotPompaT", GetType(String))
        dsStampa.Tables("PotPompa").Columns.Add("PotPompa0", GetType(String))
        dsStampa.Tables("PotPompa").Columns.Add("PotPompa1", GetType(String))
        dsStampa.Tables("PotPompa").Columns.Add("PotPompa2", GetType(String))
        dsStampa.Tables("PotPompa").Columns.Add("PotPompa3", GetType(String))
        dsStampa.Tables("PotPompa").Columns.Add("PotPompa4", GetType(String))
        dsStampa.Tables("PotPompa").Columns.Add("PotPompa5", GetType(String))
        dsStampa.Tables("PotPompa").Columns.Add("PotPompa6", GetType(String))
        dsStampa.Tables("PotPompa").Columns.Add("PotPompa7", GetType(String))

        findList.Clear()
        entry = New Collections.DictionaryEntry("PotPompa", String.Empty)
        findList.Add(entry)

        ' str holds one table row: index 0 is the TFredda value and indexes 1 to 8 hold the cells
        ' for up to eight TCalda columns. strTCalda is the header row and is reused for the CopGue
        ' table.
        Dim str(8) As String
        Dim strTCalda(7) As String
        ' Header cells beyond the available TCalda values become "-". For example, with three
        ' TCalda values the header is a blank cell, the three temperatures, then five "-".
        For cnt As Integer = 0 To 7
            If cnt <= gen.TCalda.Count - 1 Then
                strTCalda(cnt) = gen.TCalda(cnt)
            Else
                strTCalda(cnt) = "-"
            End If
        Next
        dsStampa.Tables("PotPompa").Rows.Add(" ", strTCalda(0), strTCalda(1), strTCalda(2), strTCalda(3), strTCalda(4), strTCalda(5), strTCalda(6), strTCalda(7))

        ' One row is written per TFredda value. A cell is filled only when its column index is
        ' below TCalda.Count, so with three TCalda values columns 4 to 8 show "-". A generator
        ' with no TFredda values gets only the header row.
        For rw As Integer = 0 To gen.TFredda.Count - 1
            str(0) = gen.TFredda(rw).ToString("0.0")
            For cnt As Integer = 0 To 7
                If gen.TCalda.Count > cnt Then
                    str(cnt + 1) = gen.PUtile(rw, cnt).ToString("0.000")
                Else
                    str(cnt + 1) = "-"
                End If

            Next

            dsStampa.Tables("PotPompa").Rows.Add(str(0), str(1), str(2), str(3), str(4), str(5), str(6), str(7), str(8))
        Next

        doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

        'cop gue
        dsStampa = New DataSet
        dsStampa.Tables.Add("COPGUE")
        dsStampa.Tables("COPGUE").Columns.Add("COPGUET", GetType(String))
        dsStampa.Tables("COPGUE").Columns.Add("COPGUE0", GetType(String))
        dsStampa.Tables("COPGUE").Columns.Add("COPGUE1", GetType(String))
        dsStampa.Tables("COPGUE").Columns.Add("COPGUE2", GetType(String))
        dsStampa.Tables("COPGUE").Columns.Add("COPGUE3", GetType(String))
        dsStampa.Tables("COPGUE").Columns.Add("COPGUE4", GetType(String))
        dsStampa.Tables("COPGUE").Columns.Add("COPGUE5", GetType(String))
        dsStampa.Tables("COPGUE").Columns.Add("COPGUE6", GetType(String))
        dsStampa.Tables("COPGUE").Columns.Add("COPGUE7", GetType(String))

        findList.Clear()
        entry = New Collections.DictionaryEntry("COPGUE", String.Empty)
        findList.Add(entry)

        ' Uses the same layout as the power table, with CopGue values in place of PUtile.
        dsStampa.Tables("COPGUE").Rows.Add(" ", strTCalda(0), strTCalda(1), strTCalda(2), strTCalda(3), strTCalda(4), strTCalda(5), strTCalda(6), strTCalda(7))

        For rw As Integer = 0 To gen.TFredda.Count - 1
            str(0) = gen.TFredda(rw).ToString("0.0")
            For cnt As Integer = 0 To 7

                If gen.TCalda.Count > cnt Then
                    str(cnt + 1) = gen.CopGue(rw, cnt).ToString("0.000")
                Else
                    str(cnt + 1) = "-"
                End If

            Next

            dsStampa.Tables("COPGUE").Rows.Add(str(0), str(1), str(2), str(3), str(4), str(5), str(6), str(7), str(8))
        Next

        doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

        ' Unlike most chapter methods, the copied file is not deleted first; Save writes over it.
        doc.Save(nomeFileFinale)
        doc.Close()

    End Sub

    ''' <summary>
    ''' Fills the cooling sheet for a generator with ServeC. The general group always gets one row.
    ''' Of the two efficiency groups exactly one receives a row, depending on PompaElettrica, so
    ''' RemoveEmptyGroup drops the other from the document.
    ''' </summary>
    Public Sub stampaCap03a_PDC_MacchinaFrigo(ByRef nomeFileFinale As String, gen As Archivi.clPompaDiCalore)
        On Error Resume Next

        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Generatore_PDC_ServeC_sf.doc")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim findList As New Collections.ArrayList
        Dim entry As Collections.DictionaryEntry

        'generale
        Dim dsStampa As New DataSet
        dsStampa.Tables.Add("PDC_ServeC")
        dsStampa.Tables("PDC_ServeC").Columns.Add("Nomegeneratore", GetType(String))
        dsStampa.Tables("PDC_ServeC").Columns.Add("MarcaCaldaia", GetType(String))
        dsStampa.Tables("PDC_ServeC").Columns.Add("ModelloCaldaia", GetType(String))
        dsStampa.Tables("PDC_ServeC").Columns.Add("SorgFr", GetType(String))
        dsStampa.Tables("PDC_ServeC").Columns.Add("PozCal", GetType(String))
        dsStampa.Tables("PDC_ServeC").Columns.Add("PompaC_Label_TInterna", GetType(String))
        dsStampa.Tables("PDC_ServeC").Columns.Add("PompaC_TInterna", GetType(String))
        dsStampa.Tables("PDC_ServeC").Columns.Add("PompaC_Label_TEsterna", GetType(String))
        dsStampa.Tables("PDC_ServeC").Columns.Add("PompaC_TEsterna", GetType(String))
        dsStampa.Tables("PDC_ServeC").Columns.Add("CombustGen", GetType(String))
        dsStampa.Tables("PDC_ServeC").Columns.Add("UtilizzoGen", GetType(String))
        dsStampa.Tables("PDC_ServeC").Columns.Add("pnGen", GetType(String))
        dsStampa.Tables("PDC_ServeC").Columns.Add("PompaHC_Waux", GetType(String))

        findList.Clear()
        entry = New Collections.DictionaryEntry("PDC_ServeC", String.Empty)
        findList.Add(entry)

        Dim stringaServizio As String = String.Empty
        ' Maps the service enum to a printed label. Any other value leaves UtilizzoGen empty.
        Select Case gen.Servizio
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                stringaServizio = "Riscaldamento"

            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                stringaServizio = "Riscaldamento ed acqua calda sanitaria"

            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                stringaServizio = "Acqua calda sanitaria"

            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                stringaServizio = "Raffrescamento"

        End Select

        ' Temperatures and ancillary power are printed with two decimals, and Pn(False, False)
        ' with one.
        dsStampa.Tables("PDC_ServeC").Rows.Add(gen.NomeGeneratore, gen.Marca, gen.Modello, gen.Stampa_SorgenteFredda, gen.Stampa_PozzoCaldo, gen.RAFF_Stampa_Label_TInterna, Format(gen.RAFF_Tint, "#,##0.00"), gen.RAFF_Stampa_Label_TEsterna, Format(gen.RAFF_Test, "#,##0.00"), gen.Combustibile, stringaServizio, Format(gen.Pn(False, False), "#,##0.0"), Format(gen.AusiliariElettrici_H_C, "#,##0.00"))

        doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

        'cancelletto_efficienza_Dati/PDC_Elettrica
        dsStampa = New DataSet
        dsStampa.Tables.Add("cancPDC_Elettrica")
        dsStampa.Tables("cancPDC_Elettrica").Columns.Add("PompaC_EER_100", GetType(String))
        dsStampa.Tables("cancPDC_Elettrica").Columns.Add("PompaC_EER_75", GetType(String))
        dsStampa.Tables("cancPDC_Elettrica").Columns.Add("PompaC_EER_50", GetType(String))
        dsStampa.Tables("cancPDC_Elettrica").Columns.Add("PompaC_EER_25", GetType(String))

        findList.Clear()
        entry = New Collections.DictionaryEntry("cancPDC_Elettrica", String.Empty)
        findList.Add(entry)

        ' Electric machines fill the four EER cells. Category MacchineFrigorifere takes them from
        ' RAFF_EER(0) to RAFF_EER(3), POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE prints "-" in each,
        ' and any other category leaves them empty.
        If gen.PompaElettrica Then
            Dim StringaEER As String = String.Empty
            Dim StringaEER75 As String = String.Empty
            Dim stringaEER50 As String = String.Empty
            Dim StringaEER25 As String = String.Empty

            Select Case gen.categoria
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.MacchineFrigorifere
                    StringaEER = gen.RAFF_EER(0)
                    StringaEER75 = gen.RAFF_EER(1)
                    stringaEER50 = gen.RAFF_EER(2)
                    StringaEER25 = gen.RAFF_EER(3)

                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    StringaEER = "-"
                    StringaEER75 = "-"
                    stringaEER50 = "-"
                    StringaEER25 = "-"

            End Select


            dsStampa.Tables("cancPDC_Elettrica").Rows.Add(StringaEER, StringaEER75, stringaEER50, StringaEER25)
        End If

        doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

        'cancelletto_efficienza_Dati/PDC_Assorbimenrto
        dsStampa = New DataSet
        dsStampa.Tables.Add("cancPDC_Assorbimento")
        dsStampa.Tables("cancPDC_Assorbimento").Columns.Add("PompaC_GUE", GetType(String))

        findList.Clear()
        entry = New Collections.DictionaryEntry("cancPDC_Assorbimento", String.Empty)
        findList.Add(entry)

        ' The non-electric branch is the mirror case: POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
        ' prints RAFF_GUE with two decimals, MacchineFrigorifere prints "-", and other categories
        ' leave the cell empty.
        If Not gen.PompaElettrica Then
            Dim StringaGUE As String = String.Empty

            Select Case gen.categoria
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    StringaGUE = Format(gen.RAFF_GUE, "#,##0.00")
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.MacchineFrigorifere
                    StringaGUE = "-"
            End Select

            dsStampa.Tables("cancPDC_Assorbimento").Rows.Add(StringaGUE)
        End If

        doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    Private Sub stampaCap03b(ByRef nomeFileFinale As String)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap03_b.docx")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    ''' <summary>
    ''' Fills chapter 3c for one room. It writes a title group, four weekly grids built by
    ''' stampaCap03c_lista from schedH, schedC, schedV and schedP, the occupancy and ventilation
    ''' data, and a bridge group.
    ''' </summary>
    Public Sub stampaCap03c(ByRef nomeFileFinale As String, locale As clLocale)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap03_c.docx")

        IO.File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim dsStampa As DataSet
        Dim listaCommand As New Collections.ArrayList
        Dim entry As Collections.DictionaryEntry

        'titolo
        dsStampa = New DataSet
        dsStampa.Tables.Add("gSchedule")
        dsStampa.Tables("gSchedule").Columns.Add("Locale", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("gSchedule", String.Empty)
        listaCommand.Add(entry)

        dsStampa.Tables("gSchedule").Rows.Add(locale.nome)

        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'tabella1-H
        Dim valori(2) As String
        ' valori maps the codes 0, 1 and 2 stored for each hour to the text printed in that cell.
        ' For heating, 0 prints "off", 1 prints TinvSetBack and 2 prints TinvSetPoint. With
        ' TinvSetPoint 20, an hour coded 2 prints "20.0", using the culture's decimal separator.
        valori(0) = "off"
        valori(2) = locale.TinvSetPoint.ToString("N1")
        valori(1) = locale.TinvSetBack.ToString("N1")

        stampaCap03c_lista("tabella1", locale, doc, listaCommand, entry, dsStampa, locale.schedH, valori)

        'tabella2-C
        valori(0) = "off"
        ' For cooling, codes 0 and 1 both print "off", and code 2 prints Test with one decimal.
        valori(1) = "off"
        valori(2) = locale.Test.ToString("N1")

        stampaCap03c_lista("tabella2", locale, doc, listaCommand, entry, dsStampa, locale.schedC, valori)

        'tabella3-V
        valori(0) = "off"
        ' For schedV and schedP, 0 prints "off" while 1 and 2 both print "on". The same array can
        ' be reused because stampaCap03c_lista reads it completely before it is reassigned.
        valori(1) = "on"
        valori(2) = "on"

        stampaCap03c_lista("tabella3", locale, doc, listaCommand, entry, dsStampa, locale.schedV, valori)

        'tabella4-P
        valori(0) = "off"
        valori(1) = "on"
        valori(2) = "on"

        stampaCap03c_lista("tabella4", locale, doc, listaCommand, entry, dsStampa, locale.schedP, valori)

        'Locali
        dsStampa = New DataSet
        dsStampa.Tables.Add("Locali")
        dsStampa.Tables("Locali").Columns.Add("apporti", GetType(String))
        dsStampa.Tables("Locali").Columns.Add("ventilazione", GetType(String))
        dsStampa.Tables("Locali").Columns.Add("portata", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("Locali", String.Empty)
        listaCommand.Add(entry)

        ' Occupancy is printed with two decimals. portata is printed with three decimals only for
        ' mechanical ventilation, and "-" otherwise.
        dsStampa.Tables("Locali").Rows.Add(locale.persone.ToString("N2"), IIf(locale.ventilazione, "Meccanica", "Naturale"), IIf(locale.ventilazione, locale.portata.ToString("N3"), "-"))

        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'Bridge cap03c
        listaCommand.Clear()
        ' Bridge group Cap03c with one blank row, serving the same purpose as in 2b; its column
        ' only gives the table a column.
        entry = New Collections.DictionaryEntry("Cap03c", String.Empty)
        listaCommand.Add(entry)

        dsStampa = New DataSet
        dsStampa.Tables.Add("Cap03c")
        dsStampa.Tables("Cap03c").Columns.Add("Anesa", GetType(String))
        dsStampa.Tables("Cap03c").Rows.Add("")

        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    ''' <summary>
    ''' Builds and merges one weekly grid into doc. The table is named after the group and has 168
    ''' columns (day prefix plus hour), with one row holding all 7 × 24 cells. datasetStampa and
    ''' entry are ByRef, so the caller's variables afterwards point to this table and entry, and the
    ''' caller creates new ones before its next group.
    ''' </summary>
    Private Shared Sub stampaCap03c_lista(tabella As String, locale As clLocale, doc As Syncfusion.DocIO.DLS.WordDocument, commands As Collections.ArrayList, ByRef entry As Collections.DictionaryEntry, ByRef datasetStampa As DataSet, programmazione As Collections.Generic.List(Of Byte()), valori() As String)

        On Error Resume Next

        datasetStampa = New DataSet
        datasetStampa.Tables.Add(tabella)

        Dim giorno As String

        ' Column names run day by day: "l0" to "l23", then the "m", "me", "g", "v", "s" and "d"
        ' prefixes. Choose is 1-based, so d = 3 gives "me".
        For d As Integer = 1 To 7
            giorno = Choose(d, "l", "m", "me", "g", "v", "s", "d")
            For h As Integer = 0 To 23
                datasetStampa.Tables(tabella).Columns.Add(String.Format("{0}{1}", giorno, h.ToString), GetType(String))
            Next
        Next

        ' Each byte of programmazione(rw) is a code used as an index into valori. A day with fewer
        ' than 24 bytes leaves its trailing cells Nothing. A code outside 0 to 2 raises an index
        ' error that On Error Resume Next skips, which also leaves that cell Nothing.
        Dim listascheduleH(6, 23) As String
        For rw As Integer = 0 To 6
            For cl As Integer = 0 To programmazione(rw).Length - 1
                listascheduleH(rw, cl) = valori(programmazione(rw)(cl))
            Next
        Next

        commands.Clear()
        entry = New Collections.DictionaryEntry(tabella, String.Empty)
        commands.Add(entry)

        ' Values are passed in the same day-major order as the columns, so cell (rw, h) lands at
        ' zero-based position rw × 24 + h. For example, row 2, hour 14 is position 62, which is
        ' column "me14".
        datasetStampa.Tables(tabella).Rows.Add(listascheduleH(0, 0), listascheduleH(0, 1), listascheduleH(0, 2), listascheduleH(0, 3), listascheduleH(0, 4), listascheduleH(0, 5), listascheduleH(0, 6), listascheduleH(0, 7), listascheduleH(0, 8), listascheduleH(0, 9), listascheduleH(0, 10), listascheduleH(0, 11), listascheduleH(0, 12), listascheduleH(0, 13), listascheduleH(0, 14), listascheduleH(0, 15), listascheduleH(0, 16), listascheduleH(0, 17), listascheduleH(0, 18), listascheduleH(0, 19), listascheduleH(0, 20), listascheduleH(0, 21), listascheduleH(0, 22), listascheduleH(0, 23),
                                                                               listascheduleH(1, 0), listascheduleH(1, 1), listascheduleH(1, 2), listascheduleH(1, 3), listascheduleH(1, 4), listascheduleH(1, 5), listascheduleH(1, 6), listascheduleH(1, 7), listascheduleH(1, 8), listascheduleH(1, 9), listascheduleH(1, 10), listascheduleH(1, 11), listascheduleH(1, 12), listascheduleH(1, 13), listascheduleH(1, 14), listascheduleH(1, 15), listascheduleH(1, 16), listascheduleH(1, 17), listascheduleH(1, 18), listascheduleH(1, 19), listascheduleH(1, 20), listascheduleH(1, 21), listascheduleH(1, 22), listascheduleH(1, 23),
                                                                               listascheduleH(2, 0), listascheduleH(2, 1), listascheduleH(2, 2), listascheduleH(2, 3), listascheduleH(2, 4), listascheduleH(2, 5), listascheduleH(2, 6), listascheduleH(2, 7), listascheduleH(2, 8), listascheduleH(2, 9), listascheduleH(2, 10), listascheduleH(2, 11), listascheduleH(2, 12), listascheduleH(2, 13), listascheduleH(2, 14), listascheduleH(2, 15), listascheduleH(2, 16), listascheduleH(2, 17), listascheduleH(2, 18), listascheduleH(2, 19), listascheduleH(2, 20), listascheduleH(2, 21), listascheduleH(2, 22), listascheduleH(2, 23),
                                                                               listascheduleH(3, 0), listascheduleH(3, 1), listascheduleH(3, 2), listascheduleH(3, 3), listascheduleH(3, 4), listascheduleH(3, 5), listascheduleH(3, 6), listascheduleH(3, 7), listascheduleH(3, 8), listascheduleH(3, 9), listascheduleH(3, 10), listascheduleH(3, 11), listascheduleH(3, 12), listascheduleH(3, 13), listascheduleH(3, 14), listascheduleH(3, 15), listascheduleH(3, 16), listascheduleH(3, 17), listascheduleH(3, 18), listascheduleH(3, 19), listascheduleH(3, 20), listascheduleH(3, 21), listascheduleH(3, 22), listascheduleH(3, 23),
                                                                               listascheduleH(4, 0), listascheduleH(4, 1), listascheduleH(4, 2), listascheduleH(4, 3), listascheduleH(4, 4), listascheduleH(4, 5), listascheduleH(4, 6), listascheduleH(4, 7), listascheduleH(4, 8), listascheduleH(4, 9), listascheduleH(4, 10), listascheduleH(4, 11), listascheduleH(4, 12), listascheduleH(4, 13), listascheduleH(4, 14), listascheduleH(4, 15), listascheduleH(4, 16), listascheduleH(4, 17), listascheduleH(4, 18), listascheduleH(4, 19), listascheduleH(4, 20), listascheduleH(4, 21), listascheduleH(4, 22), listascheduleH(4, 23),
                                                                               listascheduleH(5, 0), listascheduleH(5, 1), listascheduleH(5, 2), listascheduleH(5, 3), listascheduleH(5, 4), listascheduleH(5, 5), listascheduleH(5, 6), listascheduleH(5, 7), listascheduleH(5, 8), listascheduleH(5, 9), listascheduleH(5, 10), listascheduleH(5, 11), listascheduleH(5, 12), listascheduleH(5, 13), listascheduleH(5, 14), listascheduleH(5, 15), listascheduleH(5, 16), listascheduleH(5, 17), listascheduleH(5, 18), listascheduleH(5, 19), listascheduleH(5, 20), listascheduleH(5, 21), listascheduleH(5, 22), listascheduleH(5, 23),
                                                                               listascheduleH(6, 0), listascheduleH(6, 1), listascheduleH(6, 2), listascheduleH(6, 3), listascheduleH(6, 4), listascheduleH(6, 5), listascheduleH(6, 6), listascheduleH(6, 7), listascheduleH(6, 8), listascheduleH(6, 9), listascheduleH(6, 10), listascheduleH(6, 11), listascheduleH(6, 12), listascheduleH(6, 13), listascheduleH(6, 14), listascheduleH(6, 15), listascheduleH(6, 16), listascheduleH(6, 17), listascheduleH(6, 18), listascheduleH(6, 19), listascheduleH(6, 20), listascheduleH(6, 21), listascheduleH(6, 22), listascheduleH(6, 23)
                                                                               )

        doc.MailMerge.ExecuteNestedGroup(datasetStampa, commands)
    End Sub

    ''' <summary>
    ''' Fills chapter 3d, the lists of radiators, panels, fan coils and splits. Each table region is
    ''' either filled or removed according to hoGeneratoriAdAcqua, hoGeneratoriAdAria and the list
    ''' sizes. The Cancella* groups are separate regions, kept with one blank row or removed with
    ''' none.
    ''' </summary>
    Public Sub stampaCap03d(ByRef nomeFileFinale As String)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap03_d.docx")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim findList As New Collections.ArrayList
        Dim entry As Collections.DictionaryEntry
        Dim dsStampa As DataSet = Nothing

        ' Both flags are read once. With neither flag set, every water-side region and the split
        ' region are removed.
        Dim Acqua As Boolean = frmMAIN.ilProgetto.hoGeneratoriAdAcqua
        Dim Aria As Boolean = frmMAIN.ilProgetto.hoGeneratoriAdAria

        If (Not Acqua) Then
            CancellaGruppo("CancellaRad", doc, findList, entry, dsStampa, True)
            CancellaGruppo("CancellaPann", doc, findList, entry, dsStampa, True)
            CancellaGruppo("CancellaVent", doc, findList, entry, dsStampa, True)

        Else
            'le parti ad acqua
            Dim listaRadiatori = frmMAIN.ilProgetto.listaRadiatori

            'RADIATORI
            If (listaRadiatori.Count > 0) Then
                findList.Clear()
                entry = New Collections.DictionaryEntry("Emissione", String.Empty)
                findList.Add(entry)

                dsStampa = New DataSet
                dsStampa.Tables.Add("Emissione")
                dsStampa.Tables("Emissione").Columns.Add("Locale", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("Radiatore", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("Tipo", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("Attacchi", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("Vernice", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("Protezione", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("L", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("H", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("P", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("Diametro", GetType(String))

                ' listaRadiatori pairs a room name with its radiators. One row is written per
                ' radiator, with dimensions printed to one decimal.
                For Each locale In listaRadiatori
                    For Each radiatore In locale.Value
                        dsStampa.Tables("Emissione").Rows.Add(locale.Key, radiatore.nome, radiatore.tipoITA, radiatore.attacchiITA, radiatore.verniceITA, radiatore.protezioneITA, radiatore.L.ToString("N1"), radiatore.H.ToString("N1"), radiatore.P.ToString("N1"), radiatore.diametro)
                    Next

                Next
                doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

            Else
                ' With no radiators, the Emissione table region is removed entirely.
                CancellaGruppo("Emissione", doc, findList, entry, dsStampa, True)

            End If

            ' Passing Count = 0 as noncompilato removes CancellaRad when there are no radiators
            ' and keeps it once when there are.
            CancellaGruppo("CancellaRad", doc, findList, entry, dsStampa, listaRadiatori.Count = 0)


            'PANNELLI
            Dim listaPannelli = frmMAIN.ilProgetto.listaPannelli

            If (listaPannelli.Count > 0) Then

                findList.Clear()
                entry = New Collections.DictionaryEntry("EmissioneP", String.Empty)
                findList.Add(entry)

                dsStampa = New DataSet
                dsStampa.Tables.Add("EmissioneP")
                dsStampa.Tables("EmissioneP").Columns.Add("Locale", GetType(String))
                dsStampa.Tables("EmissioneP").Columns.Add("Resa", GetType(String))

                For Each locale In listaPannelli
                    For Each pannello In locale.Value
                        dsStampa.Tables("EmissioneP").Rows.Add(locale.Key, pannello.potenza.ToString("N2"))
                    Next

                Next
                doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

            Else
                CancellaGruppo("EmissioneP", doc, findList, entry, dsStampa, True)

            End If

            ' The panel region follows the same rule: kept when panels exist, removed otherwise.
            CancellaGruppo("CancellaPann", doc, findList, entry, dsStampa, listaPannelli.Count = 0)

            'FAN-COILS
            Dim listaFanCoils = frmMAIN.ilProgetto.listaFanCoils

            If (listaFanCoils.Count > 0) Then
                findList.Clear()
                entry = New Collections.DictionaryEntry("EmissioneF", String.Empty)
                findList.Add(entry)

                dsStampa = New DataSet
                dsStampa.Tables.Add("EmissioneF")
                dsStampa.Tables("EmissioneF").Columns.Add("Locale", GetType(String))
                dsStampa.Tables("EmissioneF").Columns.Add("Radiatore", GetType(String))
                dsStampa.Tables("EmissioneF").Columns.Add("Potenza", GetType(String))

                For Each locale In listaFanCoils
                    For Each fancoil In locale.Value
                        dsStampa.Tables("EmissioneF").Rows.Add(locale.Key, fancoil.nome, fancoil.potenza.ToString("N2"))
                    Next

                Next
                doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

            Else
                CancellaGruppo("EmissioneF", doc, findList, entry, dsStampa, True)

            End If

            ' The fan-coil region follows the same rule, based on listaFanCoils.
            CancellaGruppo("CancellaVent", doc, findList, entry, dsStampa, listaFanCoils.Count = 0)

        End If

        ' Without air-side generators the split region is removed. Otherwise every split is listed
        ' with no "-" placeholder, so an empty list leaves EmissioneS without rows and that region
        ' is dropped, while CancellaSplit is still kept.
        If (Not Aria) Then
            CancellaGruppo("CancellaSplit", doc, findList, entry, dsStampa, True)

        Else

            findList.Clear()
            entry = New Collections.DictionaryEntry("EmissioneS", String.Empty)
            findList.Add(entry)

            dsStampa = New DataSet
            dsStampa.Tables.Add("EmissioneS")
            dsStampa.Tables("EmissioneS").Columns.Add("Locale", GetType(String))
            dsStampa.Tables("EmissioneS").Columns.Add("Radiatore", GetType(String))
            dsStampa.Tables("EmissioneS").Columns.Add("Generatore", GetType(String))
            dsStampa.Tables("EmissioneS").Columns.Add("Potenza", GetType(String))


            Dim listaSplits = frmMAIN.ilProgetto.listaSplit
            For Each locale In listaSplits
                For Each split As clSplit In locale.Value
                    dsStampa.Tables("EmissioneS").Rows.Add(locale.Key, split.nome, split.generatore, split.potenza.ToString("N2"))

                Next
            Next

            doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

            CancellaGruppo("CancellaSplit", doc, findList, entry, dsStampa, False)

        End If

        'bridge cap03d
        CancellaGruppo("Cap03d", doc, findList, entry, dsStampa, False)

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    ''' <summary>
    ''' Fills chapter 4a. The CancellaDiscomfortH block is filled when any generator serves heating
    ''' and the CancellaDiscomfortC block when any serves cooling; each block is removed otherwise.
    ''' The Cap04 bridge is merged last.
    ''' </summary>
    Private Sub stampaCap04(ByRef nomeFileFinale As String)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap04_a.docx")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim findList As New Collections.ArrayList
        Dim entry As Collections.DictionaryEntry
        Dim dsStampa As DataSet = Nothing

        'capitolo1
        Dim H As Boolean
        Dim C As Boolean

        ' H and C start False and become True as soon as one generator has the flag. With no
        ' generators, both blocks are removed.
        For Each gen As clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori
            If (gen.ServeH) Then H = True
            If (gen.ServeC) Then C = True
        Next

        Dim oreunderH As Single
        Dim oreoverH As Single

        ' Takes the worst room, meaning the largest oreunderh and the largest oreoverh across all
        ' rooms. Both values start at 0, so negative values never show and a project without rooms
        ' prints 0.
        For Each locale As clLocale In frmMAIN.ilProgetto.locali
            oreunderH = Math.Max(locale.oreunderh, oreunderH)
            oreoverH = Math.Max(locale.oreoverh, oreoverH)
        Next

        ' Each value is multiplied by 100 before being printed with one decimal; a worst-room
        ' value of 0.034 prints "3.4".
        oreunderH *= 100
        oreoverH *= 100

        If (H) Then
            findList.Clear()
            entry = New Collections.DictionaryEntry("CancellaDiscomfortH", String.Empty)
            findList.Add(entry)

            dsStampa = New DataSet
            dsStampa.Tables.Add("CancellaDiscomfortH")
            dsStampa.Tables("CancellaDiscomfortH").Columns.Add("percOreUnderH", GetType(String))
            dsStampa.Tables("CancellaDiscomfortH").Columns.Add("tolleranza", GetType(String))

            ' The heating and the cooling block both take their tolerance text from DiscomfortInT.
            dsStampa.Tables("CancellaDiscomfortH").Rows.Add(oreunderH.ToString("N1"), frmMAIN.ilProgetto.DiscomfortInT)
            doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

        Else
            ' Without heating generators the block is removed; the cooling block below uses the
            ' same rule with C.
            CancellaGruppo("CancellaDiscomfortH", doc, findList, entry, dsStampa, True)

        End If

        If (C) Then
            findList.Clear()
            entry = New Collections.DictionaryEntry("CancellaDiscomfortC", String.Empty)
            findList.Add(entry)

            dsStampa = New DataSet
            dsStampa.Tables.Add("CancellaDiscomfortC")
            dsStampa.Tables("CancellaDiscomfortC").Columns.Add("percOreOverH", GetType(String))
            dsStampa.Tables("CancellaDiscomfortC").Columns.Add("tolleranzaC", GetType(String))

            dsStampa.Tables("CancellaDiscomfortC").Rows.Add(oreoverH.ToString("N1"), frmMAIN.ilProgetto.DiscomfortInT)
            doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

        Else
            CancellaGruppo("CancellaDiscomfortC", doc, findList, entry, dsStampa, True)

        End If

        ' The Cap04 bridge is kept with one blank row.
        CancellaGruppo("Cap04", doc, findList, entry, dsStampa, False)

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()

    End Sub

    ''' <summary>
    ''' Fills chapter 4b for one room with the room name, the room's chart image from
    ''' ClGlobal.folderTemp, and a comment built from the texts returned by
    ''' ctrRisultati_GaiaGrafico.MessaggioGaia.
    ''' </summary>
    Public Sub stampaCap04b(ByRef nomeFileFinale As String, gene As clWizardImpianti_Generatore, l As clLocale)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap04_b.docx")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim findList As New Collections.ArrayList
        Dim entry As Collections.DictionaryEntry
        Dim dsStampa As DataSet = Nothing

        ''RisultatiTabellaLocale non trova le corrispondenze con le definizioni dei master fields se non passo par quetsto giro 
        findList.Clear()
        entry = New Collections.DictionaryEntry("RisultatiOrario", String.Empty)
        findList.Add(entry)

        dsStampa = New DataSet
        dsStampa.Tables.Add("RisultatiOrario")
        dsStampa.Tables("RisultatiOrario").Columns.Add("Locale", GetType(String))

        Dim messaggioH As Boolean
        Dim messaggioC As Boolean
        Dim intH As String
        Dim exH As String
        Dim exC As String

        ' MessaggioGaia fills the two flags and the three texts through its ByRef arguments.
        ctrRisultati_GaiaGrafico.MessaggioGaia(l, messaggioH, messaggioC, intH, exH, exC)

        Dim strcommento As String = ""

        ' When a flag is set, the comment starts with intH and adds exH when only messaggioH is
        ' set, exC when only messaggioC is set, or both when both are set, each on a new line.
        ' With neither flag set the comment stays empty and intH is not printed.
        If (messaggioH) And Not (messaggioC) Then
            strcommento = intH & vbNewLine & exH
        ElseIf Not (messaggioH) And (messaggioC) Then
            strcommento = intH & vbNewLine & exC
        ElseIf (messaggioH) And (messaggioC) Then
            strcommento = intH & vbNewLine & exH & vbNewLine & exC

        End If

        Dim imm As Image


        ' The chart is looked up by the room's position in ilProgetto.locali ("grafico-0.png" for
        ' the first room), so it must have been saved under that index beforehand. A room that is
        ' not in the list gives "grafico--1.png".
        Dim strgraf As String = IO.Path.Combine(ClGlobal.folderTemp, "grafico-" & frmMAIN.ilProgetto.locali.IndexOf(l).ToString & ".png")
        imm = Immagini.CaricaImmagine(strgraf)

        dsStampa = New DataSet
        dsStampa.Tables.Add("Locali")

        dsStampa.Tables("Locali").Columns.Add("Locale", GetType(String))
        dsStampa.Tables("Locali").Columns.Add("RisultatiOrario", GetType(Image))
        dsStampa.Tables("Locali").Columns.Add("CommentoGrafico", GetType(String))

        findList.Clear()
        entry = New Collections.DictionaryEntry("Locali", String.Empty)
        findList.Add(entry)

        ' The image goes into the Locali row through the column typed Image, next to the name and
        ' the comment.
        dsStampa.Tables("Locali").Rows.Add(l.nome, imm, strcommento)
        doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    Private Sub stampaCap04c(ByRef nomeFileFinale As String)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap04_c.docx")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    ''' <summary>
    ''' Fills chapter 4d for one generator. For each room it serves, every radiator, panel, fan coil
    ''' and split is compared with the share of the generator's load assigned to it. A per-room load
    ''' and power table follows, then the generator name with a comment assembled from
    ''' ctrRisultati_Gaia.
    ''' </summary>
    Public Sub stampaCap04d(ByRef nomeFileFinale As String, gene As clWizardImpianti_Generatore)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap04_d.docx")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim findList As New Collections.ArrayList
        Dim entry As Collections.DictionaryEntry
        Dim dsStampa As DataSet = Nothing

        ''RIEMPIMENTO TABELLE 
        Dim Acqua As Boolean = frmMAIN.ilProgetto.hoGeneratoriAdAcqua
        Dim Aria As Boolean = frmMAIN.ilProgetto.hoGeneratoriAdAria

        ' With no water-side generators, the three water-side wrapper regions are removed.
        If (Not Acqua) Then
            CancellaGruppo("CancellaRad", doc, findList, entry, dsStampa, True)
            CancellaGruppo("CancellaPann", doc, findList, entry, dsStampa, True)
            CancellaGruppo("CancellaVent", doc, findList, entry, dsStampa, True)

        Else
            'le parti ad acqua
            Dim listaradiatori = frmMAIN.ilProgetto.listaRadiatori

            'RADIATORI
            If (listaradiatori.Count > 0) Then
                findList.Clear()
                entry = New Collections.DictionaryEntry("Emissione", String.Empty)
                findList.Add(entry)

                dsStampa = New DataSet
                dsStampa.Tables.Add("Emissione")
                dsStampa.Tables("Emissione").Columns.Add("Locale", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("Terminale", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("prodotta", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("richiesta", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("perc", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("portata", GetType(String))
                dsStampa.Tables("Emissione").Columns.Add("Pmax", GetType(String))

                Dim po As Single
                Dim pp As Single
                Dim per As Single
                Dim pt As Single
                Dim vv As Single

                For Each locale As clLocale In frmMAIN.ilProgetto.locali
                    If Not gene.servoIlLocale(locale.guid) Then Continue For

                    ' nrad is the room's total radiator power. Each radiator's share of the room
                    ' load is its resa55 divided by this total.
                    Dim nrad As Single = locale.radiatori.Ptot

                    listaradiatori = frmMAIN.ilProgetto.listaRadiatori(locale.nome)
                    For Each locrad As KeyValuePair(Of String, clRadiatori) In listaradiatori
                        For Each radiatore As clRadiatore In locrad.Value
                            ' When the total is 0 the share falls back to 1, so each radiator is
                            ' assigned the whole room load.
                            If (nrad <> 0) Then
                                po = radiatore.resa55 / nrad
                            Else
                                po = 1
                            End If

                            ' pp is the assigned load divided by 1000. Example: total 2000, resa55
                            ' 500 and Carico 1600 give share 0.25 and pp = 0.25 × 1600 / 1000 =
                            ' 0.40.
                            If (gene.Carico.ContainsKey(locale.guid)) Then
                                pp = po * gene.Carico(locale.guid) / 1000
                            Else
                                pp = 0
                            End If

                            per = 0
                            ' per expresses produced power against assigned power as a percentage:
                            ' 500 / 1000 / 0.40 × 100 = 125, printed "125.0". With no Carico entry
                            ' for the room, pp is 0 and per stays 0.
                            If (pp > 0) Then
                                per = radiatore.resa55 / 1000 / pp
                                per *= 100
                            End If

                            ' pt is computed only for radiators with deltaT above 0, as resa55 /
                            ' 10 / 1.163; resa55 500 gives about 42.99.
                            If (radiatore.deltaT > 0) Then
                                pt = radiatore.resa55 / 10 / 1.163
                            Else
                                pt = 0
                            End If

                            ' vv multiplies the velocita factor by π times the squared
                            ' valutadiametro value divided by 2000, and then by 3,600,000. For
                            ' "1/2" this is 1 × π × (12.7 / 2000)² × 3,600,000 ≈ 456.04. Labels
                            ' unknown to valutadiametro give 0.
                            vv = velocita(radiatore.diametro) * (3.141592653589793 * ((valutadiametro(radiatore.diametro) / 2000) ^ 2)) * (3600 * 1000)

                            dsStampa.Tables("Emissione").Rows.Add(locrad.Key, radiatore.nome, (radiatore.resa55 / 1000).ToString("N2"), pp.ToString("N2"), per.ToString("N1"), pt.ToString("N2"), vv.ToString("N2"))
                        Next

                    Next

                Next
                doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)
                ' After the radiator rows are merged, CancellaRad is kept with one blank row.
                ' Without radiators only Emissione is removed, and this branch does not touch
                ' CancellaRad.
                CancellaGruppo("CancellaRad", doc, findList, entry, dsStampa, False)

            Else
                CancellaGruppo("Emissione", doc, findList, entry, dsStampa, True)

            End If


            'PANNELLI
            Dim listaPannelli = frmMAIN.ilProgetto.listaPannelli

            If (listaPannelli.Count > 0) Then

                findList.Clear()
                entry = New Collections.DictionaryEntry("EmissioneP", String.Empty)
                findList.Add(entry)

                dsStampa = New DataSet
                dsStampa.Tables.Add("EmissioneP")
                dsStampa.Tables("EmissioneP").Columns.Add("Locale", GetType(String))
                dsStampa.Tables("EmissioneP").Columns.Add("Terminale", GetType(String))
                dsStampa.Tables("EmissioneP").Columns.Add("prodotta", GetType(String))
                dsStampa.Tables("EmissioneP").Columns.Add("richiesta", GetType(String))
                dsStampa.Tables("EmissioneP").Columns.Add("perc", GetType(String))

                Dim po As Single
                Dim pp As Single
                Dim per As Single

                For Each locale In frmMAIN.ilProgetto.locali
                    If Not gene.servoIlLocale(locale.guid) Then Continue For

                    ' Panels use the radiator calculation with pannello.potenza in place of resa55
                    ' and have no pt or vv columns.
                    Dim nrad As Single = locale.pannelli.Ptot

                    listaPannelli = frmMAIN.ilProgetto.listaPannelli(locale.nome)
                    For Each locpan As KeyValuePair(Of String, clPannelli) In listaPannelli
                        For Each pannello In locpan.Value
                            If (nrad <> 0) Then
                                po = pannello.potenza / nrad
                            Else
                                po = 1
                            End If

                            If (gene.Carico.ContainsKey(locale.guid)) Then
                                pp = po * gene.Carico(locale.guid) / 1000
                            Else
                                pp = 0
                            End If

                            per = 0
                            If (pp > 0) Then
                                per = pannello.potenza / 1000 / pp
                                per *= 100
                            End If

                            dsStampa.Tables("EmissioneP").Rows.Add(locpan.Key, pannello.nome, (pannello.potenza / 1000).ToString("N2"), pp.ToString("N2"), per.ToString("N1"))
                        Next
                    Next
                Next

                doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)
                ' After the panel rows are merged, EmissioneP is run again with one blank row.
                CancellaGruppo("EmissioneP", doc, findList, entry, dsStampa, False)

            Else
                ' In this branch the panel count is zero, so the flag is True and CancellaPann is
                ' removed.
                CancellaGruppo("CancellaPann", doc, findList, entry, dsStampa, listaPannelli.Count = 0)

            End If

            'FAN-COILS
            Dim listaFanCoils = frmMAIN.ilProgetto.listaFanCoils

            If (listaFanCoils.Count > 0) Then
                findList.Clear()
                entry = New Collections.DictionaryEntry("EmissioneV", String.Empty)
                findList.Add(entry)

                dsStampa = New DataSet
                dsStampa.Tables.Add("EmissioneV")
                dsStampa.Tables("EmissioneV").Columns.Add("Locale", GetType(String))
                dsStampa.Tables("EmissioneV").Columns.Add("Terminale", GetType(String))
                dsStampa.Tables("EmissioneV").Columns.Add("prodotta", GetType(String))
                dsStampa.Tables("EmissioneV").Columns.Add("richiesta", GetType(String))
                dsStampa.Tables("EmissioneV").Columns.Add("perc", GetType(String))

                Dim po As Single
                Dim pp As Single
                Dim per As Single

                For Each locale In frmMAIN.ilProgetto.locali
                    If Not gene.servoIlLocale(locale.guid) Then Continue For

                    ' Fan coils repeat the same share, load and percentage calculation with
                    ' fancoil.potenza, writing into the EmissioneV table.
                    Dim nrad As Single = locale.fancoil.Ptot

                    listaFanCoils = frmMAIN.ilProgetto.listaFanCoils(locale.nome)
                    For Each locfan As KeyValuePair(Of String, clFanCoils) In listaFanCoils
                        For Each fancoil In locfan.Value
                            If (nrad <> 0) Then
                                po = fancoil.potenza / nrad
                            Else
                                po = 1
                            End If

                            If (gene.Carico.ContainsKey(locale.guid)) Then
                                pp = po * gene.Carico(locale.guid) / 1000
                            Else
                                pp = 0
                            End If

                            per = 0
                            If (pp > 0) Then
                                per = fancoil.potenza / 1000 / pp
                                per *= 100
                            End If

                            dsStampa.Tables("EmissioneV").Rows.Add(locfan.Key, fancoil.nome, (fancoil.potenza / 1000).ToString("N2"), pp.ToString("N2"), per.ToString("N1"))
                        Next
                    Next
                Next

                doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)
                ' After merging, the group EmissioneF is run with one blank row. Without fan
                ' coils, the else branch (where the count is zero) removes CancellaVent.
                CancellaGruppo("EmissioneF", doc, findList, entry, dsStampa, False)

            Else
                CancellaGruppo("CancellaVent", doc, findList, entry, dsStampa, listaFanCoils.Count = 0)

            End If

        End If

        ' Without air-side generators CancellaSplit is removed. Otherwise splits are filled using
        ' the same share calculation against split.Ptot, and no wrapper region is merged.
        If (Not Aria) Then
            CancellaGruppo("CancellaSplit", doc, findList, entry, dsStampa, True)

        Else
            Dim listaSplits = frmMAIN.ilProgetto.listaSplit

            findList.Clear()
            entry = New Collections.DictionaryEntry("EmissioneS", String.Empty)
            findList.Add(entry)

            dsStampa = New DataSet
            dsStampa.Tables.Add("EmissioneS")
            dsStampa.Tables("EmissioneS").Columns.Add("Locale", GetType(String))
            dsStampa.Tables("EmissioneS").Columns.Add("Terminale", GetType(String))
            dsStampa.Tables("EmissioneS").Columns.Add("prodotta", GetType(String))
            dsStampa.Tables("EmissioneS").Columns.Add("richiesta", GetType(String))
            dsStampa.Tables("EmissioneS").Columns.Add("perc", GetType(String))

            Dim po As Single
            Dim pp As Single
            Dim per As Single

            For Each locale In frmMAIN.ilProgetto.locali
                If Not gene.servoIlLocale(locale.guid) Then Continue For

                Dim nrad As Single = locale.split.Ptot
                listaSplits = frmMAIN.ilProgetto.listaSplit(locale.nome)
                For Each locspli As KeyValuePair(Of String, clSplits) In listaSplits
                    For Each split As clSplit In locspli.Value
                        If (nrad <> 0) Then
                            po = split.potenza / nrad
                        Else
                            po = 1
                        End If

                        If (gene.Carico.ContainsKey(locale.guid)) Then
                            pp = po * gene.Carico(locale.guid) / 1000
                        Else
                            pp = 0
                        End If

                        per = 0
                        If (pp > 0) Then
                            per = split.potenza / 1000 / pp
                            per *= 100
                        End If

                        dsStampa.Tables("EmissioneS").Rows.Add(locspli.Key, split.nome, (split.potenza / 1000).ToString("N2"), pp.ToString("N2"), per.ToString("N1"))
                    Next
                Next
            Next

            doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

        End If


        ''RIEMPIMENTO TABELLE FINALI
        findList.Clear()
        entry = New Collections.DictionaryEntry("Carichi", String.Empty)
        findList.Add(entry)

        dsStampa = New DataSet
        dsStampa.Tables.Add("Carichi")
        dsStampa.Tables("Carichi").Columns.Add("Locale", GetType(String))
        dsStampa.Tables("Carichi").Columns.Add("caricoH", GetType(String))
        dsStampa.Tables("Carichi").Columns.Add("potenzaH", GetType(String))
        dsStampa.Tables("Carichi").Columns.Add("caricoC", GetType(String))
        dsStampa.Tables("Carichi").Columns.Add("potenzaC", GetType(String))

        Dim cH As Single
        Dim pH As Single
        Dim cC As Single
        Dim pC As Single

        ' One row is written per room the generator serves. Loads and powers are divided by 1000
        ' and printed with two decimals.
        For Each locale In frmMAIN.ilProgetto.locali
            If Not gene.servoIlLocale(locale.guid) Then Continue For

            If (gene.Carico.ContainsKey(locale.guid)) Then
                cH = gene.Carico(locale.guid) / 1000
            Else
                cH = 0
            End If

            ' Heating power is the smaller of potInstH and potDispH for the room; 3000 and 2500
            ' give 2500, printed "2.50". If either entry is missing, the power is 0.
            If (gene.potInstH.ContainsKey(locale.guid)) AndAlso (gene.potDispH.ContainsKey(locale.guid)) Then
                pH = Math.Min(gene.potInstH(locale.guid), gene.potDispH(locale.guid))
            Else
                pH = 0
            End If


            ' The division by 1000 is applied only to positive values, so a negative value is
            ' printed unscaled.
            If pH > 0 Then pH = pH / 1000

            If (gene.CaricoC.ContainsKey(locale.guid)) Then
                cC = gene.CaricoC(locale.guid) / 1000
            Else
                cC = 0
            End If

            ' Cooling follows the same rules using CaricoC, potInstC and potDispC.
            If (gene.potInstC.ContainsKey(locale.guid)) AndAlso (gene.potDispC.ContainsKey(locale.guid)) Then
                pC = Math.Min(gene.potInstC(locale.guid), gene.potDispC(locale.guid))
            Else
                pC = 0
            End If

            If pC > 0 Then pC = pC / 1000

            dsStampa.Tables("Carichi").Rows.Add(locale.nome, cH.ToString("N2"), pH.ToString("N2"), cC.ToString("N2"), pC.ToString("N2"))
        Next

        doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

        ''RIEMPIMENTO COMMENTO GAIA FG
        Dim commento As String = ""
        Dim Intcommento_Caldo As String
        Dim Intcommento_Freddo As String
        Dim Excommento_Caldo As String
        Dim Excommento_Freddo As String
        Dim accodaExcess_Aria_Caldo As String
        Dim accodaExcess_Aria_Freddo As String

        Dim doppioGAIAflag_H As Boolean
        Dim doppioGAIAflag_C As Boolean
        Dim GAIAFlag_Excess_Aria_Caldo As Boolean
        Dim GAIAFlag_Excess_Aria_Freddo As Boolean
        ' MessaggiGaia fills six texts: the normal and excess comments for heating and for
        ' cooling, plus two texts appended for excess on the air side.
        ctrRisultati_Gaia.MessaggiGaia(Intcommento_Caldo, Intcommento_Freddo, Excommento_Caldo, accodaExcess_Aria_Caldo, Excommento_Freddo, accodaExcess_Aria_Freddo)
        ' When GaiaDeveParlare returns True, the comment is built from the excess texts selected
        ' by the four flags it sets; otherwise it is built from the normal texts. Only the
        ' services the generator has (ServeH, ServeC) contribute to the comment.
        If ctrRisultati_Gaia.GaiaDeveParlare(gene, doppioGAIAflag_H, doppioGAIAflag_C, GAIAFlag_Excess_Aria_Caldo, GAIAFlag_Excess_Aria_Freddo) Then
            If gene.ServeH Then
                If doppioGAIAflag_H Then commento = Excommento_Caldo
                If GAIAFlag_Excess_Aria_Caldo Then
                    ' A newline is added only when the comment already has content, so the first
                    ' part never gets a leading line break.
                    If commento <> "" Then commento = commento & vbNewLine
                    commento = commento & accodaExcess_Aria_Caldo
                End If
            End If

            If gene.ServeC Then
                If doppioGAIAflag_C Then
                    If commento <> "" Then commento = commento & vbNewLine
                    commento = commento & Excommento_Freddo
                End If
                If GAIAFlag_Excess_Aria_Freddo Then
                    If commento <> "" Then commento = commento & vbNewLine
                    commento = commento & accodaExcess_Aria_Freddo
                End If

            End If

        Else
            ' Heating-only gives Intcommento_Caldo, cooling-only gives Intcommento_Freddo, and
            ' both give the two joined by a newline.
            If gene.ServeH Then commento = Intcommento_Caldo
            If gene.ServeC Then
                If commento <> "" Then commento = commento & vbNewLine
                commento = commento & Intcommento_Freddo
            End If

        End If

        ''MAIL MERGE DEI CAMPI
        dsStampa = New DataSet
        dsStampa.Tables.Add("PDC")
        dsStampa.Tables("PDC").Columns.Add("nomepdc", GetType(String))
        dsStampa.Tables("PDC").Columns.Add("commentoPDC", GetType(String))

        findList.Clear()
        entry = New Collections.DictionaryEntry("PDC", String.Empty)
        findList.Add(entry)

        ' Merges the generator name and the assembled comment into the PDC group of this chapter's
        ' template.
        dsStampa.Tables("PDC").Rows.Add(gene.Nome, commento)
        doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    Private Sub stampaCap04e(ByRef nomeFileFinale As String)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap04_e.docx")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    ''' <summary>
    ''' Fills chapter 4f for one generator. It prints id, a copy of the barra_emissioni image with a
    ''' vertical marker at CO2Combustibile divided by sservita, and CO2Combustibile divided by 1000.
    ''' </summary>
    Public Sub stampaCap04f(ByRef nomeFileFinale As String, gene As clWizardImpianti_Generatore)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap04_f.docx")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim findList As New Collections.ArrayList
        Dim entry As Collections.DictionaryEntry
        Dim dsStampa As DataSet

        Dim id As Single
        ' Generators that serve only cooling (ServeC without ServeH or ServeW) use PotenzaFreddo /
        ' EERsingolo, and all others use Potenza / COPsingolo. A zero or negative divisor leaves
        ' id at 0. Example: Potenza 8 and COPsingolo 3.2 give "2.50".
        If gene.ServeC AndAlso Not gene.ServeH AndAlso Not gene.ServeW Then
            If (gene.EERsingolo > 0) Then
                id = (gene.PotenzaFreddo / gene.EERsingolo).ToString("N2")
            End If
        Else
            If (gene.COPsingolo > 0) Then
                id = (gene.Potenza / gene.COPsingolo).ToString("N2")
            End If

        End If

        Dim im As New Bitmap(My.Resources.barra_emissioni.Width, My.Resources.barra_emissioni.Height, Imaging.PixelFormat.Format24bppRgb)
        ' The marker is drawn on the bitmap taken from the resources, and that same bitmap is then
        ' saved.
        im = My.Resources.barra_emissioni
        Dim g As Graphics = Graphics.FromImage(im)
        g.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed

        Dim stString As Single
        ' With sservita 0 or less the ratio stays 0. A NaN ratio is also forced to 0, and values
        ' above 100 are capped at 100.
        If gene.sservita > 0 Then
            stString = gene.CO2Combustibile / gene.sservita
        End If

        If (Single.IsNaN(stString)) Then stString = 0
        If (stString > 100) Then stString = 100

        ' The ratio is read as a percentage of the image width: 35 on a 400-pixel-wide image puts
        ' the line at x = 140.
        stString = (stString * (im.Width / 100))
        g.DrawLine(Pens.Black, stString, 0, stString, im.Height)


        ' The marked image is written as the GUID plus ".png" in ClGlobal.folderTemp and read
        ' back, so the merge receives the image as loaded from that file.
        Dim sF As String = IO.Path.Combine(ClGlobal.folderTemp, gene.GUID & ".png")
        im.Save(sF, Imaging.ImageFormat.Png)

        Dim imm As Image = Immagini.CaricaImmagine(sF)

        dsStampa = New DataSet
        dsStampa.Tables.Add("PDC")

        dsStampa.Tables("PDC").Columns.Add("nomepdc", GetType(String))
        dsStampa.Tables("PDC").Columns.Add("elettricita", GetType(String))
        dsStampa.Tables("PDC").Columns.Add("immagine", GetType(Image))
        dsStampa.Tables("PDC").Columns.Add("co2", GetType(String))

        findList.Clear()
        entry = New Collections.DictionaryEntry("PDC", String.Empty)
        findList.Add(entry)

        ' CO2 is printed divided by 1000, with no decimals.
        dsStampa.Tables("PDC").Rows.Add(gene.Nome, id.ToString("N2"), imm, (gene.CO2Combustibile / 1000).ToString("N0"))
        doc.MailMerge.ExecuteNestedGroup(dsStampa, findList)

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    Private Sub stampaCap05a(ByRef nomeFileFinale As String)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap05_a.docx")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    ''' <summary>
    ''' Fills chapter 5b, the economic evaluation of one generator from a loaded
    ''' ValutazioneEconomica. It writes summary figures, cost tables by type (each ending in a
    ''' Totale row), a cash-flow table with five years per row, the indicators, two charts and the
    ''' generator name. Here nomeFileFinale is ByVal, and the old file is deleted before the
    ''' template is copied.
    ''' </summary>
    Private Sub stampaCap05b(nomeFileFinale As String, Valuta As TERMOLOG.Archivi.Certificazione.ValutazioneEconomica, gene As clWizardImpianti_Generatore)
        On Error Resume Next
        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)

        File.Copy(IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap05_b.docx"), nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        ' Output arrays that were never filled are replaced by zero-filled ones, with 13 elements
        ' for a and 12 for the others, so the lookups below read zeros instead of raising on
        ' Nothing.
        If Valuta.DatiOutput.a Is Nothing Then Valuta.DatiOutput.a = New Double(12) {}
        If Valuta.DatiOutput.CostiAnnuali Is Nothing Then Valuta.DatiOutput.CostiAnnuali = New Double(11) {}
        If Valuta.DatiOutput.EquivalenteAnnuale Is Nothing Then Valuta.DatiOutput.EquivalenteAnnuale = New Double(11) {}
        If Valuta.DatiOutput.Benifici Is Nothing Then Valuta.DatiOutput.Benifici = New Double(11) {}
        If Valuta.DatiOutput.FlussiCassa Is Nothing Then Valuta.DatiOutput.FlussiCassa = New Double(11) {}
        If Valuta.DatiOutput.FlussiCumulato Is Nothing Then Valuta.DatiOutput.FlussiCumulato = New Double(11) {}

        Dim listaCommand As New Collections.ArrayList
        Dim entry As Collections.DictionaryEntry

        'g15459
        Dim dsStampa As New DataSet
        dsStampa.Tables.Add("g15459")
        dsStampa.Tables("g15459").Columns.Add("capitolo", GetType(String))
        dsStampa.Tables("g15459").Columns.Add("15459R", GetType(String))
        dsStampa.Tables("g15459").Columns.Add("15459Ri", GetType(String))
        dsStampa.Tables("g15459").Columns.Add("15459Anni", GetType(String))
        dsStampa.Tables("g15459").Columns.Add("15459Complessivo", GetType(String))
        dsStampa.Tables("g15459").Columns.Add("15459Attuale", GetType(String))
        dsStampa.Tables("g15459").Columns.Add("15459Equivalenteannuale", GetType(String))
        dsStampa.Tables("g15459").Columns.Add("15459Equivalenteannuale_annualita", GetType(String))
        dsStampa.Tables("g15459").Columns.Add("15459Equivalenteannuale_tasso", GetType(String))
        dsStampa.Tables("g15459").Columns.Add("15459Equivalenteannuale_tot", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("g15459", String.Empty)
        listaCommand.Add(entry)

        ' CG starts from CostoGlobale and subtracts, at year Periodo, the discounted value of
        ' every Incentivi entry with a negative cost. With CostoGlobale 10000 and one such value
        ' of -1500, CG is 11500. CG fills 15459Complessivo and CostoGlobale fills 15459Attuale.
        Dim CG As Double = Valuta.DatiOutput.CostoGlobale
        For idx As Integer = 0 To Valuta.Costi.Count - 1
            If Valuta.Costi(idx).Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi AndAlso Valuta.Costi(idx).Costo < 0 Then
                CG -= Valuta.DatiOutput.ValoriAttualizzati(Valuta.DatiOutput.Periodo, idx)
            End If
        Next

        Dim descrizione As String = ""
        ' The first value fills the capitolo field and is left empty. The factor a and
        ' EquivalenteAnnuale are both taken at index Periodo.
        dsStampa.Tables("g15459").Rows.Add(descrizione, Valuta.DatiInput.R, Valuta.DatiInput.Ri, Valuta.DatiInput.Periodo, CG.ToString("N2"),
                                           Valuta.DatiOutput.CostoGlobale.ToString("N2"), "Equivalente annuale", Valuta.DatiInput.Periodo, Valuta.DatiOutput.a(Valuta.DatiOutput.Periodo).ToString("N3"), Valuta.DatiOutput.EquivalenteAnnuale(Valuta.DatiOutput.Periodo).ToString("N2"))
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'Lista15459CostiIniziali
        dsStampa = New DataSet
        dsStampa.Tables.Add("15459CostiIniziali")
        dsStampa.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali", GetType(String))
        dsStampa.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_costo", GetType(String))
        dsStampa.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_qnt", GetType(String))
        dsStampa.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_det", GetType(String))
        dsStampa.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_tot", GetType(String))
        dsStampa.Tables("15459CostiIniziali").Columns.Add("15459CostiIniziali_sost", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("15459CostiIniziali", String.Empty)
        listaCommand.Add(entry)

        Dim ciTot As Double = 0
        Dim ciSost As Double = 0
        Dim spesa As Double
        ' Each initial cost lists unit cost, quantity, deductibility, quantity × cost, and the
        ' replacement cost from GetCostoSostituzioni, shown as "-" when that cost is 0. Both
        ' totals accumulate across the loop.
        If Valuta.DatiInput.CostiIniziali IsNot Nothing AndAlso Valuta.DatiInput.CostiIniziali.Count > 0 Then
            For Each toto As TERMOLOG.Archivi.Certificazione.clCosto In Valuta.DatiInput.CostiIniziali
                spesa = Valuta.GetCostoSostituzioni(toto)

                dsStampa.Tables("15459CostiIniziali").Rows.Add(toto.Descrizione, toto.Costo.ToString("N2"), toto.Quantita, IIf(toto.Detraibile, "Sì", "No"), (toto.Quantita * toto.Costo).ToString("N2"), IIf(spesa = 0, "-", spesa.ToString("N2")))
                ciTot += toto.Quantita * toto.Costo
                ciSost += spesa
            Next
        End If

        ' The Totale row is added even when there are no items, so this region always prints at
        ' least one row.
        dsStampa.Tables("15459CostiIniziali").Rows.Add("Totale", "", "", "", ciTot.ToString("N2"), IIf(ciSost = 0, "-", ciSost.ToString("N2")))
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'Lista15459CostiManutenzione
        dsStampa = New DataSet
        dsStampa.Tables.Add("15459CostiManutenzione")
        dsStampa.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione", GetType(String))
        dsStampa.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione_incidenza", GetType(String))
        dsStampa.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione_valore", GetType(String))
        dsStampa.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione_agg", GetType(String))
        dsStampa.Tables("15459CostiManutenzione").Columns.Add("15459CostiManutenzione_anno", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("15459CostiManutenzione", String.Empty)
        listaCommand.Add(entry)

        ciTot = 0

        If Valuta.DatiInput.CostiManutenzioneRicavati IsNot Nothing AndAlso Valuta.DatiInput.CostiManutenzioneRicavati.Count > 0 Then
            For Each toto As TERMOLOG.Archivi.Certificazione.clCosto In Valuta.DatiInput.CostiManutenzioneRicavati
                ' Annual maintenance is cost × quantity × percentage / 100 plus the fixed part;
                ' cost 5000, quantity 1, 2 % and fixed 30 give 130.
                dsStampa.Tables("15459CostiManutenzione").Rows.Add(toto.Descrizione, toto.CostoManutenzione_Perc.ToString("N2"), (toto.Quantita * toto.Costo).ToString("N2"), toto.CostoManutenzione_Fisso.ToString("N2"), ((toto.Costo * toto.Quantita * toto.CostoManutenzione_Perc / 100) + (toto.CostoManutenzione_Fisso)).ToString("N2"))
                ciTot += (toto.Costo * toto.Quantita * toto.CostoManutenzione_Perc / 100) + (toto.CostoManutenzione_Fisso)
            Next
        End If

        dsStampa.Tables("15459CostiManutenzione").Rows.Add("Totale", "", "", "", ciTot.ToString("N2"))
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'Lista15459CostiSmaltimentoNominali
        dsStampa = New DataSet
        dsStampa.Tables.Add("15459CostiSmaltimentoNominali")
        dsStampa.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali", GetType(String))
        dsStampa.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali_incidenza", GetType(String))
        dsStampa.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali_valore", GetType(String))
        dsStampa.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali_agg", GetType(String))
        dsStampa.Tables("15459CostiSmaltimentoNominali").Columns.Add("15459CostiSmaltimentoNominali_tot", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("15459CostiSmaltimentoNominali", String.Empty)
        listaCommand.Add(entry)

        ciTot = 0
        ' No rows are written unless both lists exist. The derived entries use the same
        ' percentage-plus-fixed formula as maintenance.
        If Valuta.DatiInput.CostiSmaltimentoRicavati IsNot Nothing AndAlso Valuta.DatiInput.CostiSmaltimento IsNot Nothing AndAlso (Valuta.DatiInput.CostiSmaltimentoRicavati.Count + Valuta.DatiInput.CostiSmaltimento.Count > 0) Then
            For Each toto As TERMOLOG.Archivi.Certificazione.clCosto In Valuta.DatiInput.CostiSmaltimentoRicavati
                dsStampa.Tables("15459CostiSmaltimentoNominali").Rows.Add(toto.Descrizione, toto.CostoSmaltimento_Perc.ToString("N2"), (toto.Quantita * toto.Costo).ToString("N2"), toto.CostoSmaltimento_Fisso.ToString("N2"), ((toto.Costo * toto.Quantita * toto.CostoSmaltimento_Perc / 100) + (toto.CostoSmaltimento_Fisso)).ToString("N2"))
                ciTot += (toto.Costo * toto.Quantita * toto.CostoSmaltimento_Perc / 100) + (toto.CostoSmaltimento_Fisso)
            Next

            For Each toto As TERMOLOG.Archivi.Certificazione.clCosto In Valuta.DatiInput.CostiSmaltimento
                ' Direct disposal entries print 0.00 in the two percentage-based columns and show
                ' their full quantity × cost as both the fixed part and the total.
                dsStampa.Tables("15459CostiSmaltimentoNominali").Rows.Add(toto.Descrizione, "0.00", "0.00", (toto.Quantita * toto.Costo).ToString("N2"), (toto.Quantita * toto.Costo).ToString("N2"))
                ciTot += (toto.Quantita * toto.Costo)
            Next
        End If

        dsStampa.Tables("15459CostiSmaltimentoNominali").Rows.Add("Totale", "", "", "", ciTot.ToString("N2"))

        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'Lista15459CostiSmaltimentoAttualiz
        dsStampa = New DataSet
        dsStampa.Tables.Add("15459CostiSmaltimentoAttualiz")
        dsStampa.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati", GetType(String))
        dsStampa.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_vita", GetType(String))
        dsStampa.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_anno", GetType(String))
        dsStampa.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_costo", GetType(String))
        dsStampa.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_tasso", GetType(String))
        dsStampa.Tables("15459CostiSmaltimentoAttualiz").Columns.Add("15459CostiSmaltimentoAttualizzati_valore", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("15459CostiSmaltimentoAttualiz", String.Empty)
        listaCommand.Add(entry)

        ciTot = 0

        Dim r_costiPeriodiciVita = Valuta.CostiPerTipo(Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento)
        If r_costiPeriodiciVita IsNot Nothing AndAlso r_costiPeriodiciVita.Count > 0 Then
            ' The loop walks Valuta.Costi by index rather than the filtered list, because that
            ' index is the column used in ValoriFinali and ValoriAttualizzati. The filtered list
            ' only decides whether the loop runs; the tables below follow the same pattern.
            For cnt As Integer = 0 To Valuta.Costi.Count - 1
                Dim stc As Archivi.Certificazione.clCosto_Calcolo = Valuta.Costi(cnt)
                If stc.Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento Then
                    ' anno is the smaller of AnnoFine and Periodo.
                    Dim anno As Integer = IIf(stc.AnnoFine < Valuta.DatiOutput.Periodo, stc.AnnoFine, Valuta.DatiOutput.Periodo)
                    ' When Periodo is at least twice AnnoFine the rate cell shows "VAR", otherwise
                    ' Rd(anno). Periodo 30 with AnnoFine 15 gives 2 and "VAR"; with AnnoFine 20 it
                    ' gives 1.5 and Rd(20). The "/" operator performs floating-point division.
                    dsStampa.Tables("15459CostiSmaltimentoAttualiz").Rows.Add(stc.Descrizione, stc.AnnoFine, Valuta.DatiOutput.Periodo, stc.Costo.ToString("N2"), IIf(Valuta.DatiOutput.Periodo / stc.AnnoFine >= 2, "VAR", Valuta.DatiOutput.Rd(anno).ToString("N3")), Valuta.DatiOutput.ValoriFinali(Valuta.DatiOutput.Periodo, cnt).ToString("N2"))
                    ciTot += Valuta.DatiOutput.ValoriFinali(Valuta.DatiOutput.Periodo, cnt)
                End If
            Next
        End If

        dsStampa.Tables("15459CostiSmaltimentoAttualiz").Rows.Add("Totale", "", "", "", "", ciTot.ToString("N2"))

        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'Lista15459CostiPeriodici
        dsStampa = New DataSet
        dsStampa.Tables.Add("15459CostiPeriodici")
        dsStampa.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici", GetType(String))
        dsStampa.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici_anno", GetType(String))
        dsStampa.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici_annualita", GetType(String))
        dsStampa.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici_tasso", GetType(String))
        dsStampa.Tables("15459CostiPeriodici").Columns.Add("15459CostiPeriodici_tot", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("15459CostiPeriodici", String.Empty)
        listaCommand.Add(entry)

        ciTot = 0

        r_costiPeriodiciVita = Valuta.CostiPerTipo(Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici)
        If r_costiPeriodiciVita IsNot Nothing AndAlso r_costiPeriodiciVita.Count > 0 Then
            For cnt As Integer = 0 To Valuta.Costi.Count - 1
                Dim stc As Archivi.Certificazione.clCosto_Calcolo = Valuta.Costi(cnt)
                ' Only periodic costs with a positive amount are listed here, using fpv at anno
                ' and ValoriAttualizzati at (anno, cnt).
                If stc.Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici AndAlso stc.Costo > 0 Then
                    Dim anno As Integer = IIf(stc.AnnoFine < Valuta.DatiOutput.Periodo, stc.AnnoFine, Valuta.DatiOutput.Periodo)
                    dsStampa.Tables("15459CostiPeriodici").Rows.Add(stc.Descrizione, stc.Costo.ToString("N2"), stc.AnnoFine, Valuta.DatiOutput.fpv(anno).ToString("N3"), Valuta.DatiOutput.ValoriAttualizzati(anno, cnt).ToString("N2"))
                    ciTot += Valuta.DatiOutput.ValoriAttualizzati(anno, cnt)
                End If
            Next
        End If
        dsStampa.Tables("15459CostiPeriodici").Rows.Add("Totale", "", "", "", ciTot.ToString("N2"))

        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'Lista15459RicaviPeriodici
        dsStampa = New DataSet
        dsStampa.Tables.Add("15459RicaviPeriodici")
        dsStampa.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici", GetType(String))
        dsStampa.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici_anno", GetType(String))
        dsStampa.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici_annualita", GetType(String))
        dsStampa.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici_tasso", GetType(String))
        dsStampa.Tables("15459RicaviPeriodici").Columns.Add("15459RicaviPeriodici_tot", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("15459RicaviPeriodici", String.Empty)
        listaCommand.Add(entry)

        ciTot = 0

        r_costiPeriodiciVita = Valuta.CostiPerTipo(Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici)
        If r_costiPeriodiciVita IsNot Nothing AndAlso r_costiPeriodiciVita.Count > 0 Then
            For cnt As Integer = 0 To Valuta.Costi.Count - 1
                Dim stc As Archivi.Certificazione.clCosto_Calcolo = Valuta.Costi(cnt)
                ' Rows here are the CostiPeriodici entries with an amount of zero or less, the
                ' complement of the previous table. The loop runs only when CostiPerTipo returns
                ' RicaviPeriodici entries.
                If stc.Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici AndAlso stc.Costo <= 0 Then
                    Dim anno As Integer = IIf(stc.AnnoFine < Valuta.DatiOutput.Periodo, stc.AnnoFine, Valuta.DatiOutput.Periodo)
                    dsStampa.Tables("15459RicaviPeriodici").Rows.Add(stc.Descrizione, stc.Costo.ToString("N2"), stc.AnnoFine, Valuta.DatiOutput.fpv(anno).ToString("N3"), Valuta.DatiOutput.ValoriAttualizzati(anno, cnt).ToString("N2"))
                    ciTot += Valuta.DatiOutput.ValoriAttualizzati(anno, cnt)
                End If
            Next
        End If

        dsStampa.Tables("15459RicaviPeriodici").Rows.Add("Totale", "", "", "", ciTot.ToString("N2"))
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'Lista15459CostiUnaTantum
        dsStampa = New DataSet
        dsStampa.Tables.Add("15459CostiUnaTantum")
        dsStampa.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum", GetType(String))
        dsStampa.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum_anno", GetType(String))
        dsStampa.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum_annualita", GetType(String))
        dsStampa.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum_tasso", GetType(String))
        dsStampa.Tables("15459CostiUnaTantum").Columns.Add("15459CostiUnaTantum_tot", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("15459CostiUnaTantum", String.Empty)
        listaCommand.Add(entry)

        ciTot = 0

        r_costiPeriodiciVita = Valuta.CostiPerTipo(Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum)
        If r_costiPeriodiciVita IsNot Nothing AndAlso r_costiPeriodiciVita.Count > 0 Then
            For cnt As Integer = 0 To Valuta.Costi.Count - 1
                Dim stc As Archivi.Certificazione.clCosto_Calcolo = Valuta.Costi(cnt)
                If stc.Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum Then
                    Dim anno As Integer = IIf(stc.AnnoFine < Valuta.DatiOutput.Periodo, stc.AnnoFine, Valuta.DatiOutput.Periodo)
                    ' One-off costs use Rd at anno and ValoriFinali at (anno, cnt). The second and
                    ' third cells carry the amount and AnnoInizio.
                    dsStampa.Tables("15459CostiUnaTantum").Rows.Add(stc.Descrizione, stc.Costo.ToString("N2"), stc.AnnoInizio, Valuta.DatiOutput.Rd(anno).ToString("N3"), Valuta.DatiOutput.ValoriFinali(anno, cnt).ToString("N2"))
                    ciTot += Valuta.DatiOutput.ValoriFinali(anno, cnt)
                End If
            Next
        End If

        dsStampa.Tables("15459CostiUnaTantum").Rows.Add("Totale", "", "", "", ciTot.ToString("N2"))

        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'Lista15459Valorifinali
        dsStampa = New DataSet
        dsStampa.Tables.Add("15459Valorifinali")
        dsStampa.Tables("15459Valorifinali").Columns.Add("15459Valorifinali", GetType(String))
        dsStampa.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_vita", GetType(String))
        dsStampa.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_inizio", GetType(String))
        dsStampa.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_uso", GetType(String))
        dsStampa.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_fine", GetType(String))
        dsStampa.Tables("15459Valorifinali").Columns.Add("15459Valorifinali_att", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("15459Valorifinali", String.Empty)
        listaCommand.Add(entry)

        ciTot = 0

        r_costiPeriodiciVita = Valuta.CostiPerTipo(Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.ValoriFinali)
        If r_costiPeriodiciVita IsNot Nothing AndAlso r_costiPeriodiciVita.Count > 0 Then
            For idx As Integer = 0 To Valuta.Costi.Count - 1
                Dim fi As Archivi.Certificazione.clCosto_Calcolo = Valuta.Costi(idx)
                If fi.Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.ValoriFinali Then
                    ' perc is (Periodo Mod AnnoFine) / AnnoFine; Periodo 30 with AnnoFine 20 gives
                    ' 10 / 20, printed "0.50".
                    Dim perc As Double = (Valuta.DatiInput.Periodo Mod fi.AnnoFine) / fi.AnnoFine
                    Dim valoreFinale As Double = Valuta.GetValoreFinale(Valuta.Costi(idx), Valuta.DatiInput.Periodo)
                    ' The fifth cell undoes the discounting by dividing the final value by
                    ' Rd(Periodo).
                    dsStampa.Tables("15459Valorifinali").Rows.Add(fi.Descrizione, fi.AnnoFine, fi.Costo.ToString("N2"), perc.ToString("N2"), (valoreFinale / Valuta.DatiOutput.Rd(Valuta.DatiInput.Periodo)).ToString("N2"), valoreFinale.ToString("N2"))
                    ciTot += valoreFinale
                End If
            Next
        End If

        dsStampa.Tables("15459Valorifinali").Rows.Add("Totale", "", "", "", "", ciTot.ToString("N2"))

        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'Lista15459Detrazionifiscali
        dsStampa = New DataSet
        dsStampa.Tables.Add("15459Detrazionifiscali")
        dsStampa.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali", GetType(String))
        dsStampa.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali_anno", GetType(String))
        dsStampa.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali_annualita", GetType(String))
        dsStampa.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali_tasso", GetType(String))
        dsStampa.Tables("15459Detrazionifiscali").Columns.Add("15459Detrazionifiscali_tot", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("15459Detrazionifiscali", String.Empty)
        listaCommand.Add(entry)

        ciTot = 0

        ' The Where filter keeps only Incentivi entries with negative amounts, the same condition
        ' used inside the loop.
        r_costiPeriodiciVita = Valuta.CostiPerTipo(Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi).Where(Function(x) x.Costo < 0)
        If r_costiPeriodiciVita IsNot Nothing AndAlso r_costiPeriodiciVita.Count > 0 Then
            For cnt As Integer = 0 To Valuta.Costi.Count - 1
                Dim stc As Archivi.Certificazione.clCosto_Calcolo = Valuta.Costi(cnt)
                ' Every deduction uses the factor and the discounted value at year Periodo,
                ' regardless of the entry's own years.
                If stc.Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi AndAlso stc.Costo < 0 Then
                    dsStampa.Tables("15459Detrazionifiscali").Rows.Add(stc.Descrizione, stc.Costo.ToString("N2"), stc.AnnoFine, Valuta.DatiOutput.fpv(Valuta.DatiOutput.Periodo).ToString("N3"), Valuta.DatiOutput.ValoriAttualizzati(Valuta.DatiOutput.Periodo, cnt).ToString("N2"))
                    ciTot += Valuta.DatiOutput.ValoriAttualizzati(Valuta.DatiOutput.Periodo, cnt)
                End If
            Next
        End If

        dsStampa.Tables("15459Detrazionifiscali").Rows.Add("Totale", "", "", "", ciTot.ToString("N2"))

        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'andamento15459
        Dim vita As Integer = Valuta.DatiInput.Periodo
        ' nblock is the number of five-year rows, rounded up. Twelve annual values give 12 \ 5 =
        ' 2, plus 1 for the remainder, so the rows cover years 0–4, 5–9 and 10–11, the last
        ' followed by three "-" cells.
        Dim nblock As Integer = Valuta.DatiOutput.CostiAnnuali.Length \ 5
        If Valuta.DatiOutput.CostiAnnuali.Length Mod 5 <> 0 Then nblock += 1

        dsStampa = New DataSet
        dsStampa.Tables.Add("andamento15459")
        dsStampa.Tables("andamento15459").Columns.Add("Anno0", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("Anno1", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("Anno2", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("Anno3", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("Anno4", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("CostoA0", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("CostoA1", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("CostoA2", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("CostoA3", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("CostoA4", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("Benef0", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("Benef1", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("Benef2", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("Benef3", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("Benef4", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("FlusCas0", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("FlusCas1", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("FlusCas2", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("FlusCas3", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("FlusCas4", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("FlusCum0", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("FlusCum1", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("FlusCum2", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("FlusCum3", GetType(String))
        dsStampa.Tables("andamento15459").Columns.Add("FlusCum4", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("andamento15459", String.Empty)
        listaCommand.Add(entry)

        With Valuta.DatiOutput
            Dim anno(4) As String
            Dim c(4) As String
            Dim b(4) As String
            Dim fc(4) As String
            Dim fcum(4) As String

            For idx As Integer = 0 To nblock - 1
                For cnt As Integer = 0 To 4
                    ' Benifici, FlussiCassa and FlussiCumulato are read at the same index as
                    ' CostiAnnuali.
                    If cnt + 5 * idx < .CostiAnnuali.Length Then
                        anno(cnt) = "Anno " & (cnt + 5 * idx)
                        c(cnt) = .CostiAnnuali(cnt + 5 * idx).ToString("N2")
                        b(cnt) = .Benifici(cnt + 5 * idx).ToString("N2")
                        fc(cnt) = .FlussiCassa(cnt + 5 * idx).ToString("N2")
                        fcum(cnt) = .FlussiCumulato(cnt + 5 * idx).ToString("N2")
                    Else
                        anno(cnt) = "-"
                        c(cnt) = "-"
                        b(cnt) = "-"
                        fc(cnt) = "-"
                        fcum(cnt) = "-"
                    End If
                Next

                dsStampa.Tables("andamento15459").Rows.Add(anno(0), anno(1), anno(2), anno(3), anno(4), c(0), c(1), c(2), c(3), c(4), b(0), b(1), b(2), b(3), b(4), fc(0), fc(1), fc(2), fc(3), fc(4), fcum(0), fcum(1), fcum(2), fcum(3), fcum(4))
            Next
        End With

        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'indici15459
        dsStampa = New DataSet
        dsStampa.Tables.Add("indici15459")
        dsStampa.Tables("indici15459").Columns.Add("costoRes", GetType(String))
        dsStampa.Tables("indici15459").Columns.Add("IP", GetType(String))
        dsStampa.Tables("indici15459").Columns.Add("TRatt", GetType(String))
        dsStampa.Tables("indici15459").Columns.Add("CostoGlob", GetType(String))
        dsStampa.Tables("indici15459").Columns.Add("Incentivo", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("indici15459", String.Empty)
        listaCommand.Add(entry)

        With Valuta.DatiOutput
            'netti
            Dim incentivo As Double = 0
            ' incentivo is minus the sum of the discounted negative incentives at year vita, so it
            ' prints as a positive figure when those values are negative.
            For cnt As Integer = 0 To Valuta.Costi.Count - 1
                If Valuta.Costi(cnt).Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi AndAlso Valuta.Costi(cnt).Costo < 0 Then
                    incentivo -= .ValoriAttualizzati(vita, cnt)
                End If
            Next

            ' Payback time is rounded to one decimal away from zero (7.25 becomes 7.3), or printed
            ' as "Non raggiunto" when TempoRitornoRaggiunto is False.
            dsStampa.Tables("indici15459").Rows.Add(.ValoreFinale.ToString("N2"), .IP.ToString("N3"), IIf(.TempoRitornoRaggiunto, Math.Round(.TempoRitornoEsatto, 1, MidpointRounding.AwayFromZero).ToString("N1"), "Non raggiunto"), .CostoGlobale.ToString("N2"), incentivo.ToString("N2"))

        End With

        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        dsStampa = New DataSet
        dsStampa.Tables.Add("grafici")
        dsStampa.Tables("grafici").Columns.Add("grafico15459_2", GetType(Image))
        dsStampa.Tables("grafici").Columns.Add("grafico15459_3", GetType(Image))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("grafici", String.Empty)
        listaCommand.Add(entry)

        Dim im As Image = Nothing
        Dim im2 As Image = Nothing

        Dim fileMin As String
        ' Two chart files per generator are read from ClGlobal.folderTemp and deleted right after
        ' loading, so they must be written again before this chapter is printed a second time. A
        ' missing file leaves its image Nothing.
        fileMin = IO.Path.Combine(ClGlobal.folderTemp, "grafico-" & gene.GUID & ".png")
        If (File.Exists(fileMin)) Then
            im = Immagini.CaricaImmagine(fileMin)
            File.Delete(fileMin)
        End If

        fileMin = IO.Path.Combine(ClGlobal.folderTemp, "grafico2-" & gene.GUID & ".png")
        If (File.Exists(fileMin)) Then
            im2 = Immagini.CaricaImmagine(fileMin)
            File.Delete(fileMin)
        End If

        dsStampa.Tables("grafici").Rows.Add(im, im2)
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        'PDC
        dsStampa = New DataSet
        dsStampa.Tables.Add("PDC")
        dsStampa.Tables("PDC").Columns.Add("nome", GetType(String))

        listaCommand.Clear()
        entry = New Collections.DictionaryEntry("PDC", String.Empty)
        listaCommand.Add(entry)

        dsStampa.Tables("PDC").Rows.Add(gene.Nome)
        doc.MailMerge.ExecuteNestedGroup(dsStampa, listaCommand)

        ' No delete is needed here, because the file was removed at the start and recreated from
        ' the template.
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub


    Private Sub stampaCap06(ByRef nomeFileFinale As String)
        On Error Resume Next
        Dim template As String
        template = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC_cap06.docx")

        File.Copy(template, nomeFileFinale, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()
    End Sub

    ''FUNZIONI DI RIEMPIMENTO
    Private Shared Sub CancellaGruppo(gruppo As String, doc As Syncfusion.DocIO.DLS.WordDocument, commands As Collections.ArrayList, ByRef entry As Collections.DictionaryEntry, ByRef datasetStampa As DataSet, noncompilato As Boolean)
        ' Merges group gruppo using a one-column table. With noncompilato True the table has no
        ' row, so RemoveEmptyGroup drops the region; with False it has one blank row, so the
        ' region is kept once. entry and datasetStampa come back pointing to this table.
        On Error Resume Next
        commands.Clear()
        entry = New Collections.DictionaryEntry(gruppo, String.Empty)
        commands.Add(entry)

        datasetStampa = New DataSet
        datasetStampa.Tables.Add(gruppo)
        datasetStampa.Tables(gruppo).Columns.Add("Anesa", GetType(String))

        ' The empty True branch is what removes the group: no row is added.
        If noncompilato Then

        Else
            datasetStampa.Tables(gruppo).Rows.Add("")
        End If

        doc.MailMerge.ExecuteNestedGroup(datasetStampa, commands)
    End Sub

    ''' <summary>
    ''' Builds, without merging, the table for one opaque structure type with columns nome, verso,
    ''' spessore, trasm and capacita. The caller's dataset, command list and entry are replaced
    ''' through ByRef and the entry is also returned, so the caller must run ExecuteNestedGroup
    ''' afterwards.
    ''' </summary>
    Private Shared Function CompilaOpaca(ByRef datasetStampa As DataSet, ByRef commands As Collections.ArrayList, ByRef entry As Collections.DictionaryEntry, gruppo As String, tipoopaca As String) As Collections.DictionaryEntry
        On Error Resume Next

        commands.Clear()
        datasetStampa = New DataSet
        datasetStampa.Tables.Add(gruppo)
        datasetStampa.Tables(gruppo).Columns.Add("nome", GetType(String))
        datasetStampa.Tables(gruppo).Columns.Add("verso", GetType(String))
        datasetStampa.Tables(gruppo).Columns.Add("spessore", GetType(String))
        datasetStampa.Tables(gruppo).Columns.Add("trasm", GetType(String))
        datasetStampa.Tables(gruppo).Columns.Add("capacita", GetType(String))

        entry = New Collections.DictionaryEntry(gruppo, String.Empty)
        commands.Add(entry)

        Dim eOpaca As New Elementi.Opaca
        ' Structure details are read from relazione.rel in ClGlobal.folderTemp, so that file has
        ' to be present before the report is printed.
        Dim nomefile As String = Path.Combine(ClGlobal.folderTemp, "relazione.rel")

        For Each stopa As clStruttura In frmMAIN.ilProgetto.strutture
            ' Structures are selected by an exact match of tipo against tipoopaca, for example
            ' "Parete".
            If (stopa.tipo <> tipoopaca) Then Continue For

            ' One Opaca instance is reloaded by iddb for each structure, and only its
            ' Sfasamento_C1 is printed, in the capacita column. The spessore column holds S with
            ' no decimals.
            eOpaca.RetrieveFromId(nomefile, stopa.iddb, False, Nothing)
            datasetStampa.Tables(gruppo).Rows.Add(stopa.nome, stopa.verso, stopa.S.ToString("N0"), stopa.U.ToString("N3"), eOpaca.Sfasamento_C1.ToString("N2"))
        Next

        ' A "-" row keeps the region when no structure matches.
        If datasetStampa.Tables(gruppo).Rows.Count = 0 Then
            datasetStampa.Tables(gruppo).Rows.Add("-", "", "", "", "")
        End If

        Return entry
    End Function

    ''' <summary>
    ''' Works like CompilaOpaca but for windows: it matches tipo "Finestra" and prints the first
    ''' glass name and the first frame description read from relazione.rel.
    ''' </summary>
    Private Shared Function CompilaFinestra(ByRef datasetStampa As DataSet, ByRef commands As Collections.ArrayList, ByRef entry As Collections.DictionaryEntry, gruppo As String) As Collections.DictionaryEntry
        On Error Resume Next

        commands.Clear()
        datasetStampa = New DataSet

        datasetStampa.Tables.Add(gruppo)
        datasetStampa.Tables(gruppo).Columns.Add("nome", GetType(String))
        datasetStampa.Tables(gruppo).Columns.Add("verso", GetType(String))
        datasetStampa.Tables(gruppo).Columns.Add("vetro", GetType(String))
        datasetStampa.Tables(gruppo).Columns.Add("telaio", GetType(String))
        datasetStampa.Tables(gruppo).Columns.Add("trasm", GetType(String))

        entry = New Collections.DictionaryEntry(gruppo, String.Empty)
        commands.Add(entry)

        Dim efin As New Elementi.Finestra
        Dim nomefile As String = Path.Combine(ClGlobal.folderTemp, "relazione.rel")

        For Each stopa As clStruttura In frmMAIN.ilProgetto.strutture
            If (stopa.tipo <> "Finestra") Then Continue For

            efin.RetrieveFromId(nomefile, stopa.iddb, Nothing)
            datasetStampa.Tables(gruppo).Rows.Add(stopa.nome, stopa.verso, efin.primoVetro.NomeOpaca_Vetro, efin.primoTelaio.DescrizioneEstesa, stopa.U.ToString("N3"))
        Next

        If datasetStampa.Tables(gruppo).Rows.Count = 0 Then
            datasetStampa.Tables(gruppo).Rows.Add("-", "", "", "", "")
        End If

        Return entry
    End Function

    ''' <summary>
    ''' Formats numero with numeroDecimali decimals in the current culture; -5.126 with 2 gives
    ''' "-5.13". NaN, infinity or a formatting error give "-".
    ''' </summary>
    Private Function bonificaNumero(numero As Double, numeroDecimali As Byte) As String
        Try
            If Double.IsNaN(numero) OrElse Double.IsInfinity(numero) Then Return "-"

            Return numero.ToString("N" & numeroDecimali)

        Catch ex As Exception
            Return "-"
        End Try
    End Function

    ''' <summary>
    ''' Maps a diameter label to the factor multiplied into vv in stampaCap04d. Labels not listed
    ''' give 1.
    ''' </summary>
    Private Function velocita(d As String) As Single
        Select Case d
            Case "3/8"
                Return 1
            Case "1/2"
                Return 1
            Case "3/4"
                Return 1.1
            Case "1"
                Return 1.3
            Case "1-1/4"
                Return 1.6
            Case "1-1/2"
                Return 1.8
            Case "3"
                Return 2.5
            Case "3-1/2"
                Return 2.5
            Case "4"
                Return 2.5
            Case "10 mm"
                Return 1
            Case "12 mm"
                Return 1
            Case "14 mm"
                Return 1
            Case "16 mm"
                Return 1.1
            Case Else
                Return 1

        End Select
    End Function

    ''' <summary>
    ''' Maps a diameter label to the value whose half, divided by 1000, is squared for vv in
    ''' stampaCap04d. Inch labels return the label times 25.4 ("1-1/4" gives 31.75), the "mm" labels
    ''' return half their number ("16 mm" gives 8), and anything else returns 0, which makes vv 0.
    ''' </summary>
    Private Function valutadiametro(d As String) As Single
        Select Case d
            Case "3/8"
                Return 9.525
            Case "1/2"
                Return 12.7
            Case "3/4"
                Return 19.05
            Case "1"
                Return 25.4
            Case "1-1/4"
                Return 31.75
            Case "1-1/2"
                Return 38.1
            Case "3"
                Return 76.2
            Case "3-1/2"
                Return 88.9
            Case "4"
                Return 101.6
            Case "10 mm"
                Return 5
            Case "12 mm"
                Return 6
            Case "14 mm"
                Return 7
            Case "16 mm"
                Return 8
            Case Else
                Return 0

        End Select
    End Function

End Class
