' Downloads an update file, validates what arrived, and either unpacks a zip into an installer
' executable and starts it or extracts the zip into the application folder, then closes the
' application. The Shown handler reads the command line and picks a mode: finish an already
' downloaded file, start an asynchronous download, or run two blocking downloads. AvviaDownload
' starts the WebClient transfer; its progress callback updates the estimate, and its completion
' callback calls downloadCompletato, which holds the post-download logic. Every outcome is
' reported to a web service under one GUID per form instance.
Imports Syncfusion
Imports Syncfusion.Compression
Imports Syncfusion.Compression.Zip
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.IO
Imports System.Net


Public Class frmAutoUpdate2
    Private Const nomeProgramma As String = "TERMOLOG"
    ''' <summary>
    ''' Shared by AvviaDownload and FormClosing, which checks IsBusy and cancels through this same
    ''' instance.
    ''' </summary>
    Private myWebClient As New WebClient

    Private Property pNomeFileScaricare As String
    Private Property pNomeFileLocale As String = ""
    Private Property pAzione As String = ""

    ''' <summary>
    ''' The stopwatch, event counter and accumulated milliseconds-per-byte together produce the
    ''' remaining-time estimate in the progress callback.
    ''' </summary>
    Private Property pStopWatch As Stopwatch
    Private Property pContatore As Long
    Private Property pSeme As Double
    ''' <summary>
    ''' Created once per form, so the marker file and every service record from one run carry the
    ''' same id.
    ''' </summary>
    Private Property pGUIDDownload As String = Guid.NewGuid.ToString
    Private Property pCodiceCliente As String

    ''' <summary>
    ''' When the network is down, shows a message and exits the application without starting
    ''' anything.
    ''' </summary>
    Private Sub AvviaDownload()
        On Error Resume Next


        If My.Computer.Network.IsAvailable Then

            ' With no local path given, the downloaded file keeps the URL's file name inside the
            ' application's folder under My Documents, for example a URL ending in setup.zip
            ' becomes that folder plus setup.zip.
            If pNomeFileLocale = "" Then
                pNomeFileLocale = System.IO.Path.GetFileName(pNomeFileScaricare)
                pNomeFileLocale = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "Fabrikam Apps\TERMOLOG\" & pNomeFileLocale)

            End If

            ' Started before the transfer so that elapsed time covers the whole download, both for
            ' the estimate and for the reported timings.
            pStopWatch = Stopwatch.StartNew

            Dim pPerCreare As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "Fabrikam Apps\TERMOLOG")
            If Not Directory.Exists(pPerCreare) Then Directory.CreateDirectory(pPerCreare)

            AddHandler myWebClient.DownloadFileCompleted, AddressOf DownloadFileCallback_Terminato
            AddHandler myWebClient.DownloadProgressChanged, AddressOf DownloadProgressCallback_Avanzamento

            ' Returns immediately; the rest of the work happens in the progress and completion
            ' callbacks on the form.
            myWebClient.DownloadFileAsync(New Uri(pNomeFileScaricare), pNomeFileLocale)


            If File.Exists(pNomeFileLocale & ".ok") Then File.Delete(pNomeFileLocale & ".ok")

        Else
            MsgBox(My.Resources.Per_scaricare_l_aggiornamento_, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Application.Exit()
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Copies each zip entry's stream to nomeEXE in chunks, advancing the progress bar once per
    ''' read.
    ''' </summary>
    Public Sub Decomprimi(ByVal fileZip As String, ByVal nomeEXE As String)
        Dim obj As ZipArchive = New ZipArchive

        Me.Text = My.Resources.Decompressione_in_corso
        ProgressBar1.Value = 0
        Application.DoEvents()

        If System.IO.File.Exists(fileZip) Then


            obj.Open(fileZip)

            For i As Integer = 0 To obj.Count - 1
                Dim entry As ZipArchiveItem = obj.Item(i)


                Dim source As FileStream
                ' Every entry targets the same path, and File.Create truncates, so with several
                ' entries the file ends up holding only the last one copied.
                Dim nomeFileSorgente As String = nomeEXE


                ' When the target folder is missing, the folder is created and the create is tried
                ' once more.
                Try
                    source = File.Create(nomeFileSorgente)
                Catch ex As System.IO.DirectoryNotFoundException
                    Directory.CreateDirectory(Path.GetDirectoryName(nomeFileSorgente))
                    source = File.Create(nomeFileSorgente)
                End Try

                ' One step per 2048 bytes of the compressed file, for example a 1,048,576-byte zip
                ' gives 512 steps.
                ProgressBar1.Maximum = CInt(My.Computer.FileSystem.GetFileInfo(fileZip).Length / 2048)


                ' VB array bounds are inclusive, so this buffer holds 2049 bytes.
                Dim buffer((2 * 1024)) As Byte
                Dim bytesRead As Integer
                Try

                    Do
                        ' Capped at Maximum, because reads of uncompressed data can outnumber the
                        ' steps derived from the compressed size.
                        If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value += 1


                        bytesRead = entry.DataStream.Read(buffer, 0, buffer.Length)

                        If bytesRead > 0 Then
                            source.Write(buffer, 0, bytesRead)
                        Else
                            'File fine
                            Exit Do
                        End If
                    Loop
                Catch ex As Exception
                    Debug.Print(ex.Message)
                    source.Close()
                    File.Delete(nomeFileSorgente)
                    Exit For
                Finally
                    source.Close()
                    source.Dispose()
                End Try
                ProgressBar1.Refresh()
            Next
            obj.Close()
            obj.Dispose()
            
        Else
            obj.Close()
            obj.Dispose()
        End If

        Label1.Text = ""
        
    End Sub

    Private Sub DownloadFileCallback_Terminato(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)
        ' A cancel comes from FormClosing calling CancelAsync; in that case nothing is reported
        ' and no file is checked.
        If e.Cancelled Then
            Exit Sub
        End If

        ' A failed download still reports its outcome, but records neither the installed marker nor the timings.
        downloadCompletato(e.Error Is Nothing, e.Error Is Nothing)

    End Sub

    Private Sub DownloadProgressCallback_Avanzamento(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs)
        On Error Resume Next
        If ProgressBar1.Visible = False Then
            ProgressBar1.Visible = True
            ProgressBar1.Style = ProgressBarStyle.Continuous
        End If

        ' The estimate averages milliseconds-per-byte over all events so far.
        pContatore += 1

        pSeme += pStopWatch.Elapsed.TotalMilliseconds / e.BytesReceived

        Dim dCompletamento As Double = e.TotalBytesToReceive

        ' Example: two events with 0.002 ms per byte each give an average of 0.002; with 3,000,000
        ' bytes total and 1,000,000 received, the estimate is 4000 ms, shown as 00:04.
        Dim pTempoRimanente As TimeSpan = TimeSpan.FromMilliseconds(((dCompletamento - e.BytesReceived) * (pSeme / pContatore)))

        If pTempoRimanente.Hours = 0 Then
            Label1.Text = My.Resources.Tempo_rimanente_al_termine_del & New DateTime(pTempoRimanente.Ticks).ToString("mm:ss")
        Else
            Label1.Text = My.Resources.Tempo_rimanente_al_termine_del & New DateTime(pTempoRimanente.Ticks).ToString("HH:mm:ss")
        End If

        ProgressBar1.Value = e.ProgressPercentage

    End Sub
    ''' <summary>
    ''' Runs after every download path and also directly in the one-argument mode. registraTempi
    ''' False skips the stopwatch, which that mode never starts; scaricato False skips writing the
    ''' installed marker.
    ''' </summary>
    Private Sub downloadCompletato(Optional ByVal registraTempi As Boolean = True, Optional ByVal scaricato As Boolean = True)
        On Error Resume Next

        Application.DoEvents()

        Dim pGetName As String = System.IO.Path.GetFileName(pNomeFileLocale)

        Label1.Text = My.Resources.Download_completato



        Dim pPerCreare As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "Fabrikam Apps\TERMOLOG")
        If Not Directory.Exists(pPerCreare) Then Directory.CreateDirectory(pPerCreare)
        Dim pInstallato As String = Path.Combine(pPerCreare, "installatoDWH.txt")

        ' The marker is always removed first, so a stale one from an earlier run never survives;
        ' when rewritten it holds the GUID and the file name separated by a pipe.
        If File.Exists(pInstallato) Then File.Delete(pInstallato)
        If scaricato Then File.WriteAllText(pInstallato, pGUIDDownload & "|" & pGetName)


        Dim ws As New it.logical.www.ServiceAU
        ws.RegistraAzione(pCodiceCliente, "TERMOLOG_15|" & pAzione & "|SD|ED", pGetName, pGUIDDownload)

        If registraTempi Then

            pStopWatch.Stop()
            ' Elapsed milliseconds are converted to whole seconds, and the same value fills all
            ' four time fields.
            Dim pSecondi As Long = pStopWatch.Elapsed.TotalMilliseconds / 1000

            Dim pDimensioneFile As Single

            If File.Exists(pInstallato) Then
                pDimensioneFile = My.Computer.FileSystem.GetFileInfo(pNomeFileLocale).Length
            End If

            If File.Exists(pNomeFileLocale) Then
                pDimensioneFile = My.Computer.FileSystem.GetFileInfo(pNomeFileLocale).Length
            End If

            ws.RegistraTempi(pGUIDDownload, pSecondi, pSecondi, pSecondi, pSecondi, pDimensioneFile, pCodiceCliente)
        End If

        ' For the "ifc" action the zip is extracted straight into the application directory and
        ' the application exits, so none of the size checks below apply.
        If pAzione.ToLower = "ifc" Then

            System.IO.Compression.ZipFile.ExtractToDirectory(pNomeFileLocale, My.Application.Info.DirectoryPath)

            Application.Exit()

            Exit Sub
        End If

        ' A zero-length file and a file under 1000 bytes each get their own service code and
        ' message, then the application exits before the .ok marker is written.
        If File.Exists(pNomeFileLocale) Then
            If My.Computer.FileSystem.GetFileInfo(pNomeFileLocale).Length = 0 Then
                ws.RegistraAzione(pCodiceCliente, "Z" & "0", pGetName, pGUIDDownload)

                MsgBox(My.Resources.L_aggiornamento_non_è_disponib, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                Application.Exit()
                Exit Sub
            Else
                If My.Computer.FileSystem.GetFileInfo(pNomeFileLocale).Length < 1000 Then
                    ws.RegistraAzione(pCodiceCliente, "Z" & "K", pGetName, pGUIDDownload)

                    MsgBox(My.Resources.Non_sono_riuscito_a_scaricare_, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                    Application.Exit()

                    Exit Sub
                End If
            End If

            ' Written only once the file has passed both size checks.
            File.WriteAllText(pNomeFileLocale & ".ok", "1")

            If pNomeFileLocale.ToLower.EndsWith("zip") Then
                ' Drops the last four characters and adds .exe, for example setup.zip becomes
                ' setup.exe.
                Dim pNomeNuovoEXE As String = Strings.Left(pNomeFileLocale, Len(pNomeFileLocale) - 4)

                pNomeNuovoEXE &= ".exe"

                If File.Exists(pNomeNuovoEXE) Then File.Delete(pNomeNuovoEXE)

                ' Any earlier executable was deleted just above, so a file existing afterwards was
                ' produced by this extraction.
                Decomprimi(pNomeFileLocale, pNomeNuovoEXE)
                ws.RegistraAzione(pCodiceCliente, "U" & "Z", pGetName, pGUIDDownload)
                If File.Exists(pNomeNuovoEXE) Then
                    ws.RegistraAzione(pCodiceCliente, "S" & "Z", pGetName, pGUIDDownload)
                    Dim p As New Process()

                    p.StartInfo.FileName = pNomeNuovoEXE
                    ' Passes the application directory to the installer through a /D= argument.
                    p.StartInfo.Arguments = "/D=" & My.Application.Info.DirectoryPath
                    p.Start()

                Else
                    ws.RegistraAzione(pCodiceCliente, "B" & "Z", pGetName, pGUIDDownload)
                    MsgBox(My.Resources.Non_sono_riuscito_ad_avviare_l _
                    & String.Format(" ({0})", pNomeNuovoEXE), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)

                End If

            Else
            End If

            ' The application exits whether or not the file was a zip or the installer started.
            Application.Exit()

            Exit Sub
        End If

        ' Reached only when the local file does not exist at all.
        ws.RegistraAzione(pCodiceCliente, "Z" & "A", pGetName, pGUIDDownload)
        MsgBox(My.Resources.Non_sono_riuscito_a_scaricare_, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
        Application.Exit()

    End Sub

    ''' <summary>
    ''' While a transfer runs, answering No keeps the form open; answering Yes cancels the transfer,
    ''' and the completion callback then returns without doing anything.
    ''' </summary>
    Private Sub frmMAIN_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        If myWebClient.IsBusy Then
            If MsgBox(My.Resources.Interrompo_il_download, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If

            myWebClient.CancelAsync()
        End If

    End Sub


    Private Sub frmAutoUpdate2_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        On Error Resume Next

        pCodiceCliente = Abili.leggiCodiceCliente()
        ' A non-numeric customer code is replaced by "0" before it is sent to the service.
        If Not IsNumeric(pCodiceCliente) Then pCodiceCliente = "0"

        Application.DoEvents()

        Select Case My.Application.CommandLineArgs.Count

            ' One argument is the path of a file that is already downloaded; completion runs at
            ' once without timings.
            Case 1
                pNomeFileLocale = My.Application.CommandLineArgs(0)

                pAzione = "AUTOUPDATE"
                Label2.Text = My.Resources.Aggiornamento_di & nomeProgramma

                downloadCompletato(False)
            ' Two or three arguments are the URL, the local path and an optional action, which
            ' defaults to AUTOUPDATE; these values replace any URL given to the constructor.
            Case 2, 3
                pNomeFileScaricare = My.Application.CommandLineArgs(0)
                pNomeFileLocale = My.Application.CommandLineArgs(1)

                If My.Application.CommandLineArgs.Count = 3 Then
                    pAzione = My.Application.CommandLineArgs(2)
                Else
                    pAzione = "AUTOUPDATE"
                End If

                Label2.Text = My.Resources.Aggiornamento_di & nomeProgramma

                AvviaDownload()

            ' Four arguments are two URL/path pairs, fetched one after the other with blocking
            ' calls, a 100000 ms timeout and overwriting enabled; the bar has one step per file.
            Case 4
                ProgressBar1.Maximum = 2

                Label2.Text = My.Resources.Aggiornamento_di0 & Path.GetFileName(My.Application.CommandLineArgs(1))
                Application.DoEvents()

                ' Blocking call, so DoEvents beforehand is what lets the label update paint first.
                My.Computer.Network.DownloadFile(My.Application.CommandLineArgs(0), My.Application.CommandLineArgs(1), "", "", False, 100000, True)

                ProgressBar1.Value += 1
                Label2.Text = My.Resources.Aggiornamento_di0 & Path.GetFileName(My.Application.CommandLineArgs(3))
                Application.DoEvents()

                My.Computer.Network.DownloadFile(My.Application.CommandLineArgs(2), My.Application.CommandLineArgs(3), "", "", False, 100000, True)

                ProgressBar1.Value += 1
                Application.DoEvents()

                Application.Exit()
            Case Else
                MsgBox(My.Resources.nessun_file, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "AutoUpdate")
                Application.Exit()
                Exit Sub
        End Select

    End Sub


    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChiudi.Click
        On Error Resume Next
        Me.Close()
    End Sub

    Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' The URL set here is replaced in the Shown handler when the command line has two or three
    ''' arguments.
    ''' </summary>
    Sub New(NomeFileScaricare As String)
        InitializeComponent()
        Me.pNomeFileScaricare = NomeFileScaricare
    End Sub
End Class
