''' <summary>
''' Archivio generatori: the archive list (ctrArchivio_Generatori_Seleziona) in a dialog; a double click on an element closes it with OK and
''' the element's id in idSelezione.
''' </summary>
Public Class frmArchivio_Generatori_Seleziona
    Inherits System.Windows.Forms.Form

    Public WithEvents CtrArchivio_Generatori_Seleziona1 As New ctrArchivio_Generatori_Seleziona With {.Dock = DockStyle.Fill}
    Public Property idSelezione As Integer

    Public Sub New()
        Text = "Archivio generatori"
        Size = New Size(700, 520)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(CtrArchivio_Generatori_Seleziona1)
    End Sub

    Private Sub Carica(sender As Object, e As EventArgs) Handles Me.Load
        CtrArchivio_Generatori_Seleziona1.new_load()
    End Sub

    Private Sub Scelto(sender As Object, e As EventArgs) Handles CtrArchivio_Generatori_Seleziona1.Selezionato
        idSelezione = CtrArchivio_Generatori_Seleziona1.ElementoSelezionato()
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
