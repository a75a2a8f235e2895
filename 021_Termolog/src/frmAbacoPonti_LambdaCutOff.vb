' A dialog for entering a lambda cut-off value in one text box, closing with OK or Cancel as its
' DialogResult. Keystrokes pass through the form-level handler, which turns dots and commas into
' the program's decimal separator, and then through the text box filter.
Imports TERMOLOG.Strumenti

Public Class frmAbacoPonti_LambdaCutOff

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        On Error Resume Next
        ' The Double is converted to text implicitly, so its decimal separator follows the current
        ' culture.
        Me.txtLambdaCutOff.Text = 0.07
    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        Me.ToolTip1.SetToolTip(Me.LinkLabel4, My.Resources.Setta_il_valore_di_0_4_W_mK)
        ' Swaps the "[lambda]" placeholder in the label text for the Greek letter.
        Me.Label1.Text = Me.Label1.Text.Replace("[lambda]", "λ")
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Codes 46 and 44 are the period and the comma.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub

    Private Sub frmAbacoPonti_LambdaCutOff_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        txtLambdaCutOff.Focus()
    End Sub

    Private Sub KeyPress_NumericTextBox2(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtLambdaCutOff.KeyPress
        ' Setting Handled to True drops the key, so a True result from the helper rejects the
        ' character.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, System.Windows.Forms.TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub

End Class
