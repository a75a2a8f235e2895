' Holds a project's floor elements (Pavimento) as a list and keeps them in step with the Pavimenti
' table of a SQL Server Compact database. RetrieveFromDB fills the list from the table, and the
' lookup methods search the loaded items by Id or GUID. The shared methods work on the database
' directly, each opening and closing its own connection unless a caller passes one in. IniettaU
' copies floor transmittance values into the k column of the Dispersioni and DispersioniNon rows.
' ReadXml and WriteXml save and load the same list as a Pavimenti element that wraps one Pavimento
' element per item.
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports System.Xml
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti

Namespace Elementi

Public Class clCollezionePavimenti
	Inherits List(Of Pavimento)
	Implements IXmlSerializable

	''' <summary>
	''' Sort orders for RetrieveFromDB; without explicit values the members run from 0
	''' (Descrizione_asc) to 9 (spessore_desc), and the last two take 10 and 11.
	''' </summary>
	Enum E_ORDINA_PAVI
		Descrizione_asc
		Trasmittanza_asc
		id_asc
		data_asc
		Descrizione_desc
		Trasmittanza_desc
		id_desc
		data_desc
		spessore_asc
		spessore_desc
		' named by part 016 (IG)
		ID_incr = 10
		Nome = 11
	End Enum

	''' <summary>
	''' Folder handed to every Pavimento that RetrieveFromDB builds; items loaded by ReadXml use the
	''' parameterless constructor and do not receive it.
	''' </summary>
	Dim foldertemp As String

	Public Sub RetrieveFromDB(_nomeDb As String, _progettoCorrente As clProgetto,
									   Optional ordina As E_ORDINA_PAVI = E_ORDINA_PAVI.id_asc, Optional TrovaTesto As String = "")


		' With Resume Next, any failure (connection, query or a single row) is skipped and
		' execution goes on, so the list can end up empty or partly filled without any error
		' reaching the caller.
		On Error Resume Next
		Me.Clear()

		Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(_nomeDb)

		' Used when no case below matches; data_asc, data_desc, ID_incr and Nome fall through to
		' this sort on ttot.
		Dim strSort As String = "ttot ASC"

		Select Case ordina
			Case E_ORDINA_PAVI.Trasmittanza_asc
				strSort = "ube ASC"
			Case E_ORDINA_PAVI.spessore_asc
				strSort = "ube DESC"
			Case E_ORDINA_PAVI.Descrizione_desc
				strSort = "descrizione DESC"
			Case E_ORDINA_PAVI.id_desc
				strSort = "idPavimento DESC"
			Case E_ORDINA_PAVI.Trasmittanza_desc
				strSort = "ube DESC"
			Case E_ORDINA_PAVI.spessore_desc
				strSort = "ube ASC"
			Case E_ORDINA_PAVI.Descrizione_asc
				strSort = "descrizione ASC"
			Case E_ORDINA_PAVI.id_asc
				strSort = "idPavimento ASC"
		End Select


		Using cmd As SqlServerCe.SqlCeCommand = cnn.CreateCommand()


			Dim cmdTestoBase As String = "SELECT * FROM Pavimenti {0} ORDER BY {1}"


			' An empty search string selects every row. Otherwise the text is wrapped in wildcards
			' and bound as a parameter, so "abc" becomes LIKE '%abc%' and matches any description
			' that contains it.
			If TrovaTesto = "" Then
				cmd.CommandText = String.Format(cmdTestoBase, "", strSort)
			Else
				cmd.CommandText = String.Format(cmdTestoBase,
												"WHERE descrizione LIKE @trovaTesto", strSort)
				cmd.Parameters.AddWithValue("@trovaTesto", "%" & TrovaTesto & "%")
			End If

			Dim rd As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()

			While rd.Read()

				Dim pav As New Pavimento(_progettoCorrente, Me.foldertemp)

				' The open connection is passed along with the reader, so the Pavimento can run
				' its own queries while this reader is still open.
				pav.RecuperaDatiPavimento(rd, cnn)

				Me.Add(pav)
				pav = Nothing
			End While
			rd.Close()
		End Using

		cnn.Close()
	End Sub

	''' <summary>
	''' Shadows only hides the List members, so code that holds the collection through a List(Of
	''' Pavimento) reference calls the base members directly.
	''' </summary>
	Public Shadows Sub Add(item As Pavimento)
		MyBase.Add(item)
	End Sub

	Default Public Shadows Property Item(index As Integer) As Pavimento
		Get
			Return MyBase.Item(index)
		End Get
		Set(value As Pavimento)
			MyBase.Item(index) = value
		End Set
	End Property

	Public Shadows Function Remove(item As Pavimento) As Boolean
		Return MyBase.Remove(item)
	End Function

	''' <summary>
	''' Linear scan that returns the first item with a matching Id, or Nothing when none matches or
	''' the list is empty.
	''' </summary>
	Public Function Find(Id As Integer) As Pavimento

		For i As Integer = 0 To Me.Count - 1
			If Me(i).Id = Id Then
				Return Me(i)
			End If
		Next
		Return Nothing

	End Function

	''' <summary>
	''' Same linear scan keyed on the GUID string; the first match wins.
	''' </summary>
	Public Function Find(Guid As String) As Pavimento

		For i As Integer = 0 To Me.Count - 1
			If Me(i).GUID = Guid Then
				Return Me(i)
			End If
		Next
		Return Nothing

	End Function

	Public Function Contains(Id As Integer) As Boolean

		For i As Integer = 0 To Me.Count - 1
			If Me(i).Id = Id Then
				Return True
			End If
		Next
		Return False

	End Function

	Public Function Contains(Guid As String) As Boolean

		For i As Integer = 0 To Me.Count - 1
			If Me(i).GUID = Guid Then
				Return True
			End If
		Next
		Return False

	End Function

	''' <summary>
	''' Me.Item returns a Pavimento, so this resolves to the Remove(Pavimento) overload. An
	''' out-of-range index raises an error that Resume Next swallows, and nothing is removed.
	''' </summary>
	Public Shadows Sub Remove(indice As Integer)
		On Error Resume Next
		Me.Remove(Me.Item(indice))
	End Sub

	Public Sub New(folder As String)
		foldertemp = folder
	End Sub

	''' <summary>
	''' Each tuple is (id, codice, descrizione, percorso). A Nothing string is stored as "". The
	''' single command is reused and its parameters are cleared for each tuple, and a failing update
	''' is skipped while the loop carries on.
	''' </summary>
	Public Shared Sub AggionaBatch(nomeDB As String, idCodDesc As List(Of Tuple(Of Integer, String, String, String)))

		On Error Resume Next
		Dim cn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
		Dim cmdupdate As SqlServerCe.SqlCeCommand = cn.CreateCommand
		For Each it As Tuple(Of Integer, String, String, String) In idCodDesc
			cmdupdate.CommandText = "UPDATE Pavimenti SET codice=@codice,descrizione=@descrizione,percorso=@percorso WHERE idpavimento=@id"
			cmdupdate.Parameters.Clear()
			cmdupdate.Parameters.AddWithValue("@codice", If(it.Item2, ""))
			cmdupdate.Parameters.AddWithValue("@descrizione", If(it.Item3, ""))
			cmdupdate.Parameters.AddWithValue("@percorso", If(it.Item4, ""))
			cmdupdate.Parameters.AddWithValue("@id", it.Item1)
			cmdupdate.ExecuteNonQuery()
		Next
		cn.Close()
	End Sub

	''' <summary>
	''' Both values are integers written straight into the SQL text; an id that matches no row
	''' updates nothing.
	''' </summary>
	Public Shared Sub SetColore(nomeDB As String, id As Integer, colore As Integer)

		On Error Resume Next
		Dim cn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
		Using cmdupdate As SqlServerCe.SqlCeCommand = cn.CreateCommand
			cmdupdate.CommandText = String.Format("UPDATE Pavimenti SET ColoreFill={0} WHERE idpavimento={1}",
												  colore.ToString, id.ToString)
			cmdupdate.ExecuteNonQuery()
		End Using
		cn.Close()
	End Sub

	Public Shared Sub SetNome(nomeDB As String, id As Integer, nome As String)

		On Error Resume Next
		Dim cn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
		Using cmdupdate As SqlServerCe.SqlCeCommand = cn.CreateCommand
			cmdupdate.CommandText = String.Format("UPDATE Pavimenti SET Descrizione=@nome WHERE idPavimento={0}",
												  id.ToString)
			cmdupdate.Parameters.AddWithValue("@nome", If(nome, ""))
			cmdupdate.ExecuteNonQuery()
		End Using
		cn.Close()
	End Sub

	Public Shared Sub SetCodice(nomeDB As String, id As Integer, codice As String)

		On Error Resume Next
		Dim cn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
		Using cmdupdate As SqlServerCe.SqlCeCommand = cn.CreateCommand
			cmdupdate.CommandText = String.Format("UPDATE Pavimenti SET Codice=@codice WHERE idPavimento={0}",
												  id.ToString)
			cmdupdate.Parameters.AddWithValue("@codice", If(codice, ""))
			cmdupdate.ExecuteNonQuery()
		End Using
		cn.Close()
	End Sub

	''' <summary>
	''' With the ids sorted descending and SingleRow, the first row read is the highest idPavimento.
	''' An empty table or a failure leaves the result at 0.
	''' </summary>
	Public Shared Function LastID(nomeDB As String) As Integer

		On Error Resume Next

		Dim cn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)

		Dim ris As Integer
		Using cmdRead As SqlServerCe.SqlCeCommand = cn.CreateCommand()

			cmdRead.CommandText = "SELECT idPavimento as id FROM Pavimenti ORDER BY idPavimento DESC"
			Dim dbr As SqlServerCe.SqlCeDataReader = cmdRead.ExecuteReader(CommandBehavior.SingleRow)

			If dbr.Read Then

				ris = dbr.Item(0)

			End If
			dbr.Close()

		End Using

		cn.Close()

		Return ris
	End Function

	''' <summary>
	''' Writes the verification flags of every loaded item. The method closes the connection only
	''' when it opened it, so a connection passed in by the caller stays open. The first failure is
	''' logged and ends the loop.
	''' </summary>
	Public Sub WriteOnDB_OpzioniVerifiche(nomeDB As String, Optional cnn As SqlServerCe.SqlCeConnection = Nothing)
		Dim close As Boolean = cnn Is Nothing
		Try
			If cnn Is Nothing Then cnn = clHelperDBSqlCE.getConnectionWrite(nomeDB)

			Dim cmdBase As String = "UPDATE Pavimenti SET OggettoIntervento={1}, sitrasm={2}, Uprima={3} WHERE idPavimento = {0}"
			For Each pav As Pavimento In Me
				Using cmd As SqlServerCe.SqlCeCommand = cnn.CreateCommand
					' Booleans become "1" or "0". Str writes Uprima with a period as decimal
					' separator whatever the culture (with a leading space for positive values),
					' so 0.35 stays a valid SQL number.
					cmd.CommandText = String.Format(cmdBase,
													New Object() {pav.Id,
																  IIf(pav.StrutturaOggettoIntervento, "1", "0"),
																  IIf(pav.siTrasm, "1", "0"),
																  Str(pav.Uprima)})
					cmd.ExecuteNonQuery()
				End Using
			Next
		Catch ex As Exception
			LogWriter.Log.WriteException(ex)
		Finally
			If close Then
				cnn.Close()
				cnn = Nothing
			End If
		End Try
	End Sub

	Public Shared Sub SettaOggettoIntervento(nomedb As String)

		Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)
		Try

			Using cmd As SqlServerCe.SqlCeCommand = cnn.CreateCommand()
				cmd.CommandText = "UPDATE Pavimenti SET OggettoIntervento=1"
				cmd.ExecuteNonQuery()
			End Using

		Catch oex As Exception
			LogWriter.Log.WriteException(oex)
		Finally
			cnn.Close()
		End Try
	End Sub

	''' <summary>
	''' With ids Nothing or empty, every row is updated. One id gives "WHERE idPavimento = 3", and
	''' {3,5} gives "WHERE idPavimento IN (3,5)". Both columns receive the same flag.
	''' </summary>
	Public Shared Sub SettaVerifiche(nomedb As String, verifica As Boolean, Optional ids As List(Of Integer) = Nothing)

		Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)
		Try

			Dim cmd As String = String.Format("UPDATE Pavimenti SET OggettoIntervento={0},sitrasm={0}", IIf(verifica, "1", "0"))
			If ids IsNot Nothing AndAlso ids.Count > 0 Then
				If ids.Count = 1 Then
					cmd &= String.Format(" WHERE idPavimento = {0}", ids(0))
				Else
					cmd &= String.Format(" WHERE idPavimento IN ({0})", String.Join(",", ids))
				End If
			End If
			Using cmdl As SqlServerCe.SqlCeCommand = cnn.CreateCommand()
				cmdl.CommandText = cmd
				cmdl.ExecuteNonQuery()
			End Using

		Catch oex As Exception
			LogWriter.Log.WriteException(oex)
		Finally
			cnn.Close()
		End Try
	End Sub

	''' <summary>
	''' Writes the category as its integer value and the three amounts through Str, so the decimal
	''' separator is always a period. Connection ownership works as in WriteOnDB_OpzioniVerifiche.
	''' </summary>
	Public Shared Sub SettaCategoriaMiTE(nomeDB As String, id As Integer, costo As clCostoIntervento,
										 Optional cnn As SqlServerCe.SqlCeConnection = Nothing)

		Dim close As Boolean = cnn Is Nothing
		Try
			If cnn Is Nothing Then cnn = clHelperDBSqlCE.getConnectionWrite(nomeDB)
			Dim cmdBase As String = "UPDATE Pavimenti SET CatMiTE={1}, CostoMiTE={2}, CostoNonMiTE={3}, IVA={4} WHERE idPavimento = {0}"

			cmdBase = String.Format(cmdBase, New Object() {id, CInt(costo.CategoriaMiTE), Str(costo.CostoMiTE), Str(costo.CostoNonMiTE), Str(costo.IVA)})
			Using cmd As SqlServerCe.SqlCeCommand = cnn.CreateCommand
				cmd.CommandText = cmdBase
				cmd.ExecuteNonQuery()
			End Using
		Catch ex As Exception
			LogWriter.Log.WriteException(ex)
		Finally
			If close Then
				cnn.Close()
				cnn = Nothing
			End If
		End Try

	End Sub

	''' <summary>
	''' True as soon as any floor names the given structure in one of its four ground or slab
	''' columns. The same value is bound to four separately named parameters.
	''' </summary>
	Public Shared Function EsistePavimentoCheUsaOpaca(nomeOpaca As String, pathDBSuCuiLavorare As String) As Boolean

		On Error Resume Next
		Dim esiste As Boolean = False

		Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(pathDBSuCuiLavorare)
		Using cmdm As SqlServerCe.SqlCeCommand = cnn.CreateCommand()

			cmdm.CommandText = "SELECT * " &
				"FROM Pavimenti " &
				"WHERE PavimentoControterra=@opaca1" &
				" OR ParetePerimetraleControterra=@opaca2" &
				" OR PareteVsEsternoSopraTerreno=@opaca3" &
				" OR SolettaSospesa=@opaca4"
			cmdm.Parameters.AddWithValue("@opaca1", If(nomeOpaca, ""))
			cmdm.Parameters.AddWithValue("@opaca2", If(nomeOpaca, ""))
			cmdm.Parameters.AddWithValue("@opaca3", If(nomeOpaca, ""))
			cmdm.Parameters.AddWithValue("@opaca4", If(nomeOpaca, ""))

			Dim dbr As SqlServerCe.SqlCeDataReader = cmdm.ExecuteReader()

			If Not dbr Is Nothing AndAlso Not dbr.IsClosed Then
				esiste = dbr.Read
			End If

			dbr.Close()

		End Using

		cnn.Close()

		Return esiste
	End Function

	''' <summary>
	''' Example: with "Pav [S]" and S=30, the first candidate is "Pav 30". If that is taken, the
	''' candidate becomes "Pav [S] (1)", and the next pass replaces the placeholder to give "Pav 30
	''' (1)". The comparison is case-insensitive because the names are lowercased.
	''' </summary>
	Public Shared Function GetNomeUnivoco(nomeDB As String, nomeIniziale As String, S As Double) As String

		On Error Resume Next

		Dim ris As String = nomeIniziale
		Dim listaNomi As List(Of String) = GetListaNomi(nomeDB, True)

		For i As Integer = 1 To 200

			' "N0" rounds to no decimals and uses the current culture's group separator, so 1234
			' becomes "1,234" under en-US.
			ris = ris.Replace("[S]", S.ToString("N0"))

			If Not listaNomi.Contains(ris.ToLower) Then
				Exit For
			End If
			ris = nomeIniziale
			ris &= " ("
			ris &= i.ToString
			ris &= ")"
		Next

		Return ris
	End Function

	''' <summary>
	''' Returns the description of every row; ToLow lowercases each one so callers can test with
	''' Contains on lowercased text.
	''' </summary>
	Public Shared Function GetListaNomi(nomeDB As String, Optional ToLow As Boolean = False) As List(Of String)

		On Error Resume Next

		Dim ris As New List(Of String)

		Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
		Using cmdm As SqlServerCe.SqlCeCommand = cnn.CreateCommand()

			cmdm.CommandText = "SELECT Descrizione FROM Pavimenti"
			Dim dbr As SqlServerCe.SqlCeDataReader = cmdm.ExecuteReader()

			While dbr.Read()
				ris.Add(dbr.Item(0).ToString)
			End While
			dbr.Close()
		End Using

		If ToLow Then
			ris = ris.ConvertAll(Function(p) p.ToLower())
		End If

		cnn.Close()

		Return ris

	End Function

	Public Shared Function EsisteGUID(_nomeDb As String, guid As String, ByRef Nome As String) As Boolean
		On Error Resume Next

		Dim esiste As Boolean = False
		' Nome is reset before the query, so a missing GUID or a failure leaves the caller holding
		' "".
		Nome = ""

		Dim cn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(_nomeDb)

		Using cmd As SqlServerCe.SqlCeCommand = cn.CreateCommand()
			cmd.CommandText = "SELECT descrizione FROM Pavimenti WHERE GUID=@guid"
			cmd.Parameters.AddWithValue("@guid", If(guid, ""))
			Dim rd As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()

			esiste = rd.Read

			If esiste Then
				Nome = rd(0)
			End If

			rd.Close()
		End Using
		cn.Close()

		Return esiste

	End Function

	Public Shared Function EsisteElemento(_nomeDb As String, descrizione As String, ByRef id As Integer) As Boolean

		On Error Resume Next

		Dim esiste As Boolean = False
		' id stays 0 when no description matches. When several rows share the description, the
		' first row read supplies the id.
		id = 0

		Dim cn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(_nomeDb)

		Using cmd As SqlServerCe.SqlCeCommand = cn.CreateCommand()

			cmd.CommandText = "SELECT * FROM Pavimenti WHERE descrizione=@descrizione"
			cmd.Parameters.AddWithValue("@descrizione", If(descrizione, ""))
			Dim rd As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()

			If rd.Read Then
				esiste = True
				id = rd.Item("idpavimento")
			End If
			rd.Close()
		End Using

		cn.Close()

		Return esiste

	End Function

	Public Shared Function GetNextOrLastID(_nomeDb As String, Optional Last As Boolean = False) As Integer

		On Error Resume Next
		Dim cn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(_nomeDb)
		Dim ris As Integer
		Using cmd As SqlServerCe.SqlCeCommand = cn.CreateCommand()

			Dim descCmd As String = "SELECT idPavimento FROM Pavimenti ORDER BY idPavimento DESC"
			cmd.CommandText = descCmd
			Dim rd As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)

			If rd.Read Then
				ris = rd(0)
			End If
			' Example: a highest id of 17 returns 18, or 17 when Last is True. An empty table
			' gives 1 when Last is False and 0 when it is True.
			If Not Last Then ris += 1
			rd.Close()

		End Using

		cn.Close()

		Return ris

	End Function

	Public Shared Function Elimina(pathDBSuCuiLavorare As String, id As Integer) As Boolean

		On Error Resume Next
		Dim cn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(pathDBSuCuiLavorare)
		Using cmdm As SqlServerCe.SqlCeCommand = cn.CreateCommand()

			Dim cmdmBaseD As String = "DELETE FROM Pavimenti{0}{1}"
			' A negative id drops the WHERE clause and deletes every floor. The function returns
			' True even when the delete failed, because Resume Next skips the error.
			If id < 0 Then
				cmdm.CommandText = String.Format(cmdmBaseD, "", "")
			Else
				cmdm.CommandText = String.Format(cmdmBaseD, " WHERE idPavimento=", id.ToString)
			End If
			cmdm.ExecuteNonQuery()
		End Using

		cn.Close()

		Return True
	End Function

	''' <summary>
	''' Collects one or two transmittance values per floor, then writes them into k for the
	''' Dispersioni and DispersioniNon rows of structure type 7 that refer to that floor through
	''' idstruttura.
	''' </summary>
	Public Shared Sub IniettaU(pathDBSuCuiLavorare As String)

		On Error Resume Next
		Dim valoreCaricato As Double

		Dim cnnW As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(pathDBSuCuiLavorare)
		Using cmdw As SqlServerCe.SqlCeCommand = cnnW.CreateCommand()

			cmdw.CommandText = "SELECT * FROM Pavimenti"
			Dim readerP As SqlServerCe.SqlCeDataReader = cmdw.ExecuteReader()

			Dim dicVal As New Dictionary(Of Integer, Double)
			Dim dicValU As New Dictionary(Of Integer, Double)

			While readerP.Read

				' When the per-room split flag is set, dicVal gets ube and dicValU gets ubi.
				' Otherwise both dictionaries get HTot.
				If readerP("boolRipartizioneUperAmbientiSingoli") Then
					' The value is reset before each read because a failing read (for example a
					' DBNull) is skipped by Resume Next. Without the reset, the previous floor's
					' value would be stored.
					valoreCaricato = 0

					valoreCaricato = readerP("ube")

					If Not IsNumeric(valoreCaricato) Then
						valoreCaricato = 0
					End If

					dicVal.Add(readerP("IDPavimento"), valoreCaricato)

					valoreCaricato = 0

					valoreCaricato = readerP("ubi")

					If Not IsNumeric(valoreCaricato) Then
						valoreCaricato = 0
					End If

					dicValU.Add(readerP("IDPavimento"), valoreCaricato)
				Else

					valoreCaricato = 0

					valoreCaricato = readerP("HTot")

					If Not IsNumeric(valoreCaricato) Then
						valoreCaricato = 0
					End If
					dicVal.Add(readerP("IDPavimento"), valoreCaricato)
					dicValU.Add(readerP("IDPavimento"), valoreCaricato)
				End If

			End While
			readerP.Close()

			Dim cmdBaseUp As String = "UPDATE Dispersioni SET k={0} WHERE id={1}"
			Dim cmdUp As String
			Dim cmdUps As New List(Of String)

			If dicVal.Count > 0 And dicValU.Count > 0 Then
				cmdw.CommandText = "SELECT idlocale,tipostru,k,idstruttura,id FROM Dispersioni WHERE tipostru=7 ORDER BY idLocale"
				readerP = cmdw.ExecuteReader()
				If Not readerP.IsClosed Then
					Dim readerT As SqlServerCe.SqlCeDataReader
					While readerP.Read()

						cmdUp = ""
						' A room that has any row facing 'Esterno' uses the dicValU value and
						' other rooms use dicVal. In DispersioniNon below, the choice is reversed.
						cmdw.CommandText = "SELECT * FROM Dispersioni WHERE verso='Esterno' AND idlocale=" & readerP("idlocale")
						readerT = cmdw.ExecuteReader()
						valoreCaricato = 0
						If readerT.Read Then
							' An idstruttura with no entry raises an error that is skipped, so
							' valoreCaricato stays 0 and no update is queued for that row.
							valoreCaricato = dicValU.Item(readerP("idstruttura"))
							If valoreCaricato > 0 Then
								' Str gives a period as decimal separator and a leading space for
								' positive values; Trim removes the space, so 0.42 becomes "0.42".
								cmdUp = String.Format(cmdBaseUp, Str(valoreCaricato).Trim, readerP("id").ToString)
								cmdUps.Add(cmdUp)
							End If
						Else
							valoreCaricato = dicVal.Item(readerP("idstruttura"))
							If valoreCaricato > 0 Then
								cmdUp = String.Format(cmdBaseUp, Str(valoreCaricato).Trim, readerP("id").ToString)
								cmdUps.Add(cmdUp)
							End If
						End If
						If Not readerT.IsClosed Then readerT.Close()
					End While

					' The updates are queued and run only after the reader loop ends, so the
					' command is not changed for writing while readerP is still being read.
					If cmdUps.Count > 0 Then
						For Each cp As String In cmdUps
							cmdw.CommandText = cp
							cmdw.ExecuteNonQuery()
						Next
					End If
					readerP.Close()
				End If
			End If

			If dicVal.Count > 0 And dicValU.Count > 0 Then
				cmdBaseUp = "UPDATE DispersioniNon SET k={0} WHERE id={1}"
				cmdw.CommandText = "SELECT idzona,tipostru,k,idstruttura,id FROM DispersioniNon WHERE tipostru=7 ORDER BY idZona"
				readerP = cmdw.ExecuteReader()
				If Not readerP.IsClosed Then
					Dim readerT As SqlServerCe.SqlCeDataReader
					While readerP.Read()
						cmdw.CommandText = "SELECT * FROM DispersioniNon WHERE verso='Esterno' AND idZona=" & readerP("idZona")
						readerT = cmdw.ExecuteReader()
						valoreCaricato = 0
						If Not readerT.Read Then
							valoreCaricato = dicValU.Item(readerP("idstruttura"))
							If valoreCaricato > 0 Then
								cmdUp = String.Format(cmdBaseUp, Str(valoreCaricato).Trim, readerP("id").ToString)
								cmdUps.Add(cmdUp)
							End If
						Else
							valoreCaricato = dicVal.Item(readerP("idstruttura"))
							If valoreCaricato > 0 Then
								cmdUp = String.Format(cmdBaseUp, Str(valoreCaricato).Trim, readerP("id").ToString)
								cmdUps.Add(cmdUp)
							End If
						End If
						If Not readerT.IsClosed Then readerT.Close()
					End While

					If cmdUps.Count > 0 Then
						For Each cp As String In cmdUps
							cmdw.CommandText = cp
							cmdw.ExecuteNonQuery()
						Next
					End If
					readerP.Close()
				End If
			End If

		End Using
		cnnW.Close()

	End Sub

#Region "XML"

	Public Sub ReadXml(reader As XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
		On Error Resume Next

		Me.Clear()

		' The reader must be on the Pavimenti start element. Each Pavimento.ReadXml call has to
		' move the reader past its own element, or the loop would keep seeing the same node.
		reader.ReadStartElement("Pavimenti")

		Do While reader.Name = "Pavimento"

			Dim pav As New Pavimento
			pav.ReadXml(reader)
			Me.Add(pav)

		Loop
		If reader.Name = "Pavimenti" AndAlso reader.NodeType = XmlNodeType.EndElement Then
			reader.ReadEndElement()
		End If
		' If the reader still rests on an end element after the Pavimenti end was consumed, that
		' end element is read as well.
		If reader.NodeType = XmlNodeType.EndElement Then
			reader.ReadEndElement()
		End If

	End Sub

	''' <summary>
	''' Writes the same Pavimenti wrapper that ReadXml expects, in list order.
	''' </summary>
	Public Sub WriteXml(writer As XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
		On Error Resume Next
		writer.WriteStartElement("Pavimenti")

		For Each pav In Me
			pav.WriteXml(writer)
		Next

		writer.WriteEndElement()

	End Sub

	Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
		' Returning Nothing is the usual IXmlSerializable implementation; the schema plays no part
		' in reading or writing.
		Return Nothing
	End Function

#End Region

End Class

End Namespace
