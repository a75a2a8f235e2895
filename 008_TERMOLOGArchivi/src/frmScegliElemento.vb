' Dialog that lets the user pick a radiator from the embedded ctrRadiatori1 list. The list is
' refreshed when the dialog is shown. The control's events turn the Enter key's OK shortcut off
' and on, and a selection in the list closes the dialog with OK.
Imports TERMOLOG.Archivi
Imports BRALEREX.DBManager
Imports BRALEREX.EM

Namespace Global.TERMOLOG.Archivi
Public Class frmScegliElemento

    ''' <summary>
    ''' Read from the control each time it is accessed, so callers get its current choice.
    ''' </summary>
    Public ReadOnly Property Elemento As clRadiatore
        Get
            Return Me.ctrRadiatori1.Elemento
        End Get
    End Property

    Private Sub frmScegliElemento_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Runs on Shown rather than Load, so the list is reloaded every time the dialog is
        ' displayed.
        Me.ctrRadiatori1.Aggiorna()
    End Sub


    Private Sub Seleziona()
        On Error Resume Next
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ctrRadiatori1_BloccaInvio() Handles ctrRadiatori1.BloccaInvio
        ' With no AcceptButton, Enter no longer closes the dialog as OK.
        Me.AcceptButton = Nothing
    End Sub

    Private Sub ctrRadiatori1_SbloccaInvio() Handles ctrRadiatori1.SbloccaInvio
        Me.AcceptButton = OK_Button
    End Sub

    Private Sub ctrRadiatori1_Selezionato(ByVal id As Integer) Handles ctrRadiatori1.Selezionato
        ' A selection closes the dialog through the same OK path as the button.
        Me.OK_Button.PerformClick
    End Sub

    Private Sub ctrRadiatori1_AggiornaElenco(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrRadiatori1.AggiornaElenco
        Me.ctrRadiatori1.Aggiorna
    End Sub
End Class
End Namespace
