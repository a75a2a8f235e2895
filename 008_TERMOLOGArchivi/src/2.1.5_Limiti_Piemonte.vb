' Defines the Piemonte limit tables as two entry types plus a container that stores both lists in
' one XML file and looks values up in them. clLimiti_Piemonte_43_11965 builds its file path from
' the name given at construction. Apri reads that file through ReadXml, which hands each EPiLimite
' and ULimite element to the matching entry class's own ReadXml, and Salva rewrites the file
' through WriteXml in the same element order. DammiEpiLimitePiemonte and DammiULimitePiemonte then
' scan the lists for the first entry whose keys match. Enum keys are stored as numeric text and
' decimal values as text produced by Str.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports TERMOLOG.Strumenti
#Region "OBJLIMITI_PIEMONTE"
''' <summary>
''' One limit value keyed by four enum selectors. DammiEpiLimitePiemonte matches all four and stops
''' at the first hit, so a later entry with the same four keys is never returned.
''' </summary>
Public Class clEphLimite_Piemonte_43_11965
    Implements IXmlSerializable
    Enum ENUM_CLASSIFICAZIONE
        E1 = 0
        AltriEdifici = 1
    End Enum
    Enum ENUM_LIVELLO
        Primo = 0
        Secondo = 1
    End Enum
    ''' <summary>
    ''' ENUM_V numbers from 1 while the other enums start at 0. An entry made with the parameterless
    ''' constructor keeps V at 0, which no member names, until ReadXml or the property sets it.
    ''' </summary>
    Enum ENUM_V
        Minore500 = 1
        _1000 = 2
        _2000 = 3
        _4000 = 4
        _6000 = 5
        _8000 = 6
        Maggiore10000 = 7
    End Enum
    Enum ENUM_GG
        Minore3000 = 0
        Maggiore5000 = 1
    End Enum

    Private _Classificazione As ENUM_CLASSIFICAZIONE
    Public Property Classificazione() As ENUM_CLASSIFICAZIONE
        Get
            Return _Classificazione
        End Get
        Set(ByVal value As ENUM_CLASSIFICAZIONE)
            _Classificazione = value
        End Set
    End Property
    Private _Livello As ENUM_LIVELLO
    Public Property Livello() As ENUM_LIVELLO
        Get
            Return _Livello
        End Get
        Set(ByVal value As ENUM_LIVELLO)
            _Livello = value
        End Set
    End Property
    Private _V As ENUM_V
    Public Property V() As ENUM_V
        Get
            Return _V
        End Get
        Set(ByVal value As ENUM_V)
            _V = value
        End Set
    End Property
    Private _GG As ENUM_GG
    Public Property GG() As ENUM_GG
        Get
            Return _GG
        End Get
        Set(ByVal value As ENUM_GG)
            _GG = value
        End Set
    End Property
    Private _ValoreLimite As Single
    Public Property ValoreLimite() As Single
        Get
            Return _ValoreLimite
        End Get
        Set(ByVal value As Single)
            _ValoreLimite = value
        End Set
    End Property
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' An element that cannot be read or converted raises an error to the caller, so no entry
        ' is built from partial values.

        _Classificazione = reader.ReadElementString("Classificazione")
        ' Each enum is converted implicitly from the numeric text that WriteXml produced, for
        ' example "1" for AltriEdifici or Secondo.
        _Livello = reader.ReadElementString("Livello")
        _V = reader.ReadElementString("V")
        _GG = reader.ReadElementString("GG")
        ' ReadElementString checks the name of the current element, so the five elements must come
        ' in exactly this order, which is the order WriteXml uses. Str writes the number with a
        ' period whatever the culture, while the implicit String-to-Single conversion below
        ' follows the current culture, and the text passes through ControlloSeparatoreDecimale
        ' between the two.
        Dim s As String = reader.ReadElementString("ValoreLimite")
        s = ControlloSeparatoreDecimale(s)
        _ValoreLimite = s
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' With On Error Resume Next a failed write is skipped and the next statement runs, so no
        ' error leaves this method.
        On Error Resume Next

        ' Under implicit conversion each enum is written as its underlying number, so the file
        ' holds "0" or "1" here rather than the member name.
        writer.WriteElementString("Classificazione", _Classificazione)
        writer.WriteElementString("Livello", _Livello)
        writer.WriteElementString("V", _V)
        writer.WriteElementString("GG", _GG)
        writer.WriteElementString("ValoreLimite", Str(_ValoreLimite))
    End Sub
    ''' <summary>
    ''' GG comes before V in the parameters, the reverse of their order in the XML.
    ''' </summary>
    Public Sub New(ByVal Classificazione As ENUM_CLASSIFICAZIONE, ByVal Livello As ENUM_LIVELLO, ByVal GG As ENUM_GG, ByVal V As ENUM_V, ByVal ValoreLimite As Single)
        _Classificazione = Classificazione
        _Livello = Livello
        _GG = GG
        _V = V
        _ValoreLimite = ValoreLimite
    End Sub
    Public Sub New()

    End Sub

End Class

''' <summary>
''' One limit value keyed by level and structure type. DammiULimitePiemonte returns the first entry
''' that matches both keys.
''' </summary>
Public Class clULimite_Piemonte_43_11965
    Implements IXmlSerializable
    Enum ENUM_LIVELLO
        Primo = 0
        Secondo = 1
    End Enum
    Enum ENUM_TIPOSTRUTTURA
        Opache_Verticali = 0
        Opache_Orizzontali = 1
        ChiusureTrasparentiValoreMedioVetroTelaio = 2
        ChiusureTrasparentiFronteStrada = 3
    End Enum
    Private _Livello As ENUM_LIVELLO
    Public Property Livello() As ENUM_LIVELLO
        Get
            Return _Livello
        End Get
        Set(ByVal value As ENUM_LIVELLO)
            _Livello = value
        End Set
    End Property
    Private _TipoStruttura As ENUM_TIPOSTRUTTURA
    Public Property TipoStruttura() As ENUM_TIPOSTRUTTURA
        Get
            Return _TipoStruttura
        End Get
        Set(ByVal value As ENUM_TIPOSTRUTTURA)
            _TipoStruttura = value
        End Set
    End Property
    Private _ValoreLimite As Single
    Public Property ValoreLimite() As Single
        Get
            Return _ValoreLimite
        End Get
        Set(ByVal value As Single)
            _ValoreLimite = value
        End Set
    End Property
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        ' The order here is Livello, TipoStruttura, ValoreLimite, the same order WriteXml uses,
        ' and the decimal value is handled the same way as in the other entry class.
        _Livello = reader.ReadElementString("Livello")
        _TipoStruttura = reader.ReadElementString("TipoStruttura")
        Dim s As String = reader.ReadElementString("ValoreLimite")
        s = ControlloSeparatoreDecimale(s)
        _ValoreLimite = s

    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteElementString("Livello", _Livello)
        writer.WriteElementString("TipoStruttura", _TipoStruttura)
        writer.WriteElementString("ValoreLimite", Str(_ValoreLimite))

    End Sub
    ''' <summary>
    ''' Going through the properties gives the same result as setting the fields directly, because
    ''' the setters only store the value.
    ''' </summary>
    Public Sub New(ByVal Livello As ENUM_LIVELLO, ByVal TipoStruttura As ENUM_TIPOSTRUTTURA, ByVal ValoreLimite As Single)
        Me.Livello = Livello
        Me.TipoStruttura = TipoStruttura
        Me.ValoreLimite = ValoreLimite
    End Sub
    Public Sub New()

    End Sub
End Class

''' <summary>
''' Holds both limit lists for one named table and owns their file: construct with a name, call Apri
''' to load, then query or add entries, and call Salva to write back.
''' </summary>
Public Class clLimiti_Piemonte_43_11965
    Private _CreaNuovo As Boolean
    Private _pathFileXML As String
    Public Property pathFileXML() As String
        Get
            Return _pathFileXML
        End Get
        Set(ByVal value As String)
            _pathFileXML = value
        End Set
    End Property
    Private _Nome As String
    Public Property Nome() As String
        Get
            Return _Nome
        End Get
        Set(ByVal value As String)
            _Nome = value
        End Set
    End Property

    Private _EtaGlimite1 As Single
    Public Property EtaGlimite1() As Single
        Get
            Return _EtaGlimite1
        End Get
        Set(ByVal value As Single)
            _EtaGlimite1 = value
        End Set
    End Property
    Private _EtaGlimite2 As Single
    Public Property EtaGlimite2() As Single
        Get
            Return _EtaGlimite2
        End Get
        Set(ByVal value As Single)
            _EtaGlimite2 = value
        End Set
    End Property
    Private _collEPhLimite As New List(Of clEphLimite_Piemonte_43_11965)
    Public Property collEPhLimite() As List(Of clEphLimite_Piemonte_43_11965)
        Get
            Return _collEPhLimite
        End Get
        Set(ByVal value As List(Of clEphLimite_Piemonte_43_11965))
            _collEPhLimite = value
        End Set
    End Property
    Private _collULimite As New List(Of clULimite_Piemonte_43_11965)
    Public Property collULimite() As List(Of clULimite_Piemonte_43_11965)
        Get
            Return _collULimite
        End Get
        Set(ByVal value As List(Of clULimite_Piemonte_43_11965))
            _collULimite = value
        End Set
    End Property

    ''' <summary>
    ''' The path is fixed here and the file is not read until Apri is called. For example, the name
    ''' "Piemonte" gives Limiti.Piemonte.xml inside Programma.Folder_LimitiXML.
    ''' </summary>
    Public Sub New(ByVal nome As String, Optional CreaNuovo As Boolean = False)
        _Nome = nome
        _CreaNuovo = CreaNuovo
        _pathFileXML = IO.Path.Combine(Programma.Folder_LimitiXML, "Limiti." & _Nome & ".xml")
    End Sub
    Public Sub AddULimite(ByVal item As clULimite_Piemonte_43_11965)
        Me.collULimite.Add(item)
    End Sub
    Public Sub AddEPiLimite(ByVal item As clEphLimite_Piemonte_43_11965)
        Me.collEPhLimite.Add(item)
    End Sub
    ''' <summary>
    ''' Searches in list order and returns on the first entry where all four keys are equal. It
    ''' returns 0.0 when nothing matches, so a missing combination and a stored zero look the same
    ''' to the caller.
    ''' </summary>
    Public Function DammiEpiLimitePiemonte(ByVal classificazione As clEphLimite_Piemonte_43_11965.ENUM_CLASSIFICAZIONE, ByVal livello As clEphLimite_Piemonte_43_11965.ENUM_LIVELLO, ByVal gg As clEphLimite_Piemonte_43_11965.ENUM_GG, ByVal V As clEphLimite_Piemonte_43_11965.ENUM_V) As Single
        For i As Integer = 0 To collEPhLimite.Count - 1
            If collEPhLimite.Item(i).Classificazione = classificazione And collEPhLimite.Item(i).Livello = livello And collEPhLimite.Item(i).GG = gg And collEPhLimite.Item(i).V = V Then
                Return collEPhLimite.Item(i).ValoreLimite
            End If
        Next

        Return 0.0
    End Function
    ''' <summary>
    ''' livello has the enum type of the other entry class, so both sides are compared as integers.
    ''' Both enums number Primo 0 and Secondo 1, so Secondo finds Secondo.
    ''' </summary>
    Public Function DammiULimitePiemonte(ByVal livello As clEphLimite_Piemonte_43_11965.ENUM_LIVELLO, ByVal TipoStruttura As clULimite_Piemonte_43_11965.ENUM_TIPOSTRUTTURA) As Single
        For i As Integer = 0 To collULimite.Count - 1
            If CInt(collULimite.Item(i).Livello) = CInt(livello) And collULimite.Item(i).TipoStruttura = TipoStruttura Then
                Return collULimite.Item(i).ValoreLimite
            End If
        Next

        Return 0.0
    End Function
    ''' <summary>
    ''' Overwrites the file. If the writer cannot be created, an error is raised to the caller and
    ''' nothing is written.
    ''' </summary>
    Public Sub Salva()

        Dim fs As New IO.StreamWriter(_pathFileXML)
        Dim writer As New XmlTextWriter(fs)

        ' Any error inside WriteXml is skipped there and not raised here. The writer is closed
        ' before the underlying stream so that its buffered output reaches the file.
        WriteXml(writer)
        writer.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' A missing file returns with the object unchanged. Otherwise the entries read are appended to
    ''' the current lists, so calling Apri on an object that already holds entries adds them a
    ''' second time.
    ''' </summary>
    Public Sub Apri()

        Dim fs As New IO.FileInfo(_pathFileXML)
        If fs.Exists = False Then
            Exit Sub
        End If
        Dim rs As New IO.StreamReader(_pathFileXML)
        Dim reader As New XmlTextReader(rs)
        ' With no resolver, external references such as a DTD named in the file are not fetched.
        reader.XmlResolver = Nothing

        ' The reader and the stream are closed whether ReadXml finishes or throws, and any
        ' exception still reaches the caller.
        Try
            ReadXml(reader)
        Finally
            reader.Close()
            rs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Has the same shape as IXmlSerializable.GetSchema, although this class does not implement
    ''' that interface.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)

        ' ReadStartElement first moves past the XML declaration to the root element. The name read
        ' next replaces _Nome, but the file path built in the constructor stays as it was.
        reader.ReadStartElement("Limiti")
        _Nome = reader.ReadElementString("Nome")
        Dim s As String = reader.ReadElementString("EtaGlimite1")
        s = ControlloSeparatoreDecimale(s)
        _EtaGlimite1 = s
        s = reader.ReadElementString("EtaGlimite2")
        s = ControlloSeparatoreDecimale(s)
        _EtaGlimite2 = s

        ' Each loop runs while the current element has its name. All EPiLimite elements must
        ' therefore come before all ULimite elements, as WriteXml writes them, and any other
        ' element left behind makes the final ReadEndElement fail.
        Do While reader.Name = "EPiLimite"
            Dim LimEpi As New clEphLimite_Piemonte_43_11965
            ' The wrapper element is opened and closed here, and the entry class reads only the
            ' elements inside it.
            reader.ReadStartElement("EPiLimite")
            LimEpi.ReadXml(reader)
            reader.ReadEndElement()
            _collEPhLimite.Add(LimEpi)
            LimEpi = Nothing
        Loop
        Do While reader.Name = "ULimite"
            Dim LimU As New clULimite_Piemonte_43_11965
            reader.ReadStartElement("ULimite")
            LimU.ReadXml(reader)
            reader.ReadEndElement()
            _collULimite.Add(LimU)
            LimU = Nothing
        Loop

        reader.ReadEndElement()
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next

        ' The layout mirrors ReadXml: declaration, the Limiti root, Nome and the two decimal
        ' values, then all EPiLimite wrappers followed by all ULimite wrappers.
        writer.WriteStartDocument()
        writer.WriteStartElement("Limiti")
        writer.WriteElementString("Nome", _Nome)
        writer.WriteElementString("EtaGlimite1", Str(_EtaGlimite1))
        writer.WriteElementString("EtaGlimite2", Str(_EtaGlimite2))

        For i As Integer = 0 To _collEPhLimite.Count - 1
            writer.WriteStartElement("EPiLimite")
            _collEPhLimite(i).WriteXml(writer)
            writer.WriteEndElement()
        Next
        For i As Integer = 0 To _collULimite.Count - 1
            writer.WriteStartElement("ULimite")
            _collULimite(i).WriteXml(writer)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()
    End Sub

End Class
#End Region
