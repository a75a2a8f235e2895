Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports System.Text

Namespace ArchivioGenerale
''' <summary>
''' Shared-only data access for the Bollitori table (water heaters) and its producer lookup. The
''' private constructor means it is never instantiated.
''' </summary>
Public Class DABollitori

    Private Const TABLE_NAME As String = "Bollitori"
    Private Const PRIMARY_KEY As String = "IDBollitore"

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Ottiene un SqlCeCommand con tutti i parametri
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetCommandParameters() As SqlCeCommand

        Dim command As SqlCeCommand = New SqlCeCommand

        ' The Decimal parameters carry no precision or scale, so those come from the values the
        ' caller assigns.
        command.Parameters.Add("@IDBollitore", SqlDbType.Int, 4)
        command.Parameters.Add("@IDProduttore", SqlDbType.Int, 4)
        command.Parameters.Add("@Modello", SqlDbType.NVarChar, 50)
        command.Parameters.Add("@Nome", SqlDbType.NVarChar, 50)
        command.Parameters.Add("@Servizio", SqlDbType.Int, 4)
        command.Parameters.Add("@Kboll", SqlDbType.Decimal)
        command.Parameters.Add("@Volume", SqlDbType.Decimal)
        command.Parameters.Add("@Superficie", SqlDbType.Decimal)
        command.Parameters.Add("@Spessore", SqlDbType.Decimal)
        command.Parameters.Add("@Lambda", SqlDbType.Decimal)

        DataAccess.AddCommandParametersDefault(command)

        Return command

    End Function

    ''' <summary>
    ''' Ottiene l'anagrafica bollitore
    ''' </summary>
    ''' <param name="nomeDB">Nome del database</param>
    ''' <param name="idBollitore">Identificativo del bollitore</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetBollitore(ByVal nomeDB As String, ByVal idBollitore As Integer) As DataRow

        Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
        Return newDataAccess.SelectByID(idBollitore)

    End Function


    Public Shared Function GetBollitori(ByVal nomeDB As String) As DataTable

        Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
        Return newDataAccess.SelectAll()

    End Function

    ''' <summary>
    ''' Controlla se esiste già un bollitore con lo stesso nome
    ''' </summary>
    ''' <param name="nomeDB">Nome del database</param>
    ''' <param name="idBollitore">Identificativo del bollitore da escludere</param>
    ''' <param name="nomeBollitore">Nome del bollitore</param>
    ''' <returns>Boolean.</returns>
    ''' <remarks></remarks>
    Public Shared Function EsisteNomeBollitore(ByVal nomeDB As String, ByVal idBollitore As Integer, ByVal nomeBollitore As String) As Boolean
        Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)


        ' The record with idBollitore is excluded, so a record being edited does not count as its
        ' own duplicate. For a new record, pass an ID that no row has. A Nothing name is treated
        ' as empty, and quotes are doubled.
        Dim where As String = String.Format("Nome = '{0}' AND {1} <> {2}", If(nomeBollitore, "").Replace("'", "''"), PRIMARY_KEY, idBollitore)
        Dim table = newDataAccess.SelectWhere(where)

        ' A Nothing table counts as no duplicates.
        Dim number As Integer = If(table IsNot Nothing, table.Rows.Count, 0)
        Return (number > 0)
    End Function

    ''' <summary>
    ''' Ottiene la lista di bollitori per autocomplete
    ''' </summary>
    ''' <param name="nomeDB">Nome del database</param>
    ''' <param name="asc">Ordine ascendente (o discendente)</param>
    ''' <param name="ricerca">Testo da ricercare</param>
    ''' <returns>DataTable.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetBollitoriRicerca(ByVal nomeDB As String, ByVal ricerca As String, ByVal asc As Boolean) As DataTable

        Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

        Dim query As New StringBuilder
        query.Append("SELECT b.*, p.RagioneSociale as Produttore ")
        ' The LEFT JOIN keeps water heaters without a producer. Their Produttore column is NULL.
        query.Append(String.Format("FROM {0} AS b LEFT JOIN Produttore AS p on b.IDProduttore = p.IDProduttore ", TABLE_NAME))
        If Not String.IsNullOrEmpty(ricerca) Then
            ' The three OR conditions are the only filter, so they need no grouping. Adding
            ' another condition would require wrapping them in parentheses.
            query.Append(String.Format("WHERE b.Nome LIKE '%{0}%' OR b.Modello LIKE '%{0}%' OR p.RagioneSociale LIKE '%{0}%' ", ricerca.Replace("'", "''")))
        End If
        ' The direction applies to producer, model and name alike. With asc = True: "ORDER BY
        ' p.RagioneSociale ASC, b.Modello ASC, b.Nome ASC".
        query.Append(String.Format("ORDER BY p.RagioneSociale {0}, b.Modello {0}, b.Nome {0}", IIf(asc, "ASC", "DESC")))

        Return newDataAccess.SelectQuery(query.ToString)

    End Function

    Public Shared Function GetBollitoriLookup(ByVal nomeDB As String) As DataTable
        Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

        Dim query As New StringBuilder
        ' Servizio is returned as an empty text column. The numeric service value is exposed
        ' separately as IDServizio.
        query.Append("SELECT b.IDBollitore, b.Nome, b.Modello, p.RagioneSociale as Produttore, '' as Servizio, b.Volume, b.Servizio as IDServizio ")
        query.Append(String.Format("FROM {0} AS b LEFT JOIN Produttore AS p on b.IDProduttore = p.IDProduttore ", TABLE_NAME))
        query.Append("ORDER BY b.Nome")

        Return newDataAccess.SelectQuery(query.ToString)
    End Function

    ''' <summary>
    ''' Salva la nuova anagrafica bollitore in archivio e restituisce l'ID
    ''' </summary>
    ''' <param name="nomeDB">Nome del database</param>
    ''' <param name="command">Comando da eseguire</param>
    ''' <returns>Integer.</returns>
    ''' <remarks></remarks>
    Public Shared Function InsertNew(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Integer

        Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

        Return newDataAccess.Insert(command)

    End Function

    ''' <summary>
    ''' Modifica l'anagrafica bollitore
    ''' </summary>
    ''' <param name="nomeDB">Nome del database</param>
    ''' <param name="command">Comando da eseguire</param>
    ''' <returns>Boolean.</returns>
    ''' <remarks></remarks>
    Public Shared Function Update(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Boolean

        Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

        Return newDataAccess.Update(command)

    End Function

    ''' <summary>
    ''' Rimuove l'anagrafica bollitore dal database
    ''' </summary>
    ''' <param name="nomeDB">Nome del database</param>
    ''' <param name="idBollitore">Identificativo del bollitore da rimuovere</param>
    ''' <returns>Boolean.</returns>
    ''' <remarks></remarks>
    Public Shared Function Delete(ByVal nomeDB As String, ByVal idBollitore As Integer) As Boolean

        Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
        ' The key is an Integer, so only the record with that primary key is deleted.
        Dim where As String = String.Format("{0} = {1}", PRIMARY_KEY, idBollitore)
        Return newDataAccess.Delete(where)

    End Function
End Class
End Namespace
