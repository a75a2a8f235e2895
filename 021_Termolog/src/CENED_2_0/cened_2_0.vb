' Maps two XML vocabularies onto plain classes for System.Xml.Serialization.XmlSerializer. The
' first is a messaggio root carrying tag entries in the struttureDati namespace. The second is a
' certificazione root in the datiCalcolo namespace that groups the software,
' configurazioneCalcolo, dizionario, datiAnagrafici, datiEdificio and campiApe sections. Values
' move only through getters and setters backed by private fields, and no member validates or
' converts anything, so whatever the serializer reads is stored unchanged. Each optional
' value-type attribute is paired with an XmlIgnore'd Specified flag: the serializer checks that
' flag before writing the value and sets it on reading when the attribute is present.
Imports System.Xml.Serialization
Namespace CENED_2_0
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cened.it/cenedplus2/struttureDati"), _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.cened.it/cenedplus2/struttureDati", IsNullable:=False)> _
Partial Public Class messaggio

    ''' <summary>
    ''' Backs tag, which is serialized as repeated &lt;tag&gt; elements placed directly inside
    ''' &lt;messaggio&gt; with no wrapper element. A Nothing array or an empty array writes no tag
    ''' elements, and on reading the serializer builds a new array holding every &lt;tag&gt; it
    ''' finds.
    ''' </summary>
    Private tagField() As tagType

    ''' <summary>
    ''' Backs the id attribute. Because Integer cannot be Nothing, the serializer writes it only
    ''' while idSpecified is True, so a default of 0 can be told apart from a missing attribute.
    ''' </summary>
    Private idField As Integer

    ''' <summary>
    ''' Companion flag for id. The serializer sets it to True when it reads an id attribute and
    ''' leaves it False when the attribute is absent. Code that builds a messaggio must set it
    ''' itself before serializing, or the id will not be written.
    ''' </summary>
    Private idFieldSpecified As Boolean

    ''' <summary>
    ''' Backs the nodo attribute. As a reference type it needs no Specified flag: Nothing omits the
    ''' attribute, while an empty string writes it with no text.
    ''' </summary>
    Private nodoField As String

    ''' <summary>
    ''' Backs [property]. The brackets are needed only because Property is a VB keyword, and the XML
    ''' attribute is still named property.
    ''' </summary>
    Private propertyField As String

    ''' <summary>
    ''' Backs the severity attribute, which follows the same rule as id. For example, severity = 3
    ''' with severitySpecified False produces no severity attribute, and reading severity="3" yields
    ''' 3 with the flag True.
    ''' </summary>
    Private severityField As Integer

    ''' <summary>
    ''' Written only through severitySpecified. XmlIgnore on that property keeps the flag out of the
    ''' XML itself.
    ''' </summary>
    Private severityFieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("tag")> _
    Public Property tag() As tagType()
        Get
            Return Me.tagField
        End Get
        Set(value As tagType())
            Me.tagField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(value As Integer)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property idSpecified() As Boolean
        Get
            Return Me.idFieldSpecified
        End Get
        Set(value As Boolean)
            ' Setting the flag to False suppresses the attribute even when a value is held. For
            ' example, id = 7 with idSpecified False serializes without any id attribute.
            Me.idFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property nodo() As String
        Get
            Return Me.nodoField
        End Get
        Set(value As String)
            Me.nodoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property [property]() As String
        Get
            Return Me.propertyField
        End Get
        Set(value As String)
            Me.propertyField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property severity() As Integer
        Get
            Return Me.severityField
        End Get
        Set(value As Integer)
            Me.severityField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property severitySpecified() As Boolean
        Get
            Return Me.severityFieldSpecified
        End Get
        Set(value As Boolean)
            Me.severityFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/struttureDati")> _
Partial Public Class tagType

    ''' <summary>
    ''' Backs the key attribute of one tag entry. Nothing omits the attribute on output, and an
    ''' absent attribute reads back as Nothing.
    ''' </summary>
    Private keyField As String

    ''' <summary>
    ''' Backs livello, an enum attribute written through the enum's XML mapping. Because an enum is
    ''' a value type, it is emitted only when livelloSpecified is True, which stops the enum's
    ''' default member from being written for a tag whose livello was never set.
    ''' </summary>
    Private livelloField As tagTypeLivello

    ''' <summary>
    ''' Set by the serializer when a livello attribute was read. Callers building tags must set it
    ''' together with livello.
    ''' </summary>
    Private livelloFieldSpecified As Boolean

    ''' <summary>
    ''' Backs the value attribute. The setter parameter is also called value, but inside the setter
    ''' the name refers to the parameter, so the field assignment stores the incoming string.
    ''' </summary>
    Private valueField As String

    ''' <summary>
    ''' Backs priorita, an Integer attribute that is optional through prioritaSpecified. An unset
    ''' priorita reads as 0 with the flag False.
    ''' </summary>
    Private prioritaField As Integer

    Private prioritaFieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property key() As String
        Get
            Return Me.keyField
        End Get
        Set(value As String)
            Me.keyField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property livello() As tagTypeLivello
        Get
            Return Me.livelloField
        End Get
        Set(value As tagTypeLivello)
            Me.livelloField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property livelloSpecified() As Boolean
        Get
            Return Me.livelloFieldSpecified
        End Get
        Set(value As Boolean)
            Me.livelloFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set(value As String)
            Me.valueField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property priorita() As Integer
        Get
            Return Me.prioritaField
        End Get
        Set(value As Integer)
            Me.prioritaField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property prioritaSpecified() As Boolean
        Get
            Return Me.prioritaFieldSpecified
        End Get
        Set(value As Boolean)
            Me.prioritaFieldSpecified = value
        End Set
    End Property
End Class



'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.cened.it/cenedplus2/datiCalcolo"), _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo", IsNullable:=False)> _
Partial Public Class certificazione

    ''' <summary>
    ''' Each section of certificazione has no XML attribute, so it is written as a child element
    ''' named after its property in the datiCalcolo namespace. A section left as Nothing is omitted
    ''' entirely, and an absent element reads back as Nothing.
    ''' </summary>
    Private softwareField As softwareType

    ''' <summary>
    ''' Holds the &lt;configurazioneCalcolo&gt; element, whose options are serialized as attributes
    ''' of that element.
    ''' </summary>
    Private configurazioneCalcoloField As configurazioneCalcoloType

    ''' <summary>
    ''' Holds the &lt;dizionario&gt; element that groups the service lists described in
    ''' dizionarioType.
    ''' </summary>
    Private dizionarioField As dizionarioType

    Private datiAnagraficiField As datiAnagraficiType

    Private datiEdificioField As datiEdificioType

    ''' <summary>
    ''' The campiApe section's type has the same name as its property. Inside the class, campiApe
    ''' written as a type refers to the class, and written as a member refers to this property.
    ''' </summary>
    Private campiApeField As campiApe

    Public Property software() As softwareType
        Get
            Return Me.softwareField
        End Get
        Set(value As softwareType)
            Me.softwareField = value
        End Set
    End Property

    '''<remarks/>
    Public Property configurazioneCalcolo() As configurazioneCalcoloType
        Get
            Return Me.configurazioneCalcoloField
        End Get
        Set(value As configurazioneCalcoloType)
            Me.configurazioneCalcoloField = value
        End Set
    End Property

    '''<remarks/>
    Public Property dizionario() As dizionarioType
        Get
            Return Me.dizionarioField
        End Get
        Set(value As dizionarioType)
            Me.dizionarioField = value
        End Set
    End Property

    Public Property datiAnagrafici() As datiAnagraficiType
        Get
            Return Me.datiAnagraficiField
        End Get
        Set(value As datiAnagraficiType)
            Me.datiAnagraficiField = value
        End Set
    End Property


    Public Property datiEdificio() As datiEdificioType
        Get
            Return Me.datiEdificioField
        End Get
        Set(value As datiEdificioType)
            Me.datiEdificioField = value
        End Set
    End Property

    '''<remarks/>
    Public Property campiApe() As campiApe
        Get
            Return Me.campiApeField
        End Get
        Set(value As campiApe)
            Me.campiApeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Partial Public Class softwareType

    ''' <summary>
    ''' All string members of softwareType are XML attributes of &lt;software&gt;. Each one is
    ''' omitted when Nothing, so none needs a Specified flag.
    ''' </summary>
    Private versioneMotoreField As String

    Private versioneClientField As String

    Private versioneDatabaseField As String

    Private nomeSoftwareField As String

    Private produttoreSoftwareField As String

    Private dichiarazioneSoftwareField As String

    Private numeroCertificatoSoftwareField As String

    ''' <summary>
    ''' Backs rispondenzaSoftware. A Boolean cannot be Nothing, so rispondenzaSoftwareSpecified
    ''' decides whether the attribute appears at all. False with the flag True writes
    ''' rispondenzaSoftware="false", while the flag False writes nothing.
    ''' </summary>
    Private rispondenzaSoftwareField As Boolean

    Private rispondenzaSoftwareFieldSpecified As Boolean

    ''' <summary>
    ''' Backs metodoSemplificatoSoftware and follows the same optional rule as rispondenzaSoftware,
    ''' through its own Specified flag.
    ''' </summary>
    Private metodoSemplificatoSoftwareField As Boolean

    Private metodoSemplificatoSoftwareFieldSpecified As Boolean

    ''' <summary>
    ''' Backs trasformato, which is optional in the same way. Reading XML without the attribute
    ''' leaves both the value and the flag False.
    ''' </summary>
    Private trasformatoField As Boolean

    Private trasformatoFieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property versioneMotore() As String
        Get
            Return Me.versioneMotoreField
        End Get
        Set(value As String)
            Me.versioneMotoreField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property versioneClient() As String
        Get
            Return Me.versioneClientField
        End Get
        Set(value As String)
            Me.versioneClientField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property versioneDatabase() As String
        Get
            Return Me.versioneDatabaseField
        End Get
        Set(value As String)
            Me.versioneDatabaseField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property nomeSoftware() As String
        Get
            Return Me.nomeSoftwareField
        End Get
        Set(value As String)
            Me.nomeSoftwareField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property produttoreSoftware() As String
        Get
            Return Me.produttoreSoftwareField
        End Get
        Set(value As String)
            Me.produttoreSoftwareField = value
        End Set
    End Property


    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property dichiarazioneSoftware() As String
        Get
            Return Me.dichiarazioneSoftwareField
        End Get
        Set(value As String)
            Me.dichiarazioneSoftwareField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property numeroCertificatoSoftware() As String
        Get
            Return Me.numeroCertificatoSoftwareField
        End Get
        Set(value As String)
            Me.numeroCertificatoSoftwareField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rispondenzaSoftware() As Boolean
        Get
            Return Me.rispondenzaSoftwareField
        End Get
        Set(value As Boolean)
            Me.rispondenzaSoftwareField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property rispondenzaSoftwareSpecified() As Boolean
        Get
            Return Me.rispondenzaSoftwareFieldSpecified
        End Get
        Set(value As Boolean)
            Me.rispondenzaSoftwareFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property metodoSemplificatoSoftware() As Boolean
        Get
            Return Me.metodoSemplificatoSoftwareField
        End Get
        Set(value As Boolean)
            Me.metodoSemplificatoSoftwareField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property metodoSemplificatoSoftwareSpecified() As Boolean
        Get
            Return Me.metodoSemplificatoSoftwareFieldSpecified
        End Get
        Set(value As Boolean)
            Me.metodoSemplificatoSoftwareFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property trasformato() As Boolean
        Get
            Return Me.trasformatoField
        End Get
        Set(value As Boolean)
            Me.trasformatoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property trasformatoSpecified() As Boolean
        Get
            Return Me.trasformatoFieldSpecified
        End Get
        Set(value As Boolean)
            Me.trasformatoFieldSpecified = value
        End Set
    End Property
End Class


'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Partial Public Class configurazioneCalcoloType

    ''' <summary>
    ''' Backs riferimentoNormativo, the only string attribute of &lt;configurazioneCalcolo&gt;. It
    ''' is omitted when Nothing.
    ''' </summary>
    Private riferimentoNormativoField As String

    ''' <summary>
    ''' This Boolean and the other configuration Booleans without a Specified flag are always
    ''' written. An object whose options were never set still serializes
    ''' metodoCapacitaTermicaPuntuale="false", and so on for each option, and an attribute missing
    ''' on reading leaves the field False.
    ''' </summary>
    Private metodoCapacitaTermicaPuntualeField As Boolean

    Private metodoEntalpiaPuntualeField As Boolean

    Private metodoAnaliticoZNCTerrenoField As Boolean

    ''' <summary>
    ''' Backs the certificazione attribute. Its name repeats the root class name but refers to a
    ''' Boolean attribute here, not to the root element.
    ''' </summary>
    Private certificazioneField As Boolean

    ''' <summary>
    ''' Backs edificioSenzaImpianto, the one configuration option paired with a Specified flag. It
    ''' is the only one that can be left out of the XML instead of being written as false.
    ''' </summary>
    Private edificioSenzaImpiantoField As Boolean

    Private edificioSenzaImpiantoFieldSpecified As Boolean

    ''' <summary>
    ''' Backs metodoTabellareDistribuzioneACS, which is always written because it has no Specified
    ''' flag.
    ''' </summary>
    Private metodoTabellareDistribuzioneACSField As Boolean

    ''' <summary>
    ''' Backs dispersioniProfiloLordo, which is likewise always written as true or false.
    ''' </summary>
    Private dispersioniProfiloLordoField As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property riferimentoNormativo() As String
        Get
            Return Me.riferimentoNormativoField
        End Get
        Set(value As String)
            Me.riferimentoNormativoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property metodoCapacitaTermicaPuntuale() As Boolean
        Get
            Return Me.metodoCapacitaTermicaPuntualeField
        End Get
        Set(value As Boolean)
            Me.metodoCapacitaTermicaPuntualeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property metodoEntalpiaPuntuale() As Boolean
        Get
            Return Me.metodoEntalpiaPuntualeField
        End Get
        Set(value As Boolean)
            Me.metodoEntalpiaPuntualeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property metodoAnaliticoZNCTerreno() As Boolean
        Get
            Return Me.metodoAnaliticoZNCTerrenoField
        End Get
        Set(value As Boolean)
            Me.metodoAnaliticoZNCTerrenoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property certificazione() As Boolean
        Get
            Return Me.certificazioneField
        End Get
        Set(value As Boolean)
            Me.certificazioneField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property edificioSenzaImpianto() As Boolean
        Get
            Return Me.edificioSenzaImpiantoField
        End Get
        Set(value As Boolean)
            Me.edificioSenzaImpiantoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property edificioSenzaImpiantoSpecified() As Boolean
        Get
            Return Me.edificioSenzaImpiantoFieldSpecified
        End Get
        Set(value As Boolean)
            Me.edificioSenzaImpiantoFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property metodoTabellareDistribuzioneACS() As Boolean
        Get
            Return Me.metodoTabellareDistribuzioneACSField
        End Get
        Set(value As Boolean)
            Me.metodoTabellareDistribuzioneACSField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property dispersioniProfiloLordo() As Boolean
        Get
            Return Me.dispersioniProfiloLordoField
        End Get
        Set(value As Boolean)
            Me.dispersioniProfiloLordoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Partial Public Class dizionarioType

    ''' <summary>
    ''' Backs servizioDatiClimatici, a single child element. Unlike the list members below, it has
    ''' no wrapper-and-item layout.
    ''' </summary>
    Private servizioDatiClimaticiField As datiClimaticiServiceType

    ''' <summary>
    ''' Backs servizioMateriali. XmlArrayItem writes a &lt;servizioMateriali&gt; wrapper holding one
    ''' &lt;materiale&gt; per array entry. Nothing omits the wrapper, an empty array writes an empty
    ''' wrapper, and IsNullable:=False means Nothing entries are skipped instead of written as nil
    ''' elements.
    ''' </summary>
    Private servizioMaterialiField() As materialeServiceType

    ''' <summary>
    ''' Uses the same wrapper-and-item layout, with &lt;precalcolata&gt; items inside
    ''' &lt;servizioPrecalcolate&gt;.
    ''' </summary>
    Private servizioPrecalcolateField() As precalcolataServiceType

    Private servizioIrraggiamentoField() As irraggiamentoServiceType

    Private servizioOmbreField() As ombreServiceType

    ''' <summary>
    ''' The item element names differ from the wrapper names: for example, the wrapper
    ''' &lt;servizioSerramenti&gt; holds &lt;serramenti&gt; items and &lt;servizioTerminali&gt;
    ''' holds &lt;terminale&gt; items. Renaming a property changes its wrapper name, not its item
    ''' name.
    ''' </summary>
    Private servizioSerramentiField() As serramentiServiceType

    Private servizioOpacheField() As opacheServiceType

    Private servizioTerrenoField() As terrenoServiceType

    Private servizioPontiField() As pontiServiceType

    ''' <summary>
    ''' The &lt;servizioPortate&gt; wrapper holds &lt;portata&gt; items. Their order in the XML is
    ''' the order of the array.
    ''' </summary>
    Private servizioPortateField() As portataServiceType

    Private servizioTerminaliField() As terminaliServiceType

    ''' <summary>
    ''' Backs servizioTubi, whose items are written as &lt;tubo&gt; inside &lt;servizioTubi&gt;.
    ''' </summary>
    Private servizioTubiField() As tubiServiceType

    ''' <summary>
    ''' Backs servizioTubiRaf, which also uses the item name tubo but holds tubiServiceRafType.
    ''' Because each list has its own wrapper, the serializer tells the two &lt;tubo&gt; kinds apart
    ''' by the enclosing element.
    ''' </summary>
    Private servizioTubiRafField() As tubiServiceRafType

    '''<remarks/>
    Public Property servizioDatiClimatici() As datiClimaticiServiceType
        Get
            Return Me.servizioDatiClimaticiField
        End Get
        Set(value As datiClimaticiServiceType)
            Me.servizioDatiClimaticiField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("materiale", IsNullable:=False)> _
    Public Property servizioMateriali() As materialeServiceType()
        Get
            Return Me.servizioMaterialiField
        End Get
        Set(value As materialeServiceType())
            Me.servizioMaterialiField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("precalcolata", IsNullable:=False)> _
    Public Property servizioPrecalcolate() As precalcolataServiceType()
        Get
            Return Me.servizioPrecalcolateField
        End Get
        Set(value As precalcolataServiceType())
            Me.servizioPrecalcolateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("irraggiamento", IsNullable:=False)> _
    Public Property servizioIrraggiamento() As irraggiamentoServiceType()
        Get
            Return Me.servizioIrraggiamentoField
        End Get
        Set(value As irraggiamentoServiceType())
            Me.servizioIrraggiamentoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("ombre", IsNullable:=False)> _
    Public Property servizioOmbre() As ombreServiceType()
        Get
            Return Me.servizioOmbreField
        End Get
        Set(value As ombreServiceType())
            Me.servizioOmbreField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("serramenti", IsNullable:=False)> _
    Public Property servizioSerramenti() As serramentiServiceType()
        Get
            Return Me.servizioSerramentiField
        End Get
        Set(value As serramentiServiceType())
            Me.servizioSerramentiField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("opache", IsNullable:=False)> _
    Public Property servizioOpache() As opacheServiceType()
        Get
            Return Me.servizioOpacheField
        End Get
        Set(value As opacheServiceType())
            Me.servizioOpacheField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("terreno", IsNullable:=False)> _
    Public Property servizioTerreno() As terrenoServiceType()
        Get
            Return Me.servizioTerrenoField
        End Get
        Set(value As terrenoServiceType())
            Me.servizioTerrenoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("ponti", IsNullable:=False)> _
    Public Property servizioPonti() As pontiServiceType()
        Get
            Return Me.servizioPontiField
        End Get
        Set(value As pontiServiceType())
            Me.servizioPontiField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("portata", IsNullable:=False)> _
    Public Property servizioPortate() As portataServiceType()
        Get
            Return Me.servizioPortateField
        End Get
        Set(value As portataServiceType())
            Me.servizioPortateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("terminale", IsNullable:=False)> _
    Public Property servizioTerminali() As terminaliServiceType()
        Get
            Return Me.servizioTerminaliField
        End Get
        Set(value As terminaliServiceType())
            Me.servizioTerminaliField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("tubo", IsNullable:=False)> _
    Public Property servizioTubi() As tubiServiceType()
        Get
            Return Me.servizioTubiField
        End Get
        Set(value As tubiServiceType())
            Me.servizioTubiField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("tubo", IsNullable:=False)> _
    Public Property servizioTubiRaf() As tubiServiceRafType()
        Get
            Return Me.servizioTubiRafField
        End Get
        Set(value As tubiServiceRafType())
            Me.servizioTubiRafField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Partial Public Class datiClimaticiInputType

    ''' <summary>
    ''' Backs quota, written as repeated &lt;quota&gt; elements directly inside the climate-data
    ''' element with no wrapper. Nothing writes none.
    ''' </summary>
    Private quotaField() As quotaInputType

    ''' <summary>
    ''' Backs codiceIstat, a string attribute that is omitted when Nothing.
    ''' </summary>
    Private codiceIstatField As String

    ''' <summary>
    ''' Backs custom, an optional Boolean attribute controlled by customSpecified. For example,
    ''' custom = True with the flag False is not serialized.
    ''' </summary>
    Private customField As Boolean

    Private customFieldSpecified As Boolean

    ''' <summary>
    ''' Backs calcolaBin, which is optional through calcolaBinSpecified in the same way.
    ''' </summary>
    Private calcolaBinField As Boolean

    Private calcolaBinFieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("quota")> _
    Public Property quota() As quotaInputType()
        Get
            Return Me.quotaField
        End Get
        Set(value As quotaInputType())
            Me.quotaField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property codiceIstat() As String
        Get
            Return Me.codiceIstatField
        End Get
        Set(value As String)
            Me.codiceIstatField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property custom() As Boolean
        Get
            Return Me.customField
        End Get
        Set(value As Boolean)
            Me.customField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property customSpecified() As Boolean
        Get
            Return Me.customFieldSpecified
        End Get
        Set(value As Boolean)
            Me.customFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property calcolaBin() As Boolean
        Get
            Return Me.calcolaBinField
        End Get
        Set(value As Boolean)
            Me.calcolaBinField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property calcolaBinSpecified() As Boolean
        Get
            Return Me.calcolaBinFieldSpecified
        End Get
        Set(value As Boolean)
            Me.calcolaBinFieldSpecified = value
        End Set
    End Property

End Class
End Namespace
