' Shows one FAQ entry as an icon label and a link: init stores the entry id and link target in the
' controls' Tag properties, and a click on either control records a self-service help statistic,
' then opens the target. init must run first.
Imports Statistica

Public Class ctrFAQNew
    Dim pModulo As Statistica.E_STATISTICA
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public Sub init(ByVal _numero As String, ByVal _testo As String, ByVal _link As String, ByVal id As String, modulo As Statistica.E_STATISTICA)

        lblNum.ImageAlign = ContentAlignment.TopLeft
        lblNum.Text = ""
        lblNum.Tag = id
        linkFAQ.Text = _testo
        linkFAQ.Tag = _link
        pModulo = modulo
        lblNum.Image = My.Resources.generica_TV_2
    End Sub

    Private Sub linkFAQ_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkFAQ.LinkClicked
        ' Errors are skipped, so a failed statistic call still lets the target open.
        On Error Resume Next
        Dim email As String = Abilitazione.EmailCliente
        If Programma.IsProva() = True Then
            email = Programma.Prova_Email()
        End If
        Statistica.Stat_HelpSelfService(pModulo, email, Abilitazione.CodiceClienteStrong(), "SELF-" & lblNum.Tag.ToString)

        Process.Start(sender.tag.ToString())
    End Sub

    Private Sub lblNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNum.Click
        ' Passes linkFAQ as sender so the target comes from linkFAQ.Tag.
        linkFAQ_LinkClicked(linkFAQ, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
    End Sub

    Public Sub SettaComeVideo()
        lblNum.Image = My.Resources.videocorso_16
    End Sub
End Class
