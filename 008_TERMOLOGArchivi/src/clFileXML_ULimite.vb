' Holds one limit value keyed by an ANNO period, a climatic zone and a structure type. It is
' serialised as the children Anno, ZonaClimatica, TipoStruttura and ValoreLimite inside each
' ULimite element written by clLimiti, and ReadXml and WriteXml must keep this order in step.
' clLimiti looks these values up either by all three keys or by zone and type alone.
Imports System.Xml.Serialization

Public Class clFileXML_ULimite
    Implements IXmlSerializable
    Public Enum ENUM_ANNO
        Dal1Gennaio2006
        Dal1Gennaio2008
        Dal1Gennaio2010
    End Enum
    ''' <summary>
    ''' Members start at 5, so zone A is stored as 5 and F as 10. A stored number outside 5 to 10
    ''' converts to a value that matches no member.
    ''' </summary>
    Public Enum ENUM_ZONACLIMATICA
        A = 5
        B = 6
        C = 7
        D = 8
        E = 9
        F = 10
    End Enum

    ''' <summary>
    ''' Members are numbered from 0 in declaration order and written as those numbers. Inserting or
    ''' reordering a member shifts every later number and changes how existing files read back.
    ''' </summary>
    Public Enum ENUM_TIPOSTRUTTURA
        Opache_Verticali
        Coperture
        Pavimenti
        ChiusureTraspComprensiveInfissi
        Vetri
        ChiusureTrasparenti_MinoreVenticinque
        ChiusureTrasparenti_MaggioreVenticinque
        Vetri_MinoreVenticinque
        Vetri_MaggioreVenticinque
    End Enum
    Private _Anno As ENUM_ANNO
    Private _ZonaClimatica As ENUM_ZONACLIMATICA
    Private _TipoStruttura As ENUM_TIPOSTRUTTURA
    Private _ValoreLimite As Single
    Public Property Anno() As ENUM_ANNO
        Get
            Return _Anno
        End Get
        Set(ByVal value As ENUM_ANNO)
            _Anno = value
        End Set
    End Property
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
    ''' Reads in the same order WriteXml writes. With On Error Resume Next, a missing element or
    ''' unconvertible text leaves its field as it was, which on a new instance is 0 for every key,
    ''' including ZonaClimatica, where 0 is not a member.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        _Anno = reader.ReadElementString("Anno")
        _ZonaClimatica = reader.ReadElementString("ZonaClimatica")
        _TipoStruttura = reader.ReadElementString("TipoStruttura")
        Dim ValoreLimite As String = reader.ReadElementString("ValoreLimite")
        ValoreLimite = ControlloSeparatoreDecimale(ValoreLimite)

        _ValoreLimite = ValoreLimite

    End Sub
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteElementString("Anno", _Anno)
        writer.WriteElementString("ZonaClimatica", _ZonaClimatica)
        writer.WriteElementString("TipoStruttura", _TipoStruttura)
        writer.WriteElementString("ValoreLimite", Str(_ValoreLimite))

    End Sub

    Sub New(ByVal anno As ENUM_ANNO, ByVal ZonaClimatica As ENUM_ZONACLIMATICA, TipoStruttura As ENUM_TIPOSTRUTTURA, ValoreLimite As Single)
        Me.Anno = anno
        Me.TipoStruttura = TipoStruttura
        Me.ZonaClimatica = ZonaClimatica
        Me.ValoreLimite = ValoreLimite
    End Sub

    Public Sub New()
    End Sub
End Class
