Namespace CENED_2_0

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Partial Public Class compensatoreType
    
    ''' <summary>
    ''' All fields of compensatoreType start at 0 and False, so a freshly created instance
    ''' serializes as an element carrying only id="0" until properties and their flags are set.
    ''' </summary>
    Private idField As Integer
    
    ''' <summary>
    ''' rifSistemaRisc and rifSistemaRiscFieldSpecified must be set together: assigning the value
    ''' alone leaves the flag False and the attribute is dropped on write.
    ''' </summary>
    Private rifSistemaRiscField As Integer
    
    Private rifSistemaRiscFieldSpecified As Boolean
    
    Private rifCentraleTermicaField As Integer
    
    Private rifCentraleTermicaFieldSpecified As Boolean
    
    Private rifCentraleFrigoriferaField As Integer
    
    Private rifCentraleFrigoriferaFieldSpecified As Boolean
    
    Private rifSistemaRafField As Integer
    
    Private rifSistemaRafFieldSpecified As Boolean
    
    ''' <summary>
    ''' id has no Specified companion, so it is always written as an attribute, even when it is 0;
    ''' on read it stays 0 if the attribute is missing, which cannot be told apart from an explicit
    ''' id="0".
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
    Public Property rifSistemaRisc() As Integer
        Get
            Return Me.rifSistemaRiscField
        End Get
        Set
            Me.rifSistemaRiscField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML; XmlSerializer pairs it with rifSistemaRisc by the
    ''' Specified suffix, writing the attribute only when the flag is True and setting the flag to
    ''' True whenever it reads the attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifSistemaRiscSpecified() As Boolean
        Get
            Return Me.rifSistemaRiscFieldSpecified
        End Get
        Set
            Me.rifSistemaRiscFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same value/flag pairing as rifSistemaRisc. Example: rifCentraleTermica = 7 with the flag
    ''' False stays 7 in memory but never reaches the XML, so a write-then-read round trip gives
    ''' back 0 with the flag False.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifCentraleTermica() As Integer
        Get
            Return Me.rifCentraleTermicaField
        End Get
        Set
            Me.rifCentraleTermicaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifCentraleTermicaSpecified() As Boolean
        Get
            Return Me.rifCentraleTermicaFieldSpecified
        End Get
        Set
            Me.rifCentraleTermicaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional reference, kept separate from rifCentraleTermica; nothing in the class stops both
    ''' being specified at once.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifCentraleFrigorifera() As Integer
        Get
            Return Me.rifCentraleFrigoriferaField
        End Get
        Set
            Me.rifCentraleFrigoriferaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifCentraleFrigoriferaSpecified() As Boolean
        Get
            Return Me.rifCentraleFrigoriferaFieldSpecified
        End Get
        Set
            Me.rifCentraleFrigoriferaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Last of the four optional references; like the others it is an Integer, so an unset
    ''' reference and a reference to 0 differ only through rifSistemaRafSpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifSistemaRaf() As Integer
        Get
            Return Me.rifSistemaRafField
        End Get
        Set
            Me.rifSistemaRafField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifSistemaRafSpecified() As Boolean
        Get
            Return Me.rifSistemaRafFieldSpecified
        End Get
        Set
            Me.rifSistemaRafFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Partial Public Class scambiatoreType
    
    ''' <summary>
    ''' scambiatoreType repeats the four optional references of compensatoreType and adds
    ''' coefficienteScambiatore and tipoScambiatore; the two classes share no base type, so code
    ''' that handles both has to do so separately.
    ''' </summary>
    Private idField As Integer
    
    Private rifSistemaRiscField As Integer
    
    Private rifSistemaRiscFieldSpecified As Boolean
    
    Private rifCentraleTermicaField As Integer
    
    Private rifCentraleTermicaFieldSpecified As Boolean
    
    ''' <summary>
    ''' coefficienteScambiatore is a Double that XmlSerializer formats in the invariant culture, so
    ''' a value of 0.5 is written as 0.5 whatever the machine's locale, and reading it needs a '.'
    ''' decimal separator.
    ''' </summary>
    Private coefficienteScambiatoreField As Double
    
    Private coefficienteScambiatoreFieldSpecified As Boolean
    
    ''' <summary>
    ''' tipoScambiatore is a raw Integer rather than an enum, so any integer in the XML is accepted
    ''' as is and its meaning is left to the code that reads it.
    ''' </summary>
    Private tipoScambiatoreField As Integer
    
    Private tipoScambiatoreFieldSpecified As Boolean
    
    Private rifCentraleFrigoriferaField As Integer
    
    Private rifCentraleFrigoriferaFieldSpecified As Boolean
    
    Private rifSistemaRafField As Integer
    
    Private rifSistemaRafFieldSpecified As Boolean
    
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
    Public Property rifSistemaRisc() As Integer
        Get
            Return Me.rifSistemaRiscField
        End Get
        Set
            Me.rifSistemaRiscField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifSistemaRiscSpecified() As Boolean
        Get
            Return Me.rifSistemaRiscFieldSpecified
        End Get
        Set
            Me.rifSistemaRiscFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifCentraleTermica() As Integer
        Get
            Return Me.rifCentraleTermicaField
        End Get
        Set
            Me.rifCentraleTermicaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifCentraleTermicaSpecified() As Boolean
        Get
            Return Me.rifCentraleTermicaFieldSpecified
        End Get
        Set
            Me.rifCentraleTermicaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property coefficienteScambiatore() As Double
        Get
            Return Me.coefficienteScambiatoreField
        End Get
        Set
            Me.coefficienteScambiatoreField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Without this flag set to True, coefficienteScambiatore is omitted even when it holds a
    ''' nonzero value.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property coefficienteScambiatoreSpecified() As Boolean
        Get
            Return Me.coefficienteScambiatoreFieldSpecified
        End Get
        Set
            Me.coefficienteScambiatoreFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoScambiatore() As Integer
        Get
            Return Me.tipoScambiatoreField
        End Get
        Set
            Me.tipoScambiatoreField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Reading an element without tipoScambiatore leaves both the value 0 and this flag False;
    ''' check the flag before treating 0 as a real type.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoScambiatoreSpecified() As Boolean
        Get
            Return Me.tipoScambiatoreFieldSpecified
        End Get
        Set
            Me.tipoScambiatoreFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifCentraleFrigorifera() As Integer
        Get
            Return Me.rifCentraleFrigoriferaField
        End Get
        Set
            Me.rifCentraleFrigoriferaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifCentraleFrigoriferaSpecified() As Boolean
        Get
            Return Me.rifCentraleFrigoriferaFieldSpecified
        End Get
        Set
            Me.rifCentraleFrigoriferaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifSistemaRaf() As Integer
        Get
            Return Me.rifSistemaRafField
        End Get
        Set
            Me.rifSistemaRafField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifSistemaRafSpecified() As Boolean
        Get
            Return Me.rifSistemaRafFieldSpecified
        End Get
        Set
            Me.rifSistemaRafFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Partial Public Class centraleTermicaType
    
    ''' <summary>
    ''' generatori is written as a child element, not an attribute; when it is Nothing the element
    ''' is omitted, so code reading a centraleTermicaType must check it before walking the generator
    ''' groups.
    ''' </summary>
    Private generatoriField As generatoriType
    
    Private idField As Integer
    
    ''' <summary>
    ''' prioritaNormativa, like proporzionamentoGeneratore below, has no Specified flag, so it is
    ''' always written, as "true" or "false", and reads back False when the attribute is absent.
    ''' </summary>
    Private prioritaNormativaField As Boolean
    
    ''' <summary>
    ''' collegamentoPrimarioCentrale is an optional Integer reference; its flag decides whether it
    ''' appears in the XML at all.
    ''' </summary>
    Private collegamentoPrimarioCentraleField As Integer
    
    Private collegamentoPrimarioCentraleFieldSpecified As Boolean
    
    ''' <summary>
    ''' m_g_av_punto and temperaturaMandataCentrale are independent optional Doubles; neither is
    ''' derived from nor checked against the other here.
    ''' </summary>
    Private m_g_av_puntoField As Double
    
    Private m_g_av_puntoFieldSpecified As Boolean
    
    Private temperaturaMandataCentraleField As Double
    
    Private temperaturaMandataCentraleFieldSpecified As Boolean
    
    Private proporzionamentoGeneratoreField As Boolean
    
    ''' <summary>
    ''' modalitaProporzionamento is an optional Integer; each of the five proporziona... Doubles
    ''' that follow carries its own flag, and nothing in this class ties which of them is specified
    ''' to the value of modalitaProporzionamento.
    ''' </summary>
    Private modalitaProporzionamentoField As Integer
    
    Private modalitaProporzionamentoFieldSpecified As Boolean
    
    ''' <summary>
    ''' Each proporziona... value is written only when its matching Specified flag is True, so
    ''' switching from one mode to another should clear the flags that no longer apply or stale
    ''' values will still be serialized.
    ''' </summary>
    Private proporzionaMillesimiField As Double
    
    Private proporzionaMillesimiFieldSpecified As Boolean
    
    Private proporzionaSDispField As Double
    
    Private proporzionaSDispFieldSpecified As Boolean
    
    Private proporzionaSuField As Double
    
    Private proporzionaSuFieldSpecified As Boolean
    
    Private proporzionaVLField As Double
    
    Private proporzionaVLFieldSpecified As Boolean
    
    ''' <summary>
    ''' proporzionaPercentuale is stored unchecked; no range such as 0 to 100 is enforced here.
    ''' </summary>
    Private proporzionaPercentualeField As Double
    
    Private proporzionaPercentualeFieldSpecified As Boolean
    
    ''' <summary>
    ''' nome is a reference type and needs no flag: when it is Nothing the attribute is simply left
    ''' out.
    ''' </summary>
    Private nomeField As String
    
    ''' <summary>
    ''' No XML attribute marks this property, so XmlSerializer maps it to a child element named
    ''' generatori.
    ''' </summary>
    Public Property generatori() As generatoriType
        Get
            Return Me.generatoriField
        End Get
        Set
            Me.generatoriField = value
        End Set
    End Property
    
    ''' <summary>
    ''' id is a required attribute written on every centraleTermicaType element.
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
    Public Property prioritaNormativa() As Boolean
        Get
            Return Me.prioritaNormativaField
        End Get
        Set
            Me.prioritaNormativaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property collegamentoPrimarioCentrale() As Integer
        Get
            Return Me.collegamentoPrimarioCentraleField
        End Get
        Set
            Me.collegamentoPrimarioCentraleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property collegamentoPrimarioCentraleSpecified() As Boolean
        Get
            Return Me.collegamentoPrimarioCentraleFieldSpecified
        End Get
        Set
            Me.collegamentoPrimarioCentraleFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property m_g_av_punto() As Double
        Get
            Return Me.m_g_av_puntoField
        End Get
        Set
            Me.m_g_av_puntoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property m_g_av_puntoSpecified() As Boolean
        Get
            Return Me.m_g_av_puntoFieldSpecified
        End Get
        Set
            Me.m_g_av_puntoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property temperaturaMandataCentrale() As Double
        Get
            Return Me.temperaturaMandataCentraleField
        End Get
        Set
            Me.temperaturaMandataCentraleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property temperaturaMandataCentraleSpecified() As Boolean
        Get
            Return Me.temperaturaMandataCentraleFieldSpecified
        End Get
        Set
            Me.temperaturaMandataCentraleFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' proporzionamentoGeneratore is always written, so a reader sees an explicit false rather than
    ''' a missing attribute when it has not been set.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property proporzionamentoGeneratore() As Boolean
        Get
            Return Me.proporzionamentoGeneratoreField
        End Get
        Set
            Me.proporzionamentoGeneratoreField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property modalitaProporzionamento() As Integer
        Get
            Return Me.modalitaProporzionamentoField
        End Get
        Set
            Me.modalitaProporzionamentoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property modalitaProporzionamentoSpecified() As Boolean
        Get
            Return Me.modalitaProporzionamentoFieldSpecified
        End Get
        Set
            Me.modalitaProporzionamentoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property proporzionaMillesimi() As Double
        Get
            Return Me.proporzionaMillesimiField
        End Get
        Set
            Me.proporzionaMillesimiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property proporzionaMillesimiSpecified() As Boolean
        Get
            Return Me.proporzionaMillesimiFieldSpecified
        End Get
        Set
            Me.proporzionaMillesimiFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property proporzionaSDisp() As Double
        Get
            Return Me.proporzionaSDispField
        End Get
        Set
            Me.proporzionaSDispField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property proporzionaSDispSpecified() As Boolean
        Get
            Return Me.proporzionaSDispFieldSpecified
        End Get
        Set
            Me.proporzionaSDispFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property proporzionaSu() As Double
        Get
            Return Me.proporzionaSuField
        End Get
        Set
            Me.proporzionaSuField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property proporzionaSuSpecified() As Boolean
        Get
            Return Me.proporzionaSuFieldSpecified
        End Get
        Set
            Me.proporzionaSuFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property proporzionaVL() As Double
        Get
            Return Me.proporzionaVLField
        End Get
        Set
            Me.proporzionaVLField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property proporzionaVLSpecified() As Boolean
        Get
            Return Me.proporzionaVLFieldSpecified
        End Get
        Set
            Me.proporzionaVLFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property proporzionaPercentuale() As Double
        Get
            Return Me.proporzionaPercentualeField
        End Get
        Set
            Me.proporzionaPercentualeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property proporzionaPercentualeSpecified() As Boolean
        Get
            Return Me.proporzionaPercentualeFieldSpecified
        End Get
        Set
            Me.proporzionaPercentualeFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' nome is written as an attribute on the centraleTermicaType element, after the numeric
    ''' attributes in no guaranteed order, as XML attributes are unordered.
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

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Partial Public Class generatoriType
    
    ''' <summary>
    ''' generatoriType holds each kind of generator group: single-valued members become one child
    ''' element each, while array members marked with XmlElementAttribute are written as repeated
    ''' sibling elements without a wrapper element.
    ''' </summary>
    Private gruppoSolareTermicoField As gruppoSolareTermicoType
    
    Private gruppoRetiTeleriscaldamentoField As gruppoRetiTeleriscaldamentoType
    
    ''' <summary>
    ''' gruppoCogeneratori and the other arrays start as Nothing on a new instance; code that walks
    ''' them should check for Nothing before looping.
    ''' </summary>
    Private gruppoCogeneratoriField() As gruppoCogeneratoriType
    
    Private gruppoGeneratoriBiomassaField() As gruppoGeneratoriBiomassaType
    
    Private gruppoPompeCaloreField() As gruppoPompeCaloreType
    
    Private gruppoGeneratoriCombustioneField() As gruppoGeneratoriCombustioneType
    
    Private gruppoGeneratoriEffettoJouleField() As gruppoGeneratoriEffettoJouleType
    
    ''' <summary>
    ''' gruppoGeneratoriScaldaAcqua and gruppoGeneratoriAriaCalda hold at most one group each,
    ''' unlike the arrays around them, and are omitted when Nothing.
    ''' </summary>
    Private gruppoGeneratoriScaldaAcquaField As gruppoGeneratoriScaldaAcquaType
    
    Private gruppoGeneratoriAriaCaldaField As gruppoGeneratoriAriaCaldaType
    
    Private gruppoGeneratoriCaldaieRendimentiField() As gruppoGeneratoriCaldaieRendimentiType
    
    Private gruppoGeneratoriCaldaiePerditeField() As gruppoGeneratoriCaldaiePerditeType
    
    Private gruppoPompeFreddoField() As gruppoPompeFreddoType
    
    ''' <summary>
    ''' gruppoSolareTermico holds the single solar thermal group, of type gruppoSolareTermicoType
    ''' defined below.
    ''' </summary>
    Public Property gruppoSolareTermico() As gruppoSolareTermicoType
        Get
            Return Me.gruppoSolareTermicoField
        End Get
        Set
            Me.gruppoSolareTermicoField = value
        End Set
    End Property
    
    Public Property gruppoRetiTeleriscaldamento() As gruppoRetiTeleriscaldamentoType
        Get
            Return Me.gruppoRetiTeleriscaldamentoField
        End Get
        Set
            Me.gruppoRetiTeleriscaldamentoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The element name equals the property name, so each array item becomes a gruppoCogeneratori
    ''' element directly under generatori; an array of two items writes two consecutive
    ''' gruppoCogeneratori elements and reads back as a two-item array.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("gruppoCogeneratori")>  _
    Public Property gruppoCogeneratori() As gruppoCogeneratoriType()
        Get
            Return Me.gruppoCogeneratoriField
        End Get
        Set
            Me.gruppoCogeneratoriField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("gruppoGeneratoriBiomassa")>  _
    Public Property gruppoGeneratoriBiomassa() As gruppoGeneratoriBiomassaType()
        Get
            Return Me.gruppoGeneratoriBiomassaField
        End Get
        Set
            Me.gruppoGeneratoriBiomassaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("gruppoPompeCalore")>  _
    Public Property gruppoPompeCalore() As gruppoPompeCaloreType()
        Get
            Return Me.gruppoPompeCaloreField
        End Get
        Set
            Me.gruppoPompeCaloreField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same flattened-array mapping as gruppoCogeneratori; appending to the list means building a
    ''' new array, since arrays cannot grow in place.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("gruppoGeneratoriCombustione")>  _
    Public Property gruppoGeneratoriCombustione() As gruppoGeneratoriCombustioneType()
        Get
            Return Me.gruppoGeneratoriCombustioneField
        End Get
        Set
            Me.gruppoGeneratoriCombustioneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("gruppoGeneratoriEffettoJoule")>  _
    Public Property gruppoGeneratoriEffettoJoule() As gruppoGeneratoriEffettoJouleType()
        Get
            Return Me.gruppoGeneratoriEffettoJouleField
        End Get
        Set
            Me.gruppoGeneratoriEffettoJouleField = value
        End Set
    End Property
    
    Public Property gruppoGeneratoriScaldaAcqua() As gruppoGeneratoriScaldaAcquaType
        Get
            Return Me.gruppoGeneratoriScaldaAcquaField
        End Get
        Set
            Me.gruppoGeneratoriScaldaAcquaField = value
        End Set
    End Property
    
    Public Property gruppoGeneratoriAriaCalda() As gruppoGeneratoriAriaCaldaType
        Get
            Return Me.gruppoGeneratoriAriaCaldaField
        End Get
        Set
            Me.gruppoGeneratoriAriaCaldaField = value
        End Set
    End Property
    
    ''' <summary>
    ''' gruppoGeneratoriCaldaieRendimenti and gruppoGeneratoriCaldaiePerdite are separate arrays
    ''' with separate element names, so each kind of group is stored only in its own array.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("gruppoGeneratoriCaldaieRendimenti")>  _
    Public Property gruppoGeneratoriCaldaieRendimenti() As gruppoGeneratoriCaldaieRendimentiType()
        Get
            Return Me.gruppoGeneratoriCaldaieRendimentiField
        End Get
        Set
            Me.gruppoGeneratoriCaldaieRendimentiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("gruppoGeneratoriCaldaiePerdite")>  _
    Public Property gruppoGeneratoriCaldaiePerdite() As gruppoGeneratoriCaldaiePerditeType()
        Get
            Return Me.gruppoGeneratoriCaldaiePerditeField
        End Get
        Set
            Me.gruppoGeneratoriCaldaiePerditeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' IsNullable:=True makes XmlSerializer write a Nothing entry in this array as a
    ''' gruppoPompeFreddo element marked xsi:nil instead of skipping it, so readers must allow for
    ''' Nothing items inside the array.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("gruppoPompeFreddo", IsNullable:=true)>  _
    Public Property gruppoPompeFreddo() As gruppoPompeFreddoType()
        Get
            Return Me.gruppoPompeFreddoField
        End Get
        Set
            Me.gruppoPompeFreddoField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Partial Public Class gruppoSolareTermicoType
    Inherits gruppoGeneratoriType
    
    ''' <summary>
    ''' gruppoSolareTermicoType inherits gruppoGeneratoriType, so XmlSerializer writes the base
    ''' type's members in the same element along with tubiCircuitoGS, solareTermico and the
    ''' attributes below.
    ''' </summary>
    Private tubiCircuitoGSField As tubiCircuitoGSType
    
    Private solareTermicoField As solareTermicoType
    
    ''' <summary>
    ''' funzionaInCombinato is an optional Integer flag-like value; it is not a Boolean, so values
    ''' other than 0 and 1 are accepted unchanged.
    ''' </summary>
    Private funzionaInCombinatoField As Integer
    
    Private funzionaInCombinatoFieldSpecified As Boolean
    
    ''' <summary>
    ''' theta_gn_f_des and theta_gn_r_des are independent optional Doubles; no check relates one to
    ''' the other.
    ''' </summary>
    Private theta_gn_f_desField As Double
    
    Private theta_gn_f_desFieldSpecified As Boolean
    
    Private theta_gn_r_desField As Double
    
    Private theta_gn_r_desFieldSpecified As Boolean
    
    Private funzionamentoStagionaleAcsField As Integer
    
    Private funzionamentoStagionaleAcsFieldSpecified As Boolean
    
    ''' <summary>
    ''' tubiCircuitoGS and solareTermico are child elements that are omitted when Nothing, so a
    ''' solar group read from XML may lack either one.
    ''' </summary>
    Public Property tubiCircuitoGS() As tubiCircuitoGSType
        Get
            Return Me.tubiCircuitoGSField
        End Get
        Set
            Me.tubiCircuitoGSField = value
        End Set
    End Property
    
    Public Property solareTermico() As solareTermicoType
        Get
            Return Me.solareTermicoField
        End Get
        Set
            Me.solareTermicoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property funzionaInCombinato() As Integer
        Get
            Return Me.funzionaInCombinatoField
        End Get
        Set
            Me.funzionaInCombinatoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property funzionaInCombinatoSpecified() As Boolean
        Get
            Return Me.funzionaInCombinatoFieldSpecified
        End Get
        Set
            Me.funzionaInCombinatoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_gn_f_des() As Double
        Get
            Return Me.theta_gn_f_desField
        End Get
        Set
            Me.theta_gn_f_desField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_gn_f_desSpecified() As Boolean
        Get
            Return Me.theta_gn_f_desFieldSpecified
        End Get
        Set
            Me.theta_gn_f_desFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_gn_r_des() As Double
        Get
            Return Me.theta_gn_r_desField
        End Get
        Set
            Me.theta_gn_r_desField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_gn_r_desSpecified() As Boolean
        Get
            Return Me.theta_gn_r_desFieldSpecified
        End Get
        Set
            Me.theta_gn_r_desFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' funzionamentoStagionaleAcs is an optional Integer; unset and 0 differ only through its
    ''' Specified flag.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property funzionamentoStagionaleAcs() As Integer
        Get
            Return Me.funzionamentoStagionaleAcsField
        End Get
        Set
            Me.funzionamentoStagionaleAcsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property funzionamentoStagionaleAcsSpecified() As Boolean
        Get
            Return Me.funzionamentoStagionaleAcsFieldSpecified
        End Get
        Set
            Me.funzionamentoStagionaleAcsFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Partial Public Class tubiCircuitoGSType
    
    ''' <summary>
    ''' tuboCircuitoGS is written as repeated tuboCircuitoGS elements inside the tubiCircuitoGS
    ''' element, while all the other members of this class are attributes of that same element.
    ''' </summary>
    Private tuboCircuitoGSField() As tuboCircuitoGSType
    
    ''' <summary>
    ''' ww_gs_punto, wh_gs_punto and wc_gs_punto are three independent optional Doubles, each with
    ''' its own Specified flag.
    ''' </summary>
    Private ww_gs_puntoField As Double
    
    Private ww_gs_puntoFieldSpecified As Boolean
    
    Private wh_gs_puntoField As Double
    
    Private wh_gs_puntoFieldSpecified As Boolean
    
    Private wc_gs_puntoField As Double
    
    Private wc_gs_puntoFieldSpecified As Boolean
    
    ''' <summary>
    ''' caratteristicheCircuitoGS has no Specified flag, so it is always written and reads back as 0
    ''' when the attribute is absent.
    ''' </summary>
    Private caratteristicheCircuitoGSField As Integer
    
    ''' <summary>
    ''' potenzaIdraulica, rendimentoPompa, prevalenzaPompa and portataPompa are stored
    ''' independently; the class computes none of them from the others, so a caller that derives one
    ''' must keep the set consistent itself.
    ''' </summary>
    Private potenzaIdraulicaField As Double
    
    Private potenzaIdraulicaFieldSpecified As Boolean
    
    Private rendimentoPompaField As Double
    
    Private rendimentoPompaFieldSpecified As Boolean
    
    Private prevalenzaPompaField As Double
    
    Private prevalenzaPompaFieldSpecified As Boolean
    
    Private portataPompaField As Double
    
    Private portataPompaFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlElementAttribute("tuboCircuitoGS")>  _
    Public Property tuboCircuitoGS() As tuboCircuitoGSType()
        Get
            Return Me.tuboCircuitoGSField
        End Get
        Set
            Me.tuboCircuitoGSField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ww_gs_punto() As Double
        Get
            Return Me.ww_gs_puntoField
        End Get
        Set
            Me.ww_gs_puntoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ww_gs_puntoSpecified() As Boolean
        Get
            Return Me.ww_gs_puntoFieldSpecified
        End Get
        Set
            Me.ww_gs_puntoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wh_gs_punto() As Double
        Get
            Return Me.wh_gs_puntoField
        End Get
        Set
            Me.wh_gs_puntoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wh_gs_puntoSpecified() As Boolean
        Get
            Return Me.wh_gs_puntoFieldSpecified
        End Get
        Set
            Me.wh_gs_puntoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wc_gs_punto() As Double
        Get
            Return Me.wc_gs_puntoField
        End Get
        Set
            Me.wc_gs_puntoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wc_gs_puntoSpecified() As Boolean
        Get
            Return Me.wc_gs_puntoFieldSpecified
        End Get
        Set
            Me.wc_gs_puntoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property caratteristicheCircuitoGS() As Integer
        Get
            Return Me.caratteristicheCircuitoGSField
        End Get
        Set
            Me.caratteristicheCircuitoGSField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property potenzaIdraulica() As Double
        Get
            Return Me.potenzaIdraulicaField
        End Get
        Set
            Me.potenzaIdraulicaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property potenzaIdraulicaSpecified() As Boolean
        Get
            Return Me.potenzaIdraulicaFieldSpecified
        End Get
        Set
            Me.potenzaIdraulicaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' rendimentoPompa is not range-checked here, so a value of 0 with its flag True is written and
    ''' read back as is.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rendimentoPompa() As Double
        Get
            Return Me.rendimentoPompaField
        End Get
        Set
            Me.rendimentoPompaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rendimentoPompaSpecified() As Boolean
        Get
            Return Me.rendimentoPompaFieldSpecified
        End Get
        Set
            Me.rendimentoPompaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property prevalenzaPompa() As Double
        Get
            Return Me.prevalenzaPompaField
        End Get
        Set
            Me.prevalenzaPompaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property prevalenzaPompaSpecified() As Boolean
        Get
            Return Me.prevalenzaPompaFieldSpecified
        End Get
        Set
            Me.prevalenzaPompaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' portataPompa is the last optional attribute of the circuit; like the others it is written
    ''' only when portataPompaSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property portataPompa() As Double
        Get
            Return Me.portataPompaField
        End Get
        Set
            Me.portataPompaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property portataPompaSpecified() As Boolean
        Get
            Return Me.portataPompaFieldSpecified
        End Get
        Set
            Me.portataPompaFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
