' Models fire-prevention sections stored in the SezioneAntincendio table as a tree, where each
' row's Padre column holds its parent's GUID. A section loads its parent and children on demand,
' and builds its CompilazioneSezione object from Attivita and Codice. It fills that object from
' the JSON in Compilazione after reading, and turns it back into JSON before writing. Field counts
' and completion percentages are summed over the subtree, reading children either from the
' database or from a collection already in memory. SezioniCollection loads sections, links each
' one to its parent, and rebuilds their compilation objects in the same order Sezione uses.
Imports System.Xml.Serialization
Imports LOGICAL_ArchivioBase.SQL
Imports System.Data.Linq.Mapping
Imports System.Data.SqlServerCe
Imports LOGICAL_Strumenti.Enumeratori
Imports LOGICAL_Strumenti.Utility.Enumeratori
Imports TERMOLOG.Archivi.Antincendio.Pratica
Imports LOGICAL_ControlliBase.Classi
Namespace Antincendio

    <Serializable()>
    <Table(Name:="SezioneAntincendio")>
    <XmlRoot(Namespace:="Relazione")>
    Public Class Sezione
        Inherits DBItemSoloRelANTX

        <Column(Name:="ID", DbType:="int", CanBeNull:=False, AutoSync:=AutoSync.OnInsert, IsPrimaryKey:=True, IsDbGenerated:=True)>
        Public Overrides Property ID As Integer
        <Column(Name:="GUID", DbType:="NVarChar(68)", CanBeNull:=False)>
        Public Overrides Property GUID As String
        <Column(Name:="Nome", DbType:="NVarChar(255)", CanBeNull:=False)>
        Public Overrides Property Nome As String
        ''' <summary>
        ''' Stored as tinyint. Together with Codice it chooses which CompilazioneSezione type
        ''' HelperAntincendio builds, so changing either one changes how Compilazione is parsed.
        ''' </summary>
        <Column(Name:="Attivita", DbType:="tinyint", CanBeNull:=False)>
        Public Property Attivita As Pratica.TIPO_ATTIVITA
        <Column(Name:="Codice", DbType:="NVarChar(14)", CanBeNull:=False)>
        Public Property Codice As String
        <Column(Name:="Attiva", DbType:="Bit", CanBeNull:=False)>
        Public Property Attiva As Boolean
        ''' <summary>
        ''' The constructor sets this from the number of dot-separated parts of Codice: "2.1.3"
        ''' gives 3, and an empty code gives 1.
        ''' </summary>
        <Column(Name:="Livello", DbType:="tinyint", CanBeNull:=False)>
        Public Property Livello As UShort
        ''' <summary>
        ''' Holds the parent's GUID, not its ID. An empty string marks a top-level section, and the
        ''' collection loaders skip parent lookup for it.
        ''' </summary>
        <Column(Name:="Padre", DbType:="NVarChar(68)", CanBeNull:=False)>
        Public Property Padre As String
        ''' <summary>
        ''' JSON text of CompilazioneSezione. RiempiParametri rewrites it before every save, so
        ''' editing it directly has no lasting effect while CompilazioneSezione is set.
        ''' </summary>
        <Column(Name:="Compilazione", DbType:="NVarChar(4000)", CanBeNull:=False)>
        Public Property Compilazione As String

        ''' <summary>
        ''' Not a column. It is rebuilt from Attivita and Codice after each read and may be Nothing,
        ''' in which case the section contributes no fields.
        ''' </summary>
        Public Property CompilazioneSezione As CompilazioneSezione

        Private _SezionePadre As Sezione
        ''' <summary>
        ''' Keeps one cached instance and rereads it only when its GUID differs from Padre.
        ''' SettaPadre fills the cache directly, so linked sections avoid this database read.
        ''' </summary>
        Public ReadOnly Property SezionePadre As Sezione
            Get
                If Me._SezionePadre Is Nothing Then
                    Me._SezionePadre = New Sezione
                    Me._SezionePadre.SettaConnessione(Connection)
                End If
                If Me._SezionePadre.GUID <> Me.Padre Then
                    Me._SezionePadre.ReadFromDB(Me.Padre)
                End If
                Return Me._SezionePadre
            End Get
        End Property

        Private _SezioniFiglie As SezioniCollection
        <XmlIgnore()>
        Public Property SezioniFiglie As SezioniCollection
            Get
                If Me._SezioniFiglie Is Nothing Then
                    Me._SezioniFiglie = New SezioniCollection
                    Me._SezioniFiglie.SettaConnessione(Connection)
                End If
                If Me._SezioniFiglie.Count = 0 Then
                    Me._SezioniFiglie.ReadFromDB_PerPadre(Me.GUID)
                End If
                Return Me._SezioniFiglie
            End Get
            Set(value As SezioniCollection)
                Me._SezioniFiglie = value
            End Set
        End Property

        ''' <summary>
        ''' Conta il numero di campi in compilazione di questa sezione sommato ai campi di tutte le suo sottosezioni
        ''' </summary>
        Public ReadOnly Property CountCampi As UInteger
            Get
                ' An inactive section returns 0 for its whole subtree, even if its children are
                ' active.
                If Me.Attiva = False Then Return 0

                Dim r As UInteger = 0
                If Me.CompilazioneSezione IsNot Nothing Then
                    r += Me.CompilazioneSezione.CountCampi
                End If
                For Each s In Me.SezioniFiglie
                    r += s.CountCampi
                Next
                Return r
            End Get
        End Property
        ''' <summary>
        ''' Conta il numero di campi in compilazione di questa sezione sommato ai campi di tutte le suo sottosezioni
        ''' </summary>
        ''' <param name="sezioni">Collezione delle sezioni possibili</param>
        Public ReadOnly Property CountCampi(sezioni As SezioniCollection) As UInteger
            Get
                If sezioni Is Nothing Then
                    Return Me.CountCampi
                End If

                If Me.Attiva = False Then Return 0

                Dim r As UInteger = 0
                If Me.CompilazioneSezione IsNot Nothing Then
                    r += Me.CompilazioneSezione.CountCampi
                End If

                ' Scans the whole collection for every node, so cost grows with tree size times
                ' collection size.
                For Each s In From x As Sezione In sezioni Where x.Padre = Me.GUID
                    r += s.CountCampi(sezioni)
                Next

                Return r
            End Get
        End Property

        ''' <summary>
        ''' Same recursion as CountCampi but sums compiled fields, so it also loads children from
        ''' the database through SezioniFiglie.
        ''' </summary>
        Public ReadOnly Property CountCampiCompilati As UInteger
            Get
                If Me.Attiva = False Then Return 0

                Dim r As UInteger = 0
                If Me.CompilazioneSezione IsNot Nothing Then
                    r += Me.CompilazioneSezione.CountCampiCompilati
                End If
                For Each s In Me.SezioniFiglie
                    r += s.CountCampiCompilati
                Next
                Return r
            End Get
        End Property
        Public ReadOnly Property CountCampiCompilati(sezioni As SezioniCollection) As UInteger
            Get
                If sezioni Is Nothing Then
                    Return Me.CountCampiCompilati
                End If

                If Me.Attiva = False Then Return 0

                Dim r As UInteger = 0
                If Me.CompilazioneSezione IsNot Nothing Then
                    r += Me.CompilazioneSezione.CountCampiCompilati
                End If
                For Each s In From x As Sezione In sezioni Where x.Padre = Me.GUID
                    r += s.CountCampiCompilati(sezioni)
                Next
                Return r
            End Get
        End Property

        Public ReadOnly Property PercentualeCompletamento As Single
            Get
                ' Returning 0 for an inactive section or one with zero fields avoids dividing by
                ' zero. With 7 fields and 3 compiled, the result is 3 / 7 * 100 ≈ 42.86.
                If Me.Attiva = False Then Return 0
                Dim n As UInteger = Me.CountCampi
                If n = 0 Then Return 0
                Return CSng(Me.CountCampiCompilati) / CSng(n) * 100
            End Get
        End Property

        ''' <summary>
        ''' Both counts walk the same collection, so the ratio stays between 0 and 100 as long as
        ''' compiled counts never exceed total counts.
        ''' </summary>
        Public ReadOnly Property PercentualeCompletamento(sezioni As SezioniCollection) As Single
            Get
                If Me.Attiva = False Then Return 0
                Dim n As UInteger = Me.CountCampi(sezioni)
                If n = 0 Then Return 0
                Return CSng(Me.CountCampiCompilati(sezioni)) / CSng(n) * 100
            End Get
        End Property

        Public Sub New()
            ' The table identifier passed to the base is the same one QueryCreazione uses for the
            ' table name.
            MyBase.New(LOGICAL_Strumenti.Enumeratori.Archivio.TABELLA.DatiSezioneAntincendio)
            Me.Attiva = True
        End Sub

        Public Sub New(codice As String, descrizione As String, Optional attivita As Pratica.TIPO_ATTIVITA = TIPO_ATTIVITA.Att_74)
            Me.New
            ' Trim is called on both arguments, so Nothing for either one throws.
            Me.Codice = codice.Trim
            Me.Nome = descrizione.Trim
            Me.Livello = CUShort(Me.Codice.Split(".").Count)
            Me.Attivita = attivita
            ' Uses the trimmed code, so surrounding spaces cannot change which compilation type is
            ' chosen.
            Me.CompilazioneSezione = HelperAntincendio.TipoCompilazioneSezione(attivita, Me.Codice)
        End Sub

        Public Overrides Sub Init()
            MyBase.Init()
            Me.Attivita = TIPO_ATTIVITA.Att_74
            Me.Codice = String.Empty
            Me.Attiva = True
            Me.Livello = 1
            Me.Padre = String.Empty
            ' "{}" matches the column default in QueryCreazione and the fallback in
            ' RiempiParametri.
            Me.Compilazione = "{}"
        End Sub

        ''' <summary>
        ''' Names, types and sizes must stay in step with the Column attributes and with
        ''' QueryCreazione.
        ''' </summary>
        Public Overrides Function CommandParameters() As SqlCeCommand
            Dim r As New SqlCeCommand
            r.Parameters.Add("@ID", SqlDbType.Int, 4)
            r.Parameters.Add("@GUID", SqlDbType.NVarChar, 68)
            r.Parameters.Add("@Nome", SqlDbType.NVarChar, 255)
            r.Parameters.Add("@Attivita", SqlDbType.TinyInt)
            r.Parameters.Add("@Codice", SqlDbType.NVarChar, 14)
            r.Parameters.Add("@Attiva", SqlDbType.Bit)
            r.Parameters.Add("@Livello", SqlDbType.TinyInt)
            r.Parameters.Add("@Padre", SqlDbType.NVarChar, 68)
            r.Parameters.Add("@Compilazione", SqlDbType.NVarChar, 4000)
            Return r
        End Function

        ''' <summary>
        ''' Builds the table-creation statement, taking the table name from the description of the
        ''' same enum value the constructor uses.
        ''' </summary>
        Public Shared Function QueryCreazione() As String
            Dim tab = GetEnumDescription(Archivio.TABELLA.DatiSezioneAntincendio)
            Dim cols = New List(Of String)
            cols.Add("ID int IDENTITY(1,1) PRIMARY KEY")
            cols.Add("GUID nvarchar(68) NOT NULL DEFAULT ''")
            cols.Add("Nome nvarchar(255) NOT NULL DEFAULT ''")
            cols.Add("Attivita tinyint NOT NULL DEFAULT(1)")
            cols.Add("Codice nvarchar(14) NOT NULL DEFAULT ''")
            cols.Add("Attiva bit NOT NULL DEFAULT(1)")
            cols.Add("Livello tinyint NOT NULL DEFAULT(0)")
            cols.Add("Padre nvarchar(68) NOT NULL DEFAULT ''")
            cols.Add("Compilazione nvarchar(4000) NOT NULL DEFAULT '{}'")
            Return Query.Query.CreateQuery(tab, cols)
        End Function

        Public Overrides Sub RiempiParametri(ByRef params As SqlCeParameterCollection)
            ' Resetting first ensures that a section whose CompilazioneSezione was cleared saves
            ' "{}" rather than old JSON. This must run before MyBase.RiempiParametri copies the
            ' property values.
            Me.Compilazione = "{}"
            If Me.CompilazioneSezione IsNot Nothing Then
                Me.Compilazione = Me.CompilazioneSezione.ToJSON
            End If
            MyBase.RiempiParametri(params)
        End Sub

        Protected Overrides Sub LeggiParametro(nome As String, value As Object)
            MyBase.LeggiParametro(nome, value)
        End Sub

        ''' <summary>
        ''' Writes children before the parent, setting each child's Padre to this GUID first.
        ''' Children get False so the connection stays open, and only this call honours
        ''' chiudiConnessione.
        ''' </summary>
        Public Overloads Sub WriteOnDB(chiudiConnessione As Boolean, ancheFiglie As Boolean)
            If ancheFiglie Then
                For Each figlia In Me.SezioniFiglie
                    figlia.Padre = Me.GUID
                    figlia.WriteOnDB(False, True)
                Next
            End If
            MyBase.WriteOnDB(chiudiConnessione)
        End Sub

        Protected Overrides Sub ReadFromQuery(query As String, Optional chiudiConnessione As Boolean = True)
            Try
                ' The base read runs with the connection left open because the children are read
                ' next. Attivita and Codice must be loaded before the compilation type can be
                ' chosen.
                MyBase.ReadFromQuery(query, False)
                Me.CompilazioneSezione = HelperAntincendio.TipoCompilazioneSezione(Me.Attivita, Me.Codice)
                If Me.CompilazioneSezione IsNot Nothing Then
                    Me.CompilazioneSezione.FromJSON(Me.Compilazione)
                End If
                ' A fresh collection replaces any cached children, so the children always reflect
                ' the database. The caller's flag closes the connection after this last read.
                Me._SezioniFiglie = New SezioniCollection
                Me._SezioniFiglie.SettaConnessione(Connection)
                Me._SezioniFiglie.ReadFromDB_PerPadre(Me.GUID, chiudiConnessione)
            Catch ex As Exception
                Trace.WriteLine("Sezione.ReadFromQuery() - " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Deletes the subtree depth-first with the connection kept open, then deletes itself using
        ''' the caller's flag.
        ''' </summary>
        Public Overrides Sub Delete(chiudiConnessione As Boolean)
            If Me.SezioniFiglie IsNot Nothing Then
                If Me.SezioniFiglie.Count > 0 Then
                    For Each s In Me.SezioniFiglie
                        s.Delete(False)
                    Next
                End If
            End If
            MyBase.Delete(chiudiConnessione)
        End Sub

        Public Overrides Sub Duplica()
            Me.Duplica(False)
        End Sub

        ''' <summary>
        ''' Copies the children aside before MyBase.Duplica and reattaches them afterwards. Me.GUID
        ''' is read only after the base call, so children point at the duplicate's GUID.
        ''' </summary>
        Public Overloads Sub Duplica(ancheFiglie As Boolean)
            Dim backUp As SezioniCollection = Nothing
            If ancheFiglie AndAlso Me.SezioniFiglie.Count > 0 Then
                backUp = New SezioniCollection
                For Each s In Me.SezioniFiglie
                    backUp.Add(s)
                Next
            End If
            MyBase.Duplica()
            If ancheFiglie AndAlso backUp IsNot Nothing Then
                Me._SezioniFiglie = backUp
                For Each s In Me._SezioniFiglie
                    ' Duplicating first lets grandchildren take this child's new GUID before the
                    ' child is re-parented.
                    s.Duplica(True)
                    s.Padre = Me.GUID
                Next
            End If
        End Sub

        ''' <summary>
        ''' Setting both Padre and the cache means SezionePadre returns s without a database read
        ''' while the GUIDs match. A Nothing argument leaves everything unchanged.
        ''' </summary>
        Friend Sub SettaPadre(ByRef s As Sezione)
            If s Is Nothing Then Exit Sub
            Me.Padre = s.GUID
            Me._SezionePadre = s
        End Sub

    End Class

    ''' <summary>
    ''' Fixes Attivita to Att_74 both when constructed and after Init.
    ''' </summary>
    Public Class Sezione74
        Inherits Sezione

        Public Sub New(codice As String, descrizione As String)
            MyBase.New(codice, descrizione, TIPO_ATTIVITA.Att_74)
        End Sub

        Public Overrides Sub Init()
            MyBase.Init()
            Me.Attivita = TIPO_ATTIVITA.Att_74
        End Sub
    End Class
    Public Class Sezione75
        Inherits Sezione

        Public Sub New(codice As String, descrizione As String)
            MyBase.New(codice, descrizione, TIPO_ATTIVITA.Att_75)
            ' Level is two less than the number of code parts: "1.2.3" gives 1.
            Me.Livello = Me.Livello - 2
        End Sub
        Public Overrides Sub Init()
            MyBase.Init()
            Me.Attivita = TIPO_ATTIVITA.Att_75
        End Sub
    End Class

    Public Class SezioniCollection
        Inherits DBItemSoloRelCollectionANTX(Of Sezione)

#Region "HaCompilazione"
        ''' <summary>
        ''' An ID that Find does not resolve ends up in the shared overload as Nothing, which
        ''' returns False.
        ''' </summary>
        Public ReadOnly Property HaCompilazione(id As Integer) As Boolean
            Get
                Return HaCompilazione(Me.Find(id))
            End Get
        End Property

        ''' <summary>
        ''' Se ritorna true allora la sezione è in compilazione
        ''' </summary>
        ''' <param name="sezione">Sezione Antincendio</param>
        Public Shared ReadOnly Property HaCompilazione(sezione As Sezione) As Boolean
            Get
                ' True only for an active section that has a compilation object.
                If sezione Is Nothing Then Return False

                If sezione.Attiva = False Then Return False

                Return sezione.CompilazioneSezione IsNot Nothing
            End Get
        End Property
#End Region

        Public Overrides Sub ReadFromDB(chiudiConnessione As Boolean)
            ' Ordered by Livello then Codice. Parents are resolved only within this loaded set,
            ' and SettaPadre ignores a Nothing result from Find.
            Dim q As String = Query.Query.SelectQuery(Me.NomeTabella, "*", "Livello,Codice", True)
            MyBase.ReadFromDB(q, chiudiConnessione)
            For Each sez In Me
                If String.IsNullOrEmpty(sez.Padre) = False Then
                    sez.SettaPadre(Me.Find(sez.Padre))
                End If
                sez.CompilazioneSezione = HelperAntincendio.TipoCompilazioneSezione(sez.Attivita, sez.Codice)
                If sez.CompilazioneSezione IsNot Nothing Then
                    sez.CompilazioneSezione.FromJSON(sez.Compilazione)
                End If
            Next
        End Sub

        Public Overloads Sub ReadFromDB_PerPadre(guidPadre As String, Optional chiudiConnessione As Boolean = True)
            ' Doubling apostrophes keeps the GUID inside the SQL string literal. Rows come back
            ' ordered by Codice.
            MyBase.ReadFromDB(Query.Query.SelectQuery(Me.NomeTabella, "*", "Padre='" & Replace(guidPadre, "'", "''") & "'", "Codice", True), chiudiConnessione)
            For Each sez In Me
                If String.IsNullOrEmpty(sez.Padre) = False Then
                    sez.SettaPadre(Me.Find(sez.Padre))
                End If
                sez.CompilazioneSezione = HelperAntincendio.TipoCompilazioneSezione(sez.Attivita, sez.Codice)
                If sez.CompilazioneSezione IsNot Nothing Then
                    sez.CompilazioneSezione.FromJSON(sez.Compilazione)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Linear scan that returns the first exact match, or Nothing when no code matches.
        ''' </summary>
        Public Function Find_Codice(codice As String) As Sezione
            For Each s In Me
                If s.Codice = codice Then Return s
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Adds the subtree in pre-order. Reading SezioniFiglie may load children from the
        ''' database, and duplicates are not checked.
        ''' </summary>
        Public Overloads Sub Add(item As Sezione, ancheFiglie As Boolean)
            MyBase.Add(item)
            If ancheFiglie Then
                For Each i In item.SezioniFiglie
                    Add(i, True)
                Next
            End If
        End Sub

        Public Overloads Function Remove(item As Sezione, ancheFiglie As Boolean) As Boolean
            If ancheFiglie Then
                For Each i In item.SezioniFiglie
                    Remove(i, True)
                Next
            End If
            ' The count is taken after the children are removed, so the result reports only
            ' whether item itself was removed. If the same reference is not present, the item is
            ' matched by ID instead.
            Dim nPrima As Integer = Me.Count
            If Me.Contains(item) Then
                MyBase.Remove(item)
            Else
                MyBase.Remove(Me.Find(item.ID))
            End If
            Return Me.Count < nPrima
        End Function

        ''' <summary>
        ''' Attiva o disattiva tutte le sezioni contenute nella lista
        ''' </summary>
        Public Function SettaAttiva(attiva As Boolean) As Boolean
            ' Fails without a connection and succeeds trivially on an empty list without running a
            ' query.
            If Me.Connection Is Nothing Then Return False
            If Me.Count = 0 Then Return True
            ' Only the rows of the sections in the list are updated, matched by GUID.
            Dim guids As String = String.Join(",", Enumerable.Range(0, Me.Count).Select(Function(i) "@g" & i))
            ' Only database rows change. The Attiva property of the objects in memory is left as
            ' it was.
            Dim q As String = Query.Query.UpdateQuery(Me.NomeTabella, "Attiva = " & IIf(attiva, "1", "0"), "GUID IN (" & guids & ")")
            Dim nRecord As Integer
            Try
                Using cmd = Me.Connection.Comando(q)
                    For i = 0 To Me.Count - 1
                        cmd.Parameters.Add("@g" & i, SqlDbType.NVarChar, 68).Value = Me(i).GUID
                    Next
                    nRecord = cmd.ExecuteNonQuery()
                End Using
            Finally
                ' The connection is closed even when the update throws, and the exception still
                ' reaches the caller.
                Me.Connection.Chiudi()
            End Try
            ' True only if exactly one row was updated per item, so duplicate GUIDs in the list or
            ' missing rows give False.
            Return (nRecord = Me.Count)
        End Function

    End Class

End Namespace
