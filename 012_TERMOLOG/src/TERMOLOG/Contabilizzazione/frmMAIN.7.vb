' Drives the help ribbon, spreadsheet export, thermoregulation results, project update from the
' wizard, lazily built content panels and the dynamic self-service help panel of the main form.
' Several paths reuse existing ribbon buttons through RaiseClick, so saving, importing and
' creating seasons go through one handler each. The self-service help button is stored in
' DizioPulsanti under the key "btnHelp_SelfService_relazione". aggiornaSelfService,
' help_SpostaPulsante and the background worker all look it up by that key, so
' Interfaccia_CreaHelpSelfService must run before them. The shared creaPulsante, InitButton and
' creaItemContainer helpers build ribbon items with a common style.
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Corpi_Scaldanti
Imports TERMOLOG.Archivi.Contabilizzazione

Namespace TERMOLOG.Contabilizzazione
Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Only Enter starts a search, and the box text is escaped and appended to the FAQ query.
    ''' </summary>
    Private Sub txtSearchForHelp_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearchForHelp.KeyDown
        ' Any failure while building or showing the search window is swallowed, so a keypress
        ' never raises out of this handler.
        On Error Resume Next
        If e.KeyCode = Keys.Enter Then
            ' The window is shown modeless, so its lifetime follows its own closing rather than
            ' this method.
            Dim f As New Strumenti.frmSearchForHelp
            f.Indirizzo = "http://www.softwarehouse.example/cerca_faq.aspx?p=termolog&q=" & Uri.EscapeDataString(txtSearchForHelp.Text)
            f.Show()
        End If
    End Sub

    ''' <summary>
    ''' Only an accepted dialog with a positive ticket ID and FileRichiesto set gathers the question
    ''' text, a screenshot and the saved project into a zip for support; every other outcome ends
    ''' with just the dialog being disposed.
    ''' </summary>
    Private Sub btnHelp_UpLoad_Click(sender As Object, e As EventArgs) Handles btnHelp_UpLoad.Click
        On Error Resume Next
        Dim f As New TERMOLOG.Strumenti.frmTicketNew
        f.Modulo = "CONTABILIZZAZIONE"
        f.Note = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            If f.IDTicket > 0 Then
                If f.FileRichiesto Then 'caso ticket che richiede il file

                    ' The question text goes into a fixed file in the support folder, and any
                    ' earlier copy is removed first, so the package carries only this ticket's
                    ' text.
                    Dim NomeFile As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Assistenza, "domanda.txt")
                    If IO.File.Exists(NomeFile) Then IO.File.Delete(NomeFile)
                    IO.File.WriteAllText(NomeFile, f.TestoCompleto)
                    ' Captures this window's screen under the module name before the project is
                    ' saved and packed.
                    Supporto.FotografaSchermo(Me.Handle, "CONTABILIZZAZIONE", True, "")

                    ' Saving through the ribbon's save handler runs the normal save path.
                    ' nomeFileCondo is checked afterwards, so a project that still has no file on
                    ' disk ends in the message instead of a zip.
                    btnSuperTab_Salva.RaiseClick()

                    If IO.File.Exists(nomeFileCondo) Then
                        ' Every screenshot_*.jpg under FolderTemp, subfolders included, is
                        ' attached, so captures left from earlier sessions are sent too.
                        Dim files As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = Global.My.Computer.FileSystem.GetFiles(FolderTemp, FileIO.SearchOption.SearchAllSubDirectories, "screenshot_*.jpg")
                        Dim risIDTicket = Strumenti.Supporto.CreaFileZIPPerAssistenza(nomeFileCondo, True, True, f.IDTicket, f.Archivi, files)
                    Else
                        MsgBox("Per inviare il file all'assistenza tecnica devi salvare il lavoro corrente", MsgBoxStyle.Information, cTxtAttenzione)
                    End If
                Else 'qui il ticket che non richiede il file

                End If
            End If
        End If
        ' Reached on every path, because no branch exits early and errors resume, so the ticket
        ' dialog is always released.
        f.Dispose()
    End Sub

    Private Sub btnHelp_HaspLog_Click(sender As Object, e As EventArgs) Handles btnHelp_HaspLog.Click
        LogWriter.MostraLog()
    End Sub

    Private Sub btnHelp_YouTube_Click(sender As Object, e As EventArgs) Handles btnHelp_YouTube.Click
        TERMOLOG.Strumenti.Programma.LanciaYoutube()
    End Sub

    Private Sub btnHelp_VideoCORSO_Click(sender As Object, e As EventArgs) Handles btnHelp_VideoCORSO.Click
        Strumenti.Supporto.AvviaVideoCorso()
    End Sub

    Private Sub btnHelp_DatiStudio_Click(sender As Object, e As EventArgs) Handles btnHelp_DatiStudio.Click
        Archivi.AnagraficaStudio.ModificaDati()
    End Sub

    ''' <summary>
    ''' Bound to ButtonItem16; opens the projects folder in the shell so the user can browse the
    ''' example projects.
    ''' </summary>
    Private Sub btnHelp_Esempi_Click_1(sender As Object, e As EventArgs) Handles ButtonItem16.Click
        Process.Start(Programma.Folder_Progetti)
    End Sub

    Private Sub btnHelp_Autoupdate_Click(sender As Object, e As EventArgs) Handles btnHelp_Autoupdate.Click
    End Sub

    Private Sub btnHelp_Abbonamento_Click(sender As Object, e As EventArgs) Handles btnHelp_Abbonamento.Click
        ' Subscribers are sent to the product page; everyone else goes to the registration page,
        ' which receives the customer code from CodiceClienteStrong in its query string.
        If AbilitazioneCache.Cache.AbbonatoTermolog() Then
            Process.Start("http://www.softwarehouse.example/Software_Termolog.aspx")
        Else
            Dim urlCliccabile As String = "http://www.softwarehouse.example/utenti_registrazione_abbonamento.aspx?codice_cliente=" & Abilitazione.CodiceClienteStrong().ToString
            Process.Start(urlCliccabile)
        End If
    End Sub

    Private Sub btnHelp_News_Click(sender As Object, e As EventArgs) Handles btnHelp_News.Click
        Strumenti.faqNews.MostraFAQNEWS(True)
    End Sub

    ''' <summary>
    ''' Runs each time the help menu opens, so the labels reflect the current subscription, studio
    ''' data, installed version and stored credentials. Resume-on-error lets the remaining labels
    ''' update even if one lookup fails.
    ''' </summary>
    Private Sub btnHelp_PopupShowing(sender As Object, e As EventArgs) Handles btnHelp.PopupShowing
        On Error Resume Next

        ' Trial and Academy installs hide the subscription entry; others show the expiry text in
        ' gray markup beside the caption.
        If Not (Strumenti.Programma.IsProva OrElse Strumenti.AbilitazioneCache.Cache.Academy()) Then
            btnHelp_Abbonamento.Text = $"Il mio abbonamento <font color=""Gray"">({Strumenti.Abilitazione.Abbonamento_Scadenza(Abilitazione.ABBONAMENTO_PACCHETTI.TERMOLOG)})</font>"
            ' The expired state is detected by searching the rendered caption for "scaduto", so it
            ' depends on the wording that Abbonamento_Scadenza returns. When the word is found a
            ' symbol is shown; otherwise the symbol is cleared.
            If btnHelp_Abbonamento.Text.Contains("scaduto") Then
                btnHelp_Abbonamento.Symbol = "57393"
            Else
                btnHelp_Abbonamento.Symbol = ""
            End If
        Else
            btnHelp_Abbonamento.Visible = False
        End If

        ' Studio data is loaded only while its ID is 0. The second check, made after loading,
        ' decides between the setup prompt (ID still 0) and the studio's ToString text.
        If Archivi.AnagraficaStudio.Studio.ID = 0 Then Archivi.AnagraficaStudio.CaricaDati()
        If Archivi.AnagraficaStudio.Studio.ID = 0 Then
            btnHelp_DatiStudio.Text = $"Dati del mio studio <font color=""Gray"">(clicca per impostare)</font>"
        Else
            btnHelp_DatiStudio.Text = $"Dati del mio studio <font color=""Gray"">({Archivi.AnagraficaStudio.Studio.ToString})</font>"
        End If
        ' RecalcSize is needed after a text change so the item resizes to fit the new markup.
        btnHelp_DatiStudio.RecalcSize()
        btnHelp_Autoupdate.Text = $"Controlla aggiornamenti <font color=""Gray"">(versione installata: 2023.{Strumenti.Autoupdate.numeroVersione})</font>"
        btnHelp_Autoupdate.RecalcSize()

        Dim _id_cliente As String = ""
        Dim _accessId As String = ""
        ' Both strings are filled by reference; credentials count as present only when both the
        ' client ID and the access ID are non-empty.
        Strumenti.Abilitazione.Cloud_Credenziali_Get(_id_cliente, _accessId)

        If _id_cliente <> "" And _accessId <> "" Then
            btnHelp_Cloud.Text = $"Accesso Cloud <font color=""Gray"">(credenziali presenti)</font>"
        Else
            btnHelp_Cloud.Text = $"Accesso Cloud <font color=""Gray"">(clicca per impostare)</font>"
        End If
        btnHelp_Cloud.RecalcSize()

        If Strumenti.Abilitazione.Cloud_HaProxy() Then
            btnHelp_Proxy.Text = $"Credenziali proxy <font color=""Gray"">(credenziali presenti)</font>"
        Else
            btnHelp_Proxy.Text = $"Credenziali proxy <font color=""Gray"">(clicca per impostare)</font>"
        End If
        btnHelp_Proxy.RecalcSize()

    End Sub

    Private Sub btnHelp_Java_Click(sender As Object, e As EventArgs) Handles btnHelp_Java.Click
        On Error Resume Next
        TERMOLOG.Strumenti.Supporto.MostraInfoJava()
    End Sub

    Private Sub btnHelp_Cloud_Click(sender As Object, e As EventArgs) Handles btnHelp_Cloud.Click
        On Error Resume Next
        ' The dialog opens on the CLOUD tab. Neither result branch acts, and the menu labels pick
        ' up any change the next time the help popup opens.
        Dim f As New Termolog.frmImpostazioniGenerali(Termolog.frmImpostazioniGenerali.E_TAB.CLOUD)
        f.MostraCloud()
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then

        Else

        End If
    End Sub

    Private Sub btnHelp_Proxy_Click(sender As Object, e As EventArgs) Handles btnHelp_Proxy.Click
        On Error Resume Next
        ' Uses the same dialog and tab as the cloud entry.
        Dim f As New Termolog.frmImpostazioniGenerali(Termolog.frmImpostazioniGenerali.E_TAB.CLOUD)
        f.MostraCloud() ' portami all'ultima pagina che è quella che contiene le credenziali del proxy
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then

        Else

        End If
    End Sub

#Region "EXCEL - TERMOREG"

    ''' <summary>
    ''' Writes the building grid to an .xls file in the projects folder.
    ''' </summary>
    Private Sub btnCondominio_EsportaXls_Click(sender As Object, e As EventArgs) Handles btnCondominio_EsportaXls.Click

        On Error Resume Next

        Dim nomeFileXLS As String

        'lo ridisegno dato che in un foglio excel non posso inserire immagini
        Strumenti.Griglia.initGriglia(gridAppa, Color.White, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        ' Fills gridAppa from the current project after its styles are reset; the export that
        ' follows reads that grid.
        ilCondo.Esporta(gridAppa)

        ' The file is named after the project, so a project named "Via Roma" produces "Via
        ' Roma.xls" in Folder_Progetti.
        nomeFileXLS = IO.Path.Combine(Strumenti.Programma.Folder_Progetti, ilCondo.Nome & ".xls")
        Strumenti.Griglia.EsportaXLS(gridAppa, nomeFileXLS, Globale.folderTemp, False, True)

    End Sub

    ''' <summary>
    ''' Repeats the calculation steps of btnTermoReg_Calcola_Click, then exports from the results
    ''' control once it has been reloaded and shown.
    ''' </summary>
    Private Sub btnTermoReg_EsportaXLS_Click(sender As Object, e As EventArgs) Handles btnTermoReg_EsportaXLS.Click
        On Error Resume Next
        ' Hides every content panel so that only the results panel stays visible.
        SpegniTuttiIPannelli()
        ' The project is recalculated first so that New_Load on the results control reads fresh
        ' values.
        ilCondo.Calcola_TermoRegolazione()
        CtrTermoregolazione_Calcolo1.New_Load()
        PanelTermoregolazione_Risultati.Visible = True
        CtrTermoregolazione_Calcolo1.EsportaXLS()
    End Sub

    Private Sub btnTermoReg_Calcola_Click(sender As Object, e As EventArgs) Handles btnTermoReg_Calcola.Click
        On Error Resume Next
        SpegniTuttiIPannelli()
        ilCondo.Calcola_TermoRegolazione()
        CtrTermoregolazione_Calcolo1.New_Load()
        PanelTermoregolazione_Risultati.Visible = True
    End Sub

    ''' <summary>
    ''' Selecting a radiator in the results selects the matching element in the tree by its GUID.
    ''' </summary>
    Private Sub CtrTermoregolazione_Calcolo1_ShowRadiatore(guid As String) Handles CtrTermoregolazione_Calcolo1.ShowRadiatore
        CtrAlbero1.SelezioneElemento(guid)
    End Sub

#End Region

    Private Sub btnCondominio_Archivio_Click(sender As Object, e As EventArgs) Handles btnCondominio_Archivio.Click
        On Error Resume Next
        ' Opens the archive viewer in free mode. The dialog result is not used, and Using disposes
        ' the form.
        Using f As New Impianti.frmView(Impianti.frmView.E_VIEW.LIBERO)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then

            End If
        End Using

    End Sub

    Private Sub btnCondominio_ImportaExcel_Click(sender As Object, e As EventArgs) Handles btnCondominio_ImportaExcel.Click
        ' Delegates to the supertab import button, so the spreadsheet import logic lives in one
        ' handler.
        btnSuperTab_XLS.RaiseClick()
    End Sub

    Private Sub btnCondominio_ImportaTermolog_Click(sender As Object, e As EventArgs) Handles btnCondominio_ImportaTermolog.Click
        ' Delegates to the supertab import button in the same way.
        btnSuperTab_daEpiX.RaiseClick()
    End Sub

    ''' <summary>
    ''' Refreshes the current project from its source through the update wizard, after a key check,
    ''' a demo check and an unsaved-file check.
    ''' </summary>
    Private Sub btnCondominio_Aggiorna_Click(sender As Object, e As EventArgs) Handles btnCondominio_Aggiorna.Click

        On Error Resume Next
        ApplicationButton1.ClosePopup()

        Generale_controllaChiaveNelProgramma()

        ' In demo mode only the demo message is shown and the project is left untouched.
        If Abilitazione_Test() Then
            Me.Cursor = Cursors.Arrow
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        ' The wizard works on the saved file path, so a project that was never saved is refused.
        If nomeFileCondo = "" Then
            MsgBox("Non posso aggiornare il progetto corrente, perché non è mai stato salvato.", MsgBoxStyle.Information, Archivi.My.Resources.Attenzione)
            Exit Sub
        End If


        Dim f As New frmWizard(frmWizard.E_QUALE.AGGIORNAEPIX, nomeFileCondo)
        f.Owner = Me
        Dim ris As DialogResult = f.ShowDialog
        If ris = Windows.Forms.DialogResult.OK Then
            ' After an accepted update, the mode and caption are refreshed, the building tab is
            ' selected and the tree is rebuilt. The project is marked as modified, and the root
            ' element is selected by its GUID.
            Modo_Cambia()
            Modo_AggiornaCaption()
            TABCondominio.RaiseClick()

            CtrAlbero1.Aggiorna()
            CtrAlbero1.AggiornaFast()
            Modificato = True
            CtrAlbero1.SelezioneElemento(ilCondo.GUID)
        Else

        End If
        f.Dispose()

    End Sub

    Private Sub ButtonItem14_Click_1(sender As Object, e As EventArgs) Handles ButtonItem14.Click
        Programma.LanciaCommunity()
    End Sub

#Region "Stagioni vuote"

    ''' <summary>
    ''' These controls start as Nothing and are created by the Creazione methods below. WithEvents
    ''' lets their Handles clauses fire once a value is assigned.
    ''' </summary>
    Private WithEvents ctrStagioniVuote1 As ctrStagioniVuote
    Private WithEvents ctrContabilizzazione_Edificio1 As ctrContabilizzazione_Edificio
    Private WithEvents ctrContabilizzazione_Generatori1 As ctrContabilizzazione_Generatori
    Private WithEvents ctrContabilizzazione_Vettori1 As ctrContabilizzazione_Vettori

    ''' <summary>
    ''' Builds the panel and its hosted control once; because of the Nothing check, later calls do
    ''' nothing. The panel fills Panel2 of the main splitter and the control fills the panel.
    ''' </summary>
    Private Sub CreazioneControlliContabilizzazione_Edificio()
        On Error Resume Next
        If Not PanelContabilizzazione_Edificio Is Nothing Then Exit Sub

        PanelContabilizzazione_Edificio = New Panel
        PanelContabilizzazione_Edificio.CreateControl()
        PanelContabilizzazione_Edificio.Dock = DockStyle.Fill
        SplitContainerMain.Panel2.Controls.Add(PanelContabilizzazione_Edificio)

        ctrContabilizzazione_Edificio1 = New ctrContabilizzazione_Edificio
        ctrContabilizzazione_Edificio1.CreateControl()
        ctrContabilizzazione_Edificio1.Dock = DockStyle.Fill
        PanelContabilizzazione_Edificio.Controls.Add(ctrContabilizzazione_Edificio1)

    End Sub

    Private Sub CreazioneControlliContabilizzazione_Generatori()
        On Error Resume Next
        If Not PanelContabilizzazione_Generatori Is Nothing Then Exit Sub

        PanelContabilizzazione_Generatori = New Panel
        PanelContabilizzazione_Generatori.CreateControl()
        PanelContabilizzazione_Generatori.Dock = DockStyle.Fill
        SplitContainerMain.Panel2.Controls.Add(PanelContabilizzazione_Generatori)

        ctrContabilizzazione_Generatori1 = New ctrContabilizzazione_Generatori
        ctrContabilizzazione_Generatori1.CreateControl()
        ctrContabilizzazione_Generatori1.Dock = DockStyle.Fill
        PanelContabilizzazione_Generatori.Controls.Add(ctrContabilizzazione_Generatori1)

    End Sub

    Private Sub CreazioneControlliContabilizzazione_Vettori()
        On Error Resume Next
        If Not PanelContabilizzazione_Vettori Is Nothing Then Exit Sub

        PanelContabilizzazione_Vettori = New Panel
        PanelContabilizzazione_Vettori.CreateControl()
        PanelContabilizzazione_Vettori.Dock = DockStyle.Fill
        SplitContainerMain.Panel2.Controls.Add(PanelContabilizzazione_Vettori)

        ctrContabilizzazione_Vettori1 = New ctrContabilizzazione_Vettori
        ctrContabilizzazione_Vettori1.CreateControl()
        ctrContabilizzazione_Vettori1.Dock = DockStyle.Fill
        PanelContabilizzazione_Vettori.Controls.Add(ctrContabilizzazione_Vettori1)

    End Sub

    ''' <summary>
    ''' Unlike the other builders, this one has no resume-on-error and loads the season list at once
    ''' through New_Load.
    ''' </summary>
    Private Sub CreazioneControlliStagione_Generale()
        If Not PanelStagioniVuote Is Nothing Then Exit Sub

        PanelStagioniVuote = New Panel
        PanelStagioniVuote.CreateControl()
        PanelStagioniVuote.Dock = DockStyle.Fill
        SplitContainerMain.Panel2.Controls.Add(PanelStagioniVuote)

        ctrStagioniVuote1 = New ctrStagioniVuote
        ctrStagioniVuote1.CreateControl()
        ctrStagioniVuote1.Dock = DockStyle.Fill
        PanelStagioniVuote.Controls.Add(ctrStagioniVuote1)

        ctrStagioniVuote1.New_Load()

    End Sub

    ''' <summary>
    ''' Finds the season whose GUID the control reports, duplicates it, then reloads the list so the
    ''' copy appears.
    ''' </summary>
    Private Sub ctrStagioniVuote1_CopiaStagione(sender As Object, e As EventArgsLogical) Handles ctrStagioniVuote1.CopiaStagione
        On Error Resume Next

        Dim st As TERMOLOG.Archivi.Contabilizzazione.Stagione
        st = ilCondo.Contabilizzazione.Stagioni.Find(e.GUID)
        DuplicaStagione(st)

        ctrStagioniVuote1.New_Load()
    End Sub

    Private Sub ctrStagioniVuote1_NuovaStagione(sender As Object, e As EventArgs) Handles ctrStagioniVuote1.NuovaStagione

        ' Reuses the ribbon's new-season handler, then reloads the list so the new season shows.
        btnStagioni_Nuova.RaiseClick()
        ctrStagioniVuote1.New_Load()
    End Sub

#End Region

    Private Sub CtrEdificio1_Aggiorna(sender As Object, e As EventArgsLogical) Handles CtrEdificio1.Aggiorna
        ' A building change rebuilds the tree and then runs its fast refresh.
        CtrAlbero1.Aggiorna()
        CtrAlbero1.AggiornaFast()
    End Sub

#Region "HELP dinamico"

    ''' <summary>
    ''' Toggles the help panel at a fixed width of 530, aligned to the form's right edge. For
    ''' example, a form 1200 wide gives Left = 670; each click flips visibility.
    ''' </summary>
    Private Sub help_MostraPannelloADestra(sender As Object, e As EventArgs)
        On Error Resume Next

        ItemPanelHelp.Width = 530
        ItemPanelHelp.Font = Programma.fontNuovo
        ItemPanelHelp.Left = Me.Width - ItemPanelHelp.Width

        ItemPanelHelp.Visible = Not ItemPanelHelp.Visible
        ItemPanelHelp.BringToFront()

    End Sub

    Private Sub Interfaccia_CreaHelpSelfService()
        ' pCreaSelfService makes the setup run once, which also keeps the dictionary Add below
        ' from meeting a duplicate key.
        If pCreaSelfService Then Exit Sub
        pCreaSelfService = True

        ' Right-aligning the last ribbon bars places the help button at the far right of the
        ' building bar.
        RibbonBarCondo_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right
        RibbonBarContabilizzazione_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right
        RibbonBarStagioni_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right
        RibbonBarTermoreg_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right


        Dim HelpSelfService As ButtonItem
        HelpSelfService = creaPulsante("", "btnHelp_SelfService_relazione",
                                 Archivi.My.Resources.assistenza2,
                                 False, False, String.Empty, RibbonBarCondo_Last, Nothing, Nothing)
        HelpSelfService.Tag = Strumenti.frmFAQnew.E_COSA_ESPONGO.SELFSERVICE_RELAZIONE
        Strumenti.Tooltip.Tooltip_CreaSuper(HelpSelfService, "Assistenza tecnica", "Le risposte alle domande più richieste", Nothing)
        AddHandler HelpSelfService.Click, AddressOf help_MostraPannelloADestra
        ' The key registered here is what aggiornaSelfService, help_SpostaPulsante and the
        ' background worker look up.
        DizioPulsanti.Add("btnHelp_SelfService_relazione", HelpSelfService)

        Interfaccia_CreaHelpSelfService_SottoMenu2("btnHelp_SelfService_relazione", Strumenti.frmFAQnew.E_COSA_ESPONGO.SELFSERVICE_RELAZIONE)

        'svuoto il menu, così non è più apribile
        btnHelp.SubItems.Clear()
        ' With its submenu cleared, btnHelp also toggles the help panel instead of opening a list.
        AddHandler btnHelp.Click, AddressOf help_MostraPannelloADestra

        aggiornaSelfService()

    End Sub

    ''' <summary>
    ''' Builds the help control for this module and wires its FAQ, video course, quick ticket and
    ''' ticket upload requests to the form's handlers. The control is then hosted in a container
    ''' item inside ItemPanelHelp.
    ''' </summary>
    Private Sub Interfaccia_CreaHelpSelfService_SottoMenu2(ByVal nome As String, ByVal i As Strumenti.frmFAQnew.E_COSA_ESPONGO)

        On Error Resume Next

        Dim ctrAiuto As New Archivi.ctrAiuto
        ctrAiuto.modulo = "CONTABILIZZAZIONE"
        ctrAiuto.Dock = DockStyle.Fill
        AddHandler ctrAiuto.apriFAQ, AddressOf Aiuto_FAQ
        ' The existing click handlers can be reused because their (sender, EventArgs) signatures
        ' match these events.
        AddHandler ctrAiuto.apriVideo, AddressOf btnHelp_VideoCORSO_Click
        AddHandler ctrAiuto.apriTicketRapido, AddressOf btnTicketRapido_Click
        AddHandler ctrAiuto.apriTicket, AddressOf btnHelp_UpLoad_Click

        Dim c As New ControlContainerItem
        c.Control = ctrAiuto
        ItemPanelHelp.Items.Add(c)

    End Sub

    Private Sub Aiuto_FAQ(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim wait As Boolean = False
        Dim errore As String = ""
        ' The FAQ page opens only when the connectivity check passes; otherwise a message is
        ' shown.
        If Programma.ConnessoInternet(wait, errore) Then
            Process.Start("https://www.softwarehouse.example/servizio-di-assistenza-tecnica/termolog/faq")
        Else
            MsgBox("Connessiona ad internet mancante", MsgBoxStyle.Information, Archivi.My.Resources.Attenzione)
            Exit Sub
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' When SelfServiceAggiornato is set, the help button gets a red "New" badge in its top-right
    ''' corner. The loop stops at the first key that matches.
    ''' </summary>
    Private Sub aggiornaSelfService()
        On Error Resume Next

        If Not DizioPulsanti Is Nothing Then
            If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then
                If Strumenti.frmFAQnew.SelfServiceAggiornato Then
                    For Each coppia As KeyValuePair(Of String, ButtonItem) In DizioPulsanti
                        If coppia.Key.ToLower = "btnhelp_selfservice_relazione3" Or coppia.Key.ToLower = "btnhelp_selfservice_relazione" Then
                            coppia.Value.NotificationMarkText = "New"
                            coppia.Value.NotificationMarkColor = Color.Red
                            coppia.Value.NotificationMarkSize = 30
                            coppia.Value.NotificationMarkPosition = eNotificationMarkPosition.TopRight
                            Exit For
                        End If
                    Next
                End If
            End If
        End If


    End Sub

    Private Sub help_SpostaPulsante(ByVal dove As RibbonBar, ByVal tagga As Strumenti.frmFAQnew.E_COSA_ESPONGO)
        On Error Resume Next

        If Not DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then Exit Sub
        ' The shared help button is added to the given bar only when that bar does not already
        ' hold it, so repeated calls do not duplicate it.
        If Not dove.Items.Contains(DizioPulsanti("btnHelp_SelfService_relazione")) Then dove.Items.Add(DizioPulsanti("btnHelp_SelfService_relazione"))

    End Sub

#End Region

#Region "costruzione interfaccia"

    ''' <summary>
    ''' Applies the common button style. Without an icon the button is text-only; with one it shows
    ''' image and text at the given position, top by default.
    ''' </summary>
    Public Shared Sub InitButton(ByRef bottone As ButtonItem, text As String, Optional ByVal icona As Image = Nothing, Optional ByVal ImagePosition As eImagePosition = eImagePosition.Top)
        On Error Resume Next
        bottone.Style = eDotNetBarStyle.Office2010
        bottone.Text = text
        bottone.RibbonWordWrap = False
        bottone.SubItemsExpandWidth = 14
        bottone.AutoExpandOnClick = True
        bottone.ShowSubItems = False
        If icona Is Nothing Then
            bottone.ButtonStyle = eButtonStyle.TextOnlyAlways
        Else
            bottone.Image = icona
            bottone.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            bottone.ImagePosition = ImagePosition
        End If
        bottone.PopupAnimation = DevComponents.DotNetBar.ePopupAnimation.None
    End Sub

    Public Shared Function creaPulsante(testo As String,
                                         name As String,
                                         img As Image,
                                         autocheck As Boolean,
                                         begingroup As Boolean,
                                         tooltip As String,
                                         Optional ByVal SuperTooltip As SuperTooltip = Nothing) As DevComponents.DotNetBar.ButtonItem
        On Error Resume Next

        Dim bottone As New DevComponents.DotNetBar.ButtonItem

        InitButton(bottone, testo, img, DevComponents.DotNetBar.eImagePosition.Top)

        bottone.Name = name
        bottone.AutoCheckOnClick = autocheck
        bottone.BeginGroup = begingroup
        ' A tooltip is attached only when its text is non-empty, with the button text as title.
        If Not String.IsNullOrEmpty(tooltip) Then
            Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip, bottone, bottone.Text, tooltip, Nothing)
        End If

        Return bottone
    End Function

    ''' <summary>
    ''' Places the new button in the first container that is not Nothing, in the order ribbon bar,
    ''' item container, parent button. If all three are Nothing, the button is returned unattached;
    ''' the self-service setup passes RibbonBarCondo_Last, so it lands on that bar.
    ''' </summary>
    Public Shared Function creaPulsante(testo As String,
                                        name As String,
                                        img As Image,
                                        autocheck As Boolean,
                                        begingroup As Boolean,
                                        tooltip As String,
                                       ribbonBar As DevComponents.DotNetBar.RibbonBar,
                                       ItemCont As DevComponents.DotNetBar.ItemContainer,
                                       bottone As DevComponents.DotNetBar.ButtonItem) As DevComponents.DotNetBar.ButtonItem
        On Error Resume Next

        Dim ris As DevComponents.DotNetBar.ButtonItem = creaPulsante(testo, name, img, autocheck, begingroup, tooltip)

        If Not ribbonBar Is Nothing Then
            ribbonBar.Items.Add(ris)
        Else
            If Not ItemCont Is Nothing Then
                ItemCont.SubItems.Add(ris)
            Else
                If Not bottone Is Nothing Then
                    bottone.SubItems.Add(ris)
                End If
            End If
        End If

        Return ris
    End Function

    Public Shared Function creaItemContainer(name As String,
                                             verticale As Boolean,
                                             ribbonBar As DevComponents.DotNetBar.RibbonBar) As DevComponents.DotNetBar.ItemContainer

        ' Square corners, with orientation chosen by verticale; the container is added to a ribbon
        ' bar only when one is given.
        Dim ris As New DevComponents.DotNetBar.ItemContainer
        ris.BackgroundStyle.CornerType = eCornerType.Square
        If verticale Then
            ris.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Else
            ris.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Horizontal
        End If


        ris.Name = name
        If Not ribbonBar Is Nothing Then ribbonBar.Items.Add(ris)

        Return ris
    End Function

#End Region

    ''' <summary>
    ''' Runs off the UI thread. When online and not in trial, it asks the web service for tickets
    ''' with answers waiting for this customer and package, and stores the reply in the help
    ''' button's Tag.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork

        On Error Resume Next

        Dim isOnline As Boolean = False
        Dim errore As String = ""
        If Programma.ConnessoInternet(isOnline, errore) Then

            If Programma.IsProva Then Exit Sub

            Dim x As New Strumenti.it.logical.www4.Service1

            ' eventuale gestione Cloud + PROXY!
            Dim proxyUrl As String = ""
            Dim proxyPorta As String = ""
            Dim proxyUsername As String = ""
            Dim proxyPassword As String = ""
            Dim AutodetectarLoIp As Boolean = False
            Dim UItem64 As String = ""
            Dim UItem64decoded As String = ""
            ' Fills the login and proxy settings by reference; a proxy is built only when the flag
            ' is set.
            Strumenti.Abilitazione.Cloud_CaricaInfoLogin(UItem64, UItem64decoded, AutodetectarLoIp, proxyUrl, proxyPorta, proxyUsername, proxyPassword, "")
            If AutodetectarLoIp Then
                Dim miowebproxy As New System.Net.WebProxy(proxyUrl)
                ' A numeric port overrides the port of the parsed proxy address through
                ' UriBuilder. For example, proxyPorta "8080" sets port 8080, and a non-numeric
                ' port keeps the address unchanged.
                If IsNumeric(proxyPorta) AndAlso miowebproxy.Address IsNot Nothing Then
                    Dim ub As New UriBuilder(miowebproxy.Address)
                    ub.Port = CInt(proxyPorta)
                    miowebproxy.Address = ub.Uri
                End If

                ' An empty username makes the proxy use the process's default credentials;
                ' otherwise a NetworkCredential with the stored pair is used.
                If proxyUsername = "" Then
                    miowebproxy.UseDefaultCredentials = True
                Else
                    miowebproxy.Credentials = New System.Net.NetworkCredential(proxyUsername, proxyPassword)
                End If

                x.Proxy = miowebproxy
            End If


            ' The dictionary indexer requires the key to exist, so the self-service button must
            ' already be created. If it is missing, the lookup fails and resume-on-error skips the
            ' assignment.
            DizioPulsanti("btnHelp_SelfService_relazione").Tag = x.getTicketAnswerWaitingPerPacchetto(Strumenti.Abilitazione.CodiceClienteStrong, "TERMOLOG")

        End If

    End Sub

End Class
End Namespace
