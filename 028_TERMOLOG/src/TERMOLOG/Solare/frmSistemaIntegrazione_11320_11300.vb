' Dialog for choosing an integration type and the twelve coefficients that go with it. Picking an
' entry in the combo box writes one coefficient into all twelve boxes, and the user can still edit
' them. A form-level key handler makes a typed point or comma become the current culture's decimal
' separator. OK and Cancel set the DialogResult and then close the dialog.
Imports System.Windows.Forms

Namespace TERMOLOG.Solare
Public Class frmSistemaIntegrazione_11320_11300


  Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    ' Converts 1.1 to text in the current culture and takes its second character, the decimal
    ' separator, for example "," under Italian settings.
    Dim DeciSep As String = Mid(1.1, 2, 1)
    ' Key codes 46 and 44 are the point and the comma.
    If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
      If Not e.KeyChar.ToString.Equals(DeciSep) Then e.KeyChar = DeciSep
    End If

  End Sub

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    DialogResult = Windows.Forms.DialogResult.OK
    Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    DialogResult = Windows.Forms.DialogResult.Cancel
    Close()
  End Sub

  Private Sub cmbTipoIntegrazione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoIntegrazione.SelectedIndexChanged
    On Error Resume Next
    ' If nothing is selected (index -1), coeff stays 0 and every box shows "0.0".
    Dim coeff As Single
    ' Select Case
    Select Case cmbTipoIntegrazione.SelectedIndex
      Case 0 'permanente
        coeff = 1
      Case 1 'solo durante la notte
        coeff = 0.7
      Case 2 'solo in caso di emergenza
        coeff = 0.3
    End Select
    ' Under a comma culture, 0.7 is shown as "0,7".
    txtCoeffX1.Text = Format(coeff, "0.0")
    txtCoeffX2.Text = Format(coeff, "0.0")
    txtCoeffX3.Text = Format(coeff, "0.0")
    txtCoeffX4.Text = Format(coeff, "0.0")
    txtCoeffX5.Text = Format(coeff, "0.0")
    txtCoeffX6.Text = Format(coeff, "0.0")
    txtCoeffX7.Text = Format(coeff, "0.0")
    txtCoeffX8.Text = Format(coeff, "0.0")
    txtCoeffX9.Text = Format(coeff, "0.0")
    txtCoeffX10.Text = Format(coeff, "0.0")
    txtCoeffX11.Text = Format(coeff, "0.0")
    txtCoeffX12.Text = Format(coeff, "0.0")
    txtCoeffX1.Focus()
  End Sub

  ''' <summary>
  ''' The combo items are added in the same order as the indices 0, 1 and 2 used by the selection
  ''' handler.
  ''' </summary>
  Public Sub New()

      ' Chiamata richiesta da Progettazione Windows Form.
      InitializeComponent()

      ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
      cmbTipoIntegrazione.Items.Add(My.Resources.Permanente)
      cmbTipoIntegrazione.Items.Add(My.Resources.Solo_durante_la_notte)
      cmbTipoIntegrazione.Items.Add(My.Resources.Solo_in_caso_di_emergenza)

  End Sub

  Private Sub frmSistemaIntegrazione_11320_11300_Load(sender As Object, e As EventArgs) Handles MyBase.Load

  End Sub
End Class
End Namespace
