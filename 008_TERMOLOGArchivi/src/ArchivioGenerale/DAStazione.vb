' Reads and writes two related tables: Stazioni, keyed by IDStazione, and Stazione_T_Irrad, whose
' rows point back to a station through their own IDStazione column and hold a mese value. Each
' method builds a DataAccess for the table it needs and delegates to it. Station reads, inserts
' and updates use Stazioni, while the Irrad command and the GetTStazione reads use
' Stazione_T_Irrad. Two reads come in pairs, one taking a database name and one taking an existing
' SqlCeConnection.
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe

Namespace Global.TERMOLOG.Archivi.ArchivioGenerale
	Public Class DAStazione
		''' <summary>
		''' Table Name
		''' </summary>
		Private Const TABLE_NAME As String = "Stazioni"
		''' <summary>
		''' Primary Key
		''' </summary>
		Private Const PRIMARY_KEY As String = "IDStazione"
		''' <summary>
		''' Table Name
		''' </summary>
		Private Const TABLE_NAME_IRRAD As String = "Stazione_T_Irrad"
		''' <summary>
		''' Primary Key
		''' </summary>
		Private Const PRIMARY_KEY_IRRAD As String = "ID"

		Private Sub New()
		End Sub

		''' <summary>
		''' Coordinates are split into degrees, minutes and seconds. Degrees use SmallInt, which is
		''' signed and wider than a byte. Minutes and seconds use TinyInt, whose range is 0 to 255.
		''' </summary>
		Public Shared Function GetCommandParametersStazione() As SqlCeCommand
			Dim command As SqlCeCommand = New SqlCeCommand
			command.Parameters.Add(String.Format("@{0}", PRIMARY_KEY), SqlDbType.Int, 4)
			command.Parameters.Add("@Stazione", SqlDbType.NVarChar, 100)
			command.Parameters.Add("@IDProvincia", SqlDbType.Int, 4)
			command.Parameters.Add("@LongitudineG", SqlDbType.SmallInt)
			command.Parameters.Add("@LongitudineM", SqlDbType.TinyInt)
			command.Parameters.Add("@LongitudineS", SqlDbType.TinyInt)
			command.Parameters.Add("@LatitudineG", SqlDbType.SmallInt)
			command.Parameters.Add("@LatitudineM", SqlDbType.TinyInt)
			command.Parameters.Add("@LatitudineS", SqlDbType.TinyInt)
			command.Parameters.Add("@Altezza", SqlDbType.SmallInt)
			command.Parameters.Add("@TMax", SqlDbType.Decimal)
			command.Parameters.Add("@DeltaTMax", SqlDbType.Decimal)
			command.Parameters.Add("@VelVento", SqlDbType.Decimal)
			command.Parameters.Add("@DirVento", SqlDbType.TinyInt)
			command.Parameters.Add("@ZonaVento", SqlDbType.TinyInt)

			Return command
		End Function

		''' <summary>
		''' Unlike the other reads in this file, stations come back ordered by the Stazione column
		''' through SelectOrder.
		''' </summary>
		Public Shared Function GetStazioni(ByVal nomeDB As String) As DataTable
			Dim DA As DataAccess = New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Return DA.SelectOrder("Stazione", False)
		End Function

		Public Shared Function GetStazioneFromID(ByVal nomeDB As String, ByVal idStazione As Integer) As DataRow
			Dim DA As DataAccess = New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Return DA.SelectByID(idStazione)
		End Function

		''' <summary>
		''' Same lookup as the overload above, but DataAccess is built from the caller's connection
		''' instead of a database name.
		''' </summary>
		Public Shared Function GetStazioneFromID(ByRef ConnectionDB As SqlCeConnection, ByVal idStazione As Integer) As DataRow
			Dim DA As DataAccess = New DataAccess(ConnectionDB, TABLE_NAME, PRIMARY_KEY)

			Return DA.SelectByID(idStazione)
		End Function

		Public Shared Function InsertNewStazione(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Integer
			Dim DA As DataAccess = New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Return DA.Insert(command)
		End Function

		Public Shared Function UpdateStazione(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Boolean
			Dim DA As DataAccess = New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Return DA.Update(command)
		End Function

		' ------------------------------------------------------------
		' Gestione tabella Stazione_T_Irrad
		' ------------------------------------------------------------

		Public Shared Function GetCommandParametersIrrad() As SqlCeCommand
			Dim command As SqlCeCommand = New SqlCeCommand
			' The key parameter is named from PRIMARY_KEY_IRRAD, giving @ID, while @IDStazione
			' links each row to its station.
			command.Parameters.Add(String.Format("@{0}", PRIMARY_KEY_IRRAD), SqlDbType.Int, 4)
			command.Parameters.Add("@IDStazione", SqlDbType.Int, 4)
			command.Parameters.Add("@mese", SqlDbType.TinyInt)
			command.Parameters.Add("@temperatura", SqlDbType.Decimal)
			command.Parameters.Add("@irrad_dir_orizz", SqlDbType.Decimal)
			command.Parameters.Add("@irrad_dif_oriz", SqlDbType.Decimal)
			command.Parameters.Add("@Pa", SqlDbType.Decimal)
			command.Parameters.Add("@DeltaTheta", SqlDbType.Decimal)

			Return command
		End Function

		''' <summary>
		''' Returns every Stazione_T_Irrad row for one station, with no ordering applied here. For
		''' example, idStazione 15 gives the filter IDStazione = 15.
		''' </summary>
		Public Shared Function GetTStazione(ByVal nomeDB As String, ByVal idStazione As Integer) As DataTable
			Dim DA As DataAccess = New DataAccess(nomeDB, TABLE_NAME_IRRAD, PRIMARY_KEY_IRRAD)

			Dim filter As String = String.Format("IDStazione = {0}", idStazione)
			Return DA.SelectWhere(filter)
		End Function

		''' <summary>
		''' Uses the same filter as the overload above, but builds DataAccess from the caller's
		''' connection.
		''' </summary>
		Public Shared Function GetTStazione(ByRef ConnectionDB As SqlCeConnection, ByVal idStazione As Integer) As DataTable
			Dim DA As DataAccess = New DataAccess(ConnectionDB, TABLE_NAME_IRRAD, PRIMARY_KEY_IRRAD)

			Dim filter As String = String.Format("IDStazione = {0}", idStazione)
			Return DA.SelectWhere(filter)
		End Function

	End Class
End Namespace
