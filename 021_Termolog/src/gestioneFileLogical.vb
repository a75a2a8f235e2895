' Base class for types that locate, offer to install, and launch an external Windows program
' described by a few overridden constants. VerificaInstallazione probes the Uninstall registry
' keys and records the InstallSource value of the first key found. PercorsoEseguibile then looks
' for the executable in that folder and, failing that, in named folders under the program
' directories. When nothing is installed, InstallaProva can download a zipped setup, extract it,
' run it and wait for it to finish. numeroVersione reads a version text file from the documents
' folder, independently of the registry.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports RensaTra

Public MustInherit Class gestioneFileLogical

    ''' <summary>
    ''' These Uninstall paths are joined with SubKeyOperativo or SubKeyProva; the first is read in
    ''' the 32-bit registry view and the second in the 64-bit view.
    ''' </summary>
    Protected Const KEY_UNINSTALL_X32 As String = "SOFTWARE\WOW6432Node\Microsoft\Windows\CurrentVersion\Uninstall\"
    Protected Const KEY_UNINSTALL_X64 As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\"

    ''' <summary>
    ''' Set only by VerificaInstallazione through its backing field and kept for the life of the
    ''' instance. PercorsoEseguibile can therefore use it only after a verification on the same
    ''' object, and it skips the value when it is Nothing or empty.
    ''' </summary>
    Protected ReadOnly Property InstallSource As String

    Sub New()
        ' NomeProgramma is called here, before any derived constructor body runs, so overrides
        ' must return constants. Example: NomeProgramma "X" gives a fixed documents subfolder
        ' followed by "PROVA X".
        PercorsoSetupProva = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin")
        PercorsoSetupProva = IO.Path.Combine(PercorsoSetupProva, "PROVA " & NomeProgramma)
    End Sub

    ''' <summary>
    ''' Used in this constructor, in user messages and in the version file path.
    ''' </summary>
    Protected MustOverride ReadOnly Property NomeProgramma As String

    Protected MustOverride ReadOnly Property DownloaderProva As String

    Protected MustOverride ReadOnly Property CartellaOperativo As String

    Protected MustOverride ReadOnly Property CartellaProva As String

    Protected MustOverride ReadOnly Property SubKeyOperativo As String

    Protected MustOverride ReadOnly Property SubKeyProva As String

    ''' <summary>
    ''' Base address to which DownloaderProva is appended; overrides may extend it with a subfolder.
    ''' </summary>
    Protected Overridable ReadOnly Property URL_PROVA As String = "https://downloads.example/trial/"

    Protected ReadOnly Property PercorsoSetupProva As String

    Protected Overridable Function VerificaInstallazione(Optional installaProva As Boolean = False) As Boolean

        On Error Resume Next

        ' Search order: the 32-bit view before the 64-bit view, and within each the operative key
        ' before the trial key. The first key that opens ends the search with True.
        Using basekey As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry32)

            Using chiaveOperativo As Microsoft.Win32.RegistryKey = basekey.OpenSubKey(KEY_UNINSTALL_X32 & SubKeyOperativo)
                If chiaveOperativo IsNot Nothing Then
                    _InstallSource = CStr(chiaveOperativo.GetValue("InstallSource"))
                    Return True
                End If
            End Using

            Using chiaveProva As Microsoft.Win32.RegistryKey = basekey.OpenSubKey(KEY_UNINSTALL_X32 & SubKeyProva)
                If chiaveProva IsNot Nothing Then
                    _InstallSource = CStr(chiaveProva.GetValue("InstallSource"))
                    Return True
                End If
            End Using

        End Using

        Using basekey As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry64)

            Using chiaveOperativo As Microsoft.Win32.RegistryKey = basekey.OpenSubKey(KEY_UNINSTALL_X64 & SubKeyOperativo)
                If chiaveOperativo IsNot Nothing Then
                    _InstallSource = CStr(chiaveOperativo.GetValue("InstallSource"))
                    Return True
                End If
            End Using


            Using chiaveProva As Microsoft.Win32.RegistryKey = basekey.OpenSubKey(KEY_UNINSTALL_X64 & SubKeyProva)
                If chiaveProva IsNot Nothing Then
                    _InstallSource = CStr(chiaveProva.GetValue("InstallSource"))
                    Return True
                End If
            End Using

        End Using

        ' The trial is offered only when no key was found and the caller asked for it; any answer
        ' other than Yes returns False.
        If installaProva Then

            If MsgBox($"{NomeProgramma} non risulta installato.{vbCrLf}Installare la versione di prova del software {NomeProgramma}?", MsgBoxStyle.YesNo, My.Resources.Attenzione) <> MsgBoxResult.Yes Then Return False

            ' This returns InstallaProva's result, which is True once the setup has run and
            ' closed, not a check that the keys now exist.
            Return Me.InstallaProva()

        End If

        Return False

    End Function

    Protected Overridable Function InstallaProva() As Boolean

        Const ConnessioneInternet As Boolean = True
        Dim InternetDisponibile As Boolean
        Dim risposta As String = ""

        'verifico se c'è connessione internet
        InternetDisponibile = Programma.ConnessoInternet(ConnessioneInternet, risposta)
        ' Without a connection, no files are touched and False is returned without a message.
        If Not InternetDisponibile Then Return False

        If Not IO.Directory.Exists(PercorsoSetupProva) Then IO.Directory.CreateDirectory(PercorsoSetupProva)

        Dim DestinationZipPath = IO.Path.Combine(PercorsoSetupProva, DownloaderProva)
        ' Any archive and setup left from an earlier attempt are removed, so extraction and launch
        ' use only the new download.
        If IO.File.Exists(DestinationZipPath) Then IO.File.Delete(DestinationZipPath)

        ' The setup is expected inside the archive under the same base name, e.g. A.zip gives
        ' A.exe in the same folder.
        Dim DestinationExePath = DestinationZipPath.Replace(".zip", ".exe")
        If IO.File.Exists(DestinationExePath) Then IO.File.Delete(DestinationExePath)

        Try

            Dim client As Net.WebClient = New Net.WebClient()
            client.DownloadFile(New Uri($"{URL_PROVA}{DownloaderProva}"), DestinationZipPath)
            client.Dispose()

            Strumenti.Zip.Decomprimi2(PercorsoSetupProva, ".zip", DestinationZipPath, True, False, Nothing)

            MessageBox.Show(My.Resources.trv_Download_completato_avvio_il_setup)

            ' Blocks until the setup closes, then deletes it; True follows whenever it ran and
            ' closed.
            Dim myprocess As Process = Process.Start(DestinationExePath)
            myprocess.WaitForExit()

            If IO.File.Exists(DestinationExePath) Then IO.File.Delete(DestinationExePath)

            Return True

        Catch ex As Exception
            MsgBox(My.Resources.trv_Si_e_verificato_un_errore_nel_download, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Return False
        End Try

    End Function

    Protected Overridable Function PercorsoEseguibile(ByVal nomeEseguibile As String) As String

        On Error Resume Next

        ' An empty string is the not-found signal that every caller tests for.
        If String.IsNullOrEmpty(nomeEseguibile) Then Return String.Empty

        Dim CartellaInstallazione As String
        Dim PathEseguibile As String

        'verifico prima se è stata salvata la posizione della cartella di installazione
        If Me.InstallSource IsNot Nothing AndAlso String.IsNullOrEmpty(Me.InstallSource) = False Then

            CartellaInstallazione = Me.InstallSource
            PathEseguibile = System.IO.Path.Combine(CartellaInstallazione, nomeEseguibile)
            If IO.Directory.Exists(CartellaInstallazione) AndAlso IO.File.Exists(PathEseguibile) Then Return PathEseguibile

        End If

        'programma operativo

        If String.IsNullOrEmpty(Me.CartellaOperativo) = False Then

            CartellaInstallazione = IO.Path.Combine(Programma.Folder_Programmi, CartellaOperativo)
            PathEseguibile = IO.Path.Combine(CartellaInstallazione, nomeEseguibile)
            If IO.Directory.Exists(CartellaInstallazione) AndAlso IO.File.Exists(PathEseguibile) Then Return PathEseguibile

            CartellaInstallazione = IO.Path.Combine(Strumenti.Programma.Folder_Programmix86, CartellaOperativo)
            PathEseguibile = IO.Path.Combine(CartellaInstallazione, nomeEseguibile)
            If IO.Directory.Exists(CartellaInstallazione) AndAlso IO.File.Exists(PathEseguibile) Then Return PathEseguibile

        End If

        'programma prova

        If String.IsNullOrEmpty(Me.CartellaProva) = False Then

            CartellaInstallazione = IO.Path.Combine(Programma.Folder_Programmi, CartellaProva)
            PathEseguibile = IO.Path.Combine(CartellaInstallazione, nomeEseguibile)
            If IO.Directory.Exists(CartellaInstallazione) AndAlso IO.File.Exists(PathEseguibile) Then Return PathEseguibile

            CartellaInstallazione = IO.Path.Combine(Strumenti.Programma.Folder_Programmix86, CartellaProva)
            PathEseguibile = IO.Path.Combine(CartellaInstallazione, nomeEseguibile)
            If IO.Directory.Exists(CartellaInstallazione) AndAlso IO.File.Exists(PathEseguibile) Then Return PathEseguibile

        End If

        Return String.Empty

    End Function

    Public Overridable Function numeroVersione() As String

        On Error Resume Next

        ' Stays "0" when neither file exists; the update checks treat 0 as unknown and return
        ' False.
        Dim versione As String = "0"

        'provo a leggerlo dal file txt di aggiornamento

        Dim fileversione As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, $"My {Me.NomeProgramma}", "Autoupdate", "VersioneAggiornamento.txt")

        If IO.File.Exists(fileversione) Then

            versione = IO.File.ReadAllText(fileversione)

        Else

            fileversione = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, $"My {Me.NomeProgramma}", "Autoupdate", "VersioneAggiornamentoProva.txt")

            If IO.File.Exists(fileversione) Then versione = IO.File.ReadAllText(fileversione)

        End If

        ' Keeps the text before the first dot, so "16.2.1" becomes "16"; text with no dot is
        ' returned whole.
        If versione <> "" AndAlso versione.Contains(".") Then versione = versione.Split(Chr(46))(0)

        Return versione

    End Function

End Class
