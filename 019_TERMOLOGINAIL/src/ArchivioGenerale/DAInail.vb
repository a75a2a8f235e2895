' Data access for the Inail table in a SQL Server Compact database. Every method opens a
' DataAccess bound to the named database, the table and its IDInail key, then either reads rows or
' runs a command the caller supplies. GetCommandParameters builds the parameter set that InsertNew
' and Update expect, so callers fill in its values before passing it back. Lookups by province
' accept either the numeric IDProvincia or a province abbreviation, which DAComune first resolves
' to an ID.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.ArchivioGenerale


Namespace ArchivioGenerale

    Public Class DAInail
        Private Const TABLE_NAME As String = "Inail"
        Private Const PRIMARY_KEY As String = "IDInail"

        ''' <summary>
        ''' Private so the class is never instantiated; all access goes through its Shared members.
        ''' </summary>
        Private Sub New()
        End Sub

#Region "Methods"
        ''' <summary>
        ''' Parameter names and sizes mirror the table columns, and the defaults added by DataAccess
        ''' come after the nine Inail parameters.
        ''' </summary>
        Public Shared Function GetCommandParameters() As SqlCeCommand
            Dim cmm As New SqlCeCommand
            cmm.Parameters.Add("@IDInail", Data.SqlDbType.Int, 4)
            cmm.Parameters.Add("@IDProvincia", Data.SqlDbType.Int, 4)
            cmm.Parameters.Add("@Sede", Data.SqlDbType.NVarChar, 50)
            cmm.Parameters.Add("@Indirizzo", Data.SqlDbType.NVarChar, 150)
            cmm.Parameters.Add("@CAP", Data.SqlDbType.NVarChar, 5)
            cmm.Parameters.Add("@Tel", Data.SqlDbType.NVarChar, 50)
            cmm.Parameters.Add("@Fax", Data.SqlDbType.NVarChar, 50)
            cmm.Parameters.Add("@Email", Data.SqlDbType.NVarChar, 50)
            cmm.Parameters.Add("@PEC", Data.SqlDbType.NVarChar, 50)

            DataAccess.AddCommandParametersDefault(cmm)
            Return cmm
        End Function

        Public Shared Function GetInail(ByVal nomeDB As String, ByVal idInail As Integer) As DataRow
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return da.SelectByID(idInail)
        End Function

        Public Shared Function GetInailFromProvincia(ByVal nomeDB As String, ByVal idProvincia As Integer) As DataRow
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

            ' The integer is formatted straight into the filter, so no quoting is needed. With
            ' several matching rows only the first is returned, and no match gives Nothing.
            Dim sql As String = String.Format("IDProvincia = {0}", idProvincia)
            Dim dt As DataTable = da.SelectWhere(sql)
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                Return Nothing
            End If

            Return dt.Rows(0)
        End Function

        Public Shared Function GetInailFromProvincia(ByVal nomeDB As String, ByVal siglaProvincia As String) As DataRow
            Dim idProvincia As Integer = DAComune.GetIDProvincia(nomeDB, siglaProvincia)
            Return GetInailFromProvincia(nomeDB, idProvincia)
        End Function

        Public Shared Function GetInailRicerca(ByVal nomeDB As String, ByVal ricerca As String, ByVal ordine As String) As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

            Dim sb As New System.Text.StringBuilder
            sb.Append("SELECT i.*, p.Provincia ")
            sb.Append(String.Format("FROM {0} AS i INNER JOIN Provincia AS p on i.IDProvincia = p.IDProvincia ", TABLE_NAME))

            If Not String.IsNullOrEmpty(ricerca) Then
                ' Apostrophes are doubled to keep the term inside the SQL literal, e.g. L'Aquila
                ' becomes '%L''Aquila%'. An empty or Nothing term leaves out WHERE, so every
                ' joined row comes back.
                sb.Append(String.Format("WHERE i.Sede LIKE '%{0}%' OR p.Provincia LIKE '%{0}%' ", ricerca.Replace("'", "''")))
            End If

            ' Only provincia or sede, in any letter case, adds an ORDER BY; any other value leaves
            ' the order to the database.
            If Not String.IsNullOrEmpty(ordine) Then
                If ordine.ToLower.Equals("provincia") Then
                    sb.Append("ORDER BY p.Provincia")
                End If
                If ordine.ToLower.Equals("sede") Then
                    sb.Append("ORDER BY i.Sede")
                End If
            End If

            Return da.SelectQuery(sb.ToString)
        End Function

        Public Shared Function InsertNew(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Integer
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return da.Insert(command)
        End Function

        Public Shared Function Update(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return da.Update(command)
        End Function

#End Region

    End Class

End Namespace
