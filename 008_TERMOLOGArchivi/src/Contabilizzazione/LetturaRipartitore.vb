' Stores heat-cost-allocator readings (two reading values, an L2N value, a new-device flag, unit
' cost, expense, Ur and a reading date), each keyed by a GUID generated at construction. It also
' keeps a list of these readings with lookup and removal by GUID, element-wise cloning and
' hand-written XML. Readings have two XML forms: XmlSerializer uses the short names l1 to l11,
' while ReadXml/WriteXml use long element names in a fixed order. The list's ReadXml/WriteXml wrap
' the items in a LettureRipartitori element and hand each item to its own method in turn.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Contabilizzazione.LetturaContatoreCalore
Imports RensaTra

Namespace Contabilizzazione
<Serializable(), XmlRoot("LetturaRipartitore")> _
Public Class LetturaRipartitore
    Implements ICloneable
    Private _DataLettura As Date
    Private _CodiceRipartitore As String
    Private _GUIDCorpoScaldante As String
    Private _GUID As String
    Private _Ur As Double
    Private _CostoUnitario As Double
    Private _Spesa As Double
    Private _L1 As Double
    Private _L2 As Double
    Private _NuovoContatore As Boolean
    Private _L2N As Double
    ''' <summary>
    ''' The l1…l11 names apply only under XmlSerializer; ReadXml/WriteXml use the long names, so a
    ''' document written one way cannot be read the other way.
    ''' </summary>
    <XmlElement("l1")> Public Property DataLettura() As Date
        Get
            Return _DataLettura
        End Get
        Set(value As Date)
            _DataLettura = value
        End Set
    End Property
    <XmlElement("l2")> Public Property CodiceRipartitore() As String
        Get
            Return _CodiceRipartitore
        End Get
        Set(value As String)
            _CodiceRipartitore = value
        End Set
    End Property
    <XmlElement("l3")> Public Property GUIDCorpoScaldante() As String
        Get
            Return _GUIDCorpoScaldante
        End Get
        Set(value As String)
            _GUIDCorpoScaldante = value
        End Set
    End Property
    <XmlElement("l4")> Public Property GUID() As String
        Get
            Return _GUID
        End Get
        Set(ByVal Value As String)
            _GUID = Value
        End Set
    End Property
    <XmlElement("l5")> Public Property Ur() As Double
        Get
            Return _Ur
        End Get
        Set(value As Double)
            _Ur = value
        End Set
    End Property
    <XmlElement("l6")> Public Property CostoUnitario() As Double
        Get
            Return _CostoUnitario
        End Get
        Set(value As Double)
            _CostoUnitario = value
        End Set
    End Property
    <XmlElement("l7")> Public Property Spesa() As Double
        Get
            Return _Spesa
        End Get
        Set(value As Double)
            _Spesa = value
        End Set
    End Property
    <XmlElement("l8")> Public Property L1() As Double
        Get
            Return _L1
        End Get
        Set(value As Double)
            _L1 = value
        End Set
    End Property
    <XmlElement("l9")> Public Property L2() As Double
        Get
            Return _L2
        End Get
        Set(value As Double)
            _L2 = value
        End Set
    End Property
    <XmlElement("l10")> Public Property NuovoContatore() As Boolean
        Get
            Return _NuovoContatore
        End Get
        Set(value As Boolean)
            _NuovoContatore = value
        End Set
    End Property
    <XmlElement("l11")> Public Property L2N() As Double
        Get
            Return _L2N
        End Get
        Set(value As Double)
            _L2N = value
        End Set
    End Property

    ''' <summary>
    ''' Reads in exactly the order WriteXml writes. ReadElementString(name) throws when the next
    ''' element has another name; On Error Resume Next then skips that assignment, so the property
    ''' keeps its value and reading goes on from wherever the reader stands.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "LetturaRipartitore" Then
            reader.ReadStartElement("LetturaRipartitore")
            GUID = reader.ReadElementString("GUID")
            GUIDCorpoScaldante = reader.ReadElementString("GUIDCorpoScaldante")
            CodiceRipartitore = reader.ReadElementString("CodiceRipartitore")
            ' Val always takes '.' as the decimal mark and skips leading blanks. This matches Str,
            ' which writes 2.5 as " 2.5", so numbers round-trip whatever the current culture.
            L1 = Val(reader.ReadElementString("L1"))
            L2 = Val(reader.ReadElementString("L2"))
            L2N = Val(reader.ReadElementString("L2N"))
            NuovoContatore = CBool(reader.ReadElementString("NuovoContatore"))
            Spesa = Val(reader.ReadElementString("Spesa"))
            CostoUnitario = Val(reader.ReadElementString("CostoUnitario"))
            Ur = Val(reader.ReadElementString("Ur"))
            ' CDate yields a date of unspecified kind, which ToLocalTime treats as UTC. At UTC+1,
            ' 10:00 local is written as 09:00 and read back as 10:00. The text itself comes from
            ' implicit Date-to-String conversion and CDate, both of which follow the current
            ' culture.
            DataLettura = CDate(reader.ReadElementString("DataLettura")).ToLocalTime
            reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(ByVal writer As Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("LetturaRipartitore")
        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("GUIDCorpoScaldante", GUIDCorpoScaldante)
        writer.WriteElementString("CodiceRipartitore", CodiceRipartitore)
        writer.WriteElementString("L1", Str(L1))
        writer.WriteElementString("L2", Str(L2))
        writer.WriteElementString("L2N", Str(L2N))
        ' The Boolean is converted implicitly to "True" or "False", which CBool accepts when
        ' reading.
        writer.WriteElementString("NuovoContatore", NuovoContatore)
        writer.WriteElementString("Spesa", Str(Spesa))
        writer.WriteElementString("CostoUnitario", Str(CostoUnitario))
        writer.WriteElementString("Ur", Str(Ur))
        writer.WriteElementString("DataLettura", Me.DataLettura.ToUniversalTime)
        writer.WriteEndElement()
    End Sub
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' The clone is whatever Serializzatore.Clone returns for this exact type.
        Return Serializzatore.Serializzatore.Clone(Me, GetType(TERMOLOG.Archivi.Contabilizzazione.LetturaRipartitore))
    End Function
    ''' <summary>
    ''' Every new reading gets its own GUID, so Find can tell readings apart. DataLettura and Ur
    ''' keep their type defaults.
    ''' </summary>
    Public Sub New()
        GUID = System.Guid.NewGuid.ToString
        GUIDCorpoScaldante = ""
        L1 = 0
        L2 = 0
        NuovoContatore = False
        L2N = 0
        Spesa = 0
        CostoUnitario = 0
        CodiceRipartitore = ""
    End Sub
End Class
<Serializable(), XmlRoot("Letture")> _
Public Class LettureRipartitori
    Inherits System.Collections.Generic.List(Of LetturaRipartitore)
    Implements System.ICloneable
    Public Sub Add(ByVal item As LetturaRipartitore)
        MyBase.Add(item)
    End Sub
    Default Public Shadows Property Item(ByVal index As Integer) As LetturaRipartitore
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal Value As LetturaRipartitore)
            MyBase.Item(index) = Value
        End Set
    End Property
    Public Shadows Function Remove(ByVal item As LetturaRipartitore) As Boolean
        Return MyBase.Remove(item)
    End Function
    ''' <summary>
    ''' Linear scan with an exact, case-sensitive comparison; the first match wins, so a later entry
    ''' with a duplicate GUID is never returned. Returns Nothing when no entry matches.
    ''' </summary>
    Public Function Find(ByVal GUID As String) As LetturaRipartitore
        Dim m As Integer
        For m = 0 To MyBase.Count - 1
            If MyBase.Item(m).GUID = GUID Then
                Return MyBase.Item(m)
            End If
        Next
        Return Nothing
    End Function
    Public Shadows Sub Remove(ByVal indice As Integer)
        ' An out-of-range index raises an error that is suppressed here, leaving the list
        ' unchanged.
        On Error Resume Next
        Me.Remove(MyBase.Item(indice))
    End Sub
    Public Shadows Sub Remove(ByVal GUID As String)
        ' For an unknown GUID, Find returns Nothing, and removing Nothing only drops an entry if
        ' the list holds a Nothing entry.
        On Error Resume Next
        Me.Remove(Find(GUID))
    End Sub
    ''' <summary>
    ''' Acts only when the reader is on LettureRipartitori. Items are appended to the existing
    ''' contents, one per consecutive LetturaRipartitore element; the end tag is consumed only if
    ''' the reader is on it.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "LettureRipartitori" Then
            reader.ReadStartElement("LettureRipartitori")
            While reader.Name = "LetturaRipartitore"
                Dim L As New LetturaRipartitore
                L.ReadXml(reader)
                Me.Add(L)
            End While
            If reader.Name = "LettureRipartitori" Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(ByVal writer As Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("LettureRipartitori")
        For k As Integer = 0 To MyBase.Count - 1
            MyBase.Item(k).WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' Fills a new list, in the same order, with each element's Clone result instead of the
        ' element itself.
        Dim LL As New LettureRipartitori
        For Each l As LetturaRipartitore In Me
            LL.Add(l.Clone)
        Next
        Return LL
    End Function
End Class
End Namespace
