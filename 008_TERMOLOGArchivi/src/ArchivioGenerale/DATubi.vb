' Reads and writes the tube archive and its series archive in a SQL Server Compact database whose
' file is passed as nomeDB on every call. Each method builds a fresh DataAccess bound to either
' the Tubi table or the SerieTubi table. It then hands that object a filter, a free query or a
' parameter command, so no connection or state outlives a call. Tube inserts and updates follow a
' set order: GetCommandParameters supplies a command whose parameter names double as column names,
' the caller fills in the values, and InsertNew or Update turns those names into SQL. Lookups by
' series name first resolve the name to an ID through GetIDSerie.
Imports System.Text
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi.Tubo
Imports TERMOLOG.Archivi.ArchivioGenerale

Namespace ArchivioGenerale

    Public Class DATubi

        'ARCHIVIO TUBATURE

        'Tavola Tubo
        Private Const TABLE_NAME = "Tubi"
        Private Const PRIMARY_KEY = "IDTubo"

        'Tavola Tubo serie
        Private Const TABLE_NAME_SERIE = "SerieTubi"
        ''' <summary>
        ''' The same column name exists in both tables, so the series joins below use it on both
        ''' sides (t.IDSerie = s.IDSerie).
        ''' </summary>
        Private Const PRIMARY_KEY_SERIE = "IDSerie"

        ' Prevengo la creazione di un'istanza della classe
        Private Sub New()

        End Sub

        ''' <summary>
        ''' Doubles every apostrophe so text can sit inside a single-quoted SQL literal, e.g.
        ''' d'acciaio becomes d''acciaio; Nothing passes through unchanged.
        ''' </summary>
        Private Shared Function TestoSql(valore As String) As String
            If valore Is Nothing Then Return valore

            Return valore.Replace("'", "''")
        End Function


#Region "Archivio Generale"


#Region "Gestione Tubi"

        ''' <summary>
        ''' Returns a command with no connection or text, only typed parameters whose values the
        ''' caller sets before InsertNew or Update. DataAccess builds the SQL from these names, so
        ''' each name without its "@" must match a Tubi column, and a parameter left with Value
        ''' Nothing is written as NULL.
        ''' </summary>
        Public Shared Function GetCommandParameters() As SqlCeCommand
            Dim cmd As New SqlCeCommand

            cmd.Parameters.Add("@IDTubo", SqlDbType.Int, 4)
            cmd.Parameters.Add("@IDProduttore", SqlDbType.Int, 4)
            cmd.Parameters.Add("@IDSerie", SqlDbType.Int, 4)
            cmd.Parameters.Add("@Nome", SqlDbType.NVarChar, 50)
            cmd.Parameters.Add("@Descrizione", SqlDbType.NVarChar, 100)
            cmd.Parameters.Add("@Materiale", SqlDbType.Int, 4)
            cmd.Parameters.Add("@DiametroNominale", SqlDbType.Decimal)
            cmd.Parameters.Add("@DiametroInterno", SqlDbType.Decimal)
            cmd.Parameters.Add("@Spessore", SqlDbType.Decimal)
            cmd.Parameters.Add("@ScabrezzaNuovo", SqlDbType.Decimal)
            cmd.Parameters.Add("@ScabrezzaUsato", SqlDbType.Decimal)
            cmd.Parameters.Add("@Filettatura", SqlDbType.NVarChar, 10)
            cmd.Parameters.Add("@MassaMetro", SqlDbType.Decimal)
            ' Appends the metadata parameters shared by the archive tables, so Tubi must also have
            ' those columns.
            DataAccess.AddCommandParametersDefault(cmd)

            Return cmd
        End Function

        'GET TUBO - Restituisce la riga di un tubo
        Public Shared Function GetTubo(nomeDB As String, idTubo As Integer) As DataRow
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' Returns Nothing when no tube has this ID.
            Return da.SelectByID(idTubo)
        End Function

        'GET TUBI - RESTITUISCE UNA TABELLA CON TUTTI I RECORD PRESENTI NELLA TABELLA TUBI. 
        Public Shared Function GetTubi(nomeDB As String) As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

            Return da.SelectAll()
        End Function

        'GET TUBI PER MATERIALE - RESTITUISCE UNA TABELLA CON I TUBI PRESENTI NELLA TABELLA TUBI PER UN DETERMINATO MATERIALE. 
        Public Shared Function GetTubiPerMateriale(nomeDB As String, tipo As MaterialeTubo) As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' The enum is written as its integer value, matching how Materiale is compared in
            ' every query of this class.
            Dim query As String = String.Format("Materiale = {0}", CInt(tipo))

            Return da.SelectWhere(query)
        End Function

        'GET TUBI PER SERIE - RESTITUISCE UNA TABELLA CON I TUBI PER UN DETERMINATO ID SERIE 
        Public Shared Function GetTubiPerSerie(nomeDB As String, idSerie As Integer) As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim query As String = String.Format("IDSerie = {0}", idSerie)

            Return da.SelectWhere(query)
        End Function

        ''' <summary>
        ''' Resolves the series description to its ID first and returns Nothing, not an empty table,
        ''' when no series has that description, so callers must check for Nothing.
        ''' </summary>
        Public Shared Function GetTubiPerSerie(nomeDB As String, nomeSerie As String) As DataTable
            Dim idSerie = GetIDSerie(nomeDB, nomeSerie)
            If idSerie = -1 Then Return Nothing

            Return GetTubiPerSerie(nomeDB, idSerie)
        End Function

        Public Shared Function GetTubiPerMaterialeESerie(nomeDB As String, tipo As MaterialeTubo, idSerie As Integer) As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim query As String = String.Format("Materiale = {0} AND IDSerie = {1}", CInt(tipo), idSerie)

            Return da.SelectWhere(query)
        End Function

        ''' <summary>
        ''' Same lookup as the name overload of GetTubiPerSerie: Nothing when the series name is
        ''' unknown.
        ''' </summary>
        Public Shared Function GetTubiPerMaterialeESerie(nomeDB As String, tipo As MaterialeTubo, nomeSerie As String) As DataTable
            Dim idSerie = GetIDSerie(nomeDB, nomeSerie)
            If idSerie = -1 Then Return Nothing

            Return GetTubiPerMaterialeESerie(nomeDB, tipo, idSerie)
        End Function

        'GET MATERIALI TUBI RICERCA - RESTITUISCE UNA TABELLA CON I MATERIALI DI TUTTI I TUBI PER UNA RICERCA. 
        Public Shared Function GetMaterialiTubiRicerca(nomeDB As String, Optional ricerca As String = "") As DataTable
            ' The DataAccess table name only names the returned DataTable here, since the full
            ' query is built below.
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim sb As New StringBuilder

            sb.Append("SELECT Distinct Materiale ")
            sb.Append(String.Format("FROM {0} ", TABLE_NAME))
            ' With no search text every material in use is listed; otherwise a material appears if
            ' any tube's Nome or Descrizione contains the text.
            If Not String.IsNullOrEmpty(ricerca) Then
                sb.Append(String.Format("WHERE Nome LIKE '%{0}%' OR Descrizione LIKE '%{0}%' ", TestoSql(ricerca)))
            End If
            sb.Append("ORDER BY Materiale")

            Return da.SelectQuery(sb.ToString)
        End Function

        'GET TUBI RICERCA PER MATERIALE - RESTITUISCE UNA TABELLA CON I TUBI PER UNA RICERCA E UNA TIPOLOGIA DI MATERIALE. 

        Public Shared Function GetTubiRicercaPerMateriale(nomeDB As String, tipo As MaterialeTubo, ricerca As String, ordine As String) As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim sb As New StringBuilder

            ' LEFT JOINs keep tubes that have no producer or series; their Produttore and
            ' DescrizioneSerie columns come back null.
            sb.Append("SELECT t.*, p.RagioneSociale as Produttore, s.DescrizioneSerie ")
            sb.Append(String.Format("FROM {0} AS t LEFT JOIN Produttore AS p on t.IDProduttore = p.IDProduttore ", TABLE_NAME))
            sb.Append(String.Format("LEFT JOIN {0} AS s on t.{1} = s.{1} ", TABLE_NAME_SERIE, PRIMARY_KEY_SERIE))
            sb.Append(String.Format("WHERE t.Materiale = {0} ", CInt(tipo)))
            If Not String.IsNullOrEmpty(ricerca) Then
                sb.Append(String.Format("AND (t.Nome LIKE '%{0}%' OR t.Descrizione LIKE '%{0}%') ", TestoSql(ricerca)))
            End If
            ' The order is matched case-insensitively, and only "nome" or "diametro interno" add
            ' an ORDER BY; any other value leaves the rows unordered. Each order uses the other
            ' column as tie-breaker.
            If Not String.IsNullOrEmpty(ordine) Then
                If ordine.ToLower.Equals("nome") Then
                    sb.Append("ORDER BY t.Nome, t.DiametroInterno")
                End If
                If ordine.ToLower.Equals("diametro interno") Then
                    sb.Append("ORDER BY t.DiametroInterno, t.Nome")
                End If
            End If

            Return da.SelectQuery(sb.ToString)
        End Function


        ''' <summary>
        ''' True when another tube already has this name. Excluding idTubo lets an edited tube keep
        ''' its own name; passing an ID that no row has checks every tube.
        ''' </summary>
        Public Shared Function EsisteNomeTubo(nomeDB As String, idTubo As Integer, nomeTubo As String) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim query As String = String.Format("Nome = '{0}' AND {1} <> {2}", TestoSql(nomeTubo), PRIMARY_KEY, idTubo)
            Dim tab As DataTable = da.SelectWhere(query)

            Return tab IsNot Nothing AndAlso tab.Rows.Count > 0
        End Function

        Public Shared Function InsertNew(nomeDB As String, command As SqlCeCommand) As Integer
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

            ' Returns the new IDTubo, read back through @@IDENTITY.
            Return da.Insert(command)
        End Function

        Public Shared Function Update(nomeDB As String, command As SqlCeCommand) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

            ' True only when at least one row changed; the @IDTubo parameter selects the row.
            Return da.Update(command)
        End Function

        Public Shared Function Delete(nomeDB As String, idTubo As Integer) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' Delete(String) with an empty filter would clear the whole table; the filter built
            ' here always names one ID.
            Dim query As String = String.Format("{0} = {1}", PRIMARY_KEY, idTubo)

            Return da.Delete(query)
        End Function
#End Region

#Region "Serie Tubo"

        Public Shared Function GetSerie(nomeDB As String, idSerie As Integer) As DataRow
            Dim da As New DataAccess(nomeDB, TABLE_NAME_SERIE, PRIMARY_KEY_SERIE)

            Return da.SelectByID(idSerie)
        End Function

        'OTTIENE UN VALORE IDSERIE PASSANDO UNA STRINGA DESCRIZIONE SERIE.
        Public Shared Function GetIDSerie(nomeDB As String, nomeSerie As String) As Integer
            Dim da As New DataAccess(nomeDB, TABLE_NAME_SERIE, PRIMARY_KEY_SERIE)
            ' ExecuteScalar yields the first column of the first matching row, so with duplicate
            ' descriptions only one ID comes back.
            Dim sql As String = String.Format("SELECT {0} FROM {1} WHERE DescrizioneSerie = '{2}' ", PRIMARY_KEY_SERIE, TABLE_NAME_SERIE, TestoSql(nomeSerie))

            Dim idSerie = da.SelectObject(sql)
            ' -1 means no series has this description; the name overloads above turn it into
            ' Nothing.
            If idSerie Is Nothing Then
                Return -1
            End If

            ' The Object result is converted implicitly to Integer on return.
            Return idSerie
        End Function

        Public Shared Function GetSerieRicerca(nomeDB As String, Optional ricerca As String = "", Optional DESC As Boolean = False) As DataTable
            ' An empty or missing search falls back to the full list in the requested order.
            If String.IsNullOrEmpty(ricerca) Then
                Return GetAllSerie(nomeDB, DESC)
            End If

            Dim da As New DataAccess(nomeDB, TABLE_NAME_SERIE, PRIMARY_KEY_SERIE)
            Dim where As String = String.Format("DescrizioneSerie LIKE '%{0}%' ", TestoSql(ricerca))
            ' IIf picks the direction from DESC, e.g. False gives "DescrizioneSerie ASC".
            Dim orderBy As String = String.Format("DescrizioneSerie {0}", IIf(DESC, "DESC", "ASC"))

            Return da.SelectWhereAndOrder(where, orderBy)
        End Function

        Public Shared Function GetAllSerie(nomeDB As String, Optional DESC As Boolean = False) As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME_SERIE, PRIMARY_KEY_SERIE)

            Return da.SelectOrder("DescrizioneSerie", DESC)
        End Function


        'RESTITUISCE UNA TABELLA CON LE SERIE PRESENTI NELLA TABELLA TUBI PER UN DETERMINATO MATERIALE. 
        Public Shared Function GetSeriePerMateriale(nomeDB As String, tipo As MaterialeTubo) As DataTable

            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim sb As New StringBuilder

            ' Starts from tubes, so only series used by at least one tube of this material appear;
            ' tubes without a matching series add one row with null columns, which DISTINCT keeps
            ' once.
            sb.Append("SELECT DISTINCT s.IDSerie, s.DescrizioneSerie ")
            sb.Append(String.Format("FROM {0} AS t LEFT JOIN {1} AS s on t.{2} = s.{2} ", TABLE_NAME, TABLE_NAME_SERIE, PRIMARY_KEY_SERIE))
            sb.Append(String.Format("WHERE t.Materiale = {0} ", CInt(tipo)))

            Return da.SelectQuery(sb.ToString)
        End Function

        'CONTROLLO SE LA SERIE TUBO E' PRESENTE (USATA) IN QUALCHE TUBO. 
        Public Shared Function IsSerieUsata(nomeDB As String, idSerie As Integer) As Boolean
            ' Any tube pointing to the series counts as use; Nothing and an empty table both give
            ' False.
            Dim tab As DataTable = GetTubiPerSerie(nomeDB, idSerie)

            Return tab IsNot Nothing AndAlso tab.Rows.Count > 0
        End Function

        ''' <summary>
        ''' Same self-exclusion rule as EsisteNomeTubo, applied to series descriptions.
        ''' </summary>
        Public Shared Function EsisteSerie(nomeDB As String, idSerie As Integer, descrizione As String) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME_SERIE, PRIMARY_KEY_SERIE)
            Dim query As String = String.Format("DescrizioneSerie = '{0}' AND {1} <> {2}", TestoSql(descrizione), PRIMARY_KEY_SERIE, idSerie)
            Dim tab As DataTable = da.SelectWhere(query)

            Return tab IsNot Nothing AndAlso tab.Rows.Count > 0
        End Function

        Public Shared Function InsertNewSerie(nomeDB As String, descrizione As String) As Integer
            Dim da As New DataAccess(nomeDB, TABLE_NAME_SERIE, PRIMARY_KEY_SERIE)

            ' Insert takes raw SQL text, so the description is quoted here; the return value is
            ' the new IDSerie.
            Return da.Insert("DescrizioneSerie", String.Format("'{0}'", TestoSql(descrizione)))
        End Function


        Public Shared Function UpdateSerie(nomeDB As String, idSerie As Integer, descrizione As String) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME_SERIE, PRIMARY_KEY_SERIE)

            Dim update = String.Format("DescrizioneSerie = '{0}' ", TestoSql(descrizione))
            Dim where = String.Format("{0} = {1} ", PRIMARY_KEY_SERIE, idSerie)

            ' Returns False when no series has this ID.
            Return da.Update(update, where)
        End Function

        Public Shared Function DeleteSerie(nomeDB As String, idSerie As Integer) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME_SERIE, PRIMARY_KEY_SERIE)
            ' Goes through the string-filter Delete rather than the typed-parameter one; the
            ' filter always names one ID.
            Dim query As String = String.Format("{0} = {1}", PRIMARY_KEY_SERIE, idSerie)

            Return da.Delete(query)
        End Function
#End Region

#End Region

    End Class

End Namespace
