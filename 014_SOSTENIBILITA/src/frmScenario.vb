''' <summary>
''' A dialog for editing one comment text, which the caller can preset and read back, closing with
''' OK on save or Cancel on cancel.
''' </summary>
Public Class frmScenario

    ''' <summary>
    ''' Reads and writes the text box directly, so the value persists after Close.
    ''' </summary>
    Public Property commento As String
        Get
            Return txtCommento.Text
        End Get
        Set(value As String)
            txtCommento.Text = value
        End Set
    End Property

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles btnSalva.Click
        On Error Resume Next
        ' DialogResult tells the caller which button closed the form.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnulla.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub frmScenario_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ' Focus is set on Shown because controls can only take focus once the form is visible.
        txtCommento.Focus()
    End Sub

End Class
