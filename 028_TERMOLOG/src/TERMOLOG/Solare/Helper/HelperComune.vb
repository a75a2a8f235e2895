' Shows a modal edit form for the record with the given id, using an editor control created by
' reflection from another assembly.
Namespace TERMOLOG.Solare.Helper
Public Module HelperComune
    Public Function Mostra_ModificaComune(ByVal owner As IWin32Window, ByVal id As Integer) As DialogResult
        ' The control is found by name at runtime, so renaming that class or assembly breaks this
        ' only when the code runs.
        Dim edc As RensaTra.SearchAndEdit.EditControlBase = CType(System.Reflection.Assembly.Load("TERMOLOG.ArchiviUI").CreateInstance("ArchiviUI.Comune.UcEditComune"), RensaTra.SearchAndEdit.EditControlBase)
        Using q As New RensaTra.SearchAndEdit.FormEdit(My.Resources.Modifica_comune, edc, id)
            ' The form is disposed after the dialog closes.
            Return q.ShowDialog(owner)
        End Using
    End Function
End Module
End Namespace
