''' <summary>
''' Archivio accumuli: the archive list (ctrArchivio_Bollitori_Seleziona) in a dialog; a double click on an element closes it with OK and
''' the element's id in idSelezione.
''' </summary>
Public Class frmArchivio_Accumuli_Seleziona
    Inherits System.Windows.Forms.Form

    Friend WithEvents CtrArchivio_Bollitori_Seleziona1 As New ctrArchivio_Bollitori_Seleziona With {.Dock = DockStyle.Fill}
    Public Property idSelezione As Integer

    Public Sub New()
        Text = "Archivio accumuli"
        Size = New Size(700, 520)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(CtrArchivio_Bollitori_Seleziona1)
    End Sub

    Private Sub Carica(sender As Object, e As EventArgs) Handles Me.Load
        CtrArchivio_Bollitori_Seleziona1.new_load()
    End Sub

    Private Sub Scelto(sender As Object, e As EventArgs) Handles CtrArchivio_Bollitori_Seleziona1.Selezionato
        idSelezione = CtrArchivio_Bollitori_Seleziona1.ElementoSelezionato()
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
