' Holds one limit value keyed by climatic zone and structure type, and reads or writes it as the
' ZonaClimatica, TipoStruttura and ValoreLimite children of a ULimite element managed by
' clLimiti_EmiliaRomagna. Both enums pass through implicit numeric conversion, so zone C is
' written as 7 and Coperture as 1.
Imports System.Xml.Serialization

Public Class clULimite_EmiliaRomagna
    Implements IXmlSerializable
    Public Enum ENUM_ZONACLIMATICA
        A = 5
        B = 6
        C = 7
        D = 8
        E = 9
        F = 10
    End Enum
    ''' <summary>
    ''' Numbered 0 to 4 in declaration order. Reordering or inserting members changes how existing
    ''' files map back.
    ''' </summary>
    Public Enum ENUM_TIPOSTRUTTURA
        Opache_Verticali
        Coperture
        Pavimenti
        ChiusureTraspComprensiveInfissi
        Vetri
    End Enum
    Private _ZonaClimatica As ENUM_ZONACLIMATICA
    Private _TipoStruttura As ENUM_TIPOSTRUTTURA
    Private _ValoreLimite As Single
    Public Property ZonaClimatica() As ENUM_ZONACLIMATICA
        Get
            Return _ZonaClimatica
        End Get
        Set(ByVal value As ENUM_ZONACLIMATICA)
            _ZonaClimatica = value
        End Set
    End Property
    Public Property TipoStruttura() As ENUM_TIPOSTRUTTURA
        Get
            Return _TipoStruttura
        End Get
        Set(ByVal value As ENUM_TIPOSTRUTTURA)
            _TipoStruttura = value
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
    ''' Must read in the order WriteXml writes. A missing or unconvertible element leaves its field
    ''' unchanged because of On Error Resume Next, so on a new instance ZonaClimatica stays 0, which
    ''' matches no zone.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        _ZonaClimatica = reader.ReadElementString("ZonaClimatica")
        _TipoStruttura = reader.ReadElementString("TipoStruttura")
        Dim ValoreLimite As String = reader.ReadElementString("ValoreLimite")
        ValoreLimite = ControlloSeparatoreDecimale(ValoreLimite)

        _ValoreLimite = ValoreLimite

    End Sub
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteElementString("ZonaClimatica", _ZonaClimatica)
        writer.WriteElementString("TipoStruttura", _TipoStruttura)
        ' Str writes a period whatever the culture, with a leading space for non-negative numbers.
        ' The text goes through ControlloSeparatoreDecimale on reading.
        writer.WriteElementString("ValoreLimite", Str(_ValoreLimite))

    End Sub

    Sub New(ZonaClimatica As ENUM_ZONACLIMATICA, TipoStruttura As ENUM_TIPOSTRUTTURA, ValoreLimite As Single)
        _ZonaClimatica = ZonaClimatica
        Me.TipoStruttura = TipoStruttura
        Me.ValoreLimite = ValoreLimite
    End Sub

    Public Sub New()
    End Sub
End Class
