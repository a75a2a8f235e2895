''' <summary>
''' Records whether the shared project is a new build or a renovation, then raises Finito so the
''' host can continue.
''' </summary>
Public Class ctrNuovoProgetto
    Public Event Finito(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub ButtonX1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInizia.Click
        ' Stores 0 when chkNuovo is checked and 1 otherwise, whatever the other box shows.
        frmMain.ilProgetto.Sostenibilita_TipoIntervento = IIf(chkNuovo.Checked, 0, 1)

        RaiseEvent Finito(Me, e)

    End Sub

    Private Sub CheckBoxX1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNuovo.CheckedChanged, chkRiqualificazione.CheckedChanged
        ' The start button, once enabled, stays enabled.
        btnInizia.Enabled = True
    End Sub
End Class
