' Reads and writes the Comune table of a SQL Server Compact database, together with lookups into
' the Provincia and Regione tables that each comune row points to. Every function is Shared. Most
' of them build a fresh DataAccess, bound either to a database name or to an already open
' SqlCeConnection, plus the table and key they target. The SQL text itself is put together here
' with String.Format and concatenation. Single-row lookups return the first DataRow or Nothing,
' scalar lookups turn a missing value into a per-method sentinel, and list queries all run through
' GetComuniFromQuery. To write a row, a caller takes the parameter set from
' GetCommandParametersComune, fills its values, and then passes it to InsertNewComune or
' UpdateComune.
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Namespace Global.TERMOLOG.Archivi.ArchivioGenerale
    ''' <summary>
    ''' Stateless holder of Shared query helpers; nothing is cached between calls, so each call
    ''' opens its own DataAccess.
    ''' </summary>
    Public Class DAComune
        ''' <summary>
        ''' These names are spliced straight into SQL text, so they must match the real table and
        ''' column names exactly.
        ''' </summary>
        Private Const TABLE_NAME As String = "Comune"
        Private Const PRIMARY_KEY As String = "IDComune"

        ''' <summary>
        ''' TABLE_NAME_PROV doubles as a column name: GetNomeProvincia reads the province name from
        ''' a column also called "Provincia".
        ''' </summary>
        Private Const TABLE_NAME_PROV As String = "Provincia"
        Private Const PRIMARY_KEY_PROV As String = "IDProvincia"

        ''' <summary>
        ''' TABLE_NAME_REG is likewise reused as the column to sort by and select in region queries.
        ''' </summary>
        Private Const TABLE_NAME_REG As String = "Regione"
        Private Const PRIMARY_KEY_REG As String = "IDRegione"

        ''' <summary>
        ''' Private constructor stops instances from being made, since every member is reached
        ''' through the class name.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Returns a command that has only typed parameter slots and no SQL text or values. The
        ''' caller must set every value before passing it to InsertNewComune or UpdateComune. Int
        ''' parameters carry size 4, NVarChar ones carry the column length, and the others rely on
        ''' the type alone.
        ''' </summary>
        Public Shared Function GetCommandParametersComune() As SqlCeCommand
            Dim command As New SqlCeCommand

            ' The order of parameters here has no effect on SQL matching; DataAccess is handed the
            ' whole collection, and names such as "@IDComune" are what identify each slot.
            command.Parameters.Add("@IDComune", SqlDbType.Int, 4)
            command.Parameters.Add("@Comune", SqlDbType.NVarChar, 100)
            command.Parameters.Add("@IDRegione", SqlDbType.Int, 4)
            command.Parameters.Add("@IDProvincia", SqlDbType.Int, 4)
            command.Parameters.Add("@CAP", SqlDbType.NVarChar, 5)
            command.Parameters.Add("@EventoSismico", SqlDbType.Bit)
            command.Parameters.Add("@Montano", SqlDbType.Bit)
            command.Parameters.Add("@Infrazione", SqlDbType.Bit)
            command.Parameters.Add("@Biomassa", SqlDbType.Bit)
            command.Parameters.Add("@IDProvRiferimento", SqlDbType.Int, 4)
            command.Parameters.Add("@IDProvRiferimento2", SqlDbType.Int, 4)
            command.Parameters.Add("@Altezza", SqlDbType.SmallInt)
            command.Parameters.Add("@Zona", SqlDbType.TinyInt)
            command.Parameters.Add("@GradiGiorno", SqlDbType.SmallInt)
            ' Decimal parameters are added without precision or scale, so those come from whatever
            ' value the caller assigns.
            command.Parameters.Add("@Trif", SqlDbType.Decimal)
            command.Parameters.Add("@Dal", SqlDbType.DateTime)
            command.Parameters.Add("@Al", SqlDbType.DateTime)
            command.Parameters.Add("@VelVento", SqlDbType.Decimal)
            command.Parameters.Add("@DirVento", SqlDbType.TinyInt)
            command.Parameters.Add("@Abitanti", SqlDbType.Int, 4)
            command.Parameters.Add("@LatitudineG", SqlDbType.SmallInt)
            command.Parameters.Add("@LatitudineM", SqlDbType.TinyInt)
            command.Parameters.Add("@LatitudineS", SqlDbType.TinyInt)
            command.Parameters.Add("@LongitudineG", SqlDbType.SmallInt)
            command.Parameters.Add("@LongitudineM", SqlDbType.TinyInt)
            command.Parameters.Add("@LongitudineS", SqlDbType.TinyInt)
            command.Parameters.Add("@WMO", SqlDbType.NVarChar, 30)
            command.Parameters.Add("@ZonaVento", SqlDbType.TinyInt)
            ' Image slot for a binary logo; the caller supplies a byte array or DBNull.
            command.Parameters.Add("@Logo", SqlDbType.Image)
            command.Parameters.Add("@Protetto", SqlDbType.Bit)
            command.Parameters.Add("@ZonaGeografica", SqlDbType.NVarChar, 50)
            command.Parameters.Add("@Calcolato", SqlDbType.Bit)
            command.Parameters.Add("@TMax", SqlDbType.Decimal)
            command.Parameters.Add("@DeltaTMax", SqlDbType.Decimal)
            command.Parameters.Add("@N_GG_Riscaldamento", SqlDbType.TinyInt)
            command.Parameters.Add("@E_Una_Provincia", SqlDbType.Bit)
            command.Parameters.Add("@Istat", SqlDbType.Int, 4)
            command.Parameters.Add("@IDStazione", SqlDbType.Int, 4)
            command.Parameters.Add("@StazioneProvincia", SqlDbType.Bit)
            command.Parameters.Add("@Categoria_Catastale", SqlDbType.NVarChar, 4)


            ' The "_2013" set mirrors TMax, DeltaTMax, VelVento, DirVento, ZonaVento and Calcolato
            ' as separate columns. UpdateComuneDatiClimatici resets only Calcolato_2013.
            command.Parameters.Add("@TMax_2013", SqlDbType.Decimal)
            command.Parameters.Add("@DeltaTMax_2013", SqlDbType.Decimal)
            command.Parameters.Add("@VelVento_2013", SqlDbType.Decimal)
            command.Parameters.Add("@DirVento_2013", SqlDbType.TinyInt)
            command.Parameters.Add("@ZonaVento_2013", SqlDbType.TinyInt)
            command.Parameters.Add("@Calcolato_2013", SqlDbType.Bit)

            command.Parameters.Add("@Nazione", SqlDbType.NVarChar, 100) ' giunio 2019 

            command.Parameters.Add("@TimeZone", SqlDbType.Decimal) ' giunio 2022

            ' Runs after all Comune-specific slots are added, so the command returned carries both
            ' these and whatever shared parameters DataAccess appends.
            DataAccess.AddCommandParametersDefault(command)

            Return command
        End Function

        ''' <summary>
        ''' Two-column list (IDComune, Comune) sorted by name, suited to binding a picker whose
        ''' value is the key and whose text is the name.
        ''' </summary>
        Public Shared Function GetComuniLookup(ByVal nomeDB As String) As DataTable
            Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim query As String = String.Format("SELECT {0}, Comune FROM {1} ORDER BY Comune", PRIMARY_KEY, TABLE_NAME)
            Return DA.SelectQuery(query)
        End Function

        ''' <summary>
        ''' Runs arbitrary SELECT text against the database named by nomeDB. The Comune table and
        ''' key given to DataAccess do not restrict the query, which is why the Provincia and
        ''' Nazione queries below can use it too.
        ''' </summary>
        Public Shared Function GetComuniFromQuery(ByVal nomeDB As String, ByVal query As String) As DataTable
            Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return DA.SelectQuery(query)
        End Function

        ''' <summary>
        ''' Looks up one comune by key. The integer is formatted into the filter, for example
        ''' idComune 1234 gives "IDComune = 1234".
        ''' </summary>
        Public Shared Function GetComuneFromID(ByVal nomeDB As String, ByVal idComune As Integer) As DataRow
            Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format("IDComune = {0}", idComune)
            Dim tabella As DataTable = DA.SelectWhere(where)

            ' Both a Nothing table and an empty one are treated as "not found", so callers only
            ' need to test the returned row for Nothing.
            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return Nothing

            Return tabella.Rows(0)
        End Function

        ''' <summary>
        ''' Same lookup as the nomeDB overload, but it works on the caller's open connection. ByRef
        ''' is not used to replace that connection here.
        ''' </summary>
        Public Shared Function GetComuneFromID(ByRef ConnectionDB As SqlCeConnection, ByVal idComune As Integer) As DataRow
            Dim DA As New DataAccess(ConnectionDB, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format("IDComune = {0}", idComune)
            Dim tabella As DataTable = DA.SelectWhere(where)

            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return Nothing

            Return tabella.Rows(0)
        End Function

        ''' <summary>
        ''' Exact-name match. If several rows share the name, only the first row returned is used,
        ''' and no ORDER BY fixes which one that is.
        ''' </summary>
        Public Shared Function GetComuneFromNome(ByVal nomeDB As String, ByVal nomeComune As String) As DataRow
            Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' The name is passed through ControlliStringhe.controlloStringaDaRegistrare with False
            ' before being placed between single quotes. Every string filter in this class follows
            ' the same pattern.
            Dim where As String = String.Format("Comune = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(nomeComune, False))
            Dim tabella As DataTable = DA.SelectWhere(where)

            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return Nothing

            Return tabella.Rows(0)
        End Function

        Public Shared Function GetComuneFromNome(ByRef ConnectionDB As SqlCeConnection, ByVal nomeComune As String) As DataRow
            Dim DA As New DataAccess(ConnectionDB, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format("Comune = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(nomeComune, False))
            Dim tabella As DataTable = DA.SelectWhere(where)

            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return Nothing

            Return tabella.Rows(0)
        End Function

        ''' <summary>
        ''' Turns the row from GetComuneFromNome into its key value.
        ''' </summary>
        Public Shared Function GetIDComuneFromNome(ByVal nomeDB As String, ByVal nomeComune As String) As Integer
            Dim comune As DataRow = GetComuneFromNome(nomeDB, nomeComune)
            ' -1 signals "no such name". Note that the province lookups below use 0 for the same
            ' case.
            If comune Is Nothing Then Return -1

            Return CInt(comune.Item(PRIMARY_KEY))
        End Function

        ''' <summary>
        ''' Matches the Istat column against an integer code. As with the other lookups, only the
        ''' first matching row is returned.
        ''' </summary>
        Public Shared Function GetComuneFromIstat(ByVal nomeDB As String, ByVal istat As Integer) As DataRow
            Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format("Istat = {0}", istat)
            Dim tabella As DataTable = DA.SelectWhere(where)

            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return Nothing

            Return tabella.Rows(0)
        End Function

        Public Shared Function GetComuneFromIstat(ByRef ConnectionDB As SqlCeConnection, ByVal istat As Integer) As DataRow
            Dim DA As New DataAccess(ConnectionDB, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format("Istat = {0}", istat)
            Dim tabella As DataTable = DA.SelectWhere(where)

            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return Nothing

            Return tabella.Rows(0)
        End Function

        ''' <summary>
        ''' Filters on the categoria_catastale column. Only the first match counts, and the
        ''' catCatastale text goes through the same string check as names.
        ''' </summary>
        Public Shared Function GetComuneFromCatCatastale(ByVal nomeDB As String, ByVal catCatastale As String) As DataRow
            Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format("categoria_catastale = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(catCatastale, False))
            Dim tabella As DataTable = DA.SelectWhere(where)

            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return Nothing

            Return tabella.Rows(0)
        End Function

        Public Shared Function GetComuneFromCatCatastale(ByRef ConnectionDB As SqlCeConnection, ByVal catCatastale As String) As DataRow
            Dim DA As New DataAccess(ConnectionDB, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format("categoria_catastale = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(catCatastale, False))
            Dim tabella As DataTable = DA.SelectWhere(where)

            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return Nothing

            Return tabella.Rows(0)
        End Function

        ''' <summary>
        ''' Matches on the CAP text. When several comuni share a CAP, the first row returned wins.
        ''' </summary>
        Public Shared Function GetComuneFromCAP(ByVal nomeDB As String, ByVal capComune As String) As DataRow
            Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format("cap = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(capComune, False))
            Dim tabella As DataTable = DA.SelectWhere(where)

            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return Nothing

            Return tabella.Rows(0)
        End Function

        ''' <summary>
        ''' Inner join on IDProvincia, so comuni whose IDProvincia has no Provincia row are left
        ''' out. For siglaProvincia "MI" the filter becomes " WHERE p.Sigla = 'MI'", and the result
        ''' holds only Comune columns (c.*), sorted by name.
        ''' </summary>
        Public Shared Function GetComuniFromProvincia(ByVal nomeDB As String, ByVal siglaProvincia As String) As DataTable
            Dim select1 As String = "SELECT c.*"
            ' {2} is used on both sides of the ON clause, so the key column must have the same
            ' name in both tables.
            Dim from As String = String.Format(" FROM {0} AS c INNER JOIN {1} AS p ON c.{2} = p.{2}", TABLE_NAME, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim where As String = String.Format(" WHERE p.Sigla = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(siglaProvincia, False))
            Dim order As String = " ORDER BY c.Comune"

            Dim query As String = select1 & from & where & order
            Return GetComuniFromQuery(nomeDB, query)
        End Function


        ''' <summary>
        ''' Same join as GetComuniFromProvincia, further narrowed to one comune key. At most one row
        ''' results, and none if that comune is not in the given province.
        ''' </summary>
        Public Shared Function GetComuniFromProvinciaProva(ByVal nomeDB As String, ByVal siglaProvincia As String, ByVal idcomune As Integer) As DataTable
            Dim select1 As String = "SELECT c.*"
            Dim from As String = String.Format(" FROM {0} AS c INNER JOIN {1} AS p ON c.{2} = p.{2}", TABLE_NAME, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            ' Placeholders appear in reverse order: {1} is idcomune and {0} is the sigla. For
            ' sigla "RM" and idcomune 7 this yields " WHERE c.idcomune=7 AND p.Sigla = 'RM'".
            Dim where As String = String.Format(" WHERE c.idcomune={1} AND p.Sigla = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(siglaProvincia, False), idcomune)
            Dim order As String = " ORDER BY c.Comune"

            Dim query As String = select1 & from & where & order
            Return GetComuniFromQuery(nomeDB, query)
        End Function

        ''' <summary>
        ''' Adds the province name, province sigla and region name to each comune row. The region is
        ''' joined through the comune's own IDRegione, not through its province.
        ''' </summary>
        Public Shared Function GetComuniFromRegione(ByVal nomeDB As String, ByVal nomeRegione As String) As DataTable
            Dim select1 As String = "SELECT c.*, p.Provincia, p.Sigla, r.Regione"
            ' Two inner joins: a comune missing either a Provincia or a Regione match drops out of
            ' every list built with this FROM clause.
            Dim from As String = String.Format(" FROM {0} AS c INNER JOIN {1} AS p ON c.{2} = p.{2} INNER JOIN {3} AS r ON c.{4} = r.{4}", TABLE_NAME, TABLE_NAME_PROV, PRIMARY_KEY_PROV, TABLE_NAME_REG, PRIMARY_KEY_REG)
            Dim where As String = String.Format(" WHERE r.Regione = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(nomeRegione, False))
            Dim order As String = " ORDER BY c.Comune"

            Dim query As String = select1 & from & where & order
            Return GetComuniFromQuery(nomeDB, query)
        End Function

        ''' <summary>
        ''' Requires both the region name and the province sigla to match. A sigla from another
        ''' region therefore gives an empty table rather than an error.
        ''' </summary>
        Public Shared Function GetListaComuni(ByVal nomeDB As String, ByVal nomeRegione As String, ByVal siglaProvincia As String) As DataTable
            Dim select1 As String = "SELECT c.*, p.Provincia, p.Sigla, r.Regione"
            Dim from As String = String.Format(" FROM {0} AS c INNER JOIN {1} AS p ON c.{2} = p.{2} INNER JOIN {3} AS r ON c.{4} = r.{4}", TABLE_NAME, TABLE_NAME_PROV, PRIMARY_KEY_PROV, TABLE_NAME_REG, PRIMARY_KEY_REG)
            Dim where As String = String.Format(" WHERE r.Regione = '{0}' AND p.Sigla = '{1}'", ControlliStringhe.controlloStringaDaRegistrare(nomeRegione, False), ControlliStringhe.controlloStringaDaRegistrare(siglaProvincia, False))
            Dim order As String = " ORDER BY c.Comune"

            Dim query As String = select1 & from & where & order
            Return GetComuniFromQuery(nomeDB, query)
        End Function


        ''' <summary>
        ''' Substring search on the comune name within the joined list, sorted by name.
        ''' </summary>
        Public Shared Function GetListaComuni(ByVal nomeDB As String, ByVal cerca As String) As DataTable
            Dim select1 As String = "SELECT c.*, p.Provincia, p.Sigla, r.Regione"
            Dim from As String = String.Format(" FROM {0} AS c INNER JOIN {1} AS p ON c.{2} = p.{2} INNER JOIN {3} AS r ON c.{4} = r.{4}", TABLE_NAME, TABLE_NAME_PROV, PRIMARY_KEY_PROV, TABLE_NAME_REG, PRIMARY_KEY_REG)
            ' The term is wrapped in % on both sides, so an empty cerca becomes LIKE '%%' and
            ' matches every non-null Comune.
            Dim where As String = String.Format(" WHERE c.Comune LIKE '%{0}%'", ControlliStringhe.controlloStringaDaRegistrare(cerca, False))
            Dim order As String = " ORDER BY c.Comune"
            Dim query As String = select1 & from & where & order

            Return GetComuniFromQuery(nomeDB, query)
        End Function

        ''' <summary>
        ''' Searches only the Comune table, with no province or region join. Comuni outside Italia
        ''' therefore appear even if they have no Provincia or Regione row.
        ''' </summary>
        Public Shared Function GetListaComuniEsteri(ByVal nomeDB As String, ByVal cerca As String) As DataTable
            Dim select1 As String = "SELECT *"
            Dim from As String = String.Format(" FROM {0}", TABLE_NAME)
            ' Under SQL comparison rules, rows whose Nazione is NULL fail "!= 'Italia'" and are
            ' excluded along with the Italian ones.
            Dim where As String = String.Format(" WHERE Comune LIKE '%{0}%' AND Nazione != 'Italia'", ControlliStringhe.controlloStringaDaRegistrare(cerca, False))
            Dim order As String = " ORDER BY Comune"
            Dim query As String = select1 & from & where & order

            Return GetComuniFromQuery(nomeDB, query)
        End Function


        ''' <summary>
        ''' Full joined list with no filter. The same inner-join exclusions as above apply.
        ''' </summary>
        Public Shared Function GetListaComuni(ByVal nomeDB As String) As DataTable
            Dim select1 As String = "SELECT c.*, p.Provincia, p.Sigla, r.Regione"
            Dim from As String = String.Format(" FROM {0} AS c INNER JOIN {1} AS p ON c.{2} = p.{2} INNER JOIN {3} AS r ON c.{4} = r.{4}", TABLE_NAME, TABLE_NAME_PROV, PRIMARY_KEY_PROV, TABLE_NAME_REG, PRIMARY_KEY_REG)
            Dim order As String = " ORDER BY c.Comune"

            Dim query As String = select1 & from & order
            Return GetComuniFromQuery(nomeDB, query)
        End Function

        ''' <summary>
        ''' Same join and order as GetListaComuni(nomeDB), but it selects only six columns, which
        ''' keeps the returned DataTable small.
        ''' </summary>
        Public Shared Function GetListaComuniFast(ByVal nomeDB As String) As DataTable
            Dim select1 As String = "SELECT c.IDComune, c.Comune, c.cap, p.Provincia, p.Sigla, r.Regione"
            Dim from As String = String.Format(" FROM {0} AS c INNER JOIN {1} AS p ON c.{2} = p.{2} INNER JOIN {3} AS r ON c.{4} = r.{4}", TABLE_NAME, TABLE_NAME_PROV, PRIMARY_KEY_PROV, TABLE_NAME_REG, PRIMARY_KEY_REG)
            Dim order As String = " ORDER BY c.Comune"

            Dim query As String = select1 & from & order
            Return GetComuniFromQuery(nomeDB, query)
        End Function


        ''' <summary>
        ''' All non-Italian comuni from the bare Comune table. As in the search variant, a NULL
        ''' Nazione is excluded.
        ''' </summary>
        Public Shared Function GetListaComuniEsteri(ByVal nomeDB As String) As DataTable
            Dim select1 As String = "SELECT *"
            Dim from As String = String.Format(" FROM {0}", TABLE_NAME)
            Dim where As String = " WHERE Nazione != 'Italia'"
            Dim order As String = " ORDER BY Comune"

            Dim query As String = select1 & from & where & order
            Return GetComuniFromQuery(nomeDB, query)
        End Function

        ''' <summary>
        ''' One-column table of distinct Nazione values, sorted. Under DISTINCT a NULL Nazione would
        ''' appear as one row of its own.
        ''' </summary>
        Public Shared Function GetNazioni(ByVal nomeDB As String) As DataTable
            Dim select1 As String = "SELECT DISTINCT Nazione"
            Dim from As String = String.Format(" FROM {0} ", TABLE_NAME)
            Dim order As String = " ORDER BY Nazione"

            Dim query As String = select1 & from & order
            Return GetComuniFromQuery(nomeDB, query)
        End Function

        ''' <summary>
        ''' Every Comune column for an exact country name, sorted by comune.
        ''' </summary>
        Public Shared Function GetComuniFromNazione(ByVal nomeDB As String, ByVal nazione As String) As DataTable
            Dim select1 As String = "SELECT *"
            Dim from As String = String.Format(" FROM {0} ", TABLE_NAME)
            Dim where As String = String.Format(" WHERE Nazione = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(nazione, False))
            Dim order As String = " ORDER BY Comune"

            Dim query As String = select1 & from & where & order
            Return GetComuniFromQuery(nomeDB, query)
        End Function

        ''' <summary>
        ''' Passes the filled command from GetCommandParametersComune to DataAccess.Insert and
        ''' returns that method's integer result unchanged.
        ''' </summary>
        Public Shared Function InsertNewComune(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Integer
            Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return DA.Insert(command)
        End Function

        ''' <summary>
        ''' Same flow as InsertNewComune, returning DataAccess.Update's Boolean. The command's
        ''' parameter values decide which row is changed.
        ''' </summary>
        Public Shared Function UpdateComune(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Boolean
            Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return DA.Update(command)
        End Function

        ''' <summary>
        ''' Clears the Calcolato_2013 flag for one comune; it is the only column this method writes.
        ''' </summary>
        Public Shared Function UpdateComuneDatiClimatici(ByVal idComune As Integer, ByVal nomeDB As String) As Boolean
            Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' First argument is the assignment text and the second is the filter. For idComune 42
            ' they are "Calcolato_2013=0" and "idComune=42".
            Return DA.Update("Calcolato_2013=0", String.Format("idComune={0}", idComune.ToString))
        End Function

        ''' <summary>
        ''' Deletes by key through DataAccess.Delete, which receives a filter like "IDComune = 42".
        ''' </summary>
        Public Shared Function DeleteComune(ByVal nomeDB As String, ByVal idComune As Integer) As Boolean
            Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format("IDComune = {0}", idComune)
            Return DA.Delete(where)
        End Function

        ''' <summary>
        ''' Province by key. It returns the first row or Nothing, following the same pattern as the
        ''' comune lookups.
        ''' </summary>
        Public Shared Function GetProvincia(ByVal nomeDB As String, ByVal idProvincia As Integer) As DataRow
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim where As String = String.Format("IDProvincia = {0}", idProvincia)
            Dim tabella As DataTable = DA.SelectWhere(where)

            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return Nothing

            Return tabella.Rows(0)
        End Function

        ''' <summary>
        ''' Connection-bound twin of the key lookup above.
        ''' </summary>
        Public Shared Function GetProvincia(ByRef ConnectionDB As SqlCeConnection, ByVal idProvincia As Integer) As DataRow
            Dim DA As New DataAccess(ConnectionDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim where As String = String.Format("IDProvincia = {0}", idProvincia)
            Dim tabella As DataTable = DA.SelectWhere(where)

            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return Nothing

            Return tabella.Rows(0)
        End Function

        ''' <summary>
        ''' Province by sigla text. This overload differs from the key version only in the type of
        ''' its second argument.
        ''' </summary>
        Public Shared Function GetProvincia(ByVal nomeDB As String, ByVal Sigla As String) As DataRow
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim where As String = String.Format("Sigla = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(Sigla, False))
            Dim tabella As DataTable = DA.SelectWhere(where)

            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return Nothing

            Return tabella.Rows(0)
        End Function

        Public Shared Function GetProvincia(ByRef ConnectionDB As SqlCeConnection, ByVal Sigla As String) As DataRow
            Dim DA As New DataAccess(ConnectionDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim where As String = String.Format("Sigla = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(Sigla, False))
            Dim tabella As DataTable = DA.SelectWhere(where)

            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return Nothing

            Return tabella.Rows(0)
        End Function

        ''' <summary>
        ''' Returns "-" instead of an empty string when there is nothing to show.
        ''' </summary>
        Public Shared Function GetSiglaProvincia(ByVal nomeDB As String, ByVal idProvincia As Integer) As String
            ' A key of 0 short-circuits without querying the database, since 0 is the value
            ' GetIDProvincia returns for "not found".
            If idProvincia = 0 Then Return "-"
            Dim prov As DataRow = GetProvincia(nomeDB, idProvincia)
            If prov Is Nothing Then Return "-"
            Return prov.Item("Sigla").ToString
        End Function

        Public Shared Function GetSiglaProvincia(ByRef ConnectionDB As SqlCeConnection, ByVal idProvincia As Integer) As String
            If idProvincia = 0 Then Return "-"
            Dim prov As DataRow = GetProvincia(ConnectionDB, idProvincia)
            If prov Is Nothing Then Return "-"
            Return prov.Item("Sigla").ToString
        End Function


        ''' <summary>
        ''' An empty sigla returns "" at once, and an unknown sigla also gives "".
        ''' </summary>
        Public Shared Function GetNomeProvincia(ByVal nomeDB As String, ByVal sigla As String) As String
            If sigla = "" Then Return ""
            Dim prov As DataRow = GetProvincia(nomeDB, sigla)
            If prov Is Nothing Then Return ""
            ' Reads the column named by TABLE_NAME_PROV, which is the "Provincia" name column of
            ' the row.
            Return prov.Item(TABLE_NAME_PROV).ToString
        End Function

        Public Shared Function GetNomeProvincia(ByRef ConnectionDB As SqlCeConnection, ByVal sigla As String) As String
            If sigla = "" Then Return ""
            Dim prov As DataRow = GetProvincia(ConnectionDB, sigla)
            If prov Is Nothing Then Return ""
            Return prov.Item(TABLE_NAME_PROV).ToString
        End Function


        ''' <summary>
        ''' Sigla to key. It returns 0 when no row matches, and GetSiglaProvincia treats 0 as "no
        ''' province".
        ''' </summary>
        Public Shared Function GetIDProvincia(ByVal nomeDB As String, ByVal siglaProvincia As String) As Integer
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim where As String = String.Format("Sigla = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(siglaProvincia, False))
            Dim tabella As DataTable = DA.SelectWhere(where)

            ' 0 rather than -1 here. Callers of this class must check the sentinel that belongs to
            ' each method.
            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return 0

            Return CInt(tabella.Rows(0).Item(PRIMARY_KEY_PROV))
        End Function

        ''' <summary>
        ''' orderby goes to DataAccess.SelectOrder as given, so it must name a Provincia column.
        ''' </summary>
        Public Shared Function GetProvinceOrder(ByVal nomeDB As String, ByVal orderby As String) As DataTable
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Return DA.SelectOrder(orderby, False)
        End Function

        ''' <summary>
        ''' Provinces of one region, sorted by sigla. An IDRegione with no provinces gives an empty
        ''' result.
        ''' </summary>
        Public Shared Function GetProvince(ByVal nomeDB As String, ByVal idRegione As Integer) As DataTable
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim where As String = String.Format("IDRegione = {0}", idRegione)
            Dim orderBy As String = "Sigla"

            Return DA.SelectWhereAndOrder(where, orderBy)
        End Function


        ''' <summary>
        ''' Narrows the region's provinces to one fixed province key chosen per region, giving at
        ''' most one row.
        ''' </summary>
        Public Shared Function GetProvinceProva(ByVal nomeDB As String, ByVal idRegione As Integer) As DataTable
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim idProvincia As Integer
            ' Only the five listed regions map to a province key. Any other idRegione leaves
            ' idProvincia at its default of 0.
            Select Case idRegione
                Case 4
                    idProvincia = 27
                Case 12
                    idProvincia = 86
                Case 5
                    idProvincia = 99
                Case 15
                    idProvincia = 88
                Case 18
                    idProvincia = 25
            End Select
            Dim orderBy As String = "Sigla"
            ' For idRegione 12 the filter becomes "IDRegione = 12 AND idProvincia=86".
            Dim where As String = String.Format("IDRegione = {0} AND idProvincia={1}", idRegione.ToString, idProvincia.ToString)
            Return DA.SelectWhereAndOrder(where, orderBy)
        End Function


        ''' <summary>
        ''' Resolves the region name to its key first, then reuses the key overload.
        ''' </summary>
        Public Shared Function GetProvince(ByVal nomeDB As String, ByVal nomeRegione As String) As DataTable
            ' An unknown name yields 0 here (see GetIDRegioneFromNome), so the province query then
            ' filters on IDRegione = 0.
            Dim idRegione As Integer = GetIDRegioneFromNome(nomeDB, nomeRegione)
            Return GetProvince(nomeDB, idRegione)
        End Function

        ''' <summary>
        ''' Returns the name of the comune that a province points to through
        ''' Provincia.IDComuneRiferimento.
        ''' </summary>
        Public Shared Function GetComuneRiferimento(ByVal nomeDB As String, ByVal idProvincia As Integer) As String
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim select1 As String = "SELECT c.Comune"
            ' The join runs from Provincia to Comune. A province whose IDComuneRiferimento matches
            ' no comune gives no row.
            Dim from As String = String.Format(" FROM {0} AS p INNER JOIN {1} AS c ON p.IDComuneRiferimento = c.{2}", TABLE_NAME_PROV, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format(" WHERE p.{0} = {1}", PRIMARY_KEY_PROV, idProvincia)
            Dim query As String = select1 & from & where

            Dim comune As Object = DA.SelectObject(query)

            ' A missing result becomes String.Empty, so callers can test with
            ' String.IsNullOrEmpty.
            If comune Is Nothing Then Return String.Empty

            Return comune.ToString
        End Function

        ''' <summary>
        ''' Connection-bound form of the key-based reference-comune lookup.
        ''' </summary>
        Public Shared Function GetComuneRiferimento(ByRef ConnectionDB As SqlCeConnection, ByVal idProvincia As Integer) As String
            Dim DA As New DataAccess(ConnectionDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim select1 As String = "SELECT c.Comune"
            Dim from As String = String.Format(" FROM {0} AS p INNER JOIN {1} AS c ON p.IDComuneRiferimento = c.{2}", TABLE_NAME_PROV, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format(" WHERE p.{0} = {1}", PRIMARY_KEY_PROV, idProvincia)
            Dim query As String = select1 & from & where

            Dim comune As Object = DA.SelectObject(query)

            If comune Is Nothing Then Return String.Empty

            Return comune.ToString
        End Function

        ''' <summary>
        ''' Same reference-comune lookup, keyed by the province's full name instead of its id. This
        ''' overload uses the database name.
        ''' </summary>
        Public Shared Function GetComuneRiferimento(ByVal nomeDB As String, ByVal nomeProvincia As String) As String
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim select1 As String = "SELECT c.Comune"
            Dim from As String = String.Format(" FROM {0} AS p INNER JOIN {1} AS c ON p.IDComuneRiferimento = c.{2}", TABLE_NAME_PROV, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format(" WHERE p.Provincia = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(nomeProvincia, False))
            Dim query As String = select1 & from & where

            Dim comune As Object = DA.SelectObject(query)

            If comune Is Nothing Then Return String.Empty

            Return comune.ToString
        End Function

        ''' <summary>
        ''' Connection-bound form of the name-based lookup.
        ''' </summary>
        Public Shared Function GetComuneRiferimento(ByRef ConnectionDB As SqlCeConnection, ByVal nomeProvincia As String) As String
            Dim DA As New DataAccess(ConnectionDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim select1 As String = "SELECT c.Comune"
            Dim from As String = String.Format(" FROM {0} AS p INNER JOIN {1} AS c ON p.IDComuneRiferimento = c.{2}", TABLE_NAME_PROV, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format(" WHERE p.Provincia = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(nomeProvincia, False))
            Dim query As String = select1 & from & where

            Dim comune As Object = DA.SelectObject(query)

            If comune Is Nothing Then Return String.Empty

            Return comune.ToString
        End Function

        ''' <summary>
        ''' Reverse direction: given a comune name, finds the province that uses that comune as its
        ''' reference. If the comune is not any province's reference, the lookup finds nothing.
        ''' </summary>
        Public Shared Function GetIDProvinciaDaComuneRiferimento(ByVal nomeDB As String, ByVal nomeComune As String) As Integer
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim select1 As String = "SELECT p.IDProvincia"
            Dim from As String = String.Format(" FROM {0} AS p INNER JOIN {1} AS c ON p.IDComuneRiferimento = c.{2}", TABLE_NAME_PROV, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format(" WHERE c.Comune = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(nomeComune, False))
            Dim query As String = select1 & from & where

            Dim idProvincia As Object = DA.SelectObject(query)

            ' 0 means no province names this comune as its reference, which matches
            ' GetIDProvincia's sentinel.
            If idProvincia Is Nothing Then Return 0

            Return CInt(idProvincia)
        End Function

        ''' <summary>
        ''' Same reverse lookup as GetIDProvinciaDaComuneRiferimento, returning the province name,
        ''' or an empty string when none is found.
        ''' </summary>
        Public Shared Function GetProvinciaDaComuneRiferimento(ByVal nomeDB As String, ByVal nomeComune As String) As String
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim select1 As String = "SELECT p.Provincia"
            Dim from As String = String.Format(" FROM {0} AS p INNER JOIN {1} AS c ON p.IDComuneRiferimento = c.{2}", TABLE_NAME_PROV, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format(" WHERE c.Comune = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(nomeComune, False))
            Dim query As String = select1 & from & where

            Dim provincia As Object = DA.SelectObject(query)

            If provincia Is Nothing Then Return String.Empty

            Return provincia.ToString
        End Function

        ''' <summary>
        ''' Gets the IDStazione stored on the province's reference comune, not on any comune picked
        ''' by the caller. It returns 0 when nothing is found.
        ''' </summary>
        Public Shared Function GetIDStazioneProvincia(ByVal nomeDB As String, ByVal idProvincia As Integer) As Integer
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim select1 As String = "SELECT c.IDStazione"
            Dim from As String = String.Format(" FROM {0} AS p INNER JOIN {1} AS c ON p.IDComuneRiferimento = c.{2}", TABLE_NAME_PROV, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format(" WHERE p.{0} = {1}", PRIMARY_KEY_PROV, idProvincia)
            Dim query As String = select1 & from & where

            Dim idStazione As Object = DA.SelectObject(query)

            If idStazione Is Nothing Then Return 0

            Return CInt(idStazione)
        End Function

        ''' <summary>
        ''' Connection-bound twin of GetIDStazioneProvincia.
        ''' </summary>
        Public Shared Function GetIDStazioneProvincia(ByRef ConnectionDB As SqlCeConnection, ByVal idProvincia As Integer) As Integer
            Dim DA As New DataAccess(ConnectionDB, TABLE_NAME_PROV, PRIMARY_KEY_PROV)
            Dim select1 As String = "SELECT c.IDStazione"
            Dim from As String = String.Format(" FROM {0} AS p INNER JOIN {1} AS c ON p.IDComuneRiferimento = c.{2}", TABLE_NAME_PROV, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format(" WHERE p.{0} = {1}", PRIMARY_KEY_PROV, idProvincia)
            Dim query As String = select1 & from & where

            Dim idStazione As Object = DA.SelectObject(query)

            If idStazione Is Nothing Then Return 0

            Return CInt(idStazione)
        End Function

        ''' <summary>
        ''' All regions, sorted by the Regione name column.
        ''' </summary>
        Public Shared Function GetRegioni(ByVal nomeDB As String) As DataTable
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_REG, PRIMARY_KEY_REG)
            ' The table-name constant is used here as the sort column, which works because the
            ' name column is also called "Regione".
            Dim orderBy As String = TABLE_NAME_REG

            Return DA.SelectOrder(orderBy, False)
        End Function

        ''' <summary>
        ''' Returns only the regions listed by name in the filter, with no ORDER BY.
        ''' </summary>
        Public Shared Function GetRegioniProva(ByVal nomeDB As String) As DataTable
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_REG, PRIMARY_KEY_REG)
            ' Five fixed names are OR-ed together, and a name missing from the table simply
            ' contributes no row.
            Dim where As String = "Regione='Lombardia' OR Regione='Trentino - Alto Adige' OR REGIONE='Lazio' OR Regione='Campania' OR regione='Calabria'"
            Return DA.SelectWhere(where)
        End Function


        ''' <summary>
        ''' Accepts either a two-letter sigla or a full province name and returns the first matching
        ''' Regione row, or Nothing.
        ''' </summary>
        Public Shared Function GetRegioneFromProvincia(ByVal nomeDB As String, ByVal siglaOProvincia As String) As DataRow
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_REG, PRIMARY_KEY_REG)
            Dim select1 As String = "SELECT r.*"
            Dim where As String
            ' Length alone chooses the column: "RM" is matched against p.Sigla, while "Roma" is
            ' matched against p.Provincia. A Nothing argument fails on .Length before any query
            ' runs.
            If siglaOProvincia.Length = 2 Then
                where = String.Format(" WHERE p.Sigla = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(siglaOProvincia, False))
            Else
                where = String.Format(" WHERE p.Provincia = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(siglaOProvincia, False))
            End If
            ' Built after the filter but concatenated before it, so the final text reads SELECT,
            ' FROM, then WHERE.
            Dim from As String = String.Format(" FROM {0} AS p INNER JOIN {1} AS r ON p.{2} = r.{2}", TABLE_NAME_PROV, TABLE_NAME_REG, PRIMARY_KEY_REG)

            Dim tabella As DataTable = DA.SelectQuery(select1 & from & where)

            If tabella Is Nothing OrElse tabella.Rows.Count = 0 Then Return Nothing

            Return tabella.Rows(0)
        End Function

        ''' <summary>
        ''' Region name to key, read through DataAccess.SelectObject.
        ''' </summary>
        Public Shared Function GetIDRegioneFromNome(ByVal nomeDB As String, ByVal nomeRegione As String) As Integer
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_REG, PRIMARY_KEY_REG)
            Dim query As String = String.Format("SELECT IDRegione FROM {0} WHERE Regione = '{1}'", TABLE_NAME_REG, ControlliStringhe.controlloStringaDaRegistrare(nomeRegione, False))
            Dim id As Object = DA.SelectObject(query)


            ' When SelectObject returns Nothing, CInt(Nothing) gives 0, and GetProvince(nomeDB,
            ' nomeRegione) depends on that 0.
            Return CInt(id)
        End Function

        ''' <summary>
        ''' Region key to name, or String.Empty when the lookup returns Nothing.
        ''' </summary>
        Public Shared Function GetNomeRegioneFromID(ByVal nomeDB As String, ByVal idRegione As Integer) As String
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_REG, PRIMARY_KEY_REG)
            Dim query As String = String.Format("SELECT Regione FROM {0} WHERE IDRegione = {1}", TABLE_NAME_REG, idRegione)
            Dim strID As Object = DA.SelectObject(query)
            If strID Is Nothing Then Return String.Empty

            Return strID.ToString
        End Function


        ''' <summary>
        ''' Reads the Codice column for a region key, and gives String.Empty when nothing comes
        ''' back.
        ''' </summary>
        Public Shared Function GetCodiceRegioneFromID(ByVal nomeDB As String, ByVal idRegione As Integer) As String
            Dim DA As New DataAccess(nomeDB, TABLE_NAME_REG, PRIMARY_KEY_REG)
            Dim query As String = String.Format("SELECT Codice FROM {0} WHERE IDRegione = {1}", TABLE_NAME_REG, idRegione)
            Dim strID As Object = DA.SelectObject(query)
            If strID Is Nothing Then Return String.Empty

            Return strID.ToString
        End Function


    End Class
End Namespace
