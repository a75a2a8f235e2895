Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti

    ' The recent-files page of the start tab: project folder, its choice, and the list of the last plants (".imy"), as the other programs of the suite.
    Private Sub btnRecenti_Apri_Click(sender As Object, e As EventArgs) Handles btnRecenti_Apri.Click
        UltimiFilesVarie.ApriCartella()
    End Sub

    Private Sub btnRecenti_Cartella_Click(sender As Object, e As EventArgs) Handles btnRecenti_Cartella.Click
        UltimiFilesVarie.SelezionaCartella()
        btnRecenti_Cartella.Tooltip = Programma.Folder_Progetti
    End Sub

    Private Sub btnRecenti_Elimina_Click(sender As Object, e As EventArgs) Handles btnRecenti_Elimina.Click
        If UltimiFilesVarie.UltimiFiles_Elimina() Then TERMOLOG.Archivi.ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".imy")
    End Sub

    Private Sub btnRecenti_Aggiorna_Click(sender As Object, e As EventArgs) Handles btnRecenti_Aggiorna.Click
        TERMOLOG.Archivi.ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".imy")
    End Sub

End Class
End Namespace
