' A dialog that asks for a power value, either one of three presets (3, 6, 10) or a custom figure
' typed into a text box, plus a choice between two radio buttons. Callers can set Potenza before
' showing it to preselect the matching entry. When OK passes the check that the value is above
' zero, the result is read back through Potenza and Uno.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports RensaTra

Public Class frmConfronta_Fotovoltaico
    Inherits LogicalForm
    Public Property Potenza() As Double
        Get
            On Error Resume Next
            Return txtPotenza.Text
        End Get
        Set(ByVal Value As Double)
            ' Setting the index fires cmbPotenza_SelectedIndexChanged, which fills the text box
            ' for presets. Zero selects the fourth entry, and values outside 3, 6, 10 and 0 leave
            ' the combo unchanged.
            Select Case CInt(Value)
                Case 3
                    cmbPotenza.SelectedIndex = 0
                Case 6
                    cmbPotenza.SelectedIndex = 1
                Case 10
                    cmbPotenza.SelectedIndex = 2
                Case 0
                    cmbPotenza.SelectedIndex = 3
            End Select
            txtPotenza.Text = Value
        End Set
    End Property
    Public Property Uno As Boolean
    Private Sub me_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        On Error Resume Next
        ' Both '.' (46) and ',' (44) are turned into the program's decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        If txtPotenza.Text <= 0 Then
            MsgBox("Potenza non corretta", MsgBoxStyle.Information, My.Resources.Attenzione)
            txtPotenza.Focus()
            Exit Sub
        End If
        ' Writing back through the setter keeps the combo in step with the typed value.
        Potenza = txtPotenza.Text
        Uno = RadioButton1.Checked
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbPotenza_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPotenza.SelectedIndexChanged
        On Error Resume Next
        Select Case cmbPotenza.SelectedIndex
            Case 0
                txtPotenza.Text = 3
            Case 1
                txtPotenza.Text = 6
            Case 2
                txtPotenza.Text = 10
        End Select
        ' The last combo item is the custom entry, so the label and text box appear only while it
        ' is selected.
        Label2.Visible = cmbPotenza.SelectedIndex = cmbPotenza.Items.Count - 1
        txtPotenza.Visible = cmbPotenza.SelectedIndex = cmbPotenza.Items.Count - 1
    End Sub

    Private Sub frmConfronta_Fotovoltaico_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next
        If cmbPotenza.SelectedIndex = -1 Then cmbPotenza.SelectedIndex = 0
        ' With one unit or fewer, the radio choice is disabled and focus moves to the combo.
        RadioButton1.Enabled = ClGlobal.edificio.UnitàImmobiliari.Count > 1
        RadioButton2.Enabled = ClGlobal.edificio.UnitàImmobiliari.Count > 1
        If Not RadioButton1.Enabled Then cmbPotenza.Focus()
    End Sub

    Private Sub txtPotenza_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPotenza.KeyPress
        ' Handled set to True discards the keystroke.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, TryCast(sender, TextBox).Text, Trim(Programma.Sep_Dec))

    End Sub
End Class
