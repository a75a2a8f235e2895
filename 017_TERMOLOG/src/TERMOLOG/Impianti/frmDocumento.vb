' Dialog that asks for a document name. OK rejects a blank name and keeps the dialog open;
' otherwise it rewrites the name with forbidden characters replaced by "_" and closes with OK.
' Cancel closes with Cancel, and Nome reads the text box directly.
Imports TERMOLOG.Strumenti
Namespace TERMOLOG.Impianti
Public Class frmDocumento

    Public Property Nome() As String
        Get
            Return txtNome.Text()
        End Get
        Set(ByVal value As String)
            txtNome.Text() = value
        End Set
    End Property


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Trim makes a name made only of spaces count as empty.
        If txtNome.Text.Trim = "" Then
            MsgBox("Il nome è necessario", MsgBoxStyle.Information, "Attenzione")
            txtNome.Focus()
        Else
            ' The cleaned text is written back, so Nome returns the sanitized name after OK.
            txtNome.Text = ControlliStringhe.ControlloNomeFile(txtNome.Text, "_")
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmDocumento_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ToolTip1.SetToolTip(txtNome, "Evita i caratteri seguenti: " & ControlliStringhe.GetCaratteriVietati)
        Label1.Text = String.Format("Nome del documento (evita i caratteri {0})", ControlliStringhe.GetCaratteriVietati)
        txtNome.Focus()
    End Sub

End Class
End Namespace
