' Informational dialog that shows the system Information icon when it loads and closes with an OK
' result when its button is clicked.
Imports System.Windows.Forms

Public Class frmCENED2_Warning

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmCENED2_Warning_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next

        PictureBox1.Image = SystemIcons.Information.ToBitmap
    End Sub

End Class
