Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Namespace Global.TERMOLOG.Archivi.ArchivioGenerale
	''' <summary>
	''' Classe per l'accesso ai dati dei costi
	''' </summary>
	Public Class DACostiVAN
		''' <summary>
		''' Table Name
		''' </summary>
		Private Const TABLE_NAME As String = "CostiVAN"
		''' <summary>
		''' Primary Key
		''' </summary>
		Private Const PRIMARY_KEY As String = "IDCosto"

		''' <summary>
		''' Costrittore della classe
		''' </summary>
		Private Sub New()
		End Sub

		''' <summary>
		''' Effettua la creazione dei parametri del command
		''' </summary>
		Public Shared Function GetCommandParameters() As SqlCeCommand
			' Parameter names and sizes mirror the columns built in Create, with @IDCosto carrying
			' the key.
			Dim command As SqlCeCommand = New SqlCeCommand
			command.Parameters.Add("@IDCosto", SqlDbType.Int, 4)
			command.Parameters.Add("@Descrizione", SqlDbType.NVarChar, 100)
			' The column is tinyint, so a lifetime must stay between 0 and 255 even though the
			' parameter is Int.
			command.Parameters.Add("@Vita", SqlDbType.Int, 4)
			' Manutenzione and Smaltimento are numeric(6, 2): four integer digits and two
			' decimals, so at most 9999.99.
			command.Parameters.Add("@Manutenzione", SqlDbType.Decimal)
			command.Parameters.Add("@Smaltimento", SqlDbType.Decimal)
			command.Parameters.Add("@Origine", SqlDbType.NVarChar, 50)

			Return command
		End Function

		''' <summary>
		''' Verifica l'esistenza della tabella
		''' </summary>
		Public Shared Function Exist() As Boolean
			Dim DA As DataAccess = New DataAccess(Programma.Nome_db, TABLE_NAME, PRIMARY_KEY)

			Return DA.ExistTable()
		End Function

		''' <summary>
		''' Crea la tabella
		''' </summary>
		Public Shared Sub Create()
			Dim DA As DataAccess = New DataAccess(Programma.Nome_db, TABLE_NAME, PRIMARY_KEY)

			Dim sql As New Text.StringBuilder
			sql.Append(String.Format("CREATE TABLE {0} (", TABLE_NAME))
			' The key is assigned by the database, starting at 1 and rising by 1.
			sql.Append(String.Format("{0} int IDENTITY(1,1) PRIMARY KEY", PRIMARY_KEY))
			sql.Append(", Descrizione nvarchar(100) NOT NULL")
			sql.Append(", Vita tinyint NOT NULL DEFAULT(0)")
			sql.Append(", Manutenzione numeric(6, 2) NOT NULL DEFAULT(0)")
			sql.Append(", Smaltimento numeric(6, 2) NOT NULL DEFAULT(0)")
			' Every column except the key and Descrizione has a default, so a row holding only a
			' description is still complete.
			sql.Append(", Origine nvarchar(50) NOT NULL DEFAULT ''")
			sql.Append(")")
			DA.EseguiQuery(sql.ToString)
		End Sub

		''' <summary>
		''' Effettua la lettura di un costo
		''' </summary>
		Public Shared Function GetCosto(ByVal nomeDB As String, ByVal idCosto As Integer) As DataRow
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Return DA.SelectByID(idCosto)
		End Function

		''' <summary>
		''' Effettua la lettura di tutti i costi
		''' </summary>
		Public Shared Function GetCosti(ByVal nomeDB As String) As DataTable
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Return DA.SelectAll
		End Function

		Public Shared Function GetCostiOrdinati(nomeDB As String) As Data.DataTable
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
			Return DA.SelectOrder("Descrizione", False)
		End Function

		''' <summary>
		''' Effettua la lettura dei costi per origine
		''' </summary>
		Public Shared Function GetCostiPerOrigine(ByVal nomeDB As String, ByVal origine As String) As DataTable
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			' A null origin becomes an empty string, which matches rows left at the column
			' default. Single quotes are doubled, so l'acqua becomes 'l''acqua'.
			Dim filter As String = String.Format("Origine = '{0}'", If(origine, String.Empty).Replace("'", "''"))

			Return DA.SelectWhere(filter)
		End Function

		''' <summary>
		''' Effettua la scrittura di un nuovo costo
		''' </summary>
		Public Shared Function InsertNew(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Integer
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Return DA.Insert(command)
		End Function

		''' <summary>
		''' Effettua la modifica di un costo
		''' </summary>
		Public Shared Function Update(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Boolean
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			Return DA.Update(command)
		End Function

		''' <summary>
		''' Effettua la cancellazione di un costo
		''' </summary>
		Public Shared Function Delete(ByVal nomeDB As String, ByVal idCosto As Integer) As Boolean
			Dim DA As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)

			' The id is an integer, so it goes into the filter unquoted.
			Dim filter As String = String.Format("{0} = {1}", PRIMARY_KEY, idCosto)

			Return DA.Delete(filter)
		End Function

	End Class
End Namespace
