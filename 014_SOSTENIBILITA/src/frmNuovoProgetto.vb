''' <summary>
''' Closes with an OK dialog result when the embedded control raises Finito.
''' </summary>
Public Class frmNuovoProgetto

    Private Sub CtrNuovoProgetto1_Finito(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrNuovoProgetto1.Finito
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
