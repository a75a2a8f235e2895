' Gives static access to the Gas table. Each method creates a fresh DataAccess for the table and
' its IDGas key and hands the read, search, insert, update or delete to it. To write a row, a
' caller takes the command from GetCommandParameters, fills its values and passes it to InsertNew
' or Update. Text from callers goes into filter and query strings with single quotes doubled,
' while the family filter uses the enum's integer value.
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe

Namespace Global.TERMOLOG.Archivi.ArchivioGenerale
	Public Class DAGas
		''' <summary>
		''' Table Name
		''' </summary>
		Private Const TABLE_NAME As String = "Gas"
		''' <summary>
		''' Primary Key
		''' </summary>
		Private Const PRIMARY_KEY As String = "IDGas"

		Private Sub New()
		End Sub

		''' <summary>
		''' Parameter names follow the table's columns with an @ prefix. The key parameter is built
		''' from PRIMARY_KEY so it stays in step with the constant. The Decimal parameters are added
		''' without a size.
		''' </summary>
		Public Shared Function GetCommandParameters() As SqlCeCommand
			Dim command As New SqlCeCommand
			command.Parameters.Add(String.Format("@{0}", PRIMARY_KEY), SqlDbType.Int, 4)
			command.Parameters.Add("@Nome", SqlDbType.NVarChar, 50)
			command.Parameters.Add("@Famiglia", SqlDbType.Int, 4)
			command.Parameters.Add("@PotCalorificoInf", SqlDbType.Decimal)
			command.Parameters.Add("@PotCalorificoSup", SqlDbType.Decimal)
			command.Parameters.Add("@Densita", SqlDbType.Decimal)
			command.Parameters.Add("@Viscosita", SqlDbType.Decimal)
			command.Parameters.Add("@Massa", SqlDbType.Decimal)

			Return command
		End Function

		Public Shared Function GetGas(ByVal nomeDB As String, ByVal idGas As Integer) As DataRow
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Return DA.SelectByID(idGas)
		End Function

		Public Shared Function GetAllGas(ByVal nomeDB As String) As DataTable
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Return DA.SelectAll
		End Function

		''' <summary>
		''' Famiglia is compared with the numeric value of the enum, so an enum member whose value
		''' is 2 gives the filter Famiglia = 2.
		''' </summary>
		Public Shared Function GetGasPerFamiglia(ByVal nomeDB As String, ByVal tipo As Archivi.Elementi.Gas.FamigliaGas) As DataTable
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Dim filter As String = String.Format("Famiglia = {0}", CInt(tipo))
			Return DA.SelectWhere(filter)
		End Function


		''' <summary>
		''' Builds the SELECT by hand. A null or empty search text adds no WHERE clause, and a null
		''' or empty ordine adds no ORDER BY. Any other ordine sorts ascending unless it is DESC
		''' after trimming and upper-casing: " desc " gives ORDER BY Nome DESC, and "xyz" gives
		''' ORDER BY Nome ASC.
		''' </summary>
		Public Shared Function GetGasRicerca(ByVal nomeDB As String, ByVal ricerca As String, ByVal ordine As String) As DataTable
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Dim sql As New Text.StringBuilder
			sql.Append(String.Format("SELECT * FROM {0} ", TABLE_NAME))
			If Not String.IsNullOrEmpty(ricerca) Then
				sql.Append(String.Format("WHERE Nome LIKE '%{0}%' ", ricerca.Replace("'", "''")))
			End If
			If Not String.IsNullOrEmpty(ordine) Then
				Dim direzione As String = If(ordine.Trim().ToUpperInvariant() = "DESC", "DESC", "ASC")
				sql.Append(String.Format("ORDER BY Nome {0} ", direzione))
			End If

			Return DA.SelectQuery(sql.ToString)
		End Function

		''' <summary>
		''' True when at least one row has exactly this name. A null name is searched as an empty
		''' string, and a Nothing result from SelectWhere counts as no match.
		''' </summary>
		Public Shared Function EsisteNomeGas(ByVal nomeDB As String, ByVal nomeGas As String) As Boolean
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Dim filter As String = String.Format("Nome = '{0}'", If(nomeGas, String.Empty).Replace("'", "''"))

			Dim dtGas As DataTable = DA.SelectWhere(filter)
			Return dtGas IsNot Nothing AndAlso dtGas.Rows.Count > 0
		End Function

		Public Shared Function InsertNew(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Integer
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Return DA.Insert(command)
		End Function

		Public Shared Function Update(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Boolean
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Return DA.Update(command)
		End Function

		''' <summary>
		''' The key is formatted straight into the filter, so idGas 7 yields the condition IDGas =
		''' 7.
		''' </summary>
		Public Shared Function Delete(ByVal nomeDB As String, ByVal idGas As Integer) As Boolean
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Dim filter As String = String.Format("{0} = {1}", PRIMARY_KEY, idGas)

			Return DA.Delete(filter)

		End Function

	End Class
End Namespace
