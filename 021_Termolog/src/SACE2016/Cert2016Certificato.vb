' Carries one certificate record between objects and XML through XmlSerializer. Each private field
' is exposed by a get/set property that stores or returns it with no checks. Every public property
' without XmlIgnore becomes a child element with exactly the property's name. Every Integer,
' Decimal and Date value except IDCertificato has a Boolean ...Specified companion: it decides
' whether that value's element is written, and it is set to True when the element is read.
' Strings, the photo bytes and the six nested arrays have no companion and drop out of the output
' when Nothing. Nothing in the class computes, validates or cross-checks any value.
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.ComponentModel

Namespace SACE2016
''' <summary>
''' These attributes make the class describe the content of an element whose schema type is
''' anonymous, and they put every child element in the namespace given here. On reading, child
''' elements in any other namespace do not match these properties and are skipped as unknown, which
''' leaves the affected values at their defaults. The namespace therefore has to stay in step with
''' the documents exchanged. DebuggerStepThrough makes the debugger step over all these accessors,
''' and Serializable lets runtime formatters copy the private fields as well.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
Public Class Cert2016Certificato
    
    ''' <summary>
    ''' No constructor exists, so a new instance holds 0 in every number, Date.MinValue in every
    ''' Date, Nothing in every String and array, and False in every flag. Serialized untouched, it
    ''' yields an element whose only child is IDCertificato with text 0, because every other member
    ''' is either flagged off or Nothing. IDCertificato is the only value member with no Specified
    ''' companion, so its element is written every time.
    ''' </summary>
    Private iDCertificatoField As Integer
    
    Private iDSoggettoField As Integer
    
    ''' <summary>
    ''' Each Boolean field ending in FieldSpecified belongs to the value field declared just before
    ''' it and records only whether that value counts as present. It is not set or cleared when the
    ''' value field changes.
    ''' </summary>
    Private iDSoggettoFieldSpecified As Boolean
    
    Private iDTipoRilascioField As Integer
    
    Private iDTipoRilascioFieldSpecified As Boolean
    
    Private iDTipoInterventoEdilizioField As Integer
    
    Private iDTipoInterventoEdilizioFieldSpecified As Boolean
    
    ''' <summary>
    ''' String fields carry their own absence. Nothing means the element is left out of the output,
    ''' and it is also what a read leaves behind when the element is missing, so these fields need
    ''' no companion flag.
    ''' </summary>
    Private codiceCertificatoField As String
    
    Private iDCodiceCatastaleField As Integer
    
    Private iDCodiceCatastaleFieldSpecified As Boolean
    
    Private iDTipologiaProduzioneACSField As Integer
    
    Private iDTipologiaProduzioneACSFieldSpecified As Boolean
    
    Private indirizzoField As String
    
    Private numeroCivicoField As String
    
    Private proprietarioField As String
    
    Private iDUnitaImmobiliareField As Integer
    
    Private iDUnitaImmobiliareFieldSpecified As Boolean
    
    Private pianoField As String
    
    Private internoField As String
    
    Private iDClasseEnergeticaField As Integer
    
    Private iDClasseEnergeticaFieldSpecified As Boolean
    
    ''' <summary>
    ''' Date fields are written in full xs:dateTime form with the time of day included, because no
    ''' DataType narrows them to a date. Reading text that is not a valid xs:dateTime makes the
    ''' whole deserialization fail; it does not just leave this field at its default.
    ''' </summary>
    Private dataRilascioField As Date
    
    Private dataRilascioFieldSpecified As Boolean
    
    Private iDTipoMetodologiaCalcoloField As Integer
    
    Private iDTipoMetodologiaCalcoloFieldSpecified As Boolean
    
    Private iDSottoTipoMetodologiaCalcoloField As Integer
    
    Private iDSottoTipoMetodologiaCalcoloFieldSpecified As Boolean
    
    Private origineDatiField As String
    
    Private sistemaElaborazioneField As String
    
    Private dataValidazioneSoftwareField As Date
    
    Private dataValidazioneSoftwareFieldSpecified As Boolean
    
    Private validazioneSoftwareField As String
    
    ''' <summary>
    ''' Decimal fields are written and read with invariant formatting. A value of 1234.5 therefore
    ''' always appears as 1234.5 with a dot, whatever the current culture's separator is, and
    ''' incoming text such as 1234,5 fails to parse.
    ''' </summary>
    Private eptotField As Decimal
    
    Private eptotFieldSpecified As Boolean
    
    Private eptotlimField As Decimal
    
    Private eptotlimFieldSpecified As Boolean
    
    Private fabbisognoEnergiaInvernaleField As Decimal
    
    Private fabbisognoEnergiaInvernaleFieldSpecified As Boolean
    
    Private fabbisognoEnergiaEstivaField As Decimal
    
    Private fabbisognoEnergiaEstivaFieldSpecified As Boolean
    
    Private contributoEnergeticoSpecificoField As Decimal
    
    Private contributoEnergeticoSpecificoFieldSpecified As Boolean
    
    Private fabbisognoEnergiaIlluminazioneField As Decimal
    
    Private fabbisognoEnergiaIlluminazioneFieldSpecified As Boolean
    
    Private fabbisognoEnergiaAcsField As Decimal
    
    Private fabbisognoEnergiaAcsFieldSpecified As Boolean
    
    Private volumeRiscaldatoField As Decimal
    
    Private volumeRiscaldatoFieldSpecified As Boolean
    
    Private superficieUtileField As Decimal
    
    Private superficieUtileFieldSpecified As Boolean
    
    Private superficieDisperdenteField As Decimal
    
    Private superficieDisperdenteFieldSpecified As Boolean
    
    Private rapportoSvField As Decimal
    
    Private rapportoSvFieldSpecified As Boolean
    
    Private iDTitoloProgettistaArchitettonicoField As Integer
    
    Private iDTitoloProgettistaArchitettonicoFieldSpecified As Boolean
    
    Private nomeProgettistaArchitettonicoField As String
    
    Private cognomeProgettistaArchitettonicoField As String
    
    Private aziendaProgettistaArchitettonicoField As String
    
    Private iDTitoloProgettistaElettricoField As Integer
    
    Private iDTitoloProgettistaElettricoFieldSpecified As Boolean
    
    Private nomeProgettistaElettricoField As String
    
    Private cognomeProgettistaElettricoField As String
    
    Private aziendaProgettistaElettricoField As String
    
    Private iDTitoloProgettistaMeccanicoField As Integer
    
    Private iDTitoloProgettistaMeccanicoFieldSpecified As Boolean
    
    Private nomeProgettistaMeccanicoField As String
    
    Private cognomeProgettistaMeccanicoField As String
    
    Private aziendaProgettistaMeccanicoField As String
    
    Private iDTitoloDirettoreField As Integer
    
    Private iDTitoloDirettoreFieldSpecified As Boolean
    
    Private nomeDirettoreField As String
    
    Private cognomeDirettoreField As String
    
    Private costruttoreField As String
    
    Private iDTitoloAbilitativoField As Integer
    
    Private iDTitoloAbilitativoFieldSpecified As Boolean
    
    Private numeroTitoloAbilitativoField As String
    
    Private dataTitoloAbilitativoField As Date
    
    Private dataTitoloAbilitativoFieldSpecified As Boolean
    
    Private tipologiaEdiliziaField As String
    
    Private caratteristicheEdilizieField As String
    
    Private dotazioneBacsField As String
    
    Private altriDispositiviEnergeticiField As String
    
    Private caratteristicheSistemaImpiantiInvernaleField As String
    
    Private caratteristicheSistemaImpiantiEstivoField As String
    
    Private caratteristicheImpiantoAcsField As String
    
    Private fonteCaratteristicheSistemaImpiantiInvernaleField As String
    
    Private fonteCaratteristicheSistemaImpiantiEstivoField As String
    
    Private fonteCaratteristicheImpiantoAcsField As String
    
    Private caratteristicheImpiantoIlluminazioneField As String
    
    Private trasmittanzaInvolucroField As Decimal
    
    Private trasmittanzaInvolucroFieldSpecified As Boolean
    
    Private trasmittanzaCoperturaField As Decimal
    
    Private trasmittanzaCoperturaFieldSpecified As Boolean
    
    Private trasmittanzaBasamentoField As Decimal
    
    Private trasmittanzaBasamentoFieldSpecified As Boolean
    
    Private trasmittanzaInfissiField As Decimal
    
    Private trasmittanzaInfissiFieldSpecified As Boolean
    
    Private annoField As Integer
    
    Private annoFieldSpecified As Boolean
    
    Private fImpiantoTermicoClimatizzazioneInvernaleField As Integer
    
    Private fImpiantoTermicoClimatizzazioneInvernaleFieldSpecified As Boolean
    
    Private fImpiantoTermicoClimatizzazioneEstivaField As Integer
    
    Private fImpiantoTermicoClimatizzazioneEstivaFieldSpecified As Boolean
    
    Private fImpiantoTermicoProduzioneAcsField As Integer
    
    Private fImpiantoTermicoProduzioneAcsFieldSpecified As Boolean
    
    Private fImpiantoIlluminazioneArtificialeField As Integer
    
    Private fImpiantoIlluminazioneArtificialeFieldSpecified As Boolean
    
    Private annoCostruzioneField As String
    
    Private iDRifTipoAttestatoField As Integer
    
    Private iDRifTipoAttestatoFieldSpecified As Boolean
    
    Private iDTipoOrigineDatiField As Integer
    
    Private iDTipoOrigineDatiFieldSpecified As Boolean
    
    Private iDSoftwareDiCalcoloField As Integer
    
    Private iDSoftwareDiCalcoloFieldSpecified As Boolean
    
    Private classePrestaevlarixField As Decimal
    
    Private classePrestaevlarixFieldSpecified As Boolean
    
    Private iDTipologiaEdiliziaField As Integer
    
    Private iDTipologiaEdiliziaFieldSpecified As Boolean
    
    Private iDCaratteristicheEdilizieField As Integer
    
    Private iDCaratteristicheEdilizieFieldSpecified As Boolean
    
    Private iDSistemaGenerazioneInvernaleField As Integer
    
    Private iDSistemaGenerazioneInvernaleFieldSpecified As Boolean
    
    Private potenzaSistemaImpiantiInvernaleField As Decimal
    
    Private potenzaSistemaImpiantiInvernaleFieldSpecified As Boolean
    
    Private rendimentoSistemaImpiantiInvernaleField As Decimal
    
    Private rendimentoSistemaImpiantiInvernaleFieldSpecified As Boolean
    
    Private iDVettoreEnergeticoInvernaleField As Integer
    
    Private iDVettoreEnergeticoInvernaleFieldSpecified As Boolean
    
    Private iDSistemaDiDistribuzioneInvernaleField As Integer
    
    Private iDSistemaDiDistribuzioneInvernaleFieldSpecified As Boolean
    
    Private altroSistemaDiDistribuzioneInvernaleField As String
    
    Private iDSistemaDiRegolazioneInvernaleField As Integer
    
    Private iDSistemaDiRegolazioneInvernaleFieldSpecified As Boolean
    
    Private altroSistemaDiRegolazioneInvernaleField As String
    
    Private iDSistemaDiEmissioneInvernaleField As Integer
    
    Private iDSistemaDiEmissioneInvernaleFieldSpecified As Boolean
    
    Private altroSistemaDiEmissioneInvernaleField As String
    
    Private iDSistemaGenerazioneEstivoField As Integer
    
    Private iDSistemaGenerazioneEstivoFieldSpecified As Boolean
    
    Private potenzaSistemaImpiantiEstivoField As Decimal
    
    Private potenzaSistemaImpiantiEstivoFieldSpecified As Boolean
    
    Private rendimentoSistemaImpiantiEstivoField As Decimal
    
    Private rendimentoSistemaImpiantiEstivoFieldSpecified As Boolean
    
    Private iDVettoreEnergeticoEstivoField As Integer
    
    Private iDVettoreEnergeticoEstivoFieldSpecified As Boolean
    
    Private iDSistemaDiDistribuzioneEstivoField As Integer
    
    Private iDSistemaDiDistribuzioneEstivoFieldSpecified As Boolean
    
    Private altroSistemaDiDistribuzioneEstivoField As String
    
    Private iDSistemaDiRegolazioneEstivoField As Integer
    
    Private iDSistemaDiRegolazioneEstivoFieldSpecified As Boolean
    
    Private altroSistemaDiRegolazioneEstivoField As String
    
    Private iDSistemaDiEmissioneEstivoField As Integer
    
    Private iDSistemaDiEmissioneEstivoFieldSpecified As Boolean
    
    Private altroSistemaDiEmissioneEstivoField As String
    
    Private iDSistemaGenerazioneAcsField As Integer
    
    Private iDSistemaGenerazioneAcsFieldSpecified As Boolean
    
    Private potenzaSistemaImpiantiAcsField As Decimal
    
    Private potenzaSistemaImpiantiAcsFieldSpecified As Boolean
    
    Private rendimentoSistemaImpiantiAcsField As Decimal
    
    Private rendimentoSistemaImpiantiAcsFieldSpecified As Boolean
    
    Private iDVettoreEnergeticoAcsField As Integer
    
    Private iDVettoreEnergeticoAcsFieldSpecified As Boolean
    
    Private iDChiusureVerticaliOpacheField As Integer
    
    Private iDChiusureVerticaliOpacheFieldSpecified As Boolean
    
    Private iDChiusureCoperturaOpacheField As Integer
    
    Private iDChiusureCoperturaOpacheFieldSpecified As Boolean
    
    Private iDChiusureBasamentoField As Integer
    
    Private iDChiusureBasamentoFieldSpecified As Boolean
    
    Private iDChiusureTrasparentiField As Integer
    
    Private iDChiusureTrasparentiFieldSpecified As Boolean
    
    Private altroChiusureVerticaliOpacheField As String
    
    Private altroChiusureCoperturaOpacheField As String
    
    Private altroChiusureBasamentoField As String
    
    Private altroChiusureTrasparentiField As String
    
    Private trasmittanzaUInvolucroField As Decimal
    
    Private trasmittanzaUInvolucroFieldSpecified As Boolean
    
    Private trasmittanzaUCoperturaField As Decimal
    
    Private trasmittanzaUCoperturaFieldSpecified As Boolean
    
    Private trasmittanzaUBasamentoField As Decimal
    
    Private trasmittanzaUBasamentoFieldSpecified As Boolean
    
    Private trasmittanzaUInfissiField As Decimal
    
    Private trasmittanzaUInfissiFieldSpecified As Boolean
    
    Private annotazioniField As String
    
    Private iDDestinazioneUsoField As Integer
    
    Private iDDestinazioneUsoFieldSpecified As Boolean
    
    Private numeroUnitaImmobiliariField As Integer
    
    Private numeroUnitaImmobiliariFieldSpecified As Boolean
    
    Private capField As Integer
    
    Private capFieldSpecified As Boolean
    
    ''' <summary>
    ''' The photo is kept as raw bytes. Conversion to text happens only inside the serializer,
    ''' through the base64Binary data type declared on the FotoEdificio property.
    ''' </summary>
    Private fotoEdificioField() As Byte
    
    Private superficieUtileRaffrescataField As Decimal
    
    Private superficieUtileRaffrescataFieldSpecified As Boolean
    
    Private volumeLordoRaffrescatoField As Decimal
    
    Private volumeLordoRaffrescatoFieldSpecified As Boolean
    
    Private fVentilazioneMeccanicaField As Integer
    
    Private fVentilazioneMeccanicaFieldSpecified As Boolean
    
    Private fTrasportoPersoneCoseField As Integer
    
    Private fTrasportoPersoneCoseFieldSpecified As Boolean
    
    Private coordinateEdificio_LatField As Decimal
    
    Private coordinateEdificio_LatFieldSpecified As Boolean
    
    Private coordinateEdificio_LongField As Decimal
    
    Private coordinateEdificio_LongFieldSpecified As Boolean
    
    Private ePHndlimiteField As Decimal
    
    Private ePHndlimiteFieldSpecified As Boolean
    
    Private yIEField As Decimal
    
    Private yIEFieldSpecified As Boolean
    
    Private aSolestField As Decimal
    
    Private aSolestFieldSpecified As Boolean
    
    Private fEnergiaEdificioZeroField As Integer
    
    Private fEnergiaEdificioZeroFieldSpecified As Boolean
    
    Private energiaEsportataField As Decimal
    
    Private energiaEsportataFieldSpecified As Boolean
    
    Private iDVettoreEnergeticoGeneraleField As Integer
    
    Private iDVettoreEnergeticoGeneraleFieldSpecified As Boolean
    
    Private fRequisitiSoftwareDiCalcoloField As Integer
    
    Private fRequisitiSoftwareDiCalcoloFieldSpecified As Boolean
    
    Private fSoftwareDiCalcoloSemplificatoField As Integer
    
    Private fSoftwareDiCalcoloSemplificatoFieldSpecified As Boolean
    
    Private iDClasseEnergeticaYField As Integer
    
    Private iDClasseEnergeticaYFieldSpecified As Boolean
    
    Private iDClasseEnergeticaZField As Integer
    
    Private iDClasseEnergeticaZFieldSpecified As Boolean
    
    Private miglioramentoPrestazioneEnergeticaField As String
    
    Private fSopralluogoField As Integer
    
    Private fSopralluogoFieldSpecified As Boolean
    
    Private dataSopralluogoField As Date
    
    Private dataSopralluogoFieldSpecified As Boolean
    
    Private fEdificioPrivoImpiantoField As Integer
    
    Private fEdificioPrivoImpiantoFieldSpecified As Boolean
    
    Private iDClassePrestaevlarixInvernaleField As Integer
    
    Private iDClassePrestaevlarixInvernaleFieldSpecified As Boolean
    
    Private iDClassePrestaevlarixEstivaField As Integer
    
    Private iDClassePrestaevlarixEstivaFieldSpecified As Boolean
    
    Private fEdificioPrivoImpiantoAcsField As Integer
    
    Private fEdificioPrivoImpiantoAcsFieldSpecified As Boolean
    
    Private superficieUtileCalpestabileField As Decimal
    
    Private superficieUtileCalpestabileFieldSpecified As Boolean
    
    Private superficieUtileClimatizzataField As Decimal
    
    Private superficieUtileClimatizzataFieldSpecified As Boolean
    
    Private rapportoASField As Decimal
    
    Private rapportoASFieldSpecified As Boolean
    
    Private eptotrinnField As Decimal
    
    Private eptotrinnFieldSpecified As Boolean
    
    Private indiceEmissioneCO2Field As Decimal
    
    Private indiceEmissioneCO2FieldSpecified As Boolean
    
    Private eptotNcField As Decimal
    
    Private eptotNcFieldSpecified As Boolean
    
    ''' <summary>
    ''' The six array fields hold nested records of types declared elsewhere. Each starts as
    ''' Nothing, and an array left Nothing produces no elements at all on output.
    ''' </summary>
    Private datoCatastaleField() As Cert2016CertificatoDatoCatastale
    
    Private tecnicoQualificatoField() As Cert2016CertificatoTecnicoQualificato
    
    Private interventoMigliorativoField() As Cert2016CertificatoInterventoMigliorativo
    
    Private proprietariField() As Cert2016CertificatoProprietari
    
    Private interventoMigliorativoTotaleField() As Cert2016CertificatoInterventoMigliorativoTotale
    
    Private sistemaEdificioImpiantoField() As Cert2016CertificatoSistemaEdificioImpianto
    
    ''' <summary>
    ''' The getter returns the field and the setter stores whatever value arrives, with no range
    ''' check, so zero or negative identifiers are accepted and serialized as given. Because there
    ''' is no IDCertificatoSpecified, a value of 0 is still written.
    ''' </summary>
    Public Property IDCertificato() As Integer
        Get
            Return Me.iDCertificatoField
        End Get
        Set
            Me.iDCertificatoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Setting IDSoggetto does not touch IDSoggettoSpecified. For example, assigning 42 while the
    ''' flag stays False keeps 42 in memory but writes no IDSoggetto element, so a reader of the
    ''' output sees no value at all. The caller has to set both properties, and the same holds for
    ''' every value below that has a Specified companion.
    ''' </summary>
    Public Property IDSoggetto() As Integer
        Get
            Return Me.iDSoggettoField
        End Get
        Set
            Me.iDSoggettoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps this flag from becoming an element of its own. XmlSerializer still
    ''' recognises the Specified suffix: it consults the flag when writing IDSoggetto and assigns
    ''' True to it when an IDSoggetto element is read. A document without the element leaves the
    ''' value at 0 and the flag False, and the flag is the only way to tell an absent value from a
    ''' real 0.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDSoggettoSpecified() As Boolean
        Get
            Return Me.iDSoggettoFieldSpecified
        End Get
        Set
            Me.iDSoggettoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' IDTipoRilascio follows the same value-plus-flag pattern. The number is opaque to this class,
    ''' and no list of allowed codes is checked anywhere in this type.
    ''' </summary>
    Public Property IDTipoRilascio() As Integer
        Get
            Return Me.iDTipoRilascioField
        End Get
        Set
            Me.iDTipoRilascioField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDTipoRilascioSpecified() As Boolean
        Get
            Return Me.iDTipoRilascioFieldSpecified
        End Get
        Set
            Me.iDTipoRilascioFieldSpecified = value
        End Set
    End Property
    
    Public Property IDTipoInterventoEdilizio() As Integer
        Get
            Return Me.iDTipoInterventoEdilizioField
        End Get
        Set
            Me.iDTipoInterventoEdilizioField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDTipoInterventoEdilizioSpecified() As Boolean
        Get
            Return Me.iDTipoInterventoEdilizioFieldSpecified
        End Get
        Set
            Me.iDTipoInterventoEdilizioFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' CodiceCertificato is text and has no presence flag. Nothing removes the element from the
    ''' output, and any other string is written with XML-reserved characters escaped by the
    ''' serializer and restored on read.
    ''' </summary>
    Public Property CodiceCertificato() As String
        Get
            Return Me.codiceCertificatoField
        End Get
        Set
            Me.codiceCertificatoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' IDCodiceCatastale is a single Integer kept apart from the DatoCatastale array near the end.
    ''' Setting one does not add to, replace or check the other.
    ''' </summary>
    Public Property IDCodiceCatastale() As Integer
        Get
            Return Me.iDCodiceCatastaleField
        End Get
        Set
            Me.iDCodiceCatastaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDCodiceCatastaleSpecified() As Boolean
        Get
            Return Me.iDCodiceCatastaleFieldSpecified
        End Get
        Set
            Me.iDCodiceCatastaleFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The capital ACS in this name differs from the later Acs members. Element names follow
    ''' property names exactly and XML matching is case sensitive, so renaming this property would
    ''' stop it from binding to documents that use the current spelling.
    ''' </summary>
    Public Property IDTipologiaProduzioneACS() As Integer
        Get
            Return Me.iDTipologiaProduzioneACSField
        End Get
        Set
            Me.iDTipologiaProduzioneACSField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDTipologiaProduzioneACSSpecified() As Boolean
        Get
            Return Me.iDTipologiaProduzioneACSFieldSpecified
        End Get
        Set
            Me.iDTipologiaProduzioneACSFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Indirizzo, NumeroCivico, Piano and Interno are all free text, so a value such as 12A passes
    ''' through unchanged. None of them is parsed or validated, and each is omitted on its own when
    ''' Nothing.
    ''' </summary>
    Public Property Indirizzo() As String
        Get
            Return Me.indirizzoField
        End Get
        Set
            Me.indirizzoField = value
        End Set
    End Property
    
    Public Property NumeroCivico() As String
        Get
            Return Me.numeroCivicoField
        End Get
        Set
            Me.numeroCivicoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Proprietario is a single string, independent of the Proprietari array declared at the end.
    ''' An object may carry one, the other, both or neither, and the serializer writes whichever are
    ''' set.
    ''' </summary>
    Public Property Proprietario() As String
        Get
            Return Me.proprietarioField
        End Get
        Set
            Me.proprietarioField = value
        End Set
    End Property
    
    ''' <summary>
    ''' IDUnitaImmobiliare is an identifier with its own flag. It is not tied to
    ''' NumeroUnitaImmobiliari further down, which is a separate count with a separate flag.
    ''' </summary>
    Public Property IDUnitaImmobiliare() As Integer
        Get
            Return Me.iDUnitaImmobiliareField
        End Get
        Set
            Me.iDUnitaImmobiliareField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDUnitaImmobiliareSpecified() As Boolean
        Get
            Return Me.iDUnitaImmobiliareFieldSpecified
        End Get
        Set
            Me.iDUnitaImmobiliareFieldSpecified = value
        End Set
    End Property
    
    Public Property Piano() As String
        Get
            Return Me.pianoField
        End Get
        Set
            Me.pianoField = value
        End Set
    End Property
    
    Public Property Interno() As String
        Get
            Return Me.internoField
        End Get
        Set
            Me.internoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' IDClasseEnergetica, IDClasseEnergeticaY, IDClasseEnergeticaZ and the two
    ''' IDClassePrestaevlarix properties are stored and flagged independently. Nothing here keeps
    ''' them consistent with each other or with the numeric indices.
    ''' </summary>
    Public Property IDClasseEnergetica() As Integer
        Get
            Return Me.iDClasseEnergeticaField
        End Get
        Set
            Me.iDClasseEnergeticaField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Because Integer defaults to 0, a read that finds no IDClasseEnergetica element leaves 0 in
    ''' the value and False in this flag. Code consuming the object has to test the flag before
    ''' treating 0 as a class code.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDClasseEnergeticaSpecified() As Boolean
        Get
            Return Me.iDClasseEnergeticaFieldSpecified
        End Get
        Set
            Me.iDClasseEnergeticaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataRilascio is a Date, so its element text carries both date and time. A value built from a
    ''' date alone is written with a midnight time component.
    ''' </summary>
    Public Property DataRilascio() As Date
        Get
            Return Me.dataRilascioField
        End Get
        Set
            Me.dataRilascioField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property DataRilascioSpecified() As Boolean
        Get
            Return Me.dataRilascioFieldSpecified
        End Get
        Set
            Me.dataRilascioFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' IDTipoMetodologiaCalcolo and IDSottoTipoMetodologiaCalcolo are stored independently, each
    ''' with its own flag. Nothing here stops a subtype from being present while the type is absent,
    ''' or checks that one belongs to the other.
    ''' </summary>
    Public Property IDTipoMetodologiaCalcolo() As Integer
        Get
            Return Me.iDTipoMetodologiaCalcoloField
        End Get
        Set
            Me.iDTipoMetodologiaCalcoloField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDTipoMetodologiaCalcoloSpecified() As Boolean
        Get
            Return Me.iDTipoMetodologiaCalcoloFieldSpecified
        End Get
        Set
            Me.iDTipoMetodologiaCalcoloFieldSpecified = value
        End Set
    End Property
    
    Public Property IDSottoTipoMetodologiaCalcolo() As Integer
        Get
            Return Me.iDSottoTipoMetodologiaCalcoloField
        End Get
        Set
            Me.iDSottoTipoMetodologiaCalcoloField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDSottoTipoMetodologiaCalcoloSpecified() As Boolean
        Get
            Return Me.iDSottoTipoMetodologiaCalcoloFieldSpecified
        End Get
        Set
            Me.iDSottoTipoMetodologiaCalcoloFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' OrigineDati is free text, separate from the Integer IDTipoOrigineDati further down. The two
    ''' can disagree, and both are written when set.
    ''' </summary>
    Public Property OrigineDati() As String
        Get
            Return Me.origineDatiField
        End Get
        Set
            Me.origineDatiField = value
        End Set
    End Property
    
    Public Property SistemaElaborazione() As String
        Get
            Return Me.sistemaElaborazioneField
        End Get
        Set
            Me.sistemaElaborazioneField = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataValidazioneSoftware is a Date with its own flag, while ValidazioneSoftware just below is
    ''' plain text. They are independent, so filling one neither fills nor clears the other.
    ''' </summary>
    Public Property DataValidazioneSoftware() As Date
        Get
            Return Me.dataValidazioneSoftwareField
        End Get
        Set
            Me.dataValidazioneSoftwareField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property DataValidazioneSoftwareSpecified() As Boolean
        Get
            Return Me.dataValidazioneSoftwareFieldSpecified
        End Get
        Set
            Me.dataValidazioneSoftwareFieldSpecified = value
        End Set
    End Property
    
    Public Property ValidazioneSoftware() As String
        Get
            Return Me.validazioneSoftwareField
        End Get
        Set
            Me.validazioneSoftwareField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Eptot follows the Decimal pattern. With Eptot = 95.25 and EptotSpecified True, an Eptot
    ''' element with text 95.25 is written. The same value with the flag False writes nothing, and
    ''' reading that output back gives 0 with the flag False.
    ''' </summary>
    Public Property Eptot() As Decimal
        Get
            Return Me.eptotField
        End Get
        Set
            Me.eptotField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property EptotSpecified() As Boolean
        Get
            Return Me.eptotFieldSpecified
        End Get
        Set
            Me.eptotFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Eptotlim is stored alongside Eptot but never compared with it here. Any relation between the
    ''' two, such as whether 95.25 exceeds a limit of 90, is left to the caller.
    ''' </summary>
    Public Property Eptotlim() As Decimal
        Get
            Return Me.eptotlimField
        End Get
        Set
            Me.eptotlimField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property EptotlimSpecified() As Boolean
        Get
            Return Me.eptotlimFieldSpecified
        End Get
        Set
            Me.eptotlimFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The four FabbisognoEnergia values and ContributoEnergeticoSpecifico that start here are
    ''' independent stored Decimals. None is summed into Eptot or derived from it inside this class,
    ''' and each is written only when its own flag is True.
    ''' </summary>
    Public Property FabbisognoEnergiaInvernale() As Decimal
        Get
            Return Me.fabbisognoEnergiaInvernaleField
        End Get
        Set
            Me.fabbisognoEnergiaInvernaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property FabbisognoEnergiaInvernaleSpecified() As Boolean
        Get
            Return Me.fabbisognoEnergiaInvernaleFieldSpecified
        End Get
        Set
            Me.fabbisognoEnergiaInvernaleFieldSpecified = value
        End Set
    End Property
    
    Public Property FabbisognoEnergiaEstiva() As Decimal
        Get
            Return Me.fabbisognoEnergiaEstivaField
        End Get
        Set
            Me.fabbisognoEnergiaEstivaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property FabbisognoEnergiaEstivaSpecified() As Boolean
        Get
            Return Me.fabbisognoEnergiaEstivaFieldSpecified
        End Get
        Set
            Me.fabbisognoEnergiaEstivaFieldSpecified = value
        End Set
    End Property
    
    Public Property ContributoEnergeticoSpecifico() As Decimal
        Get
            Return Me.contributoEnergeticoSpecificoField
        End Get
        Set
            Me.contributoEnergeticoSpecificoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ContributoEnergeticoSpecificoSpecified() As Boolean
        Get
            Return Me.contributoEnergeticoSpecificoFieldSpecified
        End Get
        Set
            Me.contributoEnergeticoSpecificoFieldSpecified = value
        End Set
    End Property
    
    Public Property FabbisognoEnergiaIlluminazione() As Decimal
        Get
            Return Me.fabbisognoEnergiaIlluminazioneField
        End Get
        Set
            Me.fabbisognoEnergiaIlluminazioneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property FabbisognoEnergiaIlluminazioneSpecified() As Boolean
        Get
            Return Me.fabbisognoEnergiaIlluminazioneFieldSpecified
        End Get
        Set
            Me.fabbisognoEnergiaIlluminazioneFieldSpecified = value
        End Set
    End Property
    
    Public Property FabbisognoEnergiaAcs() As Decimal
        Get
            Return Me.fabbisognoEnergiaAcsField
        End Get
        Set
            Me.fabbisognoEnergiaAcsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property FabbisognoEnergiaAcsSpecified() As Boolean
        Get
            Return Me.fabbisognoEnergiaAcsFieldSpecified
        End Get
        Set
            Me.fabbisognoEnergiaAcsFieldSpecified = value
        End Set
    End Property
    
    Public Property VolumeRiscaldato() As Decimal
        Get
            Return Me.volumeRiscaldatoField
        End Get
        Set
            Me.volumeRiscaldatoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property VolumeRiscaldatoSpecified() As Boolean
        Get
            Return Me.volumeRiscaldatoFieldSpecified
        End Get
        Set
            Me.volumeRiscaldatoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' SuperficieUtile is one of several surface values. SuperficieUtileRaffrescata,
    ''' SuperficieUtileCalpestabile and SuperficieUtileClimatizzata come later with their own flags,
    ''' and nothing keeps them in any order of size or consistent with each other.
    ''' </summary>
    Public Property SuperficieUtile() As Decimal
        Get
            Return Me.superficieUtileField
        End Get
        Set
            Me.superficieUtileField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SuperficieUtileSpecified() As Boolean
        Get
            Return Me.superficieUtileFieldSpecified
        End Get
        Set
            Me.superficieUtileFieldSpecified = value
        End Set
    End Property
    
    Public Property SuperficieDisperdente() As Decimal
        Get
            Return Me.superficieDisperdenteField
        End Get
        Set
            Me.superficieDisperdenteField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SuperficieDisperdenteSpecified() As Boolean
        Get
            Return Me.superficieDisperdenteFieldSpecified
        End Get
        Set
            Me.superficieDisperdenteFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' RapportoSv is a stored value, not one computed from SuperficieDisperdente and
    ''' VolumeRiscaldato. With a surface of 300 and a volume of 1000, this class still returns
    ''' whatever RapportoSv the caller set, not 0.3.
    ''' </summary>
    Public Property RapportoSv() As Decimal
        Get
            Return Me.rapportoSvField
        End Get
        Set
            Me.rapportoSvField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RapportoSvSpecified() As Boolean
        Get
            Return Me.rapportoSvFieldSpecified
        End Get
        Set
            Me.rapportoSvFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The architectural, electrical and mechanical designer groups share one shape: an Integer
    ''' title code with a flag, plus Nome, Cognome and Azienda strings. Each string is omitted when
    ''' Nothing, so a designer recorded with only a surname writes only the Cognome element for that
    ''' role.
    ''' </summary>
    Public Property IDTitoloProgettistaArchitettonico() As Integer
        Get
            Return Me.iDTitoloProgettistaArchitettonicoField
        End Get
        Set
            Me.iDTitoloProgettistaArchitettonicoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDTitoloProgettistaArchitettonicoSpecified() As Boolean
        Get
            Return Me.iDTitoloProgettistaArchitettonicoFieldSpecified
        End Get
        Set
            Me.iDTitoloProgettistaArchitettonicoFieldSpecified = value
        End Set
    End Property
    
    Public Property NomeProgettistaArchitettonico() As String
        Get
            Return Me.nomeProgettistaArchitettonicoField
        End Get
        Set
            Me.nomeProgettistaArchitettonicoField = value
        End Set
    End Property
    
    Public Property CognomeProgettistaArchitettonico() As String
        Get
            Return Me.cognomeProgettistaArchitettonicoField
        End Get
        Set
            Me.cognomeProgettistaArchitettonicoField = value
        End Set
    End Property
    
    Public Property AziendaProgettistaArchitettonico() As String
        Get
            Return Me.aziendaProgettistaArchitettonicoField
        End Get
        Set
            Me.aziendaProgettistaArchitettonicoField = value
        End Set
    End Property
    
    Public Property IDTitoloProgettistaElettrico() As Integer
        Get
            Return Me.iDTitoloProgettistaElettricoField
        End Get
        Set
            Me.iDTitoloProgettistaElettricoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDTitoloProgettistaElettricoSpecified() As Boolean
        Get
            Return Me.iDTitoloProgettistaElettricoFieldSpecified
        End Get
        Set
            Me.iDTitoloProgettistaElettricoFieldSpecified = value
        End Set
    End Property
    
    Public Property NomeProgettistaElettrico() As String
        Get
            Return Me.nomeProgettistaElettricoField
        End Get
        Set
            Me.nomeProgettistaElettricoField = value
        End Set
    End Property
    
    Public Property CognomeProgettistaElettrico() As String
        Get
            Return Me.cognomeProgettistaElettricoField
        End Get
        Set
            Me.cognomeProgettistaElettricoField = value
        End Set
    End Property
    
    Public Property AziendaProgettistaElettrico() As String
        Get
            Return Me.aziendaProgettistaElettricoField
        End Get
        Set
            Me.aziendaProgettistaElettricoField = value
        End Set
    End Property
    
    Public Property IDTitoloProgettistaMeccanico() As Integer
        Get
            Return Me.iDTitoloProgettistaMeccanicoField
        End Get
        Set
            Me.iDTitoloProgettistaMeccanicoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDTitoloProgettistaMeccanicoSpecified() As Boolean
        Get
            Return Me.iDTitoloProgettistaMeccanicoFieldSpecified
        End Get
        Set
            Me.iDTitoloProgettistaMeccanicoFieldSpecified = value
        End Set
    End Property
    
    Public Property NomeProgettistaMeccanico() As String
        Get
            Return Me.nomeProgettistaMeccanicoField
        End Get
        Set
            Me.nomeProgettistaMeccanicoField = value
        End Set
    End Property
    
    Public Property CognomeProgettistaMeccanico() As String
        Get
            Return Me.cognomeProgettistaMeccanicoField
        End Get
        Set
            Me.cognomeProgettistaMeccanicoField = value
        End Set
    End Property
    
    Public Property AziendaProgettistaMeccanico() As String
        Get
            Return Me.aziendaProgettistaMeccanicoField
        End Get
        Set
            Me.aziendaProgettistaMeccanicoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The IDTitoloDirettore group has a title code, Nome and Cognome but no Azienda member, so no
    ''' such element is ever written for this role. An AziendaDirettore element in an incoming
    ''' document would match nothing and be skipped as unknown.
    ''' </summary>
    Public Property IDTitoloDirettore() As Integer
        Get
            Return Me.iDTitoloDirettoreField
        End Get
        Set
            Me.iDTitoloDirettoreField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDTitoloDirettoreSpecified() As Boolean
        Get
            Return Me.iDTitoloDirettoreFieldSpecified
        End Get
        Set
            Me.iDTitoloDirettoreFieldSpecified = value
        End Set
    End Property
    
    Public Property NomeDirettore() As String
        Get
            Return Me.nomeDirettoreField
        End Get
        Set
            Me.nomeDirettoreField = value
        End Set
    End Property
    
    Public Property CognomeDirettore() As String
        Get
            Return Me.cognomeDirettoreField
        End Get
        Set
            Me.cognomeDirettoreField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Costruttore is a single free-text value, with no title code and no flag.
    ''' </summary>
    Public Property Costruttore() As String
        Get
            Return Me.costruttoreField
        End Get
        Set
            Me.costruttoreField = value
        End Set
    End Property
    
    ''' <summary>
    ''' IDTitoloAbilitativo, NumeroTitoloAbilitativo and DataTitoloAbilitativo describe one item
    ''' across three members, but only the Integer and the Date have flags. NumeroTitoloAbilitativo
    ''' is text, so leading zeros or separators in it survive unchanged.
    ''' </summary>
    Public Property IDTitoloAbilitativo() As Integer
        Get
            Return Me.iDTitoloAbilitativoField
        End Get
        Set
            Me.iDTitoloAbilitativoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDTitoloAbilitativoSpecified() As Boolean
        Get
            Return Me.iDTitoloAbilitativoFieldSpecified
        End Get
        Set
            Me.iDTitoloAbilitativoFieldSpecified = value
        End Set
    End Property
    
    Public Property NumeroTitoloAbilitativo() As String
        Get
            Return Me.numeroTitoloAbilitativoField
        End Get
        Set
            Me.numeroTitoloAbilitativoField = value
        End Set
    End Property
    
    Public Property DataTitoloAbilitativo() As Date
        Get
            Return Me.dataTitoloAbilitativoField
        End Get
        Set
            Me.dataTitoloAbilitativoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property DataTitoloAbilitativoSpecified() As Boolean
        Get
            Return Me.dataTitoloAbilitativoFieldSpecified
        End Get
        Set
            Me.dataTitoloAbilitativoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' TipologiaEdilizia and CaratteristicheEdilizie are text, while IDTipologiaEdilizia and
    ''' IDCaratteristicheEdilizie later hold Integer codes with flags. The class keeps both forms
    ''' side by side and never converts one into the other.
    ''' </summary>
    Public Property TipologiaEdilizia() As String
        Get
            Return Me.tipologiaEdiliziaField
        End Get
        Set
            Me.tipologiaEdiliziaField = value
        End Set
    End Property
    
    Public Property CaratteristicheEdilizie() As String
        Get
            Return Me.caratteristicheEdilizieField
        End Get
        Set
            Me.caratteristicheEdilizieField = value
        End Set
    End Property
    
    ''' <summary>
    ''' DotazioneBacs and AltriDispositiviEnergetici are free text, written as given apart from the
    ''' XML escaping the serializer applies.
    ''' </summary>
    Public Property DotazioneBacs() As String
        Get
            Return Me.dotazioneBacsField
        End Get
        Set
            Me.dotazioneBacsField = value
        End Set
    End Property
    
    Public Property AltriDispositiviEnergetici() As String
        Get
            Return Me.altriDispositiviEnergeticiField
        End Get
        Set
            Me.altriDispositiviEnergeticiField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The descriptive strings for the winter, summer, Acs and lighting systems, and the three
    ''' Fonte strings after them, have no flags. They run parallel to the coded Integer and Decimal
    ''' members further down without being linked to them.
    ''' </summary>
    Public Property CaratteristicheSistemaImpiantiInvernale() As String
        Get
            Return Me.caratteristicheSistemaImpiantiInvernaleField
        End Get
        Set
            Me.caratteristicheSistemaImpiantiInvernaleField = value
        End Set
    End Property
    
    Public Property CaratteristicheSistemaImpiantiEstivo() As String
        Get
            Return Me.caratteristicheSistemaImpiantiEstivoField
        End Get
        Set
            Me.caratteristicheSistemaImpiantiEstivoField = value
        End Set
    End Property
    
    Public Property CaratteristicheImpiantoAcs() As String
        Get
            Return Me.caratteristicheImpiantoAcsField
        End Get
        Set
            Me.caratteristicheImpiantoAcsField = value
        End Set
    End Property
    
    Public Property FonteCaratteristicheSistemaImpiantiInvernale() As String
        Get
            Return Me.fonteCaratteristicheSistemaImpiantiInvernaleField
        End Get
        Set
            Me.fonteCaratteristicheSistemaImpiantiInvernaleField = value
        End Set
    End Property
    
    Public Property FonteCaratteristicheSistemaImpiantiEstivo() As String
        Get
            Return Me.fonteCaratteristicheSistemaImpiantiEstivoField
        End Get
        Set
            Me.fonteCaratteristicheSistemaImpiantiEstivoField = value
        End Set
    End Property
    
    Public Property FonteCaratteristicheImpiantoAcs() As String
        Get
            Return Me.fonteCaratteristicheImpiantoAcsField
        End Get
        Set
            Me.fonteCaratteristicheImpiantoAcsField = value
        End Set
    End Property
    
    Public Property CaratteristicheImpiantoIlluminazione() As String
        Get
            Return Me.caratteristicheImpiantoIlluminazioneField
        End Get
        Set
            Me.caratteristicheImpiantoIlluminazioneField = value
        End Set
    End Property
    
    ''' <summary>
    ''' TrasmittanzaInvolucro, Copertura, Basamento and Infissi form one set of four Decimals, and
    ''' the TrasmittanzaU set later forms a second set with the same four parts. The two sets are
    ''' stored separately, so setting TrasmittanzaInvolucro to 0.35 leaves TrasmittanzaUInvolucro
    ''' unchanged.
    ''' </summary>
    Public Property TrasmittanzaInvolucro() As Decimal
        Get
            Return Me.trasmittanzaInvolucroField
        End Get
        Set
            Me.trasmittanzaInvolucroField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TrasmittanzaInvolucroSpecified() As Boolean
        Get
            Return Me.trasmittanzaInvolucroFieldSpecified
        End Get
        Set
            Me.trasmittanzaInvolucroFieldSpecified = value
        End Set
    End Property
    
    Public Property TrasmittanzaCopertura() As Decimal
        Get
            Return Me.trasmittanzaCoperturaField
        End Get
        Set
            Me.trasmittanzaCoperturaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TrasmittanzaCoperturaSpecified() As Boolean
        Get
            Return Me.trasmittanzaCoperturaFieldSpecified
        End Get
        Set
            Me.trasmittanzaCoperturaFieldSpecified = value
        End Set
    End Property
    
    Public Property TrasmittanzaBasamento() As Decimal
        Get
            Return Me.trasmittanzaBasamentoField
        End Get
        Set
            Me.trasmittanzaBasamentoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TrasmittanzaBasamentoSpecified() As Boolean
        Get
            Return Me.trasmittanzaBasamentoFieldSpecified
        End Get
        Set
            Me.trasmittanzaBasamentoFieldSpecified = value
        End Set
    End Property
    
    Public Property TrasmittanzaInfissi() As Decimal
        Get
            Return Me.trasmittanzaInfissiField
        End Get
        Set
            Me.trasmittanzaInfissiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TrasmittanzaInfissiSpecified() As Boolean
        Get
            Return Me.trasmittanzaInfissiFieldSpecified
        End Get
        Set
            Me.trasmittanzaInfissiFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Anno is an Integer with a flag, whereas AnnoCostruzione below is a String. Text in
    ''' AnnoCostruzione is never parsed, so Anno has to be set on its own.
    ''' </summary>
    Public Property Anno() As Integer
        Get
            Return Me.annoField
        End Get
        Set
            Me.annoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property AnnoSpecified() As Boolean
        Get
            Return Me.annoFieldSpecified
        End Get
        Set
            Me.annoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The members beginning with a lowercase f are Integers, not Booleans, so values such as 2 or
    ''' -1 are accepted and written. Their element names keep the lowercase f, so an incoming
    ''' element spelled with a capital F would not bind to this property.
    ''' </summary>
    Public Property fImpiantoTermicoClimatizzazioneInvernale() As Integer
        Get
            Return Me.fImpiantoTermicoClimatizzazioneInvernaleField
        End Get
        Set
            Me.fImpiantoTermicoClimatizzazioneInvernaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fImpiantoTermicoClimatizzazioneInvernaleSpecified() As Boolean
        Get
            Return Me.fImpiantoTermicoClimatizzazioneInvernaleFieldSpecified
        End Get
        Set
            Me.fImpiantoTermicoClimatizzazioneInvernaleFieldSpecified = value
        End Set
    End Property
    
    Public Property fImpiantoTermicoClimatizzazioneEstiva() As Integer
        Get
            Return Me.fImpiantoTermicoClimatizzazioneEstivaField
        End Get
        Set
            Me.fImpiantoTermicoClimatizzazioneEstivaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fImpiantoTermicoClimatizzazioneEstivaSpecified() As Boolean
        Get
            Return Me.fImpiantoTermicoClimatizzazioneEstivaFieldSpecified
        End Get
        Set
            Me.fImpiantoTermicoClimatizzazioneEstivaFieldSpecified = value
        End Set
    End Property
    
    Public Property fImpiantoTermicoProduzioneAcs() As Integer
        Get
            Return Me.fImpiantoTermicoProduzioneAcsField
        End Get
        Set
            Me.fImpiantoTermicoProduzioneAcsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fImpiantoTermicoProduzioneAcsSpecified() As Boolean
        Get
            Return Me.fImpiantoTermicoProduzioneAcsFieldSpecified
        End Get
        Set
            Me.fImpiantoTermicoProduzioneAcsFieldSpecified = value
        End Set
    End Property
    
    Public Property fImpiantoIlluminazioneArtificiale() As Integer
        Get
            Return Me.fImpiantoIlluminazioneArtificialeField
        End Get
        Set
            Me.fImpiantoIlluminazioneArtificialeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fImpiantoIlluminazioneArtificialeSpecified() As Boolean
        Get
            Return Me.fImpiantoIlluminazioneArtificialeFieldSpecified
        End Get
        Set
            Me.fImpiantoIlluminazioneArtificialeFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' AnnoCostruzione has no flag and is omitted when Nothing. Because it is text, an approximate
    ''' value or a range given in words is kept exactly as entered.
    ''' </summary>
    Public Property AnnoCostruzione() As String
        Get
            Return Me.annoCostruzioneField
        End Get
        Set
            Me.annoCostruzioneField = value
        End Set
    End Property
    
    ''' <summary>
    ''' IDRifTipoAttestato, IDTipoOrigineDati and IDSoftwareDiCalcolo are independent Integer codes
    ''' with flags. The software code is not tied to fRequisitiSoftwareDiCalcolo or
    ''' fSoftwareDiCalcoloSemplificato further down.
    ''' </summary>
    Public Property IDRifTipoAttestato() As Integer
        Get
            Return Me.iDRifTipoAttestatoField
        End Get
        Set
            Me.iDRifTipoAttestatoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDRifTipoAttestatoSpecified() As Boolean
        Get
            Return Me.iDRifTipoAttestatoFieldSpecified
        End Get
        Set
            Me.iDRifTipoAttestatoFieldSpecified = value
        End Set
    End Property
    
    Public Property IDTipoOrigineDati() As Integer
        Get
            Return Me.iDTipoOrigineDatiField
        End Get
        Set
            Me.iDTipoOrigineDatiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDTipoOrigineDatiSpecified() As Boolean
        Get
            Return Me.iDTipoOrigineDatiFieldSpecified
        End Get
        Set
            Me.iDTipoOrigineDatiFieldSpecified = value
        End Set
    End Property
    
    Public Property IDSoftwareDiCalcolo() As Integer
        Get
            Return Me.iDSoftwareDiCalcoloField
        End Get
        Set
            Me.iDSoftwareDiCalcoloField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDSoftwareDiCalcoloSpecified() As Boolean
        Get
            Return Me.iDSoftwareDiCalcoloFieldSpecified
        End Get
        Set
            Me.iDSoftwareDiCalcoloFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Unlike the Integer IDClassePrestaevlarix properties, this one is a Decimal. Its element
    ''' carries the decimal text, for example 2.0 stays as 2.0.
    ''' </summary>
    Public Property ClassePrestaevlarix() As Decimal
        Get
            Return Me.classePrestaevlarixField
        End Get
        Set
            Me.classePrestaevlarixField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ClassePrestaevlarixSpecified() As Boolean
        Get
            Return Me.classePrestaevlarixFieldSpecified
        End Get
        Set
            Me.classePrestaevlarixFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' A document carrying both the TipologiaEdilizia text and this IDTipologiaEdilizia code sets
    ''' both members on read. Neither overwrites the other, and both are written back out.
    ''' </summary>
    Public Property IDTipologiaEdilizia() As Integer
        Get
            Return Me.iDTipologiaEdiliziaField
        End Get
        Set
            Me.iDTipologiaEdiliziaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDTipologiaEdiliziaSpecified() As Boolean
        Get
            Return Me.iDTipologiaEdiliziaFieldSpecified
        End Get
        Set
            Me.iDTipologiaEdiliziaFieldSpecified = value
        End Set
    End Property
    
    Public Property IDCaratteristicheEdilizie() As Integer
        Get
            Return Me.iDCaratteristicheEdilizieField
        End Get
        Set
            Me.iDCaratteristicheEdilizieField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDCaratteristicheEdilizieSpecified() As Boolean
        Get
            Return Me.iDCaratteristicheEdilizieFieldSpecified
        End Get
        Set
            Me.iDCaratteristicheEdilizieFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The winter members run in a fixed sequence: generation code, Potenza, Rendimento and
    ''' IDVettoreEnergetico, then distribution, regulation and emission codes, each followed by an
    ''' Altro string. Every numeric member has its own flag, so for instance
    ''' PotenzaSistemaImpiantiInvernale can be written without IDSistemaGenerazioneInvernale.
    ''' </summary>
    Public Property IDSistemaGenerazioneInvernale() As Integer
        Get
            Return Me.iDSistemaGenerazioneInvernaleField
        End Get
        Set
            Me.iDSistemaGenerazioneInvernaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDSistemaGenerazioneInvernaleSpecified() As Boolean
        Get
            Return Me.iDSistemaGenerazioneInvernaleFieldSpecified
        End Get
        Set
            Me.iDSistemaGenerazioneInvernaleFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Potenza and Rendimento are Decimals written in invariant form, so a Rendimento of 0.92
    ''' appears as 0.92. No range is checked, which means 0.92 and 92 are both accepted as given.
    ''' </summary>
    Public Property PotenzaSistemaImpiantiInvernale() As Decimal
        Get
            Return Me.potenzaSistemaImpiantiInvernaleField
        End Get
        Set
            Me.potenzaSistemaImpiantiInvernaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PotenzaSistemaImpiantiInvernaleSpecified() As Boolean
        Get
            Return Me.potenzaSistemaImpiantiInvernaleFieldSpecified
        End Get
        Set
            Me.potenzaSistemaImpiantiInvernaleFieldSpecified = value
        End Set
    End Property
    
    Public Property RendimentoSistemaImpiantiInvernale() As Decimal
        Get
            Return Me.rendimentoSistemaImpiantiInvernaleField
        End Get
        Set
            Me.rendimentoSistemaImpiantiInvernaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RendimentoSistemaImpiantiInvernaleSpecified() As Boolean
        Get
            Return Me.rendimentoSistemaImpiantiInvernaleFieldSpecified
        End Get
        Set
            Me.rendimentoSistemaImpiantiInvernaleFieldSpecified = value
        End Set
    End Property
    
    Public Property IDVettoreEnergeticoInvernale() As Integer
        Get
            Return Me.iDVettoreEnergeticoInvernaleField
        End Get
        Set
            Me.iDVettoreEnergeticoInvernaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDVettoreEnergeticoInvernaleSpecified() As Boolean
        Get
            Return Me.iDVettoreEnergeticoInvernaleFieldSpecified
        End Get
        Set
            Me.iDVettoreEnergeticoInvernaleFieldSpecified = value
        End Set
    End Property
    
    Public Property IDSistemaDiDistribuzioneInvernale() As Integer
        Get
            Return Me.iDSistemaDiDistribuzioneInvernaleField
        End Get
        Set
            Me.iDSistemaDiDistribuzioneInvernaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDSistemaDiDistribuzioneInvernaleSpecified() As Boolean
        Get
            Return Me.iDSistemaDiDistribuzioneInvernaleFieldSpecified
        End Get
        Set
            Me.iDSistemaDiDistribuzioneInvernaleFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each Altro string sits after the Integer code it follows and is stored independently.
    ''' Setting an Altro text does not clear the code or its flag, so both may be written together.
    ''' </summary>
    Public Property AltroSistemaDiDistribuzioneInvernale() As String
        Get
            Return Me.altroSistemaDiDistribuzioneInvernaleField
        End Get
        Set
            Me.altroSistemaDiDistribuzioneInvernaleField = value
        End Set
    End Property
    
    Public Property IDSistemaDiRegolazioneInvernale() As Integer
        Get
            Return Me.iDSistemaDiRegolazioneInvernaleField
        End Get
        Set
            Me.iDSistemaDiRegolazioneInvernaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDSistemaDiRegolazioneInvernaleSpecified() As Boolean
        Get
            Return Me.iDSistemaDiRegolazioneInvernaleFieldSpecified
        End Get
        Set
            Me.iDSistemaDiRegolazioneInvernaleFieldSpecified = value
        End Set
    End Property
    
    Public Property AltroSistemaDiRegolazioneInvernale() As String
        Get
            Return Me.altroSistemaDiRegolazioneInvernaleField
        End Get
        Set
            Me.altroSistemaDiRegolazioneInvernaleField = value
        End Set
    End Property
    
    Public Property IDSistemaDiEmissioneInvernale() As Integer
        Get
            Return Me.iDSistemaDiEmissioneInvernaleField
        End Get
        Set
            Me.iDSistemaDiEmissioneInvernaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDSistemaDiEmissioneInvernaleSpecified() As Boolean
        Get
            Return Me.iDSistemaDiEmissioneInvernaleFieldSpecified
        End Get
        Set
            Me.iDSistemaDiEmissioneInvernaleFieldSpecified = value
        End Set
    End Property
    
    Public Property AltroSistemaDiEmissioneInvernale() As String
        Get
            Return Me.altroSistemaDiEmissioneInvernaleField
        End Get
        Set
            Me.altroSistemaDiEmissioneInvernaleField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The summer block repeats the winter block member for member, with Estivo in the names. The
    ''' two blocks share no fields, so copying winter values to summer has to be done property by
    ''' property, each flag included.
    ''' </summary>
    Public Property IDSistemaGenerazioneEstivo() As Integer
        Get
            Return Me.iDSistemaGenerazioneEstivoField
        End Get
        Set
            Me.iDSistemaGenerazioneEstivoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDSistemaGenerazioneEstivoSpecified() As Boolean
        Get
            Return Me.iDSistemaGenerazioneEstivoFieldSpecified
        End Get
        Set
            Me.iDSistemaGenerazioneEstivoFieldSpecified = value
        End Set
    End Property
    
    Public Property PotenzaSistemaImpiantiEstivo() As Decimal
        Get
            Return Me.potenzaSistemaImpiantiEstivoField
        End Get
        Set
            Me.potenzaSistemaImpiantiEstivoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PotenzaSistemaImpiantiEstivoSpecified() As Boolean
        Get
            Return Me.potenzaSistemaImpiantiEstivoFieldSpecified
        End Get
        Set
            Me.potenzaSistemaImpiantiEstivoFieldSpecified = value
        End Set
    End Property
    
    Public Property RendimentoSistemaImpiantiEstivo() As Decimal
        Get
            Return Me.rendimentoSistemaImpiantiEstivoField
        End Get
        Set
            Me.rendimentoSistemaImpiantiEstivoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RendimentoSistemaImpiantiEstivoSpecified() As Boolean
        Get
            Return Me.rendimentoSistemaImpiantiEstivoFieldSpecified
        End Get
        Set
            Me.rendimentoSistemaImpiantiEstivoFieldSpecified = value
        End Set
    End Property
    
    Public Property IDVettoreEnergeticoEstivo() As Integer
        Get
            Return Me.iDVettoreEnergeticoEstivoField
        End Get
        Set
            Me.iDVettoreEnergeticoEstivoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDVettoreEnergeticoEstivoSpecified() As Boolean
        Get
            Return Me.iDVettoreEnergeticoEstivoFieldSpecified
        End Get
        Set
            Me.iDVettoreEnergeticoEstivoFieldSpecified = value
        End Set
    End Property
    
    Public Property IDSistemaDiDistribuzioneEstivo() As Integer
        Get
            Return Me.iDSistemaDiDistribuzioneEstivoField
        End Get
        Set
            Me.iDSistemaDiDistribuzioneEstivoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDSistemaDiDistribuzioneEstivoSpecified() As Boolean
        Get
            Return Me.iDSistemaDiDistribuzioneEstivoFieldSpecified
        End Get
        Set
            Me.iDSistemaDiDistribuzioneEstivoFieldSpecified = value
        End Set
    End Property
    
    Public Property AltroSistemaDiDistribuzioneEstivo() As String
        Get
            Return Me.altroSistemaDiDistribuzioneEstivoField
        End Get
        Set
            Me.altroSistemaDiDistribuzioneEstivoField = value
        End Set
    End Property
    
    Public Property IDSistemaDiRegolazioneEstivo() As Integer
        Get
            Return Me.iDSistemaDiRegolazioneEstivoField
        End Get
        Set
            Me.iDSistemaDiRegolazioneEstivoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDSistemaDiRegolazioneEstivoSpecified() As Boolean
        Get
            Return Me.iDSistemaDiRegolazioneEstivoFieldSpecified
        End Get
        Set
            Me.iDSistemaDiRegolazioneEstivoFieldSpecified = value
        End Set
    End Property
    
    Public Property AltroSistemaDiRegolazioneEstivo() As String
        Get
            Return Me.altroSistemaDiRegolazioneEstivoField
        End Get
        Set
            Me.altroSistemaDiRegolazioneEstivoField = value
        End Set
    End Property
    
    Public Property IDSistemaDiEmissioneEstivo() As Integer
        Get
            Return Me.iDSistemaDiEmissioneEstivoField
        End Get
        Set
            Me.iDSistemaDiEmissioneEstivoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDSistemaDiEmissioneEstivoSpecified() As Boolean
        Get
            Return Me.iDSistemaDiEmissioneEstivoFieldSpecified
        End Get
        Set
            Me.iDSistemaDiEmissioneEstivoFieldSpecified = value
        End Set
    End Property
    
    Public Property AltroSistemaDiEmissioneEstivo() As String
        Get
            Return Me.altroSistemaDiEmissioneEstivoField
        End Get
        Set
            Me.altroSistemaDiEmissioneEstivoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The Acs block stops after IDVettoreEnergeticoAcs. Unlike the winter and summer blocks, it
    ''' has no distribution, regulation or emission codes and no Altro strings.
    ''' </summary>
    Public Property IDSistemaGenerazioneAcs() As Integer
        Get
            Return Me.iDSistemaGenerazioneAcsField
        End Get
        Set
            Me.iDSistemaGenerazioneAcsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDSistemaGenerazioneAcsSpecified() As Boolean
        Get
            Return Me.iDSistemaGenerazioneAcsFieldSpecified
        End Get
        Set
            Me.iDSistemaGenerazioneAcsFieldSpecified = value
        End Set
    End Property
    
    Public Property PotenzaSistemaImpiantiAcs() As Decimal
        Get
            Return Me.potenzaSistemaImpiantiAcsField
        End Get
        Set
            Me.potenzaSistemaImpiantiAcsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PotenzaSistemaImpiantiAcsSpecified() As Boolean
        Get
            Return Me.potenzaSistemaImpiantiAcsFieldSpecified
        End Get
        Set
            Me.potenzaSistemaImpiantiAcsFieldSpecified = value
        End Set
    End Property
    
    Public Property RendimentoSistemaImpiantiAcs() As Decimal
        Get
            Return Me.rendimentoSistemaImpiantiAcsField
        End Get
        Set
            Me.rendimentoSistemaImpiantiAcsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RendimentoSistemaImpiantiAcsSpecified() As Boolean
        Get
            Return Me.rendimentoSistemaImpiantiAcsFieldSpecified
        End Get
        Set
            Me.rendimentoSistemaImpiantiAcsFieldSpecified = value
        End Set
    End Property
    
    Public Property IDVettoreEnergeticoAcs() As Integer
        Get
            Return Me.iDVettoreEnergeticoAcsField
        End Get
        Set
            Me.iDVettoreEnergeticoAcsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDVettoreEnergeticoAcsSpecified() As Boolean
        Get
            Return Me.iDVettoreEnergeticoAcsFieldSpecified
        End Get
        Set
            Me.iDVettoreEnergeticoAcsFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The four IDChiusure codes each have a flag. The four AltroChiusure strings that follow pair
    ''' with them by name only, and nothing links a code to its text.
    ''' </summary>
    Public Property IDChiusureVerticaliOpache() As Integer
        Get
            Return Me.iDChiusureVerticaliOpacheField
        End Get
        Set
            Me.iDChiusureVerticaliOpacheField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDChiusureVerticaliOpacheSpecified() As Boolean
        Get
            Return Me.iDChiusureVerticaliOpacheFieldSpecified
        End Get
        Set
            Me.iDChiusureVerticaliOpacheFieldSpecified = value
        End Set
    End Property
    
    Public Property IDChiusureCoperturaOpache() As Integer
        Get
            Return Me.iDChiusureCoperturaOpacheField
        End Get
        Set
            Me.iDChiusureCoperturaOpacheField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDChiusureCoperturaOpacheSpecified() As Boolean
        Get
            Return Me.iDChiusureCoperturaOpacheFieldSpecified
        End Get
        Set
            Me.iDChiusureCoperturaOpacheFieldSpecified = value
        End Set
    End Property
    
    Public Property IDChiusureBasamento() As Integer
        Get
            Return Me.iDChiusureBasamentoField
        End Get
        Set
            Me.iDChiusureBasamentoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDChiusureBasamentoSpecified() As Boolean
        Get
            Return Me.iDChiusureBasamentoFieldSpecified
        End Get
        Set
            Me.iDChiusureBasamentoFieldSpecified = value
        End Set
    End Property
    
    Public Property IDChiusureTrasparenti() As Integer
        Get
            Return Me.iDChiusureTrasparentiField
        End Get
        Set
            Me.iDChiusureTrasparentiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDChiusureTrasparentiSpecified() As Boolean
        Get
            Return Me.iDChiusureTrasparentiFieldSpecified
        End Get
        Set
            Me.iDChiusureTrasparentiFieldSpecified = value
        End Set
    End Property
    
    Public Property AltroChiusureVerticaliOpache() As String
        Get
            Return Me.altroChiusureVerticaliOpacheField
        End Get
        Set
            Me.altroChiusureVerticaliOpacheField = value
        End Set
    End Property
    
    Public Property AltroChiusureCoperturaOpache() As String
        Get
            Return Me.altroChiusureCoperturaOpacheField
        End Get
        Set
            Me.altroChiusureCoperturaOpacheField = value
        End Set
    End Property
    
    Public Property AltroChiusureBasamento() As String
        Get
            Return Me.altroChiusureBasamentoField
        End Get
        Set
            Me.altroChiusureBasamentoField = value
        End Set
    End Property
    
    Public Property AltroChiusureTrasparenti() As String
        Get
            Return Me.altroChiusureTrasparentiField
        End Get
        Set
            Me.altroChiusureTrasparentiField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Reading a document that carries only TrasmittanzaUInvolucro sets that value and its flag.
    ''' TrasmittanzaInvolucro then stays 0 with its flag False, so consumers have to check which
    ''' set's flags are True.
    ''' </summary>
    Public Property TrasmittanzaUInvolucro() As Decimal
        Get
            Return Me.trasmittanzaUInvolucroField
        End Get
        Set
            Me.trasmittanzaUInvolucroField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TrasmittanzaUInvolucroSpecified() As Boolean
        Get
            Return Me.trasmittanzaUInvolucroFieldSpecified
        End Get
        Set
            Me.trasmittanzaUInvolucroFieldSpecified = value
        End Set
    End Property
    
    Public Property TrasmittanzaUCopertura() As Decimal
        Get
            Return Me.trasmittanzaUCoperturaField
        End Get
        Set
            Me.trasmittanzaUCoperturaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TrasmittanzaUCoperturaSpecified() As Boolean
        Get
            Return Me.trasmittanzaUCoperturaFieldSpecified
        End Get
        Set
            Me.trasmittanzaUCoperturaFieldSpecified = value
        End Set
    End Property
    
    Public Property TrasmittanzaUBasamento() As Decimal
        Get
            Return Me.trasmittanzaUBasamentoField
        End Get
        Set
            Me.trasmittanzaUBasamentoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TrasmittanzaUBasamentoSpecified() As Boolean
        Get
            Return Me.trasmittanzaUBasamentoFieldSpecified
        End Get
        Set
            Me.trasmittanzaUBasamentoFieldSpecified = value
        End Set
    End Property
    
    Public Property TrasmittanzaUInfissi() As Decimal
        Get
            Return Me.trasmittanzaUInfissiField
        End Get
        Set
            Me.trasmittanzaUInfissiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TrasmittanzaUInfissiSpecified() As Boolean
        Get
            Return Me.trasmittanzaUInfissiFieldSpecified
        End Get
        Set
            Me.trasmittanzaUInfissiFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Annotazioni is free text with no length limit in this class. A long note is written in full
    ''' as a single element, subject only to XML escaping.
    ''' </summary>
    Public Property Annotazioni() As String
        Get
            Return Me.annotazioniField
        End Get
        Set
            Me.annotazioniField = value
        End Set
    End Property
    
    Public Property IDDestinazioneUso() As Integer
        Get
            Return Me.iDDestinazioneUsoField
        End Get
        Set
            Me.iDDestinazioneUsoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDDestinazioneUsoSpecified() As Boolean
        Get
            Return Me.iDDestinazioneUsoFieldSpecified
        End Get
        Set
            Me.iDDestinazioneUsoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' NumeroUnitaImmobiliari is a count with a flag, and nothing checks it against the length of
    ''' any array here. A value of 3 can therefore sit beside a DatoCatastale array with one entry
    ''' or none.
    ''' </summary>
    Public Property NumeroUnitaImmobiliari() As Integer
        Get
            Return Me.numeroUnitaImmobiliariField
        End Get
        Set
            Me.numeroUnitaImmobiliariField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property NumeroUnitaImmobiliariSpecified() As Boolean
        Get
            Return Me.numeroUnitaImmobiliariFieldSpecified
        End Get
        Set
            Me.numeroUnitaImmobiliariFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Cap is stored as an Integer, so its element text is the plain decimal number. Incoming text
    ''' must parse as an Int32, or the read fails.
    ''' </summary>
    Public Property Cap() As Integer
        Get
            Return Me.capField
        End Get
        Set
            Me.capField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CapSpecified() As Boolean
        Get
            Return Me.capFieldSpecified
        End Get
        Set
            Me.capFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The base64Binary data type makes the serializer write the bytes as base64 text and decode
    ''' them on read. Every 3 bytes become 4 characters, so a 3000-byte image becomes 4000
    ''' characters. The getter returns the stored array itself, so changing its bytes changes this
    ''' object's photo without going through the setter. Nothing omits the element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
    Public Property FotoEdificio() As Byte()
        Get
            Return Me.fotoEdificioField
        End Get
        Set
            Me.fotoEdificioField = value
        End Set
    End Property
    
    ''' <summary>
    ''' SuperficieUtileRaffrescata and VolumeLordoRaffrescato are stored apart from SuperficieUtile
    ''' and VolumeRiscaldato, and none of these four is derived from another.
    ''' </summary>
    Public Property SuperficieUtileRaffrescata() As Decimal
        Get
            Return Me.superficieUtileRaffrescataField
        End Get
        Set
            Me.superficieUtileRaffrescataField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SuperficieUtileRaffrescataSpecified() As Boolean
        Get
            Return Me.superficieUtileRaffrescataFieldSpecified
        End Get
        Set
            Me.superficieUtileRaffrescataFieldSpecified = value
        End Set
    End Property
    
    Public Property VolumeLordoRaffrescato() As Decimal
        Get
            Return Me.volumeLordoRaffrescatoField
        End Get
        Set
            Me.volumeLordoRaffrescatoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property VolumeLordoRaffrescatoSpecified() As Boolean
        Get
            Return Me.volumeLordoRaffrescatoFieldSpecified
        End Get
        Set
            Me.volumeLordoRaffrescatoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' fVentilazioneMeccanica and fTrasportoPersoneCose are Integers with flags, like the other f
    ''' members. A value of 0 with the flag True is written as 0, which differs from leaving the
    ''' flag False and writing nothing.
    ''' </summary>
    Public Property fVentilazioneMeccanica() As Integer
        Get
            Return Me.fVentilazioneMeccanicaField
        End Get
        Set
            Me.fVentilazioneMeccanicaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fVentilazioneMeccanicaSpecified() As Boolean
        Get
            Return Me.fVentilazioneMeccanicaFieldSpecified
        End Get
        Set
            Me.fVentilazioneMeccanicaFieldSpecified = value
        End Set
    End Property
    
    Public Property fTrasportoPersoneCose() As Integer
        Get
            Return Me.fTrasportoPersoneCoseField
        End Get
        Set
            Me.fTrasportoPersoneCoseField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fTrasportoPersoneCoseSpecified() As Boolean
        Get
            Return Me.fTrasportoPersoneCoseFieldSpecified
        End Get
        Set
            Me.fTrasportoPersoneCoseFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Lat and Long are Decimals with separate flags, so a reader can receive one without the
    ''' other. Each is written in invariant form and kept exactly, so 45.4642 appears with a dot and
    ''' all its digits, with no binary floating-point rounding.
    ''' </summary>
    Public Property CoordinateEdificio_Lat() As Decimal
        Get
            Return Me.coordinateEdificio_LatField
        End Get
        Set
            Me.coordinateEdificio_LatField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CoordinateEdificio_LatSpecified() As Boolean
        Get
            Return Me.coordinateEdificio_LatFieldSpecified
        End Get
        Set
            Me.coordinateEdificio_LatFieldSpecified = value
        End Set
    End Property
    
    Public Property CoordinateEdificio_Long() As Decimal
        Get
            Return Me.coordinateEdificio_LongField
        End Get
        Set
            Me.coordinateEdificio_LongField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CoordinateEdificio_LongSpecified() As Boolean
        Get
            Return Me.coordinateEdificio_LongFieldSpecified
        End Get
        Set
            Me.coordinateEdificio_LongFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' EPHndlimite, YIE and ASolest are Decimals that this class stores and flags but never
    ''' interprets or compares with any other value.
    ''' </summary>
    Public Property EPHndlimite() As Decimal
        Get
            Return Me.ePHndlimiteField
        End Get
        Set
            Me.ePHndlimiteField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property EPHndlimiteSpecified() As Boolean
        Get
            Return Me.ePHndlimiteFieldSpecified
        End Get
        Set
            Me.ePHndlimiteFieldSpecified = value
        End Set
    End Property
    
    Public Property YIE() As Decimal
        Get
            Return Me.yIEField
        End Get
        Set
            Me.yIEField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property YIESpecified() As Boolean
        Get
            Return Me.yIEFieldSpecified
        End Get
        Set
            Me.yIEFieldSpecified = value
        End Set
    End Property
    
    Public Property ASolest() As Decimal
        Get
            Return Me.aSolestField
        End Get
        Set
            Me.aSolestField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ASolestSpecified() As Boolean
        Get
            Return Me.aSolestFieldSpecified
        End Get
        Set
            Me.aSolestFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' fEnergiaEdificioZero and EnergiaEsportata are separate members. Setting EnergiaEsportata to
    ''' a positive number does not change fEnergiaEdificioZero, and the reverse holds as well.
    ''' </summary>
    Public Property fEnergiaEdificioZero() As Integer
        Get
            Return Me.fEnergiaEdificioZeroField
        End Get
        Set
            Me.fEnergiaEdificioZeroField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fEnergiaEdificioZeroSpecified() As Boolean
        Get
            Return Me.fEnergiaEdificioZeroFieldSpecified
        End Get
        Set
            Me.fEnergiaEdificioZeroFieldSpecified = value
        End Set
    End Property
    
    Public Property EnergiaEsportata() As Decimal
        Get
            Return Me.energiaEsportataField
        End Get
        Set
            Me.energiaEsportataField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property EnergiaEsportataSpecified() As Boolean
        Get
            Return Me.energiaEsportataFieldSpecified
        End Get
        Set
            Me.energiaEsportataFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' IDVettoreEnergeticoGenerale stands apart from the three seasonal IDVettoreEnergetico codes,
    ''' and none of them is filled from the others.
    ''' </summary>
    Public Property IDVettoreEnergeticoGenerale() As Integer
        Get
            Return Me.iDVettoreEnergeticoGeneraleField
        End Get
        Set
            Me.iDVettoreEnergeticoGeneraleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDVettoreEnergeticoGeneraleSpecified() As Boolean
        Get
            Return Me.iDVettoreEnergeticoGeneraleFieldSpecified
        End Get
        Set
            Me.iDVettoreEnergeticoGeneraleFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' fRequisitiSoftwareDiCalcolo and fSoftwareDiCalcoloSemplificato are independent Integers.
    ''' Both can be present with any values, because no rule between them, or with
    ''' IDSoftwareDiCalcolo, is kept here.
    ''' </summary>
    Public Property fRequisitiSoftwareDiCalcolo() As Integer
        Get
            Return Me.fRequisitiSoftwareDiCalcoloField
        End Get
        Set
            Me.fRequisitiSoftwareDiCalcoloField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fRequisitiSoftwareDiCalcoloSpecified() As Boolean
        Get
            Return Me.fRequisitiSoftwareDiCalcoloFieldSpecified
        End Get
        Set
            Me.fRequisitiSoftwareDiCalcoloFieldSpecified = value
        End Set
    End Property
    
    Public Property fSoftwareDiCalcoloSemplificato() As Integer
        Get
            Return Me.fSoftwareDiCalcoloSemplificatoField
        End Get
        Set
            Me.fSoftwareDiCalcoloSemplificatoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fSoftwareDiCalcoloSemplificatoSpecified() As Boolean
        Get
            Return Me.fSoftwareDiCalcoloSemplificatoFieldSpecified
        End Get
        Set
            Me.fSoftwareDiCalcoloSemplificatoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Reading a document that contains only IDClasseEnergeticaY sets that member and its flag.
    ''' IDClasseEnergeticaZ stays at 0 with its flag False.
    ''' </summary>
    Public Property IDClasseEnergeticaY() As Integer
        Get
            Return Me.iDClasseEnergeticaYField
        End Get
        Set
            Me.iDClasseEnergeticaYField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDClasseEnergeticaYSpecified() As Boolean
        Get
            Return Me.iDClasseEnergeticaYFieldSpecified
        End Get
        Set
            Me.iDClasseEnergeticaYFieldSpecified = value
        End Set
    End Property
    
    Public Property IDClasseEnergeticaZ() As Integer
        Get
            Return Me.iDClasseEnergeticaZField
        End Get
        Set
            Me.iDClasseEnergeticaZField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDClasseEnergeticaZSpecified() As Boolean
        Get
            Return Me.iDClasseEnergeticaZFieldSpecified
        End Get
        Set
            Me.iDClasseEnergeticaZFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' MiglioramentoPrestazioneEnergetica is text, separate from the InterventoMigliorativo and
    ''' InterventoMigliorativoTotale arrays at the end.
    ''' </summary>
    Public Property MiglioramentoPrestazioneEnergetica() As String
        Get
            Return Me.miglioramentoPrestazioneEnergeticaField
        End Get
        Set
            Me.miglioramentoPrestazioneEnergeticaField = value
        End Set
    End Property
    
    ''' <summary>
    ''' fSopralluogo and DataSopralluogo are flagged separately. A date can be written while
    ''' fSopralluogo is absent or holds any Integer, because nothing ties the two together.
    ''' </summary>
    Public Property fSopralluogo() As Integer
        Get
            Return Me.fSopralluogoField
        End Get
        Set
            Me.fSopralluogoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fSopralluogoSpecified() As Boolean
        Get
            Return Me.fSopralluogoFieldSpecified
        End Get
        Set
            Me.fSopralluogoFieldSpecified = value
        End Set
    End Property
    
    Public Property DataSopralluogo() As Date
        Get
            Return Me.dataSopralluogoField
        End Get
        Set
            Me.dataSopralluogoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property DataSopralluogoSpecified() As Boolean
        Get
            Return Me.dataSopralluogoFieldSpecified
        End Get
        Set
            Me.dataSopralluogoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' fEdificioPrivoImpianto and fEdificioPrivoImpiantoAcs do not clear or suppress any of the
    ''' system members above. A record can set either one and still carry winter or Acs values, and
    ''' all flagged values are written.
    ''' </summary>
    Public Property fEdificioPrivoImpianto() As Integer
        Get
            Return Me.fEdificioPrivoImpiantoField
        End Get
        Set
            Me.fEdificioPrivoImpiantoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fEdificioPrivoImpiantoSpecified() As Boolean
        Get
            Return Me.fEdificioPrivoImpiantoFieldSpecified
        End Get
        Set
            Me.fEdificioPrivoImpiantoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each of the two seasonal IDClassePrestaevlarix codes is written only when its own flag is
    ''' True, regardless of the other code and of ClassePrestaevlarix.
    ''' </summary>
    Public Property IDClassePrestaevlarixInvernale() As Integer
        Get
            Return Me.iDClassePrestaevlarixInvernaleField
        End Get
        Set
            Me.iDClassePrestaevlarixInvernaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDClassePrestaevlarixInvernaleSpecified() As Boolean
        Get
            Return Me.iDClassePrestaevlarixInvernaleFieldSpecified
        End Get
        Set
            Me.iDClassePrestaevlarixInvernaleFieldSpecified = value
        End Set
    End Property
    
    Public Property IDClassePrestaevlarixEstiva() As Integer
        Get
            Return Me.iDClassePrestaevlarixEstivaField
        End Get
        Set
            Me.iDClassePrestaevlarixEstivaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IDClassePrestaevlarixEstivaSpecified() As Boolean
        Get
            Return Me.iDClassePrestaevlarixEstivaFieldSpecified
        End Get
        Set
            Me.iDClassePrestaevlarixEstivaFieldSpecified = value
        End Set
    End Property
    
    Public Property fEdificioPrivoImpiantoAcs() As Integer
        Get
            Return Me.fEdificioPrivoImpiantoAcsField
        End Get
        Set
            Me.fEdificioPrivoImpiantoAcsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fEdificioPrivoImpiantoAcsSpecified() As Boolean
        Get
            Return Me.fEdificioPrivoImpiantoAcsFieldSpecified
        End Get
        Set
            Me.fEdificioPrivoImpiantoAcsFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' SuperficieUtileCalpestabile and SuperficieUtileClimatizzata bring the number of surface
    ''' values to four, alongside SuperficieUtile and SuperficieUtileRaffrescata. Each has its own
    ''' flag, and none is checked against another.
    ''' </summary>
    Public Property SuperficieUtileCalpestabile() As Decimal
        Get
            Return Me.superficieUtileCalpestabileField
        End Get
        Set
            Me.superficieUtileCalpestabileField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SuperficieUtileCalpestabileSpecified() As Boolean
        Get
            Return Me.superficieUtileCalpestabileFieldSpecified
        End Get
        Set
            Me.superficieUtileCalpestabileFieldSpecified = value
        End Set
    End Property
    
    Public Property SuperficieUtileClimatizzata() As Decimal
        Get
            Return Me.superficieUtileClimatizzataField
        End Get
        Set
            Me.superficieUtileClimatizzataField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SuperficieUtileClimatizzataSpecified() As Boolean
        Get
            Return Me.superficieUtileClimatizzataFieldSpecified
        End Get
        Set
            Me.superficieUtileClimatizzataFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' RapportoAS is a stored Decimal, not a quotient worked out here from any surface member.
    ''' </summary>
    Public Property RapportoAS() As Decimal
        Get
            Return Me.rapportoASField
        End Get
        Set
            Me.rapportoASField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RapportoASSpecified() As Boolean
        Get
            Return Me.rapportoASFieldSpecified
        End Get
        Set
            Me.rapportoASFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Eptotrinn and EptotNc are stored next to Eptot, and no sum or difference is kept among them.
    ''' For example, Eptot 100 with Eptotrinn 30 does not make EptotNc 70 unless the caller sets it.
    ''' </summary>
    Public Property Eptotrinn() As Decimal
        Get
            Return Me.eptotrinnField
        End Get
        Set
            Me.eptotrinnField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property EptotrinnSpecified() As Boolean
        Get
            Return Me.eptotrinnFieldSpecified
        End Get
        Set
            Me.eptotrinnFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' IndiceEmissioneCO2 uses the same invariant formatting as the other Decimals. Incoming text
    ''' with a thousands separator, such as 1,234.5, fails to parse on read.
    ''' </summary>
    Public Property IndiceEmissioneCO2() As Decimal
        Get
            Return Me.indiceEmissioneCO2Field
        End Get
        Set
            Me.indiceEmissioneCO2Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IndiceEmissioneCO2Specified() As Boolean
        Get
            Return Me.indiceEmissioneCO2FieldSpecified
        End Get
        Set
            Me.indiceEmissioneCO2FieldSpecified = value
        End Set
    End Property
    
    Public Property EptotNc() As Decimal
        Get
            Return Me.eptotNcField
        End Get
        Set
            Me.eptotNcField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property EptotNcSpecified() As Boolean
        Get
            Return Me.eptotNcFieldSpecified
        End Get
        Set
            Me.eptotNcFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' DatoCatastale is written as one DatoCatastale element per array item, placed directly inside
    ''' this element with no wrapper, so two items give two consecutive DatoCatastale elements. The
    ''' getter returns the stored array itself: replacing an item in it changes this record, while
    ''' adding items needs a new array passed to the setter.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("DatoCatastale")>  _
    Public Property DatoCatastale() As Cert2016CertificatoDatoCatastale()
        Get
            Return Me.datoCatastaleField
        End Get
        Set
            Me.datoCatastaleField = value
        End Set
    End Property
    
    ''' <summary>
    ''' TecnicoQualificato uses the same unwrapped repetition. An array with no items writes
    ''' nothing, just as Nothing does.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("TecnicoQualificato")>  _
    Public Property TecnicoQualificato() As Cert2016CertificatoTecnicoQualificato()
        Get
            Return Me.tecnicoQualificatoField
        End Get
        Set
            Me.tecnicoQualificatoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' InterventoMigliorativo and InterventoMigliorativoTotale are separate arrays of separate
    ''' types, and no total here is computed from the individual items.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("InterventoMigliorativo")>  _
    Public Property InterventoMigliorativo() As Cert2016CertificatoInterventoMigliorativo()
        Get
            Return Me.interventoMigliorativoField
        End Get
        Set
            Me.interventoMigliorativoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Proprietari elements are read back into this array in document order. The single
    ''' Proprietario string earlier is not filled from them.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Proprietari")>  _
    Public Property Proprietari() As Cert2016CertificatoProprietari()
        Get
            Return Me.proprietariField
        End Get
        Set
            Me.proprietariField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("InterventoMigliorativoTotale")>  _
    Public Property InterventoMigliorativoTotale() As Cert2016CertificatoInterventoMigliorativoTotale()
        Get
            Return Me.interventoMigliorativoTotaleField
        End Get
        Set
            Me.interventoMigliorativoTotaleField = value
        End Set
    End Property
    
    ''' <summary>
    ''' SistemaEdificioImpianto is declared last, so the serializer, which writes members in
    ''' declaration order, places its repeated elements after every other child element of this
    ''' record.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("SistemaEdificioImpianto")>  _
    Public Property SistemaEdificioImpianto() As Cert2016CertificatoSistemaEdificioImpianto()
        Get
            Return Me.sistemaEdificioImpiantoField
        End Get
        Set
            Me.sistemaEdificioImpiantoField = value
        End Set
    End Property
End Class

End Namespace
