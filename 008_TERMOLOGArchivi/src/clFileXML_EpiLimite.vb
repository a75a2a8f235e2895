' Holds one limit value keyed by an ANNO period, a classification, an SsuV band and a GG band, and
' reads or writes it as child elements inside the EPiLimite wrapper that clLimiti opens and
' closes. ReadXml and WriteXml share the element order Anno, Classificazione, SsuV, GG,
' ValoreLimite, and it must stay identical because each read expects the next named element.
' clLimiti.DammiEpiLimite matches all four keys exactly to pick the value. Enum keys are stored as
' their underlying numbers through implicit conversion.
Imports System.Xml.Serialization

Public Class clFileXML_EpiLimite
    Implements IXmlSerializable
    Public Enum ENUM_ANNO
        FinoAl2007
        Dal1Gennaio2008
        Dal1Gennaio2010
    End Enum
    Public Enum ENUM_CLASSIFICAZIONE
        E1
        AltriEdifici
    End Enum

    Public Enum ENUM_SsuV
        Minore02
        Minore09
    End Enum
    ''' <summary>
    ''' Starts at 1 rather than 0, so GG._900 is written as 3 and GG.Maggiore3000 as 10.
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
    Private _Anno As ENUM_ANNO
    Private _Classificazione As ENUM_CLASSIFICAZIONE
    Private _SsuV As ENUM_SsuV
    Private _GG As ENUM_GG
    Private _ValoreLimite As Single
    Public Property Anno() As ENUM_ANNO
        Get
            Return _Anno
        End Get
        Set(ByVal value As ENUM_ANNO)
            _Anno = value
        End Set
    End Property
    Public Property Classificazione() As ENUM_CLASSIFICAZIONE
        Get
            Return _Classificazione
        End Get
        Set(ByVal value As ENUM_CLASSIFICAZIONE)
            _Classificazione = value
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
    ''' The enum fields receive the element text through an implicit numeric conversion, so the text
    ''' must be the number WriteXml wrote, not the member name. A bad or missing value leaves the
    ''' field unchanged because of On Error Resume Next.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        _Anno = reader.ReadElementString("Anno")
        _Classificazione = reader.ReadElementString("Classificazione")
        _SsuV = reader.ReadElementString("SsuV")
        _GG = reader.ReadElementString("GG")
        Dim ValoreLimite As String = reader.ReadElementString("ValoreLimite")
        ValoreLimite = ControlloSeparatoreDecimale(ValoreLimite)

        _ValoreLimite = ValoreLimite

    End Sub
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteElementString("Anno", _Anno)
        writer.WriteElementString("Classificazione", _Classificazione)
        writer.WriteElementString("SsuV", _SsuV)
        writer.WriteElementString("GG", _GG)
        ' Str always uses a period and adds a leading space for non-negative values. ReadXml sends
        ' the text through ControlloSeparatoreDecimale before the implicit conversion back to
        ' Single.
        writer.WriteElementString("ValoreLimite", Str(_ValoreLimite))

    End Sub

    Sub New(ByVal anno As ENUM_ANNO, ByVal classificazione As ENUM_CLASSIFICAZIONE, SsuV As ENUM_SsuV, GG As ENUM_GG, ValoreLimite As Single)
        Me.Anno = anno
        Me.Classificazione = classificazione
        Me.SsuV = SsuV
        Me.GG = GG
        Me.ValoreLimite = ValoreLimite
    End Sub

    Public Sub New()
    End Sub
End Class
