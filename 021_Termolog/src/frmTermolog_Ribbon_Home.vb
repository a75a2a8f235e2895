' Ribbon Home handlers of the main form pass button clicks and child-control events on to the CAM
' export and print control, the generator and plant panels, the solar thermal and photovoltaic
' design dialogs, the recent-files list, aggetto records and the wizard help label. The plant
' panels' Aggiorna handlers share one order: reload the project data through
' clDati.AggiornaDati_Comune_Zone_Strutture, reload the raising control's grid, then refresh the
' wizard text. Generator commands do nothing while the grid reports isLocked. The solar paths can
' run a full calculation first, then turn off autosave for as long as their modal dialog is open.
' Most handlers use On Error Resume Next, so a failing step is skipped and the next one still
' runs.
Imports Syncfusion.Shared
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.SqlServerCe
Imports TERMOLOG.ElaboratoreStampe
Imports TERMOLOG.MsgBox
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm


    ''' <summary>
    ''' When the button is set to expand on click, the click is left to open its sub-items and
    ''' nothing is exported here; otherwise the click acts as a single export.
    ''' </summary>
    Private Sub btnCAM_Esporta_Click(sender As Object, e As EventArgs) Handles btnCAM_Esporta.Click
        If btnCAM_Esporta.AutoExpandOnClick = True Then
            Exit Sub
        End If
        '----------------------------
        btnCAM_EsportazioneSingola_Click(sender, e)
    End Sub

    Private Sub btnCAM_EsportazioneSingola_Click(sender As Object, e As EventArgs) Handles btnCAM_EsportazioneSingola.Click
        ctrCAM.Esporta()
    End Sub

    Private Sub btnCAM_EsportazioneCompleta_Click(sender As Object, e As EventArgs) Handles btnCAM_EsportazioneCompleta.Click
        ctrCAM.EsportaCompleta()
    End Sub


    Private Sub btnCAM_Stampa_Click(sender As Object, e As EventArgs) Handles btnCAM_Stampa.Click
        ctrCAM.Stampa()
    End Sub

    ''' <summary>
    ''' Passes False to Stampa, while the asseverazione handler passes True. The plain print button
    ''' calls the parameterless Stampa. Any error raised by the print is swallowed by On Error
    ''' Resume Next.
    ''' </summary>
    Private Sub btnCAM_Relazione_Click(sender As Object, e As EventArgs) Handles btnCAM_Relazione.Click
        On Error Resume Next

        ctrCAM.Stampa(False)
    End Sub

    Private Sub btnCAM_StampaAsseverazione_Click(sender As Object, e As EventArgs) Handles btnCAM_Asseverazione.Click
        On Error Resume Next

        ctrCAM.Stampa(True)
    End Sub


    ''' <summary>
    ''' Project data is reloaded before the grid so the grid shows current values. mantieniSelezione
    ''' is passed on so the caller decides whether the selected row survives the reload. This
    ''' handler, like the T and H ones, passes True as the third argument of the data refresh.
    ''' </summary>
    Private Sub CtrHOME_ACS1_Aggiorna(Optional ByVal mantieniSelezione As Boolean = False) Handles CtrHOME_ACS1.Aggiorna
        On Error Resume Next


        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)
        '------------------------------------------------
        CtrHOME_ACS1.CtrLeZone_Servizio_W1.Carica_Griglia(mantieniSelezione)
        Wizard_AggiornaCheck()
    End Sub

    ''' <summary>
    ''' Same order as the ACS refresh, plus a final step that selects the element just created, so a
    ''' new item is highlighted once the grid reloads.
    ''' </summary>
    Private Sub CtrHOME_Servizio_T1_Aggiorna(Optional ByVal mantieniSelezione As Boolean = False) Handles CtrHOME_Servizio_T1.Aggiorna
        On Error Resume Next


        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)
        '------------------------------------------------
        CtrHOME_Servizio_T1.CtrLeZone_Servizio_T1.Carica_Griglia(mantieniSelezione)
        '------------------------------------------------
        CtrHOME_Servizio_T1.CtrLeZone_Servizio_T1.Seleziona_ElementoAppenaCreato()
        '------------------------------------------------
        Wizard_AggiornaCheck()
    End Sub

    ''' <summary>
    ''' Refresh for the H plant panel: data reload with the third argument True, then the grid
    ''' reload that keeps the selection if asked, then the wizard text.
    ''' </summary>
    Private Sub CtrHOME_Impianto1_Aggiorna(Optional ByVal mantieniSelezione As Boolean = False) Handles CtrHOME_ImpiantoH.Aggiorna
        On Error Resume Next

        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)
        '------------------------------------------------
        CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Carica_Griglia(mantieniSelezione)
        Wizard_AggiornaCheck()
    End Sub


    ''' <summary>
    ''' Both guards must pass: a locked grid ends the handler at once, and a False result from
    ''' RegistraAutomatico_CambiataTAB stops it before the generator list is touched. The copy and
    ''' new-generator handlers below use the same two guards.
    ''' </summary>
    Private Sub btnImpianto_DuplicaGeneratoreH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImpianto_DuplicaGeneratoreH.Click
        On Error Resume Next

        If CtrHOME_Centrali1.CtrLeZone1.isLocked Then Exit Sub
        '-----------------------------
        If Not RegistraAutomatico_CambiataTAB() Then Exit Sub

        CtrHOME_Centrali1.CtrLeZone1.Generatore_Duplica()
    End Sub

    Private Sub btnImpianto_CopiaGeneratoreH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImpianto_CopiaGeneratoreH.Click
        On Error Resume Next

        If CtrHOME_Centrali1.CtrLeZone1.isLocked Then Exit Sub
        '-----------------------------
        If Not RegistraAutomatico_CambiataTAB() Then Exit Sub

        CtrHOME_Centrali1.CtrLeZone1.Generatore_Copia()
    End Sub

    Private Sub btnImpianto_NuovoGeneratoreH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImpianto_NuovoGeneratoreH.Click
        On Error Resume Next

        If CtrHOME_Centrali1.CtrLeZone1.isLocked Then Exit Sub
        '-----------------------------
        If Not RegistraAutomatico_CambiataTAB() Then Exit Sub

        CtrHOME_Centrali1.CtrLeZone1.Nuovo_Generatore()
    End Sub


    ''' <summary>
    ''' Unlike the ACS, T and H handlers, this one calls the data refresh without the third
    ''' argument. After the grid reloads it selects the element just created.
    ''' </summary>
    Private Sub CtrHOME_Centrali1_Aggiorna(Optional ByVal mantieniSelezione As Boolean = False) Handles CtrHOME_Centrali1.Aggiorna
        On Error Resume Next


        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente)
        '------------------------------------------------
        CtrHOME_Centrali1.CtrLeZone1.Carica_Griglia(mantieniSelezione)
        '------------------------------------------------
        CtrHOME_Centrali1.CtrLeZone1.Seleziona_ElementoAppenaCreato()
        '------------------------------------------------
        Wizard_AggiornaCheck()

    End Sub

    ''' <summary>
    ''' After the photovoltaic dialog closes, the generator grid is reloaded with True so the
    ''' current row stays selected and shows any changes made in the dialog.
    ''' </summary>
    Private Sub CtrHOME_Centrali1_ProgettaFotovoltaico(ByVal GUID As String) Handles CtrHOME_Centrali1.ProgettaFotovoltaico
        On Error Resume Next

        Pannelli_ProgettaFotovoltaico_2013(GUID)
        CtrHOME_Centrali1.CtrLeZone1.Carica_Griglia(True)
    End Sub

    Private Sub CtrHOME_Centrali1_ProgettaSolare(ByVal GUID As String) Handles CtrHOME_Centrali1.ProgettaSolare
        On Error Resume Next

        Pannelli_ProgettaSolareTermico_2013(GUID)
        CtrHOME_Centrali1.CtrLeZone1.Carica_Griglia(True)
    End Sub

    Private Sub CtrHOME_Centrali1_RiscPrimario_Generazione_Generatore(GUID_EI As String, GUID_gen As Integer)
        CtrHOME_Centrali1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()
    End Sub

    ''' <summary>
    ''' These four commands check only isLocked. They skip RegistraAutomatico_CambiataTAB and have
    ''' no On Error Resume Next, so an exception from the panel call reaches the caller.
    ''' </summary>
    Private Sub btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina_Click(sender As Object, e As EventArgs) Handles btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina.Click
        If CtrHOME_Centrali1.CtrLeZone1.isLocked Then Exit Sub
        CtrHOME_Centrali1.Elimina_Generatore()
    End Sub
    Private Sub btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica_Click(sender As Object, e As EventArgs) Handles btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica.Click
        If CtrHOME_Centrali1.CtrLeZone1.isLocked Then Exit Sub
        CtrHOME_Centrali1.Modifica_Generatore()
    End Sub
    Private Sub btnImpianto_PrimarioGeneratoreRiscaldamento_Prima_Click(sender As Object, e As EventArgs) Handles btnImpianto_PrimarioGeneratoreRiscaldamento_Prima.Click
        If CtrHOME_Centrali1.CtrLeZone1.isLocked Then Exit Sub
        CtrHOME_Centrali1.SpostaSU_Generatore()
    End Sub
    Private Sub btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo_Click(sender As Object, e As EventArgs) Handles btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo.Click
        If CtrHOME_Centrali1.CtrLeZone1.isLocked Then Exit Sub
        CtrHOME_Centrali1.SpostaGIU_Generatore()
    End Sub

    Private Sub CtrHOME_Centrali1_Selezionata_Cambiata() Handles CtrHOME_Centrali1.Selezionata_Cambiata
        Impianto_Aggiorna_Abilitazione_Pulsanti_Generazione()
    End Sub

    ''' <summary>
    ''' Called whenever the plant selection changes. If reading Impianto_CanNew raises an error,
    ''' Resume Next skips the assignment and the button keeps its previous Enabled state.
    ''' </summary>
    Private Sub Impianto_Aggiorna_Abilitazione_Pulsanti_Generazione()
        On Error Resume Next

        btnImpianto_NuovoGeneratoreH.Enabled = CtrHOME_Centrali1.CtrLeZone1.Impianto_CanNew
    End Sub


    ''' <summary>
    ''' Flow: block the demo version, update the dispersions, optionally run the full calculation
    ''' and stop if there are no dispersions, then open the solar thermal dialog on the file linked
    ''' to the given GUID.
    ''' </summary>
    Private Sub Pannelli_ProgettaSolareTermico_2013(ByVal GUID_SolareTermico As String)
        Dim FileSLRX As String

        On Error Resume Next

        On Error Resume Next

        If pVersioneDEMO Then
            Programma.MessaggioDEMO()
            Exit Sub
        End If

        AggiornaDispersioni()


        ' Answering No to the question about avoiding the recalculation runs
        ' CalcolaImpianto_Ritorna_SDF_Legge90 with flags (True, False); the photovoltaic path
        ' passes (False, True). Answering Yes goes straight to the dialog.
        If MsgBox(My.Resources.Vuoi_evitare_il_ricalcolo_del_ & vbCrLf & _
           My.Resources.Il_calcolo_del_fabbisogno_è_ne, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
            '--------------------------
            Me.Cursor = Cursors.WaitCursor
            Dim frmX As New frmStatus
            Dim RisultatiX As cl11300 = CalcolaImpianto_Ritorna_SDF_Legge90(frmX, True, False)
            '---------------
            If Not RisultatiX.HoDispersioni Then
                ' With no dispersions assigned the cursor is restored and the method ends, so the
                ' dialog never opens on an empty calculation.
                Me.Cursor = Cursors.Arrow
                MsgBox(My.Resources.Non_è_stata_assegnata_alcuna_d0 & vbCrLf & My.Resources.Non_è_possibile_accedere_al_So, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                Exit Sub
            End If
            RisultatiX = Nothing
            frmX = Nothing
            Me.Cursor = Cursors.Arrow
        End If

        ' If the lookup or the file-name call raises an error, Resume Next skips the assignment
        ' and FileSLRX stays Nothing. VB compares Nothing as equal to "", so the dialog is not
        ' opened.
        FileSLRX = pEdificio.SolariTermici.Find(GUID_SolareTermico).nomeFileSlrX(FolderTemp)

        If FileSLRX <> "" Then

            '----------------------------------------------------------
            '---> Disabilito l'autosave
            '----------------------------------------------------------
            IO_AutoSave_InibisciTemporaneo(True)

            'Uso_Vecchia_Sottopagina: form_solareTermico

            Using frmX As New Solare.frmSolareTermico_11328_11300(FileSLRX, Programma.Nome_dbRelazioneCorrente(FolderTemp), Programma.Folder_Progetti(), FolderTemp)

                ' Autosave stays off while this modal dialog is open. Under Resume Next an error
                ' inside the dialog block still reaches the line that turns autosave back on.
                frmX.ShowDialog()
            End Using

            '----------------------------------------------------------
            '---> Abilito l'autosave
            '----------------------------------------------------------
            IO_AutoSave_InibisciTemporaneo(False)

        End If

    End Sub

    ''' <summary>
    ''' Unlike the thermal path, this one looks up the photovoltaic record before any calculation
    ''' and leaves quietly when no record matches the GUID.
    ''' </summary>
    Private Sub Pannelli_ProgettaFotovoltaico_2013(ByVal GUID_SolareFotovoltaico As String)
        On Error Resume Next

        If pVersioneDEMO Then
            Programma.MessaggioDEMO()
            Exit Sub
        End If
        Dim pFV As cl_SolareFotovoltaico

        pFV = pEdificio.SolariFotovoltaici.Find(GUID_SolareFotovoltaico)
        'SE NON L'HA TROVATO ESCE
        If pFV Is Nothing Then
            Exit Sub
        End If

        On Error Resume Next

        AggiornaDispersioni()

        '------------------------
        '---> Solo se sono al "primo giro", rilancio il calcolo dei FOSSILI per poi lavorarci sopra
        '------------------------        

        If MsgBox(My.Resources.Vuoi_evitare_il_ricalcolo_del_ & vbCrLf & _
           My.Resources.Il_calcolo_del_fabbisogno_è_ne, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
            '--------------------------
            Me.Cursor = Cursors.WaitCursor
            Dim frmX As New frmStatus
            ' The calculation runs with flags (False, True), the reverse of the thermal path. A
            ' result with no dispersions ends the method before the dialog opens.
            Dim RisultatiX As cl11300 = CalcolaImpianto_Ritorna_SDF_Legge90(frmX, False, True)
            '---------------
            If Not RisultatiX.HoDispersioni Then
                Me.Cursor = Cursors.Arrow
                MsgBox(My.Resources.Non_è_stata_assegnata_alcuna_d0 & vbCrLf & My.Resources.Non_è_possibile_accedere_al_So0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                Exit Sub
            End If
            RisultatiX = Nothing
            frmX = Nothing
            Me.Cursor = Cursors.Arrow
        End If



        Dim nomeFileSlrY As String

        ' The file name is read through a second Find on the same GUID rather than from pFV. An
        ' empty or failed result skips the dialog, as in the thermal path.
        nomeFileSlrY = pEdificio.SolariFotovoltaici.Find(GUID_SolareFotovoltaico).nomeFileSlrY(FolderTemp)

        If nomeFileSlrY <> "" Then

            '----------------------------------------------------------
            '---> Disabilito l'autosave
            '----------------------------------------------------------
            IO_AutoSave_InibisciTemporaneo(True)

            'Uso_Vecchia_Sottopagina: frmSolareFotovoltaico_001

            Using frmX As New Solare.frmSolareFotovoltaico(nomeFileSlrY, Programma.Nome_dbRelazioneCorrente(FolderTemp), Programma.Folder_Progetti(), FolderTemp, If(ClGlobal.prog.SoloCERTIFICAZIONE, Solare.frmSolareFotovoltaico.eAvvio.EsternoCerx, Solare.frmSolareFotovoltaico.eAvvio.Interno))


                ' The dialog is prepared first, then Mostra is called, and only then is it shown
                ' modally with this form as owner. It was built with start mode EsternoCerx when
                ' the program runs in certification-only mode and Interno otherwise.
                frmX.interfaccia_PreparaPerEpiX()


                frmX.Mostra()
                frmX.ShowDialog(Me)


            End Using

            '----------------------------------------------------------
            '---> Abilito l'autosave
            '----------------------------------------------------------
            IO_AutoSave_InibisciTemporaneo(False)
        End If

    End Sub


    Private Sub btnRecenti_ApriCartellaProgetti_Click(sender As Object, e As EventArgs) Handles btnRecenti_Apri.Click
        UltimiFilesVarie.ApriCartella()
    End Sub

    ''' <summary>
    ''' Once the user has picked a new projects folder, the button tooltip is set to the current
    ''' Programma.Folder_Progetti so it shows the active folder.
    ''' </summary>
    Private Sub btnRecenti_CambiaCartellaProgetti_Click(sender As Object, e As EventArgs) Handles btnRecenti_Cartella.Click
        UltimiFilesVarie.SelezionaCartella()
        btnRecenti_Cartella.Tooltip = Programma.Folder_Progetti
    End Sub

    Private Sub btnRecenti_EliminaUltimi_Click(sender As Object, e As EventArgs) Handles btnRecenti_Elimina.Click
        UltimiFiles_Elimina()
    End Sub
    ''' <summary>
    ''' The recent lists are rebuilt only when the clear call returns True. The rebuild is filtered
    ''' to the .relx, .cerx and .bonx extensions, the same filter the manual refresh uses.
    ''' </summary>
    Private Sub UltimiFiles_Elimina()
        If TERMOLOG.Strumenti.UltimiFilesVarie.UltimiFiles_Elimina Then TERMOLOG.Archivi.ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".relx;.cerx;.bonx")
    End Sub

    Private Sub btnRecenti_AggiornaUltimi_Click(sender As Object, e As EventArgs) Handles btnRecenti_Aggiorna.Click
        TERMOLOG.Archivi.ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".relx;.cerx;.bonx")
    End Sub

    ''' <summary>
    ''' The quick-access New and Open buttons reuse the Home handlers, passing Me as sender and
    ''' Nothing as the event arguments.
    ''' </summary>
    Private Sub btnTop_Nuovo_Click(sender As Object, e As EventArgs) Handles btnQuick_Nuovo.Click
        btnHome_Nuovo_Click(Me, Nothing)
    End Sub

    Private Sub btnTop_Salva_Click(sender As Object, e As EventArgs) Handles btnQuick_Salva.Click
        IO_Salva()
    End Sub

    Private Sub btnTop_Apri_Click(sender As Object, e As EventArgs) Handles btnQuick_Apri.Click
        btnHome_Apri_Click(Me, Nothing)
    End Sub


    ''' <summary>
    ''' In bonus-only mode the calculate button opens the Verifiche tab; otherwise it opens the
    ''' Calcolo tab. The tab click is raised from code, so that tab's own click handling runs.
    ''' </summary>
    Private Sub btnTop_Calcola_Click(sender As Object, e As EventArgs) Handles btnQuick_Calcola.Click
        If ClGlobal.prog.SoloBonusFiscali Then
            newTabVerifiche.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
        Else
            newTabCalcolo.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
        End If
    End Sub


    Private Sub btnHome_Nuovo_Click(sender As Object, e As EventArgs)

        On Error Resume Next

        IO_Nuova_Relazione()

    End Sub


#Region "Aggetti"
    ''' <summary>
    ''' A new clAggetto of the requested type is edited in frm_Aggetto. Only an OK result writes it
    ''' to the current relation database and refreshes the structure list. The form is disposed
    ''' whichever way it closes.
    ''' </summary>
    Private Sub Aggetto_Nuovo(ByVal Quale As clAggetto.e_TIPOAGGETTO)
        On Error Resume Next

        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO()
            Exit Sub
        End If


        Dim NewAggetto As New clAggetto
        NewAggetto.tipoAggetto = Quale

        Dim frmX As New frm_Aggetto(progettoCorrente, Programma.Nome_dbRelazioneCorrente(FolderTemp), NewAggetto)
        If frmX.ShowDialog = Windows.Forms.DialogResult.OK Then

            'Scrivo su db
            frmX.Aggetto.WriteOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(FolderTemp))
            CtrDispersioni1.AggiornaElencoStrutture()
            '-----------------

        End If

        NewAggetto = Nothing
        frmX.Dispose()
        frmX = Nothing
    End Sub

    ''' <summary>
    ''' Root nodes are refused with the same message as an empty selection, so only nodes under a
    ''' parent are edited.
    ''' </summary>
    Private Sub Aggetto_Modifica(ByVal nodo As System.Windows.Forms.TreeNode)

        On Error Resume Next
        On Error Resume Next

        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO()
            Exit Sub
        End If

        If nodo Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_aggetto_prima_di_, MsgBoxStyle.Information)
            Exit Sub
        End If

        If nodo.Parent Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_aggetto_prima_di_, MsgBoxStyle.Information)
            Exit Sub
        End If

        ' The node Tag holds the record id. It is converted to Integer implicitly and used to
        ' reload the record from the database before editing.
        Dim _idZ As Integer = nodo.Tag

        Dim Temp As New clAggetto
        'Leggo da db
        Temp.readFromDB(Nothing, Programma.Nome_dbRelazioneCorrente(FolderTemp), _idZ)

        Dim frmX As New frm_Aggetto(progettoCorrente, Programma.Nome_dbRelazioneCorrente(FolderTemp), Temp)
        If frmX.ShowDialog = Windows.Forms.DialogResult.OK Then

            'Scrivo su db
            frmX.Aggetto.WriteOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(FolderTemp))
            CtrDispersioni1.AggiornaElencoStrutture()
            '-----------------

        End If

        Temp = Nothing
        frmX.Dispose()
        frmX = Nothing
    End Sub
    ''' <summary>
    ''' Demo version, missing node and root node are refused in that order, then the user must
    ''' confirm with Yes before anything is deleted.
    ''' </summary>
    Private Sub Aggetto_Elimina(ByVal nodo As System.Windows.Forms.TreeNode)
        On Error Resume Next
        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO()
            Exit Sub
        End If
        '--------------
        If nodo Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_aggetto_prima_di_0, MsgBoxStyle.Information)
            Exit Sub
        End If

        If nodo.Parent Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_aggetto_prima_di_0, MsgBoxStyle.Information)
            Exit Sub
        End If

        If MsgBox(My.Resources.Elimino_l_aggetto & nodo.Text & "] ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub

        ' The tree node is removed only after the database delete reports success. On failure the
        ' current Err.Description is shown and the node stays in place.
        If Not clCollezioneAggetti_11300.Elimina(Programma.Nome_dbRelazioneCorrente(FolderTemp), CInt(nodo.Tag)) Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Exit Sub
        End If
        nodo.Remove()
    End Sub

    Private Sub btnAggetti_NuovaOstruzione_Click(sender As Object, e As EventArgs) Handles btnAggetti_NuovaOstruzione.Click
        Aggetto_Nuovo(clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA)
    End Sub
    Private Sub btnAggetti_NuovoOrizzontale_Click(sender As Object, e As EventArgs) Handles btnAggetti_NuovoOrizzontale.Click
        Aggetto_Nuovo(clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE)
    End Sub
    Private Sub btnAggetti_NuovoVerticale_Click(sender As Object, e As EventArgs) Handles btnAggetti_NuovoVerticale.Click
        ' The vertical button always creates the AGGETTO_VERTICALE_SINISTRO type.
        Aggetto_Nuovo(clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO)
    End Sub

    ''' <summary>
    ''' The selection is checked here so the message can name the delete action. Aggetto_Elimina
    ''' checks the node again.
    ''' </summary>
    Private Sub btnAggetto_Elimina_Click(sender As Object, e As EventArgs) Handles btnAggetto_Elimina.Click
        Dim nodo As TreeNode = CtrDispersioni1.getAggettoSelezionato
        If Not nodo Is Nothing Then
            Aggetto_Elimina(nodo)
        Else
            MsgBox(My.Resources.Seleziona_l_aggetto_da_elimina, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
        End If
    End Sub

    Private Sub btnAggetto_Modifica_Click(sender As Object, e As EventArgs) Handles btnAggetto_Modifica.Click
        Dim nodo As TreeNode = CtrDispersioni1.getAggettoSelezionato
        If Not nodo Is Nothing Then
            Aggetto_Modifica(nodo)
        Else
            MsgBox(My.Resources.Seleziona_l_aggetto_da_modific, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
        End If
    End Sub

#End Region
#Region "WIZARD"

    Private Sub PanelWizard_Top_Click(sender As Object, e As EventArgs) Handles PanelWizard_Top.Click
        Wizard_Approfondisci()
    End Sub


    Private Sub Wizard_Approfondisci()

    End Sub

    ''' <summary>
    ''' Starts the video course, records that it was seen in pMiniCorsoVisto, then refreshes the
    ''' wizard label.
    ''' </summary>
    Private Sub Wizard_Passo0(sender As Object, e As LinkLabelLinkClickedEventArgs)
        On Error Resume Next

        Supporto.AvviaVideoCorso()
        pMiniCorsoVisto = True
        Wizard_AggiornaCheck()
    End Sub


    ''' <summary>
    ''' The label text always starts with two blank lines. The first tab that matches TABAttuale
    ''' appends its hints, stores the name of its help PDF in Tag and exits. For a tab not listed,
    ''' the label shows only the blank lines and Tag keeps its previous value.
    ''' </summary>
    Private Sub Wizard_AggiornaCheck()
        On Error Resume Next
        LabelWizardGrande.Visible = True
        LabelWizardGrande.Text = vbCrLf & vbCrLf

        If TABAttuale Is newTabRelazione Then
            LabelWizardGrande.Text += My.Resources.Digita_il_comune_di_ubicazione & vbCrLf & vbCrLf & My.Resources.Utilizza_i_comandi_posti_sulla & vbCrLf & vbCrLf & My.Resources.Verifica_nel_pannello_di_destr
            LabelWizardGrande.Tag = "Help_relazione.pdf"
            Exit Sub
        End If

        If TABAttuale Is newTabZone Then
            LabelWizardGrande.Text += My.Resources.Crea_la_struttura_dell_edifici & vbCrLf & vbCrLf & My.Resources.Nell_inserimento_delle_zone_cl
            LabelWizardGrande.Tag = "Help_zone.pdf"
            Exit Sub
        End If

        If TABAttuale Is newTabStrutture Then
            LabelWizardGrande.Text += My.Resources.Scegli_gli_elementi_dell_edifi & vbCrLf & vbCrLf & My.Resources.È_possibile_richiamare_un_elem
            LabelWizardGrande.Tag = "Help_Strutture.pdf"
            Exit Sub
        End If

        If TABAttuale Is newTabInvolucro Then
            LabelWizardGrande.Text += My.Resources.Componi_l_involucro_dell_edifi
            LabelWizardGrande.Tag = "Help_involucro.pdf"
            Exit Sub
        End If

        If TABAttuale Is newTabCalcolo Then
            LabelWizardGrande.Text += My.Resources.Calcola_il_fabbisogno_del_tuo_
            LabelWizardGrande.Tag = "Help_calcolo.pdf"
            Exit Sub
        End If

        If TABAttuale Is newTABConfronta Then
            LabelWizardGrande.Text += My.Resources.Con_lo_strumenti_Confronta_puo
            LabelWizardGrande.Tag = "Help_confronta.pdf"
            Exit Sub
        End If

        If TABAttuale Is NewTABStampa Then
            LabelWizardGrande.Text += My.Resources.Concludi_il_tuo_lavoro_con_l_o & vbCrLf & vbCrLf & My.Resources.Il_comando_APE_2015_ti_mostra_
            LabelWizardGrande.Tag = "Help_stampa.pdf"
            Exit Sub
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Declared without a return type, so it returns Object, and it returns Nothing on every path.
    ''' Each zone from 1 to gb_numZone that has no rooms gets a single room copying the zone's
    ''' useful area, net height and net volume. Example: a zone with numLoc 0, SUtile 0, HNetta 0
    ''' and VNetto 120 gets a room, because any one nonzero value is enough. A zone with all three
    ''' at zero is skipped.
    ''' </summary>
    Private Function ControlloZR_SeNonHoLocali_AggiungoLocaleUnico_2013()

        On Error Resume Next

        Dim ControllaModificheZone As Boolean = False

        With progettoCorrente.IstanzaProprieta
            For a As Integer = 1 To .gb_numZone
                With .gb_Zone(a)
                    If .numLoc = 0 Then
                        'Aggiungo un locale vuoto.

                        If (.SUtile > 0 Or .HNetta > 0) Or .VNetto > 0 Then
                            Dim LocTmp As New clLocale_11300(progettoCorrente, FolderTemp)
                            LocTmp.IdZona = .id
                            LocTmp.Descrizione = My.Resources.Locale_unico
                            LocTmp.SUtile = .SUtile
                            LocTmp.HNetta = .HNetta
                            LocTmp.VolumeNetto = .VNetto
                            ' The room's activity type is derived from the zone classification
                            ' before the room is written under the zone id.
                            LocTmp.Setta_TipoAttivita_Rispetto_Classificazione_ZR(.Classificazione)
                            LocTmp.writeOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(FolderTemp), .id)
                            ControllaModificheZone = True
                        End If
                    End If
                End With
            Next
        End With

        ' Project data is refreshed once after the loop, and only if at least one room was added.
        If ControllaModificheZone Then clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente)

        Return Nothing
    End Function
End Class
