' Loads solar panel records (clPannelloSolare) from the PannelliSolari table of a SQL Server CE
' database into this list and offers lookups and helpers built on it. readFromDB builds one SELECT
' from optional preferita, text-search and threshold filters, then an ORDER BY chosen by the four
' sort flags, and appends one record per row. readFromDBFastLite loads only key columns for rows
' changed on or after a date. The shared helpers run readFromDB sorted by brand and model to build
' name lists or combo items, and copiaSingoloRecord copies one reader row into PannelliSolari with
' another command.
Imports System.Data.SqlServerCe
Imports System.Text

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi


Namespace Elementi


 #Region "Collezione"

    Public Class clCollezione_PannelliSolari
        Inherits List(Of clPannelloSolare)


        ''' <summary>
        ''' Sort flags read by readFromDB in declaration order, so when several are set the last one
        ''' checked wins and OrdinaData overrides the rest; with none set the rows are ordered by
        ''' tipo only.
        ''' </summary>
        Public Property OrdinaMarcaModello As Boolean
        Public Property OrdinaMarcaSupEsterna As Boolean
        Public Property OrdinaMarcaGradoRendimento As Boolean
        Public Property OrdinaData As Boolean


        ''' <summary>
        ''' Returns the idDB of the item with the latest DataModifica strictly after 1 January 1990,
        ''' keeping the first item on ties; with an empty list or no later date it returns 0, the
        ''' Integer default.
        ''' </summary>
        ReadOnly Property lastCreatedID As Integer
            Get
                On Error Resume Next
                Dim tDate As New Date(1990, 1, 1)

                For i As Integer = 0 To Me.Count - 1
                    If Me.Item(i).DataModifica > tDate Then
                        tDate = Me.Item(i).DataModifica
                        lastCreatedID = Me.Item(i).idDB
                    End If
                Next
            End Get
        End Property


        ''' <summary>
        ''' A panel object is always returned: loading is delegated to the panel's own readFromDB
        ''' with no connection, and any error is swallowed by On Error Resume Next.
        ''' </summary>
        Public Shared Function RetrieveFromDB(id As Integer) As clPannelloSolare
            On Error Resume Next

            RetrieveFromDB = New clPannelloSolare
            RetrieveFromDB.readFromDB(id, Nothing)
        End Function

        ''' <summary>
        ''' Rows are appended without clearing existing items, so repeated calls accumulate
        ''' duplicates. When connection is Nothing a new one is fetched into the caller's variable
        ''' through ByRef and closed in Finally. _trova must not be Nothing because Trim is called
        ''' on it.
        ''' </summary>
        Public Sub readFromDB(ByRef connection As SqlCeConnection, _trova As String, _preferito As Boolean, _filtro As Boolean, _valoreFiltroEff As Single, _valoreFiltroSup As Single, Optional ordine As String = " ASC")
            Dim rs As SqlCeDataReader
            Dim DisposeOfIt As Boolean

            If (connection Is Nothing) Then
                connection = clHelperDBSqlCE.getConnection
                DisposeOfIt = True
            End If

            If (connection.ConnectionString = "") Then connection = clHelperDBSqlCE.getConnection()

            ' The query only runs on a connection that is neither Closed nor Broken; otherwise the
            ' method adds nothing and raises no error.
            If (connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed) AndAlso connection.State <> ConnectionState.Broken Then
                Using cmd = connection.CreateCommand
                    Try
                        Dim sql As New StringBuilder
                        Dim rec As clPannelloSolare

                        sql.Append("SELECT * FROM PannelliSolari ")

                        ' The search text is wrapped in % for a substring match on either Marca or
                        ' modello, so "Sol" becomes "%Sol%" in both parameters.
                        If (_preferito = True) Then
                            sql.Append("WHERE preferita<>0 ")
                            If (_trova.Trim <> "") Then
                                sql.Append("AND (Marca LIKE @marca OR modello LIKE @modello) ")
                                cmd.Parameters.Add(New SqlCeParameter("@marca", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                                cmd.Parameters.Add(New SqlCeParameter("@modello", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                            End If
                        Else
                            If (_trova.Trim <> "") Then
                                sql.Append("WHERE (Marca LIKE @marca OR modello LIKE @modello)")
                                cmd.Parameters.Add(New SqlCeParameter("@marca", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                                cmd.Parameters.Add(New SqlCeParameter("@modello", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                            End If
                        End If

                        If (_filtro = True) Then
                            ' The leading space matters: the earlier appends produce
                            ' "PannelliSolari WHERE ...", so this test detects whether a WHERE
                            ' clause already exists and chooses AND or WHERE.
                            If (sql.ToString.Contains(" WHERE ")) Then
                                sql.Append(" AND ")
                            Else
                                sql.Append(" WHERE ")
                            End If

                            ' Str always writes a period as the decimal separator and a leading
                            ' space for positive numbers, which Trim removes, so 2.5 becomes "2.5"
                            ' in the SQL under any locale. Both thresholds are strict less-than
                            ' filters.
                            sql.Append(" supesterna< " & Str(_valoreFiltroSup).Trim)
                            sql.Append(" AND gradorendimento< " & Str(_valoreFiltroEff).Trim)
                        End If

                        Dim ordinamento As String = ""
                        ' {0} is replaced by ordine, so with the default " ASC" this gives "marca
                        ' ASC, tipo, modello  ASC"; tipo never gets a direction.
                        If OrdinaMarcaModello Then ordinamento = "marca {0}, tipo, modello {0}"
                        If OrdinaMarcaSupEsterna Then ordinamento = "marca {0},tipo,  supesterna {0}"
                        If OrdinaMarcaGradoRendimento Then ordinamento = "marca {0},tipo,  GradoRendimento {0}"
                        If OrdinaData Then ordinamento = "tipo, dataultimamodifica {0}"

                        If ordinamento <> "" Then
                            ordinamento = String.Format(ordinamento, ordine)
                            sql.Append(" ORDER BY " & ordinamento)
                        Else
                            sql.Append(" ORDER BY tipo")
                        End If

                        cmd.CommandText = sql.ToString
                        rs = cmd.ExecuteReader()

                        Do While rs.Read
                            rec = New clPannelloSolare
                            rec.readDataFromRecord(rs)

                            Me.Add(rec)
                        Loop

                    Catch ex As Exception
                        LogWriter.Log.WriteException(ex)
                    Finally
                        ' rs is still Nothing if the command failed before ExecuteReader returned.
                        If rs IsNot Nothing Then rs.Close()
                        If (DisposeOfIt = True) Then connection.Close()
                    End Try
                End Using
            End If

        End Sub

        ''' <summary>
        ''' Only ID, guid, marca, modello, tipo and dataultimamodifica are loaded, so every other
        ''' panel property keeps its default. Like readFromDB, it appends to the list and closes
        ''' only a connection it obtained itself.
        ''' </summary>
        Public Sub readFromDBFastLite(ByRef connection As SqlCeConnection, data As Date)
            Dim rs As SqlCeDataReader
            Dim DisposeOfIt As Boolean

            If (connection Is Nothing) Then
                connection = clHelperDBSqlCE.getConnection
                DisposeOfIt = True
            End If

            If (connection.ConnectionString = "") Then connection = clHelperDBSqlCE.getConnection()

            If (connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed) AndAlso connection.State <> ConnectionState.Broken Then
                Using cmd = connection.CreateCommand
                    Try
                        Dim sql As New StringBuilder
                        Dim rec As clPannelloSolare

                        sql.Append("SELECT ID,[guid],marca,modello,tipo,dataultimamodifica FROM PannelliSolari WHERE dataultimamodifica>=@data")

                        Dim ordinamento As String = ""

                        cmd.CommandText = sql.ToString

                        cmd.Parameters.Add(New SqlCeParameter("@data", SqlDbType.DateTime)).Value = data

                        rs = cmd.ExecuteReader()

                        Do While rs.Read
                            rec = New clPannelloSolare

                            ' The ordinal indexes 0 to 5 must match the column order of the SELECT
                            ' above; a null value in the database makes GetString or GetInt32
                            ' fail, and the failure is logged and ends the loading.
                            rec.idDB = rs.GetInt32(0)
                            rec.GUID = rs.GetString(1)

                            rec.Marca = rs.GetString(2)
                            rec.Modello = rs.GetString(3)
                            rec.Tipo = rs.GetInt32(4)

                            rec.DataModifica = rs.GetDateTime(5)

                            Me.Add(rec)
                        Loop

                    Catch ex As Exception
                        LogWriter.Log.WriteException(ex)
                    Finally
                        If rs IsNot Nothing Then rs.Close()
                        If (DisposeOfIt = True) Then connection.Close()
                    End Try
                End Using
            End If

        End Sub


        ''' <summary>
        ''' Produces "Marca Modello" strings for every panel, sorted by brand and model; any error
        ''' stops the loop silently and returns the names gathered so far.
        ''' </summary>
        Public Shared Function GetListaNomi() As List(Of String)
            GetListaNomi = New List(Of String)
            On Error Resume Next

            Dim col As New clCollezione_PannelliSolari
            col.OrdinaMarcaModello = True
            col.readFromDB(Nothing, "", False, False, 0, 0)

            For Each itm As clPannelloSolare In col
                GetListaNomi.Add(String.Format("{0} {1}", itm.Marca, itm.Modello))
            Next
        End Function


        ''' <summary>
        ''' Appends one item per panel to the combo without clearing it. With ricco the text also
        ''' shows the outer surface and, in brackets, the absorbing surface to three decimals, for
        ''' example "Brand - Model ▪ Asol= 2.000 (1.800) m²". Campo1 carries SupAssorbente for later
        ''' use by the caller.
        ''' </summary>
        Public Shared Sub CollettoriSol_Archivio(cmbDaRiempire As DevComponents.DotNetBar.Controls.ComboBoxEx, ricco As Boolean)
            On Error Resume Next

            Dim col As New clCollezione_PannelliSolari
            col.OrdinaMarcaModello = True
            col.readFromDB(Nothing, "", False, False, 0, 0)

            For Each itm As clPannelloSolare In col
                Dim nuovo As New clElementoCombo

                If ricco Then
                    nuovo.Text = String.Format("{0} - {1}{2}Asol= {3} ({4}) m²", itm.Marca, itm.Modello, " ▪ ", itm.SupEsterna.ToString("N3"), itm.SupAssorbente.ToString("N3"))
                Else
                    nuovo.Text = String.Format("{0} - {1}", itm.Marca, itm.Modello)
                End If
                nuovo.Id = itm.idDB
                nuovo.GUID = itm.GUID
                nuovo.Campo1 = itm.SupAssorbente
                nuovo.Campo3 = itm.Marca
                nuovo.Campo4 = itm.Modello

                cmbDaRiempire.Items.Add(nuovo)
            Next
        End Sub


        Public Shared Sub copiaSingoloRecord(ByVal rsA As SqlCeDataReader, ByRef cmdR As SqlCeCommand, Optional skipID As Boolean = False)
            Dim colonna As String
            Dim sql As New StringBuilder
            Dim val As New StringBuilder
            'prendo l'oggetto che mi conterrà i parametri
            Dim p As SqlCeParameterCollection = cmdR.Parameters

            Try
                cmdR.Parameters.Clear()
                sql.Clear()
                val.Clear()

                sql.Append("INSERT INTO PannelliSolari")
                sql.Append(" (")

                For i As Integer = 0 To rsA.FieldCount - 1
                    colonna = rsA.GetName(i)

                    If (skipID = True AndAlso colonna.ToLower = "id") Then
                        Continue For
                    End If
                    sql.Append(String.Format("[{0}]", colonna))

                    val.Append("@_" & colonna)

                    sql.Append(",")
                    val.Append(",")

                    p.Add("@_" & colonna, rsA(colonna))
                Next

                sql.Append(") VALUES (")
                sql.Append(val.ToString)
                sql.Append(")")

                ' Each column leaves a trailing comma, so "([a],[b],) VALUES (@_a,@_b,)" becomes
                ' "([a],[b]) VALUES (@_a,@_b)".
                cmdR.CommandText = sql.ToString.Replace(",)", ")")


                cmdR.ExecuteNonQuery()

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                ' Unlike the readers, this rethrows after logging, so a failed insert reaches the
                ' caller.
                Throw ex

            Finally
                ' Clearing in Finally leaves cmdR free of parameters, so it can be reused for the
                ' next row.
                cmdR.Parameters.Clear()
            End Try
        End Sub


        ''' <summary>
        ''' These Overloads members shadow the List members and only forward to the base list.
        ''' </summary>
        Overloads Sub Add(item As clPannelloSolare)
            MyBase.Add(item)
        End Sub

        Default Overloads Property Item(ByVal index As Integer) As clPannelloSolare
            Get
                Return MyBase.Item(index)
            End Get
            Set(value As clPannelloSolare)
                MyBase.Item(index) = value
            End Set
        End Property


        Overloads Function Remove(item As clPannelloSolare) As Boolean
            Return MyBase.Remove(item)
        End Function

        ''' <summary>
        ''' Linear scan that returns the first item whose idDB matches, or Nothing when no item
        ''' matches.
        ''' </summary>
        Overloads Function Find(ByVal Id As Integer) As clPannelloSolare
            For i As Integer = 0 To Me.Count - 1

                If (Me.Item(i).idDB = Id) Then
                    Return Me.Item(i)
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' Linear scan on GUID that returns the first match, or Nothing when no item matches.
        ''' </summary>
        Overloads Function Find(ByVal guid As String) As clPannelloSolare
            For i As Integer = 0 To Me.Count - 1

                If (Me.Item(i).GUID = guid) Then
                    Return Me.Item(i)
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' Removes the item at indice by value, so the first equal occurrence in the list is the
        ''' one removed; an index out of range is ignored because of On Error Resume Next.
        ''' </summary>
        Overloads Sub Remove(indice As Integer)
            On Error Resume Next
            MyBase.Remove(Me.Item(indice))
        End Sub


    End Class

#End Region

End Namespace
