Imports TERMOLOG.Archivi

''' <summary>
''' Archive choosers of the dossier pages: the expansion vessel and the safety valve picked from the
''' archive. Each returns the id of the element chosen, or -1 when the window is closed without a choice.
''' </summary>
Public Class helperInail

    Public Shared Function SelezionaVaso() As Integer
        Return Seleziona("Seleziona vaso di espansione", New UcRicercaVaso)
    End Function

    Public Shared Function SelezionaValvola() As Integer
        Return Seleziona("Seleziona valvola di sicurezza", New UcRicercaValvole)
    End Function

    Private Shared Function Seleziona(titolo As String, ricerca As RensaTra.SearchAndEdit.SearchControlBase) As Integer
        Dim idSelezionato As Integer = -1
        Try
            Using ff As New RensaTra.SearchAndEdit.FormSearchAndSelect(titolo, ricerca)
                If ff.ShowDialog() = DialogResult.OK Then idSelezionato = ff.IDElemento
            End Using
        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
        End Try
        Return idSelezionato
    End Function

End Class
