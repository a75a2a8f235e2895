' Produces the automatic printout selected in this form, from licence check and output path
' through filling, merging and saving Word templates. It builds a certification output for each
' unit and for the building, then chooses between two engines. When forzaStampaSync is set, each
' template is compiled into a temporary file and merged into a Syncfusion WordDocument. Otherwise
' templates are loaded into an off-screen TextControl and filled by Stampa_Datigenerali. Both
' engines then add page numbers through a TextControl and save to nomeFileoutput. The run relies
' on form state set beforehand (cosastampo, the three template lists, p_ed, p_prog), updates pg,
' lbl, txText, dictCertif and risultati_2013, and closes the form at the end.
Imports TERMOLOG.Strumenti.GestoreTxtControl
Imports TERMOLOG.Strumenti.GestoreSyncfusion

Imports TXTextControl
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS

Partial Public Class FrmStampaAutomatica
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Runs when the control raises Stampa. With On Error Resume Next, a statement that fails is
    ''' skipped and execution continues with the next one, so a missing file or a failed load does
    ''' not stop the run. The save at the end reads Err.Description to detect its own failure.
    ''' </summary>
    Private Sub Stampa() Handles CtrStampaAutomatica1.Stampa
        On Error Resume Next
        ' Academy licences, and trial copies with NGP at most 10, get a message and the sample
        ' printouts only; nothing is generated.
        If Strumenti.AbilitazioneCache.Cache.Academy Or (Strumenti.Programma.IsProva And Strumenti.Programma.NGP <= 10) Then
            MsgBox(String.Format(My.Resources.Questa_funzione_non_è_disponib1, Strumenti.Programma.NomeProgramma2), MsgBoxStyle.Information, My.Resources.Attenzione)
            Strumenti.Programma.Prova_VisualizzaEsempiStampa()
            Exit Sub
        End If
        If Not CtrStampaAutomatica1.QualcosaDaStampare Then
            MsgBox(My.Resources.Non_è_stato_selezionato_nulla_, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If

        ' Reports (RELAZIONE and RELAZIONE_MODELLO) skip the dialog, so nomeFileoutput must
        ' already hold their target path. Every other kind asks for a path, with a default name
        ' picked by print kind; for example, MODELLO2_15459 proposes Stampa_Convenienza_Economica
        ' plus the document extension.
        If cosastampo <> Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE AndAlso cosastampo <> Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE_MODELLO Then
            Using FD As New SaveFileDialog
                FD.Title = My.Resources.Seleziona_il_percorso_per_salv
                FD.FileName = "Stampa_Condominio_IndiciTermicaUtile" & Strumenti.GestoreTxtControl.puntoESTENSIONE_DOC
                If cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.MODELLO2_15459 Then
                    FD.FileName = "Stampa_Convenienza_Economica" & Strumenti.GestoreTxtControl.puntoESTENSIONE_DOC
                End If
                If cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.DIAGNOSI_DINAMICA Then
                    FD.FileName = "Stampa_Diagnosi_Dinamica" & Strumenti.GestoreTxtControl.puntoESTENSIONE_DOC
                End If
                If cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.ADEMPIMENTI Then
                    FD.FileName = "Stampa_Adempimenti_Bonus_Fiscali" & Strumenti.GestoreTxtControl.puntoESTENSIONE_DOC
                End If
                Dim MyFilter As String = ""
                ' The filter text depends on whether output is DOCX; the same flag picks the Word
                ' save format at the end.
                If Strumenti.Programma.StampaConEstensioneDOCX Then
                    MyFilter = My.Resources.Documento_compatibile_con_Word
                Else
                    MyFilter = My.Resources.Documento_compatibile_con_Word0
                End If
                FD.Filter = MyFilter
                FD.InitialDirectory = Strumenti.Programma.Folder_Progetti
                ' Cancelling leaves before the cursor, the progress bar or any temp file is
                ' touched.
                If FD.ShowDialog = Windows.Forms.DialogResult.OK Then
                    nomeFileoutput = FD.FileName
                Else
                    Exit Sub
                End If
            End Using
        End If
        ' The old output is removed up front so that a file found afterwards comes from this run.
        If IO.File.Exists(nomeFileoutput) Then
            IO.File.Delete(nomeFileoutput)
        End If

        Cursor = Cursors.WaitCursor

        ' Filled by reference with the default calculation parameters; only the fallback
        ' certification outputs below, built when no regional or super-bonus mode applies, receive
        ' it.
        Dim OutputXML_IMPIANTO_ParametriDefault As New TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(OutputXML_IMPIANTO_ParametriDefault)

        ' Every step below advances pg, and each branch forces pg.Value to Maximum when it
        ' finishes, so an inexact Maximum only affects how smoothly the bar moves.
        pg = CtrStampaAutomatica1.Progress
        pg.Visible = True
        pg.Value = 0

        lbl = CtrStampaAutomatica1.ProgressLabel
        lbl.Visible = True

        ' When this procedure excludes attachments, the selected count is forced to 0 and the user
        ' is told. With nr_allegati at 0, the cover page and AllegatiRelazione steps are skipped
        ' later.
        Dim nr_allegati As Int32 = CtrStampaAutomatica1.NrAllegati
        If EscludiAllegati _
        AndAlso
        nr_allegati > 0 Then
            nr_allegati = 0
            Dim msg As String = My.Resources.Per_questa_procedura_gli_alleg
            MsgBox(msg, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

        ' A new TextControl that is never added to the form; CreateControl creates it so documents
        ' can be loaded into it. It is disposed on both save paths.
        txText = New TextControl()
        txText.CreateControl()
        Dim WordDocument As WordDocument = Nothing
        ' One flag per selectable chapter. In the TextControl paths, index i decides whether
        ' closing template i is printed, so the list needs at least as many entries as
        ' list1volta_Templatefine.
        Dim ListaDiCheckbox As List(Of Boolean) = CtrStampaAutomatica1.CapitoliSelezionati
        ' Model report: the bar's maximum is the number of ticked chapters, e.g. [True, False,
        ' True] gives 2, and clStampaRelazioneModello produces the whole body.
        If cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE_MODELLO Then
            pg.Maximum = 0
            For indexChk As Int16 = 0 To ListaDiCheckbox.Count - 1
                If ListaDiCheckbox(indexChk) = True Then
                    pg.Maximum += 1
                End If
            Next
            ' Sends the end of the run through the Syncfusion save, where WordDocument is styled
            ' and saved.
            forzaStampaSync = True
            If IO.File.Exists(nomeFileoutput) Then
                IO.File.Delete(nomeFileoutput)
            End If
            Dim cls As New clStampaRelazioneModello(pg)
            ' StampaTutto returns a file name that is combined with the temp folder and appended
            ' through AccodaFile, starting from a WordDocument that is still Nothing here.
            Strumenti.GestoreSyncfusion.AccodaFile(WordDocument, IO.Path.Combine(Archivi.ClGlobal.folderTemp, cls.StampaTutto(ListaDiCheckbox, nomeFileoutput)))
            pg.Value = pg.Maximum
            If nr_allegati > 0 Then
                ' The attachments cover page is appended only if its template file exists.
                Dim NomeFile As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Copertina_allegati.doc")
                If IO.File.Exists(NomeFile) Then
                    Strumenti.GestoreSyncfusion.AccodaFile(WordDocument, NomeFile)
                End If
                Archivi.clDati.AggiornaStruttureUtilizzate_ProprietaProgetto_QualiAllegatiStampare(p_folderTemp, p_prog)
            End If
        Else
            Select Case cosastampo
                Case Archivi.ClGlobal.E_COSA_STAMPO.ASSEVERAZIONE
                    pg.Maximum = 20
                Case Archivi.ClGlobal.E_COSA_STAMPO.ASSEVERAZIONE
                    lbl.Text = My.Resources.Stampa_asseverazione
                    pg.Maximum = 70
                Case Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE
                    forzaStampaSync = True
                    ' The maximum mirrors the increments below: five fixed steps, one per unit
                    ' while certifications load, one before the templates, and one per compiled
                    ' template. With 3 units and 2 opening, 4 per-unit and 1 closing template, it
                    ' is 6+3+2+4*3+1 = 24 without central heating, and 6+3+2+4+1 = 16 with it,
                    ' since per-unit templates are then counted once.
                    pg.Maximum = 6 + p_ed.UnitàImmobiliari.Count + list1volta_Templateinizio.Count +
                              listxUI_Template.Count * IIf(p_ed.CENTRALIZZATO_Riscaldamento, 1, p_ed.UnitàImmobiliari.Count) +
                              list1volta_Templatefine.Count
                Case Archivi.ClGlobal.E_COSA_STAMPO.MODELLO2_15459
                    lbl.Text = My.Resources.Stampa_modello_2
                    pg.Maximum = 20
                Case Archivi.ClGlobal.E_COSA_STAMPO.DIAGNOSI_DINAMICA
                    lbl.Text = "Stampa diagnosi dinamica"
                    pg.Maximum = 20
                    ' For dynamic diagnosis, the hourly engine's daily means and yearly values are
                    ' computed, and its charts exported through a temporary climate-data control,
                    ' before any template is filled.
                    MotoreOrario.MedieGiornaliere()
                    MotoreOrario.ValoriAnnuali()
                    Using w As New ArchiviUI.MotoreOrario.ctrMotoreOrario_DatiClimatici()
                        w.MotoreOrario = MotoreOrario
                        w.New_Load()
                        w.EsportazioneGraficiStampa()
                    End Using
                Case Archivi.ClGlobal.E_COSA_STAMPO.ADEMPIMENTI
                    pg.Maximum = 20
            End Select

            ' Each Increment is followed by Refresh so the bar repaints during the long run.
            pg.Increment(1)
            pg.Refresh()

            Dim ListadiFile_Relazione As New List(Of String)

            ' Field dictionaries for the building as a whole, under the Edificio key. Branches
            ' that print per unit swap them for the unit's own dictionaries, looked up by unit
            ' name.
            Dim dFromEd = CtrStampaAutomatica1.Dictionary("Edificio")
            pg.Increment(1)
            pg.Refresh()

            Dim dImposizioniFromEd = CtrStampaAutomatica1.Dictionaryim("Edificio")
            pg.Increment(1)
            pg.Refresh()

            ' dictCertif maps each unit GUID, plus the building GUID, to a certification output
            ' loaded from XML. Constructor arguments follow the project mode: regional calculation
            ' passes the VERIFICHE scenario, and a super-bonus certifier passes the chosen
            ' scenario GUID, or an empty one when none is set. Any other project passes the
            ' default parameters filled above.
            dictCertif = New Dictionary(Of String, Archivi.clCertificazione_OUTPUT)
            Dim SuperBonus_CertificazioneOutput As Archivi.clCertificazione_OUTPUT = Nothing
            For Each ui In p_ed.UnitàImmobiliari
                If Archivi.ClGlobal.prog.Permetto_CalcoloRegionale Then
                    SuperBonus_CertificazioneOutput = New Archivi.clCertificazione_OUTPUT(ui.Nome, Archivi.ClGlobal.folderTemp, ui.GUID, False, False, False, False, "VERIFICHE", New Archivi.ClGlobal.E_COSA_CALCOLO, False)
                ElseIf Archivi.ClGlobal.prog.SuperBonusCertificatore Then
                    If String.IsNullOrEmpty(Archivi.ClGlobal.prog.SuperBonus_GUID_Scenario) Then
                        SuperBonus_CertificazioneOutput = New Archivi.clCertificazione_OUTPUT(ui.Nome, Archivi.ClGlobal.folderTemp, ui.GUID, False, False, False, False, "", New Archivi.ClGlobal.E_COSA_CALCOLO, False)
                    Else
                        SuperBonus_CertificazioneOutput = New Archivi.clCertificazione_OUTPUT(ui.Nome, Archivi.ClGlobal.folderTemp, ui.GUID, False, False, True, False, Archivi.ClGlobal.prog.SuperBonus_GUID_Scenario, New Archivi.ClGlobal.E_COSA_CALCOLO, False)
                    End If
                Else
                    SuperBonus_CertificazioneOutput = New Archivi.clCertificazione_OUTPUT("", p_folderTemp, ui.GUID, False, False, False, False, "", OutputXML_IMPIANTO_ParametriDefault, False)
                End If


                SuperBonus_CertificazioneOutput.CaricaDaXML()
                ' Dictionary.Add fails on a repeated GUID; under On Error Resume Next that Add is
                ' skipped and the first entry stays.
                dictCertif.Add(ui.GUID, SuperBonus_CertificazioneOutput)
                pg.Increment(1)
                pg.Refresh()
            Next
            Archivi.clDati.AggiornaStruttureUtilizzate_ProprietaProgetto_QualiAllegatiStampare(p_folderTemp, p_prog)
            pg.Increment(1)
            pg.Refresh()

            ' The building-level output uses the same choice of scenario as the units, except that
            ' super-bonus designers also pass VERIFICHE.
            If Archivi.ClGlobal.prog.Permetto_CalcoloRegionale Then
                SuperBonus_CertificazioneOutput = New Archivi.clCertificazione_OUTPUT("", p_folderTemp, Archivi.ClGlobal.edificio.GUID, False, False, False, False, "VERIFICHE", New Archivi.ClGlobal.E_COSA_CALCOLO, False)
            Else
                If Archivi.ClGlobal.prog.SuperBonusCertificatore Then
                    SuperBonus_CertificazioneOutput = New Archivi.clCertificazione_OUTPUT("", p_folderTemp, Archivi.ClGlobal.edificio.GUID, False, False, True, False, Archivi.ClGlobal.prog.SuperBonus_GUID_Scenario, New Archivi.ClGlobal.E_COSA_CALCOLO, False)
                Else
                    If Archivi.ClGlobal.prog.SuperBonusProgettista Then
                        SuperBonus_CertificazioneOutput = New Archivi.clCertificazione_OUTPUT("", p_folderTemp, Archivi.ClGlobal.edificio.GUID, False, False, False, False, "VERIFICHE", New Archivi.ClGlobal.E_COSA_CALCOLO, False)
                    Else
                        SuperBonus_CertificazioneOutput = New Archivi.clCertificazione_OUTPUT("", p_folderTemp, p_ed.GUID, False, False, False, False, "", OutputXML_IMPIANTO_ParametriDefault, False)
                    End If
                End If
            End If


            SuperBonus_CertificazioneOutput.CaricaDaXML()
            ' Stored under edificio.GUID, the key the single-pass branch reads back into
            ' risultati_2013.
            dictCertif.Add(Archivi.ClGlobal.edificio.GUID, SuperBonus_CertificazioneOutput)
            pg.Increment(1)
            pg.Refresh()

            ' isConvenienza selects the single-pass layout, where every template is filled once
            ' with the first unit and the building results. It is set for dynamic diagnosis and
            ' model 2, for bonus-only projects with more than one unit, and for other projects
            ' with central heating. For example, a bonus-only project with one unit printing
            ' RELAZIONE stays False and is printed per unit.
            Dim isConvenienza As Boolean = False
            If cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.DIAGNOSI_DINAMICA _
            OrElse cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.MODELLO2_15459 Then
                isConvenienza = True
            End If

            If Archivi.ClGlobal.prog.SoloBonusFiscali Then
                If Archivi.ClGlobal.edificio.UnitàImmobiliari.Count > 1 Then
                    isConvenienza = True
                End If
            Else
                If p_ed.CENTRALIZZATO_Riscaldamento Then isConvenienza = True
            End If
            If isConvenienza Then
                risultati_2013 = dictCertif(Archivi.ClGlobal.edificio.GUID)
                Dim PHVsLorda As Double
                Dim PHVfabbisognoAnnuo As Double
                Dim PHVpotenzaEffettiva As Double
                ' The building's photovoltaic effective power and gross area are computed once and
                ' passed to every template of this branch.
                p_ed.SolariFotovoltaici.PHVpotenzaEffettiva_PHVsLorda_PHVfabbisognoAnnuo(PHVpotenzaEffettiva, PHVsLorda, PHVfabbisognoAnnuo, False, p_ed.GUID, True, p_folderTemp)

                pg.Increment(1)
                pg.Refresh()
                ' Syncfusion single pass: each template is compiled into its own numbered temp
                ' file, e.g. the second opening template becomes tempL10_inizio_1.doc. Only files
                ' for which compilaTemplate returns True are merged.
                If forzaStampaSync Then
                    WordDocument = New WordDocument
                    Dim ListaDiFileTempDaStampare As New List(Of String)
                    For index As Int32 = 0 To list1volta_Templateinizio.Count - 1
                        Dim FileTemplate As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "tempL10_inizio_" & index.ToString & ".doc")
                        If compilaTemplate(list1volta_Templateinizio(index), FileTemplate, dFromEd, dImposizioniFromEd, p_ed.UnitàImmobiliari(0), risultati_2013, p_prog.Decreto, p_prog.IsVerificatoMotoreCENED2, PHVpotenzaEffettiva, PHVsLorda) Then
                            ListaDiFileTempDaStampare.Add(FileTemplate)
                        End If
                        pg.Increment(1)
                        pg.Refresh()
                    Next
                    For index As Int32 = 0 To listxUI_Template.Count - 1
                        Dim FileTemplate As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "tempL10_capitoli_" & index.ToString & ".doc")
                        If compilaTemplate(listxUI_Template(index), FileTemplate, dFromEd, dImposizioniFromEd, p_ed.UnitàImmobiliari(0), risultati_2013, p_prog.Decreto, p_prog.IsVerificatoMotoreCENED2, PHVpotenzaEffettiva, PHVsLorda) Then
                            ListaDiFileTempDaStampare.Add(FileTemplate)
                        End If
                        pg.Increment(1)
                        pg.Refresh()
                    Next

                    For index As Int32 = 0 To list1volta_Templatefine.Count - 1
                        Dim FileTemplate As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "tempL10_fine_" & index.ToString & ".doc")
                        If compilaTemplate(list1volta_Templatefine(index), FileTemplate, dFromEd, dImposizioniFromEd, p_ed.UnitàImmobiliari(0), risultati_2013, p_prog.Decreto, p_prog.IsVerificatoMotoreCENED2, PHVpotenzaEffettiva, PHVsLorda) Then
                            ListaDiFileTempDaStampare.Add(FileTemplate)
                        End If
                        pg.Increment(1)
                        pg.Refresh()
                    Next
                    ' The first existing file becomes the base document and later ones are
                    ' appended with breakIfLastPage False; a listed file that is missing is
                    ' skipped.
                    Dim PrimoDoc As Boolean = True
                    Dim breakIfLastPage As Boolean = False
                    For Each Fileinstampa As String In ListaDiFileTempDaStampare
                        If IO.File.Exists(Fileinstampa) Then
                            If PrimoDoc = True Then
                                Strumenti.GestoreSyncfusion.CaricaFile(WordDocument, IO.Path.Combine(Archivi.ClGlobal.folderTemp, Fileinstampa))
                                PrimoDoc = False
                            Else
                                Strumenti.GestoreSyncfusion.AccodaFile(WordDocument, IO.Path.Combine(Archivi.ClGlobal.folderTemp, Fileinstampa), breakIfLastPage)
                            End If
                        End If
                    Next

                    ' The output is removed again before the merged document is saved to it.
                    If IO.File.Exists(nomeFileoutput) Then
                        IO.File.Delete(nomeFileoutput)
                    End If

                    ' Temp files are deleted only after the merge loop has read every one of them.
                    For Each Fileinstampa As String In ListaDiFileTempDaStampare
                        IO.File.Delete(Fileinstampa)
                    Next
                    pg.Value = pg.Maximum
                Else
                    ' TextControl single pass: templates are loaded unfilled, the first with
                    ' CaricaFile and the rest appended, then filled all at once by
                    ' Stampa_Datigenerali below.
                    For index As Int32 = 0 To list1volta_Templateinizio.Count - 1
                        Dim file As String = list1volta_Templateinizio(index)
                        If index = 0 Then
                            Strumenti.GestoreTxtControl.CaricaFile(txText, file)
                        Else
                            Strumenti.GestoreTxtControl.AccodaFile(txText, file)
                        End If
                    Next
                    txText.Selection.Start = 0

                    pg.Increment(1)
                    pg.Refresh()

                    For index As Int32 = 0 To listxUI_Template.Count - 1
                        Dim file As String = listxUI_Template(index)
                        ' Per-unit templates start the document only when there are no opening
                        ' templates; the extra argument is True when the list holds more than one
                        ' template.
                        If list1volta_Templateinizio.Count = 0 And index = 0 Then
                            Strumenti.GestoreTxtControl.CaricaFile(txText, listxUI_Template(0), IIf(listxUI_Template.Count > 1, True, False))
                        Else
                            Strumenti.GestoreTxtControl.AccodaFile(txText, file)
                        End If
                    Next
                    txText.Selection.Start = 0

                    For index As Int32 = 0 To list1volta_Templatefine.Count - 1
                        ' A cleared checkbox skips the closing template with the same index; a
                        ' Nothing list prints them all.
                        If ListaDiCheckbox IsNot Nothing Then
                            If ListaDiCheckbox(index) = False Then
                                Continue For
                            End If
                        End If

                        Dim file As String = list1volta_Templatefine(index)
                        Strumenti.GestoreTxtControl.AccodaFile(txText, file)
                    Next

                    If nr_allegati > 0 Then
                        Dim NomeFile As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Copertina_allegati.doc")
                        ' A page break separates the body from the attachments cover page.
                        InterruzionePagina(txText)
                        Strumenti.GestoreTxtControl.AccodaFile(txText, NomeFile)
                    End If

                    txText.Selection.Start = 0

                    ' A dynamic diagnosis aimed at one unit (GUID_Diagnosi differs from the
                    ' building GUID) takes its data from the unit Find returns for that GUID;
                    ' otherwise the first unit is used.
                    If cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.DIAGNOSI_DINAMICA _
                    AndAlso GUID_Diagnosi <> p_ed.GUID Then
                        Stampa_Datigenerali(p_ed.UnitàImmobiliari.Find(GUID_Diagnosi), dFromEd, dImposizioniFromEd, PHVpotenzaEffettiva, PHVsLorda)
                    Else
                        Stampa_Datigenerali(p_ed.UnitàImmobiliari(0), dFromEd, dImposizioniFromEd, PHVpotenzaEffettiva, PHVsLorda)
                    End If
                    pg.Value = pg.Maximum
                End If
            ElseIf forzaStampaSync Then
                ' Syncfusion per-unit path: opening templates use the first unit's dictionaries
                ' and zero photovoltaic values, each printed unit gets its own copy of every
                ' per-unit template, and closing templates switch back to the first unit's
                ' dictionaries.
                WordDocument = New WordDocument
                pg.Increment(1)
                pg.Refresh()
                Dim ListaDiFileTempDaStampare As New List(Of String)
                dFromEd = CtrStampaAutomatica1.Dictionary(p_ed.UnitàImmobiliari(0).Nome)
                dImposizioniFromEd = CtrStampaAutomatica1.Dictionaryim(p_ed.UnitàImmobiliari(0).Nome)
                For index As Int32 = 0 To list1volta_Templateinizio.Count - 1
                    Dim FileTemplate As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "tempL10_inizio_" & index.ToString & ".doc")
                    If compilaTemplate(list1volta_Templateinizio(index), FileTemplate, dFromEd, dImposizioniFromEd, p_ed.UnitàImmobiliari(0), risultati_2013, p_prog.Decreto, p_prog.IsVerificatoMotoreCENED2, 0, 0) Then
                        ListaDiFileTempDaStampare.Add(FileTemplate)
                    End If
                    pg.Increment(1)
                    pg.Refresh()
                Next
                For Iui As Int32 = 0 To p_ed.UnitàImmobiliari.Count - 1
                    ' A unit is skipped in super-bonus projects when it is not marked for a
                    ' super-bonus intervention, or when GUIDsolo1UI is set and does not list its
                    ' GUID. Skipped units add nothing to the bar.
                    If p_prog.SuperBonus _
                    AndAlso p_ed.UnitàImmobiliari(Iui).Dati_Aggiuntivi.InterventoSuperBonus = False Then Continue For
                    If Not IsNothing(CtrStampaAutomatica1.GUIDsolo1UI) _
                    AndAlso CtrStampaAutomatica1.GUIDsolo1UI.Contains(p_ed.UnitàImmobiliari(Iui).GUID) = False Then Continue For
                    dFromEd = CtrStampaAutomatica1.Dictionary(p_ed.UnitàImmobiliari(Iui).Nome)
                    dImposizioniFromEd = CtrStampaAutomatica1.Dictionaryim(p_ed.UnitàImmobiliari(Iui).Nome)
                    ' risultati_2013 switches to this unit's certification output before its
                    ' templates are compiled.
                    risultati_2013 = dictCertif(p_ed.UnitàImmobiliari(Iui).GUID)
                    Dim PHVpotenzaEff As Double
                    Dim PHVlordo As Double
                    Dim PHV_fabb As Double
                    p_ed.SolariFotovoltaici.PHVpotenzaEffettiva_PHVsLorda_PHVfabbisognoAnnuo(PHVpotenzaEff, PHVlordo, PHV_fabb, False, p_ed.UnitàImmobiliari(Iui).GUID, False, p_folderTemp)
                    For Iut As Int32 = 0 To listxUI_Template.Count - 1
                        ' The unit GUID in the temp name keeps each unit's copies apart, e.g.
                        ' tempL10_<GUID>_0.doc for its first template.
                        Dim FileTemplate As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "tempL10_" & p_ed.UnitàImmobiliari(Iui).GUID & "_" & Iut.ToString & ".doc")
                        If compilaTemplate(listxUI_Template(Iut), FileTemplate, dFromEd, dImposizioniFromEd, p_ed.UnitàImmobiliari(Iui), risultati_2013, p_prog.Decreto, p_prog.IsVerificatoMotoreCENED2, PHVpotenzaEff, PHVlordo) Then
                            ListaDiFileTempDaStampare.Add(FileTemplate)
                        End If
                        pg.Increment(1)
                        pg.Refresh()
                    Next
                Next

                dFromEd = CtrStampaAutomatica1.Dictionary(p_ed.UnitàImmobiliari(0).Nome)
                dImposizioniFromEd = CtrStampaAutomatica1.Dictionaryim(p_ed.UnitàImmobiliari(0).Nome)
                For index2 As Int32 = 0 To list1volta_Templatefine.Count - 1
                    Dim FileTemplate As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "tempL10_fine_" & index2.ToString & ".doc")
                    If compilaTemplate(list1volta_Templatefine(index2), FileTemplate, dFromEd, dImposizioniFromEd, p_ed.UnitàImmobiliari(0), risultati_2013, p_prog.Decreto, p_prog.IsVerificatoMotoreCENED2, 0, 0) Then
                        ListaDiFileTempDaStampare.Add(FileTemplate)
                    End If
                    pg.Increment(1)
                    pg.Refresh()
                Next
                Dim PrimoDoc As Boolean = True
                Dim breakIfLastPage As Boolean = False
                For Each filename In ListaDiFileTempDaStampare
                    If IO.File.Exists(filename) Then
                        If PrimoDoc = True Then
                            Strumenti.GestoreSyncfusion.CaricaFile(WordDocument, IO.Path.Combine(Archivi.ClGlobal.folderTemp, filename))
                            PrimoDoc = False
                        Else
                            Strumenti.GestoreSyncfusion.AccodaFile(WordDocument, IO.Path.Combine(Archivi.ClGlobal.folderTemp, filename), breakIfLastPage)
                        End If
                    End If
                Next

                If IO.File.Exists(nomeFileoutput) Then
                    IO.File.Delete(nomeFileoutput)
                End If
                For Each filename In ListaDiFileTempDaStampare
                    IO.File.Delete(filename)
                Next
                pg.Value = pg.Maximum
            Else
                ' TextControl per-unit path: the opening section, each unit's section and the
                ' closing section are built in txText, filled and saved as separate temp
                ' documents. These are listed in ListadiFile_Relazione and combined by
                ' CaricaListaDocsNelTxt.
                For index As Int32 = 0 To list1volta_Templateinizio.Count - 1
                    If index = 0 Then
                        Strumenti.GestoreTxtControl.CaricaFile(txText, list1volta_Templateinizio(0), IIf(list1volta_Templateinizio.Count > 1, True, False))
                    Else
                        Dim myfile As String = list1volta_Templateinizio(index)
                        Strumenti.GestoreTxtControl.AccodaFile(txText, myfile)
                    End If
                Next
                txText.Selection.Start = 0

                ' The opening section is filled with the first unit's data and zero photovoltaic
                ' values, then saved as init_relazione.doc.
                If list1volta_Templateinizio.Count > 0 Then
                    dFromEd = CtrStampaAutomatica1.Dictionary(p_ed.UnitàImmobiliari(0).Nome)
                    dImposizioniFromEd = CtrStampaAutomatica1.Dictionaryim(p_ed.UnitàImmobiliari(0).Nome)
                    Stampa_Datigenerali(p_ed.UnitàImmobiliari(0), dFromEd, dImposizioniFromEd, 0, 0)

                    Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(p_folderTemp, "init_relazione.doc"))
                    ListadiFile_Relazione.Add(IO.Path.Combine(p_folderTemp, "init_relazione.doc"))

                End If

                ' Each selected unit restarts txText from the first per-unit template, is filled
                ' with its own dictionaries, certification output and photovoltaic values, and is
                ' saved as <GUID>_relazione.doc.
                For Iui As Int32 = 0 To p_ed.UnitàImmobiliari.Count - 1
                    If Not IsNothing(CtrStampaAutomatica1.GUIDsolo1UI) _
                    AndAlso CtrStampaAutomatica1.GUIDsolo1UI.Contains(p_ed.UnitàImmobiliari(Iui).GUID) = False Then Continue For
                    For Iut As Int32 = 0 To listxUI_Template.Count - 1
                        If Iut = 0 Then
                            Strumenti.GestoreTxtControl.CaricaFile(txText, listxUI_Template(0), IIf(listxUI_Template.Count > 1, True, False))
                        Else
                            Dim myfile As String = listxUI_Template(Iut)
                            Strumenti.GestoreTxtControl.AccodaFile(txText, myfile)
                        End If
                    Next
                    txText.Selection.Start = 0

                    dFromEd = CtrStampaAutomatica1.Dictionary(p_ed.UnitàImmobiliari(Iui).Nome)
                    dImposizioniFromEd = CtrStampaAutomatica1.Dictionaryim(p_ed.UnitàImmobiliari(Iui).Nome)
                    risultati_2013 = dictCertif(p_ed.UnitàImmobiliari(Iui).GUID)
                    Dim PHVpotenzaEff As Double
                    Dim PHVlordo As Double
                    Dim PHV_fabb As Double
                    p_ed.SolariFotovoltaici.PHVpotenzaEffettiva_PHVsLorda_PHVfabbisognoAnnuo(PHVpotenzaEff, PHVlordo, PHV_fabb, False, p_ed.UnitàImmobiliari(Iui).GUID, False, p_folderTemp)
                    Stampa_Datigenerali(p_ed.UnitàImmobiliari(Iui), dFromEd, dImposizioniFromEd, PHVpotenzaEff, PHVlordo)

                    Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(p_folderTemp, p_ed.UnitàImmobiliari(Iui).GUID & "_relazione.doc"))
                    ListadiFile_Relazione.Add(IO.Path.Combine(p_folderTemp, p_ed.UnitàImmobiliari(Iui).GUID & "_relazione.doc"))
                Next
                ' primaFine marks the first closing template actually printed; unticked chapters
                ' can skip index 0, and the first kept template must be loaded rather than
                ' appended.
                Dim primaFine As Boolean = True

                For index As Int32 = 0 To list1volta_Templatefine.Count - 1
                    If ListaDiCheckbox IsNot Nothing Then
                        If ListaDiCheckbox(index) = False Then
                            Continue For
                        End If
                    End If
                    If primaFine Then
                        primaFine = False
                        Strumenti.GestoreTxtControl.CaricaFile(txText, list1volta_Templatefine(index), IIf(list1volta_Templatefine.Count > 1, True, False))
                    Else
                        Dim myfile As String = list1volta_Templatefine(index)
                        Strumenti.GestoreTxtControl.AccodaFile(txText, myfile)
                    End If
                Next

                If nr_allegati > 0 Then
                    Dim NomeFile As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Copertina_allegati.doc")
                    InterruzionePagina(txText)
                    Strumenti.GestoreTxtControl.AccodaFile(txText, NomeFile)
                End If

                txText.Selection.Start = 0

                ' Closing pages are filled with the first unit's data and zero photovoltaic
                ' values.
                dFromEd = CtrStampaAutomatica1.Dictionary(p_ed.UnitàImmobiliari(0).Nome)
                dImposizioniFromEd = CtrStampaAutomatica1.Dictionaryim(p_ed.UnitàImmobiliari(0).Nome)
                Stampa_Datigenerali(p_ed.UnitàImmobiliari(0), dFromEd, dImposizioniFromEd, 0, 0)

                Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(p_folderTemp, "finale_relazione.doc"))
                ListadiFile_Relazione.Add(IO.Path.Combine(p_folderTemp, "finale_relazione.doc"))

                ' Files are combined in the order they were added: opening, units in list order,
                ' closing.
                CaricaListaDocsNelTxt(txText, ListadiFile_Relazione)
                pg.Value = pg.Maximum
            End If

        End If

        ' Report runs are passed to Stat_L10 with a statistics category, customer details from
        ' Strumenti.Abilitazione and the region and municipality; isSuperBonus is True for
        ' super-bonus certifiers and designers.
        If cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE _
        Then
            Dim nr_statistica As TERMOLOG.Strumenti.Statistica.E_STATISTICA
            Dim isSuperBonus As Boolean = False
            If Archivi.ClGlobal.prog.SuperBonusCertificatore Then
                nr_statistica = Strumenti.Statistica.E_STATISTICA.TERMOLOG_SUPERBONUS
                isSuperBonus = True
            Else
                If Archivi.ClGlobal.prog.SuperBonusProgettista Then
                    nr_statistica = Strumenti.Statistica.E_STATISTICA.TERMOLOG_SUPERBONUS
                    isSuperBonus = True
                Else
                    nr_statistica = Strumenti.Statistica.E_STATISTICA.TERMOLOG_SUPERBONUS
                End If
            End If
            Strumenti.Statistica.Stat_L10(nr_statistica,
                                          Strumenti.Abilitazione.EmailCliente,
                                                     Strumenti.Abilitazione.CodiceClienteStrong, Archivi.ClGlobal.prog.istanzaComune.Regione & " : " & Archivi.ClGlobal.prog.Comune, isSuperBonus)
        End If

        ' Attachments are added after the body, under a label chosen by print kind; on the
        ' TextControl path, empty pages are removed afterwards.
        If nr_allegati > 0 Then
            Select Case cosastampo
                Case Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE,
                     Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE_MODELLO,
                     Archivi.ClGlobal.E_COSA_STAMPO.ADEMPIMENTI
                    lbl.Text = My.Resources.Stampa_allegati_relazione
                Case Archivi.ClGlobal.E_COSA_STAMPO.ASSEVERAZIONE,
                         Archivi.ClGlobal.E_COSA_STAMPO.MODELLO2_15459,
                         Archivi.ClGlobal.E_COSA_STAMPO.DIAGNOSI_DINAMICA
                    lbl.Text = My.Resources.Stampa_allegati
            End Select

            AllegatiRelazione(WordDocument)

            If Not forzaStampaSync Then
                RemoveEmptyPages(txText)
            End If

        End If
        ' Syncfusion finish: the TextControl is disposed and styles are applied. When the control
        ' reports a change, every style whose name contains the fixed marker text takes the chosen
        ' colour and font.
        If forzaStampaSync Then
            txText.Dispose()


            ApplicaStile(WordDocument)

            If CtrStampaAutomatica1.Modificato Then
                For Each Style As Syncfusion.DocIO.DLS.Style In WordDocument.Styles
                    If Style.Name.Contains("Termolog") Then
                        Style.CharacterFormat.TextColor = CtrStampaAutomatica1.BottoneStyle.ForeColor
                        Style.CharacterFormat.Font = CtrStampaAutomatica1.BottoneStyle.Font
                    End If
                Next
                WordDocument.SaveOptions.MaintainCompatibilityMode = CtrStampaAutomatica1.Modificato
            End If

            ' Saved as DOCX or DOC according to the flag that set the file filter, then closed
            ' before the file is reopened.
            WordDocument.Save(nomeFileoutput, CType(IIf(Strumenti.Programma.StampaConEstensioneDOCX, FormatType.Docx, FormatType.Doc), FormatType))
            WordDocument.Close()


            ' Page numbers are added through a TextControl on both paths, so the saved Word file
            ' is reopened, numbered and saved over itself.
            Dim txt1 As New TextControl
            txt1.CreateControl()
            Strumenti.GestoreTxtControl.CaricaFile(txt1, nomeFileoutput)
            aggiungiNumeroDiPagina(txt1)
            Strumenti.GestoreTxtControl.SalvaFile(txt1, nomeFileoutput)
            txt1.Dispose()
        Else
            aggiungiNumeroDiPagina(txText)

            ' Err is cleared so that Err.Description reports only a failure of this save; On Error
            ' Resume Next stops a failed save from raising.
            Err.Clear()
            Strumenti.GestoreTxtControl.SalvaFile(txText, nomeFileoutput)
            If Err.Description <> "" Then
                Strumenti.LogWriter.Log.WriteMessage(Err.Description, TraceEventType.Error)
                ' For errors that ErroreSalvataggio recognises, the user may retry as PDF in the
                ' same folder with the same base name, e.g. Report.doc becomes Report.pdf; any
                ' existing file of that name is removed first.
                If Strumenti.GestoreTxtControl.ErroreSalvataggio(Err.Description) Then
                    Err.Clear()
                    If MsgBox(My.Resources.Sto_riscontrando_difficoltà_a_ & vbCrLf & My.Resources.Vuoi_provare_a_salvarlo_in_for, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                        nomeFileoutput = IO.Path.Combine(IO.Path.GetDirectoryName(nomeFileoutput), IO.Path.GetFileNameWithoutExtension(nomeFileoutput) & ".pdf")
                        If IO.File.Exists(nomeFileoutput) Then
                            IO.File.Delete(nomeFileoutput)
                        End If
                        Strumenti.GestoreTxtControl.SalvaFile(txText, nomeFileoutput)
                    End If
                End If
            End If
            txText.Dispose()
        End If
        ' The cursor is restored and the bar completed whichever path ran.
        pg.Increment(1)
        pg.Refresh()
        Cursor = Cursors.Default
        pg.Value = pg.Maximum
        Cursor = Cursors.Default
        ' Only print kinds that asked for a path offer to open the result; reports go straight on
        ' to closing the form.
        If cosastampo <> Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE _
        AndAlso cosastampo <> Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE_MODELLO Then
            If MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                Process.Start(nomeFileoutput)
            End If
        End If
        ' WordDocument is disposed if a Syncfusion path created it, and the form then closes.
        If Not WordDocument Is Nothing Then
            WordDocument.Dispose()
            WordDocument = Nothing
        End If
        Me.Close()
    End Sub

End Class
