' Defines the object tree that XmlSerializer writes to and reads from an ape2015 XML document,
' with ape2015 as the document element. Its properties hold sections typed by the two classes
' declared here (typeInfo and typeDatiExtra), by eight classes from the APEV12 namespace and by
' two classes named without a namespace, plus a text field, a flag and an issue date. Every class
' here is a set of private fields behind public read-write properties with no logic, so the
' serializer works only through the public properties and the default constructors. Field
' initializers set the values a new object carries before any property is assigned.
' Deserialization also starts from the default constructor, so those values survive whenever the
' incoming XML lacks the matching element.
Imports System.Xml.Serialization


Namespace APE2015_Veneto
''' <summary>
''' XmlRoot with an empty namespace and IsNullable False makes ape2015 the document element, named
''' after the class and in no namespace. AnonymousType True keeps the class from being published as
''' a named schema type.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
Public Class ape2015

    ''' <summary>
    ''' Reference-typed sections such as this one start as Nothing, and the serializer leaves out
    ''' any element whose property is Nothing. A section therefore appears in the output only after
    ''' the caller assigns an object to it, and typeInfo's default texts reach the XML only if a
    ''' typeInfo is assigned here.
    ''' </summary>
    Private infoField As typeInfo

    Private datiAttestatoField As typeDatiAttestato

    Private datiGeneraliField As typeDatiGenerali

    Private prestazioneGlobaleField As APEV12.typePrestazioneGlobale

    Private prestazioneImpiantiField As APEV12.typePrestazioneImpianti

    Private raccomandazioniField As APEV12.typeRaccomandazioni

    Private datiEnergeticiField As APEV12.typeDatiEnergetici

    Private datiFabbricatoField As APEV12.typeDatiFabbricato

    Private datiImpiantiField As APEV12.typeDatiImpianti

    Private informazioniMiglioramentoField As String

    Private soggettoCertificatoreField As APEV12.typeSoggettoCertificatore

    ''' <summary>
    ''' Starts True, so a document built in code, or read from XML lacking this element, reports
    ''' True. As a Boolean value type it is written every time, whether it was set or not.
    ''' </summary>
    Private sopralluogoObbligatorioField As Boolean = True

    Private softwareUtilizzatoField As APEV12.typeSoftwareUtilizzato

    Private dataEmissioneField As Date

    Private datiExtraField As typeDatiExtra

    Public Property info() As typeInfo
        Get
            Return Me.infoField
        End Get
        Set(ByVal value As typeInfo)
            Me.infoField = value
        End Set
    End Property

    Public Property datiAttestato() As typeDatiAttestato
        Get
            Return Me.datiAttestatoField
        End Get
        Set(ByVal value As typeDatiAttestato)
            Me.datiAttestatoField = value
        End Set
    End Property

    Public Property datiGenerali() As typeDatiGenerali
        Get
            Return Me.datiGeneraliField
        End Get
        Set(ByVal value As typeDatiGenerali)
            Me.datiGeneraliField = value
        End Set
    End Property

    Public Property prestazioneGlobale() As APEV12.typePrestazioneGlobale
        Get
            Return Me.prestazioneGlobaleField
        End Get
        Set(ByVal value As APEV12.typePrestazioneGlobale)
            Me.prestazioneGlobaleField = value
        End Set
    End Property

    Public Property prestazioneImpianti() As APEV12.typePrestazioneImpianti
        Get
            Return Me.prestazioneImpiantiField
        End Get
        Set(ByVal value As APEV12.typePrestazioneImpianti)
            Me.prestazioneImpiantiField = value
        End Set
    End Property

    Public Property raccomandazioni() As APEV12.typeRaccomandazioni
        Get
            Return Me.raccomandazioniField
        End Get
        Set(ByVal value As APEV12.typeRaccomandazioni)
            Me.raccomandazioniField = value
        End Set
    End Property

    Public Property datiEnergetici() As APEV12.typeDatiEnergetici
        Get
            Return Me.datiEnergeticiField
        End Get
        Set(ByVal value As APEV12.typeDatiEnergetici)
            Me.datiEnergeticiField = value
        End Set
    End Property

    Public Property datiFabbricato() As APEV12.typeDatiFabbricato
        Get
            Return Me.datiFabbricatoField
        End Get
        Set(ByVal value As APEV12.typeDatiFabbricato)
            Me.datiFabbricatoField = value
        End Set
    End Property

    Public Property datiImpianti() As APEV12.typeDatiImpianti
        Get
            Return Me.datiImpiantiField
        End Get
        Set(ByVal value As APEV12.typeDatiImpianti)
            Me.datiImpiantiField = value
        End Set
    End Property

    Public Property informazioniMiglioramento() As String
        Get
            Return Me.informazioniMiglioramentoField
        End Get
        Set(ByVal value As String)
            Me.informazioniMiglioramentoField = value
        End Set
    End Property

    Public Property soggettoCertificatore() As APEV12.typeSoggettoCertificatore
        Get
            Return Me.soggettoCertificatoreField
        End Get
        Set(ByVal value As APEV12.typeSoggettoCertificatore)
            Me.soggettoCertificatoreField = value
        End Set
    End Property

    Public Property sopralluogoObbligatorio() As Boolean
        Get
            Return Me.sopralluogoObbligatorioField
        End Get
        Set(ByVal value As Boolean)
            Me.sopralluogoObbligatorioField = value
        End Set
    End Property

    Public Property softwareUtilizzato() As APEV12.typeSoftwareUtilizzato
        Get
            Return Me.softwareUtilizzatoField
        End Get
        Set(ByVal value As APEV12.typeSoftwareUtilizzato)
            Me.softwareUtilizzatoField = value
        End Set
    End Property

    ''' <summary>
    ''' DataType date makes the serializer write only the calendar date and drop the time of day. A
    ''' value that was never set is written as the date of Date.MinValue, 0001-01-01.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property dataEmissione() As Date
        Get
            Return Me.dataEmissioneField
        End Get
        Set(ByVal value As Date)
            Me.dataEmissioneField = value
        End Set
    End Property

    Public Property datiExtra() As typeDatiExtra
        Get
            Return Me.datiExtraField
        End Get
        Set(ByVal value As typeDatiExtra)
            Me.datiExtraField = value
        End Set
    End Property
End Class

''' <summary>
''' Both fields carry fixed default texts, so a new typeInfo puts them into the document unless they
''' are overwritten. On reading, the values in the XML replace them, and an absent element leaves
''' the default in place.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeInfo

    Private copyrightField As String = "FORMATO XML APE2015 STANDARD NAEVLARIX"

    Private versioneField As String = "7.00"

    Public Property copyright() As String
        Get
            Return Me.copyrightField
        End Get
        Set(ByVal value As String)
            Me.copyrightField = value
        End Set
    End Property

    Public Property versione() As String
        Get
            Return Me.versioneField
        End Get
        Set(ByVal value As String)
            Me.versioneField = value
        End Set
    End Property
End Class

''' <summary>
''' Supplementary block placed under datiExtra of ape2015. Its numeric and date members are value
''' types, so each is written even when never set, with zero as the starting value except
''' gradiGiorno.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeDatiExtra

    Private comuneField As String

    Private cAPField As String

    Private provinciaField As String

    Private regioneField As String

    ''' <summary>
    ''' Starts at 1 rather than 0, so an object whose gradiGiorno is never assigned writes 1.
    ''' UInteger maps to an unsigned XML integer, so a negative value in the input makes
    ''' deserialization fail.
    ''' </summary>
    Private gradiGiornoField As UInteger = 1

    Private dataSopralluogoField As Date

    Private softwareUtilizzatoField As String

    Private numeroCertificatoSoftwareField As UInteger

    Private ephndLimField As Decimal

    Private epglnrRifField As Decimal

    Private idCatastaleField As String

    Private propritaEdificioField As Byte

    Public Property comune() As String
        Get
            Return Me.comuneField
        End Get
        Set(ByVal value As String)
            Me.comuneField = value
        End Set
    End Property

    ''' <summary>
    ''' The element name comes from the property, so it is written and expected as CAP in upper
    ''' case, unlike the field name. XML names are case-sensitive, so renaming this property stops
    ''' existing files from filling it on read.
    ''' </summary>
    Public Property CAP() As String
        Get
            Return Me.cAPField
        End Get
        Set(ByVal value As String)
            Me.cAPField = value
        End Set
    End Property

    Public Property provincia() As String
        Get
            Return Me.provinciaField
        End Get
        Set(ByVal value As String)
            Me.provinciaField = value
        End Set
    End Property

    Public Property regione() As String
        Get
            Return Me.regioneField
        End Get
        Set(ByVal value As String)
            Me.regioneField = value
        End Set
    End Property

    Public Property gradiGiorno() As UInteger
        Get
            Return Me.gradiGiornoField
        End Get
        Set(ByVal value As UInteger)
            Me.gradiGiornoField = value
        End Set
    End Property

    ''' <summary>
    ''' Same date-only form as dataEmissione: the time of day is dropped on writing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property dataSopralluogo() As Date
        Get
            Return Me.dataSopralluogoField
        End Get
        Set(ByVal value As Date)
            Me.dataSopralluogoField = value
        End Set
    End Property

    ''' <summary>
    ''' A plain string here, unlike the softwareUtilizzato of ape2015, which is an APEV12 type. The
    ''' two are separate elements at different depths and do not clash.
    ''' </summary>
    Public Property softwareUtilizzato() As String
        Get
            Return Me.softwareUtilizzatoField
        End Get
        Set(ByVal value As String)
            Me.softwareUtilizzatoField = value
        End Set
    End Property

    Public Property numeroCertificatoSoftware() As UInteger
        Get
            Return Me.numeroCertificatoSoftwareField
        End Get
        Set(ByVal value As UInteger)
            Me.numeroCertificatoSoftwareField = value
        End Set
    End Property

    Public Property ephndLim() As Decimal
        Get
            Return Me.ephndLimField
        End Get
        Set(ByVal value As Decimal)
            Me.ephndLimField = value
        End Set
    End Property

    Public Property epglnrRif() As Decimal
        Get
            Return Me.epglnrRifField
        End Get
        Set(ByVal value As Decimal)
            Me.epglnrRifField = value
        End Set
    End Property

    Public Property idCatastale() As String
        Get
            Return Me.idCatastaleField
        End Get
        Set(ByVal value As String)
            Me.idCatastaleField = value
        End Set
    End Property

    ''' <summary>
    ''' Byte maps to an unsigned byte in XML, so only 0 through 255 can be read or written. The
    ''' property name, spelling included, is the element name, so changing it changes the XML.
    ''' </summary>
    Public Property propritaEdificio() As Byte
        Get
            Return Me.propritaEdificioField
        End Get
        Set(ByVal value As Byte)
            Me.propritaEdificioField = value
        End Set
    End Property
End Class
End Namespace
