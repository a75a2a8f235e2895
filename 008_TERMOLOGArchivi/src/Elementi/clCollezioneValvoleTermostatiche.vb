' Loads thermostatic valve records from the SQL CE table ValvoleTermostatiche and appends them to
' this list, one clValvolaTermostatica per row. readFromDB uses the caller's connection, or else
' opens one from clHelperDBSqlCE and closes it in Finally. It selects by id, or by a text search
' over three columns with ordering.
Imports System.Data
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Namespace Elementi
Public Class clCollezioneValvoleTermostatiche
    Inherits List(Of TERMOLOG.Archivi.Elementi.clValvolaTermostatica)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub readFromDB(ByVal connection As SqlCeConnection, ByVal _trova As String, Optional ByVal ordine As String = " ASC", Optional ByVal _id As Integer = 0)

        Dim CloseConnection As Boolean = False
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            CloseConnection = True
        End If

        ' A missing, closed or broken connection leaves the list unchanged.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Return

        Using comand As SqlCeCommand = connection.CreateCommand()
            Try
                comand.CommandText = "SELECT * FROM ValvoleTermostatiche"
                ' A positive id takes precedence: the search text and ordering are ignored.
                If _id > 0 Then
                    comand.CommandText += " WHERE id=" + _id.ToString
                Else
                    If _trova <> "" Then
                        comand.CommandText += " WHERE [descrizione] LIKE @_c1 OR [marca] LIKE @_c1 OR [modello] LIKE @_c1"
                        comand.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                    End If
                    'Ordino per Marca, Modello,Diametro;
                    'Nota: passiamo il valore dell'ordinamento (ASC o DESC)
                    Dim verso As String = " ASC"
                    ' Any value other than DESC, ignoring case and surrounding spaces, gives
                    ' ascending order for Marca and modello, and diametro always sorts ascending.
                    If ordine IsNot Nothing AndAlso ordine.Trim().ToUpper() = "DESC" Then verso = " DESC"
                    comand.CommandText += String.Format(" ORDER BY Marca {0},modello {0}, diametro", verso)
                End If
                Using rdr As SqlCeDataReader = comand.ExecuteReader()
                While rdr.Read
                    Dim n As New clValvolaTermostatica
                    n.readDataFromRecord(rdr)
                    Add(n)
                End While
                End Using
            Catch ex As Exception
                ' Errors are logged and not rethrown, so rows read before the failure remain in
                ' the list.
                LogWriter.Log.WriteException(ex)
            Finally
                If CloseConnection Then connection.Close()
            End Try
        End Using

    End Sub

End Class
End Namespace
