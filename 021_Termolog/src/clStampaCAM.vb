' Builds the CAM report as one Word document. Each selected chapter or annex is produced by
' copying a template from the templates folder into the temp folder. Its merge groups are then
' filled with Syncfusion DocIO mail merge, from DataSets or from lists of dictionaries, and the
' file is saved back. StampaCAM runs first: it loads IstanzaVerifiche for GUID_UI and fills
' dictDescrizioni and dictAnagrafiche, which the chapter and annex routines read, then appends
' their files in order, adds page numbers and style, saves, opens the result and deletes the
' parts. The CAM instance and certification results load lazily and stay cached, and nearly every
' routine uses On Error Resume Next, so a failing statement is skipped while the rest of the
' report is still produced.
Imports System.IO
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Termolog.VerificheDiLegge

''' <summary>
''' Holds the print form, the project and the caches shared by the chapter and annex routines.
''' IstanzaVerifiche, dictDescrizioni and dictAnagrafiche are rebuilt by each StampaCAM call, while
''' clCAM and dictCertif, once filled, are kept for the life of the instance, so a second run on the
''' same object reuses them.
''' </summary>
Public Class clStampaCAM

    ''' <summary>
    ''' Captured once in the constructor from clGlobal.prog; if clGlobal.prog is later replaced by
    ''' another object, this field keeps pointing at the earlier one.
    ''' </summary>
    Private prog As clProgetto
    ''' <summary>
    ''' Source of every user choice: arrCapitoli and arrAllegati select sections, arrDescrizioni and
    ''' the text boxes supply free text, and ProgressBar1 shows progress. Capitoli and Allegati
    ''' tolerate Nothing here, but StampaCAM reads the form directly and needs it set.
    ''' </summary>
    Private istanzaStampa As frmStampaCAM

    ''' <summary>
    ''' Filled by StampaCAM only when the cover or chapter 2 is selected; stampaCopertina (report
    ''' variant) and stampaCap02 (report variant) look up its keys by exact name, so the keys added
    ''' in StampaCAM and the lookups must stay spelled alike.
    ''' </summary>
    Private dictAnagrafiche As Dictionary(Of String, String)
    ''' <summary>
    ''' Key n holds the n-th entry of the form's arrDescrizioni and key 99 the project description.
    ''' The chapters read fixed keys: 0 and 1 in chapter 3, 2 in chapter 4, 3 to 7 in chapter 5, 8
    ''' in chapter 6 and 99 in chapter 2.
    ''' </summary>
    Private dictDescrizioni As Dictionary(Of Byte, String)

    ''' <summary>
    ''' Deserialized at the start of each StampaCAM call for GUID_UI; Nothing when nothing was
    ''' stored, in which case the section routines print "-" or "N.C." placeholders instead of
    ''' results.
    ''' </summary>
    Private IstanzaVerifiche As VerificheDiLegge.clVerificheLeggeCAM

    ''' <summary>
    ''' Picks the verification set for a certification. When the per-unit list is Nothing the
    ''' argument is ignored and the CENED2 set is preferred over the Legge90 set; when the list
    ''' exists the GUID is searched in it. Callers pass String.Empty for the building-level case,
    ''' which in a per-unit list matches only an item whose GUID is empty.
    ''' </summary>
    Private ReadOnly Property VerificheLegge(GUID_Certificazione As String) As clVerificheLegge
        Get
            ' No verification file was loaded for this run, so every caller falls back to its
            ' placeholder rows.
            If IstanzaVerifiche Is Nothing Then Return Nothing
            ' A missing per-unit list means the results are held at building level in one of the
            ' two single instances.
            If IstanzaVerifiche.IstanzaVerificheUI90 Is Nothing Then
                If IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then
                    Return IstanzaVerifiche.IstanzaVerificheCENED2
                ElseIf IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then
                    Return IstanzaVerifiche.IstanzaVerifiche90
                End If
            Else
                ' Linear search by GUID: with units A and B stored, asking for B returns the
                ' second item, and asking for an unknown C falls through to the final Return
                ' Nothing.
                For Each vv In IstanzaVerifiche.IstanzaVerificheUI90
                    If vv.GUID_Certificazione = GUID_Certificazione Then
                        Return vv
                    End If
                Next
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Backing field of IstanzaCAM; stays Nothing until the first access and is never reset
    ''' afterwards.
    ''' </summary>
    Private clCAM As CAM.clIstanzaCAM
    ''' <summary>
    ''' Lazy loader for the CAM data used by chapter 7, the daylight annex, the materials annexes
    ''' and the acoustic annex. The first access deserializes the stored instance; later accesses
    ''' return the cached object without reading storage again.
    ''' </summary>
    Private ReadOnly Property IstanzaCAM As CAM.clIstanzaCAM
        Get
            If clCAM Is Nothing Then
                ' Reads the saved instance; a Nothing result means nothing usable was stored.
                clCAM = CAM.clIstanzaCAM.DeSerialize()
                If clCAM Is Nothing Then
                    ' Falls back to a fresh instance built with True, so callers of IstanzaCAM
                    ' never receive Nothing from this property.
                    clCAM = New CAM.clIstanzaCAM(True)
                End If
            End If
            Return clCAM
        End Get

    End Property

    ''' <summary>
    ''' Cache of certification outputs keyed by certification GUID, so each unit's XML is read at
    ''' most once per instance, even though chapter 3 may ask for it again on later runs.
    ''' </summary>
    Private dictCertif As New Dictionary(Of String, clCertificazione_OUTPUT)

    ''' <summary>
    ''' Ritorna l'istanza con i risultati di certificazione associata alla UI
    ''' </summary>
    ''' <param name="GUID_Certificazione"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property RisultatiCertificazione(GUID_Certificazione As String) As clCertificazione_OUTPUT
        Get
            ' On the first request for a GUID, constructs an output object over the temp folder
            ' for that GUID, loads it from its XML and stores it; every later request returns the
            ' same object, so changes to the XML after the first load are not seen.
            If Not dictCertif.ContainsKey(GUID_Certificazione) Then
                Dim r As New clCertificazione_OUTPUT("", ClGlobal.folderTemp, GUID_Certificazione, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)

                ' Loading must precede the Add, because once cached the object is never reloaded.
                r.CaricaDaXML()
                dictCertif.Add(GUID_Certificazione, r)
            End If
            Return dictCertif(GUID_Certificazione)
        End Get
    End Property

    ''' <summary>
    ''' Takes the form that supplies all choices and text; the project is read from clGlobal at this
    ''' moment.
    ''' </summary>
    Sub New(frm As frmStampaCAM)
        istanzaStampa = frm
        prog = clGlobal.prog
    End Sub

    ''' <summary>
    ''' True when chapter nr is ticked on the form; False when there is no form. nr indexes the
    ''' form's array directly, so an index outside it raises an error in the caller.
    ''' </summary>
    Private ReadOnly Property Capitoli(nr As Integer) As Boolean
        Get
            If istanzaStampa Is Nothing Then Return False
            Return istanzaStampa.arrCapitoli(nr)
        End Get

    End Property

    ''' <summary>
    ''' Same as Capitoli for the annex check boxes; StampaCAM addresses indices 0 to 10 of
    ''' arrAllegati.
    ''' </summary>
    Private ReadOnly Property Allegati(nr As Integer) As Boolean
        Get
            If istanzaStampa Is Nothing Then Return False
            Return istanzaStampa.arrAllegati(nr)
        End Get

    End Property

    ''' <summary>
    ''' The GUID under which the run's verification results are stored: the only unit's GUID for a
    ''' single-unit building, the last GUID from the CENED 2 engine when that engine computed the
    ''' project, otherwise the building's GUID. It also selects the centralized certification
    ''' results in chapter 3 and the zone filter in StampaTop.
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
        Get
            If clGlobal.edificio.unitàImmobiliari.Count = 1 Then
                Return clGlobal.edificio.unitàImmobiliari(0).GUID
            Else
                If prog.IsCalcolatoMotoreCENED2 Then
                    Return Termolog.CENED20.ClCENED_Plus_2_0.GetLastGUID
                Else
                    ' l'edificio viene messo per compatibilità con vecchie versioni
                    Return clGlobal.edificio.GUID
                End If

            End If
        End Get
    End Property

    ''' <summary>
    ''' Selects every decree-dependent variant: template files, hidden groups, the normative
    ''' reference text, the Top table layout, the solar table and whether the operative temperature
    ''' annex prints at all.
    ''' </summary>
    Private ReadOnly Property Decreto2022 As Boolean
        Get
            Return prog.DataDIA_CAM2022
        End Get
    End Property

    ''' <summary>
    ''' True for new construction or demolition and rebuild, and for first-level major renovation.
    ''' It selects the gruppo01 templates of chapters 3 and 5 and the H'T and Asol,est tables; every
    ''' other intervention gets the gruppo02 templates and the transmittance table.
    ''' </summary>
    Private ReadOnly Property Intervento1_2 As Boolean
        Get
            Return prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione _
                    OrElse prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello
        End Get
    End Property

    ''' <summary>
    ''' Entry point: sizes the progress bar, fills the shared dictionaries, renders each selected
    ''' chapter and annex into its own temp file, then concatenates them into the report, opens it
    ''' and deletes the parts. asseverazione selects the sworn-statement variant, which changes the
    ''' cover, skips chapter 1 and limits the annexes to indices 8 and 9.
    ''' </summary>
    Public Sub StampaCAM(asseverazione As Boolean)
        Dim path_report As String

        ' Any failing statement below is skipped and the run continues, so a broken section leaves
        ' a gap in the report instead of stopping it.
        On Error Resume Next


        ' The report is named after the current project file, for example project "Villa.xyz"
        ' gives "Stampa_CAM_Villa.doc" in the temp folder.
        Dim nomefileBase As String = IO.Path.GetFileNameWithoutExtension(Programma.PathRelXCorrente)
        path_report = Path.Combine(ClGlobal.folderTemp, "Stampa_CAM_" & nomefileBase & ".doc")


        ' Must run before any chapter, because the section routines read IstanzaVerifiche directly
        ' or through VerificheLegge.
        IstanzaVerifiche = VerificheDiLegge.clVerificheLeggeCAM.DeSerialize(GUID_UI)


        ' prg
        istanzaStampa.ProgressBar1.Visible = True
        ' The bar starts with one step already counted, matching Value = 1 below, and every
        ' selected section adds the steps that stampaCapitolo and stampaAllegato later perform one
        ' call at a time.
        istanzaStampa.ProgressBar1.Minimum = 0
        istanzaStampa.ProgressBar1.Maximum = 1

        ' One step per single-file chapter, since stampaCapitolo calls PerformStep once per call.
        If Capitoli(0) Then istanzaStampa.ProgressBar1.Maximum += 1                 'copertina
        If Capitoli(1) Then istanzaStampa.ProgressBar1.Maximum += 1                 'Capitolo 1
        If Capitoli(2) Then istanzaStampa.ProgressBar1.Maximum += 1                 'Capitolo 2
        ' Chapter 3 is printed once per unit unless CENED2 or centralized heating applies, so its
        ' steps follow the same rule: with three units and neither condition, three steps are
        ' added.
        If Capitoli(3) Then
            ' in certificazione asseverata non si stampa se è in calcolo centralizzato 
            If prog.IsCalcolatoMotoreCENED2 OrElse clGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                istanzaStampa.ProgressBar1.Maximum += 1
            Else
                istanzaStampa.ProgressBar1.Maximum += clGlobal.edificio.unitàImmobiliari.Count
            End If
        End If
        ' Same per-unit counting as chapter 3, because chapter 4 is split by unit under the same
        ' conditions.
        If Capitoli(4) Then
            ' in certificazione asseverata non si stampa se è in calcolo centralizzato
            If prog.IsCalcolatoMotoreCENED2 OrElse clGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                istanzaStampa.ProgressBar1.Maximum += 1
            Else
                istanzaStampa.ProgressBar1.Maximum += clGlobal.edificio.unitàImmobiliari.Count
            End If

        End If
        If Capitoli(5) Then istanzaStampa.ProgressBar1.Maximum += 1                 'Capitolo 5
        If Capitoli(6) Then istanzaStampa.ProgressBar1.Maximum += 1                 'Capitolo 6
        If Capitoli(7) Then istanzaStampa.ProgressBar1.Maximum += 1                 'Capitolo 7

        ' The counted annexes mirror the selection loop below: in the sworn variant only 8 and 9
        ' are produced, otherwise 0 to 8 and 10; index 9 is never produced outside the sworn
        ' variant.
        If asseverazione Then
            If Allegati(8) Then istanzaStampa.ProgressBar1.Maximum += 1  'Materiali
            If Allegati(9) Then istanzaStampa.ProgressBar1.Maximum += 1  'Temperatura operante
        Else
            If Allegati(0) Then istanzaStampa.ProgressBar1.Maximum += 1  'Stratigrafia strutture opache
            If Allegati(1) Then istanzaStampa.ProgressBar1.Maximum += 1  'Stratigrafia serramenti
            If Allegati(2) Then istanzaStampa.ProgressBar1.Maximum += 1  'Stratigrafia vetri
            If Allegati(3) Then istanzaStampa.ProgressBar1.Maximum += 1  'Stratigrafia strutture verso terra
            If Allegati(4) Then istanzaStampa.ProgressBar1.Maximum += 1  'Stratigrafia ponti termici
            If Allegati(5) Then istanzaStampa.ProgressBar1.Maximum += 1  'Stratigrafia ponti termici muffa
            If Allegati(6) Then istanzaStampa.ProgressBar1.Maximum += 1  'Illuminazione
            If Allegati(7) Then istanzaStampa.ProgressBar1.Maximum += 1  'Acustica
            If Allegati(8) Then istanzaStampa.ProgressBar1.Maximum += 1  'Materiali
            If Allegati(10) Then istanzaStampa.ProgressBar1.Maximum += 1  'Temperatura operante

        End If


        ' Example: cover and chapter 1 ticked, no annexes, gives Maximum 3; starting at 1, the two
        ' PerformStep calls reach 3 exactly.
        istanzaStampa.ProgressBar1.Value = 1
        istanzaStampa.ProgressBar1.Step = 1

        'descrizioni
        dictDescrizioni = New Dictionary(Of Byte, String)
        ' Running index used as the dictionary key for each description.
        Dim n As Integer = 0
        ' Keys follow array positions, so the chapter routines address descriptions by fixed
        ' position; CByte raises an overflow error for a position above 255.
        For Each desc In istanzaStampa.arrDescrizioni
            dictDescrizioni.Add(CByte(n), istanzaStampa.arrDescrizioni(n))
            n += 1
        Next
        ' Key 99 carries the project description read by chapter 2 in the report variant.
        dictDescrizioni.Add(99, istanzaStampa.txtDescrizioneProgetto.Text)

        ' Only the cover and chapter 2 read these names, so the dictionary is rebuilt only when
        ' one of them is selected; otherwise it keeps whatever an earlier run left, or stays
        ' Nothing.
        If Capitoli(0) OrElse Capitoli(2) Then

            ' anagrafiche
            dictAnagrafiche = New Dictionary(Of String, String)
            ' Each key here must match a lookup in stampaCopertina or stampaCap02; a missing key
            ' raises an error that skips the whole row being added there.
            dictAnagrafiche.Add("Committente", istanzaStampa.txtCommittente.Text)
            dictAnagrafiche.Add("ProgettistaIsolamentoTermico", istanzaStampa.txtProgImpTer.Text)
            dictAnagrafiche.Add("ProgettistaSistemaRicambioAria", istanzaStampa.txtProgSistRicAria.Text)
            dictAnagrafiche.Add("DLIsolamentoEdificio", istanzaStampa.txtProgIsolamTer.Text)
            dictAnagrafiche.Add("progIll", istanzaStampa.txtProgIllum.Text)
            dictAnagrafiche.Add("tecnicocertificatore", istanzaStampa.txtTecnicoAPE.Text)
            dictAnagrafiche.Add("ProgettistaAcustica", istanzaStampa.txtProgAcustico.Text)
            dictAnagrafiche.Add("tecnicoacustico", istanzaStampa.txtTecAcusticaAmb.Text)
            dictAnagrafiche.Add("progettistacam", istanzaStampa.txtAnagCAM.Text)
        End If

        'creo la lista con i documenti da accodare
        Dim listaDocumenti As New List(Of String)
        Dim nomeCopertina As String = String.Empty
        ' Walks every chapter index on the form; indices above 7 match no case in stampaCapitolo,
        ' so they list no file but still advance the bar.
        For j = 0 To istanzaStampa.arrCapitoli.Length - 1
            Select Case j
                ' Chapters 3 and 4 report per-unit checks, so they may produce one file per unit.
                Case 3, 4
                    ' Building-level printing applies when CENED2 computed the project, heating is
                    ' centralized or there is at most one unit; only then is UI left Nothing.
                    If Capitoli(j) Then
                        ' in certificazione asseverativa il capitolo 3 e 4 devono essere spezzati per ogni edificio
                        If prog.IsCalcolatoMotoreCENED2 OrElse clGlobal.edificio.CENTRALIZZATO_Riscaldamento OrElse clGlobal.edificio.unitàImmobiliari.Count <= 1 Then
                            ' se il CENED2, se calcolo UI centralizzato o se l'edificio è mono-ui stampo il livello edificio 
                            stampaCapitolo(listaDocumenti, j, asseverazione)
                        Else
                            ' Each unit gets its own file, whose name carries the unit GUID, so
                            ' the units' chapter files do not overwrite one another and are
                            ' appended in unit order.
                            For Each UI In clGlobal.edificio.unitàImmobiliari
                                stampaCapitolo(listaDocumenti, j, asseverazione, UI)
                            Next
                        End If
                    End If

                ' Chapters 0, 1, 2, 5, 6 and 7 always produce at most one file.
                Case Else
                    If Capitoli(j) Then
                        stampaCapitolo(listaDocumenti, j, asseverazione)
                    End If
            End Select

        Next

        ' CARICA IN PROGETTO lista delle strutture utilizzate
        clDati.AggiornaStruttureUtilizzate_ProprietaProgetto_QualiAllegatiStampare(ClGlobal.folderTemp, ClGlobal.prog)
        'creo la lista con gli allegati da accodare
        Dim listaAllegati As New List(Of String)
        ' Annex selection: 8 prints in both variants when ticked, 9 only in the sworn variant, and
        ' all other indices only in the report variant.
        For j = 0 To istanzaStampa.arrAllegati.Length - 1
            If j = 8 Then
                ' Continue For stops index 8 from also reaching the general rule below.
                If Allegati(j) Then stampaAllegato(listaAllegati, j)
                Continue For
            End If
            If j = 9 Then
                ' Index 9 is skipped entirely outside the sworn variant, even when ticked.
                If asseverazione Then
                    If Allegati(j) Then stampaAllegato(listaAllegati, j)
                End If
                Continue For
            End If

            ' Covers indices 0 to 7 and 10 for the report variant.
            If Not asseverazione AndAlso Allegati(j) Then stampaAllegato(listaAllegati, j)
        Next

        'merge dei documenti
        Dim wordtot As WordDocument = Nothing

        'capitoli
        For Each nomeFile In listaDocumenti
            ' Chapters are appended with False and annexes with True as AccodaFile's last
            ' argument. File.Exists skips parts that were never written, such as chapter 1 in the
            ' sworn variant, whose stale file stampaCapitolo already deleted.
            If File.Exists(nomeFile) Then GestoreSyncfusion.AccodaFile(wordtot, nomeFile, False)
        Next
        'allegati
        For Each nomeFile In listaAllegati
            ' Annexes follow all chapters in the final document, in index order.
            If File.Exists(nomeFile) Then GestoreSyncfusion.AccodaFile(wordtot, nomeFile, True)
        Next


        ' Removes a previous report of the same name before the new one is saved over it.
        If File.Exists(path_report) Then File.Delete(path_report)
        ' Page numbering and style are applied once to the whole concatenated document, after all
        ' parts are in.
        GestoreSyncfusion.AggiungiNumerazionePagine(wordtot)
        GestoreSyncfusion.ApplicaStile(wordtot)
        GestoreSyncfusion.SalvaFile(wordtot, path_report)
        ' Closing releases the DocIO document before the file is opened for the user.
        wordtot.Close()

        ' apri file 
        StampaGenerica.ApriFile(path_report, False, False)

        ' elimina files temporanei
        Programma.EliminaFiles(listaDocumenti.ToArray)
        ' Only the parts are deleted; the concatenated report file stays in the temp folder.
        Programma.EliminaFiles(listaAllegati.ToArray)

    End Sub

    ''' <summary>
    ''' Renders one chapter into a fixed temp file: it deletes any stale copy so that a routine that
    ''' writes nothing leaves no old content to be merged, calls the chapter routine, lists the
    ''' path, and advances the bar once. The path is listed even if writing failed, which is why
    ''' StampaCAM checks File.Exists.
    ''' </summary>
    Private Sub stampaCapitolo(ByRef listaDocumenti As List(Of String), capitolo As Integer, asseverazione As Boolean,
                               Optional UI As Edificio.UnitàImmobiliare = Nothing)
        Dim template As String = String.Empty

        ' A failure inside a chapter routine does not stop the listing or the progress step below.
        On Error Resume Next

        Select Case capitolo
            Case 0
                template = Path.Combine(clGlobal.folderTemp, "CAM_copertina.doc")
                ' Deleting first guarantees the file is either freshly written or absent.
                If File.Exists(template) Then File.Delete(template)
                stampaCopertina(template, asseverazione)

            Case 1
                template = Path.Combine(clGlobal.folderTemp, "CAM_CAP_01.doc")
                If File.Exists(template) Then File.Delete(template)
                stampaCap01(template, asseverazione)

            Case 2
                template = Path.Combine(clGlobal.folderTemp, "CAM_CAP_02.doc")
                If File.Exists(template) Then File.Delete(template)
                stampaCap02(template, asseverazione)

            Case 3
                template = Path.Combine(clGlobal.folderTemp, "CAM_CAP_03.doc")
                ' Path.ChangeExtension prepends a period to an extension that lacks one, so unit
                ' GUID G1 turns CAM_CAP_03.doc into CAM_CAP_03._G1.doc, one file per unit.
                If UI IsNot Nothing Then template = Path.ChangeExtension(template, "_" + UI.GUID + ".doc")
                If File.Exists(template) Then File.Delete(template)
                stampaCap03(template, asseverazione, UI)

            Case 4
                template = Path.Combine(clGlobal.folderTemp, "CAM_CAP_04.doc")
                ' Same per-unit naming as chapter 3, for example CAM_CAP_04._G1.doc.
                If UI IsNot Nothing Then template = Path.ChangeExtension(template, "_" + UI.GUID + ".doc")
                If File.Exists(template) Then File.Delete(template)
                stampaCap04(template, asseverazione, UI)

            Case 5
                template = Path.Combine(clGlobal.folderTemp, "CAM_CAP_05.doc")
                If File.Exists(template) Then File.Delete(template)
                stampaCap05(template, asseverazione)

            Case 6
                template = Path.Combine(clGlobal.folderTemp, "CAM_CAP_06.doc")
                If File.Exists(template) Then File.Delete(template)
                stampaCap06(template, asseverazione)

            Case 7
                template = Path.Combine(clGlobal.folderTemp, "CAM_CAP_07.doc")
                If File.Exists(template) Then File.Delete(template)
                stampaCap07(template, asseverazione)
        End Select

        ' An empty path only occurs for chapter indices outside 0 to 7.
        If Not String.IsNullOrEmpty(template) Then listaDocumenti.Add(template)
        ' prg
        istanzaStampa.ProgressBar1.PerformStep()
    End Sub

#Region "Stampa Copertina"

    '1 stampaCopertina
    Private Sub stampaCopertina(template As String, asseverazione As Boolean)

        ' Fills the cover. The sworn variant merges the signer's data from the form and later
        ' places the stamp image; the report variant merges location, description, client and the
        ' CAM designer from dictAnagrafiche. Both variants then hide report-only groups and merge
        ' the normative reference group.
        On Error Resume Next
        Dim templateNME As String = "CAM_copertina.doc"

        ' The template is copied over the target so the merge works on a fresh copy, never on the
        ' master in the templates folder.
        CopiaTemplate(templateNME, template)

        ' CARICAMENTO DOCUMENTO DA STAMPARE
        Dim wordT As WordDocument = CaricaFile(template)
        ' Lists the merge groups for ExecuteNestedGroup as DictionaryEntry items keyed by group
        ' name; it is cleared and refilled before each merge.
        Dim tabelle As ArrayList = New ArrayList
        Dim elementosingoloT As DictionaryEntry
        Dim dataset As DataSet

        If asseverazione Then

            ' Exactly one of the two decree groups stays visible, chosen by Decreto2022.
            GruppoVisibile(wordT, "cancella_2017", Not Decreto2022)
            GruppoVisibile(wordT, "cancella_2022", Decreto2022)

            ' Rows are added by position, so the order of these columns must match the order of
            ' the values in the row below.
            dataset = New DataSet
            dataset.Tables.Add("p_Generale0")

            dataset.Tables("p_Generale0").Columns.Add("DatiStudio", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("DatiStudio_CF", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("DatiStudio_NatoA", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("DatiStudio_NatoPROV", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("DatiStudio_NatoData", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("DatiStudio_Indirizzo", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("DatiStudio_Alboprof", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("DatiStudio_AlboprofN", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("DatiStudio_Cell", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("DatiStudio_Email", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("Data_doc", GetType(String))
            ' The Timbro column receives plain text; the actual stamp image is inserted afterwards
            ' at the application field whose first parameter is Timbro.
            dataset.Tables("p_Generale0").Columns.Add("Timbro", GetType(String))

            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("p_Generale0", String.Empty)
            tabelle.Add(elementosingoloT)

            ' The quoted slashes in the date format force a literal slash instead of the culture's
            ' date separator.
            dataset.Tables("p_Generale0").Rows.Add({
                                                     istanzaStampa.txtSottoscritto.Text,
                                                     istanzaStampa.txtCFPiva.Text,
                                                     istanzaStampa.txtNatoA.Text,
                                                     istanzaStampa.txtProvincia.Text,
                                                     istanzaStampa.txtDataNascita.Text,
                                                     istanzaStampa.txtResidenza.Text,
                                                     istanzaStampa.txtAlbo.Text,
                                                     istanzaStampa.txtNumIscrAlbo.Text,
                                                     istanzaStampa.txtCellulare.Text,
                                                     istanzaStampa.txtEmail.Text,
                                                     Date.Today.ToString("dd'/'MM'/'yyyy"),
                                                    "TIMBRO"
                                                    })

            ' Fills the p_Generale0 group with the single signer row.
            wordT.MailMerge.ExecuteNestedGroup(dataset, tabelle)

        Else


            ' Report variant: project location and names; dictAnagrafiche is filled because the
            ' cover being selected triggers it in StampaCAM.
            dataset = New DataSet
            dataset.Tables.Add("p_Generale0")

            dataset.Tables("p_Generale0").Columns.Add("Comune", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("Provincia", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("DescrizioneEdificio2", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("indirizzoedificio", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("Committente", GetType(String))
            dataset.Tables("p_Generale0").Columns.Add("Progettista", GetType(String))


            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("p_Generale0", String.Empty)
            tabelle.Add(elementosingoloT)

            ' The address joins street and house number with one space, for example "Via Roma" and
            ' "12" give "Via Roma 12".
            dataset.Tables("p_Generale0").Rows.Add({
                                                    prog.Comune,
                                                    prog.istanzaComune.Provincia,
                                                    prog.Descrizione,
                                                    prog.Indirizzo & " " & prog.NCivico,
                                                    dictAnagrafiche("Committente"),
                                                    dictAnagrafiche("progettistacam")
                                                   })

            wordT.MailMerge.ExecuteNestedGroup(dataset, tabelle)


        End If

        ' Hides report-only groups in the sworn variant and shows them in the report variant.
        CancellaRelazione(wordT, asseverazione)

        ' The cancella_asseverazione group gets a row only in the sworn variant; in the report
        ' variant the merge runs with an empty table.
        dataset = New DataSet
        dataset.Tables.Add("cancella_asseverazione")
        dataset.Tables("cancella_asseverazione").Columns.Add("rif_norma", GetType(String))
        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("cancella_asseverazione", String.Empty)
        tabelle.Add(elementosingoloT)
        If asseverazione Then
            ' IIf evaluates both texts and returns the one matching Decreto2022 as an Object,
            ' which the string column accepts.
            dataset.Tables("cancella_asseverazione").Rows.Add({IIf(Decreto2022, "Decreto 23-06-2022", "DM 11-10-2017")})
        End If
        wordT.MailMerge.ExecuteNestedGroup(dataset, tabelle)

        ' The DocIO save must happen before the TX Text Control pass below reloads the same file.
        GestoreSyncfusion.SalvaFile(wordT, template)
        wordT.Close()

        ' The stamp image is inserted with TX Text Control on the saved file, which is reopened,
        ' edited and saved again.
        If asseverazione Then
            Dim nomeLogo As String = ""

            ' An empty path skips the image insertion but still re-saves the document.
            nomeLogo = istanzaStampa.txtPercorsoTimbro.Text

            Dim oTXT As New TXTextControl.TextControl
            ' CreateControl gives the control a handle so it can be used without being placed on a
            ' form.
            oTXT.CreateControl()

            GestoreTxtControl.CaricaFile(oTXT, template, False)

            For Each objField As TXTextControl.ApplicationField In oTXT.ApplicationFields
                ' Matching is case-insensitive because both the field parameter and "Timbro" are
                ' upper-cased.
                Select Case objField.Parameters(0).ToUpper
                    Case "Timbro".ToUpper
                        If nomeLogo <> "" Then
                            ' The image is copied to the system temp folder under the name "temp"
                            ' with its original extension, for example stamp.png becomes temp.png
                            ' there.
                            Dim nomeFileTemp = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" + Path.GetExtension(nomeLogo))
                            FileCopy(nomeLogo, nomeFileTemp)
                            If System.IO.File.Exists(nomeFileTemp) Then
                                ' possibile modificare dimensioni immagine firma x calcolo
                                ' posizione 10 riga
                                oTXT.Selection.Start = objField.Start
                                ' The selection is moved to the field start before this call so
                                ' the image is placed at the field.
                                GestoreTxtControl.InserisciImmagine(oTXT, nomeFileTemp, True, 55, 50)
                            End If
                            ' The temporary copy is removed whether or not the insertion
                            ' succeeded.
                            If System.IO.File.Exists(nomeFileTemp) Then File.Delete(nomeFileTemp)
                        End If

                End Select
            Next
            ' Overwrites the cover file with the version containing the stamp, which StampaCAM
            ' then appends.
            GestoreTxtControl.SalvaFile(oTXT, template)
            oTXT.Dispose()
        End If
    End Sub

#End Region

#Region "stampa capitolo 1"
    '2 Stampa Capitolo 1
    Private Sub stampaCap01(template As String, asseverazione As Boolean)

        ' Chapter 1 has no merge fields: the report variant copies the template unchanged, and the
        ' sworn variant returns before copying.
        On Error Resume Next

        ' Returning here leaves no file, and StampaCAM's File.Exists check drops chapter 1 from
        ' the sworn report.
        If asseverazione Then Return

        ' IIf returns Object, converted to String on assignment; both file names must exist in the
        ' templates folder.
        Dim templateNME As String = IIf(Decreto2022, "CAM_CAP_01_2022.doc", "CAM_CAP_01.doc")
        CopiaTemplate(templateNME, template)

    End Sub
#End Region

#Region "stampa capitolo 2"
    '3 Stampa Capitolo 2
    Private Sub stampaCap02(template As String, asseverazione As Boolean)
        'AGGIORNAMENTO
        On Error Resume Next
        ' Fills chapter 2. The sworn variant merges location, public-use marks, classification,
        ' unit count and climate data. The report variant merges project, cadastral and people
        ' data, then two per-unit tables of area, volume and useful area.
        Dim templateNME As String = "CAM_CAP_02.doc"
        CopiaTemplate(templateNME, template)

        ' CARICAMENTO DOCUMENTO DA STAMPARE
        Dim wordT As WordDocument = CaricaFile(template)

        Dim tabelle As ArrayList = New ArrayList
        Dim elementosingoloT As DictionaryEntry

        ' Both variants use the same p_Generale2 table name but add different columns, matching
        ' the fields of the single template.
        Dim dataset As DataSet = New DataSet

        dataset.Tables.Add("p_Generale2")

        ' Sworn variant: ten columns, filled by position from the row below.
        If asseverazione Then
            dataset.Tables("p_Generale2").Columns.Add("Comune", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("Provincia", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("Indirizzoedificio", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("pubbl", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("Usopubbl", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("ClassEdificio", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("NUnitaImm", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("GradiGiorno", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("TMinProgetto_K", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("Tmaxestiva_K", GetType(String))

            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("p_Generale2", String.Empty)
            tabelle.Add(elementosingoloT)

            ' The classification enum is turned into its display text by clDati.
            Dim classificazione As String = clDati.CLASSIFICAZIONE_Da_Enum_a_String(clGlobal.prog.Classificazione)
            ' The unit count is an Integer stored in a string column; the DataTable converts it on
            ' Add.
            Dim nu As Integer = clGlobal.edificio.unitàImmobiliari.Count
            ' "X" marks the box in the template; an empty string leaves it blank.
            Dim eusopubb As String = IIf(clGlobal.prog.EdificioUsoPubblico, "X", "")
            Dim epubb As String = IIf(clGlobal.prog.EdificioPubblico, "X", "")
            Dim gradigiorno As String = clGlobal.prog.istanzaComune.GradiGiorno
            ' Converts the design temperature from °C to kelvin with one decimal in the current
            ' culture: -5 °C gives 268.15, printed as 268.2.
            Dim Tmin_prog As String = (clGlobal.prog.istanzaComune.TRif + 273.15).ToString("N1")
            ' Same conversion for the summer maximum, for example 32 °C prints as 305.2.
            Dim Tmax_est As String = (clGlobal.prog.istanzaComune.TMax_Estiva_2013 + 273.15).ToString("N1")

            dataset.Tables("p_Generale2").Rows.Add({
                                                        prog.Comune,
                                                        prog.istanzaComune.Provincia,
                                                        prog.Indirizzo & " " & prog.NCivico,
                                                        epubb,
                                                        eusopubb,
                                                        classificazione,
                                                        nu,
                                                        gradigiorno,
                                                        Tmin_prog,
                                                        Tmax_est
                                                        })

            wordT.MailMerge.ExecuteNestedGroup(dataset, tabelle)

        Else
            ' Report variant: twenty columns, which need dictAnagrafiche, filled in StampaCAM
            ' because chapter 2 is selected.
            dataset.Tables("p_Generale2").Columns.Add("Comune", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("Provincia", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("DescrizioneEdificio", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("TipoIntervento", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("indirizzoedificio", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("Mappale", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("Sezione", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("Foglio", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("Particella", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("Subalterni", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("ClassEdificio", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("Committente", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("ProgettistaIsolamentoTermico", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("ProgettistaSistemaRicambioAria", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("DLIsolamentoEdificio", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("progIll", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("tecnicocertificatore", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("ProgettistaAcustica", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("tecnicoacustico", GetType(String))
            dataset.Tables("p_Generale2").Columns.Add("progettistacam", GetType(String))

            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("p_Generale2", String.Empty)
            tabelle.Add(elementosingoloT)

            ' Builds the comma-separated list of all units' subalterni.
            Dim subalterni As String = ""
            For Each uimm In clGlobal.edificio.unitàImmobiliari
                subalterni &= uimm.Dati_Aggiuntivi.Subalterno & ", "
            Next
            ' Trims the trailing ", ": "3, 5, " becomes "3, 5". With no units the length passed to
            ' Mid is negative and raises an error, which is skipped, leaving an empty string.
            subalterni = Mid(subalterni, 1, subalterni.Length - 2)

            ' The intervention enum is shown as text through clDati.
            Dim tintervento As String = clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clGlobal.prog.TipoIntervento_Legge90)
            Dim classificazione As String = clDati.CLASSIFICAZIONE_Da_Enum_a_String(clGlobal.prog.Classificazione)

            ' Values bind to columns by position; the cadastral values come from the first unit
            ' only, while subalterni covers every unit.
            dataset.Tables("p_Generale2").Rows.Add({
                                                        prog.Comune,
                                                        prog.istanzaComune.Provincia,
                                                        dictDescrizioni(CByte(99)),
                                                        tintervento,
                                                        prog.Indirizzo & " " & prog.NCivico,
                                                        clGlobal.edificio.unitàImmobiliari(0).Dati_Aggiuntivi.Particella,
                                                        clGlobal.edificio.unitàImmobiliari(0).Dati_Aggiuntivi.SezAmministrativa,
                                                        clGlobal.edificio.unitàImmobiliari(0).Dati_Aggiuntivi.Foglio,
                                                        clGlobal.edificio.unitàImmobiliari(0).Dati_Aggiuntivi.Particella,
                                                        subalterni,
                                                        classificazione,
                                                        dictAnagrafiche("Committente"),
                                                        dictAnagrafiche("ProgettistaIsolamentoTermico"),
                                                        dictAnagrafiche("ProgettistaSistemaRicambioAria"),
                                                        dictAnagrafiche("DLIsolamentoEdificio"),
                                                        dictAnagrafiche("progIll"),
                                                        dictAnagrafiche("tecnicocertificatore"),
                                                        dictAnagrafiche("ProgettistaAcustica"),
                                                        dictAnagrafiche("tecnicoacustico"),
                                                        dictAnagrafiche("progettistacam")
                                                    })

            ' Fills p_Generale2 before the unit tables are merged.
            wordT.MailMerge.ExecuteNestedGroup(dataset, tabelle)

            ' #################
            ' tabella edifici con superficie e volume
            dataset = New DataSet
            ' One row per unit: name, area S, heated gross volume V, the ratio S/V and the useful
            ' area summed over its zones.
            dataset.Tables.Add("EdificiSeV")
            dataset.Tables("EdificiSeV").Columns.Add("EdificiSeV_UI", GetType(String))
            dataset.Tables("EdificiSeV").Columns.Add("EdificiSeV_S", GetType(String))
            dataset.Tables("EdificiSeV").Columns.Add("EdificiSeV_V", GetType(String))
            dataset.Tables("EdificiSeV").Columns.Add("EdificiSeV_SV", GetType(String))
            dataset.Tables("EdificiSeV").Columns.Add("EdificiSeV_SU", GetType(String))
            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("EdificiSeV", String.Empty)
            tabelle.Add(elementosingoloT)

            ' The heated zones are loaded once and reused by both unit tables.
            Dim collZoneRisc As New Edificio.clCollezione_ZoneRiscaldate(clGlobal.prog, clGlobal.folderTemp, False)
            collZoneRisc.RetrieveFromDB(Nothing, Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, clGlobal.edificio, "", False, False, False)

            ' Sums SupUtile over the zones whose GUID_UI equals the unit GUID: zones of 40.5 and
            ' 30 m² give 70.500.
            For Each uimm In clGlobal.edificio.unitàImmobiliari
                Dim sup_utile = 0.0
                For Each zona In collZoneRisc
                    If zona.GUID_UI = uimm.GUID Then
                        sup_utile += zona.SupUtile
                    End If
                Next

                ' All numbers use "#,##0.000": S = 350.25 and V = 1000 print as 350.250, 1,000.000
                ' and 0.350.
                dataset.Tables("EdificiSeV").Rows.Add({
                                                    uimm.Nome,
                                                    Format(uimm.Superficie_2013, "#,##0.000"),
                                                    Format(uimm.VolumeLordo_H_2013, "#,##0.000"),
                                                    Format(uimm.Superficie_2013 / uimm.VolumeLordo_H_2013, "#,##0.000"),
                                                    Format(sup_utile, "#,##0.000")
                                                    })
            Next


            ' Merges the EdificiSeV group, one repetition per unit row.
            wordT.MailMerge.ExecuteNestedGroup(dataset, tabelle)

            ' Second unit table: the same area and useful area, but with the VolumeLordo_C_2013
            ' volume and no ratio column.
            dataset = New DataSet
            dataset.Tables.Add("EdificiSeVC")
            dataset.Tables("EdificiSeVC").Columns.Add("EdificiSeVC_UI", GetType(String))
            dataset.Tables("EdificiSeVC").Columns.Add("EdificiSeVC_S", GetType(String))
            dataset.Tables("EdificiSeVC").Columns.Add("EdificiSeVC_V", GetType(String))
            dataset.Tables("EdificiSeVC").Columns.Add("EdificiSeVC_SU", GetType(String))
            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("EdificiSeVC", String.Empty)
            tabelle.Add(elementosingoloT)

            ' Recomputes the same useful-area sums as above for this table.
            For Each uimm In clGlobal.edificio.unitàImmobiliari
                Dim sup_utile = 0.0
                For Each zona In collZoneRisc
                    If zona.GUID_UI = uimm.GUID Then
                        sup_utile += zona.SupUtile
                    End If
                Next

                dataset.Tables("EdificiSeVC").Rows.Add({
                                                    uimm.Nome,
                                                    Format(uimm.Superficie_2013, "#,##0.000"),
                                                    Format(uimm.VolumeLordo_C_2013, "#,##0.000"),
                                                    Format(sup_utile, "#,##0.000")
                                                    })
            Next

            wordT.MailMerge.ExecuteNestedGroup(dataset, tabelle)

        End If

        ' Hides report-only groups in the sworn variant; the cancella_asseverazione visibility
        ' follows on the next statement.
        CancellaRelazione(wordT, asseverazione)

        ' CANCELLAZIONE GRUPPI SUCCESSIVI
        GruppoVisibile(wordT, "cancella_asseverazione", asseverazione)

        ' Salva e carica il template
        GestoreSyncfusion.SalvaFile(wordT, template)
        ' Closes the DocIO document after saving so the file can be appended later.
        wordT.Close()
    End Sub

#End Region

#Region "Stampa capitolo 3"

    ''' <summary>
    ''' Fills chapter 3 for one unit, or at building level when UI is Nothing. It merges a summary
    ''' row of energy, efficiency and operative temperature data, then the envelope tables chosen by
    ''' Intervento1_2, and finally the Cip, inertia and Top tables.
    ''' </summary>
    Private Sub stampaCap03(template As String, asseverazione As Boolean, Optional UI As Edificio.UnitàImmobiliare = Nothing)

        On Error Resume Next

        Dim templateNME As String
        ' Four templates: gruppo01 or gruppo02 by intervention type, each in the older or 2022
        ' form chosen by Decreto2022.
        If Intervento1_2 Then
            templateNME = IIf(Decreto2022, "CAM_CAP_03_gruppo01_2022.doc", "CAM_CAP_03_gruppo01.doc")
        Else
            templateNME = IIf(Decreto2022, "CAM_CAP_03_gruppo02_2022.doc", "CAM_CAP_03_gruppo02.doc")
        End If

        CopiaTemplate(templateNME, template)

        Dim wordT As WordDocument = CaricaFile(template)
        Dim tabelle As ArrayList = New ArrayList
        Dim elementosingoloT As DictionaryEntry

        Dim nomeUI As String = String.Empty

        Dim verificheUI As clVerificheLegge
        Dim risultatiCertif As clCertificazione_OUTPUT

        ' Building level: verifications come from VerificheLegge with an empty GUID, and
        ' certification results from GUID_UI.
        If UI Is Nothing Then
            ' CASO CALCOLO CENTRALIZZATO
            verificheUI = VerificheLegge(String.Empty)
            ' Certification results are cached per GUID, so the building-level file is read once
            ' per instance.
            risultatiCertif = RisultatiCertificazione(GUID_UI)
        Else
            ' Per-unit case: the unit's name heads the summary and both data sources are looked up
            ' by the unit GUID.
            nomeUI = UI.Nome

            verificheUI = VerificheLegge(UI.GUID)
            risultatiCertif = RisultatiCertificazione(UI.GUID)

        End If

        ' #########################
        ' prima stampa limiti generali
        Dim dataSetPrima As New DataSet

        ' Twenty-six columns, filled by position from the row built below, so order matters when
        ' adding a field.
        dataSetPrima.Tables.Add("p_Generale3")
        dataSetPrima.Tables("p_Generale3").Columns.Add("NomeUI", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("EPHND", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("EPHND_lim", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("VerEPHnd", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("EPCND", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("EPCND_lim", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("VerEPCnd", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("EPglnr", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("EPgltot", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("EPgltot_lim", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("VerEPgltot", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("EtaH", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("EtaH_lim", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("VerEtaH", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("EtaW", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("EtaW_lim", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("VerEtaW", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("EtaC", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("EtaC_lim", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("VerEtaC", GetType(String))

        ' Summary of the operative temperature check, taken from the first element of
        ' TemperaturaOperanteLocali.
        dataSetPrima.Tables("p_Generale3").Columns.Add("TopTabella_Test", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("TopTabella_Trm", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("TopTabella_Trif", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("TopTabella_giorno", GetType(String))

        ' The two free-text criterion descriptions come from description keys 0 and 1.
        dataSetPrima.Tables("p_Generale3").Columns.Add("DescrizioneCriterio_DM", GetType(String))
        dataSetPrima.Tables("p_Generale3").Columns.Add("DescrizioneCriterio_TempOp", GetType(String))

        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("p_Generale3", String.Empty)
        tabelle.Add(elementosingoloT)

        ' Dati DM
        Dim epH As String, epH_lim As String, epH_verifica As String
        Dim epC As String, epC_lim As String, epC_verifica As String
        Dim epgl As String, epgl_lim As String, epgl_verifica As String
        ' ------
        ' CICLO X PRELEVARE DATI LIMITI e VALORI (NO) verificato
        epH = "-" : epH_lim = "-" : epH_verifica = "-"
        epC = "-" : epC_lim = "-" : epC_verifica = "-"
        epgl = "-" : epgl_lim = "-" : epgl_verifica = "-"
        ' The Ep elements are read by fixed position: 0 for heating, 1 for cooling, 2 for global.
        ' If an index is missing, the failing statements are skipped and that group keeps its "-"
        ' values.
        If verificheUI IsNot Nothing AndAlso verificheUI.Ep.VerificaRichiesta Then
            With verificheUI.Ep.ElementiVerificati
                With .Item(0)
                    epH = .Valore.ToString("N3")
                    epH_lim = .Limite.ToString("N3")
                    epH_verifica = .Verificato_ToString
                End With
                With .Item(1)
                    epC = .Valore.ToString("N3")
                    epC_lim = .Limite.ToString("N3")
                    epC_verifica = .Verificato_ToString
                End With
                With .Item(2)
                    epgl = .Valore.ToString("N3")
                    epgl_lim = .Limite.ToString("N3")
                    epgl_verifica = .Verificato_ToString
                End With
            End With

        End If

        ' The non-renewable global index comes from the certification results, so it prints even
        ' when no Ep check is required.
        Dim epglnr As String = risultatiCertif.Ep_gl_nren.ToString("N3")

        ' Dati DM
        Dim etah As String, etah_lim As String, etah_verifica As String
        Dim etaw As String, etaw_lim As String, etaw_verifica As String
        Dim etac As String, etac_lim As String, etac_verifica As String
        etah = "-" : etah_lim = "-" : etah_verifica = "-"
        etaw = "-" : etaw_lim = "-" : etaw_verifica = "-"
        etac = "-" : etac_lim = "-" : etac_verifica = "-"

        ' Each Eta element names its service in the first "|"-separated field of Tag, which is
        ' converted to E_SERVIZIO. Unknown services are ignored, and a later element with the same
        ' service overwrites an earlier one.
        If verificheUI IsNot Nothing AndAlso verificheUI.Eta.VerificaRichiesta Then
            For Each elem In verificheUI.Eta.ElementiVerificati

                ' The initial H is always replaced by the Tag value on the next statements.
                Dim serv As clGlobal.E_SERVIZIO = clGlobal.E_SERVIZIO.H
                Dim l() = elem.Tag.Split("|")
                serv = l(0)
                Select Case serv
                    Case clGlobal.E_SERVIZIO.H
                        etah = elem.Valore.ToString("N3")
                        etah_lim = elem.Limite.ToString("N3")
                        etah_verifica = elem.Verificato_ToString

                    Case clGlobal.E_SERVIZIO.W
                        etaw = elem.Valore.ToString("N3")
                        etaw_lim = elem.Limite.ToString("N3")
                        etaw_verifica = elem.Verificato_ToString

                    Case clGlobal.E_SERVIZIO.C
                        'Aggiunta la verifica di Etac (cen2018)
                        etac = elem.Valore.ToString("N3")
                        etac_lim = elem.Limite.ToString("N3")
                        etac_verifica = elem.Verificato_ToString

                End Select
            Next

        End If

        ' Defaults shown when there is no operative temperature data.
        Dim tempo_max_start As String = "-"
        Dim tempo_max_end As String = "-"
        Dim giorno As String = "-"
        ' Only the first local's entry is used for the summary.
        If IstanzaVerifiche IsNot Nothing AndAlso IstanzaVerifiche.TemperaturaOperanteLocali.Count > 0 Then
            Dim v = IstanzaVerifiche.TemperaturaOperanteLocali.Item(0)
            ' Tag fields 2 and 3 are parsed with Val, which uses a dot as decimal separator and
            ' yields 0 for non-numeric text: "a|b|26.54|28" prints 26.5 and 28.0.
            tempo_max_start = Val(v.Tag.Split("|")(2)).ToString("N1")
            tempo_max_end = Val(v.Tag.Split("|")(3)).ToString("N1")
            ' The day is written in the current culture as weekday name followed by "dd MMMM".
            giorno = String.Format("{0} {1}", Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetDayName(v.Data.DayOfWeek), v.Data.ToString("dd MMMM"))
            v = Nothing
        End If

        ' The values must follow the column order declared above one for one.
        dataSetPrima.Tables("p_Generale3").Rows.Add({
                                                    nomeUI,
                                                     epH, epH_lim, epH_verifica,
                                                     epC, epC_lim, epC_verifica,
                                                     epglnr, epgl,
                                                        epgl_lim, epgl_verifica,
                                                     etah, etah_lim, etah_verifica,
                                                     etaw, etaw_lim, etaw_verifica,
                                                     etac, etac_lim, etac_verifica,
                                                     tempo_max_start, tempo_max_start, tempo_max_end, giorno,
                                                     dictDescrizioni.Item(CByte(0)), dictDescrizioni.Item(CByte(1))
                                                                        })
        ' Fills p_Generale3 before the detail tables, which use their own groups.
        wordT.MailMerge.ExecuteNestedGroup(dataSetPrima, tabelle)

        ' stampa h primo t
        If Intervento1_2 Then
            ' Intervention groups 1 and 2 show the H'T and Asol,est tables; other interventions
            ' show the transmittance table. Cip, inertia and Top follow in every case.
            StampaHPrimoT(wordT, verificheUI)
            StampaAsolEst(wordT, verificheUI)
        Else
            StampaU(wordT, verificheUI)
        End If
        ' Reads the same verification set as the summary row, so the tables and the summary agree.
        StampaCip(wordT, verificheUI)
        ' stampa inerzia
        StampaInerzia(wordT, verificheUI)
        ' Verifiche T_op
        StampaTop(wordT, UI)

        ' Hides report-only groups; cancella_asseverazione follows the sworn flag on the next
        ' statement.
        CancellaRelazione(wordT, asseverazione)

        ' CANCELLAZIONE GRUPPI SUCCESSIVI
        GruppoVisibile(wordT, "cancella_asseverazione", asseverazione)

        ' Salva e carica il template
        GestoreSyncfusion.SalvaFile(wordT, template)
        ' Closes the document after saving; StampaCAM appends the file later.
        wordT.Close()

    End Sub

#End Region

#Region "Stampa capitolo 4"

    ''' <summary>
    ''' Fills chapter 4, the supply section, for one unit or at building level, by resolving the
    ''' verification set and handing it to StampaApprovvigionamento.
    ''' </summary>
    Private Sub stampaCap04(template As String, asseverazione As Boolean, Optional UI As Edificio.UnitàImmobiliare = Nothing)

        On Error Resume Next
        ' Template chosen by Decreto2022.
        Dim templateNME As String = IIf(Decreto2022, "CAM_CAP_04_2022.doc", "CAM_CAP_04.doc")

        CopiaTemplate(templateNME, template)

        Dim wordT As WordDocument = CaricaFile(template)
        Dim tabelle As ArrayList = New ArrayList
        ' This local IstanzaVerifiche hides the class field of the same name within this method,
        ' so it holds only the chosen clVerificheLegge.
        Dim IstanzaVerifiche As clVerificheLegge

        Dim nomeUI As String = String.Empty
        If UI Is Nothing Then
            ' CASO CALCOLO CENTRALIZZATO
            IstanzaVerifiche = VerificheLegge(String.Empty)
        Else
            nomeUI = UI.Nome
            IstanzaVerifiche = VerificheLegge(UI.GUID)
        End If

        ' Passes the unit name so the chapter is headed by it; at building level the name is
        ' empty.
        StampaApprovvigionamento(wordT, IstanzaVerifiche, nomeUI)

        CancellaRelazione(wordT, asseverazione)


        ' Salva e carica il template
        GestoreSyncfusion.SalvaFile(wordT, template)
        wordT.Close()
    End Sub

#End Region

#Region "Stampa capitolo 5"

    ''' <summary>
    ''' Fills chapter 5 from the description texts, then the illuminance, ventilation, solar and
    ''' thermo-hygrometric sections; the template follows the same four-way choice as chapter 3.
    ''' </summary>
    Private Sub stampaCap05(template As String, asseverazione As Boolean)


        On Error Resume Next

        Dim templateNME As String

        If Intervento1_2 Then
            templateNME = IIf(Decreto2022, "CAM_CAP_05_gruppo01_2022.doc", "CAM_CAP_05_gruppo01.doc")
        Else
            templateNME = IIf(Decreto2022, "CAM_CAP_05_gruppo02_2022.doc", "CAM_CAP_05_gruppo02.doc")
        End If

        CopiaTemplate(templateNME, template)

        Dim wordT As WordDocument = CaricaFile(template)
        Dim tabelle As ArrayList = New ArrayList
        Dim elementosingoloT As DictionaryEntry

        ' #########################
        ' SEZIONE SOLARE E TCR
        Dim dataSetPrima As New DataSet

        ' Five description columns, filled from description keys 5, 6, 3, 4 and 7 in that order.
        dataSetPrima.Tables.Add("p_Generale5")
        dataSetPrima.Tables("p_Generale5").Columns.Add("DescrizioneCriterio_DispProtSol", GetType(String))
        dataSetPrima.Tables("p_Generale5").Columns.Add("DescrizioneCriterio_ComfAcu", GetType(String))
        dataSetPrima.Tables("p_Generale5").Columns.Add("DescrizioneCriterio_Illuminazione", GetType(String))
        dataSetPrima.Tables("p_Generale5").Columns.Add("DescrizioneCriterio_Ventilazione", GetType(String))
        dataSetPrima.Tables("p_Generale5").Columns.Add("DescrizioneCriterio_ComfTermo", GetType(String))

        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("p_Generale5", String.Empty)
        tabelle.Add(elementosingoloT)

        ' The keys are not in column order; each key feeds the column at the same position in this
        ' row.
        dataSetPrima.Tables("p_Generale5").Rows.Add({dictDescrizioni.Item(CByte(5)),
                                                         dictDescrizioni.Item(CByte(6)),
                                                         dictDescrizioni.Item(CByte(3)),
                                                         dictDescrizioni.Item(CByte(4)),
                                                         dictDescrizioni.Item(CByte(7))
                                                     })
        ' Fills p_Generale5 before hiding groups and merging the section tables.
        wordT.MailMerge.ExecuteNestedGroup(dataSetPrima, tabelle)

        ' Groups are hidden before the section routines run, unlike the other chapters, which hide
        ' them after merging.
        CancellaRelazione(wordT, asseverazione)

        ' Each of these routines reads the building-level IstanzaVerifiche field directly, or per
        ' unit through VerificheLegge.
        StampaIlluminazione(wordT)
        StampaVentilazione(wordT)
        StampaSolare(wordT)
        StampaTermoigrometrico(wordT)


        ' Salva e carica il template
        GestoreSyncfusion.SalvaFile(wordT, template)
        wordT.Close()
    End Sub

#End Region

#Region "Stampa capitolo 6"

    ''' <summary>
    ''' Fills chapter 6 with the disassembly and recycled-content checks and then the recycled
    ''' component table, from the building-level IstanzaVerifiche field.
    ''' </summary>
    Private Sub stampaCap06(template As String, asseverazione As Boolean)
        On Error Resume Next

        Dim templateNME As String = IIf(Decreto2022, "CAM_CAP_06_2022.doc", "CAM_CAP_06.doc")

        CopiaTemplate(templateNME, template)

        Dim wordT As WordDocument = CaricaFile(template)
        Dim tabelle As ArrayList = New ArrayList
        Dim elementosingoloT As DictionaryEntry

        ' #########################
        ' grande stampa
        Dim dataSetPrima As New DataSet

        ' Fourteen columns filled by position from the row added below.
        dataSetPrima.Tables.Add("p_Generale6")
        dataSetPrima.Tables("p_Generale6").Columns.Add("DescrizioneCriterio_Dis/Ric", GetType(String))
        dataSetPrima.Tables("p_Generale6").Columns.Add("PesoRiciclabili", GetType(String))
        dataSetPrima.Tables("p_Generale6").Columns.Add("PesoRiciclabiliNs", GetType(String))
        dataSetPrima.Tables("p_Generale6").Columns.Add("a_c_riciclabile", GetType(String))
        dataSetPrima.Tables("p_Generale6").Columns.Add("b_c_riciclabile", GetType(String))
        dataSetPrima.Tables("p_Generale6").Columns.Add("Ver_a_c_riciclab", GetType(String))
        dataSetPrima.Tables("p_Generale6").Columns.Add("Ver_b_c_riciclab", GetType(String))
        dataSetPrima.Tables("p_Generale6").Columns.Add("PesoRiciclata", GetType(String))
        dataSetPrima.Tables("p_Generale6").Columns.Add("PesoRiciclataNs", GetType(String))
        dataSetPrima.Tables("p_Generale6").Columns.Add("PesoTOT", GetType(String))
        dataSetPrima.Tables("p_Generale6").Columns.Add("a_c_riciclata", GetType(String))
        dataSetPrima.Tables("p_Generale6").Columns.Add("b_c_riciclata", GetType(String))
        dataSetPrima.Tables("p_Generale6").Columns.Add("Ver_a_c_riciclata", GetType(String))
        dataSetPrima.Tables("p_Generale6").Columns.Add("Ver_b_c_riciclata", GetType(String))

        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("p_Generale6", String.Empty)
        tabelle.Add(elementosingoloT)

        ' Every value starts as "-" and is replaced only by a required check.
        Dim Ns_ab_disassemblabile As String = "-"
        Dim ab_disassemblabile As String = "-"
        Dim a_c_disassemblabile As String = "-"
        Dim ab_disassemblabile_ver As String = "-"
        Dim Ns_a_c_disassemblabile As String = "-"
        Dim b_c_disassemblabile As String = "-"
        Dim a_c_disassemblabile_ver As String = "-"
        Dim Ns_ab_riciclata As String = "-"
        Dim ab_riciclata As String = "-"
        Dim ab_riciclata_ver As String = "-"
        Dim Ns_a_c_riciclata As String = "-"
        Dim a_c_riciclata As String = "-"
        Dim a_c_riciclata_ver As String = "-"


        ' The class field is used here, so the values come from the run's building-level
        ' verifications.
        If IstanzaVerifiche IsNot Nothing Then
            ' ######################
            ' DISASSEMBLABILITA
            If IstanzaVerifiche.Disassemblabilità.VerificaRichiesta Then
                With IstanzaVerifiche.Disassemblabilità
                    ' The second "|" field of the first element's Tag is parsed with Val and
                    ' printed with three decimals, for example "x|1250.5" gives 1,250.500.
                    Dim t() = .ElementiVerificati(0).Tag.Split("|")
                    Ns_ab_disassemblabile = Val(t(1)).ToString("N3")

                    ' primo elemento
                    ab_disassemblabile = .ElementiVerificati(0).ValorePrima.ToString("N3")
                    ' The first element's value with one decimal and its earlier value with three.
                    a_c_disassemblabile = .ElementiVerificati(0).Valore.ToString("N1")
                    ab_disassemblabile_ver = .ElementiVerificati(0).Verificato_ToString

                    ' secondo elemento (se c'è)
                    If .ElementiVerificati.Count > 1 Then
                        ' The second element exists only in some cases, so it is read only when
                        ' Count exceeds 1.
                        Ns_a_c_disassemblabile = .ElementiVerificati(1).ValorePrima.ToString("N3")
                        b_c_disassemblabile = .ElementiVerificati(1).Valore.ToString("N1")
                        a_c_disassemblabile_ver = .ElementiVerificati(1).Verificato_ToString

                    End If

                End With
            End If

            ' ######################
            ' MATERIA RICICLATA
            If IstanzaVerifiche.MateriaRiciclata.VerificaRichiesta Then
                ' Recycled matter is read from elements 0 and 1 without a count check; a missing
                ' element makes its statements fail and be skipped, leaving "-".
                With IstanzaVerifiche.MateriaRiciclata
                    With .ElementiVerificati(0)
                        Ns_ab_riciclata = .ValorePrima.ToString("N3")
                        ab_riciclata = .Valore.ToString("N1")
                        ab_riciclata_ver = .Verificato_ToString
                    End With
                    With .ElementiVerificati(1)
                        Ns_a_c_riciclata = .ValorePrima.ToString("N3")
                        a_c_riciclata = .Valore.ToString("N1")
                        a_c_riciclata_ver = .Verificato_ToString
                    End With
                End With
            End If
        End If

        ' Values bind to the fourteen columns by position, each landing in the column declared at
        ' the same index.
        dataSetPrima.Tables("p_Generale6").Rows.Add({dictDescrizioni.Item(CByte(8)),
                                                        ab_disassemblabile,
                                                        Ns_a_c_disassemblabile,
                                                        a_c_disassemblabile,
                                                        b_c_disassemblabile,
                                                        ab_disassemblabile_ver,
                                                        a_c_disassemblabile_ver,
                                                        Ns_ab_riciclata,
                                                        Ns_a_c_riciclata,
                                                        Ns_ab_disassemblabile,
                                                        ab_riciclata,
                                                        a_c_riciclata,
                                                        ab_riciclata_ver,
                                                        a_c_riciclata_ver
                                                                        })

        ' Fills p_Generale6 before the recycled component group.
        wordT.MailMerge.ExecuteNestedGroup(dataSetPrima, tabelle)

        ' GRUPPO 4 - STAMPA COMPONENTE RICICLATO DA COSTRUZIONE -----------------------------------------------
        ' ........................................................................................................

        StampaComponenteRiciclato(wordT)


        ' Hides report-only groups after all merges.
        CancellaRelazione(wordT, asseverazione)

        ' Salva e carica il template
        GestoreSyncfusion.SalvaFile(wordT, template)
        wordT.Close()
    End Sub

#End Region

#Region "Stampa capitolo 7"

    ''' <summary>
    ''' Fills chapter 7 with the BACS tables from the CAM instance, then shows one of the two groups
    ''' depending on whether the building has BACS systems.
    ''' </summary>
    Private Sub stampaCap07(template As String, asseverazione As Boolean)
        On Error Resume Next

        ' A single template serves both decrees.
        Dim templateNME As String = "CAM_CAP_07.doc"

        CopiaTemplate(templateNME, template)

        Dim wordT As WordDocument = CaricaFile(template)

        ' #########################
        ' grande stampa
        StampaBACS(wordT, IstanzaCAM.BACS)


        ' Hides report-only groups after the BACS merge.
        CancellaRelazione(wordT, asseverazione)

        ' Exactly one of the two BACS groups stays visible, chosen by
        ' EdificioNonDotatoDiSistemi_BACS.
        GruppoVisibile(wordT, "cancella_bacs_presenti", Not prog.EdificioNonDotatoDiSistemi_BACS)
        GruppoVisibile(wordT, "cancella_bacs_assenti", prog.EdificioNonDotatoDiSistemi_BACS)

        ' Salva e carica il template
        GestoreSyncfusion.SalvaFile(wordT, template)
        wordT.Close()
    End Sub

    ''' <summary>
    ''' stampa h primo t
    ''' </summary>
    ''' <param name="doc"></param>
    ''' <param name="verifiche"></param>
    ''' <remarks></remarks>
    Private Sub StampaHPrimoT(ByRef doc As WordDocument, verifiche As clVerificheLegge)

        ' One row per required H'T element. NaN results print "N.C." in place of value and limit,
        ' and a missing or non-required check prints a single "N.A." row.
        On Error Resume Next

        Dim tabelle As ArrayList = New ArrayList
        Dim elementosingoloT As DictionaryEntry

        ' Stampa tabella (dati DM)
        Dim dataSetPrima As New DataSet

        ' Four columns filled by position: description, value, limit and verdict.
        dataSetPrima.Tables.Add("HPRIMOTTabella")
        dataSetPrima.Tables("HPRIMOTTabella").Columns.Add("HPRIMOTTabella_UI", GetType(String))
        dataSetPrima.Tables("HPRIMOTTabella").Columns.Add("HPRIMOTTabella_HT", GetType(String))
        dataSetPrima.Tables("HPRIMOTTabella").Columns.Add("HPRIMOTTabella_HTLim", GetType(String))
        dataSetPrima.Tables("HPRIMOTTabella").Columns.Add("HPRIMOTTabella_HTVerifica", GetType(String))

        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("HPRIMOTTabella", String.Empty)
        tabelle.Add(elementosingoloT)

        ' CICLO X PRELEVARE DATI LIMITI e VALORI (NO) verificato
        If verifiche IsNot Nothing AndAlso verifiche.HprimoT.VerificaRichiesta Then
            For Each elemento In verifiche.HprimoT.ElementiVerificati
                ' NotNaN separates computable elements from those printed "N.C.".
                If elemento.NotNaN Then
                    dataSetPrima.Tables("HPRIMOTTabella").Rows.Add({elemento.Descrizione, elemento.Valore.ToString("N3"), elemento.Limite.ToString("N3"), elemento.Verificato_ToString})
                Else
                    dataSetPrima.Tables("HPRIMOTTabella").Rows.Add({elemento.Descrizione, "N.C.", "N.C.", elemento.Verificato_ToString})
                End If
            Next
        Else
            ' Guarantees at least one row, so the group is never merged with an empty table.
            dataSetPrima.Tables("HPRIMOTTabella").Rows.Add({"N.A.", "-", "-", "-"})
        End If
        ' The group name must match the HPRIMOTTabella region in the template.
        doc.MailMerge.ExecuteNestedGroup(dataSetPrima, tabelle)

    End Sub

    ''' <summary>
    ''' StampaAsolEst
    ''' </summary>
    ''' <param name="doc"></param>
    ''' <param name="verifiche"></param>
    ''' <remarks></remarks>
    Private Sub StampaAsolEst(ByRef doc As WordDocument, verifiche As clVerificheLegge)

        ' Same layout and NaN rule as the H'T table, for Asol,est; the fallback row here reads
        ' "N.C.".
        On Error Resume Next

        Dim tabelle As ArrayList = New ArrayList
        Dim elementosingoloT As DictionaryEntry

        'prelevo dati verifica asolest
        Dim dataSetPrima As New DataSet

        dataSetPrima.Tables.Add("AsolestTabella")
        dataSetPrima.Tables("AsolestTabella").Columns.Add("AsolestTabella_UI", GetType(String))
        dataSetPrima.Tables("AsolestTabella").Columns.Add("AsolestTabella_Asol", GetType(String))
        dataSetPrima.Tables("AsolestTabella").Columns.Add("AsolestTabella_AsolLim", GetType(String))
        dataSetPrima.Tables("AsolestTabella").Columns.Add("AsolestTabella_AsolVerifica", GetType(String))

        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("AsolestTabella", String.Empty)
        tabelle.Add(elementosingoloT)

        ' CICLO X PRELEVARE DATI LIMITI e VALORI (NO) verificato
        If verifiche IsNot Nothing AndAlso verifiche.ASolEst.VerificaRichiesta Then
            For Each elemento In verifiche.ASolEst.ElementiVerificati
                ' Values and limits use three decimals, like the H'T table.
                If elemento.NotNaN Then
                    dataSetPrima.Tables("AsolestTabella").Rows.Add({elemento.Descrizione, elemento.Valore.ToString("N3"), elemento.Limite.ToString("N3"), elemento.Verificato_ToString})
                Else
                    dataSetPrima.Tables("AsolestTabella").Rows.Add({elemento.Descrizione, "N.C.", "N.C.", elemento.Verificato_ToString})
                End If
            Next
        Else
            ' A single placeholder row when the check is missing or not required.
            dataSetPrima.Tables("AsolestTabella").Rows.Add({"N.C.", "-", "-", "-"})
        End If
        doc.MailMerge.ExecuteNestedGroup(dataSetPrima, tabelle)

    End Sub

    ''' <summary>
    ''' Stampa U
    ''' </summary>
    ''' <param name="doc"></param>
    ''' <param name="verifiche"></param>
    ''' <remarks></remarks>
    Private Sub StampaU(ByRef doc As WordDocument, verifiche As clVerificheLegge)
        ' Transmittance table: one row per element with three-decimal values and no NaN check, or
        ' a single "-" row when the check is missing or not required.
        On Error Resume Next

        Dim tabelle As ArrayList = New ArrayList
        Dim elementosingoloT As DictionaryEntry

        ' Stampa tabella (dati DM)
        Dim dataSetPrima As New DataSet

        ' The group and its first column share the name Ver_TRAS.
        dataSetPrima.Tables.Add("Ver_TRAS")
        dataSetPrima.Tables("Ver_TRAS").Columns.Add("Ver_TRAS", GetType(String))
        dataSetPrima.Tables("Ver_TRAS").Columns.Add("Valore_Ver_TRAS", GetType(String))
        dataSetPrima.Tables("Ver_TRAS").Columns.Add("Limite_Ver_TRAS", GetType(String))
        dataSetPrima.Tables("Ver_TRAS").Columns.Add("Verificato_Ver_TRAS", GetType(String))

        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("Ver_TRAS", String.Empty)
        tabelle.Add(elementosingoloT)

        ' CICLO X PRELEVARE DATI LIMITI e VALORI (NO) verificato
        If verifiche IsNot Nothing AndAlso verifiche.TrasmittanzaStrutture.VerificaRichiesta Then
            For Each elemento In verifiche.TrasmittanzaStrutture.ElementiVerificati
                dataSetPrima.Tables("Ver_TRAS").Rows.Add({elemento.Descrizione, elemento.Valore.ToString("N3"), elemento.Limite.ToString("N3"), elemento.Verificato_ToString})
            Next
        Else
            dataSetPrima.Tables("Ver_TRAS").Rows.Add({"-", "-", "-", "-"})
        End If

        ' Merges the Ver_TRAS group into the document.
        doc.MailMerge.ExecuteNestedGroup(dataSetPrima, tabelle)
    End Sub

    ''' <summary>
    ''' Stampa Cip
    ''' </summary>
    ''' <param name="doc"></param>
    ''' <param name="verifiche"></param>
    ''' <remarks></remarks>
    Private Sub StampaCip(ByRef doc As WordDocument, verifiche As clVerificheLegge)
        ' Cip table with the same NaN rule as H'T; the fallback row is added whenever the table
        ' ends up empty, which also covers a required check with no elements.
        On Error Resume Next

        Dim tabelle As ArrayList = New ArrayList
        Dim elementosingoloT As DictionaryEntry

        ' Stampa tabella (dati DM)
        Dim dataSetPrima As New DataSet

        dataSetPrima.Tables.Add("CipTabella")
        dataSetPrima.Tables("CipTabella").Columns.Add("CipTabella_Descr", GetType(String))
        dataSetPrima.Tables("CipTabella").Columns.Add("CipTabella_Cip", GetType(String))
        dataSetPrima.Tables("CipTabella").Columns.Add("CipTabella_CipLim", GetType(String))
        dataSetPrima.Tables("CipTabella").Columns.Add("CipTabella_CipVerifica", GetType(String))

        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("CipTabella", String.Empty)
        tabelle.Add(elementosingoloT)


        ' CICLO X PRELEVARE DATI LIMITI e VALORI (NO) verificato
        If verifiche IsNot Nothing AndAlso verifiche.Cip.VerificaRichiesta Then
            For Each elemento In verifiche.Cip.ElementiVerificati
                If elemento.NotNaN Then
                    dataSetPrima.Tables("CipTabella").Rows.Add({elemento.Descrizione, elemento.Valore.ToString("N3"), elemento.Limite.ToString("N3"), elemento.Verificato_ToString})
                Else
                    dataSetPrima.Tables("CipTabella").Rows.Add({elemento.Descrizione, "N.C.", "N.C.", elemento.Verificato_ToString})
                End If
            Next
        End If
        ' Checking the row count instead of using Else also catches an empty element list.
        If dataSetPrima.Tables("CipTabella").Rows.Count = 0 Then
            dataSetPrima.Tables("CipTabella").Rows.Add({"N.C.", "-", "-", "-"})
        End If
        doc.MailMerge.ExecuteNestedGroup(dataSetPrima, tabelle)

    End Sub

    ''' <summary>
    ''' stampa Inerzia
    ''' </summary>
    ''' <param name="doc"></param>
    ''' <param name="verifiche"></param>
    ''' <remarks></remarks>
    Private Sub StampaInerzia(ByRef doc As WordDocument, verifiche As clVerificheLegge)

        ' Two inertia tables from the same elements: Ms uses each element's second value set and
        ' Yie its first. Both print a "-" row when the check is missing, not required or has no
        ' elements.
        On Error Resume Next
        Dim tabelle As ArrayList = New ArrayList
        Dim elementosingoloT As DictionaryEntry

        ' Stampa tabella (dati DM)
        ' -------------- --------
        Dim dataSetPrima As New DataSet

        ' The Ms table takes its values from Valore2, Limite2 and Verificato2.
        dataSetPrima.Tables.Add("Ms")
        dataSetPrima.Tables("Ms").Columns.Add("Elemento_Ms", GetType(String))
        dataSetPrima.Tables("Ms").Columns.Add("Ms", GetType(String))
        dataSetPrima.Tables("Ms").Columns.Add("LimiteMs", GetType(String))
        dataSetPrima.Tables("Ms").Columns.Add("VerificaMs", GetType(String))

        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("Ms", String.Empty)
        tabelle.Add(elementosingoloT)

        ' CICLO X PRELEVARE DATI LIMITI e VALORI (NO) verificato
        If verifiche IsNot Nothing AndAlso verifiche.InerziaTermica.VerificaRichiesta _
            AndAlso verifiche.InerziaTermica.ElementiVerificati.Count > 0 Then
            ' LOOP sulle zone
            For Each elemento In verifiche.InerziaTermica.ElementiVerificati
                ' Only elements with a second description get an Ms row, so the table can end up
                ' empty even when the check is required.
                If Not String.IsNullOrEmpty(elemento.Descrizione2) Then
                    dataSetPrima.Tables("Ms").Rows.Add({elemento.Nome,
                                                                 elemento.Valore2.ToString("N3"),
                                                                 elemento.Limite2.ToString("N3"),
                                                                 elemento.Verificato2_ToString
                                                                     })
                End If
            Next
        Else
            dataSetPrima.Tables("Ms").Rows.Add({"-", "-", "-", "-"})
        End If
        doc.MailMerge.ExecuteNestedGroup(dataSetPrima, tabelle)

        ' Stampa tabella (dati DM)
        ' -------------- --------
        dataSetPrima = New DataSet
        ' The Yie table uses the primary value set of every element.
        dataSetPrima.Tables.Add("Yie")
        dataSetPrima.Tables("Yie").Columns.Add("Elemento_Yie_opache_vert", GetType(String))
        dataSetPrima.Tables("Yie").Columns.Add("Yie", GetType(String))
        dataSetPrima.Tables("Yie").Columns.Add("LimiteYie", GetType(String))
        dataSetPrima.Tables("Yie").Columns.Add("VerificaYie", GetType(String))

        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("Yie", String.Empty)
        tabelle.Add(elementosingoloT)

        ' CICLO X PRELEVARE DATI LIMITI e VALORI (NO) verificato
        If verifiche IsNot Nothing AndAlso verifiche.InerziaTermica.VerificaRichiesta _
            AndAlso verifiche.InerziaTermica.ElementiVerificati.Count > 0 Then
            ' LOOP sulle zone
            For Each elemento In verifiche.InerziaTermica.ElementiVerificati
                ' Every element produces a Yie row, with no filter on the second description.
                dataSetPrima.Tables("Yie").Rows.Add({elemento.Nome,
                                                                 elemento.Valore.ToString("N3"),
                                                                 elemento.Limite.ToString("N3"),
                                                                 elemento.Verificato_ToString
                                                                     })
            Next
        Else
            dataSetPrima.Tables("Yie").Rows.Add({"-", "-", "-", "-"})
        End If
        ' The dataset was replaced above, so this merge contains only the Yie group.
        doc.MailMerge.ExecuteNestedGroup(dataSetPrima, tabelle)

    End Sub
#Region "Stampa Verifiche Top"

    ''' <summary>
    ''' (NUOVA) Stampa Verifiche Top
    ''' </summary>
    ''' <param name="doc"></param>
    ''' <param name="UI"></param>
    ''' <remarks></remarks>
    Private Sub StampaTop(ByRef doc As WordDocument, Optional UI As Termolog.Archivi.Edificio.UnitàImmobiliare = Nothing)
        ' --------------------------------------------------------------------------
        ' importante stampa prima le verifiche generali/aggiuntive(se ci sono) poi i dati Top
        ' --------------------------------------------------------------------------

        On Error Resume Next

        ' Prints the operative temperature checks for the zones of one unit, or of all zones. The
        ' 2022 variant gives one row per zone check; the older variant gives an hourly table with
        ' 24 values before and 24 after, per required zone.
        Dim tabelle As ArrayList = New ArrayList
        Dim elementosingoloT As DictionaryEntry

        ' Collects the GUIDs of the zones to print; the zone filter applies to both layouts.
        Dim gdZonaR As New List(Of String)
        Dim guidUI As String = String.Empty
        ' The unit GUID restricts the zones; building-level printing restricts them to GUID_UI
        ' only for the CENED2 engine, otherwise guidUI stays empty and no filter applies.
        If UI IsNot Nothing Then
            guidUI = UI.GUID
        Else
            If prog.IsCalcolatoMotoreCENED2 Then
                guidUI = GUID_UI
            End If
        End If
        ' The project's zone array is read from index 1 to gb_numZone, so index 0 is never used.
        For zR As Integer = 1 To prog.IstanzaProprieta.gb_numZone
            ' An empty guidUI keeps every zone; otherwise only zones whose GUIDUI_ZR equals it, so
            ' unit G1 with zones Z1 and Z2 keeps those two.
            If String.IsNullOrEmpty(guidUI) OrElse prog.IstanzaProprieta.gb_Zone(zR).GUIDUI_ZR = guidUI Then
                gdZonaR.Add(prog.IstanzaProprieta.gb_Zone(zR).GUIDZona)
            End If
        Next

        ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' STAMPA ORARIA NORMALE ( 24 ORE)
        ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        ' Stampa tabella (dati DM)
        ' -------------- --------
        Dim DataT As New DataSet

        DataT.Tables.Add("TopTabella")


        ' 2022 layout: four columns per zone check, with the limit printed without decimals.
        If Decreto2022 Then
            DataT.Tables("TopTabella").Columns.Add("TopTabella_UI", GetType(String))
            DataT.Tables("TopTabella").Columns.Add("TopTabella_Top", GetType(String))
            DataT.Tables("TopTabella").Columns.Add("TopTabella_TopLim", GetType(String))
            DataT.Tables("TopTabella").Columns.Add("TopTabella_Verifica", GetType(String))

            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("TopTabella", String.Empty)
            tabelle.Add(elementosingoloT)

            ' CICLO X PRELEVARE DATI LIMITI e VALORI (NO) verificato
            If IstanzaVerifiche IsNot Nothing AndAlso IstanzaVerifiche.TemperaturaOperanteLocali2022.VerificaRichiesta Then
                ' LOOP sulle zone
                For Each elemento In IstanzaVerifiche.TemperaturaOperanteLocali2022.ElementiVerificati
                    ' The zone GUID is the first "|" field of Tag; checks for zones outside the
                    ' filter are skipped.
                    If Not gdZonaR.Contains(elemento.Tag.Split("|")(0)) Then Continue For

                    DataT.Tables("TopTabella").Rows.Add({elemento.Descrizione, elemento.Valore.ToString("N3"), elemento.Limite.ToString("N0"), elemento.Verificato_ToString})
                Next
            End If
            ' A placeholder row guarantees the 2022 table is never empty.
            If DataT.Tables("TopTabella").Rows.Count = 0 Then
                DataT.Tables("TopTabella").Rows.Add({"N.C.", "-", "-", "-"})
            End If

        Else
            ' Older layout: name, verdict, then 24 hourly columns T0 to T23 and 24 columns D0 to
            ' D23, 50 in all.
            DataT.Tables("TopTabella").Columns.Add("Unita_Imm_FLDm", GetType(String))
            DataT.Tables("TopTabella").Columns.Add("VerTop", GetType(String))

            ' The two loops must create columns in the same order in which the row values are
            ' added below.
            For cont = 0 To 23
                DataT.Tables("TopTabella").Columns.Add("TopTabella_T" & CStr(cont), GetType(String))
            Next
            For cont = 0 To 23
                DataT.Tables("TopTabella").Columns.Add("TopTabella_D" & CStr(cont), GetType(String))
            Next

            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("TopTabella", String.Empty)
            tabelle.Add(elementosingoloT)

            ' CICLO X PRELEVARE DATI LIMITI e VALORI (NO) verificato
            If IstanzaVerifiche IsNot Nothing AndAlso IstanzaVerifiche.TemperaturaOperanteLocali.Count > 0 Then
                ' LOOP sulle zone
                For Each elemento In IstanzaVerifiche.TemperaturaOperanteLocali

                    ' Same zone filter as the 2022 layout.
                    If Not gdZonaR.Contains(elemento.Tag.Split("|")(0)) Then Continue For
                    ' stampa solo le verifiche richieste
                    If Not elemento.VerificaRichiesta Then Continue For

                    Dim riga As New List(Of String)
                    ' The verdict is the SI or NO resource text for the zone's overall result.
                    riga.AddRange({elemento.Descrizione, IIf(elemento.Verificata, My.Resources.SI, My.Resources.NO)})

                    ' Hours 0 to 23 need 24 elements per zone: ValorePrima fills the T columns and
                    ' Valore the D columns, for 2 + 24 + 24 = 50 values.
                    For cont = 0 To 23
                        riga.Add(elemento.ElementiVerificati(cont).ValorePrima.ToString("N1"))
                    Next
                    For cont = 0 To 23
                        riga.Add(elemento.ElementiVerificati(cont).Valore.ToString("N1"))
                    Next

                    ' The row length must equal the 50 columns declared above.
                    DataT.Tables("TopTabella").Rows.Add(riga.ToArray)

                Next

            End If
        End If


        ' In the older layout no placeholder row is added, so the group can be merged with an
        ' empty table.
        doc.MailMerge.ExecuteNestedGroup(DataT, tabelle)

    End Sub


#End Region

    ''' <summary>
    ''' stampa approvvigionamento
    ''' </summary>
    ''' <param name="doc"></param>
    ''' <param name="verifiche"></param>
    ''' <remarks></remarks>
    Private Sub StampaApprovvigionamento(ByRef doc As WordDocument, verifiche As clVerificheLegge, nomeUI As String)
        ' Prints the renewable supply data: a summary row with description, coverage values and
        ' photovoltaic data, then a fixed four-row table. Each check is read from the D.Lgs 28
        ' set, or from the D.Lgs 199 set when the 28 check is not required and the set is a
        ' clVerificheLegge90.
        On Error Resume Next

        Dim tabelle As ArrayList = New ArrayList
        Dim elementosingoloT As DictionaryEntry

        ' #########################
        ' grande stampa
        Dim dataApprovig As New DataSet
        ' Six columns filled by position from the summary row below.
        dataApprovig.Tables.Add("p_Generale4")
        dataApprovig.Tables("p_Generale4").Columns.Add("NomeUI", GetType(String))
        dataApprovig.Tables("p_Generale4").Columns.Add("DescImpRen", GetType(String))

        dataApprovig.Tables("p_Generale4").Columns.Add("QRw", GetType(String))
        dataApprovig.Tables("p_Generale4").Columns.Add("QRw_h_c", GetType(String))
        dataApprovig.Tables("p_Generale4").Columns.Add("Sfotovolt", GetType(String))
        dataApprovig.Tables("p_Generale4").Columns.Add("Pfotovolt", GetType(String))

        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("p_Generale4", String.Empty)
        tabelle.Add(elementosingoloT)

        ' Each check keeps "-" for value, limit and verdict unless it is read below.
        Dim QrWv As String = "-"
        Dim QrWvLimite As String = "-"
        Dim QrWverifica As String = "-"

        Dim QrGL As String = "-"
        Dim QrGLv As String = "-"
        Dim QrGLlimite As String = "-"

        Dim Phv As String = "-"
        Dim PhvLimite As String = "-"
        Dim PhvVerifica As String = "-"

        Dim Epi As String = "-"
        Dim EpiLimite As String = "-"
        Dim EpiVerifica As String = "-"


        ' IIf evaluates both Criterio_Richiesto calls and keeps the one for the current decree;
        ' when the criterion is not required, every check keeps "-".
        Dim verificaAcs As Boolean = IIf(Decreto2022,
                                         CAM.clCAM.Criterio_Richiesto(CAM.clCAM.CRITERI_CAM.Approvvigionamento_2_3_7),
                                         CAM.clCAM.Criterio_Richiesto(CAM.clCAM.CRITERI_CAM.Approvvigionamento_2_3_3))

        ' Both the set and the criterion are needed before any check is read.
        If verifiche IsNot Nothing AndAlso verificaAcs Then
            ' limiti acs

            If verifiche.Dlgs_28_QrW.VerificaRichiesta Then
                ' Only element 0 of each check is printed.
                QrWv = verifiche.Dlgs_28_QrW.ElementiVerificati(0).Valore.ToString("N3")
                QrWvLimite = verifiche.Dlgs_28_QrW.ElementiVerificati(0).Limite.ToString("N3")
                QrWverifica = verifiche.Dlgs_28_QrW.ElementiVerificati(0).Verificato_ToString
            ElseIf TypeOf verifiche Is clVerificheLegge90 Then
                Dim v90 As clVerificheLegge90 = CType(verifiche, clVerificheLegge90)
                If v90.Dlgs_199_QrW.VerificaRichiesta Then
                    QrWv = v90.Dlgs_199_QrW.ElementiVerificati(0).Valore.ToString("N3")
                    QrWvLimite = v90.Dlgs_199_QrW.ElementiVerificati(0).Limite.ToString("N3")
                    QrWverifica = v90.Dlgs_199_QrW.ElementiVerificati(0).Verificato_ToString
                End If
            End If

            ' Total renewable coverage, with the same fallback order as hot water.
            If verifiche.Dlgs_28_QrGL.VerificaRichiesta Then
                QrGL = verifiche.Dlgs_28_QrGL.ElementiVerificati(0).Valore.ToString("N3")
                QrGLlimite = verifiche.Dlgs_28_QrGL.ElementiVerificati(0).Limite.ToString("N3")
                QrGLv = verifiche.Dlgs_28_QrGL.ElementiVerificati(0).Verificato_ToString
            ElseIf TypeOf verifiche Is clVerificheLegge90 Then
                Dim v90 As clVerificheLegge90 = CType(verifiche, clVerificheLegge90)
                If v90.Dlgs_199_QrGL.VerificaRichiesta Then
                    QrGL = v90.Dlgs_199_QrGL.ElementiVerificati(0).Valore.ToString("N3")
                    QrGLlimite = v90.Dlgs_199_QrGL.ElementiVerificati(0).Limite.ToString("N3")
                    QrGLv = v90.Dlgs_199_QrGL.ElementiVerificati(0).Verificato_ToString
                End If
            End If

            ' Installed electrical power, same fallback order.
            If verifiche.Dlgs_28_Phv.VerificaRichiesta Then
                Phv = verifiche.Dlgs_28_Phv.ElementiVerificati(0).Valore.ToString("N3")
                PhvLimite = verifiche.Dlgs_28_Phv.ElementiVerificati(0).Limite.ToString("N3")
                PhvVerifica = verifiche.Dlgs_28_Phv.ElementiVerificati(0).Verificato_ToString
            ElseIf TypeOf verifiche Is clVerificheLegge90 Then
                Dim v90 As clVerificheLegge90 = CType(verifiche, clVerificheLegge90)
                If v90.Dlgs_199_Phv.VerificaRichiesta Then
                    Phv = v90.Dlgs_199_Phv.ElementiVerificati(0).Valore.ToString("N3")
                    PhvLimite = v90.Dlgs_199_Phv.ElementiVerificati(0).Limite.ToString("N3")
                    PhvVerifica = v90.Dlgs_199_Phv.ElementiVerificati(0).Verificato_ToString
                End If
            End If

            ' Limit performance, same fallback order.
            If verifiche.Dlgs_28_Epi.VerificaRichiesta Then
                Epi = verifiche.Dlgs_28_Epi.ElementiVerificati(0).Valore.ToString("N3")
                EpiLimite = verifiche.Dlgs_28_Epi.ElementiVerificati(0).Limite.ToString("N3")
                EpiVerifica = verifiche.Dlgs_28_Epi.ElementiVerificati(0).Verificato_ToString
            ElseIf TypeOf verifiche Is clVerificheLegge90 Then
                Dim v90 As clVerificheLegge90 = CType(verifiche, clVerificheLegge90)
                If v90.Dlgs_199_Epi.VerificaRichiesta Then
                    Epi = v90.Dlgs_199_Epi.ElementiVerificati(0).Valore.ToString("N3")
                    EpiLimite = v90.Dlgs_199_Epi.ElementiVerificati(0).Limite.ToString("N3")
                    EpiVerifica = v90.Dlgs_199_Epi.ElementiVerificati(0).Verificato_ToString
                End If
            End If
        End If

        ' Locals handed to the photovoltaic calculation; only psV, passed in second position, is
        ' printed afterwards.
        Dim ksp, pSp, psV As Double
        ' The argument after the certification GUID is True when that GUID is the building's own,
        ' meaning building-level results.
        ClGlobal.edificio.SolariFotovoltaici.PHVpotenzaEffettiva_PHVsLorda_PHVfabbisognoAnnuo(ksp, psV, pSp, False, verifiche.GUID_Certificazione,
                                                   verifiche.GUID_Certificazione = clGlobal.edificio.GUID, ClGlobal.folderTemp)

        ' psV prints with two decimals; Phv comes from the checks above, "-" if none was read.
        dataApprovig.Tables("p_Generale4").Rows.Add({
                                                        nomeUI,
                                                        dictDescrizioni.Item(CByte(2)),
                                                        QrWv,
                                                        QrGL,
                                                        psV.ToString("N2"),
                                                        Phv
                                                    })

        doc.MailMerge.ExecuteNestedGroup(dataApprovig, tabelle)

        ' stampa verifiche approvvigionamento numeriche
        dataApprovig = New DataSet
        ' Detail table with four fixed rows, one per check, whatever was found.
        dataApprovig.Tables.Add("VerApprovigCam")
        dataApprovig.Tables("VerApprovigCam").Columns.Add("VerApprovigCam_Tipo", GetType(String))
        dataApprovig.Tables("VerApprovigCam").Columns.Add("VerApprovigCam_QR_POT", GetType(String))
        dataApprovig.Tables("VerApprovigCam").Columns.Add("VerApprovigCam_Limite", GetType(String))
        dataApprovig.Tables("VerApprovigCam").Columns.Add("VerApprovigCam_Verifica", GetType(String))

        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("VerApprovigCam", String.Empty)
        tabelle.Add(elementosingoloT)

        ' aggiunta la verifica su epi() e phv per Cen2018
        dataApprovig.Tables("VerApprovigCam").Rows.Add({"Copertura acs da fer", QrWv, QrWvLimite, QrWverifica})
        dataApprovig.Tables("VerApprovigCam").Rows.Add({"Copertura totale da fer", QrGL, QrGLlimite, QrGLv})
        dataApprovig.Tables("VerApprovigCam").Rows.Add({"Potenza elettrica installata", Phv, PhvLimite, PhvVerifica})
        dataApprovig.Tables("VerApprovigCam").Rows.Add({"Prestazione limite", Epi, EpiLimite, EpiVerifica})
        ' Merges the VerApprovigCam group after the summary group.
        doc.MailMerge.ExecuteNestedGroup(dataApprovig, tabelle)
    End Sub

#Region "Stampa capitolo 5"

    '8) Illuminazione
    Private Sub StampaIlluminazione(ByRef doc As WordDocument)
        ' Prints natural illuminance per unit, as a verdict summary and as detail rows, then
        ' daylight factor rows, and finally shows one of the two intervention groups. Each
        ' verification's Tag holds the unit GUID, which UnitàImmobiliari.Find resolves to the unit
        ' name.
        On Error Resume Next

        Dim tabelle As ArrayList
        Dim elementosingoloT As DictionaryEntry

        ' Both illuminance tables are printed only when the per-unit illuminance list exists.
        If IstanzaVerifiche IsNot Nothing AndAlso IstanzaVerifiche.IlluminamentoNaturaleUI IsNot Nothing Then


            ' stampa ver illuminamento natura uimm
            Dim datax = New DataSet
            datax.Tables.Add("IlluminamentoTabellaUI")
            datax.Tables("IlluminamentoTabellaUI").Columns.Add("IlluminamentoTabella_UI", GetType(String))
            datax.Tables("IlluminamentoTabellaUI").Columns.Add("VerIll", GetType(String))
            ' The list of merge groups is recreated for each table.
            tabelle = New ArrayList
            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("IlluminamentoTabellaUI", String.Empty)
            tabelle.Add(elementosingoloT)
            ' Summary: one row per required unit check.
            For Each v In IstanzaVerifiche.IlluminamentoNaturaleUI
                If Not v.VerificaRichiesta Then Continue For
                ' The unit is looked up by the check's Tag and only its name is kept.
                Dim zona = ClGlobal.edificio.UnitàImmobiliari.Find(v.Tag).Nome

                If v.ElementiVerificati Is Nothing Then
                    ' No element list means the check was not run for this unit, so the verdict is
                    ' NO.
                    datax.Tables("IlluminamentoTabellaUI").Rows.Add(zona, My.Resources.NO)
                Else
                    If v.ElementiVerificati.Count = 0 Then
                        datax.Tables("IlluminamentoTabellaUI").Rows.Add(zona, My.Resources.NO)
                    Else
                        ' SI only when both the primary and the second check pass; either failing
                        ' gives NO.
                        datax.Tables("IlluminamentoTabellaUI").Rows.Add(zona, IIf(v.Verificata = False OrElse v.Verificata2 = False, My.Resources.NO, My.Resources.SI))
                    End If
                End If
            Next
            ' A placeholder row when no unit required the check.
            If datax.Tables("IlluminamentoTabellaUI").Rows.Count = 0 Then
                datax.Tables("IlluminamentoTabellaUI").Rows.Add("N.C.", "-")
            End If
            doc.MailMerge.ExecuteNestedGroup(datax, tabelle)

            ' stampa ver Illuminamento naturale 
            datax = New DataSet
            ' Detail table: four columns of zone text, value, limit and verdict.
            datax.Tables.Add("IlluminamentoTabella")
            datax.Tables("IlluminamentoTabella").Columns.Add("IlluminamentoTabella_Zona", GetType(String))
            datax.Tables("IlluminamentoTabella").Columns.Add("IlluminamentoTabella_Illuminamento", GetType(String))
            datax.Tables("IlluminamentoTabella").Columns.Add("IlluminamentoTabella_Limite", GetType(String))
            datax.Tables("IlluminamentoTabella").Columns.Add("IlluminamentoTabella_Verifica", GetType(String))

            tabelle = New ArrayList
            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("IlluminamentoTabella", String.Empty)
            tabelle.Add(elementosingoloT)

            For Each v In IstanzaVerifiche.IlluminamentoNaturaleUI
                If Not v.VerificaRichiesta Then Continue For
                Dim zona = ClGlobal.edificio.UnitàImmobiliari.Find(v.Tag).Nome

                If v.ElementiVerificati Is Nothing Then
                    ' The explanatory text appended to the unit name says the checks run only for
                    ' graphically built models.
                    datax.Tables("IlluminamentoTabella").Rows.Add(zona & " - Le verifiche vengono eseguite solo per modelli realizzati con input grafico", "-", "-", My.Resources.NO)
                Else
                    If v.ElementiVerificati.Count = 0 Then
                        ' An empty element list means no regularly occupied rooms.
                        datax.Tables("IlluminamentoTabella").Rows.Add(zona & " - Non sono presenti locali occupati regolarmente", "-", "-", My.Resources.NO)
                    Else
                        For cont As Integer = 0 To v.ElementiVerificati.Count - 1
                            With v.ElementiVerificati(cont)
                                ' Each element yields two rows, one for the primary and one for
                                ' the second value set, both with two decimals.
                                datax.Tables("IlluminamentoTabella").Rows.Add(zona & " - " & .Descrizione, .Valore.ToString("N2"), .Limite.ToString("N2"), .Verificato_ToString)
                                datax.Tables("IlluminamentoTabella").Rows.Add(zona & " - " & .Descrizione2, .Valore2.ToString("N2"), .Limite2.ToString("N2"), .Verificato2_ToString)
                            End With
                        Next
                    End If
                End If
            Next
            If datax.Tables("IlluminamentoTabella").Rows.Count = 0 Then
                datax.Tables("IlluminamentoTabella").Rows.Add("N.C.", "-", "-", "-")
            End If
            doc.MailMerge.ExecuteNestedGroup(datax, tabelle)



        End If

        ' Daylight factor table, printed only when its per-unit list exists.
        If IstanzaVerifiche IsNot Nothing AndAlso IstanzaVerifiche.FattoreLuceDiurnaUI IsNot Nothing Then

            'stampo ver fLDm
            ' stampa ver Fattore luce diurna
            Dim dataFLDm = New DataSet

            dataFLDm.Tables.Add("FLDmTabella")
            dataFLDm.Tables("FLDmTabella").Columns.Add("FLDmTabella_UI", GetType(String))
            dataFLDm.Tables("FLDmTabella").Columns.Add("FLDmTabella_FLDm", GetType(String))
            dataFLDm.Tables("FLDmTabella").Columns.Add("FLDmTabella_FLDmLim", GetType(String))
            dataFLDm.Tables("FLDmTabella").Columns.Add("FLDmTabella_Verifica", GetType(String))

            tabelle = New ArrayList
            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("FLDmTabella", String.Empty)
            tabelle.Add(elementosingoloT)

            ' Same structure as the illuminance detail, with one row per element.
            For Each v In IstanzaVerifiche.FattoreLuceDiurnaUI
                If Not v.VerificaRichiesta Then Continue For
                Dim zona = ClGlobal.edificio.UnitàImmobiliari.Find(v.Tag).Nome
                If v.ElementiVerificati Is Nothing Then
                    dataFLDm.Tables("FLDmTabella").Rows.Add(zona & " - Le verifiche vengono eseguite solo per modelli realizzati con input grafico", "-", "-", My.Resources.NO)
                Else
                    If v.ElementiVerificati.Count = 0 Then
                        dataFLDm.Tables("FLDmTabella").Rows.Add(zona & " - Non sono presenti locali occupati regolarmente", "-", "-", My.Resources.NO)
                    Else
                        For cont As Integer = 0 To v.ElementiVerificati.Count - 1
                            With v.ElementiVerificati(cont)
                                dataFLDm.Tables("FLDmTabella").Rows.Add(zona & " - " & .Descrizione, .Valore.ToString("N2"), .Limite.ToString("N2"), .Verificato_ToString)
                            End With
                        Next
                    End If
                End If
            Next
            ' A placeholder row when no unit required the check.
            If dataFLDm.Tables("FLDmTabella").Rows.Count = 0 Then
                dataFLDm.Tables("FLDmTabella").Rows.Add("N.C.", "-", "-", "-")
            End If
            doc.MailMerge.ExecuteNestedGroup(dataFLDm, tabelle)

        End If


        ' New construction shows the Canc_nuovi group and hides Canc_ristrutturazioni; every other
        ' intervention does the opposite.
        If prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione Then
            GruppoVisibile(doc, "Canc_nuovi", True)
            GruppoVisibile(doc, "Canc_ristrutturazioni", False)
        Else
            GruppoVisibile(doc, "Canc_nuovi", False)
            GruppoVisibile(doc, "Canc_ristrutturazioni", True)
        End If
    End Sub

    '9) Ventilazione
    Private Sub StampaVentilazione(ByRef doc As WordDocument)
        ' Prints three per-unit ventilation tables, for the air-to-light ratio, air changes and
        ' n50 tightness, then shows the vmc group only when the building has ventilation.
        On Error Resume Next

        Dim tabelle As ArrayList
        Dim elementosingoloT As DictionaryEntry


        ' stampa ver rapporto aero illuminante 
        If IstanzaVerifiche IsNot Nothing AndAlso IstanzaVerifiche.RapportoAeroIlluminanteUI IsNot Nothing Then
            Dim datax = New DataSet
            datax.Tables.Add("RAITabella")
            datax.Tables("RAITabella").Columns.Add("RAITabella_UI", GetType(String))
            datax.Tables("RAITabella").Columns.Add("RAITabella_RAI", GetType(String))
            datax.Tables("RAITabella").Columns.Add("RAITabella_RAILim", GetType(String))
            datax.Tables("RAITabella").Columns.Add("RAITabella_Verifica", GetType(String))

            tabelle = New ArrayList
            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("RAITabella", String.Empty)
            tabelle.Add(elementosingoloT)

            For Each v In IstanzaVerifiche.RapportoAeroIlluminanteUI
                If Not v.VerificaRichiesta Then Continue For
                ' The unit name comes from the check's Tag.
                Dim zona = ClGlobal.edificio.UnitàImmobiliari.Find(v.Tag).Nome
                If v.ElementiVerificati Is Nothing Then
                    datax.Tables("RAITabella").Rows.Add(zona & " - Le verifiche vengono eseguite solo per modelli realizzati con input grafico", "-", "-", My.Resources.NO)
                Else
                    If v.ElementiVerificati.Count = 0 Then
                        datax.Tables("RAITabella").Rows.Add(zona & " - Non sono presenti locali occupati regolarmente", "-", "-", My.Resources.NO)
                    Else
                        For cont As Integer = 0 To v.ElementiVerificati.Count - 1
                            With v.ElementiVerificati(cont)
                                ' One row per element with value and limit at two decimals.
                                datax.Tables("RAITabella").Rows.Add(zona & " - " & .Descrizione, .Valore.ToString("N2"), .Limite.ToString("N2"), .Verificato_ToString)
                            End With
                        Next
                    End If
                End If
            Next
            If datax.Tables("RAITabella").Rows.Count = 0 Then
                datax.Tables("RAITabella").Rows.Add("N.C.", "-", "-", "-")
            End If
            doc.MailMerge.ExecuteNestedGroup(datax, tabelle)

        End If

        ' stampa ver RICAMBI D'ARIA 
        If IstanzaVerifiche IsNot Nothing AndAlso IstanzaVerifiche.RicambiAriaUI IsNot Nothing Then
            Dim datax = New DataSet
            datax.Tables.Add("VETabella")
            datax.Tables("VETabella").Columns.Add("VETabella_UI", GetType(String))
            datax.Tables("VETabella").Columns.Add("VETabella_n", GetType(String))
            datax.Tables("VETabella").Columns.Add("VETabella_Pin", GetType(String))
            datax.Tables("VETabella").Columns.Add("VETabella_Pext", GetType(String))

            tabelle = New ArrayList
            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("VETabella", String.Empty)
            tabelle.Add(elementosingoloT)

            For Each v In IstanzaVerifiche.RicambiAriaUI
                If Not v.VerificaRichiesta Then Continue For
                Dim zona = ClGlobal.edificio.UnitàImmobiliari.Find(v.Tag).Nome
                If v.ElementiVerificati Is Nothing Then
                    ' The fallback rows for air changes put "-" in the last column instead of NO.
                    datax.Tables("VETabella").Rows.Add(zona & " - Le verifiche vengono eseguite solo per modelli realizzati con input grafico", "-", "-", "-")
                Else
                    If v.ElementiVerificati.Count = 0 Then
                        datax.Tables("VETabella").Rows.Add(zona & " - Non sono presenti locali occupati regolarmente", "-", "-", "-")
                    Else
                        For cont As Integer = 0 To v.ElementiVerificati.Count - 1
                            With v.ElementiVerificati(cont)
                                ' Values bind to the VETabella columns by position.
                                datax.Tables("VETabella").Rows.Add(zona & " - " & .Descrizione, .ValorePrima.ToString("N2"), .Valore.ToString("N1"), .Limite.ToString("N1"))
                            End With
                        Next
                    End If
                End If
            Next
            If datax.Tables("VETabella").Rows.Count = 0 Then
                datax.Tables("VETabella").Rows.Add("N.C.", "-", "-", "-")
            End If
            doc.MailMerge.ExecuteNestedGroup(datax, tabelle)

        End If

        ' stampa ver vmc 50  
        If IstanzaVerifiche IsNot Nothing AndAlso IstanzaVerifiche.VMCn50UI IsNot Nothing Then
            Dim datax = New DataSet
            datax.Tables.Add("n50Tabella")
            datax.Tables("n50Tabella").Columns.Add("n50Tabella_Zona-tipo", GetType(String))
            datax.Tables("n50Tabella").Columns.Add("n50Tabella_n50", GetType(String))
            datax.Tables("n50Tabella").Columns.Add("n50Tabella_limite", GetType(String))
            datax.Tables("n50Tabella").Columns.Add("n50Tabella_Verifica", GetType(String))

            tabelle = New ArrayList
            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("n50Tabella", String.Empty)
            tabelle.Add(elementosingoloT)

            For Each v In IstanzaVerifiche.VMCn50UI
                If Not v.VerificaRichiesta Then Continue For
                Dim zona = ClGlobal.edificio.UnitàImmobiliari.Find(v.Tag).Nome

                For cont As Integer = 0 To v.ElementiVerificati.Count - 1
                    With v.ElementiVerificati(cont)
                        ' Each element yields two rows, primary and second value set, value at two
                        ' decimals and limit at one.
                        datax.Tables("n50Tabella").Rows.Add(zona & " - " & .Descrizione, .Valore.ToString("N2"), .Limite.ToString("N1"), .Verificato_ToString)
                        datax.Tables("n50Tabella").Rows.Add(zona & " - " & .Descrizione2, .Valore2.ToString("N2"), .Limite2.ToString("N1"), .Verificato2_ToString)
                    End With
                Next
            Next
            If datax.Tables("n50Tabella").Rows.Count = 0 Then
                datax.Tables("n50Tabella").Rows.Add("N.C.", "-", "-", "-")
            End If
            doc.MailMerge.ExecuteNestedGroup(datax, tabelle)

        End If

        ' The vmc group stays visible only when the building has a ventilation system.
        If prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
            GruppoVisibile(doc, "vmc", False)
        Else
            GruppoVisibile(doc, "vmc", True)
        End If
    End Sub

    '10) Solare
    Private Sub StampaSolare(ByRef doc As WordDocument)
        ' Prints the solar transmission check. Under 2022 the Ver_GGL table is printed per unit or
        ' at building level; otherwise the Ver_GGLsh table lists values at hours 10 to 16 for the
        ' two months named in its columns, one row per required element.
        On Error Resume Next

        Dim tabelle As ArrayList
        Dim elementosingoloT As DictionaryEntry

        Dim data As DataSet

        ' The two decrees use different groups and column sets, matching their templates.
        If Decreto2022 Then
            ' stampo fattore solare
            data = New DataSet

            ' Four columns: description, value, limit and verdict.
            data.Tables.Add("Ver_GGL")
            data.Tables("Ver_GGL").Columns.Add("Ver_GGL", GetType(String))
            data.Tables("Ver_GGL").Columns.Add("Valore_GGL", GetType(String))
            data.Tables("Ver_GGL").Columns.Add("Limite_GGL", GetType(String))
            data.Tables("Ver_GGL").Columns.Add("Verificato_GGL", GetType(String))

            tabelle = New ArrayList
            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("Ver_GGL", String.Empty)
            tabelle.Add(elementosingoloT)

            ' Per-unit printing uses the inverse of StampaCAM's chapter split rule: no CENED2, no
            ' centralized heating, and more than one unit.
            If Not prog.IsCalcolatoMotoreCENED2 AndAlso Not clGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso clGlobal.edificio.unitàImmobiliari.Count > 1 Then
                ' stampa per UNITA IMMOBILIARE
                For Each UI In clGlobal.edificio.unitàImmobiliari
                    Dim verifiche As clVerificheLegge = Nothing
                    ' Each unit's own set, found by its GUID.
                    verifiche = VerificheLegge(UI.GUID)
                    If verifiche IsNot Nothing AndAlso verifiche.TrasmissioneSolare.VerificaRichiesta _
                    AndAlso verifiche.TrasmissioneSolare.ElementiVerificati.Count > 0 Then
                        ' riga contenente la verifica UI
                        data.Tables("Ver_GGL").Rows.Add({UI.Nome, "", "", IIf(verifiche.TrasmissioneSolare.Verificata, My.Resources.SI, My.Resources.NO)})

                        ' riga contenente le verifiche delle zone
                        For Each elem In verifiche.TrasmissioneSolare.ElementiVerificati
                            ' Zone rows follow the unit's header row, with values at two decimals.
                            data.Tables("Ver_GGL").Rows.Add({elem.Descrizione, elem.Valore.ToString("N2"), elem.Limite.ToString("N2"), elem.Verificato_ToString})
                        Next

                    Else
                        ' verifica non richiesta
                        data.Tables("Ver_GGL").Rows.Add({UI.Nome, "", "", "-"})
                        ' Two rows per unit even when the check is not required: the unit's name,
                        ' then this note.
                        data.Tables("Ver_GGL").Rows.Add({"Verifica non richiesta", "-", "-", "-"})
                    End If
                Next
            Else
                ' stampa centralizzato
                Dim verifiche As clVerificheLegge = Nothing
                ' Building level: the set with no per-unit GUID.
                verifiche = VerificheLegge(String.Empty)

                If verifiche IsNot Nothing AndAlso verifiche.TrasmissioneSolare.VerificaRichiesta _
                   AndAlso verifiche.TrasmissioneSolare.ElementiVerificati.Count > 0 Then

                    For Each elem In verifiche.TrasmissioneSolare.ElementiVerificati
                        data.Tables("Ver_GGL").Rows.Add({elem.Descrizione, elem.Valore.ToString("N2"), elem.Limite.ToString("N2"), elem.Verificato_ToString})
                    Next
                Else
                    ' A single note row when the check is not required or has no elements.
                    data.Tables("Ver_GGL").Rows.Add({"Verifica non richiesta", "-", "-", "-"})
                End If

            End If

            doc.MailMerge.ExecuteNestedGroup(data, tabelle)

        Else

            ' stampo fattore solare
            data = New DataSet

            ' Seventeen columns: name, description, seven values per month and the verdict.
            data.Tables.Add("Ver_GGLsh")

            data.Tables("Ver_GGLsh").Columns.Add("Ser_Nome", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ser_Disp", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh_dic10", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh_dic11", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh_dic12", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh_dic13", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh_dic14", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh_dic15", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh_dic16", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh_giu10", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh_giu11", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh_giu12", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh_giu13", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh_giu14", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh_giu15", GetType(String))
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh_giu16", GetType(String))
            ' The verdict column is last; the hourly columns before it are filled by position.
            data.Tables("Ver_GGLsh").Columns.Add("Ver_GGLsh", GetType(String))

            tabelle = New ArrayList
            tabelle.Clear()
            elementosingoloT = New DictionaryEntry("Ver_GGLsh", String.Empty)
            tabelle.Add(elementosingoloT)

            ' CICLO X PRELEVARE DATI LIMITI e VALORI (NO) verificato
            If IstanzaVerifiche IsNot Nothing AndAlso IstanzaVerifiche.TrasmissioneSolare IsNot Nothing Then

                ' Only required checks produce a row; a row per element, not per unit.
                For Each elemento In IstanzaVerifiche.TrasmissioneSolare
                    If Not elemento.VerificaRichiesta Then Continue For

                    Dim riga As New List(Of String)
                    riga.AddRange({elemento.Nome, elemento.Descrizione})
                    ' Row values bind by position: name, description, the values tagged 12|21|,
                    ' then those tagged 6|21|, then the verdict. The table has 17 columns, so
                    ' each tag set must supply seven values for the verdict to land in Ver_GGLsh.
                    riga.AddRange(From k In elemento.ElementiVerificati Where k.Tag.StartsWith("12|21|") Select k.Valore.ToString("N1"))
                    riga.AddRange(From k In elemento.ElementiVerificati Where k.Tag.StartsWith("6|21|") Select k.Valore.ToString("N1"))
                    riga.Add(IIf(elemento.Verificata, My.Resources.SI, My.Resources.NO))

                    ' The row length has to match the seventeen columns for each value to reach
                    ' its field.
                    data.Tables("Ver_GGLsh").Rows.Add(riga.ToArray)
                Next

            End If

            ' In this layout no placeholder row is added, so the group can be merged with an empty
            ' table.
            doc.MailMerge.ExecuteNestedGroup(data, tabelle)
        End If


    End Sub

    '11) Termoigrometrico
    Private Sub StampaTermoigrometrico(ByRef doc As WordDocument)

        ' Prints three condensation and mould tables with the same per-unit or building-level
        ' split as StampaSolare. Per unit, each unit gets a header row with its overall verdict
        ' followed by element rows, or two "-" rows when the check is not required.
        On Error Resume Next

        Dim tabelle As ArrayList
        Dim elementosingoloT As DictionaryEntry
        Dim data As DataSet

        ' stampo fattore condensa superficiale
        data = New DataSet

        ' Five columns: element, value, limit, unit of measure and verdict.
        data.Tables.Add("Ver_COND_SUP")
        data.Tables("Ver_COND_SUP").Columns.Add("Ver_COND_SUP_elemento", GetType(String))
        data.Tables("Ver_COND_SUP").Columns.Add("Ver_COND_SUP_Val", GetType(String))
        data.Tables("Ver_COND_SUP").Columns.Add("Ver_COND_SUP_ValLim", GetType(String))
        data.Tables("Ver_COND_SUP").Columns.Add("Ver_COND_SUP_Um", GetType(String))
        data.Tables("Ver_COND_SUP").Columns.Add("Ver_COND_SUP_Verifica", GetType(String))

        tabelle = New ArrayList
        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("Ver_COND_SUP", String.Empty)
        tabelle.Add(elementosingoloT)

        ' Per-unit printing only when CENED2 is off, heating is not centralized and there is more
        ' than one unit.
        If Not prog.IsCalcolatoMotoreCENED2 AndAlso Not clGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso clGlobal.edificio.unitàImmobiliari.Count > 1 Then
            ' stampa per UNITA IMMOBILIARE
            For Each UI In clGlobal.edificio.unitàImmobiliari
                Dim verifiche As clVerificheLegge = Nothing
                verifiche = VerificheLegge(UI.GUID)
                If verifiche IsNot Nothing AndAlso verifiche.CondensaSuperficiale.VerificaRichiesta _
                AndAlso verifiche.CondensaSuperficiale.ElementiVerificati.Count > 0 Then
                    ' riga contenente la verifica UI
                    data.Tables("Ver_COND_SUP").Rows.Add(New Object() {UI.Nome, "", "", "", IIf(verifiche.CondensaSuperficiale.Verificata, My.Resources.SI, My.Resources.NO)})

                    ' riga contenente le verifiche delle zone
                    For Each elem In verifiche.CondensaSuperficiale.ElementiVerificati
                        ' Element rows carry two-decimal values and the element's own unit of
                        ' measure.
                        data.Tables("Ver_COND_SUP").Rows.Add({elem.Nome, elem.Valore.ToString("N2"), elem.Limite.ToString("N2"), elem.Um, elem.Verificato_ToString})
                    Next
                Else
                    ' verifica non richiesta
                    data.Tables("Ver_COND_SUP").Rows.Add(New Object() {UI.Nome, "", "", "", "-"})
                    ' Every non-required unit still takes two rows, keeping the table layout
                    ' uniform.
                    data.Tables("Ver_COND_SUP").Rows.Add(New Object() {"-", "-", "-", "-", "-"})
                End If
            Next
        Else
            ' stampa centralizzato
            Dim verifiche As clVerificheLegge = VerificheLegge(String.Empty)
            ' Building level: element rows only, without a header row.
            If verifiche IsNot Nothing AndAlso verifiche.CondensaSuperficiale.VerificaRichiesta _
                AndAlso verifiche.CondensaSuperficiale.ElementiVerificati.Count > 0 Then

                For Each elem In verifiche.CondensaSuperficiale.ElementiVerificati
                    data.Tables("Ver_COND_SUP").Rows.Add(New Object() {elem.Nome, elem.Valore.ToString("N2"), elem.Limite.ToString("N2"), elem.Um, elem.Verificato_ToString})
                Next
            Else
                ' verifica non richiesta
                data.Tables("Ver_COND_SUP").Rows.Add(New Object() {"-", "-", "-", "-", "-"})
            End If

        End If


        ' Merges surface condensation before interstitial condensation.
        doc.MailMerge.ExecuteNestedGroup(data, tabelle)

        ' stampo fattore condensa interstiziale
        data = New DataSet

        ' Same five-column layout as the surface condensation table.
        data.Tables.Add("Ver_COND_INT")
        data.Tables("Ver_COND_INT").Columns.Add("Ver_COND_INT_elemento", GetType(String))
        data.Tables("Ver_COND_INT").Columns.Add("Ver_COND_INT_Val", GetType(String))
        data.Tables("Ver_COND_INT").Columns.Add("Ver_COND_INT_ValLim", GetType(String))
        data.Tables("Ver_COND_INT").Columns.Add("Ver_COND_INT_Um", GetType(String))
        data.Tables("Ver_COND_INT").Columns.Add("Ver_COND_INT_Verifica", GetType(String))

        tabelle = New ArrayList
        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("Ver_COND_INT", String.Empty)
        tabelle.Add(elementosingoloT)


        ' Same per-unit condition as the surface condensation table.
        If Not prog.IsCalcolatoMotoreCENED2 AndAlso Not clGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso clGlobal.edificio.unitàImmobiliari.Count > 1 Then
            ' stampa per UNITA IMMOBILIARE
            For Each UI In clGlobal.edificio.unitàImmobiliari
                Dim verifiche As clVerificheLegge = Nothing
                verifiche = VerificheLegge(UI.GUID)
                If verifiche IsNot Nothing AndAlso verifiche.CondensaInterstiziale.VerificaRichiesta _
                AndAlso verifiche.CondensaInterstiziale.ElementiVerificati.Count > 0 Then
                    ' riga contenente la verifica UI
                    data.Tables("Ver_COND_INT").Rows.Add(New Object() {UI.Nome, "", "", "", IIf(verifiche.CondensaInterstiziale.Verificata, My.Resources.SI, My.Resources.NO)})
                    ' riga contenente le verifiche delle zone
                    For Each elem In verifiche.CondensaInterstiziale.ElementiVerificati
                        ' Element rows mirror the surface condensation rows.
                        data.Tables("Ver_COND_INT").Rows.Add({elem.Nome, elem.Valore.ToString("N2"), elem.Limite.ToString("N2"), elem.Um, elem.Verificato_ToString})
                    Next
                Else
                    ' verifica non richiesta
                    data.Tables("Ver_COND_INT").Rows.Add(New Object() {UI.Nome, "", "", "", "-"})
                    ' Placeholder pair for a unit whose check is not required.
                    data.Tables("Ver_COND_INT").Rows.Add(New Object() {"-", "-", "-", "-", "-"})
                End If
            Next

        Else
            ' stampa centralizzato
            Dim verifiche As clVerificheLegge = VerificheLegge(String.Empty)
            ' Building-level interstitial check, element rows only.
            If verifiche IsNot Nothing AndAlso verifiche.CondensaInterstiziale.VerificaRichiesta _
                AndAlso verifiche.CondensaInterstiziale.ElementiVerificati.Count > 0 Then

                For Each elem In verifiche.CondensaInterstiziale.ElementiVerificati
                    data.Tables("Ver_COND_INT").Rows.Add({elem.Nome, elem.Valore.ToString("N2"), elem.Limite.ToString("N2"), elem.Um, elem.Verificato_ToString})
                Next
            Else
                ' verifica non richiesta
                data.Tables("Ver_COND_INT").Rows.Add(New Object() {"-", "-", "-", "-", "-"})
            End If

        End If


        ' Merges Ver_COND_INT into the document.
        doc.MailMerge.ExecuteNestedGroup(data, tabelle)

        data = New DataSet

        ' Mould table: two columns, name and verdict, with no numeric values.
        data.Tables.Add("Ver_muffe_PT")
        data.Tables("Ver_muffe_PT").Columns.Add("Ver_muffe_PT_Des", GetType(String))
        data.Tables("Ver_muffe_PT").Columns.Add("Ver_muffe_PT_Verifica", GetType(String))

        tabelle = New ArrayList
        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("Ver_muffe_PT", String.Empty)
        tabelle.Add(elementosingoloT)

        ' Same per-unit condition as the condensation tables.
        If Not prog.IsCalcolatoMotoreCENED2 AndAlso Not clGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso clGlobal.edificio.unitàImmobiliari.Count > 1 Then
            ' stampa per UNITA IMMOBILIARE
            For Each UI In clGlobal.edificio.unitàImmobiliari
                Dim verifiche As clVerificheLegge = Nothing
                verifiche = VerificheLegge(UI.GUID)
                If verifiche IsNot Nothing AndAlso verifiche.Muffa.VerificaRichiesta _
                AndAlso verifiche.Muffa.ElementiVerificati.Count > 0 Then
                    ' Unit header row with the overall mould verdict.
                    data.Tables("Ver_muffe_PT").Rows.Add({UI.Nome, IIf(verifiche.Muffa.Verificata, My.Resources.SI, My.Resources.NO)})
                    ' loop sulle verifiche fattore critico muffa (possono essere N passi. Es: 5 sammi, 5 winter)
                    For Each elem In verifiche.Muffa.ElementiVerificati
                        ' One row per element, each printed only with its verdict.
                        data.Tables("Ver_muffe_PT").Rows.Add({elem.Nome, elem.Verificato_ToString})
                    Next
                Else
                    ' verifica non richiesta
                    data.Tables("Ver_muffe_PT").Rows.Add({UI.Nome, "-"})
                    ' Placeholder pair for a unit whose check is not required.
                    data.Tables("Ver_muffe_PT").Rows.Add({"-", "-"})
                End If
            Next
        Else
            ' Building-level mould check, element rows only.
            Dim verifiche As clVerificheLegge = VerificheLegge(String.Empty)
            If verifiche IsNot Nothing AndAlso verifiche.Muffa.VerificaRichiesta _
                AndAlso verifiche.Muffa.ElementiVerificati.Count > 0 Then
                For Each elem In verifiche.Muffa.ElementiVerificati
                    data.Tables("Ver_muffe_PT").Rows.Add({elem.Nome, elem.Verificato_ToString})
                Next
            Else
                ' verifica non richiesta
                data.Tables("Ver_muffe_PT").Rows.Add({"-", "-"})
            End If


        End If

        ' Merges the mould group last.
        doc.MailMerge.ExecuteNestedGroup(data, tabelle)

    End Sub

    Private Sub StampaComponenteRiciclato(ByRef doc As WordDocument)

        ' Prints one row per recycled component element with its CAM category, percentages and
        ' verdict, or one "N.C." row when nothing is listed.
        On Error Resume Next

        Dim tabelle As ArrayList
        Dim elementosingoloT As DictionaryEntry
        Dim data As DataSet


        data = New DataSet

        ' Five columns: element, category, recycled percentage, limit and verdict.
        data.Tables.Add("PercCompEdilizi")
        data.Tables("PercCompEdilizi").Columns.Add("PercCompEdilizi_elemento", GetType(String))
        data.Tables("PercCompEdilizi").Columns.Add("PercCompEdilizi_rif", GetType(String))
        data.Tables("PercCompEdilizi").Columns.Add("PercCompEdilizi_riciclato", GetType(String))
        data.Tables("PercCompEdilizi").Columns.Add("PercCompEdilizi_riciclatoLim", GetType(String))
        data.Tables("PercCompEdilizi").Columns.Add("PercCompEdilizi_Verifica", GetType(String))

        tabelle = New ArrayList
        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("PercCompEdilizi", String.Empty)
        tabelle.Add(elementosingoloT)

        ' Reads the class field directly, with no Nothing check before the property access.
        If IstanzaVerifiche.ComponenteRiciclato.VerificaRichiesta Then
            ' LOOP sulle verifiche opache/trasparenti/interetti
            For Each elem In IstanzaVerifiche.ComponenteRiciclato.ElementiVerificati
                ' The first "|" field of Tag is the category as an integer, cast to CATEGORIA_CAM
                ' and turned into text.
                Dim sub_el() = elem.Tag.Split("|")
                Dim catcam As TERMOLOG.Archivi.Elementi.Materiale.CATEGORIA_CAM = CType(CInt(sub_el(0)), TERMOLOG.Archivi.Elementi.Materiale.CATEGORIA_CAM)

                Dim categoria As String = TERMOLOG.Archivi.Elementi.Materiale.CategoriaCAM_ToString(catcam)
                ' Percentages and limits print with one decimal.
                data.Tables("PercCompEdilizi").Rows.Add({elem.Nome, categoria, elem.Valore.ToString("N1"), elem.Limite.ToString("N1"), elem.Verificato_ToString})
            Next
        End If

        ' A placeholder row guarantees the group is never merged empty.
        If data.Tables("PercCompEdilizi").Rows.Count = 0 Then
            data.Tables("PercCompEdilizi").Rows.Add({"N.C.", "-", "-", "-", "-"})
        End If
        doc.MailMerge.ExecuteNestedGroup(data, tabelle)

    End Sub

    Private Sub StampaBACS(ByRef doc As WordDocument, istanzaBACS As TERMOLOG.Archivi.BACS.BACS)
        ' Prints the BACS tables: a general table with the efficiency class image, then one table
        ' each for heating, hot water, cooling, ventilation, lighting and blinds. A system table
        ' gets its row only when the building has that system; otherwise its group is merged with
        ' no rows.
        On Error Resume Next

        Dim tabelle As ArrayList
        Dim elementosingoloT As DictionaryEntry
        Dim data As DataSet

        ' -----------------------------------------------------------------------
        ' CANCELLAZIONE TABELLA BACS IN VERDE ----------------------------------------
        '------------------------------------------------------------------------
        Dim values() As Object


        data = New DataSet

        ' Fourteen string columns followed by an Image column, so the row needs fifteen values.
        data.Tables.Add("gBACS")
        data.Tables("gBACS").Columns.Add("BMS_SP", GetType(String))
        data.Tables("gBACS").Columns.Add("classe_BMS_SP", GetType(String))
        data.Tables("gBACS").Columns.Add("BMS_RT", GetType(String))
        data.Tables("gBACS").Columns.Add("classe_BMS_RT", GetType(String))
        data.Tables("gBACS").Columns.Add("BMS_FD", GetType(String))
        data.Tables("gBACS").Columns.Add("classe_BMS_FD", GetType(String))
        data.Tables("gBACS").Columns.Add("BMS_RPR", GetType(String))
        data.Tables("gBACS").Columns.Add("classe_BMS_RPR", GetType(String))
        data.Tables("gBACS").Columns.Add("BMS_RES", GetType(String))
        data.Tables("gBACS").Columns.Add("classe_BMS_RES", GetType(String))
        data.Tables("gBACS").Columns.Add("BMS_HRC", GetType(String))
        data.Tables("gBACS").Columns.Add("classe_BMS_HRC", GetType(String))
        data.Tables("gBACS").Columns.Add("BMS_SG", GetType(String))
        data.Tables("gBACS").Columns.Add("classe_BMS_SG", GetType(String))
        data.Tables("gBACS").Columns.Add("ClasseEfficienza", GetType(Image))

        tabelle = New ArrayList
        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("gBACS", String.Empty)
        tabelle.Add(elementosingoloT)

        ' Uses the computed efficiency image from the temp folder, or the not-computed image when
        ' that file is missing.
        Dim pathImg = Archivi.BACS.BACS_Immagini.OUTPUT_nomefileImmagine_TabellaEfficienza(clGlobal.folderTemp)
        If Not IO.File.Exists(pathImg) Then
            pathImg = Archivi.BACS.BACS_Immagini.INPUT_nomefileImmagine_TabellaEfficienza_NON_CALCOLATO()
        End If
        ' The image is loaded and resized with 400 before being stored in the row.
        Dim img As Image = Strumenti.Immagini.Ridimensiona(Strumenti.Immagini.CaricaImmagine(pathImg), 400)
        ' The general values are returned by clStampaBACS as a list and turned into an array.
        values = clStampaBACS.GetValuesBACS_TBM(istanzaBACS).ToArray

        ' stampa della tessera immagine con distribuzione della classe
        ReDim Preserve values(values.Length)
        values(values.Length - 1) = img

        ' Values bind by position, so the image lands in ClasseEfficienza, the last column.
        data.Tables("gBACS").Rows.Add(values)
        doc.MailMerge.ExecuteNestedGroup(data, tabelle)

        ' -BACS_H
        data = New DataSet
        ' Heating table: pairs of setting and class columns.
        data.Tables.Add("CancBACS_H")
        data.Tables("CancBACS_H").Columns.Add("HEAT_EMIS_CTRL_DEF", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("classe_HEAT_EMIS_CTRL_DEF", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("HEAT_EMIS_CTRL_TABS", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("classe_HEAT_EMIS_CTRL_TABS", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("HEAT_DISTR_CTRL_TMP", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("classe_HEAT_DISTR_CTRL_TMP", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("HEAT_DISTR_CTRL_PMP", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("classe_HEAT_DISTR_CTRL_PMP", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("HEAT_DISTR_CTRL_HYDR", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("classe_HEAT_DISTR_CTRL_HYDR", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("HEAT_DISTR_CTRL", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("classe_HEAT_DISTR_CTRL", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("HEAT_GEN_CTRL_CD", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("classe_HEAT_GEN_CTRL_CD", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("HEAT_GEN_CTRL_HP", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("classe_HEAT_GEN_CTRL_HP", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("HEAT_GEN_CTRL_OU", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("classe_HEAT_GEN_CTRL_OU", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("HEAT_GEN_CTRL_SEQ", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("classe_HEAT_GEN_CTRL_SEQ", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("HEAT_TES_CTRL", GetType(String))
        data.Tables("CancBACS_H").Columns.Add("classe_HEAT_TES_CTRL", GetType(String))

        tabelle = New ArrayList
        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("CancBACS_H", String.Empty)
        tabelle.Add(elementosingoloT)


        ' The row is added only when the building has heating, so without heating the table is
        ' empty.
        If Not clGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
            values = clStampaBACS.GetValuesBACS_H(istanzaBACS).ToArray
            data.Tables("CancBACS_H").Rows.Add(values)
        End If

        ' Merges CancBACS_H, whether or not it has a row.
        doc.MailMerge.ExecuteNestedGroup(data, tabelle)

        ' -BACS_W 
        data = New DataSet
        ' Hot water table, four setting and class pairs.
        data.Tables.Add("CancBACS_W")
        data.Tables("CancBACS_W").Columns.Add("DHW_STRG_CTRL_EL", GetType(String))
        data.Tables("CancBACS_W").Columns.Add("classe_DHW_STRG_CTRL_EL", GetType(String))
        data.Tables("CancBACS_W").Columns.Add("DHW_STRG_CTRL_HG", GetType(String))
        data.Tables("CancBACS_W").Columns.Add("classe_DHW_STRG_CTRL_HG", GetType(String))
        data.Tables("CancBACS_W").Columns.Add("DHW_STRG_CTRL_SOL", GetType(String))
        data.Tables("CancBACS_W").Columns.Add("classe_DHW_STRG_CTRL_SOL", GetType(String))
        data.Tables("CancBACS_W").Columns.Add("DHW_CIRC_CTRL", GetType(String))
        data.Tables("CancBACS_W").Columns.Add("classe_DHW_CIRC_CTRL", GetType(String))

        tabelle = New ArrayList
        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("CancBACS_W", String.Empty)
        tabelle.Add(elementosingoloT)

        ' Row only when the building has hot water.
        If Not clGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
            values = clStampaBACS.GetValuesBACS_W(istanzaBACS).ToArray
            data.Tables("CancBACS_W").Rows.Add(values)
        End If

        doc.MailMerge.ExecuteNestedGroup(data, tabelle)


        ' - BACS_C
        data = New DataSet
        ' Cooling table; the column names must match the template fields exactly, spaces included.
        data.Tables.Add("CancBACS_C")
        data.Tables("CancBACS_C").Columns.Add("CLG_EMIS_CTRL_DEF", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("classe_CLG_EMIS_CTRL_DEF", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("CLG_EMIS_CTRL_TABS", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("classe_CLG_EMIS_CTRL_TABS", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("CLG_DISTR_CTRL_TMP", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("classe_CLG_DISTR_CTRL_TMP", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("CLG_DISTR_CTRL_PMP", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("classe_CLG_DISTR_CTRL_PMP", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("CLG_DISTR _CTRL _HYDR", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("classe_CLG_DISTR _CTRL _HYDR", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("CLG_DISTR_CTRL", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("classe_CLG_DISTR_CTRL", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("CLG_GEN_CTRL_HC", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("classe_CLG_GEN_CTRL_HC", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("CLG_GEN_CTRL", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("classe_CLG_GEN_CTRL", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("CLG_GEN_CTRL_SEQ", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("classe_CLG_GEN_CTRL_SEQ", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("CLG_TES_CTRL", GetType(String))
        data.Tables("CancBACS_C").Columns.Add("classe_CLG_TES_CTRL", GetType(String))

        tabelle = New ArrayList
        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("CancBACS_C", String.Empty)
        tabelle.Add(elementosingoloT)


        ' Row only when the building has cooling.
        If Not clGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            values = clStampaBACS.GetValuesBACS_C(istanzaBACS).ToArray
            data.Tables("CancBACS_C").Rows.Add(values)
        End If

        doc.MailMerge.ExecuteNestedGroup(data, tabelle)


        ' -BACS_V 
        data = New DataSet
        ' Ventilation table, ten setting and class pairs.
        data.Tables.Add("CancBACS_V")
        data.Tables("CancBACS_V").Columns.Add("VENT_RMFLOW_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("classe_VENT_RMFLOW_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("VENT_RTEMP_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("classe_VENT_RTEMP_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("VENT_RTEMP_COORD", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("classe_VENT_RTEMP_COORD", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("VENT_OAFLOW_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("classe_VENT_OAFLOW_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("VENT_AHUFLOW_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("classe_VENT_AHUFLOW_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("VENT_HRICE_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("classe_VENT_HRICE_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("VENT_HRHEAT_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("classe_VENT_HRHEAT_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("VENT_FREECOOL_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("classe_VENT_FREECOOL_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("VENT_AHUSAT_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("classe_VENT_AHUSAT_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("VENT_HUM_CTRL", GetType(String))
        data.Tables("CancBACS_V").Columns.Add("classe_VENT_HUM_CTRL", GetType(String))

        tabelle = New ArrayList
        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("CancBACS_V", String.Empty)
        tabelle.Add(elementosingoloT)

        ' Row only when the building has ventilation.
        If Not clGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
            values = clStampaBACS.GetValuesBACS_V(istanzaBACS).ToArray
            data.Tables("CancBACS_V").Rows.Add(values)
        End If
        doc.MailMerge.ExecuteNestedGroup(data, tabelle)


        ' - BACS_L
        data = New DataSet
        ' Lighting table, two setting and class pairs.
        data.Tables.Add("CancBACS_L")
        data.Tables("CancBACS_L").Columns.Add("LIGHT_OCC_CTRL", GetType(String))
        data.Tables("CancBACS_L").Columns.Add("classe_LIGHT_OCC_CTRL", GetType(String))
        data.Tables("CancBACS_L").Columns.Add("LIGHT_LEVEL_CTRL", GetType(String))
        data.Tables("CancBACS_L").Columns.Add("classe_LIGHT_LEVEL_CTRL", GetType(String))

        tabelle = New ArrayList
        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("CancBACS_L", String.Empty)
        tabelle.Add(elementosingoloT)

        ' Row only when the building has lighting.
        If Not clGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
            values = clStampaBACS.GetValuesBACS_L(istanzaBACS).ToArray
            data.Tables("CancBACS_L").Rows.Add(values)
        End If
        doc.MailMerge.ExecuteNestedGroup(data, tabelle)

        ' - BACS_BLINDS
        data = New DataSet
        ' Blind control table, one setting and class pair.
        data.Tables.Add("CancBACS_scherm")
        data.Tables("CancBACS_scherm").Columns.Add("BLIND_CTRL", GetType(String))
        data.Tables("CancBACS_scherm").Columns.Add("classe_BLIND_CTRL", GetType(String))

        tabelle = New ArrayList
        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("CancBACS_scherm", String.Empty)
        tabelle.Add(elementosingoloT)

        ' Blinds are printed when the building has heating or cooling, either one being enough.
        If Not clGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 OrElse Not clGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            values = clStampaBACS.GetValuesBACS_Fin(istanzaBACS).ToArray
            data.Tables("CancBACS_scherm").Rows.Add(values)
        End If
        doc.MailMerge.ExecuteNestedGroup(data, tabelle)

    End Sub

#End Region

#End Region

#Region "stampa allegati"

    ''' <summary>
    ''' Renders one annex into a fixed temp file: deletes any stale copy, calls the annex routine,
    ''' lists the path and advances the bar once. Routines that find nothing to print write no file,
    ''' and StampaCAM skips it through File.Exists.
    ''' </summary>
    Private Sub stampaAllegato(ByRef listaDocumenti As List(Of String), capitolo As Integer)
        Dim template As String = ""

        ' A failing annex routine does not stop the listing or the progress step.
        On Error Resume Next

        Select Case capitolo
            Case 0
                template = Path.Combine(clGlobal.folderTemp, "CAM_AllegatoStrutture.doc")
                ' Deleting first ensures the file is either fresh or absent.
                If File.Exists(template) Then File.Delete(template)
                allegatoStruttureOpache(template)

            Case 1
                template = Path.Combine(clGlobal.folderTemp, "CAM_AllegatoFinestre.doc")
                If File.Exists(template) Then File.Delete(template)
                allegatoSerramenti(template)

            Case 2
                template = Path.Combine(clGlobal.folderTemp, "CAM_AllegatoVetri.doc")
                If File.Exists(template) Then File.Delete(template)
                allegatoVetri(template)

            Case 3
                template = Path.Combine(clGlobal.folderTemp, "CAM_AllegatoStruTer.doc")
                If File.Exists(template) Then File.Delete(template)
                allegatoStruttVerTer(template)

            Case 4
                template = Path.Combine(clGlobal.folderTemp, "CAM_AllegatoPontiTermici.doc")
                If File.Exists(template) Then File.Delete(template)
                allegatoPontiTermici(template)

            Case 5
                template = Path.Combine(clGlobal.folderTemp, "CAM_AllegatoPontiTermiciMuffa.doc")
                If File.Exists(template) Then File.Delete(template)
                allegatoPontiTermiciMuffa(template)

            Case 6
                template = Path.Combine(clGlobal.folderTemp, "CAM_Illuminazione.doc")
                If File.Exists(template) Then File.Delete(template)
                allegatoIlluminazioneNaturale(template)

            Case 7
                template = Path.Combine(clGlobal.folderTemp, "CAM_Acustica.doc")
                If File.Exists(template) Then File.Delete(template)
                allegatoAcustica(template)

            Case 8
                template = Path.Combine(clGlobal.folderTemp, "CAM_Materiali.doc")
                If File.Exists(template) Then File.Delete(template)
                allegatoMateriali(template)

            Case 9
                ' Annex 9 merges the materials' EPD files.
                template = Path.Combine(clGlobal.folderTemp, "Allegato9.doc")
                If File.Exists(template) Then File.Delete(template)
                allegato09(template)

            Case 10
                template = Path.Combine(clGlobal.folderTemp, "CAM_TemperaturaOperante.doc")
                If File.Exists(template) Then File.Delete(template)
                allegatoTemperaturaOperante(template)
        End Select

        ' The path is listed whether or not the file was written.
        If Not String.IsNullOrEmpty(template) Then listaDocumenti.Add(template)
        ' prg
        istanzaStampa.ProgressBar1.PerformStep()
    End Sub


    '0 ok
    Private Sub allegatoStruttureOpache(template As String)
        ' Concatenates the reports of the used structures: first the precalculated ones, then the
        ' opaque ones. The first report becomes the base document and the rest are appended; when
        ' none is used nothing is saved and the annex is absent.
        Dim templateAlleg As String = ""
        On Error Resume Next

        Dim primo As Boolean = True
        Dim merge As WordDocument = Nothing

        ' Cancella le precalcolate
        Programma.EliminaFiles("Precalcolata_*" & GestoreTxtControl.puntoESTENSIONE_DOC, ClGlobal.folderTemp)

        ' The project's structure array is read from index 1 to gb_numStrutture.
        For cont As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            If prog.IstanzaProprieta.gb_Strutture(cont).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                If prog.IstanzaProprieta.gb_Strutture(cont).utilizzata Then

                    ' Each used precalculated structure writes its own report, whose path
                    ' NomeFileFinale returns.
                    Dim istanza As New Termolog.Archivi.Elementi.PrecalcolataPerStampa(False, CInt(prog.IstanzaProprieta.gb_Strutture(cont).id), clGlobal.File_DB, prog, clGlobal.folderTemp)
                    istanza.Stampa()
                    templateAlleg = istanza.NomeFileFinale
                    istanza = Nothing

                    ' primo distinguishes the base document from the ones appended to it.
                    If primo Then
                        merge = CaricaFile(templateAlleg)
                        primo = False
                    Else
                        GestoreSyncfusion.AccodaFile(merge, templateAlleg, True)
                    End If
                End If
            End If
        Next

        '8° stampa confronto verifica calcolo
        ' Cancella le precalcolate
        Programma.EliminaFiles("Struttura_*" & GestoreTxtControl.puntoESTENSIONE_DOC, ClGlobal.folderTemp)

        ' Prende il massimo delle scelte di stampa
        If Not prog.L10_stampa_OpacheStratigrafia And Not prog.L10_stampa_OpacheVerificaTermoigrometrica And Not prog.L10_stampa_OpacheVerificaInerziaTermica Then
            ' When none of the three print options is set, stratigraphy is switched on, and this
            ' change stays on the project object after the run.
            prog.L10_stampa_OpacheStratigrafia = True
        End If


        For cont As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            ' Opaque structures and opaque structures with an opening, leaving out transparent
            ' elements, which go to the glazing annex.
            If (prog.IstanzaProprieta.gb_Strutture(cont).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA) Or (prog.IstanzaProprieta.gb_Strutture(cont).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA) Then
                If prog.IstanzaProprieta.gb_Strutture(cont).TipoOpaca <> clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE Then

                    If prog.IstanzaProprieta.gb_Strutture(cont).utilizzata Then
                        ' The print options copy the project's L10 choices, so each report shows
                        ' the same sections.
                        Dim istanza As New Termolog.Archivi.Elementi.OpacaPerStampa(CInt(prog.IstanzaProprieta.gb_Strutture(cont).id), clGlobal.File_DB, prog, True, True, clGlobal.folderTemp)
                        istanza.boolStampa_Stratigrafia = prog.L10_stampa_OpacheStratigrafia
                        istanza.boolStampa_Struttura_Verifica = prog.L10_stampa_OpacheVerificaTrasmittanza
                        istanza.boolStampa_Struttura_vapore = prog.L10_stampa_OpacheVerificaTermoigrometrica
                        istanza.boolStampa_Struttura_Inerzia = prog.L10_stampa_OpacheVerificaInerziaTermica
                        istanza.Stampa(False)
                        templateAlleg = istanza.NomeFileFinale
                        istanza = Nothing
                        If primo Then
                            merge = CaricaFile(templateAlleg)
                            primo = False
                        Else
                            GestoreSyncfusion.AccodaFile(merge, templateAlleg, True)
                        End If
                    End If
                End If
            End If
        Next
        ' Saves only when at least one report was merged.
        If merge IsNot Nothing Then
            GestoreSyncfusion.SalvaFile(merge, template)
            merge.Close()
        End If

    End Sub

    '1 ok
    Private Sub allegatoSerramenti(template As String)
        ' Concatenates the reports of the used windows into one annex, using the same
        ' base-and-append pattern as the opaque structures.
        On Error Resume Next
        Dim templateAlleg As String = ""
        Dim primo As Boolean = True
        Dim merge As WordDocument = Nothing

        ' Cancella le precalcolate
        Programma.EliminaFiles("Serramento_*" & GestoreTxtControl.puntoESTENSIONE_DOC, ClGlobal.folderTemp)


        ' Only structures of type FINESTRA are printed here.
        For cont As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            ' 4° stampa serramenti:
            If prog.IstanzaProprieta.gb_Strutture(cont).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then

                If prog.IstanzaProprieta.gb_Strutture(cont).utilizzata Then
                    Dim istanza As New Termolog.Archivi.Elementi.FinestraPerStampa(CInt(prog.IstanzaProprieta.gb_Strutture(cont).id), clGlobal.File_DB, prog, True, ClGlobal.folderTemp)
                    istanza.stampa(Nothing)
                    templateAlleg = istanza.NomeFileFinale
                    istanza = Nothing


                    If primo Then
                        merge = CaricaFile(templateAlleg)
                        primo = False
                    Else
                        GestoreSyncfusion.AccodaFile(merge, templateAlleg, True)
                    End If
                End If
            End If
        Next

        ' No used window means no file, so the annex is left out.
        If merge IsNot Nothing Then
            GestoreSyncfusion.SalvaFile(merge, template)
            merge.Close()
        End If
    End Sub

    '2 ok
    Private Sub allegatoVetri(template As String)

        ' Concatenates stratigraphy-only reports for the transparent elements stored as opaque
        ' structures with an opening.
        On Error Resume Next
        Dim templateAlleg As String = ""
        Dim primo As Boolean = True
        Dim merge As WordDocument = Nothing

        ' Cancella le precalcolate
        Programma.EliminaFiles("Vetro_*" & GestoreTxtControl.puntoESTENSIONE_DOC, ClGlobal.folderTemp)


        For cont As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            'aggiunta stampa separata solo stratigrafia vetro doppio 27/01/2017
            If prog.IstanzaProprieta.gb_Strutture(cont).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then
                ' This is the complement of the filter in the opaque annex, so each such element
                ' prints in exactly one of the two.
                If prog.IstanzaProprieta.gb_Strutture(cont).TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE Then

                    If prog.IstanzaProprieta.gb_Strutture(cont).utilizzata Then
                        Dim istanza As New Termolog.Archivi.Elementi.OpacaPerStampa(CInt(prog.IstanzaProprieta.gb_Strutture(cont).id), clGlobal.File_DB, prog, True, True, ClGlobal.folderTemp)
                        ' Only the stratigraphy is printed; transmittance, inertia and vapour
                        ' sections are turned off.
                        istanza.boolStampa_Stratigrafia = True
                        istanza.boolStampa_Struttura_Verifica = False
                        istanza.boolStampa_Struttura_Inerzia = False
                        istanza.boolStampa_Struttura_vapore = False
                        istanza.Stampa(False)
                        templateAlleg = istanza.NomeFileFinale
                        istanza = Nothing
                        If primo Then
                            merge = CaricaFile(templateAlleg)
                            primo = False
                        Else
                            GestoreSyncfusion.AccodaFile(merge, templateAlleg, True)
                        End If
                    End If
                End If
            End If
        Next

        If merge IsNot Nothing Then
            GestoreSyncfusion.SalvaFile(merge, template)
            merge.Close()
        End If
    End Sub

    '3 ok
    Private Sub allegatoStruttVerTer(template As String)
        ' Concatenates the reports of the used structures towards the ground.
        On Error Resume Next
        Dim templateAlleg As String = ""
        Dim primo As Boolean = True
        Dim merge As WordDocument = Nothing

        ' Cancella le precalcolate
        Programma.EliminaFiles("PavimentoSuTerreno_*" & GestoreTxtControl.puntoESTENSIONE_DOC, ClGlobal.folderTemp)


        For cont As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            ' 7° stampa strutture TERRENO E APERTA (NO controterra):
            If prog.IstanzaProprieta.gb_Strutture(cont).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO Then

                If prog.IstanzaProprieta.gb_Strutture(cont).utilizzata Then
                    Dim istanza As New Termolog.Archivi.Elementi.PavimentoPerStampa(prog.SoloCERTIFICAZIONE, prog, prog.IstanzaProprieta.gb_Strutture(cont).id, ClGlobal.folderTemp)
                    istanza.Stampa()
                    templateAlleg = istanza.NomeFileFinale
                    istanza = Nothing


                    If primo Then
                        merge = CaricaFile(templateAlleg)
                        primo = False
                    Else
                        GestoreSyncfusion.AccodaFile(merge, templateAlleg, True)
                    End If
                End If
            End If
        Next

        If merge IsNot Nothing Then
            GestoreSyncfusion.SalvaFile(merge, template)
            merge.Close()
        End If
    End Sub

    '4 ok
    Private Sub allegatoPontiTermici(template As String)
        ' Concatenates the reports of the used thermal bridges; bridges computed with the
        ' ABACO_CESTEC method use their own print routine.
        On Error Resume Next
        Dim templateAlleg As String = ""
        Dim primo As Boolean = True
        Dim merge As WordDocument = Nothing

        ' Cancella le precalcolate
        Programma.EliminaFiles("PonteTermico_*" & GestoreTxtControl.puntoESTENSIONE_DOC, ClGlobal.folderTemp)


        ' Only structures of type PONTE are included.
        For cont As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            '5° stampa ponti :
            If prog.IstanzaProprieta.gb_Strutture(cont).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                If prog.IstanzaProprieta.GB_Strutture(cont).UTILIZZATA Then

                    Dim idPonte As Integer = CInt(prog.IstanzaProprieta.GB_Strutture(cont).ID)
                    Dim istanza As New TERMOLOG.Archivi.Elementi.PonteTermicoPerStampa(idPonte, clGlobal.File_DB, prog, clGlobal.folderTemp)
                    'NEW PSI_TER
                    If istanza.MetodoCalcolo = TERMOLOG.Archivi.Elementi.PonteTermico.TIPO_CALCOLO.ABACO_CESTEC Then
                        ' The printing routine depends on the bridge's calculation method; both
                        ' leave their path in NomeFileFinale.
                        istanza.StampaAbacoRegione()
                    Else
                        istanza.Stampa()
                    End If

                    templateAlleg = istanza.NomeFileFinale
                    istanza = Nothing

                    If primo Then
                        merge = CaricaFile(templateAlleg)
                        primo = False
                    Else
                        GestoreSyncfusion.AccodaFile(merge, templateAlleg, True)
                    End If
                End If
            End If
        Next

        If merge IsNot Nothing Then
            GestoreSyncfusion.SalvaFile(merge, template)
            merge.Close()
        End If
    End Sub

    '5 Allegato 6
    Private Sub allegatoPontiTermiciMuffa(template As String)
        ' nuova versione 1.0.4.0
        ' adesso prende le relazioni dai files in clGlobal.folderTemp\PntX
        On Error Resume Next

        ' Collects the mould reports of the thermal bridges flagged for the CAM check. Each
        ' bridge's .PntX archive in the temp folder holds a Relazione_Ponte_termico.doc, which is
        ' extracted and renamed after the bridge, then all of them are concatenated.
        Dim dictPonti As Dictionary(Of Integer, TERMOLOG.Archivi.Elementi.PonteTermico) = TERMOLOG.Archivi.Elementi.clCollezionePontiTermici.ElencoElementi(clGlobal.File_DB, Nothing, True)

        Dim listaFiles As New List(Of String)

        For Each pntermico In dictPonti.Values
            ' Bridges not flagged with VerificaCAM are skipped.
            If Not pntermico.VerificaCAM Then Continue For

            ' The archive is looked up by bridge name: bridge "PT1" gives PT1.PntX in the temp
            ' folder.
            Dim file_pntX As String = Path.Combine(clGlobal.folderTemp, pntermico.Nome & ".PntX")
            If File.Exists(file_pntX) Then
                ' Every archive extracts to the same file name, so it is renamed before the next
                ' one overwrites it.
                Strumenti.Zip.DecomprimiSingoloFile(clGlobal.folderTemp, file_pntX, "Relazione_Ponte_termico.doc")
                Dim doc_in As String = Path.Combine(clGlobal.folderTemp, "Relazione_Ponte_termico.doc")
                If File.Exists(doc_in) Then
                    ' The renamed file carries the bridge name, for example PT1.doc; an older copy
                    ' is deleted first, because File.Move does not overwrite.
                    Dim doc_out As String = Path.Combine(clGlobal.folderTemp, pntermico.Nome & ".doc")
                    If File.Exists(doc_out) Then File.Delete(doc_out)
                    File.Move(doc_in, doc_out)
                    listaFiles.Add(doc_out)
                End If
            End If
        Next


        ' Merges only when at least one report was extracted.
        If listaFiles.Count > 0 Then
            Dim primo As Boolean = True
            Dim wordT As WordDocument = Nothing
            For Each doc In listaFiles
                If primo Then
                    wordT = CaricaFile(doc)
                    primo = False
                Else
                    GestoreSyncfusion.AccodaFile(wordT, doc, True)
                End If
            Next
            If wordT IsNot Nothing Then
                GestoreSyncfusion.SalvaFile(wordT, template)
                wordT.Close()
            End If
        End If
    End Sub

    '6 Allegato 7
    Private Sub allegatoIlluminazioneNaturale(template As String)
        ' Fills the daylight factor annex with a nested merge: one p_Allegato01 record per checked
        ' room, each carrying a TabElementiFLDm list with one row per surface and a final total
        ' row.
        On Error Resume Next
        Dim templateNME As String = "CAM_Illuminazione naturale.doc"
        CopiaTemplate(templateNME, template)

        ' CARICAMENTO DOCUMENTO DA STAMPARE
        Dim wordT As WordDocument = CaricaFile(template)

        ' ################################################################
        ' FLDm (24 righe abbinate x ogni unità immobiliare
        If IstanzaVerifiche IsNot Nothing AndAlso IstanzaVerifiche.FattoreLuceDiurnaUI IsNot Nothing Then

            ' da IstanzaVerifiche ricavo il FLDm locale da stampare con i dati di stratigrafia e illuminamenti
            Dim data As New List(Of IDictionary(Of String, Object))

            For Each verifica In IstanzaVerifiche.FattoreLuceDiurnaUI
                If Not verifica.VerificaRichiesta Then Continue For

                For i = 0 To verifica.ElementiVerificati.Count - 1
                    ' The element's Tag links it to the room details in the CAM instance; rooms
                    ' without details are skipped.
                    Dim locale_FLDm = FLDmLocale(verifica.ElementiVerificati(i).Tag)
                    If locale_FLDm IsNot Nothing Then
                        With locale_FLDm
                            Dim dictLocale As New Dictionary(Of String, Object)

                            ' -----------------------------
                            ' VERIFICA SUL LOCALE
                            ' -------------------
                            dictLocale.Add("Unita_Imm_FLDm", .UI)
                            dictLocale.Add("Zona_FLDm", .Zona)
                            dictLocale.Add("Locale_FLDm", .Locale)
                            ' Room value, limit and verdict come from the verification element,
                            ' with two decimals.
                            dictLocale.Add("FLDmTabella_FLDm", verifica.ElementiVerificati(i).Valore.ToString("N2"))
                            dictLocale.Add("FLDmTabella_FLDmLim", verifica.ElementiVerificati(i).Limite.ToString("N2"))
                            dictLocale.Add("FLDmTabella_Verifica", verifica.ElementiVerificati(i).Verificato_ToString)

                            ' -----------------------------
                            ' VERIFICA SULLE SINGOLE STRUTTURE
                            ' --------------------------------

                            dictLocale.Add("TabElementiFLDm", New List(Of IDictionary(Of String, Object)))
                            ' One row per surface of the room, with its code, type, reflectance,
                            ' area, Ag, tau, psi, epsilon and its share of the factor.
                            For Each disp In .Dispersioni
                                Dim dictDisp As New Dictionary(Of String, Object)
                                dictDisp.Add("TabElementiFLDm_Cod", disp.Codice)
                                dictDisp.Add("TabElementiFLDm_elemento", disp.Nome)
                                dictDisp.Add("TabElementiFLDm_Tip", disp.DescrizioneTipologia)
                                dictDisp.Add("TabElementiFLDm_ro", disp.riflettanza)
                                dictDisp.Add("TabElementiFLDm_Sup", disp.Sup)
                                dictDisp.Add("TabElementiFLDm_Ag", disp.Ag)
                                dictDisp.Add("TabElementiFLDm_tau", disp.Tau)
                                dictDisp.Add("TabElementiFLDm_psi", disp.psi)
                                dictDisp.Add("TabElementiFLDm_epsilon", disp.epsilon)
                                dictDisp.Add("FLDmTabella_FLDmStruttura", disp.Fldmperc)
                                dictLocale("TabElementiFLDm").Add(dictDisp)
                            Next
                            ' stampa totale nella tabella
                            Dim dictDispTOT As New Dictionary(Of String, Object)
                            ' Total row: empty code and type, the room's own reflectance, area and
                            ' Ag, and the room's factor in the share column.
                            dictDispTOT.Add("TabElementiFLDm_Cod", String.Empty)
                            ' The totals label is the resource text followed by the room name.
                            dictDispTOT.Add("TabElementiFLDm_elemento", My.Resources.Totale & " - " & .Locale)
                            dictDispTOT.Add("TabElementiFLDm_Tip", String.Empty)
                            dictDispTOT.Add("TabElementiFLDm_ro", .riflettanza)
                            dictDispTOT.Add("TabElementiFLDm_Sup", .Sup)
                            dictDispTOT.Add("TabElementiFLDm_Ag", .Ag)
                            dictDispTOT.Add("TabElementiFLDm_tau", String.Empty)
                            dictDispTOT.Add("TabElementiFLDm_psi", String.Empty)
                            dictDispTOT.Add("TabElementiFLDm_epsilon", String.Empty)
                            dictDispTOT.Add("FLDmTabella_FLDmStruttura", verifica.ElementiVerificati(i).Valore.ToString("N2"))
                            dictLocale("TabElementiFLDm").Add(dictDispTOT)

                            ' -------------------------
                            ' aggiungo il locale alla lista dei locali da analizzare in stampa
                            data.Add(dictLocale)
                        End With
                    End If
                Next
            Next
            ' The MailMergeDataTable binds the list of records to the p_Allegato01 region, nested
            ' lists included.
            Dim mmdta As New MailMergeDataTable("p_Allegato01", data)
            wordT.MailMerge.ExecuteNestedGroup(mmdta)
        End If
        ' ################################################################

        ' Salva e carica il template
        GestoreSyncfusion.SalvaFile(wordT, template)
        wordT.Close()

    End Sub

    ''' <summary>
    ''' Finds the room details whose Tag equals the given one; Nothing when the CAM instance has no
    ''' daylight details or no room matches.
    ''' </summary>
    Private ReadOnly Property FLDmLocale(tag As String) As CAM.VerificaFLDm.Locale_VerificaFLDm
        Get
            If IstanzaCAM.Dettagli_FLDm Is Nothing Then Return Nothing

            ' FirstOrDefault takes the first match, so duplicate tags resolve to the earliest
            ' room.
            Return (From mat In IstanzaCAM.Dettagli_FLDm.Verifica_Locali Where mat.Tag = tag).FirstOrDefault
        End Get
    End Property

    '7 Allegato 8
    Private Sub allegatoAcustica(template As String)
        ' Copies the acoustic report file as-is into the annex path; with no report set, or a
        ' missing file, no annex is written.
        On Error Resume Next
        If String.IsNullOrEmpty(IstanzaCAM.RelazioneAcustica) Then Return
        Dim wordT As String = IstanzaCAM.PathRelazioneAcustica
        ' The copy overwrites the target, and nothing is merged into it.
        If File.Exists(wordT) Then File.Copy(wordT, template, True)
    End Sub

    '8 Allegato 9
    Private Sub allegatoMateriali(template As String)
        ' Fills the materials annex with a normative reference line and then one row per opaque
        ' material from the CAM bill of quantities.
        On Error Resume Next
        Dim templateNME As String = "CAM_Materiali.doc"

        CopiaTemplate(templateNME, template)

        Dim wordT As WordDocument = CaricaFile(template)
        Dim tabelle As ArrayList = New ArrayList

        Dim elementosingoloT As DictionaryEntry

        ' #########################
        ' grande stampa
        Dim dataSetPrima As New DataSet

        ' A single-column group carrying the reference text.
        dataSetPrima.Tables.Add("p_materiali")

        dataSetPrima.Tables("p_materiali").Columns.Add("criteri", GetType(String))

        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("p_materiali", String.Empty)
        tabelle.Add(elementosingoloT)

        ' The reference text depends on Decreto2022.
        Dim ref As String = "punto 2.4.1.1 e 2.4.1.2 DM 11/10/2017"
        If Decreto2022 Then ref = "punto 2.4.14 Decreto 23/06/2022"

        dataSetPrima.Tables("p_materiali").Rows.Add({ref})
        wordT.MailMerge.ExecuteNestedGroup(dataSetPrima, tabelle)

        ' #########################
        ' GRANDE STAMPA
        dataSetPrima = New DataSet

        ' Nine columns, filled by position from the row built per material.
        dataSetPrima.Tables.Add("MatStrutTabella")
        dataSetPrima.Tables("MatStrutTabella").Columns.Add("MatStrutTabella_Mat", GetType(String))
        dataSetPrima.Tables("MatStrutTabella").Columns.Add("MatStrutTabella_Gamma", GetType(String))
        dataSetPrima.Tables("MatStrutTabella").Columns.Add("MatStrutTabella_Vol", GetType(String))
        dataSetPrima.Tables("MatStrutTabella").Columns.Add("MatStrutTabella_PerRiciclab", GetType(String))
        dataSetPrima.Tables("MatStrutTabella").Columns.Add("MatStrutTabella_PesoRiciclab", GetType(String))
        dataSetPrima.Tables("MatStrutTabella").Columns.Add("MatStrutTabella_PerRiciclato", GetType(String))
        dataSetPrima.Tables("MatStrutTabella").Columns.Add("MatStrutTabella_PesoRiciclato", GetType(String))
        dataSetPrima.Tables("MatStrutTabella").Columns.Add("MatStrutTabella_STR", GetType(String))
        dataSetPrima.Tables("MatStrutTabella").Columns.Add("MatStrutTabella_RIC", GetType(String))

        tabelle.Clear()
        elementosingoloT = New DictionaryEntry("MatStrutTabella", String.Empty)
        tabelle.Add(elementosingoloT)

        ' One row per entry of the opaque materials dictionary, in its enumeration order.
        For Each mat In IstanzaCAM.Computo.Dizionario_Opache.Values
            Dim mate As String = mat.Descrizione
            ' Volumes and weights use three decimals, for example 12.3456 prints as 12.346.
            Dim volu As String = Format(mat.VolumeRound, "#,##0.000")
            Dim peso As String = Format(mat.PesoRound, "#,##0.000")
            ' Percentages use one decimal, for example 35 prints as 35.0.
            Dim perr As String = Format(mat.IndiceRiciclo, "#,#0.0")
            Dim perl As String = Format(mat.PesoRiciclatoRound, "#,##0.000")
            Dim perb As String = Format(mat.IndiceRiciclabile, "#,#0.0")
            Dim perbl As String = Format(mat.PesoRiciclabile, "#,##0.000")
            ' Density is weight divided by volume.
            Dim gammaa As String = Format(mat.Peso / mat.Volume, "#,0.")
            ' Flags print as the literal texts SI and NO, not the resource strings.
            Dim strutt As String = IIf(mat.Strutturale, "SI", "NO")
            Dim ricic As String = IIf(mat.Riciclabile, "SI", "NO")
            ' The values follow the column order declared above.
            dataSetPrima.Tables("MatStrutTabella").Rows.Add({mate, gammaa, volu, perb, perbl, perr, perl, strutt, ricic})
        Next

        wordT.MailMerge.ExecuteNestedGroup(dataSetPrima, tabelle)

        ' Salva e carica il template
        GestoreSyncfusion.SalvaFile(wordT, template)
        wordT.Close()
    End Sub

    '9
    Private Sub allegato09(template As String)

        ' Collects each opaque material's EPD file, existing and without duplicates, and
        ' concatenates them; with no file, no annex is written.
        On Error Resume Next
        ' A single Materiale object is reused and reloaded by name for each material.
        Dim materiale As New Termolog.Archivi.Elementi.Materiale
        Dim listaEPD As New List(Of String)
        For Each mat In IstanzaCAM.Computo.Dizionario_Opache.Values
            Dim mate As String = mat.Descrizione
            materiale.RetrieveFromName(clGlobal.File_DB, mate, "", Nothing)
            If materiale.fileEPD <> "" Then
                If File.Exists(materiale.fileEPD) Then
                    ' The Contains check keeps a file shared by several materials from being
                    ' appended twice.
                    If Not listaEPD.Contains(materiale.fileEPD) Then
                        listaEPD.Add(materiale.fileEPD)
                    End If
                End If
            End If
        Next
        ' merge dei documenti
        Dim primo As Boolean = True
        Dim merge As WordDocument = Nothing
        ' The first EPD becomes the base document and the others are appended after it.
        For Each doc In listaEPD
            If primo Then
                merge = CaricaFile(doc)
                primo = False
            Else
                GestoreSyncfusion.AccodaFile(merge, doc, True)
            End If
        Next

        If merge IsNot Nothing Then
            GestoreSyncfusion.SalvaFile(merge, template)
            merge.Close()
        End If

    End Sub

    '10) Temperatura operante (solo x 2022)
    Private Sub allegatoTemperaturaOperante(template As String)
        ' Fills the operative temperature annex, 2022 variant only. It produces one record per
        ' room check, each with a nested TopTabella list of one row per day in the gg_st to gg_end
        ' range, holding that day's hourly values.
        On Error Resume Next

        ' Outside the 2022 decree no file is written, so the annex is absent.
        If Not Decreto2022 Then Return

        Dim templateNME As String = "CAM_Temperatura operante_2022.doc"
        CopiaTemplate(templateNME, template)

        ' CARICAMENTO DOCUMENTO DA STAMPARE
        Dim wordT As WordDocument = CaricaFile(template)


        ' Only month and day of these bounds matter, because the hourly tags are matched by month
        ' and day.
        Dim gg_st As New DateTime(2010, 6, 20, 0, 0, 0)
        Dim gg_end As New DateTime(2010, 9, 21, 23, 0, 0)

        Dim mmdta As MailMergeDataTable
        Dim data As New List(Of IDictionary(Of String, Object))

        If IstanzaVerifiche IsNot Nothing AndAlso IstanzaVerifiche.TemperaturaOperanteLocali2022 IsNot Nothing _
            AndAlso IstanzaVerifiche.TemperaturaOperanteLocali2022.ElementiVerificati IsNot Nothing Then

            ' One record per room check, keyed by merge field names.
            For Each verifica In IstanzaVerifiche.TemperaturaOperanteLocali2022.ElementiVerificati

                Dim dictL As New Dictionary(Of String, Object)
                dictL.Add("tag", verifica.Tag)
                dictL.Add("Locale_Top", verifica.Descrizione)
                dictL.Add("VerTop", verifica.Verificato_ToString)

                dictL.Add("TopTabella", New List(Of IDictionary(Of String, Object)))

                If IstanzaVerifiche IsNot Nothing AndAlso IstanzaVerifiche.TemperaturaOperanteLocali IsNot Nothing _
                    AndAlso IstanzaVerifiche.TemperaturaOperanteLocali.Count > 0 Then

                    ' The hourly data for this room is found by the same Tag in
                    ' TemperaturaOperanteLocali.
                    Dim velem = TemperaturaOperanteLocale(verifica.Tag)

                    Dim giorno As DateTime = gg_st
                    ' old_i keeps the scan position across days, so each day resumes where the
                    ' previous day stopped; this assumes hourly elements are ordered by day.
                    Dim old_i = 0
                    ' The loop includes the end day, one row per day.
                    Do While giorno <= gg_end
                        Dim dictTop As New Dictionary(Of String, Object)
                        dictTop.Add("tag", velem.Tag)
                        ' The day label uses "d/MM", for example the third day of month 7 prints
                        ' as 3/07.
                        dictTop.Add("TopTabella_day", giorno.ToString("d/MM"))

                        ' Hourly element tags start with "month|day|", for example "7|3|" for the
                        ' third day of month 7.
                        Dim TagCode = giorno.Month & "|" & giorno.Day & "|"

                        For i = old_i To velem.ElementiVerificati.Count - 1
                            If velem.ElementiVerificati(i).Tag.StartsWith(TagCode) Then
                                With velem.ElementiVerificati(i)
                                    ' The element's Descrizione holds the hour number, which names
                                    ' the column pair: hour 14 fills TopTabella_T14 and
                                    ' TopTabella_D14.
                                    Dim v As Integer = CInt(.Descrizione)
                                    dictTop.Add("TopTabella_T" & v, .ValorePrima.ToString("N1"))
                                    dictTop.Add("TopTabella_D" & v, .Valore.ToString("N1"))
                                End With
                            Else
                                ' The first non-matching element starts the next day, so the scan
                                ' stops here and remembers the position.
                                old_i = i
                                Exit For
                            End If
                        Next
                        ' The row is stored after the day has been advanced; dictTop already holds
                        ' the values of the day just scanned.
                        giorno = giorno.AddDays(1)
                        dictL("TopTabella").Add(dictTop)
                    Loop

                End If

                data.Add(dictL)
            Next

        End If

        ' The merge runs even with an empty list, filling the Top region with no records.
        mmdta = New MailMergeDataTable("Top", data)
        wordT.MailMerge.ExecuteNestedGroup(mmdta)

        ' Salva e carica il template
        GestoreSyncfusion.SalvaFile(wordT, template)
        wordT.Close()
    End Sub

    ''' <summary>
    ''' Finds the hourly check whose Tag matches; Nothing when the list is missing or no tag
    ''' matches.
    ''' </summary>
    Private ReadOnly Property TemperaturaOperanteLocale(tag As String) As VerificheDiLegge.clVerificaOraria
        Get
            If IstanzaVerifiche.TemperaturaOperanteLocali Is Nothing Then Return Nothing

            ' FirstOrDefault returns the first match for duplicate tags.
            Return (From mat In IstanzaVerifiche.TemperaturaOperanteLocali Where mat.Tag = tag).FirstOrDefault
        End Get
    End Property

#End Region

#Region "funzioni di supporto"

    ''' <summary>
    ''' Copies a template from the templates folder to the target path, overwriting it; if the copy
    ''' fails, the target is missing and the later load fails as well.
    ''' </summary>
    Private Sub CopiaTemplate(template As String, finale As String)
        On Error Resume Next

        ' Only the file name is passed in, and the folder is added here.
        template = Path.Combine(Strumenti.Programma.Folder_Templates, template)

        File.Copy(template, finale, True)
    End Sub


    ''' <summary>
    ''' Loads a document through GestoreSyncfusion. If loading fails, the Return is skipped and the
    ''' function returns Nothing, so the caller's later merges and save fail silently and the copied
    ''' template stays unfilled.
    ''' </summary>
    Private Function CaricaFile(fileName As String) As WordDocument
        On Error Resume Next

        Return GestoreSyncfusion.CaricaFile(fileName)
    End Function

    ''' <summary>
    ''' Shows the cancella_relazione group in the report variant and hides it in the sworn variant.
    ''' </summary>
    Private Sub CancellaRelazione(ByRef doc As WordDocument, asseverazione As Boolean)
        On Error Resume Next

        GruppoVisibile(doc, "cancella_relazione", Not asseverazione)

    End Sub

    ''' <summary>
    ''' Wrapper that shows or hides a named group; errors are swallowed, so a group missing from a
    ''' template is ignored.
    ''' </summary>
    Private Sub GruppoVisibile(ByRef doc As WordDocument, group As String, visibile As Boolean)
        On Error Resume Next

        GestoreSyncfusion.GruppoVisibile(doc, group, visibile)
    End Sub


#End Region

End Class
