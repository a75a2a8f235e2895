' Data classes that hold the results of regulatory checks for building elements, one instance per
' checked element: thermal inertia, phase shift and attenuation, the ggl_sh window values, Cip,
' and transmittance U. The ggl_sh, Cip and U classes write and read themselves as one XML element
' each. Their short attribute names must agree between WriteXml and ReadXml for saved data to load
' back. Numbers are written with Str and read back with Val, so they use a '.' decimal separator
' whatever the culture. clElementoVerifica_UMedia adds sums from which it derives an average
' corrected U.
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Manutenzione_on_demand.Allegati

#Region "clElementoVerifica_InerziaTermica"
''' <summary>
''' Result strings default to "-" until a check fills them in; with no IXmlSerializable, it relies
''' on default serialization of its public fields.
''' </summary>
<Serializable()> Public Class clElementoVerifica_InerziaTermica
    Public Descrizione As String
    Public tipoOpaca As E_TIPOOPACA_INERZIATERMICA

    Public Massa As String = "-"
    Public MassaLimite As String = "-"
    Public VerificaMassa As String = "-"

    Public Y As String = "-"
    Public Ylimite As String = "-"
    Public VerificaY As String = "-"

    Public Verifica As String
    Public Sub New()

    End Sub
End Class

#End Region

#Region "clElementoVerifica_Sfasamento_Milano"
''' <summary>
''' Holds the check's two values as Double plus a free Tag string, with no custom XML handling.
''' </summary>
<Serializable()> Public Class clElementoVerifica_Sfasamento_Milano
    Public Descrizione As String
    Public Sfasamento_dbl As Double
    Public Attenuazione_dbl As Double
    Public Tag As String

    Public Sub New()

    End Sub
End Class
#End Region

#Region "clElementoVerifica_Finestre_ggl_sh"
<Serializable()> Public Class clElementoVerifica_Finestre_ggl_sh
    Implements IXmlSerializable

    Public Descrizione As String
    Public ggl_sh_dbl As Double
    Public ggl_shLimite_dbl As Double
    Public esposizione As String

    ''' <summary>
    ''' Computed from esposizione on each read and not written to XML, so it follows whatever
    ''' exposure was loaded.
    ''' </summary>
    Public ReadOnly Property Direzione_Nord As Boolean
        Get
            Return clDispersione_11300.IsDirezioneNord(esposizione)
        End Get
    End Property
    Public Verifica, Tag As String

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Reads only when positioned on an "elggl" element, otherwise leaves the reader unmoved.
    ''' ReadStartElement consumes an empty element entirely, and the following check consumes a
    ''' separate end tag, so both element forms are accepted.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "elggl" Then
            Descrizione = reader.GetAttribute("d")
            ggl_sh_dbl = Val(reader.GetAttribute("g"))
            ggl_shLimite_dbl = Val(reader.GetAttribute("g2"))
            esposizione = reader.GetAttribute("e")
            Tag = reader.GetAttribute("t")
            Verifica = reader.GetAttribute("v")
            reader.ReadStartElement("elggl")
            If reader.Name = "elggl" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("elggl")
        writer.WriteAttributeString("d", Descrizione)
        ' Str always uses '.' as the decimal separator and puts a leading space before
        ' non-negative numbers, which Val skips when reading.
        writer.WriteAttributeString("g", Str(ggl_sh_dbl))
        writer.WriteAttributeString("g2", Str(ggl_shLimite_dbl))
        writer.WriteAttributeString("e", esposizione)
        writer.WriteAttributeString("t", Tag)
        writer.WriteAttributeString("v", Verifica)
        writer.WriteEndElement()

    End Sub
    ''' <summary>
    ''' Returning Nothing from GetSchema is the usual IXmlSerializable convention when no schema is
    ''' supplied.
    ''' </summary>
    Function GetSchema() As Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
End Class
#End Region

#Region "clElementoVerifica_Cip"
<Serializable()> Public Class clElementoVerifica_Cip
    Implements IXmlSerializable

    Public Descrizione As String
    Public TipoEVerso As String
    Public Cip As Double
    ''' <summary>
    ''' -10 is the initial limit value before any value is assigned or read from XML.
    ''' </summary>
    Public Ciplimite As Double = -10
    Public Verifica As String
    Public Sub New()

    End Sub
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "elCip" Then
            ' Val reads '.' decimals regardless of culture and returns 0 for a missing attribute.
            Cip = Val(reader.GetAttribute("c"))
            Ciplimite = Val(reader.GetAttribute("cl"))
            Descrizione = reader.GetAttribute("d")
            TipoEVerso = reader.GetAttribute("tv")
            Verifica = reader.GetAttribute("v")
            reader.ReadStartElement("elCip")
            If reader.Name = "elCip" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("elCip")
        writer.WriteAttributeString("c", Str(Cip))
        writer.WriteAttributeString("cl", Str(Ciplimite))
        writer.WriteAttributeString("d", Descrizione)
        writer.WriteAttributeString("tv", TipoEVerso)
        writer.WriteAttributeString("v", Verifica)
        writer.WriteEndElement()
    End Sub
    Function GetSchema() As Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
End Class
#End Region

#Region "clElementoVerifica_U"
''' <summary>
''' U check result for one element, with its limit and the boolean flags VO, CO, PA, CT, FI and TE,
''' serialized as one "elU" element.
''' </summary>
<Serializable()> Public Class clElementoVerifica_U
    Implements IXmlSerializable

    Public Descrizione As String
    Public TipoEVerso As String
    Public Yie As Double

    Public U_dbl As Double


    Public Ucorretta_dbl As Double

    ''' <summary>
    ''' Backing field of Ulimite_dbl; the value -10 makes Ulimite_str show "-".
    ''' </summary>
    Private pul As Double = -10

    Public UAnteOperam As Double = -1
    Public Property Ulimite_dbl() As Double
        Get
            Return pul
        End Get
        Set(value As Double)
            pul = value
        End Set
    End Property

    Public Verifica As String

    Public IDVetro As Integer

    Public VO, CO, PA, CT, FI, TE As Boolean

    Public insufflaggio As Integer
    Public Permeabilita As Integer


    Public Tag As String

    Public VerificaDiLegge_Richiesta As Boolean
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Resets the values and sets Verifica to "-", equal to VERIFICA_NonRichiesta; the limit
    ''' becomes 0 rather than -10, so Ulimite_str then shows a formatted zero.
    ''' </summary>
    Public Sub Clear()
        Verifica = "-"
        Ulimite_dbl = 0
        U_dbl = 0
        Ucorretta_dbl = 0
        UAnteOperam = 0
    End Sub
    Public ReadOnly Property U_str As String
        Get
            ' Three decimals with group separators, for example 1234.5 shows as 1,234.500 under a
            ' culture with ',' grouping; separators follow the current culture.
            Return Format(U_dbl, "#,##0.000")
        End Get
    End Property
    Public ReadOnly Property Ulimite_str As String
        Get
            If Ulimite_dbl = -10 Then Return "-"
            Return Format(Ulimite_dbl, "#,##0.000")
        End Get
    End Property
    Public ReadOnly Property Ucorretta_str As String
        Get
            Return Format(Ucorretta_dbl, "#,##0.000")
        End Get
    End Property

    ''' <summary>
    ''' Text values placed in Verifica: passed, failed, or check not required.
    ''' </summary>
    Public Const VERIFICA_OK As String = "SI"
    Public Const VERIFICA_NO As String = "NO"

    Public Const VERIFICA_NonRichiesta As String = "-"

    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "elU" Then
            ' Booleans are stored as the text of CStr, such as "True", which CBool converts back.
            CO = CBool(reader.GetAttribute("co"))
            CT = CBool(reader.GetAttribute("ct"))
            Descrizione = reader.GetAttribute("d")
            FI = CBool(reader.GetAttribute("f"))
            IDVetro = reader.GetAttribute("idv")
            insufflaggio = reader.GetAttribute("i")
            PA = CBool(reader.GetAttribute("pa"))
            Permeabilita = reader.GetAttribute("pe")
            Tag = reader.GetAttribute("t")
            TE = CBool(reader.GetAttribute("te"))
            TipoEVerso = reader.GetAttribute("tv")
            UAnteOperam = Val(reader.GetAttribute("u1"))
            Ucorretta_dbl = Val(reader.GetAttribute("u2"))
            Ulimite_dbl = Val(reader.GetAttribute("u3"))
            U_dbl = Val(reader.GetAttribute("u4"))
            Verifica = reader.GetAttribute("v")
            VerificaDiLegge_Richiesta = CBool(reader.GetAttribute("vr"))
            VO = CBool(reader.GetAttribute("vo"))
            Yie = Val(reader.GetAttribute("y"))
            reader.ReadStartElement("elU")
            If reader.Name = "elU" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("elU")
        ' Boolean and Integer fields are converted to their string form implicitly when written.
        writer.WriteAttributeString("co", CO)
        writer.WriteAttributeString("ct", CT)
        writer.WriteAttributeString("d", Descrizione)

        writer.WriteAttributeString("f", FI)
        writer.WriteAttributeString("idv", IDVetro)
        writer.WriteAttributeString("i", insufflaggio)
        writer.WriteAttributeString("pa", PA)
        writer.WriteAttributeString("pe", Permeabilita)
        writer.WriteAttributeString("t", Tag)
        writer.WriteAttributeString("te", TE)
        writer.WriteAttributeString("tv", TipoEVerso)
        writer.WriteAttributeString("u1", Str(UAnteOperam))
        writer.WriteAttributeString("u2", Str(Ucorretta_dbl))
        writer.WriteAttributeString("u3", Str(Ulimite_dbl))
        writer.WriteAttributeString("u4", Str(U_dbl))
        writer.WriteAttributeString("v", Verifica)
        writer.WriteAttributeString("vr", VerificaDiLegge_Richiesta)
        writer.WriteAttributeString("vo", VO)
        writer.WriteAttributeString("y", Str(Yie))
        writer.WriteEndElement()
    End Sub
    Function GetSchema() As Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
End Class
#End Region

#Region "clElementoVerifica_UMedia"
''' <summary>
''' Inherits the base class's "elU" XML handling, so SommatoriaA, SommatoriaStrutture and
''' SommatoriaPonti are not written to or read from XML.
''' </summary>
<Serializable()> Public Class clElementoVerifica_UMedia
    Inherits clElementoVerifica_U

    Public SommatoriaA, SommatoriaStrutture, SommatoriaPonti As Double

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Ucorretta_dbl = (SommatoriaStrutture + SommatoriaPonti) / SommatoriaA, and 0 when
    ''' SommatoriaA is zero or negative. Example: 12 and 1.5 over 30 give 0.45.
    ''' </summary>
    Public Sub CalcolaU()
        Ucorretta_dbl = 0
        If SommatoriaA > 0 Then Ucorretta_dbl = (SommatoriaStrutture + SommatoriaPonti) / SommatoriaA
    End Sub
    ''' <summary>
    ''' Copies only the fields listed here; Tag, Yie, IDVetro, the flags, insufflaggio and
    ''' Permeabilita keep their defaults in the copy, and UAnteOperam stays -1.
    ''' </summary>
    Public Function Clone() As clElementoVerifica_UMedia
        On Error Resume Next
        Dim x As New clElementoVerifica_UMedia
        x.Descrizione = Descrizione
        x.TipoEVerso = TipoEVerso
        x.U_dbl = U_dbl
        x.Ucorretta_dbl = Ucorretta_dbl
        x.Ulimite_dbl = Ulimite_dbl
        x.Verifica = Verifica
        x.VerificaDiLegge_Richiesta = VerificaDiLegge_Richiesta
        x.SommatoriaA = SommatoriaA
        x.SommatoriaStrutture = SommatoriaStrutture
        x.SommatoriaPonti = SommatoriaPonti
        Return x
    End Function
End Class
#End Region
