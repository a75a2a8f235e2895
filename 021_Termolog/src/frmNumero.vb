' The window that asks how many copies to make (frmTermolog.StampeEdificioUI, duplicating a housing unit): written, as the
' plainest working form, from its caller: a whole number, read back as Numero after OK.
Public Class frmNumero
    Inherits System.Windows.Forms.Form

    Private WithEvents numValore As New NumericUpDown With {.Minimum = 1, .Maximum = 100, .Value = 1, .Width = 80}
    Private WithEvents OK_Button As New Button With {.Text = "OK", .Width = 80}
    Private WithEvents Cancel_Button As New Button With {.Text = "Annulla", .Width = 80}

    Public Sub New()
        Me.Text = "Numero di copie"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(260, 90)

        Dim etichetta As New Label With {.Text = "Numero:", .AutoSize = True, .Location = New Point(12, 16)}
        numValore.Location = New Point(90, 12)
        OK_Button.Location = New Point(80, 52)
        Cancel_Button.Location = New Point(168, 52)
        Me.Controls.AddRange(New Control() {etichetta, numValore, OK_Button, Cancel_Button})
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
    End Sub

    ''' <summary>The number chosen.</summary>
    Public Property Numero As Integer
        Get
            Return CInt(numValore.Value)
        End Get
        Set(value As Integer)
            numValore.Value = Math.Max(numValore.Minimum, Math.Min(numValore.Maximum, value))
        End Set
    End Property

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
