' Starts an external program either bare or with an XML file and a TRM file. With the files, it
' waits for the program to close and reports through salvato whether it exited with code zero,
' which callers treat as "saved". Here VerificaInstallazione runs without the trial offer, and
' PercorsoEseguibile then resolves the executable inside the installation it found. A shared
' version check, which needs no instance, decides whether an update is due and clears an update
' marker file when it is.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Public Class gestioneFileCilas
    Inherits gestioneFileLogical

    Protected Overrides ReadOnly Property NomeProgramma As String
        Get
            Return "CILAS110"
        End Get
    End Property

    Protected Overrides ReadOnly Property DownloaderProva As String
        Get
            Return "Downloader_TRIAL_CILAS110.zip"
        End Get
    End Property

    Protected Overrides ReadOnly Property CartellaOperativo As String
        Get
            Return "CILAS110"
        End Get
    End Property

    Protected Overrides ReadOnly Property CartellaProva As String
        Get
            Return "Prova CILAS110"
        End Get
    End Property

    Protected Overrides ReadOnly Property SubKeyOperativo As String
        Get
            Return "{3CB9625F-FEAA-407F-A63A-AFCB4B8B08E5}"
        End Get
    End Property

    Protected Overrides ReadOnly Property SubKeyProva As String
        Get
            Return "{BAC902CB-65AB-4A25-A38B-73C620FA420F}"
        End Get
    End Property

    Public Shared Function NecessitaAggiornamento() As Boolean
        On Error Resume Next

        'ottengo la versione dell'installer
        Dim gf As New gestioneFileSchedulog

        ' The version is read through a gestioneFileSchedulog instance, so the version files under
        ' that class's NomeProgramma folder are the ones consulted.
        Dim strVersione As String = gf.numeroVersione
        ' numeroVersione returns "0" when no version file exists and keeps only the text before
        ' the first dot; empty or non-numeric text means no update.
        If String.IsNullOrEmpty(strVersione) OrElse IsNumeric(strVersione) = False Then Return False

        Dim nVersione As Integer = CInt(strVersione)
        If nVersione = 0 Then Return False

        ' Example: a version file reading "16.4" gives "16", and 17 > 16 makes this True; a file
        ' reading "17.0" gives 17 and False.
        NecessitaAggiornamento = (17 > nVersione)
        If NecessitaAggiornamento Then
            'rimuovo il file di backup, in modo che vada scaricato nuovamente, allineato con lo script installer
            Dim BackupZipOk As String = IO.Path.Combine(Programma.Folder_MyRalvaLin, "SCHEDULOG_3_UPDATE.zip.ok")
            If IO.File.Exists(BackupZipOk) Then IO.File.Delete(BackupZipOk)
        End If

        Return NecessitaAggiornamento

    End Function

    Public Function ApriCILAS() As Boolean

        On Error Resume Next

        If VerificaInstallazione() Then

            Dim pathEseguibile As String = PercorsoEseguibile("Cilas110.exe")
            If pathEseguibile <> "" Then
                ' Clearing first means only a failure of Process.Start, trapped by resume-next,
                ' can make the returned value False.
                Err.Clear()
                Process.Start(pathEseguibile)
                Return Err.Number = 0
            End If
        End If

        Return False

    End Function

    Public Function ApriCILAS(ByVal fileXML As String, ByVal fileTRM As String, ByRef salvato As Boolean) As Boolean

        On Error Resume Next
        ' Only the XML path is checked; the TRM path is passed on as given. On this early return,
        ' salvato keeps the caller's value.
        If (String.IsNullOrEmpty(fileXML) OrElse IO.File.Exists(fileXML) = False) Then Return False

        If VerificaInstallazione() Then
            Return AvviaCilas(fileXML, fileTRM, salvato)
        End If

        Return False

    End Function

    Private Function AvviaCilas(ByVal file As String, ByVal filetrm As String, ByRef salvato As Boolean) As Boolean

        On Error Resume Next
        ' Reset first, so a failed start or a missing executable always reports not saved.
        salvato = False

        Dim pathEseguibile As String = PercorsoEseguibile("Pratiche.exe")
        If pathEseguibile <> "" Then

            Dim myProcess As New Process()
            myProcess.StartInfo.FileName = pathEseguibile
            ' Command line: both paths in quotes, followed by the literal word termolog, e.g.
            ' "C:\a.xml" "C:\a.trm" termolog.
            myProcess.StartInfo.Arguments = """" & file & """ """ & filetrm & """ termolog"
            Err.Clear()
            myProcess.Start()
            If Err.Number <> 0 Then
                myProcess.Dispose()
                Return False
            End If

            ' Blocks the calling thread until the program exits. True is returned whenever the
            ' process started, whatever its exit code; only salvato reflects the exit code.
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
