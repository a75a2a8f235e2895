' Opens comune dialogs modally over the given owner, either editing one record through FormEdit
' with UcEditComune or browsing the archive through FormSearchAndEdit.
Imports RensaTra.SearchAndEdit

Namespace Comune
Public Module HelperComune
    Public Function Mostra_NuovoComune(owner As IWin32Window) As DialogResult
        Dim caption = "Nuovo comune"

        ' Passing -1 instead of a real id is what separates creation from editing; Using still
        ' disposes the form when Return exits inside it.
        Using edit As New FormEdit(caption, New UcEditComune, -1)
            Return edit.ShowDialog(owner)

        End Using
    End Function

    Public Function Mostra_ModificaComune(owner As IWin32Window, id As Integer) As DialogResult
        Dim caption = "Modifica comune"

        Using edit As New FormEdit(caption, New UcEditComune, id)
            Return edit.ShowDialog(owner)

        End Using
    End Function

    Public Sub Mostra_ArchivioComuni(owner As IWin32Window)
        Dim search = New UcRicercaComune
        search.nascondiBordi()
        Using form As New FormSearchAndEdit("Archivio Comuni", search, New UcEditComune(), True)
            ' Set before ShowDialog so the modal window opens at this size.
            form.Size = New Size(1150, 700)
            form.ShowDialog(owner)
        End Using
    End Sub
End Module
End Namespace
