' Maps one fire-safety material to a row of the MaterialiAntincendio table, with a unit of
' measure, a calorific power and the Fr80 factor on top of the columns from DBItemArchRel. Saving
' needs two steps in order: CommandParameters adds the three extra parameters, then
' RiempiParametri fills them by name. LeggiParametro reads each column back by name and passes
' unknown names to the base. QueryCreazione builds the matching CREATE statement, whose column
' defaults match the values Init sets.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports LOGICAL_Archivio.Base
Imports LOGICAL_ArchivioBase.SQL
Imports LOGICAL_Strumenti.Enumeratori
Imports LOGICAL_Strumenti.Enumeratori.Archivio
Imports LOGICAL_Strumenti.Utility.Enumeratori.Enumeratori

Namespace Antincendio

	<Serializable, Table(Name:="MaterialiAntincendio")> Public Class Materiale
		Inherits DBItemArchRel

#Region "PROPRIETÀ"
		<Column(Name:="ID", DbType:="int", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert, CanBeNull:=False)>
		Public Overrides Property ID As Integer
		<Column(Name:="GUID", DbType:="NVarChar(68)", CanBeNull:=False)>
		Public Overrides Property GUID As String

		<Column(Name:="Nome", DbType:="NVarChar(255)", CanBeNull:=False)>
		Public Overrides Property Nome As String
		<Column(Name:="Preferito", DbType:="Bit", CanBeNull:=False)>
		Public Overrides Property Preferito As Boolean
		<Column(Name:="Protetto", DbType:="Bit", CanBeNull:=False)>
		Public Overrides Property Protetto As Boolean

		''' <summary>
		''' The values are implicit (Kg=0, Pz=1, Mq=2, Mc=3) and are stored as a tinyint, so the
		''' column default 0 reads back as Kg, as Init sets.
		''' </summary>
		Public Enum UM_MATERIALE
			<Description("Kg")> Kg
			<Description("Pezzo")> Pz
			<Description("mq")> Mq
			<Description("mc")> Mc
		End Enum
		Public Shared Function UM_ToString(um As UM_MATERIALE) As String
			Return GetEnumDescription(um)
		End Function

		<Column(Name:="UM", DbType:="tinyint", CanBeNull:=False)>
		Public Property UM As UM_MATERIALE
		Public ReadOnly Property UMstring As String
			Get
				Return UM_ToString(UM)
			End Get
		End Property

		''' <summary>
		''' Espresso in MJ/kg
		''' </summary>
		<Column(Name:="PotCal", DbType:="numeric(6, 1)", CanBeNull:=False)>
		Public Property PotereCalorifico As Single

		''' <summary>
		''' numeric(3, 2) holds values up to 9.99 with two decimals, while the property is a Single
		''' sent as a Decimal parameter.
		''' </summary>
		<Column(Name:="Fr80", DbType:="numeric(3, 2)", CanBeNull:=False)>
		Public Property Frattile As Single

#End Region ' PROPRIETÀ

#Region "METODI"
		Public Sub New()
			MyBase.New(TABELLA.MaterialiAntincendio, "ID")
			Me.SettaConnessione(clArchivioAntincendio.ConnectionArchivio)
		End Sub

		Public Overrides Sub Init()
			MyBase.Init()
			UM = UM_MATERIALE.Kg
			PotereCalorifico = 0
			' Frattile starts at 1, the same as the Fr80 column default.
			Frattile = 1
		End Sub

		Public Overrides Function CommandParameters() As SqlCeCommand
			Dim cmd = MyBase.CommandParameters()
			cmd.Parameters.Add("@UM", SqlDbType.TinyInt)
			cmd.Parameters.Add("@PotCal", SqlDbType.Decimal)
			cmd.Parameters.Add("@Fr80", SqlDbType.Decimal)
			Return cmd
		End Function

		''' <summary>
		''' Shadows the base query: the base columns come first, then UM, PotCal and Fr80 with
		''' defaults 0, 0 and 1.
		''' </summary>
		Public Shared Shadows Function QueryCreazione() As String
			' determino i nomi delle colonne presenti nella tabella
			Dim listaTabella As New List(Of String)
			listaTabella.Add(DBItem.QueryCreazioneBase())
			listaTabella.Add("UM tinyint NOT NULL DEFAULT(0)")
			listaTabella.Add("PotCal numeric(6, 1) NOT NULL DEFAULT(0)")
			listaTabella.Add("Fr80 numeric(3, 2) NOT NULL DEFAULT(1)")
			Return LOGICAL_ArchivioBase.SQL.Query.Query.CreateQuery(GetEnumDescription(TABELLA.MaterialiAntincendio), listaTabella)
		End Function

		Public Overrides Sub RiempiParametri(ByRef params As SqlCeParameterCollection)
			On Error Resume Next
			MyBase.RiempiParametri(params)
			' The enum goes in as a Byte to match the tinyint parameter. Under On Error Resume
			' Next, a failing line is skipped and the next one still runs.
			params("@UM").Value = CByte(UM)
			params("@PotCal").Value = PotereCalorifico
			params("@Fr80").Value = Frattile
		End Sub

		Protected Overrides Sub LeggiParametro(nome As String, value As Object)
			On Error Resume Next
			' Names are lowercased before matching, so "UM" and "um" take the same branch.
			Select Case nome.ToLower
				Case "um" : Me.UM = CType(CInt(value), UM_MATERIALE)
				Case "potcal" : Me.PotereCalorifico = CSng(value)
				Case "fr80" : Me.Frattile = CSng(value)
				Case Else : MyBase.LeggiParametro(nome, value)
			End Select
		End Sub

#End Region ' METODI

	End Class

	Public Class MaterialiCollection
		Inherits DBItemArchRelCollection(Of Materiale)
	End Class

End Namespace
