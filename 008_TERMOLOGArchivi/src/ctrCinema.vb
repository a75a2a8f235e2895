' A user control with three video titles and three example-file links, all filled from a
' pipe-delimited list. At construction, if an internet connection is found, a background worker
' downloads the list into the INI folder. When it finishes, the first six rows set the control
' texts and their Tag values. A click on a title raises AvviatoVideo and opens its URL in the
' browser. A click on a file link fetches the file through an external downloader if it is
' missing, then raises AvviatoEsempio.
Imports TERMOLOG.Strumenti

''' <summary>
''' Assistere ad un esempio
''' </summary>
Public Class ctrCinema
    ''' <summary>
    ''' Event argument that carries the URL or local path that triggered the event.
    ''' </summary>
    Public Class EventoFile
        Inherits System.EventArgs

        Public Property url As String

        Public Sub New(_nomefileOUrl As String)
            url = _nomefileOUrl
        End Sub
    End Class

    ''' <summary>
    ''' The host handles AvviatoVideo and AvviatoEsempio; the control itself only opens the browser
    ''' for videos and never loads example files.
    ''' </summary>
    Public Event AvviatoVideo(sender As Object, e As EventoFile)
    Public Event AvviatoEsempio(sender As Object, e As EventoFile)

    Const cLinkInfo As String = "https://files.example/help/epix15/videoesempi.txt"
    Const cUrlBaseEsempi As String = "https://files.example/help/epix15/"

    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()
        InitForm()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub


    ''' <summary>
    ''' The Tag holds the URL read from rows 0–2 of the list. The event is raised first, and the
    ''' browser opens only for an absolute http or https address.
    ''' </summary>
    Private Sub pctTop1_Click(sender As Object, e As EventArgs) Handles lblTitolo3.Click, lblTitolo2.Click, lblTitolo1.Click
        RaiseEvent AvviatoVideo(sender, New EventoFile(sender.tag))
        Dim linkVideo As String = sender.tag.ToString
        Dim uriVideo As Uri = Nothing
        If Uri.TryCreate(linkVideo, UriKind.Absolute, uriVideo) AndAlso (uriVideo.Scheme = Uri.UriSchemeHttp OrElse uriVideo.Scheme = Uri.UriSchemeHttps) Then
            Process.Start(linkVideo)
        End If
    End Sub

    Private Sub LinkLabelFile1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelFile1.LinkClicked, LinkLabelFile2.LinkClicked, LinkLabelFile3.LinkClicked
        On Error Resume Next
        UseWaitCursor = True
        Dim urlremoto As String = sender.tag.ToString
        Dim nomeall As String = IO.Path.GetFileName(urlremoto)
        ' The Tag is the full local path built in RunWorkerCompleted. The remote URL reuses only
        ' its file name, so a Tag ending in "a.tep" is fetched from the example base URL plus
        ' "a.tep".
        If IO.File.Exists(urlremoto) = False Then
            Dim urlPerUrl As String = cUrlBaseEsempi & nomeall
            Dim rc As Process
            ' The helper gets the URL, the quoted destination path and the word ESEMPIO.
            ' WaitForExit blocks the UI until the helper ends, so the existence check below sees
            ' the result.
            rc = Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.DownloaderH.exe"), urlPerUrl & " " & Chr(34) & urlremoto & Chr(34) & " ESEMPIO")
            rc.WaitForExit()
        End If

        If IO.File.Exists(urlremoto) = True Then
            RaiseEvent AvviatoEsempio(sender, New EventoFile(urlremoto))
        Else
            MsgBox(My.Resources.Il_file_richiesto_non_esiste, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
        UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' Runs off the UI thread, so it only downloads and touches no controls.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        Dim nf As String = IO.Path.Combine(Programma.Folder_INI, "videoesempi.txt")
        ScaricaUnFile(nf, cLinkInfo)

    End Sub

    ''' <summary>
    ''' This runs on the UI thread, so the labels can be updated here. If no list file exists, the
    ''' controls keep their designer values.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        Dim nf As String = IO.Path.Combine(Programma.Folder_INI, "videoesempi.txt")
        Dim currentRow As String() = Nothing
        Dim Delimeter As String = "|"
        Dim ii As Integer
        'parser
        If Not IO.File.Exists(nf) Then Exit Sub
        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(nf)
            'delimetri
            parser.SetDelimiters(Delimeter)
            'riga
            While Not parser.EndOfData
                currentRow = parser.ReadFields()

                ' ii counts the rows read. Rows 0–2 fill the video titles and rows 3–5 fill the
                ' file links. Any later rows are ignored, and with fewer rows the remaining
                ' controls stay unchanged.
                Select Case ii
                    Case 0
                        lblTitolo1.Text = currentRow(0)
                        lblTitolo1.Tag = currentRow(1)
                    Case 1
                        lblTitolo2.Text = currentRow(0)
                        lblTitolo2.Tag = currentRow(1)
                    Case 2
                        lblTitolo3.Text = currentRow(0)
                        lblTitolo3.Tag = currentRow(1)

                    Case 3
                        LinkLabelFile1.Text = currentRow(0)
                        ' For a row "Example|a.tep", the Tag becomes Folder_Progetti\Bonus
                        ' Fiscali\a.tep.
                        LinkLabelFile1.Tag = IO.Path.Combine(Programma.Folder_Progetti, "Bonus Fiscali\" & currentRow(1))
                        ToolTip1.SetToolTip(LinkLabelFile1, "Carica l'esempio " & currentRow(1))
                    Case 4
                        LinkLabelFile2.Text = currentRow(0)
                        LinkLabelFile2.Tag = IO.Path.Combine(Programma.Folder_Progetti, "Bonus Fiscali\" & currentRow(1))
                        ToolTip1.SetToolTip(LinkLabelFile2, "Carica l'esempio " & currentRow(1))
                    Case 5
                        LinkLabelFile3.Text = currentRow(0)
                        LinkLabelFile3.Tag = IO.Path.Combine(Programma.Folder_Progetti, "Bonus Fiscali\" & currentRow(1))
                        ToolTip1.SetToolTip(LinkLabelFile3, "Carica l'esempio " & currentRow(1))
                End Select
                ii += 1

            End While
        End Using

    End Sub

    Private Sub InitForm()
        Dim b As Boolean = False
        Dim s As String = ""
        ' Without a connection the list is not refreshed, but a copy from an earlier run is still
        ' read only if the worker runs.
        If Programma.ConnessoInternet(b, s) Then
            BackgroundWorker1.RunWorkerAsync()
        End If
        lblEsempi.Font = clFont.FontStandard(12)
    End Sub
    Private Sub PanelTitolo_Paint(sender As Object, e As PaintEventArgs) Handles PanelTitolo.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, PanelTitolo.Height - 1, PanelTitolo.Width, PanelTitolo.Height - 1)
    End Sub

    Public Sub New_Load()
        On Error Resume Next

    End Sub

    Private Sub Mostra()

    End Sub
    Private Sub Registra()
    End Sub

    ''' <summary>
    ''' Downloads to nf.tmp first and replaces nf only once the temporary file exists, so a failed
    ''' download leaves the previous copy in place.
    ''' </summary>
    Private Shared Sub ScaricaUnFile(nf As String, url As String)

        On Error Resume Next

        ' Removes a leftover temporary file so DownloadFile can write to that path.
        If System.IO.File.Exists(nf & ".tmp") Then System.IO.File.Delete(nf & ".tmp")

        My.Computer.Network.DownloadFile(url, nf & ".tmp")
        If System.IO.File.Exists(nf & ".tmp") Then
            If System.IO.File.Exists(nf) Then System.IO.File.Delete(nf)
            System.IO.File.Copy(nf & ".tmp", nf)
            System.IO.File.Delete(nf & ".tmp")
        End If
    End Sub
End Class
