' Holds one limit value keyed by a table code, an SsuV band and a GG band, and converts it to and
' from a fixed run of child XML elements. clLimiti_EmiliaRomagna creates one of these inside each
' EPiLimite element and calls ReadXml or WriteXml on it. Both methods must use the same element
' order: Tabella, SsuV, GG, ValoreLimite. The enum keys pass through VB's implicit numeric
' conversion, so they are stored as their underlying numbers.
Imports System.Xml.Serialization

Public Class clEpiLimite_EmiliaRomagna
    Implements IXmlSerializable
    Public Enum ENUM_TABELLA
        Tabella_A1
        Tabella_A2
        Tabella_A3
        Tabella_A4
    End Enum
    Public Enum ENUM_SsuV
        Minore02
        Maggiore07
        Maggiore09
    End Enum
    ''' <summary>
    ''' Numbering starts at 1, so the XML holds 1 to 10, and a stored 0 would convert to a value
    ''' that matches no member.
    ''' </summary>
    Public Enum ENUM_GG
        Minore600 = 1
        _601 = 2
        _900 = 3
        _901 = 4
        _1400 = 5
        _1401 = 6
        _2100 = 7
        _2101 = 8
        _3000 = 9
        Maggiore3000 = 10
    End Enum
    Private _Tabella As ENUM_TABELLA
    Private _SsuV As ENUM_SsuV
    Private _GG As ENUM_GG
    Private _ValoreLimite As Single
    Public Property Tabella() As ENUM_TABELLA
        Get
            Return _Tabella
        End Get
        Set(ByVal value As ENUM_TABELLA)
            _Tabella = value
        End Set
    End Property

    Public Property SsuV() As ENUM_SsuV
        Get
            Return _SsuV
        End Get
        Set(ByVal value As ENUM_SsuV)
            _SsuV = value
        End Set
    End Property
    Public Property GG() As ENUM_GG
        Get
            Return _GG
        End Get
        Set(ByVal value As ENUM_GG)
            _GG = value
        End Set
    End Property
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


    ''' <summary>
    ''' Each ReadElementString needs the named element at the current position. Under On Error
    ''' Resume Next, a missing element or text that cannot be converted leaves that field as it was,
    ''' and reading goes on with the next statement.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        _Tabella = reader.ReadElementString("Tabella")
        _SsuV = reader.ReadElementString("SsuV")
        _GG = reader.ReadElementString("GG")
        Dim ValoreLimite As String = reader.ReadElementString("ValoreLimite")
        ValoreLimite = ControlloSeparatoreDecimale(ValoreLimite)

        _ValoreLimite = ValoreLimite

    End Sub
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteElementString("Tabella", _Tabella)
        writer.WriteElementString("SsuV", _SsuV)
        writer.WriteElementString("GG", _GG)
        ' Str writes a period as the decimal separator whatever the current culture, with a
        ' leading space for non-negative values. ReadXml passes the text through
        ' ControlloSeparatoreDecimale before converting it back.
        writer.WriteElementString("ValoreLimite", Str(_ValoreLimite))

    End Sub

    Sub New(Tabella As ENUM_TABELLA, SsuV As ENUM_SsuV, GG As ENUM_GG, ValoreLimite As Single)
        _Tabella = Tabella
        _GG = GG
        _SsuV = SsuV
        _ValoreLimite = ValoreLimite
    End Sub

    Public Sub New()
    End Sub
End Class
