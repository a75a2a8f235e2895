' Lets the user pick a generator from the archive and copies its data into this control's fields.
' The click handler opens the generator archive dialog in selection mode, limited to the flue
' type. It reads the chosen id and loads that generator from the program database. It then maps
' its generation system and fuel to combo indices.
Namespace TERMOLOG.CanneFumarie
Public Class ctrGeneratoreMotore
    Private Sub btnArchivio_Click(sender As Object, e As EventArgs) Handles btnArchivio.Click
        ' Any error skips to the next statement, so a failed load can leave the fields partly
        ' filled while the dialog is still disposed.
        On Error Resume Next
        Dim frmM As New ArchiviUI.frmGeneratoriNew(True, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.CANNA_FUMARIA, Archivi.Elementi.Generatore.E_FLUIDO.UNDEFINE, False, False, Nothing, False)

        frmM.StoSelezionandoGeneratore = True
        frmM.ShowDialog()

        ' A zero id counts as no choice, and every field is left as it was.
        If frmM.idSelezione <> 0 Then
            Dim gen As New Archivi.Elementi.Generatore
            gen.RetrieveFromId(Strumenti.Programma.Nome_db, frmM.idSelezione)

            txtNome.Text = gen.Nome
            txtMarca.Text = gen.Marca
            txtModello.Text = gen.Modello

            ' Four of the systems share index 13; any other system falls back to index 0.
            Select Case gen.SistemaGenerazione
                Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.ALTRO_CENTRALE
                    cmbTipoGeneratore.SelectedIndex = 9

                Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.COGENERATORE
                    cmbTipoGeneratore.SelectedIndex = 13

                Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.CALDAIA_COMBINATA
                    cmbTipoGeneratore.SelectedIndex = 13
                Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.CALDAIA_RISCALDAMENTO
                    cmbTipoGeneratore.SelectedIndex = 13
                Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.TERMOCOPPIA
                    cmbTipoGeneratore.SelectedIndex = 13
                Case Else
                    cmbTipoGeneratore.SelectedIndex = 0
            End Select

            ' There is no Case Else, so a fuel not listed leaves the fuel combo at its previous
            ' selection.
            Select Case gen.Combustibile
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GASOLIO_RISCALD : cmbCombustibile.SelectedIndex = 8
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GPL : cmbCombustibile.SelectedIndex = 1
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.LEGNA : cmbCombustibile.SelectedIndex = 0
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GAS_METANO : cmbCombustibile.SelectedIndex = 1
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.BIOMASSA_COMBUSTIBILE : cmbCombustibile.SelectedIndex = 2
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GAS_METANO_BIOGAS : cmbCombustibile.SelectedIndex = 1
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.TERMOCOPPIA : cmbCombustibile.SelectedIndex = 0
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GASOLIO : cmbCombustibile.SelectedIndex = 3
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.KEROSENE_RISCALD : cmbCombustibile.SelectedIndex = 2
            End Select
        End If

        ' A form shown with ShowDialog is not disposed on close, so it is freed here.
        frmM.Dispose()
    End Sub
End Class
End Namespace
