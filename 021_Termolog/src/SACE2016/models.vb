' Defines the data model for a certificate XML document. Cert2016 is the root element, and the
' other classes are the types its parts and sub-parts use: performance figures, plant groups,
' building figures, certifier details, software flags, extra location data, and opaque and
' transparent enclosure codes. Each class is only private fields behind public get/set properties,
' with logic limited to defaults in two constructors, so XmlSerializer does all reading and
' writing through the attributes. On write, elements follow declaration order. Value-typed
' optional elements depend on companion Specified flags that the caller must set before
' serializing.
Option Explicit On
Option Strict Off

Imports System
Imports System.Xml.Serialization

Namespace SACE2016
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://simatica.it/SaCe", IsNullable:=true),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typePrestazione
    
    ''' <summary>
    ''' Both figures are Decimal with no Specified flag, so XmlSerializer always writes them. A
    ''' value never set goes out as 0, and an element missing on read also leaves 0, so an explicit
    ''' zero and an absent figure cannot be told apart afterwards.
    ''' </summary>
    Private eprenField As Decimal
    
    Private epnrenField As Decimal
    
    '''<remarks/>
    Public Property epren() As Decimal
        Get
            Return Me.eprenField
        End Get
        Set
            ' A plain store with no range check; negative or very large Decimal values pass
            ' straight into the XML.
            Me.eprenField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property epnren() As Decimal
        Get
            Return Me.epnrenField
        End Get
        Set
            Me.epnrenField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://simatica.it/SaCe"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeDatiImpiantiClimatizzazioneEstiva
    
    ''' <summary>
    ''' XmlElement on the property places each typeImpianto directly under the parent with no
    ''' wrapper element. Three impianto children therefore read back as a three-item array in
    ''' document order. A Nothing array writes no impianto element at all, and get and set hand over
    ''' the same array reference, so changes to it after assignment show up in the object.
    ''' </summary>
    Private impiantoField() As typeImpianto
    
    ''' <summary>
    ''' Unlike the combined, ventilation, lighting and transport classes, efficienza here has no
    ''' Specified partner. It is therefore always emitted, as 0 when the caller never sets it.
    ''' </summary>
    Private efficienzaField As Decimal
    
    ''' <summary>
    ''' A reference left Nothing is omitted on write, and a missing prestazione element leaves it
    ''' Nothing on read. Code that reads epren or epnren through it must check for Nothing first.
    ''' </summary>
    Private prestazioneField As typePrestazione
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("impianto")>  _
    Public Property impianto() As typeImpianto()
        Get
            Return Me.impiantoField
        End Get
        Set
            Me.impiantoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property efficienza() As Decimal
        Get
            Return Me.efficienzaField
        End Get
        Set
            Me.efficienzaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property prestazione() As typePrestazione
        Get
            Return Me.prestazioneField
        End Get
        Set
            Me.prestazioneField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://simatica.it/SaCe"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeDatiImpiantiProduzioneACS
    
    ''' <summary>
    ''' Items is a choice list. XmlSerializer picks each element name from the runtime type of the
    ''' entry: a typeImpianto is written as impianto and a String as impiantoSimulato. Reading maps
    ''' the names back the same way and keeps document order. For example, an array holding a
    ''' typeImpianto then a String writes an impianto element followed by an impiantoSimulato
    ''' element. An entry of any other type makes serialization throw.
    ''' </summary>
    Private itemsField() As Object
    
    ''' <summary>
    ''' Like the cooling class, this efficienza has no Specified flag and is always written,
    ''' defaulting to 0.
    ''' </summary>
    Private efficienzaField As Decimal
    
    Private prestazioneField As typePrestazione
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("impianto", GetType(typeImpianto)),  _
     System.Xml.Serialization.XmlElementAttribute("impiantoSimulato", GetType(String))>  _
    Public Property Items() As Object()
        Get
            ' The returned array can mix both kinds in any order, so callers must test each entry
            ' with TypeOf before casting it to typeImpianto or String.
            Return Me.itemsField
        End Get
        Set
            Me.itemsField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property efficienza() As Decimal
        Get
            Return Me.efficienzaField
        End Get
        Set
            Me.efficienzaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property prestazione() As typePrestazione
        Get
            Return Me.prestazioneField
        End Get
        Set
            ' Nothing here omits the prestazione element on write, exactly as in the other plant
            ' classes.
            Me.prestazioneField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://simatica.it/SaCe"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeDatiImpiantiImpiantiCombinati
    
    Private impiantoField() As typeImpianto
    
    Private efficienzaField As Decimal
    
    ''' <summary>
    ''' XmlSerializer pairs this flag with efficienza by the name efficienzaSpecified. The
    ''' efficienza element is written only when the flag is True, and on read the flag becomes True
    ''' only if the element was present. For example, setting efficienza to 0.85 while the flag
    ''' stays False produces no efficienza element, and the value is silently lost.
    ''' </summary>
    Private efficienzaFieldSpecified As Boolean
    
    Private prestazioneField As typePrestazione
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("impianto")>  _
    Public Property impianto() As typeImpianto()
        Get
            Return Me.impiantoField
        End Get
        Set
            Me.impiantoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property efficienza() As Decimal
        Get
            Return Me.efficienzaField
        End Get
        Set
            ' Assigning efficienza does not touch the Specified flag. Set efficienzaSpecified to
            ' True as a separate step, or the value will not be written.
            Me.efficienzaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property efficienzaSpecified() As Boolean
        Get
            ' XmlIgnore keeps the flag itself out of the XML. It only controls whether efficienza
            ' appears, and after reading it tells the caller whether efficienza was present or
            ' merely defaulted to 0.
            Return Me.efficienzaFieldSpecified
        End Get
        Set
            Me.efficienzaFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property prestazione() As typePrestazione
        Get
            Return Me.prestazioneField
        End Get
        Set
            Me.prestazioneField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://simatica.it/SaCe"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeDatiImpiantiVentilazioneMeccanica
    
    ''' <summary>
    ''' Same shape as the combined-plant class: an impianto array with no wrapper element, an
    ''' optional efficienza and a prestazione reference.
    ''' </summary>
    Private impiantoField() As typeImpianto
    
    Private efficienzaField As Decimal
    
    ''' <summary>
    ''' Same rule as the other Specified flags: efficienza for ventilation is emitted only while
    ''' this is True, and after a read it is True only if the element was in the input.
    ''' </summary>
    Private efficienzaFieldSpecified As Boolean
    
    Private prestazioneField As typePrestazione
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("impianto")>  _
    Public Property impianto() As typeImpianto()
        Get
            Return Me.impiantoField
        End Get
        Set
            Me.impiantoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property efficienza() As Decimal
        Get
            Return Me.efficienzaField
        End Get
        Set
            ' A new value here stays out of the output until efficienzaSpecified is also set to
            ' True.
            Me.efficienzaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property efficienzaSpecified() As Boolean
        Get
            Return Me.efficienzaFieldSpecified
        End Get
        Set
            Me.efficienzaFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property prestazione() As typePrestazione
        Get
            Return Me.prestazioneField
        End Get
        Set
            Me.prestazioneField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://simatica.it/SaCe"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeDatiImpiantiIlluminazione
    
    ''' <summary>
    ''' Lighting uses the identical layout, so code that handles one of the impianto-array plant
    ''' classes can treat this one the same way.
    ''' </summary>
    Private impiantoField() As typeImpianto
    
    Private efficienzaField As Decimal
    
    ''' <summary>
    ''' Controls whether the lighting efficienza is written. A document lacking the element reads
    ''' back with this False and efficienza at 0.
    ''' </summary>
    Private efficienzaFieldSpecified As Boolean
    
    Private prestazioneField As typePrestazione
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("impianto")>  _
    Public Property impianto() As typeImpianto()
        Get
            Return Me.impiantoField
        End Get
        Set
            Me.impiantoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property efficienza() As Decimal
        Get
            Return Me.efficienzaField
        End Get
        Set
            ' Writing efficienza does not raise its Specified flag; the caller sets both.
            Me.efficienzaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property efficienzaSpecified() As Boolean
        Get
            Return Me.efficienzaFieldSpecified
        End Get
        Set
            Me.efficienzaFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property prestazione() As typePrestazione
        Get
            Return Me.prestazioneField
        End Get
        Set
            Me.prestazioneField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://simatica.it/SaCe"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeDatiImpiantiTrasportoPersoneCose
    
    ''' <summary>
    ''' The transport class repeats the same four members and the same Specified rule as the
    ''' lighting and ventilation classes.
    ''' </summary>
    Private impiantoField() As typeImpianto
    
    Private efficienzaField As Decimal
    
    ''' <summary>
    ''' False by default, so a freshly created object serializes without an efficienza element until
    ''' the flag is set.
    ''' </summary>
    Private efficienzaFieldSpecified As Boolean
    
    Private prestazioneField As typePrestazione
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("impianto")>  _
    Public Property impianto() As typeImpianto()
        Get
            Return Me.impiantoField
        End Get
        Set
            Me.impiantoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property efficienza() As Decimal
        Get
            Return Me.efficienzaField
        End Get
        Set
            ' As in the sibling classes, updating efficienza leaves efficienzaSpecified unchanged.
            Me.efficienzaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property efficienzaSpecified() As Boolean
        Get
            Return Me.efficienzaFieldSpecified
        End Get
        Set
            Me.efficienzaFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property prestazione() As typePrestazione
        Get
            Return Me.prestazioneField
        End Get
        Set
            Me.prestazioneField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://simatica.it/SaCe", IsNullable:=true),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeDatiFabbricato
    
    ''' <summary>
    ''' All six building figures are Decimal without Specified flags. Each is always written, 0 when
    ''' unset, and a missing element reads back as 0.
    ''' </summary>
    Private volumeRiscaldatoField As Decimal
    
    Private superficieDisperdenteField As Decimal
    
    ''' <summary>
    ''' rapportoSV is stored as given and is not derived here from volumeRiscaldato or
    ''' superficieDisperdente, so any relation between these values is up to the caller.
    ''' </summary>
    Private rapportoSVField As Decimal
    
    Private ephndField As Decimal
    
    Private rapportoAsolAsupUtileField As Decimal
    
    ''' <summary>
    ''' yie follows the same always-written Decimal rule as the other figures in this class.
    ''' </summary>
    Private yieField As Decimal
    
    '''<remarks/>
    Public Property volumeRiscaldato() As Decimal
        Get
            Return Me.volumeRiscaldatoField
        End Get
        Set
            Me.volumeRiscaldatoField = value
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
    Public Property rapportoSV() As Decimal
        Get
            Return Me.rapportoSVField
        End Get
        Set
            Me.rapportoSVField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ephnd() As Decimal
        Get
            Return Me.ephndField
        End Get
        Set
            Me.ephndField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property rapportoAsolAsupUtile() As Decimal
        Get
            Return Me.rapportoAsolAsupUtileField
        End Get
        Set
            Me.rapportoAsolAsupUtileField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property yie() As Decimal
        Get
            Return Me.yieField
        End Get
        Set
            Me.yieField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://simatica.it/SaCe", IsNullable:=true),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeSoggettoCertificatore
    
    ''' <summary>
    ''' Held as a Byte, so XmlSerializer writes it as an unsignedByte number from 0 to 255. A number
    ''' outside that range, or non-numeric text in the input, makes deserialization throw.
    ''' </summary>
    Private tipoSoggettoCertificatoreField As Byte
    
    ''' <summary>
    ''' Each String field left Nothing is left out of the output, and an element absent from the
    ''' input reads back as Nothing, so callers must allow for Nothing in any of these texts.
    ''' </summary>
    Private nomeField As String
    
    Private cognomeField As String
    
    Private denominazioneField As String
    
    Private indirizzoField As String
    
    Private emailField As String
    
    Private telefonoField As String
    
    Private titoloField As String
    
    Private ordineIscrizioneField As String
    
    ''' <summary>
    ''' Also a Byte, with the same 0 to 255 range and the same failure on bad input. It has no
    ''' Specified flag and is always written, 0 when unset.
    ''' </summary>
    Private dichiarazioneIndipendenzaField As Byte
    
    Private informazioniAggiuntiveField As String
    
    '''<remarks/>
    Public Property tipoSoggettoCertificatore() As Byte
        Get
            Return Me.tipoSoggettoCertificatoreField
        End Get
        Set
            ' A plain assignment with no check of allowed codes; any Byte value is accepted and
            ' written as is.
            Me.tipoSoggettoCertificatoreField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nome() As String
        Get
            Return Me.nomeField
        End Get
        Set
            Me.nomeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property cognome() As String
        Get
            Return Me.cognomeField
        End Get
        Set
            Me.cognomeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property denominazione() As String
        Get
            Return Me.denominazioneField
        End Get
        Set
            Me.denominazioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property indirizzo() As String
        Get
            Return Me.indirizzoField
        End Get
        Set
            Me.indirizzoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property email() As String
        Get
            Return Me.emailField
        End Get
        Set
            Me.emailField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property telefono() As String
        Get
            Return Me.telefonoField
        End Get
        Set
            Me.telefonoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property titolo() As String
        Get
            Return Me.titoloField
        End Get
        Set
            Me.titoloField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ordineIscrizione() As String
        Get
            Return Me.ordineIscrizioneField
        End Get
        Set
            Me.ordineIscrizioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property dichiarazioneIndipendenza() As Byte
        Get
            Return Me.dichiarazioneIndipendenzaField
        End Get
        Set
            Me.dichiarazioneIndipendenzaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property informazioniAggiuntive() As String
        Get
            Return Me.informazioniAggiuntiveField
        End Get
        Set
            Me.informazioniAggiuntiveField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://simatica.it/SaCe", IsNullable:=true),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeSoftwareUtilizzato
    
    ''' <summary>
    ''' Both Booleans lack Specified flags, so XmlSerializer always writes them as true or false
    ''' text.
    ''' </summary>
    Private requisitiRispondenzaRisultatiField As Boolean
    
    Private calcoloSemplificatoField As Boolean
    
    '''<remarks/>
    Public Sub New()
        ' XmlSerializer calls this parameterless constructor before filling any field. Elements
        ' missing from the input therefore keep the defaults set here rather than the language
        ' defaults.
        MyBase.New
        ' Without this line a missing requisitiRispondenzaRisultati element would read back as
        ' False. With it, the value is True unless the document says false.
        Me.requisitiRispondenzaRisultatiField = true
        ' Matches the language default for Boolean, so this assignment alone changes no behavior.
        Me.calcoloSemplificatoField = false
    End Sub
    
    '''<remarks/>
    Public Property requisitiRispondenzaRisultati() As Boolean
        Get
            Return Me.requisitiRispondenzaRisultatiField
        End Get
        Set
            Me.requisitiRispondenzaRisultatiField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property calcoloSemplificato() As Boolean
        Get
            Return Me.calcoloSemplificatoField
        End Get
        Set
            Me.calcoloSemplificatoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://simatica.it/SaCe", IsNullable:=true),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeDatiExtra
    
    ''' <summary>
    ''' Strings in this class follow the usual XmlSerializer rule: Nothing is omitted on write and
    ''' an absent element reads as Nothing.
    ''' </summary>
    Private comuneField As String
    
    Private cAPField As String
    
    Private provinciaField As String
    
    Private regioneField As String
    
    ''' <summary>
    ''' UInteger maps to unsignedInt, so the value ranges from 0 to 4294967295, and a negative
    ''' number in the XML fails to read.
    ''' </summary>
    Private gradiGiornoField As UInteger
    
    ''' <summary>
    ''' XmlElement with DataType date makes XmlSerializer write only the calendar day of this value
    ''' and drop any time of day. On read, the time part comes back as midnight.
    ''' </summary>
    Private dataSopralluogoField As Date
    
    Private softwareUtilizzatoField As String
    
    ''' <summary>
    ''' Also an unsignedInt with no Specified flag, so it is always written, as 0 when unset.
    ''' </summary>
    Private numeroCertificatoSoftwareField As UInteger
    
    Private ephndLimField As Decimal
    
    Private epglnrRifField As Decimal
    
    ''' <summary>
    ''' Declared as Object with no list of allowed types. For a primitive value such as a string or
    ''' number, XmlSerializer writes an xsi:type attribute naming its XML type, and a type it cannot
    ''' map makes serialization throw. On read, xsi:type decides the returned type; without it the
    ''' value comes back as an array of XmlNode, so callers must check the runtime type.
    ''' </summary>
    Private idCatastaleField As Object
    
    ''' <summary>
    ''' Another Byte code, 0 to 255, always written and failing on out-of-range input.
    ''' </summary>
    Private proprietaEdificioField As Byte
    
    '''<remarks/>
    Public Sub New()
        MyBase.New
        ' Sets a start value of 1 instead of 0. A new instance, or a read of a document without
        ' gradiGiorno, yields 1, and because there is no Specified flag that 1 is also written out
        ' when the caller never changes it.
        Me.gradiGiornoField = CType(1,UInteger)
    End Sub
    
    '''<remarks/>
    Public Property comune() As String
        Get
            Return Me.comuneField
        End Get
        Set
            Me.comuneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property CAP() As String
        Get
            Return Me.cAPField
        End Get
        Set
            Me.cAPField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property provincia() As String
        Get
            Return Me.provinciaField
        End Get
        Set
            Me.provinciaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property regione() As String
        Get
            Return Me.regioneField
        End Get
        Set
            Me.regioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property gradiGiorno() As UInteger
        Get
            Return Me.gradiGiornoField
        End Get
        Set
            Me.gradiGiornoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property dataSopralluogo() As Date
        Get
            ' With no Specified flag, an unset Date goes out as the calendar day of Date.MinValue
            ' rather than being omitted.
            Return Me.dataSopralluogoField
        End Get
        Set
            Me.dataSopralluogoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property softwareUtilizzato() As String
        Get
            Return Me.softwareUtilizzatoField
        End Get
        Set
            Me.softwareUtilizzatoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property numeroCertificatoSoftware() As UInteger
        Get
            Return Me.numeroCertificatoSoftwareField
        End Get
        Set
            Me.numeroCertificatoSoftwareField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ephndLim() As Decimal
        Get
            Return Me.ephndLimField
        End Get
        Set
            Me.ephndLimField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property epglnrRif() As Decimal
        Get
            Return Me.epglnrRifField
        End Get
        Set
            Me.epglnrRifField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property idCatastale() As Object
        Get
            Return Me.idCatastaleField
        End Get
        Set
            Me.idCatastaleField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property proprietaEdificio() As Byte
        Get
            Return Me.proprietaEdificioField
        End Get
        Set
            Me.proprietaEdificioField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://simatica.it/SaCe", IsNullable:=true),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeStrutturaChiusuraOpaca
    
    ''' <summary>
    ''' Each of the three ID codes has its own Specified flag. A code is written only when its flag
    ''' is True, so a real code of 0 can still be sent by setting the flag. An absent code reads
    ''' back as 0 with its flag False, which is how a reader tells "not given" from 0.
    ''' </summary>
    Private iDChiusureVerticaliOpacheField As Integer
    
    Private iDChiusureVerticaliOpacheFieldSpecified As Boolean
    
    Private iDChiusureCoperturaOpacheField As Integer
    
    Private iDChiusureCoperturaOpacheFieldSpecified As Boolean
    
    Private iDChiusureBasamentoField As Integer
    
    Private iDChiusureBasamentoFieldSpecified As Boolean
    
    ''' <summary>
    ''' The Altro strings have no flags. Each is written only when it is not Nothing, independently
    ''' of whether the matching ID is present.
    ''' </summary>
    Private altroChiusureVerticaliOpacheField As String
    
    Private altroChiusureCoperturaOpacheField As String
    
    Private altroChiusureBasamentoField As String
    
    '''<remarks/>
    Public Property IDChiusureVerticaliOpache() As Integer
        Get
            Return Me.iDChiusureVerticaliOpacheField
        End Get
        Set
            ' Setting an ID leaves IDChiusureVerticaliOpacheSpecified untouched; the caller must
            ' set the flag as well, or the code is not written.
            Me.iDChiusureVerticaliOpacheField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDChiusureVerticaliOpacheSpecified() As Boolean
        Get
            Return Me.iDChiusureVerticaliOpacheFieldSpecified
        End Get
        Set
            Me.iDChiusureVerticaliOpacheFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property IDChiusureCoperturaOpache() As Integer
        Get
            Return Me.iDChiusureCoperturaOpacheField
        End Get
        Set
            ' Same as the other IDs: assign IDChiusureCoperturaOpacheSpecified too.
            Me.iDChiusureCoperturaOpacheField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDChiusureCoperturaOpacheSpecified() As Boolean
        Get
            Return Me.iDChiusureCoperturaOpacheFieldSpecified
        End Get
        Set
            Me.iDChiusureCoperturaOpacheFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property IDChiusureBasamento() As Integer
        Get
            Return Me.iDChiusureBasamentoField
        End Get
        Set
            ' The basamento code needs IDChiusureBasamentoSpecified set to True to be written.
            Me.iDChiusureBasamentoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDChiusureBasamentoSpecified() As Boolean
        Get
            Return Me.iDChiusureBasamentoFieldSpecified
        End Get
        Set
            Me.iDChiusureBasamentoFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property AltroChiusureVerticaliOpache() As String
        Get
            Return Me.altroChiusureVerticaliOpacheField
        End Get
        Set
            Me.altroChiusureVerticaliOpacheField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property AltroChiusureCoperturaOpache() As String
        Get
            Return Me.altroChiusureCoperturaOpacheField
        End Get
        Set
            Me.altroChiusureCoperturaOpacheField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property AltroChiusureBasamento() As String
        Get
            Return Me.altroChiusureBasamentoField
        End Get
        Set
            Me.altroChiusureBasamentoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://simatica.it/SaCe", IsNullable:=true),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeStrutturaChiusuraTrasparente
    
    ''' <summary>
    ''' A single ID and flag pair, plus one free-text field, following the same rules as the
    ''' opaque-enclosure class.
    ''' </summary>
    Private iDChiusureTrasparentiField As Integer
    
    Private iDChiusureTrasparentiFieldSpecified As Boolean
    
    Private altroChiusureTrasparentiField As String
    
    '''<remarks/>
    Public Property IDChiusureTrasparenti() As Integer
        Get
            Return Me.iDChiusureTrasparentiField
        End Get
        Set
            ' Assigning the code does not set IDChiusureTrasparentiSpecified; both must be set for
            ' the code to reach the XML.
            Me.iDChiusureTrasparentiField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDChiusureTrasparentiSpecified() As Boolean
        Get
            Return Me.iDChiusureTrasparentiFieldSpecified
        End Get
        Set
            Me.iDChiusureTrasparentiFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property AltroChiusureTrasparenti() As String
        Get
            Return Me.altroChiusureTrasparentiField
        End Get
        Set
            ' Written only when not Nothing, whether or not the ID is present.
            Me.altroChiusureTrasparentiField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://simatica.it/SaCe", IsNullable:=false),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class Cert2016
    
    ''' <summary>
    ''' Cert2016 is the document root. Its XmlRoot has IsNullable False, so a Nothing root is not
    ''' written with xsi:nil, and the root element takes the class name. Certificato and datiCalcolo
    ''' are written in that order, and either one left Nothing is omitted.
    ''' </summary>
    Private certificatoField As Cert2016Certificato
    
    Private datiCalcoloField As Cert2016DatiCalcolo
    
    '''<remarks/>
    Public Property Certificato() As Cert2016Certificato
        Get
            Return Me.certificatoField
        End Get
        Set
            Me.certificatoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property datiCalcolo() As Cert2016DatiCalcolo
        Get
            ' A read of a document without datiCalcolo returns Nothing here, so callers must check
            ' it before use.
            Return Me.datiCalcoloField
        End Get
        Set
            Me.datiCalcoloField = value
        End Set
    End Property
End Class
End Namespace
