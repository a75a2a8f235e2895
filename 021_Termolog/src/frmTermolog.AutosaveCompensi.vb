' Runs background chores of the main window: polling of the customer's pending reports shown as
' badges on help buttons, a status label of unsaved changes, timed autosave, and the start of the
' COMPENSI module. Polling alternates between TimerTicketRapidi and BackgroundWorker2: the timer
' is stopped before the worker runs, and the completion handler starts it again, so only one of
' the two is ever active. The compensation path checks for a module update, finds or builds the
' JSON input file from the current scenario, and opens the module. Its results are later loaded
' and a recalculation is offered. Autosave counts minute ticks and stops its own timer while
' saving. It treats any temp-folder file newer than lastautosave.txt as a change to save.
Imports System.IO
Imports Termolog.L90
Imports System.Threading
Imports TERMOLOG.relazioneRTF.WORD
Imports TERMOLOG.Relazione
Imports TERMOLOG.relazioneRTF
Imports TERMOLOG.relazioneRTF.RisPagina
Imports TERMOLOG.relazioneRTF.Relazioni
Imports System.Text
Imports TERMOLOG.Registro_Appunti
Imports TERMOLOG.TabellaPonte
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar.Rendering
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports TERMOLOG.Strumenti
Imports DevComponents.Editors.DateTimeAdv
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports RensaTra

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Runs after each poll of pending reports. The count is read back from the help button's Tag.
    ''' A Tag that cannot convert leaves valore at 0 under On Error Resume Next, which clears the
    ''' mark. For example, a Tag of 3 shows a red "3" badge.
    ''' </summary>
    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        'leggo le relazioni in sospeso del cliente
        On Error Resume Next

        If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then
            Dim btn As DevComponents.DotNetBar.ButtonItem = DizioPulsanti("btnHelp_SelfService_relazione")
            Dim valore As Integer = btn.Tag

            If valore > 0 Then
                btn.NotificationMarkText = String.Format("{0}", valore.ToString)
                btn.NotificationMarkColor = Color.Red
                btn.NotificationMarkSize = 30
                btn.NotificationMarkPosition = DevComponents.DotNetBar.eNotificationMarkPosition.TopRightOutside

            Else
                btn.NotificationMarkText = ""
                btn.Text = ""
            End If

            ' The ticket button copies the badge text and colour of the report button but draws it
            ' smaller, so both always show the same count.
            If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazioneTicket") Then
                Dim btn2 As DevComponents.DotNetBar.ButtonItem = DizioPulsanti("btnHelp_SelfService_relazioneTicket")
                btn2.NotificationMarkText = btn.NotificationMarkText
                btn2.NotificationMarkColor = btn.NotificationMarkColor
                btn2.NotificationMarkSize = 20
                btn2.NotificationMarkPosition = DevComponents.DotNetBar.eNotificationMarkPosition.TopRightOutside

            End If
        End If

        ' Restarting the timer here closes the poll cycle. Under On Error Resume Next it runs even
        ' if a button update fails, so polling never stops for good.
        TimerTicketRapidi.Start()
    End Sub

    ''' <summary>
    ''' Each tick adds one to pMinutiPerTicketRapidi until it reaches cMinutiUpdateTicketRapidi. The
    ''' next tick resets the counter and starts a poll.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs)
        'controllo periodicamente le relazioni in sospeso
        On Error Resume Next

        If pMinutiPerTicketRapidi < cMinutiUpdateTicketRapidi Then
            pMinutiPerTicketRapidi += 1

        Else
            pMinutiPerTicketRapidi = 0

            ' The timer is stopped before the worker starts, so no tick can call RunWorkerAsync
            ' again while the worker is still busy.
            TimerTicketRapidi.Stop()

            BackgroundWorker2.RunWorkerAsync()
        End If

    End Sub

    ''' <summary>
    ''' Each check that fails (demo version, no internet, unreadable customer code) ends the method
    ''' before the timer is touched, so the normal poll cycle keeps running.
    ''' </summary>
    Private Sub btnTicketRapido_Click(sender As Object, e As EventArgs)
        'lancio un ticket rapido
        On Error Resume Next

        If Programma.IsProva() Then
            MsgBox("Funzione non disponibile nella prova", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim risultato As Boolean = False
        Dim StopLogin As String = ""
        If Not Programma.ConnessoInternet(risultato, StopLogin) Then
            MsgBox(My.Resources.Connessiona_ad_internet_mancan, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        If Abilitazione.CodiceClienteStrong() = 0 Then
            MsgBox("Non riesco a leggere il tuo codice cliente. Chiudi TERMOLOG e riavvialo", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub

        End If
        ' Stopped for the same reason as in Timer1_Tick. The completion handler restarts it after
        ' the refresh that follows the quick ticket.
        TimerTicketRapidi.Stop()

        Supporto.TicketRapidi()

        BackgroundWorker2.RunWorkerAsync()

    End Sub

    Private WithEvents TimerProgettoModificato As System.Windows.Forms.Timer

    ''' <summary>
    ''' Only internal installs get the status label. The 10-second timer is created on first use,
    ''' and its WithEvents declaration wires the Tick handler when the instance is assigned. The
    ''' label is refreshed at once, without waiting for the first tick.
    ''' </summary>
    Private Sub TimerModificheAvvia()
        'attivo il riconoscimento delle modifiche
        On Error Resume Next

        If Not Programma.isLogicalInterno(False) Then Exit Sub

        If TimerProgettoModificato Is Nothing Then
            TimerProgettoModificato = New System.Windows.Forms.Timer()
            TimerProgettoModificato.Interval = 1000 * 10
            TimerProgettoModificato.Stop()
        End If

        TimerProgettoModificato.Start()

        AggiornaStatusModificato()

    End Sub

    ''' <summary>
    ''' A timer that was never created means there is nothing to pause.
    ''' </summary>
    Private Sub TimerModificheSospendi()
        'sospendo il riconoscimento delle modifiche
        On Error Resume Next

        If TimerProgettoModificato Is Nothing Then Exit Sub

        TimerProgettoModificato.Stop()

    End Sub


    Private Sub AggiornaStatusModificato()

        On Error Resume Next

        ' The label is hidden on non-internal installs, but its text is still kept up to date.
        lblStatusModificato.Visible = Programma.isLogicalInterno(False)

        If ClGlobal.ProgettoModificato Then
            '     Modificato=si

            lblStatusModificato.Text = "Modifiche in sospeso"


        Else
            '     Modificato=no
            lblStatusModificato.Text = "Nessuna modifica in sospeso"


        End If


    End Sub

    Private Sub TimerProgettoModificato_Tick(sender As Object, e As EventArgs) Handles TimerProgettoModificato.Tick
        On Error Resume Next

        AggiornaStatusModificato()


    End Sub


    ''' <summary>
    ''' The timer is paused while the modal report is open and restarted after it closes, so the
    ''' label does not change behind the dialog. Each line is HTML, with explicit break tags between
    ''' sections.
    ''' </summary>
    Private Sub lblStatusModificato_Click(sender As Object, e As EventArgs) Handles lblStatusModificato.Click
        'mostro lo stato del progetto
        On Error Resume Next

        If Not Programma.isLogicalInterno(False) Then Exit Sub

        TimerModificheSospendi()

        Dim info As New System.Text.StringBuilder
        info.AppendLine("Info progetto:" & ControlliStringhe.HTML_BreakLine)
        info.AppendLine(RigaStatusModificato("Apertura file", ClGlobal.DataAperturaProgetto))
        info.AppendLine(RigaStatusModificato("Ultimo salvataggio", ClGlobal.DataLastSaveProgetto))

        info.AppendLine("Decreto: " & clDati.DECRETO_Da_Enum_a_String_Short(ClGlobal.prog.Decreto) & ControlliStringhe.HTML_BreakLine)
        info.AppendLine("Decreto calcolo: " & clDati.DECRETO_Da_Enum_a_String_Short(ClGlobal.prog.DecretoUltimoCalcolo) & ControlliStringhe.HTML_BreakLine)
        info.AppendLine("Decreto verifica: " & clDati.DECRETO_Da_Enum_a_String_Short(ClGlobal.prog.DecretoUltimaVerifica) & ControlliStringhe.HTML_BreakLine)

        info.Append(ControlliStringhe.HTML_BreakLine)
        info.AppendLine("File fondamentali:" & ControlliStringhe.HTML_BreakLine)
        info.AppendLine(RigaStatusModificato(Path.GetFileName(ClGlobal.File_Progetto), ClGlobal.DataLastSave_Progetto))
        info.AppendLine(RigaStatusModificato(Path.GetFileName(ClGlobal.File_DB), ClGlobal.DataLastSave_DB))
        info.AppendLine(RigaStatusModificato(Path.GetFileName(ClGlobal.File_IG), ClGlobal.DataLastSave_IG))
        info.Append(ControlliStringhe.HTML_BreakLine)
        info.AppendLine("Calcolo e stampe:" & ControlliStringhe.HTML_BreakLine)
        info.AppendLine(RigaStatusModificato("Ultimo calcolo", ClGlobal.DataLastCalcolo))

        Dim nomeFile As String
        ' Each output file is looked up by the same name the printing and calculation code uses,
        ' and its last save time comes from ClGlobal.GetLastSave.
        nomeFile = clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, False, False, String.Empty, ClGlobal.E_COSA_CALCOLO.TUTTO, False)
        info.AppendLine(RigaStatusModificato("Certificazione_OUTPUT", ClGlobal.GetLastSave(nomeFile)))

        nomeFile = BonusFiscali.clIstanzaDetrazioni.RecuperaNomeXML(ClGlobal.folderTemp, String.Empty)
        info.AppendLine(RigaStatusModificato("Verifiche", ClGlobal.GetLastSave(nomeFile)))

        nomeFile = Path.Combine(ClGlobal.folderTemp, StampaGenerica.NomeDOC_APECONVENEVLARIX(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, ClGlobal.edificio.GUID))
        info.AppendLine(RigaStatusModificato("APE convenevlarix", ClGlobal.GetLastSave(nomeFile)))

        nomeFile = Path.Combine(ClGlobal.folderTemp, StampaGenerica.NomeDOC_RelazioneTecnica_OUTPUT(False))
        info.AppendLine(RigaStatusModificato("Relazione legge 90", ClGlobal.GetLastSave(nomeFile)))

        Using msg As New Controlli.LogicalMsgBox(info.ToString, 0)
            msg.SoloOk()
            msg.ShowDialog(Me)
        End Using

        TimerModificheAvvia()

    End Sub

    ''' <summary>
    ''' Date.MinValue marks a file or event that never happened, and it prints as "-". For example,
    ''' "Ultimo calcolo" with a real date gives four HTML spaces, a bullet, then the bold label, the
    ''' short date and the long time, then a line break.
    ''' </summary>
    Private Function RigaStatusModificato(cosa As String, data As DateTime) As String
        'preparo la riga per la visualizzazione osservazione modifiche
        On Error Resume Next

        Dim Testo As String = "  <b>{0}</b>: {1} {2}"
        If data > Date.MinValue Then
            Testo = String.Format(Testo, cosa, data.ToShortDateString, data.ToLongTimeString)

        Else
            Testo = String.Format(Testo, cosa, "-", String.Empty)

        End If

        RigaStatusModificato = ControlliStringhe.HTML_Spaces(4) & ControlliStringhe.ElencoPuntato & Testo & ControlliStringhe.HTML_BreakLine


    End Function


#Region "COMPENSI L.10"

    ''' <summary>
    ''' There are three outcomes. An existing compensation file is opened directly. A missing
    ''' results file, or the user choosing to link a new compensation, leads to a fresh input file
    ''' being built first. Cancelling, which leaves the name empty, ends everything. The results are
    ''' loaded only after the module was actually started.
    ''' </summary>
    Private Sub BtnVerifica_Compensi_Click(sender As Object, e As EventArgs) Handles btnVerifica_Compensi.Click
        'cacolo compensi
        On Error Resume Next

        If Compensi_AggiornamentoNecessario() Then Exit Sub

        Dim fileCompensi As String = String.Empty

        If Not Compensi_ControllaEsistente(fileCompensi) Then
            '   la funzione restituisce false in caso di errore o qundo il file esiste ma è vuoto (o dà altro errore)
            If String.IsNullOrEmpty(fileCompensi) Then Exit Sub

            If Not Compensi_CreaFileJSON(fileCompensi, 0, 0, "", False, "") Then
                LogWriter.Log.WriteMessage("Errore creazione JSON per il modulo Compensi110: " & Err.Description, TraceEventType.Error)

                Exit Sub
            End If

        End If

        '  apro il file di input già esistente
        If Not Compensi_ApriFile(fileCompensi) Then Exit Sub

        Compensi_Calcola()

    End Sub


    ''' <summary>
    ''' Launch point for one unit, whose name is the clicked button's text. Without the full
    ''' Compensi licence, only the purchase message appears.
    ''' </summary>
    Private Sub apriPreformCompensi(sender As Object, e As EventArgs)
        'preform compensi individuale

        Dim unitaInput As String = CType(sender, DevComponents.DotNetBar.ButtonItem).Text

        Statistica.Stat_HelpSelfService(progettoCorrente.moduloStat, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong.ToString(), "COMPENSI")

        If Abilitazione.AbilitatoCompensiFull() Then
            Dim COSA As ctrPreformCompensi.PreformCompensi_COSA
            ' APE mode is used only for certification-only projects with the APE box ticked. All
            ' other projects use L10.
            If ClGlobal.prog.SoloCERTIFICAZIONE AndAlso ctrHOME_datiGenerali1.chkAPE.Checked Then
                COSA = ctrPreformCompensi.PreformCompensi_COSA.APE

            Else
                COSA = ctrPreformCompensi.PreformCompensi_COSA.L10

            End If

            Dim diagnosi As Boolean = ctrHOME_datiGenerali1.chkDiagnosi.Checked Or forzaDiagnosiCompensi
            Dim f As New frmPreformCompensi(COSA, diagnosi, unitaInput)
            ' The handler lives only as long as the dialog. It is removed before Dispose, so the
            ' disposed form keeps no reference back to this window.
            AddHandler f.avviaCompensi, AddressOf avviaCompensi
            f.ShowDialog()
            RemoveHandler f.avviaCompensi, AddressOf avviaCompensi
            f.Dispose()
        Else
            Programma.MessaggioGOPRO_MancaAbilitazionePacchetto(Abilitazione.E_BUNDLE.Compensi)

        End If

    End Sub


    ''' <summary>
    ''' Called back by the preform dialog. Unlike the ribbon button, it always rebuilds the standard
    ''' input file with the values entered in the dialog before opening the module.
    ''' </summary>
    Private Sub avviaCompensi(superficie As Single, costoMQ As Single, selezione As String, salvaFile As Boolean, nomeUnità As String)
        'scatena l'interfaccia nell'unità principale ed edificio
        On Error Resume Next

        If Compensi_AggiornamentoNecessario() Then Exit Sub

        Dim fileCompensi As String

        fileCompensi = Compensi.HelperCompensi.FileInput

        If Not Compensi_CreaFileJSON(fileCompensi, superficie, costoMQ, selezione, salvaFile, nomeUnità) Then
            LogWriter.Log.WriteMessage("Errore creazione XML per il modulo Compensi110: " & Err.Description, TraceEventType.Error)

        Else
            If Not Compensi_ApriFile(fileCompensi) Then
                Exit Sub
            End If

        End If

    End Sub


    ''' <summary>
    ''' Returns True whenever an update is pending, whatever the user answers, so both callers stop
    ''' before building any file. Without a pending update, the function ends with VB's default
    ''' False.
    ''' </summary>
    Private Function Compensi_AggiornamentoNecessario() As Boolean
        'aggiornamento necessario?
        On Error Resume Next

        If gestioneFileCompensi.NecessitaAggiornamento() Then
            Dim msg As String = ControlliStringhe.Eaccentata & " stato rilasciato un aggiornamento importante per il modulo COMPENSI 110." & vbCrLf & "Vuoi avviare SCHEDULOG e aggiornare adesso?"
            Using msgB As New Controlli.LogicalMsgBox(msg, 0)
                msgB.BottoneOKText = My.Resources.AGGIORNA
                msgB.BottoneCANCELText = My.Resources.Annulla

                If msgB.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    Dim gestF As New gestioneFileSchedulog
                    gestF.ApriSchedulog()

                End If
            End Using

            Return True
        End If

    End Function

    ''' <summary>
    ''' The ByRef name and the result combine as follows. No results file gives the input path and
    ''' False (build it). An existing linked file gives its path and True (open it). A missing
    ''' linked file gives the input path and False after the user accepts, or an empty string and
    ''' False after Annulla.
    ''' </summary>
    Private Function Compensi_ControllaEsistente(ByRef fileName As String) As Boolean
        'controllo se ci sono risultati
        On Error Resume Next

        Dim fileRIS As String = Compensi.HelperCompensi.FileRisultati

        If Not File.Exists(fileRIS) Then
            fileName = Compensi.HelperCompensi.FileInput
            Return False
        End If


        If File.Exists(ClGlobal.Compenso.PathCompenso) Then
            fileName = ClGlobal.Compenso.PathCompenso
            Return True

        End If

        Dim msg As String = String.Format("Non trovo il compenso '{0}' associato al progetto." & vbCrLf & vbCrLf & "Vuoi associare un nuovo compenso?", ClGlobal.Compenso.PathCompenso)

        Using msgB As New Controlli.LogicalMsgBox(msg, 0)
            msgB.BottoneOKText = My.Resources.Nuovo
            msgB.BottoneCANCELText = My.Resources.Annulla

            If msgB.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                fileName = Compensi.HelperCompensi.FileInput

            Else
                fileName = String.Empty

            End If
        End Using


        Return False

    End Function

    ''' <summary>
    ''' The building data comes from one of two sources. For a superbonus designer project, a blank
    ''' scenario is filled from the project and valued from its ante-operam state. Otherwise, the
    ''' linked scenario is looked up by its stored GUID among the saved ones.
    ''' </summary>
    Private Function Compensi_CreaFileJSON(fileXML As String, superficie As Single, costoMQ As Single, selezione As String, salvafile As Boolean, nomeUnità As String) As Boolean
        'creo il file xml di input per i compensi 110 edificio e unità
        On Error Resume Next
        Dim daimportare As Scenario
        'salvo l'EDIFICIO

        'qui devo trovare lo scenario aggiornato
        If progettoCorrente.SuperBonusProgettista Then
            daimportare = New Scenario(String.Empty, ClGlobal.folderTemp)
            daimportare.GUID = String.Empty
            BonusFiscali.ctrDetrazioni.SettaDatiProgetto(daimportare)
            daimportare.AggiornaValutazioneDetrazioniDaAnteOperam(ClGlobal.Compenso)

        Else
            Dim ScenariSuperBonus As New Scenari(ClGlobal.prog.UIBonusFiscali, ClGlobal.folderTemp)
            ScenariSuperBonus.Carica(True, "")
            daimportare = ScenariSuperBonus.Find(ClGlobal.prog.SuperBonus_GUID_Scenario)

            If daimportare IsNot Nothing Then

                ' A scenario of type PROGETTO must get its compensation inside the linked project
                ' file, so no input file is written here.
                If daimportare.TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO Then
                    MsgBox("Inserisci il compenso direttamente nel progetto. Torna nel file di progetto collegato, accedi al menù Verifica e scegli COMPENSI.", MsgBoxStyle.Exclamation, "Attenzione")
                    Return False
                End If

                BonusFiscali.ctrDetrazioni.SettaDatiScenario(daimportare)

                daimportare.AggiornaValutazioneDetrazioni(False, ClGlobal.Compenso)

            End If

        End If

        ' When no saved scenario matches the stored GUID, daimportare stays Nothing and is passed
        ' on as is.
        Return Compensi.HelperCompensi.CreaFileJSON(progettoCorrente, daimportare, fileXML, superficie, costoMQ, selezione, salvafile, nomeUnità)

    End Function


    ''' <summary>
    ''' The result is the Avviato flag passed to ApriCompensi, not that call's own return value. A
    ''' False return from ApriCompensi only shows the missing-licence message.
    ''' </summary>
    Private Function Compensi_ApriFile(file As String) As Boolean
        'apro il file di input già esistente
        On Error Resume Next

        Dim Avviato As Boolean = False
        Dim gestF As New gestioneFileCompensi

        If Not gestF.ApriCompensi(file, Avviato) Then
            Programma.MessaggioGOPRO_MancaAbilitazionePacchetto(Abilitazione.E_BUNDLE.Compensi)
        End If

        Return Avviato

    End Function


    Private Sub Compensi_Calcola()
        On Error Resume Next

        ' Results are loaded into ClGlobal.Compenso before the question, so they stay loaded even
        ' if the user declines to recalculate.
        ClGlobal.Compenso.Carica(Compensi.HelperCompensi.FileRisultati)

        Dim msg As String = "Per inserire il compenso nella valutazione dei massimali di spesa è necessario ricalcolare." & vbCrLf & vbCrLf & "Vuoi calcolare adesso?"
        Using msgB As New Controlli.LogicalMsgBox(msg, 0)
            msgB.BottoneOKText = My.Resources.Calcola0
            msgB.BottoneCANCELText = My.Resources.Annulla
            If msgB.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub

            End If

        End Using

        ' Projects that allow regional calculation go through the superbonus regional path. All
        ' others rerun the standard verification, as if its button had been clicked.
        If progettoCorrente.Permetto_CalcoloRegionale Then
            SuperBonus_CalcolaRegionale()

        Else
            btnVerifica_Click(Nothing, EventArgs.Empty)

        End If

    End Sub

#End Region

#Region "AUTOSALVATAGGIO"

    ''' <summary>
    ''' Minute ticks counted since the last save or restart. IO_AutoSave_Sospendi sets it back to 0.
    ''' </summary>
    Private Property pMinutiPerAutoSave As Integer

    Private Sub btnQuickAutosave_ValueChanged(sender As Object, e As EventArgs) Handles btnQuickAutosave.ValueChanged

        On Error Resume Next

        If btnQuickAutosave.Value Then
            btnQuick2Autosave.Image = Archivi.My.Resources.Resources.on_2
            IO_AutoSave_Riprendi()
            progettoCorrente.AutoSaveON = True

        Else
            btnQuick2Autosave.Image = Archivi.My.Resources.Resources.off_2
            IO_AutoSave_Sospendi()
            ' A Tag of "A" marks a switch-off made by IO_AutoSave_Disattiva. In that case the
            ' project's AutoSaveON preference is kept, and only the timer stops.
            If btnQuickAutosave.Tag <> "A" Then
                progettoCorrente.AutoSaveON = False

            End If

        End If


    End Sub


    ''' <summary>
    ''' Each tick adds one to the counter until it reaches AutoSave_Minuti, and the save runs on the
    ''' tick after that. With AutoSave_Minuti = 5 and the counter starting at 0, ticks 1 to 5 count
    ''' up and tick 6 saves, about 6 minutes with the 60 s interval. While the temporary inhibit
    ''' flag is set, ticks are skipped without counting. The demo version saves nothing, as its save (IO_PuòSalvare).
    ''' </summary>
    Private Sub TimerAutoSave_Tick(sender As Object, e As EventArgs) Handles TimerAutoSave.Tick
        On Error Resume Next

        If pInterrompiAutosaveTemporaneamente OrElse Not IO_PuòSalvare(False) Then Exit Sub

        If pMinutiPerAutoSave < Programma.opzioniGenerali.legge10.AutoSave_Minuti Then
            pMinutiPerAutoSave += 1
            Exit Sub
        End If

        ' While relazione.ldb is present, the counter is set one below the limit. The next tick
        ' raises it back to the limit, and the tick after retries the save. With AutoSave_Minuti =
        ' 5, that means a retry about every 2 minutes.
        If IO_AutoSave_FileBloccati() Then
            'proseguo ad aspettare
            pMinutiPerAutoSave = Programma.opzioniGenerali.legge10.AutoSave_Minuti - 1
            Exit Sub
        End If

        '  avvio l'autosave
        IO_AutoSave_Sospendi()
        If IO_Autosave_FileModificati() Then
            IO_SalvaFileFondamentali1()
            IO_SalvaFileFondamentali2()
            IO_SalvaFileFondamentali3()
            IO_AutoSave_Comprimi()
            IO_AutoSave_SpostaCartellaFinale()
            ' The marker is written last, after compression. Its write time then marks the end of
            ' the save, and files saved during the steps above do not count as later changes.
            IO_Autosave_AggiornaUltimaData()

        End If

        ' The network-path warning appears at most once per project, and only when the option is
        ' on and the current path starts with "\\".
        If Not progettoCorrente.AutoSaveSuReteAvvisato Then
            If Programma.opzioniGenerali.legge10.WarningNAS Then
                If Programma.PathRelXCorrente.StartsWith("\\") Then
                    progettoCorrente.AutoSaveSuReteAvvisato = True

                    Dim msg As New frmAutosave
                    msg.ShowDialog(Me)

                End If

            End If

        End If

        '  riprendo il timer
        IO_AutoSave_Riprendi()

    End Sub

    ''' <summary>
    ''' Returns the name of the most recently written file in the top level of FolderTemp.
    ''' Subfolders are not searched, and an empty folder gives Nothing.
    ''' </summary>
    Private Function IO_UltimoFileModificato() As String
        On Error Resume Next
        Dim d As New IO.DirectoryInfo(FolderTemp)
        Dim fsInfo = d.GetFiles()

        Dim maxFileSystemEntry As String = (From fileSystemInfo In fsInfo Order By fileSystemInfo.LastWriteTime Descending).Select(Function(x) x.Name).FirstOrDefault()
        Return maxFileSystemEntry

    End Function

    ''' <summary>
    ''' A missing marker means no autosave has happened yet, so everything counts as changed. An
    ''' empty folder also counts as changed. Only when the marker itself is the newest file is the
    ''' save skipped.
    ''' </summary>
    Private Function IO_Autosave_FileModificati() As Boolean
        'ritorna true se ci sono modifiche nel folder 
        On Error Resume Next

        Dim FileLastSave As String = Path.Combine(FolderTemp, "lastautosave.txt")

        If Not File.Exists(FileLastSave) Then Return True

        Dim ultimoFile As String = IO_UltimoFileModificato()
        If Not String.IsNullOrEmpty(ultimoFile) Then
            'controllo che il file non sia il file di lastautosave (creato me)
            If Path.GetFileName(ultimoFile).ToLower = "lastautosave.txt" Then
                IO_AutoSave_Log("Autosave: nessuna modifica da salvare")
                Return False
            Else
                Return True
            End If


        End If

        Return True

    End Function

    Private Sub IO_Autosave_AggiornaUltimaData()
        'aggiorno la data dell'ultimo autosave
        On Error Resume Next

        Dim FileLastSave As String = Path.Combine(FolderTemp, "lastautosave.txt")

        If Not File.Exists(FileLastSave) Then File.Delete(FileLastSave)

        ' Stores the current time as an OLE Automation date number. The checks in
        ' IO_Autosave_FileModificati use only the file's write time, not this content.
        File.WriteAllText(FileLastSave, Now.ToOADate().ToString)

        ' Marks the project as saved, so the status label switches to "Nessuna modifica in
        ' sospeso".
        ClGlobal.ProgettoSalvato()

        AggiornaStatusModificato()

    End Sub

    Private Function IO_AutoSave_FileBloccati() As Boolean
        'ritorna true se i file sono bloccati
        On Error Resume Next

        ' The presence of relazione.ldb in the temp folder is the only lock condition checked.
        Dim FileOutRel As String = Path.Combine(FolderTemp, "relazione.ldb")

        If File.Exists(FileOutRel) Then
            Return True
        End If

        Return False

    End Function


    Private Sub IO_AutoSave_Comprimi()
        'comprimo
        On Error Resume Next
        Dim NomeFileCompresso As String = ""

        ' A read-only project file is only logged. The compression below is still attempted.
        If CBool(My.Computer.FileSystem.GetFileInfo(Programma.PathRelXCorrente).Attributes And FileAttributes.ReadOnly) Then
            IO_AutoSave_Log(String.Format("Il file {0} è marcato come in sola lettura: autosave non può funzionare", Programma.PathRelXCorrente))

        End If

        Dim _SalvaInCorso As New frmSalva
        ' The progress form is shown and repainted before the compression starts, so it is visible
        ' while the compression holds the UI thread.
        _SalvaInCorso.Show()
        Application.DoEvents()
        _SalvaInCorso.Refresh()
        Dim ok As Boolean = IO_Comprimi(True, NomeFileCompresso)
        If Not ok Then
            ' On failure, the log gets the standard cannot-save message followed by the compressed
            ' file's name.
            IO_AutoSave_Log(My.Resources.Non_è_possibile_salvare_la_rel & vbCr & My.Resources.Verifica_di_non_aver_lasciato_ & NomeFileCompresso)
        End If
        _SalvaInCorso.Close()

    End Sub

    Private Sub IO_AutoSave_Log(messaggio As String)
        On Error Resume Next

        Dim FileLog As String = Path.Combine(FolderTemp, "lastautosaveLog.txt")

        ' Overwrites the log each time, so it holds only the latest message.
        File.WriteAllText(FileLog, messaggio)

    End Sub

    Private Sub IO_AutoSave_SpostaCartellaFinale()
    End Sub


    Private Sub IO_AutoSave_Sospendi()

        TimerAutoSave.Stop()

        pMinutiPerAutoSave = 0

    End Sub

    ''' <summary>
    ''' Creates the 60-second timer on first use, then restarts it. The tooltip is refreshed to
    ''' match.
    ''' </summary>
    Private Sub IO_AutoSave_Riprendi()
        On Error Resume Next

        If TimerAutoSave Is Nothing Then
            TimerAutoSave = New System.Windows.Forms.Timer

            TimerAutoSave.Interval = 1000 * 60
            TimerAutoSave.Stop()
        End If

        TimerAutoSave.Start()

        IO_AutoSave_AggiornaTooltip()

    End Sub

    ''' <summary>
    ''' The "A" Tag is set only for the duration of the Value change. This lets
    ''' btnQuickAutosave_ValueChanged tell this switch-off apart from the user's.
    ''' </summary>
    Private Sub IO_AutoSave_Disattiva()

        btnQuickAutosave.Tag = "A"
        btnQuickAutosave.Value = False
        btnQuickAutosave.Tag = ""
        pAutosave = True


    End Sub


    ''' <summary>
    ''' A project file that does not exist yet allows autosave. An existing one allows it only when
    ''' it is not read-only.
    ''' </summary>
    Private Function IO_AutoSave_CanEnable() As Boolean
        On Error Resume Next

        If Not File.Exists(Programma.PathRelXCorrente) Then Return True

        Return Not My.Computer.FileSystem.GetFileInfo(Programma.PathRelXCorrente).IsReadOnly

    End Function


    ''' <summary>
    ''' While the flag is set, every autosave tick exits without counting. The changes-status timer
    ''' is also paused. Callers set it to True and then False around work that writes to the temp
    ''' folder.
    ''' </summary>
    Public Sub IO_AutoSave_InibisciTemporaneo(valore As Boolean)
        'inibisco l'autoSAVE temporaneo
        pInterrompiAutosaveTemporaneamente = valore

        If valore Then
            TimerModificheSospendi()
        Else
            TimerModificheAvvia()

        End If

    End Sub

    Private Sub IO_AutoSave_AggiornaTooltip()
        On Error Resume Next

        If btnQuickAutosave.Value Then
            btnQuick2Autosave.Tooltip = String.Format("Autosave ogni {0} minuti", Programma.opzioniGenerali.legge10.AutoSave_Minuti.ToString)

        Else
            btnQuick2Autosave.Tooltip = "Autosave spento"

        End If

    End Sub
#End Region

    Private Sub AggiornaDatiStudio()
        On Error Resume Next

        ' Studio data is loaded lazily, only while no studio with a non-zero ID is known. If the
        ' load still gives ID 0, the placeholder text appears.
        If AnagraficaStudio.Studio.ID = 0 Then AnagraficaStudio.CaricaDati()

        If AnagraficaStudio.Studio.ID = 0 Then
            btnQuickDatiStudio.Text = "Dati studio..."
        Else
            btnQuickDatiStudio.Text = AnagraficaStudio.Studio.ToString()
        End If

        If Abilitazione.CodiceClienteStrong() > 0 Then
            ' A valid customer code is appended in brackets, for example "Studio [1234]".
            btnQuickDatiStudio.Text += String.Format(" [{0}]", Abilitazione.CodiceClienteStrong().ToString())
        End If
    End Sub


    Private Sub AggiornaDispersioni(Optional forza As Boolean = False)
        'aggiorno le dispersioni

        On Error Resume Next

        ' Skipped when the dispersions are already saved, unless forza is set.
        If ClGlobal.DispersioniSalvate AndAlso Not forza Then Exit Sub

        ' Autosave is held off while the wall intersections and overhangs are recalculated and the
        ' table is written, then released again.
        IO_AutoSave_InibisciTemporaneo(True)

        CtrDispersioni1.Ig1.helper_CalcolaIntersezioniFraMuri(False, -1)

        CtrDispersioni1.Ig1.Aggetti_Calcola(True)

        ' The table is written only when forced or when btnInvolucro_Salva is checked.
        If forza OrElse btnInvolucro_Salva.Checked Then CtrDispersioni1.TabellaDispersioni_Salva(False)

        IO_AutoSave_InibisciTemporaneo(False)

        ' The flag is set even when the table was not written, so later calls without forza do
        ' nothing.
        ClGlobal.DispersioniSalvate = True

    End Sub

    Private Sub btnQuick2Autosave_Click(sender As Object, e As EventArgs) Handles btnQuick2Autosave.Click

        ' Changing Value raises btnQuickAutosave_ValueChanged, which starts or stops the timer and
        ' updates AutoSaveON.
        btnQuickAutosave.Value = Not btnQuickAutosave.Value

        If btnQuickAutosave.Value Then
            btnQuick2Autosave.Image = Archivi.My.Resources.Resources.on_2
        Else
            btnQuick2Autosave.Image = Archivi.My.Resources.Resources.off_2
        End If

        IO_AutoSave_AggiornaTooltip()

        btnQuick2Autosave.ReleaseFocus()

    End Sub

    Private Sub lblAutosave_Click(sender As Object, e As EventArgs) Handles lblAutosave.Click

        btnHome_Opzioni_Click(Me, Nothing)

    End Sub

    Private Sub Help_SincronizzaTagsPulsanti(dove As frmFAQnew.E_COSA_ESPONGO)
        On Error Resume Next

        ' Every help item gets the same section value in its Tag.
        For i = 0 To ItemPanelHelp.Items.Count - 1
            ItemPanelHelp.Items(i).Tag = dove

        Next

    End Sub

End Class
