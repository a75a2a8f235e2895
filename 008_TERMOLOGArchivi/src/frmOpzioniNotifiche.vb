' Dialog hosting the notification-options control: OnLoad loads it, OK stores its choices through
' Registra and closes, and Cancel closes without storing. The link turns off every notification
' preference and saves at once, then reloads the control so it shows the new state.
Imports TERMOLOG.Strumenti

Public Class frmOpzioniNotifiche

    Sub New()
        InitializeComponent()
        ' Form
        MyBase.BackColor = Color.White
        linkNotifiche.Font = clFont.FontStandard(10, False)
        OK_Button.Font = linkNotifiche.Font
        Cancel_Button.Font = linkNotifiche.Font
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        CtrOpzioniNotifiche1.New_Load()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' Draws a silver line along the form's top edge.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, Me.Width, 0)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        CtrOpzioniNotifiche1.Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub linkNotifiche_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkNotifiche.LinkClicked
        PreferenzeNotifiche.SettaTutte(False)
        ' Saved immediately, so pressing Cancel afterwards does not undo it.
        PreferenzeNotifiche.Salva()
        CtrOpzioniNotifiche1.New_Load()
    End Sub
End Class
