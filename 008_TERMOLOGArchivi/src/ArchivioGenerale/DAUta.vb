' Reads and writes air handling unit records in the UTA table, joining Produttore to get the
' maker's name when listing. Each method creates its own DataAccess on the given database, table
' and key and delegates the query to it. To save a record, the caller fills the command from
' GetCommandParameters and hands it to InsertNew or Update. EsisteNomeUTA lets the caller check
' that a name is unique before saving.
Imports System.Data.SqlServerCe
Imports System.Text

Namespace ArchivioGenerale
    ''' <summary>
    ''' Data Access Layer per le Unità Trattamento Aria
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DAUta
        Private Const TABLE_NAME As String = "UTA"
        Private Const PRIMARY_KEY As String = "IDUTA"
        ''' <summary>
        ''' Private constructor: all members are Shared.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Restituisce la struttura di dati per i parametri di lavoro
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetCommandParameters() As SqlCeCommand
            Dim command As New SqlCeCommand
            ' The key parameter comes first, then one per column;
            ' DataAccess.AddCommandParametersDefault runs last, on the fully built command.
            command.Parameters.Add("@" & PRIMARY_KEY, SqlDbType.Int, 4)
            With command.Parameters
                .Add("@IDProduttore", SqlDbType.Int, 4)
                .Add("@Modello", SqlDbType.NVarChar, 50)
                .Add("@Nome", SqlDbType.NVarChar, 50)
                .Add("@Batteria", SqlDbType.Int, 4)
                .Add("@PortataMandata", SqlDbType.Decimal)
                .Add("@PotenzaMandata", SqlDbType.Decimal)
                .Add("@EfficienzaMandata", SqlDbType.Decimal)
                .Add("@PortataRitorno", SqlDbType.Decimal)
                .Add("@PotenzaRitorno", SqlDbType.Decimal)
                .Add("@EfficienzaRitorno", SqlDbType.Decimal)
                .Add("@Recuperatore", SqlDbType.Bit)
                .Add("@PortataRecuperatore", SqlDbType.Decimal)
                .Add("@EfficienzaRecuperatore", SqlDbType.Decimal)

            End With
            DataAccess.AddCommandParametersDefault(command)
            Return command
        End Function

        Public Shared Function GetUTA(ByVal nomeDB As String, ByVal idUta As Integer) As DataRow
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return da.SelectByID(idUta)
        End Function

        Public Shared Function GetUTA(ByVal nomeDB As String) As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return da.SelectAll()
        End Function


        Public Shared Function EsisteNomeUTA(ByVal nomeDB As String, ByVal idUta As Integer, ByVal nomeUta As String) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' Excludes the record with the given id so an edited unit does not clash with its own
            ' name: e.g. checking "Nord" for id 7 gives True only if another row, say id 9, is
            ' named "Nord". A Nothing name becomes an empty string, and single quotes are doubled
            ' to keep the name inside the SQL literal.
            Dim sWhere As String = String.Format("Nome = '{0}' AND {1} <> {2}", If(nomeUta, "").Replace("'", "''"), PRIMARY_KEY, idUta)
            Dim dt As DataTable = da.SelectWhere(sWhere)
            Return Not (dt Is Nothing OrElse dt.Rows.Count = 0)
        End Function
        Public Shared Function GetUTARicerca(ByVal nomeDB As String, ByVal ricerca As String, ByVal asc As Boolean) As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim sb As New StringBuilder
            sb.Append("SELECT b.*, p.RagioneSociale as Produttore ")
            sb.Append(String.Format("FROM {0} AS b LEFT JOIN Produttore AS p on b.IDProduttore = p.IDProduttore ", TABLE_NAME))
            ' An empty or Nothing search returns every unit; otherwise the text may match anywhere
            ' in the name, the model or the maker name.
            If Not String.IsNullOrEmpty(ricerca) Then
                sb.Append(
                    String.Format("WHERE b.Nome LIKE '%{0}%' OR b.Modello LIKE '%{0}%' OR p.RagioneSociale LIKE '%{0}%' ", ricerca.Replace("'", "''")))
            End If
            ' The asc flag sets the same direction on all three sort keys, which are maker, then
            ' model, then name.
            sb.Append(String.Format("ORDER BY p.RagioneSociale {0}, b.Modello {0}, b.Nome {0}", IIf(asc, "ASC", "DESC")))
            Return da.SelectQuery(sb.ToString)
        End Function
        Public Shared Function GetUTALookup(ByVal nomeDB As String) As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

            Dim sb As New StringBuilder
            ' The LEFT JOIN keeps units with no matching maker, whose Produttore is then null;
            ' PortataMandata is exposed as Portata for the lookup list.
            sb.Append("SELECT b.IDUTA, b.Nome, b.Modello, b.PortataMandata as Portata, p.RagioneSociale as Produttore ")
            sb.Append(String.Format("FROM {0} AS b LEFT JOIN Produttore AS p on b.IDProduttore = p.IDProduttore ", TABLE_NAME))
            sb.Append("ORDER BY b.Nome")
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
        Public Shared Function Delete(ByVal nomeDB As String, ByVal idUta As Integer) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' Deletes by key, so only the unit with that id is removed, if it exists.
            Dim sWhere As String = String.Format("{0} = {1}", PRIMARY_KEY, idUta)
            Return da.Delete(sWhere)
        End Function
    End Class
End Namespace
