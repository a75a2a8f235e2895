' Defines plain data classes that XmlSerializer writes to and reads from XML elements in one
' shared namespace. Together they describe a building's cadastral identifiers, general data,
' energy performance, plant consumption, recommended works and installed plants. Each class keeps
' its state in private fields behind public read/write properties, and the serializer works only
' through those properties, so element names come from the property names or from attribute
' overrides on them. Classes marked as anonymous types exist only as the content of a parent
' property, while the rest also carry a root attribute. Field initializers run when the serializer
' creates an instance, so they supply the value whenever the matching element is absent from the
' input.
Imports System.Xml.Serialization


Imports System.Xml


Namespace SACE2016
 
''' <summary>
''' Every class in this file carries the same attribute block. Serializable enables runtime field
''' serialization, DebuggerStepThrough makes the debugger skip the accessors, and DesignerCategory
''' "code" opens the file in code view. XmlType places every child element in the shared namespace.
''' XmlRoot with IsNullable set lets a null root object be written as an empty element marked
''' xsi:nil instead of failing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
Public Class typeDatiCatastali
    
    Private codiceCatastaleField As String
    
    Private comuneCatastaleField As String
    
    ''' <summary>
    ''' The explicit 0 matches the CLR default, so it changes nothing. Because Byte is a value type,
    ''' the element is always written, even when never set. An input value outside 0 to 255 makes
    ''' Deserialize throw instead of wrapping.
    ''' </summary>
    Private tipoCatastoField As Byte = 0
    
    Private sezioneField As String
    
    Private foglioField As String
    
    Private particellaField As String
    
    ''' <summary>
    ''' When this reference is null the serializer omits the subalterni element entirely. On
    ''' reading, it stays null unless the element is present in the input.
    ''' </summary>
    Private subalterniField As typeDatiCatastaliSubalterni
    
    ''' <summary>
    ''' Backing array for altriSubalterni. The XmlElement attribute on the property flattens it, so
    ''' the entries appear as repeated sibling elements with no wrapper.
    ''' </summary>
    Private altriSubalterniField() As String
    
    Public Property codiceCatastale() As String
        Get
            Return Me.codiceCatastaleField
        End Get
        Set
            Me.codiceCatastaleField = value
        End Set
    End Property
    
    Public Property comuneCatastale() As String
        Get
            Return Me.comuneCatastaleField
        End Get
        Set
            Me.comuneCatastaleField = value
        End Set
    End Property
    
    Public Property tipoCatasto() As Byte
        Get
            Return Me.tipoCatastoField
        End Get
        Set
            Me.tipoCatastoField = value
        End Set
    End Property
    
    Public Property sezione() As String
        Get
            Return Me.sezioneField
        End Get
        Set
            Me.sezioneField = value
        End Set
    End Property
    
    Public Property foglio() As String
        Get
            Return Me.foglioField
        End Get
        Set
            Me.foglioField = value
        End Set
    End Property
    
    Public Property particella() As String
        Get
            Return Me.particellaField
        End Get
        Set
            Me.particellaField = value
        End Set
    End Property
    
    Public Property subalterni() As typeDatiCatastaliSubalterni
        Get
            Return Me.subalterniField
        End Get
        Set
            Me.subalterniField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flattened: an array {"4","7"} is written as two consecutive altriSubalterni elements
    ''' directly inside the parent. The entries keep their array order when read back.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("altriSubalterni")>  _
    Public Property altriSubalterni() As String()
        Get
            Return Me.altriSubalterniField
        End Get
        Set
            Me.altriSubalterniField = value
        End Set
    End Property
End Class

''' <summary>
''' Anonymous type that exists only as the content of typeDatiCatastali.subalterni. It holds two
''' independent string arrays, and nothing here pairs a subDA entry with a subA entry or checks that
''' the two counts match.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
Public Class typeDatiCatastaliSubalterni
    
    Private subDAField() As String
    
    Private subAField() As String
    
    ''' <summary>
    ''' The serializer handles one member at a time, so all subDA elements are written before any
    ''' subA element. For example, subDA {"1","5"} and subA {"3"} produce subDA, subDA, subA in that
    ''' order, with no interleaving.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("subDA")>  _
    Public Property subDA() As String()
        Get
            Return Me.subDAField
        End Get
        Set
            Me.subDAField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("subA")>  _
    Public Property subA() As String()
        Get
            Return Me.subAField
        End Get
        Set
            Me.subAField = value
        End Set
    End Property
End Class

''' <summary>
''' Pairs a classeEnergetica value with the epglnren decimal. The same type is reused by the
''' recommendation, global-performance and reference classes, so changing it alters every one of
''' those elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
Public Class typeClasseEnergetica
    
    Private classeEnergeticaField As typeClasseEnergeticaClasseEnergetica
    
    ''' <summary>
    ''' Decimal values are written with invariant formatting, so 12.5 is always written as "12.5"
    ''' whatever the machine's culture. The element is written even when the value is 0.
    ''' </summary>
    Private epglnrenField As Decimal
    
    Public Property classeEnergetica() As typeClasseEnergeticaClasseEnergetica
        Get
            Return Me.classeEnergeticaField
        End Get
        Set
            Me.classeEnergeticaField = value
        End Set
    End Property
    
    Public Property epglnren() As Decimal
        Get
            Return Me.epglnrenField
        End Get
        Set
            Me.epglnrenField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds one annual consumption figure with a Byte unit code beside it. The class stores both
''' values as given and performs no unit conversion, so consumers must read consumoAnnuoUM before
''' comparing consumoAnnuo values across instances.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
Public Class typeConsumoImpianto
    
    Private consumoAnnuoField As Decimal
    
    Private consumoAnnuoUMField As Byte
    
    Public Property consumoAnnuo() As Decimal
        Get
            Return Me.consumoAnnuoField
        End Get
        Set
            Me.consumoAnnuoField = value
        End Set
    End Property
    
    Public Property consumoAnnuoUM() As Byte
        Get
            Return Me.consumoAnnuoUMField
        End Get
        Set
            Me.consumoAnnuoUMField = value
        End Set
    End Property
End Class

''' <summary>
''' Same amount and unit pair as typeConsumoImpianto plus a free-text source description.
''' typePrestazioneImpianti uses it only for its altro slot, so that a source with no dedicated
''' property can still be named.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
Public Class typeConsumoImpiantoAltro
    
    Private consumoAnnuoField As Decimal
    
    Private consumoAnnuoUMField As Byte
    
    Private descrizioneFonteEnergeticaField As String
    
    Public Property consumoAnnuo() As Decimal
        Get
            Return Me.consumoAnnuoField
        End Get
        Set
            Me.consumoAnnuoField = value
        End Set
    End Property
    
    Public Property consumoAnnuoUM() As Byte
        Get
            Return Me.consumoAnnuoUMField
        End Get
        Set
            Me.consumoAnnuoUMField = value
        End Set
    End Property
    
    Public Property descrizioneFonteEnergetica() As String
        Get
            Return Me.descrizioneFonteEnergeticaField
        End Get
        Set
            Me.descrizioneFonteEnergeticaField = value
        End Set
    End Property
End Class

''' <summary>
''' Describes one recommended intervention. typeRaccomandazioni collects these as a flattened list,
''' and each one can carry its own reachable energy classification.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
Public Class typeInterventoRaccomandato
    
    Private codiceField As Byte
    
    Private tipoInterventoRaccomandatoField As String
    
    ''' <summary>
    ''' The explicit false matches the Boolean default. The value is written as "true" or "false",
    ''' and on input the serializer also accepts "1" and "0".
    ''' </summary>
    Private ristrutturazioneImportanteField As Boolean = false
    
    ''' <summary>
    ''' A new instance, or an input that lacks this element, yields 1 rather than 0. A caller that
    ''' wants 0 in the output must assign it explicitly.
    ''' </summary>
    Private tempoRitornoInvestimentoField As Decimal = 1
    
    ''' <summary>
    ''' When this reference is null the element is omitted. Otherwise it is written with the
    ''' typeClasseEnergetica layout, as the classification nested element.
    ''' </summary>
    Private classificazioneRaggiungibileField As typeClasseEnergetica
    
    Public Property codice() As Byte
        Get
            Return Me.codiceField
        End Get
        Set
            Me.codiceField = value
        End Set
    End Property
    
    Public Property tipoInterventoRaccomandato() As String
        Get
            Return Me.tipoInterventoRaccomandatoField
        End Get
        Set
            Me.tipoInterventoRaccomandatoField = value
        End Set
    End Property
    
    Public Property ristrutturazioneImportante() As Boolean
        Get
            Return Me.ristrutturazioneImportanteField
        End Get
        Set
            Me.ristrutturazioneImportanteField = value
        End Set
    End Property
    
    Public Property tempoRitornoInvestimento() As Decimal
        Get
            Return Me.tempoRitornoInvestimentoField
        End Get
        Set
            Me.tempoRitornoInvestimentoField = value
        End Set
    End Property
    
    Public Property classificazioneRaggiungibile() As typeClasseEnergetica
        Get
            Return Me.classificazioneRaggiungibileField
        End Get
        Set
            Me.classificazioneRaggiungibileField = value
        End Set
    End Property
End Class

''' <summary>
''' Groups three nested parts: building winter and summer performance, the global classification
''' with its near-zero flag, and the reference classifications. Each part is omitted from the output
''' while its property is null.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
Public Class typePrestazioneGlobale
    
    Private prestazioneEnergeticaFabbricatoField As typePrestazioneGlobalePrestazioneEnergeticaFabbricato
    
    Private prestazioneEnergeticaGlobaleField As typePrestazioneGlobalePrestazioneEnergeticaGlobale
    
    Private riferimentiField As typePrestazioneGlobaleRiferimenti
    
    Public Property prestazioneEnergeticaFabbricato() As typePrestazioneGlobalePrestazioneEnergeticaFabbricato
        Get
            Return Me.prestazioneEnergeticaFabbricatoField
        End Get
        Set
            Me.prestazioneEnergeticaFabbricatoField = value
        End Set
    End Property
    
    Public Property prestazioneEnergeticaGlobale() As typePrestazioneGlobalePrestazioneEnergeticaGlobale
        Get
            Return Me.prestazioneEnergeticaGlobaleField
        End Get
        Set
            Me.prestazioneEnergeticaGlobaleField = value
        End Set
    End Property
    
    Public Property riferimenti() As typePrestazioneGlobaleRiferimenti
        Get
            Return Me.riferimentiField
        End Get
        Set
            Me.riferimentiField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
Public Class typePrestazioneGlobalePrestazioneEnergeticaFabbricato
    
    ''' <summary>
    ''' Winter and summer values are stored as Byte codes, so each must lie between 0 and 255, and
    ''' both are always written. A missing input element leaves the value at 0.
    ''' </summary>
    Private invernoField As Byte
    
    Private estateField As Byte
    
    Public Property inverno() As Byte
        Get
            Return Me.invernoField
        End Get
        Set
            Me.invernoField = value
        End Set
    End Property
    
    Public Property estate() As Byte
        Get
            Return Me.estateField
        End Get
        Set
            Me.estateField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
Public Class typePrestazioneGlobalePrestazioneEnergeticaGlobale
    
    ''' <summary>
    ''' Always written as "true" or "false". A missing element reads as False, so the output cannot
    ''' tell "not stated" apart from "no".
    ''' </summary>
    Private edificioEnergiaQuasiZeroField As Boolean
    
    Private classificazioneField As typeClasseEnergetica
    
    Public Property edificioEnergiaQuasiZero() As Boolean
        Get
            Return Me.edificioEnergiaQuasiZeroField
        End Get
        Set
            Me.edificioEnergiaQuasiZeroField = value
        End Set
    End Property
    
    Public Property classificazione() As typeClasseEnergetica
        Get
            Return Me.classificazioneField
        End Get
        Set
            Me.classificazioneField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
Public Class typePrestazioneGlobaleRiferimenti
    
    ''' <summary>
    ''' Holds two separate classifications for new and existing references. If the same
    ''' typeClasseEnergetica instance is assigned to both, the serializer writes it twice, and
    ''' reading creates two distinct objects, so shared identity is not preserved.
    ''' </summary>
    Private classificazioneNuoviField As typeClasseEnergetica
    
    Private classificazioneEsistentiField As typeClasseEnergetica
    
    Public Property classificazioneNuovi() As typeClasseEnergetica
        Get
            Return Me.classificazioneNuoviField
        End Get
        Set
            Me.classificazioneNuoviField = value
        End Set
    End Property
    
    Public Property classificazioneEsistenti() As typeClasseEnergetica
        Get
            Return Me.classificazioneEsistentiField
        End Get
        Set
            Me.classificazioneEsistentiField = value
        End Set
    End Property
End Class

''' <summary>
''' General building data: numeric codes for use, classification, attested object and motivation,
''' plus two nested blocks. The identification block leads down to the cadastral array, and the
''' services block holds the present-service flags.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
Public Class typeDatiGenerali
    
    Private destinazioneUsoField As Byte
    
    Private classificazioneDPR412Field As Byte
    
    Private oggettoAttestatoField As Byte
    
    ''' <summary>
    ''' UInteger maps to an unsigned integer, so a negative number in the input fails
    ''' deserialization. An unset value is written as 0.
    ''' </summary>
    Private numeroUnitaImmobiliariField As UInteger
    
    Private motivazioneField As Byte
    
    ''' <summary>
    ''' The flag and descrizioneAltraMotivazione are stored independently. The code does not require
    ''' a description when the flag is true, nor clear it when the flag is false.
    ''' </summary>
    Private altraMotivazioneField As Boolean
    
    Private descrizioneAltraMotivazioneField As String
    
    Private datiIdentificativiField As typeDatiGeneraliDatiIdentificativi
    
    Private serviziEnergeticiPresentiField As typeDatiGeneraliServiziEnergeticiPresenti
    
    Public Property destinazioneUso() As Byte
        Get
            Return Me.destinazioneUsoField
        End Get
        Set
            Me.destinazioneUsoField = value
        End Set
    End Property
    
    Public Property classificazioneDPR412() As Byte
        Get
            Return Me.classificazioneDPR412Field
        End Get
        Set
            Me.classificazioneDPR412Field = value
        End Set
    End Property
    
    Public Property oggettoAttestato() As Byte
        Get
            Return Me.oggettoAttestatoField
        End Get
        Set
            Me.oggettoAttestatoField = value
        End Set
    End Property
    
    Public Property numeroUnitaImmobiliari() As UInteger
        Get
            Return Me.numeroUnitaImmobiliariField
        End Get
        Set
            Me.numeroUnitaImmobiliariField = value
        End Set
    End Property
    
    Public Property motivazione() As Byte
        Get
            Return Me.motivazioneField
        End Get
        Set
            Me.motivazioneField = value
        End Set
    End Property
    
    Public Property altraMotivazione() As Boolean
        Get
            Return Me.altraMotivazioneField
        End Get
        Set
            Me.altraMotivazioneField = value
        End Set
    End Property
    
    Public Property descrizioneAltraMotivazione() As String
        Get
            Return Me.descrizioneAltraMotivazioneField
        End Get
        Set
            Me.descrizioneAltraMotivazioneField = value
        End Set
    End Property
    
    Public Property datiIdentificativi() As typeDatiGeneraliDatiIdentificativi
        Get
            Return Me.datiIdentificativiField
        End Get
        Set
            Me.datiIdentificativiField = value
        End Set
    End Property
    
    Public Property serviziEnergeticiPresenti() As typeDatiGeneraliServiziEnergeticiPresenti
        Get
            Return Me.serviziEnergeticiPresentiField
        End Get
        Set
            Me.serviziEnergeticiPresentiField = value
        End Set
    End Property
End Class

''' <summary>
''' Anonymous type holding the building's photo, location, climate zone, construction year,
''' surfaces, volumes and cadastral list. Value-type members here are always written, and string or
''' object members only when they are non-null.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
Public Class typeDatiGeneraliDatiIdentificativi
    
    Private fotoEdificioField As typeDatiGeneraliDatiIdentificativiFotoEdificio
    
    Private codiceISTATField As String
    
    Private indirizzoField As String
    
    Private pianoField As String
    
    Private internoField As String
    
    ''' <summary>
    ''' Latitude and longitude are kept as Decimal, so coordinates keep their exact digits through a
    ''' write and read cycle, with no binary floating-point rounding.
    ''' </summary>
    Private latitudineGISField As Decimal
    
    Private longitudineGISField As Decimal
    
    Private zonaClimaticaField As String
    
    ''' <summary>
    ''' UInteger with no initializer, so an unset year is written as 0 rather than left out.
    ''' </summary>
    Private annoCostruzioneField As UInteger
    
    Private superficieUtileRiscaldataField As Decimal
    
    Private superficieUtileRaffrescataField As Decimal
    
    Private volumeLordoRiscaldatoField As Decimal
    
    Private volumeLordoRaffrescatoField As Decimal
    
    ''' <summary>
    ''' Backing array for catasto. The XmlArrayItem attribute on the property gives it a wrapper
    ''' element with one child per entry.
    ''' </summary>
    Private catastoField() As typeDatiCatastali
    
    Public Property fotoEdificio() As typeDatiGeneraliDatiIdentificativiFotoEdificio
        Get
            Return Me.fotoEdificioField
        End Get
        Set
            Me.fotoEdificioField = value
        End Set
    End Property
    
    Public Property codiceISTAT() As String
        Get
            Return Me.codiceISTATField
        End Get
        Set
            Me.codiceISTATField = value
        End Set
    End Property
    
    Public Property indirizzo() As String
        Get
            Return Me.indirizzoField
        End Get
        Set
            Me.indirizzoField = value
        End Set
    End Property
    
    Public Property piano() As String
        Get
            Return Me.pianoField
        End Get
        Set
            Me.pianoField = value
        End Set
    End Property
    
    Public Property interno() As String
        Get
            Return Me.internoField
        End Get
        Set
            Me.internoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The element name comes from the property, so this is written and read as LatitudineGIS with
    ''' a capital L. Matching is case-sensitive, and renaming the property changes the XML element
    ''' name.
    ''' </summary>
    Public Property LatitudineGIS() As Decimal
        Get
            Return Me.latitudineGISField
        End Get
        Set
            Me.latitudineGISField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The capitalisation rule from LatitudineGIS applies here too: the element is LongitudineGIS,
    ''' and an input spelled longitudineGIS would be ignored.
    ''' </summary>
    Public Property LongitudineGIS() As Decimal
        Get
            Return Me.longitudineGISField
        End Get
        Set
            Me.longitudineGISField = value
        End Set
    End Property
    
    Public Property zonaClimatica() As String
        Get
            Return Me.zonaClimaticaField
        End Get
        Set
            Me.zonaClimaticaField = value
        End Set
    End Property
    
    Public Property annoCostruzione() As UInteger
        Get
            Return Me.annoCostruzioneField
        End Get
        Set
            Me.annoCostruzioneField = value
        End Set
    End Property
    
    Public Property superficieUtileRiscaldata() As Decimal
        Get
            Return Me.superficieUtileRiscaldataField
        End Get
        Set
            Me.superficieUtileRiscaldataField = value
        End Set
    End Property
    
    Public Property superficieUtileRaffrescata() As Decimal
        Get
            Return Me.superficieUtileRaffrescataField
        End Get
        Set
            Me.superficieUtileRaffrescataField = value
        End Set
    End Property
    
    Public Property volumeLordoRiscaldato() As Decimal
        Get
            Return Me.volumeLordoRiscaldatoField
        End Get
        Set
            Me.volumeLordoRiscaldatoField = value
        End Set
    End Property
    
    Public Property volumeLordoRaffrescato() As Decimal
        Get
            Return Me.volumeLordoRaffrescatoField
        End Get
        Set
            Me.volumeLordoRaffrescatoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as a catasto wrapper containing one datiCatastali element per entry, each laid out
    ''' as typeDatiCatastali. For example, two entries give catasto holding two datiCatastali
    ''' children.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("datiCatastali", IsNullable:=false)>  _
    Public Property catasto() As typeDatiCatastali()
        Get
            Return Me.catastoField
        End Get
        Set
            Me.catastoField = value
        End Set
    End Property
End Class

''' <summary>
''' Anonymous type pairing the raw image bytes with a format label. It appears only as the
''' fotoEdificio element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
Public Class typeDatiGeneraliDatiIdentificativiFotoEdificio
    
    Private immagineField() As Byte
    
    ''' <summary>
    ''' Defaults to "JPG" for new instances and for inputs that lack the element. The value is never
    ''' checked against the actual bytes in immagine, so it must be updated by hand when another
    ''' format is stored.
    ''' </summary>
    Private formatoImmagineField As String = "JPG"
    
    ''' <summary>
    ''' The base64Binary data type writes the whole byte array as a single base64 text element and
    ''' decodes it back on read. When the array is null the element is omitted.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
    Public Property immagine() As Byte()
        Get
            Return Me.immagineField
        End Get
        Set
            Me.immagineField = value
        End Set
    End Property
    
    Public Property formatoImmagine() As String
        Get
            Return Me.formatoImmagineField
        End Get
        Set
            Me.formatoImmagineField = value
        End Set
    End Property
End Class

''' <summary>
''' Six service flags that are always written as booleans. A reader therefore sees every flag,
''' including those left at false.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
Public Class typeDatiGeneraliServiziEnergeticiPresenti
    
    ''' <summary>
    ''' Initialised to true, so winter climatisation counts as present unless a caller clears it or
    ''' the input supplies false. The other five flags start at false.
    ''' </summary>
    Private climatizzazioneInvernaleField As Boolean = true
    
    Private climatizzazioneEstivaField As Boolean
    
    Private ventilazioneMeccanicaField As Boolean
    
    Private produzioneAcquaCaldaSanitariaField As Boolean
    
    Private illuminazioneField As Boolean
    
    Private trasportoPersoneCoseField As Boolean
    
    Public Property climatizzazioneInvernale() As Boolean
        Get
            Return Me.climatizzazioneInvernaleField
        End Get
        Set
            Me.climatizzazioneInvernaleField = value
        End Set
    End Property
    
    Public Property climatizzazioneEstiva() As Boolean
        Get
            Return Me.climatizzazioneEstivaField
        End Get
        Set
            Me.climatizzazioneEstivaField = value
        End Set
    End Property
    
    Public Property ventilazioneMeccanica() As Boolean
        Get
            Return Me.ventilazioneMeccanicaField
        End Get
        Set
            Me.ventilazioneMeccanicaField = value
        End Set
    End Property
    
    Public Property produzioneAcquaCaldaSanitaria() As Boolean
        Get
            Return Me.produzioneAcquaCaldaSanitariaField
        End Get
        Set
            Me.produzioneAcquaCaldaSanitariaField = value
        End Set
    End Property
    
    Public Property illuminazione() As Boolean
        Get
            Return Me.illuminazioneField
        End Get
        Set
            Me.illuminazioneField = value
        End Set
    End Property
    
    Public Property trasportoPersoneCose() As Boolean
        Get
            Return Me.trasportoPersoneCoseField
        End Get
        Set
            Me.trasportoPersoneCoseField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds one consumption slot per energy carrier, plus three summary decimals. Null slots are left
''' out of the output, so only carriers that have been assigned appear. The summary values are
''' separate fields and are not computed from the slots.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
Public Class typePrestazioneImpianti
    
    Private energiaElettricaReteField As typeConsumoImpianto
    
    Private gasNaturaleField As typeConsumoImpianto
    
    Private gplField As typeConsumoImpianto
    
    Private carboneField As typeConsumoImpianto
    
    Private gasolioOlioCombustibileField As typeConsumoImpianto
    
    Private biomasseSolideField As typeConsumoImpianto
    
    Private biomasseLiquideField As typeConsumoImpianto
    
    Private biomasseGassoseField As typeConsumoImpianto
    
    Private solareFotovoltaicoField As typeConsumoImpianto
    
    Private solareTermicoField As typeConsumoImpianto
    
    Private eolicoField As typeConsumoImpianto
    
    Private teleriscaldamentoField As typeConsumoImpianto
    
    Private teleraffrescamentoField As typeConsumoImpianto
    
    ''' <summary>
    ''' Uses typeConsumoImpiantoAltro rather than typeConsumoImpianto, so this slot alone also
    ''' carries a description of the energy source.
    ''' </summary>
    Private altroField As typeConsumoImpiantoAltro
    
    ''' <summary>
    ''' epglnren, epglren and emissioniCO2 are stored as given and always written, even when 0.
    ''' Nothing in this class sums them from the carrier slots or checks them against those slots.
    ''' </summary>
    Private epglnrenField As Decimal
    
    Private epglrenField As Decimal
    
    Private emissioniCO2Field As Decimal
    
    Public Property energiaElettricaRete() As typeConsumoImpianto
        Get
            Return Me.energiaElettricaReteField
        End Get
        Set
            Me.energiaElettricaReteField = value
        End Set
    End Property
    
    Public Property gasNaturale() As typeConsumoImpianto
        Get
            Return Me.gasNaturaleField
        End Get
        Set
            Me.gasNaturaleField = value
        End Set
    End Property
    
    Public Property gpl() As typeConsumoImpianto
        Get
            Return Me.gplField
        End Get
        Set
            Me.gplField = value
        End Set
    End Property
    
    Public Property carbone() As typeConsumoImpianto
        Get
            Return Me.carboneField
        End Get
        Set
            Me.carboneField = value
        End Set
    End Property
    
    Public Property gasolioOlioCombustibile() As typeConsumoImpianto
        Get
            Return Me.gasolioOlioCombustibileField
        End Get
        Set
            Me.gasolioOlioCombustibileField = value
        End Set
    End Property
    
    Public Property biomasseSolide() As typeConsumoImpianto
        Get
            Return Me.biomasseSolideField
        End Get
        Set
            Me.biomasseSolideField = value
        End Set
    End Property
    
    Public Property biomasseLiquide() As typeConsumoImpianto
        Get
            Return Me.biomasseLiquideField
        End Get
        Set
            Me.biomasseLiquideField = value
        End Set
    End Property
    
    Public Property biomasseGassose() As typeConsumoImpianto
        Get
            Return Me.biomasseGassoseField
        End Get
        Set
            Me.biomasseGassoseField = value
        End Set
    End Property
    
    Public Property solareFotovoltaico() As typeConsumoImpianto
        Get
            Return Me.solareFotovoltaicoField
        End Get
        Set
            Me.solareFotovoltaicoField = value
        End Set
    End Property
    
    Public Property solareTermico() As typeConsumoImpianto
        Get
            Return Me.solareTermicoField
        End Get
        Set
            Me.solareTermicoField = value
        End Set
    End Property
    
    Public Property eolico() As typeConsumoImpianto
        Get
            Return Me.eolicoField
        End Get
        Set
            Me.eolicoField = value
        End Set
    End Property
    
    Public Property teleriscaldamento() As typeConsumoImpianto
        Get
            Return Me.teleriscaldamentoField
        End Get
        Set
            Me.teleriscaldamentoField = value
        End Set
    End Property
    
    Public Property teleraffrescamento() As typeConsumoImpianto
        Get
            Return Me.teleraffrescamentoField
        End Get
        Set
            Me.teleraffrescamentoField = value
        End Set
    End Property
    
    Public Property altro() As typeConsumoImpiantoAltro
        Get
            Return Me.altroField
        End Get
        Set
            Me.altroField = value
        End Set
    End Property
    
    Public Property epglnren() As Decimal
        Get
            Return Me.epglnrenField
        End Get
        Set
            Me.epglnrenField = value
        End Set
    End Property
    
    Public Property epglren() As Decimal
        Get
            Return Me.epglrenField
        End Get
        Set
            Me.epglrenField = value
        End Set
    End Property
    
    Public Property emissioniCO2() As Decimal
        Get
            Return Me.emissioniCO2Field
        End Get
        Set
            Me.emissioniCO2Field = value
        End Set
    End Property
End Class

''' <summary>
''' Collects the recommended interventions and an overall classification for the recommended state.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
Public Class typeRaccomandazioni
    
    Private interventoRaccomandatoField() As typeInterventoRaccomandato
    
    Private classificazioneField As typeClasseEnergetica
    
    ''' <summary>
    ''' Flattened, so each entry becomes an interventoRaccomandato element directly inside the
    ''' parent, with no wrapper, in array order. An empty or null array produces no such elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("interventoRaccomandato")>  _
    Public Property interventoRaccomandato() As typeInterventoRaccomandato()
        Get
            Return Me.interventoRaccomandatoField
        End Get
        Set
            Me.interventoRaccomandatoField = value
        End Set
    End Property
    
    Public Property classificazione() As typeClasseEnergetica
        Get
            Return Me.classificazioneField
        End Get
        Set
            Me.classificazioneField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds an exported-energy amount with a Byte carrier code.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
Public Class typeDatiEnergetici
    
    ''' <summary>
    ''' Both initializers equal the CLR defaults, so new and deserialized instances start at 0. Both
    ''' values are always written.
    ''' </summary>
    Private energiaEsportataField As Decimal = 0
    
    Private vettoreEnergeticoField As Byte = 0
    
    Public Property energiaEsportata() As Decimal
        Get
            Return Me.energiaEsportataField
        End Get
        Set
            Me.energiaEsportataField = value
        End Set
    End Property
    
    Public Property vettoreEnergetico() As Byte
        Get
            Return Me.vettoreEnergeticoField
        End Get
        Set
            Me.vettoreEnergeticoField = value
        End Set
    End Property
End Class

''' <summary>
''' Root of the plant data. Each service has its own nested object, and renewable production is a
''' list of typeImpianto. Null members are omitted, so a reader sees only the services that have
''' been filled in.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
Public Class typeDatiImpianti
    
    Private climatizzazioneInvernaleField As typeDatiImpiantiClimatizzazioneInvernale
    
    Private climatizzazioneEstivaField As typeDatiImpiantiClimatizzazioneEstiva
    
    Private produzioneACSField As typeDatiImpiantiProduzioneACS
    
    Private impiantiCombinatiField As typeDatiImpiantiImpiantiCombinati
    
    ''' <summary>
    ''' Backing array for produzioneFontiRinnovabili. The property's XmlArrayItem attribute writes
    ''' each entry as an impianto element inside a produzioneFontiRinnovabili wrapper.
    ''' </summary>
    Private produzioneFontiRinnovabiliField() As typeImpianto
    
    Private ventilazioneMeccanicaField As typeDatiImpiantiVentilazioneMeccanica
    
    Private illuminazioneField As typeDatiImpiantiIlluminazione
    
    Private trasportoPersoneCoseField As typeDatiImpiantiTrasportoPersoneCose
    
    Public Property climatizzazioneInvernale() As typeDatiImpiantiClimatizzazioneInvernale
        Get
            Return Me.climatizzazioneInvernaleField
        End Get
        Set
            Me.climatizzazioneInvernaleField = value
        End Set
    End Property
    
    Public Property climatizzazioneEstiva() As typeDatiImpiantiClimatizzazioneEstiva
        Get
            Return Me.climatizzazioneEstivaField
        End Get
        Set
            Me.climatizzazioneEstivaField = value
        End Set
    End Property
    
    Public Property produzioneACS() As typeDatiImpiantiProduzioneACS
        Get
            Return Me.produzioneACSField
        End Get
        Set
            Me.produzioneACSField = value
        End Set
    End Property
    
    Public Property impiantiCombinati() As typeDatiImpiantiImpiantiCombinati
        Get
            Return Me.impiantiCombinatiField
        End Get
        Set
            Me.impiantiCombinatiField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same typeImpianto layout as the winter climatisation list. Here, though, every
    ''' entry is named impianto, because this array holds a single type.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("impianto", IsNullable:=false)>  _
    Public Property produzioneFontiRinnovabili() As typeImpianto()
        Get
            Return Me.produzioneFontiRinnovabiliField
        End Get
        Set
            Me.produzioneFontiRinnovabiliField = value
        End Set
    End Property
    
    Public Property ventilazioneMeccanica() As typeDatiImpiantiVentilazioneMeccanica
        Get
            Return Me.ventilazioneMeccanicaField
        End Get
        Set
            Me.ventilazioneMeccanicaField = value
        End Set
    End Property
    
    Public Property illuminazione() As typeDatiImpiantiIlluminazione
        Get
            Return Me.illuminazioneField
        End Get
        Set
            Me.illuminazioneField = value
        End Set
    End Property
    
    Public Property trasportoPersoneCose() As typeDatiImpiantiTrasportoPersoneCose
        Get
            Return Me.trasportoPersoneCoseField
        End Get
        Set
            Me.trasportoPersoneCoseField = value
        End Set
    End Property
End Class

''' <summary>
''' Describes winter climatisation as a mixed list of real and simulated plants, plus an efficiency
''' figure and a typePrestazione block.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
Public Class typeDatiImpiantiClimatizzazioneInvernale
    
    ''' <summary>
    ''' Backing array for Items. It is typed as Object because entries may be either typeImpianto or
    ''' String.
    ''' </summary>
    Private itemsField() As Object
    
    Private efficienzaField As Decimal
    
    Private prestazioneField As typePrestazione
    
    ''' <summary>
    ''' The element name is chosen by each entry's runtime type: typeImpianto is written as
    ''' impianto, and String as impiantoSimulato. For example, {plant, "sim"} gives impianto then
    ''' impiantoSimulato, in array order. Reading maps each name back to its type. An entry of any
    ''' other type makes Serialize throw InvalidOperationException.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("impianto", GetType(typeImpianto)),  _
     System.Xml.Serialization.XmlElementAttribute("impiantoSimulato", GetType(String))>  _
    Public Property Items() As Object()
        Get
            Return Me.itemsField
        End Get
        Set
            Me.itemsField = value
        End Set
    End Property
    
    Public Property efficienza() As Decimal
        Get
            Return Me.efficienzaField
        End Get
        Set
            Me.efficienzaField = value
        End Set
    End Property
    
    Public Property prestazione() As typePrestazione
        Get
            Return Me.prestazioneField
        End Get
        Set
            Me.prestazioneField = value
        End Set
    End Property
End Class

''' <summary>
''' Describes one installed plant. Instances appear both in the winter climatisation Items list and
''' in the renewable production list, so changing this type affects both places.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
Public Class typeImpianto
    
    Private tipoImpiantoField As Byte
    
    Private descrizioneImpiantoField As String
    
    ''' <summary>
    ''' UInteger installation year. An unset value is written as 0, and a negative value in the
    ''' input fails deserialization.
    ''' </summary>
    Private annoInstallazioneField As UInteger
    
    Private codiceCatastoRegionaleImpiantiTermiciField As String
    
    ''' <summary>
    ''' Backing array for vettoriEnergeticiUtilizzati. The XmlArray and XmlArrayItem attributes on
    ''' the property make the serializer treat it as a list of codes rather than as binary data.
    ''' </summary>
    Private vettoriEnergeticiUtilizzatiField() As Byte
    
    Private potenzaNominaleField As Decimal
    
    Public Property tipoImpianto() As Byte
        Get
            Return Me.tipoImpiantoField
        End Get
        Set
            Me.tipoImpiantoField = value
        End Set
    End Property
    
    Public Property descrizioneImpianto() As String
        Get
            Return Me.descrizioneImpiantoField
        End Get
        Set
            Me.descrizioneImpiantoField = value
        End Set
    End Property
    
    Public Property annoInstallazione() As UInteger
        Get
            Return Me.annoInstallazioneField
        End Get
        Set
            Me.annoInstallazioneField = value
        End Set
    End Property
    
    Public Property codiceCatastoRegionaleImpiantiTermici() As String
        Get
            Return Me.codiceCatastoRegionaleImpiantiTermiciField
        End Get
        Set
            Me.codiceCatastoRegionaleImpiantiTermiciField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as a vettoriEnergeticiUtilizzati wrapper with one vettore element per byte, each
    ''' holding a number from 0 to 255. For example, {1,3} gives two vettore children holding 1 and
    ''' 3, not a base64 string.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(),  _
     System.Xml.Serialization.XmlArrayItemAttribute("vettore", IsNullable:=false)>  _
    Public Property vettoriEnergeticiUtilizzati() As Byte()
        Get
            Return Me.vettoriEnergeticiUtilizzatiField
        End Get
        Set
            Me.vettoriEnergeticiUtilizzatiField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Decimal nominal power, always written and never derived from other members. A missing input
    ''' element leaves it at 0.
    ''' </summary>
    Public Property potenzaNominale() As Decimal
        Get
            Return Me.potenzaNominaleField
        End Get
        Set
            Me.potenzaNominaleField = value
        End Set
    End Property
End Class


End Namespace
