' Holds one pipe series (ID and description) and reads or writes it through DATubi, inserting when
' ID is 0 and updating otherwise. Unlike the other elements it does not inherit ElementoBase and
' manages its own ID.
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti.LogWriter

Namespace Elementi
    Public Class SerieTubo

        Public Property Descrizione As String = ""
        Public Property ID As Integer = 0

        Public Sub New()
            Descrizione = ""
        End Sub

        Public Function RetrieveFromDb(IDSerie As Integer, nomeDB As String) As Boolean
            ' Any error from GetSerie leaves row as Nothing, so the result is False.
            On Error Resume Next

            Dim row As DataRow = DATubi.GetSerie(nomeDB, IDSerie)

            Return RecuperaDatiFromRow(row)
        End Function

        Private Function RecuperaDatiFromRow(row As DataRow) As Boolean
            If row Is Nothing OrElse row.Table.Columns.Count = 0 Then Return False
            Try
                Me.ID = row("IDSerie")
                Me.Descrizione = row("DescrizioneSerie")
                Return True
            Catch ex As Exception
                Log.WriteException(ex)
                Return False
            End Try
        End Function

        Public Function WriteOnDB(nomeDB As String) As Boolean
            ' Errors are not raised here. Execution continues, and Err is checked once the insert
            ' or update has run.
            On Error Resume Next

            If Not IO.File.Exists(nomeDB) Then Return False

            Dim nuovo = (Me.ID = 0)
            If nuovo Then
                ' If InsertNewSerie fails, the assignment is skipped and ID keeps 0, so a later
                ' call tries the insert again.
                ID = DATubi.InsertNewSerie(nomeDB, Descrizione)
            Else
                DATubi.UpdateSerie(nomeDB, ID, Descrizione)
            End If
            If Err.Number <> 0 Then
                Log.WriteException(Err.GetException())
                Return False
            End If
            Return True
        End Function
    End Class
End Namespace
