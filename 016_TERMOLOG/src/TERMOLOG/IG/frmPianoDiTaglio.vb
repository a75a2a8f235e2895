' Provides a dialog for editing one cutting plane held in Piano, which the caller must set before
' the form is shown. When shown, Mostra copies the plane's values into the controls. OK checks the
' name and distance, then Registra writes the controls back into Piano and closes with
' DialogResult OK. When automatic naming is on, CalcolaNome fills the name box from the type and
' distance shown. The Tag "A" marker on chknomeauto is shared state that stops that recalculation
' while values are being loaded.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Public Class frmPianoDiTaglio

    Public Property Modificato As Boolean
    Public Property Piano As Edificio.PianoDiSezione

    Public Sub New()
        InitializeComponent()
        ' Initialize form.
        InitForm()
    End Sub

    Private Sub frmPianoDiTaglio_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Mostra()

        Me.txtNome.Focus()

    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged

        On Error Resume Next

        If chknomeauto.Checked Then CalcolaNome()

    End Sub
    Private Sub chknomeauto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chknomeauto.CheckedChanged

        txtNome.Enabled = Not chknomeauto.Checked
        If chknomeauto.Checked Then CalcolaNome()

    End Sub
    ''' <summary>
    ''' Setting e.Handled to True rejects the typed character, so the box only takes characters that
    ''' the helper accepts for a signed decimal using the program's decimal separator.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox_NEGATIVE(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDistanza.KeyPress

        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Strumenti.Programma.Sep_Dec)))

    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        If txtNome.Text.Trim = "" Then

            MsgBox(My.Resources.Il_nome_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)

        ElseIf Not IsNumeric(Me.txtDistanza.Text) Then

            Me.txtDistanza.Focus()

        Else

            Registra()

            ' Indica il risultato del dialogo.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            ' Chiude il form.
            Me.Close()

        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' Indica il risultato del dialogo.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ' Chiude il form.
        Me.Close()

    End Sub

    Private Sub InitForm()

    End Sub
    Public Sub New_Load()

    End Sub
    Private Sub Mostra()
        On Error Resume Next

        ' With On Error Resume Next, a failing assignment is skipped and the remaining fields are
        ' still loaded.
        cmbTipo.SelectedIndex = Me.Piano.Tipo

        Me.txtDistanza.Text = Me.Piano.Distanza

        Me.txtNome.Text = Me.Piano.Nome
        Me.chkAttivo.Checked = Piano.Attivo
        Me.chkInverti.Checked = Piano.Inverti

        ' Setting Checked raises chknomeauto_CheckedChanged, and the "A" tag makes CalcolaNome
        ' exit at once, so the stored name is shown instead of a recalculated one.
        Me.chknomeauto.Tag = "A"
        Me.chknomeauto.Checked = Piano.nomeAuto
        Me.chknomeauto.Tag = ""

    End Sub
    Private Sub Registra()
        On Error Resume Next

        ' The name is recomputed before Piano.Nome is read from the box, so a saved automatic name
        ' matches the final type and distance.
        If chknomeauto.Checked Then CalcolaNome()
        Piano.Nome = Me.txtNome.Text
        Piano.Tipo = Me.cmbTipo.SelectedIndex

        Piano.Distanza = Me.txtDistanza.Text
        Piano.Attivo = Me.chkAttivo.Checked
        Piano.nomeAuto = Me.chknomeauto.Checked
        Piano.Inverti = Me.chkInverti.Checked

    End Sub
    ''' <summary>
    ''' Writes type and distance into Piano before asking for a name, because getNome reads them
    ''' from the plane itself, then puts the previous values back.
    ''' </summary>
    Private Sub CalcolaNome()
        On Error Resume Next

        ' Set only while Mostra loads the checkbox.
        If Me.chknomeauto.Tag = "A" Then Exit Sub

        Dim tipoPrec = Me.Piano.Tipo
        Dim distanzaPrec = Me.Piano.Distanza
        Me.Piano.Tipo = Me.cmbTipo.SelectedIndex
        Me.Piano.Distanza = Me.txtDistanza.Text
        ' getNome reads the plane itself, so the edited type and distance must already be in Piano
        ' when it is called.
        Me.txtNome.Text = ClGlobal.edificio.PianiDiTAglio.getNome(Me.Piano)
        Me.Piano.Tipo = tipoPrec
        Me.Piano.Distanza = distanzaPrec

    End Sub

    Private Sub chkAttivo_CheckedChanged(sender As Object, e As EventArgs) Handles chkAttivo.CheckedChanged

    End Sub
End Class
End Namespace
