''' <summary>
''' Three independent helpers let the user open the projects folder in the shell, pick a new
''' projects folder, or empty the recent-files archive after confirming. The folder is read from
''' Folder_Progetti and written back through Set_FolderProgetti.
''' </summary>
Public Module UltimiFilesVarie

    Public Sub ApriCartella()
        'apre cartella progetti
        On Error Resume Next

        If System.IO.Directory.Exists(Folder_Progetti) Then
            Process.Start(Folder_Progetti)
        Else
            MsgBox(My.Resources.Resources.Non_riesco_a_trovare_la_cartel & Folder_Progetti, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        End If
    End Sub

    Public Sub SelezionaCartella()
        On Error Resume Next

        Dim FD As New FolderBrowserDialog
        FD.Description = My.Resources.Resources.Seleziona_una_cartella
        ' The dialog opens on the current folder, and Cancel leaves the stored setting unchanged.
        FD.SelectedPath = Folder_Progetti()
        If FD.ShowDialog = DialogResult.OK Then
            Set_FolderProgetti(FD.SelectedPath)
        End If
        FD.Dispose()
    End Sub

    Public Function UltimiFiles_Elimina() As Boolean
        On Error Resume Next

        Dim result As MsgBoxResult = MsgBox(My.Resources.Resources.Vuoi_eliminare_l_elenco_degli_, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Resources.Attenzione)

        ' Returns True only for a Yes answer. The user archive is loaded, cleared and saved back
        ' in that order.
        If result = MsgBoxResult.Yes Then
            Dim ArchivioFileRecenti As New Archivi.ArchivioFileRecenti
            ArchivioFileRecenti.CaricaArchivioUtente()
            ArchivioFileRecenti.Clear()
            ArchivioFileRecenti.SalvaArchivioUtente()
            Return True
        Else
            Return False
        End If
    End Function

End Module
