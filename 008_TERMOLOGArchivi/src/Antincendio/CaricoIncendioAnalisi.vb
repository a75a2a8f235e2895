' Maps one row of the fire-load analysis table to an object and computes that row's contribution.
' The row stores quantity, material kind and container kind. The coefficients m and psi come from
' those two kinds through the shared Value_ functions. Calorific value, unit and fractile come
' from the Materiale entity, which is loaded on demand through the row's connection. Totale
' multiplies all five values, and the collection class loads, replaces or deletes the rows of one
' analysis, keyed by IDAnalisi.
Imports LOGICAL_Archivio.Base
Imports LOGICAL_ArchivioBase.SQL.Query.Query
Imports LOGICAL_ControlliBase.Classi
Imports LOGICAL_Strumenti.Enumeratori.Archivio
Imports LOGICAL_Strumenti.Utility.Enumeratori.Enumeratori
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Xml.Serialization

Namespace Antincendio

<Serializable()> _
<Table(Name:="CaricoIncendioAnalisi")> _
<XmlRootAttribute(Namespace:="Relazione")> _
Public Class CaricoIncendioAnalisi
    Inherits DBItemSoloRelANTX

    ''' <summary>
    ''' Stored through Tipo as a tinyint, so 0 and 1 are the numbers the database holds; Description
    ''' gives the display text.
    ''' </summary>
    Public Enum TIPO_MATERIALE
        <Description("Legno e materiali di origine cellulosica")>
        Legno = 0
        <Description("Altri materali")>
        Altro = 1
    End Enum

    Public Enum TIPO_CONTENITORE
        <Description("Contenitori resistenti al fuoco")>
        Resistenti = 0
        <Description("Contenitori non combustibili ma non appositamente progettati resistenti al fuoco")>
        NonCombustibili = 1
        <Description("Altri contenitori")>
        Altro = 2
    End Enum

    Private _ID As Integer
    <Column(Name:="ID", DbType:="int", CanBeNull:=False, AutoSync:=System.Data.Linq.Mapping.AutoSync.OnInsert, IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Overrides Property ID() As Integer
        Get
            Return _ID
        End Get
        Set(ByVal value As Integer)
            _ID = value
        End Set
    End Property

    Public Sub New()
        MyBase.New(TABELLA.RelAnt_CaricoIncendioAnalisi)
    End Sub

    Private _Quantità As Single
    <Column(Name:="Qta", DbType:="numeric(8, 2)", CanBeNull:=False)> _
    Public Property Quantità() As Single
        Get
            Return _Quantità
        End Get
        Set(ByVal value As Single)
            _Quantità = value
        End Set
    End Property

    Private _Tipo As TIPO_MATERIALE
    <Column(Name:="Tipo", DbType:="tinyint", CanBeNull:=False)> _
    Public Property Tipo() As TIPO_MATERIALE
        Get
            Return _Tipo
        End Get
        Set(ByVal value As TIPO_MATERIALE)
            _Tipo = value
        End Set
    End Property

    ''' <summary>
    ''' Shared, so a coefficient can be looked up without an instance. Wood gives 0.8, and every
    ''' other value gives 1, including integers outside the enum that the tinyint column could hold.
    ''' </summary>
    Public Shared Function Value_m(ByVal Tipo As TIPO_MATERIALE) As Single
        Select Case Tipo
            Case CaricoIncendioAnalisi.TIPO_MATERIALE.Legno
                Return 0.8
            Case CaricoIncendioAnalisi.TIPO_MATERIALE.Altro
                Return 1
            Case Else
                Return 1
        End Select
    End Function

    Public ReadOnly Property m() As Single
        Get
            Return Value_m(Tipo)
        End Get
    End Property

    Private _Contenitore As TIPO_CONTENITORE
    <Column(Name:="Contenitore", DbType:="tinyint", CanBeNull:=False)> _
    Public Property Contenitore() As TIPO_CONTENITORE
        Get
            Return _Contenitore
        End Get
        Set(ByVal value As TIPO_CONTENITORE)
            _Contenitore = value
        End Set
    End Property

    ''' <summary>
    ''' Fire-resistant containers give 0, so those rows add nothing to Totale; non-combustible ones
    ''' give 0.85; Altro and any out-of-range value give 1.
    ''' </summary>
    Public Shared Function Value_psi(ByVal Contenitore As TIPO_CONTENITORE) As Single
        Select Case Contenitore
            Case CaricoIncendioAnalisi.TIPO_CONTENITORE.Resistenti
                Return 0
            Case CaricoIncendioAnalisi.TIPO_CONTENITORE.NonCombustibili
                Return 0.85
            Case CaricoIncendioAnalisi.TIPO_CONTENITORE.Altro
                Return 1
            Case Else
                Return 1
        End Select
    End Function

    Public ReadOnly Property psi() As Single
        Get
            Return Value_psi(Contenitore)
        End Get
    End Property

    Private _IDAnalisi As Integer
    <Column(Name:="IDAnalisi", DbType:="int", CanBeNull:=False)> _
    Public Property IDAnalisi() As Integer
        Get
            Return _IDAnalisi
        End Get
        Set(ByVal value As Integer)
            _IDAnalisi = value
        End Set
    End Property

    Private _IDMateriale As Integer
    <Column(Name:="IDMateriale", DbType:="int", CanBeNull:=False)> _
    Public Property IDMateriale() As Integer
        Get
            Return _IDMateriale
        End Get
        Set(ByVal value As Integer)
            _IDMateriale = value
        End Set
    End Property

    Private refMateriale As System.Data.Linq.EntityRef(Of Materiale)
    ''' <summary>
    ''' The getter keeps one Materiale object per row and reloads it by IDMateriale itself, rather
    ''' than depending on LINQ to fill the EntityRef.
    ''' </summary>
    <System.Data.Linq.Mapping.Association(Storage:="refMateriale", ThisKey:="IDMateriale", IsForeignKey:=True)> _
    Public ReadOnly Property Materiale() As Materiale
        Get
            ' A freshly created Materiale has an ID that differs from any nonzero IDMateriale, so
            ' the check below then reads it from the database.
            If refMateriale.Entity Is Nothing Then refMateriale.Entity = New Materiale()
            refMateriale.Entity.SettaConnessione(Connection)

            ' Reads only when IDMateriale has changed since the last load, so after IDMateriale is
            ' set, the next access to any material-derived property costs one database read.
            If Not refMateriale.Entity.ID = IDMateriale Then refMateriale.Entity.ReadFromDB(IDMateriale)
            Return refMateriale.Entity
        End Get
    End Property

    ''' <summary>
    ''' Text, UM, PotereCalorifico and Frattile all go through Materiale, so any of them may trigger
    ''' that reload.
    ''' </summary>
    Public Overrides ReadOnly Property Text() As String
        Get
            Return Materiale.Text
        End Get
    End Property

    Public ReadOnly Property UM() As Materiale.UM_MATERIALE
        Get
            Return Materiale.UM
        End Get
    End Property

    Public ReadOnly Property PotereCalorifico() As Single
        Get
            Return Materiale.PotereCalorifico
        End Get
    End Property

    Public ReadOnly Property Frattile() As Single
        Get
            Return Materiale.Frattile
        End Get
    End Property

    ''' <summary>
    ''' Example: Qta 100, calorific value 17.5, wood (m 0.8), non-combustible container (psi 0.85)
    ''' and fractile 1 give 100 × 17.5 × 0.8 × 0.85 × 1 = 1190; with a fire-resistant container psi
    ''' is 0 and the total is 0.
    ''' </summary>
    Public ReadOnly Property Totale() As Single
        Get
            Return Quantità * PotereCalorifico * m * psi * Frattile
        End Get
    End Property

    ''' <summary>
    ''' The defaults Tipo Altro (1) and Contenitore Altro (2) match the DEFAULT values in
    ''' QueryCreazione, so a row means the same whether it is built in code or inserted without
    ''' those columns.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        IDAnalisi = 0
        IDMateriale = 0
        Quantità = 0
        Tipo = TIPO_MATERIALE.Altro
        Contenitore = TIPO_CONTENITORE.Altro
    End Sub

    Public Overrides Function CommandParameters() As System.Data.SqlServerCe.SqlCeCommand
        Dim comando As New System.Data.SqlServerCe.SqlCeCommand()
        comando.Parameters.Add("@ID", SqlDbType.Int, 4)
        comando.Parameters.Add("@IDAnalisi", SqlDbType.Int, 4)
        comando.Parameters.Add("@IDMateriale", SqlDbType.Int, 4)
        comando.Parameters.Add("@Qta", SqlDbType.Decimal)
        comando.Parameters.Add("@Tipo", SqlDbType.TinyInt)
        comando.Parameters.Add("@Contenitore", SqlDbType.TinyInt)
        Return comando
    End Function

    Public Shared Function QueryCreazione() As String
        Dim nomeTabella As String = GetEnumDescription(TABELLA.RelAnt_CaricoIncendioAnalisi)

        Dim listaCampi As New List(Of String)

        listaCampi.Add("ID int IDENTITY(1,1) PRIMARY KEY")
        ' Links each row to a parent row of the CaricoIncendio table, passing CASCADE and
        ' NO_ACTION to ForeignKey as its two actions; the materials link below is created without
        ' NOT NULL.
        listaCampi.Add("IDAnalisi int NOT NULL" & ForeignKey(nomeTabella, "IDAnalisi", GetEnumDescription(TABELLA.RelAnt_CaricoIncendio), "ID", FKAction.CASCADE, FKAction.NO_ACTION))
        listaCampi.Add("IDMateriale int" & ForeignKey(nomeTabella, "IDMateriale", GetEnumDescription(TABELLA.NOMASTRI_Prodotti), "ID", FKAction.CASCADE, FKAction.NO_ACTION))
        listaCampi.Add("Qta numeric(8, 2) NOT NULL DEFAULT(0)")
        listaCampi.Add("Tipo tinyint NOT NULL DEFAULT(1)")
        listaCampi.Add("Contenitore tinyint NOT NULL DEFAULT(2)")

        Return CreateQuery(nomeTabella, listaCampi)
    End Function

    Public Overrides Sub RiempiParametri(ByRef params As System.Data.SqlServerCe.SqlCeParameterCollection)
        On Error Resume Next

        MyBase.RiempiParametri(params)

        ' Qta is assigned explicitly after the base call, since the column name differs from the
        ' property name Quantità; any error here is skipped.
        params("@Qta").Value = Quantità
    End Sub

    Protected Overrides Sub LeggiParametro(ByVal nome As String, ByVal value As Object)
        On Error Resume Next

        ' Names are compared in lower case, so any casing of the column name matches; only qta is
        ' handled here, and a failed conversion leaves Quantità unchanged.
        Select Case nome.ToLower

            Case "qta" : Quantità = value

            Case Else : MyBase.LeggiParametro(nome, value)

        End Select
    End Sub

End Class

Public Class CaricoIncendioAnalisiCollection
    Inherits DBItemSoloRelCollectionANTX(Of CaricoIncendioAnalisi)

    Public Overrides ReadOnly Property CampoRicerca() As String
        Get
            Return "ID"
        End Get
    End Property

    ''' <summary>
    ''' Shadows the base method to delete by analysis rather than by row: every row whose IDAnalisi
    ''' equals the argument is removed in one call.
    ''' </summary>
    Public Shared Shadows Function DeleteFromDB(ByRef connessione As LOGICAL_ArchivioBase.SQL.Connessione, ByVal chiudiConnessione As Boolean, ByVal IDAnalisi As Integer) As Boolean
        Return DBItemCollection(Of CaricoIncendioAnalisi).DeleteFromDB(connessione, chiudiConnessione, GetEnumDescription(TABELLA.RelAnt_CaricoIncendioAnalisi), "IDAnalisi", New List(Of Integer) From {IDAnalisi}, False)
    End Function

    Public Shadows Sub FromEntitySet(analisi As System.Data.Linq.EntitySet(Of CaricoIncendioAnalisi))
        On Error Resume Next

        ' Clearing first makes the list mirror the entity set; an error mid-loop is skipped and
        ' leaves only the rows added so far.
        MyBase.Clear()

        Dim iteratore As IEnumerator(Of CaricoIncendioAnalisi) = analisi.GetEnumerator
        While iteratore.MoveNext
            Dim caricoAnalisi As CaricoIncendioAnalisi = iteratore.Current

            MyBase.Add(caricoAnalisi)
        End While
        If iteratore IsNot Nothing Then iteratore.Dispose()
    End Sub

    Public Shadows Sub ReadFromDB(Optional ByVal IDAnalisi As Integer = 0, Optional ByVal chiudiConnessione As Boolean = True)
        ' Zero or a negative value reads every row ordered by ID; a positive value filters by
        ' analysis, for example 7 becomes the condition IDAnalisi = 7.
        If IDAnalisi <= 0 Then
            MyBase.ReadFromDB(SelectQuery(NomeTabella, "*", "ID", True), chiudiConnessione)
        Else
            MyBase.ReadFromDB(SelectQuery(NomeTabella, "*", "IDAnalisi = " & IDAnalisi, "ID", True), chiudiConnessione)
        End If
    End Sub

End Class
End Namespace
