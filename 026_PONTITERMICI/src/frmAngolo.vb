' The rotation dialog: the angle in degrees the selection turns by about the picked point.
Public Class frmAngolo
    Inherits RensaTra.LogicalForm

    Friend WithEvents txtAngolo As New NumericUpDown With {.Minimum = -360, .Maximum = 360, .DecimalPlaces = 2, .Location = New Point(110, 14), .Width = 100}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(40, 52), .Size = New Size(80, 26)}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel, .Location = New Point(130, 52), .Size = New Size(80, 26)}

    Public Sub New()
        Text = "Ruota"
        ClientSize = New Size(230, 90)
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        MinimizeBox = False
        MaximizeBox = False
        Controls.Add(New Label With {.Text = "Angolo [°]", .Location = New Point(12, 16), .AutoSize = True})
        Controls.AddRange({txtAngolo, OK_Button, Cancel_Button})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Public Property Angolo As Double
        Get
            Return CDbl(txtAngolo.Value)
        End Get
        Set(value As Double)
            txtAngolo.Value = CDec(value)
        End Set
    End Property
End Class
