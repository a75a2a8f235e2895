' Holds a calculation document as a tree of plain data classes that XmlSerializer turns into XML
' and back. The root Cert2016DatiCalcolo leads through the building, its sub-buildings and rooms,
' down to each room's heat-transmission boundaries and their single surfaces, windows and thermal
' bridges. No class computes anything. Data comes in by deserializing a document or by setting
' properties, and goes out by serializing the root. Defaults set in field initializers and in one
' constructor are in place before the reader fills in the elements it finds. Optional numbers are
' written only when their paired Specified flag is True.
Imports System.Xml.Serialization
Namespace SACE2016
''' <summary>
''' Root of the tree, and the type to pass to the XmlSerializer. Each property maps to a child
''' element with the same name. A reference-typed property left Nothing is left out when writing, so
''' a partly built object still serializes. The attribute block repeated on every class marks the
''' type as an anonymous schema type bound to one XML namespace; elements in any other namespace are
''' not matched when reading.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
  System.SerializableAttribute(), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Public Class Cert2016DatiCalcolo

    Private infoField As Cert2016DatiCalcoloInfo

    Private datiGeneraliField As typeDatiGeneraliCalcolo

    Private fabbricatoField As Cert2016DatiCalcoloFabbricato

    Private impiantiField() As Cert2016DatiCalcoloImpianto

    Private zoneField As Cert2016DatiCalcoloZone

    Private altriAmbientiConfinantiField As Cert2016DatiCalcoloAltriAmbientiConfinanti

    Private componentiField As Cert2016DatiCalcoloComponenti

    Private risultatiCalcoloField As typeRisultatiCalcolo

    ''' <summary>
    ''' Getters hand back the stored object itself, not a copy, so a caller that edits the returned
    ''' object changes this tree. The same holds for every object and array property below.
    ''' </summary>
    Public Property info() As Cert2016DatiCalcoloInfo
        Get
            Return Me.infoField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloInfo)
            Me.infoField = Value
        End Set
    End Property

    Public Property datiGenerali() As typeDatiGeneraliCalcolo
        Get
            Return Me.datiGeneraliField
        End Get
        Set(ByVal value As typeDatiGeneraliCalcolo)
            Me.datiGeneraliField = Value
        End Set
    End Property

    Public Property fabbricato() As Cert2016DatiCalcoloFabbricato
        Get
            Return Me.fabbricatoField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricato)
            Me.fabbricatoField = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlArrayItem makes impianti a wrapper element with one "impianto" child per entry. Nothing
    ''' omits the wrapper, while an empty array writes an empty wrapper. With IsNullable False, a
    ''' Nothing entry is not written as an xsi:nil element.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("impianto", IsNullable:=False)> _
    Public Property impianti() As Cert2016DatiCalcoloImpianto()
        Get
            Return Me.impiantiField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloImpianto())
            Me.impiantiField = Value
        End Set
    End Property

    Public Property zone() As Cert2016DatiCalcoloZone
        Get
            Return Me.zoneField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloZone)
            Me.zoneField = Value
        End Set
    End Property

    Public Property altriAmbientiConfinanti() As Cert2016DatiCalcoloAltriAmbientiConfinanti
        Get
            Return Me.altriAmbientiConfinantiField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloAltriAmbientiConfinanti)
            Me.altriAmbientiConfinantiField = Value
        End Set
    End Property

    Public Property componenti() As Cert2016DatiCalcoloComponenti
        Get
            Return Me.componentiField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloComponenti)
            Me.componentiField = Value
        End Set
    End Property

    Public Property risultatiCalcolo() As typeRisultatiCalcolo
        Get
            Return Me.risultatiCalcoloField
        End Get
        Set(ByVal value As typeRisultatiCalcolo)
            Me.risultatiCalcoloField = Value
        End Set
    End Property
End Class
''' <summary>
''' Carries format identification fields whose starting values come from the constructor, so every
''' new document is stamped without extra setup.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
  System.SerializableAttribute(), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Public Class Cert2016DatiCalcoloInfo

    Private copyrightField As String

    Private versioneField As String

    Private dataVersioneField As Date

    ''' <summary>
    ''' XmlSerializer calls this parameterless constructor before reading, so any of the three
    ''' elements missing from the input keeps the value set here. A freshly created object
    ''' serializes these values unless the caller changes them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.copyrightField = "FORMATO XML APE2015 STANDARD NAEVLARIX - COMPLETO"
        Me.versioneField = "3.00"
        ' The constructor argument is a tick count, in 100-nanosecond steps from the start of year
        ' 1, and it leaves the Kind unspecified.
        Me.dataVersioneField = New Date(635894496000000000)
    End Sub

    Public Property copyright() As String
        Get
            Return Me.copyrightField
        End Get
        Set(ByVal value As String)
            Me.copyrightField = Value
        End Set
    End Property

    Public Property versione() As String
        Get
            Return Me.versioneField
        End Get
        Set(ByVal value As String)
            Me.versioneField = Value
        End Set
    End Property

    ''' <summary>
    ''' DataType "date" writes only the calendar date in xs:date form. Any time of day is dropped on
    ''' writing and comes back as midnight on reading.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property dataVersione() As Date
        Get
            Return Me.dataVersioneField
        End Get
        Set(ByVal value As Date)
            Me.dataVersioneField = Value
        End Set
    End Property
End Class
''' <summary>
''' Building-level totals next to the list of sub-buildings, plus single optional blocks for summary
''' data, transport and photovoltaics. The totals are plain stored values; nothing here sums them
''' from the sub-buildings.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
  System.SerializableAttribute(), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Public Class Cert2016DatiCalcoloFabbricato

    Private subEdificioField() As Cert2016DatiCalcoloFabbricatoSubEdificio

    ''' <summary>
    ''' Decimal fields with no Specified companion are always written, as 0 when never set. After
    ''' reading, a 0 cannot be told apart from an element that was absent.
    ''' </summary>
    Private superficieNettaField As Decimal

    Private volumeNettoField As Decimal

    Private superficieLordaDisperdenteField As Decimal

    Private volumeLordoClimatizzatoField As Decimal

    Private altriDatiSinteticiField As Cert2016DatiCalcoloFabbricatoAltriDatiSintetici

    Private trasportoField As Cert2016DatiCalcoloFabbricatoTrasporto

    Private fotovoltaicoField As typeFotovoltaico

    ''' <summary>
    ''' XmlElement on an array means there is no wrapper. Each entry becomes a repeated subEdificio
    ''' element directly inside the parent, and all such siblings are gathered back into the array
    ''' on reading. Nothing or an empty array writes no element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("subEdificio")> _
    Public Property subEdificio() As Cert2016DatiCalcoloFabbricatoSubEdificio()
        Get
            Return Me.subEdificioField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificio())
            Me.subEdificioField = Value
        End Set
    End Property

    Public Property superficieNetta() As Decimal
        Get
            Return Me.superficieNettaField
        End Get
        Set(ByVal value As Decimal)
            Me.superficieNettaField = Value
        End Set
    End Property

    Public Property volumeNetto() As Decimal
        Get
            Return Me.volumeNettoField
        End Get
        Set(ByVal value As Decimal)
            Me.volumeNettoField = Value
        End Set
    End Property

    Public Property superficieLordaDisperdente() As Decimal
        Get
            Return Me.superficieLordaDisperdenteField
        End Get
        Set(ByVal value As Decimal)
            Me.superficieLordaDisperdenteField = Value
        End Set
    End Property

    Public Property volumeLordoClimatizzato() As Decimal
        Get
            Return Me.volumeLordoClimatizzatoField
        End Get
        Set(ByVal value As Decimal)
            Me.volumeLordoClimatizzatoField = Value
        End Set
    End Property

    Public Property altriDatiSintetici() As Cert2016DatiCalcoloFabbricatoAltriDatiSintetici
        Get
            Return Me.altriDatiSinteticiField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoAltriDatiSintetici)
            Me.altriDatiSinteticiField = Value
        End Set
    End Property

    Public Property trasporto() As Cert2016DatiCalcoloFabbricatoTrasporto
        Get
            Return Me.trasportoField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoTrasporto)
            Me.trasportoField = Value
        End Set
    End Property

    Public Property fotovoltaico() As typeFotovoltaico
        Get
            Return Me.fotovoltaicoField
        End Get
        Set(ByVal value As typeFotovoltaico)
            Me.fotovoltaicoField = Value
        End Set
    End Property
End Class
''' <summary>
''' One sub-building: identifier, a classification code, net surface and volume, and its rooms. As
''' in the building class, the totals are stored as given and not checked against the rooms.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
  System.SerializableAttribute(), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Public Class Cert2016DatiCalcoloFabbricatoSubEdificio

    Private identificativoField As typeIdentificativo

    ''' <summary>
    ''' Byte maps to xs:unsignedByte, so the code is limited to 0 to 255. A larger, negative or
    ''' fractional value in the input makes Deserialize throw instead of clamping.
    ''' </summary>
    Private classificazioneDPR412Field As Byte

    Private superficieNettaField As Decimal

    Private volumeNettoField As Decimal

    Private listaLocaliField() As Cert2016DatiCalcoloFabbricatoSubEdificioLocale

    Public Property identificativo() As typeIdentificativo
        Get
            Return Me.identificativoField
        End Get
        Set(ByVal value As typeIdentificativo)
            Me.identificativoField = Value
        End Set
    End Property

    Public Property classificazioneDPR412() As Byte
        Get
            Return Me.classificazioneDPR412Field
        End Get
        Set(ByVal value As Byte)
            Me.classificazioneDPR412Field = Value
        End Set
    End Property

    Public Property superficieNetta() As Decimal
        Get
            Return Me.superficieNettaField
        End Get
        Set(ByVal value As Decimal)
            Me.superficieNettaField = Value
        End Set
    End Property

    Public Property volumeNetto() As Decimal
        Get
            Return Me.volumeNettoField
        End Get
        Set(ByVal value As Decimal)
            Me.volumeNettoField = Value
        End Set
    End Property

    ''' <summary>
    ''' Rooms sit inside a listaLocali wrapper as "locale" children. The wrapper is omitted when the
    ''' array is Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("locale", IsNullable:=False)> _
    Public Property listaLocali() As Cert2016DatiCalcoloFabbricatoSubEdificioLocale()
        Get
            Return Me.listaLocaliField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocale())
            Me.listaLocaliField = Value
        End Set
    End Property
End Class
''' <summary>
''' One room: its geometry, then optional sub-objects for transmission, ventilation, internal gains,
''' lighting and zones. Each sub-object is omitted from the output while it is Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
  System.SerializableAttribute(), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocale

    Private identificativoField As typeIdentificativo

    Private superficieNettaField As Decimal

    Private volumeNettoField As Decimal

    ''' <summary>
    ''' Stored on its own rather than derived. For example, volumeNetto 60 and superficieNetta 24
    ''' would imply 2.5, but nothing here checks that the three values agree.
    ''' </summary>
    Private altezzaNettaMediaField As Decimal

    Private trasmissioneField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissione

    Private ventilazioneField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleVentilazione

    Private apportiInterniField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleApportiInterni

    Private illuminazioneField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleIlluminazione

    Private zoneField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZone

    Public Property identificativo() As typeIdentificativo
        Get
            Return Me.identificativoField
        End Get
        Set(ByVal value As typeIdentificativo)
            Me.identificativoField = Value
        End Set
    End Property

    Public Property superficieNetta() As Decimal
        Get
            Return Me.superficieNettaField
        End Get
        Set(ByVal value As Decimal)
            Me.superficieNettaField = Value
        End Set
    End Property

    Public Property volumeNetto() As Decimal
        Get
            Return Me.volumeNettoField
        End Get
        Set(ByVal value As Decimal)
            Me.volumeNettoField = Value
        End Set
    End Property

    Public Property altezzaNettaMedia() As Decimal
        Get
            Return Me.altezzaNettaMediaField
        End Get
        Set(ByVal value As Decimal)
            Me.altezzaNettaMediaField = Value
        End Set
    End Property

    Public Property trasmissione() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissione
        Get
            Return Me.trasmissioneField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissione)
            Me.trasmissioneField = Value
        End Set
    End Property

    Public Property ventilazione() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleVentilazione
        Get
            Return Me.ventilazioneField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleVentilazione)
            Me.ventilazioneField = Value
        End Set
    End Property

    Public Property apportiInterni() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleApportiInterni
        Get
            Return Me.apportiInterniField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleApportiInterni)
            Me.apportiInterniField = Value
        End Set
    End Property

    Public Property illuminazione() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleIlluminazione
        Get
            Return Me.illuminazioneField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleIlluminazione)
            Me.illuminazioneField = Value
        End Set
    End Property

    Public Property zone() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZone
        Get
            Return Me.zoneField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZone)
            Me.zoneField = Value
        End Set
    End Property
End Class
''' <summary>
''' Groups a room's dispersing elements by what lies beyond them: outside, an unconditioned space, a
''' conditioned space, the ground, or internal partitions. Each group is optional and independent.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
  System.SerializableAttribute(), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissione

    Private confineEsternoField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsterno

    Private confineAmbienteNonClimatizzatoField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzato

    Private confineAmbienteClimatizzatoField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzato

    Private confineTerrenoField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerreno

    ''' <summary>
    ''' The internal partitions reuse one surface type but are laid out differently from the
    ''' external boundary's lists; see the property below.
    ''' </summary>
    Private confineInternoField() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneSuperficieOpaca

    Public Property confineEsterno() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsterno
        Get
            Return Me.confineEsternoField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsterno)
            Me.confineEsternoField = Value
        End Set
    End Property

    Public Property confineAmbienteNonClimatizzato() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzato
        Get
            Return Me.confineAmbienteNonClimatizzatoField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzato)
            Me.confineAmbienteNonClimatizzatoField = Value
        End Set
    End Property

    Public Property confineAmbienteClimatizzato() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzato
        Get
            Return Me.confineAmbienteClimatizzatoField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzato)
            Me.confineAmbienteClimatizzatoField = Value
        End Set
    End Property

    Public Property confineTerreno() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerreno
        Get
            Return Me.confineTerrenoField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerreno)
            Me.confineTerrenoField = Value
        End Set
    End Property

    ''' <summary>
    ''' Here opaque surfaces sit inside a confineInterno wrapper as superficieOpaca children. Under
    ''' the external boundary, the same element name is repeated with no wrapper, so moving XML
    ''' between the two places requires changing the nesting.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("superficieOpaca", IsNullable:=False)> _
    Public Property confineInterno() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneSuperficieOpaca()
        Get
            Return Me.confineInternoField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneSuperficieOpaca())
            Me.confineInternoField = Value
        End Set
    End Property
End Class
''' <summary>
''' Lists of opaque surfaces, glazed surfaces and thermal bridges facing outside. Each list is
''' written as bare repeated elements with no wrapper.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
  System.SerializableAttribute(), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsterno

    Private superficieOpacaField() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieOpaca

    Private superficieVetrataField() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrata

    Private ponteTermicoField() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoPonteTermico

    <System.Xml.Serialization.XmlElementAttribute("superficieOpaca")> _
    Public Property superficieOpaca() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieOpaca()
        Get
            Return Me.superficieOpacaField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieOpaca())
            Me.superficieOpacaField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("superficieVetrata")> _
    Public Property superficieVetrata() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrata()
        Get
            Return Me.superficieVetrataField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrata())
            Me.superficieVetrataField = Value
        End Set
    End Property

    ''' <summary>
    ''' The element name starts with a capital letter, unlike its siblings. XML names are
    ''' case-sensitive, so input using "ponteTermico" does not fill this array.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("PonteTermico")> _
    Public Property PonteTermico() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoPonteTermico()
        Get
            Return Me.ponteTermicoField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoPonteTermico())
            Me.ponteTermicoField = Value
        End Set
    End Property
End Class
''' <summary>
''' One opaque surface facing outside: area, transmittance and where it came from, orientation,
''' shading, surface optical properties, and per-value arrays for extra flow and solar gains.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
  System.SerializableAttribute(), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieOpaca

    Private descrizioneField As String

    ''' <summary>
    ''' Setting this to 0 matches the default value of Byte, so tipo starts at 0 either way.
    ''' </summary>
    Private tipoField As Byte = 0

    Private superficieDisperdenteField As Decimal

    Private trasmittanzaField As Decimal

    Private fonteTrasmittanzaField As Byte

    Private idComponenteStratigrafiaField As String

    Private coloreField As Byte

    Private esposizioneField As Decimal

    ''' <summary>
    ''' This flag decides whether esposizione is written at all. It starts False, so a value
    ''' assigned without also setting the flag to True is silently dropped from the output.
    ''' </summary>
    Private esposizioneFieldSpecified As Boolean

    Private inclinazioneField As Decimal

    ''' <summary>
    ''' Starts at 1, not 0. New objects, and documents read without this element, therefore carry 1.
    ''' It has no Specified flag, so it is always written.
    ''' </summary>
    Private fattoreOmbreggiaturaDiffusaField As Decimal = 1

    Private capacitaTermicaField As Decimal

    Private fattoreOmbreggiaturaField() As Decimal

    Private emissivitaSuperficieEsternaField As Decimal

    Private emissivitaSuperficieEsternaFieldSpecified As Boolean

    Private fattoreAssorbimentoSolareField As Decimal

    Private fattoreAssorbimentoSolareFieldSpecified As Boolean

    Private strutturaChiusuraOpacaField As typeStrutturaChiusuraOpaca

    Private extraFlussoField() As Decimal

    Private apportiSolariField() As Decimal

    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set(ByVal value As String)
            Me.descrizioneField = Value
        End Set
    End Property

    Public Property tipo() As Byte
        Get
            Return Me.tipoField
        End Get
        Set(ByVal value As Byte)
            Me.tipoField = Value
        End Set
    End Property

    Public Property superficieDisperdente() As Decimal
        Get
            Return Me.superficieDisperdenteField
        End Get
        Set(ByVal value As Decimal)
            Me.superficieDisperdenteField = Value
        End Set
    End Property

    Public Property trasmittanza() As Decimal
        Get
            Return Me.trasmittanzaField
        End Get
        Set(ByVal value As Decimal)
            Me.trasmittanzaField = Value
        End Set
    End Property

    Public Property fonteTrasmittanza() As Byte
        Get
            Return Me.fonteTrasmittanzaField
        End Get
        Set(ByVal value As Byte)
            Me.fonteTrasmittanzaField = Value
        End Set
    End Property

    Public Property idComponenteStratigrafia() As String
        Get
            Return Me.idComponenteStratigrafiaField
        End Get
        Set(ByVal value As String)
            Me.idComponenteStratigrafiaField = Value
        End Set
    End Property

    Public Property colore() As Byte
        Get
            Return Me.coloreField
        End Get
        Set(ByVal value As Byte)
            Me.coloreField = Value
        End Set
    End Property

    ''' <summary>
    ''' When reading, XmlSerializer sets esposizioneSpecified to True only if this element is
    ''' present. Check the flag before trusting a 0 here.
    ''' </summary>
    Public Property esposizione() As Decimal
        Get
            Return Me.esposizioneField
        End Get
        Set(ByVal value As Decimal)
            Me.esposizioneField = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer pairs it with esposizione only
    ''' through the name pattern member plus "Specified", so renaming either property breaks the
    ''' pairing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property esposizioneSpecified() As Boolean
        Get
            Return Me.esposizioneFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.esposizioneFieldSpecified = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike esposizione, inclination has no flag and is always written, as 0 when never set.
    ''' </summary>
    Public Property inclinazione() As Decimal
        Get
            Return Me.inclinazioneField
        End Get
        Set(ByVal value As Decimal)
            Me.inclinazioneField = Value
        End Set
    End Property

    Public Property fattoreOmbreggiaturaDiffusa() As Decimal
        Get
            Return Me.fattoreOmbreggiaturaDiffusaField
        End Get
        Set(ByVal value As Decimal)
            Me.fattoreOmbreggiaturaDiffusaField = Value
        End Set
    End Property

    Public Property capacitaTermica() As Decimal
        Get
            Return Me.capacitaTermicaField
        End Get
        Set(ByVal value As Decimal)
            Me.capacitaTermicaField = Value
        End Set
    End Property

    ''' <summary>
    ''' Written as a fattoreOmbreggiatura wrapper holding one "valore" child per decimal, in array
    ''' order. The array length is whatever the input holds; nothing here fixes how many values
    ''' there are.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
    Public Property fattoreOmbreggiatura() As Decimal()
        Get
            Return Me.fattoreOmbreggiaturaField
        End Get
        Set(ByVal value As Decimal())
            Me.fattoreOmbreggiaturaField = Value
        End Set
    End Property

    ''' <summary>
    ''' The same Specified pattern applies: EmissivitaSuperficieEsternaSpecified must be True for
    ''' this to be written. The capitalised names also become the XML element names.
    ''' </summary>
    Public Property EmissivitaSuperficieEsterna() As Decimal
        Get
            Return Me.emissivitaSuperficieEsternaField
        End Get
        Set(ByVal value As Decimal)
            Me.emissivitaSuperficieEsternaField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property EmissivitaSuperficieEsternaSpecified() As Boolean
        Get
            Return Me.emissivitaSuperficieEsternaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.emissivitaSuperficieEsternaFieldSpecified = Value
        End Set
    End Property

    ''' <summary>
    ''' Written only when FattoreAssorbimentoSolareSpecified is True. After reading, the flag shows
    ''' whether the element was present.
    ''' </summary>
    Public Property FattoreAssorbimentoSolare() As Decimal
        Get
            Return Me.fattoreAssorbimentoSolareField
        End Get
        Set(ByVal value As Decimal)
            Me.fattoreAssorbimentoSolareField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FattoreAssorbimentoSolareSpecified() As Boolean
        Get
            Return Me.fattoreAssorbimentoSolareFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fattoreAssorbimentoSolareFieldSpecified = Value
        End Set
    End Property

    ''' <summary>
    ''' The element name is capitalised, "StrutturaChiusuraOpaca", and is omitted while the property
    ''' is Nothing.
    ''' </summary>
    Public Property StrutturaChiusuraOpaca() As typeStrutturaChiusuraOpaca
        Get
            Return Me.strutturaChiusuraOpacaField
        End Get
        Set(ByVal value As typeStrutturaChiusuraOpaca)
            Me.strutturaChiusuraOpacaField = Value
        End Set
    End Property

    ''' <summary>
    ''' extraFlusso and apportiSolari below use the same wrapper-plus-"valore" layout as
    ''' fattoreOmbreggiatura. A Nothing array writes no wrapper, and an empty array writes an empty
    ''' one.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
    Public Property extraFlusso() As Decimal()
        Get
            Return Me.extraFlussoField
        End Get
        Set(ByVal value As Decimal())
            Me.extraFlussoField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
    Public Property apportiSolari() As Decimal()
        Get
            Return Me.apportiSolariField
        End Get
        Set(ByVal value As Decimal())
            Me.apportiSolariField = Value
        End Set
    End Property
End Class
''' <summary>
''' One window facing outside: total, glass and frame areas, glass perimeter, solar and emissivity
''' values with Specified flags, frame transmittance and its corrected value, orientation, shading,
''' movable shading, an optional second frame, and per-value arrays.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
  System.SerializableAttribute(), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrata

    Private descrizioneField As String

    Private superficieDisperdenteField As Decimal

    ''' <summary>
    ''' Glass area and frame area are stored separately from superficieDisperdente. Nothing here
    ''' checks that they add up to it.
    ''' </summary>
    Private areaVetroField As Decimal

    Private perimetroVetroField As Decimal

    Private trasmittanzaEnergiaSolareTotaleField As Decimal

    ''' <summary>
    ''' Paired with TrasmittanzaEnergiaSolareTotale. While False, that value is left out of the
    ''' written XML whatever it holds.
    ''' </summary>
    Private trasmittanzaEnergiaSolareTotaleFieldSpecified As Boolean

    Private emissivitaSuperficieTrasparenteField As Decimal

    Private emissivitaSuperficieTrasparenteFieldSpecified As Boolean

    Private strutturaChiusuraTrasparenteField As typeStrutturaChiusuraTrasparente

    Private areaTelaioField As Decimal

    Private trasmittanzaInfissoField As Decimal

    ''' <summary>
    ''' Kept as its own field and not computed from trasmittanzaInfisso or deltaR inside this class.
    ''' Whoever fills the object must keep the three values consistent.
    ''' </summary>
    Private trasmittanzaInfissoCorrettaField As Decimal

    Private fonteTrasmittanzaInfissoField As Byte

    Private idComponenteVetrataField As String

    Private deltaRField As Decimal

    Private esposizioneField As Decimal

    Private inclinazioneField As Decimal

    Private fattoreOmbreggiaturaField() As Decimal

    ''' <summary>
    ''' Defaults to 1, like the opaque surface's field, so an absent element reads back as 1 rather
    ''' than 0.
    ''' </summary>
    Private fattoreOmbreggiaturaDiffusaField As Decimal = 1

    Private schermatureMobiliField As Decimal

    Private secondoInfissoField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrataSecondoInfisso

    Private extraFlussoField() As Decimal

    Private apportiSolariField() As Decimal

    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set(ByVal value As String)
            Me.descrizioneField = Value
        End Set
    End Property

    Public Property superficieDisperdente() As Decimal
        Get
            Return Me.superficieDisperdenteField
        End Get
        Set(ByVal value As Decimal)
            Me.superficieDisperdenteField = Value
        End Set
    End Property

    Public Property areaVetro() As Decimal
        Get
            Return Me.areaVetroField
        End Get
        Set(ByVal value As Decimal)
            Me.areaVetroField = Value
        End Set
    End Property

    Public Property perimetroVetro() As Decimal
        Get
            Return Me.perimetroVetroField
        End Get
        Set(ByVal value As Decimal)
            Me.perimetroVetroField = Value
        End Set
    End Property

    ''' <summary>
    ''' The name of this property and its flag must stay in step: XmlSerializer links them only by
    ''' the "Specified" suffix.
    ''' </summary>
    Public Property TrasmittanzaEnergiaSolareTotale() As Decimal
        Get
            Return Me.trasmittanzaEnergiaSolareTotaleField
        End Get
        Set(ByVal value As Decimal)
            Me.trasmittanzaEnergiaSolareTotaleField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property TrasmittanzaEnergiaSolareTotaleSpecified() As Boolean
        Get
            Return Me.trasmittanzaEnergiaSolareTotaleFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.trasmittanzaEnergiaSolareTotaleFieldSpecified = Value
        End Set
    End Property

    ''' <summary>
    ''' Written only while EmissivitaSuperficieTrasparenteSpecified is True. After reading, that
    ''' flag is True only if the element was in the input.
    ''' </summary>
    Public Property EmissivitaSuperficieTrasparente() As Decimal
        Get
            Return Me.emissivitaSuperficieTrasparenteField
        End Get
        Set(ByVal value As Decimal)
            Me.emissivitaSuperficieTrasparenteField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property EmissivitaSuperficieTrasparenteSpecified() As Boolean
        Get
            Return Me.emissivitaSuperficieTrasparenteFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.emissivitaSuperficieTrasparenteFieldSpecified = Value
        End Set
    End Property

    Public Property StrutturaChiusuraTrasparente() As typeStrutturaChiusuraTrasparente
        Get
            Return Me.strutturaChiusuraTrasparenteField
        End Get
        Set(ByVal value As typeStrutturaChiusuraTrasparente)
            Me.strutturaChiusuraTrasparenteField = Value
        End Set
    End Property

    Public Property areaTelaio() As Decimal
        Get
            Return Me.areaTelaioField
        End Get
        Set(ByVal value As Decimal)
            Me.areaTelaioField = Value
        End Set
    End Property

    Public Property trasmittanzaInfisso() As Decimal
        Get
            Return Me.trasmittanzaInfissoField
        End Get
        Set(ByVal value As Decimal)
            Me.trasmittanzaInfissoField = Value
        End Set
    End Property

    Public Property trasmittanzaInfissoCorretta() As Decimal
        Get
            Return Me.trasmittanzaInfissoCorrettaField
        End Get
        Set(ByVal value As Decimal)
            Me.trasmittanzaInfissoCorrettaField = Value
        End Set
    End Property

    Public Property fonteTrasmittanzaInfisso() As Byte
        Get
            Return Me.fonteTrasmittanzaInfissoField
        End Get
        Set(ByVal value As Byte)
            Me.fonteTrasmittanzaInfissoField = Value
        End Set
    End Property

    Public Property idComponenteVetrata() As String
        Get
            Return Me.idComponenteVetrataField
        End Get
        Set(ByVal value As String)
            Me.idComponenteVetrataField = Value
        End Set
    End Property

    ''' <summary>
    ''' deltaR has no flag and is always written, so 0 appears in the output when it was never
    ''' assigned.
    ''' </summary>
    Public Property deltaR() As Decimal
        Get
            Return Me.deltaRField
        End Get
        Set(ByVal value As Decimal)
            Me.deltaRField = Value
        End Set
    End Property

    Public Property esposizione() As Decimal
        Get
            Return Me.esposizioneField
        End Get
        Set(ByVal value As Decimal)
            Me.esposizioneField = Value
        End Set
    End Property

    Public Property inclinazione() As Decimal
        Get
            Return Me.inclinazioneField
        End Get
        Set(ByVal value As Decimal)
            Me.inclinazioneField = Value
        End Set
    End Property

    ''' <summary>
    ''' Laid out the same way as on opaque surfaces: a wrapper with one "valore" child per entry.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
    Public Property fattoreOmbreggiatura() As Decimal()
        Get
            Return Me.fattoreOmbreggiaturaField
        End Get
        Set(ByVal value As Decimal())
            Me.fattoreOmbreggiaturaField = Value
        End Set
    End Property

    Public Property fattoreOmbreggiaturaDiffusa() As Decimal
        Get
            Return Me.fattoreOmbreggiaturaDiffusaField
        End Get
        Set(ByVal value As Decimal)
            Me.fattoreOmbreggiaturaDiffusaField = Value
        End Set
    End Property

    Public Property schermatureMobili() As Decimal
        Get
            Return Me.schermatureMobiliField
        End Get
        Set(ByVal value As Decimal)
            Me.schermatureMobiliField = Value
        End Set
    End Property

    ''' <summary>
    ''' An optional second frame. While Nothing, no secondoInfisso element is written, and a
    ''' document without one reads back as Nothing, so callers must test it before use.
    ''' </summary>
    Public Property secondoInfisso() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrataSecondoInfisso
        Get
            Return Me.secondoInfissoField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrataSecondoInfisso)
            Me.secondoInfissoField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
    Public Property extraFlusso() As Decimal()
        Get
            Return Me.extraFlussoField
        End Get
        Set(ByVal value As Decimal())
            Me.extraFlussoField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
    Public Property apportiSolari() As Decimal()
        Get
            Return Me.apportiSolariField
        End Get
        Set(ByVal value As Decimal())
            Me.apportiSolariField = Value
        End Set
    End Property
End Class
''' <summary>
''' Second frame of a window. It has a subset of the window's fields, with no shading, solar or
''' optical values and no Specified flags, so every decimal and the byte here are written whenever
''' the object exists.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
  System.SerializableAttribute(), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrataSecondoInfisso

    Private descrizioneField As String

    Private superficieDisperdenteField As Decimal

    Private areaVetroField As Decimal

    Private perimetroVetroField As Decimal

    Private areaTelaioField As Decimal

    Private trasmittanzaInfissoField As Decimal

    ''' <summary>
    ''' Byte range 0 to 255 applies, as for the other source codes. An out-of-range input value
    ''' fails the whole Deserialize call.
    ''' </summary>
    Private fonteTrasmittanzaInfissoField As Byte

    Private idComponenteVetrataField As String

    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set(ByVal value As String)
            Me.descrizioneField = Value
        End Set
    End Property

    Public Property superficieDisperdente() As Decimal
        Get
            Return Me.superficieDisperdenteField
        End Get
        Set(ByVal value As Decimal)
            Me.superficieDisperdenteField = Value
        End Set
    End Property

    Public Property areaVetro() As Decimal
        Get
            Return Me.areaVetroField
        End Get
        Set(ByVal value As Decimal)
            Me.areaVetroField = Value
        End Set
    End Property

    Public Property perimetroVetro() As Decimal
        Get
            Return Me.perimetroVetroField
        End Get
        Set(ByVal value As Decimal)
            Me.perimetroVetroField = Value
        End Set
    End Property

    Public Property areaTelaio() As Decimal
        Get
            Return Me.areaTelaioField
        End Get
        Set(ByVal value As Decimal)
            Me.areaTelaioField = Value
        End Set
    End Property

    Public Property trasmittanzaInfisso() As Decimal
        Get
            Return Me.trasmittanzaInfissoField
        End Get
        Set(ByVal value As Decimal)
            Me.trasmittanzaInfissoField = Value
        End Set
    End Property

    Public Property fonteTrasmittanzaInfisso() As Byte
        Get
            Return Me.fonteTrasmittanzaInfissoField
        End Get
        Set(ByVal value As Byte)
            Me.fonteTrasmittanzaInfissoField = Value
        End Set
    End Property

    Public Property idComponenteVetrata() As String
        Get
            Return Me.idComponenteVetrataField
        End Get
        Set(ByVal value As String)
            Me.idComponenteVetrataField = Value
        End Set
    End Property
End Class

''' <summary>
''' One linear thermal bridge: description, category code, linear transmittance and length. Its
''' effect would be the product of the last two, for example 0.1 times 5 giving 0.5, but no such
''' product is computed here.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
  System.SerializableAttribute(), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoPonteTermico

    Private descrizioneField As String

    ''' <summary>
    ''' Byte-coded category, limited to 0 to 255 by the xs:unsignedByte mapping.
    ''' </summary>
    Private categoriaField As Byte

    Private trasmittanzaLineareField As Decimal

    Private lunghezzaField As Decimal

    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set(ByVal value As String)
            Me.descrizioneField = Value
        End Set
    End Property

    Public Property categoria() As Byte
        Get
            Return Me.categoriaField
        End Get
        Set(ByVal value As Byte)
            Me.categoriaField = Value
        End Set
    End Property

    Public Property trasmittanzaLineare() As Decimal
        Get
            Return Me.trasmittanzaLineareField
        End Get
        Set(ByVal value As Decimal)
            Me.trasmittanzaLineareField = Value
        End Set
    End Property

    Public Property lunghezza() As Decimal
        Get
            Return Me.lunghezzaField
        End Get
        Set(ByVal value As Decimal)
            Me.lunghezzaField = Value
        End Set
    End Property
End Class
''' <summary>
''' Same three-list shape as the external boundary, but with its own item types. An item from one
''' boundary's array cannot be put into the other's array without copying its fields.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
  System.SerializableAttribute(), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzato

    Private superficieOpacaField() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieOpaca

    Private superficieVetrataField() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieVetrata

    Private ponteTermicoField() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoPonteTermico

    ''' <summary>
    ''' Written as repeated bare superficieOpaca elements with no wrapper, matching the external
    ''' boundary's layout.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("superficieOpaca")> _
    Public Property superficieOpaca() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieOpaca()
        Get
            Return Me.superficieOpacaField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieOpaca())
            Me.superficieOpacaField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("superficieVetrata")> _
    Public Property superficieVetrata() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieVetrata()
        Get
            Return Me.superficieVetrataField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieVetrata())
            Me.superficieVetrataField = Value
        End Set
    End Property

    ''' <summary>
    ''' Capitalised element name again, so input must use "PonteTermico" exactly for this array to
    ''' be filled.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("PonteTermico")> _
    Public Property PonteTermico() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoPonteTermico()
        Get
            Return Me.ponteTermicoField
        End Get
        Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoPonteTermico())
            Me.ponteTermicoField = Value
        End Set
    End Property
End Class
End Namespace
