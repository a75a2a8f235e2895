' Defines data classes that XmlSerializer maps to and from elements and attributes of one XML
' namespace, with no logic beyond field storage: each property only reads or writes its private
' backing field. All behaviour comes from the serialization attributes. Optional value-type
' attributes are each paired with an XmlIgnore'd Boolean whose name ends in Specified;
' XmlSerializer reads that flag on write and sets it on read. Container classes reach the other
' classes through arrays and one nested object. The abstract base with its XmlInclude list lets
' derived types appear where the base is declared.
Option Explicit On
Option Strict On

Namespace CENED_2_0
''' <summary>
''' AnonymousType makes this an inline complex type with no schema type name of its own, so it is
''' reached only as the content of an element in a containing class. Its three arrays are
''' independent of one another, and a document may carry any count of each kind, including none.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class datiEdificioTypeAmbientiConfinanti
    
    ''' <summary>
    ''' Stays Nothing after reading a document with no zonaAltraClimatizzazione elements, so callers
    ''' must test for Nothing before using Length or For Each.
    ''' </summary>
    Private zonaAltraClimatizzazioneField() As zacType
    
    Private zonaNonClimatizzataField() As zncType
    
    Private serraSolareField() As ssType
    
    ''' <summary>
    ''' XmlElement on an array writes each item as a sibling element of this name with no wrapper.
    ''' For example, an array of two zacType items produces two adjacent zonaAltraClimatizzazione
    ''' elements, and a Nothing array writes nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("zonaAltraClimatizzazione")>  _
    Public Property zonaAltraClimatizzazione() As zacType()
        Get
            Return Me.zonaAltraClimatizzazioneField
        End Get
        Set
            Me.zonaAltraClimatizzazioneField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same flat, wrapper-free layout; the element name decides that each child is read as a
    ''' zncType.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("zonaNonClimatizzata")>  _
    Public Property zonaNonClimatizzata() As zncType()
        Get
            Return Me.zonaNonClimatizzataField
        End Get
        Set
            Me.zonaNonClimatizzataField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Elements with this name are read into ssType objects. Together with the two arrays above,
    ''' the element name alone selects the class for each child.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("serraSolare")>  _
    Public Property serraSolare() As ssType()
        Get
            Return Me.serraSolareField
        End Get
        Set
            Me.serraSolareField = value
        End Set
    End Property
End Class

''' <summary>
''' Abstract base for the attributes shared by adjoining-space records. Because it is MustInherit,
''' XmlSerializer can never create it directly. The XmlInclude list registers the types the
''' serializer may write or accept through xsi:type where a member is declared as this base. A
''' further subtype used that way needs its own XmlInclude here; otherwise serialization throws
''' InvalidOperationException for it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(zacType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(ambienteConfinanteNonRiscaldatoType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(ssType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(zncType))>  _
Public MustInherit Class ambienteConfinanteType
    
    ''' <summary>
    ''' Written unconditionally. When the attribute is missing on read, the value is left at 0,
    ''' which cannot be told apart from an explicit id of 0.
    ''' </summary>
    Private idField As Integer
    
    Private superficieUtileField As Double
    
    ''' <summary>
    ''' Presence flag for superficieUtile. Assigning the value alone does not make it appear in
    ''' output; this flag must also be True. XmlSerializer sets the flag to True whenever the
    ''' attribute is read.
    ''' </summary>
    Private superficieUtileFieldSpecified As Boolean
    
    Private nomeField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Double attributes are formatted culture-invariantly, so 85.5 is written as 85.5 with a dot
    ''' on any system locale and read back the same way. Attribute text that is not a valid number
    ''' makes Deserialize throw InvalidOperationException.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property superficieUtile() As Double
        Get
            Return Me.superficieUtileField
        End Get
        Set
            Me.superficieUtileField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. It is paired with superficieUtile only by
    ''' its name, so renaming either property silently breaks the pairing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property superficieUtileSpecified() As Boolean
        Get
            Return Me.superficieUtileFieldSpecified
        End Get
        Set
            Me.superficieUtileFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Strings need no Specified flag, because a Nothing value already produces no nome attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property nome() As String
        Get
            Return Me.nomeField
        End Get
        Set
            Me.nomeField = value
        End Set
    End Property
End Class

''' <summary>
''' Record with one nested collection of ponteTermicoType elements and many attributes, most of them
''' optional value types gated by their own Specified flags. The rif... attributes are plain Integer
''' values; nothing in this class resolves them to other records or checks them, so any lookup falls
''' to the code that reads the record.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class dispersioneType
    
    ''' <summary>
    ''' Filled from repeated ponteTermico children written directly under this element; remains
    ''' Nothing when there are none.
    ''' </summary>
    Private ponteTermicoField() As ponteTermicoType
    
    Private idField As Integer
    
    ''' <summary>
    ''' Held as a versoDispersione member. On read, attribute text that matches no value of that
    ''' enumeration makes Deserialize throw. On write, the value is emitted only while
    ''' versoSpecified is True.
    ''' </summary>
    Private versoField As versoDispersione
    
    Private versoFieldSpecified As Boolean
    
    ''' <summary>
    ''' Like the other rif... fields, 0 is both the default and a value that can legitimately be
    ''' written; only rifAmbienteConfinanteSpecified shows whether the attribute was present.
    ''' </summary>
    Private rifAmbienteConfinanteField As Integer
    
    Private rifAmbienteConfinanteFieldSpecified As Boolean
    
    Private rifOpacheField As Integer
    
    Private rifOpacheFieldSpecified As Boolean
    
    Private rifSerramentiField As Integer
    
    Private rifSerramentiFieldSpecified As Boolean
    
    Private rifTerrenoField As Integer
    
    Private rifTerrenoFieldSpecified As Boolean
    
    Private rifIrraggiamentoField As Integer
    
    Private rifIrraggiamentoFieldSpecified As Boolean
    
    Private rifOmbreField As Integer
    
    Private rifOmbreFieldSpecified As Boolean
    
    ''' <summary>
    ''' Worked example of the Specified pairing: area = 12.5 with areaSpecified False writes no area
    ''' attribute, and setting areaSpecified True writes area="12.5". Reading a document without
    ''' area leaves area at 0.0 and areaSpecified False, which is how an absent value is told apart
    ''' from a real zero.
    ''' </summary>
    Private areaField As Double
    
    Private areaFieldSpecified As Boolean
    
    Private colorazioneField As Integer
    
    Private colorazioneFieldSpecified As Boolean
    
    Private colorazioneInternaPavimentoField As Integer
    
    Private colorazioneInternaPavimentoFieldSpecified As Boolean
    
    ''' <summary>
    ''' Optional Boolean. capacitaTermicaDirettaSpecified separates absent from False. When written,
    ''' the value appears as true or false, and on read 1 and 0 are accepted as well.
    ''' </summary>
    Private capacitaTermicaDirettaField As Boolean
    
    Private capacitaTermicaDirettaFieldSpecified As Boolean
    
    Private tipoAmbienteConfinanteField As Integer
    
    Private tipoAmbienteConfinanteFieldSpecified As Boolean
    
    Private epsilonField As Double
    
    Private epsilonFieldSpecified As Boolean
    
    Private areaNettaField As Double
    
    Private areaNettaFieldSpecified As Boolean
    
    Private nomeField As String
    
    ''' <summary>
    ''' Array order is the order of the written ponteTermico children, and on read the document
    ''' order becomes the array order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ponteTermico")>  _
    Public Property ponteTermico() As ponteTermicoType()
        Get
            Return Me.ponteTermicoField
        End Get
        Set
            Me.ponteTermicoField = value
        End Set
    End Property
    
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
    Public Property verso() As versoDispersione
        Get
            Return Me.versoField
        End Get
        Set
            Me.versoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Must be set True together with verso for the direction to be saved; while it is False, any
    ''' assigned verso is left out of the output.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property versoSpecified() As Boolean
        Get
            Return Me.versoFieldSpecified
        End Get
        Set
            Me.versoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifAmbienteConfinante() As Integer
        Get
            Return Me.rifAmbienteConfinanteField
        End Get
        Set
            Me.rifAmbienteConfinanteField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifAmbienteConfinanteSpecified() As Boolean
        Get
            Return Me.rifAmbienteConfinanteFieldSpecified
        End Get
        Set
            Me.rifAmbienteConfinanteFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifOpache() As Integer
        Get
            Return Me.rifOpacheField
        End Get
        Set
            Me.rifOpacheField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifOpacheSpecified() As Boolean
        Get
            Return Me.rifOpacheFieldSpecified
        End Get
        Set
            Me.rifOpacheFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifSerramenti() As Integer
        Get
            Return Me.rifSerramentiField
        End Get
        Set
            Me.rifSerramentiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifSerramentiSpecified() As Boolean
        Get
            Return Me.rifSerramentiFieldSpecified
        End Get
        Set
            Me.rifSerramentiFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifTerreno() As Integer
        Get
            Return Me.rifTerrenoField
        End Get
        Set
            Me.rifTerrenoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifTerrenoSpecified() As Boolean
        Get
            Return Me.rifTerrenoFieldSpecified
        End Get
        Set
            Me.rifTerrenoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifIrraggiamento() As Integer
        Get
            Return Me.rifIrraggiamentoField
        End Get
        Set
            Me.rifIrraggiamentoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifIrraggiamentoSpecified() As Boolean
        Get
            Return Me.rifIrraggiamentoFieldSpecified
        End Get
        Set
            Me.rifIrraggiamentoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifOmbre() As Integer
        Get
            Return Me.rifOmbreField
        End Get
        Set
            Me.rifOmbreField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifOmbreSpecified() As Boolean
        Get
            Return Me.rifOmbreFieldSpecified
        End Get
        Set
            Me.rifOmbreFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' area and areaNetta below are separate attributes with separate flags. Nothing here derives
    ''' one from the other or compares them.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property area() As Double
        Get
            Return Me.areaField
        End Get
        Set
            Me.areaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property areaSpecified() As Boolean
        Get
            Return Me.areaFieldSpecified
        End Get
        Set
            Me.areaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property colorazione() As Integer
        Get
            Return Me.colorazioneField
        End Get
        Set
            Me.colorazioneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property colorazioneSpecified() As Boolean
        Get
            Return Me.colorazioneFieldSpecified
        End Get
        Set
            Me.colorazioneFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property colorazioneInternaPavimento() As Integer
        Get
            Return Me.colorazioneInternaPavimentoField
        End Get
        Set
            Me.colorazioneInternaPavimentoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property colorazioneInternaPavimentoSpecified() As Boolean
        Get
            Return Me.colorazioneInternaPavimentoFieldSpecified
        End Get
        Set
            Me.colorazioneInternaPavimentoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property capacitaTermicaDiretta() As Boolean
        Get
            Return Me.capacitaTermicaDirettaField
        End Get
        Set
            Me.capacitaTermicaDirettaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property capacitaTermicaDirettaSpecified() As Boolean
        Get
            Return Me.capacitaTermicaDirettaFieldSpecified
        End Get
        Set
            Me.capacitaTermicaDirettaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoAmbienteConfinante() As Integer
        Get
            Return Me.tipoAmbienteConfinanteField
        End Get
        Set
            Me.tipoAmbienteConfinanteField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoAmbienteConfinanteSpecified() As Boolean
        Get
            Return Me.tipoAmbienteConfinanteFieldSpecified
        End Get
        Set
            Me.tipoAmbienteConfinanteFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' NaN and infinities are written as the tokens NaN, INF and -INF and are accepted back in the
    ''' same form on read.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property epsilon() As Double
        Get
            Return Me.epsilonField
        End Get
        Set
            Me.epsilonField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property epsilonSpecified() As Boolean
        Get
            Return Me.epsilonFieldSpecified
        End Get
        Set
            Me.epsilonFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property areaNetta() As Double
        Get
            Return Me.areaNettaField
        End Get
        Set
            Me.areaNettaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property areaNettaSpecified() As Boolean
        Get
            Return Me.areaNettaFieldSpecified
        End Get
        Set
            Me.areaNettaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Like id, nome has no presence flag; it is omitted only when it is Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property nome() As String
        Get
            Return Me.nomeField
        End Get
        Set
            Me.nomeField = value
        End Set
    End Property
End Class

''' <summary>
''' Concrete subtype whose own attributes are written on the same element as any it inherits. It is
''' one of the types named in the base's XmlInclude list.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class ssType
    Inherits ambienteConfinanteNonRiscaldatoType
    
    Private destinazioneUsoField As Integer
    
    Private destinazioneUsoFieldSpecified As Boolean
    
    ''' <summary>
    ''' apportiTrascurabili has no Specified flag, so it is always written, and a missing attribute
    ''' reads as False.
    ''' </summary>
    Private apportiTrascurabiliField As Boolean
    
    ''' <summary>
    ''' Written only while volumeNettoSpecified is True. For example, volumeNetto = 30 with the flag
    ''' False leaves the element without a volumeNetto attribute.
    ''' </summary>
    Private volumeNettoField As Double
    
    Private volumeNettoFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property destinazioneUso() As Integer
        Get
            Return Me.destinazioneUsoField
        End Get
        Set
            Me.destinazioneUsoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property destinazioneUsoSpecified() As Boolean
        Get
            Return Me.destinazioneUsoFieldSpecified
        End Get
        Set
            Me.destinazioneUsoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property apportiTrascurabili() As Boolean
        Get
            Return Me.apportiTrascurabiliField
        End Get
        Set
            Me.apportiTrascurabiliField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property volumeNetto() As Double
        Get
            Return Me.volumeNettoField
        End Get
        Set
            Me.volumeNettoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property volumeNettoSpecified() As Boolean
        Get
            Return Me.volumeNettoFieldSpecified
        End Get
        Set
            Me.volumeNettoFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Derives directly from ambienteConfinanteType, so each element of this type carries id,
''' superficieUtile and nome alongside the attributes declared here.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class zacType
    Inherits ambienteConfinanteType
    
    ''' <summary>
    ''' No Specified flag: False is written as false, and a missing attribute also reads as False,
    ''' so callers cannot tell absent from false.
    ''' </summary>
    Private impiantoClimaInvernaleField As Boolean
    
    Private destinazioneUsoField As Integer
    
    Private destinazioneUsoFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property impiantoClimaInvernale() As Boolean
        Get
            Return Me.impiantoClimaInvernaleField
        End Get
        Set
            Me.impiantoClimaInvernaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property destinazioneUso() As Integer
        Get
            Return Me.destinazioneUsoField
        End Get
        Set
            Me.destinazioneUsoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property destinazioneUsoSpecified() As Boolean
        Get
            Return Me.destinazioneUsoFieldSpecified
        End Get
        Set
            Me.destinazioneUsoFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' zncType keeps its own copies of destinazioneUso, apportiTrascurabili and volumeNetto instead of
''' sharing them with ssType through a common base, so editing one class leaves the other unchanged.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class zncType
    Inherits ambienteConfinanteNonRiscaldatoType
    
    Private destinazioneUsoField As Integer
    
    Private destinazioneUsoFieldSpecified As Boolean
    
    Private apportiTrascurabiliField As Boolean
    
    Private volumeNettoField As Double
    
    Private volumeNettoFieldSpecified As Boolean
    
    ''' <summary>
    ''' tipoZnc is an Integer with its own presence flag. No range is checked here; any text that
    ''' parses as an Integer is accepted on read.
    ''' </summary>
    Private tipoZncField As Integer
    
    Private tipoZncFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property destinazioneUso() As Integer
        Get
            Return Me.destinazioneUsoField
        End Get
        Set
            Me.destinazioneUsoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property destinazioneUsoSpecified() As Boolean
        Get
            Return Me.destinazioneUsoFieldSpecified
        End Get
        Set
            Me.destinazioneUsoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property apportiTrascurabili() As Boolean
        Get
            Return Me.apportiTrascurabiliField
        End Get
        Set
            Me.apportiTrascurabiliField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property volumeNetto() As Double
        Get
            Return Me.volumeNettoField
        End Get
        Set
            Me.volumeNettoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property volumeNettoSpecified() As Boolean
        Get
            Return Me.volumeNettoFieldSpecified
        End Get
        Set
            Me.volumeNettoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoZnc() As Integer
        Get
            Return Me.tipoZncField
        End Get
        Set
            Me.tipoZncField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoZncSpecified() As Boolean
        Get
            Return Me.tipoZncFieldSpecified
        End Get
        Set
            Me.tipoZncFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Anonymous wrapper that pairs a flat list of subalterno elements with a count attribute.
''' numeroSubalterni is stored independently of the array: assigning one never updates the other, so
''' writers must keep them consistent and readers should not assume they agree.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class datiEdificioTypeSubalterni
    
    ''' <summary>
    ''' Nothing when no subalterno element is present on read.
    ''' </summary>
    Private subalternoField() As subalternoType
    
    Private numeroSubalterniField As Integer
    
    Private numeroSubalterniFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlElementAttribute("subalterno")>  _
    Public Property subalterno() As subalternoType()
        Get
            Return Me.subalternoField
        End Get
        Set
            Me.subalternoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' For example, three subalterno items with numeroSubalterniSpecified False produce three
    ''' elements and no count attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property numeroSubalterni() As Integer
        Get
            Return Me.numeroSubalterniField
        End Get
        Set
            Me.numeroSubalterniField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property numeroSubalterniSpecified() As Boolean
        Get
            Return Me.numeroSubalterniFieldSpecified
        End Get
        Set
            Me.numeroSubalterniFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One sub-unit record with three wrapped collections, one nested responsabile object and many
''' attributes. XmlSerializer writes the child elements in the order the properties are declared:
''' zone, interventi, proprietari, then responsabile. The counts numeroInterventi and
''' numeroProprietari are separate attributes and are not derived from the array lengths.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class subalternoType
    
    Private zoneField() As zonaType
    
    Private interventiField() As interventoDescrittivoType
    
    Private proprietariField() As proprietarioType
    
    ''' <summary>
    ''' A single object rather than an array. When it is Nothing, no responsabile element is
    ''' written, and it stays Nothing on read if the element is absent.
    ''' </summary>
    Private responsabileField As responsabileType
    
    Private idField As Integer
    
    Private gruppiField As String
    
    Private esisteApeField As Boolean
    
    Private esisteApeFieldSpecified As Boolean
    
    Private apeIstatField As String
    
    Private apeCodiceField As String
    
    Private apeAnnoField As String
    
    ''' <summary>
    ''' periodoCostruzione has no Specified flag, so 0 is written whenever the caller never assigned
    ''' it.
    ''' </summary>
    Private periodoCostruzioneField As Integer
    
    Private intervalloTemporaleField As Integer
    
    Private intervalloTemporaleFieldSpecified As Boolean
    
    ''' <summary>
    ''' anno is an optional Integer, separate from the string apeAnno; only annoSpecified controls
    ''' whether it appears.
    ''' </summary>
    Private annoField As Integer
    
    Private annoFieldSpecified As Boolean
    
    Private interventiEseguitiField As Boolean
    
    Private numeroInterventiField As Integer
    
    Private numeroInterventiFieldSpecified As Boolean
    
    Private numeroProprietariField As Integer
    
    ''' <summary>
    ''' Held as text, so a value such as one with leading zeros survives a round trip unchanged.
    ''' </summary>
    Private subalternoNumeroField As String
    
    Private nomeSubalternoField As String
    
    Private noteSubalternoField As String
    
    Private eseguitoSopralluogoField As Boolean
    
    Private eseguitoSopralluogoFieldSpecified As Boolean
    
    ''' <summary>
    ''' millesimiProprieta and quotaTrasporto are Doubles, each with its own flag. No range and no
    ''' total across sub-units is enforced here.
    ''' </summary>
    Private millesimiProprietaField As Double
    
    Private millesimiProprietaFieldSpecified As Boolean
    
    Private quotaTrasportoField As Double
    
    Private quotaTrasportoFieldSpecified As Boolean
    
    Private richiedeSuperbonusField As Boolean
    
    Private richiedeSuperbonusFieldSpecified As Boolean
    
    ''' <summary>
    ''' XmlArrayItem produces a wrapper element named zone that holds one zona child per item. For
    ''' example, two zones become a zone element with two zona children. An empty array writes an
    ''' empty wrapper, while Nothing writes none; on read, a missing wrapper leaves Nothing.
    ''' IsNullable False means items are never marked with xsi:nil.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("zona", IsNullable:=false)>  _
    Public Property zone() As zonaType()
        Get
            Return Me.zoneField
        End Get
        Set
            Me.zoneField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same wrapped layout: an interventi element containing intervento children.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("intervento", IsNullable:=false)>  _
    Public Property interventi() As interventoDescrittivoType()
        Get
            Return Me.interventiField
        End Get
        Set
            Me.interventiField = value
        End Set
    End Property
    
    ''' <summary>
    ''' A proprietari wrapper with proprietario children; nothing here ties its length to
    ''' numeroProprietari.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("proprietario", IsNullable:=false)>  _
    Public Property proprietari() As proprietarioType()
        Get
            Return Me.proprietariField
        End Get
        Set
            Me.proprietariField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Even without a serialization attribute, XmlSerializer maps this property as a child element
    ''' named responsabile.
    ''' </summary>
    Public Property responsabile() As responsabileType
        Get
            Return Me.responsabileField
        End Get
        Set
            Me.responsabileField = value
        End Set
    End Property
    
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
    Public Property gruppi() As String
        Get
            Return Me.gruppiField
        End Get
        Set
            Me.gruppiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property esisteApe() As Boolean
        Get
            Return Me.esisteApeField
        End Get
        Set
            Me.esisteApeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property esisteApeSpecified() As Boolean
        Get
            Return Me.esisteApeFieldSpecified
        End Get
        Set
            Me.esisteApeFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' apeIstat, apeCodice and apeAnno are unvalidated strings, and each is omitted while it is
    ''' Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property apeIstat() As String
        Get
            Return Me.apeIstatField
        End Get
        Set
            Me.apeIstatField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property apeCodice() As String
        Get
            Return Me.apeCodiceField
        End Get
        Set
            Me.apeCodiceField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property apeAnno() As String
        Get
            Return Me.apeAnnoField
        End Get
        Set
            Me.apeAnnoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property periodoCostruzione() As Integer
        Get
            Return Me.periodoCostruzioneField
        End Get
        Set
            Me.periodoCostruzioneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property intervalloTemporale() As Integer
        Get
            Return Me.intervalloTemporaleField
        End Get
        Set
            Me.intervalloTemporaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property intervalloTemporaleSpecified() As Boolean
        Get
            Return Me.intervalloTemporaleFieldSpecified
        End Get
        Set
            Me.intervalloTemporaleFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property anno() As Integer
        Get
            Return Me.annoField
        End Get
        Set
            Me.annoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property annoSpecified() As Boolean
        Get
            Return Me.annoFieldSpecified
        End Get
        Set
            Me.annoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Always written. Nothing links this value to whether interventi actually holds items.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property interventiEseguiti() As Boolean
        Get
            Return Me.interventiEseguitiField
        End Get
        Set
            Me.interventiEseguitiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property numeroInterventi() As Integer
        Get
            Return Me.numeroInterventiField
        End Get
        Set
            Me.numeroInterventiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property numeroInterventiSpecified() As Boolean
        Get
            Return Me.numeroInterventiFieldSpecified
        End Get
        Set
            Me.numeroInterventiFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Always written, even when it is 0, because it lacks a Specified flag; it is not computed
    ''' from proprietari.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property numeroProprietari() As Integer
        Get
            Return Me.numeroProprietariField
        End Get
        Set
            Me.numeroProprietariField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property subalternoNumero() As String
        Get
            Return Me.subalternoNumeroField
        End Get
        Set
            Me.subalternoNumeroField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property nomeSubalterno() As String
        Get
            Return Me.nomeSubalternoField
        End Get
        Set
            Me.nomeSubalternoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property noteSubalterno() As String
        Get
            Return Me.noteSubalternoField
        End Get
        Set
            Me.noteSubalternoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eseguitoSopralluogo() As Boolean
        Get
            Return Me.eseguitoSopralluogoField
        End Get
        Set
            Me.eseguitoSopralluogoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eseguitoSopralluogoSpecified() As Boolean
        Get
            Return Me.eseguitoSopralluogoFieldSpecified
        End Get
        Set
            Me.eseguitoSopralluogoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property millesimiProprieta() As Double
        Get
            Return Me.millesimiProprietaField
        End Get
        Set
            Me.millesimiProprietaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property millesimiProprietaSpecified() As Boolean
        Get
            Return Me.millesimiProprietaFieldSpecified
        End Get
        Set
            Me.millesimiProprietaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property quotaTrasporto() As Double
        Get
            Return Me.quotaTrasportoField
        End Get
        Set
            Me.quotaTrasportoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property quotaTrasportoSpecified() As Boolean
        Get
            Return Me.quotaTrasportoFieldSpecified
        End Get
        Set
            Me.quotaTrasportoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Boolean: while richiedeSuperbonusSpecified is False nothing is written, so a reader
    ''' finds no value rather than false.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property richiedeSuperbonus() As Boolean
        Get
            Return Me.richiedeSuperbonusField
        End Get
        Set
            Me.richiedeSuperbonusField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property richiedeSuperbonusSpecified() As Boolean
        Get
            Return Me.richiedeSuperbonusFieldSpecified
        End Get
        Set
            Me.richiedeSuperbonusFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
