' Main window of the fire-prevention practice module: a ribbon hosts a data-entry panel
' (ctrModuli) and a print panel (ctrStampa), and the form drives the whole project lifecycle. A
' project lives unpacked in the folder held by ClGlobal.folderTemp. Opening unzips a .antx archive
' there and points the relation database connection at it. Saving compacts that database and zips
' the folder back into the archive. Closing asks whether to save, then deletes the folder. Startup
' dispatches on the number of command-line arguments, and the protection-key checks run before
' new, open and save and can end the process.
Imports Antincendio.EF
Imports DevComponents.DotNetBar
Imports LOGICAL_ControlliBase
Imports LOGICAL_ControlliBase.Controlli
Imports LOGICAL_ControlliBase.Form
Imports LOGICAL_ControlliBase.Helper.LogicalMessageBox
Imports System.ComponentModel
Imports TERMOLOG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Antincendio
Imports WebServiceRalvaLin

Public Class FormMAIN

#Region "Variabili"

    ''' <summary>
    ''' Stays Nothing until the first project is created or loaded; Init_Moduli then builds it once
    ''' and later projects reuse it.
    ''' </summary>
    Private ctrModuli As ctrModuli
    ''' <summary>
    ''' Built on the first click of the print tab by Init_Stampa and reused afterwards.
    ''' </summary>
    Private ctrStampa As ctrStampa

#End Region

#Region "Costruttore/Distrutture"

    ''' <summary>
    ''' On Error Resume Next lets a failing step, such as a missing resource image, be skipped while
    ''' the rest of the setup still runs; the program is marked as Antincendio before the ribbon is
    ''' configured.
    ''' </summary>
    Public Sub New()

        On Error Resume Next

        InitializeComponent()

        Call LOGICAL_Strumenti.clGlobal.SetProgramma(LOGICAL_Strumenti.clGlobal.Programmi.Antincendio)

        RibbonControl1.BackgroundImage = My.Resources.Resources.top_interfaccia_TRM
        RibbonControl1.Refresh()

        Call TERMOLOG.Strumenti.RibbonControl.ImpostaColori(superTabControl1)

        ApplicationButton1.Cursor = Cursors.Hand

        Call Init()

    End Sub

    ''' <summary>
    ''' Close raises OnClosing, which can cancel; the application exits only if the form really got
    ''' disposed, so answering Cancel to the save prompt leaves the program running.
    ''' </summary>
    Private Sub Chiudi()

        Call Me.Close()

        If Me.IsDisposed Then
            Call Application.Exit()
        End If

    End Sub

#End Region

#Region "Eventi form"

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Runs after the base load so the designer-created ribbon items already exist when titles,
        ' tooltips and icons are set.
        Call InitForm()
    End Sub

    ''' <summary>
    ''' Startup runs once the window is shown, so prompts appear over it. For example, one argument
    ''' "C:\P\casa.AntX" passes the case-insensitive .antx test and is loaded with avvio True, while
    ''' "casa.txt" or three arguments show an error and close the program.
    ''' </summary>
    Protected Overrides Sub OnShown(e As EventArgs)

        MyBase.OnShown(e)

        Try
            Call controllaPresenzaChiaveAllAvvio()
            Dim errore = False
            Select Case My.Application.CommandLineArgs.Count
                Case 0
                    Call NuovoProgetto()
                    ' If clPratica.Avvio is still true after NuovoProgetto returns, the program
                    ' closes at once.
                    If clPratica.Avvio Then
                        Chiudi()
                    End If
                Case 1
                    Dim nomeFile As String = My.Application.CommandLineArgs.Item(0)
                    If nomeFile.ToLower.EndsWith(".antx") Then
                        Call CaricaProgetto(nomeFile, True)
                    Else
                        errore = True
                    End If
                Case 2
                    ' Two arguments reach NewPiano's enum and UInt16 parameters through VB's
                    ' implicit string conversion; a non-numeric value throws before NewPiano runs
                    ' and is logged by the Catch below.
                    Call NewPiano(attività:=My.Application.CommandLineArgs.Item(0), categoria:=My.Application.CommandLineArgs.Item(1))

                Case Else
                    errore = True
            End Select
            If errore Then
                Call LogicalMessageBox.Show_Errore("Il programma non è stato avviato correttamente")
                Call Chiudi()
                Exit Sub
            End If

            ' Outside trial mode the DEMO flag is recomputed from the Antincendio enablement
            ' cache; in trial mode it keeps the value set by the key check.
            If Not Strumenti.Programma.IsProva Then
                Strumenti.Programma.VersioneDEMO = Not Strumenti.AbilitazioneCache.Cache.AbilitatoAntincendio(True)
            End If

            Call Strumenti.Programma.ControllaTicket()

            If Not Strumenti.Programma.IsProva Then
                If Strumenti.Programma.VersioneDEMO Then
                    Call Strumenti.Programma.MessaggioModuloDEMO(Strumenti.Abilitazione.E_BUNDLE.ANTINCENDIO, Me, "")
                End If
            End If

        Catch ex As Exception
            Call Strumenti.LogWriter.Log.WriteException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Unless clPratica.Avvio is set, the current project goes through the save-and-close path, and
    ''' a refusal or failure sets e.Cancel so the window stays open. In trial mode the login form's
    ''' ChiudiProva runs and can lead to the trial offer. On Error Resume Next keeps any exception
    ''' here from stopping the close.
    ''' </summary>
    Protected Overrides Sub OnClosing(e As CancelEventArgs)
        On Error Resume Next

        If Not clPratica.Avvio AndAlso Not ChiudiProgettoCorrente() Then

            e.Cancel = True

        Else

            If Strumenti.Programma.IsProva Then

                ' Discards any error left by the steps above before the trial dialog runs.
                Err.Clear()
                Dim movx As New WebServiceRalvaLin.frmLogin()
                movx.SettaProgramma(frmLogin._QualeProgramma.TERMOLOG)
                movx.Owner = Me
                movx.ChiudiProva(Strumenti.Abilitazione.CodiceClienteStrongAncheInTrial)
                If movx.RichiestaOfferta Then
                    Call Strumenti.Programma.OffertaTRIAL()
                End If

                movx.Dispose()

            End If

        End If

        MyBase.OnClosing(e)

    End Sub

#End Region

#Region "Eventi ribbon"

    Private Sub RibbonControl1_SelectedRibbonTabChanged(sender As Object, e As EventArgs) Handles RibbonControl1.SelectedRibbonTabChanged
        Call RibbonControl1.Focus()
    End Sub

    ''' <summary>
    ''' Before a project exists ctrModuli is Nothing, so a click does nothing; afterwards the panel
    ''' is brought to the front and reloaded.
    ''' </summary>
    Private Sub TABDatiGenerali_Click(sender As Object, e As EventArgs) Handles TABDatiGenerali.Click

        If ctrModuli IsNot Nothing Then
            Call ctrModuli.BringToFront()
            Call ctrModuli.New_Load()
        End If

    End Sub

    ''' <summary>
    ''' The print panel is created on the first click, then put above the data panel and reloaded on
    ''' every click.
    ''' </summary>
    Private Sub TABStampa_Click(sender As Object, e As EventArgs) Handles TABStampa.Click

        Call Init_Stampa()
        Call ctrStampa.BringToFront()
        Call ctrStampa.New_Load()

    End Sub

#End Region

#Region "Metodi di inizializzazione"

    Private Sub Init()
        On Error Resume Next

        ' Lays out the super-tab (application menu) panels, labels and status strip through the
        ' shared ribbon helper.
        Call Strumenti.RibbonControl.SistemaSuperTAB(superTabControl1,
                                panelEx1,
                                panelEx2,
                                labelX1,
                                labelX2,
                                ApplicationButton1,
                                StatusStrip1)

        ' Text rendering through TextRenderer is turned off on Windows XP and on everywhere else;
        ' IIf returns Object, so the value reaches the Boolean property by implicit conversion.
        DevComponents.DotNetBar.BarUtilities.UseTextRenderer = IIf(Strumenti.Programma.isWinXP(), False, True)

    End Sub

    ''' <summary>
    ''' Sets the initial title from the program name alone; SettaTextForm() later replaces it with
    ''' the plan name once a project exists.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        Call SettaTextForm(Strumenti.Programma.NomeProgrammaLite(""))

        StatusStrip1.BackColor = Strumenti.CostantiColori.NERO_INTERFACCIA
        StatusStrip1.BackgroundImageLayout = ImageLayout.None

        btnHelp.Image = My.Resources.Resources.help_16

        Call Interfaccia_CreaHelpSelfService()

        Call InitRibbonBar()

        TABDatiGenerali.Text = "Pratica"
        Call Strumenti.Tooltip.Tooltip_CreaSuper(TABDatiGenerali, "PRATICA", "Dati generali del progetto", Nothing)

        TABStampa.Text = "Stampa"
        Call Strumenti.Tooltip.Tooltip_CreaSuper(TABStampa, Pratica.DescrizionePIN(Pratica.TIPO_PIN.Stampa, True), Pratica.DescrizionePIN(Pratica.TIPO_PIN.Stampa, False), Nothing)

        Call Strumenti.Tooltip.Tooltip_CreaSuper(btnHelp, "AIUTO", "Comandi per l'aiuto immediato e altro", Nothing)
        Call Strumenti.Tooltip.Tooltip_CreaSuper(ApplicationButton1, "COMANDI GENERALI", "Comandi principali del programma", Nothing)

        TABDatiGenerali.Cursor = Cursors.Hand
        TABStampa.Cursor = Cursors.Hand
        Me.btnHelp.Cursor = Cursors.Hand
        ApplicationButton1.Cursor = Cursors.Hand

        ToolStripStatusLabel1.Text = Strumenti.Programma.VersioneStatusBar("")

        ' Picking a recent file raises ApriFile, which goes through ApriProgetto, so it takes the
        ' same save-and-close path as the Open button; the list shows only .antx entries.
        AddHandler ctrUltimiFiles.ApriFile, AddressOf ApriProgetto
        Call ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".antx")

    End Sub

    Private Sub InitRibbonBar()
        On Error Resume Next

        btnTop_Nuovo.Image = My.Resources.Resources.bar_nuovo_16
        btnTop_Apri.Image = My.Resources.Resources.bar_apri_16
        btnTop_Salva.Image = My.Resources.Resources.bar_salva_16

        btnTop_Nuovo.Tooltip = "Inizia una nuova pratica"
        btnTop_Apri.Tooltip = "Carica una pratica esistente"
        btnTop_Salva.Tooltip = "Salva la pratica corrente"

        btnRecenti_Aggiorna.Image = My.Resources.Resources.RefreshArrow_Green_16x16_72
        btnRecenti_Apri.Image = My.Resources.Resources.modifica_16
        btnRecenti_Cartella.Image = My.Resources.Resources.apri_16
        btnRecenti_Elimina.Image = My.Resources.Resources.elimina_16

        btnRecenti_Aggiorna.Text = Strumenti.My.Resources.Resources.Aggiorna_l_elenco_degli_ultimi
        btnRecenti_Apri.Text = Strumenti.My.Resources.Resources.Apri_la_cartella_dei_progetti
        btnRecenti_Cartella.Text = Strumenti.My.Resources.Resources.Cambia_la_cartella_dei_progett0
        btnRecenti_Elimina.Text = Strumenti.My.Resources.Resources.Elimina_l_elenco_degli_ultimi_

        btnRecenti_Aggiorna.Tooltip = (Strumenti.My.Resources.Resources.Aggiorna_l_elenco_degli_ultimi)
        btnRecenti_Apri.Tooltip = (Strumenti.My.Resources.Resources.Apri_la_cartella_dei_progetti)
        btnRecenti_Elimina.Tooltip = (Strumenti.My.Resources.Resources.Elimina_l_elenco_degli_ultimi_)
        ' This tooltip shows the current projects folder path and is refreshed after the folder is
        ' changed.
        btnRecenti_Cartella.Tooltip = (Strumenti.Programma.Folder_Progetti)
    End Sub

    ''' <summary>
    ''' Creates the data panel only once; repeated calls keep the same control, and New_Load is what
    ''' refreshes it for a new project.
    ''' </summary>
    Private Sub Init_Moduli()

        If ctrModuli Is Nothing Then

            ctrModuli = New ctrModuli
            ctrModuli.Dock = DockStyle.Fill
            Me.Controls.Add(ctrModuli)

        End If

    End Sub

    Private Sub Init_Stampa()

        If ctrStampa Is Nothing Then

            ctrStampa = New ctrStampa
            ctrStampa.Dock = DockStyle.Fill
            Me.Controls.Add(ctrStampa)

        End If

    End Sub

#End Region

#Region "Metodi varie"

    Private Sub SettaTextForm()
        On Error Resume Next

        ' Title becomes "program name - [plan name]"; under On Error Resume Next, a failure while
        ' building the string skips the call and leaves the previous title.
        Call SettaTextForm(Strumenti.Programma.NomeProgrammaLite("Modulo ANTINCENDIO") & " - [" & clPratica.Piano.NomePiano & "]")

    End Sub

    ''' <summary>
    ''' Writes the same text to the form, the ribbon Text and the ribbon title so all three always
    ''' match.
    ''' </summary>
    Private Sub SettaTextForm(testo As String)
        On Error Resume Next

        Me.Text = testo
        RibbonControl1.Text = testo
        RibbonControl1.TitleText = testo

    End Sub

    Private Sub VaiAlPrimoTab()
        On Error Resume Next

        RibbonControl1.SelectFirstVisibleRibbonTab()
    End Sub

    ''' <summary>
    ''' Makes sure the data panel exists, puts it above the print panel and reloads it from the
    ''' current practice.
    ''' </summary>
    Private Sub New_Load()
        On Error Resume Next

        Call Init_Moduli()
        Call ctrModuli.BringToFront()
        Call ctrModuli.New_Load()

    End Sub

    ''' <summary>
    ''' Validation gate: Registra stores the panel's data only when Controlla passes, and a False
    ''' result makes both ChiudiProgettoCorrente and SalvaEComprimi stop, so invalid input blocks
    ''' closing and saving.
    ''' </summary>
    Private Function RegistraTabCorrente() As Boolean

        Dim ritorno As Boolean

        ritorno = ctrModuli.Controlla()
        If ritorno Then
            Call ctrModuli.Registra()
        End If

        Return ritorno

    End Function

    Private Sub AggiornaDB()
        On Error Resume Next

        ' Runs only when the relation archive reports an available update.
        If clArchivioAntincendio.AggiornamentoRelazione.AggiornamentoDisponibile Then
            Using form As New LogicalFormStatus(True, False)
                form.Text = "Aggiornamento archivio in corso..."
                Call form.Show(Me)
                form.ProgressBar.ModalitaTesto = LogicalProgress.TipoModalitaTesto.Percentuale
                ' The progress form is modeless, so DoEvents lets it paint before the update runs
                ' on the UI thread.
                Call Application.DoEvents()

                Call clArchivioAntincendio.ControllaAggiornamentiRelazione(form.ProgressBar)
                Call form.Hide()
                Call form.Close()
            End Using
        End If

    End Sub

#End Region

#Region "File di progetto"

    ''' <summary>
    ''' Returns the chosen path, or String.Empty when the dialog is cancelled or throws; callers
    ''' treat an empty result as nothing chosen.
    ''' </summary>
    Private Function CercaProgetto() As String

        Try

            Using openFile As New OpenFileDialog()

                openFile.Title = "Carica una pratica"
                openFile.Filter = "Pratica antincendio (*.AntX)|*.AntX"
                openFile.DefaultExt = "AntX"

                openFile.InitialDirectory = Strumenti.Programma.Folder_Progetti()
                openFile.FileName = String.Empty

                openFile.CheckFileExists = True
                openFile.CheckPathExists = True

                If openFile.ShowDialog = Windows.Forms.DialogResult.OK Then

                    Return openFile.FileName

                Else

                    Return String.Empty

                End If

            End Using

        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Called with no argument by the Open buttons, which shows the file dialog, and with a path by
    ''' the recent-files list. The key check runs first, then the path is resolved, then the current
    ''' project is closed, then the new one is loaded.
    ''' </summary>
    Private Sub ApriProgetto(Optional nomeFile As String = "")
        On Error Resume Next

        controllaPresenzaChiaveNelProgramma()

        If String.IsNullOrEmpty(nomeFile) Then
            nomeFile = CercaProgetto()
        End If

        If String.IsNullOrEmpty(nomeFile) Then
            Exit Sub
        End If

        ' The current project is closed and its temp folder removed only after a file is chosen.
        If Not ChiudiProgettoCorrente() Then
            Exit Sub
        End If

        ' The existence test comes after the current project has been closed, so a missing file
        ' shows the warning with no project open.
        If IO.File.Exists(nomeFile) Then

            ' ChiudiProgettoCorrente deleted the temp folder, so CaricaProgetto requests a fresh
            ' one through GetTempFolder before unzipping.
            Call CaricaProgetto(nomeFile, False)
            Call clArchivioAntincendio.SettaConnessioneRelazione(ClGlobal.folderTemp)

            ' The connection is set before AggiornaDB, so the update runs against the archive just
            ' unpacked; the title, panel and first tab are refreshed only after that.
            Call AggiornaDB()

            Call SettaTextForm()
            Call New_Load()
            Call VaiAlPrimoTab()

        Else

            Call LogicalMessageBox.Show_Warning("Il file di progetto [" & nomeFile & "] non esiste o non è accessibile")

        End If

    End Sub

    ''' <summary>
    ''' attività and categoria go to the selection dialog and, when it returns OK, on to NewPiano;
    ''' Cancel leaves the current project untouched.
    ''' </summary>
    Private Sub NuovoProgetto()
        Dim attività As Pratica.TIPO_ATTIVITA
        Dim categoria As UInt16

        Try
            controllaPresenzaChiaveNelProgramma()

            If ctrSelezioneAttivita.MostraInForm(attività, categoria) = Windows.Forms.DialogResult.OK Then

                Me.Cursor = Cursors.WaitCursor

                ' While clPratica.Avvio is true the close-and-save step is skipped; otherwise a
                ' refused close aborts, and Finally still restores the cursor.
                If Not clPratica.Avvio Then
                    If Not ChiudiProgettoCorrente() Then
                        Exit Sub
                    End If
                End If

                Call NewPiano(attività:=attività, categoria:=categoria)

            End If
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' With no file name it builds a fresh practice: a new temp folder, clPratica.Nuovo, the
    ''' relation connection, then the activity and category, then the default sections. With a file
    ''' name it hands over to CaricaProgetto with avvio False, which empties the folder assigned
    ''' here, or requests another if it does not exist, before unzipping. The defaults are activity
    ''' Att_74 and category 1.
    ''' </summary>
    Private Sub NewPiano(Optional nomeFile As String = "", Optional attività As Pratica.TIPO_ATTIVITA = Pratica.TIPO_ATTIVITA.Att_74, Optional categoria As UInt16 = 1)

        Try

            Me.Cursor = Cursors.WaitCursor

            ' Each call assigns a new temp folder; ChiudiProgettoCorrente is the path that deletes
            ' it.
            ClGlobal.folderTemp = Strumenti.Programma.GetTempFolder

            If String.IsNullOrEmpty(nomeFile) Then
                Call clPratica.Nuovo()
            Else
                Call CaricaProgetto(nomeFile, False)
            End If

            Call clArchivioAntincendio.SettaConnessioneRelazione(ClGlobal.folderTemp)

            If String.IsNullOrEmpty(nomeFile) Then
                ' Activity and category are written to the database before SezioneDefault reads
                ' Attivita, so the default sections match the chosen activity.
                Call clPratica.Archivio.Pratica.SettaAttività(attività, categoria)

                Call clPratica.Archivio.Pratica.WriteOnDB
                Dim sezioni = HelperAntincendio.SezioneDefault(clPratica.Archivio.Pratica.Attivita)

                With sezioni
                    ' The sections need the relation connection before AbilitaSezioni and
                    ' WriteOnDB; ReadFromDB then reloads Sezioni so the in-memory list matches
                    ' what was stored.
                    Call .SettaConnessione(clArchivioAntincendio.ConnectionRelazione)
                    Call HelperAntincendio.AbilitaSezioni(clPratica.Archivio.Pratica.Attivita, clPratica.Archivio.Pratica.CompilazioneSezione, sezioni)
                    Call sezioni.WriteOnDB(Nothing)
                End With

                Call clPratica.Archivio.Sezioni.ReadFromDB
            End If

            Call SettaTextForm()
            Call New_Load()
            Call VaiAlPrimoTab()

        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the project may be discarded: the panel data is valid and stored, and
    ''' the user answered No, or Yes with a successful save. Cancel, closing the box, a failed save
    ''' or an exception return False and keep the temp folder.
    ''' </summary>
    Private Function ChiudiProgettoCorrente() As Boolean

        Try

            Me.Cursor = Cursors.WaitCursor

            If Not RegistraTabCorrente() Then
                Return False
            End If

            ' The relation connection is closed before the save prompt, so SalvaEComprimi runs
            ' with it already closed.
            If clArchivioAntincendio.ConnectionRelazione IsNot Nothing Then
                Call clArchivioAntincendio.ConnectionRelazione.Chiudi()
            End If

            Select Case LogicalMessageBox.Show("Vuoi salvare il lavoro corrente?", Strumenti.Programma.NomeProgramma(""), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                Case Windows.Forms.DialogResult.Yes

                    ' On success this falls through to deleting the temp folder.
                    If SalvaEComprimi() Then
                    Else
                        Return False
                    End If

                Case Windows.Forms.DialogResult.No

                Case Else
                    Return False

            End Select

            Call EliminaCartellaTemp()

            Return True

        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Function

    ''' <summary>
    ''' Steps run in a fixed order: key check, panel validation, DEMO block, file name and
    ''' clPratica.Salva, backup, database compaction, then the zip of the whole temp folder into the
    ''' .antx. Any step returning False stops the rest, and conNome True forces the Save As dialog.
    ''' </summary>
    Private Function SalvaEComprimi(Optional conNome As Boolean = False) As Boolean

        Try

            controllaPresenzaChiaveNelProgramma()

            If Not RegistraTabCorrente() Then
                Return False
            End If

            ' When CheckDemo returns True nothing is written and the save reports failure.
            If clPratica.CheckDemo() Then
                Return False
            End If

            If Not SalvaProgettoCorrente(conNome) Then
                Return False
            End If

            Using form As New LogicalFormStatus(True, False)

                form.Text = "Salvataggio in corso"

                form.Maximum = 3
                form.Value = 0

                form.Refresh()
                Call form.Show(Me)

                Call Application.DoEvents()

                ' The previous archive is copied to the same name plus ".back", overwriting an
                ' older backup; for example "C:\P\casa.antx" becomes "C:\P\casa.antx.back".
                If IO.File.Exists(clPratica.Piano.NomeFile) Then
                    Call IO.File.Copy(clPratica.Piano.NomeFile, clPratica.Piano.NomeFile & ".back", True)
                End If

                form.Avanza(0, "Compressione...")
                Call LOGICAL_ArchivioBase.SQL.Database.Database.Compatta(clArchivioAntincendio.ConnectionRelazione.StringaConnessione)

                ' Every file of the temp folder is zipped into the project file; the negated
                ' result marks a failure.
                Dim errore As Boolean = Not Strumenti.Zip.Comprimi(ClGlobal.folderTemp, "*.*", clPratica.Piano.NomeFile, False, "", Nothing, False)

                form.Avanza(0, "Attendere...")
                form.Avanza(0, String.Empty)

                Call form.Close()

                If errore Then

                    Call LogicalMessageBox.Show_Errore("Errore durante il salvataggio: " & vbCrLf & Err.Description)

                    Return False
                End If
            End Using

            Call SettaTextForm()

            Return True

        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The dialog appears when the plan has never been saved or for Save As, starting from the
    ''' current name; cancelling returns False before anything is written. The recent-files list is
    ''' rebuilt after clPratica.Salva.
    ''' </summary>
    Private Function SalvaProgettoCorrente(conNome As Boolean) As Boolean

        Try

            If Not clPratica.Piano.SalvatoUnaVolta OrElse conNome Then

                Using saveFile As New SaveFileDialog()

                    saveFile.Title = "Salva il lavoro corrente"
                    saveFile.Filter = "Pratica antincendio (*.AntX)|*.AntX"
                    saveFile.DefaultExt = "AntX"

                    saveFile.InitialDirectory = Strumenti.Programma.Folder_Progetti()
                    saveFile.FileName = clPratica.Piano.NomeFile

                    saveFile.CheckPathExists = True

                    If saveFile.ShowDialog = Windows.Forms.DialogResult.OK Then

                        clPratica.Piano.NomeFile = saveFile.FileName

                        Call SettaTextForm()

                    Else

                        Return False

                    End If

                End Using

            End If

            Call clPratica.Salva()

            Call ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".antx")

            Return True

        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' With avvio True, the command-line path, it goes through NewPiano, which assigns a new temp
    ''' folder and calls back here with avvio False, and then AggiornaDB upgrades the archive. With
    ''' avvio False it prepares an empty temp folder, unzips, connects and loads; a nonexistent file
    ''' does nothing.
    ''' </summary>
    Public Sub CaricaProgetto(nomefile As String, avvio As Boolean)

        On Error Resume Next

        If avvio Then

            Call NewPiano(nomeFile:=nomefile, categoria:=1)
            Call AggiornaDB

        Else

            If IO.File.Exists(nomefile) Then

                ' A missing or unset temp folder is replaced by a new one, while an existing one
                ' only has its files removed, so leftovers from another project cannot mix in.
                If String.IsNullOrEmpty(ClGlobal.folderTemp) OrElse Not IO.Directory.Exists(ClGlobal.folderTemp) Then
                    ClGlobal.folderTemp = Strumenti.Programma.GetTempFolder
                Else
                    Call SvuotaCartella()
                End If

                If Strumenti.Zip.Decomprimi(ClGlobal.folderTemp, ".antx", nomefile, False, False, Nothing) Then

                    Call clArchivioAntincendio.SettaConnessioneRelazione(ClGlobal.folderTemp)

                    Call clPratica.Carica(nomefile)

                    ' Only practices with RegolaTecnica below 1 and activity Att_75 get the
                    ' conversion notice; the message states that the project will be converted.
                    If clPratica.RegolaTecnica < 1 Then
                        If clPratica.Archivio.Pratica.Attivita = Pratica.TIPO_ATTIVITA.Att_75 Then
                            LogicalMessageBox.Show_Info("Il progetto verrà convertito secondo la nuova Regola Tecnica Verticale prevista dal DM 25/05/2020." & vbCrLf &
                                                        "Verifica le informazioni riportate dopo la conversione")
                        End If
                    End If
                Else
                    ' A failed decompression shows a warning and leaves a new empty practice.
                    LogicalMessageBox.Show_Warning("Attenzione, il file selezionato è corrotto e non posso caricarlo")
                    Call clPratica.Nuovo()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Deletes every file in the temp folder and its subfolders but leaves the directories; a
    ''' missing folder counts as success. For an empty folder the progress maximum is 0 and the loop
    ''' is skipped, and any exception is logged and returns False.
    ''' </summary>
    Public Function SvuotaCartella() As Boolean

        Try

            If Not IO.Directory.Exists(ClGlobal.folderTemp) Then
                Return True
            End If

            Dim files() = IO.Directory.GetFiles(ClGlobal.folderTemp, "*.*", IO.SearchOption.AllDirectories)

            Using form As New LogicalFormStatus(False, False)

                form.Maximum = files.Count
                form.Value = 0

                form.Refresh()
                Call form.Show(Me)

                Call Application.DoEvents()

                For Each file In files

                    form.Avanza(0, "")

                    ' Re-checks each file because it may have been removed after the list was
                    ' taken.
                    If IO.File.Exists(file) Then
                        Call IO.File.Delete(file)
                    End If

                Next

                Call form.Close()
            End Using

            Call Application.DoEvents()

            Return True

        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Empties the folder, then tries a recursive delete up to 3 times, logging each failure; the
    ''' loop ends early once the folder is gone.
    ''' </summary>
    Private Sub EliminaCartellaTemp()

        Call SvuotaCartella()

        Dim i = 0

        While IO.Directory.Exists(ClGlobal.folderTemp) AndAlso i < 3

            i += 1

            Try

                Call IO.Directory.Delete(ClGlobal.folderTemp, True)

            Catch ex As Exception
                TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
            End Try

        End While

    End Sub

#End Region

#Region "Metodi che disegnano il form"

    Private Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint
        ' Draws a 1-pixel gray line along the top edge of the status strip as a separator.
        e.Graphics.DrawLine(Pens.Gray, 0, 0, StatusStrip1.Width, 0)
    End Sub

#End Region

#Region "Barra SUPERTAB"

#Region "Menu principali"

    Private Sub btnTop_Nuovo_Click(sender As Object, e As EventArgs) Handles btnTop_Nuovo.Click
        Call NuovoProgetto()
    End Sub

    Private Sub btnTop_Salva_Click(sender As Object, e As EventArgs) Handles btnTop_Salva.Click
        ' The result of the save is ignored here; failures are already reported or logged inside
        ' SalvaEComprimi.
        Call SalvaEComprimi()
    End Sub

    Private Sub btnTop_Apri_Click(sender As Object, e As EventArgs) Handles btnTop_Apri.Click
        Call ApriProgetto()
    End Sub

    Private Sub btnSuperTab_Licenza_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Licenza.Click
        Me.Cursor = Cursors.WaitCursor
        Call Strumenti.Abilitazione.Licenza
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnSuperTab_Salva_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Salva.Click
        Call SalvaEComprimi()
    End Sub

    Private Sub btnSuperTab_SalvaConNome_Click(sender As Object, e As EventArgs) Handles btnSuperTab_SalvaConNome.Click
        ' Passing True forces the file dialog even when the plan already has a file name.
        Call SalvaEComprimi(True)
    End Sub

    Private Sub btnSuperTab_Apri_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Apri.Click
        On Error Resume Next

        ApplicationButton1.Expanded = False
        Call ApriProgetto()
    End Sub

    Private Sub btnSuperTab_NuovoPannello_Click(sender As Object, e As EventArgs) Handles btnSuperTab_NuovoPannello.Click
        On Error Resume Next

        ' Collapses the application menu before the new-project dialog opens.
        ApplicationButton1.Expanded = False
        Call NuovoProgetto()

    End Sub

    Private Sub btnSuperTab_Esci_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Esci.Click
        ' Goes through Chiudi, so the save prompt in OnClosing still applies.
        Call Chiudi()
    End Sub

#End Region

#Region "Ultimi files"

    Private Sub btnRecenti_ApriCartellaProgetti_Click(sender As Object, e As EventArgs) Handles btnRecenti_Apri.Click
        Call Strumenti.UltimiFilesVarie.ApriCartella()
    End Sub

    Private Sub btnRecenti_CambiaCartellaProgetti_Click(sender As Object, e As EventArgs) Handles btnRecenti_Cartella.Click
        Call Strumenti.UltimiFilesVarie.SelezionaCartella
        ' Refreshes the tooltip so it shows the newly chosen folder.
        btnRecenti_Cartella.Tooltip = (Strumenti.Programma.Folder_Progetti)
    End Sub


    Private Sub btnRecenti_EliminaUltimi_Click(sender As Object, e As EventArgs) Handles btnRecenti_Elimina.Click
        Call UltimiFiles_Elimina()
    End Sub

    Private Sub UltimiFiles_Elimina()
        ' The list is rebuilt only when the deletion reports success.
        If TERMOLOG.Strumenti.UltimiFilesVarie.UltimiFiles_Elimina() Then
            Call ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".antx")
        End If
    End Sub

    Private Sub btnRecenti_AggiornaUltimi_Click(sender As Object, e As EventArgs) Handles btnRecenti_Aggiorna.Click
        Call ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".antx")
    End Sub

#End Region

#End Region

#Region "CHIAVE PROTEZIONE"

    ''' <summary>
    ''' Skipped when DEMO is already set. In trial mode, if starting the trial leaves DEMO set, the
    ''' program ends; otherwise DEMO is recomputed and a True from the key check ends the program.
    ''' End stops the process at once, without returning to the caller.
    ''' </summary>
    Private Sub controllaPresenzaChiaveAllAvvio()
        On Error Resume Next

        If Strumenti.Programma.VersioneDEMO Then Exit Sub

        If Strumenti.Programma.IsProva Then

            Call Strumenti.Programma.AvviaModalitaProva()
            If Strumenti.Programma.VersioneDEMO = True Then
                Me.Close()
                Application.Exit()
                End
            End If

        Else

            Strumenti.Programma.VersioneDEMO = Not Strumenti.AbilitazioneCache.Cache.AbilitatoAntincendio(True)
            If Strumenti.Abilitazione.controllaPresenzaChiaveAllAvvio Then

                Me.Close()
                Application.Exit()
                End

            Else


            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs before new, open and save, with the same termination rule as at startup but without the
    ''' trial branch.
    ''' </summary>
    Private Sub controllaPresenzaChiaveNelProgramma()
        On Error Resume Next

        If Strumenti.Programma.VersioneDEMO Then Exit Sub

        If Strumenti.Abilitazione.controllaPresenzaChiaveAllAvvio Then
            Me.Close()
            Application.Exit()
            End
        Else


        End If

    End Sub

#End Region

#Region "Pannello labels sotto"

    Private Sub linkFolderProgetti_Click(sender As Object, e As EventArgs) Handles linkFolderProgetti.Click

        On Error Resume Next

        ' Ctrl+click opens the current project's temp folder; a plain click opens the projects
        ' folder, first passing its own path to SetFolder_Progetti when the directory is missing.
        If Control.ModifierKeys = Keys.Control Then
            Process.Start(ClGlobal.folderTemp)
        Else

            If Not IO.Directory.Exists(Strumenti.Programma.Folder_Progetti) Then
                Call Strumenti.Programma.SetFolder_Progetti(Strumenti.Programma.Folder_Progetti)
            End If

            Process.Start(Strumenti.Programma.Folder_Progetti)
        End If

    End Sub

    Private Sub linkFolderProgramma_Click(sender As Object, e As EventArgs) Handles linkFolderProgramma.Click
        Process.Start(My.Application.Info.DirectoryPath)
    End Sub

    Private Sub linkFolderTutorials_Click(sender As Object, e As EventArgs) Handles linkFolderTutorials.Click
        Process.Start(Strumenti.Programma.Folder_Tutorials())
    End Sub

    Private Sub linkFAQ_Click(sender As Object, e As EventArgs) Handles linkFAQ.Click
        Call Strumenti.faqNews.MostraFAQNEWS(False)
    End Sub


#End Region

#Region "H) AIUTO"
    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles SymbolBox1.Click
        ' The close symbol hides the help panel; the help button shows it again.
        ItemPanelHelp.Visible = False
    End Sub

    ''' <summary>
    ''' After OK, and only when the ticket ID is positive and a file is requested, the ticket text
    ''' replaces domanda.txt in the assistance folder. A screenshot is then taken and a support zip
    ''' is built that includes the current project file.
    ''' </summary>
    Private Sub Help_TicketConFile(sender As Object, e As EventArgs)
        On Error Resume Next

        Dim formTicket As New Strumenti.frmTicketNew()
        formTicket.Modulo = "ANTINCENDIO"
        formTicket.Note = ""
        If formTicket.ShowDialog() = DialogResult.OK Then
            If formTicket.IDTicket > 0 AndAlso formTicket.FileRichiesto Then
                Dim filedomanda As String = IO.Path.Combine(Strumenti.Programma.Folder_Assistenza, "domanda.txt")
                If IO.File.Exists(filedomanda) Then
                    IO.File.Delete(filedomanda)
                End If

                IO.File.WriteAllText(filedomanda, formTicket.TestoCompleto)

                Strumenti.Supporto.FotografaSchermo(Me.Handle, "ANTINCENDIO", True, "")

                Dim zipfile As String = Strumenti.Supporto.CreaFileZIPPerAssistenza(clPratica.Piano.NomeFile, True, True, formTicket.IDTicket, True, Nothing)

            End If
        End If
        formTicket.Dispose()
    End Sub

    Private Sub Help_VideoCORSO(sender As Object, e As EventArgs)
        Strumenti.Programma.LanciaYoutube
    End Sub

    ''' <summary>
    ''' The panel is 530 pixels wide and aligned to the right edge of the form; each click toggles
    ''' its visibility.
    ''' </summary>
    Private Sub help_MostraPannelloADestra(sender As Object, e As EventArgs)

        On Error Resume Next

        ItemPanelHelp.Width = 530
        ItemPanelHelp.Font = Strumenti.Programma.fontNuovo
        ItemPanelHelp.Left = Me.Width - ItemPanelHelp.Width
        ItemPanelHelp.Visible = Not (ItemPanelHelp.Visible)
        ItemPanelHelp.BringToFront()

    End Sub

    ''' <summary>
    ''' The help button's submenu items are removed, so a click only toggles the side panel holding
    ''' the help control built just before.
    ''' </summary>
    Private Sub Interfaccia_CreaHelpSelfService()

        On Error Resume Next

        Interfaccia_CreaHelpSelfService_SottoMenu2()

        btnHelp.SubItems.Clear()
        AddHandler btnHelp.Click, AddressOf help_MostraPannelloADestra

    End Sub

    ''' <summary>
    ''' Wires the help control's FAQ, video, quick-ticket and ticket-with-file events to this form's
    ''' handlers.
    ''' </summary>
    Private Sub Interfaccia_CreaHelpSelfService_SottoMenu2()

        On Error Resume Next

        Dim myctrAiuto As New TERMOLOG.Archivi.ctrAiuto
        myctrAiuto.modulo = "ANTINCENDIO"
        myctrAiuto.Dock = DockStyle.Fill
        AddHandler myctrAiuto.apriFAQ, AddressOf Aiuto_FAQ
        AddHandler myctrAiuto.apriVideo, AddressOf Help_VideoCORSO
        AddHandler myctrAiuto.apriTicketRapido, AddressOf TicketRapido
        AddHandler myctrAiuto.apriTicket, AddressOf Help_TicketConFile
        ItemPanelHelp.Controls.Add(myctrAiuto)
        myctrAiuto.BringToFront()

    End Sub

    Private Sub Aiuto_FAQ(sender As Object, e As EventArgs)

        On Error Resume Next

        Strumenti.Programma.LanciaFAQ()

    End Sub

    ''' <summary>
    ''' Three gates run in order, each showing a message and stopping: not in trial mode, an
    ''' internet connection available, and a non-zero customer code.
    ''' </summary>
    Private Sub TicketRapido(sender As Object, e As EventArgs)

        On Error Resume Next

        If Strumenti.Programma.IsProva Then
            MsgBox("Funzione non disponibile nella prova", MsgBoxStyle.Information, Strumenti.My.Resources.Resources.Attenzione)
            Exit Sub
        End If


        Dim connessione As Boolean = False
        Dim errore As String = ""
        If Strumenti.Programma.ConnessoInternet(connessione, errore) = False Then
            MsgBox("Connessione ad internet mancante", vbInformation, Strumenti.My.Resources.Resources.Attenzione)
            Exit Sub
        End If


        If Strumenti.Abilitazione.CodiceClienteStrong() = 0 Then
            MsgBox("Non riesco a leggere il tuo codice cliente. Chiudi TERMOLOG e riavvialo", vbInformation, Strumenti.My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        Strumenti.Supporto.TicketRapidi()

    End Sub

#End Region

    Private Sub ApplicationButton1_PopupShowing(sender As Object, e As EventArgs) Handles ApplicationButton1.PopupShowing
        On Error Resume Next

        ' "/" yields a Double that is converted implicitly to Integer with banker's rounding, so a
        ' width of 801 gives 400.5 and then 400.
        panelEx2.Width = superTabControlPanel1.Width / 2

    End Sub


End Class
