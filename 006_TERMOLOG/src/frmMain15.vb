Imports Obrerel.Abilitazione32
Imports System.IO
Imports System.Text
Imports TERMOLOG.frm_Ponte2
Imports System.Threading
Imports TERMOLOG.Archivi.clHelperDBSqlCE
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.Abilitazione
Imports TERMOLOG.Strumenti.Autoupdate
Imports TERMOLOG.Strumenti.LogWriter.Log
Imports TERMOLOG.gestioneFileCompensi
Imports System.Runtime.InteropServices
Imports System.Security
Imports TERMOLOG.frmImpostazioniGenerali
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Strumenti.Supporto
Imports TERMOLOG.Strumenti.RibbonControl
Imports System.Timers
Imports TERMOLOG.Archivi.Cloud


''' <summary>
''' Most methods use On Error Resume Next, so a failing statement is skipped and execution goes on
''' with the next one; callers get no error signal back from them.
''' </summary>
Public Class frmMain15

#Region "Inizializzazione"
#Region "Costanti"
    ''' <summary>
    ''' Package file name used as the local download target under Folder_MyRalvaLin, as the server
    ''' file under pacchetti/ and, with .ok appended, as the finished-download marker; the marker
    ''' paths in Autoupdate_Download, JobAutoupdate_Transferred and TimerAutoupdate_Elapsed spell
    ''' the same name as a literal, so a rename must touch all of them.
    ''' </summary>
    Private Const nomeZIP As String = "TERMOLOG_15_UPDATE.zip"
#End Region
#Region "Dichiarazioni"
    ''' <summary>
    ''' One tooltip shared by the user and notification caption buttons; each Enter handler shows it
    ''' under its button and each Leave handler hides it.
    ''' </summary>
    Private SuperTooltip As New System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Home control, created once by Init_Start and docked to fill the form; its events are handled
    ''' in the ctrMain_ handlers below.
    ''' </summary>
    Private WithEvents ctrMain As ctrMain
    Private WithEvents ctrSpot As LibraryEvidenzia.ctrSpotLight
    ''' <summary>
    ''' The WithEvents worker fields are assigned in AvviaWorker and at the end of OnShown, and
    ''' their DoWork and RunWorkerCompleted handlers attach on assignment; until then they are
    ''' Nothing, which is why FormClosing tests each one before cancelling.
    ''' </summary>
    Private WithEvents WorkerAbilitazione As ComponentModel.BackgroundWorker
    Private WithEvents WorkerAbbonamento As ComponentModel.BackgroundWorker
    Private WithEvents WorkerUtente As ComponentModel.BackgroundWorker
    Private WithEvents WorkerNotifiche As ComponentModel.BackgroundWorker
    Private WithEvents WorkerPulizia As ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Both timers get SynchronizingObject = Me in AvviaWorker, so their Elapsed handlers run on
    ''' the form's thread and can start workers directly.
    ''' </summary>
    Private WithEvents TimerNotifiche As System.Timers.Timer
    Private WithEvents TimerAutoupdate As System.Timers.Timer
    Private TaskStatInstallazione As Task

#End Region
#Region "Metodi"
    'avvio del form principale
    Sub New()
        '-----------------------------------------------------------
        'declare utilizzati
        'errori
        On Error Resume Next
        '-----------------------------------------------------------
        'chiamata inizializzazione
        InitializeComponent()
        ' UserPaint with AllPaintingInWmPaint and OptimizedDoubleBuffer paints the form in one
        ' buffered pass, which keeps caption and background from flickering during resize.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        'imposto il manager dall'esterno per evitare la ridichiarazione nel Designer
        'di conseguenza anche i singoli controlli (riribbon)
        StyleManager1.ManagerStyle = eStyle.Metro
        ' MetroColorGeneratorParameters is a structure, so the With block fills a local value that
        ' is then assigned whole to the style manager; its base colour drives the generated Metro
        ' palette.
        Dim mcp As Metro.ColorTables.MetroColorGeneratorParameters
        With mcp
            .BaseColor = CostantiColori.VERDE_SCURO
            .CanvasColor = Color.White
        End With
        StyleManager1.MetroColorParameters = mcp
        ImpostaColori(Nothing)
        Init_Form()
    End Sub
    'gestione apertura form
    Private Sub Init_Form()
        '--------------------------------------------------------------
        On Error Resume Next
        'dimensioni della form in apertura
        Me.Size = New System.Drawing.Size(1440, 900)
        ' The 1440x900 centred size is the restore size; the window itself opens maximized.
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.WindowState = FormWindowState.Maximized
        Me.DoubleBuffered = True
        DropShadow = True
        BackColor = CostantiColori.NERO_INTERFACCIA

        ' CaptionBarColor and BorderColor copy MetroColor, and Init_BtnUtente and
        ' Init_BtnNotifiche copy CaptionBarColor into the buttons' BackColor, so those calls must
        ' come after these lines.
        MetroColor = CostantiColori.NERO_CHIARO
        CaptionBarColor = MetroColor
        CaptionForeColor = Color.White
        CaptionButtonColor = Color.White
        CaptionButtonHoverColor = CostantiColori.GRIGIO_SCURO
        BorderColor = MetroColor
        BorderThickness = 1
        Me.Text = "TERMOLOG"
        Me.CaptionFont = clFont.FontSemiBold(14, False)
        Me.Icon = Archivi.My.Resources.Resources.TRM_epix_logo
        Me.IconAlign = HorizontalAlignment.Left
        ' This caption height of 47 is reused elsewhere: tooltips appear at this y, the
        ' notifications popup height subtracts it plus 8, and the spotlight caption gets 47 - 8 =
        ' 39.
        Me.CaptionBarHeight = 47
        Me.CaptionAlign = HorizontalAlignment.Left
        Me.CaptionVerticalAlignment = Syncfusion.Windows.Forms.VerticalAlignment.Center

        ' Both caption buttons are set up before RiposizionaBottoniCaptionBar, because their
        ' positions are computed from the sizes they take from their icons.
        Init_BtnUtente()
        Init_BtnNotifiche()

        RiposizionaBottoniCaptionBar()

        ' Unique installation GUIDs for the cloud are created only when the copy call reports
        ' True.
        If Strumenti.Programma.CopiaFiles_DaEseguibile_AMyTermolog() Then
            'conversione nuovo sistema cloud
            Archivi.Cloud.ElementiCloud.CreaGUIDUnivociPerInstallazione()
        End If

        ' Every desktop alert the library shows passes through BeforeAlertDisplayed, which styles
        ' it and stacks it under the previous one; the handler is attached once, here.
        AddHandler DesktopAlert.BeforeAlertDisplayed, New System.EventHandler(AddressOf BeforeAlertDisplayed)
    End Sub
    'Viene chiamato al primo avvio e al resize della form
    Private Sub RiposizionaBottoniCaptionBar()
        '------------------------------------------------------------------
        'controllo errori inattesi
        On Error Resume Next
        '------------------------------------------------------------------

        Dim x, yc As Integer
        ' Both buttons share top y = 17. The notifications button's right edge sits 70 px from the
        ' form's right edge and the user button 9 px to its left: with a 1440-wide form and 32-px
        ' icons, notifications go to x = 1440 - 70 - 32 = 1338 and the user button to 1338 - 9 -
        ' 32 = 1297.
        yc = 17

        'Bottone Notifiche
        With BtnNotifiche
            x = Me.Width - 70 - .Size.Width
            .Location = New Point(x, yc)
        End With

        'Bottone Utente
        With BtnUtente
            ' x still holds the notifications button's left edge here, so the order of the two
            ' With blocks matters.
            x = x - 9 - .Size.Width
            .Location = New Point(x, yc)
        End With

    End Sub

    ''' <summary>
    ''' Starts the update, activator and subscription workers at once. WorkerNotifiche is only
    ''' created here; SettaUtente starts it after WorkerUtente finishes, so notifications are
    ''' fetched for the user just read. OnShown calls this only after archive update, licence checks
    ''' and templates are done.
    ''' </summary>
    Private Sub AvviaWorker()
        WorkerAutoupdate = New ComponentModel.BackgroundWorker
        WorkerAutoupdate.RunWorkerAsync()
        WorkerAbilitazione = New ComponentModel.BackgroundWorker
        WorkerAbilitazione.RunWorkerAsync()
        WorkerAbbonamento = New ComponentModel.BackgroundWorker
        WorkerAbbonamento.RunWorkerAsync()
        WorkerNotifiche = New ComponentModel.BackgroundWorker
        WorkerNotifiche.WorkerSupportsCancellation = True
        'notifiche ogni 24 ore 
        TimerNotifiche = New System.Timers.Timer(60 * 60 * 1000 * 24)
        TimerNotifiche.AutoReset = True
        TimerNotifiche.SynchronizingObject = Me
        TimerNotifiche.Start()
        'autoupdate ogni ora
        TimerAutoupdate = New System.Timers.Timer(60 * 60 * 1000)
        TimerAutoupdate.AutoReset = True
        TimerAutoupdate.SynchronizingObject = Me
        TimerAutoupdate.Start()

        ' WorkerSupportsCancellation must be True because login, options and account flows call
        ' CancelAsync on this worker, which otherwise raises an InvalidOperationException.
        WorkerUtente = New ComponentModel.BackgroundWorker
        WorkerUtente.WorkerSupportsCancellation = True
        WorkerUtente.RunWorkerAsync()
    End Sub


    ''' <summary>
    ''' Closing sequence: offer a deferred install, remove the plugin updater, log, request
    ''' cancellation of the workers, stop both timers and all reminder timers, then suspend any
    ''' update job. Suspending rather than cancelling leaves the job queued with its ID still
    ''' recorded, so Autoupdate_Download can find and resume it on the next start.
    ''' </summary>
    Private Sub frmMAIN_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '--------------------------------------------------------------
        On Error Resume Next
        'chiusura form main

        'in fase di chiusura
        'verifico eventuale autoupdate in chiusura
        If e.CloseReason = CloseReason.UserClosing Then
            ' AutoupdateInChiusura is set by PromemoriaAggiornamentoClosed when the update
            ' reminder closes without OK. The check is limited to UserClosing, so a close started
            ' by Application.Exit (CloseReason.ApplicationExitCall) does not ask.
            If AutoupdateInChiusura Then
                If MsgBox(My.Resources.String1 & vbCrLf & My.Resources.String2, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.Yes Then
                    ' Supporto_InstallaPacchetto ends in Application.Exit once it starts the
                    ' installer; with no package file, or when the user gives up over open
                    ' modules, it just returns and closing goes on.
                    Supporto_InstallaPacchetto()
                End If
            End If
        End If
        'elimino il file plugin_update.exe -> funzione esterna
        Dim NomeFileUpdatePlugin As String = Path.Combine(Folder_Templates(), "plugin_update.exe")
        If File.Exists(NomeFileUpdatePlugin) Then
            File.Delete(NomeFileUpdatePlugin)
        End If
        LogWriter.Log.WriteChiusura()


        ' CancelAsync only sets CancellationPending; nothing here waits for the workers, so the
        ' form can finish closing while one is still running.
        If WorkerUtente IsNot Nothing AndAlso WorkerUtente.IsBusy AndAlso Not WorkerUtente.CancellationPending Then
            WorkerUtente.CancelAsync()
        End If
        If WorkerNotifiche IsNot Nothing AndAlso WorkerNotifiche.IsBusy AndAlso Not WorkerNotifiche.CancellationPending Then
            WorkerNotifiche.CancelAsync()
        End If
        If WorkerPulizia IsNot Nothing AndAlso WorkerPulizia.IsBusy AndAlso Not WorkerPulizia.CancellationPending Then
            WorkerPulizia.CancelAsync()
        End If

        If TimerNotifiche IsNot Nothing Then TimerNotifiche.Stop()
        If TimerAutoupdate IsNot Nothing Then TimerAutoupdate.Stop()

        ChiudiPromemoria()

        If JobAutoupdate IsNot Nothing Then JobAutoupdate.Suspend()

    End Sub
    'avvio apertura form
    Protected Overrides Sub OnLoad(e As EventArgs)
        '------------------------------------
        MyBase.OnLoad(e)

        ' The recent-files archive is seeded before Init_Start creates ctrMain.
        Strumenti.Archivi.ArchivioFileRecenti.CreaElencoPrimoAvvio()

        Init_Start()

    End Sub
    'pre-apertura form
    Protected Overrides Sub OnShown(e As System.EventArgs)
        '-----------------------------------------------------------

        MyBase.OnShown(e)
        ' The wait cursor stays until the archive, licence and template steps below finish, where
        ' it is reset and the workers are started.
        Me.Cursor = Cursors.WaitCursor
        'setto il focus sulla form, risolve il bug della toolbar
        BringToFront()
        'refresh
        Application.DoEvents()

        'AVVIO FILES PASSATI
        If My.Application.CommandLineArgs.Count > 0 Then
            ' Only the first command-line argument is used, and in trial mode it is logged but not
            ' opened. After opening, the main form is sent behind the module window.
            LogWriter.Log.WriteMessage("MAIN: Evento Shown, apertura file [" & My.Application.CommandLineArgs(0) & "]", TraceEventType.Information)
            If Not IsProva() Then
                IO_ApriFileDaNome(My.Application.CommandLineArgs(0), True)
                Me.SendToBack()
            End If
        End If

        'controlli licenza e versione
        Archivi.AggiornaDB.BackupArchivioGenerale()
        'aggiornamento archivi se necessario
        Archivi.AggiornaDB.AggiornaArchivi()
        'se avvio con autoupdate, cancello eventuali flag su installazione
        Autoupdate_ConcludiAutoupdate(False)
        'licenza
        Dim nomefile As String

        ' By this point the general archive has been backed up and then updated, and
        ' Autoupdate_ConcludiAutoupdate has moved update files into place; that call can itself
        ' end the application when a language updater must run. Trial installs then read their
        ' allowed days and copy data to the cloud on every start, while licensed installs handle
        ' the Word licence and first-start markers.
        If IsProva() Then
            'per installazioni tipo demo
            'riempio l'oggetto globali di preparazione del controllo se versione demo e non installazione di prova
            Prova_LeggiNumGiorni()
            'se demo allora riporto in cloud ad ogni apertura per salvataggio sicurezza
            Prova_TravasaInCloud()
        Else
            'se associazione del file WORD non esiste
            'generare messaggio nel caso di serial PROVA giorni 15 0 20
            nomefile = Path.Combine(Folder_INI(), "licenzaword.txt")

            ' licenzaword.txt works as a marker: Licenza_GeneraWord runs only while it is absent.
            If Not File.Exists(nomefile) Then
                Licenza_GeneraWord()
            End If
            'Se Primo avvio visualizzare il messaggio e chiudere il programma
            nomefile = Path.Combine(Folder_INI(), "primoavvioepix15.txt")

            ' With ProtezioneSoft True and no primoavvioepix15.txt, the marker is written first,
            ' then the message is shown and the program closes; the next start finds the marker
            ' and carries on, so the message appears once per marker file.
            If ProtezioneSoft() Then
                If Not File.Exists(nomefile) Then
                    File.WriteAllText(nomefile, "1")
                    MsgBox(My.Resources.Per_attivare_la_licenza_d_uso_, MsgBoxStyle.Information, "TERMOLOG")
                    Me.Close()
                    Application.Exit()
                End If
            End If
        End If

        ' Shown on every start for Academy licences, after the licence steps above.
        Academy_Messaggio()


        'in caso di download licenza word in sospeso.. abilito la licenza word se non già fatto in precedenza
        nomefile = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin\cambiataLicenza2.txt")
        ' cambiataLicenza2.txt is a one-shot flag: on a licensed install its presence runs
        ' rigenera and a forced refresh of the home control. The flag is deleted just after in
        ' every case, trial included, so this branch runs at most once per flag.
        If Not IsProva() AndAlso File.Exists(nomefile) Then
            rigenera()
            Aggiorna_Start(True)
        Else
            'aggiorno le opzioni con una verifica generale sulla licenza
            Aggiorna_Start(False)
        End If
        If File.Exists(nomefile) Then File.Delete(nomefile)

        'aggiornamento interfaccia utente alla versione utilizzabile
        AggiornaTemplates()

        ' The form is re-enabled and the workers are started only after archive update, licence
        ' checks and AggiornaTemplates have all run.
        Me.Enabled = True
        Me.Cursor = Cursors.Default
        AvviaWorker()

        'verifica programma obsoleto: da valutare per 2015
        Dim pTermoCal As Long = 0
        If IsProva() Then
            'licenza di test
            'no controllo interno versione --> gia fatto prima con cloud
        Else
            'licenza normale
            p32.istanzaAbi.VersionePacchetto(0, 0, pTermoCal, 0, 0, 0)
            ' A value of 7 skips the check; any other value below VerTermDaTestare() opens the
            ' licence dialog and exits the application.
            If pTermoCal <> 7 Then
                If pTermoCal < VerTermDaTestare() Then
                    AvviaLicenza(True, False)
                    Application.Exit()
                End If
            End If
        End If

        'evento all'avvio del programma in worker asincrono
        'test picco di database
        If TestaArchivioSDF(Nome_db) = False Then LogWriter.Log.WriteMessage("MAIN: ARCHIVIO GENERALE KO! l'archivio risulta non leggibile", TraceEventType.Error)

        ' WorkerPulizia is created and started last; FormClosing cancels it if it is still
        ' running.
        WorkerPulizia = New ComponentModel.BackgroundWorker()
        WorkerPulizia.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Repositioning runs on every resize because both button x positions are computed from
    ''' Me.Width.
    ''' </summary>
    Protected Overrides Sub OnResize(e As System.EventArgs)
        '---------------------------------------------------------
        MyBase.OnResize(e)
        'Riposiziono bottoni caption bar al primo avvio e al resize
        'ESEGUITO QUI PER RISOLVERE BUG PANNELLO LATERALE CHE VIENE SPOSTATO
        'SOPRA I BOTTONI DOPO L'ESECUZIONE DI UN PROGRAMMA
        RiposizionaBottoniCaptionBar()
        'chiude eventuali autoclosing popup che devono comparire nella posizione corretta
        ChiudiUtentePopup()
        ' The popups were placed with PointToScreen when they opened, so after a resize they would
        ' stay at the old screen position; closing them makes the next open compute a new one.
        ChiudiNotifichePopup()
    End Sub
    'apertura file al click sui files recenti
    Public Sub IO_ApriFileDaNome(ByVal nomefile As String, ByVal aggiornaFileRecenti As Boolean)
        '----------------------------------------------------------------------------------------------
        On Error Resume Next
        'generale gestione apertura files recenti
        'con verifica eventuale readonly
        Dim fileinfo As System.IO.FileInfo
        Dim nomeDaVisualizzare As String
        ' An empty or missing file name returns silently: no message, no minimize and no
        ' recent-files update.
        If nomefile = "" Then Exit Sub
        If File.Exists(nomefile) = False Then
            Exit Sub
        End If

        If System.IO.File.Exists(nomefile) Then
            'controllo solo lettura
            fileinfo = My.Computer.FileSystem.GetFileInfo(nomefile)
            ' The ReadOnly bit is tested with a bitwise And on the attributes; the file still
            ' opens, and the message only warns.
            If (fileinfo.Attributes And System.IO.FileAttributes.ReadOnly) <> 0 Then
                nomeDaVisualizzare = IO.Path.GetFileName(nomefile)
                MsgBox(My.Resources.Attenzione_il_file & nomeDaVisualizzare & My.Resources._sarà_aperto_in_sola_lettura, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If

            ' Dispatch uses the last five characters lower-cased, which fits the four-letter
            ' extensions: "Casa.RelX" gives ".relx" and opens Legge 10. Three-letter extensions
            ' cannot match here, so ".imy", ".xml" and ".ifc" are handled in Case Else with
            ' EndsWith, where ".xml" and ".ifc" also open Legge 10.
            Select Case Strings.Right(nomefile, 5).ToLower
                Case ".relx" 'legge 10
                    Termolog_AvviaLegge10(nomefile, False)

                Case ".cerx" 'certificazione
                    Termolog_AvviaCertificazione(nomefile, False)

                Case ".bonx" 'Bonus fiscali
                    Termolog_AvviaBonusFiscali(nomefile, False)

                Case ".slry" 'SOLARE FOTOVOLTAICO
                    Termolog_AvviaSolareFotovoltaico(nomefile)

                Case ".slrx" 'SOLARE termico
                    Termolog_AvviaSolareTermico(nomefile)

                Case ".cntx" 'contabilizzazione
                    Termolog_AvviaContabilizzazione(nomefile, False)

                Case ".sntx" 'GREEN
                    Termolog_AvviaGreen(nomefile, False)

                Case ".cafx" 'CAMINI
                    Termolog_AvviaCAMINI(nomefile)

                Case ".gasx" 'RETI GAS
                    Termolog_AvviaRetiGAS(nomefile)

                Case ".pntx" 'peE
                    Termolog_AvviaPonti(nomefile)

                Case ".inax" 'Dimensionamento bocchette INAIL
                    Termolog_AvviaINAIL(nomefile)

                Case ".antx" 'Antincendio
                    Termolog_AvviaAntincendio(nomefile)

                Case ".pdcx" 'Pdc Smart
                    Termolog_AvviaPDC(nomefile, False)

            
                Case Else
                    If nomefile.ToLower.EndsWith(".imy") Then
                        Termolog_AvviaImpianto(nomefile)
                    ElseIf nomefile.ToLower.EndsWith(".xml") OrElse nomefile.ToLower.EndsWith(".ifc") Then
                        Termolog_AvviaLegge10(nomefile, False)
                    Else
                        ' Unknown extensions leave here, before the window is minimized and before
                        ' the recent list changes.
                        Exit Sub
                    End If

            End Select
            'aggiorna interfaccia a minimizzazione
            'ok caso singolo completo
            Me.WindowState = FormWindowState.Minimized
            ' The main form is minimized while the module runs. The recent list is updated only
            ' when the caller asks: home_ApriFile and the command line pass True, ctrMain_ApriFile
            ' passes False.
            If aggiornaFileRecenti Then
                UltimiFiles_Aggiorna(nomefile)
            End If
        End If

    End Sub
    'apertura file da file browser
    Private Sub home_ApriFile(ByVal nomeFile As String)
        '-------------------------------------------------------------
        'avvia file dal pannello laterale conivolgendo la funzione generale

        'refresh
        On Error Resume Next
        Application.DoEvents()
        ' A missing or empty name opens the file dialog; a valid name goes straight to
        ' IO_ApriFileDaNome with the recent list updated.
        If String.IsNullOrEmpty(nomeFile) OrElse Not File.Exists(nomeFile) Then
            Dim APRI As New System.Windows.Forms.OpenFileDialog
            APRI.DefaultExt = "RelX"
            ' Filter entries are description|pattern pairs; the first entry groups every extension
            ' and is the one selected when the dialog opens, and each later entry selects a single
            ' module.
            APRI.Filter = My.Resources.String9 &
                " (*.RelX, *.CerX, *.BonX, *.TCnd, *.Imy, *.SlrX, *.SlrY, *.CntX, *.CafX, *.GasX, *.PntX, *.InaX, *.AntX, *.SntX, *.PdcX)|*.RelX;*.CerX;*.BonX;*.TCnd;*.Imy;*.SlrX;*.SlrY;*.CntX;*.CafX;*.GasX;*.PntX;*.InaX;*.AntX;*.SntX;*.PdcX" &
                "|Legge 10 (*.RelX)|*.RelX" &
                "|Certificazione (*.CerX)|*.CerX" &
                "|Bonus fiscali (*.BonX)|*.BonX" &
                "|Impianto (*.Imy)|*.Imy" &
                "|Solare termico (*.SlrX)|*.SlrX" &
                "|Solare fotovoltaico (*.SlrY)|*.SlrY" &
                "|Contabilizzazione (*.CntX)|*.CntX" &
                "|Camini (*.CafX)|*.CafX" &
                "|Reti gas (*.GasX)|*.GasX" &
                "|Ponti Termici FEM (*.PntX)|*.PntX" &
                "|INAIL (*.InaX)|*.InaX" &
                "|Antincendio (*.AntX)|*.AntX" &
                "|GREEN (*.SntX)|*.SntX" &
                "|PDCSmart (*.PdcX)|*.PdcX"
            APRI.InitialDirectory = Folder_Progetti()

            'modifica per non bloccare la ricerca rimuovendo altra applicazione termolog
            APRI.CheckFileExists = True
            APRI.CheckPathExists = True
            If APRI.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                LogWriter.Log.WriteMessage("MAIN: CommonDialog, apertura file [" & APRI.FileName & "]", TraceEventType.Information)
                ' The chosen file goes through the same extension dispatch, with recent-files
                ' update.
                IO_ApriFileDaNome(APRI.FileName, True)
            End If
            APRI.Dispose()
        Else
            IO_ApriFileDaNome(nomeFile, True)
        End If

    End Sub
    Public Sub UltimiFiles_Aggiorna(ByVal nomeFile As String)
        '---------------------------------------------------------------------------------
        'refresh
        On Error Resume Next
        ' The file is pushed onto the recent archive, and the forced refresh makes the home
        ' control show the new entry.
        Strumenti.Archivi.ArchivioFileRecenti.Pushfile(nomeFile, "")
        Aggiorna_Start(True)
    End Sub
    Public Sub Termolog_AvviaPonti(Optional ByVal NomeFile As String = "", Optional ByVal wizard As Boolean = False, Optional ByVal calcolo As Archivi.Elementi.PonteTermico.TIPO_CALCOLO = Archivi.Elementi.PonteTermico.TIPO_CALCOLO.FEM)
        '---------------------------------------------------------------------------------
        On Error Resume Next
        ' With FEM bridges enabled and a file name given, the file opens through
        ' Strumenti.Programma.Termolog_AvviaPonti; the qualified name is needed because an
        ' unqualified call would resolve to this method. In every other case, including an enabled
        ' install with no file, the in-process frm_Ponte2 dialog opens modally with the requested
        ' calculation type, and no file name is passed to it.
        If AbilitazioneCache.Cache.AbilitatoPontiTermiciFEM(True) AndAlso Not String.IsNullOrEmpty(NomeFile) Then
            Strumenti.Programma.Termolog_AvviaPonti(NomeFile, "", Nome_db(), False)
        Else
            Dim frmPonte As New frm_Ponte2(Nothing, 0, True, False, "", True)
            frmPonte.Modulo = calcolo
            ' wizard is True from ctrMain_AvviaPonti and False from CtrPulsanti_AvviaPonti and
            ' from the file-open dispatch, which leave it at its default.
            If wizard Then
                frmPonte.chiamatoDaMain = True
            End If
            frmPonte.ShowDialog(Me)
        End If


    End Sub
    Private Sub home_MostraOpzioni()
        '------------------------------------------------------------------------
        'eseguie procedure di configurazione delle impostazioni di..
        'multi moduli.. anche se forse sarebbe piu corretto farle come impostazioni generali ..
        'a livello di con
        On Error Resume Next
        ' The background user refresh is asked to stop while the options dialog is open, and is
        ' started again after the dialog closes.
        If WorkerUtente.IsBusy AndAlso Not WorkerUtente.CancellationPending Then
            WorkerUtente.CancelAsync()
        End If
        Using OPZ As New frmImpostazioniGenerali(E_TAB.Calcolo)
            OPZ.ShowDialog(Me)
        End Using
        WorkerUtente.RunWorkerAsync()
    End Sub
    Private Sub home_AvviaCOMPENSI()
        '-------------------------------------------------------------
        'funzione eseguita per chiamare in modo automatizzato-eseguito-con path fisso
        'COMPENSI con sistema
        On Error Resume Next
        Termolog_AvviaCompensi("")
    End Sub
    Private Sub home_AvviaTool(ByVal tipo As LogicalTool.Main.ToolType)
        '---------------------------------------------------------------------------------
        On Error Resume Next
        Termolog_AvviaLogicalTool(tipo)
    End Sub
    ''' <summary>
    ''' Mostra un messaggio a schermo se licenza Academy
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Academy_Messaggio()
        '-----------------------------------------------------------------------------------
        If AbilitazioneCache.Cache.Academy Then
            ' The text language follows the UI culture: names starting with "it", such as it-IT,
            ' get Italian, and every other culture, en-US or de-DE for instance, gets English. The
            ' expiry date is formatted as a long date in the current culture.
            Dim sb As New StringBuilder
            'messaggio a video
            If Thread.CurrentThread.CurrentUICulture.Name.ToLower.StartsWith("it") Then
                'italiano
                sb.AppendLine("Attenzione: questa è una licenza ACADEMY")
                sb.AppendLine()
                sb.AppendLine("La licenza ACADEMY è una licenza a tempo con tutte le funzioni della versioni professionale di TERMOLOG incluso il calcolo dinamico con archivi ridotti, stampe non professionali e senza esportazione XML per i catasti energetici.")
                sb.AppendLine()
                sb.AppendLine("L 'utilizzo delle licenze ACADEMY è consentito esclusivamente per attività di formazione e didattica come esercitazioni, laboratori, preparazione di esami, studio e corsi di aggiornamento professionale.")
                sb.AppendLine()
                sb.AppendLine("È VIETATO UTILIZZARE LE LICENZE ACADEMY PER SCOPI LAVORATIVI, PROFESSIONALI, COMMERCIALI E DI RICERCA.")
                sb.AppendLine()
                sb.AppendLine(String.Format("La licenza risulta valida fino a {0}", p32.istanzaAbi.datascadenza.ToLongDateString))
            Else
                'anglo-estero
                sb.AppendLine("Attention: this is an ACADEMY license")
                sb.AppendLine()
                sb.AppendLine("ACADEMY license is a time limited version of TERMOLOG without function limitations. Hourly calculations is included with reduced meteorological data, non professional reports and without XML exporting.")
                sb.AppendLine()
                sb.AppendLine("ACADEMY license use is permitted for training or teaching activity like guided practice, laboratories, studying, exam preparations and professional refreshers courses.")
                sb.AppendLine()
                sb.AppendLine("IT IS FORBIDDEN TO USE THE ACADEMY LICENSE FOR WORK, PROFESSIONAL, BUSINESS AND RESEARCH.")
                sb.AppendLine()
                sb.AppendLine(String.Format("License will expire on {0}", p32.istanzaAbi.datascadenza.ToLongDateString))
            End If
            MsgBox(sb.ToString, MsgBoxStyle.Information, "TERMOLOG")
        End If
    End Sub
    ''' <summary>
    ''' Full-package update: checks the trial gate, compares the server's version text with the
    ''' installed one, and when they differ hands the download to the external downloader and exits
    ''' the application.
    ''' </summary>
    Public Sub Supporto_ScaricaPacchetto(ByVal skipTest As Boolean)
        '------------------------------------------------------------------------------
        On Error Resume Next
        ' skipTest True bypasses the trial gate; JobAutoupdate_Error and CtrPulsanti_AvviaUpdate
        ' both pass False. In trial mode with NGP equal to 10 only the demo message is shown.
        If Not skipTest Then
            If IsProva() And NGP = 10 Then
                MessaggioDEMO(StringaProva)
                Exit Sub
            End If
        End If
        'forzo aggiornamento
        Dim pacchetto As String = ""
        ' Package and version file are fetched relative to the update service address. Uri
        ' resolution of "pacchetti/" replaces the last path segment, so a service at
        ' .../svc/ServiceAU.asmx gives .../svc/pacchetti/, and the trailing slash matters because
        ' file names are then appended as plain strings.
        Dim versione As String = ""
        'i pacchetti stanno sul server autoupdate (ServiceAU, indirizzo dalle impostazioni) in pacchetti/
        Dim pathAutoupdate As String = New Uri(New Uri(New it.logical.www.ServiceAU().Url), "pacchetti/").ToString
        'modifica test connessione internet con host diverso da google
        Dim connesso As Boolean = True
        Dim DescrizioneErrore As String = ""
        ' When offline, the method returns without downloading or exiting.
        If ConnessoInternet(connesso, DescrizioneErrore) Then
            Dim NuovaVersione As String = Path.Combine(Folder_Autoupdate, "NuovaVersioneAggiornamento.txt")
            Dim VecchiaVersione As String = Path.Combine(My.Application.Info.DirectoryPath, "VersioneAggiornamento.txt")
            ' The installed version text is read from the program folder, or from
            ' Folder_Autoupdate when the program folder has none.
            If Not File.Exists(VecchiaVersione) Then
                VecchiaVersione = Path.Combine(Folder_Autoupdate, "VersioneAggiornamento.txt")
            End If
            versione = pathAutoupdate
            versione += "VersioneAggiornamento"
            versione += ".txt"
            My.Computer.Network.DownloadFile(versione, NuovaVersione)
            If File.Exists(NuovaVersione) Then
                Dim t As String = File.ReadAllText(VecchiaVersione)
                Dim s As String = File.ReadAllText(NuovaVersione)
                ' The two files are compared as whole text. Identical content means nothing newer,
                ' so the user is told and nothing is downloaded; any difference, not only a higher
                ' number, goes on to the download.
                If t = s Then
                    MsgBox(My.Resources.TERMOLOG_è_già_aggiornato_all_, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Exit Sub
                End If
            End If
            pacchetto = pathAutoupdate
            pacchetto += nomeZIP
        Else
            Exit Sub
        End If

        Dim folder As String
        Dim percorso As String
        folder = Folder_MyRalvaLin()
        percorso = Path.Combine(folder, nomeZIP)
        ' Any previous package is removed first so the downloader writes a fresh file; File.Delete
        ' does nothing when the file is absent.
        File.Delete(percorso)

        'modifica downloader per non lasciare cartella pulita del file dopo laggiornamento
        Err.Clear()
        ' The external downloader gets the package URL, the quoted target path and ZIP; the
        ' application then exits and leaves the download to that process.
        System.Diagnostics.Process.Start(Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.DownloaderH.exe"), pacchetto & " """ & percorso & """ ZIP")


        'chiudo programma
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Hands an already downloaded package to the external downloader and exits; called from the
    ''' update reminder, the download bar and at user close.
    ''' </summary>
    Private Sub Supporto_InstallaPacchetto()
        '---------------------------------------------------------------------------------
        On Error Resume Next
        Dim folder As String = ""
        folder = Folder_MyRalvaLin()
        Dim percorso As String = Path.Combine(folder, nomeZIP)
        ' Installing needs the package in Folder_MyRalvaLin; without it only a message is shown.
        If Not File.Exists(percorso) Then
            'no file non installabile
            MsgBox(My.Resources.String5 & vbCrLf & My.Resources.String6, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If
        ' While any module is open the prompt repeats: Retry checks again, and any other answer
        ' abandons the install without exiting.
        Do While Termolog_ModuliAperti()
            'forzatura blocco chiusura aggiornamento con moduli aperti
            Dim ans As MsgBoxResult = MsgBox(My.Resources.String7 & vbCrLf & My.Resources.String8, MsgBoxStyle.RetryCancel Or MsgBoxStyle.YesNo Or MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxSetForeground, My.Resources.Attenzione)
            If ans = MsgBoxResult.Retry Then
            Else
                Exit Sub
            End If
        Loop
        Dim str As String
        str = My.Application.Info.DirectoryPath
        ' In install mode the downloader gets only the quoted package path, where
        ' Supporto_ScaricaPacchetto passes three arguments.
        System.Diagnostics.Process.Start(Path.Combine(str, "TERMOLOG.DownloaderH.exe"), """" & percorso & """")
        Application.Exit()
    End Sub
    'AVVIO MODULI PROGRAMMA CON MAIN NASCOSTO
    Private Sub CtrPulsanti_AvviatoModulo() Handles CtrPulsanti.AvviatoModulo
        '---------------------------------------------------------------------------------
        Me.WindowState = FormWindowState.Minimized
        ' After a module starts from the buttons, the home control is also refreshed with force,
        ' while ctrMain_AvviatoModulo only minimizes.
        Aggiorna_Start(True)
    End Sub
    Private Sub CtrPulsanti_AvviaPonti(calcolo As Archivi.Elementi.PonteTermico.TIPO_CALCOLO) Handles CtrPulsanti.AvviaPonti
        '---------------------------------------------------------------------------------
        Termolog_AvviaPonti("", , calcolo)
        Aggiorna_Start(True)
    End Sub
    Private Sub CtrPulsanti_ApriFile(nomeFile As String) Handles CtrPulsanti.ApriFile
        '---------------------------------------------------------------------------------
        home_ApriFile(nomeFile)
    End Sub
    Private Sub CtrPulsanti_ApriOpzioni() Handles CtrPulsanti.ApriOpzioni
        '---------------------------------------------------------------------------------
        home_MostraOpzioni()
    End Sub
    Private Sub CtrPulsanti_ApriLicenza() Handles CtrPulsanti.ApriLicenza
        '-----------------------------------------------------------------------
        Me.Cursor = Cursors.WaitCursor
        ' Licenza returning True ends the application; otherwise the cursor is reset and the main
        ' form stays.
        If Licenza() Then
            Application.Exit()
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub CtrPulsanti_AvviaUpdate(pacchetto As Boolean) Handles CtrPulsanti.AvviaUpdate
        '----------------------------------------------------------------
        If pacchetto Then
            ' pacchetto True runs the full-package path through the external downloader, which
            ' exits the application; False starts or resumes the background copy job in-process.
            Supporto_ScaricaPacchetto(False)
        Else
            Autoupdate_Download()
        End If
    End Sub
    'apertura form principale
    Private Sub Init_Start()
        '-------------------------------------------------
        On Error Resume Next
        ' ctrMain is created once and docked to fill. BringToFront on every call keeps it above
        ' other controls added to the form, such as the download bar.
        If ctrMain Is Nothing Then
            'crea controllo
            ctrMain = New ctrMain
            ctrMain.Dock = DockStyle.Fill
            Controls.Add(ctrMain)
        End If
        ctrMain.BringToFront()
    End Sub
    Private Sub Aggiorna_Start(Optional ByVal forza As Boolean = False)
        '-------------------------------------------------
        'forzo ri-aggiornamento della form
        If ctrMain IsNot Nothing Then
            ' Does nothing until Init_Start has created ctrMain; forza is passed straight to
            ' ctrMain.Aggiorna.
            ctrMain.Aggiorna(forza)
        End If
    End Sub
    'gestione eventi pulsanti su form iniziale
    Private Sub ctrMain_AvviatoModulo() Handles ctrMain.AvviatoModulo
        Me.WindowState = FormWindowState.Minimized
    End Sub
    ''' <summary>
    ''' Files opened from the home control pass False, so they skip the recent-list update that
    ''' home_ApriFile performs.
    ''' </summary>
    Private Sub ctrMain_ApriFile(ByVal nomeFile As String) Handles ctrMain.ApriFile
        'avvio files
        IO_ApriFileDaNome(nomeFile, False)
    End Sub
    'PONTI
    Private Sub ctrMain_AvviaPonti(calcolo As Archivi.Elementi.PonteTermico.TIPO_CALCOLO) Handles ctrMain.AvviaPonti
        Termolog_AvviaPonti("", True, calcolo)
    End Sub
    'COMPENSI
    Private Sub ctrMain_AvviaCompensi() Handles ctrMain.AvviaCompensi
        home_AvviaCOMPENSI()
    End Sub
    'CAMINETTI LOGICAL TOOL
    Private Sub ctrMain_AvviaToolCamino() Handles ctrMain.AvviaToolCamino
        home_AvviaTool(LogicalTool.Main.ToolType.Camino)
    End Sub
#End Region
#End Region

#Region "Download Autoupdate"
    ''' <summary>
    ''' In-process update state: WorkerAutoupdate checks availability, JobAutoupdate is the one
    ''' background copy job this form tracks (Nothing when there is none), and AutoupdateInChiusura
    ''' defers installation to user close.
    ''' </summary>
    Private WithEvents WorkerAutoupdate As ComponentModel.BackgroundWorker
    Private JobAutoupdate As Vanara.IO.BackgroundCopyJob
    Private AutoupdateInChiusura As Boolean = False

#Region "Visualizzazione Progress Bar"
    Private WithEvents ctrDownload As ctrDownloadAutoupdate

    Private Sub init_DownloadAutoupdate()
        '------------------------------------------------------------
        'controllo errori
        On Error Resume Next
        '------------------------------------------------------------

        'istanzia e assegna area controllo
        If ctrDownload Is Nothing Then
            ' The bar is created at most once and added hidden; MostraDownload makes it visible.
            ctrDownload = New ctrDownloadAutoupdate()
            ctrDownload.Dock = DockStyle.Bottom
            ctrDownload.Font = New Font("Arial", 9, FontStyle.Regular)
            Me.Controls.Add(ctrDownload)
        End If

        ctrDownload.Visible = False

    End Sub
    Private Sub MostraDownload()
        '--------------------------------------------------------------
        On Error Resume Next

        If ctrDownload Is Nothing Then
            init_DownloadAutoupdate()
        End If
        ' DownloadSize 0 marks a fresh bar; the first progress event in AggiornaProgressDownload
        ' sets it to 100, so Downloaded is read as a percentage.
        ctrDownload.DownloadSize = 0
        ctrDownload.DownloadAvviato()
        ctrDownload.Visible = True
        ctrDownload.Refresh()

    End Sub
    Private Sub NascondiDownload()
        '------------------------------------------------------------
        On Error Resume Next
        If ctrDownload Is Nothing Then Exit Sub
        ctrDownload.Visible = False
    End Sub
    Private Sub AggiornaProgressDownload(ByVal progress As Vanara.IO.BackgroundCopyJobProgress)
        '------------------------------------------------------------
        On Error Resume Next
        If ctrDownload Is Nothing Then Exit Sub
        ' Example: PercentComplete 37 sets Downloaded to 37 of 100.
        If ctrDownload.DownloadSize = 0 Then ctrDownload.DownloadSize = 100
        ctrDownload.Downloaded = progress.PercentComplete
    End Sub

#End Region
#Region "Download file"
    ''' <summary>
    ''' Entry point of the in-process update, reached from the availability check and from the
    ''' update button. It either shows a finished package, resumes a job from an earlier run for the
    ''' same version, or starts a new download.
    ''' </summary>
    Private Sub Autoupdate_Download()
        '--------------------------------------------------------------
        On Error Resume Next
        'sistema con gestione background copy file
        'procedura di auto-aggiornamento
        'democheck

        If IsProva() Then
            ' Trial installs cannot use the in-process update at all.
            MessaggioDEMO(StringaProva)
            Exit Sub
        End If


        'annullo eventuale download precedente
        If JobAutoupdate IsNot Nothing Then JobAutoupdate.Cancel()
        ' Any job still held is cancelled and dropped before deciding; a job left queued by an
        ' earlier run is reached only through the stored ID below.
        JobAutoupdate = Nothing

        'se file presente, eseguo richiesta su installazione
        Dim FileZipOk As String = IO.Path.Combine(Folder_MyRalvaLin, "TERMOLOG_15_UPDATE.zip.ok")
        ' The .ok marker means an earlier download finished and was committed, so the bar is shown
        ' as complete and the install reminder reopens, with no new download.
        If File.Exists(FileZipOk) Then
            MostraDownload()
            ctrDownload.DownloadSize = 100
            ctrDownload.DownloadCompletato()
            MostraPromemoriaAutoupdate()
            Exit Sub
        End If

        'ripristino eventuale download avviato se la versione presente nel file di appoggio è la stessa che sta scaricando
        Dim versioneDaDB As Integer, IDJobDaDB As String
        ' EsisteVersioneInDownload returns the stored version and job ID through its ByRef
        ' arguments.
        If EsisteVersioneInDownload(versioneDaDB, IDJobDaDB) Then
            'ricerca del job
            Dim enumerator As IEnumerator(Of Vanara.IO.BackgroundCopyJob) = Vanara.IO.BackgroundCopyManager.Jobs.GetEnumerator
            ' Jobs are matched on the string form of their ID, and the first match is kept.
            While enumerator.MoveNext
                If enumerator.Current.ID.ToString = IDJobDaDB Then
                    JobAutoupdate = enumerator.Current
                    Exit While
                End If
            End While
            enumerator.Dispose()
            If JobAutoupdate IsNot Nothing Then
                'confronto le versioni e mantengo il download solo se la versione è la stessa
                If CInt(numeroNuovaVersione()) = versioneDaDB Then
                    Init_JobAutoupdate(JobAutoupdate)
                    MostraDownload()
                    JobAutoupdate.Resume()
                    Exit Sub
                Else
                    'download di un'altra versione: lo cancello
                    JobAutoupdate.Cancel()
                End If
            End If
        End If

        'se invece il file non è presente, nuovo download
        Autoupdate_NuovoDownload()

    End Sub
    ''' <summary>
    ''' Creates a new job named after the version, records version and ID, clears old package files,
    ''' adds the single file and starts the transfer.
    ''' </summary>
    Private Sub Autoupdate_NuovoDownload()
        '------------------------------------------------------------------------------------------
        'nuovo download
        Me.Cursor = Cursors.WaitCursor
        Dim nuovaVersione As String = numeroNuovaVersione()

        JobAutoupdate = Vanara.IO.BackgroundCopyManager.Jobs.Add("Autoupdate TERMOLOG 15 " & nuovaVersione, String.Empty, Vanara.IO.BackgroundCopyJobType.Download)
        Init_JobAutoupdate(JobAutoupdate)

        'scrivo nel file di appoggio la versione che sto scaricando e il relativo ID del job
        'in modo tale da poterlo riagganciare in caso di chiusura forzata di TERMOLOG
        ScriviVersioneInDownload(CInt(nuovaVersione), JobAutoupdate.ID.ToString())

        'elimino eventuali file
        Dim FileZip As String = Path.Combine(Folder_MyRalvaLin(), nomeZIP)
        ' Any stale package and marker are removed before the job gets its file, so a .ok marker
        ' found later was written by JobAutoupdate_Transferred for this download.
        If File.Exists(FileZip) Then File.Delete(FileZip)
        Dim FileZipOk As String = FileZip & ".ok"
        If File.Exists(FileZipOk) Then File.Delete(FileZipOk)

        'strategia download reale interna
        '---------------------------------------------------------------
        JobAutoupdate.Files.Add(New Uri(New Uri(New it.logical.www.ServiceAU().Url), "pacchetti/" & nomeZIP).ToString, FileZip)
        MostraDownload()
        JobAutoupdate.Resume()
        '---------------------------------------------------------------
        Me.Cursor = Cursors.Default
    End Sub
    'inizializzazione job autoupdate
    Private Sub Init_JobAutoupdate(ByRef job As Vanara.IO.BackgroundCopyJob)
        '-----------------------------------------------------------
        'nota: le proprietà vengono reimpostate tutte le volte (solo le locali) perchè comantengono il loro valore al riavvio
        'come il cancel che lascia il background copy in uno stato insicuro di ripresa del download
        On Error Resume Next
        ' Handlers are added on each call, which happens once per job object: a new job or one
        ' re-attached after a restart. Progress events come at most once per second, and after a
        ' transient error the job waits at least 60 s before retrying.
        job.MinimumNotificationInterval = TimeSpan.FromSeconds(1)        'aggiornamento 1 secondo
        job.MinimumRetryDelay = TimeSpan.FromSeconds(60)
        job.NoProgressTimeout = TimeSpan.Zero           'zero: non scade mai
        job.Priority = Vanara.IO.BackgroundCopyJobPriority.Normal
        AddHandler job.Error, AddressOf JobAutoupdate_Error
        AddHandler job.Completed, AddressOf JobAutoupdate_Transferred
        AddHandler job.Modified, AddressOf JobAutoupdate_Modified
    End Sub
    Private Sub JobAutoupdate_Modified(sender As Object, e As Vanara.IO.BackgroundCopyJobEventArgs)
        '--------------------------------------------------------------
        Try
            If e.Job Is Nothing Then Exit Sub
            ' Only the Transferring state updates the bar, and it leaves through Exit Try without
            ' logging, so the per-second progress events stay out of the log; every other state,
            ' Connecting included, is logged.
            Select Case e.Job.State
                Case Vanara.IO.BackgroundCopyJobState.Connecting
                    'in connessione
                Case Vanara.IO.BackgroundCopyJobState.Transferring
                    'trasferimento in corso
                    AggiornaProgressDownload(e.Job.Progress)
                    Exit Try
            End Select
            LogWriter.Log.WriteMessage("Stato autoupdate: " & e.Job.State.ToString(), "JobAutoupdate", "Autoupdate", System.Diagnostics.TraceEventType.Information)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
    Private Sub JobAutoupdate_Transferred(sender As Object, e As Vanara.IO.BackgroundCopyJobEventArgs)
        '-----------------------------------------------------------
        Try
            If e.Job Is Nothing Then Exit Sub
            'file scaricato
            JobAutoupdate.Complete()
            JobAutoupdate = Nothing
            'file scaricato.. lo elimino dal file di appoggio
            EliminaVersioneInDownload()
            ' The marker is written after the job is committed and its stored record removed, so
            ' its presence means a committed package.
            Dim NomeFile As String = IO.Path.Combine(Folder_MyRalvaLin, "TERMOLOG_15_UPDATE.zip.ok")
            File.WriteAllText(NomeFile, "1")
            ctrDownload.DownloadCompletato()

            'visualizzazione promemoria
            MostraPromemoriaAutoupdate()

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
    Private Sub JobAutoupdate_Error(sender As Object, e As Vanara.IO.BackgroundCopyJobEventArgs)
        '-----------------------------------------------------------------
        Try
            If e.Job Is Nothing Then Exit Sub
            LogWriter.Log.WriteMessage("Code: " & e.Job.LastError.ErrorCode.ToString() & " - " & e.Job.LastError.Message, "JobAutoupdate", "Autoupdate", System.Diagnostics.TraceEventType.Error)
            ' The failed job is cancelled and forgotten and its stored record removed, so the next
            ' Autoupdate_Download starts afresh; the user can then fall back to the full-package
            ' download.
            JobAutoupdate.Cancel()
            JobAutoupdate = Nothing
            EliminaVersioneInDownload()
            ctrDownload.DownloadErrore()

            If MsgBox("Vuoi scaricare e installare l'aggiornamento adesso?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Attenzione") = MsgBoxResult.Yes Then
                Supporto_ScaricaPacchetto(False)
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
    Private Sub ctrDownload_Sospendi(sender As Object, e As EventArgs) Handles ctrDownload.Sospendi
        ' Pause and resume from the bar act only on the job this form holds, and do nothing when
        ' there is none.
        If JobAutoupdate IsNot Nothing Then JobAutoupdate.Suspend()
    End Sub
    Private Sub ctrDownload_Riprendi(sender As Object, e As EventArgs) Handles ctrDownload.Riprendi
        If JobAutoupdate IsNot Nothing Then JobAutoupdate.Resume()
    End Sub
    Private Sub ctrDownload_Installa(sender As Object, e As EventArgs) Handles ctrDownload.Installa
        Supporto_InstallaPacchetto()
    End Sub

#End Region
#Region "Concludi Autoupdate"
    ''' <summary>
    ''' OnShown calls this with False: files delivered into Folder_Templates by an update are moved
    ''' to their working folders, then the one-time language and CENED steps run, batchLogical.jar
    ''' is replaced and installation statistics are sent. True skips the moves and only deletes
    ''' chiediesempi.txt before the common steps.
    ''' </summary>
    Private Sub Autoupdate_ConcludiAutoupdate(ByVal forzaEsempi As Boolean)
        '----------------------------------------------------------------------
        'eseguito se qualcosa va a buon fine..
        On Error Resume Next
        Dim fi As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        Dim fn As String
        Dim App As String
        Dim nomeCartella As String
        If forzaEsempi = False Then
            ' Each group deletes an existing target first because My.Computer.FileSystem.MoveFile
            ' without the overwrite argument fails when the destination exists; under On Error
            ' Resume Next a failed move leaves the file in Folder_Templates, where the next start
            ' finds it again.
            fi = My.Computer.FileSystem.GetFiles(Folder_Templates, FileIO.SearchOption.SearchTopLevelOnly, "help_*.pdf")
            If fi.Count > 0 Then
                For i = 0 To fi.Count - 1
                    fn = System.IO.Path.Combine(Folder_Help, System.IO.Path.GetFileName(fi(i)))
                    If File.Exists(fn) Then File.Delete(fn)
                    My.Computer.FileSystem.MoveFile(fi(i), fn)
                Next
            End If

            '----------------------------------------------------------
            'manuale utente

            fi = My.Computer.FileSystem.GetFiles(Folder_Templates, FileIO.SearchOption.SearchTopLevelOnly, "manuale_*.pdf")
            If fi.Count > 0 Then
                For i = 0 To fi.Count - 1
                    fn = System.IO.Path.Combine(Folder_Manuale, System.IO.Path.GetFileName(fi(i)))
                    If File.Exists(fn) Then File.Delete(fn)
                    My.Computer.FileSystem.MoveFile(fi(i), fn)
                Next i
            End If
            '----------------------------------------------------------
            'help schedario separato
            fi = My.Computer.FileSystem.GetFiles(Folder_Templates, FileIO.SearchOption.SearchTopLevelOnly, "0*_sch_*.pdf")
            If fi.Count > 0 Then
                For i = 0 To fi.Count - 1
                    fn = System.IO.Path.Combine(Folder_Help, System.IO.Path.GetFileName(fi(i)))
                    If File.Exists(fn) Then File.Delete(fn)
                    My.Computer.FileSystem.MoveFile(fi(i), fn)
                Next
            End If

            '----------------------------------------------------------
            'xml limiti
            fi = My.Computer.FileSystem.GetFiles(Folder_Templates, FileIO.SearchOption.SearchTopLevelOnly, "limiti90*.xml")
            If fi.Count > 0 Then
                For i = 0 To fi.Count - 1
                    fn = System.IO.Path.Combine(Folder_LimitiXML, System.IO.Path.GetFileName(fi(i)))
                    If File.Exists(fn) Then File.Delete(fn)
                    My.Computer.FileSystem.MoveFile(fi(i), fn)
                Next
            End If

            '----------------------------------------------------------
            'van

            fi = My.Computer.FileSystem.GetFiles(Folder_Templates, FileIO.SearchOption.SearchTopLevelOnly, "*.van")
            If fi.Count > 0 Then
                For i = 0 To fi.Count - 1
                    fn = System.IO.Path.Combine(Folder_Archivi, System.IO.Path.GetFileName(fi(i)))
                    If File.Exists(fn) Then File.Delete(fn)
                    My.Computer.FileSystem.MoveFile(fi(i), fn)
                Next
            End If

            '----------------------------------------------------------
            'pagine html chart
            fi = My.Computer.FileSystem.GetFiles(Folder_Templates, FileIO.SearchOption.SearchTopLevelOnly, "TemplateChart_*.html")
            If fi.Count > 0 Then
                For i = 0 To fi.Count - 1
                    fn = System.IO.Path.Combine(Folder_PagineHtml, System.IO.Path.GetFileName(fi(i)))
                    If File.Exists(fn) Then File.Delete(fn)
                    My.Computer.FileSystem.MoveFile(fi(i), fn)
                Next
            End If

            '----------------------------------------------------------
            'utility javascript html chart
            Dim AutoupdateUtilityChart As New List(Of String)
            ' Chart support files are listed by exact name rather than by pattern; names absent
            ' from Folder_Templates are skipped.
            AutoupdateUtilityChart.Add(Path.Combine(Folder_Templates, "css.css"))
            AutoupdateUtilityChart.Add(Path.Combine(Folder_Templates, "exporting.js"))
            AutoupdateUtilityChart.Add(Path.Combine(Folder_Templates, "highcharts.js"))
            AutoupdateUtilityChart.Add(Path.Combine(Folder_Templates, "highcharts-3d.js"))
            AutoupdateUtilityChart.Add(Path.Combine(Folder_Templates, "highcharts-more.js"))
            AutoupdateUtilityChart.Add(Path.Combine(Folder_Templates, "jquery-1.11.3.min.js"))
            AutoupdateUtilityChart.Add(Path.Combine(Folder_Templates, "offline-exporting.js"))
            AutoupdateUtilityChart.Add(Path.Combine(Folder_Templates, "solid-gauge.js"))
            AutoupdateUtilityChart.Add(Path.Combine(Folder_Templates, "no-data-to-display.js"))
            'matrioska
            AutoupdateUtilityChart.Add(Path.Combine(Folder_Templates, "heatmap.js"))

            For i = 0 To AutoupdateUtilityChart.Count - 1
                If File.Exists(AutoupdateUtilityChart(i)) Then
                    fn = Path.Combine(Folder_PagineHtml, System.IO.Path.GetFileName(AutoupdateUtilityChart(i)))
                    If File.Exists(fn) Then
                        File.Delete(fn)
                    End If
                    My.Computer.FileSystem.MoveFile(AutoupdateUtilityChart(i), fn)
                End If
            Next i
            AutoupdateUtilityChart.Clear()
            AutoupdateUtilityChart = Nothing

            '----------------------------------------------------------
            'immagini help separate da icone
            fi = My.Computer.FileSystem.GetFiles(Folder_Templates, FileIO.SearchOption.SearchTopLevelOnly, "*.png")
            If fi.Count > 0 Then
                For i = 0 To fi.Count - 1
                    'verifica che il nome file inizi con numero
                    App = Strings.Left(System.IO.Path.GetFileName(fi(i)), 6)
                    ' Only PNGs whose first six characters are numeric count as help images:
                    ' 000123_step.png moves, icon.png stays. Strings.Left returns the whole name
                    ' when it is shorter than six characters.
                    If IsNumeric(App) Then
                        'sposta il file help
                        fn = System.IO.Path.Combine(Folder_ImmaginiHelp, System.IO.Path.GetFileName(fi(i)))
                        If File.Exists(fn) Then File.Delete(fn)
                        My.Computer.FileSystem.MoveFile(fi(i), fn)
                    End If
                Next
            End If
        Else
            fn = IO.Path.Combine(Folder_INI, "chiediesempi.txt")
            If File.Exists(fn) Then File.Delete(fn)
        End If

        'aggiornamento lingue
        ' aggiornamentoLANG2.   
        If IsProva() = False Then
            ' The language update runs only on licensed installs and only while
            ' aggiornamentoLANG2.txt is absent. The updater exe is extracted from the zip, and if
            ' extraction produced it the user is told, the updater is launched and the application
            ' exits.
            fn = Path.Combine(Folder_INI, "aggiornamentoLANG2.txt")
            nomeCartella = Path.Combine(Folder_Templates, "termolog_13_update_lang.exe")
            App = Path.Combine(Folder_Templates, "termolog_13_update_lang.zip")

            If Not File.Exists(fn) Then
                If File.Exists(App) Then
                    'estrazione del singolo file.. controllo lingua
                    Zip.DecomprimiSingoloFile(Folder_Templates, App, "termolog_13_update_lang.exe")

                    If File.Exists(nomeCartella) Then
                        'chiudi tutti programmi occorre.. quindi chiudi tutti i files
                        MsgBox(My.Resources.concludiautoupdate, MsgBoxStyle.Information, "TERMOLOG")
                        'avvio del caricamento lingue addievlarix
                        Process.Start(nomeCartella)
                        Application.Exit()
                    End If
                End If
            End If
        End If

        'avviso di avvenuto upgrade della steam di cened 2.0 per versione in lingua inglese  
        ' aggiornamentoCENED2.   
        fn = Path.Combine(Folder_INI, "aggiornamentoCENED2.txt")
        ' aggiornamentoCENED2.txt is a once-only marker: the first time it is missing,
        ' Set_AbilitaSalvataggioTXT(False) runs and the marker is written, so later starts skip
        ' this step.
        If Not File.Exists(fn) Then
            'registra a 1 che è passato per evitare inf.to
            'senza messaggio standard che in inglese non viene tradotto
            Set_AbilitaSalvataggioTXT(False)
            File.WriteAllText(fn, "1")
        End If

        'aggiornamento file
        'batchlogical.jar
        App = Path.Combine(Folder_Templates, "batchLogical.jar")
        If File.Exists(App) Then
            fn = Path.Combine(Folder_CENED_2_0, "batchLogical.jar")
            'cancello comunque
            Err.Clear()
            ' Under On Error Resume Next, Err.Number after each step gates the next one: the old
            ' jar is deleted, the new one is copied only if the delete worked, and the source is
            ' removed only if the copy worked, so a locked target keeps the new jar in
            ' Folder_Templates for a later start.
            File.Delete(fn)
            If Err.Number = 0 Then
                'se è andato a buon fine la cancellazione copio e cancello ultimo
                My.Computer.FileSystem.CopyFile(App, fn)
                If Err.Number = 0 Then
                    'è andato a buon fine la copiatura .. cancello l'ultimo file
                    File.Delete(App)
                End If
            End If
        End If

        Autoupdate_InviaStatistiche()

    End Sub
    ''' <summary>
    ''' installatoZIP.txt gates the report. Only when it exists is one payload read, from
    ''' installatoDWH.txt if present and otherwise from installatoDLW.txt, and sent on a background
    ''' task, and an empty payload sends nothing. All three files are deleted at the end whatever
    ''' happened, so each payload is sent at most once.
    ''' </summary>
    Private Sub Autoupdate_InviaStatistiche()
        '--------------------------------------------------------------
        'invia statistiche di avvenuta installazione
        'messaggio di avvenuta installazione autoupdate
        Dim AutoupdateOkZIP As String = Path.Combine(Folder_Autoupdate, "installatoZIP.txt")
        Dim AutoupdateDWH As String = Path.Combine(Folder_MyRalvaLin, "TERMOLOG\installatoDWH.txt")
        Dim AutoupdateDLW As String = Path.Combine(Folder_MyRalvaLin, "TERMOLOG\installatoDLW.txt")
        'nuovo controllo download per invio statistiche
        If File.Exists(AutoupdateOkZIP) Then
            'eseguo cancellazione
            File.Delete(AutoupdateOkZIP)
            'leggo informazioni sulla statistica e la invio
            'statistica su web service
            If File.Exists(AutoupdateDWH) Then
                Dim strApp As String = File.ReadAllText(AutoupdateDWH)
                File.Delete(AutoupdateDWH)
                If strApp <> "" Then
                    'qui devo avere elementi key e nome autoupdate per il web services
                    'si potrebbe usare web call anche nel caso di valori multipli per scegliere il metodo
                    TaskStatInstallazione = New System.Threading.Tasks.Task(Sub() RegistraAzioneInstallazione(strApp))
                    ' The task runs RegistraAzioneInstallazione off the UI thread and nothing here
                    ' waits for it; the lambda captures text already read, because the file has
                    ' just been deleted.
                    TaskStatInstallazione.Start()
                End If
            Else
                If File.Exists(AutoupdateDLW) Then
                    Dim strApp As String = File.ReadAllText(AutoupdateDLW)
                    File.Delete(AutoupdateDLW)
                    If strApp <> "" Then
                        'qui devo avere elementi key e nome autoupdate per il web services
                        'si potrebbe usare web call anche nel caso di valori multipli per scegliere il metodo
                        TaskStatInstallazione = New System.Threading.Tasks.Task(Sub() RegistraAzioneInstallazione(strApp))
                        TaskStatInstallazione.Start()
                    End If
                End If
            End If
        End If
        If File.Exists(AutoupdateOkZIP) Then
            File.Delete(AutoupdateOkZIP)
        End If
        If File.Exists(AutoupdateDWH) Then
            File.Delete(AutoupdateDWH)
        End If
        If File.Exists(AutoupdateDLW) Then
            File.Delete(AutoupdateDLW)
        End If

    End Sub
#End Region
#Region "Dialogo promemoria aggiornamento"
    ''' <summary>
    ''' The reminder shows "year.version" and is modeless. When a job event raises this off the UI
    ''' thread, Show is marshalled with Invoke.
    ''' </summary>
    Private Sub MostraPromemoriaAutoupdate()
        '-----------------------------------------------------------
        Dim dialog As Archivi.frmPromemoriaAggiornamento = New Archivi.frmPromemoriaAggiornamento(AnnoProgramma() & "." & Autoupdate.numeroNuovaVersione)
        AddHandler dialog.FormClosed, AddressOf PromemoriaAggiornamentoClosed
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Sub() dialog.Show()))
        Else
            dialog.Show()
        End If
    End Sub
    Private Sub PromemoriaAggiornamentoClosed(sender As Object, e As FormClosedEventArgs)
        '-----------------------------------------------------------
        Dim frm As Archivi.frmPromemoriaAggiornamento = sender
        ' OK installs at once, and Supporto_InstallaPacchetto exits the application when it starts
        ' the installer. Any other close sets AutoupdateInChiusura, so FormClosing offers the
        ' install when the user closes the form.
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then
            'eseguo subito installazione pacchetto
            Supporto_InstallaPacchetto()
        Else
            'installazione rimandata alla chiusura
            AutoupdateInChiusura = True
        End If
    End Sub
#End Region
#End Region

#Region "Utente"
#Region "Dichiarazioni"
    ''' <summary>
    ''' Cloud user read by GetUtente; Nothing or not Valido counts as logged out, and every user
    ''' action checks that pair.
    ''' </summary>
    Private Utente As UtenteCloud
    Private WithEvents ctrUtente As Archivi.ctrCloud_UtentePreview
    Private PopupUtente As RensaTra.Classi.Popup
    Private BtnUtenteTooltip As String
#End Region
#Region "Bottone utente"
    ''' <summary>
    ''' The button is looked up by name in CaptionImages on every access, not cached.
    ''' </summary>
    Private ReadOnly Property BtnUtente As Syncfusion.Windows.Forms.CaptionImage
        Get
            Return CaptionImages.FindByName("btnUtente")
        End Get
    End Property
    Private Sub Init_BtnUtente()
        With BtnUtente
            .BackColor = CaptionBarColor
            .Image = My.Resources.Resources.User_icon
            ' The size comes from the icon, and RiposizionaBottoniCaptionBar uses it to place the
            ' button.
            .Size = .Image.Size
            AddHandler .ImageMouseEnter, New Syncfusion.Windows.Forms.CaptionImage.MouseEnter(AddressOf BtnUtenteEnter)
            AddHandler .ImageMouseLeave, New Syncfusion.Windows.Forms.CaptionImage.MouseLeave(AddressOf BtnUtenteLeave)
            AddHandler .ImageMouseDown, New Syncfusion.Windows.Forms.CaptionImage.MouseDown(AddressOf BtnUtenteClick)
        End With
        BtnUtenteTooltip = My.Resources.String38
    End Sub

    Private Sub BtnUtenteEnter(sender As Object, e As Syncfusion.Windows.Forms.ImageMouseEnterEventArgs)
        '--------------------------------------------------------
        'valutare transizione
        e.Image = My.Resources.Resources.User_icon_over
        ' The tooltip appears at the button's x, just below the caption bar (y =
        ' CaptionBarHeight).
        SuperTooltip.Show(BtnUtenteTooltip, Me, New Point(BtnUtente.Location.X, CaptionBarHeight))
    End Sub
    Private Sub BtnUtenteLeave(sender As Object, e As Syncfusion.Windows.Forms.ImageMouseLeaveEventArgs)
        '--------------------------------------------------------
        e.Image = My.Resources.Resources.User_icon
        SuperTooltip.Hide(Me)
    End Sub
    Private Sub BtnUtenteClick(sender As Object, e As Syncfusion.Windows.Forms.ImageMouseDownEventArgs)
        '--------------------------------------------------------
        On Error Resume Next
        ' Equality with Keys.Control means only Ctrl on its own opens the debug path; Ctrl+Shift
        ' or no modifier takes the normal path. TestDebug returns at once unless
        ' isLogicalInterno(False) is True.
        If Control.ModifierKeys = Keys.Control Then
            TestDebug()
        Else
            Dim desc As String = ""
            ' Without a connection a message is shown, and neither login nor popup follows.
            If Not ConnessoInternet(False, desc) Then
                MsgBox(Archivi.My.Resources.Resources.Per_accedere_al_servizio_è_nec, MsgBoxStyle.Information, Archivi.My.Resources.Resources.Connessiona_ad_internet_mancan)
                Exit Sub
            End If
            ' If login is cancelled Utente stays invalid, and MostraUtentePopup returns without
            ' showing anything.
            LoginUtenteSeNecessario()
            MostraUtentePopup()
        End If
    End Sub
#End Region
#Region "Popup utente"
    Private Sub init_PopupUtente()
        '--------------------------------------------------------
        On Error Resume Next
        ' Control and popup are created once. The control is loaded with the current user at
        ' creation, and later changes reach it through SettaUtente.
        If ctrUtente Is Nothing Then
            ctrUtente = New Archivi.ctrCloud_UtentePreview()
            ctrUtente.New_Load(Utente)
        End If
        If PopupUtente Is Nothing Then
            PopupUtente = New RensaTra.Classi.Popup(ctrUtente, True, True)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Runs inside WorkerUtente's DoWork, off the UI thread, and synchronously from LoginUtente.
    ''' Utente is cleared first, so being offline or lacking stored credentials both end in the
    ''' logged-out state that SettaUtente then displays.
    ''' </summary>
    Private Sub GetUtente()
        '--------------------------------------------------------
        On Error Resume Next

        'cerco su DB informazioni utente e relativo abbonamento
        If WorkerNotifiche.IsBusy AndAlso Not WorkerNotifiche.CancellationPending Then
            ' A running notification fetch is asked to stop because GetNotifiche reads the Utente
            ' being replaced here.
            WorkerNotifiche.CancelAsync()
        End If
        Utente = Nothing
        Dim desc As String = ""
        If Not ConnessoInternet(False, desc) Then
            Exit Sub
        End If
        Dim usr, pwd As String
        Cloud_Credenziali_Get(usr, pwd)
        If String.IsNullOrEmpty(usr) OrElse String.IsNullOrEmpty(pwd) Then
            'Utente non loggato
            Exit Sub
        End If

        Utente = New UtenteCloud()
        Utente.ReadFromCloud(usr, pwd)
    End Sub
    ''' <summary>
    ''' Runs on the UI thread after WorkerUtente completes, after a login and on logout. The tooltip
    ''' is reset to the default and replaced with "name (email)" only for a valid user, and trial
    ''' installs then copy cloud data in. The notifications worker is started last whatever the
    ''' outcome.
    ''' </summary>
    Private Sub SettaUtente()
        '--------------------------------------------------------
        On Error Resume Next
        BtnUtenteTooltip = My.Resources.String38
        If Utente Is Nothing OrElse Not Utente.Valido Then
            'Utente non loggato
        Else
            'utente loggato
            BtnUtenteTooltip = String.Format("{0} ({1})", Utente.ToString, Utente.Email)
            If ctrUtente IsNot Nothing Then
                ctrUtente.New_Load(Utente)
            End If
            If IsProva() Then
                Cloud_TravasaInProva()
            End If
        End If

        'notifiche
        WorkerNotifiche.RunWorkerAsync()
    End Sub
    Private Sub LoginUtenteSeNecessario()
        '--------------------------------------------------------
        On Error Resume Next
        ' A background refresh is asked to stop first, since its GetUtente would otherwise replace
        ' the user set by the login dialog.
        If WorkerUtente.IsBusy AndAlso Not WorkerUtente.CancellationPending Then
            WorkerUtente.CancelAsync()
        End If
        If Utente Is Nothing OrElse Not Utente.Valido Then
            LoginUtente()
        End If

    End Sub
#Region "Login"
    Private Sub LoginUtente()
        '--------------------------------------------------------
        On Error Resume Next
        Using frm As New Archivi.frmCloud_LogIn()
            ' Only DialogResult.Yes counts as a successful login; the user is then read and
            ' applied synchronously on the UI thread.
            If frm.ShowDialog(Me) = DialogResult.Yes Then
                GetUtente()
                SettaUtente()
            End If
        End Using
    End Sub
#End Region
#Region "Gestione popup"
    Private Sub MostraUtentePopup()
        '-------------------------------------------------------
        On Error Resume Next

        If Utente Is Nothing OrElse Not Utente.Valido Then
            Exit Sub
        End If
        ' Opening the user popup closes the notifications popup, so only one of the two is open.
        ChiudiNotifichePopup()
        init_PopupUtente()
        ' X = button x + button width - control width aligns the popup's right edge with the
        ' button's: with the button at 1297, 32 wide, and a 300-wide control, X = 1029.
        ' PointToScreen converts this client point to screen coordinates.
        Dim pos As Point = New Point(BtnUtente.Location.X + BtnUtente.Size.Width - ctrUtente.Width, 0)
        PopupUtente.Show(PointToScreen(pos))

    End Sub
    Private Sub ChiudiUtentePopup()
        '-------------------------------------------------------
        If PopupUtente IsNot Nothing Then PopupUtente.Close()
    End Sub
#End Region
#Region "Gestione cotrollo utente"
    Private Sub ctrUtente_ModificaAccount() Handles ctrUtente.ModificaAccount
        '-------------------------------------------------------
        On Error Resume Next
        ChiudiUtentePopup()
        ' Account changes are picked up by running the user refresh again once the dialog closes.
        Using frm As New Archivi.frmCloud_Utente(Utente)
            frm.ShowDialog(Me)
        End Using
        'utente
        WorkerUtente.RunWorkerAsync()
    End Sub
    Private Sub ctrUtente_Logout() Handles ctrUtente.Logout
        '-------------------------------------------------------
        On Error Resume Next
        ChiudiUtentePopup()
        ' Logout clears stored credentials and resets the user display, then drops the loaded
        ' notifications and resets the bell; the notifications worker started by SettaUtente finds
        ' no user and fetches nothing.
        Cloud_Credenziali_Set(String.Empty, String.Empty)
        Utente = Nothing
        SettaUtente()

        'notifiche
        notifiche = Nothing
        SettaNotifiche()
    End Sub
#End Region
#End Region
#Region "Notifiche"
#Region "Dichiarazioni"
    Private notifiche As Archivi.Notifiche
    ''' <summary>
    ''' NotificheDaLeggere selects the highlighted bell icons; NotificheModificate tells
    ''' MostraNotifichePopup to reload ctrNotifiche, and is cleared after that reload.
    ''' </summary>
    Private NotificheDaLeggere As Boolean = False
    Private NotificheModificate As Boolean = False
    Private WithEvents ctrNotifiche As Archivi.ctrNotifiche
    Private WithEvents PopupNotifiche As RensaTra.Classi.Popup
    Private BtnNotificheTooltip As String
#End Region
#Region "Bottone notifiche"
    Private ReadOnly Property BtnNotifiche As Syncfusion.Windows.Forms.CaptionImage
        Get
            Return CaptionImages.FindByName("btnNotifiche")
        End Get
    End Property
    Private Sub Init_BtnNotifiche()
        With BtnNotifiche
            .BackColor = CaptionBarColor
            .Image = My.Resources.Resources.Alert_icon
            .Size = .Image.Size
            AddHandler .ImageMouseEnter, New Syncfusion.Windows.Forms.CaptionImage.MouseEnter(AddressOf BtnNotificheEnter)
            AddHandler .ImageMouseLeave, New Syncfusion.Windows.Forms.CaptionImage.MouseLeave(AddressOf BtnNotificheLeave)
            AddHandler .ImageMouseDown, New Syncfusion.Windows.Forms.CaptionImage.MouseDown(AddressOf BtnNotificheClick)
        End With
        BtnNotificheTooltip = My.Resources.String23
    End Sub

    ''' <summary>
    ''' The hover icon has two variants depending on unread notifications, and Leave restores the
    ''' matching plain icon.
    ''' </summary>
    Private Sub BtnNotificheEnter(sender As Object, e As Syncfusion.Windows.Forms.ImageMouseEnterEventArgs)
        '--------------------------------------------------------
        'valutare transizione
        e.Image = IIf(NotificheDaLeggere, My.Resources.Resources.Alert_icon_on_over, My.Resources.Resources.Alert_icon_over)
        SuperTooltip.Show(BtnNotificheTooltip, Me, New Point(BtnNotifiche.Location.X, CaptionBarHeight))
    End Sub
    Private Sub BtnNotificheLeave(sender As Object, e As Syncfusion.Windows.Forms.ImageMouseLeaveEventArgs)
        '--------------------------------------------------------
        e.Image = IIf(NotificheDaLeggere, My.Resources.Resources.Alert_icon_on, My.Resources.Resources.Alert_icon)
        SuperTooltip.Hide(Me)
    End Sub
    Private Sub BtnNotificheClick(sender As Object, e As Syncfusion.Windows.Forms.ImageMouseDownEventArgs)
        '--------------------------------------------------------
        On Error Resume Next
        ' A click while the list is visible closes it. Otherwise connection and login are checked,
        ' notifications are fetched if none are loaded yet, and the popup opens.
        If ctrNotifiche IsNot Nothing AndAlso ctrNotifiche.Visible Then
            ChiudiNotifichePopup()
        Else
            Dim desc As String = ""
            If Not ConnessoInternet(False, desc) Then
                MsgBox(Archivi.My.Resources.Resources.Per_accedere_al_servizio_è_nec, MsgBoxStyle.Information, Archivi.My.Resources.Resources.Connessiona_ad_internet_mancan)
                Exit Sub
            End If
            LoginUtenteSeNecessario()
            LeggiNotificheSeNecessario()
            MostraNotifichePopup()
        End If
    End Sub
#End Region
#Region "Popup notifiche"
    Private Sub init_PopupNotifiche()
        '--------------------------------------------------------
        On Error Resume Next
        ' Created once; Showing and Closed tie the spotlight overlay to the popup, and
        ' ctrSpot_Closed in turn closes the popup.
        If ctrNotifiche Is Nothing Then
            ctrNotifiche = New Archivi.ctrNotifiche()
        End If
        If PopupNotifiche Is Nothing Then
            PopupNotifiche = New RensaTra.Classi.Popup(ctrNotifiche, True, True)
            AddHandler PopupNotifiche.Showing, AddressOf NotificheShowing
            AddHandler PopupNotifiche.Closed, AddressOf NotificheClosed
        End If
    End Sub
#End Region
#Region "Gestione on-line"
    ''' <summary>
    ''' Called from WorkerNotifiche and from the reminder timers, both under LockNotifiche, and from
    ''' LeggiNotificheSeNecessario on the UI thread. Offline or without a valid user it leaves the
    ''' current list untouched.
    ''' </summary>
    Private Sub GetNotifiche()
        '--------------------------------------------------------
        On Error Resume Next

        Dim desc As String = ""
        If Not ConnessoInternet(False, desc) Then
            Exit Sub
        End If

        If Utente Is Nothing OrElse Not Utente.Valido Then
            Exit Sub
        End If

        Dim wsLS As New Strumenti.it.logical.www4.Service1
        wsLS.Proxy = Cloud_GetProxy()
        ' Email and password are passed through Crittografa, together with the current time,
        ' "termolog" and the customer code.
        Dim notifichePresenti As Strumenti.it.logical.www4.Notifica() = wsLS.Notifiche_GetElenco(WebServiceRalvaLin.clWS.Crittografa(Utente.Email),
                                      WebServiceRalvaLin.clWS.Crittografa(Utente.Password),
                                      Now(), "termolog", Abilitazione.CodiceClienteStrong)
        ' The first fetch builds the collection and marks it modified. Later fetches merge by Key:
        ' unknown keys are added and mark the list modified, known ones are updated from the
        ' cloud, and keys missing from the cloud response stay in the collection.
        If notifiche Is Nothing Then
            'prima aggiunta notifiche
            NotificheModificate = True
            notifiche = New Archivi.Notifiche(notifichePresenti)
        Else
            'aggiornamento notifiche preesistenti
            For Each n As Strumenti.it.logical.www4.Notifica In notifichePresenti
                Dim elem As New Archivi.Notifica(n)
                'ricerca elemento key se non esiste aggiunge
                If notifiche.Find(elem.Key) Is Nothing Then
                    NotificheModificate = True
                    notifiche.Add(elem)
                Else
                    notifiche.Find(elem.Key).AggiornaDaCloud(n)
                End If
            Next
        End If
        notifiche.Ordina()

        'caricamento archivio e aggiornamento notifiche gia visualizzate
        Dim archivioNotifiche As Strumenti.Archivi.ArchivioNotifiche = Strumenti.Archivi.ArchivioNotifiche.CaricaArchivio(Nome_FileNotifiche)
        ' Archived state wins for known keys: Nuova becomes False and Letta, Eliminata and
        ' Notificata come from the archive. Unknown keys get a fresh archive entry, and the
        ' archive is saved back on every fetch.
        For Each n As Archivi.Notifica In notifiche
            If archivioNotifiche.ContainsKey(n.Key) Then
                'aggiorno notifica
                n.Nuova = False
                Dim elem As Strumenti.Archivi.ArchivioNotifica = archivioNotifiche.Find(n.Key)
                n.Letta = elem.Letta
                n.Eliminata = elem.Eliminata
                n.Notificata = elem.Notificata
                elem = Nothing
            Else
                'aggiungo notifica
                archivioNotifiche.Add(New Strumenti.Archivi.ArchivioNotifica(n.Key))
            End If
        Next
        Strumenti.Archivi.ArchivioNotifiche.SalvaArchivio(Nome_FileNotifiche, archivioNotifiche)
        archivioNotifiche = Nothing

    End Sub
    ''' <summary>
    ''' Recomputes the bell from the list: with 3 unread the tooltip becomes "3 " followed by
    ''' String24 and the icon switches, and new ones also queue GeneraAlertNotifiche. All reminder
    ''' timers are then stopped and rebuilt only if some notification still needs a reminder.
    ''' </summary>
    Private Sub SettaNotifiche()
        '--------------------------------------------------------
        On Error Resume Next

        NotificheDaLeggere = False
        BtnNotificheTooltip = My.Resources.String23
        If notifiche IsNot Nothing AndAlso notifiche.NonLette > 0 Then
            NotificheDaLeggere = True
            BtnNotificheTooltip = notifiche.NonLette & " " & My.Resources.String24
            If notifiche.Nuove > 0 Then
                ' BeginInvoke posts the call to the form's message loop, so it runs after the
                ' current handler returns rather than inside it.
                BeginInvoke(New Action(Sub() GeneraAlertNotifiche(False)))
            End If
        End If
        BtnNotifiche.Image = IIf(NotificheDaLeggere, My.Resources.Resources.Alert_icon_on, My.Resources.Resources.Alert_icon)

        'timer promemoria eventi
        ChiudiPromemoria()
        If notifiche IsNot Nothing AndAlso notifiche.DaNotificare > 0 Then
            BeginInvoke(New Action(AddressOf GeneraTimerPromemoriaEventi))
        End If
    End Sub
    ''' <summary>
    ''' The click statistic is sent only on the first read, because Letta is tested before it is
    ''' set. The read flag is saved in the local archive even when the key is not in the loaded
    ''' list.
    ''' </summary>
    Private Sub SettaNotificaLetta(ByVal key As String)
        '------------------------------------------------------------------------------
        On Error Resume Next

        If notifiche IsNot Nothing AndAlso notifiche.Find(key) IsNot Nothing Then
            Dim notifica As Archivi.Notifica = notifiche.Find(key)
            If Not notifica.Letta Then
                notifica.RegistraStatisticaClick(Utente.Email)
            End If
            notifica.Letta = True
            notifica = Nothing
        End If

        Strumenti.Archivi.ArchivioNotifiche.SettaLetta(Nome_FileNotifiche, key)
        NotificheModificate = True

        'rilettura notifiche: aggiornamento contatore su bottone
        SettaNotifiche()

    End Sub
#End Region
#Region "Gestione notifiche popup"
    ''' <summary>
    ''' The UI-thread fetch happens only when nothing is loaded yet; an existing list is shown as it
    ''' is, and only the worker and the timers refresh it.
    ''' </summary>
    Private Sub LeggiNotificheSeNecessario()
        '--------------------------------------------------------
        On Error Resume Next
        If WorkerNotifiche.IsBusy AndAlso Not WorkerNotifiche.CancellationPending Then
            WorkerNotifiche.CancelAsync()
        End If
        If notifiche Is Nothing Then
            'prima lettura o refresh
            Me.Cursor = Cursors.WaitCursor
            GetNotifiche()
            SettaNotifiche()
            Me.Cursor = Cursors.Default
        End If
    End Sub
    Private Sub MostraNotifichePopup()
        '-------------------------------------------------------
        On Error Resume Next

        If notifiche Is Nothing Then
            'caso senza notifiche
            Exit Sub
        End If
        ' Desktop alerts are closed before the list opens.
        ChiudiAlert()
        init_PopupNotifiche()
        If NotificheModificate Then
            ctrNotifiche.New_Load(notifiche, Utente)
            NotificheModificate = False
        End If
        ' The list is 500 px wide and as tall as the form minus caption and 8 px: at height 900
        ' that is 900 - 47 - 8 = 845. Its x is Width - 500 - 4, so at width 1440 it opens at x
        ' 936.
        ctrNotifiche.Size = New Size(500, Me.Height - CaptionBarHeight - 8)
        Dim pos As Point = New Point(Me.Width - ctrNotifiche.Width - 4, 0)
        PopupNotifiche.Show(PointToScreen(pos))

    End Sub
    Private Sub ChiudiNotifichePopup()
        '-------------------------------------------------------
        If PopupNotifiche IsNot Nothing Then PopupNotifiche.Close()
    End Sub
#End Region
#Region "Gestione controllo notifiche"
    Private Sub ctrNotifiche_ChiudiNotifiche() Handles ctrNotifiche.ChiudiNotifiche
        ChiudiNotifichePopup()
    End Sub
    Private Sub ctrNotifiche_ModificaNotifiche() Handles ctrNotifiche.ModificaNotifiche
        SettaNotifiche()
    End Sub
    Private Sub ctrNotifiche_ApriOpzioni() Handles ctrNotifiche.ApriOpzioni
        '-------------------------------------------------------
        On Error Resume Next
        ChiudiNotifichePopup()
        Using frm As New Archivi.frmOpzioniNotifiche()
            frm.ShowDialog(Me)
        End Using
    End Sub
    Private Sub NotificheShowing(sender As Object, e As EventArgs)
        MostraSpotlights()
    End Sub
    Private Sub NotificheClosed(sender As Object, e As ToolStripDropDownClosedEventArgs)
        NascondiSpotlight()
    End Sub
#End Region
#End Region

#Region "Alert notifiche"
#Region "Dichiarazioni"
    ''' <summary>
    ''' AlertY grows by spacing plus height for each alert, so successive alerts stack downward
    ''' along the form's right edge.
    ''' </summary>
    Private AlertY As Integer
    ''' <summary>
    ''' Alerts collected here are closed by ChiudiAlert; BeforeAlertDisplayed adds to the list only
    ''' when it exists.
    ''' </summary>
    Private AlertWindows As List(Of DesktopAlertWindow)
    Private TimersPromemoria As List(Of Timers.Timer)

#End Region
#Region "Visualizzazione"
    Private Sub GeneraAlertNotifiche(Optional ByVal forza As Boolean = False)
        '-------------------------------------------------------
        On Error Resume Next

        If notifiche Is Nothing OrElse (notifiche.Nuove = 0 AndAlso Not forza) Then Exit Sub

    End Sub
    Private Sub ChiudiAlert()
        '-------------------------------------------------------
        On Error Resume Next
        ' Paint handlers are detached before closing, and the list is then emptied so closed
        ' alerts are not visited again.
        If AlertWindows Is Nothing OrElse AlertWindows.Count = 0 Then Exit Sub

        For Each aw As DesktopAlertWindow In AlertWindows
            RemoveHandler aw.Paint, AddressOf Alert_Paint
            If aw.IsDisposed = False Then aw.Close()
        Next
        AlertWindows.Clear()

    End Sub
    Private Sub AlertClicked(ByVal alertId As Long)
        '-------------------------------------------------------
        On Error Resume Next
        ' alertId is an index into notifiche, and out-of-range ids are ignored; the link is opened
        ' through the shell and the notification marked read.
        If notifiche Is Nothing OrElse notifiche.Count < alertId + 1 Then Exit Sub

        Dim notifica As Archivi.Notifica = notifiche.Item(alertId)
        'Apertura link
        Process.Start(notifica.Link)
        SettaNotificaLetta(notifica.Key)
        notifica = Nothing
    End Sub
    Private Sub BeforeAlertDisplayed(sender As Object, e As EventArgs)
        '-------------------------------------------------------
        On Error Resume Next
        Dim aw As DesktopAlertWindow = sender
        If aw Is Nothing Then Exit Sub
        Init_DesktopAlertWindow(aw)
        If AlertWindows IsNot Nothing Then AlertWindows.Add(aw)
    End Sub
    Private Sub Init_DesktopAlertWindow(ByRef win As DesktopAlertWindow)
        '-------------------------------------------------------
        On Error Resume Next
        ' Owner keeps the alert with the main form while TopMost stays off. After auto-size the
        ' window is 360 wide and as tall as its image plus 8 px top and bottom: a 48-px image
        ' gives 64. With AlertY at 0 and a spacing of 10, the first alert goes to y 10 and AlertY
        ' becomes 74.
        win.Owner = Me
        win.TopMost = False
        win.BackColor = CostantiColori.NERO_MOUSEOVER
        win.ForeColor = Color.White
        win.Margin = Padding.Empty
        win.Padding = New Padding(8, 8, 0, 8)
        win.ImageTextPadding = 8
        win.PerformAutoSize()
        win.Size = New Size(360, win.Image.Height + win.Padding.Top + win.Padding.Bottom)
        AlertY += win.AlertsSpacing
        ' X = Me.Width - win.Width aligns the alert with the form's right edge, converted to
        ' screen coordinates.
        win.Location = Me.PointToScreen(New System.Drawing.Point(Me.Width - win.Width, AlertY))
        AlertY += win.Height
        AddHandler win.Paint, AddressOf Alert_Paint
    End Sub
    ''' <summary>
    ''' Draws a one-pixel grey frame, using Width - 1 and Height - 1 as the last pixel column and
    ''' row, then an 8-px strip coloured by the notification type: in a 360x64 alert the strip
    ''' covers x 350 to 357 and y 2 to 61, inside the frame.
    ''' </summary>
    Private Sub Alert_Paint(sender As Object, e As PaintEventArgs)
        '-------------------------------------------------------
        On Error Resume Next
        Dim win As DesktopAlertWindow = sender
        If win Is Nothing Then Exit Sub
        'creazione bordo grigio
        e.Graphics.DrawLine(PenBorderAlert, 0, 0, win.Width - 1, 0)
        e.Graphics.DrawLine(PenBorderAlert, win.Width - 1, 0, win.Width - 1, win.Height - 1)
        e.Graphics.DrawLine(PenBorderAlert, 0, win.Height - 1, win.Width - 1, win.Height - 1)
        e.Graphics.DrawLine(PenBorderAlert, 0, 0, 0, win.Height - 1)

        'determina corretto disegno
        If notifiche Is Nothing OrElse notifiche.Count < win.AlertId + 1 Then Exit Sub
        Dim notifica As Archivi.Notifica = notifiche(win.AlertId)
        Dim brushAlert As New System.Drawing.SolidBrush(notifica.CosaToColor)
        e.Graphics.FillRectangle(brushAlert, New Rectangle(win.Width - 10, 2, 8, win.Height - 4))
        brushAlert.Dispose()
        notifica = Nothing
    End Sub
    Private PenBorderAlert As New System.Drawing.Pen(Color.FromArgb(170, 170, 170), 1)

#End Region

#Region "Promemoria"
    ''' <summary>
    ''' Clears existing timers, then starts one single-shot timer for each notification with
    ''' DaNotificare set. These timers have no SynchronizingObject, so TimerPromemoriaElapsed runs
    ''' on a thread-pool thread.
    ''' </summary>
    Private Sub GeneraTimerPromemoriaEventi()
        '===========================================================================
        On Error Resume Next
        If notifiche Is Nothing Then Exit Sub
        If TimersPromemoria Is Nothing Then TimersPromemoria = New List(Of Timers.Timer)
        ChiudiPromemoria()
        For Each n As Archivi.Notifica In notifiche
            If n.DaNotificare Then
                Dim t As New Timers.Timer()
                Init_TimerPromemoria(t, n)
                t.Start()
                TimersPromemoria.Add(t)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Stops every reminder timer, detaches the handler added in Init_TimerPromemoria and empties
    ''' the list; called before each rebuild and when the form closes.
    ''' </summary>
    Private Sub ChiudiPromemoria()
        '-------------------------------------------------------
        On Error Resume Next
        If TimersPromemoria Is Nothing OrElse TimersPromemoria.Count = 0 Then Exit Sub

        For Each t As Timers.Timer In TimersPromemoria
            t.Stop()
            RemoveHandler t.Elapsed, AddressOf TimerPromemoriaElapsed
        Next
        TimersPromemoria.Clear()

    End Sub
    Private Sub Init_TimerPromemoria(ByRef t As Timers.Timer, n As Archivi.Notifica)
        '-------------------------------------------------------------------------------
        On Error Resume Next
        ' The delay is the seconds until OraNotifica times 1000: an event 45 s away gives 45000
        ' ms. Anything up to 10 s, past times included, is raised to 10000, so an overdue reminder
        ' fires about 10 s after scheduling.
        Dim app2 As Integer = CInt(DateDiff(DateInterval.Second, Now, n.OraNotifica) * 1000)
        If app2 <= 10000 Then
            'in caso di mancata attesa eseguita in tempo o piccolissimo ritardo etc eseguirà quasi subito.. 
            'non serve. e' piu sicuro cosi..
            app2 = 10000
        End If
        t.Interval = app2
        ' AutoReset False makes each timer fire once.
        t.AutoReset = False
        AddHandler t.Elapsed, AddressOf TimerPromemoriaElapsed
    End Sub
    ''' <summary>
    ''' On a thread-pool thread and under LockNotifiche, the list is fetched again and only the
    ''' first notification with DaNotificareAdesso is handled. It is marked notified in memory and
    ''' in the local archive before its window opens, so a later tick cannot show it again. Events
    ''' and tests open the event reminder, video tutorials the video window, and other types are
    ''' only marked.
    ''' </summary>
    Private Sub TimerPromemoriaElapsed(sender As Object, e As ElapsedEventArgs)
        '-----------------------------------------------------------------------
        SyncLock LockNotifiche
        GetNotifiche()
        'esegue la notificata.. se trova qualcosa poi lo imposta come notificato
        'in modo tale da non rendere possibile trovare altre volte la stessa notificata
        For Each n As Archivi.Notifica In notifiche
            If n.DaNotificareAdesso Then
                'notifica impostata come avvenuta e notificata nella configurazione del set archivio
                n.Notificata = True
                'resgistra notifica di avvenuta finestra promemoria evento in archivio pubblico
                Strumenti.Archivi.ArchivioNotifiche.SettaNotificata(Nome_FileNotifiche, n.Key)
                'in caso di finestra evento evento o test
                Select Case n.Cosa
                    Case Archivi.Notifica.E_COSA.EVENTO, Archivi.Notifica.E_COSA.TEST
                        MostraPromemoriaEvento(n)
                    Case Archivi.Notifica.E_COSA.VIDEOTUTORIAL
                        MostraPromemoriaVideotutorial(n)
                End Select
                Exit For
            End If
        Next
        End SyncLock

    End Sub
#Region "Evento"
    ''' <summary>
    ''' The reminder is modeless; when called from a timer thread, Show is marshalled to the UI
    ''' thread with Invoke.
    ''' </summary>
    Private Sub MostraPromemoriaEvento(n As Archivi.Notifica)
        '------------------------------------------------------------------------
        Dim dialog As Archivi.frmPromemoriaEventi = New Archivi.frmPromemoriaEventi(n, Utente)
        AddHandler dialog.FormClosed, AddressOf PromemoriaEventoClosed
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Sub() dialog.Show()))
        Else
            dialog.Show()
        End If


    End Sub
    Private Sub PromemoriaEventoClosed(sender As Object, e As FormClosedEventArgs)
        '-----------------------------------------------------------------------------
        Dim frm As Archivi.frmPromemoriaEventi = sender
        ' OK marks the notification read locally if it was not, then restarts the notifications
        ' worker so timers are rebuilt from fresh data; if the worker is still busy after the
        ' cancel request, no restart happens.
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then
            'registra statistica click in locale
            If Not frm.Notifica.Letta Then
                Strumenti.Archivi.ArchivioNotifiche.SettaLetta(Nome_FileNotifiche, frm.Notifica.Key)
            End If
            'riprogrammazione timer
            If WorkerNotifiche.IsBusy AndAlso Not WorkerNotifiche.CancellationPending Then WorkerNotifiche.CancelAsync()
            If Not WorkerNotifiche.IsBusy Then WorkerNotifiche.RunWorkerAsync()
        End If
        frm = Nothing
    End Sub
#End Region
#Region "Videotutorial"
    Private Sub MostraPromemoriaVideotutorial(n As Archivi.Notifica)
        '=================================================================
        Dim dialog As Archivi.frmNotificaVideoTutorial = New Archivi.frmNotificaVideoTutorial(n)
        AddHandler dialog.FormClosed, AddressOf PromemoriaVideotutorialClosed
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Sub() dialog.Show()))
        Else
            dialog.Show()
        End If
    End Sub
    Private Sub PromemoriaVideotutorialClosed(sender As Object, e As FormClosedEventArgs)
        '-----------------------------------------------------------------------------
        Dim frm As Archivi.frmNotificaVideoTutorial = sender
        ' Same handling as PromemoriaEventoClosed: a local read mark, then a worker restart only
        ' when it is idle.
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then
            'registra statistica click in locale
            If Not frm.Notifica.Letta Then
                Strumenti.Archivi.ArchivioNotifiche.SettaLetta(Nome_FileNotifiche, frm.Notifica.Key)
            End If
            'riprogrammazione timer
            If WorkerNotifiche.IsBusy AndAlso Not WorkerNotifiche.CancellationPending Then WorkerNotifiche.CancelAsync()
            If Not WorkerNotifiche.IsBusy Then WorkerNotifiche.RunWorkerAsync()
        End If
        frm = Nothing
    End Sub

#End Region
#End Region
#End Region

#Region "Spotlight notifiche"
    ''' <summary>
    ''' Created once over the form with opacity 50, no border and a caption height of
    ''' CaptionBarHeight - 8 (39 with the 47 set in Init_Form), holding a single spotlight.
    ''' </summary>
    Private Sub init_SpotLight()
        '-------------------------------------------------------
        On Error Resume Next
        If ctrSpot Is Nothing Then
            ctrSpot = New LibraryEvidenzia.ctrSpotLight(Me)
            ctrSpot.Opacity = 50
            ctrSpot.BorderWidth = 0
            ctrSpot.CaptionHeight = CaptionBarHeight - 8
            ctrSpot.Add(New LibraryEvidenzia.SpotLight)
        End If
    End Sub
    Private Sub MostraSpotlights()
        '-------------------------------------------------------
        On Error Resume Next
        init_SpotLight()
        ctrSpot.New_Load()
    End Sub
    Private Sub NascondiSpotlight()
        If ctrSpot IsNot Nothing Then ctrSpot.Chiudi()
    End Sub
    ''' <summary>
    ''' Closing the overlay closes the notifications popup, the reverse of NotificheClosed, so the
    ''' two are dismissed together.
    ''' </summary>
    Private Sub ctrSpot_Closed(sender As Object, e As EventArgs) Handles ctrSpot.Closed
        ChiudiNotifichePopup()
    End Sub
#End Region

#Region "Worker asincroni"
    'autoupdate --------------------------------------------------------
    Private Sub WorkerAutoupdate_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles WorkerAutoupdate.DoWork
        '-------------------------------------------------------------
        'controlla nuovo file autoupdate rispetto a quello esistente
        e.Result = AggiornamentoDisponibile()

        'avvio scaricamento help
        ScaricaFileHelp()

    End Sub
    ''' <summary>
    ''' e.Result is the availability flag from DoWork, which also runs ScaricaFileHelp on every
    ''' check. False ends here; True starts or resumes the in-process download, on the UI thread
    ''' because the worker is started from OnShown or from the synchronized timer.
    ''' </summary>
    Private Sub WorkerAutoupdate_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerAutoupdate.RunWorkerCompleted
        '-------------------------------------------------------------
        On Error Resume Next

        'visualizzazione avviso autoupdate
        If Not CBool(e.Result) Then
            Exit Sub
        End If

        Autoupdate_Download()
    End Sub

    'Download abbonamento ---------------------------------------------------
    Private Sub WorkerAbbonamento_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles WorkerAbbonamento.DoWork
        '-------------------------------------------------------------
        On Error Resume Next
        'scarica l'abbonamento se disponibile
        e.Result = Abbonamento_RefreshFiles("")
    End Sub
    ''' <summary>
    ''' A True result reloads subscription content in CtrPulsanti. If DoWork fails, On Error Resume
    ''' Next leaves Result as Nothing, which CBool turns into False.
    ''' </summary>
    Private Sub WorkerAbbonamento_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerAbbonamento.RunWorkerCompleted
        '-------------------------------------------------------------
        On Error Resume Next
        'caricamento controllo licenza con rinfreso nuovi elementi
        If CBool(e.Result) Then
            CtrPulsanti.Abbonamento_Ricaricato()
        End If
    End Sub

    'Refresh Activator -----------------------------------------------------
    Private Sub WorkerAbilitazione_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles WorkerAbilitazione.DoWork
        '-------------------------------------------------------------
        'verifica riscaricamento file activator
        e.Result = Abilitazione_ActivatorAggiornato()

    End Sub
    ''' <summary>
    ''' A refreshed activator forces a full refresh of the home control.
    ''' </summary>
    Private Sub WorkerAbilitazione_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerAbilitazione.RunWorkerCompleted
        '-------------------------------------------------------------
        'riaggiornamento pannello lato destro
        On Error Resume Next
        If CBool(e.Result) Then
            Aggiorna_Start(True)
        End If
    End Sub

    'Verifica dati utente ------------------------------------------------
    Private Sub WorkerUtente_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles WorkerUtente.DoWork
        '-------------------------------------------------------------
        On Error Resume Next
        GetUtente()
    End Sub
    ''' <summary>
    ''' SettaUtente runs on the UI thread here and applies what GetUtente read in the background.
    ''' </summary>
    Private Sub WorkerUtente_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerUtente.RunWorkerCompleted
        '-------------------------------------------------------------
        On Error Resume Next
        SettaUtente()
    End Sub

    'Recupero notifiche ------------------------------------------------------
    Private Sub WorkerNotifiche_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles WorkerNotifiche.DoWork
        '-------------------------------------------------------------
        On Error Resume Next
        'notifiche
        GetNotificheSincronizzato()
    End Sub
    ''' <summary>
    ''' LockNotifiche serializes GetNotifiche between WorkerNotifiche and the reminder timers, so
    ''' two threads never merge into the shared list and archive file at once.
    ''' </summary>
    Private ReadOnly LockNotifiche As New Object
    Private Sub GetNotificheSincronizzato()
        SyncLock LockNotifiche
            GetNotifiche()
        End SyncLock
    End Sub
    ''' <summary>
    ''' SettaNotifiche runs on the UI thread after each background fetch.
    ''' </summary>
    Private Sub WorkerNotifiche_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerNotifiche.RunWorkerCompleted
        '-------------------------------------------------------------
        On Error Resume Next
        'notifiche
        SettaNotifiche()
    End Sub

    'Timer notifiche e autoupdate
    Private Sub TimerNotifiche_Elapsed(sender As Object, e As ElapsedEventArgs) Handles TimerNotifiche.Elapsed
        '------------------------------------------------------------------
        On Error Resume Next
        ' RunWorkerAsync fails on a busy worker, so a tick that falls during a fetch is skipped,
        ' and the next one comes a day later.
        If WorkerNotifiche.IsBusy Then
            Exit Sub
        End If
        WorkerNotifiche.RunWorkerAsync()
    End Sub
    Private Sub TimerAutoupdate_Elapsed(sender As Object, e As ElapsedEventArgs) Handles TimerAutoupdate.Elapsed
        '------------------------------------------------------------------
        On Error Resume Next
        ' The hourly check is skipped while a check is running or a job is held, and the timer is
        ' stopped for the session once a finished-package marker exists.
        If WorkerAutoupdate.IsBusy Then
            Exit Sub
        End If
        If JobAutoupdate IsNot Nothing Then
            Exit Sub
        End If
        Dim FileZipOk As String = IO.Path.Combine(Folder_MyRalvaLin, "TERMOLOG_15_UPDATE.zip.ok")
        If File.Exists(FileZipOk) Then
            'Se c'è già il file promemoria, non eseguo il timer
            TimerAutoupdate.Stop()
            Exit Sub
        End If
        WorkerAutoupdate.RunWorkerAsync()
    End Sub
#End Region

#Region "Statistiche installazione"
    ''' <summary>
    ''' argument has the form "service|info": for "{abc}|xyz" the braces are stripped to give
    ''' service abc, the action becomes TERMOLOG_&lt;ProgressivoProgramma&gt;|LINK|EA and info is
    ''' xyz, while without braces the action stays EA. With no | at all the info lookup fails and,
    ''' under On Error Resume Next, info stays Nothing.
    ''' </summary>
    Private Sub RegistraAzioneInstallazione(ByVal argument As String)
        '---------------------------------------------------------------------------------------
        On Error Resume Next
        Dim Azione As String = "EA"
        Dim serviceAU As New it.logical.www.ServiceAU
        Dim autoupdateServ As String
        Dim info As String
        'caso con link
        autoupdateServ = argument.ToString.Split("|")(0)
        If autoupdateServ.Contains("{") Then
            autoupdateServ = autoupdateServ.Replace("{", "")
            autoupdateServ = autoupdateServ.Replace("}", "")
            Azione = String.Format("TERMOLOG_{0}|LINK|EA", ProgressivoProgramma.ToString)
        End If

        info = argument.ToString.Split("|")(1)
        serviceAU.RegistraAzione(Abilitazione.CodiceClienteStrong, Azione, info, autoupdateServ)
    End Sub
#End Region


#Region "AREA METODI TEMP DA ELIMINARE"

    '-----------------------------------------------------------
#Region "Metodi test promemoria"

    ''' <summary>
    ''' Returns unless isLogicalInterno(False) is True, then opens the notification options dialog;
    ''' reached with Ctrl+click on the user button.
    ''' </summary>
    Private Sub TestDebug()
        '------------------------------------------------------------------------------
        On Error Resume Next
        If Not isLogicalInterno(False) Then
            Exit Sub
        End If
        Using f As New Archivi.frmOpzioniNotifiche()
            f.ShowDialog(Me)
        End Using
    End Sub

#End Region
#End Region

End Class
