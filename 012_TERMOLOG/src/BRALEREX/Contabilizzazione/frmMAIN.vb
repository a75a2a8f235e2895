' Main ribbon window of the heating-accounting module. On first show it reads the command line to
' pick a temporary folder, then either starts a new project or opens a .cntx file, and sets demo
' status from the licence check. Ribbon tabs switch the tree control CtrAlbero1 between
' condominium, accounting, seasons and thermoregulation modes, and each tab picks a starting node.
' Each node selection hides the panels and shows the editor control for that tree level, loaded
' with the object found by the node's GUID in ilCondo. When an editor raises Registrato, only the
' matching tree node is refreshed, except when an apartment moves to another building.
Imports DevComponents.DotNetBar
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione
Imports BRALEREX.WordProcessor
Imports TERMOLOG.Contabilizzazione.ctrAlbero
Imports TERMOLOG.Contabilizzazione.frmGetNomePerSalva
Imports TERMOLOG.Contabilizzazione.frmMODULI
Imports TERMOLOG.Contabilizzazione.ctrCodaMessaggi
Imports TERMOLOG.Contabilizzazione.frmOpzioni
Imports TERMOLOG.Moduli.Globale
Namespace TERMOLOG.Contabilizzazione
Partial Public Class frmMAIN
    Inherits RibbonForm
#Region "Loads"
    ''' <summary>
    ''' Handles Shown rather than Load, so the window is already on screen when a project is opened
    ''' or a message appears. With On Error Resume Next a failing statement is skipped and the next
    ''' one runs. One argument (a file or "*.cntx") means the program supplies its own temp folder;
    ''' two or more mean the second one is the temp folder. With no arguments a message is shown and
    ''' End stops the process, so nothing after the outer If runs.
    ''' </summary>
    Private Sub frmMAIN_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'Controllo degli argomenti da linea di comando. Questi sono due:
        'argomento 1: file da aprire(sempre presente)(nel caso sia "*.cntx" allora significa che è stato lanciato solo il programma)
        'argomento 2: cartella temporanea in cui viene estratto il file di progetto ".cntx"
        On Error Resume Next
        Me.BringToFront()
        ' Refreshes the recent-documents and recent-places panes, passing the project extension
        ' .cntx.
        ctrUltimiFiles.Aggiorna2(Me.recentDocsItemPane, Me.recentPlacesItemsPanel, True, ".cntx")

        Dim progetto As String
        Dim lingua As String
        If Global.My.Application.CommandLineArgs.Count > 0 Then
            ' The third argument, when present, is read into lingua; with a single argument lingua
            ' is instead set from the trial state below.
            If Global.My.Application.CommandLineArgs.Count > 2 Then
                lingua = Global.My.Application.CommandLineArgs(2)
            End If
            progetto = Global.My.Application.CommandLineArgs(0)
            If Global.My.Application.CommandLineArgs.Count = 1 Then
                ' Single argument: no temp folder was supplied, so one comes from
                ' Programma.GetTempFolder. lingua becomes " demo" for a trial that is expired or
                ' in demo, and " ok" otherwise.
                FolderTemp = Programma.GetTempFolder()
                'modifica 12/12/2011 controllo anche la scadenza nel caso di lancio da start
                If Programma.IsProva() AndAlso (Programma.ProvaScaduta() Or Programma.ProvaEDemo()) Then
                    lingua = " demo"
                Else
                    lingua = " ok"
                End If

            Else
                ' Two or more arguments: the folder is used exactly as given and is created below
                ' if it does not exist yet.
                FolderTemp = Global.My.Application.CommandLineArgs(1)
            End If


            ' The folder is copied into Globale.folderTemp, so code outside this form sees the
            ' same location.
            Globale.folderTemp = FolderTemp
            ' Wizard mode is on only when the last argument is exactly "wizard" (case-sensitive
            ' String.Equals). Example: with args "a.cntx", "C:\t", "wizard", Count is 3 and index
            ' 2 is "wizard", so the flag is True. With one argument the last argument is the
            ' project path itself, so the flag is False unless that path is "wizard".
            pWizardone = Global.My.Application.CommandLineArgs(Global.My.Application.CommandLineArgs.Count - 1).Equals("wizard")
            ' Reset here; on non-trial installs it is recomputed from the licence cache after this
            ' block.
            pVersioneDEMO = False

            If Not Directory.Exists(FolderTemp) Then
                Directory.CreateDirectory(FolderTemp)
            End If
            ' "*.cntx", compared with both sides lowered, marks a bare program start, which
            ' creates a new project instead of opening a file.
            If progetto.ToLower = "*.cntx".ToLower Then
                'bisogna lanciare il comando nuovo
                IO_Nuovo(False)
            Else
                ' A path that does not exist is ignored silently: no project is opened and no
                ' message is shown.
                If File.Exists(progetto) Then
                    'uso ByVAl in quanto senno si va in errore "Impossibile sia ByVal che ByRef impostan o stesso parametro
                    Dim vprob As Boolean = False
                    IO_Apri((progetto), vprob)

                End If
            End If

            ' DoEvents lets pending paint and input messages run after the load, before the window
            ' is brought to the front again.
            Application.DoEvents()
            Me.BringToFront()
        Else
            MsgBox("Il programma non è stato avviato correttamente", MsgBoxStyle.Information, cTxtAttenzione)
            End
        End If
        ' Trial installs keep the False set above. Other installs become demo when the cached
        ' licence does not enable the accounting module. The result is copied to
        ' Programma.VersioneDEMO, which the node handler later passes to the thousandths and
        ' results editors.
        If Not Strumenti.Programma.IsProva Then
            pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoContabilizzazione(True)
            Strumenti.Programma.VersioneDEMO = pVersioneDEMO
        End If

        ToolStripStatusLabel1.Text = Strumenti.Programma.VersioneStatusBar("")

        Interfaccia_CreaHelpSelfService()
        Modo_AggiornaCaption()
        'VARIE(controllo fix)
        Strumenti.Statistica.generaStatisticheAsync(Strumenti.Statistica.E_STATISTICA.ContabilizzazioneAvvio, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong.ToString())

        Strumenti.Programma.ControllaTicket()

        ' The demo-module notice is shown only to non-trial installs that lack the accounting
        ' module.
        If Not Strumenti.Programma.IsProva AndAlso Strumenti.Programma.VersioneDEMO Then
            Programma.MessaggioModuloDEMO(Abilitazione.E_BUNDLE.Contabilizzazione, Me, "")
        End If
    End Sub
#End Region
#Region "GUI"

    ''' <summary>
    ''' Draws a silver vertical separator at x = 1, from the top down to y = 200, on the radiator
    ''' title panel.
    ''' </summary>
    Private Sub PanelRadiatori_Titolo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelRadiatori_Titolo.Paint
        e.Graphics.DrawLine(System.Drawing.Pens.Silver, 1, 0, 1, 200)
    End Sub

#End Region
#Region "GESTIONE TAB"

    ''' <summary>
    ''' Home tab: after the pending-edit check the panels are hidden, and neither the tree mode nor
    ''' the selected node is changed.
    ''' </summary>
    Private Sub TABHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABHome.Click
        On Error Resume Next
        ' When ModificaPendente returns False the switch is cancelled, leaving the current panel
        ' and its data as they are.
        If Not ModificaPendente() Then Return
        SpegniTuttiIPannelli()
        ' The clicked item arrives as sender and is stored as the current tab after a cast to
        ' RibbonTabItem.
        TabSelezionata = CType(sender, DevComponents.DotNetBar.RibbonTabItem)
    End Sub

    ''' <summary>
    ''' The tab handlers share one sequence: pending-edit check, hide panels, set the splitter width
    ''' and tree mode, refresh the tree and its columns, move the help button to the tab's last
    ''' ribbon bar, remember the tab, set the quick-help PDF, then select a starting node.
    ''' </summary>
    Private Sub TABCondominio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABCondominio.Click
        If Not ModificaPendente() Then Exit Sub
        PanelCondominio.Visible = True
        SpegniTuttiIPannelli()
        ' The tree pane gets 450 pixels here and on the season and thermoregulation tabs, and 350
        ' on the accounting tab.
        SplitContainerMain.SplitterDistance = 450
        CtrAlbero1.Modo = ctrAlbero.E_MODO.CONDOMINIO
        CtrAlbero1.AggiornaFast()
        CtrAlbero1.AggiornaColonneAlbero()
        help_SpostaPulsante(RibbonBarCondo_Last, strumenti.frmFAQnew.E_COSA_ESPONGO.vuoto)
        TabSelezionata = CType(sender, DevComponents.DotNetBar.RibbonTabItem)
        pnomefilehelpfast = "help_condominio.pdf"
        ' Starts on the condominium root, whose tree key is ilCondo.GUID.
        CtrAlbero1.SelezioneElemento(ilCondo.GUID)
    End Sub
    Private Sub TABContabilizzazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABContabilizzazione.Click
        If Not ModificaPendente() Then Exit Sub
        SpegniTuttiIPannelli()
        ' The accounting panel is made visible after the panels are hidden, so it is on screen
        ' before the starting node is chosen.
        PanelContabilizzazione.Visible = True
        SplitContainerMain.SplitterDistance = 350
        CtrAlbero1.Modo = ctrAlbero.E_MODO.CONTABILIZZAZIONE
        CtrAlbero1.AggiornaFast()
        CtrAlbero1.AggiornaColonneAlbero()
        help_SpostaPulsante(RibbonBarContabilizzazione_Last, strumenti.frmFAQnew.E_COSA_ESPONGO.vuoto)
        TabSelezionata = CType(sender, DevComponents.DotNetBar.RibbonTabItem)
        pnomefilehelpfast = "help_contabilizzazione.pdf"
        ' The accounting tab starts on the fixed key "CONTAB_RIPARTIZIONE" rather than on an
        ' object GUID.
        CtrAlbero1.SelezioneElemento("CONTAB_RIPARTIZIONE")
    End Sub
    Private Sub TABSpese_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABSpese.Click
        If Not ModificaPendente() Then Exit Sub
        SpegniTuttiIPannelli()
        SplitContainerMain.SplitterDistance = 450
        CtrAlbero1.Modo = ctrAlbero.E_MODO.STAGIONI
        CtrAlbero1.AggiornaFast()

        CtrAlbero1.AggiornaColonneAlbero()
        help_SpostaPulsante(RibbonBarStagioni_Last, strumenti.frmFAQnew.E_COSA_ESPONGO.vuoto)
        TabSelezionata = CType(sender, DevComponents.DotNetBar.RibbonTabItem)
        ' With seasons, the most recent one is opened: for 3 seasons the key is
        ' "STAGIONE_DATIGEN|" plus the GUID of Stagioni(2). With none, the season controls are
        ' built and the empty-seasons panel is shown on the "STAGIONI" node.
        If ilCondo.Contabilizzazione.Stagioni.Count > 0 Then
            PanelStagione.Visible = True
            CtrAlbero1.SelezioneElemento("STAGIONE_DATIGEN|" & ilCondo.Contabilizzazione.Stagioni(ilCondo.Contabilizzazione.Stagioni.Count - 1).GUID)
        Else
            CreazioneControlliStagione_Generale()
            PanelStagioniVuote.Visible = True
            CtrAlbero1.SelezioneElemento("STAGIONI")
        End If
        pnomefilehelpfast = "help_ripartizione.pdf"

    End Sub
    Private Sub TABTermoregolazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABTermoregolazione.Click
        If Not ModificaPendente() Then Exit Sub
        SpegniTuttiIPannelli()
        SplitContainerMain.SplitterDistance = 450
        ' The radiator dictionary is rebuilt before the tree is reloaded in thermoregulation mode.
        ' Unlike the other tabs, this one calls the full Aggiorna as well as AggiornaFast.
        ilCondo.CostruisciDizionarioRadiatori()
        CtrAlbero1.Modo = ctrAlbero.E_MODO.TERMOREGOLAZIONE
        CtrAlbero1.Aggiorna()
        CtrAlbero1.AggiornaFast()

        CtrAlbero1.AggiornaColonneAlbero()
        help_SpostaPulsante(RibbonBarTermoreg_Last, strumenti.frmFAQnew.E_COSA_ESPONGO.vuoto)
        TabSelezionata = CType(sender, DevComponents.DotNetBar.RibbonTabItem)
        pnomefilehelpfast = "help_termoregolazione.pdf"
        ' The first building is selected using its GUID with a "£" suffix as the tree key; with no
        ' buildings, nothing is selected.
        If ilCondo.Edifici.Count > 0 Then CtrAlbero1.SelezioneElemento(ilCondo.Edifici(0).GUID & "£")

    End Sub
#End Region
#Region "BOTTONI BARRA HOME"

    ''' <summary>
    ''' New, Open and Save from the Home bar and from the top toolbar call the same IO_ routines
    ''' with the same arguments, so both entry points behave alike.
    ''' </summary>
    Private Sub btnHome_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_New.Click
        IO_Nuovo(False)
    End Sub

    Private Sub btnHome_Opzioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_Opzioni.Click
        On Error Resume Next
        ' Using disposes the options dialog once ShowDialog returns.
        Using x As New frmOpzioni
            x.ShowDialog()
        End Using
    End Sub

    Private Sub btnInfoProgramma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_softwarea.Click
        ' The info window receives the demo flag of the current session.
        Programma.Home_LanciaInfoProgramma(pVersioneDEMO)
    End Sub

    Private Sub btnLicenza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_License.Click
        ' The wait cursor covers the licence dialog. When Abilitazione.Licenza returns True the
        ' application exits; otherwise the default cursor is restored.
        Cursor = Cursors.WaitCursor

        If Abilitazione.Licenza() Then
            Application.Exit()
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub btnManuale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_Manuale.Click
        ' The manual path is built from Programma.Folder_Manuale and a fixed file name.
        Supporto.Supporto_LanciaManuale(Path.Combine(Programma.Folder_Manuale, "Manuale_CONTABILIZZAZIONE.pdf"))
    End Sub

    Private Sub btnNews_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_NewsSito.Click
        ' One viewer serves two buttons: the flag is True for the news button and False for the
        ' FAQ button.
        faqNews.MostraFAQNEWS(True)
    End Sub

    Private Sub btnHome_FreqAQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_FreqAQ.Click
        faqNews.MostraFAQNEWS(False)
    End Sub

    Private Sub btnHome_Videocorso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_Videocorso.Click
        Supporto.AvviaVideoCorso()

    End Sub
    Private Sub btn_New_Contabilizzazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_New_Contabilizzazione.Click
    End Sub

    Private Sub btnHome_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_Open.Click
        ' An empty file name is passed to IO_Apri here, whereas startup passes the path taken from
        ' the command line.
        Dim vFileDaCaricare As String = ""
        Dim vProb As Boolean = False
        IO_Apri(vFileDaCaricare, vProb)

    End Sub

    Private Sub btnTop_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTop_New.Click
        IO_Nuovo(False)
    End Sub

    Private Sub btnTop_Apri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTop_Apri.Click
        Dim vFileDaCaricare As String = ""
        Dim vProb As Boolean = False
        IO_Apri(vFileDaCaricare, vProb)

    End Sub
    Private Sub btnTop_Salva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTop_Salva.Click
        IO_Salva(False)
    End Sub

#End Region
#Region "EVENTI ALBERO CONDOMINIO"
    ''' <summary>
    ''' Raised before the tree changes its selection. If pending edits are not resolved, the tree is
    ''' told to refuse the new node and the open editor stays in place.
    ''' </summary>
    Private Sub CtrAlbero1_BeforeSelection(ByVal cosa As ctrAlbero.E_LIVELLO, ByVal guid As String) Handles CtrAlbero1.BeforeSelection
        If Not ModificaPendente() Then
            CtrAlbero1.RifiutaSelezione()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' The key check runs on every tab. Duplicate and delete requests from the tree are forwarded
    ''' only on the condominium tab, by raising the ribbon button's click from code so that the
    ''' button's own handler does the work.
    ''' </summary>
    Private Sub CtrAlbero1_Duplica() Handles CtrAlbero1.Duplica
        Generale_controllaChiaveNelProgramma()
        If RibbonControl1.SelectedRibbonTabItem Is TABCondominio Then
            btnCondominio_Duplica.RaiseClick(eEventSource.Code)
        End If
    End Sub

    Private Sub CtrAlbero1_Elimina() Handles CtrAlbero1.Elimina
        Generale_controllaChiaveNelProgramma()
        If RibbonControl1.SelectedRibbonTabItem Is TABCondominio Then
            btnCondominio_Elimina.RaiseClick(eEventSource.Code)
        End If
    End Sub

    Private Sub CtrAlbero1_NodeSelected(ByVal cosa As ctrAlbero.E_LIVELLO, ByVal guid As String) Handles CtrAlbero1.NodeSelected
        ' Layout is suspended while panels are hidden and shown, and resumed at the end. With On
        ' Error Resume Next, a failing load skips that statement and execution still reaches
        ' ResumeLayout.
        On Error Resume Next
        SplitContainerMain.SuspendLayout()
        SpegniTuttiIPannelli()
        ' Season print and bill are enabled for every node: they recalculate the selected season
        ' themselves. Export writes the shown results grid, so only the results nodes enable it.
        btnStagioni_Stampa.Enabled = True
        btnStagioni_Bolletta.Enabled = True
        btnStagioni_Esporta.Enabled = False
        Select Case cosa
            ' Each level shows one panel; the editor's object properties are assigned before
            ' New_Load is called.
            Case E_LIVELLO.CONDOMINIO
                CtrCondominio1.New_Load()
                PanelCondominio.Visible = True
            Case E_LIVELLO.EDIFICIO
                ' Buildings are looked up in ilCondo.Edifici by GUID, while most other levels use
                ' ilCondo.GetElementoByGUID.
                CtrEdificio1.Edificio = ilCondo.Edifici.Find(guid)
                CtrEdificio1.New_Load()
                PanelEdificio.Visible = True
            Case E_LIVELLO.APPARTAMENTO
                CtrAppartamento1.Appartamento = ilCondo.GetElementoByGUID(guid)
                ' The apartment's parent in the model, its building, is handed over together with
                ' the apartment.
                CtrAppartamento1.Edificio = ilCondo.GetElementoParentByGUID(guid)
                CtrAppartamento1.New_Load()
                PanelAppartamento.Visible = True
            Case E_LIVELLO.AMBIENTE
                CtrAmbiente1.Ambiente = ilCondo.GetElementoByGUID(guid)
                CtrAmbiente1.New_Load()
                ' The caption shows the room's own name; for a radiator (below) it shows the name
                ' of the parent room, cast to Ambiente.
                lblLocale.Text = "Ambiente: " & CtrAmbiente1.Ambiente.Nome
                PanelAmbiente.Visible = True
                CtrAmbiente1.SetFocus()
            Case E_LIVELLO.RADIATORE
                CtrRadiatore1.Radiatore = ilCondo.GetElementoByGUID(guid)
                CtrRadiatore1.New_Load()
                lblLocale.Text = "Ambiente: " & CType(ilCondo.GetElementoParentByGUID(guid), Ambiente).Nome
                PanelRadiatori.Visible = True
                CtrRadiatore1.SetFocus()
                '----------CONTABILIZZAZIONE/RIPARTIZIONE------------------
                '----------------------------------------------------------
            Case E_LIVELLO.CONTABILIZZAZIONE
                ' The accounting root node shows no panel.
                PanelContabilizzazione.Visible = False
            Case E_LIVELLO.CONTABILIZZAZIONE_EDIFICIO
                ' The building, vectors and generators panels have their controls created through
                ' the CreazioneControlli calls before they are shown and loaded.
                CreazioneControlliContabilizzazione_Edificio()
                PanelContabilizzazione_Edificio.Visible = True
                ctrContabilizzazione_Edificio1.Edificio = ilCondo.GetElementoByGUID(guid)
                ctrContabilizzazione_Edificio1.New_Load()
                PanelContabilizzazione_Edificio.BringToFront()
            Case E_LIVELLO.CONTABILIZZAZIONE_SERVIZI
                ' One general-data control serves four nodes; the E_MODO value selects services,
                ' allocation, expenses or requirements.
                CtrContabilizzazione_DatiGenerali1.New_Load(ctrContabilizzazione_DatiGenerali.E_MODO.Servizi)
                PanelContabilizzazione.Visible = True
            Case E_LIVELLO.CONTABILIZZAZIONE_RIPARTIZIONE
                CtrContabilizzazione_DatiGenerali1.New_Load(ctrContabilizzazione_DatiGenerali.E_MODO.Ripartizione)
                PanelContabilizzazione.Visible = True
            Case E_LIVELLO.CONTABILIZZAZIONE_SPESE
                CtrContabilizzazione_DatiGenerali1.New_Load(ctrContabilizzazione_DatiGenerali.E_MODO.Spese)
                PanelContabilizzazione.Visible = True
            Case E_LIVELLO.CONTABILIZZAZIONE_FABBISOGNI
                CtrContabilizzazione_DatiGenerali1.New_Load(ctrContabilizzazione_DatiGenerali.E_MODO.Fabbisogni)
                PanelContabilizzazione.Visible = True
            Case E_LIVELLO.CONTABILIZZAZIONE_VETTORI
                CreazioneControlliContabilizzazione_Vettori()
                PanelContabilizzazione_Vettori.Visible = True
                ctrContabilizzazione_Vettori1.Vettori = CType(ilCondo.GetElementoByGUID(guid), VettoriEnergetici)
                ctrContabilizzazione_Vettori1.New_Load()
            Case E_LIVELLO.CONTABILIZZAZIONE_VETTORE
                CtrContabilizzazione_Vettore1.Vettore = CType(ilCondo.GetElementoByGUID(guid), VettoreEnergetico)
                CtrContabilizzazione_Vettore1.New_Load()
                PanelVettore.Visible = True
            Case E_LIVELLO.CONTABILIZZAZIONE_GENERATORI
                CreazioneControlliContabilizzazione_Generatori()
                PanelContabilizzazione_Generatori.Visible = True
                ctrContabilizzazione_Generatori1.Generatori = CType(ilCondo.GetElementoByGUID(guid), Generatori)
                ctrContabilizzazione_Generatori1.New_Load()
            Case E_LIVELLO.CONTABILIZZAZIONE_GENERATORE
                CtrContabilizzazione_Generatore1.Generatore = CType(ilCondo.GetElementoByGUID(guid), Generatore)
                CtrContabilizzazione_Generatore1.New_Load()
                PanelGeneratore.Visible = True
            Case E_LIVELLO.CONTABILIZZAZIONE_UI
                CtrContabilizzazione_UI1.Appartamento = CType(ilCondo.GetElementoByGUID(guid), Appartamento)
                CtrContabilizzazione_UI1.New_Load()
                PanelContabilizzazione_UI.Visible = True
            Case E_LIVELLO.CONTABILIZZAZIONE_PREVISIONALE
                ' One thousandths control serves six nodes. Each node passes its own E_COSA and
                ' the demo flag, and Mostra is called after the panel is visible.
                CtrContabilizzazione_Millesimi1.New_Load(Programma.VersioneDEMO, ctrContabilizzazione_Millesimi.E_COSA.Tutto)
                PanelContabilizzazione_Millesimi.Visible = True
                CtrContabilizzazione_Millesimi1.Mostra()
            Case E_LIVELLO.CONTABILIZZAZIONE_MILLESIMI
                CtrContabilizzazione_Millesimi1.New_Load(Programma.VersioneDEMO, ctrContabilizzazione_Millesimi.E_COSA.Millesimi)
                PanelContabilizzazione_Millesimi.Visible = True
                CtrContabilizzazione_Millesimi1.Mostra()
            Case E_LIVELLO.CONTABILIZZAZIONE_SPESAENERGETICA
                CtrContabilizzazione_Millesimi1.New_Load(Programma.VersioneDEMO, ctrContabilizzazione_Millesimi.E_COSA.Gestione)
                PanelContabilizzazione_Millesimi.Visible = True
                CtrContabilizzazione_Millesimi1.Mostra()
            Case E_LIVELLO.CONTABILIZZAZIONE_PROSPETTOSPESE
                CtrContabilizzazione_Millesimi1.New_Load(Programma.VersioneDEMO, ctrContabilizzazione_Millesimi.E_COSA.Spese)
                PanelContabilizzazione_Millesimi.Visible = True
                CtrContabilizzazione_Millesimi1.Mostra()
            Case E_LIVELLO.CONTABILIZZAZIONE_PROSPETTOCONSUMI
                CtrContabilizzazione_Millesimi1.New_Load(Programma.VersioneDEMO, ctrContabilizzazione_Millesimi.E_COSA.Consumi)
                PanelContabilizzazione_Millesimi.Visible = True
                CtrContabilizzazione_Millesimi1.Mostra()

            Case E_LIVELLO.CONTABILIZZAZIONE_CONSUMOINVOLONTARIO
                CtrContabilizzazione_Millesimi1.New_Load(Programma.VersioneDEMO, ctrContabilizzazione_Millesimi.E_COSA.Involontario)
                PanelContabilizzazione_Millesimi.Visible = True
                CtrContabilizzazione_Millesimi1.Mostra()
            Case E_LIVELLO.CONTABILIZZAZIONE_CONTABILIZZAZIONE
                CtrContabilizzazione_Contabilizzazione1.New_Load()
                PanelContabilizzazione_Contabilizzazione.Visible = True
                '----------STAGIONI------------------
                '----------------------------------------------------------
            Case E_LIVELLO.STAGIONI
                PanelStagioniVuote.Visible = True
                ' The empty-seasons editor is loaded after its panel is made visible.
                ctrStagioniVuote1.New_Load()
            Case E_LIVELLO.STAGIONE
                CtrStagione1.Stagione = ilCondo.GetElementoByGUID(guid)
                CtrStagione1.New_Load()
                PanelStagione.Visible = True
            Case E_LIVELLO.STAGIONE_EDIFICIO
                ' Under a season, the node GUID identifies a building or an apartment, so the
                ' season itself comes from the tree's current season selection.
                Dim vSta As Stagione = CtrAlbero1.GetStagioneSelezionata
                CtrStagione_TutteUI1.Edificio = ilCondo.GetElementoByGUID(guid)
                CtrStagione_TutteUI1.Stagione = vSta
                PanelStagione_TutteUI.Visible = True
                CtrStagione_TutteUI1.New_Load()
            Case E_LIVELLO.STAGIONE_APPARTAMENTO
                Dim vSta As Stagione = CtrAlbero1.GetStagioneSelezionata
                ' The apartment is taken from the season through its GUID, not from ilCondo.
                CtrStagione_UI1.Appartamento = vSta.GetAppartamentoFromGUID(guid)
                CtrStagione_UI1.Stagione = vSta
                CtrStagione_UI1.New_Load()
                PanelStagione_UI.Visible = True
            Case E_LIVELLO.STAGIONE_GENERATORE, E_LIVELLO.STAGIONE_GENERATORI
                ' Generator and vector nodes under a season resolve their GUID to the object
                ' assigned as the editor's Stagione.
                CtrStagione_Generatori1.Stagione = ilCondo.GetElementoByGUID(guid)
                CtrStagione_Generatori1.New_Load()
                PanelStagione_Generatori.Visible = True
            Case E_LIVELLO.STAGIONE_VETTORI, E_LIVELLO.STAGIONE_VETTORE
                CtrStagione_Vettori1.Stagione = ilCondo.GetElementoByGUID(guid)
                CtrStagione_Vettori1.New_Load()
                PanelStagione_Vettori.Visible = True
            Case E_LIVELLO.STAGIONE_CONTABILIZZAZIONE
                ' The four result nodes share one control, and E_COSA selects the view. For
                ' consumption, expenses and involuntary consumption, the control's tab is set to
                ' 0, 1 or 2. Only these nodes enable Export.
                CtrStagione_Risultati1.Stagione = ilCondo.GetElementoByGUID(guid)
                CtrStagione_Risultati1.New_Load(Programma.VersioneDEMO, ctrStagione_Risultati.E_COSA.Tutto)
                PanelSpese.Visible = True
                btnStagioni_Stampa.Enabled = True
                btnStagioni_Bolletta.Enabled = True
                btnStagioni_Esporta.Enabled = True
            Case E_LIVELLO.STAGIONE_CONTABILIZZAZIONE_2
                CtrStagione_Risultati1.Stagione = ilCondo.GetElementoByGUID(guid)
                CtrStagione_Risultati1.New_Load(Programma.VersioneDEMO, ctrStagione_Risultati.E_COSA.Consumi)
                CtrStagione_Risultati1.TabControlAdv1.SelectedIndex = 0
                PanelSpese.Visible = True
                btnStagioni_Stampa.Enabled = True
                btnStagioni_Bolletta.Enabled = True
                btnStagioni_Esporta.Enabled = True
            Case E_LIVELLO.STAGIONE_CONTABILIZZAZIONE_3
                CtrStagione_Risultati1.Stagione = ilCondo.GetElementoByGUID(guid)
                CtrStagione_Risultati1.New_Load(Programma.VersioneDEMO, ctrStagione_Risultati.E_COSA.Spese)
                CtrStagione_Risultati1.TabControlAdv1.SelectedIndex = 1
                PanelSpese.Visible = True
                btnStagioni_Stampa.Enabled = True
                btnStagioni_Bolletta.Enabled = True
                btnStagioni_Esporta.Enabled = True
            Case E_LIVELLO.STAGIONE_CONTABILIZZAZIONE_4
                CtrStagione_Risultati1.Stagione = ilCondo.GetElementoByGUID(guid)
                CtrStagione_Risultati1.New_Load(Programma.VersioneDEMO, ctrStagione_Risultati.E_COSA.involontario)
                CtrStagione_Risultati1.TabControlAdv1.SelectedIndex = 2
                PanelSpese.Visible = True
                btnStagioni_Stampa.Enabled = True
                btnStagioni_Bolletta.Enabled = True
                btnStagioni_Esporta.Enabled = True
            Case E_LIVELLO.TERMOREG_CALCOLO
                ' The thermoregulation calculation is rerun on each selection of this node, before
                ' its results are loaded.
                ilCondo.Calcola_TermoRegolazione()
                CtrTermoregolazione_Calcolo1.New_Load()
                PanelTermoregolazione_Risultati.Visible = True
                '----------TERMOREGOLAZIONE------------------
                '----------------------------------------------------------
            Case E_LIVELLO.TERMOREG, E_LIVELLO.TERMOREG_EDIFICIO
                CtrTermoregolazione1.New_Load()
                PanelTermoregolazione.Visible = True
            Case E_LIVELLO.TERMOREG_DISTRIBUZIONE
                CtrDistribuzione1.Distribuzione = ilCondo.GetElementoByGUID(guid)
                ' The distribution, column and floor-terminal editors also receive the building
                ' currently selected in the tree.
                CtrDistribuzione1.Edificio = CtrAlbero1.GetEdificioSelezionato
                CtrDistribuzione1.New_Load()
                PanelDistribuzione.Visible = True

            Case E_LIVELLO.TERMOREG_COLONNA
                CtrColonna1.Montante = ilCondo.GetElementoByGUID(guid)
                ' The column's distribution is found from the column's own GUID.
                CtrColonna1.Distribuzione = ilCondo.GetDistribuzioneDaGUIDMontante(CtrColonna1.Montante.GUID)
                CtrColonna1.Edificio = CtrAlbero1.GetEdificioSelezionato
                CtrColonna1.New_Load()
                PanelColonna.Visible = True
            Case E_LIVELLO.TERMOREG_PIANO
                CtrTerminaliDiPiano1.Terminale = CType(ilCondo.GetElementoByGUID(guid), TerminaleEmissione)
                CtrTerminaliDiPiano1.Edificio = CtrAlbero1.GetEdificioSelezionato
                CtrTerminaliDiPiano1.New_Load()
                PanelTerminaleEmissione.Visible = True
        End Select
        SplitContainerMain.ResumeLayout()
    End Sub
#End Region
#Region "EVENTI CTRL"
    ''' <summary>
    ''' Registrato events carry the GUID of the saved object, and each handler refreshes only that
    ''' node at its own tree level instead of reloading the tree. This handler is also attached to
    ''' CtrColonna1.Registratod and refreshes that GUID as a distribution node.
    ''' </summary>
    Private Sub CtrDistribuzione1_Registrato(ByVal guid As String) Handles CtrDistribuzione1.Registrato, CtrColonna1.Registratod
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.TERMOREG_DISTRIBUZIONE, guid)
    End Sub

    Private Sub CtrColonna1_Registrato(ByVal guid As String) Handles CtrColonna1.Registrato
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.TERMOREG_COLONNA, guid)
    End Sub

    Private Sub CtrTerminaliDiPiano1_Registrato(ByVal guid As String) Handles CtrTerminaliDiPiano1.Registrato
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.TERMOREG_PIANO, guid)
    End Sub
    Private Sub CtrCondominio1_Registrato(ByVal guid As String) Handles CtrCondominio1.Registrato
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.CONDOMINIO, guid)
    End Sub
    Private Sub CtrEdificio1_Registrato(ByVal guid As String) Handles CtrEdificio1.Registrato
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.EDIFICIO, guid)
    End Sub

    Private Sub CtrAppartamento1_Registrato(ByVal guid As String) Handles CtrAppartamento1.Registrato
        ' When the apartment was assigned to another building, it is moved under the new
        ' building's GUID and the whole tree is rebuilt, since its node changes parent; otherwise
        ' only its node is refreshed.
        If CtrAppartamento1.HaCambiatoEdificio Then
            SpostaAppartamento(guid, CtrAppartamento1.GUID_NuovoEdificio)
            CtrAlbero1.Aggiorna()
            CtrAlbero1.AggiornaFast()
        Else
            CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.APPARTAMENTO, guid)
        End If
    End Sub
    Private Sub CtrAmbiente1_Registrato(ByVal guid As String) Handles CtrAmbiente1.Registrato
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.AMBIENTE, guid)
    End Sub
    Private Sub CtrRadiatore1_Registrato(ByVal guid As String) Handles CtrRadiatore1.Registrato
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.RADIATORE, guid)
    End Sub
    ''' <summary>
    ''' Whichever of the four modes the general-data control was in, the refresh targets the
    ''' CONTABILIZZAZIONE_SERVIZI level.
    ''' </summary>
    Private Sub CtrContabilizzazione_DatiGenerali1_Registrato(ByVal guid As String) Handles CtrContabilizzazione_DatiGenerali1.Registrato
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_SERVIZI, guid)
    End Sub
    Private Sub CtrContabilizzazione_Contabilizzazione1_Registrato(ByVal guid As String) Handles CtrContabilizzazione_Contabilizzazione1.Registrato
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_CONTABILIZZAZIONE, guid)
    End Sub
#End Region
End Class
End Namespace
