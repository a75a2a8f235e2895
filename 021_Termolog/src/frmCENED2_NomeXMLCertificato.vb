''' <summary>
''' Asks for a certificate XML name, which the caller reads or presets through Nome. OK closes the
''' form only when Controllo accepts the text. Controllo rejects a name that is blank after trimming
''' or that contains forbidden characters, and each rejection shows a message and returns focus to
''' the box. Cancel closes with Cancel.
''' </summary>
Public Class frmCENED2_NomeXMLCertificato

    Public Property Nome As String
        Get
            ' Nome returns the untrimmed text, so leading or trailing spaces pass validation and
            ' stay in the value.
            Return txtNome.Text
        End Get
        Set(ByVal value As String)
            txtNome.Text = value
        End Set
    End Property

    ' Close the form if the user clicks OK 
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' On rejection the dialog stays open with its DialogResult unchanged.
        If Controllo() = False Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ' Close the form if the user clicks Cancel 
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Function Controllo() As Boolean
        On Error Resume Next

        ' A name made only of spaces counts as empty.
        Dim nome As String = txtNome.Text.Trim
        If nome = "" Then
            MsgBox(My.Resources.Il_nome_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNome.Focus()
            Return False
        End If

        Dim elencoCaratteriVietati As String = ""
        ' The list string passed to the check is inserted into the message to show the offending
        ' characters.
        If TERMOLOG.Strumenti.ControlliStringhe.EsistonoCaratteriVietati(nome, elencoCaratteriVietati) Then
            MsgBox(String.Format(My.Resources.Hai_inserito_il_carattere_viet, elencoCaratteriVietati), MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNome.Focus()
            Return False
        End If

        Return True
    End Function

End Class
