''' <summary>
''' Dialog for choosing a starting and a final direction. On load, both combo boxes get the same
''' nine entries and different preselections. OK closes with an OK result, except when the rotation
''' option is checked and both directions match. In that case it warns the user and stays open.
''' </summary>
Public Class frmOrienta

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If Me.RadioRotazione.Checked Then

            ' Compares the displayed Text, so typed entries are checked as well; only rotation
            ' mode needs distinct directions.
            If Me.cmbDirezionePartenza.Text = Me.cmbDirezioneFinale.Text Then
                MsgBox(My.Resources.Le_direzioni_sono_identiche, vbInformation)
                Me.cmbDirezionePartenza.Focus()
                ' DialogResult None keeps the form open, so the user can correct the start
                ' direction.
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If

        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmOrienta_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Any error while filling the lists is skipped, and execution continues with the next
        ' statement.
        On Error Resume Next

        Me.cmbDirezionePartenza.Items.Clear()
        Me.cmbDirezionePartenza.Items.Add("N")
        Me.cmbDirezionePartenza.Items.Add("E")
        Me.cmbDirezionePartenza.Items.Add("W")
        Me.cmbDirezionePartenza.Items.Add("S")
        Me.cmbDirezionePartenza.Items.Add("NE")
        Me.cmbDirezionePartenza.Items.Add("NW")
        Me.cmbDirezionePartenza.Items.Add("SE")
        Me.cmbDirezionePartenza.Items.Add("SW")
        Me.cmbDirezionePartenza.Items.Add("-")


        Me.cmbDirezioneFinale.Items.Clear()
        Me.cmbDirezioneFinale.Items.Add("N")
        Me.cmbDirezioneFinale.Items.Add("E")
        Me.cmbDirezioneFinale.Items.Add("W")
        Me.cmbDirezioneFinale.Items.Add("S")
        Me.cmbDirezioneFinale.Items.Add("NE")
        Me.cmbDirezioneFinale.Items.Add("NW")
        Me.cmbDirezioneFinale.Items.Add("SE")
        Me.cmbDirezioneFinale.Items.Add("SW")
        Me.cmbDirezioneFinale.Items.Add("-")

        ' Index 0 is "N" and index 1 is "E", so the defaults already pass the rotation check.
        Me.cmbDirezionePartenza.SelectedIndex = 0
        Me.cmbDirezioneFinale.SelectedIndex = 1

    End Sub

End Class
