''' <summary>
''' Popup showing a bold title, some text and an optional link. The link is shown and clickable only
''' when it is not empty, and it opens through the shell.
''' </summary>
Public Class novitàPopup

    ''' <summary>
    ''' An empty value means the popup has no link.
    ''' </summary>
    Private link As String = ""
#Region "Metodi"

    ' Se passo un link nullo non do la possibilità di avere un click
    Public Sub New(titolo As String, testo As String, link As String)
        InitializeComponent()

        PictureBox1.BackColor = Color.FromArgb(210, 0, 0)
        lblTitolo.Text = "<b>" & titolo & "</b>"
        lblTesto.Text = "<b></b>" & testo
        If link <> "" Then
            llLink.Text = link
            llLink.Visible = True
            Me.link = link
        Else
            llLink.Visible = False
        End If
    End Sub

    Private Sub llLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llLink.LinkClicked
        If link <> "" Then
            If link.StartsWith("http://") = False And link.StartsWith("https://") = False Then
                link = "http://" & link
            End If
            Process.Start(link)
        End If
    End Sub
#End Region

End Class
