''' <summary>
''' Dialog asking whether to launch the video: Yes launches it before closing, while No only closes.
''' </summary>
Public Class frmVideoCic
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        Me.Text = "TERMOLOG"

    End Sub
    Private Sub frmAlertFintoMisto_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        On Error Resume Next
        ' Runs on every close path, Yes, No or the window's close box, and stores the inverse of
        ' chkMostra, so a checked box passes False.
        TERMOLOG.Strumenti.Programma.Set_VideoCic(Not chkMostra.Checked)
    End Sub
    Private Sub Si_Button_Click(sender As Object, e As System.EventArgs) Handles Si_Button.Click
        TERMOLOG.Strumenti.Programma.LanciaVideoCic()
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()

    End Sub
    Private Sub No_Button_Click(sender As Object, e As EventArgs) Handles No_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub
End Class
