' Modal dialog that asks for a file name: it pre-fills the text box from nomeFileScelto when
' shown, then validates and normalizes the typed name on OK and reports the outcome through
' DialogResult.
Imports TERMOLOG.Archivi
Public Class frmSalva


    ''' <summary>
    ''' Set this before showing the dialog, because it is read only in the Shown handler.
    ''' </summary>
    Public Property nomeFileScelto As String = ""


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Any runtime error below is ignored and execution continues, so the dialog can still
        ' close with OK.
        On Error Resume Next
        If txtNome.Text.Trim = "" Then
            MsgBox(My.Resources.Il_nome_è_necessario, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            txtNome.Focus()
            Exit Sub
        End If
        If (Not ClGlobal.controllaCaratteri_soloNumeriELettereSenzaAccento(txtNome.Text)) Then
            MsgBox("Sono ammessi solo numeri, lettere non accentate, lo spazio e i caratteri - e _", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            txtNome.Focus()
            Exit Sub
        End If
        ' The accepted name is rewritten twice in this order, first for storage and then as a file
        ' name with "_" passed.
        txtNome.Text = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtNome.Text, False)
        txtNome.Text = TERMOLOG.Strumenti.ControlliStringhe.ControlloNomeFile(txtNome.Text, "_")
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmSalva_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtNome.Text = Me.nomeFileScelto
        txtNome.Focus()
    End Sub
End Class
