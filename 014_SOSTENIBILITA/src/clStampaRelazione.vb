' Produces two Word reports, a sustainability report and a DNSH report, by mail-merging project
' data into DOCX templates with Syncfusion DocIO. Each public entry point fills a cover template
' and a body template into two fixed temporary files, then appends both into one new document
' saved at the requested path. Every section of a body is filled by its own ExecuteNestedGroup
' call, fed a one-table DataSet whose table name picks the matching merge region in the template.
' Photo tables come from the project's photographic documentation, and descriptive texts come from
' fragments that leggiDatiDaXLS loads from an Excel sheet into dictParametri before the
' generaStringa functions read them. Most routines run under On Error Resume Next, so a failing
' statement is skipped and the partly filled document is still saved.
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.XlsIO
Imports System.Data.SqlServerCe
Imports TERMOLOG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Elementi

''' <summary>
''' Keeps no state of its own except dictParametri. Every other value is read at call time from
''' frmMain.ilProgetto and prog, so the report shows whatever those objects hold when stampa or
''' stampaDNSH is called. The RisultatiAnte and RisultatiPost results are printed as they stand and
''' are not recalculated here.
''' </summary>
Public Class clStampaRelazione


    ''' <summary>
    ''' Three-level lookup built from the Excel sheet: category code (for example "411") to
    ''' subcategory name (for example "isolante") to option code to text fragment. The generaStringa
    ''' functions pick a fragment by turning a project index into the option code, so index 2 reads
    ''' the row whose code is "2". It stays Nothing until leggiDatiDaXLS runs.
    ''' </summary>
    Private dictParametri As Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, String)))
    ''' <summary>
    ''' The constructor sets nothing. dictParametri stays Nothing until leggiDatiDaXLS runs, and
    ''' within this class that happens only inside stampaCorpo, so the DNSH flow never loads the
    ''' Excel data.
    ''' </summary>
    Sub New()


    End Sub

    ''' <summary>
    ''' Builds the sustainability report in three steps: the cover goes to one temp file, the body
    ''' to a second, and the two are appended in that order into a new document that is saved as
    ''' nomeFileFinale. The cover step must run first, because it loads the comune data that the
    ''' body's climate section prints again.
    ''' </summary>
    Public Sub stampa(ByVal nomeFileFinale As String)


        ' Any runtime error in this routine makes execution continue with the next statement. If
        ' the destination cannot be deleted or saved, for example, the caller gets no exception
        ' and no report.
        On Error Resume Next

        Dim listafile As New List(Of String)

        Dim nomefile As String

        ' The temp names are fixed and shared with stampaDNSH. Each run overwrites them, because
        ' the callees copy their template over them with overwrite enabled.
        nomefile = IO.Path.Combine(IO.Path.GetTempPath, "sost_copertina.docx")
        stampaCopertina(nomefile, IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Green_copertina_sf.docx"))
        listafile.Add(nomefile)

        nomefile = IO.Path.Combine(IO.Path.GetTempPath, "sost_corpo.docx")
        stampaCorpo(nomefile)
        listafile.Add(nomefile)

        ' An empty document that collects the pieces. The list order decides the page order, so
        ' the cover comes before the body.
        Dim docfinale As New WordDocument

        For Each item In listafile
            ' A piece whose file does not exist, for example because its template copy failed, is
            ' left out and the rest is still assembled.
            If Not IO.File.Exists(item) Then Continue For
            TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(docfinale, item, True)
        Next

        ' Removing an existing output first means an earlier report at the same path is replaced
        ' by the new one.
        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        docfinale.Save(nomeFileFinale)
        docfinale.Close()

    End Sub

    ''' <summary>
    ''' Same assembly as stampa, but it uses the DNSH cover template and stampaCorpoDNSH for the
    ''' body. The cover data and the temp file names are identical, so the two flows overwrite each
    ''' other's intermediate files.
    ''' </summary>
    Public Sub stampaDNSH(ByVal nomeFileFinale As String)


        On Error Resume Next

        Dim listafile As New List(Of String)

        Dim nomefile As String

        nomefile = IO.Path.Combine(IO.Path.GetTempPath, "sost_copertina.docx")
        ' Only the template differs from the sustainability cover. The same "copertina" merge data
        ' is used, so both cover templates must carry the same field names.
        stampaCopertina(nomefile, IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "DNSH_copertina_sf.docx"))
        listafile.Add(nomefile)

        nomefile = IO.Path.Combine(IO.Path.GetTempPath, "sost_corpo.docx")
        stampaCorpoDNSH(nomefile)
        listafile.Add(nomefile)

        Dim docfinale As New WordDocument

        For Each item In listafile
            If Not IO.File.Exists(item) Then Continue For
            TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(docfinale, item, True)
        Next

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        docfinale.Save(nomeFileFinale)
        docfinale.Close()

    End Sub


    ''' <summary>
    ''' Fills a cover template with address, municipality, province, designer and date, and writes
    ''' it to nomeFileFinale. The parameter is ByRef but is never reassigned. The template is copied
    ''' first, so the original file is never modified.
    ''' </summary>
    Private Sub stampaCopertina(ByRef nomeFileFinale As String, ByVal template As String)


        On Error Resume Next

        ' Overwrite is True, so an old cover from an earlier run is replaced before merging
        ' starts.
        IO.File.Copy(template, nomeFileFinale, True)

        Dim doc As New WordDocument
        doc.Open(nomeFileFinale, FormatType.Docx)

        ' With these options, merge regions that get no rows are removed, paragraphs left empty
        ' are dropped, and fields without a matching column are blanked. Clearing MappedFields
        ' means columns bind only by exact name.
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        ' Each entry names a table/region to merge. The empty value means no filter expression, so
        ' every row of that table is used.
        Dim keys As New ArrayList()

        ' The column names must match the merge field names in the cover template exactly, or
        ' those fields stay blank.
        Dim dspadri As New DataSet()
        dspadri.Tables.Add("copertina")

        dspadri.Tables("copertina").Columns.Add("indirizzoEdificio", GetType(System.String))
        dspadri.Tables("copertina").Columns.Add("Comune", GetType(System.String))
        dspadri.Tables("copertina").Columns.Add("Provincia", GetType(System.String))
        dspadri.Tables("copertina").Columns.Add("Progettista", GetType(System.String))
        dspadri.Tables("copertina").Columns.Add("Data", GetType(System.String))

        keys.Clear()

        Dim voce As DictionaryEntry = New DictionaryEntry("copertina", String.Empty)
        keys.Add(voce)

        ' Built as "titolo Nome Cognome" joined by single spaces. When no designer is set, the
        ' string stays empty and the field prints blank.
        Dim stringaprogettista As String = ""
        If Not IsNothing(frmMain.ilProgetto.Progettista) Then stringaprogettista = frmMain.ilProgetto.Progettista.titolo & " " & frmMain.ilProgetto.Progettista.Nome & " " & frmMain.ilProgetto.Progettista.Cognome
        ' Loads the comune data for prog.Comune into prog.istanzaComune. The body's Cap02 section
        ' reads the same object afterwards, and both entry points call this cover step before the
        ' body.
        prog.istanzaComune.RetrieveFromDb(prog.Comune, TERMOLOG.Strumenti.Programma.Nome_db, Nothing)

        ' A single row. The address is street plus house number separated by a space, and the date
        ' is today's date in the current culture's short format.
        dspadri.Tables("copertina").Rows.Add(prog.Indirizzo & " " & prog.NCivico, prog.istanzaComune.Nome, prog.istanzaComune.Provincia, stringaprogettista, Date.Now.ToShortDateString)


CreateDoc:

        ' Fills the "copertina" region with the one row built above.
        doc.MailMerge.ExecuteNestedGroup(dspadri, keys)


        ' The file opened above has the same name, so the merged content is saved back over the
        ' copied template.
        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        doc.Save(nomeFileFinale)
        doc.Close()

    End Sub

    ''' <summary>
    ''' Fills the sustainability body template section by section, in template order: photo tables
    ''' and descriptions per chapter, climate data, texts for building and system interventions,
    ''' generator, geothermal, solar and PV tables, charging points and lighting, consumption and
    ''' CO2 tables, tree equivalence and a closing photo chapter. Each section is an independent
    ''' merge, so one failing section does not stop the others.
    ''' </summary>
    Private Sub stampaCorpo(ByRef nomeFileFinale As String)

        ' Under Resume Next, a missing key or null object in any section skips only the statement
        ' that failed. The affected fields then stay blank or their region is removed.
        On Error Resume Next
        'prendo il template della relazione e lo copio nel file definitivo
        Dim templateRelazione As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Green_relazione.docx")
        ' Work happens on a copy, so the template stays untouched. The copy overwrites the
        ' sost_corpo.docx file left by an earlier run.
        IO.File.Copy(templateRelazione, nomeFileFinale, True)

        ' dictParametri must be filled before any generaStringa call further down. It is rebuilt
        ' on every print, so changes to the sheet take effect on the next report.
        leggiDatiDaXLS(IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "sostenibilità.xlsx"))

        Dim filerelazione As New WordDocument
        filerelazione.Open(nomeFileFinale, FormatType.Docx)

        ' RemoveEmptyGroup is what lets the "cancella..." regions be dropped: they are merged with
        ' a table that has no rows.
        filerelazione.MailMerge.RemoveEmptyGroup = True
        filerelazione.MailMerge.RemoveEmptyParagraphs = True
        filerelazione.MailMerge.ClearFields = True
        filerelazione.MailMerge.MappedFields.Clear()

        ' Every section below reuses the same pattern: a new DataSet with one table named after
        ' the region, keys cleared and given that single name, then rows added and the region
        ' merged. Values in Rows.Add must follow the order of the Columns.Add calls.
        Dim keys As New ArrayList()
        Dim dspadri As DataSet
        Dim mvz As DictionaryEntry

        Dim fileImmag As String

        '*******************************INIZIO COMPILAZIONE
        dspadri = New DataSet
        dspadri.Tables.Add("Cap01")

        dspadri.Tables("Cap01").Columns.Add("DescrizioneCAP11", GetType(System.String))
        dspadri.Tables("Cap01").Columns.Add("DescrizioneCAP12", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("Cap01", String.Empty)
        keys.Add(mvz)

        ' Chapter and paragraph indices are zero-based while the field names are one-based:
        ' chapter 0, paragraph 0 feeds DescrizioneCAP11, and paragraph 1 feeds DescrizioneCAP12.
        dspadri.Tables("Cap01").Rows.Add(dammiDescrizioneCapitolo(0, 0), dammiDescrizioneCapitolo(0, 1))

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

        ' The photo regions for chapter index 1 are named Par21 to Par24, one per paragraph index
        ' 0 to 3, so the region number is the chapter index plus one.
        compilaTabellaImmagini(filerelazione, False, 1, 0, "Par21")

        compilaTabellaImmagini(filerelazione, False, 1, 1, "Par22")

        compilaTabellaImmagini(filerelazione, False, 1, 2, "Par23")

        compilaTabellaImmagini(filerelazione, False, 1, 3, "Par24")

        dspadri = New DataSet
        dspadri.Tables.Add("Cap02")
        dspadri.Tables("Cap02").Columns.Add("Comune", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("Provincia", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("Indirizzoedificio", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("Altitudine", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("Latitudine", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("Longitudine", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("ZonaClimatica", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("TMinProgetto_K", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("GradiGiorno", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("durataRisc", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("UmRelEst", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("DTestate", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("Tmaxestiva", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("IrrOrmax", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("DescrizioneCAP21", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("DescrizioneCAP22", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("DescrizioneCAP23", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("DescrizioneCAP24", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("Cap02", String.Empty)
        keys.Add(mvz)


        ' Text values are passed as they are. Temperatures, humidity, temperature range and
        ' irradiance go through bonificaNumero with two decimals, so a NaN or infinite value
        ' prints as "-". The climate zone is the text DaIndexAZona returns for the stored zone
        ' index.
        dspadri.Tables("Cap02").Rows.Add(prog.istanzaComune.Nome, prog.istanzaComune.Provincia, _
                                         prog.Indirizzo & " " & prog.NCivico, _
                                         prog.istanzaComune.Altezza, _
                                         prog.istanzaComune.Latitudine_StringaPerStampa, _
                                         prog.istanzaComune.Longitudine_StringaPerStampa, _
                                         Elementi.Comune.DaIndexAZona(prog.istanzaComune.ZonaClimatica_INDICE), bonificaNumero(prog.istanzaComune.TRif,2), _
                                         prog.istanzaComune.GradiGiorno, prog.istanzaComune.N_GG_Riscaldamento, bonificaNumero(prog.istanzaComune.UmRelEst_2013,2), bonificaNumero(prog.istanzaComune.DeltaTMax_2013,2), bonificaNumero(prog.istanzaComune.TMax_Estiva_2013,2), bonificaNumero(prog.istanzaComune.Irradianza_H_MAX_2013,2), dammiDescrizioneCapitolo(1, 0), dammiDescrizioneCapitolo(1, 1), dammiDescrizioneCapitolo(1, 2), dammiDescrizioneCapitolo(1, 3))

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

        ' The photo regions for chapter index 2 map paragraph indices 0, 1 and 2 to Par31, Par32
        ' and Par33.
        compilaTabellaImmagini(filerelazione, False, 2, 0, "Par31")

        compilaTabellaImmagini(filerelazione, False, 2, 1, "Par32")

        compilaTabellaImmagini(filerelazione, False, 2, 2, "Par33")

        dspadri = New DataSet
        dspadri.Tables.Add("Cap03")

        dspadri.Tables("Cap03").Columns.Add("DescrizioneCAP31", GetType(System.String))
        dspadri.Tables("Cap03").Columns.Add("DescrizioneCAP32", GetType(System.String))
        dspadri.Tables("Cap03").Columns.Add("DescrizioneCAP33", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("Cap03", String.Empty)
        keys.Add(mvz)

        ' These descriptions come from chapter index 2, the same chapter whose photos were merged
        ' just above.
        dspadri.Tables("Cap03").Rows.Add(dammiDescrizioneCapitolo(2, 0), dammiDescrizioneCapitolo(2, 1), dammiDescrizioneCapitolo(2, 2))

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)


        ''''''''''''''''''''''''''''''''''''''''''CAPITOLO 4
        compilaTabellaImmagini(filerelazione, False, 3, 1, "Par411")

        ' Chapter index 3 uses non-contiguous paragraphs: index 1 feeds Par411, index 3 feeds
        ' Par421, index 4 feeds Par422 and index 6 feeds Par431. Paragraphs 0, 2 and 5 get no
        ' photo region here.
        compilaTabellaImmagini(filerelazione, False, 3, 3, "Par421")
        compilaTabellaImmagini(filerelazione, False, 3, 4, "Par422")

        compilaTabellaImmagini(filerelazione, False, 3, 6, "Par431")

        ' Each text starts empty, so when its code is missing from the Excel data the matching
        ' field prints blank instead of a default sentence.
        Dim StrutturNoAisolamento As String = "", StrutturNoAristrutturazione As String = "", StrutturNoAvent As String = "", StrutturNoAschermatura As String = ""

        ' Each code selects one kind of intervention. "411" keeps interventions with the external
        ' insulation flag, "422" ventilated walls and "431" shading. "421" lists the post green
        ' roofs through their own generator function.
        If dictParametri.ContainsKey("411") Then StrutturNoAisolamento = generaStringaStrutture("411", True, False, False, False)
        If dictParametri.ContainsKey("421") Then StrutturNoAristrutturazione = generaStringaTettoVerde("421")
        If dictParametri.ContainsKey("422") Then StrutturNoAvent = generaStringaStrutture("422", False, True, False, False)
        If dictParametri.ContainsKey("431") Then StrutturNoAschermatura = generaStringaStrutture("431", False, False, False, True)

        dspadri = New DataSet
        dspadri.Tables.Add("Cap04421")

        ' Image columns are typed as Image, so the merge inserts the bitmap as a picture. A
        ' Nothing value leaves that field empty.
        dspadri.Tables("Cap04421").Columns.Add("421", GetType(System.String))
        dspadri.Tables("Cap04421").Columns.Add("TettoVerde", GetType(System.Drawing.Image))

        keys.Clear()

        mvz = New DictionaryEntry("Cap04421", String.Empty)
        keys.Add(mvz)

        Dim Cap04421 As Image = Nothing
        ' Result charts are read as PNG files from the temp "immagini" folder. If the file is
        ' absent, the image stays Nothing and only the text is merged. Each chart found is resized
        ' with the value 300 and given a silver frame by aggiungiBordoImg.
        fileImmag = IO.Path.Combine(ClGlobal.folderTemp, "immagini", "ris_tettoverde.png")
        If IO.File.Exists(fileImmag) Then
            Cap04421 = Strumenti.Immagini.CaricaImmagine(fileImmag)
            Cap04421 = Strumenti.Immagini.Ridimensiona(Cap04421, 300)
            Cap04421 = aggiungiBordoImg(Cap04421)
        End If

        dspadri.Tables("Cap04421").Rows.Add(StrutturNoAristrutturazione, Cap04421)

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)


        dspadri = New DataSet
        dspadri.Tables.Add("Cap04422")

        dspadri.Tables("Cap04422").Columns.Add("422", GetType(System.String))
        dspadri.Tables("Cap04422").Columns.Add("Paretiventilate", GetType(System.Drawing.Image))

        keys.Clear()

        mvz = New DictionaryEntry("Cap04422", String.Empty)
        keys.Add(mvz)

        Dim Cap04422 As Image = Nothing
        fileImmag = IO.Path.Combine(ClGlobal.folderTemp, "immagini", "ris_parvent.png")
        If IO.File.Exists(fileImmag) Then
            Cap04422 = Strumenti.Immagini.CaricaImmagine(fileImmag)
            Cap04422 = Strumenti.Immagini.Ridimensiona(Cap04422, 300)
            Cap04422 = aggiungiBordoImg(Cap04422)
        End If

        dspadri.Tables("Cap04422").Rows.Add(StrutturNoAvent, Cap04422)

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)


        dspadri = New DataSet
        ' Merged after the two subsections, this region carries the insulation and shading texts
        ' together with chapter index 3's three descriptions.
        dspadri.Tables.Add("Cap04")

        dspadri.Tables("Cap04").Columns.Add("411", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("431", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("DescrizioneCAP41", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("DescrizioneCAP42", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("DescrizioneCAP43", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("Cap04", String.Empty)
        keys.Add(mvz)

        dspadri.Tables("Cap04").Rows.Add(StrutturNoAisolamento, StrutturNoAschermatura, dammiDescrizioneCapitolo(3, 0), dammiDescrizioneCapitolo(3, 1), dammiDescrizioneCapitolo(3, 2))

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

        ' Chapter index 4 photos also skip paragraphs: index 1 feeds Par511, and indices 3, 4 and
        ' 5 feed Par521 to Par523.
        compilaTabellaImmagini(filerelazione, False, 4, 1, "Par511")
        compilaTabellaImmagini(filerelazione, False, 4, 3, "Par521")
        compilaTabellaImmagini(filerelazione, False, 4, 4, "Par522")
        compilaTabellaImmagini(filerelazione, False, 4, 5, "Par523")

        dspadri = New DataSet
        dspadri.Tables.Add("Cap05511")

        dspadri.Tables("Cap05511").Columns.Add("511", GetType(System.String))
        dspadri.Tables("Cap05511").Columns.Add("Tipologia", GetType(System.String))
        dspadri.Tables("Cap05511").Columns.Add("ServiziErogati", GetType(System.String))
        dspadri.Tables("Cap05511").Columns.Add("VettoreEnergetico", GetType(System.String))
        dspadri.Tables("Cap05511").Columns.Add("Potenza", GetType(System.String))
        dspadri.Tables("Cap05511").Columns.Add("Efficienza", GetType(System.String))
        dspadri.Tables("Cap05511").Columns.Add("Terminali", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("Cap05511", String.Empty)
        keys.Add(mvz)

        ' The two flags record whether any generator, or any geothermal generator, was listed. The
        ' Cap05 section later turns a False flag into a "not planned" sentence.
        Dim StrGen As String = ""
        Dim mappaGeneratoreGenerale As Integer = 0
        Dim vsoloGenerale As Boolean = False, vsoloGeotermico As Boolean = False

        ' One row per post generator, in list order. If the list is Nothing or empty, no row is
        ' added, vsoloGenerale stays False and the region is removed.
        If Not IsNothing(frmMain.ilProgetto.RisultatiPost.Generatori) Then
            For i As Integer = 0 To frmMain.ilProgetto.RisultatiPost.Generatori.Count - 1
                vsoloGenerale = True
                StrGen = generaStringaGeneratore("511", i)
                dspadri.Tables("Cap05511").Rows.Add(StrGen, frmMain.ilProgetto.RisultatiPost.Generatori(i).DescrizioneVeloce, frmMain.ilProgetto.RisultatiPost.Generatori(i).Servizio_str, frmMain.ilProgetto.RisultatiPost.Generatori(i).Combustibile, bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).Potenza,2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).RendimentoCaldaia,2), frmMain.ilProgetto.RisultatiPost.Generatori(i).Terminali_str)
                mappaGeneratoreGenerale += 1
            Next

        End If
        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

        dspadri = New DataSet
        dspadri.Tables.Add("Cap05521")

        dspadri.Tables("Cap05521").Columns.Add("521", GetType(System.String))
        dspadri.Tables("Cap05521").Columns.Add("SuperficieNecessaria", GetType(System.String))
        dspadri.Tables("Cap05521").Columns.Add("SuperficieDisponibile", GetType(System.String))
        dspadri.Tables("Cap05521").Columns.Add("LunghezzaNecessaria", GetType(System.String))
        dspadri.Tables("Cap05521").Columns.Add("LunghezzaScambiatori", GetType(System.String))
        dspadri.Tables("Cap05521").Columns.Add("Lunghezza", GetType(System.String))
        dspadri.Tables("Cap05521").Columns.Add("nSonde", GetType(System.String))
        dspadri.Tables("Cap05521").Columns.Add("ResaTermica", GetType(System.String))
        dspadri.Tables("Cap05521").Columns.Add("ResaTermicaM", GetType(System.String))
        dspadri.Tables("Cap05521").Columns.Add("PotenzaScambiata", GetType(System.String))
        dspadri.Tables("Cap05521").Columns.Add("PotenzaAssorbita", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("Cap05521", String.Empty)
        keys.Add(mvz)

        Dim StrGeotermia As String = ""
        mappaGeneratoreGenerale = 0

        If Not IsNothing(frmMain.ilProgetto.RisultatiPost.Generatori) Then
            For i As Integer = 0 To frmMain.ilProgetto.RisultatiPost.Generatori.Count - 1
                ' Only generators of Tipo 5 get a geothermal row. Every other type is skipped, so
                ' a project without them leaves the region empty and it is dropped.
                If frmMain.ilProgetto.RisultatiPost.Generatori(i).Tipo <> 5 Then Continue For
                vsoloGeotermico = True
                StrGeotermia = generaStringaGeotermia("521", i)

                ' The probe type decides which columns get numbers and which get "-". A TipoSonda
                ' outside 0 to 8 adds no row, yet the generator still sets vsoloGeotermico to
                ' True.
                Select Case frmMain.ilProgetto.RisultatiPost.Generatori(i).TipoSonda
                    Case 0
                        ' Column order: text, required area, available area, required length,
                        ' exchanger length, length, probe count, thermal yield, yield per metre,
                        ' exchanged power, absorbed power. For type 0 the Lunghezza column is
                        ' Snecessaria divided by 0.4, so 10 gives "25.00".
                        dspadri.Tables("Cap05521").Rows.Add(StrGeotermia, bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).Snecessaria,2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).Sdisponibile,2), "-", "-", bonificaNumero((frmMain.ilProgetto.RisultatiPost.Generatori(i).Snecessaria / 0.4),2), "-", bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).Qter,2), "-", bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).qTerm,2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).wel,2))
                    Case 1, 2, 3
                        ' For types 1 to 3, Snecessaria goes to the exchanger length column and
                        ' both area columns print "-".
                        dspadri.Tables("Cap05521").Rows.Add(StrGeotermia, "-", "-", "-", bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).Snecessaria,2), "-", "-", bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).Qter,2), "-", bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).qTerm,2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).wel,2))
                    Case 4, 5, 6
                        ' For types 4 to 6, only the two area columns and the three power/yield
                        ' values are filled.
                        dspadri.Tables("Cap05521").Rows.Add(StrGeotermia, bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).Snecessaria,2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).Sdisponibile,2), "-", "-", "-", "-", bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).Qter,2), "-", bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).qTerm,2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).wel,2))
                    Case 7, 8
                        ' Probe count for types 7 and 8 is Snecessaria divided by 120, rounded
                        ' down with a minimum of one: 250 gives 2, and 90 gives 0, which is then
                        ' raised to 1. Snecessaria itself fills the required length column.
                        Dim numerocapinecessario As Integer = Math.Floor(frmMain.ilProgetto.RisultatiPost.Generatori(i).Snecessaria / 120).ToString("N0")
                        If numerocapinecessario = 0 Then numerocapinecessario = 1
                        dspadri.Tables("Cap05521").Rows.Add(StrGeotermia, "-", bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).Sdisponibile,2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).Snecessaria,2), "-", "-", bonificaNumero(numerocapinecessario,0), bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).Qter,2), "-", bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).qTerm,2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.Generatori(i).wel,2))
                End Select

                mappaGeneratoreGenerale += 1
            Next

        End If
        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

        ' A Nothing list and an empty list both count as "no panels". The flags decide whether the
        ' solar regions are filled or removed, and also feed the Cap05 sentences.
        Dim vcisonoPannTH As Boolean = (Not IsNothing(frmMain.ilProgetto.RisultatiPost.PannelliTh) AndAlso frmMain.ilProgetto.RisultatiPost.PannelliTh.Count > 0)
        Dim vcisonoPannFV As Boolean = (Not IsNothing(frmMain.ilProgetto.RisultatiPost.PannelliFv) AndAlso frmMain.ilProgetto.RisultatiPost.PannelliFv.Count > 0)


        ' With solar thermal panels present, each gets a row in Cap05522 and the companion region
        ' gets the result chart. Otherwise the companion region is removed.
        If vcisonoPannTH Then

            dspadri = New DataSet
            dspadri.Tables.Add("Cap05522")

            dspadri.Tables("Cap05522").Columns.Add("522", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("AreaSolare", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("Volume", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("ProdottaGEN", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("ProdottaFEB", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("ProdottaMAR", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("ProdottaAPR", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("ProdottaMAG", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("ProdottaGIU", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("ProdottaLUG", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("ProdottaAGO", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("ProdottaSET", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("ProdottaOTT", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("ProdottaNOV", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("ProdottaDIC", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("RichiestaGEN", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("RichiestaFEB", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("RichiestaMAR", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("RichiestaAPR", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("RichiestaMAG", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("RichiestaGIU", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("RichiestaLUG", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("RichiestaAGO", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("RichiestaSET", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("RichiestaOTT", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("RichiestaNOV", GetType(System.String))
            dspadri.Tables("Cap05522").Columns.Add("RichiestaDIC", GetType(System.String))

            keys.Clear()

            mvz = New DictionaryEntry("Cap05522", String.Empty)
            keys.Add(mvz)

            Dim StrSolTh As String = ""
            For i As Integer = 0 To frmMain.ilProgetto.RisultatiPost.PannelliTh.Count - 1

                StrSolTh = generaStringaSolareTh("522", i)
                ' Energia and EnergiaRichiesta are read as 12 monthly values: index 0 fills the
                ' GEN column and index 11 fills DIC. Each is formatted with two decimals.
                dspadri.Tables("Cap05522").Rows.Add(StrSolTh, bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).SuperficieDisponibile,2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).VolAccumulo,2),
                                                    bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).Energia(0),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).Energia(1),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).Energia(2),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).Energia(3),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).Energia(4),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).Energia(5),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).Energia(6),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).Energia(7),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).Energia(8),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).Energia(9),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).Energia(10),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).Energia(11),2),
                                                    bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).EnergiaRichiesta(0),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).EnergiaRichiesta(1),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).EnergiaRichiesta(2),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).EnergiaRichiesta(3),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).EnergiaRichiesta(4),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).EnergiaRichiesta(5),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).EnergiaRichiesta(6),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).EnergiaRichiesta(7),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).EnergiaRichiesta(8),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).EnergiaRichiesta(9),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).EnergiaRichiesta(10),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliTh(i).EnergiaRichiesta(11),2))
            Next

            filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)
            'termico fotovoltaico
            dspadri = New DataSet
            ' The companion region receives one row holding the solar thermal chart, so the region
            ' stays in the report even when the chart file is missing.
            dspadri.Tables.Add("cancellaSolTh")

            dspadri.Tables("cancellaSolTh").Columns.Add("RisultatiSolare", GetType(System.Drawing.Image))

            keys.Clear()

            mvz = New DictionaryEntry("cancellaSolTh", String.Empty)
            keys.Add(mvz)

            Dim Cap052Rifer As Image = Nothing
            fileImmag = IO.Path.Combine(ClGlobal.folderTemp, "immagini", "ris_solareth.png")
            If IO.File.Exists(fileImmag) Then
                Cap052Rifer = Strumenti.Immagini.CaricaImmagine(fileImmag)
                Cap052Rifer = Strumenti.Immagini.Ridimensiona(Cap052Rifer, 300)
                Cap052Rifer = aggiungiBordoImg(Cap052Rifer)
            End If

            dspadri.Tables("cancellaSolTh").Rows.Add(Cap052Rifer)

            filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)
        Else
            'cancello
            dspadri = New DataSet
            ' No row is added, so with RemoveEmptyGroup set the whole "cancellaSolTh" region is
            ' removed from the document.
            dspadri.Tables.Add("cancellaSolTh")

            dspadri.Tables("cancellaSolTh").Columns.Add("Nullo", GetType(System.String))
            keys.Clear()

            mvz = New DictionaryEntry("cancellaSolTh", String.Empty)
            keys.Add(mvz)

            filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)
        End If

        ' Same present/absent handling as the solar thermal block, here for PV panels and the
        ' "cancellaSolFv" region.
        If vcisonoPannFV Then

            dspadri = New DataSet
            dspadri.Tables.Add("Cap05523")

            dspadri.Tables("Cap05523").Columns.Add("523", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("AreaFoto", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("P1", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("P2", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("P3", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("P4", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("P5", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("P6", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("P7", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("P8", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("P9", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("P10", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("P11", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("P12", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("R1", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("R2", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("R3", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("R4", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("R5", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("R6", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("R7", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("R8", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("R9", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("R10", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("R11", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("R12", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("A1", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("A2", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("A3", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("A4", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("A5", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("A6", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("A7", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("A8", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("A9", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("A10", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("A11", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("A12", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("C1", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("C2", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("C3", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("C4", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("C5", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("C6", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("C7", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("C8", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("C9", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("C10", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("C11", GetType(System.String))
            dspadri.Tables("Cap05523").Columns.Add("C12", GetType(System.String))

            keys.Clear()

            mvz = New DictionaryEntry("Cap05523", String.Empty)
            keys.Add(mvz)

            Dim StrSolFv As String = ""
            For i As Integer = 0 To frmMain.ilProgetto.RisultatiPost.PannelliFv.Count - 1

                StrSolFv = generaStringaFotovoltaico("523", i)
                ' Four series of 12 months each: P1 to P12 take Energia, R1 to R12
                ' EnergiaRichiesta, A1 to A12 EnergiaAccumulata and C1 to C12 EnergiaAccumulabile.
                ' Month index 0 goes to suffix 1.
                dspadri.Tables("Cap05523").Rows.Add(StrSolFv, bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).SuperficieDisponibile,2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).Energia(0),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).Energia(1),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).Energia(2),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).Energia(3),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).Energia(4),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).Energia(5),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).Energia(6),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).Energia(7),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).Energia(8),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).Energia(9),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).Energia(10),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).Energia(11),2),
                                                     bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaRichiesta(0),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaRichiesta(1),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaRichiesta(2),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaRichiesta(3),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaRichiesta(4),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaRichiesta(5),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaRichiesta(6),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaRichiesta(7),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaRichiesta(8),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaRichiesta(9),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaRichiesta(10),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaRichiesta(11),2),
                                                     bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulata(0),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulata(1),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulata(2),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulata(3),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulata(4),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulata(5),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulata(6),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulata(7),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulata(8),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulata(9),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulata(10),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulata(11),2),
                                                     bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulabile(0),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulabile(1),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulabile(2),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulabile(3),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulabile(4),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulabile(5),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulabile(6),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulabile(7),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulabile(8),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulabile(9),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulabile(10),2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.PannelliFv(i).EnergiaAccumulabile(11),2))
            Next

            filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

            ' One row with the PV chart keeps the companion region in the report.
            dspadri = New DataSet
            dspadri.Tables.Add("cancellaSolFv")

            dspadri.Tables("cancellaSolFv").Columns.Add("RisultatiFotovoltaico", GetType(System.Drawing.Image))

            keys.Clear()

            mvz = New DictionaryEntry("cancellaSolFv", String.Empty)
            keys.Add(mvz)

            Dim Cap053Rifer As Image = Nothing
            fileImmag = IO.Path.Combine(ClGlobal.folderTemp, "immagini", "ris_solarefv.png")
            If IO.File.Exists(fileImmag) Then
                Cap053Rifer = Strumenti.Immagini.CaricaImmagine(fileImmag)
                Cap053Rifer = Strumenti.Immagini.Ridimensiona(Cap053Rifer, 300)
                Cap053Rifer = aggiungiBordoImg(Cap053Rifer)
            End If

            dspadri.Tables("cancellaSolFv").Rows.Add(Cap053Rifer)

            filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

        Else
            'cancello
            dspadri = New DataSet
            ' An empty table here removes the PV companion region.
            dspadri.Tables.Add("cancellaSolFv")

            dspadri.Tables("cancellaSolFv").Columns.Add("Nullo", GetType(System.String))

            keys.Clear()

            mvz = New DictionaryEntry("cancellaSolFv", String.Empty)
            keys.Add(mvz)

            filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)
        End If

        dspadri = New DataSet
        dspadri.Tables.Add("Cap05")

        dspadri.Tables("Cap05").Columns.Add("NoImp", GetType(System.String))
        dspadri.Tables("Cap05").Columns.Add("NoGeo", GetType(System.String))
        dspadri.Tables("Cap05").Columns.Add("NoSolTh", GetType(System.String))
        dspadri.Tables("Cap05").Columns.Add("NoSolFv", GetType(System.String))

        dspadri.Tables("Cap05").Columns.Add("DescrizioneCAP51", GetType(System.String))
        dspadri.Tables("Cap05").Columns.Add("DescrizioneCAP52", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("Cap05", String.Empty)
        keys.Add(mvz)

        ' Each Cap05 field gets an empty string when its item exists and a fixed sentence when it
        ' does not. The chapter index 4 descriptions complete the row.
        dspadri.Tables("Cap05").Rows.Add(IIf(vsoloGenerale, "", "Nel progetto non è prevista la sostituzione degli impianti"), IIf(vsoloGeotermico, "", "Nel progetto non è prevista l’installazione di pompe di calore geotermiche"), IIf(vcisonoPannTH, "", "Nel progetto non sono previsti impianti solari termici"), IIf(vcisonoPannFV, "", "Nel progetto non sono previsti impianti solari fotovoltaici"), dammiDescrizioneCapitolo(4, 0), dammiDescrizioneCapitolo(4, 1))

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

        dspadri = New DataSet
        dspadri.Tables.Add("Cap06")

        dspadri.Tables("Cap06").Columns.Add("610", GetType(System.String))
        dspadri.Tables("Cap06").Columns.Add("620", GetType(System.String))
        dspadri.Tables("Cap06").Columns.Add("DescrizioneCAP61", GetType(System.String))
        dspadri.Tables("Cap06").Columns.Add("DescrizioneCAP62", GetType(System.String))
        dspadri.Tables("Cap06").Columns.Add("RisultatiColonnine", GetType(System.Drawing.Image))
        dspadri.Tables("Cap06").Columns.Add("RisultatiRelamping", GetType(System.Drawing.Image))

        keys.Clear()

        mvz = New DictionaryEntry("Cap06", String.Empty)
        keys.Add(mvz)
        ' The flags decide whether the generated charging point and relamping texts are printed or
        ' replaced by a fixed sentence.
        Dim vcisoncolonnina As Boolean = frmMain.ilProgetto.RisultatiPost.Colonnine.Count > 0, vciONoilluminazione As Boolean = frmMain.ilProgetto.RisultatiPost.Illuminazione.Count > 0

        Dim imgcolonnine As Image = Nothing
        Dim imgillum As Image = Nothing

        fileImmag = IO.Path.Combine(ClGlobal.folderTemp, "immagini", "ris_col.png")
        If IO.File.Exists(fileImmag) Then
            imgcolonnine = Strumenti.Immagini.CaricaImmagine(fileImmag)
            imgcolonnine = Strumenti.Immagini.Ridimensiona(imgcolonnine, 300)
            imgcolonnine = aggiungiBordoImg(imgcolonnine)
        End If

        fileImmag = IO.Path.Combine(ClGlobal.folderTemp, "immagini", "ris_relamping.png")
        If IO.File.Exists(fileImmag) Then
            imgillum = Strumenti.Immagini.CaricaImmagine(fileImmag)
            imgillum = Strumenti.Immagini.Ridimensiona(imgillum, 300)
            imgillum = aggiungiBordoImg(imgillum)
        End If


        ' Both texts are built even when their list is empty. In that case the IIf below discards
        ' them in favour of the fixed sentence.
        Dim colStringa As String = generaStringaColonnina("610")
        Dim illumstringa As String = generaStringaIlluminazione("620")

        dspadri.Tables("Cap06").Rows.Add(IIf(vcisoncolonnina, colStringa, "Nel progetto non è prevista l’installazione di colonnine di ricarica elettrica"), IIf(vciONoilluminazione, illumstringa, "La ristrutturazione dell’edificio non prevede interventi di relamping"), dammiDescrizioneCapitolo(5, 0), dammiDescrizioneCapitolo(5, 1), imgcolonnine, imgillum)

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

        'consumiEidrCarbcombustibile
        dspadri = New DataSet
        dspadri.Tables.Add("Consumi")

        dspadri.Tables("Consumi").Columns.Add("Stato", GetType(System.String))
        dspadri.Tables("Consumi").Columns.Add("Gas", GetType(System.String))
        dspadri.Tables("Consumi").Columns.Add("Biomassa", GetType(System.String))
        dspadri.Tables("Consumi").Columns.Add("Gasolio", GetType(System.String))
        dspadri.Tables("Consumi").Columns.Add("GPL", GetType(System.String))
        dspadri.Tables("Consumi").Columns.Add("Elettricita", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("Consumi", String.Empty)
        keys.Add(mvz)


        ' Three rows: raw consumption before ("pre") and after ("post") with two decimals, then
        ' the percentage changes that ctrTabella_Consumi.CalcolaDelta computes from the
        ' unformatted values.
        dspadri.Tables("Consumi").Rows.Add("pre", bonificaNumero(frmMain.ilProgetto.RisultatiAnte.Consumo_Metano,2), bonificaNumero(frmMain.ilProgetto.RisultatiAnte.Consumo_Biomassa,2), bonificaNumero(frmMain.ilProgetto.RisultatiAnte.Consumo_Gasolio,2), bonificaNumero(frmMain.ilProgetto.RisultatiAnte.Consumo_GPL,2), bonificaNumero(frmMain.ilProgetto.RisultatiAnte.Consumo_EnEl,2))
        dspadri.Tables("Consumi").Rows.Add("post", bonificaNumero(frmMain.ilProgetto.RisultatiPost.Consumo_Metano,2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.Consumo_Biomassa,2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.Consumo_Gasolio,2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.Consumo_GPL,2), bonificaNumero(frmMain.ilProgetto.RisultatiPost.Consumo_EnEl,2))
        dspadri.Tables("Consumi").Rows.Add("var %", ctrTabella_Consumi.CalcolaDelta(frmMain.ilProgetto.RisultatiAnte.Consumo_Metano, frmMain.ilProgetto.RisultatiPost.Consumo_Metano), ctrTabella_Consumi.CalcolaDelta(frmMain.ilProgetto.RisultatiAnte.Consumo_Biomassa, frmMain.ilProgetto.RisultatiPost.Consumo_Biomassa), _
                                           ctrTabella_Consumi.CalcolaDelta(frmMain.ilProgetto.RisultatiAnte.Consumo_Gasolio, frmMain.ilProgetto.RisultatiPost.Consumo_Gasolio), ctrTabella_Consumi.CalcolaDelta(frmMain.ilProgetto.RisultatiAnte.Consumo_GPL, frmMain.ilProgetto.RisultatiPost.Consumo_GPL), ctrTabella_Consumi.CalcolaDelta(frmMain.ilProgetto.RisultatiAnte.Consumo_EnEl, frmMain.ilProgetto.RisultatiPost.Consumo_EnEl))

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

        dspadri = New DataSet
        dspadri.Tables.Add("CO2Comb")

        dspadri.Tables("CO2Comb").Columns.Add("Stato", GetType(System.String))
        dspadri.Tables("CO2Comb").Columns.Add("Gas", GetType(System.String))
        dspadri.Tables("CO2Comb").Columns.Add("Biomassa", GetType(System.String))
        dspadri.Tables("CO2Comb").Columns.Add("Gasolio", GetType(System.String))
        dspadri.Tables("CO2Comb").Columns.Add("GPL", GetType(System.String))
        dspadri.Tables("CO2Comb").Columns.Add("Elettricita", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("CO2Comb", String.Empty)
        keys.Add(mvz)

        'carbonio combustibile metano dell'ante
        Dim C_Met As Single = 0, C_Biomassa As Single = 0, C_GPL As Single = 0, C_Gas As Single = 0, C_EnEl As Single = 0, _
        C_Met2 As Single = 0, C_Biomassa2 As Single = 0, C_GPL2 As Single = 0, C_Gas2 As Single = 0, C_EnEl2 As Single = 0
        ' Adds up CO2 per fuel for the pre-intervention generators by matching the lower-cased
        ' fuel name. A name outside the five listed adds nothing to the fuel columns.
        For Each item In frmMain.ilProgetto.RisultatiAnte.Generatori
            Select Case item.Combustibile.ToLower
                Case "metano"
                    C_Met += item.CO2Combustibile
                Case "gpl"
                    C_GPL += item.CO2Combustibile
                Case "gasolio"
                    C_Gas += item.CO2Combustibile
                Case "biomassa"
                    C_Biomassa += item.CO2Combustibile
                Case "energia elettrica"
                    C_EnEl += item.CO2Combustibile
            End Select
            ' Generators that burn a fuel also add their auxiliary electric CO2 to the electricity
            ' column. Electric generators already counted theirs through CO2Combustibile.
            If item.Combustibile.ToLower <> "energia elettrica" Then C_EnEl += item.Co2EnergiaElettricaAux

        Next

        ' Charging points and lighting turn annual energy into electricity CO2 with the factor
        ' 0.4332: 1000 of charging energy plus 500 of lighting energy add 1500 × 0.4332 = 649.8.
        For Each item In frmMain.ilProgetto.RisultatiAnte.Colonnine
            C_EnEl += item.EnergiaAnnuale * 0.4332
        Next

        For Each item In frmMain.ilProgetto.RisultatiAnte.Illuminazione
            C_EnEl += item.EnergiaAnnuale * 0.4332
        Next

        ' PV production is subtracted with the same factor, and the total is floored at zero: 1000
        ' × 0.4332 = 433.2 minus 2000 × 0.4332 = 866.4 gives 0, not a negative value.
        If frmMain.ilProgetto.RisultatiAnte.produzioneFoto_DetraiDaEnEl > 0 Then
            C_EnEl -= frmMain.ilProgetto.RisultatiAnte.produzioneFoto_DetraiDaEnEl * 0.4332
            If C_EnEl < 0 Then C_EnEl = 0
        End If
        'carbonio combustibile metano del  post
        For Each item In frmMain.ilProgetto.RisultatiPost.Generatori
            ' The post totals repeat the pre calculation step by step, so a change to one loop
            ' must be made to the other, or the "var %" row compares different bases.
            Select Case item.Combustibile.ToLower
                Case "metano"
                    C_Met2 += item.CO2Combustibile
                Case "gpl"
                    C_GPL2 += item.CO2Combustibile
                Case "gasolio"
                    C_Gas2 += item.CO2Combustibile
                Case "biomassa"
                    C_Biomassa2 += item.CO2Combustibile
                Case "energia elettrica"
                    C_EnEl2 += item.CO2Combustibile
            End Select
            If item.Combustibile.ToLower <> "energia elettrica" Then C_EnEl2 += item.Co2EnergiaElettricaAux

        Next

        For Each item In frmMain.ilProgetto.RisultatiPost.Colonnine
            C_EnEl2 += item.EnergiaAnnuale * 0.4332
        Next

        For Each item In frmMain.ilProgetto.RisultatiPost.Illuminazione
            C_EnEl2 += item.EnergiaAnnuale * 0.4332
        Next

        If frmMain.ilProgetto.RisultatiPost.produzioneFoto_DetraiDaEnEl > 0 Then
            C_EnEl2 -= frmMain.ilProgetto.RisultatiPost.produzioneFoto_DetraiDaEnEl * 0.4332
            If C_EnEl2 < 0 Then C_EnEl2 = 0
        End If

        ' CO2 is printed with no decimals. The "var %" row is computed on the unrounded Single
        ' totals by ctrTabella_ImpattoAmbientale.CalcolaDelta.
        dspadri.Tables("CO2Comb").Rows.Add("pre", bonificaNumero(C_Met,0), bonificaNumero(C_Biomassa,0), bonificaNumero(C_Gas,0), bonificaNumero(C_GPL,0), bonificaNumero(C_EnEl,0))
        dspadri.Tables("CO2Comb").Rows.Add("post", bonificaNumero(C_Met2,0), bonificaNumero(C_Biomassa2,0), bonificaNumero(C_Gas2,0), bonificaNumero(C_GPL2,0), bonificaNumero(C_EnEl2,0))
        dspadri.Tables("CO2Comb").Rows.Add("var %", ctrTabella_ImpattoAmbientale.CalcolaDelta(C_Met, C_Met2), ctrTabella_ImpattoAmbientale.CalcolaDelta(C_Biomassa, C_Biomassa2), _
                                          ctrTabella_ImpattoAmbientale.CalcolaDelta(C_Gas, C_Gas2), ctrTabella_ImpattoAmbientale.CalcolaDelta(C_GPL, C_GPL2), ctrTabella_ImpattoAmbientale.CalcolaDelta(C_EnEl, C_EnEl2))

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

        'fine Impatto ambientale

        'inquinanti
        dspadri = New DataSet
        dspadri.Tables.Add("Cap07")

        ' Seven chart columns come first, then the post CO2 value, the CO2 chart and the tree
        ' equivalence fields. The argument order in Rows.Add below follows this column order.
        dspadri.Tables("Cap07").Columns.Add("Geometria1", GetType(System.Drawing.Image))
        dspadri.Tables("Cap07").Columns.Add("Geometria2", GetType(System.Drawing.Image))
        dspadri.Tables("Cap07").Columns.Add("Riscaldamento", GetType(System.Drawing.Image))
        dspadri.Tables("Cap07").Columns.Add("Raffrescamento", GetType(System.Drawing.Image))
        dspadri.Tables("Cap07").Columns.Add("ACS", GetType(System.Drawing.Image))
        dspadri.Tables("Cap07").Columns.Add("Combustibile1", GetType(System.Drawing.Image))
        dspadri.Tables("Cap07").Columns.Add("Combustibile2", GetType(System.Drawing.Image))
        dspadri.Tables("Cap07").Columns.Add("kgCO2Post", GetType(System.String))
        dspadri.Tables("Cap07").Columns.Add("GraficoCO2Vettore", GetType(System.Drawing.Image))
        dspadri.Tables("Cap07").Columns.Add("NAlberi", GetType(System.String))
        dspadri.Tables("Cap07").Columns.Add("TipoAlbero", GetType(System.String))
        dspadri.Tables("Cap07").Columns.Add("TipoAlberoCO2", GetType(System.String))
        dspadri.Tables("Cap07").Columns.Add("DisegnoALberi", GetType(System.Drawing.Image))

        keys.Clear()

        mvz = New DictionaryEntry("Cap07", String.Empty)
        keys.Add(mvz)

        Dim Cap071Rifer As Image = Nothing 'Grafico Sup edificio
        Dim Cap072Rifer As Image = Nothing 'Grafico 3D
        Dim Cap073Rifer As Image = Nothing 'Grafico Riscaldamento
        Dim Cap074Rifer As Image = Nothing 'Grafico Raffrescamento
        Dim Cap075Rifer As Image = Nothing 'Grafico ACS
        Dim Cap076Rifer As Image = Nothing
        Dim Cap077Rifer As Image = Nothing

        Dim Cap0710Rifer As Image = Nothing 'grafico carbonio combustibile

        Dim Cap0711Rifer As Image = Nothing 'Grafico fine

        ' The surface chart fills Geometria1. Like every chart here, it is optional and stays
        ' Nothing when its file is missing.
        fileImmag = IO.Path.Combine(ClGlobal.folderTemp, "immagini", "ris_sup.png")
        If IO.File.Exists(fileImmag) Then
            Cap071Rifer = Strumenti.Immagini.CaricaImmagine(fileImmag)
            Cap071Rifer = Strumenti.Immagini.Ridimensiona(Cap071Rifer, 300)
            Cap071Rifer = aggiungiBordoImg(Cap071Rifer)
        End If

        fileImmag = IO.Path.Combine(ClGlobal.folderTemp, "immagini", "")
        If IO.File.Exists(fileImmag) Then
            Cap072Rifer = Strumenti.Immagini.CaricaImmagine(fileImmag)
            Cap072Rifer = Strumenti.Immagini.Ridimensiona(Cap072Rifer, 300)
            Cap072Rifer = aggiungiBordoImg(Cap072Rifer)
        End If


        ' ris_edificio.png is put into the fourth position of the row, which is the Raffrescamento
        ' column.
        fileImmag = IO.Path.Combine(ClGlobal.folderTemp, "immagini", "ris_edificio.png")
        If IO.File.Exists(fileImmag) Then
            Cap074Rifer = Strumenti.Immagini.CaricaImmagine(fileImmag)
            Cap074Rifer = Strumenti.Immagini.Ridimensiona(Cap074Rifer, 300)
            Cap074Rifer = aggiungiBordoImg(Cap074Rifer)
        End If

        ' ris_cons.png fills Combustibile1, the sixth position of the row.
        fileImmag = IO.Path.Combine(ClGlobal.folderTemp, "immagini", "ris_cons.png")
        If IO.File.Exists(fileImmag) Then
            Cap076Rifer = Strumenti.Immagini.CaricaImmagine(fileImmag)
            Cap076Rifer = Strumenti.Immagini.Ridimensiona(Cap076Rifer, 300)
            Cap076Rifer = aggiungiBordoImg(Cap076Rifer)
        End If

        fileImmag = IO.Path.Combine(ClGlobal.folderTemp, "immagini", "")
        If IO.File.Exists(fileImmag) Then
            Cap077Rifer = Strumenti.Immagini.CaricaImmagine(fileImmag)
            Cap077Rifer = Strumenti.Immagini.Ridimensiona(Cap077Rifer, 300)
            Cap077Rifer = aggiungiBordoImg(Cap077Rifer)
        End If

        fileImmag = IO.Path.Combine(ClGlobal.folderTemp, "immagini", "")
        If IO.File.Exists(fileImmag) Then
            Cap0710Rifer = Strumenti.Immagini.CaricaImmagine(fileImmag)
            Cap0710Rifer = Strumenti.Immagini.Ridimensiona(Cap0710Rifer, 300)
            Cap0710Rifer = aggiungiBordoImg(Cap0710Rifer)
        End If

        ' ris_impatto.png is passed last, so it fills the DisegnoALberi column.
        fileImmag = IO.Path.Combine(ClGlobal.folderTemp, "immagini", "ris_impatto.png")
        If IO.File.Exists(fileImmag) Then
            Cap0711Rifer = Strumenti.Immagini.CaricaImmagine(fileImmag)
            Cap0711Rifer = Strumenti.Immagini.Ridimensiona(Cap0711Rifer, 300)
            Cap0711Rifer = aggiungiBordoImg(Cap0711Rifer)
        End If


        ' The CO2 to offset is the post consumption, reduced by twice the green roof area when
        ' green roofs exist: 5000 with supVerde 100 gives 4800.
        Dim alberiPost As Single = frmMain.ilProgetto.RisultatiPost.Consumo_CO2
        If frmMain.ilProgetto.RisultatiPost.TettiVerdi.Count > 0 Then
            'rispetto al post devo togliere il contributo svolto dai tetti verdi, 2/3 Kg al dì
            alberiPost = alberiPost - frmMain.ilProgetto.RisultatiPost.supVerde * 2
        End If

        Dim gmqAlbero As Single
        Dim stringaAlbero As String

        ' The tree class chosen for the project sets both the divisor and the species list printed
        ' in brackets. Any value outside 0 to 4 is treated like class 0.
        Select Case frmMain.ilProgetto.Sostenibilita_Albero
            Case 0 'Alloro, Biancospino, Gelso, Sambuco, Melo
                gmqAlbero = 20
                stringaAlbero = String.Format("({0})", "Alloro, Biancospino, Gelso, Sambuco, Melo")

            Case 1 'Acero, Ciliegio, Mirabolano, Parrozia
                gmqAlbero = 85
                stringaAlbero = String.Format("({0})", "Acero, Ciliegio, Mirabolano, Parrozia")

            Case 2 'Frassino, Olmo, Tiglio, Ontano, Robinia
                gmqAlbero = 140
                stringaAlbero = String.Format("({0})", "Frassino, Olmo, Tiglio, Ontano, Robinia")

            Case 3 'Betulla, Cerro
                gmqAlbero = 155
                stringaAlbero = String.Format("({0})", "Betulla, Cerro ")

            Case 4 'Acero riccio
                gmqAlbero = 190
                stringaAlbero = String.Format("({0})", "Acero riccio")

            Case Else 'Alloro, Biancospino, Gelso, Sambuco, Melo
                gmqAlbero = 20
                stringaAlbero = String.Format("({0})", "Alloro, Biancospino, Gelso, Sambuco, Melo")

        End Select


        ' The tree count is CInt(alberiPost / gmqAlbero), which rounds to the nearest whole number
        ' with ties to even: 4800 / 85 = 56.47 gives 56. TipoAlberoCO2 receives gmqAlbero
        ' unformatted, so it prints with the default conversion of a Single.
        dspadri.Tables("Cap07").Rows.Add(Cap071Rifer, Cap072Rifer, Cap073Rifer, Cap074Rifer, Cap075Rifer, Cap076Rifer, Cap077Rifer, _
                                         bonificaNumero(frmMain.ilProgetto.RisultatiPost.Consumo_CO2,2), Cap0710Rifer, _
                                         bonificaNumero(CInt(alberiPost / gmqAlbero),0), _
                                         stringaAlbero, _
                                         gmqAlbero, _
                                         Cap0711Rifer)

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

        Dim compila As Boolean
        ' A paragraph index of -1 takes the photos attached to chapter index 7 itself. compila
        ' comes back True only when that chapter has at least one photo.
        compilaTabellaImmagini(filerelazione, False, 7, -1, "Par08", compila)

        dspadri = New DataSet
        dspadri.Tables.Add("Cap08")

        dspadri.Tables("Cap08").Columns.Add("noImg", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("Cap08", String.Empty)
        keys.Add(mvz)

        ' The "Nessuna immagine allegata" sentence is printed only when compila came back False.
        dspadri.Tables("Cap08").Rows.Add(IIf(compila, "", "Nessuna immagine allegata"))

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)
        ''''''''''''''''''qui metto sostenibilità

        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        ' Saved over the copied template. Sections whose merge failed keep blank fields, or lose
        ' their regions.
        filerelazione.Save(nomeFileFinale)
        filerelazione.Close()

    End Sub

    ''' <summary>
    ''' Fills the photo region named tabella with one row (code, description, picture) per photo of
    ''' the given chapter and paragraph, taken from docs or, when dnsh is True, from docs2. It then
    ''' settles the companion region "cancella" &amp; tabella: one row when photos exist, none when
    ''' they don't. compila is an output that tells the caller whether photos were found.
    ''' </summary>
    Private Sub compilaTabellaImmagini(ByRef doc As WordDocument, ByVal dnsh As Boolean, ByVal capitolo As Integer, ByVal paragrafo As Integer, ByVal tabella As String, Optional ByRef compila As Boolean = False)

        Dim immaginePar As Image = Nothing
        Dim fileAppoggio As String

        Dim dspadri = New DataSet, voce As DictionaryEntry, elencoFoto As New List(Of Archivio.clDocumentazioneFotograficaFoto)
        Dim docFotografico As Archivio.clDocumentazioneFotografica

        ' The DNSH report keeps its own photographic documentation in docs2, so the same region
        ' names can hold different photos in the two reports.
        If dnsh Then
            docFotografico = frmMain.ilProgetto.docs2
        Else
            docFotografico = frmMain.ilProgetto.docs
        End If

        ' A paragraph index of -1 means photos attached directly to the chapter instead of to one
        ' of its paragraphs.
        If paragrafo = -1 Then
            compila = (Not IsNothing(docFotografico.Capitoli) AndAlso docFotografico.Capitoli.Count - 1 >= capitolo AndAlso _
                       Not IsNothing(docFotografico.Capitoli(capitolo)) AndAlso
                       Not IsNothing(docFotografico.Capitoli(capitolo).Fotografie) AndAlso docFotografico.Capitoli(capitolo).Fotografie.Count > 0)
            If compila Then elencoFoto = docFotografico.Capitoli(capitolo).Fotografie

        Else
            ' AndAlso stops at the first failing check, so each index is bounds-checked and each
            ' object null-checked before the next level is read. Any gap gives compila = False
            ' instead of an error.
            compila = (Not IsNothing(docFotografico.Capitoli) AndAlso docFotografico.Capitoli.Count - 1 >= capitolo AndAlso
                       Not IsNothing(docFotografico.Capitoli(capitolo)) AndAlso
                       Not IsNothing(docFotografico.Capitoli(capitolo).Paragrafi) AndAlso docFotografico.Capitoli(capitolo).Paragrafi.Count - 1 >= paragrafo AndAlso _
                       Not IsNothing(docFotografico.Capitoli(capitolo).Paragrafi(paragrafo)) AndAlso
                       Not IsNothing(docFotografico.Capitoli(capitolo).Paragrafi(paragrafo).Fotografie) AndAlso docFotografico.Capitoli(capitolo).Paragrafi(paragrafo).Fotografie.Count > 0)
            If compila Then elencoFoto = docFotografico.Capitoli(capitolo).Paragrafi(paragrafo).Fotografie

        End If

        If compila Then
            dspadri.Tables.Add(tabella)
            dspadri.Tables(tabella).Columns.Add("titolo", GetType(System.String))
            dspadri.Tables(tabella).Columns.Add("testo", GetType(System.String))
            dspadri.Tables(tabella).Columns.Add("foto", GetType(System.Drawing.Image))

            voce = New DictionaryEntry(tabella, String.Empty)
            Dim keysButterfly = New ArrayList()
            keysButterfly.Add(voce)

            ' Photos whose file is missing from the temp "documentazionefotografica" folder are
            ' skipped. If every file is missing, the main region ends up with no rows and is
            ' removed, while the companion region still gets its row.
            For It As Integer = 0 To elencoFoto.Count - 1
                fileAppoggio = IO.Path.Combine(ClGlobal.folderTemp, "documentazionefotografica", elencoFoto(It).URL)
                If Not IO.File.Exists(fileAppoggio) Then Continue For
                immaginePar = Strumenti.Immagini.CaricaImmagine(fileAppoggio)
                ' Photos are resized with the value 500, larger than the value 300 used for result
                ' charts.
                immaginePar = Strumenti.Immagini.Ridimensiona(immaginePar, 500)
                dspadri.Tables(tabella).Rows.Add(elencoFoto(It).Codice, elencoFoto(It).Descrizione, immaginePar)
            Next
            doc.MailMerge.ExecuteNestedGroup(dspadri, keysButterfly)
            dspadri = New DataSet
            dspadri.Tables.Add("cancella" & tabella)
            dspadri.Tables("cancella" & tabella).Columns.Add("Nullo", GetType(System.String))

            keysButterfly.Clear()
            voce = New DictionaryEntry("cancella" & tabella, String.Empty)
            keysButterfly.Add(voce)

            ' One row with an empty Nullo value keeps the companion region in the report. The Else
            ' branch below passes it no rows, so there it is removed.
            dspadri.Tables("cancella" & tabella).Rows.Add("")
            doc.MailMerge.ExecuteNestedGroup(dspadri, keysButterfly)
        Else
            'cancello
            dspadri = New DataSet
            dspadri.Tables.Add("cancella" & tabella)

            dspadri.Tables("cancella" & tabella).Columns.Add("Nullo", GetType(System.String))

            Dim keysButterfly = New ArrayList()
            Dim voceCancella As DictionaryEntry = New DictionaryEntry("cancella" & tabella, String.Empty)
            keysButterfly.Add(voceCancella)
            ' No row is added, so with RemoveEmptyGroup set by the caller the "cancella" region
            ' disappears. The main photo region is never merged in this branch and keeps its
            ' fields unfilled.
            doc.MailMerge.ExecuteNestedGroup(dspadri, keysButterfly)
        End If


    End Sub

    ''' <summary>
    ''' Returns the description for a chapter, or for a paragraph of it, from the sustainability
    ''' documentation (docs). Paragraph -1 returns the chapter's own description. Any missing list,
    ''' null entry or out-of-range index returns an empty string: asking for (1, 5) when chapter 1
    ''' has three paragraphs returns "".
    ''' </summary>
    Private Function dammiDescrizioneCapitolo(ByVal capitolo As Integer, ByVal paragrafo As Integer) As String


        If paragrafo = -1 Then
            If Not IsNothing(frmMain.ilProgetto.docs.Capitoli) AndAlso frmMain.ilProgetto.docs.Capitoli.Count - 1 >= capitolo AndAlso Not IsNothing(frmMain.ilProgetto.docs.Capitoli(capitolo)) Then
                Return frmMain.ilProgetto.docs.Capitoli(capitolo).Descrizione
            Else
                Return ""
            End If

        Else
            If Not IsNothing(frmMain.ilProgetto.docs.Capitoli) AndAlso frmMain.ilProgetto.docs.Capitoli.Count - 1 >= capitolo AndAlso Not IsNothing(frmMain.ilProgetto.docs.Capitoli(capitolo)) Then

                If Not IsNothing(frmMain.ilProgetto.docs.Capitoli(capitolo).Paragrafi) AndAlso frmMain.ilProgetto.docs.Capitoli(capitolo).Paragrafi.Count - 1 >= paragrafo AndAlso
                    Not IsNothing(frmMain.ilProgetto.docs.Capitoli(capitolo).Paragrafi(paragrafo)) Then
                    Return frmMain.ilProgetto.docs.Capitoli(capitolo).Paragrafi(paragrafo).Descrizione
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End If

    End Function
    ''' <summary>
    ''' Same lookup as dammiDescrizioneCapitolo, but on docs2, the DNSH documentation. It follows
    ''' the same rules for -1, nulls and out-of-range indices.
    ''' </summary>
    Private Function dammiDescrizioneCapitolo2(ByVal capitolo As Integer, ByVal paragrafo As Integer) As String


        If paragrafo = -1 Then
            If Not IsNothing(frmMain.ilProgetto.docs2.Capitoli) AndAlso frmMain.ilProgetto.docs2.Capitoli.Count - 1 >= capitolo AndAlso Not IsNothing(frmMain.ilProgetto.docs2.Capitoli(capitolo)) Then
                Return frmMain.ilProgetto.docs2.Capitoli(capitolo).Descrizione
            Else
                Return ""
            End If

        Else
            If Not IsNothing(frmMain.ilProgetto.docs2.Capitoli) AndAlso frmMain.ilProgetto.docs2.Capitoli.Count - 1 >= capitolo AndAlso Not IsNothing(frmMain.ilProgetto.docs2.Capitoli(capitolo)) Then

                If Not IsNothing(frmMain.ilProgetto.docs2.Capitoli(capitolo).Paragrafi) AndAlso frmMain.ilProgetto.docs2.Capitoli(capitolo).Paragrafi.Count - 1 >= paragrafo AndAlso
                    Not IsNothing(frmMain.ilProgetto.docs2.Capitoli(capitolo).Paragrafi(paragrafo)) Then
                    Return frmMain.ilProgetto.docs2.Capitoli(capitolo).Paragrafi(paragrafo).Descrizione
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End If

    End Function

#Region "gestione excel"
    ''' <summary>
    ''' Reads every worksheet of the Excel file into dictParametri. Column 1 holds the category,
    ''' column 2 the subcategory, column 3 the option code and column 5 the text fragment. Errors
    ''' are not handled here, so a failure propagates to the caller.
    ''' </summary>
    Public Sub leggiDatiDaXLS(ByVal fileXLS As String)

        ' A new dictionary replaces the old one on each call, so nothing from an earlier read
        ' survives.
        dictParametri = New Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, String)))

        Using excelEngine As ExcelEngine = New ExcelEngine

            Dim application As Syncfusion.XlsIO.IApplication = excelEngine.Excel

            application.DefaultVersion = ExcelVersion.Excel2013

            ' Automatic lets XlsIO work out the file format on its own.
            Dim workbook As Syncfusion.XlsIO.IWorkbook = application.Workbooks.Open(fileXLS, ExcelOpenType.Automatic)

            Dim cat As String, sottocat As String, codVar As String, param As String, valParam As String

            Dim ultimaCategoria As String = String.Empty, ultimaSottoCat As String = String.Empty

            Dim sheet As Syncfusion.XlsIO.IWorksheet

            ' All sheets feed the same dictionary. A category that appears on two sheets is merged
            ' instead of duplicated.
            For k As Integer = 0 To workbook.Worksheets.Count - 1
                sheet = workbook.Worksheets(k)

                ' Starts at row 2 and runs up to Rows.Length. Cell values are trimmed for category
                ' and subcategory only, so spaces around a code stay in the key.
                For i As Integer = 2 To sheet.Rows.Length 'parto da riga 2, non leggo l'intestazione
                    cat = sheet.Item(i, 1).Value.Trim
                    sottocat = sheet.Item(i, 2).Value.Trim
                    codVar = sheet.Item(i, 3).Value
                    param = sheet.Item(i, 4).Value
                    valParam = sheet.Item(i, 5).Value

                    ' A row with a blank code is skipped before its category or subcategory is
                    ' read, so a name written only on such a row is never registered.
                    If codVar.Trim = "" Then Continue For

                    ' A blank category or subcategory cell reuses the last one seen. A row with
                    ' only a code and a text under "411"/"isolante" therefore adds to that pair.
                    ' The first row that has a code must name both, or the lookup below fails.
                    If Not cat = "" Then
                        If Not dictParametri.ContainsKey(cat) Then dictParametri.Add(cat, New Dictionary(Of String, Dictionary(Of String, String)))
                        ultimaCategoria = cat
                    End If

                    If Not sottocat = "" Then
                        If Not dictParametri(ultimaCategoria).ContainsKey(sottocat) Then dictParametri(ultimaCategoria).Add(sottocat, New Dictionary(Of String, String))
                        ultimaSottoCat = sottocat
                    End If

                    ' Dictionary.Add throws if the same code appears twice under one subcategory.
                    ' Reading stops at that row, and the caller's Resume Next continues with the
                    ' entries loaded so far.
                    dictParametri(ultimaCategoria)(ultimaSottoCat).Add(codVar, valParam)

                Next
            Next

        End Using


    End Sub

    ''' <summary>
    ''' Builds the text for one category code from the post interventions. It keeps each
    ''' intervention whose flag matches one of the enabled switches, then joins one fragment per
    ''' subcategory, picked by that intervention's option index. With no matching intervention, it
    ''' falls back to a default fragment.
    ''' </summary>
    Private Function generaStringaStrutture(ByVal codiceVariabile As String, ByVal cappotto As Boolean, ByVal pareteVentilata As Boolean, ByVal tettoVerde As Boolean, ByVal schermatura As Boolean) As String

        On Error Resume Next

        Dim ritorno As String = "", stringaIntervento As String = ""
        Dim unpoInt As ProgettoSostenibilita.clSostenibilita_Intervento

        Dim interventoNc As Boolean = False

        If dictParametri.ContainsKey(codiceVariabile) Then
            For ii As Integer = 0 To frmMain.ilProgetto.RisultatiPost.Interventi.Count - 1
                unpoInt = frmMain.ilProgetto.RisultatiPost.Interventi(ii)

                ' An intervention is kept when any enabled switch finds its flag set. Several
                ' switches can be combined, and each kept intervention adds its own block of
                ' lines.
                If ((cappotto AndAlso unpoInt.cappotto) OrElse (pareteVentilata AndAlso unpoInt.pareteVentilata) OrElse (tettoVerde AndAlso unpoInt.tettoVerde) OrElse (schermatura AndAlso unpoInt.schermatura)) Then

                    interventoNc = True
                    stringaIntervento = ""
                    ' Subcategories are visited in the order the dictionary gives back, which for
                    ' entries added once follows the Excel row order. That order sets the line
                    ' order of the text.
                    For Each item In dictParametri(codiceVariabile)
                        Select Case item.Key.ToLower
                            Case "isolante"
                                ' The option index becomes the lookup key, so index 2 reads the
                                ' fragment whose code is "2". An index with no matching code
                                ' throws. Resume Next then skips only that fragment, and the line
                                ' break is still added.
                                stringaIntervento &= item.Value(unpoInt.isolamento_index)
                            Case "posizione"
                                stringaIntervento &= item.Value(unpoInt.posizione_index)
                            Case "cam"
                                stringaIntervento &= item.Value(IIf(unpoInt.CAM, "1", "0"))
                            Case "colore"
                                ' When the colour is unchanged, the fragment with code "-1" is
                                ' used. The same convention applies to "manutenzione" without a
                                ' green roof and to "ancoraggio" without a ventilated wall.
                                If unpoInt.cambiacolore Then stringaIntervento &= item.Value(unpoInt.colore_index) Else stringaIntervento &= item.Value("-1")
                            Case "manutenzione"
                                If unpoInt.tettoVerde Then stringaIntervento &= item.Value(unpoInt.tettoVerde_Tipo_index) Else stringaIntervento &= item.Value("-1")
                            Case "finitura"
                                If unpoInt.tettoVerde Then stringaIntervento &= item.Value(unpoInt.tettoVerdeFinitura_index)
                            Case "ancoraggio"
                                If unpoInt.pareteVentilata Then stringaIntervento &= item.Value(unpoInt.ancoraggio_index) Else stringaIntervento &= item.Value("-1")
                            Case "camera ventilazione"
                                If unpoInt.pareteVentilata Then stringaIntervento &= item.Value(unpoInt.ventilazione_index)
                            Case "rivestimento"
                                If unpoInt.pareteVentilata Then stringaIntervento &= item.Value(unpoInt.rivestimento_index)
                            Case "schermatura"
                                stringaIntervento &= item.Value(unpoInt.schermatura_tipo_index)
                        End Select
                        ' A line break follows every subcategory, even one that added nothing, so
                        ' unknown subcategory names show up as empty lines.
                        stringaIntervento &= vbCrLf
                    Next

                    ' "{nome}" in the fragments becomes the intervention's description, so the
                    ' same sheet text can name each element.
                    stringaIntervento = stringaIntervento.Replace("{nome}", unpoInt.Descrizione)

                    ritorno &= stringaIntervento
                End If

            Next

        End If

        'caso in cui non sono previsti interventi, legge nel file excel
        If interventoNc = False Then
            ' Without a matching intervention, the result is the first of these that exists: the
            ' "isolante" fragment with code "0", the "ancoraggio" fragment with code "-1", or the
            ' "schermatura" fragment with code "0". Otherwise it is the fixed sentence below.
            If dictParametri(codiceVariabile).ContainsKey("isolante") Then
                ritorno = dictParametri(codiceVariabile)("isolante")(0)
            ElseIf dictParametri(codiceVariabile).ContainsKey("ancoraggio") Then
                ritorno = dictParametri(codiceVariabile)("ancoraggio")(-1)
            ElseIf dictParametri(codiceVariabile).ContainsKey("schermatura") Then
                ritorno = dictParametri(codiceVariabile)("schermatura")(0)
            Else
                ritorno = "Intervento non previsto"
            End If
        End If

        Return ritorno

    End Function

    ''' <summary>
    ''' Builds the green roof text: one block per post green roof, with the "manutenzione" fragment
    ''' picked by Stato and the "finitura" fragment by Tipo. "{nome}" becomes the roof's name.
    ''' Returns "" when the code is missing from the Excel data.
    ''' </summary>
    Private Function generaStringaTettoVerde(ByVal codiceVariabile As String) As String

        On Error Resume Next

        Dim ritorno As String = "", stringaIntervento As String = ""
        Dim unpoInt As ProgettoSostenibilita.clSostenibilita_TettoVerde

        If dictParametri.ContainsKey(codiceVariabile) Then
            If frmMain.ilProgetto.RisultatiPost.TettiVerdi.Count > 0 Then
                For ii As Integer = 0 To frmMain.ilProgetto.RisultatiPost.TettiVerdi.Count - 1
                    unpoInt = frmMain.ilProgetto.RisultatiPost.TettiVerdi(ii)
                    stringaIntervento = ""
                    For Each item In dictParametri(codiceVariabile)
                        Select Case item.Key.ToLower
                            Case "manutenzione"
                                stringaIntervento &= item.Value(unpoInt.Stato)
                            Case "finitura"
                                stringaIntervento &= item.Value(unpoInt.Tipo)
                        End Select
                        stringaIntervento &= vbCrLf
                    Next

                    stringaIntervento = stringaIntervento.Replace("{nome}", unpoInt.Nome)

                    ritorno &= stringaIntervento
                Next
            Else
                ' With no green roofs, the "manutenzione" fragment with code "-1" is used as the
                ' whole text.
                ritorno = dictParametri(codiceVariabile)("manutenzione")(-1)
            End If
        End If


        Return ritorno
    End Function

    ''' <summary>
    ''' Builds the text for one post generator from the fragments of the given code. Type, services,
    ''' fuel, terminal type and thermostatic valves each pick a fragment, and "{nome}" and
    ''' "{potenza}" are then filled in.
    ''' </summary>
    Private Function generaStringaGeneratore(ByVal codiceVariabile As String, ByVal indiceGen As Integer) As String

        On Error Resume Next

        Dim ritorno As String = ""

        If dictParametri.ContainsKey(codiceVariabile) Then
            Dim pippo As ProgettoSostenibilita.clSostenibilita_Generatore = frmMain.ilProgetto.RisultatiPost.Generatori(indiceGen)
            For Each item In dictParametri(codiceVariabile)
                Select Case item.Key.ToLower
                    Case "tipologia"
                        ritorno &= item.Value(pippo.Tipo)
                    Case "servizio"
                        ' Only five service combinations are mapped: heating only "0", heating
                        ' plus hot water "1", hot water only "2", cooling only "3", all three "4".
                        ' Any other combination, such as heating plus cooling, adds no fragment.
                        Select Case True
                            Case (pippo.Riscalda AndAlso Not pippo.ACS AndAlso Not pippo.Raffresca)
                                ritorno &= item.Value(0)
                            Case (pippo.Riscalda AndAlso pippo.ACS AndAlso Not pippo.Raffresca)
                                ritorno &= item.Value(1)
                            Case (Not pippo.Riscalda AndAlso pippo.ACS AndAlso Not pippo.Raffresca)
                                ritorno &= item.Value(2)
                            Case (Not pippo.Riscalda AndAlso Not pippo.ACS AndAlso pippo.Raffresca)
                                ritorno &= item.Value(3)
                            Case (pippo.Riscalda AndAlso pippo.ACS AndAlso pippo.Raffresca)
                                ritorno &= item.Value(4)
                        End Select
                    Case "combustibili"
                        ' Fuel names map to codes 0 to 4 after lower-casing. An unknown fuel adds
                        ' no fragment.
                        Select Case pippo.Combustibile.ToLower
                            Case "metano" : ritorno &= item.Value(0)
                            Case "gasolio" : ritorno &= item.Value(1)
                            Case "gpl" : ritorno &= item.Value(2)
                            Case "energia elettrica" : ritorno &= item.Value(3)
                            Case "biomassa" : ritorno &= item.Value(4)
                        End Select
                    Case "terminale"
                        ritorno &= item.Value(pippo.Terminali)
                    Case "valvole termostatiche"
                        ritorno &= item.Value(IIf(pippo.Valvola, "1", "0"))
                End Select
                ritorno &= vbCrLf

                ' Placeholders are replaced after every subcategory. Once a token is filled it no
                ' longer appears, so later passes change only newly added text. Power uses
                ' bonificaNumero with two decimals.
                ritorno = ritorno.Replace("{nome}", pippo.Nome)
                ritorno = ritorno.Replace("{potenza}", bonificaNumero(pippo.Potenza, 2))
            Next

        End If

        Return ritorno
    End Function

    ''' <summary>
    ''' Builds the geothermal text for one generator: the exchanger type fragment is picked by
    ''' TipoSonda and the soil fragment by Tipoterreno. No placeholders are replaced in this text.
    ''' </summary>
    Private Function generaStringaGeotermia(ByVal codiceVariabile As String, ByVal indiceGeneratore As Integer) As String

        On Error Resume Next

        Dim ritorno As String = ""


        If dictParametri.ContainsKey(codiceVariabile) Then
            Dim pippo As ProgettoSostenibilita.clSostenibilita_Generatore = frmMain.ilProgetto.RisultatiPost.Generatori(indiceGeneratore)
            For Each item In dictParametri(codiceVariabile)
                Select Case item.Key.ToLower
                    Case "tipo scambiatore"
                        ritorno &= item.Value(pippo.TipoSonda)
                    Case "tipo terreno"
                        ritorno &= item.Value(pippo.Tipoterreno)

                End Select
                ritorno &= vbCrLf
            Next

        End If

        Return ritorno
    End Function

    ''' <summary>
    ''' Builds the text for one post solar thermal installation. Type, services, storage, circuit
    ''' control and hot-water control each pick a fragment by the matching index, and "{nome}" is
    ''' then filled in.
    ''' </summary>
    Private Function generaStringaSolareTh(ByVal codiceVariabile As String, ByVal indiceSolare As Integer) As String

        On Error Resume Next

        Dim ritorno As String = ""


        If dictParametri.ContainsKey(codiceVariabile) Then
            Dim pippo As ProgettoSostenibilita.clSostenibilita_SolareTh = frmMain.ilProgetto.RisultatiPost.PannelliTh(indiceSolare)
            For Each item In dictParametri(codiceVariabile)
                Select Case item.Key.ToLower
                    Case "tipo"
                        ritorno &= item.Value(pippo.Tipo)
                    Case "servizi"
                        ritorno &= item.Value(pippo.Servizi)
                    Case "accumulo"
                        ritorno &= item.Value(pippo.Accumulo)
                    Case "regolazione"
                        ritorno &= item.Value(pippo.RegCir)
                    Case "regolazione acs"
                        ritorno &= item.Value(pippo.RegACS)

                End Select
                ritorno &= vbCrLf
            Next

ponte:
            ritorno = ritorno.Replace("{nome}", pippo.Nome)

        End If

        Return ritorno
    End Function

    ''' <summary>
    ''' Builds the text for one post PV installation from its type, ventilation and connection
    ''' fragments.
    ''' </summary>
    Private Function generaStringaFotovoltaico(ByVal codiceVariabile As String, ByVal indiceSolare As Integer) As String

        On Error Resume Next

        Dim ritorno As String = ""


        If dictParametri.ContainsKey(codiceVariabile) Then
            Dim pippo As ProgettoSostenibilita.clSostenibilita_SolareFv = frmMain.ilProgetto.RisultatiPost.PannelliFv(indiceSolare)
            For Each item In dictParametri(codiceVariabile)
                Select Case item.Key.ToLower
                    Case "tipologia"
                        ritorno &= item.Value(pippo.Tipo)
                    Case "ventilazione"
                        ritorno &= item.Value(pippo.ventilazione)
                    Case "connessione"
                        ritorno &= item.Value(pippo.Connessione)
                End Select
                ritorno &= vbCrLf
            Next
ponte:
            ' Four placeholders are filled in: name, number of strings, number of batteries, and
            ' storage capacity formatted with two decimals in the current culture.
            ritorno = ritorno.Replace("{nome}", pippo.Nome)
            ritorno = ritorno.Replace("{file}", pippo.numFile)
            ritorno = ritorno.Replace("{batterie}", pippo.numbatterie)
            ritorno = ritorno.Replace("{capacita}", pippo.Accumulo.ToString("N2"))

        End If

        Return ritorno
    End Function

    ''' <summary>
    ''' Builds the charging point text. Identical charging points are grouped and described once
    ''' each, with a count of how many share the same description.
    ''' </summary>
    Private Function generaStringaColonnina(ByVal codiceVariabile As String) As String

        On Error Resume Next


        If Not dictParametri.ContainsKey(codiceVariabile) Then Return ""


        Dim ritorno As String = ""

        Dim elencoColonninitrovate As New List(Of ProgettoSostenibilita.clSostenibilita_Colonnina)

        Dim elencoAppoggioIndice As New List(Of Integer) 'mi dice quante colonnine ho mandato in stampa relazionata al suo indice

        Dim presenteGIA As Object


        ' Two points belong to the same group when Tipo, Capacita, Autonomia and foto all match.
        ' The group keeps the first point seen, so the name printed comes from that point.
        For i As Integer = 0 To frmMain.ilProgetto.RisultatiPost.Colonnine.Count - 1
            presenteGIA = False
            Dim colX As ProgettoSostenibilita.clSostenibilita_Colonnina = frmMain.ilProgetto.RisultatiPost.Colonnine(i)

            For ij As Integer = 0 To elencoColonninitrovate.Count - 1
                If elencoColonninitrovate(ij).Tipo = colX.Tipo AndAlso elencoColonninitrovate(ij).Capacita = colX.Capacita AndAlso elencoColonninitrovate(ij).Autonomia = colX.Autonomia AndAlso elencoColonninitrovate(ij).foto = colX.foto Then
                    presenteGIA = True
                    ' elencoAppoggioIndice runs parallel to elencoColonninitrovate: position ij
                    ' holds how many points share group ij's description. Three points A, A, B
                    ' give groups [A, B] with counts [2, 1].
                    elencoAppoggioIndice(ij) += 1
                End If
            Next

            If Not presenteGIA Then
                'seconda ronda, non è già presente (non si sa mai ! :))
                elencoColonninitrovate.Add(colX)
                elencoAppoggioIndice.Add(1)
            End If

        Next

        'seconda ronda
        Dim conta As Integer = 0

        ' Each group appends its fragments, then the placeholders are replaced across the whole
        ' text. Earlier groups were already filled, so only the newly added block still carries
        ' the tokens.
        For Each colX In elencoColonninitrovate
            For Each item In dictParametri(codiceVariabile)
                Select Case item.Key.ToLower
                    Case "tipo di colonnina" : ritorno &= item.Value(colX.Tipo)
                    Case "collegato al fotovoltaico" : ritorno &= item.Value(IIf(colX.foto, "1", "0"))
                End Select
                ritorno &= vbCrLf
            Next

            ritorno = ritorno.Replace("{nome}", colX.Nome)
            ' "{numero}" becomes the group's count, "{batteria}" the capacity and "{autonomia}"
            ' the range, each converted to text.
            ritorno = ritorno.Replace("{numero}", elencoAppoggioIndice(conta))
            ritorno = ritorno.Replace("{batteria}", colX.Capacita)
            ritorno = ritorno.Replace("{autonomia}", colX.Autonomia)

            conta += 1

        Next

        Return ritorno
    End Function
    ''' <summary>
    ''' Builds the lighting text: first one line per pre-intervention fixture, then one block per
    ''' post fixture type, with total power, entry count, automatic control and PV link.
    ''' </summary>
    Private Function generaStringaIlluminazione(ByVal codiceVariabile As String) As String

        On Error Resume Next

        If Not dictParametri.ContainsKey(codiceVariabile) Then Return ""


        Dim ritorno As String = ""

        Dim numeroTotale As New Dictionary(Of Integer, Single)
        Dim numerocosa As New Dictionary(Of Integer, Integer) 'mi dice qunate cosa ho trovato
        Dim controllo As New Dictionary(Of Integer, Boolean)
        Dim foto As New Dictionary(Of Integer, Boolean)


        ' Pre lines are not grouped, so two pre fixtures of the same type print the same fragment
        ' twice.
        For i As Integer = 0 To frmMain.ilProgetto.RisultatiAnte.Illuminazione.Count - 1

            For Each item In dictParametri(codiceVariabile)
                Select Case item.Key.ToLower
                    Case "illuminazione ante"
                        ritorno &= item.Value(frmMain.ilProgetto.RisultatiAnte.Illuminazione(i).Tipo)
                        ritorno &= vbCrLf
                End Select
            Next

        Next

        ' Post fixtures are grouped by Tipo. Power adds up Potenza × numero; the count adds one
        ' per entry, not per lamp; control and PV are true if any entry has them. Entries of 10 ×
        ' 4 and 10 × 6 give power 100 and count 2.
        For i As Integer = 0 To frmMain.ilProgetto.RisultatiPost.Illuminazione.Count - 1
            If Not numeroTotale.ContainsKey(frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Tipo) Then numeroTotale.Add(frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Tipo, 0)
            numeroTotale(frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Tipo) += frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Potenza * frmMain.ilProgetto.RisultatiPost.Illuminazione(i).numero

            If Not numerocosa.ContainsKey(frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Tipo) Then numerocosa.Add(frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Tipo, 0)
            numerocosa(frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Tipo) += 1

            If Not controllo.ContainsKey(frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Tipo) Then controllo.Add(frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Tipo, False)
            controllo(frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Tipo) = controllo(frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Tipo) Or frmMain.ilProgetto.RisultatiPost.Illuminazione(i).controlloAuto

            If Not foto.ContainsKey(frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Tipo) Then foto.Add(frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Tipo, False)
            foto(frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Tipo) = foto(frmMain.ilProgetto.RisultatiPost.Illuminazione(i).Tipo) Or frmMain.ilProgetto.RisultatiPost.Illuminazione(i).foto

        Next

        ' Each type appends its post, control and PV fragments, then its placeholders are filled
        ' in before the next type adds its own.
        For Each kvp As KeyValuePair(Of Integer, Single) In numeroTotale
            For Each item In dictParametri(codiceVariabile)
                Select Case item.Key.ToLower
                    Case "illuminazione post"
                        ritorno &= item.Value(kvp.Key)
                        ritorno &= vbCrLf
                    Case "sistema di controllo automatico"
                        ritorno &= item.Value(IIf(controllo(kvp.Key), "1", "0"))
                        ritorno &= vbCrLf
                    Case "collegato al fotovoltaico"
                        ritorno &= item.Value(IIf(foto(kvp.Key), "1", "0"))
                        ritorno &= vbCrLf
                End Select
            Next

            ritorno = ritorno.Replace("{numero}", numerocosa(kvp.Key))
            ritorno = ritorno.Replace("{potenzatotale}", numeroTotale(kvp.Key))

        Next

        Return ritorno

    End Function

#End Region

    ''' <summary>
    ''' Formats a number with the given decimals using the "N" format of the current culture, so
    ''' 1234.567 with 2 decimals prints with group and decimal separators, as 1,234.57 or 1.234,57.
    ''' NaN, infinity and any formatting error give "-".
    ''' </summary>
    Private Function bonificaNumero(ByVal numero As Double, ByVal numeroDecimali As Byte) As String


        Try
            If Double.IsNaN(numero) OrElse Double.IsInfinity(numero) Then Return "-"

            Return numero.ToString("N" & numeroDecimali)
        Catch ex As Exception
            Return "-"
        End Try

    End Function

    ''' <summary>
    ''' Draws a one-pixel silver frame along the four outer edges, directly on the image passed in.
    ''' It returns that same instance, so the caller's original bitmap is changed too.
    ''' </summary>
    Private Function aggiungiBordoImg(ByVal immagine As Image) As Image

        'Immagine potrebbe essere già nothing (fallimento lettura da file)
        If IsNothing(immagine) Then Return Nothing

        Dim g As Graphics
        g = Graphics.FromImage(immagine)

        Dim p As Pen
        p = New Pen(Color.Silver, 1)

        ' The coordinates stop at Width - 1 and Height - 1 because pixel indices are zero-based,
        ' which keeps every line inside the bitmap.
        g.DrawLine(p, 0, 0, immagine.Width - 1, 0)
        g.DrawLine(p, 0, immagine.Height - 1, immagine.Width - 1, immagine.Height - 1)
        g.DrawLine(p, 0, 0, 0, immagine.Height - 1)
        g.DrawLine(p, immagine.Width - 1, 0, immagine.Width - 1, immagine.Height - 1)

        p.Dispose()
        g.Dispose()

        Return immagine

    End Function

    '''''''''''''''''''''''''''''''''''''''''''DNSH

    Private Sub stampaCorpoDNSH(ByRef nomeFileFinale As String)

        ' Fills the DNSH body template. It reads docs2 through dnsh = True and
        ' dammiDescrizioneCapitolo2, reuses the climate data loaded by the cover step, and fills
        ' the constraint tables from TabVincoli, TabA and TabB. It does not use the Excel data.
        ' Errors skip single statements, as in the sustainability body.
        On Error Resume Next
        'prendo il template della relazione e lo copio nel file definitivo
        Dim templateRelazione As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "DNSH_relazione.docx")
        ' The copy overwrites the same sost_corpo.docx file that the sustainability body uses.
        IO.File.Copy(templateRelazione, nomeFileFinale, True)


        Dim filerelazione As New WordDocument
        filerelazione.Open(nomeFileFinale, FormatType.Docx)

        ' As in stampaCorpo, RemoveEmptyGroup drops regions merged without rows. Here that also
        ' covers the tables whose source object is Nothing.
        filerelazione.MailMerge.RemoveEmptyGroup = True
        filerelazione.MailMerge.RemoveEmptyParagraphs = True
        filerelazione.MailMerge.ClearFields = True
        filerelazione.MailMerge.MappedFields.Clear()

        Dim keys As New ArrayList()
        Dim dspadri As DataSet
        Dim mvz As DictionaryEntry

        '*******************************INIZIO COMPILAZIONE
        dspadri = New DataSet
        dspadri.Tables.Add("Cap01")

        dspadri.Tables("Cap01").Columns.Add("DescrizioneCAP14", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("Cap01", String.Empty)
        keys.Add(mvz)

        ' Only paragraph index 3 of chapter 0 is printed, into DescrizioneCAP14.
        dspadri.Tables("Cap01").Rows.Add(dammiDescrizioneCapitolo2(0, 3))

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)


        ' Chapter index 1 photos run over five paragraphs here, Par21 to Par25, one more than in
        ' the sustainability report.
        compilaTabellaImmagini(filerelazione, True, 1, 0, "Par21")

        compilaTabellaImmagini(filerelazione, True, 1, 1, "Par22")

        compilaTabellaImmagini(filerelazione, True, 1, 2, "Par23")

        compilaTabellaImmagini(filerelazione, True, 1, 3, "Par24")


        compilaTabellaImmagini(filerelazione, True, 1, 4, "Par25")


        dspadri = New DataSet
        dspadri.Tables.Add("Cap02")
        dspadri.Tables("Cap02").Columns.Add("Comune", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("Provincia", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("Indirizzoedificio", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("Altitudine", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("Latitudine", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("Longitudine", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("ZonaClimatica", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("TMinProgetto_K", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("GradiGiorno", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("durataRisc", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("UmRelEst", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("DTestate", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("Tmaxestiva", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("IrrOrmax", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("DescrizioneCAP21", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("DescrizioneCAP22", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("DescrizioneCAP23", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("DescrizioneCAP24", GetType(System.String))
        dspadri.Tables("Cap02").Columns.Add("DescrizioneCAP25", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("Cap02", String.Empty)
        keys.Add(mvz)

        ' Same climate row as the sustainability body, plus DescrizioneCAP25 from paragraph index
        ' 4 of chapter index 1.
        dspadri.Tables("Cap02").Rows.Add(prog.istanzaComune.Nome, prog.istanzaComune.Provincia, _
                                         prog.Indirizzo & " " & prog.NCivico, _
                                         prog.istanzaComune.Altezza, _
                                         prog.istanzaComune.Latitudine_StringaPerStampa, _
                                         prog.istanzaComune.Longitudine_StringaPerStampa, _
                                         Elementi.Comune.DaIndexAZona(prog.istanzaComune.ZonaClimatica_INDICE), bonificaNumero(prog.istanzaComune.TRif,2), _
                                         prog.istanzaComune.GradiGiorno, prog.istanzaComune.N_GG_Riscaldamento, bonificaNumero(prog.istanzaComune.UmRelEst_2013,2), bonificaNumero(prog.istanzaComune.DeltaTMax_2013,2), bonificaNumero(prog.istanzaComune.TMax_Estiva_2013,2), bonificaNumero(prog.istanzaComune.Irradianza_H_MAX_2013,2), dammiDescrizioneCapitolo2(1, 0), dammiDescrizioneCapitolo2(1, 1), dammiDescrizioneCapitolo2(1, 2), dammiDescrizioneCapitolo2(1, 3), dammiDescrizioneCapitolo2(1, 4))

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)



        ' compila is passed by name with a literal, so the found/not-found result is discarded.
        compilaTabellaImmagini(filerelazione, True, 2, 0, "Par31", compila:=False)

        compilaTabellaImmagini(filerelazione, True, 2, 1, "Par32", compila:=False)

        compilaTabellaImmagini(filerelazione, True, 2, 2, "Par33", compila:=False)


        dspadri = New DataSet
        dspadri.Tables.Add("Cap03")

        dspadri.Tables("Cap03").Columns.Add("DescrizioneCAP31", GetType(System.String))
        dspadri.Tables("Cap03").Columns.Add("DescrizioneCAP32", GetType(System.String))
        dspadri.Tables("Cap03").Columns.Add("DescrizioneCAP33", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("Cap03", String.Empty)
        keys.Add(mvz)

        ' Descriptions for chapter index 2, taken from docs2.
        dspadri.Tables("Cap03").Rows.Add(dammiDescrizioneCapitolo2(2, 0), dammiDescrizioneCapitolo2(2, 1), dammiDescrizioneCapitolo2(2, 2))

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)


        dspadri = New DataSet
        dspadri.Tables.Add("Cap04")

        ' Thirteen constraints, each with a Si mark, a No mark and a name, plus the chapter index
        ' 3 description. Index n of Check and Testo feeds suffix n.
        dspadri.Tables("Cap04").Columns.Add("Si0", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Si1", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Si2", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Si3", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Si4", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Si5", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Si6", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Si7", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Si8", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Si9", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Si10", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Si11", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Si12", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("No0", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("No1", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("No2", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("No3", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("No4", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("No5", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("No6", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("No7", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("No8", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("No9", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("No10", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("No11", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("No12", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Denominazione0", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Denominazione1", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Denominazione2", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Denominazione3", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Denominazione4", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Denominazione5", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Denominazione6", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Denominazione7", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Denominazione8", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Denominazione9", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Denominazione10", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Denominazione11", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("Denominazione12", GetType(System.String))
        dspadri.Tables("Cap04").Columns.Add("DescrizioneCAP41", GetType(System.String))
        keys.Clear()

        mvz = New DictionaryEntry("Cap04", String.Empty)
        keys.Add(mvz)



        ' A checked item puts "X" in its Si column and an unchecked one puts it in No, so exactly
        ' one of the two is marked. When TabVincoli is Nothing, no row is added and the region is
        ' removed.
        If Not IsNothing(frmMain.ilProgetto.TabVincoli) Then dspadri.Tables("Cap04").Rows.Add(IIf(frmMain.ilProgetto.TabVincoli.Check(0), "X", ""), IIf(frmMain.ilProgetto.TabVincoli.Check(1), "X", ""), IIf(frmMain.ilProgetto.TabVincoli.Check(2), "X", ""), IIf(frmMain.ilProgetto.TabVincoli.Check(3), "X", ""), IIf(frmMain.ilProgetto.TabVincoli.Check(4), "X", ""), IIf(frmMain.ilProgetto.TabVincoli.Check(5), "X", ""), IIf(frmMain.ilProgetto.TabVincoli.Check(6), "X", ""), IIf(frmMain.ilProgetto.TabVincoli.Check(7), "X", ""), IIf(frmMain.ilProgetto.TabVincoli.Check(8), "X", ""), IIf(frmMain.ilProgetto.TabVincoli.Check(9), "X", ""), IIf(frmMain.ilProgetto.TabVincoli.Check(10), "X", ""), IIf(frmMain.ilProgetto.TabVincoli.Check(11), "X", ""), IIf(frmMain.ilProgetto.TabVincoli.Check(12), "X", ""),
                                                                       IIf(frmMain.ilProgetto.TabVincoli.Check(0), "", "X"), IIf(frmMain.ilProgetto.TabVincoli.Check(1), "", "X"), IIf(frmMain.ilProgetto.TabVincoli.Check(2), "", "X"), IIf(frmMain.ilProgetto.TabVincoli.Check(3), "", "X"), IIf(frmMain.ilProgetto.TabVincoli.Check(4), "", "X"), IIf(frmMain.ilProgetto.TabVincoli.Check(5), "", "X"), IIf(frmMain.ilProgetto.TabVincoli.Check(6), "", "X"), IIf(frmMain.ilProgetto.TabVincoli.Check(7), "", "X"), IIf(frmMain.ilProgetto.TabVincoli.Check(8), "", "X"), IIf(frmMain.ilProgetto.TabVincoli.Check(9), "", "X"), IIf(frmMain.ilProgetto.TabVincoli.Check(10), "", "X"), IIf(frmMain.ilProgetto.TabVincoli.Check(11), "", "X"), IIf(frmMain.ilProgetto.TabVincoli.Check(12), "", "X"),
                                                                       frmMain.ilProgetto.TabVincoli.Testo(0), frmMain.ilProgetto.TabVincoli.Testo(1), frmMain.ilProgetto.TabVincoli.Testo(2), frmMain.ilProgetto.TabVincoli.Testo(3), frmMain.ilProgetto.TabVincoli.Testo(4), frmMain.ilProgetto.TabVincoli.Testo(5), frmMain.ilProgetto.TabVincoli.Testo(6), frmMain.ilProgetto.TabVincoli.Testo(7), frmMain.ilProgetto.TabVincoli.Testo(8), frmMain.ilProgetto.TabVincoli.Testo(9), frmMain.ilProgetto.TabVincoli.Testo(10), frmMain.ilProgetto.TabVincoli.Testo(11), frmMain.ilProgetto.TabVincoli.Testo(12), dammiDescrizioneCapitolo2(3, 0))
        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

        dspadri = New DataSet
        dspadri.Tables.Add("TABA")
        dspadri.Tables("TABA").Columns.Add("Si0", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("Si1", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("Si2", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("Si3", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("Si4", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("Si5", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("No0", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("No1", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("No2", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("No3", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("No4", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("No5", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("Motivazione0", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("Motivazione1", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("Motivazione2", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("Motivazione3", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("Motivazione4", GetType(System.String))
        dspadri.Tables("TABA").Columns.Add("Motivazione5", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("TABA", String.Empty)
        keys.Add(mvz)

        ' Six items, marked the same way as the constraint table, with Testo as the reason text.
        ' When TabA is Nothing, the region is removed.
        If Not IsNothing(frmMain.ilProgetto.TabA) Then dspadri.Tables("TABA").Rows.Add(IIf(frmMain.ilProgetto.TabA.Check(0), "X", ""), IIf(frmMain.ilProgetto.TabA.Check(1), "X", ""), IIf(frmMain.ilProgetto.TabA.Check(2), "X", ""), IIf(frmMain.ilProgetto.TabA.Check(3), "X", ""), IIf(frmMain.ilProgetto.TabA.Check(4), "X", ""), IIf(frmMain.ilProgetto.TabA.Check(5), "X", ""), IIf(frmMain.ilProgetto.TabA.Check(0), "", "X"), IIf(frmMain.ilProgetto.TabA.Check(1), "", "X"), IIf(frmMain.ilProgetto.TabA.Check(2), "", "X"), IIf(frmMain.ilProgetto.TabA.Check(3), "", "X"), IIf(frmMain.ilProgetto.TabA.Check(4), "", "X"), IIf(frmMain.ilProgetto.TabA.Check(5), "", "X"), frmMain.ilProgetto.TabA.Testo(0), frmMain.ilProgetto.TabA.Testo(1), frmMain.ilProgetto.TabA.Testo(2), frmMain.ilProgetto.TabA.Testo(3), frmMain.ilProgetto.TabA.Testo(4), frmMain.ilProgetto.TabA.Testo(5))
        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

        dspadri = New DataSet
        dspadri.Tables.Add("TABB")
        dspadri.Tables("TABB").Columns.Add("No0", GetType(System.String))
        dspadri.Tables("TABB").Columns.Add("No1", GetType(System.String))
        dspadri.Tables("TABB").Columns.Add("No2", GetType(System.String))
        dspadri.Tables("TABB").Columns.Add("No3", GetType(System.String))
        dspadri.Tables("TABB").Columns.Add("No4", GetType(System.String))
        dspadri.Tables("TABB").Columns.Add("No5", GetType(System.String))
        dspadri.Tables("TABB").Columns.Add("Motivazione0", GetType(System.String))
        dspadri.Tables("TABB").Columns.Add("Motivazione1", GetType(System.String))
        dspadri.Tables("TABB").Columns.Add("Motivazione2", GetType(System.String))
        dspadri.Tables("TABB").Columns.Add("Motivazione3", GetType(System.String))
        dspadri.Tables("TABB").Columns.Add("Motivazione4", GetType(System.String))
        dspadri.Tables("TABB").Columns.Add("Motivazione5", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("TABB", String.Empty)
        keys.Add(mvz)

        ' This table has only No columns: "X" marks the unchecked items and checked ones stay
        ' blank, with Testo as the reason. When TabB is Nothing, the region is removed.
        If Not IsNothing(frmMain.ilProgetto.TabB) Then dspadri.Tables("TABB").Rows.Add(IIf(frmMain.ilProgetto.TabB.Check(0), "", "X"), IIf(frmMain.ilProgetto.TabB.Check(1), "", "X"), IIf(frmMain.ilProgetto.TabB.Check(2), "", "X"), IIf(frmMain.ilProgetto.TabB.Check(3), "", "X"), IIf(frmMain.ilProgetto.TabB.Check(4), "", "X"), IIf(frmMain.ilProgetto.TabB.Check(5), "", "X"), frmMain.ilProgetto.TabB.Testo(0), frmMain.ilProgetto.TabB.Testo(1), frmMain.ilProgetto.TabB.Testo(2), frmMain.ilProgetto.TabB.Testo(3), frmMain.ilProgetto.TabB.Testo(4), frmMain.ilProgetto.TabB.Testo(5))
        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)

        dspadri = New DataSet
        dspadri.Tables.Add("Cap06")

        dspadri.Tables("Cap06").Columns.Add("DescrizioneCAP61", GetType(System.String))

        keys.Clear()

        mvz = New DictionaryEntry("Cap06", String.Empty)
        keys.Add(mvz)

        ' Only paragraph index 0 of chapter index 5 is printed. The chapter indices between the
        ' constraint tables and this one have no descriptions in this report.
        dspadri.Tables("Cap06").Rows.Add(dammiDescrizioneCapitolo2(5, 0))

        filerelazione.MailMerge.ExecuteNestedGroup(dspadri, keys)



        If IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        ' Saved over the copied template, ready to be appended after the DNSH cover.
        filerelazione.Save(nomeFileFinale)
        filerelazione.Close()

    End Sub


End Class
