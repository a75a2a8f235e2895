' The help panel the programs put in their help menu (the heat-accounting, solar and thermal-bridge windows name it
' TERMOLOG.Archivi.ctrAiuto): a button for the FAQ, the video tutorials, a quick ticket and a ticket with files; each
' raises its event for the program to act on. modulo names the program the help is for.
Public Class ctrAiuto
    Inherits System.Windows.Forms.UserControl

    Public Event apriFAQ(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event apriVideo(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event apriTicketRapido(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event apriTicket(ByVal sender As Object, ByVal e As System.EventArgs)
    Public modulo As String

    Private ReadOnly pannello As New System.Windows.Forms.FlowLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Fill, .FlowDirection = System.Windows.Forms.FlowDirection.TopDown}

    Public Sub New()
        Controls.Add(pannello)
        Aggiungi("Domande frequenti (FAQ)", Sub(b) RaiseEvent apriFAQ(b, EventArgs.Empty))
        Aggiungi("Video tutorial", Sub(b) RaiseEvent apriVideo(b, EventArgs.Empty))
        Aggiungi("Ticket rapido", Sub(b) RaiseEvent apriTicketRapido(b, EventArgs.Empty))
        Aggiungi("Ticket con file", Sub(b) RaiseEvent apriTicket(b, EventArgs.Empty))
    End Sub

    Private Sub Aggiungi(testo As String, azione As Action(Of Object))
        Dim b As New System.Windows.Forms.Button With {.Text = testo, .Width = 220, .Height = 30}
        AddHandler b.Click, Sub() azione(b)
        pannello.Controls.Add(b)
    End Sub
End Class
