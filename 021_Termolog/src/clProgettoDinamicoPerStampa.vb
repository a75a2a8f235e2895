' Produces the dynamic-project report as a single Word file by filling each selected chapter and
' attachment, then joining them. For each chapter code, stampaRelazioneProgettoDinamico copies a
' template from the templates folder into the temp folder and passes it to the matching stampa
' method. That method fills the copy in place, through Syncfusion DocIO mail merge and, for
' chapter 3, TX Text Control. Each copy that still exists is added to a list, in a fixed order,
' and the list is concatenated, page-numbered and saved. Chapters 4 to 6 read an envelope object
' built on a background thread; the IstanzaInvolucro property waits for that thread.
Imports System.Linq.Enumerable
Imports System.Data.OleDb
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Computi
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS

Partial Public Class clProgettoDinamicoPerStampa
    ''' <summary>
    ''' Folder for the final report only; the per-chapter copies go to ClGlobal.folderTemp instead.
    ''' </summary>
    Private pFoldertemp As String
    ''' <summary>
    ''' Extra file names appended after the generated attachments; relative names resolve under
    ''' ClGlobal.folderTemp, full paths are used unchanged.
    ''' </summary>
    Public listaAllegatiAgg As New List(Of String)
    ''' <summary>
    ''' Attachment codes "2" to "6" select the generated annexes: opaque structures, windows,
    ''' glazing, ground structures and thermal bridges.
    ''' </summary>
    Public listaAllegati As New List(Of String)
    Public dictDatiForm As Dictionary(Of String, String)                              'puntamento al dictDatiForm padre
    ''' <summary>
    ''' Keys are image file paths and values are their captions, as used by the "foto1" field in
    ''' stampaCap03.
    ''' </summary>
    Public dictLocalizzazione As Dictionary(Of String, String)                        'puntamento al dictLocalizzazione padre
    Public dictRilievoFotoInv As Dictionary(Of String, String)                        'puntamento al dictRilievoFotoInv padre
    Public dictRilievoFotoImp As Dictionary(Of String, String)                        'puntamento al dictRilievoFotoImp padre
    Private pProgettoCorrente As Archivi.clProgetto
    Public pGUID_CERTIFICAZIONE As String = ""                                        'puntamento al GUID Certificazione padre
    Public MotoreOrario As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
    Private ThreadIstanzaInvolucro As Threading.Thread
    Private _istanzaInvolucro As clInvolucro
    Private istanzaInvolucro_Calcolato As Boolean

    ''' <summary>
    ''' Blocks the caller on Join until the background envelope thread ends, unless
    ''' istanzaInvolucro_Calcolato is already True, in which case the field is returned at once.
    ''' </summary>
    Private ReadOnly Property IstanzaInvolucro As clInvolucro
        Get
            If Not istanzaInvolucro_Calcolato Then
                ThreadIstanzaInvolucro.Join()
            End If
            Return _istanzaInvolucro
        End Get
    End Property


    Public Sub New(foldertemp As String,
                   progettoCorrente As Archivi.clProgetto)
        pFoldertemp = foldertemp
        pProgettoCorrente = progettoCorrente
    End Sub

    ''' <summary>
    ''' progress may be Nothing, and every progress update is guarded for that case;
    ''' NomeFileStampato returns the full path of the saved report to the caller.
    ''' </summary>
    Public Sub stampaRelazioneProgettoDinamico(capitoliDaStampare As List(Of String),
        ByRef NomeFileStampato As String,
        progress As ProgressBar,
        Optional fontModificato As Boolean = False,
        Optional font As Font = Nothing,
        Optional color As Color = Nothing)
        ' Any failing statement is skipped and execution goes on. A missing template or a failed
        ' merge therefore drops that part from the report instead of stopping the whole print.
        On Error Resume Next

        ' The extension follows the program-wide DOCX setting, e.g. "RelazioneProgDin.docx" when
        ' it is True.
        NomeFileStampato = IO.Path.Combine(pFoldertemp, "RelazioneProgDin" & IIf(Strumenti.Programma.StampaConEstensioneDOCX, ".docx", ".doc"))
        If Not IsNothing(progress) Then
            ' Counts one step per chapter, one per attachment code and one for all extra files
            ' together. For example, chapters {"0","3","5"}, attachments {"2","3"} and four extra
            ' files give 3 + 2 + 1 = 6. Chapter 5 yields two files but performs only one step.
            progress.Maximum = capitoliDaStampare.Count + listaAllegati.Count + IIf(listaAllegatiAgg.Count >= 1, 1, 0)
            progress.Step = 1
            progress.Visible = True
            progress.Refresh()
            Application.DoEvents()
        End If

        Dim successo As Boolean = True
        Dim listaFilesDaUnire As New List(Of String)
        ' The envelope thread starts before the cover and chapters 1 to 3 are printed, so its work
        ' overlaps with theirs. Any thread left from an earlier call is aborted and replaced.
        If capitoliDaStampare.Contains("4") OrElse capitoliDaStampare.Contains("5") OrElse capitoliDaStampare.Contains("6") Then
            If Not ThreadIstanzaInvolucro Is Nothing Then
                ThreadIstanzaInvolucro.Abort()
            End If
            ThreadIstanzaInvolucro = New Threading.Thread(AddressOf Calcola_istanzaInvolucro_Thread)
            ThreadIstanzaInvolucro.Start()
        End If

        If capitoliDaStampare.Contains("0") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                testoProgress(progress, "Stampa copertina")
            End If

            Dim tempDatoc As String = IO.Path.Combine(ClGlobal.folderTemp, "Dinamico_copertina.doc")
            ' Deleting first means that, if the copy fails, File.Exists below is False and no
            ' stale file from an earlier run is merged.
            If IO.File.Exists(tempDatoc) Then IO.File.Delete(tempDatoc)
            IO.File.Copy(IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Dinamico_copertina.doc"), tempDatoc, True)
            If IO.File.Exists(tempDatoc) Then
                stampaCopertina(tempDatoc)
            End If

            ' The file is queued only if it still exists after filling, so the list order (cover,
            ' chapters 1 to 6, attachments, extras) fixes the page order.
            If IO.File.Exists(tempDatoc) Then listaFilesDaUnire.Add(tempDatoc)
        End If

        If capitoliDaStampare.Contains("1") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                testoProgress(progress, "Stampa capitolo 1")
            End If

            Dim tempDatoc As String = IO.Path.Combine(ClGlobal.folderTemp, "Dinamico_Cap01.doc")
            If IO.File.Exists(tempDatoc) Then IO.File.Delete(tempDatoc)
            IO.File.Copy(IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Dinamico_Cap01.doc"), tempDatoc, True)
            If IO.File.Exists(tempDatoc) Then
                stampaCap01(tempDatoc)
            End If

            If IO.File.Exists(tempDatoc) Then listaFilesDaUnire.Add(tempDatoc)
        End If

        If capitoliDaStampare.Contains("2") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                testoProgress(progress, "Stampa capitolo2")
            End If

            Dim tempDatoc As String = IO.Path.Combine(ClGlobal.folderTemp, "Dinamico_Cap02.doc")
            If IO.File.Exists(tempDatoc) Then IO.File.Delete(tempDatoc)
            IO.File.Copy(IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Dinamico_Cap02.doc"), tempDatoc, True)
            If IO.File.Exists(tempDatoc) Then
                stampaCap02(tempDatoc)
            End If

            If IO.File.Exists(tempDatoc) Then listaFilesDaUnire.Add(tempDatoc)
        End If

        If capitoliDaStampare.Contains("3") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                testoProgress(progress, "Stampa capitolo 3")
            End If

            Dim tempDatoc As String = IO.Path.Combine(ClGlobal.folderTemp, "Dinamico_Cap03.doc")
            If IO.File.Exists(tempDatoc) Then IO.File.Delete(tempDatoc)
            IO.File.Copy(IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Dinamico_Cap03.doc"), tempDatoc, True)
            If IO.File.Exists(tempDatoc) Then
                stampaCap03(tempDatoc)
            End If

            If IO.File.Exists(tempDatoc) Then listaFilesDaUnire.Add(tempDatoc)
        End If

        If capitoliDaStampare.Contains("4") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                testoProgress(progress, "Stampa capitolo 4")
            End If

            Dim tempDatoc As String = IO.Path.Combine(ClGlobal.folderTemp, "Dinamico_Cap04.doc")
            If IO.File.Exists(tempDatoc) Then IO.File.Delete(tempDatoc)
            IO.File.Copy(IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Dinamico_Cap04.doc"), tempDatoc, True)
            If IO.File.Exists(tempDatoc) Then
                stampaCap04(tempDatoc)
            End If

            If IO.File.Exists(tempDatoc) Then listaFilesDaUnire.Add(tempDatoc)
        End If

        If capitoliDaStampare.Contains("5") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                testoProgress(progress, "Stampa capitolo 5")
            End If

            ' Chapter 5 is built from two separate templates, climate data and then usage
            ' profiles, each queued on its own.
            Dim tempDatoc As String = IO.Path.Combine(ClGlobal.folderTemp, "Dinamico_Cap05_1.doc")
            If IO.File.Exists(tempDatoc) Then IO.File.Delete(tempDatoc)
            IO.File.Copy(IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Dinamico_Cap05_1.doc"), tempDatoc, True)
            If IO.File.Exists(tempDatoc) Then
                stampaDatiClimaticiReali(tempDatoc)
            End If

            If IO.File.Exists(tempDatoc) Then listaFilesDaUnire.Add(tempDatoc)

            tempDatoc = IO.Path.Combine(ClGlobal.folderTemp, "Dinamico_Cap05_2x.doc")
            If IO.File.Exists(tempDatoc) Then IO.File.Delete(tempDatoc)
            IO.File.Copy(IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Dinamico_Cap05_2x.doc"), tempDatoc, True)
            If IO.File.Exists(tempDatoc) Then
                stampaProfiliUso(tempDatoc)
            End If

            If IO.File.Exists(tempDatoc) Then listaFilesDaUnire.Add(tempDatoc)
        End If

        If capitoliDaStampare.Contains("6") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                testoProgress(progress, "Stampa capitolo 6")
            End If

            Dim tempDatoc As String = IO.Path.Combine(ClGlobal.folderTemp, "Dinamico_Cap06.doc")
            If IO.File.Exists(tempDatoc) Then IO.File.Delete(tempDatoc)
            IO.File.Copy(IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Dinamico_Cap06.doc"), tempDatoc, True)
            If IO.File.Exists(tempDatoc) Then
                stampaCap06(tempDatoc)
            End If

            If IO.File.Exists(tempDatoc) Then listaFilesDaUnire.Add(tempDatoc)
        End If

        Application.DoEvents()
        ' Runs after all chapters are filled and before any attachment code is checked.
        clDati.AggiornaStruttureUtilizzate_ProprietaProgetto_QualiAllegatiStampare(ClGlobal.folderTemp, ClGlobal.prog)

        ' Each allegato method writes a fixed file name in ClGlobal.folderTemp, and the file is
        ' queued only if that name exists afterwards.
        If listaAllegati.Contains("2") Then                                            'strutture opache verticali
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                testoProgress(progress, "Stampa strutture opache")
            End If

            allegatoStruttureOpache()
            Dim Allegato2 As String = IO.Path.Combine(ClGlobal.folderTemp, "AllegatoStrutture.doc")
            If IO.File.Exists(Allegato2) Then
                listaFilesDaUnire.Add(Allegato2)
            End If
        End If

        If listaAllegati.Contains("3") Then            'serramenti
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                testoProgress(progress, "Stampa serramenti")
            End If

            allegatoSerramenti()
            Dim Allegato3 As String = IO.Path.Combine(ClGlobal.folderTemp, "AllegatoFinestre.doc")
            If IO.File.Exists(Allegato3) Then
                listaFilesDaUnire.Add(Allegato3)
            End If
        End If

        If listaAllegati.Contains("4") Then            'vetri
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                testoProgress(progress, "Stampa vetri")
            End If

            allegatoVetri()
            Dim Allegato3 As String = IO.Path.Combine(ClGlobal.folderTemp, "AllegatoVetri.doc")
            If IO.File.Exists(Allegato3) Then
                listaFilesDaUnire.Add(Allegato3)
            End If
        End If

        If listaAllegati.Contains("5") Then            'strutture ver. terrneo
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                testoProgress(progress, "Stampa strutture verso terreno")
            End If

            allegatoStruttVerTer()
            Dim AllegatoStrutt As String
            AllegatoStrutt = IO.Path.Combine(ClGlobal.folderTemp, "AllegatoStruTer.doc")
            If IO.File.Exists(AllegatoStrutt) Then
                listaFilesDaUnire.Add(AllegatoStrutt)
            End If
        End If

        If listaAllegati.Contains("6") Then                '“-“ Allegato grafico sui ponti termici e "SCHEDA OGGETTO” sull’analisi dei ponti termici 
                                                            '   realizzati con software di modellazione agli elementi finiti
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                testoProgress(progress, "Stampa ponti termici")
            End If
            allegatoPontiTermici()
            Dim AllegatoPonti As String = IO.Path.Combine(ClGlobal.folderTemp, "AllegatoPontiTermici.doc")
            If IO.File.Exists(AllegatoPonti) Then
                listaFilesDaUnire.Add(AllegatoPonti)
            End If
        End If

        ' Extra files are only queued here; they are not generated or checked until the merge
        ' loop.
        If listaAllegatiAgg.Count > 0 Then                                         'Allegati aggiuntivi
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                testoProgress(progress, "Stampa altri allegati")
            End If

            For Each AllegatoAgg As String In listaAllegatiAgg
                listaFilesDaUnire.Add(AllegatoAgg)
            Next
        End If


        ' Starts as Nothing and is passed to AccodaFile once per queued file, in list order.
        Dim myDoc As WordDocument = Nothing
        For Each Allegato As String In listaFilesDaUnire
            ' Path.Combine returns the second path unchanged when it is rooted, so the full temp
            ' paths pass through and bare names are looked up in ClGlobal.folderTemp.
            If IO.File.Exists(IO.Path.Combine(ClGlobal.folderTemp, Allegato.ToString)) Then
                Strumenti.GestoreSyncfusion.AccodaFile(myDoc, IO.Path.Combine(ClGlobal.folderTemp, Allegato), False)
            End If
        Next


        If IO.File.Exists(NomeFileStampato) Then IO.File.Delete(NomeFileStampato)
        ' Numbering is added after concatenation so that it runs across the whole joined document,
        ' not per chapter.
        Strumenti.GestoreSyncfusion.AggiungiNumerazionePagine(myDoc)
        myDoc.Save(NomeFileStampato)
        myDoc.Close()
        ' Restyling works on the saved file, so it must follow Save; color defaults to an empty
        ' Color when not given.
        If fontModificato Then SettaStile(NomeFileStampato, color, font)
        pulisciTemp(listaFilesDaUnire)

    End Sub

    ''' <summary>
    ''' Fills the copied cover template in place with the author, client, description, address,
    ''' municipality, province and today's date.
    ''' </summary>
    Private Sub stampaCopertina(template As String)
        On Error Resume Next

        Dim word_Document As New WordDocument
        word_Document.Open(template, FormatType.Doc)                           'Open a document
        ' Empty groups and paragraphs are removed and unfilled merge fields are cleared, so absent
        ' data leaves no placeholder text.
        word_Document.MailMerge.RemoveEmptyGroup = True
        word_Document.MailMerge.RemoveEmptyParagraphs = True
        word_Document.MailMerge.ClearFields = True
        word_Document.MailMerge.MappedFields.Clear()

        '************************* MERGE DATA COPERTINA
        Dim ListaGroupMergeFields As New ArrayList
        Dim GroupName As DictionaryEntry
        Dim GroupData As Data.DataSet

        'GROUP 1 DATI SITO
        'Chr(10)'NewLine in a cell
        GroupData = New System.Data.DataSet()
        ' The table name matches the group name registered below, so the merge fills the
        ' "copertina" region of the template.
        GroupData.Tables.Add("copertina")                                   'table name must be same merge field name
        GroupData.Tables("copertina").Columns.Add("diagnosticatore", GetType(String))
        GroupData.Tables("copertina").Columns.Add("committente", GetType(String))
        GroupData.Tables("copertina").Columns.Add("DescrizioneEdificio", GetType(String))
        GroupData.Tables("copertina").Columns.Add("indirizzoEdificio", GetType(String))
        GroupData.Tables("copertina").Columns.Add("Comune", GetType(String))
        GroupData.Tables("copertina").Columns.Add("Provincia", GetType(String))
        GroupData.Tables("copertina").Columns.Add("Data", GetType(String))

        ListaGroupMergeFields.Clear()
        GroupName = New DictionaryEntry("copertina", String.Empty)
        ListaGroupMergeFields.Add(GroupName)                                      'Add group merge field and its master-detail table to the list
        ' Values are positional and must follow the column order above. A missing dictDatiForm key
        ' makes this whole statement fail, so no row is added and the group is removed by
        ' RemoveEmptyGroup.
        GroupData.Tables("copertina").Rows.Add(New Object() {
                                     dictDatiForm.Item("Redattore"),
                                     dictDatiForm.Item("Committente"),
                                     dictDatiForm.Item("DescrizioneDiagnosi"),
                                     ClGlobal.prog.Indirizzo & " " & ClGlobal.prog.NCivico,
                                     ClGlobal.prog.istanzaComune.Nome,
                                      ClGlobal.prog.istanzaComune.Provincia,
                     DateTime.Now.ToShortDateString})

        word_Document.MailMerge.ExecuteNestedGroup(GroupData, ListaGroupMergeFields)            'Execute mail merge operation

        ' Saves over the temp copy, which is the file the caller then checks and queues.
        word_Document.Save(template)
        word_Document.Close()
    End Sub

    ''' <summary>
    ''' Makes no changes, so the copied chapter 1 template is queued as it stands; stampaCap02
    ''' behaves the same for chapter 2.
    ''' </summary>
    Private Sub stampaCap01(template As String)
    End Sub

    Private Sub stampaCap02(template As String)
    End Sub

    ''' <summary>
    ''' Fills the site chapter in two passes: a DocIO mail merge for the site and climate data, then
    ''' a TX Text Control pass that replaces the "foto1" field with the location photos.
    ''' </summary>
    Private Sub stampaCap03(template As String)
        On Error Resume Next

        Dim word_Document As New WordDocument
        word_Document.Open(template, FormatType.Doc)                           'Open a document
        word_Document.MailMerge.RemoveEmptyGroup = True
        word_Document.MailMerge.RemoveEmptyParagraphs = True
        word_Document.MailMerge.ClearFields = True
        word_Document.MailMerge.MappedFields.Clear()

        Dim ListaGroupMergeFields As New ArrayList
        Dim GroupName As DictionaryEntry
        Dim GroupData As Data.DataSet

        'GROUP 1 DATI SITO
        'Chr(10)'NewLine in a cell
        GroupData = New System.Data.DataSet()
        GroupData.Tables.Add("generale_sito")                                   'table name must be same merge field name
        GroupData.Tables("generale_sito").Columns.Add("contesto", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("contesto2", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("Comune", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("Provincia", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("Indirizzoedificio", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("Altitudine", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("Latitudine", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("Longitudine", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("ZonaClimatica", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("TMinProgetto_K", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("GradiGiorno", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("durataRisc", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("UmRelEst", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("DTestate", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("Tmaxestiva", GetType(String))
        GroupData.Tables("generale_sito").Columns.Add("IrrOrmax", GetType(String))
        ' Column typed as an image so the merge can place the building photo; it stays Nothing
        ' when the file is missing.
        GroupData.Tables("generale_sito").Columns.Add("FotoEdificio", GetType(Drawing.Image))

        ListaGroupMergeFields.Clear()
        GroupName = New DictionaryEntry("generale_sito", String.Empty)
        ListaGroupMergeFields.Add(GroupName)
        Dim img As Drawing.Image = Nothing
        ' The photo path comes from dictDatiForm; the image is loaded and passed to Ridimensiona
        ' with 450 only when the file exists.
        If IO.File.Exists(dictDatiForm.Item("ImmagineCopertina")) Then
            img = Strumenti.Immagini.Ridimensiona(Strumenti.Immagini.CaricaImmagine(dictDatiForm.Item("ImmagineCopertina")), 450)
        End If
        'Add group merge field and its master-detail table to the list
        GroupData.Tables("generale_sito").Rows.Add(New Object() {
                                     dictDatiForm.Item("DescrizioneContesto"),
                                     dictDatiForm.Item("LocalizzazioneContestoUrb"),
                                     ClGlobal.prog.istanzaComune.Nome,
                                     ClGlobal.prog.istanzaComune.Provincia,
                                     ClGlobal.prog.Indirizzo & " " & ClGlobal.prog.NCivico,
                                      ClGlobal.prog.istanzaComune.Altezza,
                                      ClGlobal.prog.istanzaComune.Latitudine_StringaPerStampa,
                                      ClGlobal.prog.istanzaComune.Longitudine_StringaPerStampa,
                                      Choose(ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE + 1, "A", "B", "C", "D", "E", "F"),
                                      ClGlobal.prog.istanzaComune.TRif.ToString("N1"),
                                      ClGlobal.prog.istanzaComune.GradiGiorno,
                                      ClGlobal.prog.istanzaComune.N_GG_Riscaldamento,
                                      ClGlobal.prog.istanzaComune.UmRelEst_2013.ToString("N2"),
                                      ClGlobal.prog.istanzaComune.DeltaTMax_2013.ToString("N1"),
                                      ClGlobal.prog.istanzaComune.TMax_Estiva_2013.ToString("N1"),
                                      ClGlobal.prog.istanzaComune.Irradianza_H_MAX_2013.ToString("N2"),
                                      img
                                      })

        word_Document.MailMerge.ExecuteNestedGroup(GroupData, ListaGroupMergeFields)            'Execute mail merge operation

        ' The merged file must be saved before TX Text Control loads it, or the second pass would
        ' see the unmerged template.
        word_Document.Save(template)
        word_Document.Close()

        Dim txt As New TXTextControl.TextControl
        ' Forces creation of the control's handle, since the control is used without being shown
        ' on a form.
        txt.CreateControl()

        'carico il file docx
        Strumenti.GestoreTxtControl.CaricaFile(txt, template, False)

        'aggiunge immagini sui siti

        For Each Field As TXTextControl.ApplicationField In txt.ApplicationFields

            ' Matching is case-insensitive on the field's first parameter; fields with any other
            ' parameter are left untouched.
            Select Case Field.Parameters(0).ToUpper
                Case "foto1".ToUpper
                    ' With no photos the placeholder is simply blanked.
                    If dictLocalizzazione.Count = 0 Then
                        Field.Text = ""
                    End If
                    ' Keys(i) and Values(i) are read by position; both collections enumerate the
                    ' same entries in the same order, so each path stays paired with its caption.
                    For fotIdx As Integer = 1 To dictLocalizzazione.Count
                        txt.Selection.Start = Field.Start
                        Field.Text = ""
                        txt.Selection.Text = vbVerticalTab
                        ' A photo whose file is missing is skipped, along with its caption.
                        If IO.File.Exists(dictLocalizzazione.Keys(fotIdx - 1)) Then
                            Dim imgLocalizz As Drawing.Image = Strumenti.Immagini.CaricaImmagine(dictLocalizzazione.Keys(fotIdx - 1))
                            Dim largPagina = txt.Sections.GetItem.Format.PageSize.Width
                            ' Converts the pixel width to centimetres at 96 dpi, e.g. 1000 px
                            ' gives 26.458.
                            Dim larghezzaImg = imgLocalizz.Width * 0.026458
                            ' The image is only needed for its size, so it is released before
                            ' InserisciImmagine opens the same file.
                            imgLocalizz.Dispose()
                            ' Scales the image so that it spans 85% of the page width. For
                            ' example, if largPagina * 0.0254 is 21 and the image is 26.458 wide,
                            ' the scale is 100 * 0.85 * 21 / 26.458 ≈ 67.5 percent, used for both
                            ' axes to keep the aspect ratio.
                            Dim percentuale = 100 * (0.85 * (largPagina * 0.0254) / larghezzaImg)
                            Strumenti.GestoreTxtControl.InserisciImmagine(txt, dictLocalizzazione.Keys(fotIdx - 1), True, percentuale, percentuale)
                            txt.Selection.Text = vbVerticalTab
                            ' Each photo is followed by its caption, with vertical tabs between
                            ' them.
                            txt.Selection.Text = dictLocalizzazione.Values(fotIdx - 1)
                            txt.Selection.Text = vbVerticalTab
                        End If
                    Next
            End Select
        Next

        ' Overwrites the template again, so the caller queues the version that includes the
        ' photos.
        Strumenti.GestoreTxtControl.SalvaFile(txt, template)
        txt.Dispose()
    End Sub


End Class
