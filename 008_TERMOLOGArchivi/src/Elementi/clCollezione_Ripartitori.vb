' Keeps a list of clRipartitore records loaded from the Ripartitori table of a SQL Server CE
' database, with lookup by ID and removal by index. readFromDB builds the query, turns each row
' into an object through readDataFromRecord and appends it, so repeated calls add to the list
' rather than replace it. AutoComplete loads the whole table into a fresh collection and returns
' the values of one column as suggestions for a Windows Forms text box.
Imports System.Data.SqlServerCe
Imports System.Windows.Forms

Namespace Elementi
    Public Class clCollezione_Ripartitori
        Inherits List(Of clRipartitore)
        Public Overloads Sub Add(ByVal item As clRipartitore)
            MyBase.Add(item)
        End Sub
        Default Public Overloads Property Item(ByVal index As Integer) As clRipartitore
            Get
                Return MyBase.Item(index)
            End Get
            Set(ByVal value As clRipartitore)
                MyBase.Item(index) = value
            End Set
        End Property
        Public Overloads Function Remove(ByVal item As clRipartitore) As Boolean
            Return MyBase.Remove(item)
        End Function
        ''' <summary>
        ''' Scans in order and returns the first record whose ID matches, or Nothing when none does.
        ''' </summary>
        Public Function Find(ByVal Id As Integer) As clRipartitore
            For i As Integer = 0 To Me.Count - 1 Step 1
                If Item(i).ID = Id Then Return Item(i)
            Next
            Return Nothing
        End Function
        Public Overloads Sub Remove(ByVal indice As Integer)
            ' An out-of-range index raises an error that is skipped here, so the call then does
            ' nothing.
            On Error Resume Next
            Remove(Item(indice))
        End Sub
        Public Sub readFromDB(ByVal connection As System.Data.SqlServerCe.SqlCeConnection, ByVal _trova As String, Optional ByVal ordine As String = " ASC", Optional ByVal _id As Integer = 0)
            ' True only when this method got its own connection, which the Finally block then
            ' closes; a connection passed in by the caller is left open.
            Dim ManageConnection As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection
                ManageConnection = True
            End If
            ' Stops without reading when there is no connection, or it is closed or broken,
            ' leaving the list unchanged.
            If Not (Not IsNothing(connection) AndAlso connection.State <> Data.ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then Exit Sub
            ' Only DESC, in any case and with spaces trimmed, gives descending order; for example
            ' " desc " gives " DESC", while Nothing or "xyz" gives " ASC".
            Dim ordineSql As String = If(ordine IsNot Nothing AndAlso ordine.Trim.ToUpperInvariant = "DESC", " DESC", " ASC")
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                Try
                    cmd.CommandText = "SELECT * FROM Ripartitori"
                    ' A positive id selects that single row and skips both the text search and the
                    ' ORDER BY clause.
                    If _id > 0 Then
                        cmd.CommandText &= " WHERE [id] =" & _id.ToString
                    Else
                        If _trova <> "" Then
                            cmd.CommandText &= " WHERE [descrizione] LIKE @_c1 OR [marca] LIKE @_c1 OR [modello] LIKE @_c1"
                            ' The search text is wrapped in % so it matches anywhere in
                            ' descrizione, marca or modello.
                            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c1", Data.SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                        End If
                        cmd.CommandText &= String.Format(" ORDER BY Marca {0},modello {0}, tipo", ordineSql)
                    End If

                    Using rdr As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
                    While rdr.Read
                        Dim Sonda As New clRipartitore
                        Sonda.readDataFromRecord(rdr)
                        Me.Add(Sonda)
                    End While
                    End Using
                Catch ex As Exception
                    ' Errors are logged and not rethrown; rows read before the error stay in the
                    ' list.
                    TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
                Finally
                    If ManageConnection = True Then connection.Close()
                End Try
            End Using
        End Sub
        Public Shared Function AutoComplete(ByVal Campo As String) As AutoCompleteStringCollection
            On Error Resume Next

            ' The field name is lowercased, so "Marca" works too; any other name leaves the
            ' collection empty.
            Campo = Campo.ToLower
            Dim retvalue As New AutoCompleteStringCollection
            Dim Ripartitori As New clCollezione_Ripartitori
            Ripartitori.readFromDB(Nothing, "")

            For i As Integer = 0 To Ripartitori.Count - 1 Step 1
                Select Case Campo
                    Case "marca"
                        retvalue.Add(Ripartitori(i).Marca)
                    Case "modello"
                        retvalue.Add(Ripartitori(i).Modello)
                    Case "tipo"
                        retvalue.Add(Ripartitori(i).Tipo)
                End Select
            Next
            Return retvalue

        End Function
    End Class

End Namespace
