' Collects all data of one zone into the object tree that XmlSerializer maps to a zona element.
' geometria, capacitaTermica, vapore and acs become single child elements; ambienti,
' ambientiIlluminati and dispersioni become wrapped lists; the five sistema arrays become repeated
' elements with no wrapper. Scalars become attributes. id, nome, destinazioneUso, pubblico and
' acsAttivo are always written (nome only when not Nothing), while each other scalar has a
' Specified flag that gates output and records presence on input. No member ties the values
' together, for example an active flag to whether its system array has items.
Option Strict Off
Option Explicit On

Namespace CENED_2_0
''' <summary>
''' Same class attributes as the other types here. They put the class in code view, have the
''' debugger step over its accessors, allow runtime serialization of its fields, and place it in the
''' schema namespace that all these types share.
''' </summary>
<System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class zonaType
    Inherits Object
    
    ''' <summary>
    ''' Child objects are held by reference. Any left as Nothing produce no element, and reading a
    ''' document that lacks them leaves them Nothing, so callers must test them before use.
    ''' </summary>
    Private geometriaField As geometriaZonaType
    
    Private capacitaTermicaField As capacitaTermicaType
    
    Private vaporeField As vaporeType
    
    ''' <summary>
    ''' ambienti and ambientiIlluminati both name their items ambiente. They stay apart because each
    ''' list sits in its own wrapper element and maps to its own item type.
    ''' </summary>
    Private ambientiField() As ambienteType
    
    Private ambientiIlluminatiField() As ambienteIlluminatoType
    
    Private dispersioniField() As dispersioneType
    
    Private acsField As acsType
    
    ''' <summary>
    ''' The five system arrays are written as flat repeated elements. For example, two items in
    ''' sistemaRisc give two consecutive sistemaRisc elements directly under the zone.
    ''' </summary>
    Private sistemaAcsField() As sistemaImpiantisticoAcsZonaType
    
    Private sistemaRafField() As sistemaImpiantisticoRafZonaType
    
    Private sistemaRiscField() As sistemaImpiantisticoRiscZonaType
    
    Private sistemaVentField() As sistemaImpiantisticoVentZonaType
    
    Private sistemaTraspField() As sistemaImpiantisticoTraspZonaType
    
    Private idField As Integer
    
    Private nomeField As String
    
    Private destinazioneUsoField As Integer
    
    Private pubblicoField As Boolean
    
    ''' <summary>
    ''' Unlike the other active flags, acsAttivo has no Specified partner, so it is always written,
    ''' as false when unset.
    ''' </summary>
    Private acsAttivoField As Boolean
    
    Private erogazioneElettricaField As Boolean
    
    ''' <summary>
    ''' Gates erogazioneElettrica. A value of True with this False is not serialized, and reading
    ''' the output back gives False for both.
    ''' </summary>
    Private erogazioneElettricaFieldSpecified As Boolean
    
    ''' <summary>
    ''' The riscAttivo, rafAttivo, ventAttivo and traspAttivo values are each optional through their
    ''' own flag, so any combination of them may be present in the XML.
    ''' </summary>
    Private riscAttivoField As Boolean
    
    Private riscAttivoFieldSpecified As Boolean
    
    Private rafAttivoField As Boolean
    
    Private rafAttivoFieldSpecified As Boolean
    
    Private ventAttivoField As Boolean
    
    Private ventAttivoFieldSpecified As Boolean
    
    Private traspAttivoField As Boolean
    
    Private traspAttivoFieldSpecified As Boolean
    
    Private tipoAccensioneIlluminazioneField As Integer
    
    Private tipoAccensioneIlluminazioneFieldSpecified As Boolean
    
    Private destinazioneVelocitaAriaField As Integer
    
    Private destinazioneVelocitaAriaFieldSpecified As Boolean
    
    ''' <summary>
    ''' Both Double values in this pair have Specified partners, so an unset speed or conductivity
    ''' is left out rather than written as 0.
    ''' </summary>
    Private velocitaAriaCondottaField As Double
    
    Private velocitaAriaCondottaFieldSpecified As Boolean
    
    Private conduttivitaCondottaField As Double
    
    Private conduttivitaCondottaFieldSpecified As Boolean
    
    ''' <summary>
    ''' Each of the six Superbonus flags has its own Specified partner. A zone with
    ''' riscAttivoSuperbonus = True but its flag False writes nothing for it, and reading such XML
    ''' returns False for both.
    ''' </summary>
    Private riscAttivoSuperbonusField As Boolean
    
    Private riscAttivoSuperbonusFieldSpecified As Boolean
    
    Private acsAttivoSuperbonusField As Boolean
    
    Private acsAttivoSuperbonusFieldSpecified As Boolean
    
    Private ventAttivoSuperbonusField As Boolean
    
    Private ventAttivoSuperbonusFieldSpecified As Boolean
    
    Private rafAttivoSuperbonusField As Boolean
    
    Private rafAttivoSuperbonusFieldSpecified As Boolean
    
    Private illAttivoSuperbonusField As Boolean
    
    Private illAttivoSuperbonusFieldSpecified As Boolean
    
    Private traspAttivoSuperbonusField As Boolean
    
    Private traspAttivoSuperbonusFieldSpecified As Boolean
    
    ''' <summary>
    ''' Has no XML attribute, so it maps to a geometria child element. The getter returns the stored
    ''' instance, so edits made through it change this zone.
    ''' </summary>
    Public Property geometria() As geometriaZonaType
        Get
            Return Me.geometriaField
        End Get
        Set
            Me.geometriaField = value
        End Set
    End Property
    
    Public Property capacitaTermica() As capacitaTermicaType
        Get
            Return Me.capacitaTermicaField
        End Get
        Set
            Me.capacitaTermicaField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The vapore child element carries the apparecchiature list. A Nothing value omits the whole
    ''' element, including any apparecchiature.
    ''' </summary>
    Public Property vapore() As vaporeType
        Get
            Return Me.vaporeField
        End Get
        Set
            Me.vaporeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The ambienti wrapper holds one ambiente element per ambienteType; null items are skipped
    ''' instead of being written as nil.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("ambiente", IsNullable:=false)>  _
    Public Property ambienti() As ambienteType()
        Get
            Return Me.ambientiField
        End Get
        Set
            Me.ambientiField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same item name as ambienti but a different wrapper and item type. A reader
    ''' therefore relies on the ambientiIlluminati wrapper to decide that ambienteIlluminatoType
    ''' objects are built.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("ambiente", IsNullable:=false)>  _
    Public Property ambientiIlluminati() As ambienteIlluminatoType()
        Get
            Return Me.ambientiIlluminatiField
        End Get
        Set
            Me.ambientiIlluminatiField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as a dispersioni wrapper with one dispersione child per item. A Nothing array omits
    ''' the wrapper entirely.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("dispersione", IsNullable:=false)>  _
    Public Property dispersioni() As dispersioneType()
        Get
            Return Me.dispersioniField
        End Get
        Set
            Me.dispersioniField = value
        End Set
    End Property
    
    Public Property acs() As acsType
        Get
            Return Me.acsField
        End Get
        Set
            Me.acsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlElement on an array drops the wrapper, so the items become sibling sistemaAcs elements.
    ''' Nothing or an empty array writes none, and on reading the siblings are gathered into a new
    ''' array.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("sistemaAcs")>  _
    Public Property sistemaAcs() As sistemaImpiantisticoAcsZonaType()
        Get
            Return Me.sistemaAcsField
        End Get
        Set
            Me.sistemaAcsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("sistemaRaf")>  _
    Public Property sistemaRaf() As sistemaImpiantisticoRafZonaType()
        Get
            Return Me.sistemaRafField
        End Get
        Set
            Me.sistemaRafField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same flat layout as sistemaAcs. riscAttivo is a separate attribute and is not
    ''' derived from whether this array has items.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("sistemaRisc")>  _
    Public Property sistemaRisc() As sistemaImpiantisticoRiscZonaType()
        Get
            Return Me.sistemaRiscField
        End Get
        Set
            Me.sistemaRiscField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("sistemaVent")>  _
    Public Property sistemaVent() As sistemaImpiantisticoVentZonaType()
        Get
            Return Me.sistemaVentField
        End Get
        Set
            Me.sistemaVentField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("sistemaTrasp")>  _
    Public Property sistemaTrasp() As sistemaImpiantisticoTraspZonaType()
        Get
            Return Me.sistemaTraspField
        End Get
        Set
            Me.sistemaTraspField = value
        End Set
    End Property
    
    ''' <summary>
    ''' id is always written, 0 when unset. Nothing here checks that ids are unique among zones.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property nome() As String
        Get
            Return Me.nomeField
        End Get
        Set
            Me.nomeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' An Integer code stored as given and always written, with no range check.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property destinazioneUso() As Integer
        Get
            Return Me.destinazioneUsoField
        End Get
        Set
            Me.destinazioneUsoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Boolean attributes are written as the schema literals true and false. On input,
    ''' XmlSerializer also accepts 1 and 0.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property pubblico() As Boolean
        Get
            Return Me.pubblicoField
        End Get
        Set
            Me.pubblicoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Set independently of the acs child element and the sistemaAcs array; no member keeps them in
    ''' step.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property acsAttivo() As Boolean
        Get
            Return Me.acsAttivoField
        End Get
        Set
            Me.acsAttivoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property erogazioneElettrica() As Boolean
        Get
            Return Me.erogazioneElettricaField
        End Get
        Set
            Me.erogazioneElettricaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property erogazioneElettricaSpecified() As Boolean
        Get
            Return Me.erogazioneElettricaFieldSpecified
        End Get
        Set
            Me.erogazioneElettricaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' riscAttivo reaches the XML only when riscAttivoSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property riscAttivo() As Boolean
        Get
            Return Me.riscAttivoField
        End Get
        Set
            Me.riscAttivoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property riscAttivoSpecified() As Boolean
        Get
            Return Me.riscAttivoFieldSpecified
        End Get
        Set
            Me.riscAttivoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rafAttivo() As Boolean
        Get
            Return Me.rafAttivoField
        End Get
        Set
            Me.rafAttivoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rafAttivoSpecified() As Boolean
        Get
            Return Me.rafAttivoFieldSpecified
        End Get
        Set
            Me.rafAttivoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ventAttivo() As Boolean
        Get
            Return Me.ventAttivoField
        End Get
        Set
            Me.ventAttivoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ventAttivoSpecified() As Boolean
        Get
            Return Me.ventAttivoFieldSpecified
        End Get
        Set
            Me.ventAttivoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property traspAttivo() As Boolean
        Get
            Return Me.traspAttivoField
        End Get
        Set
            Me.traspAttivoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property traspAttivoSpecified() As Boolean
        Get
            Return Me.traspAttivoFieldSpecified
        End Get
        Set
            Me.traspAttivoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' An optional Integer code. Without tipoAccensioneIlluminazioneSpecified set to True, the
    ''' assigned value stays in memory only.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoAccensioneIlluminazione() As Integer
        Get
            Return Me.tipoAccensioneIlluminazioneField
        End Get
        Set
            Me.tipoAccensioneIlluminazioneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoAccensioneIlluminazioneSpecified() As Boolean
        Get
            Return Me.tipoAccensioneIlluminazioneFieldSpecified
        End Get
        Set
            Me.tipoAccensioneIlluminazioneFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Stored as given, and written only while destinazioneVelocitaAriaSpecified is True. An absent
    ''' attribute reads as 0, with the flag False.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property destinazioneVelocitaAria() As Integer
        Get
            Return Me.destinazioneVelocitaAriaField
        End Get
        Set
            Me.destinazioneVelocitaAriaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property destinazioneVelocitaAriaSpecified() As Boolean
        Get
            Return Me.destinazioneVelocitaAriaFieldSpecified
        End Get
        Set
            Me.destinazioneVelocitaAriaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' A Double written in invariant-culture form, and only when velocitaAriaCondottaSpecified is
    ''' True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property velocitaAriaCondotta() As Double
        Get
            Return Me.velocitaAriaCondottaField
        End Get
        Set
            Me.velocitaAriaCondottaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property velocitaAriaCondottaSpecified() As Boolean
        Get
            Return Me.velocitaAriaCondottaFieldSpecified
        End Get
        Set
            Me.velocitaAriaCondottaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' conduttivitaCondotta reaches the XML only while conduttivitaCondottaSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property conduttivitaCondotta() As Double
        Get
            Return Me.conduttivitaCondottaField
        End Get
        Set
            Me.conduttivitaCondottaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property conduttivitaCondottaSpecified() As Boolean
        Get
            Return Me.conduttivitaCondottaFieldSpecified
        End Get
        Set
            Me.conduttivitaCondottaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The Superbonus values are kept separately from riscAttivo and the other active flags;
    ''' setting one does not change the other.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property riscAttivoSuperbonus() As Boolean
        Get
            Return Me.riscAttivoSuperbonusField
        End Get
        Set
            Me.riscAttivoSuperbonusField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property riscAttivoSuperbonusSpecified() As Boolean
        Get
            Return Me.riscAttivoSuperbonusFieldSpecified
        End Get
        Set
            Me.riscAttivoSuperbonusFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property acsAttivoSuperbonus() As Boolean
        Get
            Return Me.acsAttivoSuperbonusField
        End Get
        Set
            Me.acsAttivoSuperbonusField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property acsAttivoSuperbonusSpecified() As Boolean
        Get
            Return Me.acsAttivoSuperbonusFieldSpecified
        End Get
        Set
            Me.acsAttivoSuperbonusFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ventAttivoSuperbonus() As Boolean
        Get
            Return Me.ventAttivoSuperbonusField
        End Get
        Set
            Me.ventAttivoSuperbonusField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ventAttivoSuperbonusSpecified() As Boolean
        Get
            Return Me.ventAttivoSuperbonusFieldSpecified
        End Get
        Set
            Me.ventAttivoSuperbonusFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rafAttivoSuperbonus() As Boolean
        Get
            Return Me.rafAttivoSuperbonusField
        End Get
        Set
            Me.rafAttivoSuperbonusField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rafAttivoSuperbonusSpecified() As Boolean
        Get
            Return Me.rafAttivoSuperbonusFieldSpecified
        End Get
        Set
            Me.rafAttivoSuperbonusFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' illAttivoSuperbonus has no matching non-Superbonus active flag in this class;
    ''' tipoAccensioneIlluminazione is a separate Integer value.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property illAttivoSuperbonus() As Boolean
        Get
            Return Me.illAttivoSuperbonusField
        End Get
        Set
            Me.illAttivoSuperbonusField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property illAttivoSuperbonusSpecified() As Boolean
        Get
            Return Me.illAttivoSuperbonusFieldSpecified
        End Get
        Set
            Me.illAttivoSuperbonusFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property traspAttivoSuperbonus() As Boolean
        Get
            Return Me.traspAttivoSuperbonusField
        End Get
        Set
            Me.traspAttivoSuperbonusField = value
        End Set
    End Property
    
    ''' <summary>
    ''' As with every Specified property here, XmlIgnore keeps the flag out of the XML, and it
    ''' becomes True on reading only when traspAttivoSuperbonus is present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property traspAttivoSuperbonusSpecified() As Boolean
        Get
            Return Me.traspAttivoSuperbonusFieldSpecified
        End Get
        Set
            Me.traspAttivoSuperbonusFieldSpecified = value
        End Set
    End Property
End Class


End Namespace
