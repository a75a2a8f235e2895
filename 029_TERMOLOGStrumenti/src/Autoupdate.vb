' Checks whether newer application or template updates exist on the update server and starts
' template downloads, keeping its state in small text files in the autoupdate and templates
' folders. AggiornamentoDisponibile runs four guards in order: the trial check, the server block
' flag from Bloccato, the local block file from BloccatoDaUtente and an internet check. It then
' compares the downloaded server version with the installed one. Version files hold text whose
' part before the first dot is compared as an integer. ScriviVersioneInDownload,
' EsisteVersioneInDownload and EliminaVersioneInDownload write, read and remove a two-line record
' of a version and a job. Every routine except EliminaVersioneInDownload runs under On Error
' Resume Next, so a failure falls through to the default result instead of raising.
Imports System.IO
Public Class Autoupdate
    ''' <summary>
    ''' File names are appended directly to this base by Bloccato and AggiornamentoDisponibile, so
    ''' it must keep its trailing slash.
    ''' </summary>
    Public Const URL_Autoupdate As String = "https://s3-eu-west-1.amazonaws.com/ralvalin/autoupdate/epix15/"
    Public Const URL_SCHEMI As String = "https://ralvalin.s3.eu-west-1.amazonaws.com/autoupdate/epix15/"

    Public Shared Sub MostraNovita()
        On Error Resume Next
        ' Using disposes the form once the modal dialog closes, and any error while showing it is
        ' swallowed.
        Using F As New frmNovitaAutoupdate
            F.ShowDialog()
        End Using
    End Sub

    'QUESTA ROUTINE SCARICA LE TEMPLATES EMBEDDED DI EPIX
    Public Shared Sub AggiornaTemplates()
        On Error Resume Next
        Dim BooApri As Boolean = False
        Dim Testo As String = ""
        ' When the machine is offline, nothing is compared or downloaded.
        If Programma.ConnessoInternet(BooApri, Testo) = False Then Exit Sub
        Dim FiDTA_IN As String = IO.Path.Combine(Programma.Folder_Templates(), "versione_templates_epix_attuale.txt")
        Dim FiDTA_OUT As String = IO.Path.Combine(Programma.Folder_Templates(), "versione_templates_epix.txt")
        If Not File.Exists(FiDTA_IN) Then
            ' Seeds the local template version with "1" on first run, so a server file holding any
            ' other number triggers the offer.
            My.Computer.FileSystem.WriteAllText(FiDTA_IN, "1", False)
        End If
        ' The server-side version file is never downloaded by this routine, so without it already
        ' in the templates folder the routine stops here.
        If Not (File.Exists(FiDTA_IN) AndAlso File.Exists(FiDTA_OUT)) Then Exit Sub
        Dim versione_PC As String = File.ReadAllText(FiDTA_IN)
        Dim Versione_Server As String = File.ReadAllText(FiDTA_OUT)

        If Not (IsNumeric(versione_PC) AndAlso IsNumeric(Versione_Server)) Then Exit Sub
        ' This is a plain string comparison, so any difference triggers the offer, not only a
        ' higher server number; "2" and "02" also count as different.
        If versione_PC = Versione_Server Then Exit Sub

        If MsgBox(My.Resources.Sono_presenti_degli_aggiorname, vbQuestion + vbYesNo, "TERMOLOG") = vbYes Then
            Const Downloads = "https://s3-eu-west-1.amazonaws.com/ralvalin/autoupdate/epix15/TERMOLOG_11_UPDATE_TEMPLATES.zip"
            Dim localPath As String

            Dim Folder As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin")
            If Directory.Exists(Folder) = False Then Directory.CreateDirectory(Folder)
            localPath = Path.Combine(Folder, "TERMOLOG_11_UPDATE_TEMPLATES.zip")
            File.Delete(localPath)
            ' Clears any error left by the delete, so the check after Process.Start reflects only
            ' the launch of the helper.
            Err.Clear()

            Dim Proc As Process
            Dim ProcessInfo As New ProcessStartInfo
            ' The helper receives the zip URL, the local path in quotes because Documents paths
            ' can contain spaces, and the job name TEMPLATES.
            ProcessInfo.Arguments = Downloads & " """ & localPath & """ " & "TEMPLATES"
            ProcessInfo.FileName = Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.DownloaderH.exe")
            Proc = Process.Start(ProcessInfo)
            If Err.Number <> 0 OrElse Proc Is Nothing Then
                LogWriter.Log.WriteMessage(String.Format("AUTOUPDATE: TEMPLATES. {0}", Err.Description), TraceEventType.Error)
                Exit Sub
            End If
            ' Blocks until the helper exits; its exit code is not read before the completion
            ' message is shown.
            Proc.WaitForExit()
            Proc.Dispose()
            Proc = Nothing
            ProcessInfo = Nothing
            MsgBox(My.Resources.Aggiornamento_scaricato_e_inst, MsgBoxStyle.Information, "TERMOLOG")
        End If

    End Sub


    ''' <summary>
    ''' Only the presence of bloccato.txt in the autoupdate folder matters; its content is ignored.
    ''' </summary>
    Public Shared Function BloccatoDaUtente() As Boolean
        On Error Resume Next
        Dim FiDTA As String = IO.Path.Combine(Programma.Folder_Autoupdate(), "bloccato.txt")
        If IO.File.Exists(FiDTA) Then Return True
        Return False
    End Function

    Public Shared Function Bloccato() As Boolean
        On Error Resume Next
        Dim BooApri As Boolean = False
        Dim Testo As String = ""
        ' When offline this returns False, so a server-side block applies only while the server is
        ' reachable.
        If Programma.ConnessoInternet(BooApri, Testo) = False Then Return False
        Dim FIDTA As String = IO.Path.Combine(Programma.Folder_My(True), "bloccato.txt")
        ' Deleting the old copy first means a failed download leaves no file, and the result is
        ' False rather than a stale value.
        If IO.File.Exists(FIDTA) Then IO.File.Delete(FIDTA)
        My.Computer.Network.DownloadFile(URL_Autoupdate & "bloccato.txt", FIDTA)
        ' Only the exact text "1" blocks; "1" followed by a line break does not.
        If IO.File.Exists(FIDTA) AndAlso IO.File.ReadAllText(FIDTA) = "1" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Prefers VersioneAggiornamento.txt, falls back to the trial file, and defaults to "1". It
    ''' keeps the text before the first dot, so "15.3" becomes "15"; the text is not otherwise
    ''' checked as numeric.
    ''' </summary>
    Public Shared Function numeroVersione() As String
        On Error Resume Next
        Dim qualeVersione As String = "1"
        Dim data As String = IO.Path.Combine(Programma.Folder_Autoupdate(), "VersioneAggiornamento.txt")
        If IO.File.Exists(data) Then
            qualeVersione = IO.File.ReadAllText(data)
        Else
            data = IO.Path.Combine(Programma.Folder_Autoupdate(), "VersioneAggiornamentoProva.txt")
            If IO.File.Exists(data) Then qualeVersione = IO.File.ReadAllText(data)
        End If
        If qualeVersione <> "" AndAlso qualeVersione.Contains(".") Then qualeVersione = qualeVersione.Split("."c)(0)
        Return qualeVersione
    End Function

    ''' <summary>
    ''' Reads the server version that AggiornamentoDisponibile stores as
    ''' NuovaVersioneAggiornamento.txt, trimmed the same way.
    ''' </summary>
    Public Shared Function numeroNuovaVersione() As String
        On Error Resume Next
        Dim qualeVersione As String = "1"
        Dim data As String = IO.Path.Combine(Programma.Folder_Autoupdate(), "NuovaVersioneAggiornamento.txt")
        If IO.File.Exists(data) Then qualeVersione = IO.File.ReadAllText(data)
        If qualeVersione <> "" AndAlso qualeVersione.Contains(".") Then qualeVersione = qualeVersione.Split("."c)(0)
        Return qualeVersione
    End Function

    ''' <summary>
    ''' Line one must be an integer and line two the job. With a non-numeric first line or a single
    ''' line, the failing assignment is skipped and the result is still True, with that ByRef
    ''' argument left unchanged.
    ''' </summary>
    Public Shared Function EsisteVersioneInDownload(ByRef versione As Integer, ByRef job As String) As Boolean
        On Error Resume Next
        Dim File As String = IO.Path.Combine(Programma.Folder_Autoupdate(), "VersioneInDownload.txt")
        If Not IO.File.Exists(File) Then Return False
        Dim Righe() As String = IO.File.ReadAllLines(File)
        versione = CInt(Righe(0))
        job = Righe(1)
        Return True
    End Function

    Public Shared Sub ScriviVersioneInDownload(ByVal versione As Integer, ByVal job As String)
        On Error Resume Next
        Dim File As String = IO.Path.Combine(Programma.Folder_Autoupdate(), "VersioneInDownload.txt")
        If IO.File.Exists(File) Then IO.File.Delete(File)
        IO.File.WriteAllLines(File, New String() {CStr(versione), job})
    End Sub

    ''' <summary>
    ''' Without an error handler, a failed delete raises to the caller.
    ''' </summary>
    Public Shared Sub EliminaVersioneInDownload()
        Dim File As String = IO.Path.Combine(Programma.Folder_Autoupdate(), "VersioneInDownload.txt")
        If IO.File.Exists(File) Then IO.File.Delete(File)
    End Sub


    Public Shared Function AggiornamentoDisponibile() As Boolean
        On Error Resume Next

        ' The server block is checked before the user block; Bloccato performs its own internet
        ' check.
        If Programma.IsProva = True Then Return False
        If Bloccato() = True Then Return False

        If BloccatoDaUtente() = True Then Return False

        Dim BooApri As Boolean = False
        Dim Testo As String = ""
        If Programma.ConnessoInternet(BooApri, Testo) = False Then Return False
        ' Clears any leftover error so the check after the download reflects only the download.
        Err.Clear()


        Dim nomePressoAmazonServer As String = IO.Path.Combine(Programma.Folder_Autoupdate(), "NuovaVersioneAggiornamento.txt")
        If IO.File.Exists(nomePressoAmazonServer) Then IO.File.Delete(nomePressoAmazonServer)
        ' The server version is saved as NuovaVersioneAggiornamento.txt, which numeroNuovaVersione
        ' reads later; the old copy is deleted first so a failed download cannot leave a stale
        ' value.
        My.Computer.Network.DownloadFile(URL_Autoupdate & "VersioneAggiornamento.txt", nomePressoAmazonServer)
        If Err.Number <> 0 Then
            LogWriter.Log.WriteMessage(String.Format("AUTOUPDATE: DOWNLOAD VersioneAggiornamento.txt. {0}", Err.Description), TraceEventType.Error)
            Return False
        End If
        Err.Clear()
        Dim versionePresso_SERVER As String = IO.File.ReadAllText(nomePressoAmazonServer)
        If versionePresso_SERVER <> "" AndAlso versionePresso_SERVER.Contains(".") Then versionePresso_SERVER = versionePresso_SERVER.Split("."c)(0)

        ' The installed version is looked up first in the program directory, then in the
        ' autoupdate folder, and defaults to "1".
        nomePressoAmazonServer = IO.Path.Combine(My.Application.Info.DirectoryPath, "VersioneAggiornamento.txt")
        If Not IO.File.Exists(nomePressoAmazonServer) Then
            nomePressoAmazonServer = IO.Path.Combine(Programma.Folder_Autoupdate(), "VersioneAggiornamento.txt")
        End If
        Dim versionePresso_Locale As String = "1"
        If IO.File.Exists(nomePressoAmazonServer) Then versionePresso_Locale = IO.File.ReadAllText(nomePressoAmazonServer)
        If versionePresso_Locale <> "" AndAlso versionePresso_Locale.Contains(".") Then versionePresso_Locale = versionePresso_Locale.Split("."c)(0)


        LogWriter.Log.WriteMessage(String.Format("AUTOUPDATE: Version installed={0}, versione available on-line={1}", versionePresso_Locale, versionePresso_SERVER), TraceEventType.Information)
        ' For example, server "16.2" becomes 16 and local "15" stays 15, so the result is True.
        ' Equal values or any non-numeric text give False.
        If IsNumeric(versionePresso_SERVER) AndAlso IsNumeric(versionePresso_Locale) AndAlso (CInt(versionePresso_SERVER) > CInt(versionePresso_Locale)) Then
            Return True
        Else
            'In tutti gli altri casi
            Return False
        End If

    End Function

End Class
