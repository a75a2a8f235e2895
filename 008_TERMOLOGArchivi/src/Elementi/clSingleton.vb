Namespace Elementi
''' <summary>
''' Contiene liste che sono ricreate quando il database cambia
''' </summary>
Public Class clSingleton

    ''' <summary>
    ''' Lista di coppie : NOME_TABELLA --> Lista dei valori
    ''' </summary>
    Private Shared listaAutoComplete As New Generic.Dictionary(Of String, System.Windows.Forms.AutoCompleteStringCollection) ' lista di collection per autocompletare

    ''' <summary>
    ''' Each table name is loaded until it yields values, then the same collection instance is returned on later calls.
    ''' Because of On Error Resume Next, any failure here makes the function return Nothing instead
    ''' of raising.
    ''' </summary>
    Public Shared Function getListaAutoComplete(ByVal tabella As String) As System.Windows.Forms.AutoCompleteStringCollection
        On Error Resume Next
        If Not listaAutoComplete.ContainsKey(tabella) Then ' se non e' già presente lo inserisco
            Dim nuovaCollezione As System.Windows.Forms.AutoCompleteStringCollection = CaricaAutoCompleteSql(tabella)
            If nuovaCollezione.Count = 0 Then Return nuovaCollezione
            listaAutoComplete.Add(tabella, nuovaCollezione)
        End If
        Return listaAutoComplete.Item(tabella)
    End Function


    Public Shared Function CaricaAutoCompleteSql(ByVal Tabella As String) As System.Windows.Forms.AutoCompleteStringCollection
        Dim collezione As New System.Windows.Forms.AutoCompleteStringCollection
        Dim connection As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection

        ' An unusable connection yields an empty collection, so callers always get a non-null
        ' list.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            If connection IsNot Nothing Then connection.Dispose()
            Return collezione
        End If
        ' This method owns the connection from getConnection and disposes it here, so every call
        ' opens its own.
        Using connection
            Using command As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                Try
                    command.CommandText = "SELECT testo FROM AutoComplete WHERE tabella=@_c1 ORDER BY testo"
                    ' A Nothing table name is sent as an empty string.
                    command.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = If(Tabella, "")
                    Dim rd As System.Data.SqlServerCe.SqlCeDataReader
                    rd = command.ExecuteReader()
                    Do While rd.Read
                        Dim _strLv As String
                        _strLv = (rd.GetString(0))
                        collezione.Add(_strLv)
                    Loop
                Catch ex As Exception
                    Strumenti.LogWriter.Log.WriteException(ex)
                Finally
                    connection.Close()
                End Try
            End Using
        End Using
        Return collezione
    End Function
End Class
End Namespace
