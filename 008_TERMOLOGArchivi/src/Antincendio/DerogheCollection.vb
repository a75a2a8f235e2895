' Deroga rows are persisted to a SQL Server Compact table through the shared DBItem base, and
' DerogheCollection looks them up by article and paragraph. The column names and sizes appear
' three times: in the LINQ mapping attributes, in CommandParameters and in the CREATE statement
' built by QueryCreazione, so a column change has to be made in all three places. Every item built
' on DBItemSoloRelANTX attaches to the relation database if one is open, and otherwise to its
' prototype.
Imports System.Data.SqlServerCe
Imports LOGICAL_ArchivioBase.SQL
Imports LOGICAL_Strumenti.Enumeratori.Archivio
Imports LOGICAL_Archivio.Base
Imports LOGICAL_ArchivioBase
Imports LOGICAL_Strumenti.Utility.Enumeratori

Namespace Antincendio

    ''' <summary>
    ''' This is the base class for items that are stored only in the relation database.
    ''' </summary>
    Public Class DBItemSoloRelANTX
        Inherits DBItem

        Sub New(tabellaDB As TABELLA, primaryKey As String)
            MyBase.New(tabellaDB, primaryKey)

            ' The open relation connection is used when there is one, and the prototype connection
            ' is used when it is Nothing.
            SettaConnessione(If(clArchivioAntincendio.ConnectionRelazione IsNot Nothing, clArchivioAntincendio.ConnectionRelazione, clArchivioAntincendio.ConnectionPrototipoRelazione))
        End Sub

        Sub New(tabellaDB As TABELLA)
            ' When no key column is given, it defaults to "ID".
            Me.New(tabellaDB, "ID")
        End Sub

    End Class

    ''' <summary>
    ''' The New constraint allows the inherited collection code to create items of type T itself.
    ''' </summary>
    <Serializable>
    Public Class DBItemSoloRelCollectionANTX(Of T As {DBItemSoloRelANTX, New})
        Inherits DBItemCollection(Of T)

    End Class

    <Serializable>
    <System.Data.Linq.Mapping.Table(Name:="Deroga")>
    <System.Xml.Serialization.XmlRoot([Namespace]:="Relazione")>
    Public Class Deroga
        Inherits DBItemSoloRelANTX

        ''' <summary>
        ''' ID is generated by the database on insert and synced back to the object, so it should
        ''' not be set by hand before saving.
        ''' </summary>
        <System.Data.Linq.Mapping.Column(Name:="ID", DbType:="int", CanBeNull:=False, IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=System.Data.Linq.Mapping.AutoSync.OnInsert)>
        Public Overrides Property ID As Integer

        <System.Data.Linq.Mapping.Column(Name:="GUID", DbType:="NVarChar(68)", CanBeNull:=False)>
        Public Overrides Property GUID As String


        <System.Data.Linq.Mapping.Column(Name:="Articolo", DbType:="NVarChar(14)", CanBeNull:=False)>
        Public Property Articolo As String

        <System.Data.Linq.Mapping.Column(Name:="Comma", DbType:="NVarChar(14)", CanBeNull:=False)>
        Public Property Comma As String

        Public ReadOnly Property CommaStampa As String
            Get
                ' Only the text before the first dot is printed. For example, "3.bis" prints as
                ' "3", and "4" is printed as it is.
                Return If(Comma.Contains("."), Comma.Split("."c)(0), Comma)
            End Get
        End Property

        <System.Data.Linq.Mapping.Column(Name:="Descrizione", DbType:="NVarChar(220)", CanBeNull:=False)>
        Public Property Descrizione As String


        <System.Data.Linq.Mapping.Column(Name:="Caratteristiche", DbType:="NVarChar(288)", CanBeNull:=False)>
        Public Property Caratteristiche As String


        <System.Data.Linq.Mapping.Column(Name:="ValutazioneRischio", DbType:="NVarChar(288)", CanBeNull:=False)>
        Public Property ValutazioneRischio As String

        <System.Data.Linq.Mapping.Column(Name:="MisureTecniche", DbType:="NVarChar(288)", CanBeNull:=False)>
        Public Property MisureTecniche As String

        Public Sub New()
            MyBase.New(TABELLA.Deroga)
        End Sub

        Public Sub New(articolo As String, comma As String)
            ' Me.New() runs first, so the base setup with TABELLA.Deroga is done before the two
            ' key fields are assigned.
            Me.New()
            Me.Articolo = articolo
            Me.Comma = comma
        End Sub

        ''' <summary>
        ''' Every text column is set to String.Empty, which matches the NOT NULL DEFAULT '' columns
        ''' and keeps properties such as CommaStampa from reading Nothing.
        ''' </summary>
        Public Overrides Sub Init()
            MyBase.Init()

            Articolo = String.Empty
            Comma = String.Empty
            Descrizione = String.Empty
            Caratteristiche = String.Empty
            ValutazioneRischio = String.Empty
            MisureTecniche = String.Empty

        End Sub

        ''' <summary>
        ''' The parameters carry only names, types and sizes, with no values. Each size matches the
        ''' nvarchar length in the mapping attributes and in QueryCreazione.
        ''' </summary>
        Public Overrides Function CommandParameters() As SqlCeCommand
            Dim returnValue As New SqlCeCommand()

            returnValue.Parameters.Add("@ID", Data.SqlDbType.Int, 4)
            returnValue.Parameters.Add("@GUID", Data.SqlDbType.NVarChar, 68)
            returnValue.Parameters.Add("@Articolo", Data.SqlDbType.NVarChar, 14)
            returnValue.Parameters.Add("@Comma", Data.SqlDbType.NVarChar, 14)
            returnValue.Parameters.Add("@Descrizione", Data.SqlDbType.NVarChar, 220)
            returnValue.Parameters.Add("@Caratteristiche", Data.SqlDbType.NVarChar, 288)
            returnValue.Parameters.Add("@ValutazioneRischio", Data.SqlDbType.NVarChar, 288)
            returnValue.Parameters.Add("@MisureTecniche", Data.SqlDbType.NVarChar, 288)


            Return returnValue
        End Function

        ''' <summary>
        ''' The table name comes from the description of TABELLA.Deroga, and ID is created as an
        ''' IDENTITY(1,1) primary key.
        ''' </summary>
        Public Shared Function QueryCreazione() As String
            Dim nomeTabella As String = LOGICAL_Strumenti.Utility.Enumeratori.Enumeratori.GetEnumDescription(TABELLA.Deroga)

            Dim campi As New List(Of String)

            campi.Add("ID int IDENTITY(1,1) PRIMARY KEY")
            campi.Add("GUID nvarchar(68) NOT NULL DEFAULT ''")
            campi.Add("Articolo nvarchar(14) NOT NULL DEFAULT ''")
            campi.Add("Comma nvarchar(14) NOT NULL DEFAULT ''")
            campi.Add("Descrizione nvarchar(220) NOT NULL DEFAULT ''")
            campi.Add("Caratteristiche nvarchar(288) NOT NULL DEFAULT ''")
            campi.Add("ValutazioneRischio nvarchar(288) NOT NULL DEFAULT ''")
            campi.Add("MisureTecniche nvarchar(288) NOT NULL DEFAULT ''")

            Return LOGICAL_ArchivioBase.SQL.Query.Query.CreateQuery(nomeTabella, campi)
        End Function

        Public Overrides Sub RiempiParametri(ByRef params As SqlCeParameterCollection)
            MyBase.RiempiParametri(params)
        End Sub

        Protected Overrides Sub LeggiParametro(nome As String, value As Object)
            MyBase.LeggiParametro(nome, value)
        End Sub

    End Class

    Public Class DerogheCollection
        Inherits DBItemSoloRelCollectionANTX(Of Deroga)


        Public Overrides ReadOnly Property CampoRicerca As String
            Get
                ' The collection searches on the Articolo column.
                Return "Articolo"
            End Get
        End Property

        Public Function Find_Articolo(articolo As String) As List(Of Deroga)
            ' This returns every deroga for the article, or an empty list when none match. VB
            ' string equality treats Nothing and "" as equal.
            Return Me.Where(Function(x) x.Articolo = articolo).ToList()
        End Function

        ''' <summary>
        ''' The collection is scanned in order and the first item matching both article and
        ''' paragraph is returned. If there is no match, the result is Nothing rather than an
        ''' exception.
        ''' </summary>
        Public Function Find_Articolo(articolo As String, comma As String) As Deroga
            For Each dero As Deroga In Me
                If dero.Articolo = articolo AndAlso dero.Comma = comma Then
                    Return dero
                End If
            Next

            Return Nothing
        End Function

    End Class

End Namespace
