''' <summary>
''' Archivio collettori solari: the archive list (ctrArchivio_SolariTermici_Seleziona) in a dialog; a double click on an element closes it with OK and
''' the element's id in idSelezione.
''' </summary>
Public Class frmArchivio_SolariTermici_Seleziona
    Inherits System.Windows.Forms.Form

    Friend WithEvents CtrArchivio_SolariTermici_Seleziona1 As New ctrArchivio_SolariTermici_Seleziona With {.Dock = DockStyle.Fill}
    Public Property idSelezione As Integer

    Public Sub New()
        Text = "Archivio collettori solari"
        Size = New Size(700, 520)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(CtrArchivio_SolariTermici_Seleziona1)
    End Sub

    Private Sub Carica(sender As Object, e As EventArgs) Handles Me.Load
        CtrArchivio_SolariTermici_Seleziona1.new_load()
    End Sub

    Private Sub Scelto(sender As Object, e As EventArgs) Handles CtrArchivio_SolariTermici_Seleziona1.Selezionato
        idSelezione = CtrArchivio_SolariTermici_Seleziona1.ElementoSelezionato()
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
