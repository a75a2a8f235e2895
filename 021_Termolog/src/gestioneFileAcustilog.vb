' Launches an external program that the base class finds through the registry and its install
' folders. The program can start bare or with a project file path as its argument. Both entry
' points first run VerificaInstallazione with the trial offer turned on. They then resolve the
' executable through PercorsoEseguibile, which prefers the InstallSource folder that verification
' records.
Imports TERMOLOG.Strumenti

Public Class gestioneFileAcustilog
    Inherits gestioneFileLogical

    Protected Overrides ReadOnly Property NomeProgramma As String
        Get
            Return "ACUSTILOG 2"
        End Get
    End Property

    Protected Overrides ReadOnly Property DownloaderProva As String
        Get
            Return "Downloader_TRIAL_ACUSTILOG.zip"
        End Get
    End Property

    Protected Overrides ReadOnly Property CartellaOperativo As String
        Get
            Return "ACUSTILOG 2"
        End Get
    End Property

    Protected Overrides ReadOnly Property CartellaProva As String
        Get
            Return "Prova Acustilog 2"
        End Get
    End Property

    ''' <summary>
    ''' Uninstall key names: the base class tries the operative key before this trial key in each
    ''' registry view.
    ''' </summary>
    Protected Overrides ReadOnly Property SubKeyOperativo As String
        Get
            Return "{72341A6C-D9D3-4671-A2EE-6E5A953C7E57}"
        End Get
    End Property

    Protected Overrides ReadOnly Property SubKeyProva As String
        Get
            Return "{32BE81D7-0554-4C50-B1B3-2DF9CD585FE6}"
        End Get

    End Property

    Public Sub ApriAcustilog()

        ' With resume-next, a failing Process.Start raises no error here, and the sub simply ends
        ' without telling the user.
        On Error Resume Next

        If (VerificaInstallazione(True)) Then

            Dim pathEseguibile As String = PercorsoEseguibile("Acustilog.exe")
            If String.IsNullOrEmpty(pathEseguibile) Then
                MsgBox($"Non trovo {NomeProgramma}, prova a reinstallarlo.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Else
                Process.Start(pathEseguibile)
            End If
        End If

    End Sub

    Public Sub ApriRelazioneInAcustilog(ByVal pathProgetto As String)

        On Error Resume Next

        ' An empty or missing project path ends the call before any install check, so no trial
        ' prompt is shown.
        If String.IsNullOrEmpty(pathProgetto) OrElse IO.File.Exists(pathProgetto) = False Then Exit Sub

        If (VerificaInstallazione(True)) Then

            Dim pathEseguibile As String = PercorsoEseguibile("Acustilog.exe")
            If String.IsNullOrEmpty(pathEseguibile) Then
                MsgBox($"Non trovo {NomeProgramma}, prova a reinstallarlo.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Else
                Process.Start(pathEseguibile, Chr(34) & pathProgetto)
            End If
        End If

    End Sub

End Class
