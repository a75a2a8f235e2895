' Stores one fire-load record in a SQL Server Compact table and works out its design fire load.
' Scalar inputs map to columns through LINQ to SQL attributes and SqlCe command parameters. The
' per-item analyses live in a child collection linked by IDAnalisi; it is loaded lazily or
' together with a read, and rewritten after each write. Calcola must run before qf, qf_d, qf_tot,
' qf_d_tot, Tempo, Peso or ClasseREI are read, because these read cached fields that only Calcola
' sets from the analysis totals, the optional wood term, Superficie and the delta coefficients.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.SqlServerCe
Imports System.Runtime.CompilerServices
Imports LOGICAL_ArchivioBase.SQL
Imports LOGICAL_ControlliBase.Classi
Imports LOGICAL_Strumenti
Imports TERMOLOG.Archivi.Antincendio.CaricoIncendio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.WordProcessor

Namespace Antincendio

    <Serializable>
    <Data.Linq.Mapping.Table(Name:="CaricoIncendio")>
    <Xml.Serialization.XmlRoot(Namespace:="Relazione")>
    Public Class CaricoIncendio
        Inherits DBItemSoloRelANTX


#Region "Enumerazioni"

        Public Enum CLASSE_RISCHIO_AREE
            <ComponentModel.Description("I - Aree che presentano un basso rischio di incendio in termini di probabilità di innesco, velocità di propagazione delle fiamme e possibilità di controllo dell’incendio da parte delle squadre di emergenza")>
            I
            <ComponentModel.Description("II - Aree che presentano un moderato rischio di incendio in termini di probabilità d’innesco, velocità di propagazione di un incendio e possibilità di controllo dell’incendio stesso da parte delle squadre di emergenza")>
            II
            <ComponentModel.Description("III - Aree che presentano un alto rischio di incendio in termini di probabilità d’innesco, velocità di propagazione delle fiamme e possibilità di controllo dell’incendio da parte delle squadre di emergenza")>
            III
        End Enum

        ''' <summary>
        ''' Persisted in ControlloIncendioIII and mapped to a multiplier by delta_qn12; Nessuno is
        ''' value 0, the column default.
        ''' </summary>
        Public Enum CONTROLLO_INCENDIO_III
            <ComponentModel.Description("Nessuno")>
            Nessuno
            <ComponentModel.Description("Reti idranti con protezione interna")>
            Interna
            <ComponentModel.Description("Reti idranti con protezione interna ed esterna")>
            InternaEsterna
        End Enum

        ''' <summary>
        ''' Persisted in ControlloIncendioIV and mapped to a multiplier by delta_qn3456; each
        ''' non-Nessuno member has its own factor there.
        ''' </summary>
        Public Enum CONTROLLO_INCENDIO_IV
            <ComponentModel.Description("Nessuno")>
            Nessuno
            <ComponentModel.Description("Sistema automatico ad acqua o schiuma e rete idranti con protezione interna")>
            Interna
            <ComponentModel.Description("Altro sistema automatico e rete idranti con protezione interna")>
            AltroInterna
            <ComponentModel.Description("Sistema automatico ad acqua o schiuma e rete idranti con protezione interna ed esterna")>
            InternaEsterna
            <ComponentModel.Description("Altro sistema automatico e rete idranti con protezione interna ed esterna")>
            AltroInternaEsterna
        End Enum

        ''' <summary>
        ''' The explicit values are what the TipoLegno tinyint column holds, so renumbering would
        ''' change the meaning of stored rows; Carbonizzazione picks the rate from this value.
        ''' </summary>
        Public Enum TIPO_LEGNO
            <ComponentModel.Description("Conifere e faggio, legno laminato incollato di dentità > 290 Kg/mc")>
            ConifereLaminato = 0
            <ComponentModel.Description("Conifere e faggio, legno massiccio di dentità > 290 Kg/mc")>
            ConifereMassiccio = 1
            <ComponentModel.Description("Latifoglie, legno massiccio o laminato incollato di dentità > 290 Kg/mc")>
            Latifoglie290 = 2
            <ComponentModel.Description("Latifoglie, legno massiccio o laminato incollato di dentità > 450 Kg/mc")>
            Latifoglie450 = 3
        End Enum

#End Region

#Region "Variabili Private"

#End Region

#Region "Proprietà"

        ''' <summary>
        ''' AutoSync.OnInsert makes LINQ to SQL copy the database-generated identity back into ID
        ''' after an insert; WriteOnDB relies on ID to link the analyses.
        ''' </summary>
        <Data.Linq.Mapping.Column(Name:="ID", DbType:="int", CanBeNull:=False, IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=Data.Linq.Mapping.AutoSync.OnInsert)>
        Public Overrides Property ID As Integer

        <Data.Linq.Mapping.Column(Name:="GUID", DbType:="NVarChar(68)", CanBeNull:=False)>
        Public Overrides Property GUID As String

        ''' <summary>
        ''' The numeric(8, 2) column holds at most 999999.99 with two decimals, even though the
        ''' property is a Single; Calcola divides by this value.
        ''' </summary>
        <Data.Linq.Mapping.Column(Name:="Superficie", DbType:="numeric(8, 2)", CanBeNull:=False)>
        Public Property Superficie As Single

        <Data.Linq.Mapping.Column(Name:="Classe", DbType:="tinyint", CanBeNull:=False)>
        Public Property Classe As CLASSE_RISCHIO_AREE

        <Data.Linq.Mapping.Column(Name:="ControlloIncendioIII", DbType:="tinyint", CanBeNull:=False)>
        Public Property ControlloIncendioIII As CONTROLLO_INCENDIO_III

        <Data.Linq.Mapping.Column(Name:="ControlloIncendioIV", DbType:="tinyint", CanBeNull:=False)>
        Public Property ControlloIncendioIV As CONTROLLO_INCENDIO_IV

        <Data.Linq.Mapping.Column(Name:="GestioneSicurezza", DbType:="Bit", CanBeNull:=False)>
        Public Property GestioneSicurezza As Boolean

        <Data.Linq.Mapping.Column(Name:="ControlloFumi", DbType:="Bit", CanBeNull:=False)>
        Public Property ControlloFumi As Boolean

        <Data.Linq.Mapping.Column(Name:="Allarme", DbType:="Bit", CanBeNull:=False)>
        Public Property Allarme As Boolean

        <Data.Linq.Mapping.Column(Name:="Operatività", DbType:="Bit", CanBeNull:=False)>
        Public Property Operatività As Boolean

        <Data.Linq.Mapping.Column(Name:="Legno", DbType:="Bit", CanBeNull:=False)>
        Public Property Legno As Boolean

        <Data.Linq.Mapping.Column(Name:="SuperficieLegno", DbType:="numeric(8, 2)", CanBeNull:=False)>
        Public Property SuperficieLegno As Single

        <Data.Linq.Mapping.Column(Name:="DensitàLegno", DbType:="numeric(8, 2)", CanBeNull:=False)>
        Public Property DensitàLegno As Single

        <Data.Linq.Mapping.Column(Name:="TipoLegno", DbType:="tinyint", CanBeNull:=False)>
        Public Property TipoLegno As CaricoIncendio.TIPO_LEGNO

#End Region

#Region "Letture e Scritture"
        ''' <summary>
        ''' Filled by LINQ to SQL through the Storage name of the association below; no code shown
        ''' here assigns it.
        ''' </summary>
        Private _Analisi As EntitySet(Of CaricoIncendioAnalisi)

        ''' <summary>
        ''' No ThisKey is given, so LINQ to SQL matches this record's primary key ID against
        ''' IDAnalisi on the child rows.
        ''' </summary>
        <Data.Linq.Mapping.Association(Storage:="_Analisi", OtherKey:="IDAnalisi")>
        Public ReadOnly Property Analisi As EntitySet(Of CaricoIncendioAnalisi)
            Get
                Return _Analisi
            End Get
        End Property

        ''' <summary>
        ''' Backing field for the working collection of analyses; it stays Nothing until the getter,
        ''' ReadFromQuery or the setter builds or assigns it.
        ''' </summary>
        Private _AnalisiCaricoIncendio As CaricoIncendioAnalisiCollection

        ''' <summary>
        ''' Analisi caricoIncendio da connettere al caricoIncendio
        ''' </summary>
        Public Property AnalisiCaricoIncendio As CaricoIncendioAnalisiCollection
            Get
                ' Built only once. Later reads return the same instance, so edits made to it are
                ' the ones WriteOnDB writes back.
                If _AnalisiCaricoIncendio Is Nothing Then
                    _AnalisiCaricoIncendio = New CaricoIncendioAnalisiCollection
                    _AnalisiCaricoIncendio.SettaConnessione(Connection)
                    ' When LINQ to SQL has loaded the association, the collection is filled from
                    ' it rather than from a new query.
                    If Not _Analisi Is Nothing Then
                        _AnalisiCaricoIncendio.FromEntitySet(Analisi)
                    Else
                        ' A record that has never been saved (ID 0) gets an empty collection
                        ' instead of a database read.
                        If ID > 0 Then _AnalisiCaricoIncendio.ReadFromDB(ID, True)
                    End If
                End If
                Return _AnalisiCaricoIncendio
            End Get
            Set(value As CaricoIncendioAnalisiCollection)
                _AnalisiCaricoIncendio = value
            End Set
        End Property

#End Region

#Region "Calcolo"
        ''' <summary>
        ''' Surface factor in bands with exclusive upper bounds: 499 gives 1, 500 gives 1.2, 9999
        ''' gives 1.8, and 10000 or more gives 2.0.
        ''' </summary>
        Public ReadOnly Property delta_q1 As Single
            Get
                Select Case Superficie
                    Case < 500
                        Return 1
                    Case < 1000
                        Return 1.2
                    Case < 2500
                        Return 1.4
                    Case < 5000
                        Return 1.6
                    Case < 10000
                        Return 1.8
                    Case Else
                        Return 2.0
                End Select
            End Get
        End Property

        Public ReadOnly Property delta_q2 As Single
            Get
                Select Case Classe
                    Case CLASSE_RISCHIO_AREE.I
                        Return 0.8
                    Case CLASSE_RISCHIO_AREE.II
                        Return 1.0
                    Case CLASSE_RISCHIO_AREE.III
                        Return 1.2
                End Select
                ' Reached only by a Classe value outside the enum, for example one read from the
                ' database; it is treated as neutral.
                Return 1.0
            End Get
        End Property

        ''' <summary>
        ''' Factor for the hydrant-network choice; Nessuno and any unknown value fall through to
        ''' 1.0.
        ''' </summary>
        Public ReadOnly Property delta_qn12 As Single
            Get
                Select Case ControlloIncendioIII
                    Case CONTROLLO_INCENDIO_III.Interna
                        Return 0.9
                    Case CONTROLLO_INCENDIO_III.InternaEsterna
                        Return 0.8
                End Select
                Return 1.0
            End Get
        End Property

        ''' <summary>
        ''' Factor for the automatic system plus hydrant choice; the four protected options give
        ''' 0.54, 0.72, 0.48 or 0.64, and Nessuno gives 1.0.
        ''' </summary>
        Public ReadOnly Property delta_qn3456 As Single
            Get
                Select Case ControlloIncendioIV
                    Case CONTROLLO_INCENDIO_IV.Interna
                        Return 0.54
                    Case CONTROLLO_INCENDIO_IV.AltroInterna
                        Return 0.72
                    Case CONTROLLO_INCENDIO_IV.InternaEsterna
                        Return 0.48
                    Case CONTROLLO_INCENDIO_IV.AltroInternaEsterna
                        Return 0.64
                End Select
                Return 1.0
            End Get
        End Property

        ''' <summary>
        ''' This and the next three flags each give a fixed reduction factor when set and 1.0 when
        ''' clear; the IIf result is converted to Single on return.
        ''' </summary>
        Public ReadOnly Property delta_qn7 As Single
            Get
                Return IIf(GestioneSicurezza, 0.9, 1.0)
            End Get
        End Property

        Public ReadOnly Property delta_qn8 As Single
            Get
                Return IIf(ControlloFumi, 0.9, 1.0)
            End Get
        End Property

        Public ReadOnly Property delta_qn9 As Single
            Get
                Return IIf(Allarme, 0.85, 1.0)
            End Get
        End Property

        Public ReadOnly Property delta_qn10 As Single
            Get
                Return IIf(Operatività, 0.81, 1.0)
            End Get
        End Property

        ''' <summary>
        ''' Product of all protection factors, e.g. ControlloIncendioIII Interna with only Allarme
        ''' set gives 0.9 × 1.0 × 1.0 × 1.0 × 0.85 × 1.0 = 0.765.
        ''' </summary>
        Public ReadOnly Property delta_qn As Single
            Get
                Return delta_qn12 * delta_qn3456 * delta_qn7 * delta_qn8 * delta_qn9 * delta_qn10
            End Get
        End Property

        ''' <summary>
        ''' Set only by Calcola. After it runs, this holds the sum of the analysis totals divided by
        ''' Superficie, or 0 when Superficie is not positive.
        ''' </summary>
        Private _qf As Single = 0
        Public ReadOnly Property qf As Single
            Get
                Return _qf
            End Get
        End Property

        Private _qf_d As Single = 0
        Public ReadOnly Property qf_d As Single
            Get
                Return _qf_d
            End Get
        End Property

        ''' <summary>
        ''' Rate by wood type, and 0 when Legno is off, which also makes Peso 0. An unknown
        ''' TipoLegno value gives 1.0.
        ''' </summary>
        Public ReadOnly Property Carbonizzazione As Single
            Get
                If Not Legno Then
                    Return 0.0
                End If

                Select Case TipoLegno
                    Case TIPO_LEGNO.ConifereLaminato
                        Return 0.7
                    Case TIPO_LEGNO.ConifereMassiccio
                        Return 0.8
                    Case TIPO_LEGNO.Latifoglie290
                        Return 0.7
                    Case TIPO_LEGNO.Latifoglie450
                        Return 0.55
                End Select

                ' Reached only by a TipoLegno value outside the enum.
                Return 1.0
            End Get
        End Property

        ''' <summary>
        ''' Bands on qf_d with inclusive upper bounds: 200 gives 0, 200.5 gives 15, 2400 gives 180,
        ''' and above 2400 gives 240. Because qf_d is cached, the result reflects the last Calcola.
        ''' </summary>
        Public ReadOnly Property Tempo As Single
            Get
                Select Case qf_d
                    Case <= 200     ' R0
                        Return 0
                    Case <= 300     ' R15
                        Return 15
                    Case <= 450     ' R30
                        Return 30
                    Case <= 600     ' R45
                        Return 45
                    Case <= 900     ' R60
                        Return 60
                    Case <= 1200    ' R90
                        Return 90
                    Case <= 1800    ' R120
                        Return 120
                    Case <= 2400    ' R180
                        Return 180
                    Case Else       ' R240
                        Return 240
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Worked example: SuperficieLegno 10, DensitàLegno 500, ConifereLaminato (0.7) and Tempo
        ''' 45 give 10 × 500 × 0.7 × 45 / 1000 = 157.5.
        ''' </summary>
        Public ReadOnly Property Peso As Single
            Get
                If Not Legno Then
                    Return 0.0
                End If

                Return SuperficieLegno * DensitàLegno * Carbonizzazione * Tempo / 1000.0
            End Get
        End Property

        ''' <summary>
        ''' Stays 0 unless Legno is set and Superficie is positive; Calcola then stores the per-area
        ''' total including the wood term.
        ''' </summary>
        Private _qf_tot As Single = 0
        Public ReadOnly Property qf_tot As Single
            Get
                Return _qf_tot
            End Get
        End Property

        Private _qf_d_tot As Single = 0
        Public ReadOnly Property qf_d_tot As Single
            Get
                Return _qf_d_tot
            End Get
        End Property

        ''' <summary>
        ''' Same thresholds as Tempo, but applied to qf_d_tot, so the wood contribution can push the
        ''' class up, e.g. 600 gives R45 while 601 gives R60.
        ''' </summary>
        Public ReadOnly Property ClasseREI As CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI
            Get
                Select Case qf_d_tot
                    Case <= 200     ' R0
                        Return CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.Nessuno
                    Case <= 300     ' R15
                        Return CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R15
                    Case <= 450     ' R30
                        Return CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R30
                    Case <= 600     ' R45
                        Return CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R45
                    Case <= 900     ' R60
                        Return CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R60
                    Case <= 1200    ' R90
                        Return CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R90
                    Case <= 1800    ' R120
                        Return CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R120
                    Case <= 2400    ' R180
                        Return CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R180
                    Case Else       ' R240
                        Return CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R240
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Worked example: 350 gives 350 / 17.5 = 20.
        ''' </summary>
        Public Shared Function ValoreNominale(qf As Single) As Single
            ' 1 [kg] legno = 17.5 [MJ]
            Return qf / 17.5
        End Function
#End Region

        ''' <summary>
        ''' Inizializa
        ''' </summary>
        Public Sub New()
            ' Passes the table identifier to the base class, which uses it to know which table
            ' this record belongs to.
            MyBase.New(LOGICAL_Strumenti.Enumeratori.Archivio.TABELLA.CARICOINCENDIO)
        End Sub

#Region "Inizializzazioni"

        ''' <summary>
        ''' inizializza i valori dei campi prima di leggerli dal DB
        ''' </summary>
        Public Overrides Sub Init()
            ' Each default matches the DEFAULT in QueryCreazione: zero numbers, false flags, and
            ' enum members whose value is 0.
            MyBase.Init()
            Me.Superficie = 0
            Me.Classe = CLASSE_RISCHIO_AREE.I
            Me.ControlloIncendioIII = CONTROLLO_INCENDIO_III.Nessuno
            Me.ControlloIncendioIV = CONTROLLO_INCENDIO_IV.Nessuno
            Me.GestioneSicurezza = False
            Me.ControlloFumi = False
            Me.Allarme = False
            Me.Operatività = False
            Me.Legno = False
            Me.SuperficieLegno = 0
            Me.DensitàLegno = 0
            Me.TipoLegno = TIPO_LEGNO.ConifereLaminato
        End Sub

#End Region

#Region "Command"

        ''' <summary>
        ''' Only declares the parameters; no values are set here. The names match the column names
        ''' in QueryCreazione, so the base class can pair them by name.
        ''' </summary>
        Public Overrides Function CommandParameters() As SqlCeCommand
            Dim cmd As New SqlCeCommand()

            cmd.Parameters.Add("@ID", SqlDbType.Int, 4)
            cmd.Parameters.Add("@GUID", SqlDbType.NVarChar, 68)
            cmd.Parameters.Add("@Superficie", SqlDbType.Decimal)
            cmd.Parameters.Add("@Classe", SqlDbType.TinyInt)
            cmd.Parameters.Add("@ControlloIncendioIII", SqlDbType.TinyInt)
            cmd.Parameters.Add("@ControlloIncendioIV", SqlDbType.TinyInt)
            cmd.Parameters.Add("@GestioneSicurezza", SqlDbType.Bit)
            cmd.Parameters.Add("@ControlloFumi", SqlDbType.Bit)
            cmd.Parameters.Add("@Allarme", SqlDbType.Bit)
            cmd.Parameters.Add("@Operatività", SqlDbType.Bit)
            cmd.Parameters.Add("@Legno", SqlDbType.Bit)
            cmd.Parameters.Add("@SuperficieLegno", SqlDbType.Decimal)
            cmd.Parameters.Add("@DensitàLegno", SqlDbType.Decimal)
            cmd.Parameters.Add("@TipoLegno", SqlDbType.TinyInt)

            Return cmd
        End Function

        ''' <summary>
        ''' Builds the CREATE statement for the table; column names and types mirror the Column
        ''' attributes on the properties.
        ''' </summary>
        Public Shared Function QueryCreazione() As String
            ' The table name is the Description of the enum member passed to the constructor, so
            ' both refer to the same table.
            Dim nome_tabella As String = Utility.Enumeratori.GetEnumDescription(LOGICAL_Strumenti.Enumeratori.Archivio.TABELLA.CARICOINCENDIO)
            Dim listColonne As New List(Of String)

            listColonne.Add("ID int IDENTITY(1,1) PRIMARY KEY")
            listColonne.Add("GUID nvarchar(68) NOT NULL DEFAULT ''")
            listColonne.Add("Superficie numeric(8, 2) NOT NULL DEFAULT(0)")
            listColonne.Add("Classe tinyint NOT NULL DEFAULT(0)")
            listColonne.Add("ControlloIncendioIII tinyint NOT NULL DEFAULT(0)")
            listColonne.Add("ControlloIncendioIV tinyint NOT NULL DEFAULT(0)")
            listColonne.Add("GestioneSicurezza bit NOT NULL DEFAULT(0)")
            listColonne.Add("ControlloFumi bit NOT NULL DEFAULT(0)")
            listColonne.Add("Allarme bit NOT NULL DEFAULT(0)")
            listColonne.Add("Operatività bit NOT NULL DEFAULT(0)")
            listColonne.Add("Legno bit NOT NULL DEFAULT(0)")
            listColonne.Add("SuperficieLegno numeric(8, 2) NOT NULL DEFAULT(0)")
            listColonne.Add("DensitàLegno numeric(8, 2) NOT NULL DEFAULT(0)")
            listColonne.Add("TipoLegno tinyint NOT NULL DEFAULT(0)")

            Return Query.CreateQuery(nome_tabella, listColonne)
        End Function

#End Region

#Region "Gestione Parametri"

        ''' <summary>
        ''' Adds nothing to the base behaviour; every column here is handled by the base class.
        ''' </summary>
        Public Overrides Sub RiempiParametri(ByRef params As System.Data.SqlServerCe.SqlCeParameterCollection)
            MyBase.RiempiParametri(params)
        End Sub

        ''' <summary>
        ''' Adds nothing to the base behaviour; each read value is handled entirely by the base
        ''' class.
        ''' </summary>
        Protected Overrides Sub LeggiParametro(nome As String, value As Object)
            MyBase.LeggiParametro(nome, value)
        End Sub

#End Region

#Region "Query"

        ''' <summary>
        ''' The base write keeps the connection open, so the analyses can be written on it
        ''' afterwards. The analysis rows for this ID are deleted and then inserted again with ID 0.
        ''' IDAnalisi is taken from ID after the base write, so a new record links its analyses to
        ''' the key it was just given. Any exception is traced and then passed on to the caller.
        ''' </summary>
        Public Overrides Sub WriteOnDB(ByVal chiudiConnessione As Boolean, ByVal cmd As SqlCeCommand)
            ' The base write happens first so that ID holds the saved key before any analysis is
            ' deleted or inserted.
            Try
                MyBase.WriteOnDB(False, cmd)
                ' Clears the stored analyses whose IDAnalisi equals this ID, so the loop below
                ' writes the full current set rather than appending to old rows.
                CaricoIncendioAnalisiCollection.DeleteFromDB(Connection, chiudiConnessione, ID)
                ' Reads the property, so a collection that was not built yet is built here before
                ' being written.
                For Each an As CaricoIncendioAnalisi In Me.AnalisiCaricoIncendio
                    an.ID = 0
                    an.IDAnalisi = ID
                    an.SettaConnessione(Connection)
                    an.WriteOnDB(chiudiConnessione)
                Next
            Catch ex As Exception
                Trace.WriteLine("CaricoIncendio.WriteOnDB() - " & ex.Message)
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The condition compares the key column with the literal 1, not with this object's ID, so
        ''' this reads the row whose key is 1.
        ''' </summary>
        Public Sub ReadFromDB(Optional chiudiConnessione As Boolean = True)
            Dim strQuery As String = Query.SelectQuery(Me.NomeTabella, "*", NomeID & "=" & 1)
            ReadFromQuery(strQuery, chiudiConnessione)
        End Sub

        ''' <summary>
        ''' The base read keeps the connection open so the analyses can be read on it; only that
        ''' second read uses the caller's chiudiConnessione.
        ''' </summary>
        Protected Overrides Sub ReadFromQuery(query As String, Optional ByVal chiudiConnessione As Boolean = True)
            Try
                MyBase.ReadFromQuery(query, False)
                _AnalisiCaricoIncendio = New CaricoIncendioAnalisiCollection
                _AnalisiCaricoIncendio.SettaConnessione(Connection)
                ' Replaces any collection already held, so after a read the analyses always
                ' reflect the stored rows for the ID just loaded.
                _AnalisiCaricoIncendio.ReadFromDB(ID, chiudiConnessione)
            Catch ex As Exception
                ' The exception is only traced and not rethrown, unlike WriteOnDB, so the caller
                ' gets no error and the object keeps whatever was read before the failure.
                Trace.WriteLine("CaricoIncendio.ReadFromQuery() - " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' After the base duplication, each analysis is pointed at the current ID. The field is
        ''' read directly, so no lazy load happens here.
        ''' </summary>
        Public Overrides Sub Duplica()
            MyBase.Duplica()
            For Each an As CaricoIncendioAnalisi In _AnalisiCaricoIncendio
                an.IDAnalisi = Me.ID
            Next
        End Sub

        ''' <summary>
        ''' Worked example: Superficie 800 (delta_q1 1.2), Classe II (1.0), no protections (delta_qn
        ''' 1.0) and totals summing to 400000 give qf = 500 and qf_d = 600. Tempo is then 45;
        ''' without wood, qf_d_tot = 600 and ClasseREI is R45.
        ''' </summary>
        Public Sub Calcola()
            ' A failing statement is skipped and execution continues with the next one, so partial
            ' results can be left in the cached fields.
            On Error Resume Next
            ' _qf_d is not cleared here because it is always assigned again at the end.
            _qf = 0
            _qf_tot = 0
            _qf_d_tot = 0
            ' With Superficie 0 or negative, no division happens; qf and qf_tot stay 0, so every
            ' design value below ends as 0.
            If Superficie > 0 Then
                ' Reads through AnalisiCaricoIncendio, so the lazy load in that getter runs here
                ' when the collection was not built yet.
                For Each an As CaricoIncendioAnalisi In AnalisiCaricoIncendio
                    _qf += an.Totale
                Next

                ' Tempo, used by Peso, reads qf_d, so it is set here from the current total.
                _qf_d = delta_q1 * delta_q2 * delta_qn * qf / Superficie

                ' Adds the wood mass converted at 17.5 per kg and scaled by 0.8 to the undivided
                ' sum. With Peso 157.5, this adds 157.5 × 17.5 × 0.8 = 2205 before the division by
                ' Superficie.
                If Legno Then
                    _qf_tot = qf + Peso * 17.5 * 0.8 * 1
                End If

                ' Both totals are divided only after the wood term is added, so qf and qf_tot end
                ' up as values per unit of Superficie.
                _qf /= Superficie
                _qf_tot /= Superficie
            End If

            ' Recomputed from the now per-area qf; when Superficie is positive this equals the
            ' value set above, and otherwise it is 0.
            _qf_d = delta_q1 * delta_q2 * delta_qn * qf

            ' Without wood, qf_tot stays 0, so the design total copies qf_d to keep ClasseREI
            ' consistent with Tempo.
            If Legno Then
                _qf_d_tot = delta_q1 * delta_q2 * delta_qn * qf_tot
            Else
                _qf_d_tot = qf_d
            End If
        End Sub

#End Region

    End Class
    ''' <summary>
    ''' Typed collection of fire-load records built on the shared base collection; the constructor
    ''' adds no setup of its own.
    ''' </summary>
    Public Class CaricoIncendioCollection
        Inherits DBItemSoloRelCollectionANTX(Of CaricoIncendio)

        Public Sub New()
        End Sub
    End Class
End Namespace
