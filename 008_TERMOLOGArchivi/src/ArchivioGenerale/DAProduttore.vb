' Gives static access to the Produttore table. Each method creates a fresh DataAccess for the
' table and its IDProduttore key and delegates the work to it. Writes go through the command from
' GetCommandParameters, which the caller fills before calling InsertNew or Update. The name
' lookup, the search and the duplicate check build their conditions on RagioneSociale with single
' quotes doubled, and the search assembles a full SELECT that is always sorted.
Imports TERMOLOG.Archivi
Imports System.Text

Namespace Global.TERMOLOG.Archivi.ArchivioGenerale
    ''' <summary>
    ''' Classe che gestisce l'accesso al DB per la gestione dei produttori
    ''' </summary>
    Public Class DAProduttore
        ''' <summary>
        ''' Table Name
        ''' </summary>
        Private Const TABLE_NAME As String = "Produttore"
        ''' <summary>
        ''' Primary Key
        ''' </summary>
        Private Const PRIMARY_KEY As String = "IDProduttore"

        ''' <summary>
        ''' Costrittore della classe
        ''' </summary>
        Private Sub New()
        End Sub


        ''' <summary>
        ''' Crea un nuovo Command per inserire nuovi dati
        ''' </summary>
        Public Shared Function GetCommandParameters() As SqlServerCe.SqlCeCommand
            Dim command As SqlServerCe.SqlCeCommand = New SqlServerCe.SqlCeCommand
            command.Parameters.Add(String.Format("@{0}", PRIMARY_KEY), SqlDbType.Int, 4)
            command.Parameters.Add("@RagioneSociale", SqlDbType.NVarChar, 150)
            command.Parameters.Add("@Tel", SqlDbType.NVarChar, 50)
            command.Parameters.Add("@Fax", SqlDbType.NVarChar, 50)
            command.Parameters.Add("@Email", SqlDbType.NVarChar, 50)
            command.Parameters.Add("@Sito", SqlDbType.NVarChar, 100)
            ' The shared default parameters are appended after the table-specific ones, so the
            ' finished command carries both sets into Insert and Update.
            DataAccess.AddCommandParametersDefault(command)
            Return command
        End Function

        Public Shared Function GetProduttore(ByVal nomeDB As String, ByVal idProduttore As Integer) As DataRow
            Dim DA As DataAccess = New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

            Return DA.SelectByID(idProduttore)
        End Function

        Public Shared Function GetProduttori(nomeDB As String) As Data.DataTable
            Dim DA As DataAccess = New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return DA.SelectAll
        End Function

        ''' <summary>
        ''' Lookup by name. It returns the first matching row, or Nothing when no row matches or
        ''' SelectWhere returns Nothing. A null name searches for an empty RagioneSociale. When
        ''' several rows share a name, the one returned depends on the order SelectWhere gives.
        ''' </summary>
        Public Shared Function GetProduttore(ByVal nomeDB As String, ByVal nome As String) As DataRow
            Dim DA As DataAccess = New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

            Dim filter As String = String.Format("RagioneSociale = '{0}'", If(nome, String.Empty).Replace("'", "''"))

            Dim dt As DataTable = DA.SelectWhere(filter)
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                Return Nothing
            End If
            Return dt.Rows(0)
        End Function

        ''' <summary>
        ''' The WHERE clause is added only for a non-empty search, but ORDER BY RagioneSociale is
        ''' always appended: DESC True sorts descending, False ascending. For the search text l'arte
        ''' the condition becomes LIKE '%l''arte%'.
        ''' </summary>
        Public Shared Function GetProduttoriRicerca(ByVal nomeDB As String, ByVal ricerca As String, ByVal DESC As Boolean) As DataTable
            Dim DA As DataAccess = New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

            Dim sql As StringBuilder = New StringBuilder
            sql.Append(String.Format("SELECT * FROM {0} ", TABLE_NAME))
            If Not String.IsNullOrEmpty(ricerca) Then
                sql.Append(String.Format("WHERE RagioneSociale LIKE '%{0}%' ", ricerca.Replace("'", "''")))
            End If
            sql.Append(String.Format("ORDER BY RagioneSociale {0}", IIf(DESC = True, "DESC", "ASC")))

            Return DA.SelectQuery(sql.ToString)
        End Function

        ''' <summary>
        ''' Checks whether another row already has this name. Excluding the row whose key equals id
        ''' lets an edited record keep its own name. If id matches no row, the check covers every
        ''' row.
        ''' </summary>
        Public Shared Function EsisteProduttore(ByVal nomeDB As String, ByVal id As Integer, ByVal ragioneSociale As String) As Boolean
            Dim DA As DataAccess = New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

            Dim filter As String = String.Format("RagioneSociale = '{0}' AND {1} <> {2}", If(ragioneSociale, String.Empty).Replace("'", "''"), PRIMARY_KEY, id)

            Dim dt As DataTable = DA.SelectWhere(filter)
            Return dt IsNot Nothing AndAlso dt.Rows.Count > 0
        End Function

        Public Shared Function InsertNew(ByVal nomeDB As String, ByVal command As SqlServerCe.SqlCeCommand) As Integer
            Dim DA As DataAccess = New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

            Return DA.Insert(command)
        End Function

        Public Shared Function Update(ByVal nomeDB As String, ByVal command As SqlServerCe.SqlCeCommand) As Boolean
            Dim DA As DataAccess = New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

            Return DA.Update(command)
        End Function

        ''' <summary>
        ''' Deletes through a numeric filter on the key, so idProduttore 12 gives IDProduttore = 12.
        ''' The result is whatever DA.Delete reports.
        ''' </summary>
        Public Shared Function Delete(ByVal nomeDB As String, ByVal idProduttore As Integer) As Boolean
            Dim DA As DataAccess = New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

            Dim filter As String = String.Format("{0} = {1}", PRIMARY_KEY, idProduttore)

            Return DA.Delete(filter)
        End Function

    End Class
End Namespace
