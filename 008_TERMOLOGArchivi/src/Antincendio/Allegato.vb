' Defines two record types stored in SQL Server Compact tables, attachments and photo attachments,
' each with a matching collection. Each record class keeps three lists of the same columns in
' step: the LINQ mapping attributes on its properties, the typed SqlCeCommand parameters from
' CommandParameters, and the CREATE TABLE column list from QueryCreazione. A column added or
' resized in one list must be changed in all three. Init sets defaults that mirror the table's
' DEFAULT clauses, and Allegato.WriteOnDB assigns a missing Ordine before passing the write to the
' base class.
Imports System.Data.SqlServerCe
Imports LOGICAL_ArchivioBase.SQL
Imports LOGICAL_ArchivioBase.LINQ
Imports LOGICAL_Strumenti

Namespace Antincendio


#Region " Allegato"

  ''' <summary>
  ''' Mapped for LINQ to the table named Allegati, while the table built by QueryCreazione takes its
  ''' name from the description of TABELLA.Antincendio_Allegati, the same value passed to the base
  ''' constructor.
  ''' </summary>
  <Serializable(), Global.System.Data.Linq.Mapping.Table(Name:="Allegati"), Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="Relazione")>
  Public Class Allegato
    Inherits DBItemSoloRelANTX

    Public Sub New()
      MyBase.New(Enumeratori.Archivio.TABELLA.Antincendio_Allegati)
    End Sub

#Region " Proprietà "

#Region " ID "
    <Global.System.Data.Linq.Mapping.Column(Name:="ID", DbType:="int", CanBeNull:=False, AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Overrides Property ID() As Integer
#End Region

#Region " Nome "
    <Global.System.Data.Linq.Mapping.Column(Name:="Nome", DbType:="NVarChar(255)", CanBeNull:=False)>
    Public Overrides Property Nome() As String
#End Region

#Region " Link "
    <Global.System.Data.Linq.Mapping.Column(Name:="Link", DbType:="NVarChar(1000)", CanBeNull:=False)>
    Public Property Link() As String
#End Region

#Region " Ordine "
    ''' <summary>
    ''' The column is int but the property is UShort, so stored positions are limited to 0 through
    ''' 65535, and WriteOnDB treats 0 as not yet assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Name:="Ordine", DbType:="int", CanBeNull:=False)>
    Public Property Ordine() As UShort
#End Region

#Region " Allegato "
    <Global.System.Data.Linq.Mapping.Column(Name:="Allegato", DbType:="Bit", CanBeNull:=False)>
    Public Property Allegato() As Boolean
#End Region

#Region " Stampa "
    <Global.System.Data.Linq.Mapping.Column(Name:="Stampa", DbType:="Bit", CanBeNull:=False)>
    Public Property Stampa() As Boolean
#End Region

#Region " Obbligatorio "
    <Global.System.Data.Linq.Mapping.Column(Name:="Obbligatorio", DbType:="Bit", CanBeNull:=False)>
    Public Property Obbligatorio() As Boolean
#End Region

#End Region

    ''' <summary>
    ''' Allegato starts True and the other two flags start False, matching the DEFAULT(1) and
    ''' DEFAULT(0) clauses in QueryCreazione; Ordine is not touched here.
    ''' </summary>
    Public Overrides Sub Init()
      MyBase.Init()
      Link = String.Empty
      Allegato = True
      Stampa = False
      Obbligatorio = False
    End Sub

    ''' <summary>
    ''' Builds an unbound command whose parameter names, types and sizes mirror the mapped columns;
    ''' the lengths 255 and 1000 must equal the NVarChar sizes in the attributes and in
    ''' QueryCreazione.
    ''' </summary>
    Public Overrides Function CommandParameters() As SqlCeCommand
      Dim cmd As SqlCeCommand = New SqlCeCommand
      cmd.Parameters.Add("@ID", SqlDbType.Int, 4)
      cmd.Parameters.Add("@Nome", SqlDbType.NVarChar, 255)
      cmd.Parameters.Add("@Link", SqlDbType.NVarChar, 1000)
      cmd.Parameters.Add("@Ordine", SqlDbType.Int, 4)
      cmd.Parameters.Add("@Allegato", SqlDbType.Bit)
      cmd.Parameters.Add("@Stampa", SqlDbType.Bit)
      cmd.Parameters.Add("@Obbligatorio", SqlDbType.Bit)

      Return cmd
    End Function

#Region " Dati per piastra "
    ''' <summary>
    ''' Ordine has no DEFAULT, so every insert must supply it, which is why WriteOnDB fills it in
    ''' when it is 0.
    ''' </summary>
    Public Shared Function QueryCreazione() As String

      Dim TableName As String = Enumeratori.Archivio.TABELLA.Antincendio_Allegati.GetEnumDescription

      Dim Items As New List(Of String)()
      Items.Add("ID int IDENTITY(1,1) PRIMARY KEY")
      Items.Add("Nome nvarchar(255) NOT NULL DEFAULT ''")
      Items.Add("Link nvarchar(1000) NOT NULL DEFAULT ''")
      Items.Add("Ordine int NOT NULL")
      Items.Add("Allegato bit NOT NULL DEFAULT(1)")
      Items.Add("Stampa bit NOT NULL DEFAULT(0)")
      Items.Add("Obbligatorio bit NOT NULL DEFAULT(0)")

      Return Query.CreateQuery(TableName, Items)

    End Function

#End Region

    ''' <summary>
    ''' Only forwards to the base; no column-specific handling is added for this type.
    ''' </summary>
    Public Overrides Sub RiempiParametri(ByRef params As SqlCeParameterCollection)
      MyBase.RiempiParametri(params)
    End Sub

    Protected Overrides Sub LeggiParametro(ByVal nome As String, ByVal value As Object)
      MyBase.LeggiParametro(nome, value)
    End Sub

    ''' <summary>
    ''' Any exception here is written to the trace and then rethrown to the caller.
    ''' </summary>
    Public Overrides Sub WriteOnDB(chiudiConnessione As Boolean, cmd As SqlCeCommand)

      Try

        ' A zero Ordine means no position yet, so the record goes after the current highest: an
        ' existing maximum of 4 gives 5. A nonzero value is kept as is, and duplicate positions
        ' are not checked here.
        If Ordine = 0 Then
          Ordine = HelperAntincendio.TrovaMaxOrdineAllegati() + 1
        End If

        MyBase.WriteOnDB(chiudiConnessione, cmd)

      Catch ex As Exception
        Trace.WriteLine("Allegato.WriteOnDB() - " & ex.Message)
        Throw
      End Try

    End Sub

  End Class

  Public Class AllegatiCollection
    Inherits DBItemSoloRelCollectionANTX(Of Allegato)

    Public Overrides ReadOnly Property CampoRicerca As String
      Get
        Return "Ordine"
      End Get
    End Property

    ''' <summary>
    ''' Loads only the rows with Obbligatorio set, sorted by Ordine; chiudiConnessione is passed
    ''' unchanged to ReadFromDB.
    ''' </summary>
    Public Sub ReadFromDB_Obbligatori(Optional chiudiConnessione As Boolean = True)
      ReadFromDB(Query.SelectQuery(Me.NomeTabella, "*", "Obbligatorio=1", "Ordine", True), chiudiConnessione)
    End Sub

  End Class

#End Region


#Region " Foto "
  ''' <summary>
  ''' Mapped for LINQ to the table Foto. Unlike Allegato, it does not override WriteOnDB, so Ordine
  ''' is written exactly as set, which is 0 after Init.
  ''' </summary>
  <Serializable(), Global.System.Data.Linq.Mapping.Table(Name:="Foto"), Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="Relazione")>
  Public Class AllegatoFotografico
    Inherits DBItemSoloRelANTX

    Public Sub New()
      MyBase.New(Enumeratori.Archivio.TABELLA.Antincendio_AllegatiFotografici)
    End Sub

#Region " Proprietà "

#Region " ID "
    <Global.System.Data.Linq.Mapping.Column(Name:="ID", DbType:="int", CanBeNull:=False, AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Overrides Property ID() As Integer
#End Region

#Region " Nome "
    <Global.System.Data.Linq.Mapping.Column(Name:="Nome", DbType:="NVarChar(255)", CanBeNull:=False)>
    Public Overrides Property Nome() As String
#End Region

#Region " Descrizione "
    <Global.System.Data.Linq.Mapping.Column(Name:="Descrizione", DbType:="NVarChar(1000)", CanBeNull:=False)>
    Public Property Descrizione() As String
#End Region

#Region " Categoria "
    <Global.System.Data.Linq.Mapping.Column(Name:="Categoria", DbType:="NVarChar(255)", CanBeNull:=False)>
    Public Property Categoria() As String
#End Region

#Region " Ordine "
    <Global.System.Data.Linq.Mapping.Column(Name:="Ordine", DbType:="int", CanBeNull:=False)>
    Public Property Ordine() As UShort
#End Region

#Region " Stampa "
    <Global.System.Data.Linq.Mapping.Column(Name:="Stampa", DbType:="Bit", CanBeNull:=False)>
    Public Property Stampa() As Boolean
#End Region

#Region " Immagine "
    <Global.System.Data.Linq.Mapping.Column(Name:="Immagine", DbType:="image", CanBeNull:=True)>
    Public Property Immagine() As Byte()
#End Region

#End Region

    Public Overrides Sub Init()
      MyBase.Init()
      Descrizione = String.Empty
      Categoria = String.Empty
      Ordine = 0
      Stampa = False
      Immagine = Nothing
    End Sub

    Public Overrides Function CommandParameters() As SqlCeCommand
      Dim cmd As SqlCeCommand = New SqlCeCommand
      cmd.Parameters.Add("@ID", SqlDbType.Int, 4)
      cmd.Parameters.Add("@Nome", SqlDbType.NVarChar, 255)
      cmd.Parameters.Add("@Descrizione", SqlDbType.NVarChar, 1000)
      cmd.Parameters.Add("@Categoria", SqlDbType.NVarChar, 255)
      cmd.Parameters.Add("@Ordine", SqlDbType.Int, 4)
      cmd.Parameters.Add("@Stampa", SqlDbType.Bit)
      ' Immagine is the only nullable column: CanBeNull on the property, IsNullable on this
      ' parameter, and no NOT NULL in QueryCreazione, so a photo record can exist without image
      ' bytes.
      cmd.Parameters.Add("@Immagine", SqlDbType.Image).IsNullable = True
      Return cmd
    End Function

#Region " Dati per piastra "
    Public Shared Function QueryCreazione() As String

      Dim TableName As String = Enumeratori.Archivio.TABELLA.Antincendio_AllegatiFotografici.GetEnumDescription

      Dim Items As New List(Of String)()
      Items.Add("ID int IDENTITY(1,1) PRIMARY KEY")
      Items.Add("Nome nvarchar(255) NOT NULL DEFAULT ''")
      Items.Add("Descrizione nvarchar(1000) NOT NULL DEFAULT ''")
      Items.Add("Categoria nvarchar(255) NOT NULL DEFAULT ''")
      Items.Add("Ordine int NOT NULL")
      Items.Add("Stampa bit NOT NULL DEFAULT(0)")
      Items.Add("Immagine image")

      Return Query.CreateQuery(TableName, Items)

    End Function

#End Region

    Public Overrides Sub RiempiParametri(ByRef params As SqlCeParameterCollection)
      MyBase.RiempiParametri(params)
    End Sub

    Protected Overrides Sub LeggiParametro(nome As String, value As Object)
      MyBase.LeggiParametro(nome, value)
    End Sub

  End Class

  Public Class AllegatiFotograficiCollection
    Inherits DBItemSoloRelCollectionANTX(Of AllegatoFotografico)

    Public Overrides ReadOnly Property CampoRicerca As String
      Get
        Return "Ordine"
      End Get
    End Property

    ''' <summary>
    ''' Deletes every photo row in one category. It returns False without querying when connessione
    ''' is Nothing. Otherwise it returns True only when EseguiDelete reports more than zero rows, so
    ''' a category with no rows also gives False.
    ''' </summary>
    Public Shared Function DeleteFromDB(ByRef connessione As Connessione, chiudiConnessione As Boolean, Categoria As String) As Boolean
      If connessione Is Nothing Then Return False
      ' Categoria is embedded as a literal: Nothing becomes an empty string and each single quote
      ' is doubled, so L'atrio becomes Categoria='L''atrio'.
      Dim q As String = Query.DeleteQuery(Enumeratori.Archivio.TABELLA.Antincendio_AllegatiFotografici.GetEnumDescription, String.Format("Categoria='{0}'", If(Categoria, String.Empty).Replace("'", "''")))
      Return connessione.EseguiDelete(q, chiudiConnessione) > 0
    End Function
  End Class


#End Region

End Namespace
