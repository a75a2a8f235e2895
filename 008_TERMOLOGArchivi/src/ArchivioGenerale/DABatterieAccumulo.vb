' Static data-access helpers for the BatterieAccumulo table keyed by ID: each method creates a
' fresh DataAccess for the named database and table, then hands it a select, insert, update or
' delete. Callers get a command from GetCommandParameters, fill its values by name and pass it to
' InsertNew or Update. The search and duplicate checks build SQL text directly, doubling single
' quotes in user text.
Imports System.Data.SqlServerCe
Imports TERMOLOG.DBUtility

Namespace ArchivioGenerale
    Public Class DABatterieAccumulo

        Private Const TABLE_NAME As String = "BatterieAccumulo"
        Private Const PRIMARY_KEY As String = "ID"

        Private Sub New()
            ' Make constructor private so no instancing of this class is allowed.
        End Sub

#Region "Metodi pubblici"
        ''' <summary>
        ''' Builds a command that is not tied to any connection, with one @-prefixed parameter per
        ''' table column. The text parameters have no size. DataAccess then adds its default
        ''' parameters to the same collection.
        ''' </summary>
        Public Shared Function GetCommandParameters() As SqlCeCommand
            Dim command As New SqlCeCommand

            With command
                .Parameters.Add("@" + PRIMARY_KEY, SqlDbType.Int, 4)
                .Parameters.Add("@Marca", SqlDbType.NVarChar)
                .Parameters.Add("@Modello", SqlDbType.NVarChar)
                .Parameters.Add("@Cicli", SqlDbType.Int, 4)
                .Parameters.Add("@Potenza", SqlDbType.Decimal)
                .Parameters.Add("@Capacita", SqlDbType.Decimal)
                .Parameters.Add("@Base", SqlDbType.Decimal)
                .Parameters.Add("@Altezza", SqlDbType.Decimal)
                .Parameters.Add("@Profondita", SqlDbType.Decimal)
            End With

            DataAccess.AddCommandParametersDefault(command)

            Return command
        End Function

        Public Shared Function GetBatteria(ByVal nomeDB As String, ByVal idBatteria As Integer) As DataRow
            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return db.SelectByID(idBatteria)
        End Function

        Public Shared Function GetBatterie(ByVal nomeDB As String) As DataTable
            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return db.SelectAll()
        End Function

        ''' <summary>
        ''' Checks whether another battery already uses this name in Modello. Rows with the given ID
        ''' are excluded, so saving record 5 with a name only record 5 holds gives False, while the
        ''' same name on record 7 gives True. A Nothing table counts as no match.
        ''' </summary>
        Public Shared Function EsisteNomeBatteria(ByVal nomeDB As String, ByVal idBatteria As Integer, ByVal nomeBatteria As String) As Boolean
            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' Doubling quotes keeps a name such as O'Neil as one SQL string literal; the integer
            ' ID is written straight into the filter.
            Dim where As String = String.Format("Modello = '{0}' AND {1} <> {2}", Replace(nomeBatteria, "'", "''"), PRIMARY_KEY, idBatteria)
            Dim dtBatterie As DataTable = db.SelectWhere(where)

            Return (Not (dtBatterie Is Nothing) AndAlso dtBatterie.Rows.Count > 0)
        End Function

        ''' <summary>
        ''' Matches the text as a substring of Modello or Marca; empty or Nothing text adds no WHERE
        ''' clause and returns every row. The asc flag sets one direction for all three sort keys,
        ''' e.g. False gives Marca DESC, Modello DESC, Capacita DESC.
        ''' </summary>
        Public Shared Function GetBatteriaRicerca(ByVal nomeDB As String, ByVal ricerca As String, ByVal asc As Boolean) As DataTable
            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

            Dim sql As New System.Text.StringBuilder
            sql.Append("SELECT * ")
            sql.Append(String.Format("FROM {0} ", TABLE_NAME))
            If Not String.IsNullOrEmpty(ricerca) Then
                sql.Append(String.Format("WHERE Modello LIKE '%{0}%' OR Marca LIKE '%{0}%' ", Replace(ricerca, "'", "''")))
            End If
            sql.Append(String.Format("ORDER BY Marca {0}, Modello {0}, Capacita {0}", IIf(asc, "ASC", "DESC")))

            Return db.SelectQuery(sql.ToString())

        End Function
        ''' <summary>
        ''' Pick-list query with four columns and no ID, sorted ascending by brand then model.
        ''' </summary>
        Public Shared Function GetBatterieAccumuloLookup(ByVal nomeDB As String) As DataTable

            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim sql As New System.Text.StringBuilder

            sql.Append("SELECT Marca, Modello, Capacita,Potenza ")
            sql.Append(String.Format("FROM {0} ", TABLE_NAME))
            sql.Append("ORDER BY Marca,Modello")

            Return db.SelectQuery(sql.ToString())

        End Function
        Public Shared Function InsertNew(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Integer
            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return db.Insert(command)
        End Function

        Public Shared Function Update(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Boolean
            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return db.Update(command)
        End Function

        Public Shared Function Delete(ByVal nomeDB As String, ByVal idBatteria As Integer) As Boolean
            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format("{0} = {1}", PRIMARY_KEY, idBatteria)
            Return db.Delete(where)
        End Function
#End Region

    End Class
End Namespace
