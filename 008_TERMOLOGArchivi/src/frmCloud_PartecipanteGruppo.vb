''' <summary>
''' Modal dialog that collects a group participant's email and an active flag: the caller fills and
''' reads the email and Attivo properties, which read and write the text box and checkbox directly.
''' The caller should read them only after ShowDialog returns OK, since OK is refused while the
''' email is blank.
''' </summary>
Public Class frmCloud_PartecipanteGruppo


    Public Property email() As String
        Get
            Return TextBoxX1.Text
        End Get
        Set(ByVal value As String)
            TextBoxX1.Text = value
        End Set
    End Property

    Public Property Attivo() As Boolean
        Get
            Return CheckBoxX1.Checked
        End Get
        Set(ByVal value As Boolean)
            CheckBoxX1.Checked = value
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        ' Trim makes a whitespace-only email count as empty, so the dialog stays open with focus
        ' back on the email box.
        If TextBoxX1.Text.Trim = "" Then
            MsgBox("La email del partecipante è necessaria", MsgBoxStyle.Information, My.Resources.Attenzione)
            Me.TextBoxX1.Focus()
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmCloud_PartecipanteGruppo_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Focus is set once the form is displayed so typing goes straight into the email box.
        Me.TextBoxX1.Focus()
    End Sub
End Class
