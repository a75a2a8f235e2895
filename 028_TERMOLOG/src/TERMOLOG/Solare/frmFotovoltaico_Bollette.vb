' Shows a bills control bound to the first entry of clGlobal.impiantoSolareF.Bollette, seeding an
' electricity entry in kWh when the list is empty. Grid events toggle PanelConverti, btnConverti
' starts conversion, and ConversioneFinita closes the form with OK.
Imports LOGICAL.Controlli
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI

Namespace TERMOLOG.Solare
Public Class frmFotovoltaico_Bollette
    Private Sub frmFotovoltaico_Bollette_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Errors while seeding or setting up the control are skipped, so the form still opens.
        On Error Resume Next
        If clGlobal.impiantoSolareF.Bollette.Count = 0 Then
            clGlobal.impiantoSolareF.Bollette.Add(New clBollette)
            clGlobal.impiantoSolareF.Bollette(0).Categoria = clCombustibile.E_CATEGORIA.Energia_elettrica
            clGlobal.impiantoSolareF.Bollette(0).Combustibile = "Energia elettrica"
            clGlobal.impiantoSolareF.Bollette(0).UMConsumo = "kWh"
        End If

        ' Binding comes before New_Load so the control loads this entry; only index 0 is ever
        ' passed.
        CtrBollette1.Bollette = clGlobal.impiantoSolareF.Bollette(0)
        CtrBollette1.New_Load(clGlobal.folderTemp)
    End Sub

    Private Sub CtrBollette1_ConversioneFinita(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrBollette1.ConversioneFinita
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnConverti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConverti.Click
        CtrBollette1.Convertire()
        ' Hiding the panel stops a second click until GrigliaPiena or Annullato shows it again.
        PanelConverti.Visible = False
    End Sub

    Private Sub CtrBollette1_GrigliaPiena(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrBollette1.GrigliaPiena
        PanelConverti.Visible = True
    End Sub

    Private Sub CtrBollette1_GrigliaVuota(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrBollette1.GrigliaVuota
        PanelConverti.Visible = False
    End Sub

    Private Sub CtrBollette1_Annullato(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrBollette1.Annullato
        PanelConverti.Visible = True
    End Sub
End Class
End Namespace
