Namespace TERMOLOG.Impianti
    ''' <summary>
    ''' Imports rooms from a spreadsheet into the heat-loss table: the import panel (CtrImporta1) reads the file and, once
    ''' its import is done, the form closes with OK and leaves the rooms in CtrImporta1.locali; the panel's close asks
    ''' for Cancel.
    ''' </summary>
    Public Class frmImportaLocali
        Inherits Form

        Public WithEvents CtrImporta1 As New ctrImporta With {.Dock = DockStyle.Fill}

        Public Sub New()
            Text = "Importa locali"
            StartPosition = FormStartPosition.CenterParent
            Size = New Size(900, 600)
            Controls.Add(CtrImporta1)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            CtrImporta1.New_Load()
        End Sub

        Private Sub CtrImporta1_ImportazioneTerminata(sender As Object, e As EventArgs) Handles CtrImporta1.ImportazioneTerminata
            DialogResult = DialogResult.OK
        End Sub

        Private Sub CtrImporta1_Chiudi(sender As Object, e As EventArgs) Handles CtrImporta1.Chiudi
            DialogResult = DialogResult.Cancel
        End Sub
    End Class
End Namespace
