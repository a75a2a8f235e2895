' Shows a dialog confirming a user's registration for a notified event. The constructor stores the
' notification and user and sets the caption, default OK button and fixed label texts from
' resources. At load, the event and user labels are filled. Then each label's height is fitted to
' its wrapped text, and the form height follows the layout table. Clicking the event link opens
' the notification's link; OK only closes.
Imports RensaTra

Public Class frmConfermaIscrizione
    Private Notifica As Notifica
    Private Utente As Cloud.UtenteCloud
    Public Sub New(notifica As Notifica, utente As Cloud.UtenteCloud)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.Notifica = notifica
        Me.Utente = utente
        ' Only fixed texts are set here; the notification and user labels wait for OnLoad.
        Init_Form()

    End Sub

    Private Sub Init_Form()
        On Error Resume Next

        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = My.Resources.String22
        Me.AcceptButton = Me.btnOK

        Me.lblSpam.Text = My.Resources.String23
        Me.lblContattaci.Text = My.Resources.String24
        Me.LinkEvento.Text = My.Resources.String25

    End Sub

    Private Sub SettaNotifica()
        ' With On Error Resume Next, a failing property is skipped and the remaining labels are
        ' still set.
        On Error Resume Next

        With Notifica
            'essendo webinar so giusto, ma se si dovessero fare eventi dovrò cambiarlo
            Me.lblWebinar.Text = String.Format("{0}, {1}, ore {2}",
                                               .CosaToString.ToUpper,
                                               .DataInizio.ToString("d MMMM"),
                                               .DataInizio.ToShortTimeString)
            Me.lblTitolo.Text = .Titolo

        End With

        With Utente
            Me.lblUtente.Text = String.Format(My.Resources.String26,
                                              .Nome,
                                              .Email)
        End With

        ' Resizing must follow the text assignments, since heights are measured from the current
        ' text.
        Me.ResizeControlli()

    End Sub
    Private Sub ResizeControlli()
        On Error Resume Next

        Using g = Me.CreateGraphics
            ResizeLabel(Me.lblWebinar, g)
            ResizeLabel(Me.lblTitolo, g)
            ResizeLabel(Me.lblUtente, g)
            ResizeLabel(Me.lblSpam, g)
            ResizeLabel(Me.lblContattaci, g)
        End Using

        Me.Height = Me.tbl.Height + Me.CaptionBarHeight + 5

    End Sub

    Private Sub ResizeLabel(ByRef lbl As DevComponents.DotNetBar.LabelX, g As Graphics)
        On Error Resume Next

        ' Text wraps at 20 pixels less than the label width, so a 300-pixel label wraps at 280; 4
        ' pixels of padding are added.
        lbl.Height = HelperUserControl.HelperTextBox.GetStringHeight(lbl.Text, lbl.Font, lbl.Width - 20, g) + 4

    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        SettaNotifica()

    End Sub

    Private Sub LinkEvento_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkEvento.LinkClicked

        ' The link is opened with the system's default handler before the dialog closes.
        Process.Start(Notifica.Link)
        Me.Close()

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        Me.Close()

    End Sub

End Class
