''' <summary>
''' Warns, once per project, that the project sits on a network folder: the automatic saves are
''' written there too and may slow the work down.
''' </summary>
Public Class frmAutosave
    Inherits Form

    Public Sub New()
        Text = "Salvataggio automatico"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(420, 130)
        Dim lbl As New Label With {.Bounds = New Rectangle(12, 12, 396, 70),
            .Text = "Il progetto si trova in una cartella di rete: il salvataggio automatico scrive anche lì e può rallentare il lavoro. Si consiglia di lavorare su una cartella locale."}
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(326, 92, 82, 26)}
        Controls.Add(lbl)
        Controls.Add(ok)
        AcceptButton = ok
    End Sub
End Class
