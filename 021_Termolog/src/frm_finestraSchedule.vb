' Turns the form's control events into public events so that code outside the form can react to
' them. Each private handler is tied by its Handles clause to one control: the schedule grid (cell
' click and mouse up), the name text box, the checkbox, the combo box and the two date pickers.
' Each handler re-raises its matching public event. The OK button only closes the form, so any
' work on the entered values is done by subscribers to these events.
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports RensaTra

Public Class frm_finestraSchedule
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Each public event passes on the original sender and arguments unchanged, so subscribers
    ''' receive the control itself as sender, not this form.
    ''' </summary>
    Public Event gridSchedule_CellClick1(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs)
    Public Event gridschedule_MouseUp1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event txtSchedule_Nome_TextChanged1(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event chkTau_CheckedChanged1(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event cmbSchedule_ControlloSchermature_SelectedIndexChanged1(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event dataStart_ValueChanged1(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event dataEnd_ValueChanged1(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' RaiseEvent does nothing when no handler is attached, so the form still works with no
    ''' subscribers.
    ''' </summary>
    Private Sub gridSchedule_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridSchedule.CellClick
        RaiseEvent gridSchedule_CellClick1(sender, e)
    End Sub

    Private Sub gridSchedule_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles gridSchedule.MouseUp
        RaiseEvent gridschedule_MouseUp1(sender, e)
    End Sub

    Private Sub txtSchedule_Nome_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSchedule_Nome.TextChanged
        RaiseEvent txtSchedule_Nome_TextChanged1(sender, e)
    End Sub

    Private Sub chkTau_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTau.CheckedChanged
        RaiseEvent chkTau_CheckedChanged1(sender, e)
    End Sub

    Private Sub cmbSchedule_ControlloSchermature_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSchedule_ControlloSchermature.SelectedIndexChanged
        RaiseEvent cmbSchedule_ControlloSchermature_SelectedIndexChanged1(sender, e)
    End Sub


    Private Sub dataStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dataStart.ValueChanged
        RaiseEvent dataStart_ValueChanged1(sender, e)
    End Sub

    Private Sub dataEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dataEnd.ValueChanged
        RaiseEvent dataEnd_ValueChanged1(sender, e)
    End Sub

    ''' <summary>
    ''' Closing sets no DialogResult and saves nothing here, so callers must read the values before
    ''' or while the form closes.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub

End Class
