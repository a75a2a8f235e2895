' Builds the appendix documents of a diagnosis report and fills in its climate-data chapter. Each
' appendix routine walks the project's 1-based structure table and picks the used structures of
' one kind; some kinds also take structures listed as improved. All of them apply the same print
' filter. A per-structure printer writes a file to the temp folder, and that file is appended to
' an off-screen TX Text Control document saved under a fixed name in the same folder. The scenario
' routine prints each selected scenario to its own temp file and joins them with page breaks. The
' climate routine mail-merges two tables into a Word template with Syncfusion DocIO, then reopens
' the template in TX Text Control to place chart images at named fields.
Imports System.IO
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Strumenti
Imports TXTextControl

Partial Public Class clDiagnosiPerStampa


#Region "Allegati"

    ''' <summary>
    ''' Prints every selected scenario that matches the project's dynamic or static mode into a
    ''' numbered temp file. It then merges those files, in selection order, into the single document
    ''' at docScenari, replacing any existing file there, and removes the temp files afterwards. If
    ''' no scenario matches, an empty control is saved.
    ''' </summary>
    Private Sub stampaCap8Relazione(ByRef docScenari As String)

        Dim ctrl As New TXTextControl.TextControl
        ' Forces the control's handle to be created, so it can load and save documents without
        ' ever being placed on a form.
        ctrl.CreateControl()
        Dim boolPrima As Boolean = True
        Dim listaFilesDaAggiungere As New List(Of String)
        Dim indice As Integer = 1
        ' The outer loop runs over the selected GUIDs, so the merged output follows the selection
        ' order, not the order of pScenari. A GUID listed twice is printed twice, under two
        ' indices.
        For Each scenarioGUID As String In Me.listaGUIDScenariSelezionati
            For Each SCE As Certificazione.Scenario In Me.pScenari
                ' Static projects skip dynamic scenarios, and dynamic projects skip static ones. A
                ' selected GUID whose scenario has the other mode therefore produces no file and
                ' uses up no index.
                If Not ClGlobal.prog.isDinamico AndAlso SCE.Dinamico Then
                    Continue For
                ElseIf ClGlobal.prog.isDinamico AndAlso Not SCE.Dinamico Then
                    Continue For
                End If
                If SCE.GUID = scenarioGUID Then
                    Dim nomeFile As String
                    ' The index is shared by the file name and the label passed to StampaScenario.
                    ' For example, the second matching scenario writes Diagnosi_scenario_2.doc and
                    ' is labelled "2".
                    nomeFile = Path.Combine(ClGlobal.folderTemp, "Diagnosi_scenario_" & indice & ".doc")
                    Me.StampaScenario(SCE, SCE.GUID, Me.pGUID_CERTIFICAZIONE, True, nomeFile, indice.ToString)
                    If File.Exists(nomeFile) Then
                        listaFilesDaAggiungere.Add(nomeFile)
                    End If
                    ' Incremented only for a matching scenario, so numbering stays contiguous even
                    ' when the print produced no file.
                    indice += 1
                End If
            Next
        Next

        For Each strFile As String In listaFilesDaAggiungere
            If Not File.Exists(strFile) Then Continue For
            ' The first existing file is loaded as the base document. Every later one is appended
            ' after a page break, so scenarios never share a page.
            If boolPrima Then
                ' strFile is already a full path, and Path.Combine returns a rooted second
                ' argument unchanged, so the temp folder is not added twice.
                GestoreTxtControl.CaricaFile(ctrl, Path.Combine(ClGlobal.folderTemp, strFile), False)
                boolPrima = False
            Else

                GestoreTxtControl.InterruzionePagina(ctrl)
                GestoreTxtControl.AccodaFile(ctrl, Path.Combine(ClGlobal.folderTemp, strFile), True)
            End If
        Next
        ' The old output is removed before saving so the result holds only this run's scenarios.
        If File.Exists(docScenari) Then
            File.Delete(docScenari)
        End If
        GestoreTxtControl.SalvaFile(ctrl, docScenari)
        ctrl.Dispose()
        ' Temp files are cleaned only after the control that read them has been disposed.
        Me.pulisciTemp(listaFilesDaAggiungere)

    End Sub

    ''' <summary>
    ''' Builds AllegatoPontiTermici.doc from the used thermal bridges of the structure table. Each
    ''' bridge's details are taken from the matching entry in pons, bridges marked FEM are skipped,
    ''' and each remaining bridge is printed with the method its calculation type requires.
    ''' </summary>
    Private Sub allegatoPontiTermici(pons As Archivi.Elementi.clCollezionePontiTermici)
        ' With Resume Next, a failing statement is skipped and execution continues. One bridge
        ' that fails to print therefore does not stop the loop, and the final save still runs.
        On Error Resume Next
        Dim prog As clProgetto = ClGlobal.prog
        Dim cartella As String = ClGlobal.folderTemp
        Dim nomeFile As String = ""
        Dim aggiungi As Integer
        Dim ctrl As New TXTextControl.TextControl
        ctrl.CreateControl()
        ' Clears files with this prefix left in the temp folder, so only files printed now can be
        ' picked up.
        Me.cancellaFileCheInizianoCon(cartella, "PonteTermico_")
        ' The counter starts at the number of bridges and drops once per bridge processed. The
        ' append flag below is True only when it reaches 1. With 3 bridges, the calls pass False,
        ' False, True.
        aggiungi = prog.IstanzaProprieta.ContaPonti
        Dim i As Integer
        ' The structure table is 1-based, running from 1 to gb_numStrutture.
        For i = 1 To prog.IstanzaProprieta.gb_numStrutture
            Select Case prog.IstanzaProprieta.gb_Strutture(i).Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                    If Not prog.IstanzaProprieta.gb_Strutture(i).utilizzata Then Continue For
                    Dim pontino As Archivi.Elementi.PonteTermico = Nothing
                    ' Linear search of pons by id. If no entry matches, pontino stays Nothing.
                    For indicePonte As Integer = 0 To pons.Count - 1
                        If pons(indicePonte).Id = prog.IstanzaProprieta.gb_Strutture(i).id Then
                            pontino = pons(indicePonte)
                            Exit For
                        End If
                    Next
                    If pontino.FEM Then Continue For
                    ' The filter applies only when the project restricts printing to intervention
                    ' items. Outside certification-only mode, a bridge must be an intervention
                    ' structure. In certification-only mode it must be one only under SuperBonus;
                    ' otherwise every used bridge prints.
                    If prog.L10_stampa_PontiInt Then
                        If Not prog.SoloCERTIFICAZIONE Then
                            If Not pontino.StrutturaOggettoIntervento Then Continue For
                        Else
                            If prog.SuperBonus Then
                                If Not pontino.StrutturaOggettoIntervento Then Continue For
                            End If
                        End If
                    End If

                    Dim rig As New Archivi.Elementi.PonteTermicoPerStampa(prog.IstanzaProprieta.gb_Strutture(i).id, Programma.Nome_dbRelazioneCorrente(cartella), prog, cartella)
                    ' Bridges calculated with ABACO_CESTEC use the regional-table print; every
                    ' other method uses the standard print.
                    If rig.MetodoCalcolo = Archivi.Elementi.PonteTermico.TIPO_CALCOLO.ABACO_CESTEC Then
                        rig.StampaAbacoRegione()
                    Else
                        rig.Stampa()
                    End If

                    nomeFile = rig.NomeFileFinale
                    rig = Nothing
                    If File.Exists(nomeFile) Then
                        ' Passes True only for the last counted bridge. The file is appended only
                        ' if the printer actually wrote it.
                        GestoreTxtControl.AccodaFile(ctrl, nomeFile, aggiungi = 1)
                    End If
                    ' Decremented even when no file exists, so the counter tracks bridges
                    ' processed, not files appended.
                    aggiungi -= 1

            End Select
        Next

        Dim nomeFileFinale As String = Path.Combine(ClGlobal.folderTemp, "AllegatoPontiTermici.doc")
        GestoreTxtControl.SalvaFile(ctrl, nomeFileFinale)
        ctrl.Dispose()

    End Sub

    ''' <summary>
    ''' Builds AllegatoFinestre.doc from the window structures that are either used or listed in
    ''' listaIDSerramentiMigliorate. The same countdown and filter pattern as the thermal-bridge
    ''' appendix applies.
    ''' </summary>
    Private Sub allegatoSerramenti()
        On Error Resume Next
        Dim prog As clProgetto = ClGlobal.prog
        Dim cartella As String = ClGlobal.folderTemp
        Dim nomeFile As String = ""
        Dim aggiungi As Integer
        Dim ctrl As New TXTextControl.TextControl
        ctrl.CreateControl()

        Me.cancellaFileCheInizianoCon(cartella, "Serramento_")
        aggiungi = prog.IstanzaProprieta.ContaFinestre_Utilizzate
        Dim i As Integer
        For i = 1 To prog.IstanzaProprieta.gb_numStrutture
            Select Case prog.IstanzaProprieta.gb_Strutture(i).Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.Finestra
                    ' Improved windows are printed even when the structure itself is not marked as
                    ' used.
                    If Not (prog.IstanzaProprieta.gb_Strutture(i).utilizzata OrElse listaIDSerramentiMigliorate.Contains(prog.IstanzaProprieta.gb_Strutture(i).id)) Then Continue For
                    If prog.L10_stampa_FinestreInt Then
                        Dim fin As New Archivi.Elementi.Finestra
                        ' The window record is loaded from the current report database only when
                        ' the filter needs its flags.
                        fin.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(cartella), prog.IstanzaProprieta.gb_Strutture(i).id, Nothing)
                        If Not prog.SoloCERTIFICAZIONE Then
                            ' Outside certification-only mode, a window is kept if either of its
                            ' two flags is set, so a non-intervention window with siTrasm still
                            ' prints.
                            If Not fin.siTrasm AndAlso Not fin.StrutturaOggettoIntervento Then Continue For
                        Else
                            If prog.SuperBonus Then
                                If Not fin.StrutturaOggettoIntervento Then Continue For
                            End If
                        End If
                    End If

                    Dim rig As New Archivi.Elementi.FinestraPerStampa(prog.IstanzaProprieta.gb_Strutture(i).id, Programma.Nome_dbRelazioneCorrente(cartella), prog, True, cartella)
                    rig.stampa(Nothing)
                    nomeFile = rig.NomeFileFinale
                    rig = Nothing
                    If File.Exists(nomeFile) Then
                        GestoreTxtControl.AccodaFile(ctrl, nomeFile, aggiungi = 1)
                    End If
                    aggiungi -= 1

            End Select
        Next
        Dim nomeFileFinale As String = Path.Combine(ClGlobal.folderTemp, "AllegatoFinestre.doc")
        GestoreTxtControl.SalvaFile(ctrl, nomeFileFinale)
        ctrl.Dispose()
    End Sub

    ''' <summary>
    ''' Builds AllegatoVetri.doc from used opaque-table entries whose opaque type is a transparent
    ''' element. For each one it prints only the stratigraphy section.
    ''' </summary>
    Private Sub allegatoVetri()
        On Error Resume Next
        Dim prog As clProgetto = ClGlobal.prog
        Dim cartella As String = ClGlobal.folderTemp
        Dim nomeFile As String = ""
        Dim aggiungi As Integer
        Dim ctrl As New TXTextControl.TextControl
        ctrl.CreateControl()

        Me.cancellaFileCheInizianoCon(cartella, "Vetro_")
        aggiungi = prog.IstanzaProprieta.ContaOpacheVetro_Utilizzate
        Dim i As Integer
        For i = 1 To prog.IstanzaProprieta.gb_numStrutture
            Select Case prog.IstanzaProprieta.gb_Strutture(i).Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    ' Only transparent elements are taken here. The opaque-structure appendix
                    ' skips these same entries, so no element lands in both.
                    If Not prog.IstanzaProprieta.gb_Strutture(i).TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE Then Continue For
                    If Not prog.IstanzaProprieta.gb_Strutture(i).utilizzata Then Continue For
                    If prog.L10_stampa_VetriInt Then
                        Dim fin As New Archivi.Elementi.Opaca
                        fin.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(cartella), prog.IstanzaProprieta.gb_Strutture(i).id, False, Nothing)
                        If Not prog.SoloCERTIFICAZIONE Then
                            ' A transparent element is kept if any of the three check flags or the
                            ' intervention flag is set.
                            If Not fin.siTrasm AndAlso Not fin.siGlaser AndAlso Not fin.siSfasa AndAlso Not fin.StrutturaOggettoIntervento Then Continue For
                        Else
                            If prog.SuperBonus Then
                                If Not fin.StrutturaOggettoIntervento Then Continue For
                            End If
                        End If
                    End If

                    Dim rig As New Archivi.Elementi.OpacaPerStampa(prog.IstanzaProprieta.gb_Strutture(i).id, Programma.Nome_dbRelazioneCorrente(cartella), prog, True, True, cartella)
                    ' The stratigraphy is forced on and the three verification sections off,
                    ' whatever the project settings say.
                    rig.boolStampa_Stratigrafia = True
                    rig.boolStampa_Struttura_Verifica = False
                    rig.boolStampa_Struttura_Inerzia = False
                    rig.boolStampa_Struttura_vapore = False
                    rig.Stampa(False)
                    nomeFile = rig.NomeFileFinale
                    rig = Nothing
                    If File.Exists(nomeFile) Then
                        GestoreTxtControl.AccodaFile(ctrl, nomeFile, aggiungi = 1)
                    End If
                    aggiungi -= 1
            End Select
        Next
        Dim nomeFileFinale As String = Path.Combine(ClGlobal.folderTemp, "AllegatoVetri.doc")
        GestoreTxtControl.SalvaFile(ctrl, nomeFileFinale)
        ctrl.Dispose()
    End Sub

    ''' <summary>
    ''' Builds AllegatoStruTer.doc from the used structures toward the ground, with the same filter
    ''' and countdown pattern as the other appendices.
    ''' </summary>
    Private Sub allegatoStruttVerTer()
        On Error Resume Next
        Dim prog As clProgetto = ClGlobal.prog
        Dim cartella As String = ClGlobal.folderTemp
        Dim nomeFile As String = ""
        Dim aggiungi As Integer
        Dim ctrl As New TXTextControl.TextControl
        ctrl.CreateControl()
        ' The count is read before the prefix cleanup. Neither step depends on the other, so the
        ' order does not matter.
        aggiungi = prog.IstanzaProprieta.ContaStruttureVersoTerreno
        Me.cancellaFileCheInizianoCon(cartella, "PavimentoSuTerreno_")
        Dim i As Integer
        For i = 1 To prog.IstanzaProprieta.gb_numStrutture
            Select Case prog.IstanzaProprieta.gb_Strutture(i).Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    If Not prog.IstanzaProprieta.gb_Strutture(i).utilizzata Then Continue For
                    If prog.L10_stampa_PavimentiSuTerrenoInt Then
                        Dim fin As New Archivi.Elementi.Opaca
                        ' Ground structures are filtered using their opaque-structure record.
                        fin.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(cartella), prog.IstanzaProprieta.gb_Strutture(i).id, False, Nothing)
                        If Not prog.SoloCERTIFICAZIONE Then
                            If Not fin.siTrasm AndAlso Not fin.siGlaser AndAlso Not fin.siSfasa AndAlso Not fin.StrutturaOggettoIntervento Then Continue For
                        Else
                            If prog.SuperBonus Then
                                If Not fin.StrutturaOggettoIntervento Then Continue For
                            End If
                        End If
                    End If


                    ' Unlike the other printers, this one receives the certification-only mode and
                    ' the id directly, and no report database name.
                    Dim rig As New Archivi.Elementi.PavimentoPerStampa(prog.SoloCERTIFICAZIONE, prog, prog.IstanzaProprieta.gb_Strutture(i).id, cartella)
                    rig.Stampa()
                    nomeFile = rig.NomeFileFinale
                    rig = Nothing
                    If File.Exists(nomeFile) Then
                        GestoreTxtControl.AccodaFile(ctrl, nomeFile, aggiungi = 1)
                    End If
                    aggiungi -= 1
            End Select
        Next
        Dim nomeFileFinale As String = Path.Combine(ClGlobal.folderTemp, "AllegatoStruTer.doc")
        GestoreTxtControl.SalvaFile(ctrl, nomeFileFinale)
        ctrl.Dispose()
    End Sub

    ''' <summary>
    ''' Builds AllegatoStrutture.doc in two passes over the structure table, both appending to the
    ''' same control. The first pass takes precalculated structures. The second takes
    ''' non-transparent opaque structures and openings, with the sections the project selects.
    ''' </summary>
    Private Sub allegatoStruttureOpache()
        On Error Resume Next
        Dim prog As clProgetto = ClGlobal.prog
        Dim cartella As String = ClGlobal.folderTemp
        Dim nomeFile As String = ""
        Dim aggiungi As Integer
        Dim ctrl As New TXTextControl.TextControl
        ctrl.CreateControl()
        Me.cancellaFileCheInizianoCon(cartella, "Precalcolata_")
        ' One counter spans both passes, so only the very last structure overall gets the True
        ' flag. With 2 precalculated and 3 opaque structures, the count starts at 5 and the fifth
        ' call passes True.
        aggiungi = prog.IstanzaProprieta.ContaPrecalcolate_Utilizzate + prog.IstanzaProprieta.ContaOpache_Utilizzate


        Dim i As Integer
        For i = 1 To prog.IstanzaProprieta.gb_numStrutture
            Select Case prog.IstanzaProprieta.gb_Strutture(i).Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    ' A structure is included if it is used or appears in the improved list.
                    If Not (prog.IstanzaProprieta.gb_Strutture(i).utilizzata OrElse listaIDPrecalcolateMigliorate.Contains(prog.IstanzaProprieta.gb_Strutture(i).id)) Then Continue For
                    If prog.L10_stampa_StruttureOpacheInt Then
                        Dim fin As New Archivi.Elementi.Precalcolata
                        fin.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(cartella), prog.IstanzaProprieta.gb_Strutture(i).id, Nothing)
                        If Not prog.SoloCERTIFICAZIONE Then
                            ' Precalculated structures have no siSfasa check, so only three flags
                            ' are tested.
                            If Not fin.siTrasm AndAlso Not fin.SiGlaser AndAlso Not fin.StrutturaOggettoIntervento Then Continue For
                        Else
                            If prog.SuperBonus Then
                                If Not fin.StrutturaOggettoIntervento Then Continue For
                            End If
                        End If

                    End If

                    Dim rig As New Archivi.Elementi.PrecalcolataPerStampa(prog.SoloCERTIFICAZIONE, prog.IstanzaProprieta.gb_Strutture(i).id, Programma.Nome_dbRelazioneCorrente(cartella), prog, cartella)
                    rig.Stampa()
                    nomeFile = rig.NomeFileFinale
                    rig = Nothing
                    If File.Exists(nomeFile) Then
                        GestoreTxtControl.AccodaFile(ctrl, nomeFile, aggiungi = 1)
                    End If
                    aggiungi -= 1
            End Select
        Next

        'SECONDO RIQUADRO -> per le strutture opache da C.D. si stampano le stratigrafie e le verifiche fra le trasmittanze e gli ST
        Me.cancellaFileCheInizianoCon(cartella, "Struttura_")

        ' If none of stratigraphy, vapour check or inertia check is selected, stratigraphy is
        ' switched on. The transmittance-check flag plays no part in this test. The change is
        ' written to the project object, so it persists after this call.
        If Not prog.L10_stampa_OpacheStratigrafia And Not prog.L10_stampa_OpacheVerificaTermoigrometrica And Not prog.L10_stampa_OpacheVerificaInerziaTermica Then prog.L10_stampa_OpacheStratigrafia = True


        For i = 1 To prog.IstanzaProprieta.gb_numStrutture
            Select Case prog.IstanzaProprieta.gb_Strutture(i).Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    ' Transparent elements are printed by the glass appendix instead.
                    If prog.IstanzaProprieta.gb_Strutture(i).TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE Then Continue For
                    If Not (prog.IstanzaProprieta.gb_Strutture(i).utilizzata OrElse listaIDOpacheMigliorate.Contains(prog.IstanzaProprieta.gb_Strutture(i).id)) Then Continue For
                    If prog.L10_stampa_StruttureOpacheInt Then
                        Dim fin As New Archivi.Elementi.Opaca
                        fin.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(cartella), prog.IstanzaProprieta.gb_Strutture(i).id, False, Nothing)
                        If Not prog.SoloCERTIFICAZIONE Then
                            If Not fin.siTrasm AndAlso Not fin.siGlaser AndAlso Not fin.siSfasa AndAlso Not fin.StrutturaOggettoIntervento Then Continue For
                        Else
                            If prog.SuperBonus Then
                                If Not fin.StrutturaOggettoIntervento Then Continue For
                            End If
                        End If
                    End If


                    Dim rig As New Archivi.Elementi.OpacaPerStampa(prog.IstanzaProprieta.gb_Strutture(i).id, Programma.Nome_dbRelazioneCorrente(cartella), prog, True, True, cartella)
                    ' The four section flags come from the project settings, including any
                    ' stratigraphy default set above.
                    rig.boolStampa_Stratigrafia = prog.L10_stampa_OpacheStratigrafia
                    rig.boolStampa_Struttura_Verifica = prog.L10_stampa_OpacheVerificaTrasmittanza
                    rig.boolStampa_Struttura_vapore = prog.L10_stampa_OpacheVerificaTermoigrometrica
                    rig.boolStampa_Struttura_Inerzia = prog.L10_stampa_OpacheVerificaInerziaTermica

                    rig.Stampa(False)
                    nomeFile = rig.NomeFileFinale
                    rig = Nothing
                    If File.Exists(nomeFile) Then
                        GestoreTxtControl.AccodaFile(ctrl, nomeFile, aggiungi = 1)
                    End If
                    aggiungi -= 1
            End Select
        Next

        ' Saved under a fixed name in the temp folder, replacing the previous appendix.
        Dim nomeFileFinale As String = Path.Combine(ClGlobal.folderTemp, "AllegatoStrutture.doc")
        GestoreTxtControl.SalvaFile(ctrl, nomeFileFinale)
        ctrl.Dispose()
    End Sub

    ''' <summary>
    ''' Returns, through the ByRef argument, the file name produced by the insulation printer's full
    ''' print.
    ''' </summary>
    Private Sub allegatoIsolamento(ByRef nomeFile As String)
        Dim stampa As New clStampaIsolamento(Nothing)
        nomeFile = stampa.stampaTutto
    End Sub

#End Region

#Region "DatiClimatici"

    ''' <summary>
    ''' Fills the climate chapter in the Word file at Template. It first mail-merges an annual row
    ''' and twelve monthly rows with DocIO and saves the file in place. It then exports the climate
    ''' charts, reopens the same file in TX Text Control, inserts one image per chart field and
    ''' saves it again.
    ''' </summary>
    Private Sub stampaDatiClimaticiReali(ByRef Template As String)
        On Error Resume Next
        Dim doc As New WordDocument
        doc.Open(Template, Syncfusion.DocIO.FormatType.Doc)
        ' Empty groups and paragraphs are removed, and fields left without data are cleared, so
        ' unmatched merge fields do not remain in the document.
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()


        Dim list As New ArrayList()
        Dim c As DictionaryEntry

        Dim ds As New DataSet

        ds.Tables.Add("gDatiClimatici")
        ds.Tables("gDatiClimatici").Columns.Add("Fontedaticlima", GetType(String))
        ds.Tables("gDatiClimatici").Columns.Add("Comune", GetType(String))
        ds.Tables("gDatiClimatici").Columns.Add("IsolNord", GetType(String))
        ds.Tables("gDatiClimatici").Columns.Add("IsolEst", GetType(String))
        ds.Tables("gDatiClimatici").Columns.Add("IsolSud", GetType(String))
        ds.Tables("gDatiClimatici").Columns.Add("IsolOvest", GetType(String))
        ds.Tables("gDatiClimatici").Columns.Add("IsolH", GetType(String))
        list.Clear()
        ' Each entry names a table in the dataset for the nested-group merge. The empty value
        ' means no filter command.
        c = New DictionaryEntry("gDatiClimatici", String.Empty)
        list.Add(c)

        ' Annual irradiances are divided by 1000 and shown with three decimals in the current
        ' culture. For example, 345678 becomes 345.678. The source label is fixed text.
        ds.Tables("gDatiClimatici").Rows.Add("anno tipo fornito da CTI", pProgettoCorrente.istanzaComune.Nome, (Me.MotoreOrario.AnnualeClimate.I_sol_N / 1000).ToString("N3"), (Me.MotoreOrario.AnnualeClimate.I_sol_E / 1000).ToString("N3"), (Me.MotoreOrario.AnnualeClimate.I_sol_S / 1000).ToString("N3"), (Me.MotoreOrario.AnnualeClimate.I_sol_W / 1000).ToString("N3"), (Me.MotoreOrario.AnnualeClimate.I_sol_H / 1000).ToString("N3"))

        Call doc.MailMerge.ExecuteNestedGroup(ds, list)

        Dim mese As Short
        ' A fresh dataset is built for the monthly group. The list is cleared and reused, so only
        ' the monthly table is merged in this second call.
        ds = New DataSet
        ds.Tables.Add("tabella")
        ds.Tables("tabella").Columns.Add("mese", GetType(String))
        ds.Tables("tabella").Columns.Add("tetaE", GetType(String))
        ds.Tables("tabella").Columns.Add("Vw", GetType(String))
        ds.Tables("tabella").Columns.Add("H", GetType(String))
        ds.Tables("tabella").Columns.Add("IsolH", GetType(String))
        list.Clear()
        c = New DictionaryEntry("tabella", String.Empty)
        list.Add(c)
        Dim ME_ISO As clEN_ISO_DIS_52016_Medie
        mese = 1
        ' Runs for months 1 to 12, each row named with the full month name in the current culture.
        Do
            ME_ISO = Me.MotoreOrario.MediaDelMese(mese)
            ' A month with no averages still gets a row, filled with dashes, so the table always
            ' has twelve rows.
            If ME_ISO Is Nothing OrElse ME_ISO.Count = 0 Then
                ds.Tables("tabella").Rows.Add(MonthName(mese, False), "-", "-", "-", "-")
            Else
                ' Each value is the average of the first series in its collection. Temperature and
                ' humidity use one decimal, wind two and irradiance three.
                ds.Tables("tabella").Rows.Add(MonthName(mese, False), ME_ISO.tetae_air(0).Avg.ToString("N1"), ME_ISO.vw(0).Avg.ToString("N2"), ME_ISO.H(0).Avg.ToString("N1"), ME_ISO.I_sol_H(0).Avg.ToString("N3"))
            End If
            mese += 1
        Loop Until mese > 12

        Call doc.MailMerge.ExecuteNestedGroup(ds, list)
        ' The merged result overwrites Template, which the TX Text Control pass below reloads.
        doc.Save(Template)
        doc.Close()


        ' Daily and annual values are computed on the hourly engine before the chart control loads
        ' it.
        Me.MotoreOrario.MedieGiornaliere()
        Me.MotoreOrario.ValoriAnnuali()

        ' The chart control is created only to export the charts and is disposed when the block
        ' ends. Any images it writes are on disk before the field loop looks for them.
        Using ctrl As New ArchiviUI.MotoreOrario.ctrMotoreOrario_DatiClimatici
            ctrl.MotoreOrario = Me.MotoreOrario
            ctrl.New_Load()
            ctrl.EsportazioneGraficiStampa()
        End Using

        ' A second, off-screen control reopens the merged file to place images, because the
        ' insertion uses TX Text Control fields.
        Dim ctrlFittizio As New TXTextControl.TextControl
        ctrlFittizio.CreateControl()
        GestoreTxtControl.CaricaFile(ctrlFittizio, Template, False)
        For Each ff As ApplicationField In ctrlFittizio.ApplicationFields
            ' The first field parameter is upper-cased and compared with upper-cased names, so
            ' matching ignores case.
            Select Case ff.Parameters(0).ToUpper
                Case "graficoTemperature".ToUpper
                    ' The field text is emptied and the caret moved to its start, so the image
                    ' goes exactly where the placeholder was.
                    ff.Text = ""
                    ctrlFittizio.Selection.Start = ff.Start
                    Dim ger As String = Path.Combine(Me.pFoldertemp, "chartDiagnosiTemp.jpg")
                    ' If the chart file is missing, the field just stays empty.
                    If File.Exists(ger) Then
                        Dim immagine As Drawing.Image = Immagini.CaricaImmagine(ger)
                        ' The width factor divides by the image width and the height factor by the
                        ' image height. An image 1360 wide gives w = 50.
                        Dim w As Double = 100 * (680 / immagine.Width)
                        Dim h As Double = 100 * (300 / immagine.Height)

                        GestoreTxtControl.InserisciImmagine(ctrlFittizio, ger, True, w, h)
                        ' The image is loaded only to read its size; the insert itself takes the
                        ' file by path.
                        immagine.Dispose()
                        immagine = Nothing
                    End If
                ' Each remaining case repeats the temperature pattern with a different chart file.
                ' An image 600 high gives h = 100 × 300 / 600 = 50.
                Case "graficoNord".ToUpper
                    ff.Text = ""
                    ctrlFittizio.Selection.Start = ff.Start
                    Dim ger As String = Path.Combine(Me.pFoldertemp, "chartDiagnosiIsolN.jpg")
                    If File.Exists(ger) Then
                        Dim immagine As Drawing.Image = Immagini.CaricaImmagine(ger)
                        Dim w As Double = 100 * (680 / immagine.Width)
                        Dim h As Double = 100 * (300 / immagine.Height)

                        GestoreTxtControl.InserisciImmagine(ctrlFittizio, ger, True, w, h)
                        immagine.Dispose()
                        immagine = Nothing
                    End If

                Case "graficoEst".ToUpper
                    ff.Text = ""
                    ctrlFittizio.Selection.Start = ff.Start
                    Dim ger As String = Path.Combine(Me.pFoldertemp, "chartDiagnosiIsolE.jpg")
                    If File.Exists(ger) Then
                        Dim immagine As Drawing.Image = Immagini.CaricaImmagine(ger)
                        Dim w As Double = 100 * (680 / immagine.Width)
                        Dim h As Double = 100 * (300 / immagine.Height)

                        GestoreTxtControl.InserisciImmagine(ctrlFittizio, ger, True, w, h)
                        immagine.Dispose()
                        immagine = Nothing
                    End If

                Case "graficoSud".ToUpper
                    ff.Text = ""
                    ctrlFittizio.Selection.Start = ff.Start
                    Dim ger As String = Path.Combine(Me.pFoldertemp, "chartDiagnosiIsolS.jpg")
                    If File.Exists(ger) Then
                        Dim immagine As Drawing.Image = Immagini.CaricaImmagine(ger)
                        Dim w As Double = 100 * (680 / immagine.Width)
                        Dim h As Double = 100 * (300 / immagine.Height)

                        GestoreTxtControl.InserisciImmagine(ctrlFittizio, ger, True, w, h)
                        immagine.Dispose()
                        immagine = Nothing
                    End If

                Case "graficoOvest".ToUpper
                    ff.Text = ""
                    ctrlFittizio.Selection.Start = ff.Start
                    Dim ger As String = Path.Combine(Me.pFoldertemp, "chartDiagnosiIsolW.jpg")
                    If File.Exists(ger) Then
                        Dim immagine As Drawing.Image = Immagini.CaricaImmagine(ger)
                        Dim w As Double = 100 * (680 / immagine.Width)
                        Dim h As Double = 100 * (300 / immagine.Height)

                        GestoreTxtControl.InserisciImmagine(ctrlFittizio, ger, True, w, h)
                        immagine.Dispose()
                        immagine = Nothing
                    End If

                Case "graficoH".ToUpper
                    ff.Text = ""
                    ctrlFittizio.Selection.Start = ff.Start
                    Dim ger As String = Path.Combine(Me.pFoldertemp, "chartDiagnosiIsolH.jpg")
                    If File.Exists(ger) Then
                        Dim immagine As Drawing.Image = Immagini.CaricaImmagine(ger)
                        Dim w As Double = 100 * (680 / immagine.Width)
                        Dim h As Double = 100 * (300 / immagine.Height)

                        GestoreTxtControl.InserisciImmagine(ctrlFittizio, ger, True, w, h)
                        immagine.Dispose()
                        immagine = Nothing
                    End If

            End Select
        Next

        ' Saves over Template again, now with the images, and disposes the control afterwards.
        GestoreTxtControl.SalvaFile(ctrlFittizio, Template)


        ctrlFittizio.Dispose()

    End Sub

#End Region

End Class
