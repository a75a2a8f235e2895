' Builds a multi-chapter Word report on the building model from .doc templates filled by
' Syncfusion DocIO mail merge. StampaTutto is the only public entry point: it calls the private
' Stampa methods in chapter order, and each one returns the path of a temp file. StampaTutto then
' appends those files into one document, deletes them, runs ApplicaStile and saves the result.
' Chapters that loop over units, zones, locales or devices first build one temp file per item and
' join them into a chapter file the same way. The envelope calculation is computed once per
' instance through Involucro and shared by every chapter that reads zones, and each Stampa method
' runs under On Error Resume Next.
Imports TERMOLOG.Strumenti

Public Class clStampaRelazioneModello

    ''' <summary>
    ''' Building, project and temp folder are read from the ClGlobal globals when the instance is
    ''' created. A report therefore describes the project that was current at construction, so
    ''' create a new instance after switching projects.
    ''' </summary>
    Private p_ed As TERMOLOG.Archivi.Edificio.Edificio = TERMOLOG.Archivi.ClGlobal.edificio
    Private p_prog As TERMOLOG.Archivi.clProgetto = TERMOLOG.Archivi.ClGlobal.prog
    Private foldertemp As String = TERMOLOG.Archivi.ClGlobal.folderTemp
    ''' <summary>
    ''' Optional progress bar that StampaTutto advances by one for each chapter it generates.
    ''' Nothing means no progress is shown, and every use is guarded by an IsNothing check.
    ''' </summary>
    Private pg As System.Windows.Forms.ProgressBar

    ''' <summary>
    ''' The bar is only stored here; no maximum is set, so the caller should size it to the number
    ''' of chapters it requests.
    ''' </summary>
    Public Sub New(Optional ByRef pg As System.Windows.Forms.ProgressBar = Nothing)
        Me.pg = pg
    End Sub

    ''' <summary>
    ''' Loads an image from disk and returns a copy resized by Immagini.Ridimensiona with the value
    ''' 600. It is used for the 3D views merged into chapter 4.
    ''' </summary>
    Private Function CaricaRidimensionata(ByVal percorso As String) As Drawing.Image
        Dim originale As Drawing.Image = Immagini.CaricaImmagine(percorso)
        Dim ridotta As Drawing.Image = Immagini.Ridimensiona(originale, 600)
        ' Ridimensiona may hand back the very object it received. The original is disposed only
        ' when a different image came back, so the returned image is never disposed here.
        If Not IsNothing(originale) AndAlso Not ReferenceEquals(originale, ridotta) Then originale.Dispose()
        Return ridotta
    End Function
    ''' <summary>
    ''' Cache for the envelope result; it stays Nothing until Involucro is first read.
    ''' </summary>
    Private istanzaINVOLUCRO As clInvolucro
    ''' <summary>
    ''' Lazily computes and caches the envelope, so chapters 2, 4, 5, 7 and 8 (zones) and chapter 3
    ''' (adjacent zones) all read the same result within one report. Changes to the building made
    ''' after the first read are not picked up by this instance.
    ''' </summary>
    Private ReadOnly Property Involucro As clInvolucro
        Get
            ' The full calculation (E_QUANTO_CALCOLO.Tutto) runs for the current building GUID and
            ' writes to the project's own folderTemp, not to the foldertemp field.
            If istanzaINVOLUCRO Is Nothing Then istanzaINVOLUCRO = mdRisultati11300.CalcolaInvolucro(p_ed.GUID, TERMOLOG.Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto, p_ed, p_prog, p_prog.folderTemp)
            Return istanzaINVOLUCRO
        End Get
    End Property

    ''' <summary>
    ''' capitoli is indexed by chapter slot: 0 cover, 1 to 4 chapters 1 to 4, 5/6/7 chapter 5 for
    ''' heating, hot water and cooling, 8 chapter 6, and 9 to 11 chapters 7 to 9. Entries past index
    ''' 11 match no Case, and a shorter list simply omits the later slots. The result is the saved
    ''' path, or an empty string when nothing was assembled.
    ''' </summary>
    Public Function StampaTutto(ByVal capitoli As List(Of Boolean), Optional nomeOutput As String = "") As String
        ' Reloads the personal records on the global building before any chapter reads Anagrafica
        ' (cover and chapter 2). This is the same object as p_ed unless the global was reassigned
        ' after construction.
        TERMOLOG.Archivi.ClGlobal.edificio.RicaricaAnagrafiche()

        ' With no name given, the report goes to RelazioneModello.doc in the temp folder and
        ' overwrites any earlier report there.
        If nomeOutput = "" Then nomeOutput = IO.Path.Combine(foldertemp, "RelazioneModello.doc")

        ' doc starts as Nothing and is passed to AccodaFile for every chapter file; whether it is
        ' set afterwards decides between saving and returning an empty string.
        Dim doc As Syncfusion.DocIO.DLS.WordDocument = Nothing
        Dim lista As New List(Of String)
        Dim listaPath As New List(Of String)

        ' Slots are visited in index order, so chapters appear in the report in slot order
        ' whatever order the caller set the flags in.
        For i As Integer = 0 To capitoli.Count - 1
            If capitoli(i) Then
                Select Case i
                    Case 0
                        lista.Add(StampaCopertina())
                        ' The bar advances after a chapter method returns, whether or not that
                        ' chapter produced a usable file.
                        If Not IsNothing(pg) Then
                            pg.Increment(1)
                            pg.Refresh()
                        End If

                    Case 1
                        lista.Add(StampaCapitolo1())
                        If Not IsNothing(pg) Then
                            pg.Increment(1)
                            pg.Refresh()
                        End If

                    Case 2
                        lista.Add(StampaCapitolo2())
                        If Not IsNothing(pg) Then
                            pg.Increment(1)
                            pg.Refresh()
                        End If

                    Case 3
                        lista.Add(StampaCapitolo3())
                        If Not IsNothing(pg) Then
                            pg.Increment(1)
                            pg.Refresh()
                        End If

                    Case 4
                        lista.Add(StampaCapitolo4())
                        If Not IsNothing(pg) Then
                            pg.Increment(1)
                            pg.Refresh()
                        End If

                    ' Slots 5, 6 and 7 share StampaCapitolo5 with a different service. Its temp
                    ' names include the service name, so the three calls never overwrite each
                    ' other's final files.
                    Case 5
                        lista.Add(StampaCapitolo5(TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H))
                        If Not IsNothing(pg) Then
                            pg.Increment(1)
                            pg.Refresh()
                        End If

                    Case 6
                        lista.Add(StampaCapitolo5(TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W))
                        If Not IsNothing(pg) Then
                            pg.Increment(1)
                            pg.Refresh()
                        End If

                    Case 7
                        lista.Add(StampaCapitolo5(TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C))
                        If Not IsNothing(pg) Then
                            pg.Increment(1)
                            pg.Refresh()
                        End If

                    ' Slot 8 produces chapter 6, the solar section; the chapter numbers of the
                    ' methods are one lower than their slot index from here on.
                    Case 8
                        lista.Add(StampaCapitolo6())
                        If Not IsNothing(pg) Then
                            pg.Increment(1)
                            pg.Refresh()
                        End If

                    ' Slots 9 to 11 are skipped entirely, with no progress increment, when the
                    ' project flags the building as lacking ventilation, lighting or transport
                    ' plant. A request for 12 chapters can therefore advance the bar fewer than 12
                    ' times.
                    Case 9
                        If Not p_prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
                            lista.Add(StampaCapitolo7())
                            If Not IsNothing(pg) Then
                                pg.Increment(1)
                                pg.Refresh()
                            End If
                        End If

                    Case 10
                        If Not p_prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
                            lista.Add(StampaCapitolo8())
                            If Not IsNothing(pg) Then
                                pg.Increment(1)
                                pg.Refresh()
                            End If
                        End If

                    Case 11
                        If Not p_prog.EdificioNonDotatoDiImpianto_TRA_2013 Then
                            lista.Add(StampaCapitolo9())
                            If Not IsNothing(pg) Then
                                pg.Increment(1)
                                pg.Refresh()
                            End If
                        End If

                End Select
            End If
        Next

        ' Paths whose file is missing are silently skipped; this also covers an empty path. Each
        ' chapter file is deleted right after it is appended, so the temp folder keeps only the
        ' final report.
        For Each element In lista
            If IO.File.Exists(element) Then
                TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(doc, element, False)
                IO.File.Delete(element)
            End If
        Next

        ' doc stays Nothing when no chapter file existed to append; the empty return then tells
        ' the caller nothing was written.
        If Not IsNothing(doc) Then
            ' The style is applied once to the combined document, after all chapters are appended
            ' and before saving.
            TERMOLOG.Strumenti.GestoreSyncfusion.ApplicaStile(doc)
            doc.Save(nomeOutput)
            doc.Close()

            Return nomeOutput
        End If

        Return ""

    End Function

    ''' <summary>
    ''' Builds the cover page. It merges one row of place, address, first personal record and
    ''' today's date into the cover template and returns the temp file path.
    ''' </summary>
    Private Function StampaCopertina() As String
        ' Any failing statement below is skipped and execution moves to the next one. The method
        ' still returns outputfile, and StampaTutto later skips it only if the file does not
        ' exist.
        On Error Resume Next

        Dim outputfile As String = IO.Path.Combine(foldertemp, "RelModelloCopertina.doc")
        Dim templateFile As String = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_Copertina.doc")
        ' The template is copied over the temp file and the copy is edited. True overwrites a file
        ' left by an earlier run, and the template itself is never modified.
        IO.File.Copy(templateFile, outputfile, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
        ' These DocIO options drop groups with no rows and paragraphs left empty by the merge, and
        ' clear fields that got no value. The same three options are set before every merge in
        ' this class.
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True

        ' Clearing mapped fields makes merge field names match DataSet column names directly, so
        ' column names here must equal the field names in the template.
        doc.MailMerge.MappedFields.Clear()

        ' ExecuteNestedGroup receives a list of DictionaryEntry: the key names the table and merge
        ' group, and the value is an empty expression, so the group is not filtered by any parent
        ' row.
        Dim ListaDataset As New ArrayList
        Dim relation As DictionaryEntry
        Dim ds As New DataSet

        ds.Tables.Add("copertina")
        ds.Tables("copertina").Columns.Add("Comune", GetType(String))
        ds.Tables("copertina").Columns.Add("Provincia", GetType(String))
        ds.Tables("copertina").Columns.Add("indirizzoEdificio", GetType(String))
        ds.Tables("copertina").Columns.Add("Progettista", GetType(String))
        ds.Tables("copertina").Columns.Add("Data", GetType(String))

        ListaDataset.Clear()
        relation = New DictionaryEntry("copertina", String.Empty)
        ListaDataset.Add(relation)

        ' Street and house number are joined with a space. For example "Via Roma" and "5" give
        ' "Via Roma 5", while an empty street with number "5" gives " 5".
        Dim indirizzo As String = ""
        If p_prog.Indirizzo <> "" Then indirizzo = p_prog.Indirizzo
        If p_prog.NCivico <> "" Then indirizzo &= " " & p_prog.NCivico

        ' Values go to the columns positionally in the order they were added. The designer column
        ' takes Anagrafica(0), and the date uses the current culture's short date format.
        ds.Tables("copertina").Rows.Add(
            p_prog.Comune,
            p_prog.istanzaComune.Provincia,
            indirizzo,
            p_ed.Anagrafica(0).ToString(),
            Now.ToShortDateString()
         )

        ' A single merge fills the cover's only group from the one row.
        doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

        ' doc was created with New above, so this branch saves, closes and returns the path.
        If Not IsNothing(doc) Then
            doc.Save(outputfile)
            doc.Close()
            Return outputfile
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Chapter 1, general information: one merged row describing the building, its location,
    ''' construction year, each service's status, classification and counts of units and levels.
    ''' </summary>
    Private Function StampaCapitolo1() As String
        On Error Resume Next

        Dim outputfile As String = IO.Path.Combine(foldertemp, "RelModello1.doc")
        Dim templateFile As String = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_01_infogenerali.doc")
        IO.File.Copy(templateFile, outputfile, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True

        doc.MailMerge.MappedFields.Clear()


        Dim ListaDataset As New ArrayList
        Dim relation As DictionaryEntry
        Dim ds As New DataSet

        ds.Tables.Add("RelazioneModello")
        ds.Tables("RelazioneModello").Columns.Add("DescrizioneEdificio2", GetType(String))
        ds.Tables("RelazioneModello").Columns.Add("Comune", GetType(String))
        ds.Tables("RelazioneModello").Columns.Add("Provincia", GetType(String))
        ds.Tables("RelazioneModello").Columns.Add("Indirizzoedificio", GetType(String))
        ds.Tables("RelazioneModello").Columns.Add("AnnoCostr", GetType(String))
        ds.Tables("RelazioneModello").Columns.Add("Riscaldamento", GetType(String))
        ds.Tables("RelazioneModello").Columns.Add("ACS", GetType(String))
        ds.Tables("RelazioneModello").Columns.Add("Raffrescamento", GetType(String))
        ds.Tables("RelazioneModello").Columns.Add("Ventilazione", GetType(String))
        ds.Tables("RelazioneModello").Columns.Add("Illuminazione", GetType(String))
        ds.Tables("RelazioneModello").Columns.Add("Trasporto", GetType(String))

        ds.Tables("RelazioneModello").Columns.Add("ClassEdificio", GetType(String))
        ds.Tables("RelazioneModello").Columns.Add("NUnitaImm2", GetType(String))
        ds.Tables("RelazioneModello").Columns.Add("Npiani", GetType(String))

        ListaDataset.Clear()
        relation = New DictionaryEntry("RelazioneModello", String.Empty)
        ListaDataset.Add(relation)

        Dim indirizzo As String = ""
        If p_prog.Indirizzo <> "" Then indirizzo = p_prog.Indirizzo
        If p_prog.NCivico <> "" Then indirizzo &= " " & p_prog.NCivico

        ' Each thermal service is reported as "Assente" when the project flags it as missing,
        ' otherwise as "Centralizzato" or "Autonomo" from the building's centralised flag. For
        ' example, heating not flagged missing and CENTRALIZZATO_Riscaldamento False gives
        ' "Autonomo".
        Dim Riscaldamento As String = IIf(p_prog.EdificioNonDotatoDiImpianto_RISC_2013, "Assente", IIf(p_ed.CENTRALIZZATO_Riscaldamento, "Centralizzato", "Autonomo"))
        Dim ACS As String = IIf(p_prog.EdificioNonDotatoDiImpianto_ACS_2013, "Assente", IIf(p_ed.CENTRALIZZATO_ACS, "Centralizzato", "Autonomo"))
        Dim Raffrescamento As String = IIf(p_prog.EdificioNonDotatoDiImpianto_RAFF_2013, "Assente", IIf(p_ed.CENTRALIZZATO_Raffrescamento, "Centralizzato", "Autonomo"))

        ' Ventilation, lighting and transport have no centralised variant, so they read only
        ' "Assente" or "Presente".
        Dim Ventilazione As String = IIf(p_prog.EdificioNonDotatoDiImpianto_VENT_2013, "Assente", "Presente")
        Dim Illuminazione As Object = IIf(p_prog.EdificioNonDotatoDiImpianto_ILL_2013, "Assente", "Presente")
        Dim Trasporto As Object = IIf(p_prog.EdificioNonDotatoDiImpianto_TRA_2013, "Assente", "Presente")
        ' Unlike the cover, the town here comes from istanzaComune.Nome rather than p_prog.Comune.
        ' The last two values are the counts of units and levels, converted to text.
        ds.Tables("RelazioneModello").Rows.Add(p_prog.Descrizione, p_prog.istanzaComune.Nome, p_prog.istanzaComune.Provincia,
        indirizzo, p_prog.AnnoCostruzione, Riscaldamento, ACS, Raffrescamento, Ventilazione, Illuminazione, Trasporto,
        TERMOLOG.Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(p_prog.Classificazione), p_ed.UnitàImmobiliari.Count.ToString(), p_ed.Livelli.Count.ToString())

        doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

        If Not IsNothing(doc) Then
            doc.Save(outputfile)
            doc.Close()
            Return outputfile
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Chapter 2: for each building unit, a unit sheet, then for each heated zone of that unit a
    ''' zone sheet with its locales, ventilation type and zone data. All sheets are then joined into
    ''' RelModello2.doc. File order in listaPath is unit 1, its zones, unit 2, its zones, and so on.
    ''' </summary>
    Private Function StampaCapitolo2() As String
        On Error Resume Next

        Dim listaPath As New List(Of String)
        ' One document object serves every unit sheet and is reopened on each unit's file; the
        ' zone sheets get a fresh object each.
        Dim doc As New Syncfusion.DocIO.DLS.WordDocument

        For Each UI In p_ed.UnitàImmobiliari
            ' Each temp name embeds the unit GUID, so every unit gets its own file and none
            ' overwrites another before the final join.
            Dim outputfile As String = IO.Path.Combine(foldertemp, "RelModello2_UI_" & UI.GUID & ".doc")
            Dim templateFile As String = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_02_unita.doc")
            IO.File.Copy(templateFile, outputfile, True)

            doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
            doc.MailMerge.RemoveEmptyGroup = True
            doc.MailMerge.RemoveEmptyParagraphs = True
            doc.MailMerge.ClearFields = True

            doc.MailMerge.MappedFields.Clear()
            Dim ListaDataset As New ArrayList
            Dim relation As DictionaryEntry
            Dim ds As New DataSet

            ds.Tables.Add("RelazioneModelloUnita")
            ds.Tables("RelazioneModelloUnita").Columns.Add("NomeUnit", GetType(String))
            ds.Tables("RelazioneModelloUnita").Columns.Add("Committente", GetType(String))
            ds.Tables("RelazioneModelloUnita").Columns.Add("Responsabile", GetType(String))
            ds.Tables("RelazioneModelloUnita").Columns.Add("Amministratore", GetType(String))
            ds.Tables("RelazioneModelloUnita").Columns.Add("Sezione", GetType(String))
            ds.Tables("RelazioneModelloUnita").Columns.Add("Foglio", GetType(String))
            ds.Tables("RelazioneModelloUnita").Columns.Add("Particella", GetType(String))
            ds.Tables("RelazioneModelloUnita").Columns.Add("Subalterni", GetType(String))
            ds.Tables("RelazioneModelloUnita").Columns.Add("Categoria", GetType(String))
            ds.Tables("RelazioneModelloUnita").Columns.Add("Npiano", GetType(String))
            ds.Tables("RelazioneModelloUnita").Columns.Add("Npiani", GetType(String))
            ds.Tables("RelazioneModelloUnita").Columns.Add("Scala", GetType(String))
            ds.Tables("RelazioneModelloUnita").Columns.Add("Interno", GetType(String))
            ds.Tables("RelazioneModelloUnita").Columns.Add("DataSop", GetType(String))
            ds.Tables("RelazioneModelloUnita").Columns.Add("Note", GetType(String))

            ListaDataset.Clear()
            relation = New DictionaryEntry("RelazioneModelloUnita", String.Empty)
            ListaDataset.Add(relation)

            ' A personal-record id of 0 means none is set, and the field stays empty; any other id
            ' is looked up in Anagrafica and converted to text. The same rule applies to
            ' responsible and administrator.
            Dim proprietario As String = ""
            If UI.Dati_Aggiuntivi.IdProprietario <> 0 Then proprietario = p_ed.Anagrafica(UI.Dati_Aggiuntivi.IdProprietario).ToString()

            Dim responsabile As String = ""
            If UI.Dati_Aggiuntivi.IdResponsabile <> 0 Then responsabile = p_ed.Anagrafica(UI.Dati_Aggiuntivi.IdResponsabile).ToString()

            Dim amministratore As String = ""
            If UI.Dati_Aggiuntivi.idAmministratore <> 0 Then amministratore = p_ed.Anagrafica(UI.Dati_Aggiuntivi.idAmministratore).ToString()

            ' Missing cadastral values print as "-". For example, an empty urban section and an
            ' administrative section "B" give "- / B".
            Dim sezioni As String = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.SezUrbana), "-", UI.Dati_Aggiuntivi.SezUrbana) & " / " &
                IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.SezAmministrativa), "-", UI.Dati_Aggiuntivi.SezAmministrativa)
            Dim foglio As String = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.Foglio), "-", UI.Dati_Aggiuntivi.Foglio)
            Dim particella As String = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.Particella), "-", UI.Dati_Aggiuntivi.Particella)
            Dim subalterni As String = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.Subalterno), "-", UI.Dati_Aggiuntivi.Subalterno)
            ' The cadastral category is stored as an index and turned into its display string by
            ' cl_Dati_Aggiuntivi.
            Dim categoria As String = TERMOLOG.Archivi.cl_Dati_Aggiuntivi.CategoriaCatastale_DaIndexAStringa(UI.Dati_Aggiuntivi.CategoriaCatastale)
            Dim npiano As String = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.NPiano), "-", UI.Dati_Aggiuntivi.NPiano)
            Dim npiani As String = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.NPiani), "-", UI.Dati_Aggiuntivi.NPiani)
            Dim scala As String = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.Scala), "-", UI.Dati_Aggiuntivi.Scala)
            Dim Interno As String = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.Interno), "-", UI.Dati_Aggiuntivi.Interno)

            'sopralluoghi
            Dim sopralluoghi As String = ""
            ' Only the first three inspection dates are printed, joined with " - ", for example
            ' "d1 - d2 - d3". A fourth inspection is ignored, and none leaves the field empty.
            If UI.Dati_Aggiuntivi.Sopralluoghi.Count > 0 Then sopralluoghi += UI.Dati_Aggiuntivi.Sopralluoghi(0).Data.ToShortDateString()
            If UI.Dati_Aggiuntivi.Sopralluoghi.Count > 1 Then sopralluoghi &= " - " & UI.Dati_Aggiuntivi.Sopralluoghi(1).Data.ToShortDateString
            If UI.Dati_Aggiuntivi.Sopralluoghi.Count > 2 Then sopralluoghi &= " - " & UI.Dati_Aggiuntivi.Sopralluoghi(2).Data.ToShortDateString

            ' The fifteen values match the fifteen columns in order: the owner fills "Committente"
            ' and the inspection dates fill "DataSop".
            ds.Tables("RelazioneModelloUnita").Rows.Add(UI.Nome, proprietario, responsabile, amministratore, sezioni, foglio, particella, subalterni,
                categoria, npiano, npiani, scala, Interno, sopralluoghi, UI.Note)

            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

            ' Only units whose sheet was saved are listed for the join; the zone sheets of this
            ' unit follow right after it.
            If Not IsNothing(doc) Then
                doc.Save(outputfile)
                listaPath.Add(outputfile)
                doc.Close()
            End If

            ' Zones are matched to the unit by GUID_UI. Zones of other units are skipped here and
            ' printed under their own unit.
            For Each zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                If zona.GUID_UI = UI.GUID Then

                    outputfile = IO.Path.Combine(foldertemp, "RelModello2_ZR_" & zona.GUID & ".doc")
                    templateFile = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_02_unita_zona.doc")
                    IO.File.Copy(templateFile, outputfile, True)

                    ' Each zone sheet gets its own document and three successive merges:
                    ' Elencolocali, VentLocale and RelazioneModelloZona. Each merge uses a fresh
                    ' DataSet holding only its own table.
                    doc = New Syncfusion.DocIO.DLS.WordDocument
                    doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
                    doc.MailMerge.RemoveEmptyGroup = True
                    doc.MailMerge.RemoveEmptyParagraphs = True
                    doc.MailMerge.ClearFields = True

                    doc.MailMerge.MappedFields.Clear()
                    ds = New DataSet

                    ds.Tables.Add("Elencolocali")
                    ds.Tables("Elencolocali").Columns.Add("Elencolocali", GetType(String))
                    ds.Tables("Elencolocali").Columns.Add("TipoAmbiente", GetType(String))
                    ds.Tables("Elencolocali").Columns.Add("SupUtile", GetType(String))
                    ds.Tables("Elencolocali").Columns.Add("Hnetta", GetType(String))
                    ds.Tables("Elencolocali").Columns.Add("Vnetto", GetType(String))

                    ListaDataset.Clear()
                    relation = New DictionaryEntry("Elencolocali", String.Empty)
                    ListaDataset.Add(relation)

                    For i As Integer = 0 To zona.collLocali.Count - 1
                        ' The room type text depends on the zone's classification and
                        ' sub-classification and the locale's own type; an empty result is shown
                        ' as "-".
                        Dim TipoAmbiente As String = TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300.Stringa_TipologiaAmbiente(True, zona.Classificazione, zona.SubClassificazione, zona.collLocali(i).cmbTipologiaAmbiente)
                        If TipoAmbiente = "" Then TipoAmbiente = "-"
                        ' Area and volume use one decimal and height two, in the current culture's
                        ' number format.
                        ds.Tables("Elencolocali").Rows.Add(zona.collLocali(i).Descrizione, TipoAmbiente,
                                                           zona.collLocali(i).SUtile.ToString("N1"), zona.collLocali(i).HNetta.ToString("N2"),
                                                           zona.collLocali(i).VolumeNetto.ToString("N1"))
                    Next
                    doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

                    ds = New DataSet
                    ds.Tables.Add("VentLocale")
                    ds.Tables("VentLocale").Columns.Add("VentLocale", GetType(String))
                    ds.Tables("VentLocale").Columns.Add("VentRisc", GetType(String))
                    ds.Tables("VentLocale").Columns.Add("VentRaff", GetType(String))
                    ds.Tables("VentLocale").Columns.Add("VentVent", GetType(String))

                    ListaDataset.Clear()
                    relation = New DictionaryEntry("VentLocale", String.Empty)
                    ListaDataset.Add(relation)
                    ' For each locale, the three services are looked up separately. A service
                    ' reads "Meccanica" only when its boolVentilazioneMeccanica is True, otherwise
                    ' "Naturale".
                    Dim Meccanica_rs As String = ""
                    Dim Meccanica_wc As String = ""
                    Dim Meccanica_ve As String = ""
                    For i As Integer = 0 To zona.collLocali.Count - 1
                        Meccanica_rs = IIf(zona.collLocali(i).collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento).boolVentilazioneMeccanica = True, "Meccanica", "Naturale")
                        Meccanica_wc = IIf(zona.collLocali(i).collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento).boolVentilazioneMeccanica = True, "Meccanica", "Naturale")
                        Meccanica_ve = IIf(zona.collLocali(i).collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione).boolVentilazioneMeccanica = True, "Meccanica", "Naturale")
                        ds.Tables("VentLocale").Rows.Add(zona.collLocali(i).Descrizione,
                                                           Meccanica_rs, Meccanica_wc, Meccanica_ve)
                    Next
                    doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

                    ' The zone summary row: classification text, gross and net surfaces, heights
                    ' and volumes, and the four tabulated heat-capacity strings the zone prints
                    ' for itself.
                    ds = New DataSet
                    ds.Tables.Add("RelazioneModelloZona")
                    ds.Tables("RelazioneModelloZona").Columns.Add("NomeZona", GetType(String))
                    ds.Tables("RelazioneModelloZona").Columns.Add("Classificazione", GetType(String))
                    ds.Tables("RelazioneModelloZona").Columns.Add("NUnitaImm2", GetType(String))
                    ds.Tables("RelazioneModelloZona").Columns.Add("Slorda", GetType(String))
                    ds.Tables("RelazioneModelloZona").Columns.Add("Sutile", GetType(String))
                    ds.Tables("RelazioneModelloZona").Columns.Add("Hlorda", GetType(String))
                    ds.Tables("RelazioneModelloZona").Columns.Add("Hnetta", GetType(String))
                    ds.Tables("RelazioneModelloZona").Columns.Add("Vlordo", GetType(String))
                    ds.Tables("RelazioneModelloZona").Columns.Add("Vnetto", GetType(String))
                    ds.Tables("RelazioneModelloZona").Columns.Add("IntonacoZona", GetType(String))
                    ds.Tables("RelazioneModelloZona").Columns.Add("IsolamentoZona", GetType(String))
                    ds.Tables("RelazioneModelloZona").Columns.Add("PesoPareti", GetType(String))
                    ds.Tables("RelazioneModelloZona").Columns.Add("PavimentiZona", GetType(String))
                    ds.Tables("RelazioneModelloZona").Columns.Add("AttivitACS", GetType(String))

                    ListaDataset.Clear()
                    relation = New DictionaryEntry("RelazioneModelloZona", String.Empty)
                    ListaDataset.Add(relation)

                    ' NUnitaImm2 gets a single space. AttivitACS reads "Residenziale" only for
                    ' classification E_1_1 and is empty for every other class.
                    ds.Tables("RelazioneModelloZona").Rows.Add(zona.Descrizione,
                    TERMOLOG.Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(zona.Classificazione), " ",
                    zona.SupLorda.ToString("N1"), zona.SupUtile.ToString("N1"), zona.HMediaLorda.ToString("N2"), zona.HMediaNetta.ToString("N2"), zona.VolumeLordo.ToString("N1"),
                    zona.VolumeNetto.ToString("N1"), zona.Stampa_CapacitaTermicaTabellare_Intonaco(), zona.Stampa_CapacitaTermicaTabellare_Isolamento(),
                    zona.Stampa_CapacitaTermicaTabellare_ParetiEsterne(), zona.Stampa_CapacitaTermicaTabellare_Pavimenti(),
                    IIf(zona.Classificazione = TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1, "Residenziale", ""))



                    doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

                    If Not IsNothing(doc) Then
                        doc.Save(outputfile)
                        listaPath.Add(outputfile)
                        doc.Close()
                    End If
                End If
            Next
        Next

        ' The unit and zone sheets are joined into a fresh document in list order. Each source is
        ' deleted once appended, and the joined file is what StampaTutto receives.
        Dim TotalFilePath As String = IO.Path.Combine(foldertemp, "RelModello2.doc")
        doc = New Syncfusion.DocIO.DLS.WordDocument()

        For Each Element In listaPath
            If IO.File.Exists(Element) Then
                TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(doc, Element, False)
                IO.File.Delete(Element)
            End If
        Next

        If Not IsNothing(doc) Then

            doc.Save(TotalFilePath)
            doc.Close()
            Return TotalFilePath
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Chapter 3, adjacent zones: one row per unheated zone or solar greenhouse from the envelope
    ''' result, followed by a one-row merge of the section group.
    ''' </summary>
    Private Function StampaCapitolo3() As String
        On Error Resume Next

        Dim outputfile As String = IO.Path.Combine(foldertemp, "RelModello3.doc")
        Dim templateFile As String = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_03_adiacenti.doc")
        IO.File.Copy(templateFile, outputfile, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim ListaDataset As New ArrayList
        Dim relation As DictionaryEntry
        Dim ds As New DataSet

        'CREO E RIEMPIO DATATABLE
        ds.Tables.Add("Confinanti")
        ds.Tables("Confinanti").Columns.Add("Confinanti", GetType(String))
        ds.Tables("Confinanti").Columns.Add("TipoConfinanti", GetType(String))
        ds.Tables("Confinanti").Columns.Add("ClasseConfinanti", GetType(String))
        ds.Tables("Confinanti").Columns.Add("BtrX", GetType(String))
        ds.Tables("Confinanti").Columns.Add("Vnetto", GetType(String))
        ds.Tables("Confinanti").Columns.Add("RicambiAria", GetType(String))

        ListaDataset.Clear()

        relation = New DictionaryEntry("Confinanti", String.Empty)
        ListaDataset.Add(relation)

        Dim Classificazione As String
        Dim Volume As String
        Dim ric As String
        ' Classification, volume and air changes start as "-" for each zone and are overwritten
        ' only when the zone qualifies.
        For Each znr In Involucro.ZoneNON_e_SerreSolari_INV
            Classificazione = "-"
            ' Only an adjacent heated building has a classification, printed as the short code.
            If znr.TipoZNRindex = TERMOLOG.Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE Then
                Classificazione = TERMOLOG.Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(znr.Classificazione)
            End If

            Volume = "-"
            ' Volume and air changes are printed for every solar greenhouse, and for an unheated
            ' zone only when the project uses analytic modelling of adjacent zones. Any other case
            ' keeps "-".
            If znr.EUnaSerraSolare OrElse (znr.TipoZNRindex = TERMOLOG.Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA AndAlso
                                           p_prog.boolAnalitico_ZoneConfinanti) Then
                Volume = znr.VolumeNetto.ToString("N2")
            End If

            ric = "-"
            If znr.EUnaSerraSolare OrElse (znr.TipoZNRindex = TERMOLOG.Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA AndAlso
                                           p_prog.boolAnalitico_ZoneConfinanti) Then
                ric = znr.RicambiAria.ToString("N2")
            End If

            ' The Btr_x heating factor is always printed, with three decimals, from the zone's
            ' greenhouse/unheated-zone output.
            ds.Tables("Confinanti").Rows.Add(znr.Descrizione, TERMOLOG.Archivi.Edificio.clZonaConfinante.TipoZNR_ToString(znr.TipoZNRindex), Classificazione, znr.outINV_ZNR_Serra.Btr_x_Risc_2013.ToString("N3"), Volume, ric)
        Next

        doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

        ' A separate group gets one row holding a space. The section therefore has data to merge
        ' once, and the group is not removed as empty.
        ds = New DataSet
        ds.Tables.Add("RelazioneModello_AmbientiAdiacenti")
        ds.Tables("RelazioneModello_AmbientiAdiacenti").Columns.Add("Classificazione", GetType(String))

        ListaDataset.Clear()
        relation = New DictionaryEntry("RelazioneModello_AmbientiAdiacenti", String.Empty)
        ListaDataset.Add(relation)

        ds.Tables("RelazioneModello_AmbientiAdiacenti").Rows.Add(" ")
        doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

        If Not IsNothing(doc) Then
            doc.Save(outputfile)
            doc.Close()
            Return outputfile
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Chapter 4, envelope: a page with up to four 3D views, then one sheet per locale of each
    ''' heated zone listing its dispersing elements. All are joined into RelModello4.doc.
    ''' </summary>
    Private Function StampaCapitolo4() As String
        On Error Resume Next

        Dim listaPath As New List(Of String)

        ' The first temp file keeps the template's file name but lives in the temp folder, and it
        ' is deleted after the final join.
        Dim outputfile As String = IO.Path.Combine(foldertemp, "Relazionemodello_04_involucro.doc")
        Dim templateFile As String = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_04_involucro.doc")
        IO.File.Copy(templateFile, outputfile, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim ListaDataset As New ArrayList
        Dim relation As DictionaryEntry
        Dim ds As New DataSet

        ds.Tables.Add("DettagliInvolucro")
        ds.Tables("DettagliInvolucro").Columns.Add("Immagine1", GetType(Drawing.Image))
        ds.Tables("DettagliInvolucro").Columns.Add("Immagine2", GetType(Drawing.Image))
        ds.Tables("DettagliInvolucro").Columns.Add("Immagine3", GetType(Drawing.Image))
        ds.Tables("DettagliInvolucro").Columns.Add("Immagine4", GetType(Drawing.Image))

        ListaDataset.Clear()
        relation = New DictionaryEntry("DettagliInvolucro", String.Empty)
        ListaDataset.Add(relation)

        ' The four 3D views are read from the Allegati subfolder of the project's temp folder.
        ' They are PNGs expected to exist before the report runs.
        Dim PATH1 As String = IO.Path.Combine(p_prog.folderTemp, "Allegati\datiedificio-view3d-1.png")
        Dim PATH2 As String = IO.Path.Combine(p_prog.folderTemp, "Allegati\datiedificio-view3d-2.png")
        Dim PATH3 As String = IO.Path.Combine(p_prog.folderTemp, "Allegati\datiedificio-view3d-3.png")
        Dim PATH4 As String = IO.Path.Combine(p_prog.folderTemp, "Allegati\datiedificio-view3d-4.png")

        Dim imgPATH1 As Drawing.Image = Nothing
        Dim imgPATH2 As Drawing.Image = Nothing
        Dim imgPATH3 As Drawing.Image = Nothing
        Dim imgPATH4 As Drawing.Image = Nothing

        ' A missing view leaves its image Nothing, and its merge field gets no picture.
        If IO.File.Exists(PATH1) Then imgPATH1 = CaricaRidimensionata(PATH1)
        If IO.File.Exists(PATH2) Then imgPATH2 = CaricaRidimensionata(PATH2)
        If IO.File.Exists(PATH3) Then imgPATH3 = CaricaRidimensionata(PATH3)
        If IO.File.Exists(PATH4) Then imgPATH4 = CaricaRidimensionata(PATH4)

        ' The four images fill the four image columns of one row in order.
        ds.Tables("DettagliInvolucro").Rows.Add(imgPATH1, imgPATH2, imgPATH3, imgPATH4)

        doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

        If Not IsNothing(doc) Then
            doc.Save(outputfile)
            listaPath.Add(outputfile)
            doc.Close()
        End If
        ' The images are disposed only after the merged document has been saved and closed.
        If Not IsNothing(imgPATH1) Then imgPATH1.Dispose()
        If Not IsNothing(imgPATH2) Then imgPATH2.Dispose()
        If Not IsNothing(imgPATH3) Then imgPATH3.Dispose()
        If Not IsNothing(imgPATH4) Then imgPATH4.Dispose()

        'DETTAGLIO ELEMENTI PER UTILIZZO ARCHIVIO
        Dim nome_UI As String
        ' For each heated zone, the owning unit's name is found by a linear search on GUID. It
        ' stays empty when no unit matches.
        For Each zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
            nome_UI = ""
            For i As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                If p_ed.UnitàImmobiliari(i).GUID = zona.GUID_UI Then
                    nome_UI = p_ed.UnitàImmobiliari(i).Nome
                    Exit For
                End If
            Next

            ' One sheet per locale, named by the locale GUID. The header group carries unit, zone
            ' and locale names, and the element group lists the locale's dispersions.
            For j As Integer = 0 To zona.collLocali.Count - 1
                outputfile = IO.Path.Combine(foldertemp, "RelModello4_" & zona.collLocali(j).GUID & ".doc")
                templateFile = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_04_involucro_elementi.doc")
                IO.File.Copy(templateFile, outputfile, True)

                doc = New Syncfusion.DocIO.DLS.WordDocument
                doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
                doc.MailMerge.RemoveEmptyGroup = True
                doc.MailMerge.RemoveEmptyParagraphs = True
                doc.MailMerge.ClearFields = True
                doc.MailMerge.MappedFields.Clear()
                ds = New DataSet

                ds.Tables.Add("Dispersioni")
                ds.Tables("Dispersioni").Columns.Add("NomeUI", GetType(String))
                ds.Tables("Dispersioni").Columns.Add("NomeZona", GetType(String))
                ds.Tables("Dispersioni").Columns.Add("NomeLocale", GetType(String))

                ListaDataset.Clear()
                relation = New DictionaryEntry("Dispersioni", String.Empty)
                ListaDataset.Add(relation)

                ds.Tables("Dispersioni").Rows.Add(nome_UI, zona.Descrizione, zona.collLocali(j).Descrizione)
                doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

                'ELEMENTI
                ds = New DataSet

                ds.Tables.Add("Dispersione")

                ds.Tables("Dispersione").Columns.Add("Dispersione", GetType(String))
                ds.Tables("Dispersione").Columns.Add("NomeElemento", GetType(String))
                ds.Tables("Dispersione").Columns.Add("VersoDispersione", GetType(String))
                ds.Tables("Dispersione").Columns.Add("Orientamento", GetType(String))
                ds.Tables("Dispersione").Columns.Add("Anetta", GetType(String))
                ds.Tables("Dispersione").Columns.Add("U_PSI", GetType(String))

                ListaDataset.Clear()
                relation = New DictionaryEntry("Dispersione", String.Empty)
                ListaDataset.Add(relation)

                ' Each dispersion row holds code, element, direction, orientation, net area with
                ' two decimals and U with three. Unlike chapter 5, a locale without dispersions
                ' gets no "-" row, so its group is left with no data.
                For Each ed In zona.collLocali(j).collDispersioni
                    ds.Tables("Dispersione").Rows.Add(ed.Codice, ed.Elemento_Disperdente, ed.Verso, ed.Direzione,
                  ed.AreaNetta.ToString("N2"), ed.U.ToString("N3"))
                Next


                doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

                If Not IsNothing(doc) Then
                    doc.Save(outputfile)
                    listaPath.Add(outputfile)
                    doc.Close()
                End If

            Next
        Next

        'ACCODO DI FILE
        Dim TotalFilePath As String = IO.Path.Combine(foldertemp, "RelModello4.doc")
        ' The image page is first in listaPath, followed by the locale sheets in zone and locale
        ' order.
        doc = New Syncfusion.DocIO.DLS.WordDocument()

        For Each Element In listaPath
            If IO.File.Exists(Element) Then
                TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(doc, Element, False)
                IO.File.Delete(Element)
            End If
        Next

        If Not IsNothing(doc) Then
            doc.Save(TotalFilePath)
            doc.Close()
            Return TotalFilePath
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Chapter 5 for one service (H heating, W hot water, C cooling): a heading page, then per unit
    ''' a sheet with generators, emitters, distribution, pipes and storage. StampaTutto calls it
    ''' once per service.
    ''' </summary>
    Private Function StampaCapitolo5(ByVal servizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As String
        On Error Resume Next

        Dim listaPath As New List(Of String)

        ' The heading file has the same name in every call. It is deleted after each call's join,
        ' so the three sequential calls do not clash.
        Dim outputfile As String = IO.Path.Combine(foldertemp, "Relazionemodello_05_impianti.doc")
        Dim templateFile As String = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_05_impianti.doc")
        IO.File.Copy(templateFile, outputfile, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim ListaDataset As New ArrayList
        Dim relation As DictionaryEntry
        Dim ds As New DataSet


        'STAMPO CAPITOLO
        ds.Tables.Add("Qualeservizio")
        ds.Tables("Qualeservizio").Columns.Add("Qualeservizio", GetType(String))

        ListaDataset.Clear()
        relation = New DictionaryEntry("Qualeservizio", String.Empty)
        ListaDataset.Add(relation)

        ' The heading names the service; any value other than H, W or C leaves it empty.
        Dim servizio_Stringa As String = ""
        Select Case servizio
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H : servizio_Stringa = "SERVIZIO DI climatizzazione invernale"
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W : servizio_Stringa = "SERVIZIO DI produzione acqua calda sanitaria"
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C : servizio_Stringa = "SERVIZIO DI climatizzazione estiva"
        End Select
        ds.Tables("Qualeservizio").Rows.Add(servizio_Stringa)

        doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

        If Not IsNothing(doc) Then
            doc.Save(outputfile)
            listaPath.Add(outputfile)
            doc.Close()
        End If

        Dim outputfileTOTAL As String

        ' Per-unit sheets are named with the service and the unit GUID, for example
        ' "RelModello5_H_" followed by the GUID.
        For n As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
            outputfile = IO.Path.Combine(foldertemp, "RelModello5_" & servizio.ToString & "_" & p_ed.UnitàImmobiliari(n).GUID & ".doc")
            templateFile = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_05_impianti_generatori.doc")
            IO.File.Copy(templateFile, outputfile, True)

            doc = New Syncfusion.DocIO.DLS.WordDocument
            doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
            doc.MailMerge.RemoveEmptyGroup = True
            doc.MailMerge.RemoveEmptyParagraphs = True
            doc.MailMerge.ClearFields = True
            doc.MailMerge.MappedFields.Clear()
            ds = New DataSet

            ds.Tables.Add("NomeUnita")

            ds.Tables("NomeUnita").Columns.Add("NomeUnita", GetType(String))

            ListaDataset.Clear()
            relation = New DictionaryEntry("NomeUnita", String.Empty)
            ListaDataset.Add(relation)

            ds.Tables("NomeUnita").Rows.Add(p_ed.UnitàImmobiliari(n).Nome)

            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

            'ELENCO GENERATORE
            ds = New DataSet

            ds.Tables.Add("ElencoGeneratore")

            ds.Tables("ElencoGeneratore").Columns.Add("ElencoGeneratoreRisc", GetType(String))
            ds.Tables("ElencoGeneratore").Columns.Add("Vettore", GetType(String))
            ds.Tables("ElencoGeneratore").Columns.Add("Potenza", GetType(String))

            ListaDataset.Clear()
            relation = New DictionaryEntry("ElencoGeneratore", String.Empty)
            ListaDataset.Add(relation)

            ' listaSI holds plant-system GUIDs already handled for this unit, so a system fed by
            ' several ramifications lists its generators once per unit.
            Dim listaSI As New List(Of String)
            Dim lista As New List(Of String)

            ' Generators are found as follows: the unit's zones, then their active ramifications,
            ' then the system GUID, then the active thermal plants whose H system GUID matches,
            ' then the plant generators that serve H. The W and C cases below repeat this path
            ' with their own system GUID and Serve flag.
            Select Case servizio
                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                If listaSI.Contains(Ram.GUID_SI) Then Continue For
                                listaSI.Add(Ram.GUID_SI)

                                ' Each candidate ramification walks all active plants again;
                                ' plants bound to another system are passed over.
                                For Each Centrale In p_ed.Get_CentraliTermiche_Attive(p_prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
                                    If Centrale.GUID_SI_H = Ram.GUID_SI Then
                                        For Each item In Centrale.generatori_XML
                                            ' Only generators serving this service are listed,
                                            ' each encoded as "name|fuel|Pn". With a comma decimal
                                            ' culture, Pn 24 becomes for example
                                            ' "Caldaia|Metano|24,00".
                                            If Not item.Serve_H Then Continue For

                                            lista.Add(item.NomeGeneratore & "|" & item.Combustibile & "|" & item.Pn(False, False).ToString("N2"))
                                        Next
                                    Else
                                        Continue For
                                    End If
                                Next
                            Next
                        Else
                            Continue For
                        End If
                    Next

                ' For hot water, zones flagged as having no hot water are skipped before any
                ' ramification is read.
                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            If ZR.boolACSassente Then Continue For

                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_W In ZR.Get_Ramificazioni_W_Attive("STATODIFATTO")
                                If listaSI.Contains(Ram.GUID_SI) Then Continue For
                                listaSI.Add(Ram.GUID_SI)

                                For Each Centrale In p_ed.Get_CentraliTermiche_Attive(
                            p_prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)

                                    If Centrale.GUID_SI_W = Ram.GUID_SI Then
                                        For Each item In Centrale.generatori_XML
                                            If Not item.Serve_W Then Continue For

                                            lista.Add(item.NomeGeneratore & "|" & item.Combustibile & "|" & item.Pn(False, False).ToString("N2"))

                                        Next
                                    Else
                                        Continue For
                                    End If

                                Next
                            Next
                        Else
                            Continue For
                        End If
                    Next
                ' For cooling, zones without cooling are skipped in the same way.
                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            If Not ZR.boolRaffrescamentoPresente Then Continue For

                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_C In ZR.Get_Ramificazioni_C_Attive("STATODIFATTO")
                                If listaSI.Contains(Ram.GUID_SI) Then Continue For
                                listaSI.Add(Ram.GUID_SI)

                                For Each Centrale In p_ed.Get_CentraliTermiche_Attive(
                            p_prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)

                                    If Centrale.GUID_SI_C = Ram.GUID_SI Then
                                        For Each item In Centrale.generatori_XML
                                            If Not item.Serve_C Then Continue For

                                            lista.Add(item.NomeGeneratore & "|" & item.Combustibile & "|" & item.Pn(False, False).ToString("N2"))

                                        Next
                                    Else
                                        Continue For
                                    End If

                                Next
                            Next
                        Else
                            Continue For
                        End If
                    Next
            End Select

            ' Each entry is split on "|" and its pieces fill the columns in order.
            If lista.Count > 0 Then
                For Each Item In lista
                    Dim scomp As String() = Item.Split("|")
                    ds.Tables("ElencoGeneratore").Rows.Add(scomp(0), scomp(1), scomp(2))
                Next
            Else 'NON HA IMPIANTO DI RISCALDAMENTO
                ' With no generator at all, one "-" row keeps the table in the sheet instead of
                ' letting the empty group be removed.
                ds.Tables("ElencoGeneratore").Rows.Add("-", "-", "-")
            End If

            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

            'EMISSIONE 
            ds = New DataSet

            ds.Tables.Add("ElencoTerminali")
            ds.Tables("ElencoTerminali").Columns.Add("ElencoTerm", GetType(String))
            ds.Tables("ElencoTerminali").Columns.Add("Terminale", GetType(String))
            ds.Tables("ElencoTerminali").Columns.Add("Potenza", GetType(String))
            ds.Tables("ElencoTerminali").Columns.Add("TipoRegolazione", GetType(String))

            ListaDataset.Clear()
            relation = New DictionaryEntry("ElencoTerminali", String.Empty)
            ListaDataset.Add(relation)

            ' Emitters are not deduplicated: every active ramification of every matching zone adds
            ' one row.
            Dim lista1 As New List(Of String)
            Select Case servizio
                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                ' For heating, the row holds the terminal description, emission
                                ' power from PotenzaEmissione with the building, project and
                                ' False, and the regulation type.
                                lista1.Add(ZR.Descrizione & "|" & Ram.Stampa_Emissione_TerminaleErogazione() & "|" & Ram.PotenzaEmissione(p_ed, p_prog, False).ToString("N2") & "|" & Ram.Stampa_Regolazione_Tipo)
                            Next
                        Else
                            Continue For
                        End If
                    Next

                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            If ZR.boolACSassente Then Continue For

                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_W In ZR.Get_Ramificazioni_W_Attive("STATODIFATTO")
                                ' Hot-water ramifications have no terminals, so only the zone name
                                ' is printed and the other three columns read "-".
                                lista1.Add(ZR.Descrizione & "|" & "-" & "|" & "-" & "|" & "-")
                            Next
                        Else
                            Continue For
                        End If
                    Next
                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            If Not ZR.boolRaffrescamentoPresente Then Continue For

                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_C In ZR.Get_Ramificazioni_C_Attive("STATODIFATTO")
                                ' Cooling prints terminal categories and takes emission power from
                                ' the one-argument PotenzaEmissione overload.
                                lista1.Add(ZR.Descrizione & "|" & Ram.Stampa_Emissione_CategorieTerminali() & "|" & Ram.PotenzaEmissione(p_ed).ToString("N2") & "|" & Ram.Stampa_Regolazione_Tipo)
                            Next
                        Else
                            Continue For
                        End If
                    Next
            End Select

            If lista1.Count > 0 Then
                For Each item In lista1
                    Dim scomp As String() = item.Split("|")
                    ds.Tables("ElencoTerminali").Rows.Add(scomp(0), scomp(1), scomp(2), scomp(3))
                Next
            Else 'NON HA IMPIANTO DI RISCALDAMENTO
                ds.Tables("ElencoTerminali").Rows.Add("-", "-", "-", "-")
            End If

            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

            'DISTRIBUZIONE
            ds = New DataSet

            ds.Tables.Add("ElencoDistr")
            ds.Tables("ElencoDistr").Columns.Add("ElencoDistr", GetType(String))
            ds.Tables("ElencoDistr").Columns.Add("FluidoTermo", GetType(String))
            ds.Tables("ElencoDistr").Columns.Add("Rendimento", GetType(String))
            ds.Tables("ElencoDistr").Columns.Add("Assorbimento", GetType(String))
            ds.Tables("ElencoDistr").Columns.Add("Funzionamento", GetType(String))

            ListaDataset.Clear()
            relation = New DictionaryEntry("ElencoDistr", String.Empty)
            ListaDataset.Add(relation)

            ' Distribution rows are also one per ramification, so a system shared by two
            ' ramifications of the unit appears twice.
            Dim listaG1 As New List(Of String)
            Select Case servizio
                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                ' The ramification's system is looked up by GUID in the building's
                                ' heating systems.
                                Dim SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_H = p_ed.SistemiImpiantistici_H.Find(Ram.GUID_SI)
                                ' Systems with analytic distribution are left out here; their
                                ' pipes appear in the pipe table below instead.
                                If SI.Distribuzione_E_Analitica Then Continue For

                                ' The fluid is always printed as "Acqua", with efficiency EtaD to
                                ' three decimals and auxiliary power to two. Speed type 0 reads
                                ' "Continuo" and any other value "Intermittente".
                                listaG1.Add(ZR.Descrizione & "|Acqua|" & SI.DistribuzioneIdronica.EtaD.ToString("N3") & "|" & SI.DistribuzioneIdronica.PA_SistemaDistribuzione.ToString("N2") & "|" & IIf(SI.DistribuzioneIdronica.cmbTipoVelocita = 0, "Continuo", "Intermittente"))
                            Next
                        Else
                            Continue For
                        End If
                    Next

                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            If ZR.boolACSassente Then Continue For

                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_W In ZR.Get_Ramificazioni_W_Attive("STATODIFATTO")
                                Dim SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_W = p_ed.SistemiImpiantistici_W.Find(Ram.GUID_SI)
                                If SI.Distribuzione_E_Analitica Then Continue For

                                ' Hot-water distribution prints only its efficiency; auxiliary
                                ' power and operation are "-".
                                listaG1.Add(ZR.Descrizione & "|Acqua|" & SI.Distribuzione.EtaW_d.ToString("N3") & "|-|-")
                            Next
                        Else
                            Continue For
                        End If
                    Next
                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            If Not ZR.boolRaffrescamentoPresente Then Continue For

                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_C In ZR.Get_Ramificazioni_C_Attive("STATODIFATTO")
                                Dim SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_C = p_ed.SistemiImpiantistici_C.Find(Ram.GUID_SI)
                                If SI.Distribuzione_E_Analitica Then Continue For

                                listaG1.Add(ZR.Descrizione & "|Acqua|" & SI.DistribuzioneIdronica.EtaD.ToString("N3") & "|" & SI.DistribuzioneIdronica.PA_SistemaDistribuzione.ToString("N2") & "|" & IIf(SI.DistribuzioneIdronica.cmbTipoVelocita = 0, "Continuo", "Intermittente"))
                            Next
                        Else
                            Continue For
                        End If
                    Next
            End Select

            If listaG1.Count > 0 Then
                For Each item In listaG1
                    Dim scomp As String() = item.Split("|")
                    ds.Tables("ElencoDistr").Rows.Add(scomp(0), scomp(1), scomp(2), scomp(3), scomp(4))
                Next
            Else 'NON HA IMPIANTO DI RISCALDAMENTO
                ds.Tables("ElencoDistr").Rows.Add("-", "-", "-", "-", "-")
            End If

            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

            'TUBAZIONI
            ds = New DataSet

            ds.Tables.Add("ElencoTubi")
            ds.Tables("ElencoTubi").Columns.Add("ElencoTubo", GetType(String))
            ds.Tables("ElencoTubi").Columns.Add("Tipo_distribuzione", GetType(String))
            ds.Tables("ElencoTubi").Columns.Add("Lunghezza", GetType(String))
            ds.Tables("ElencoTubi").Columns.Add("Disposizione", GetType(String))
            ds.Tables("ElencoTubi").Columns.Add("Trasm", GetType(String))

            ListaDataset.Clear()
            relation = New DictionaryEntry("ElencoTubi", String.Empty)
            ListaDataset.Add(relation)

            ' listaID is separate from listaSI and is reset per unit, so each system's primary
            ' pipes are listed once per unit.
            Dim listaID As New List(Of String)
            Dim lista3 As New List(Of String)
            Select Case servizio
                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                Dim SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_H = p_ed.SistemiImpiantistici_H.Find(Ram.GUID_SI)

                                If listaID.Contains(Ram.GUID_SI) = False Then
                                    listaID.Add(Ram.GUID_SI)
                                    ' Primary pipes are listed only for an analytic system.
                                    ' The utenza, terziario and air pipes below are listed
                                    ' for every ramification either way.
                                    If SI.Distribuzione_E_Analitica Then

                                    For Each item In SI.DistribuzioneIdronica.Tubazioni
                                        lista3.Add(item.Descrizione & "|" & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Primario]|" & item.Lunghezza.ToString("N1") & "|" & TERMOLOG.Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(item.Disposizione_2013) & "|" & item.OUT.U(0).ToString("N3"))
                                    Next

                                    For Each item In SI.DistribuzioneAeraulica.Tubazioni
                                        lista3.Add(item.Descrizione & "|" & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Primario]|" & item.Lunghezza.ToString("N1") & "|" & TERMOLOG.Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(item.Disposizione) & "|" & item.U.ToString("N3"))
                                    Next
                                    End If
                                End If

                                ' Utility (secondary) water pipes of this zone and ramification
                                ' print "-" for U; tertiary pipes print the first value of OUT.U
                                ' with three decimals.
                                For Each item In p_ed.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.H, ZR.Id, Ram.GUID)
                                    lista3.Add(item.Descrizione & "|" & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Utenza]|" & item.Lunghezza.ToString("N1") & "|" & TERMOLOG.Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(item.Disposizione_2013) & "|-")
                                Next

                                For Each item In p_ed.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.H, ZR.Id, Ram.GUID)
                                    lista3.Add(item.Descrizione & "|" & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Terziario]|" & item.Lunghezza.ToString("N1") & "|" & TERMOLOG.Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(item.Disposizione_2013) & "|" & item.OUT.U(0).ToString("N3"))


                                Next

                                For Each item In p_ed.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.H, ZR.Id, Ram.GUID, False)
                                    lista3.Add(item.Descrizione & "|" & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Secondario]|" & item.Lunghezza.ToString("N1") & "|" & TERMOLOG.Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(item.Disposizione) & "|" & item.U.ToString("N3"))
                                Next
                            Next
                        Else
                            Continue For
                        End If
                    Next

                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            If ZR.boolACSassente Then Continue For

                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_W In ZR.Get_Ramificazioni_W_Attive("STATODIFATTO")
                                Dim SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_W = p_ed.SistemiImpiantistici_W.Find(Ram.GUID_SI)

                                If listaID.Contains(Ram.GUID_SI) = False Then
                                    listaID.Add(Ram.GUID_SI)
                                    If SI.Distribuzione_E_Analitica Then

                                    ' Hot-water systems list only water primary pipes and, below,
                                    ' no air pipes.
                                    For Each item In SI.Distribuzione.Tubazioni
                                        lista3.Add(item.Descrizione & "|" & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Primario]|" & item.Lunghezza.ToString("N1") & "|" & TERMOLOG.Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(item.Disposizione_2013) & "|" & item.OUT.U(0).ToString("N3"))

                                    Next
                                    End If
                                End If

                                For Each item In p_ed.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.W, ZR.Id, Ram.GUID)
                                    lista3.Add(item.Descrizione & "|" & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Utenza]|" & item.Lunghezza.ToString("N1") & "|" & TERMOLOG.Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(item.Disposizione_2013) & "|-")

                                Next

                                For Each item In p_ed.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.W, ZR.Id, Ram.GUID)
                                    lista3.Add(item.Descrizione & "|" & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Terziario]|" & item.Lunghezza.ToString("N1") & "|" & TERMOLOG.Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(item.Disposizione_2013) & "|" & item.OUT.U(0).ToString("N3"))

                                Next

                            Next
                        Else
                            Continue For
                        End If
                    Next

                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            If Not ZR.boolRaffrescamentoPresente Then Continue For

                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_C In ZR.Get_Ramificazioni_C_Attive("STATODIFATTO")
                                Dim SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_C = p_ed.SistemiImpiantistici_C.Find(Ram.GUID_SI)

                                If listaID.Contains(Ram.GUID_SI) = False Then
                                    listaID.Add(Ram.GUID_SI)
                                    If SI.Distribuzione_E_Analitica Then

                                    For Each item In SI.DistribuzioneIdronica.Tubazioni
                                        lista3.Add(item.Descrizione & "|" & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Primario]|" & item.Lunghezza.ToString("N1") & "|" & TERMOLOG.Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(item.Disposizione_2013) & "|" & item.OUT.U(0).ToString("N3"))
                                    Next

                                    For Each item In SI.DistribuzioneAeraulica.Tubazioni
                                        lista3.Add(item.Descrizione & "|" & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Primario]|" & item.Lunghezza.ToString("N1") & "|" & TERMOLOG.Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(item.Disposizione) & "|" & item.U.ToString("N3"))
                                    Next
                                    End If
                                End If

                                For Each item In p_ed.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.C, ZR.Id, Ram.GUID)
                                    lista3.Add(item.Descrizione & "|" & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Utenza]|" & item.Lunghezza.ToString("N1") & "|" & TERMOLOG.Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(item.Disposizione_2013) & "|-")
                                Next

                                For Each item In p_ed.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.C, ZR.Id, Ram.GUID)
                                    lista3.Add(item.Descrizione & "|" & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Terziario]|" & item.Lunghezza.ToString("N1") & "|" & TERMOLOG.Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(item.Disposizione_2013) & "|" & item.OUT.U(0).ToString("N3"))
                                Next

                                ' Cooling air pipes use the same getter as heating, with the
                                ' cooling service and False.
                                For Each item In p_ed.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.C, ZR.Id, Ram.GUID, False)
                                    lista3.Add(item.Descrizione & "|" & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia) & " [Secondario]|" & item.Lunghezza.ToString("N1") & "|" & TERMOLOG.Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(item.Disposizione) & "|" & item.U.ToString("N3"))
                                Next
                            Next
                        Else
                            Continue For
                        End If
                    Next
            End Select

            ' As in the other tables, one "-" row stands in when no pipe was found.
            If lista3.Count > 0 Then
                For Each item In lista3
                    Dim scomp As String() = item.Split("|")
                    ds.Tables("ElencoTubi").Rows.Add(scomp(0), scomp(1), scomp(2), scomp(3), scomp(4))
                Next
            Else 'NON HA IMPIANTO DI RISCALDAMENTO
                ds.Tables("ElencoTubi").Rows.Add("-", "-", "-", "-", "-")
            End If

            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

            'ACCUMULO
            ds = New DataSet

            ds.Tables.Add("Accumulo")
            ds.Tables("Accumulo").Columns.Add("Accumulo", GetType(String))
            ds.Tables("Accumulo").Columns.Add("Capacita", GetType(String))
            ds.Tables("Accumulo").Columns.Add("Ubicazione", GetType(String))
            ds.Tables("Accumulo").Columns.Add("kboll", GetType(String))

            ListaDataset.Clear()
            relation = New DictionaryEntry("Accumulo", String.Empty)
            ListaDataset.Add(relation)

            ' Storage tanks are listed once per system per unit, using their own dedup list.
            Dim listaID_GEN As New List(Of String)
            Dim lista4 As New List(Of String)

            Select Case servizio
                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                If listaID_GEN.Contains(Ram.GUID_SI) Then Continue For
                                listaID_GEN.Add(Ram.GUID_SI)


                                ' Tanks come from the building by service, system GUID and the
                                ' "STATODIFATTO" state: volume with one decimal, location text and
                                ' Kboll with two decimals.
                                For Each Ac In p_ed.Get_Accumuli_di_SistemaImpiantistico(TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H, Ram.GUID_SI, "STATODIFATTO")
                                    lista4.Add(Ac.Nome & "|" & Ac.VolumeAccumulo.ToString("N1") & "|" & TERMOLOG.Archivi.cl_Accumulo.DaEnumAString_Ubicazione_2013(Ac.Ubicazione_2013) & "|" & Ac.Kboll.ToString("N2"))

                                Next
                            Next
                        Else
                            Continue For
                        End If
                    Next
                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            If ZR.boolACSassente Then Continue For

                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_W In ZR.Get_Ramificazioni_W_Attive("STATODIFATTO")
                                If listaID_GEN.Contains(Ram.GUID_SI) Then Continue For
                                listaID_GEN.Add(Ram.GUID_SI)

                                For Each Ac In p_ed.Get_Accumuli_di_SistemaImpiantistico(TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W, Ram.GUID_SI, "STATODIFATTO")
                                    lista4.Add(Ac.Nome & "|" & Ac.VolumeAccumulo.ToString("N1") & "|" & TERMOLOG.Archivi.cl_Accumulo.DaEnumAString_Ubicazione_2013(Ac.Ubicazione_2013) & "|" & Ac.Kboll.ToString("N2"))

                                Next
                            Next
                        Else
                            Continue For
                        End If
                    Next
                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = p_ed.UnitàImmobiliari(n).GUID Then
                            If Not ZR.boolRaffrescamentoPresente Then Continue For

                            For Each Ram As TERMOLOG.Archivi.cl_Ramificazione_C In ZR.Get_Ramificazioni_C_Attive("STATODIFATTO")
                                If listaID_GEN.Contains(Ram.GUID_SI) Then Continue For
                                listaID_GEN.Add(Ram.GUID_SI)

                                For Each Ac In p_ed.Get_Accumuli_di_SistemaImpiantistico(TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C, Ram.GUID_SI, "STATODIFATTO")
                                    lista4.Add(Ac.Nome & "|" & Ac.VolumeAccumulo.ToString("N1") & "|" & TERMOLOG.Archivi.cl_Accumulo.DaEnumAString_Ubicazione_2013(Ac.Ubicazione_2013) & "|" & Ac.Kboll.ToString("N2"))
                                Next
                            Next
                        Else
                            Continue For
                        End If
                    Next
            End Select

            ' A unit with no tank gets a single "-" row.
            If lista4.Count > 0 Then
                For Each item In lista4
                    Dim scomp As String() = item.Split("|")
                    ds.Tables("Accumulo").Rows.Add(scomp(0), scomp(1), scomp(2), scomp(3))
                Next
            Else
                ds.Tables("Accumulo").Rows.Add("-", "-", "-", "-")
            End If

            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

            ' The unit sheet is saved after all five merges and queued after the heading page.
            If Not IsNothing(doc) Then
                doc.Save(outputfile)
                listaPath.Add(outputfile)
                doc.Close()
            End If

        Next

        ' The joined file is named by service, for example RelModello5_H.doc.
        outputfileTOTAL = IO.Path.Combine(foldertemp, "RelModello5_" & servizio.ToString & ".doc")
        doc = New Syncfusion.DocIO.DLS.WordDocument
        For Each Element In listaPath
            If IO.File.Exists(Element) Then
                TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(doc, Element, False)
                IO.File.Delete(Element)
            End If
        Next

        If Not IsNothing(doc) Then
            doc.Save(outputfileTOTAL)
            doc.Close()
            Return outputfileTOTAL
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Chapter 6, solar systems: one row per active solar thermal and photovoltaic system, each
    ''' loaded from its own data file in the temp folder.
    ''' </summary>
    Private Function StampaCapitolo6() As String
        On Error Resume Next

        Dim outputfile As String = IO.Path.Combine(foldertemp, "RelModello6.doc")
        Dim templateFile As String = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_06_solare.doc")
        IO.File.Copy(templateFile, outputfile, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim ListaDataset As New ArrayList
        Dim relation As DictionaryEntry
        Dim ds As New DataSet

        ds.Tables.Add("ElencoSolari")
        ds.Tables("ElencoSolari").Columns.Add("ElencoSolari", GetType(String))
        ds.Tables("ElencoSolari").Columns.Add("TipologiaPannello", GetType(String))
        ds.Tables("ElencoSolari").Columns.Add("AreaPannello", GetType(String))
        ds.Tables("ElencoSolari").Columns.Add("Inclinazione", GetType(String))
        ds.Tables("ElencoSolari").Columns.Add("Azimut", GetType(String))
        ds.Tables("ElencoSolari").Columns.Add("Potenza", GetType(String))

        ListaDataset.Clear()
        relation = New DictionaryEntry("ElencoSolari", String.Empty)
        ListaDataset.Add(relation)

        ' The "-" row is added only when both active lists are empty. If every thermal entry is
        ' skipped below and there is no PV system, the table gets no rows.
        If p_ed.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 OrElse p_ed.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count > 0 Then
            For Each item In p_ed.Get_SolariTermici_Attivi("STATODIFATTO")
                With item
                    ' Entries not in the "STATODIFATTO" state, and the one named "Solare termico
                    ' scenario", are left out.
                    If .Stato <> "STATODIFATTO" Then Continue For
                    If .Nome = "Solare termico scenario" Then Continue For
                    ' The thermal system's data is loaded from the file named by nomeFileSlrX
                    ' before its collector, area, tilt and azimuth are read. Power is printed as
                    ' "-".
                    Dim Solare As New TERMOLOG.Archivi.Solare.clSolare(.nomeFileSlrX(foldertemp), "", foldertemp, False, False, False, True)
                    Solare.Carica(True)
                    ds.Tables("ElencoSolari").Rows.Add("Solare termico: " & item.Nome, Solare.NomeCollettore, Solare.AreaTotaleCaptazione, Solare.Inclinazione, Solare.Azimut, "-")
                End With
            Next

            For Each item In p_ed.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                With item
                    ' PV systems load their data file the same way through clSolarePhv.
                    Dim Solare As New TERMOLOG.Archivi.Solare.clSolarePhv(.nomeFileSlrY(foldertemp), "", foldertemp, False, True)
                    Solare.Carica()
                    ' Area is formatted "#,##0.00", and power is efficiency × area × 1000; for
                    ' example 0.2 × 10 gives 2000.
                    ds.Tables("ElencoSolari").Rows.Add("Solare fotovoltaico: " & item.Nome, Solare.NomeCollettore,
                                                       Format(Solare.AreaTotaleCaptazione, "#,##0.00"), Solare.intInclinazione,
                                                       Solare.intAzimut, Solare.dblEffPannello * Solare.AreaTotaleCaptazione * 1000)
                End With
            Next
        Else
            ds.Tables("ElencoSolari").Rows.Add("-", "-", "-", "-", "-", "-")
        End If

        doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

        If Not IsNothing(doc) Then
            doc.Save(outputfile)
            doc.Close()
            Return outputfile
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Chapter 7, ventilation: a heading page, one sheet per unit with fan auxiliary powers per
    ''' locale, and one sheet per active air-handling unit, joined into RelModello7.doc.
    ''' </summary>
    Private Function StampaCapitolo7() As String
        On Error Resume Next

        Dim listaPath As New List(Of String)

        Dim outputfile As String = IO.Path.Combine(foldertemp, "Relazionemodello_07_ventilazione.doc")
        Dim templateFile As String = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_07_ventilazione.doc")
        IO.File.Copy(templateFile, outputfile, True)

        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim ListaDataset As New ArrayList
        Dim relation As DictionaryEntry
        Dim ds As New DataSet

        ds.Tables.Add("Ventilazione")
        ds.Tables("Ventilazione").Columns.Add("EsisteVentilazione", GetType(String))

        ListaDataset.Clear()
        relation = New DictionaryEntry("Ventilazione", String.Empty)
        ListaDataset.Add(relation)
        ' The heading group gets one row with no values so it is merged once and not removed as
        ' empty.
        ds.Tables("Ventilazione").Rows.Add()
        doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

        If Not IsNothing(doc) Then
            doc.Save(outputfile)
            listaPath.Add(outputfile)
            doc.Close()
        End If

        ' temp marks the first sheet of a series. Only that sheet gets the list title text, and
        ' later ones get an empty string.
        Dim temp As Boolean = True
        For d As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
            outputfile = IO.Path.Combine(foldertemp, "RelModello7_" & p_ed.UnitàImmobiliari(d).GUID & ".doc")
            templateFile = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_07_ventilazione_unita.doc")
            IO.File.Copy(templateFile, outputfile, True)

            doc = New Syncfusion.DocIO.DLS.WordDocument
            doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
            doc.MailMerge.RemoveEmptyGroup = True
            doc.MailMerge.RemoveEmptyParagraphs = True
            doc.MailMerge.ClearFields = True
            doc.MailMerge.MappedFields.Clear()

            ds = New DataSet

            ds.Tables.Add("Ventilazione")
            ds.Tables("Ventilazione").Columns.Add("NomeUnit", GetType(String))
            ds.Tables("Ventilazione").Columns.Add("TestoElenco", GetType(String))

            ListaDataset.Clear()
            relation = New DictionaryEntry("Ventilazione", String.Empty)
            ListaDataset.Add(relation)

            ' The title text is passed only while temp is True, so it prints above the first
            ' unit's list alone.
            ds.Tables("Ventilazione").Rows.Add(p_ed.UnitàImmobiliari(d).Nome, IIf(temp = True, "Elenco delle potenze ausiliarie di ventilazione", ""))

            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

            ds = New DataSet
            ds.Tables.Add("Ventil_Zona")
            ds.Tables("Ventil_Zona").Columns.Add("ZonaLocale", GetType(String))
            ds.Tables("Ventil_Zona").Columns.Add("PotenzaVentilatoriH", GetType(String))
            ds.Tables("Ventil_Zona").Columns.Add("PotenzaVentilatoriC", GetType(String))
            ds.Tables("Ventil_Zona").Columns.Add("PotenzaVentilatoriV", GetType(String))

            ListaDataset.Clear()
            relation = New DictionaryEntry("Ventil_Zona", String.Empty)
            ListaDataset.Add(relation)
            Dim VentRS As String = ""
            Dim VentWC As String = ""
            Dim VentVE As String = ""
            ' For each locale in the unit's heated zones, the label is "zone - locale" with the
            ' auxiliary power Waux of the three services, two decimals each.
            For Each ZR In Involucro.ZoneRiscaldate_INV
                If ZR.GUID_UI = p_ed.UnitàImmobiliari(d).GUID Then
                    For i As Integer = 0 To ZR.collLocali.Count - 1
                        With ZR.collLocali(i)
                            VentRS = .collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento).Waux.ToString("N2")
                            VentWC = .collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento).Waux.ToString("N2")
                            VentVE = .collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione).Waux.ToString("N2")

                            ds.Tables("Ventil_Zona").Rows.Add(ZR.Descrizione & " - " & .Descrizione, VentRS, VentWC, VentVE)
                        End With
                    Next
                End If
            Next
            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

            If Not IsNothing(doc) Then
                doc.Save(outputfile)
                listaPath.Add(outputfile)
                doc.Close()
                ' temp is cleared only after a sheet is saved, so a unit whose sheet failed does
                ' not consume the title.
                temp = False
            End If
        Next

        ' The flag is reset so the first air-handling unit sheet gets its own list title.
        temp = True
        ' Air-handling units are taken from the building's active units in the "STATODIFATTO"
        ' state, one sheet each, named by GUID.
        For Each item In p_ed.Get_UTA_Attive("STATODIFATTO")
            outputfile = IO.Path.Combine(foldertemp, "RelModello7_UTA_" & item.GUID & ".doc")
            templateFile = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_07_ventilazione_UTA.doc")
            IO.File.Copy(templateFile, outputfile, True)

            doc = New Syncfusion.DocIO.DLS.WordDocument
            doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
            doc.MailMerge.RemoveEmptyGroup = True
            doc.MailMerge.RemoveEmptyParagraphs = True
            doc.MailMerge.ClearFields = True
            doc.MailMerge.MappedFields.Clear()

            ds = New DataSet

            ds.Tables.Add("UTA")
            ds.Tables("UTA").Columns.Add("UTAName", GetType(String))
            ds.Tables("UTA").Columns.Add("Servizio", GetType(String))
            ds.Tables("UTA").Columns.Add("Sirecupero", GetType(String))
            ds.Tables("UTA").Columns.Add("Etarecup", GetType(String))
            ds.Tables("UTA").Columns.Add("Auxmand", GetType(String))
            ds.Tables("UTA").Columns.Add("Auxrit", GetType(String))
            ds.Tables("UTA").Columns.Add("Tipobattrisc", GetType(String))
            ds.Tables("UTA").Columns.Add("Tipobattraff", GetType(String))
            ds.Tables("UTA").Columns.Add("TestoElencoUTA", GetType(String))

            ListaDataset.Clear()
            relation = New DictionaryEntry("UTA", String.Empty)
            ListaDataset.Add(relation)


            ' Each value after the service is "-" whenever its feature flag is off. The numbers
            ' are formatted N2 in the current culture.
            Dim Sir As String = IIf(item.boolRecuperoCalore, item.RecuperoCalore_PortataNom.ToString("N2"), "-")
            ' The service text comes from the cl_UTA enum-to-string conversion.
            Dim Serv As String = TERMOLOG.Archivi.cl_UTA.Servizio_DaEnum_aString(item.Servizio)
            Dim Etac As String = IIf(item.boolRecuperoCalore, item.RecuperoCalore_PercEfficienzaNom.ToString("N2"), "-")
            Dim Auxma As String = IIf(item.boolVentilatoreMandata, item.VentilatoreMandata_PortataNom.ToString("N2"), "-")
            Dim Auxre As String = IIf(item.boolVentilatoreRipresa, item.VentilatoreRipresa_PortataNom.ToString("N2"), "-")
            Dim tipobattrisc As String = IIf(item.boolPrePostRiscaldamento, TERMOLOG.Archivi.Globale.GetEnumDescription(item.PrePostRiscaldamento_Tipo), "-")
            Dim tipobattraff As String = IIf(item.boolPreRaffrescamento, TERMOLOG.Archivi.Globale.GetEnumDescription(item.PreRaffrescamento_Tipo), "-")
            ' The nine values fill name, service, recovery flow and efficiency, supply and return
            ' fan flows, heating and cooling coil types, and the list title.
            ds.Tables("UTA").Rows.Add(item.Nome, Serv, Sir, Etac, Auxma, Auxre, tipobattrisc, tipobattraff, IIf(temp = True, "Elenco delle unità di trattamento aria presenti", ""))


            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

            If Not IsNothing(doc) Then
                doc.Save(outputfile)
                listaPath.Add(outputfile)
                doc.Close()
                temp = False
            End If
        Next


        Dim outputfileTOTAL As String
        ' The join order is heading, unit sheets, then air-handling sheets.
        outputfileTOTAL = IO.Path.Combine(foldertemp, "RelModello7.doc")
        doc = New Syncfusion.DocIO.DLS.WordDocument
        For Each Element In listaPath
            If IO.File.Exists(Element) Then
                TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(doc, Element, False)
                IO.File.Delete(Element)
            End If
        Next

        If Not IsNothing(doc) Then
            doc.Save(outputfileTOTAL)
            doc.Close()
            Return outputfileTOTAL
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Chapter 8, lighting: the heading template as is, then one sheet per unit listing lamp type
    ''' and installed power per locale, joined into RelModello8.doc.
    ''' </summary>
    Private Function StampaCapitolo8() As String
        On Error Resume Next

        Dim listaPath As New List(Of String)
        Dim outputfile As String = IO.Path.Combine(foldertemp, "Relazionemodello_08_illuminazione.doc")
        Dim templateFile As String = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_08_illuminazione.doc")
        ' The heading is only copied, never merged, and goes first in the join list.
        IO.File.Copy(templateFile, outputfile, True)
        listaPath.Add(outputfile)

        For t As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
            outputfile = IO.Path.Combine(foldertemp, "RelModello8_" & p_ed.UnitàImmobiliari(t).GUID & ".doc")
            templateFile = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_08_illuminazione_unita.doc")
            IO.File.Copy(templateFile, outputfile, True)

            ' Each unit sheet gets its own document and DataSet, declared inside the loop.
            Dim doc As New Syncfusion.DocIO.DLS.WordDocument
            doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
            doc.MailMerge.RemoveEmptyGroup = True
            doc.MailMerge.RemoveEmptyParagraphs = True
            doc.MailMerge.ClearFields = True
            doc.MailMerge.MappedFields.Clear()

            Dim ds As New DataSet

            ds.Tables.Add("Illuminazione")
            ds.Tables("Illuminazione").Columns.Add("NomeUnit", GetType(String))
            ds.Tables("Illuminazione").Columns.Add("", GetType(String))

            Dim ListaDataset As New ArrayList
            Dim relation As DictionaryEntry

            ListaDataset.Clear()
            relation = New DictionaryEntry("Illuminazione", String.Empty)
            ListaDataset.Add(relation)

            ' The unit name fills the header group; the second column gets an empty value.
            ds.Tables("Illuminazione").Rows.Add(p_ed.UnitàImmobiliari(t).Nome, "")

            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset)

            ds = New DataSet

            ds.Tables.Add("TabIlluminazione")
            ds.Tables("TabIlluminazione").Columns.Add("Illuminazione", GetType(String))
            ds.Tables("TabIlluminazione").Columns.Add("TipoLampade", GetType(String))
            ds.Tables("TabIlluminazione").Columns.Add("PotenzaInstallata", GetType(String))

            ListaDataset.Clear()
            relation = New DictionaryEntry("TabIlluminazione", String.Empty)
            ListaDataset.Add(relation)
            Dim Tipo As String = ""
            ' temp records whether the unit had at least one locale, so a unit with none gets a
            ' "-" row instead.
            Dim temp As Boolean = False
            For Each zona In Involucro.ZoneRiscaldate_INV
                If zona.GUID_UI = p_ed.UnitàImmobiliari(t).GUID Then
                    For i As Integer = 0 To zona.collLocali.Count - 1
                        temp = True
                        ' Installed power is computed by the locale for its zone's classification
                        ' and printed with two decimals.
                        ds.Tables("TabIlluminazione").Rows.Add(zona.Descrizione & " - " & zona.collLocali(i).Descrizione,
                                                               TERMOLOG.Archivi.cl_INPUT_Illuminazione.TIPO_LAMPADA_Da_Enum_a_String(zona.collLocali(i).inpILL.TipoLampada),
                                                               zona.collLocali(i).PotenzaTotaleIlluminazioneArtificiale(zona.Classificazione).ToString("N2"))

                    Next
                End If
            Next
            If temp = False Then ds.Tables("TabIlluminazione").Rows.Add("-", "-", "-")

            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

            If Not IsNothing(doc) Then
                doc.Save(outputfile)
                listaPath.Add(outputfile)
                doc.Close()
            End If
        Next

        Dim TotalFilePath As String = IO.Path.Combine(foldertemp, "RelModello8.doc")
        ' A separate variable is used for the joined document because doc exists only inside the
        ' loop.
        Dim doc1 As New Syncfusion.DocIO.DLS.WordDocument

        For Each Element In listaPath
            If IO.File.Exists(Element) Then
                TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(doc1, Element, False)
                IO.File.Delete(Element)
            End If
        Next

        If Not IsNothing(doc1) Then
            doc1.Save(TotalFilePath)
            doc1.Close()
            Return TotalFilePath
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Chapter 9, transport: one sheet per lift and one per escalator, each with a per-unit share
    ''' table, joined into RelModello9.doc.
    ''' </summary>
    Private Function StampaCapitolo9() As String
        On Error Resume Next

        Dim listaPath As New List(Of String)

        ' With no lifts and no escalators, nothing is appended, but an empty joined file is still
        ' saved and its path returned.
        For n As Integer = 0 To p_ed.Trasporto_Ascensori.Count - 1
            ' Lift sheets are named by position in the list, not by GUID.
            Dim outputfile As String = IO.Path.Combine(foldertemp, "RelModello9_ASC_" & n.ToString & ".doc")
            Dim templateFile As String = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_09_trasporto_ascensore.doc")
            IO.File.Copy(templateFile, outputfile, True)

            Dim doc As New Syncfusion.DocIO.DLS.WordDocument
            doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
            doc.MailMerge.RemoveEmptyGroup = True
            doc.MailMerge.RemoveEmptyParagraphs = True
            doc.MailMerge.ClearFields = True
            doc.MailMerge.MappedFields.Clear()

            Dim ListaDataset As New ArrayList
            Dim relation As DictionaryEntry

            Dim ds As New DataSet

            ds.Tables.Add("trasporto")
            ds.Tables("trasporto").Columns.Add("Tipoascensore", GetType(String))
            ds.Tables("trasporto").Columns.Add("Portataascensore", GetType(String))
            ds.Tables("trasporto").Columns.Add("Nfermate", GetType(String))
            ds.Tables("trasporto").Columns.Add("Corsamax", GetType(String))
            ds.Tables("trasporto").Columns.Add("Nascensore", GetType(String))
            ds.Tables("trasporto").Columns.Add("Lampadeascensore", GetType(String))

            ListaDataset.Clear()
            relation = New DictionaryEntry("trasporto", String.Empty)
            ListaDataset.Add(relation)

            ' Type, stop count and lighting are printed from their enum descriptions; load and
            ' travel height use two decimals, and the lift count is passed as is.
            ds.Tables("trasporto").Rows.Add(TERMOLOG.Archivi.Globale.GetEnumDescription(p_ed.Trasporto_Ascensori(n).Tipologia),
                                            p_ed.Trasporto_Ascensori(n).P.ToString("N2"),
                                            TERMOLOG.Archivi.Globale.GetEnumDescription(p_ed.Trasporto_Ascensori(n).N_stop),
                                            p_ed.Trasporto_Ascensori(n).h.ToString("N2"),
                                            p_ed.Trasporto_Ascensori(n).Nasc,
                                            TERMOLOG.Archivi.Globale.GetEnumDescription(p_ed.Trasporto_Ascensori(n).TipologiaIlluminazione))

            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset)

            ds = New DataSet

            ds.Tables.Add("Ascensore")
            ds.Tables("Ascensore").Columns.Add("Scalamobile", GetType(String))
            ds.Tables("Ascensore").Columns.Add("Millesimi", GetType(String))

            ListaDataset.Clear()
            relation = New DictionaryEntry("Ascensore", String.Empty)
            ListaDataset.Add(relation)

            ' One row per unit with its lift share to three decimals; every unit is listed whether
            ' or not it uses the lift.
            For n1 As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                ds.Tables("Ascensore").Rows.Add(p_ed.UnitàImmobiliari(n1).Nome, p_ed.UnitàImmobiliari(n1).Dati_Aggiuntivi.MillesimiAscensore.ToString("N3"))
            Next

            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

            If Not IsNothing(doc) Then
                doc.Save(outputfile)
                listaPath.Add(outputfile)
                doc.Close()
            End If

        Next

        ' Escalator sheets are named by position, like the lift sheets.
        For c As Integer = 0 To p_ed.Trasporto_ScaleMobili.Count - 1
            Dim outputfile As String = IO.Path.Combine(foldertemp, "RelModello9_SM_" & c.ToString & ".doc")
            Dim templateFile As String = IO.Path.Combine(Programma.Folder_Templates(), "Relazionemodello_09_trasporto_scala.doc")
            IO.File.Copy(templateFile, outputfile, True)

            Dim doc As New Syncfusion.DocIO.DLS.WordDocument
            doc.Open(outputfile, Syncfusion.DocIO.FormatType.Doc)
            doc.MailMerge.RemoveEmptyGroup = True
            doc.MailMerge.RemoveEmptyParagraphs = True
            doc.MailMerge.ClearFields = True
            doc.MailMerge.MappedFields.Clear()

            Dim ListaDataset As New ArrayList
            Dim relation As DictionaryEntry

            Dim ds As New DataSet

            ds.Tables.Add("trasporto")
            ds.Tables("trasporto").Columns.Add("Lunghezzascala", GetType(String))
            ds.Tables("trasporto").Columns.Add("Altezzascala", GetType(String))
            ds.Tables("trasporto").Columns.Add("Inclinazione", GetType(String))
            ds.Tables("trasporto").Columns.Add("Npasseggeri", GetType(String))
            ds.Tables("trasporto").Columns.Add("Tattesa", GetType(String))
            ds.Tables("trasporto").Columns.Add("Tavvio", GetType(String))
            ds.Tables("trasporto").Columns.Add("Tbassa", GetType(String))
            ds.Tables("trasporto").Columns.Add("Tvelocita", GetType(String))

            ListaDataset.Clear()
            relation = New DictionaryEntry("trasporto", String.Empty)
            ListaDataset.Add(relation)

            ' The tilt angle reads "-" for a horizontal moving walkway and otherwise has one
            ' decimal. Length, height, passengers and the three times all use two decimals.
            ds.Tables("trasporto").Rows.Add(
                          p_ed.Trasporto_ScaleMobili(c).l.ToString("N2"),
                          p_ed.Trasporto_ScaleMobili(c).h.ToString("N2"),
                          IIf(p_ed.Trasporto_ScaleMobili(c).Tipologia = TERMOLOG.Archivi.ScalaMobile.E_TIPOLOGIA_SCALAMOBILE.MARCIAPIEDE_MOBILE_ORIZZONTALE, "-", p_ed.Trasporto_ScaleMobili(c).alfa.ToString("N1")),
                          p_ed.Trasporto_ScaleMobili(c).N.ToString("N2"),
                          p_ed.Trasporto_ScaleMobili(c).tempoAttesa.ToString("N2"),
                          p_ed.Trasporto_ScaleMobili(c).tAutod.ToString("N2"),
                          p_ed.Trasporto_ScaleMobili(c).tBvd.ToString("N2"),
                          p_ed.Trasporto_ScaleMobili(c).tAvd.ToString("N2")
                   )

            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE

            ds = New DataSet

            ds.Tables.Add("Scalamobile")
            ds.Tables("Scalamobile").Columns.Add("Scalamobile", GetType(String))
            ds.Tables("Scalamobile").Columns.Add("Millesimi", GetType(String))


            ListaDataset.Clear()
            relation = New DictionaryEntry("Scalamobile", String.Empty)
            ListaDataset.Add(relation)
            ' The per-unit share column for escalators reads the same MillesimiAscensore value
            ' used in the lift table.
            For n1 As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                ds.Tables("Scalamobile").Rows.Add(p_ed.UnitàImmobiliari(n1).Nome, p_ed.UnitàImmobiliari(n1).Dati_Aggiuntivi.MillesimiAscensore.ToString("N3"))
            Next

            doc.MailMerge.ExecuteNestedGroup(ds, ListaDataset) 'EXECUTE_MAIL_MERGE


            If Not IsNothing(doc) Then
                doc.Save(outputfile)
                listaPath.Add(outputfile)
                doc.Close()
            End If
        Next

        ' Lift sheets come first in the join, then escalator sheets, each in list order.
        Dim TotalFilePath As String = IO.Path.Combine(foldertemp, "RelModello9.doc")
        Dim doc1 As New Syncfusion.DocIO.DLS.WordDocument

        For Each Element In listaPath
            If IO.File.Exists(Element) Then
                TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(doc1, Element, False)
                IO.File.Delete(Element)
            End If
        Next

        If Not IsNothing(doc1) Then
            doc1.Save(TotalFilePath)
            doc1.Close()
            Return TotalFilePath
        End If

        Return ""
    End Function
End Class
