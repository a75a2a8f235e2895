' Shows a browser dialog opened at a given address and watches each navigation for a query that
' contains "&imgurl". When one appears, it takes the image address out of the query and downloads
' it into a "Loghi_Comuni" folder under My Pictures, naming the file after the reference name
' passed to the constructor. It then passes the file to the image resampling routine and closes
' with OK, leaving the saved path in nome. If the download fails, the browser comes back so
' another image can be picked.
Namespace Comune
Public Class frmDownloadImmagineFromGoogle
    Public nome As String = ""
    Private comune As String = ""

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

    End Sub


    ''' <summary>
    ''' Every error in this handler is ignored, so download failure is detected only through
    ''' Err.Number and the file check below.
    ''' </summary>
    Private Sub WebBrowser1_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        On Error Resume Next

        Dim s As String = e.Url.Query
        If s <> "" Then
            If s.Contains("&imgurl") Then
                Dim direct As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "Loghi_Comuni")
                If Not IO.Directory.Exists(direct) Then
                    IO.Directory.CreateDirectory(direct)
                End If
                ' Example: "x&imgurl=A.png?v=1&w=300" gives "imgurl=A.png?v=1&w=300", then cut at
                ' "&w" to "imgurl=A.png?v=1", then "A.png?v=1". If there is no "&w", it cuts at
                ' the first "&".
                Dim path As String = Mid(s, InStr(s, "imgurl"))
                Dim fine As Integer = InStr(path, "&w")
                If fine = 0 Then fine = InStr(path, "&")
                If fine > 0 Then path = Strings.Left(path, fine - 1)
                path = Replace(path, "imgurl=", "")

                Dim indirizzo As String = path
                ' The query part stays in path for the download and is stripped only to read the
                ' extension, so "A.png?v=1" yields ".png".
                If InStr(indirizzo, "?") > 0 Then indirizzo = Strings.Left(indirizzo, InStr(indirizzo, "?") - 1)
                Dim estensione As String = IO.Path.GetExtension(indirizzo)

                ' Example: "L'Aquila Centro" becomes "L'Aquila" and then "L_Aquila".
                comune = Strings.Left(comune, 8)
                comune = Replace(comune, "'", "_")
                comune = Replace(comune, " ", "_")

                Dim img As String = IO.Path.Combine(direct, "logo_comune_" & comune & estensione)

                WebBrowser1.Visible = False
                Label1.Visible = True
                ' Lets the label repaint before the blocking download starts.
                Application.DoEvents()


                ' Removing any earlier logo makes the Exists check below reflect only this
                ' download, and Err.Clear discards an error from a missing file.
                IO.File.Delete(img)
                Err.Clear()
                My.Computer.Network.DownloadFile(path, img)
                If Err.Number = 0 AndAlso IO.File.Exists(img) Then
                    TERMOLOG.Strumenti.Immagini.RicampionamentoImmagine(img, 200)
                Else
                    MsgBox(My.Resources.Resources.Errore_durante_lo_scaricamento, vbInformation, My.Resources.Resources.Attenzione)
                    Label1.Visible = False
                    WebBrowser1.Visible = True
                    ' Cancelling keeps the browser on the current page so the user can choose
                    ' again.
                    e.Cancel = True
                    Exit Sub
                End If

                nome = img
                ' Stops the browser from following the clicked link while the dialog closes.
                e.Cancel = True

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()

            End If
        End If
    End Sub

    Private Sub frmDownloadImmagineFromGoogle_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centres the progress label in Panel1.
        Label1.Left = CInt(Panel1.Width / 2 - Label1.Width / 2)
        Label1.Top = CInt(Panel1.Height / 2 - Label1.Height / 2)

    End Sub

    Sub New(_comune As String, _path As String)
        InitializeComponent()
        ' comune must be set before Navigate, because the Navigating handler reads it.
        comune = _comune
        WebBrowser1.Navigate(_path)
        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
End Namespace
