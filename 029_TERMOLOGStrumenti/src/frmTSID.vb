''' <summary>
''' Shown once, before the customer area opens the first time: the area asks for the same e-mail and password as the program.
''' </summary>
Public Class frmTSID
    Inherits Form

    Public Sub New()
        Text = "TERMOLOG"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(420, 130)
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(320, 90)}
        Controls.Add(New Label With {.Text = "Per entrare nell'area riservata usa la stessa e-mail e la stessa password con cui accedi al programma.", .Location = New Point(12, 12), .Size = New Size(396, 60)})
        Controls.Add(ok)
        AcceptButton = ok
    End Sub

End Class
