''' <summary>
''' Archivio moduli fotovoltaici: the archive list (ctrArchivio_SolariFotovoltaici_Selezione) in a dialog; a double click on an element closes it with OK and
''' the element's id in idSelezione.
''' </summary>
Public Class frmArchivio_SolariFotovoltaici_Seleziona
    Inherits System.Windows.Forms.Form

    Friend WithEvents CtrArchivio_SolariFotovoltaici_Selezione1 As New ctrArchivio_SolariFotovoltaici_Selezione With {.Dock = DockStyle.Fill}
    Public Property idSelezione As Integer

    Public Sub New()
        Text = "Archivio moduli fotovoltaici"
        Size = New Size(700, 520)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(CtrArchivio_SolariFotovoltaici_Selezione1)
    End Sub

    Private Sub Carica(sender As Object, e As EventArgs) Handles Me.Load
        CtrArchivio_SolariFotovoltaici_Selezione1.new_load()
    End Sub

    Private Sub Scelto(sender As Object, e As EventArgs) Handles CtrArchivio_SolariFotovoltaici_Selezione1.Selezionato
        idSelezione = CtrArchivio_SolariFotovoltaici_Selezione1.ElementoSelezionato()
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
