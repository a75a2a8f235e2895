''' <summary>
''' Help dialog about heat losses: OK passes the checkbox state to frmMAIN.Aiuto_setDispersioni and
''' closes with OK, while Escape closes with Cancel.
''' </summary>
Public Class frmAiutoDispersioni

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        On Error Resume Next

        'SET:
        frmMAIN.Aiuto_setDispersioni(chkBastaMessaggio.Checked)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnVideo_Click(sender As Object, e As EventArgs) Handles btnVideo.Click, PictureBox1.Click
        On Error Resume Next

        ' The button and the picture both open the guide video address in its default handler.
        Process.Start("https://video.example/guida-dispersioni")
    End Sub

    Private Sub frmAiutoDispersioni_Load(sender As Object, e As EventArgs) Handles Me.Load
        btnOK.BackColor = TERMOLOG.Strumenti.CostantiColori.VERDE_CHIARO
    End Sub

    Private Sub frmAiutoDispersioni_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub
End Class
