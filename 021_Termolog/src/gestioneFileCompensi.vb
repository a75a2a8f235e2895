' Starts a second external program, either bare or on a JSON file. With a file, it waits for the
' program so the caller learns from exit code zero whether the data were saved.
' Termolog_AvviaCompensi is the shared entry point: it chooses the plain or the file-based launch
' and turns a False result into a message box. The instance methods follow the base-class order:
' VerificaInstallazione first, then PercorsoEseguibile. The shared update check matches the one in
' gestioneFileCilas: it reads the version through gestioneFileSchedulog and deletes the update
' marker when the major version is below 17.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Public Class gestioneFileCompensi
    Inherits gestioneFileLogical

    Protected Overrides ReadOnly Property NomeProgramma As String
        Get
            Return "COMPENSI"
        End Get
    End Property

    Protected Overrides ReadOnly Property DownloaderProva As String
        Get
            Return "Downloader_TRIAL_COMPENSI.zip"
        End Get
    End Property

    Protected Overrides ReadOnly Property CartellaOperativo As String
        Get
            Return "COMPENSI"
        End Get
    End Property

    Protected Overrides ReadOnly Property CartellaProva As String
        Get
            Return "Prova COMPENSI"
        End Get
    End Property

    Protected Overrides ReadOnly Property SubKeyOperativo As String
        Get
            Return "{1E3056C6-BC8F-4A9C-A0C9-A62EB2FBEE46}"
        End Get
    End Property

    Protected Overrides ReadOnly Property SubKeyProva As String
        Get
            Return "{32BE81D7-0554-4C50-B1B3-2DF9CD585FE6}"
        End Get
    End Property

    Public Shared Function NecessitaAggiornamento() As Boolean

        On Error Resume Next

        'ottengo la versione dell'installer 
        Dim gf As New gestioneFileSchedulog
        Dim strVersione As String = gf.numeroVersione
        If String.IsNullOrEmpty(strVersione) OrElse IsNumeric(strVersione) = False Then Return False

        Dim nVersione As Integer = CInt(strVersione)
        If nVersione = 0 Then Return False

        ' Example: a version reading "9" gives 17 > 9, so True and the marker file is deleted;
        ' "0", empty or non-numeric text has already returned False above.
        NecessitaAggiornamento = (17 > nVersione)
        If NecessitaAggiornamento Then
            'rimuovo il file di backup, in modo che vada scaricato nuovamente, allineato con lo script installer
            Dim BackupZipOk As String = IO.Path.Combine(Programma.Folder_MyRalvaLin, "SCHEDULOG_3_UPDATE.zip.ok")
            If IO.File.Exists(BackupZipOk) Then IO.File.Delete(BackupZipOk)
        End If

        Return NecessitaAggiornamento

    End Function

    Public Shared Sub Termolog_AvviaCompensi(Optional ByVal fileJSON As String = "")

        Dim GestoreFile As New gestioneFileCompensi
        Dim OK As Boolean
        If String.IsNullOrEmpty(fileJSON) Then
            OK = GestoreFile.ApriCompensi()
        Else
            ' This check gives a specific message for a missing file; otherwise ApriCompensi would
            ' just return False and the not-installed message below would appear.
            If Not IO.File.Exists(fileJSON) Then
                MsgBox("Il file " & fileJSON & " non esiste", MsgBoxStyle.Information, My.Resources.Attenzione)
                Return
            End If
            ' A literal False passed ByRef goes in as a temporary, so the saved flag set by the
            ' launch is discarded here.
            OK = GestoreFile.ApriCompensi(fileJSON, False)
        End If

        ' Any False result, from either branch, leads to this same message.
        If Not OK Then
            MsgBox("Il programma COMPENSI 110 non è installato", MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

    End Sub

    Public Function ApriCompensi() As Boolean

        On Error Resume Next

        If VerificaInstallazione() Then

            Dim pathEseguibile As String = PercorsoEseguibile("Compensi.exe")
            If pathEseguibile <> "" Then
                ' Cleared first, so the returned flag reflects only whether Process.Start raised
                ' an error under resume-next.
                Err.Clear()
                Process.Start(pathEseguibile)
                Return Err.Number = 0
            End If
        End If

        Return False

    End Function

    Public Function ApriCompensi(ByVal fileJSON As String, ByRef salvato As Boolean) As Boolean

        On Error Resume Next
        ' On this early return, salvato is left as the caller passed it; AvviaCompensi resets it
        ' only once it is reached.
        If (String.IsNullOrEmpty(fileJSON) OrElse IO.File.Exists(fileJSON) = False) Then Return False

        If VerificaInstallazione() Then
            Return AvviaCompensi(fileJSON, salvato)
        End If

        Return False

    End Function

    Private Function AvviaCompensi(ByVal file As String, ByRef salvato As Boolean) As Boolean

        On Error Resume Next
        ' Reset before anything else, so every later return reports not saved unless the program
        ' exits with code zero.
        salvato = False

        Dim pathEseguibile As String = PercorsoEseguibile("Compensi.exe")

        If pathEseguibile <> "" Then

            Dim myProcess As New Process
            myProcess.StartInfo.FileName = pathEseguibile
            ' The second argument is the temporary folder named by
            ' HelperCompensi.SottoCartellaTemp, quoted like the file, e.g. "C:\x.json" "C:\tmp".
            myProcess.StartInfo.Arguments = """" & file & """ """ & Archivi.Compensi.HelperCompensi.SottoCartellaTemp & """"
            Err.Clear()
            myProcess.Start()
            ' A start failure trapped by resume-next shows up here; the process object is disposed
            ' and the caller gets False.
            If Err.Number <> 0 Then
                myProcess.Dispose()
                Return False
            End If

            ' Waits until the program closes. True means only that it started; salvato carries
            ' whether it exited with code zero.
            myProcess.WaitForExit()

            If myProcess.ExitCode = 0 Then
                'salvo e rileggo
                salvato = True
            End If

            myProcess.Dispose()
            Return True

        End If

        Return False

    End Function

End Class
