' Launches an external Java calculation engine as a child process and treats it as ready only
' after it answers a file-based probe run by TimerCENED. Avvia builds the command line and starts
' the process, or keeps the current one if it is ready and uses the same executable path.
' TestaMotore then polls the timer's Stato until the probe ends, either on the calling thread with
' an optional status form (AvviaSynch) or on a BackgroundWorker (AvviaAsynch). Processo, Disposed
' and the shared Timer decide readiness. On success the process id is recorded through
' ListaProcessi_Scrivi, and on error or cancellation Chiudi kills and disposes the process.
Namespace CENED20
    Public Class ProcessoCENED
        '==============================================================
        Private Const LOGGA As Boolean = False
        '==============================================================
        Private WithEvents Processo As System.Diagnostics.Process
        ''' <summary>
        ''' Set by Chiudi and cleared by Avvia, so a second Chiudi does nothing and isPronto reports
        ''' False after a close.
        ''' </summary>
        Private Disposed As Boolean = False

        Private Timer As TimerCENED

        Private frm As frmStatus

        Private WithEvents BackgroundWorker As ComponentModel.BackgroundWorker
        '=========================================
        Private Finale As Boolean = False
        Private nomeJRM As String
        Private nomeProcesso As String

        ''' <summary>
        ''' The synchronizing object is later assigned to Process.SynchronizingObject, so the
        ''' process's events are raised through it; Finale selects the timer's probe files and the
        ''' engine's extra arguments.
        ''' </summary>
        Public Sub New(ByVal isFinale As Boolean, ByRef SynchronizingObject As Object)
            Finale = isFinale

            Me._SynchObj = SynchronizingObject
            Timer = New TimerCENED(Finale)
            nomeProcesso = IIf(Finale, "CENED2 FINALE", "CENED2")
        End Sub

        Public ReadOnly Property SynchObj As Object

        Public ReadOnly Property ID As Integer
            Get
                On Error Resume Next

                ' Reports 0 whenever the engine is not ready, including while no process exists.
                If isPronto() Then Return Processo.Id
                Return 0
            End Get
        End Property

        Public ReadOnly Property HasExited As Boolean
            Get
                ' With no process this returns False, not True, so callers cannot read "not
                ' started" as "exited".
                If Processo Is Nothing Then Return False
                Return Processo.HasExited
            End Get
        End Property

        Public Sub AvviaSynch(ByVal java As String, ByRef silente As Boolean)
            On Error Resume Next

            LoggaProcessoCENED("avvia motore " & IIf(silente, "silente", "non silente"))

            Avvia(java)

            ' Any form left from an earlier start is disposed before a new one is made; in silent
            ' mode frm stays Nothing.
            If frm IsNot Nothing Then frm.Dispose()
            frm = Nothing
            If Not silente Then
                frm = New frmStatus
                frm.AnnullaAbilitato = True
                frm.ControlBox = False
                frm.GetProgressBar.Style = Windows.Forms.ProgressBarStyle.Marquee
                frm.StatoVisibile = True
                frm.Stato = "Avvio motore CENED+2.0 ..."
                frm.Show()
            End If

            ' The timer refreshes this form on each tick and reads its cancel flag; with Nothing
            ' it never reports a cancellation.
            Timer.frm = frm

            TestaMotore()

            If frm IsNot Nothing Then frm.Dispose()
        End Sub

        Public Sub AvviaAsynch(ByVal java As String)
            On Error Resume Next

            LoggaProcessoCENED("avvia motore in background")

            Avvia(java)

            If BackgroundWorker Is Nothing Then BackgroundWorker = New ComponentModel.BackgroundWorker()

            BackgroundWorker.RunWorkerAsync()
        End Sub

        Private Sub Avvia(ByVal java As String)
            On Error Resume Next

            ' isPronto can block until a probe already in progress ends, then decides whether the
            ' running engine can be reused.
            If isPronto() AndAlso nomeJRM = java Then
                LoggaProcessoCENED("motore già pronto")
                Exit Sub
            End If

            nomeJRM = java
            LoggaProcessoCENED("percorso motore " & nomeJRM)

            Chiudi()

            ' Reset here so Chiudi and isPronto treat the new process as live.
            Disposed = False
            Processo = New System.Diagnostics.Process

            SettaInfoProcessoCENED()

            LoggaProcessoCENED("WorkingDirectory: " & Processo.StartInfo.WorkingDirectory)
            LoggaProcessoCENED("FileName: " & Processo.StartInfo.FileName)
            LoggaProcessoCENED("Arguments: " & Processo.StartInfo.Arguments)

            ' Under On Error Resume Next, clearing Err first makes Err.Number reflect only a
            ' failure of Start.
            Err.Clear()
            Processo.Start()
            If Err.Number <> 0 Then
                LoggaProcessoCENED("start del processo non riuscito: " & Err.Description)
                Chiudi()
                Exit Sub
            End If

            LoggaProcessoCENED("start del processo")
        End Sub

        Private Sub TestaMotore()
            On Error Resume Next

            If Processo Is Nothing Then Exit Sub

            ' Avvia resets the timer to TestInCorso and writes the probe files, so the loop waits
            ' on this probe, not on an earlier one.
            Timer.Avvia()

            While True
                If Timer.AttesaTerminata Then
                    Select Case Timer.Stato
                        Case TimerCENED.E_STATO.Pronto
                            LoggaProcessoCENED("attesa terminata: motore funzionante")
                            CENED20.ClCENED_Plus_2_0.ListaProcessi_Scrivi(Processo.Id)
                        Case TimerCENED.E_STATO.Errore
                            LoggaProcessoCENED("Non riesco ad avviare il motore di calcolo")
                            Chiudi()
                        Case TimerCENED.E_STATO.Annullato
                            Chiudi()
                    End Select
                    Exit While
                End If

                ' Pumps messages so the timer's ticks and the status form keep running while this
                ' loop waits.
                System.Windows.Forms.Application.DoEvents()
            End While
        End Sub

        Public Sub Chiudi()
            On Error Resume Next

            If Processo Is Nothing OrElse Disposed Then Exit Sub

            ' Kill runs first; CloseMainWindow is reached only if the process is still alive
            ' afterwards.
            If Not Processo.HasExited Then Processo.Kill()
            If Not Processo.HasExited Then Processo.CloseMainWindow()

            Processo.Close()
            Processo.Dispose()
            Processo = Nothing

            Disposed = True
        End Sub

        Public Function isPronto() As Boolean
            On Error Resume Next

            ' A missing, closed or exited process is reported as not ready without waiting on the
            ' timer.
            If Disposed OrElse Processo Is Nothing OrElse Processo.HasExited Then
                Return False
            End If

            While True
                If Timer.AttesaTerminata Then Exit While

                System.Windows.Forms.Application.DoEvents()
            End While

            ' Ready only when the last probe ended in Pronto; Errore and Annullato both give
            ' False.
            Return Timer.Stato = TimerCENED.E_STATO.Pronto
        End Function

        Private Sub SettaInfoProcessoCENED()
            On Error Resume Next

            Processo.SynchronizingObject = SynchObj
            Processo.StartInfo.Domain = ""
            Processo.StartInfo.LoadUserProfile = False
            Processo.StartInfo.Password = Nothing
            Processo.StartInfo.StandardErrorEncoding = Nothing
            Processo.StartInfo.StandardOutputEncoding = Nothing
            Processo.StartInfo.UserName = ""
            ' The engine window is shown only when engine debugging is enabled; otherwise it runs
            ' hidden.
            Processo.StartInfo.WindowStyle = IIf(Strumenti.Programma.AbilitaDebugCENED2, ProcessWindowStyle.Normal, ProcessWindowStyle.Hidden)
            Processo.StartInfo.WorkingDirectory = TERMOLOG.Strumenti.Programma.Folder_CENED_2_0
            ' Quoted so a path containing spaces stays one executable name.
            Processo.StartInfo.FileName = """" & nomeJRM & """"

            Dim LogPath As String = " -Dcened2-logpath=""" & Strumenti.Programma.Folder_CENED_2_0_logs & """"
            ' The jar names are relative, so they are resolved against the WorkingDirectory set
            ' above.
            Dim classPath As String = " -classpath ""batchLogical.jar;licenza.jar;cened2-cli.jar"" it.logical.batch.BatchEngine "
            Dim nomeCartella As String = String.Empty

            If Finale Then
                ' In final mode the folder is followed by " True" and then " True" or " False"
                ' from AbilitaSalvataggioTXT, e.g. "<final folder>" True False.
                nomeCartella = """" & Strumenti.Programma.Folder_CENED_2_0_Finale & """ True" & IIf(Strumenti.Programma.AbilitaSalvataggioTXT(), " True", " False")
            Else
                nomeCartella = """" & Strumenti.Programma.Folder_CENED_2_0 & """"
            End If
            ' Sets the JVM file encoding, then the log path, class path, main class and folder
            ' arguments in that order.
            Processo.StartInfo.Arguments = "-Dfile.encoding=IBM850 " & LogPath & classPath & nomeCartella
        End Sub

        Public Sub LoggaProcessoCENED()

        End Sub
        Private Sub LoggaProcessoCENED(ByVal s As String)
            On Error Resume Next

            ' With LOGGA False this returns at once, so no message is written.
            If Not LOGGA Then Exit Sub

            Strumenti.LogWriter.Log.WriteMessage($"{nomeProcesso}: {s}", TraceEventType.Information)
        End Sub

        Public Event Exited As EventHandler

        Private Sub BackgroundWorker_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork
            On Error Resume Next

            ' Clearing the form means the worker never touches a form and the probe cannot end as
            ' Annullato.
            Timer.frm = Nothing
            TestaMotore()
        End Sub

    End Class
End Namespace
