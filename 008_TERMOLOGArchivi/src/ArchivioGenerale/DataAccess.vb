' Wraps one SQL Server Compact connection bound to a single table and its primary-key column, and
' offers select, count, insert, update and delete helpers that build SQL text from that table
' name. Most methods open the connection, run one command and close it in a Finally block, so each
' call stands alone. SelectObject opens only when the connection is closed, and the adapter-based
' reads leave opening to the adapter. The parameter-based insert and update derive their column
' lists from the command's parameter names, so the parameter set defines which columns are
' written. Most methods log failures and rethrow them; ExistTable and EseguiQuery log without
' rethrowing, and AppendDatatable neither logs nor rethrows.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Namespace ArchivioGenerale

    Public Class DataAccess

        ''' <summary>
        ''' NomeDB fills the Data Source, so it is the path of the database file.
        ''' </summary>
        Private Const CONNECTION_STRING As String = "Data Source={0};Persist Security Info=False"

        Private _TableName As String
        Private _PrimaryKey As String
        ''' <summary>
        ''' Either created here (first constructor) or supplied by the caller (second). Methods that
        ''' call Open unconditionally need it closed on entry, since opening an already open
        ''' connection throws.
        ''' </summary>
        Private _Connection As SqlCeConnection = Nothing

        Public Sub New(ByVal NomeDB As String, ByVal NomeTabella As String, ByVal ChiavePrimaria As String)
            _TableName = NomeTabella
            _PrimaryKey = ChiavePrimaria
            _Connection = New SqlCeConnection(String.Format(CONNECTION_STRING, NomeDB))
        End Sub

        ''' <summary>
        ''' Stores the caller's connection as is; every method below then opens and closes that same
        ''' object, so the caller shares its state.
        ''' </summary>
        Public Sub New(ByRef ConnectionDB As SqlCeConnection, ByVal NomeTabella As String, ByVal ChiavePrimaria As String)
            _TableName = NomeTabella
            _PrimaryKey = ChiavePrimaria
            _Connection = ConnectionDB
        End Sub

        ''' <summary>
        ''' Adds the metadata parameters common to archive tables, with no values. Because cmd is
        ''' ByRef, passing Nothing gives the caller a new command holding just these parameters.
        ''' Their names become column names in CreateQueryInsert and CreateQueryUpdate.
        ''' </summary>
        Public Shared Sub AddCommandParametersDefault(ByRef cmd As SqlCeCommand)
            If cmd Is Nothing Then
                cmd = New SqlCeCommand
            End If

            cmd.Parameters.Add("@GUID", SqlDbType.NVarChar, 68)
            cmd.Parameters.Add("@Cloud", SqlDbType.Bit)
            cmd.Parameters.Add("@DataModifica", SqlDbType.DateTime)
            cmd.Parameters.Add("@Autore", SqlDbType.Int, 4)
            cmd.Parameters.Add("@Percorso", SqlDbType.NVarChar, 255)
            cmd.Parameters.Add("@Visibile", SqlDbType.Bit)
            cmd.Parameters.Add("@Bloccato", SqlDbType.Bit)
            cmd.Parameters.Add("@Programma", SqlDbType.TinyInt)
            cmd.Parameters.Add("@RicavatoDa", SqlDbType.Int, 4)'Int
            cmd.Parameters.Add("@Preferito", SqlDbType.Bit)
            cmd.Parameters.Add("@note", SqlDbType.NText)'Text
            cmd.Parameters.Add("@Immagine", SqlDbType.Image)
        End Sub


        ''' <summary>
        ''' Checks the schema view for a table named _TableName. The Return inside Using still runs
        ''' the Finally, so the connection is closed; on any error the exception is logged and False
        ''' comes back.
        ''' </summary>
        Public Function ExistTable() As Boolean
            Dim retval As Boolean = False

            Try
                _Connection.Open()
                Using cmdTable As SqlCeCommand = _Connection.CreateCommand()
                    cmdTable.CommandType = CommandType.Text
                    cmdTable.CommandText = "SELECT 1 FROM Information_Schema.Tables WHERE TABLE_NAME = @tableName"
                    cmdTable.Parameters.AddWithValue("tableName", _TableName)

                    Dim rowExist As Object = cmdTable.ExecuteScalar()

                    Return rowExist IsNot Nothing
                End Using
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                _Connection.Close()
            End Try

            Return retval
        End Function

        ''' <summary>
        ''' Runs a statement that returns no rows. Errors are logged and swallowed, so the caller
        ''' cannot tell whether it ran.
        ''' </summary>
        Public Sub EseguiQuery(ByVal query As String)
            Try
                _Connection.Open()
                Using cmd As SqlCeCommand = _Connection.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = query
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                _Connection.Close()
            End Try
        End Sub

        Private Function CreateQueryInsert(ByVal parametri As SqlCeParameterCollection) As String
            Dim campiBuilder As New System.Text.StringBuilder
            Dim valoriBuilder As New System.Text.StringBuilder

            For Each parametro As SqlCeParameter In parametri
                If parametro.ParameterName <> "@" & _PrimaryKey Then
                    campiBuilder.Append(parametro.ParameterName.Substring(1) & ",")
                    If parametro.Value Is Nothing Then
                        valoriBuilder.Append("NULL" & ",")
                    Else
                        valoriBuilder.Append(parametro.ParameterName & ",")
                    End If
                End If
            Next

            ' Drops the trailing comma; this needs at least one non-key parameter, otherwise
            ' Length - 1 is -1 and Remove throws.
            campiBuilder.Remove(campiBuilder.Length - 1, 1)
            valoriBuilder.Remove(valoriBuilder.Length - 1, 1)
            Dim command = String.Format("INSERT INTO {0} ({1}) VALUES ({2})", _TableName, campiBuilder.ToString(), valoriBuilder.ToString())

            Return command
        End Function

        Private Function CreateQueryUpdate(ByVal parametri As SqlCeParameterCollection) As String
            Dim campiBuilder As New System.Text.StringBuilder

            For Each parametro As SqlCeParameter In parametri
                If parametro.ParameterName <> "@" & _PrimaryKey Then
                    If parametro.Value Is Nothing Then
                        campiBuilder.Append(String.Format("{0} = NULL,", parametro.ParameterName.Substring(1)))
                    Else
                        campiBuilder.Append(String.Format("{0} = @{0},", parametro.ParameterName.Substring(1)))
                    End If
                End If
            Next

            campiBuilder.Remove(campiBuilder.Length - 1, 1)
            Dim command = String.Format("UPDATE {0} SET {1} WHERE {2} = @{2}", _TableName, campiBuilder.ToString(), _PrimaryKey)

            Return command
        End Function

        Public Function SelectQuery(ByVal query As String) As DataTable
            ' The DataTable is named after the bound table even when the query is a join over
            ' other tables.
            Dim table = New DataTable(_TableName)

            Try
                Using adapter = New SqlCeDataAdapter()
                    Dim cmd = _Connection.CreateCommand()
                    cmd.CommandText = query
                    adapter.SelectCommand = cmd
                    ' Fill opens a closed connection itself and closes it again afterwards, which
                    ' is why no Open or Close appears here.
                    adapter.Fill(table)
                End Using

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                ' The bare Throw keeps the original stack trace after logging.
                Throw
            End Try

            Return table
        End Function

        Public Function SelectAll() As DataTable
            Dim query = String.Format("SELECT * FROM {0}", _TableName)

            Return SelectQuery(query)
        End Function

        Public Function SelectWhere(ByVal Where As String) As DataTable
            Dim query = String.Format("SELECT * FROM {0} WHERE {1}", _TableName, Where)

            Return SelectQuery(query)
        End Function

        ''' <summary>
        ''' Returns the first matching row, or Nothing when none matches.
        ''' </summary>
        Public Function SelectByID(ByVal id As Integer) As DataRow
            Dim where = String.Format("{0} = {1}", _PrimaryKey, id)
            Dim table = SelectWhere(where)
            If table Is Nothing OrElse table.Rows.Count = 0 Then
                Return Nothing
            End If

            Return table.Rows(0)
        End Function

        Public Function SelectByGUID(ByVal GUID As String) As DataRow
            ' Apostrophes in the GUID are doubled to fit inside the quoted literal; the column is
            ' always GUID, not the primary key.
            Dim where = String.Format("{0} = '{1}'", "GUID", If(GUID Is Nothing, GUID, GUID.Replace("'", "''")))
            Dim table = SelectWhere(where)
            If table Is Nothing OrElse table.Rows.Count = 0 Then
                Return Nothing
            End If

            Return table.Rows(0)
        End Function

        Public Function SelectOrder(ByVal OrderBy As String, Optional ByVal DESC As Boolean = False) As DataTable
            ' IIf chooses the suffix, e.g. SelectOrder("DescrizioneSerie") gives ... ORDER BY
            ' DescrizioneSerie ASC.
            Dim query = String.Format("SELECT * FROM {0} ORDER BY {1} {2}", _TableName, OrderBy, IIf(DESC, "DESC", "ASC"))

            Return SelectQuery(query)
        End Function

        Public Function SelectWhereAndOrder(ByVal Where As String, ByVal OrderBy As String) As DataTable
            Dim query = String.Format("SELECT * FROM {0} WHERE {1} ORDER BY {2}", _TableName, Where, OrderBy)

            Return SelectQuery(query)
        End Function

        Public Function SelectObject(ByVal query As String) As Object

            Dim retval As Object = Nothing

            Dim SerrorCloseConnection As Boolean = False

            Try

                ' Opens only when needed and records that in the flag, so a connection the caller
                ' already opened stays open after the call.
                If _Connection.State <> ConnectionState.Open Then
                    _Connection.Open()
                    SerrorCloseConnection = True

                End If

                Using cmd As SqlCeCommand = _Connection.CreateCommand()
                    cmd.CommandText = query
                    ' ExecuteScalar returns the first column of the first row, or Nothing when the
                    ' query returns no rows.
                    retval = cmd.ExecuteScalar
                End Using

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                Throw
            Finally
                If SerrorCloseConnection Then
                    _Connection.Close()
                End If
            End Try

            Return retval


        End Function

        ''' <summary>
        ''' count is the COUNT argument text, and where is appended only when not Nothing, e.g.
        ''' where "IDSerie = 3" on table Tubi gives SELECT COUNT (*) FROM Tubi WHERE IDSerie = 3.
        ''' </summary>
        Public Function SelectCount(Optional ByVal count As String = "*", Optional ByVal where As String = Nothing) As Integer
            Dim query = String.Format("SELECT COUNT ({0}) FROM {1}", count, _TableName)
            If where IsNot Nothing Then query += " WHERE " & where

            Dim val = SelectObject(query)

            ' Convert.ToInt32 turns a Nothing result into 0.
            Return Convert.ToInt32(val)
        End Function

        Public Function Insert(ByVal command As SqlCeCommand) As Integer
            Dim query = CreateQueryInsert(command.Parameters)
            Dim id As Integer = 0

            Try
                _Connection.Open()

                command.Connection = _Connection
                command.CommandType = CommandType.Text
                command.CommandText = query
                command.ExecuteNonQuery()

                ' @@IDENTITY is read on the same open connection before the Finally closes it,
                ' giving the identity generated by the INSERT just run; the result is converted
                ' implicitly to Integer.
                command.CommandText = "SELECT @@IDENTITY"
                id = command.ExecuteScalar()

            Catch ex As Exception
                ' In isLogical mode the error is also shown to the user before it is logged and
                ' rethrown.
                If Programma.isLogical Then
                    MessageBox.Show(ex.Message)
                End If
                LogWriter.Log.WriteException(ex)
                Throw
            Finally
                _Connection.Close()
            End Try

            Return id
        End Function

        ''' <summary>
        ''' campi and valori are pasted into the statement as given, so valori must already be SQL
        ''' literals in the same order as campi, as InsertNewSerie does with its quoted text.
        ''' </summary>
        Public Function Insert(ByVal campi As String, ByVal valori As String) As Integer
            Dim id As Integer = 0

            Try
                _Connection.Open()

                Using cmd As SqlCeCommand = _Connection.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = String.Format("INSERT INTO {0} ({1}) VALUES ({2})", _TableName, campi, valori)
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "SELECT @@IDENTITY"
                    id = cmd.ExecuteScalar()
                End Using

            Catch ex As Exception
                If Programma.isLogical Then
                    MessageBox.Show(ex.Message)
                End If
                LogWriter.Log.WriteException(ex)
                Throw
            Finally

                _Connection.Close()
            End Try

            Return id
        End Function

        ''' <summary>
        ''' Returns True when at least one row was changed and False when the key matched nothing.
        ''' </summary>
        Public Function Update(ByVal command As SqlCeCommand) As Boolean
            Dim query = CreateQueryUpdate(command.Parameters)
            Dim retval As Integer = 0

            Try
                _Connection.Open()

                command.Connection = _Connection
                command.CommandType = CommandType.Text
                command.CommandText = query
                retval = command.ExecuteNonQuery()

            Catch ex As Exception
                ' In isLogical mode the non-null parameter names and values are copied to the
                ' clipboard, one per line, replacing its contents, before the message is shown.
                If Programma.isLogical Then
                    My.Computer.Clipboard.Clear()
                    Dim sb As New System.Text.StringBuilder
                    For Each p As SqlCeParameter In command.Parameters
                        If p.Value IsNot Nothing Then
                            sb.AppendLine(p.ParameterName.ToString & " " & p.Value.ToString)
                        End If
                    Next

                    My.Computer.Clipboard.SetText(sb.ToString)

                    MessageBox.Show(ex.Message)
                End If
                LogWriter.Log.WriteException(ex)
                Throw
            Finally
                _Connection.Close()
            End Try

            Return retval > 0
        End Function

        Public Function Update(ByVal queryUpdate As String, Optional ByVal queryWhere As String = "") As Boolean
            ' The SET text ends with a space so the optional WHERE can be appended directly; an
            ' empty queryWhere updates every row.
            Dim query = String.Format("UPDATE {0} SET {1} ", _TableName, queryUpdate)
            If Not String.IsNullOrEmpty(queryWhere) Then
                query += String.Format("WHERE {0}", queryWhere)
            End If

            Dim retval As Integer = 0

            Try
                _Connection.Open()

                Using cmd As SqlCeCommand = _Connection.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = query
                    retval = cmd.ExecuteNonQuery()
                End Using

            Catch ex As Exception
                If Programma.isLogical Then
                    MessageBox.Show(ex.Message)
                End If
                LogWriter.Log.WriteException(ex)
                Throw
            Finally
                _Connection.Close()
            End Try

            Return retval > 0
        End Function

        ''' <summary>
        ''' Unlike Delete(String), the ID goes in as a typed parameter named after the key column.
        ''' </summary>
        Public Function Delete(ByVal id As Integer) As Boolean
            Dim retval As Integer = 0

            Try
                _Connection.Open()

                Using cmd As SqlCeCommand = _Connection.CreateCommand()
                    cmd.CommandText = String.Format("DELETE FROM {0} WHERE {1} = @{1}", _TableName, _PrimaryKey)
                    cmd.Parameters.Add("@" & _PrimaryKey, SqlDbType.Int, 4).Value = id
                    retval = cmd.ExecuteNonQuery()
                End Using

            Catch ex As Exception
                If Programma.isLogical Then
                    MessageBox.Show(ex.Message)
                End If
                LogWriter.Log.WriteException(ex)
                Throw
            Finally
                _Connection.Close()
            End Try

            Return retval > 0
        End Function

        Public Function Delete(ByVal Where As String) As Boolean
            Dim retval As Integer = 0

            Try
                _Connection.Open()

                Using cmd As SqlCeCommand = _Connection.CreateCommand()
                    ' An empty Where deletes every row, and so does Nothing, since VB compares
                    ' Nothing as equal to an empty string.
                    If Where = "" Then
                        cmd.CommandText = String.Format("DELETE FROM {0} ", _TableName)
                    Else
                        cmd.CommandText = String.Format("DELETE FROM {0} WHERE {1}", _TableName, Where)
                    End If
                    retval = cmd.ExecuteNonQuery()
                End Using

            Catch ex As Exception
                If Programma.isLogical Then
                    MessageBox.Show(ex.Message)
                End If
                LogWriter.Log.WriteException(ex)
                Throw
            Finally
                _Connection.Close()
            End Try

            Return retval > 0
        End Function

        ''' <summary>
        ''' Fill appends the query's rows to the given table instead of a new one. Errors are shown
        ''' only in isLogical mode, otherwise dropped without logging or rethrowing, and the table
        ''' is returned as it stands.
        ''' </summary>
        Public Function AppendDatatable(ByVal query As String, table As DataTable) As DataTable
            Try
                Using adapter = New SqlCeDataAdapter()
                    Dim cmd = _Connection.CreateCommand()
                    cmd.CommandText = query
                    adapter.SelectCommand = cmd
                    adapter.Fill(table)
                End Using

            Catch ex As Exception
                If Programma.isLogical Then
                    MessageBox.Show(ex.Message)
                End If
            End Try

            Return table
        End Function

    End Class

End Namespace
