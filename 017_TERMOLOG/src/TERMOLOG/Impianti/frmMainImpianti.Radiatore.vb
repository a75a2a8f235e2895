Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti

    ' Editing a radiator of the drawing: the radiator archive opens to choose its model, whose catalogue data the radiator takes (its place and calculated values stay).
    Private Sub Ig1_Modifica_Radiatore(oggetto As Archivi.clClasseBase) Handles Ig1.Modifica_Radiatore
        Dim rad = TryCast(oggetto, Archivi.clRadiatore)
        If rad Is Nothing Then Exit Sub
        Dim f As New frmView(frmView.E_VIEW.RADIATORI)
        f.Seleziona = True
        f.ShowDialog()
        If f.Id <= 0 Then Exit Sub
        Dim modello As New Archivi.clRadiatore
        If modello.readFromDB(f.Id) > 0 Then
            rad.CopiaDa(modello)
            pModificato = True
        End If
    End Sub

End Class
End Namespace
