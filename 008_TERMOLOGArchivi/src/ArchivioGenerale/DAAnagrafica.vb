Imports System.Data.SqlServerCe
Imports System.Text
Imports TERMOLOG.Strumenti

Namespace ArchivioGenerale
''' <summary>
''' Shared-only data access for the Anagrafica table and its lookup tables (titles, honorifics,
''' professional and certifier registers). The private constructor means it is never instantiated.
''' </summary>
Public Class DAAnagrafica

	Private Const TABLE_NAME As String = "Anagrafica"
	Private Const PRIMARY_KEY As String = "IDAnagrafica"

	Private Const TABLE_TITOLO As String = "TitoloStudio"
	Private Const KEY_TITOLO As String = "IDTitolo"

	Private Const TABLE_APPEL As String = "Appellativo"
	Private Const KEY_APPEL As String = "IDAppellativo"

	Private Const TABLE_ALBO As String = "AlboProfessionale"
	Private Const KEY_ALBO As String = "IDAlbo"

	Private Const TABLE_CERT As String = "AlboCertificatori"
	''' <summary>
	''' Both register tables use a key column named IDAlbo, so KEY_ALBO and KEY_CERT hold the same
	''' text while pointing at different tables.
	''' </summary>
	Private Const KEY_CERT As String = "IDAlbo"

	Private Sub New()

	End Sub

	''' <summary>
	''' Ottiene un SqlCeCommand con tutti i parametri
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetCommandParameters() As SqlCeCommand

		' The command comes back with parameters but no text and no values. The caller fills the
		' values and hands it to InsertNew or Update. The declared sizes set the text limits, for
		' example 16 for @CF, 11 for @PIVA, 5 for each CAP and 4 for each street number.
		Dim command As SqlCeCommand = New SqlCeCommand

		command.Parameters.Add("@IDAnagrafica", SqlDbType.Int, 4)
		command.Parameters.Add("@Nome", SqlDbType.NVarChar, 200)
		command.Parameters.Add("@Cognome", SqlDbType.NVarChar, 200)
		command.Parameters.Add("@Titolo", SqlDbType.Int, 4)

		command.Parameters.Add("@CF", SqlDbType.NVarChar, 16)
		command.Parameters.Add("@PIVA", SqlDbType.NVarChar, 11)

		command.Parameters.Add("@indirizzo_abitazione", SqlDbType.NVarChar, 200)
		command.Parameters.Add("@civico_abitazione", SqlDbType.NVarChar, 4)
		command.Parameters.Add("@ID_citta_abitazione", SqlDbType.Int, 4)
		command.Parameters.Add("@CAP_abitazione", SqlDbType.NVarChar, 5)
		command.Parameters.Add("@StatoAbitazione", SqlDbType.NVarChar, 150)
		command.Parameters.Add("@ComuneEstero_abitazione", SqlDbType.NVarChar, 100)
		command.Parameters.Add("@tel_abitazione", SqlDbType.NVarChar, 50)
		command.Parameters.Add("@cell_abitazione", SqlDbType.NVarChar, 50)
		command.Parameters.Add("@fax_abitazione", SqlDbType.NVarChar, 50)

		command.Parameters.Add("@indirizzo_studio", SqlDbType.NVarChar, 200)
		command.Parameters.Add("@civico_studio", SqlDbType.NVarChar, 4)
		command.Parameters.Add("@ID_citta_studio", SqlDbType.Int, 4)
		command.Parameters.Add("@CAP_studio", SqlDbType.NVarChar, 5)
		command.Parameters.Add("@StatoStudio", SqlDbType.NVarChar, 150)
		command.Parameters.Add("@ComuneEstero_studio", SqlDbType.NVarChar, 100)
		command.Parameters.Add("@tel_studio", SqlDbType.NVarChar, 50)
		command.Parameters.Add("@cell_studio", SqlDbType.NVarChar, 50)
		command.Parameters.Add("@fax_studio", SqlDbType.NVarChar, 50)

		command.Parameters.Add("@IDAlboProfessionale", SqlDbType.Int, 4)
		command.Parameters.Add("@Niscrizionealboprofessionale", SqlDbType.NVarChar, 20)

		command.Parameters.Add("@IDAlboCertificatori", SqlDbType.Int, 4)
		command.Parameters.Add("@Niscrizionealbocertificatori", SqlDbType.NVarChar, 20)

		command.Parameters.Add("@Sito", SqlDbType.NVarChar, 255)

		command.Parameters.Add("@email", SqlDbType.NVarChar, 255)

		command.Parameters.Add("@DatiStudio", SqlDbType.Bit)

		command.Parameters.Add("@skype", SqlDbType.NVarChar, 255)

		command.Parameters.Add("@Codice", SqlDbType.NVarChar, 73)

		command.Parameters.Add("@Protetto", SqlDbType.Bit)

		command.Parameters.Add("@Impresa", SqlDbType.Bit)
		command.Parameters.Add("@RagioneSociale", SqlDbType.NVarChar, 200)

		command.Parameters.Add("@IscrizioneCCIAA", SqlDbType.NVarChar, 20)

		command.Parameters.Add("@titoloStudio", SqlDbType.Int, 4)
		command.Parameters.Add("@tipoLegge90", SqlDbType.Int, 4)

		command.Parameters.Add("@Obsoleto", SqlDbType.Bit)

		command.Parameters.Add("@IDAccess", SqlDbType.Int, 4)

		command.Parameters.Add("@ID_citta_nascita", SqlDbType.Int, 4)
		command.Parameters.Add("@ComuneEstero_nascita", SqlDbType.NVarChar, 100)
		command.Parameters.Add("@DataNascita", SqlDbType.DateTime)

		command.Parameters.Add("@sync", SqlDbType.Bit)

		command.Parameters.Add("@Soggetto", SqlDbType.TinyInt)
		command.Parameters.Add("@Ruolo", SqlDbType.TinyInt)
		command.Parameters.Add("@DatiUguali", SqlDbType.Bit)

		' The shared default parameters are appended after the table-specific ones.
		DataAccess.AddCommandParametersDefault(command)

		Return command

	End Function

	''' <summary>
	''' Ottiene il record dell'anagrafica tramite il suo ID
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="idAnagrafica">Identificativo dell'anagrafica da prelevare</param>
	''' <returns>DataRow.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAnagrafica(ByVal nomeDB As String, ByVal idAnagrafica As Integer) As DataRow

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
		Return newDataAccess.SelectByID(idAnagrafica)

	End Function

	''' <summary>
	''' Same lookup as the overload above, but it runs on the caller's connection instead of opening
	''' one by database name.
	''' </summary>
	Public Shared Function GetAnagrafica(ByRef ConnectionDB As SqlCeConnection, ByVal idAnagrafica As Integer) As DataRow

		Dim newDataAccess As New DataAccess(ConnectionDB, TABLE_NAME, PRIMARY_KEY)
		Return newDataAccess.SelectByID(idAnagrafica)

	End Function

	''' <summary>
	''' Ottiene il record dell'anagrafica tramite il suo GUID
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="GUIDAnagrafica">Identificativo GUID dell'anagrafica da prelevare</param>
	''' <returns>DataRow.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAnagrafica(ByVal nomeDB As String, ByVal GUIDAnagrafica As String) As DataRow

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
		Return newDataAccess.SelectByGUID(GUIDAnagrafica)

	End Function

	''' <summary>
	''' Ottiene il record dell'anagrafica tramite il suo GUID
	''' </summary>
	''' <param name="ConnectionDB">Connessione attiva al database</param>
	''' <param name="GUIDAnagrafica">Identificativo GUID dell'anagrafica da prelevare</param>
	''' <returns>DataRow.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAnagrafica(ByRef ConnectionDB As SqlCeConnection, ByVal GUIDAnagrafica As String) As DataRow

		Dim newDataAccess As New DataAccess(ConnectionDB, TABLE_NAME, PRIMARY_KEY)
		Return newDataAccess.SelectByGUID(GUIDAnagrafica)

	End Function


	''' <summary>
	''' Ottiene il record dell'anagrafica tramite il suo identificativo IDAccess
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="idAccess">Identificativo dell'anagrafica IDAccess</param>
	''' <returns>DataRow.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAnagraficaIDAccess(ByVal nomeDB As String, ByVal idAccess As Integer) As DataRow

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
		' idAccess is an Integer, so it can be formatted straight into the filter without quoting.
		Dim where As String = String.Format("IDAccess = {0}", idAccess)
		Dim table = newDataAccess.SelectWhere(where)

		' A row comes back only when exactly one record matches. Zero matches, or two or more
		' sharing the same IDAccess, both give Nothing.
		If table IsNot Nothing AndAlso table.Rows.Count <> 0 AndAlso table.Rows.Count <= 1 Then
			Return table.Rows(0)
		Else
			Return Nothing
		End If

	End Function

	Public Shared Function GetAnagraficaIDAccess(ByRef ConnectionDB As SqlCeConnection, ByVal idAccess As Integer) As DataRow

		Dim newDataAccess As New DataAccess(ConnectionDB, TABLE_NAME, PRIMARY_KEY)
		Dim where As String = String.Format("IDAccess = {0}", idAccess)
		Dim table = newDataAccess.SelectWhere(where)

		If table IsNot Nothing AndAlso table.Rows.Count <> 0 AndAlso table.Rows.Count <= 1 Then
			Return table.Rows(0)
		Else
			Return Nothing
		End If

	End Function

	''' <summary>
	''' Ottiene il record dell'anagrafica dello studio
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <returns>DataRow.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAnagraficaStudio(ByVal nomeDB As String) As DataRow

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
		' The firm's own record is the row flagged DatiStudio = 1. If more than one row carries
		' the flag, the check below returns Nothing rather than picking one.
		Dim where As String = "DatiStudio = 1"
		Dim table = newDataAccess.SelectWhere(where)

		If table IsNot Nothing AndAlso table.Rows.Count <> 0 AndAlso table.Rows.Count <= 1 Then
			Return table.Rows(0)
		Else
			Return Nothing
		End If

	End Function


	''' <summary>
	''' Ottiene il record dell'anagrafica dello studio
	''' </summary>
	''' <param name="ConnectionDB">Connessione attiva al database</param>
	''' <returns>DataRow.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAnagraficaStudio(ByRef ConnectionDB As SqlCeConnection) As DataRow

		Dim newDataAccess As New DataAccess(ConnectionDB, TABLE_NAME, PRIMARY_KEY)
		' Same single-row rule as the overload above: two flagged rows give Nothing.
		Dim where As String = "DatiStudio = 1"
		Dim table = newDataAccess.SelectWhere(where)

		If table IsNot Nothing AndAlso table.Rows.Count <> 0 AndAlso table.Rows.Count <= 1 Then
			Return table.Rows(0)
		Else
			Return Nothing
		End If

	End Function

	''' <summary>
	''' Ottiene tutte le anagrafiche
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <returns>DataTable.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAnagrafiche(ByVal nomeDB As String, Optional ByVal ordine As String = "") As DataTable

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

		' An empty or Nothing ordine gives all rows with no ORDER BY.
		If String.IsNullOrEmpty(ordine) Then
			Return newDataAccess.SelectAll()
		Else
			' ordine is passed through unchanged, so it must be a valid column name of the table.
			Return newDataAccess.SelectOrder(ordine, False)
		End If

	End Function

	''' <summary>
	''' Ottiene tutte le anagrafiche
	''' </summary>
	''' <param name="ConnectionDB">Connessione attiva al database</param>
	''' <returns>DataTable.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAnagrafiche(ByRef ConnectionDB As SqlCeConnection, Optional ByVal ordine As String = "") As DataTable

		Dim newDataAccess As New DataAccess(ConnectionDB, TABLE_NAME, PRIMARY_KEY)

		If String.IsNullOrEmpty(ordine) Then
			Return newDataAccess.SelectAll()
		Else
			Return newDataAccess.SelectOrder(ordine, False)
		End If

	End Function


	''' <summary>
	''' Ottiene tutte le anagrafiche ordinate per cognome e ragione sociale
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="asc">Ordine ascendente (o discendente)</param>
	''' <returns>DataTable.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAnagraficheOrdered(ByVal nomeDB As String, ByVal asc As Boolean) As DataTable

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
		' The same direction applies to both sort keys. With asc = False the clause reads "ORDER
		' BY Cognome DESC, RagioneSociale DESC".
		Dim query As String = String.Format("SELECT * FROM {0} ORDER BY Cognome {1}, RagioneSociale {1}", TABLE_NAME, IIf(asc, "ASC", "DESC"))

		Return newDataAccess.SelectQuery(query)

	End Function

	''' <summary>
	''' Ottiene l'immagine dell'anagrafica
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="idAnagrafica">Identificativo del contatto</param>
	''' <returns>Immagine.</returns>
	''' <remarks></remarks>
	Public Shared Function GetImmagineAnagrafica(ByVal nomeDB As String, ByVal idAnagrafica As Integer) As System.Drawing.Image

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
		Dim dataRow As DataRow = newDataAccess.SelectByID(idAnagrafica)

		' A missing record and a NULL Immagine column both give Nothing, so callers only need one
		' check.
		If dataRow IsNot Nothing AndAlso Not dataRow.IsNull("Immagine") Then
			Dim byteImage As Byte() = CType(dataRow("Immagine"), Byte())
			Return RensaTra.HelperImmagini.HelperImmagini.CaricaImmagine(byteImage)
		Else
			Return Nothing
		End If

	End Function

	''' <summary>
	''' Ottiene la lista delle anagrafiche che corrispondono alla ricerca
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="ricerca">Testo da ricercare</param>
	''' <param name="ancheObsoleti">Seleziona anche le anagrafiche obsolete</param>
	''' <returns>DataTable.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAnagraficheRicerca(ByVal nomeDB As String, ByVal ricerca As String, Optional ByVal ancheObsoleti As Boolean = False) As DataTable

		' Free-text search over name, surname and company name, with the home and office town and
		' province codes joined in.
		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
		Dim query As New StringBuilder
		query.Append("SELECT a.*, abit.Comune as citta_abitazione, p_abit.Sigla as sigla_abitazione, stud.Comune as citta_studio, p_stud.Sigla as sigla_studio ")
		query.Append(String.Format("FROM {0} AS a ", TABLE_NAME))
		' LEFT JOINs keep contacts that have no town set. Their town and province columns then
		' come back NULL.
		query.Append("LEFT JOIN Comune AS abit on a.ID_citta_abitazione = abit.IDComune LEFT JOIN Provincia AS p_abit on abit.IDProvincia = p_abit.IDProvincia ")
		query.Append("LEFT JOIN Comune AS stud on a.ID_citta_studio = stud.IDComune LEFT JOIN Provincia AS p_stud on stud.IDProvincia = p_stud.IDProvincia ")
		If Not String.IsNullOrEmpty(ricerca) Then
			' Single quotes are doubled so the text cannot close the literal, so "D'Amico" is sent
			' as 'D''Amico'. % and _ typed by the user are not escaped and still act as LIKE
			' wildcards.
			query.Append(String.Format("WHERE (a.Nome LIKE '%{0}%' or a.Cognome LIKE '%{0}%' or a.RagioneSociale LIKE '%{0}%') ", ricerca.Replace("'", "''")))
		End If
		If Not ancheObsoleti Then
			' The keyword depends on whether the search clause was added: WHERE when it was not,
			' AND when it was. The search clause is wrapped in parentheses so this AND applies to
			' the whole OR group.
			query.Append(String.Format("{0} a.Obsoleto = 0 ", IIf(String.IsNullOrEmpty(ricerca), "WHERE", "and")))
		End If
		' Percorso is the first sort key, so results are grouped by path before name.
		query.Append("ORDER BY a.Percorso, a.RagioneSociale, a.Cognome, a.Nome")

		Return newDataAccess.SelectQuery(query.ToString)

	End Function


	''' <summary>
	''' Ottiene la lista di anagrafiche per autocomplete
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="fast">Se vero, ottiene solo i campi principali senza indirizzi e comuni</param>
	''' <returns>DataTable.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAnagraficheLookup(ByVal nomeDB As String, ByVal fast As Boolean) As DataTable

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

		Dim query As New StringBuilder

		query.Append("SELECT a.IDAnagrafica, a.Nome, a.Cognome, a.RagioneSociale, a.Impresa ")
		If Not fast Then
			' NULLs here are replaced by the four-letter text 'null', not DBNull, so consumers
			' must compare against that string.
			query.Append(", CASE WHEN a.indirizzo_abitazione IS NULL THEN 'null' ELSE a.indirizzo_abitazione END as indirizzo_abitazione ")
			query.Append(", CASE WHEN a.indirizzo_studio IS NULL THEN 'null' ELSE a.indirizzo_studio END as indirizzo_studio ")
			query.Append(", CASE WHEN app.Abbreviazione IS NULL THEN 'null' ELSE app.Abbreviazione END as Abbreviazione ")
			' The town is taken from the Comune join first, then from the free-text foreign town,
			' and 'null' only when both are missing.
			query.Append(", CASE WHEN abit.Comune IS NULL THEN CASE WHEN ComuneEstero_abitazione IS NULL THEN 'null' ELSE ComuneEstero_abitazione END ELSE abit.Comune END as citta_abitazione ")
			query.Append(", CASE WHEN stud.Comune IS NULL THEN CASE WHEN ComuneEstero_studio IS NULL THEN 'null' ELSE ComuneEstero_studio END ELSE stud.Comune END as citta_studio ")
		End If
		query.Append(String.Format("FROM {0} AS a ", TABLE_NAME))
		' These joins must stay under the same condition as the extra columns above, because those
		' columns use the app, abit and stud aliases.
		If Not fast Then
			query.Append("LEFT JOIN Appellativo AS app on a.Titolo = app.IDAppellativo ")
			query.Append("LEFT JOIN Comune AS abit on a.ID_citta_abitazione = abit.IDComune ")
			query.Append("LEFT JOIN Comune AS stud on a.ID_citta_studio = stud.IDComune ")
		End If
		' Obsolete and hidden contacts never appear in the lookup, whatever the value of fast.
		query.Append("WHERE a.Obsoleto = 0 AND a.Visibile = 1 ")
		query.Append("ORDER BY a.Cognome, a.Nome, a.RagioneSociale")

		Return newDataAccess.SelectQuery(query.ToString)

	End Function

	''' <summary>
	''' Controlla se la ragione sociale è già stata utilizzata e in caso positivo, ritorna l'ID
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="ragioneSociale">Ragione sociale da controllare</param>
	''' <returns>Integer.</returns>
	''' <remarks></remarks>
	Public Shared Function EsisteRagioneSociale(ByVal nomeDB As String, ByVal ragioneSociale As String) As Integer

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

		Dim query As New StringBuilder
		query.Append(String.Format("SELECT {0} FROM {1} ", PRIMARY_KEY, TABLE_NAME))
		' The name passes through the same string check used when saving, so the comparison runs
		' against the stored form.
		query.Append(String.Format("WHERE RagioneSociale = '{0}' ", ControlliStringhe.controlloStringaDaRegistrare(ragioneSociale, False)))

		Dim id As Object = newDataAccess.SelectObject(query.ToString)

		' -1 is the "not found" value, since a real key is returned unchanged through CInt.
		If id Is Nothing Then
			Return -1
		Else
			Return CInt(id)
		End If

	End Function

	''' <summary>
	''' Controlla se l'anagrafica privata è già stata utilizzata e in caso positivo, ritorna l'ID
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="nome">Nome da controllare</param>
	''' <param name="cognome">Cognome da controllare</param>
	''' <returns>Integer.</returns>
	''' <remarks></remarks>
	Public Shared Function EsisteNomeCognome(ByVal nomeDB As String, ByVal nome As String, ByVal cognome As String) As Integer

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

		Dim query As New StringBuilder
		query.Append(String.Format("SELECT {0} FROM {1} ", PRIMARY_KEY, TABLE_NAME))
		query.Append(String.Format("WHERE Nome = '{0}' and Cognome = '{1}' ", ControlliStringhe.controlloStringaDaRegistrare(nome, False), ControlliStringhe.controlloStringaDaRegistrare(cognome, False)))

		Dim id As Object = newDataAccess.SelectObject(query.ToString)

		If id Is Nothing Then
			Return -1
		Else
			Return CInt(id)
		End If

	End Function

	''' <summary>
	''' Controlla se il guid è già stato utilizzato per un'anagrafica
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="guid">Guid da controllare</param>
	''' <returns>DataRow.</returns>
	''' <remarks></remarks>
	Public Shared Function EsisteGUID(ByVal nomeDB As String, ByVal guid As String) As DataRow

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

		' A Nothing guid is treated as an empty string, and quotes are doubled before going into
		' the filter.
		Dim where As String = String.Format("GUID = '{0}'", If(guid, "").Replace("'", "''"))
		Dim table = newDataAccess.SelectWhere(where)

		If table IsNot Nothing AndAlso table.Rows.Count <> 0 AndAlso table.Rows.Count <= 1 Then
			Return table.Rows(0)
		Else
			Return Nothing
		End If

	End Function

	''' <summary>
	''' Ottiene la lista dei percorsi delle anagrafiche
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <returns>DataTable.</returns>
	''' <remarks></remarks>
	Public Shared Function GetPercorsi(ByVal nomeDB As String) As DataTable

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
		' DISTINCT gives one row per path value. Records with no path collapse into a single NULL
		' row.
		Dim query As String = String.Format("SELECT DISTINCT Percorso FROM {0}", TABLE_NAME)

		Return newDataAccess.SelectQuery(query)

	End Function

	''' <summary>
	''' Salva in archivio e restituisce l'ID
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
	''' Modifica l'anagrafica
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="command">Comando da eseguire</param>
	''' <returns>Boolean.</returns>
	''' <remarks></remarks>
	Public Shared Function Update(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Boolean

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
		Return newDataAccess.Update(command)

	End Function


	Public Shared Function UpdateGUID(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Boolean

		Return True

	End Function

	''' <summary>
	''' Imposta tutte le anagrafiche come non studio
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <remarks></remarks>
	Public Shared Sub SetAnagraficheNonStudio(ByVal nomeDB As String)

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
		' A firm that was flagged becomes DatiStudio = 0 with Percorso = 'Impresa'. A person
		' becomes DatiStudio = 0 with Percorso = 'Persona'.
		Dim fields As String = String.Format("DatiStudio = 0, Percorso = CASE WHEN Impresa = 1 THEN '{0}' ELSE '{1}' END", "Impresa", "Persona")
		' Only rows with DatiStudio = 1 are touched. On a database with no flagged row, nothing
		' changes.
		newDataAccess.Update(fields, "DatiStudio = 1")

	End Sub

	''' <summary>
	''' Rimuove l'anagrafica dal database
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="idAnagrafica">Identificativo dell'anagrafica da rimuovere</param>
	''' <returns>Boolean.</returns>
	''' <remarks></remarks>
	Public Shared Function Delete(ByVal nomeDB As String, ByVal idAnagrafica As Integer) As Boolean

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
		' The key is an Integer, so at most the one record with that primary key is deleted.
		Dim where As String = String.Format("{0} = {1}", PRIMARY_KEY, idAnagrafica)
		Return newDataAccess.Delete(where)

	End Function

	''' <summary>
	''' Ottiene la lista dei titoli di studio, in ordine alfabetico
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <returns>DataTable.</returns>
	''' <remarks></remarks>
	Public Shared Function GetTitoliStudio(ByVal nomeDB As String) As DataTable

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_TITOLO, KEY_TITOLO)
		Return newDataAccess.SelectOrder("Titolo", False)

	End Function

	''' <summary>
	''' Ottiene il testo del titolo di studio richiesto
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="idTitolo">Identificativo del titolo di studio</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetTitoloStudio(ByVal nomeDB As String, ByVal idTitolo As Integer) As String

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_TITOLO, KEY_TITOLO)
		Dim query As String = String.Format("SELECT Titolo FROM {0} WHERE {1} = {2}", TABLE_TITOLO, KEY_TITOLO, idTitolo)

		Dim titolo As Object = newDataAccess.SelectObject(query)

		' An unknown idTitolo gives an empty string, not Nothing.
		If titolo Is Nothing Then
			Return ""
		Else
			Return titolo.ToString
		End If

	End Function

	''' <summary>
	''' Inserisce un nuovo titolo di studio
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="titolo">Testo del titolo di studio</param>
	''' <returns>Integer.</returns>
	''' <remarks></remarks>
	Public Shared Function InsertNewTitoloStudio(ByVal nomeDB As String, ByVal titolo As String) As Integer

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_TITOLO, KEY_TITOLO)
		Return newDataAccess.Insert("Titolo", String.Format("'{0}'", ControlliStringhe.controlloStringaDaRegistrare(titolo, False)))

	End Function

	''' <summary>
	''' Ottiene la lista degli appellativi, in ordine alfabetico
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <returns>DataTable.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAppellativi(ByVal nomeDB As String) As DataTable

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_APPEL, KEY_APPEL)
		' The sort column is the table-name constant because the text column in Appellativo is
		' also called Appellativo.
		Return newDataAccess.SelectOrder(TABLE_APPEL, False)

	End Function

	''' <summary>
	''' Ottiene l'appellativo
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="idAppellativo">Identificativo dell'appellativo</param>
	''' <returns>DataRow.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAppellativo(ByVal nomeDB As String, ByVal idAppellativo As Integer) As DataRow

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_APPEL, KEY_APPEL)
		Return newDataAccess.SelectByID(idAppellativo)

	End Function


	''' <summary>
	''' Ottiene l'appellativo
	''' </summary>
	''' <param name="ConnectionDB">Connessione attiva al database</param>
	''' <param name="idAppellativo">Identificativo dell'appellativo</param>
	''' <returns>DataRow.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAppellativo(ByRef ConnectionDB As SqlCeConnection, ByVal idAppellativo As Integer) As DataRow

		Dim newDataAccess As New DataAccess(ConnectionDB, TABLE_APPEL, KEY_APPEL)
		Return newDataAccess.SelectByID(idAppellativo)

	End Function

	''' <summary>
	''' Ottiene il testo dell'abbreviazione di un appellativo
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="idAppellativo">Identificativo dell'id appellativo</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetAppellativoAbbr(ByVal nomeDB As String, ByVal idAppellativo As Integer) As String

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_APPEL, KEY_APPEL)
		Dim Row = newDataAccess.SelectByID(idAppellativo)
		If Row Is Nothing Then
			Return ""
		Else
			' A DBNull abbreviation also becomes an empty string through ToString, so callers
			' never receive Nothing.
			Return Row("Abbreviazione").ToString
		End If


	End Function

	''' <summary>
	''' Ottiene il testo dell'abbreviazione di un appellativo
	''' </summary>
	''' <param name="ConnectionDB">Connessione attiva al database</param>
	''' <param name="idAppellativo">Identificativo dell'id appellativo</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetAppellativoAbbr(ByRef ConnectionDB As SqlCeConnection, ByVal idAppellativo As Integer) As String

		Dim newDataAccess As New DataAccess(ConnectionDB, TABLE_APPEL, KEY_APPEL)
		Dim Row = newDataAccess.SelectByID(idAppellativo)
		If Row Is Nothing Then
			Return ""
		Else
			Return Row("Abbreviazione").ToString
		End If


	End Function

	''' <summary>
	''' Controlla se l'appellativo è già esistente, in caso positivo ritorna l'ID
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="appellativo">Testo dell'appellativo</param>
	''' <returns>Integer.</returns>
	''' <remarks></remarks>
	Public Shared Function EsisteAppellativo(ByVal nomeDB As String, ByVal appellativo As String) As Integer

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_APPEL, KEY_APPEL)
		' The text is matched against both the full honorific and its abbreviation. When several
		' rows match, the ID of the first returned row is used.
		Dim where As String = String.Format("Appellativo = '{0}' or Abbreviazione = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(appellativo, False))
		Dim table As DataTable = newDataAccess.SelectWhere(where)

		If table Is Nothing OrElse table.Rows.Count = 0 Then
			Return -1
		Else
			Return CInt(table.Rows(0)(KEY_APPEL))
		End If

	End Function

	''' <summary>
	''' Inserisce un nuovo appellativo
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="appellativo">Testo dell'appellativo</param>
	''' <param name="abbr">Abbreviazione</param>
	''' <returns>Integer.</returns>
	''' <remarks></remarks>
	Public Shared Function InsertNewAppellativo(ByVal nomeDB As String, ByVal appellativo As String, Optional ByVal abbr As String = "") As Integer

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_APPEL, KEY_APPEL)

		' The length caps are applied after the string check, so they measure the cleaned text.
		appellativo = ControlliStringhe.controlloStringaDaRegistrare(appellativo, False)
		' Remove(49) keeps characters 0 to 48. A 60-character honorific is stored as 49
		' characters, and a 50-character one is kept whole.
		If appellativo.Length > 50 Then appellativo = appellativo.Remove(49)
		abbr = ControlliStringhe.controlloStringaDaRegistrare(abbr, False)
		' The same applies to the abbreviation: anything over 20 characters is cut to 19.
		If abbr.Length > 20 Then abbr = abbr.Remove(19)

		Return newDataAccess.Insert("Appellativo, Abbreviazione", String.Format("'{0}', '{1}'", ControlliStringhe.controlloStringaDaRegistrare(appellativo, False), ControlliStringhe.controlloStringaDaRegistrare(abbr, False)))

	End Function

	''' <summary>
	''' Ottiene la lista degli albi professionali, in ordine alfabetico
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <returns>DataTable.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAlbiProfessionali(ByVal nomeDB As String) As DataTable

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_ALBO, KEY_ALBO)
		' Sorted by the Albo text column.
		Return newDataAccess.SelectOrder("Albo", False)

	End Function

	''' <summary>
	''' Ottiene il testo del albo professionale
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="idAlbo">Identificativo dell'albo</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetAlboProfessionale(ByVal nomeDB As String, ByVal idAlbo As Integer) As String

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_ALBO, KEY_ALBO)
		' An unknown idAlbo gives an empty string below.
		Dim query As String = String.Format("SELECT Albo FROM {0} WHERE {1} = {2}", TABLE_ALBO, KEY_ALBO, idAlbo)
		Dim descrizione As Object = newDataAccess.SelectObject(query)

		If descrizione Is Nothing Then
			Return ""
		Else
			Return descrizione.ToString
		End If

	End Function

	''' <summary>
	''' Ottiene il testo del albo professionale
	''' </summary>
	''' <param name="ConnectionDB">Connessione attiva al database</param>
	''' <param name="idAlbo">Identificativo dell'albo</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetAlboProfessionale(ByRef ConnectionDB As SqlCeConnection, ByVal idAlbo As Integer) As String

		Dim newDataAccess As New DataAccess(ConnectionDB, TABLE_ALBO, KEY_ALBO)
		Dim query As String = String.Format("SELECT Albo FROM {0} WHERE {1} = {2}", TABLE_ALBO, KEY_ALBO, idAlbo)
		Dim descrizione As Object = newDataAccess.SelectObject(query)

		If descrizione Is Nothing Then
			Return ""
		Else
			Return descrizione.ToString
		End If

	End Function

	''' <summary>
	''' Inserisce un nuovo albo professionale
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="albo">Testo dell'albo</param>
	''' <returns>Integer.</returns>
	''' <remarks></remarks>
	Public Shared Function InsertNewAlboProfessionale(ByVal nomeDB As String, ByVal albo As String) As Integer

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_ALBO, KEY_ALBO)
		Return newDataAccess.Insert("Albo", String.Format("'{0}'", ControlliStringhe.controlloStringaDaRegistrare(albo, False)))

	End Function

	''' <summary>
	''' Controlla se l'albo è già esistente, in caso positivo ritorna l'ID
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="albo">Testo dell'albo</param>
	''' <returns>Integer.</returns>
	''' <remarks></remarks>
	Public Shared Function EsisteAlboProfessionale(ByVal nomeDB As String, ByVal albo As String) As Integer

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_ALBO, KEY_ALBO)

		' Exact match on the register name. When duplicates exist, the first returned row's ID is
		' used.
		Dim where As String = String.Format("Albo = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(albo, False))
		Dim table As DataTable = newDataAccess.SelectWhere(where)

		If table Is Nothing OrElse table.Rows.Count = 0 Then
			Return -1
		Else
			Return CInt(table.Rows(0)(KEY_ALBO))
		End If

	End Function

	''' <summary>
	''' Ottiene la lista degli albi certificatori, in ordine alfabetico
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <returns>DataTable.</returns>
	''' <remarks></remarks>
	Public Shared Function GetAlbiCertificatori(ByVal nomeDB As String) As DataTable

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_CERT, KEY_CERT)

		' The certifier table also keeps its text in a column named Albo.
		Return newDataAccess.SelectOrder("Albo", False)

	End Function

	''' <summary>
	''' Ottiene il testo del albo certificatori
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="idAlbo">Identificativo dell'albo</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetAlboCertificatore(ByVal nomeDB As String, ByVal idAlbo As Integer) As String

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_CERT, KEY_CERT)

		' Same "empty string when not found" rule as for the professional register.
		Dim query As String = String.Format("SELECT Albo FROM {0} WHERE {1} = {2}", TABLE_CERT, KEY_CERT, idAlbo)
		Dim descrizione As Object = newDataAccess.SelectObject(query)

		If descrizione Is Nothing Then
			Return ""
		Else
			Return descrizione.ToString
		End If

	End Function

	''' <summary>
	''' Ottiene il testo del albo certificatori
	''' </summary>
	''' <param name="ConnectionDB">Connessione attiva al database</param>
	''' <param name="idAlbo">Identificativo dell'albo</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetAlboCertificatore(ByRef ConnectionDB As SqlCeConnection, ByVal idAlbo As Integer) As String

		Dim newDataAccess As New DataAccess(ConnectionDB, TABLE_CERT, KEY_CERT)
		Dim query As String = String.Format("SELECT Albo FROM {0} WHERE {1} = {2}", TABLE_CERT, KEY_CERT, idAlbo)
		Dim descrizione As Object = newDataAccess.SelectObject(query)

		If descrizione Is Nothing Then
			Return ""
		Else
			Return descrizione.ToString
		End If

	End Function


	''' <summary>
	''' Inserisce un nuovo albo certificatore
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="albo">Testo dell'albo</param>
	''' <returns>Integer.</returns>
	''' <remarks></remarks>
	Public Shared Function InsertNewAlboCertificatore(ByVal nomeDB As String, ByVal albo As String) As Integer

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_CERT, KEY_CERT)
		Return newDataAccess.Insert("Albo", String.Format("'{0}'", ControlliStringhe.controlloStringaDaRegistrare(albo, False)))

	End Function

	''' <summary>
	''' Controlla se l'albo è già esistente, in caso positivo ritorna l'ID
	''' </summary>
	''' <param name="nomeDB">Nome del database</param>
	''' <param name="albo">Testo dell'albo</param>
	''' <returns>Integer.</returns>
	''' <remarks></remarks>
	Public Shared Function EsisteAlboCertificatore(ByVal nomeDB As String, ByVal albo As String) As Integer

		Dim newDataAccess As New DataAccess(nomeDB, TABLE_CERT, KEY_CERT)

		' Exact match on the name, with -1 when no row is found.
		Dim where As String = String.Format("Albo = '{0}'", ControlliStringhe.controlloStringaDaRegistrare(albo, False))
		Dim table As DataTable = newDataAccess.SelectWhere(where)

		If table Is Nothing OrElse table.Rows.Count = 0 Then
			Return -1
		Else
			Return CInt(table.Rows(0)(KEY_CERT))
		End If

	End Function

End Class

End Namespace
