' Configures the application host and handles its lifecycle events: startup, shutdown, unhandled
' exceptions and network changes. At startup a licence gate runs first. If a licence update is
' pending, it either starts the licence process or warns about the missing internet connection,
' and then ends the process. Otherwise the UI culture is set to Italian before the splash screen
' and the main form load. At shutdown two engine-closing calls run in order. Unhandled exceptions
' are sorted by type into a privilege dialog, a reset of the settings folder, or a crash report
' dialog that lets the user continue or quit.
Imports TERMOLOG.Strumenti
Imports Termolog.CENED20

Namespace My
Partial Class MyApplication
    ''' <summary>
    ''' Uses Windows authentication and allows several instances. Settings are saved on exit, and
    ''' the process ends when the main form closes rather than when the last open form closes.
    ''' </summary>
    Public Sub New()
        MyBase.New(Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
        Me.IsSingleInstance = False
        Me.EnableVisualStyles = True
        Me.SaveMySettingsOnExit = True
        Me.ShutdownStyle = Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
    End Sub

    Protected Overrides Sub OnCreateMainForm()
        Me.MainForm = My.Forms.frmTermolog
    End Sub

    ''' <summary>
    ''' The framework shows this splash form while the main form is being created.
    ''' </summary>
    Protected Overrides Sub OnCreateSplashScreen()
        Me.SplashScreen = My.Forms.frmSplash
    End Sub

    Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        ' Any failing call, including the licence checks, skips to the next statement, so the
        ' culture is still set when a check throws.
        On Error Resume Next
        ' When a licence update is pending, the following End stops the process whatever the
        ' connection check returns, so the main form is never opened.
        If Obrerel.Abilitazione32.ClGestioneAbi32.GetLicenzaInAggiornamento Then
            Dim ris As Boolean = False
            Dim msg As String = ""
            If Programma.ConnessoInternet(ris, msg) Then
                Abilitazione.AvviaLicenza(True, True)
            Else
                MsgBox("Per continuare è necessaria una connessione ad internet", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxSetForeground, "Attenzione")
            End If
            End
        End If

        ' Sets the UI culture only, so localized resources load in Italian while number and date
        ' formatting keep the thread's CurrentCulture.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("it-IT")
    End Sub

    Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
        On Error Resume Next
        ' On Error Resume Next lets the second close call run even if the first one throws.
        ClCENED_Plus_2_0.ChiudiMotore()
        ClCENED_Plus_2_0.ChiudiMotoreFinale()
    End Sub

    Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
        Try
            ' Missing method or member errors copy the full exception text to the clipboard, show
            ' the privilege dialog in crash mode, and keep the application running.
            If TypeOf e.Exception Is System.MissingMethodException Or TypeOf e.Exception Is System.MissingMemberException Then
                Clipboard.SetText(e.Exception.ToString)
                Dim frm As frmUAC = New frmUAC(frmUAC.E_TIPODIERRORE.Crash)
                frm.ShowDialog()
                e.ExitApplication = False
            ElseIf TypeOf e.Exception Is System.Configuration.ConfigurationException Then
                ' For a configuration error, the settings subfolder under LocalApplicationData is
                ' moved aside so the next start builds a new one. For example, if both X and X.old
                ' exist, X.old is deleted and then X is renamed to X.old.
                MsgBox(My.Resources.Resources.Attenzione_ho_rilevato_un_prob, vbInformation, My.Resources.Resources.Attenzione)
                Dim folder As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
                folder = System.IO.Path.Combine(folder, "Ralvalin")
                If System.IO.Directory.Exists(folder + ".old") Then System.IO.Directory.Delete(folder + ".old", True)
                Rename(folder, folder + ".old")
                e.ExitApplication = True
            Else
                Dim frm As New frmCrash(False)
                frm.Eccezione = e.Exception
                ' Builds the report by adding each section (source, base exception, target site,
                ' stack trace) only when that property is not Nothing.
                frm.Errore = "ERROR: " & vbCrLf & Err.Description & vbCrLf & vbCrLf & _
                        "MESSAGE: " & vbCrLf & e.Exception.Message
                If e.Exception.Source IsNot Nothing Then
                    frm.Errore &= vbCrLf & vbCrLf & _
                        "SOURCE: " & vbCrLf & e.Exception.Source
                End If
                If e.Exception.GetBaseException IsNot Nothing Then
                    frm.Errore &= vbCrLf & vbCrLf & _
                        "BASE EXCEPTION: " & vbCrLf & e.Exception.GetBaseException.Message
                End If
                If e.Exception.TargetSite IsNot Nothing Then
                    frm.Errore &= vbCrLf & vbCrLf & _
                        "TARGET SITE: " & vbCrLf & e.Exception.TargetSite.ToString
                End If
                If e.Exception.StackTrace IsNot Nothing Then
                    frm.Errore &= vbCrLf & vbCrLf & _
                        "STACK TRACE: " & vbCrLf & e.Exception.StackTrace
                End If
                frm.StackTrace = e.Exception.StackTrace
                ' Ignore continues and No exits. Any other dialog result leaves ExitApplication as
                ' it was.
                Select Case frm.ShowDialog()
                    Case DialogResult.Ignore
                        frm.Dispose()
                        e.ExitApplication = False
                    Case DialogResult.No
                        frm.Dispose()
                        e.ExitApplication = True
                End Select

            End If
        Catch ex As Exception
            ' Runs if building or showing the detailed report throws; a generic message is shown
            ' instead.
            Try
                Dim frm As New frmCrash(False)
                frm.Errore = My.Resources.Resources.Eccezione_non_disponibile
                Select Case frm.ShowDialog
                    Case DialogResult.Ignore
                        frm.Dispose()
                        e.ExitApplication = False
                    Case DialogResult.No
                        frm.Dispose()
                        e.ExitApplication = True
                End Select
            Catch
                ' If even the fallback dialog fails, the application is told to exit.
                e.ExitApplication = True
            End Try
        End Try
    End Sub

    Private Sub MyApplication_NetworkAvailabilityChanged(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs) Handles Me.NetworkAvailabilityChanged
        Dim msg As String = String.Empty
        ' Logs either that the internet is reachable or the reason text returned by the connection
        ' check.
        If Programma.ConnessoInternet(False, msg) Then
            LogWriter.Log.WriteMessage("NetworkAvailabilityChanged: connesso a internet", Diagnostics.TraceEventType.Information)
        Else
            LogWriter.Log.WriteMessage("NetworkAvailabilityChanged: " & msg, Diagnostics.TraceEventType.Information)
        End If
    End Sub

    ''' <summary>
    ''' Repeats the startup licence gate for a new launch attempt and likewise ends the process when
    ''' an update is pending.
    ''' </summary>
    Private Sub MyApplication_StartupNextInstance(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
        If Obrerel.Abilitazione32.ClGestioneAbi32.GetLicenzaInAggiornamento Then
            Dim ris As Boolean = False
            Dim msg As String = ""
            If Programma.ConnessoInternet(ris, msg) Then
                Abilitazione.AvviaLicenza(True, True)
            Else
                MsgBox("Per continuare è necessaria una connessione ad internet", MsgBoxStyle.Exclamation, "Attenzione")
            End If
            End
        End If
    End Sub
End Class
End Namespace
