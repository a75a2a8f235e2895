''' <summary>
''' Dialog whose only handled button closes the form.
''' </summary>
Public Class frmChiaveUtente

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
