' Handles the application's lifecycle events. Startup runs a fixed chain of checks before the main
' form appears: pending license update, onboarding file, cleanup of an empty spotlight list,
' culture and logging setup, then activation in NuovbaABI. Any of these checks can end the process
' with End. A later launch hands its file argument to the running main form. Unhandled exceptions
' go down one of three paths chosen by exception type, and the user's dialog choice decides
' whether the app keeps running.
Imports System
Imports System.IO
Imports LOGICAL.Abilitazione32
Imports System.Globalization
Imports TERMOLOG.Strumenti


Namespace My
    Partial Friend Class MyApplication

        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown
            'Application termination code goes here
        End Sub

        ''' <summary>
        ''' Receives the command line of a later launch. On Error Resume Next means a failing
        ''' attribute lookup or open moves on to the next statement instead of raising in the
        ''' running instance.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            On Error Resume Next
            ' Only the first argument is treated as a file path; any further arguments are
            ' ignored.
            If e.CommandLine.Count > 0 Then
                TERMOLOG.Strumenti.LogWriter.Log.WriteMessage("STARTUP: StartupNextInstance", TraceEventType.Information)
                ' Masks the ReadOnly bit out of the attributes; a nonzero result converts to True
                ' and the user is warned, but the file is opened in both cases.
                If (My.Computer.FileSystem.GetFileInfo(e.CommandLine(0)).Attributes And IO.FileAttributes.ReadOnly) Then
                    Dim nomefile As String = System.IO.Path.GetFileName(e.CommandLine(0))

                    MsgBox(My.Resources.Attenzione_il_file & nomefile & My.Resources._è_stato_aperto_in_sola_lettur, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, My.Resources.Attenzione)
                    TERMOLOG.Strumenti.LogWriter.Log.WriteMessage("STARTUP: StartupNextInstance, READONLY FILE", TraceEventType.Information)
                End If
                ' Passes the path to the main form, which must be a frmMain15 for the cast to
                ' succeed.
                DirectCast(MainForm, frmMain15).IO_ApriFileDaNome(e.CommandLine(0), True)

                TERMOLOG.Strumenti.LogWriter.Log.WriteMessage($"MAIN: StartupNextInstance, CommandLine [{e.CommandLine(0)}]", TraceEventType.Information)
            End If
        End Sub


        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Dim IsProva As Boolean = Programma.IsProva

            ' The exception is logged before any dialog, so a record exists even if the dialogs
            ' below fail.
            TERMOLOG.Strumenti.LogWriter.Log.WriteMessage("CRASH: " + e.Exception.ToString, TraceEventType.Information)
            Try
                ' Missing method or member exceptions show the UAC form in crash mode and keep the
                ' application running.
                If TypeOf e.Exception Is MissingMethodException _
                Or TypeOf e.Exception Is MissingMemberException Then
                    Dim UACForm As New TERMOLOG.Strumenti.frmUAC(TERMOLOG.Strumenti.frmUAC.E_TIPODIERRORE.Crash)
                    UACForm.ShowDialog()
                    e.ExitApplication = False
                ElseIf TypeOf e.Exception Is System.Configuration.ConfigurationException Then
                    MsgBox(My.Resources.Attenzione_ho_rilevato_un_prob, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, My.Resources.Attenzione)
                    ' Builds the per-user settings folder path under LocalApplicationData, which
                    ' is then moved aside so the next start begins without the faulty
                    ' configuration.
                    Dim ss As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                    ss = System.IO.Path.Combine(ss, "Ralvalin")
                    ' The settings folder is renamed with a ".old" suffix rather than deleted
                    ' (an earlier ".old" folder gives way to it), and the program then exits.
                    If System.IO.Directory.Exists(ss & ".old") Then System.IO.Directory.Delete(ss & ".old", True)
                    Rename(ss, ss & ".old")
                    e.ExitApplication = True
                Else
                    ' Any other exception fills frmCrash with a text report; source, base
                    ' exception, target site and stack trace are each appended only when present.
                    Dim frm As New TERMOLOG.Strumenti.frmCrash(IsProva)
                    frm.Eccezione = e.Exception
                    frm.Errore = "ERROR: " + vbCrLf + Err.Description + vbCrLf + vbCrLf + "MESSAGE: " + vbCrLf + e.Exception.Message
                    If Not e.Exception.Source Is Nothing Then frm.Errore &= vbCrLf + vbCrLf + "SOURCE: " + vbCrLf + e.Exception.Source
                    If Not e.Exception.GetBaseException Is Nothing Then frm.Errore &= vbCrLf + vbCrLf + "BASE EXCEPTION: " + vbCrLf + e.Exception.GetBaseException.Message
                    If Not e.Exception.TargetSite Is Nothing Then frm.Errore &= vbCrLf + vbCrLf + "TARGET SITE: " + vbCrLf + e.Exception.TargetSite.ToString
                    If Not e.Exception.StackTrace Is Nothing Then frm.Errore &= vbCrLf + vbCrLf + "STACK TRACE: " + vbCrLf + e.Exception.StackTrace
                    frm.StackTrace = e.Exception.StackTrace
                    ' Ignore keeps the app alive and No ends it; any other result leaves
                    ' ExitApplication at its default value and the form undisposed.
                    Select Case frm.ShowDialog()
                        Case Windows.Forms.DialogResult.Ignore
                            frm.Dispose()
                            e.ExitApplication = False
                        Case Windows.Forms.DialogResult.No
                            frm.Dispose()
                            e.ExitApplication = True
                    End Select
                End If
            Catch exc As Exception
                ' If building the report itself throws, a bare crash form with a generic message
                ' gets the same Ignore/No handling; if even that fails, the app exits.
                Try
                    Dim frm As New TERMOLOG.Strumenti.frmCrash(IsProva)
                    frm.Errore = My.Resources.Eccezione_non_disponibile
                    Select Case frm.ShowDialog()
                        Case Windows.Forms.DialogResult.Ignore
                            frm.Dispose()
                            e.ExitApplication = False
                        Case Windows.Forms.DialogResult.No
                            frm.Dispose()
                            e.ExitApplication = True
                    End Select
                Catch
                    e.ExitApplication = True
                End Try

            End Try
        End Sub

        ''' <summary>
        ''' Opens KeyPath read-only only to test that it exists, closing the handle straight away so
        ''' the check leaves no key open.
        ''' </summary>
        Private Function DoesKeyExist(ByVal keySection As Microsoft.Win32.RegistryKey,
                             ByVal KeyPath As String) As Boolean
            Dim keySubkey As Microsoft.Win32.RegistryKey
            keySubkey = keySection.OpenSubKey(KeyPath, False)
            If keySubkey Is Nothing Then
                Return (False)
            Else
                keySubkey.Close()
                Return (True)
            End If
        End Function
        ''' <summary>
        ''' Appends the suffix to KeyPath, reads KeyName and turns each array element into a
        ''' character with Chr, so elements 65 and 66 give "AB". Late binding on FullName means a
        ''' missing value or non-array data throws and yields "" through the Catch, just as a
        ''' missing subkey does.
        ''' </summary>
        Private Function GetKeyValue_Binary(_00_01_10 As String, keySection As Microsoft.Win32.RegistryKey, KeyPath As String, KeyName As String) As String

            Dim KeySubkey As Microsoft.Win32.RegistryKey
            Dim FullName As Object
            Dim i As Integer
            Dim res As String
            Try
                KeySubkey = keySection.OpenSubKey(KeyPath & _00_01_10)
                If KeySubkey Is Nothing Then
                    Return ""
                Else
                    FullName = KeySubkey.GetValue(KeyName)
                    res = ""
                    For i = 0 To (FullName.getupperbound(0))
                        res = res & Chr(FullName(i))
                    Next
                    KeySubkey.Close()
                    Return res
                End If
            Catch ex As Exception
                Return ""
            End Try

        End Function
        ''' <summary>
        ''' Makes sure an email and password for activation exist for the current user; otherwise it
        ''' starts licensing and ends the process. Trial mode skips the whole check.
        ''' </summary>
        Private Sub NuovbaABI()
            On Error Resume Next
            Dim keyUser As Microsoft.Win32.RegistryKey
            Dim NomeChiave As String
            Dim emailForP As String = ""
            Dim passwordForP As String = ""

            ' insStar starts True and is cleared by each failing condition; only a False value at
            ' the end triggers the licensing launch.
            Dim insStar As Boolean = True

            NomeChiave = "Termolog"

            If Programma.IsProva = True Then
                Return
            End If

            ' The current-user key comes first. The .Default user key is consulted only when the
            ' current user has none, and its values are copied into the current user before being
            ' read.
            If DoesKeyExist(Microsoft.Win32.Registry.CurrentUser, "Software\RalvaLin\SoftActivate_" & NomeChiave) = True Then
                'legge dalla Hkey Current User
                LogWriter.Log.WriteMessage("STARTUP: lettura chiave CurrentUser.SoftActivate", TraceEventType.Information)

                keyUser = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\RalvaLin\SoftActivate_" & NomeChiave, True)
                If (keyUser Is Nothing) Then
                    keyUser.Close()
                    insStar = False
                End If

                If Not keyUser.GetValue("email") Is Nothing Then
                    If keyUser.GetValue("email").ToString <> "" Then
                        emailForP = Replace(keyUser.GetValue("email").ToString, " ", "").ToUpper
                    End If
                End If

                If Not keyUser.GetValue("Password") Is Nothing Then
                    passwordForP = keyUser.GetValue("Password").ToString
                End If

                ' Either value being empty counts as missing activation.
                If (emailForP = "" Or passwordForP = "") Then
                    insStar = False
                End If

            Else
                If DoesKeyExist(Microsoft.Win32.Registry.Users, ".Default\Software\RalvaLin\SoftActivate_" & NomeChiave) = True Then
                    'legge dalla Hkey users .Default
                    LogWriter.Log.WriteMessage("STARTUP: lettura chiave Users.SoftActivate", TraceEventType.Information)

                    CopyKeys(Microsoft.Win32.Registry.Users, Microsoft.Win32.Registry.CurrentUser, "Software\RalvaLin\SoftActivate_" & NomeChiave)

                    keyUser = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\RalvaLin\SoftActivate_" & NomeChiave, True)
                    If (keyUser Is Nothing) Then
                        keyUser.Close()
                        insStar = False
                    End If

                    If Not keyUser.GetValue("email") Is Nothing Then
                        If keyUser.GetValue("email").ToString <> "" Then
                            emailForP = Replace(keyUser.GetValue("email").ToString, " ", "").ToUpper
                        End If
                    End If

                    If Not keyUser.GetValue("Password") Is Nothing Then
                        passwordForP = keyUser.GetValue("Password").ToString
                    End If

                    If (emailForP = "" Or passwordForP = "") Then
                        insStar = False
                    End If

                Else
                    'avvia l'installer non parte mai lo startup perchè esce prima.
                    LogWriter.Log.WriteMessage("STARTUP: nessuna SoftActivate trovata", TraceEventType.Information)

                    insStar = False
                End If
            End If

            ' Licensing is started and End terminates at once, so startup never reaches the main
            ' form.
            If Not insStar Then
                LogWriter.Log.WriteMessage("STARTUP: AVVIO installazione.exe", TraceEventType.Information)

                TERMOLOG.Strumenti.Abilitazione.AvviaLicenza(True, False)

                End
            End If
        End Sub
        ''' <summary>
        ''' Copies each value of the source key into the destination, creating the destination key
        ''' if it is absent. ".Default\" is prepended only on the source side, so the source section
        ''' must be the Users hive. SetValue replaces same-named destination values. The function
        ''' returns True whenever it completes.
        ''' </summary>
        Private Function CopyKeys(ByVal keySectionOrig As Microsoft.Win32.RegistryKey, ByVal keySectionDest As Microsoft.Win32.RegistryKey, ByVal KeyPath As String) As Boolean
            'create new Key if not exist
            Dim keySubkeyNew, keySubkeyOrig As Microsoft.Win32.RegistryKey

            keySubkeyNew = keySectionDest.CreateSubKey(KeyPath)
            'open original key for copy
            keySubkeyOrig = keySectionOrig.OpenSubKey(".Default\" & KeyPath)

            Dim Key() As [String] = keySubkeyOrig.GetValueNames
            Dim ValueName As String
            For Each ValueName In Key
                Dim tipo As Object = keySubkeyOrig.GetValue(ValueName)
                keySubkeyNew.SetValue(ValueName, tipo)
            Next
            keySubkeyOrig.Close()
            keySubkeyNew.Close()
            Return True
        End Function

        ''' <summary>
        ''' Order matters: each failing check ends the process with End before logging and
        ''' activation run. On Error Resume Next lets a step that throws fall through to the next
        ''' one.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            On Error Resume Next

            ' With a license update pending, licensing runs only when online; otherwise the user
            ' is told a connection is needed. In both cases the app then ends.
            If ClGestioneAbi32.GetLicenzaInAggiornamento = True Then
                Dim FirstHostDescriptionInternet As Boolean = False
                Dim HostName As String = ""
                Dim ConnesoInternet As Boolean = Programma.ConnessoInternet(FirstHostDescriptionInternet, HostName)

                If ConnesoInternet = True Then
                    TERMOLOG.Strumenti.Abilitazione.AvviaLicenza(True, True)
                Else
                    MsgBox("Per continuare è necessaria una connessione ad internet", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground, "Attenzione")
                End If

                End
            End If

            Dim onbFile As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "onboarding.xml")
            ' A missing onboarding.xml in the INI folder starts onboarding and ends this process.
            If Not File.Exists(onbFile) Then
                TERMOLOG.Strumenti.Programma.Termolog_AvviaOnBoarding()
                End
            End If

            onbFile = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "filesSpotlights.xml")
            If File.Exists(onbFile) Then
                ' A zero-length filesSpotlights.xml is deleted; a non-empty one is left in place.
                If My.Computer.FileSystem.GetFileInfo(onbFile).Length = 0 Then
                    File.Delete(onbFile)
                End If
            End If

            ' Forces the Italian UI culture before logging starts, whatever the system language
            ' is.
            Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("it-IT")
            TERMOLOG.Strumenti.LogWriter.Log.WriteAvvio()
            TERMOLOG.Strumenti.LogWriter.Contatore.Start()

            ' The activation check runs last, after logging is running, so its messages reach the
            ' log.
            NuovbaABI()

        End Sub


        ''' <summary>
        ''' Reads the last-check stamp from the autoupdate folder and converts the text with the
        ''' current culture. If the file is absent, a fixed old date is returned. If the text cannot
        ''' be converted, Resume Next leaves data at its default, which is also far in the past.
        ''' </summary>
        Private Shared Function GetDataUltimoControllo() As Date
            On Error Resume Next
            GetDataUltimoControllo = New Date
            Dim pathControllo As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Autoupdate, "ultimocontrollo.txt")
            If IO.File.Exists(pathControllo) Then
                Dim data As Date = IO.File.ReadAllText(pathControllo)
                Return data
            Else
                Return CDate("31/10/1969")
            End If
        End Function

        ''' <summary>
        ''' Returns True once at least 10 minutes have passed since the stamp: 9 minutes gives
        ''' False, 10 gives True.
        ''' </summary>
        Private Shared Function ControlloPossibile() As Boolean
            On Error Resume Next
            Dim minuti As Long = DateDiff(DateInterval.Minute, GetDataUltimoControllo, Now)
            If minuti < 10 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Only logs the result. On a failed probe, it logs the string passed to ConnessoInternet,
        ''' which is empty unless that call fills it.
        ''' </summary>
        Private Sub MyApplication_NetworkAvailabilityChanged(sender As Object, e As Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs) Handles Me.NetworkAvailabilityChanged
            Dim stringaNotUsed As String = String.Empty
            If TERMOLOG.Strumenti.Programma.ConnessoInternet(False, stringaNotUsed) Then
                LogWriter.Log.WriteMessage("NetworkAvailabilityChanged: connesso a internet", TraceEventType.Information)
            Else
                LogWriter.Log.WriteMessage($"NetworkAvailabilityChanged: {stringaNotUsed}", TraceEventType.Information)
            End If
        End Sub

    End Class


End Namespace
