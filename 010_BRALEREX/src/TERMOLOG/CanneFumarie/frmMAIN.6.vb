' Partial form class that runs the chimney calculation, builds the technical report, autosaves the
' project and drives the in-app help and support tools. A tab click or the report button opens a
' marquee status window and starts a BackgroundWorker. That worker calls calcolaCamino with
' autosave inhibited and stores the result in the shared risultati field, which the completion
' handler hands to the results control or to the report. Autosave runs on a one-minute timer that
' counts ticks in pMinutiPerAutoSave up to the configured minutes. It then saves through
' IO_SalvaFile only when some file in the temp folder is newer than the lastautosave.txt marker.
' For help, a self-service button is registered in DizioPulsanti, and a counted ticket timer
' periodically has BackgroundWorker2 ask a web service for waiting ticket answers, which are shown
' as a notification mark.
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.GestioneErrori
Imports TERMOLOG.Strumenti
Namespace TERMOLOG.CanneFumarie
Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Caption shared by every message box in this class.
    ''' </summary>
    Private Const cTxtAttenzione As String = "Attenzione"


    ''' <summary>
    ''' Ribbon bar whose items are right-aligned when the self-service help button is created.
    ''' </summary>
    Private WithEvents RibbonBarCalcolo_Last As DevComponents.DotNetBar.RibbonBar

#Region "HELP"

    Private WithEvents btnHelp As DevComponents.DotNetBar.ButtonItem

#End Region


#Region "EVENTI form"


    ''' <summary>
    ''' Asks the print control to delete its selected file; any error is swallowed by On Error
    ''' Resume Next.
    ''' </summary>
    Private Sub btnStampa_Elimina_Click(sender As System.Object, e As System.EventArgs) Handles btnStampa_Elimina.Click
        On Error Resume Next
        If CtrStampa1.EliminaFileSelezionato Then

        End If

    End Sub

    ''' <summary>
    ''' Starts the report calculation. If BackgroundWorker1 is still running the click does nothing,
    ''' so a second run cannot start. The status window's cancel button is wired to annullaCalcolo.
    ''' BackgroundWorker1_DoWork computes and BackgroundWorker1_RunWorkerCompleted compiles the
    ''' report.
    ''' </summary>
    Private Sub btnStampa_RelazioneTecnica_Click(sender As System.Object, e As System.EventArgs) Handles btnStampa_RelazioneTecnica.Click
        On Error Resume Next
        If BackgroundWorker1.IsBusy Then Exit Sub
        frs = New Strumenti.frmStatus()
        frs.lblStato.Visible = True
        frs.lblStato.Text = "Calcolo in corso ..."
        frs.ProgressBar1.Style = ProgressBarStyle.Marquee
        ' A fresh frmStatus is created on each run, so this handler is attached only to the window
        ' for this run.
        AddHandler frs.butAnnulla.Click, AddressOf annullaCalcolo
        frs.Show()
        BackgroundWorker1.WorkerSupportsCancellation = True
        BackgroundWorker1.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Forwards the file chosen in the home control to IO_Apri.
    ''' </summary>
    Private Sub CtrHome1_ApriFile(nomeFile As String)
        IO_Apri(nomeFile)
    End Sub

#Region "backgroundworker"
    ''' <summary>
    ''' Runs on a worker thread. Autosave is inhibited so TimerAutoSave_Tick skips saving while
    ''' calcolaCamino reads the project. The Finally lifts the inhibition even when the calculation
    ''' throws, and the exception then arrives in RunWorkerCompleted as e.Error.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        IO_AutoSave_InibisciTemporaneo(True)
        Try
            ' The result goes into the form field risultati, which the completion handler reads on
            ' the UI thread.
            risultati = calcolaCamino()
        Finally
            IO_AutoSave_InibisciTemporaneo(False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the calculation: hides the status window and leaves only the
    ''' print panel visible.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        frs.Hide()
        form_SpegniTuttiIPannelli(Me.PanelStampa)

        ' When the calculation fails or returns Nothing, no report is built and the print panel
        ' stays as cleared above.
        If risultati Is Nothing OrElse e.Error IsNot Nothing Then
        Else
            ' The print control receives the temp folder before the report is compiled from
            ' risultati. Autosave is then re-enabled if a load or new project left a pending
            ' request in pAutosave.
            CtrStampa1.FolderTemp = FolderTemp
            compila_Relazione(risultati)
            AutoSave_AttivaDopoCaricamentoONuovo()

        End If

    End Sub

    ''' <summary>
    ''' Same work as BackgroundWorker1 but for the calculation tab; both workers write the same
    ''' risultati field.
    ''' </summary>
    Private Sub BackgroundWorker3_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker3.DoWork

        IO_AutoSave_InibisciTemporaneo(True)
        Try
            risultati = calcolaCamino()
        Finally
            IO_AutoSave_InibisciTemporaneo(False)
        End Try
    End Sub

    ''' <summary>
    ''' On error the handler returns after switching to the calculation panel, so the results
    ''' control keeps whatever it showed before.
    ''' </summary>
    Private Sub BackgroundWorker3_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker3.RunWorkerCompleted
        On Error Resume Next
        frs.Hide()
        form_SpegniTuttiIPannelli(Me.PanelCalcolo)
        If e.Error IsNot Nothing Then Exit Sub

        ' When calcolaCamino returned Nothing, twelve empty cl_calcola_risultati objects are
        ' substituted so the results control can still load and display a full, empty set.
        If risultati Is Nothing Then
            risultati = New List(Of cl_calcola_risultati)
            For i As Integer = 1 To 12
                risultati.Add(New cl_calcola_risultati)
            Next
        End If

        ' The results control is created on the first completed run, filled into PanelCalcolo with
        ' 10 pixels of padding. Later runs reuse it and only reassign risultati before calling
        ' New_Load.
        If ctrRisultati1 Is Nothing Then
            ctrRisultati1 = New ctr_Risultati()
            ctrRisultati1.Padding = New System.Windows.Forms.Padding(10)
            ctrRisultati1.Dock = DockStyle.Fill
            Me.PanelCalcolo.Controls.Add(ctrRisultati1)
        End If

        ctrRisultati1.risultati = risultati
        ctrRisultati1.New_Load()

    End Sub
#End Region

    ''' <summary>
    ''' Either demo flag blocks the calculation with a message. Otherwise a False from
    ''' ModificaPendente aborts. The left split panel is collapsed and PanelCalcolo shown before the
    ''' busy check, so clicking during a run switches the view without starting a second
    ''' calculation.
    ''' </summary>
    Private Sub TABCalcolo_Click(sender As System.Object, e As System.EventArgs) Handles TABCalcolo.Click
        On Error Resume Next
        If pVersioneDEMO Or Programma.VersioneDEMO Then
            MsgBox("Il programma è in versione dimostrativa. Impossibile eseguire il calcolo", vbCritical, cTxtAttenzione)
        Else
            If ModificaPendente() = False Then Exit Sub
            form_SpegniTuttiIPannelli(Me.PanelCalcolo)
            Me.SplitContainerMain.Panel1Collapsed = True
            If BackgroundWorker3.IsBusy Then Exit Sub
            frs = New Strumenti.frmStatus()
            frs.lblStato.Visible = True
            frs.lblStato.Text = "Calcolo in corso ..."
            frs.ProgressBar1.Style = ProgressBarStyle.Marquee
            AddHandler frs.butAnnulla.Click, AddressOf annullaCalcolo
            frs.Show()

            BackgroundWorker3.RunWorkerAsync()

            ' This call comes right after RunWorkerAsync, so it runs while the calculation is
            ' still in progress on the worker.
            AutoSave_AttivaDopoCaricamentoONuovo()
            ' Remembers this tab as the last one selected.
            lasttab = TABCalcolo
        End If
    End Sub

#End Region

#Region "AUTOSAVE"

    ''' <summary>
    ''' Created by IO_AutoSave_Riprendi with a 60000 ms interval, so each tick counts one minute.
    ''' </summary>
    Private WithEvents TimerAutoSave As System.Windows.Forms.Timer
    ''' <summary>
    ''' Minutes elapsed since the last save or suspension; IO_AutoSave_Sospendi resets it to 0.
    ''' </summary>
    Private _pMinutiPerAutoSave As Integer
    ''' <summary>
    ''' Set by IO_AutoSave_Comprimi; the marker file is rewritten only when it is True.
    ''' </summary>
    Private _pAutoSaveRiuscito As Boolean

    Private Property pMinutiPerAutoSave As Integer
        Get
            Return _pMinutiPerAutoSave
        End Get
        Set(value As Integer)
            _pMinutiPerAutoSave = value
        End Set
    End Property

    ''' <summary>
    ''' Acts only when pAutosave carries a pending request and the project has AutoSaveON. If the
    ''' project file is not read-only, turning the switch on fires ValueChanged, which starts the
    ''' timer. A read-only file is only logged. pAutosave is cleared in every case, so each request
    ''' is used once.
    ''' </summary>
    Private Sub AutoSave_AttivaDopoCaricamentoONuovo()
        On Error Resume Next
        If pAutosave = True AndAlso Archivi.Globale.ilProgettoCanna.AutoSaveON Then
            If btnQuickAutosave.Value Then
                'tutto ok
            Else
                If IO_AutoSave_CanEnable() Then
                    btnQuickAutosave.Value = True
                Else
                    MyLogWriter.Log.WriteMessage("Non posso abilitare AUTOSAVE, perché il file è READONLY (sola lettura)", TraceEventType.Information)
                End If
            End If
        End If
        pAutosave = False
    End Sub

    ''' <summary>
    ''' Switching on starts the timer and stores AutoSaveON in the project. Switching off stops the
    ''' timer. A Tag of "A" marks an off set by IO_AutoSave_Disattiva, which leaves the project's
    ''' AutoSaveON as it was so the later reactivation can honour it.
    ''' </summary>
    Private Sub btnQuickAutosave_ValueChanged(sender As Object, e As EventArgs) Handles btnQuickAutosave.ValueChanged
        On Error Resume Next
        If btnQuickAutosave.Value = True Then
            'switch attivato
            btnQuick2Autosave.Image = Archivi.My.Resources.Resources.on_2
            IO_AutoSave_Riprendi()
            Archivi.Globale.ilProgettoCanna.AutoSaveON = True
        Else
            'switch disattivato
            btnQuick2Autosave.Image = Archivi.My.Resources.Resources.off_2
            IO_AutoSave_Sospendi()
            If btnQuickAutosave.Tag <> "A" Then
                Archivi.Globale.ilProgettoCanna.AutoSaveON = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggling the switch here fires its ValueChanged handler, which does the real start or stop;
    ''' this button then refreshes its own image and tooltip.
    ''' </summary>
    Private Sub btnQuick2Autosave_Click(sender As Object, e As EventArgs) Handles btnQuick2Autosave.Click
        btnQuickAutosave.Value = Not btnQuickAutosave.Value
        If btnQuickAutosave.Value = True Then
            btnQuick2Autosave.Image = Archivi.My.Resources.Resources.on_2
        Else
            btnQuick2Autosave.Image = Archivi.My.Resources.Resources.off_2
        End If
        IO_AutoSave_AggiornaTooltip()
        btnQuick2Autosave.ReleaseFocus()
    End Sub

    ''' <summary>
    ''' Called once per minute and skipped entirely while a calculation inhibits autosave. With
    ''' AutoSave_Minuti = 10, the counter climbs to 10 and the next tick tries to save. If
    ''' relazione.ldb exists, the counter drops to 9, so the save is retried two ticks later.
    ''' </summary>
    Private Sub TimerAutoSave_Tick(sender As Object, e As EventArgs) Handles TimerAutoSave.Tick
        On Error Resume Next
        If pInterrompiAutosaveTemporaneamente Then
            Exit Sub
        End If
        If pMinutiPerAutoSave < Programma.opzioniGenerali.legge10.AutoSave_Minuti Then
            pMinutiPerAutoSave = pMinutiPerAutoSave + 1
        Else
            If IO_AutoSave_FileBloccati() Then
                pMinutiPerAutoSave = Programma.opzioniGenerali.legge10.AutoSave_Minuti - 1
            Else
                ' The timer is stopped during the save and any dialog, so no tick can fire in
                ' between. Sospendi also zeroes the counter, so after Riprendi the next save waits
                ' a full interval.
                IO_AutoSave_Sospendi()
                If IO_Autosave_FileModificati() Then
                    IO_AutoSave_Comprimi()
                    If _pAutoSaveRiuscito Then IO_Autosave_AggiornaUltimaData()
                End If

                ' The network warning appears at most once per project. It shows when the
                ' WarningNAS option is on and the project path starts with "\\" (a UNC share). The
                ' flag is set before the dialog opens.
                If Archivi.Globale.ilProgettoCanna.AutoSaveSuReteAvvisato Then
                Else
                    If Programma.opzioniGenerali.legge10.WarningNAS Then
                        If Archivi.Globale.nomeFileCannaFumaria.StartsWith("\\") Then
                            Archivi.Globale.ilProgettoCanna.AutoSaveSuReteAvvisato = True
                            Dim _form As New frmAutosave()
                            _form.ShowDialog(Me)
                        End If
                    End If
                End If
                IO_AutoSave_Riprendi()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the name of the most recently written file in the temp folder. An empty folder gives
    ''' Nothing, and so does an error, which skips straight to the Return.
    ''' </summary>
    Private Function IO_UltimoFileModificato() As String
        On Error Resume Next
        Dim _directory As IO.DirectoryInfo = New IO.DirectoryInfo(pFolderTemp)
        Dim f = (From file In _directory.GetFiles()
                Order By file.LastWriteTime Descending
                Select file.Name).FirstOrDefault()
        Return f
    End Function

    ''' <summary>
    ''' A missing marker or an empty folder means a save is needed. If the newest file is
    ''' lastautosave.txt itself, nothing has been written since the last autosave, so it returns
    ''' False and logs that.
    ''' </summary>
    Private Function IO_Autosave_FileModificati() As Boolean
        On Error Resume Next
        Dim _file As String = IO.Path.Combine(pFolderTemp, "lastautosave.txt")
        If IO.File.Exists(_file) = False Then
            Return True
        End If
        Dim _nomeFile As String = IO_UltimoFileModificato()
        If Not String.IsNullOrEmpty(_nomeFile) Then
            If IO.Path.GetFileName(_nomeFile).ToLower = "lastautosave.txt" Then
                IO_AutoSave_Log("Autosave: nessuna modifica da salvare")
                Return False
            Else

                Return True
            End If
        Else
            Return True
        End If


    End Function


    ''' <summary>
    ''' Writes the current time as an OLE Automation date, which makes the marker the newest file
    ''' until the project changes again, then tells ClGlobal the project is saved.
    ''' </summary>
    Private Sub IO_Autosave_AggiornaUltimaData()
        On Error Resume Next
        Dim _file As String = IO.Path.Combine(pFolderTemp, "lastautosave.txt")
        If IO.File.Exists(_file) = False Then
            IO.File.Delete(_file)
        End If
        IO.File.WriteAllText(_file, Now.ToOADate.ToString)
        ClGlobal.ProgettoSalvato()
    End Sub

    ''' <summary>
    ''' The presence of relazione.ldb in the temp folder is taken to mean the files are in use, and
    ''' the tick postpones the save.
    ''' </summary>
    Private Function IO_AutoSave_FileBloccati() As Boolean
        On Error Resume Next
        Dim _file As String = IO.Path.Combine(pFolderTemp, "relazione.ldb")
        Return IO.File.Exists(_file)
    End Function

    ''' <summary>
    ''' A read-only project file is only logged; the save is still attempted. The non-modal frmSalva
    ''' is pumped with DoEvents and Refresh so it paints before IO_Comprimi blocks the UI thread.
    ''' </summary>
    Private Sub IO_AutoSave_Comprimi()
        On Error Resume Next
        Dim _nomeFile As String = ""
        If (My.Computer.FileSystem.GetFileInfo(Archivi.Globale.nomeFileCannaFumaria).Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
            IO_AutoSave_Log(String.Format("Il file {0} è marcato come in sola lettura: autosave non può funzionare", Archivi.Globale.nomeFileCannaFumaria))
        End If
        Dim _form As New frmSalva()
        _form.Show()
        Application.DoEvents()
        _form.Refresh()

        _pAutoSaveRiuscito = IO_Comprimi()
        If _pAutoSaveRiuscito Then
        Else
            IO_AutoSave_Log("Nome non ancora assegnato")
        End If
        _form.Close()
    End Sub

    ''' <summary>
    ''' Returns False while the project has no file name, otherwise the result of IO_SalvaFile.
    ''' </summary>
    Private Function IO_Comprimi() As Boolean
        On Error Resume Next
        If Archivi.Globale.nomeFileCannaFumaria = "" Then
            Return False
        End If
        Return IO_SalvaFile()

    End Function

    ''' <summary>
    ''' WriteAllText replaces the file, so the log holds only the latest message.
    ''' </summary>
    Private Sub IO_AutoSave_Log(ByVal messaggio As String)
        On Error Resume Next
        Dim _file As String = IO.Path.Combine(pFolderTemp, "lastautosaveLog.txt")
        IO.File.WriteAllText(_file, messaggio)
    End Sub


    ''' <summary>
    ''' Stops the timer and zeroes the minute count, so counting restarts from 0 when autosave
    ''' resumes.
    ''' </summary>
    Private Sub IO_AutoSave_Sospendi()
        TimerAutoSave.Stop()
        pMinutiPerAutoSave = 0
    End Sub

    ''' <summary>
    ''' The timer is created lazily on the first resume with a one-minute interval. The counter is
    ''' not reset here, so resuming after a plain stop continues from the current count.
    ''' </summary>
    Private Sub IO_AutoSave_Riprendi()
        On Error Resume Next
        If TimerAutoSave Is Nothing Then
            TimerAutoSave = New Timer
            TimerAutoSave.Interval = 60000
            TimerAutoSave.Stop()
        End If
        TimerAutoSave.Start()
        IO_AutoSave_AggiornaTooltip()
    End Sub

    ''' <summary>
    ''' Turns the switch off with Tag "A" so ValueChanged keeps the project's AutoSaveON, then
    ''' clears the tag. It sets pAutosave so the next AutoSave_AttivaDopoCaricamentoONuovo can turn
    ''' autosave back on.
    ''' </summary>
    Private Sub IO_AutoSave_Disattiva()
        btnQuickAutosave.Tag = "A"
        btnQuickAutosave.Value = False 'spengo tutto
        btnQuickAutosave.Tag = ""
        pAutosave = True
    End Sub

    ''' <summary>
    ''' A project file that does not exist yet counts as writable; otherwise the result is the
    ''' inverse of its read-only attribute.
    ''' </summary>
    Private Function IO_AutoSave_CanEnable() As Boolean
        On Error Resume Next
        If IO.File.Exists(Archivi.Globale.nomeFileCannaFumaria) = False Then
            Return True
        End If
        Dim _info As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(Archivi.Globale.nomeFileCannaFumaria)
        Return Not _info.IsReadOnly

    End Function

    ''' <summary>
    ''' Public switch read by TimerAutoSave_Tick; the calculation workers set it around
    ''' calcolaCamino.
    ''' </summary>
    Public Sub IO_AutoSave_InibisciTemporaneo(valore As Boolean)
        pInterrompiAutosaveTemporaneamente = valore
    End Sub

    ''' <summary>
    ''' With AutoSave_Minuti = 10 the tooltip reads "Autosave ogni 10 minuti"; with the switch off
    ''' it says autosave is off.
    ''' </summary>
    Private Sub IO_AutoSave_AggiornaTooltip()
        On Error Resume Next
        If btnQuickAutosave.Value Then
            btnQuick2Autosave.Tooltip = String.Format("Autosave ogni {0} minuti", Programma.opzioniGenerali.legge10.AutoSave_Minuti.ToString)
        Else
            btnQuick2Autosave.Tooltip = "Autosave spento"
        End If
    End Sub

#End Region

#Region "HELP"

    ''' <summary>
    ''' Toggles the help panel, fixing it at 530 pixels and placing it against the form's right
    ''' edge.
    ''' </summary>
    Private Sub help_MostraPannelloADestra(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next

        ItemPanelHelp.Width = 530
        ItemPanelHelp.Font = Programma.fontNuovo
        ItemPanelHelp.Left = Me.Width - ItemPanelHelp.Width
        ItemPanelHelp.Visible = Not ItemPanelHelp.Visible
        ItemPanelHelp.BringToFront()
    End Sub

    ''' <summary>
    ''' Runs only once because of the pCreaSelfService guard. It creates the help button under the
    ''' key that aggiornaSelfService and BackgroundWorker2 look up in DizioPulsanti, and builds the
    ''' help panel. btnHelp's submenu is replaced by a click that opens that panel, and a possible
    ''' "New" mark is then applied.
    ''' </summary>
    Private Sub Interfaccia_CreaHelpSelfService()
        If pCreaSelfService Then Exit Sub
        pCreaSelfService = True
        RibbonBarDatiGenerali_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right
        RibbonBarStampa_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right
        RibbonBarCalcolo_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right

        Dim pulsante As ButtonItem
        pulsante = clStrumenti.creaPulsante("", "btnHelp_SelfService_relazione", Archivi.My.Resources.Resources.assistenza2, False, False, "", Me.RibbonBarDatiGenerali_Last, Nothing, Nothing)
        pulsante.Tag = Strumenti.frmFAQnew.E_COSA_ESPONGO.SELF_SERVICE
        pulsante.Cursor = Cursors.Hand
        Strumenti.Tooltip.Tooltip_CreaSuper(pulsante, "Assistenza tecnica", "Le risposte alle domande più richieste", Nothing)
        AddHandler pulsante.Click, AddressOf help_MostraPannelloADestra
        DizioPulsanti.Add("btnHelp_SelfService_relazione", pulsante)


        'sottomenu (shortcut)
        Interfaccia_CreaHelpSelfService_SottoMenu2("btnHelp_SelfService_relazione", Strumenti.frmFAQnew.E_COSA_ESPONGO.SELF_SERVICE)

        'clicco sul pulsante principale provoca apertura pannello self service

        btnHelp.SubItems.Clear()
        AddHandler btnHelp.Click, AddressOf help_MostraPannelloADestra

        aggiornaSelfService()


    End Sub

    ''' <summary>
    ''' Builds the ctrAiuto control with its FAQ, video, quick-ticket and file-ticket events routed
    ''' to this form, and hosts it in ItemPanelHelp through a ControlContainerItem.
    ''' </summary>
    Private Sub Interfaccia_CreaHelpSelfService_SottoMenu2(nome As String, i As Strumenti.frmFAQnew.E_COSA_ESPONGO)
        On Error Resume Next

        Dim uc As New ctrAiuto()
        uc.modulo = "INAIL"
        uc.Dock = DockStyle.Fill
        AddHandler uc.apriFAQ, AddressOf Aiuto_FAQ
        AddHandler uc.apriVideo, AddressOf Help_VideoCORSO
        AddHandler uc.apriTicketRapido, AddressOf TicketRapido
        AddHandler uc.apriTicket, AddressOf Help_TicketConFile

        'pulsanti
        Dim bti As New DevComponents.DotNetBar.ControlContainerItem
        bti.Control = uc
        ItemPanelHelp.Items.Add(bti)
    End Sub

    ''' <summary>
    ''' Opens the FAQ page in the default browser only when the connection check succeeds; otherwise
    ''' it shows a message.
    ''' </summary>
    Private Sub Aiuto_FAQ(sender As Object, e As EventArgs)
        On Error Resume Next

        Dim _connesso As Boolean = False
        Dim IPLocaleCliente As String = ""
        If Programma.ConnessoInternet(_connesso, IPLocaleCliente) Then
            Process.Start("https://www.assistenza-software.example/servizio-di-assistenza-tecnica/termolog/faq")
        Else
            MsgBox("Connessiona ad internet mancante", MsgBoxStyle.Information, cTxtAttenzione)
        End If

    End Sub

    ''' <summary>
    ''' When frmFAQnew reports updated self-service content, a red "New" mark goes on the first
    ''' DizioPulsanti entry whose key matches either self-service name (case-insensitive), and the
    ''' method exits at once.
    ''' </summary>
    Private Sub aggiornaSelfService()
        On Error Resume Next
        If DizioPulsanti IsNot Nothing Then
            If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then
                If frmFAQnew.SelfServiceAggiornato Then
                    Dim Dizio As Dictionary(Of String, DevComponents.DotNetBar.ButtonItem).Enumerator = DizioPulsanti.GetEnumerator()
                    Do While Dizio.MoveNext
                        With Dizio.Current
                            If .Key.ToLower = "btnhelp_selfservice_relazione3" _
                                Or .Key.ToLower = "btnhelp_selfservice_relazione" Then
                                .Value.NotificationMarkText = "New"
                                .Value.NotificationMarkColor = Color.Red
                                .Value.NotificationMarkSize = 30
                                .Value.NotificationMarkPosition = eNotificationMarkPosition.BottomLeft
                                Exit Sub
                            End If
                        End With
                    Loop
                    Dizio.Dispose()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and does nothing offline or in the trial. Proxy settings come from
    ''' the cloud login info. The answer count returned by the service is parked in the help
    ''' button's Tag for the completion handler.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        On Error Resume Next
        Dim _connesso As Boolean = False
        Dim IPLocaleCliente As String = ""
        If Programma.ConnessoInternet(_connesso, IPLocaleCliente) Then
            If Programma.IsProva Then Exit Sub
            Dim myService As New Strumenti.it.logical.www4.Service1
            Dim AttivaProxy As Boolean
            Dim ProxyServer As String = ""
            Dim ProxyPorta As String = ""
            Dim ProxyUser As String = ""
            Dim ProxyPwd As String = ""

            Dim IPLocaleCliente2 As String = ""
            Dim DataUltimoCaricoInformazioni As String = ""

            Strumenti.Abilitazione.Cloud_CaricaInfoLogin(IPLocaleCliente2, DataUltimoCaricoInformazioni, AttivaProxy, ProxyServer, ProxyPorta, ProxyUser, ProxyPwd, "")
            If AttivaProxy Then

                Dim prox As New System.Net.WebProxy(ProxyServer)
                ' The port is applied only when ProxyPorta is numeric: with "3128", the UriBuilder
                ' rebuilds the proxy address with port 3128.
                If IsNumeric(ProxyPorta) AndAlso prox.Address IsNot Nothing Then
                    Dim ub As New UriBuilder(prox.Address)
                    ub.Port = CInt(ProxyPorta)
                    prox.Address = ub.Uri
                End If
                ' With no user name the proxy uses the default Windows credentials; otherwise the
                ' stored user and password are used.
                If String.IsNullOrEmpty(ProxyUser) Then
                    prox.UseDefaultCredentials = True
                Else
                    prox.Credentials = New System.Net.NetworkCredential(ProxyUser, ProxyPwd)
                End If

                myService.Proxy = prox

            End If

            DizioPulsanti.Item("btnHelp_SelfService_relazione").Tag = myService.getTicketAnswerWaitingPerPacchetto(Strumenti.Abilitazione.CodiceClienteStrong, "TERMOLOG")
        Else

        End If

    End Sub

    ''' <summary>
    ''' Reads the count left in the Tag by DoWork. An unset Tag converts to 0, which clears the
    ''' mark. A positive count becomes a red badge, e.g. "3", which is copied at a smaller size to
    ''' the ticket button when that button is registered. The ticket timer is then restarted for the
    ''' next cycle.
    ''' </summary>
    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        On Error Resume Next
        If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then
            Dim btnHelp_sel As ButtonItem = DizioPulsanti.Item("btnHelp_SelfService_relazione")
            Dim risposte As Integer = btnHelp_sel.Tag
            If risposte > 0 Then

                btnHelp_sel.NotificationMarkText = String.Format("{0}", risposte.ToString)
                btnHelp_sel.NotificationMarkColor = Color.Red
                btnHelp_sel.NotificationMarkSize = 30
                btnHelp_sel.NotificationMarkPosition = eNotificationMarkPosition.BottomLeft
            Else
                btnHelp_sel.NotificationMarkText = ""
                btnHelp_sel.Text = ""
            End If
            If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazioneTicket") Then
                Dim btnHelp_sel2 As ButtonItem = DizioPulsanti.Item("btnHelp_SelfService_relazioneTicket")
                btnHelp_sel2.NotificationMarkText = btnHelp_sel.NotificationMarkText
                btnHelp_sel2.NotificationMarkColor = btnHelp_sel.NotificationMarkColor
                btnHelp_sel2.NotificationMarkSize = 20
                btnHelp_sel2.NotificationMarkPosition = eNotificationMarkPosition.BottomLeft
            End If
        End If
        TimerTicketRapidi.Start()


    End Sub

    ''' <summary>
    ''' Number of TimerTicketRapidi ticks counted between two web queries.
    ''' </summary>
    Private Const cMinutiUpdateTicketRapidi As Integer = 15

    ''' <summary>
    ''' The counter runs 0 to 15; on the next tick it resets and the timer stops before
    ''' BackgroundWorker2 starts, so the worker is not started again while busy. Its completion
    ''' restarts the timer.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles TimerTicketRapidi.Tick
        On Error Resume Next
        If pMinutiPerTicketRapidi < cMinutiUpdateTicketRapidi Then
            pMinutiPerTicketRapidi = pMinutiPerTicketRapidi + 1
        Else
            pMinutiPerTicketRapidi = 0
            TimerTicketRapidi.Stop()
            BackgroundWorker2.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Requires a non-trial install, an internet connection and a customer code other than 0. After
    ''' the quick-ticket window, the answer count is refreshed at once instead of waiting for the
    ''' timer.
    ''' </summary>
    Private Sub TicketRapido(sender As Object, e As EventArgs)
        On Error Resume Next
        If Programma.IsProva Then
            MsgBox("Funzione non disponibile nella prova", vbInformation, cTxtAttenzione)
            Exit Sub
        End If

        Dim _connesso As Boolean = False
        Dim IPLocaleCliente As String = ""
        If Programma.ConnessoInternet(_connesso, IPLocaleCliente) = False Then
            MsgBox("Connessione ad internet mancante", vbInformation, cTxtAttenzione)
            Exit Sub
        End If
        If Strumenti.Abilitazione.CodiceClienteStrong = 0 Then
            MsgBox("Non riesco a leggere il tuo codice cliente. Chiudi TERMOLOG e riavvialo", vbInformation, cTxtAttenzione)
            Exit Sub
        End If
        TimerTicketRapidi.Stop()
        Supporto.TicketRapidi()
        BackgroundWorker2.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Attachments are prepared only when the dialog returns OK with a positive ticket ID and a
    ''' file is requested. The ticket text replaces any earlier domanda.txt, the screen is captured,
    ''' and a ZIP is built from the project file for that ticket.
    ''' </summary>
    Private Sub Help_TicketConFile(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim frmTicket As New Strumenti.frmTicketNew
        frmTicket.Modulo = "INAIL"
        frmTicket.Note = ""

        If frmTicket.ShowDialog = DialogResult.OK Then
            If frmTicket.IDTicket > 0 Then
                If frmTicket.FileRichiesto Then
                    Dim _nomefilelocale As String = IO.Path.Combine(Strumenti.Programma.Folder_Assistenza, "domanda.txt")
                    If IO.File.Exists(_nomefilelocale) Then
                        IO.File.Delete(_nomefilelocale)
                    End If
                    IO.File.WriteAllText(_nomefilelocale, frmTicket.TestoCompleto)

                    Supporto.FotografaSchermo(Me.Handle, "INAIL", True, "")

                    Dim errore As String = Strumenti.Supporto.CreaFileZIPPerAssistenza(Archivi.Globale.nomeFileCannaFumaria, True, True, frmTicket.IDTicket, True, Nothing)

                End If
            End If
        End If
        frmTicket.Dispose()
    End Sub


    ''' <summary>
    ''' Starts the course video through the support player.
    ''' </summary>
    Private Sub Help_VideoCORSO(ByVal sender As Object, ByVal e As System.EventArgs)
        Strumenti.Supporto.AvviaFilmato(Strumenti.frmFilmato.E_FILMATO.VIDEOCORSO)

    End Sub

#End Region

    ''' <summary>
    ''' Opens the flue-channel archive in a modal search-and-edit dialog built from the search and
    ''' edit controls.
    ''' </summary>
    Private Sub btnArchivio_Canali_Click(sender As Object, e As EventArgs) Handles btnArchivio_Canali.Click
        On Error Resume Next
        Dim _form As New RensaTra.SearchAndEdit.FormSearchAndEdit("Archivio dei canali da fumo", New UcRicercaCanale(), New UcEditCanale(), True)
        _form.ShowDialog()
    End Sub

    ''' <summary>
    ''' When no project object exists, one is created from the temp folder. Its revisions are passed
    ''' to the notes dialog, and the project is saved after the dialog closes.
    ''' </summary>
    Private Sub btnSuperTab_Note_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Note.Click
        On Error Resume Next
        If Archivi.ClGlobal.prog Is Nothing Then

            Archivi.ClGlobal.prog = New Archivi.clProgetto(pFolderTemp, False)
        End If
        Dim _note As New Archivi.frmNote(FolderTemp)
        _note.LeRevisioni = Archivi.ClGlobal.prog.Revisioni
        _note.ShowDialog()
        _note.Dispose()
        Archivi.ClGlobal.prog.Salva(False)
    End Sub

    ''' <summary>
    ''' Shows a wait cursor while the licence procedure runs, then restores the default cursor.
    ''' </summary>
    Private Sub btnSuperTab_Licenza_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Licenza.Click
        Me.Cursor = Cursors.WaitCursor
        Strumenti.Abilitazione.Licenza()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnSuperTab_VideoCORSO_Click(sender As Object, e As EventArgs) Handles btnSuperTab_VideoCORSO.Click
        Strumenti.Supporto.AvviaVideoCorso()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
