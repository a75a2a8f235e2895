' Holds one transmittance limit row, keyed by relation type, year column, climatic zone and
' structure type, and reads or writes it as five XML elements in a fixed order. Two shared methods
' decide which year column a project uses. DataDiscriminante_PerColonnaLimiti gives the cutoff
' date, and Anno_PerColonnaLimiti combines it with the nearly zero-energy rule to give 2015 or
' 2021. clLimiti_Legge90 wraps each row in a ULimite element and calls ReadXml and WriteXml on it.
Imports System.Xml
Imports System.Xml.Serialization
Public Class clFileXML_ULimite_Legge90
    Implements IXmlSerializable

    ''' <summary>
    ''' The cutoff is the last day of 2020 with no project or for renovation. For new construction
    ''' it is the end of 2016 for public Emilia-Romagna buildings, the end of 2018 for other public
    ''' buildings and for private Emilia-Romagna ones, and the end of 2020 for other private ones.
    ''' </summary>
    Public Shared Function DataDiscriminante_PerColonnaLimiti(ByVal progettoCorrente As clProgetto) As Date
        On Error Resume Next
        If progettoCorrente Is Nothing Then
            Return New Date(2020, 12, 31)
        End If

        'data dalla quale entrano in vigore i limiti legge 90 del 2016
        If progettoCorrente.TipoIntervento_PerULimite_Legge90 = clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Nuova_Costruzione Then
            ''NEW 16-09-2020  DATE DIVERSE REGIONALI
            If progettoCorrente.EdificioPubblico Then
                If progettoCorrente.IsEmiliaRomagna Then
                    Return New Date(2016, 12, 31)
                Else
                    Return New Date(2018, 12, 31)
                End If
            Else
                If progettoCorrente.IsEmiliaRomagna Then
                    Return New Date(2018, 12, 31)
                Else
                    Return New Date(2020, 12, 31)
                End If
            End If
        Else
            Return New Date(2020, 12, 31)
        End If
    End Function

    ''' <summary>
    ''' Mirrors the column choice in LimitiENormative.ritornaU_LEGGE90, but tests the project's
    ''' DataDIA instead of a passed date and returns a year number. No project gives 2015, unlike
    ''' ritornaU_LEGGE90, which then compares its date against the 2020 cutoff; a change to one rule
    ''' needs the same change in the other.
    ''' </summary>
    Public Shared Function Anno_PerColonnaLimiti(ByVal progettoCorrente As clProgetto) As Integer
        On Error Resume Next
        If progettoCorrente Is Nothing Then
            Return 2015
        End If

        If (progettoCorrente.SoloCERTIFICAZIONE = False) And (progettoCorrente.EdificioEnergiaQuasiZero = True) Then
            Return 2021
        End If

        Dim dataDiscriminante As Date = DataDiscriminante_PerColonnaLimiti(progettoCorrente)
        If progettoCorrente.DataDIA <= dataDiscriminante Then
            Return 2015
        End If

        Return 2021
    End Function

    Public Enum ENUM_TIPOLOGIARELAZIONE As Integer
        Nuova_Costruzione = 0
        Riqualificazione_energetica = 1
    End Enum

    Public Enum ENUM_ANNO As Integer
        Dal1Gennaio2015 = 0
        Dal1Gennaio2019_2021 = 1
    End Enum


    Private _TipologiaRelazione As ENUM_TIPOLOGIARELAZIONE
    Private _Anno As ENUM_ANNO
    Private _ZonaClimatica As ENUM_ZONACLIMATICA
    Private _TipoStruttura As ENUM_TIPOSTRUTTURA
    Private _ValoreLimite As Single

    ''' <summary>
    ''' Values start at 5; ritornaU_LEGGE90 adds 5 to a zone number from 0 to 5 to reach them, and
    ''' these numbers are what WriteXml stores.
    ''' </summary>
    Public Enum ENUM_ZONACLIMATICA As Integer
        A = 5
        B = 6
        C = 7
        D = 8
        E = 9
        F = 10
    End Enum
    ''' <summary>
    ''' Values 0 to 3 line up with U_QUALE_STRUTTURA_Legge90 minus 2; ChiusureTecniche and
    ''' OpacheOrizzontali have no counterpart there.
    ''' </summary>
    Public Enum ENUM_TIPOSTRUTTURA As Integer
        Opache_Verticali = 0
        Coperture = 1
        Pavimenti = 2
        ChiusureTraspComprensiveInfissi = 3
        ChiusureTecniche = 4
        ' named by 021's user-limits window (frmLimitiPersonalizzati)
        OpacheOrizzontali = 5
    End Enum

    Public Property TipologiaRelazione() As ENUM_TIPOLOGIARELAZIONE
        Get
            Return _TipologiaRelazione
        End Get
        Set(ByVal value As ENUM_TIPOLOGIARELAZIONE)
            _TipologiaRelazione = value
        End Set
    End Property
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
    ''' Reads the five child elements in the order WriteXml writes them, converting the text
    ''' implicitly into the enum fields. Under On Error Resume Next, a missing or unreadable element
    ''' leaves that field unchanged and reading goes on.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        _TipologiaRelazione = reader.ReadElementString("TipologiaRelazione")
        _Anno = reader.ReadElementString("Anno")
        _ZonaClimatica = reader.ReadElementString("ZonaClimatica")
        _TipoStruttura = reader.ReadElementString("TipoStruttura")

        Dim valoreLetto As String = reader.ReadElementString("ValoreLimite")
        ' Str writes a period and a leading space for non-negative numbers whatever the culture,
        ' while CDbl follows the current culture, so the text goes through
        ' ClGlobal.ControlloSeparatoreDecimale first.
        valoreLetto = ClGlobal.ControlloSeparatoreDecimale(valoreLetto)

        _ValoreLimite = CDbl(valoreLetto)
    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        ' Enum fields are written as their underlying numbers, for example ZonaClimatica C as 7,
        ' which ReadXml converts back.
        writer.WriteElementString("TipologiaRelazione", _TipologiaRelazione)
        writer.WriteElementString("Anno", _Anno)
        writer.WriteElementString("ZonaClimatica", _ZonaClimatica)
        writer.WriteElementString("TipoStruttura", _TipoStruttura)
        writer.WriteElementString("ValoreLimite", Str(_ValoreLimite))
    End Sub

    Public Sub New(ByVal _TipologiaRelazione_ As ENUM_TIPOLOGIARELAZIONE, ByVal _Anno_ As ENUM_ANNO,
                   ByVal _ZonaClimatica_ As ENUM_ZONACLIMATICA, ByVal _TipoStruttura_ As ENUM_TIPOSTRUTTURA, ByVal _ValoreLimite_ As Single)
        On Error Resume Next
        Me.TipologiaRelazione = _TipologiaRelazione_
        Me.Anno = _Anno_
        Me.ZonaClimatica = _ZonaClimatica_
        Me.TipoStruttura = _TipoStruttura_
        Me.ValoreLimite = _ValoreLimite_
    End Sub
    Public Sub New()

    End Sub
End Class
