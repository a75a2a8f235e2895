Public Class frmRendimentiConsip

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)

        ' Chiamo il metodo di base
        MyBase.OnShown(e)

        ' Loaded only after the dialog is first displayed, not during Load.
        Me.CtrRendimentiConsip1.New_Load()

    End Sub

    ''' <summary>
    ''' If Controlla fails, nothing is saved and the dialog stays open.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        ' Controllo la validità dei dati
        If Me.CtrRendimentiConsip1.Controlla Then

            ' Effettuo l'associazione tra i controlli e l'archivio
            Me.CtrRendimentiConsip1.Registra

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close

        End If

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close

    End Sub

End Class
