' Object model that XmlSerializer reads from and writes to a building calculation XML document,
' with one class per element level: each class name chains the names of its enclosing elements.
' The root documentoDatiCalcoloFabbricato holds building-wide decimals, an inline array of
' subEdificio items, a wrapped trasporto list and a fotovoltaico child. Each subEdificio holds a
' listaLocali of locale objects, and each locale holds a trasmissione object whose boundary groups
' carry opaque surfaces, glazed surfaces and PonteTermico entries. Every property only wraps its
' field, with no validation or computation, so the serialization attributes alone decide element
' names, wrapping and omission. When an element is absent, the object, array or string it fills
' stays Nothing and its number stays zero; the only exceptions are the fattoreOmbreggiaturaDiffusa
' fields, which start at one.
Imports System.Xml
Imports System.Xml.Serialization
Imports Newtonsoft.Json



Namespace APEV5


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class documentoDatiCalcoloFabbricato
    
    ''' <summary>
    ''' XmlElementAttribute on the property makes this an inline list: each subEdificio element sits
    ''' directly under the root with no wrapper, and the serializer collects them in document order,
    ''' so two subEdificio siblings give an array of length 2. On a freshly constructed root the
    ''' field is Nothing, so code that builds a document must assign an array before it indexes into
    ''' it.
    ''' </summary>
    Private subEdificioField() As documentoDatiCalcoloFabbricatoSubEdificio
    
    ''' <summary>
    ''' Decimal keeps the written digits exactly, so 123.45 read from the XML is written back as
    ''' 123.45 with no binary rounding. The serializer parses it with invariant rules, so the text
    ''' must use a dot; 123,45 makes the whole read fail. If the element is missing, the field stays
    ''' 0.
    ''' </summary>
    Private superficieNettaField As Decimal
    
    Private volumeNettoField As Decimal
    
    Private superficieLordaDisperdenteField As Decimal
    
    Private volumeLordoClimatizzatoField As Decimal
    
    ''' <summary>
    ''' Single nested object with no array wrapper. If the element is missing, the field stays
    ''' Nothing, so code that reads its members must check for Nothing first. A Nothing value is
    ''' simply left out when the object is written.
    ''' </summary>
    Private altriDatiSinteticiField As documentoDatiCalcoloFabbricatoAltriDatiSintetici
    
    ''' <summary>
    ''' XmlArrayItemAttribute makes this a wrapped list, unlike subEdificio: one trasporto element
    ''' holds impianto children, so
    ''' &lt;trasporto&gt;&lt;impianto/&gt;&lt;impianto/&gt;&lt;/trasporto&gt; yields two items.
    ''' Because IsNullable is false, a Nothing entry in the array is skipped on output rather than
    ''' written as a nil element.
    ''' </summary>
    Private trasportoField() As typeTrasporto
    
    ''' <summary>
    ''' Optional single child. It stays Nothing when absent, and it is omitted from the output while
    ''' Nothing.
    ''' </summary>
    Private fotovoltaicoField As typeFotovoltaico
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("subEdificio")>  _
    Public Property subEdificio() As documentoDatiCalcoloFabbricatoSubEdificio()
        Get
            ' Returns the stored array itself, not a copy, so changing an item through the result
            ' changes this object and what is serialized next.
            Return Me.subEdificioField
        End Get
        Set
            ' Keeps the caller's array reference without copying or checking it. Later edits the
            ' caller makes to that array show up here too. This holds for every array property in
            ' this file.
            Me.subEdificioField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property superficieNetta() As Decimal
        Get
            Return Me.superficieNettaField
        End Get
        Set
            Me.superficieNettaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property volumeNetto() As Decimal
        Get
            Return Me.volumeNettoField
        End Get
        Set
            Me.volumeNettoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property superficieLordaDisperdente() As Decimal
        Get
            ' Nothing here ties the root totals to the per-subEdificio or per-locale values. The
            ' serializer writes whatever is stored, so keeping these sums consistent with the
            ' parts is up to the code that sets them.
            Return Me.superficieLordaDisperdenteField
        End Get
        Set
            Me.superficieLordaDisperdenteField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property volumeLordoClimatizzato() As Decimal
        Get
            Return Me.volumeLordoClimatizzatoField
        End Get
        Set
            Me.volumeLordoClimatizzatoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property altriDatiSintetici() As documentoDatiCalcoloFabbricatoAltriDatiSintetici
        Get
            Return Me.altriDatiSinteticiField
        End Get
        Set
            Me.altriDatiSinteticiField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("impianto", IsNullable:=false)>  _
    Public Property trasporto() As typeTrasporto()
        Get
            ' The wrapper element takes the property's own name, trasporto, because no
            ' XmlArrayAttribute overrides it. Renaming the property would therefore rename the
            ' wrapper element in the XML.
            Return Me.trasportoField
        End Get
        Set
            Me.trasportoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property fotovoltaico() As typeFotovoltaico
        Get
            Return Me.fotovoltaicoField
        End Get
        Set
            Me.fotovoltaicoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class documentoDatiCalcoloFabbricatoSubEdificio
    
    ''' <summary>
    ''' Identifier object for this subEdificio. It is a class reference, so it is Nothing when the
    ''' element is missing, and it is not written while Nothing.
    ''' </summary>
    Private identificativoField As typeIdentificativo
    
    ''' <summary>
    ''' As a Byte, this field can only take whole numbers from 0 to 255. An XML value such as 256,
    ''' -1 or 1.5 makes deserialization fail. There is no Specified flag, so a 0 here cannot be told
    ''' apart from a missing element, and 0 is always written back.
    ''' </summary>
    Private classificazioneDPR412Field As Byte
    
    Private superficieNettaField As Decimal
    
    Private volumeNettoField As Decimal
    
    ''' <summary>
    ''' Wrapped list: one listaLocali element contains locale children, and each child becomes one
    ''' documentoDatiCalcoloFabbricatoSubEdificioLocale in this array.
    ''' </summary>
    Private listaLocaliField() As documentoDatiCalcoloFabbricatoSubEdificioLocale
    
    '''<remarks/>
    Public Property identificativo() As typeIdentificativo
        Get
            Return Me.identificativoField
        End Get
        Set
            Me.identificativoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property classificazioneDPR412() As Byte
        Get
            Return Me.classificazioneDPR412Field
        End Get
        Set
            Me.classificazioneDPR412Field = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property superficieNetta() As Decimal
        Get
            ' This field shares its name with the root's superficieNetta, but it is a separate
            ' value per subEdificio. Nothing in these classes adds sub-building figures into the
            ' root.
            Return Me.superficieNettaField
        End Get
        Set
            Me.superficieNettaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property volumeNetto() As Decimal
        Get
            Return Me.volumeNettoField
        End Get
        Set
            Me.volumeNettoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("locale", IsNullable:=false)>  _
    Public Property listaLocali() As documentoDatiCalcoloFabbricatoSubEdificioLocale()
        Get
            Return Me.listaLocaliField
        End Get
        Set
            ' Replacing the array swaps the whole list of locale objects at once. Individual
            ' locale objects can still be shared with other code that holds references to them.
            Me.listaLocaliField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocale
    
    ''' <summary>
    ''' Each locale carries its own identifier object, independent of the one on its parent
    ''' subEdificio. Nothing here checks that identifiers are unique across locales.
    ''' </summary>
    Private identificativoField As typeIdentificativo
    
    Private superficieNettaField As Decimal
    
    Private volumeNettoField As Decimal
    
    ''' <summary>
    ''' Held only as a stored decimal; it is not derived from volumeNetto and superficieNetta. A
    ''' locale with 30 m² and 81 m³ could hold 2.7 here, or any other value the XML gives.
    ''' </summary>
    Private altezzaNettaMediaField As Decimal
    
    ''' <summary>
    ''' Groups the envelope data of this locale by boundary type. The class is defined below, and
    ''' every group in it is optional.
    ''' </summary>
    Private trasmissioneField As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissione
    
    ''' <summary>
    ''' Each of these four nested objects follows the same rule as trasmissione: it is Nothing when
    ''' its element is absent, and it is not written while Nothing.
    ''' </summary>
    Private ventilazioneField As documentoDatiCalcoloFabbricatoSubEdificioLocaleVentilazione
    
    Private apportiInterniField As documentoDatiCalcoloFabbricatoSubEdificioLocaleApportiInterni
    
    Private illuminazioneField As documentoDatiCalcoloFabbricatoSubEdificioLocaleIlluminazione
    
    ''' <summary>
    ''' Properties are declared in this order, and the serializer writes child elements in
    ''' declaration order. Reordering the fields and properties would therefore reorder the output
    ''' XML.
    ''' </summary>
    Private zoneField As documentoDatiCalcoloFabbricatoSubEdificioLocaleZone
    
    '''<remarks/>
    Public Property identificativo() As typeIdentificativo
        Get
            Return Me.identificativoField
        End Get
        Set
            Me.identificativoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property superficieNetta() As Decimal
        Get
            Return Me.superficieNettaField
        End Get
        Set
            Me.superficieNettaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property volumeNetto() As Decimal
        Get
            Return Me.volumeNettoField
        End Get
        Set
            Me.volumeNettoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property altezzaNettaMedia() As Decimal
        Get
            Return Me.altezzaNettaMediaField
        End Get
        Set
            Me.altezzaNettaMediaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property trasmissione() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissione
        Get
            Return Me.trasmissioneField
        End Get
        Set
            Me.trasmissioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ventilazione() As documentoDatiCalcoloFabbricatoSubEdificioLocaleVentilazione
        Get
            Return Me.ventilazioneField
        End Get
        Set
            Me.ventilazioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property apportiInterni() As documentoDatiCalcoloFabbricatoSubEdificioLocaleApportiInterni
        Get
            Return Me.apportiInterniField
        End Get
        Set
            Me.apportiInterniField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property illuminazione() As documentoDatiCalcoloFabbricatoSubEdificioLocaleIlluminazione
        Get
            Return Me.illuminazioneField
        End Get
        Set
            Me.illuminazioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property zone() As documentoDatiCalcoloFabbricatoSubEdificioLocaleZone
        Get
            Return Me.zoneField
        End Get
        Set
            Me.zoneField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissione
    
    ''' <summary>
    ''' The boundary groups sit side by side, each optional and Nothing when missing, so a locale
    ''' may hold any combination of them, including none at all.
    ''' </summary>
    Private confineEsternoField As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsterno
    
    Private confineAmbienteNonClimatizzatoField As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzato
    
    Private confineAmbienteClimatizzatoField As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzato
    
    Private confineTerrenoField As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerreno
    
    ''' <summary>
    ''' Unlike confineEsterno and confineAmbienteNonClimatizzato, which are objects holding inline
    ''' lists, confineInterno is itself the wrapper element: its superficieOpaca children go
    ''' straight into this array through XmlArrayItemAttribute.
    ''' </summary>
    Private confineInternoField() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneSuperficieOpaca
    
    '''<remarks/>
    Public Property confineEsterno() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsterno
        Get
            Return Me.confineEsternoField
        End Get
        Set
            Me.confineEsternoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property confineAmbienteNonClimatizzato() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzato
        Get
            Return Me.confineAmbienteNonClimatizzatoField
        End Get
        Set
            Me.confineAmbienteNonClimatizzatoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property confineAmbienteClimatizzato() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzato
        Get
            Return Me.confineAmbienteClimatizzatoField
        End Get
        Set
            Me.confineAmbienteClimatizzatoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property confineTerreno() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerreno
        Get
            Return Me.confineTerrenoField
        End Get
        Set
            Me.confineTerrenoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("superficieOpaca", IsNullable:=false)>  _
    Public Property confineInterno() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneSuperficieOpaca()
        Get
            ' The array's item class is a different type from the superficieOpaca classes used
            ' under confineEsterno and confineAmbienteNonClimatizzato. Items therefore cannot be
            ' moved between these lists without copying them field by field.
            Return Me.confineInternoField
        End Get
        Set
            Me.confineInternoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsterno
    
    ''' <summary>
    ''' Inline list: superficieOpaca elements appear directly inside confineEsterno, next to
    ''' superficieVetrata and PonteTermico siblings, and the serializer sorts them into their arrays
    ''' by element name.
    ''' </summary>
    Private superficieOpacaField() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieOpaca
    
    Private superficieVetrataField() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrata
    
    ''' <summary>
    ''' XmlElementAttribute sets the element name to PonteTermico, with a capital P. XML names are
    ''' case-sensitive, so a ponteTermico element would not match this member and would be skipped
    ''' as unknown.
    ''' </summary>
    Private ponteTermicoField() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoPonteTermico
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("superficieOpaca")>  _
    Public Property superficieOpaca() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieOpaca()
        Get
            Return Me.superficieOpacaField
        End Get
        Set
            Me.superficieOpacaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("superficieVetrata")>  _
    Public Property superficieVetrata() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrata()
        Get
            Return Me.superficieVetrataField
        End Get
        Set
            Me.superficieVetrataField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("PonteTermico")>  _
    Public Property PonteTermico() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoPonteTermico()
        Get
            ' This getter returns the same array reference as the other array getters in this
            ' file, so anything added to or changed in it affects the serialized output.
            Return Me.ponteTermicoField
        End Get
        Set
            Me.ponteTermicoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieOpaca
    
    ''' <summary>
    ''' A free-text string. It is Nothing when the element is absent, and then no element is written
    ''' for it.
    ''' </summary>
    Private descrizioneField As String
    
    ''' <summary>
    ''' The explicit 0 equals Byte's default, so a missing tipo reads as 0. With no
    ''' DefaultValueAttribute, the serializer still writes tipo on output, so a document without
    ''' tipo gains one with value 0 after a round trip.
    ''' </summary>
    Private tipoField As Byte = 0
    
    Private superficieDisperdenteField As Decimal
    
    Private trasmittanzaField As Decimal
    
    ''' <summary>
    ''' Another Byte code with the same range rule: whole numbers from 0 to 255 only. The class does
    ''' not link this code to how trasmittanza was obtained.
    ''' </summary>
    Private fonteTrasmittanzaField As Byte
    
    ''' <summary>
    ''' Stored as an opaque string reference. Nothing in this class looks it up or checks that it
    ''' points to an existing component.
    ''' </summary>
    Private idComponenteStratigrafiaField As String
    
    Private coloreField As Byte
    
    ''' <summary>
    ''' Paired with esposizioneFieldSpecified: the serializer writes esposizione only when that flag
    ''' is True, and sets the flag to True when the element is read. For example, setting
    ''' esposizione to 180 without setting esposizioneSpecified leaves the element out, so the 180
    ''' is lost on a round trip.
    ''' </summary>
    Private esposizioneField As Decimal
    
    ''' <summary>
    ''' Backing flag for the optional esposizione element. Its property carries XmlIgnoreAttribute,
    ''' so the flag never becomes an element of its own.
    ''' </summary>
    Private esposizioneFieldSpecified As Boolean
    
    Private inclinazioneField As Decimal
    
    ''' <summary>
    ''' Starts at 1 when the object is constructed. The serializer creates objects through the
    ''' parameterless constructor, so a surface whose XML omits this element keeps 1 rather than 0,
    ''' while an explicit 0 in the XML does replace it. The value is always written back.
    ''' </summary>
    Private fattoreOmbreggiaturaDiffusaField As Decimal = 1D
    
    ''' <summary>
    ''' Plain decimal with no Specified flag, so an absent element and an explicit 0 read the same
    ''' and both write back as 0.
    ''' </summary>
    Private capacitaTermicaField As Decimal
    
    ''' <summary>
    ''' Wrapped list of decimals:
    ''' &lt;fattoreOmbreggiatura&gt;&lt;valore&gt;0.8&lt;/valore&gt;&lt;valore&gt;0.9&lt;/valore&gt;&lt;/fattoreOmbreggiatura&gt;
    ''' gives {0.8D, 0.9D}. The class does not check the array length, so code that indexes into it
    ''' must check the length itself.
    ''' </summary>
    Private fattoreOmbreggiaturaField() As Decimal
    
    ''' <summary>
    ''' Same valore-wrapped decimal list as fattoreOmbreggiatura, with no length check. The array is
    ''' Nothing on a new instance.
    ''' </summary>
    Private extraFlussoField() As Decimal
    
    ''' <summary>
    ''' Another valore-wrapped list, independent of extraFlusso. Nothing here keeps their lengths in
    ''' step.
    ''' </summary>
    Private apportiSolariField() As Decimal
    
    '''<remarks/>
    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set
            Me.descrizioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property tipo() As Byte
        Get
            Return Me.tipoField
        End Get
        Set
            Me.tipoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property superficieDisperdente() As Decimal
        Get
            Return Me.superficieDisperdenteField
        End Get
        Set
            Me.superficieDisperdenteField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property trasmittanza() As Decimal
        Get
            Return Me.trasmittanzaField
        End Get
        Set
            Me.trasmittanzaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property fonteTrasmittanza() As Byte
        Get
            Return Me.fonteTrasmittanzaField
        End Get
        Set
            Me.fonteTrasmittanzaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property idComponenteStratigrafia() As String
        Get
            Return Me.idComponenteStratigrafiaField
        End Get
        Set
            Me.idComponenteStratigrafiaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property colore() As Byte
        Get
            Return Me.coloreField
        End Get
        Set
            Me.coloreField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property esposizione() As Decimal
        Get
            Return Me.esposizioneField
        End Get
        Set
            Me.esposizioneField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property esposizioneSpecified() As Boolean
        Get
            Return Me.esposizioneFieldSpecified
        End Get
        Set
            ' Set this to True whenever esposizione is assigned in code that builds a document;
            ' otherwise the value is held in memory but never written.
            Me.esposizioneFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property inclinazione() As Decimal
        Get
            Return Me.inclinazioneField
        End Get
        Set
            Me.inclinazioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property fattoreOmbreggiaturaDiffusa() As Decimal
        Get
            Return Me.fattoreOmbreggiaturaDiffusaField
        End Get
        Set
            ' Assigning a value here overrides the initial 1. No range check is applied, so
            ' negative values or values above 1 are stored and written as given.
            Me.fattoreOmbreggiaturaDiffusaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property capacitaTermica() As Decimal
        Get
            Return Me.capacitaTermicaField
        End Get
        Set
            Me.capacitaTermicaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=false)>  _
    Public Property fattoreOmbreggiatura() As Decimal()
        Get
            Return Me.fattoreOmbreggiaturaField
        End Get
        Set
            ' The item attribute makes each entry a valore element. Because IsNullable is false
            ' and Decimal is a value type, every entry is written as a number.
            Me.fattoreOmbreggiaturaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=false)>  _
    Public Property extraFlusso() As Decimal()
        Get
            Return Me.extraFlussoField
        End Get
        Set
            Me.extraFlussoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=false)>  _
    Public Property apportiSolari() As Decimal()
        Get
            Return Me.apportiSolariField
        End Get
        Set
            Me.apportiSolariField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrata
    
    ''' <summary>
    ''' Glazed surface on the outside boundary. It holds the window geometry, two transmittance
    ''' fields, an optional secondoInfisso and the same optional esposizione pattern as the opaque
    ''' surface.
    ''' </summary>
    Private descrizioneField As String
    
    Private superficieDisperdenteField As Decimal
    
    ''' <summary>
    ''' areaVetro, perimetroVetro and areaTelaio are each stored on their own. Nothing here checks
    ''' that areaVetro plus areaTelaio equals superficieDisperdente.
    ''' </summary>
    Private areaVetroField As Decimal
    
    Private perimetroVetroField As Decimal
    
    Private areaTelaioField As Decimal
    
    Private trasmittanzaInfissoField As Decimal
    
    ''' <summary>
    ''' Kept as a separate stored field next to trasmittanzaInfisso. No code in this class derives
    ''' one from the other or from deltaR; each is read and written exactly as given.
    ''' </summary>
    Private trasmittanzaInfissoCorrettaField As Decimal
    
    Private fonteTrasmittanzaInfissoField As Byte
    
    Private idComponenteVetrataField As String
    
    Private deltaRField As Decimal
    
    ''' <summary>
    ''' Same Specified pairing as on the opaque surface: esposizione is written only when
    ''' esposizioneSpecified is True, and reading the element sets that flag.
    ''' </summary>
    Private esposizioneField As Decimal
    
    Private esposizioneFieldSpecified As Boolean
    
    Private inclinazioneField As Decimal
    
    ''' <summary>
    ''' Declared before fattoreOmbreggiaturaDiffusa here, the reverse of the opaque surface class,
    ''' so these two elements come out in a different order for glazed surfaces than for opaque
    ''' ones.
    ''' </summary>
    Private fattoreOmbreggiaturaField() As Decimal
    
    ''' <summary>
    ''' Also starts at 1, so a missing element reads as 1, not 0, exactly as on the opaque surface.
    ''' </summary>
    Private fattoreOmbreggiaturaDiffusaField As Decimal = 1D
    
    ''' <summary>
    ''' valore-wrapped decimal list like fattoreOmbreggiatura. It is Nothing when its wrapper
    ''' element is absent.
    ''' </summary>
    Private schermatureMobiliField() As Decimal
    
    ''' <summary>
    ''' Optional second window, Nothing when absent. Its class repeats the geometry, transmittance
    ''' and component id fields but has no corrected transmittance, deltaR, esposizione or shading
    ''' data.
    ''' </summary>
    Private secondoInfissoField As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrataSecondoInfisso
    
    Private extraFlussoField() As Decimal
    
    Private apportiSolariField() As Decimal
    
    '''<remarks/>
    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set
            Me.descrizioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property superficieDisperdente() As Decimal
        Get
            Return Me.superficieDisperdenteField
        End Get
        Set
            Me.superficieDisperdenteField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property areaVetro() As Decimal
        Get
            Return Me.areaVetroField
        End Get
        Set
            Me.areaVetroField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property perimetroVetro() As Decimal
        Get
            Return Me.perimetroVetroField
        End Get
        Set
            Me.perimetroVetroField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property areaTelaio() As Decimal
        Get
            Return Me.areaTelaioField
        End Get
        Set
            Me.areaTelaioField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property trasmittanzaInfisso() As Decimal
        Get
            Return Me.trasmittanzaInfissoField
        End Get
        Set
            Me.trasmittanzaInfissoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property trasmittanzaInfissoCorretta() As Decimal
        Get
            Return Me.trasmittanzaInfissoCorrettaField
        End Get
        Set
            Me.trasmittanzaInfissoCorrettaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property fonteTrasmittanzaInfisso() As Byte
        Get
            Return Me.fonteTrasmittanzaInfissoField
        End Get
        Set
            Me.fonteTrasmittanzaInfissoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property idComponenteVetrata() As String
        Get
            Return Me.idComponenteVetrataField
        End Get
        Set
            Me.idComponenteVetrataField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property deltaR() As Decimal
        Get
            Return Me.deltaRField
        End Get
        Set
            Me.deltaRField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property esposizione() As Decimal
        Get
            Return Me.esposizioneField
        End Get
        Set
            Me.esposizioneField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property esposizioneSpecified() As Boolean
        Get
            Return Me.esposizioneFieldSpecified
        End Get
        Set
            ' The serializer consults this flag on output, so clearing it drops esposizione from
            ' the XML even while the stored value is non-zero.
            Me.esposizioneFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property inclinazione() As Decimal
        Get
            Return Me.inclinazioneField
        End Get
        Set
            Me.inclinazioneField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=false)>  _
    Public Property fattoreOmbreggiatura() As Decimal()
        Get
            Return Me.fattoreOmbreggiaturaField
        End Get
        Set
            ' Replaces the whole shading list. Passing Nothing removes the wrapper element from
            ' the output entirely.
            Me.fattoreOmbreggiaturaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property fattoreOmbreggiaturaDiffusa() As Decimal
        Get
            Return Me.fattoreOmbreggiaturaDiffusaField
        End Get
        Set
            Me.fattoreOmbreggiaturaDiffusaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=false)>  _
    Public Property schermatureMobili() As Decimal()
        Get
            Return Me.schermatureMobiliField
        End Get
        Set
            Me.schermatureMobiliField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property secondoInfisso() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrataSecondoInfisso
        Get
            Return Me.secondoInfissoField
        End Get
        Set
            ' Assigning Nothing removes the second window from the output. Assigning an object
            ' writes its element with whatever fields it holds, including zeros for unset
            ' decimals.
            Me.secondoInfissoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=false)>  _
    Public Property extraFlusso() As Decimal()
        Get
            Return Me.extraFlussoField
        End Get
        Set
            Me.extraFlussoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=false)>  _
    Public Property apportiSolari() As Decimal()
        Get
            Return Me.apportiSolariField
        End Get
        Set
            Me.apportiSolariField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrataSecondoInfisso
    
    ''' <summary>
    ''' All fields here are plain stored values: strings are Nothing and numbers are 0 when their
    ''' elements are missing, and no value is derived from another.
    ''' </summary>
    Private descrizioneField As String
    
    Private superficieDisperdenteField As Decimal
    
    Private areaVetroField As Decimal
    
    Private perimetroVetroField As Decimal
    
    Private areaTelaioField As Decimal
    
    Private trasmittanzaInfissoField As Decimal
    
    ''' <summary>
    ''' Byte code with the 0 to 255 range. No Specified flag exists, so 0 is always written.
    ''' </summary>
    Private fonteTrasmittanzaInfissoField As Byte
    
    ''' <summary>
    ''' String reference to a glazing component. It is not resolved or checked here, and it is
    ''' omitted from the output when Nothing.
    ''' </summary>
    Private idComponenteVetrataField As String
    
    '''<remarks/>
    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set
            Me.descrizioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property superficieDisperdente() As Decimal
        Get
            Return Me.superficieDisperdenteField
        End Get
        Set
            Me.superficieDisperdenteField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property areaVetro() As Decimal
        Get
            Return Me.areaVetroField
        End Get
        Set
            Me.areaVetroField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property perimetroVetro() As Decimal
        Get
            Return Me.perimetroVetroField
        End Get
        Set
            Me.perimetroVetroField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property areaTelaio() As Decimal
        Get
            Return Me.areaTelaioField
        End Get
        Set
            Me.areaTelaioField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property trasmittanzaInfisso() As Decimal
        Get
            Return Me.trasmittanzaInfissoField
        End Get
        Set
            Me.trasmittanzaInfissoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property fonteTrasmittanzaInfisso() As Byte
        Get
            Return Me.fonteTrasmittanzaInfissoField
        End Get
        Set
            Me.fonteTrasmittanzaInfissoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property idComponenteVetrata() As String
        Get
            Return Me.idComponenteVetrataField
        End Get
        Set
            Me.idComponenteVetrataField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoPonteTermico
    
    ''' <summary>
    ''' Thermal bridge entry on the outside boundary, read from a PonteTermico element.
    ''' </summary>
    Private descrizioneField As String
    
    ''' <summary>
    ''' Byte category code. Whole numbers from 0 to 255 only; any other value in the XML makes the
    ''' read fail.
    ''' </summary>
    Private categoriaField As Byte
    
    ''' <summary>
    ''' Only trasmittanzaLineare and lunghezza are stored. No product of them is computed here: for
    ''' 0.1 and 12, nothing in the class yields 1.2, and code that needs it must multiply itself.
    ''' </summary>
    Private trasmittanzaLineareField As Decimal
    
    Private lunghezzaField As Decimal
    
    '''<remarks/>
    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set
            Me.descrizioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property categoria() As Byte
        Get
            Return Me.categoriaField
        End Get
        Set
            Me.categoriaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property trasmittanzaLineare() As Decimal
        Get
            Return Me.trasmittanzaLineareField
        End Get
        Set
            Me.trasmittanzaLineareField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property lunghezza() As Decimal
        Get
            Return Me.lunghezzaField
        End Get
        Set
            Me.lunghezzaField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzato
    
    ''' <summary>
    ''' Holds the same three inline lists as confineEsterno but with distinct item classes, so
    ''' surfaces and bridges cannot be moved between the two boundaries without copying them field
    ''' by field.
    ''' </summary>
    Private superficieOpacaField() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieOpaca
    
    Private superficieVetrataField() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieVetrata
    
    Private ponteTermicoField() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoPonteTermico
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("superficieOpaca")>  _
    Public Property superficieOpaca() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieOpaca()
        Get
            Return Me.superficieOpacaField
        End Get
        Set
            Me.superficieOpacaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("superficieVetrata")>  _
    Public Property superficieVetrata() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieVetrata()
        Get
            Return Me.superficieVetrataField
        End Get
        Set
            Me.superficieVetrataField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("PonteTermico")>  _
    Public Property PonteTermico() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoPonteTermico()
        Get
            ' Matched on the element name PonteTermico, with the same case-sensitivity as under
            ' confineEsterno.
            Return Me.ponteTermicoField
        End Get
        Set
            Me.ponteTermicoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieOpaca
    
    ''' <summary>
    ''' Opaque surface toward a non-climatised space. Compared with the outside version, it adds
    ''' idAmbienteConfinante and lacks colore, esposizione and the shading fields.
    ''' </summary>
    Private descrizioneField As String
    
    ''' <summary>
    ''' Names the neighbouring space by an id string. Nothing here resolves it or checks that a
    ''' matching space exists.
    ''' </summary>
    Private idAmbienteConfinanteField As String
    
    ''' <summary>
    ''' Initialized to 0 like the outside version's tipo, so a missing element reads as 0 and 0 is
    ''' written back.
    ''' </summary>
    Private tipoField As Byte = 0
    
    Private superficieDisperdenteField As Decimal
    
    Private trasmittanzaField As Decimal
    
    Private fonteTrasmittanzaField As Byte
    
    Private idComponenteStratigrafiaField As String
    
    ''' <summary>
    ''' Stored without any orientation field, since this class has no esposizione or Specified pair.
    ''' </summary>
    Private inclinazioneField As Decimal
    
    Private capacitaTermicaField As Decimal
    
    ''' <summary>
    ''' valore-wrapped decimal lists follow the same rules as on the outside surfaces: Nothing when
    ''' absent, and no length check.
    ''' </summary>
    Private extraFlussoField() As Decimal
    
    Private apportiSolariField() As Decimal
    
    '''<remarks/>
    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set
            Me.descrizioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property idAmbienteConfinante() As String
        Get
            Return Me.idAmbienteConfinanteField
        End Get
        Set
            Me.idAmbienteConfinanteField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property tipo() As Byte
        Get
            Return Me.tipoField
        End Get
        Set
            Me.tipoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property superficieDisperdente() As Decimal
        Get
            Return Me.superficieDisperdenteField
        End Get
        Set
            Me.superficieDisperdenteField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property trasmittanza() As Decimal
        Get
            Return Me.trasmittanzaField
        End Get
        Set
            Me.trasmittanzaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property fonteTrasmittanza() As Byte
        Get
            Return Me.fonteTrasmittanzaField
        End Get
        Set
            Me.fonteTrasmittanzaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property idComponenteStratigrafia() As String
        Get
            Return Me.idComponenteStratigrafiaField
        End Get
        Set
            Me.idComponenteStratigrafiaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property inclinazione() As Decimal
        Get
            Return Me.inclinazioneField
        End Get
        Set
            Me.inclinazioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property capacitaTermica() As Decimal
        Get
            Return Me.capacitaTermicaField
        End Get
        Set
            Me.capacitaTermicaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=false)>  _
    Public Property extraFlusso() As Decimal()
        Get
            Return Me.extraFlussoField
        End Get
        Set
            Me.extraFlussoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=false)>  _
    Public Property apportiSolari() As Decimal()
        Get
            Return Me.apportiSolariField
        End Get
        Set
            Me.apportiSolariField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieVetrata
    
    ''' <summary>
    ''' Glazed surface toward a non-climatised space. It keeps the outside version's geometry and
    ''' transmittance fields but has no esposizione, shading, schermatureMobili or secondoInfisso.
    ''' </summary>
    Private descrizioneField As String
    
    ''' <summary>
    ''' Same unresolved id reference as on the opaque surface of this boundary.
    ''' </summary>
    Private idAmbienteConfinanteField As String
    
    Private superficieDisperdenteField As Decimal
    
    Private areaVetroField As Decimal
    
    Private perimetroVetroField As Decimal
    
    Private areaTelaioField As Decimal
    
    Private trasmittanzaInfissoField As Decimal
    
    ''' <summary>
    ''' Stored separately from trasmittanzaInfisso and deltaR, with no derivation between them in
    ''' this class.
    ''' </summary>
    Private trasmittanzaInfissoCorrettaField As Decimal
    
    Private fonteTrasmittanzaInfissoField As Byte
    
    Private idComponenteVetrataField As String
    
    Private deltaRField As Decimal
    
    ''' <summary>
    ''' No Specified flag here, so 0 is written even when no inclinazione was ever read.
    ''' </summary>
    Private inclinazioneField As Decimal
    
    ''' <summary>
    ''' Wrapped valore list like the others; &lt;extraFlusso/&gt; with no children gives no items.
    ''' </summary>
    Private extraFlussoField() As Decimal
    
    ''' <summary>
    ''' Last member, so apportiSolari is the final element written for each glazed surface of this
    ''' boundary.
    ''' </summary>
    Private apportiSolariField() As Decimal
    
    '''<remarks/>
    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set
            Me.descrizioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property idAmbienteConfinante() As String
        Get
            Return Me.idAmbienteConfinanteField
        End Get
        Set
            Me.idAmbienteConfinanteField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property superficieDisperdente() As Decimal
        Get
            Return Me.superficieDisperdenteField
        End Get
        Set
            Me.superficieDisperdenteField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property areaVetro() As Decimal
        Get
            Return Me.areaVetroField
        End Get
        Set
            Me.areaVetroField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property perimetroVetro() As Decimal
        Get
            Return Me.perimetroVetroField
        End Get
        Set
            Me.perimetroVetroField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property areaTelaio() As Decimal
        Get
            Return Me.areaTelaioField
        End Get
        Set
            Me.areaTelaioField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property trasmittanzaInfisso() As Decimal
        Get
            Return Me.trasmittanzaInfissoField
        End Get
        Set
            Me.trasmittanzaInfissoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property trasmittanzaInfissoCorretta() As Decimal
        Get
            Return Me.trasmittanzaInfissoCorrettaField
        End Get
        Set
            Me.trasmittanzaInfissoCorrettaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property fonteTrasmittanzaInfisso() As Byte
        Get
            Return Me.fonteTrasmittanzaInfissoField
        End Get
        Set
            Me.fonteTrasmittanzaInfissoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property idComponenteVetrata() As String
        Get
            Return Me.idComponenteVetrataField
        End Get
        Set
            Me.idComponenteVetrataField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property deltaR() As Decimal
        Get
            Return Me.deltaRField
        End Get
        Set
            Me.deltaRField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property inclinazione() As Decimal
        Get
            Return Me.inclinazioneField
        End Get
        Set
            Me.inclinazioneField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=false)>  _
    Public Property extraFlusso() As Decimal()
        Get
            Return Me.extraFlussoField
        End Get
        Set
            Me.extraFlussoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=false)>  _
    Public Property apportiSolari() As Decimal()
        Get
            Return Me.apportiSolariField
        End Get
        Set
            Me.apportiSolariField = value
        End Set
    End Property
End Class


End Namespace
