' Written from its caller (ctrLOCALE_CARICOESTIVO): the dialog that asks the room's outdoor air changes per
' hour (txtRicambiAria, 0.5 to start, the minimum the winter panel proposes for dwellings); the caller multiplies
' them by the room's net volume.
Public Class frm_Locale_Suggerisci_qv
    Inherits RensaTra.LogicalForm

    Friend WithEvents txtRicambiAria As TextBox
    Friend WithEvents butRegistra As Button
    Friend WithEvents butAnnulla As Button

    Public Sub New()
        MyBase.New()
        Dim lbl As New Label With {.Text = "Ricambi d'aria [vol/h]", .Left = 12, .Top = 16, .Width = 150}
        txtRicambiAria = New TextBox With {.Left = 170, .Top = 12, .Width = 80, .Text = Format(0.5, "#,##0.0#")}
        butRegistra = New Button With {.Text = "OK", .Left = 90, .Top = 50, .Width = 80}
        butAnnulla = New Button With {.Text = "Annulla", .Left = 176, .Top = 50, .Width = 80}
        Me.Controls.AddRange(New Control() {lbl, txtRicambiAria, butRegistra, butAnnulla})
        Me.AcceptButton = butRegistra
        Me.CancelButton = butAnnulla
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Drawing.Size(270, 85)
        Me.Text = "Portata d'aria esterna"
    End Sub

    Private Sub butRegistra_Click(sender As Object, e As EventArgs) Handles butRegistra.Click
        If Not IsNumeric(txtRicambiAria.Text) Then
            MsgBox("Inserire un valore numerico", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub butAnnulla_Click(sender As Object, e As EventArgs) Handles butAnnulla.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
