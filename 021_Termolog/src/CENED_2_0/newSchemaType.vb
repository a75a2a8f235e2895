' Three plain data classes map XML from the datiCalcolo namespace to objects and back through
' XmlSerializer. motivazioniType carries Boolean reason flags, datiEdificioType carries building,
' cadastral and certificate data plus nested child elements, and interventoType is one item of
' datiEdificioType.interventiPost1976. Almost every scalar is an XML attribute, and each
' value-type attribute has an XmlIgnore'd Specified partner that decides whether it is written and
' records whether it was read. Strings, arrays and nested objects have no partner, so Nothing
' leaves them out. No range, consistency or cross-field check is made in these classes.
Imports System.Xml.Serialization

Namespace CENED_2_0
''' <summary>
''' Flags that each become one attribute; every flag has its own Specified partner except the
''' free-text description. XmlType places the type in the datiCalcolo namespace, so a document must
''' use that namespace to match it. Serializable also permits runtime serialization,
''' DebuggerStepThrough makes the debugger step over these trivial accessors, and
''' DesignerCategory("code") opens the file as code rather than in a designer.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class motivazioniType
    
    ''' <summary>
    ''' Defaults to False. Reading a document without the attribute also leaves False, so this value
    ''' alone cannot tell an absent attribute from one written as false; its Specified partner can.
    ''' </summary>
    Private motivazioneNuovaCostruzioneField As Boolean
    
    ''' <summary>
    ''' False on a new object, so motivazioneNuovaCostruzione is left out of the XML until a caller
    ''' sets this True. The serializer sets it True on reading when the attribute is present.
    ''' </summary>
    Private motivazioneNuovaCostruzioneFieldSpecified As Boolean
    
    Private motivazionePassaggioProprietaField As Boolean
    
    Private motivazionePassaggioProprietaFieldSpecified As Boolean
    
    Private motivazioneLocazioneField As Boolean
    
    Private motivazioneLocazioneFieldSpecified As Boolean
    
    Private motivazioneRistrutturazioneField As Boolean
    
    Private motivazioneRistrutturazioneFieldSpecified As Boolean
    
    Private motivazioneRiqualificazioneField As Boolean
    
    Private motivazioneRiqualificazioneFieldSpecified As Boolean
    
    Private motivazioneRicostruzioneField As Boolean
    
    Private motivazioneRicostruzioneFieldSpecified As Boolean
    
    Private motivazioneAmpliamentoVolumeField As Boolean
    
    Private motivazioneAmpliamentoVolumeFieldSpecified As Boolean
    
    Private motivazioneRecuperoField As Boolean
    
    Private motivazioneRecuperoFieldSpecified As Boolean
    
    Private motivazioneRistrutturazioneImpiantoField As Boolean
    
    Private motivazioneRistrutturazioneImpiantoFieldSpecified As Boolean
    
    Private motivazioneSostituzioneGeneratoreField As Boolean
    
    Private motivazioneSostituzioneGeneratoreFieldSpecified As Boolean
    
    Private motivazioneIncentiviField As Boolean
    
    Private motivazioneIncentiviFieldSpecified As Boolean
    
    Private motivazioneServizioEnergiaField As Boolean
    
    Private motivazioneServizioEnergiaFieldSpecified As Boolean
    
    Private motivazioneImpiantoPublicoField As Boolean
    
    Private motivazioneImpiantoPublicoFieldSpecified As Boolean
    
    ''' <summary>
    ''' Separate storage from motivazioneImpiantoPublicoField above; the two spellings never share a
    ''' value.
    ''' </summary>
    Private motivazioneImpiantoPubblicoField As Boolean
    
    Private motivazioneImpiantoPubblicoFieldSpecified As Boolean
    
    Private motivazioneApeVolontarioField As Boolean
    
    Private motivazioneApeVolontarioFieldSpecified As Boolean
    
    Private motivazioneCommercialeField As Boolean
    
    Private motivazioneCommercialeFieldSpecified As Boolean
    
    Private motivazioneAltroField As Boolean
    
    Private motivazioneAltroFieldSpecified As Boolean
    
    ''' <summary>
    ''' Plain String with no Specified partner, since Nothing already marks it as absent.
    ''' </summary>
    Private motivazioneDescrizioneAltroField As String
    
    Private motivazioneSuperbonusAnteField As Boolean
    
    Private motivazioneSuperbonusAnteFieldSpecified As Boolean
    
    Private motivazioneSuperbonusPostField As Boolean
    
    Private motivazioneSuperbonusPostFieldSpecified As Boolean
    
    ''' <summary>
    ''' Written as an attribute named after the property, in lowercase true or false. On reading,
    ''' XmlConvert also accepts 1 and 0, so motivazioneNuovaCostruzione="1" reads as True and is
    ''' written back as "true". Renaming the property renames the attribute and stops existing files
    ''' from matching, unless XmlAttribute is given an explicit name.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneNuovaCostruzione() As Boolean
        Get
            Return Me.motivazioneNuovaCostruzioneField
        End Get
        Set
            Me.motivazioneNuovaCostruzioneField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlSerializer recognizes the name pattern property plus Specified. On writing, it emits the
    ''' attribute only while this is True. On reading, it sets this True when the attribute was
    ''' found. XmlIgnore keeps the flag itself out of the XML. Example: setting
    ''' motivazioneNuovaCostruzione to True but leaving this False writes nothing, and a reread
    ''' object shows False with the flag False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneNuovaCostruzioneSpecified() As Boolean
        Get
            Return Me.motivazioneNuovaCostruzioneFieldSpecified
        End Get
        Set
            Me.motivazioneNuovaCostruzioneFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same scheme as motivazioneNuovaCostruzione: the value only reaches the XML when
    ''' motivazionePassaggioProprietaSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazionePassaggioProprieta() As Boolean
        Get
            Return Me.motivazionePassaggioProprietaField
        End Get
        Set
            Me.motivazionePassaggioProprietaField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Must be set True together with the value. Otherwise a True motivazionePassaggioProprieta is
    ''' silently dropped on writing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazionePassaggioProprietaSpecified() As Boolean
        Get
            Return Me.motivazionePassaggioProprietaFieldSpecified
        End Get
        Set
            Me.motivazionePassaggioProprietaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Independent of every other reason flag; nothing here limits how many reasons may be True at
    ''' once.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneLocazione() As Boolean
        Get
            Return Me.motivazioneLocazioneField
        End Get
        Set
            Me.motivazioneLocazioneField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Set True by the serializer only when motivazioneLocazione is present in the input, whatever
    ''' its value.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneLocazioneSpecified() As Boolean
        Get
            Return Me.motivazioneLocazioneFieldSpecified
        End Get
        Set
            Me.motivazioneLocazioneFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Distinct attribute from motivazioneRistrutturazioneImpianto further down; each has its own
    ''' value and flag.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneRistrutturazione() As Boolean
        Get
            Return Me.motivazioneRistrutturazioneField
        End Get
        Set
            Me.motivazioneRistrutturazioneField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Pairs with motivazioneRistrutturazione by the Specified naming pattern. Renaming only one of
    ''' the two breaks the pairing, and the attribute is then always written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneRistrutturazioneSpecified() As Boolean
        Get
            Return Me.motivazioneRistrutturazioneFieldSpecified
        End Get
        Set
            Me.motivazioneRistrutturazioneFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only while motivazioneRiqualificazioneSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneRiqualificazione() As Boolean
        Get
            Return Me.motivazioneRiqualificazioneField
        End Get
        Set
            Me.motivazioneRiqualificazioneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneRiqualificazioneSpecified() As Boolean
        Get
            Return Me.motivazioneRiqualificazioneFieldSpecified
        End Get
        Set
            Me.motivazioneRiqualificazioneFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Follows the same value-plus-flag pattern; False written with its flag True still appears as
    ''' motivazioneRicostruzione="false".
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneRicostruzione() As Boolean
        Get
            Return Me.motivazioneRicostruzioneField
        End Get
        Set
            Me.motivazioneRicostruzioneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneRicostruzioneSpecified() As Boolean
        Get
            Return Me.motivazioneRicostruzioneFieldSpecified
        End Get
        Set
            Me.motivazioneRicostruzioneFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only while motivazioneAmpliamentoVolumeSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneAmpliamentoVolume() As Boolean
        Get
            Return Me.motivazioneAmpliamentoVolumeField
        End Get
        Set
            Me.motivazioneAmpliamentoVolumeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneAmpliamentoVolumeSpecified() As Boolean
        Get
            Return Me.motivazioneAmpliamentoVolumeFieldSpecified
        End Get
        Set
            Me.motivazioneAmpliamentoVolumeFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only while motivazioneRecuperoSpecified is True. A reread object keeps both the
    ''' value and the flag as they were found in the input.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneRecupero() As Boolean
        Get
            Return Me.motivazioneRecuperoField
        End Get
        Set
            Me.motivazioneRecuperoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneRecuperoSpecified() As Boolean
        Get
            Return Me.motivazioneRecuperoFieldSpecified
        End Get
        Set
            Me.motivazioneRecuperoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Separate from motivazioneRistrutturazione; setting one leaves the other untouched.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneRistrutturazioneImpianto() As Boolean
        Get
            Return Me.motivazioneRistrutturazioneImpiantoField
        End Get
        Set
            Me.motivazioneRistrutturazioneImpiantoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneRistrutturazioneImpiantoSpecified() As Boolean
        Get
            Return Me.motivazioneRistrutturazioneImpiantoFieldSpecified
        End Get
        Set
            Me.motivazioneRistrutturazioneImpiantoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only while motivazioneSostituzioneGeneratoreSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneSostituzioneGeneratore() As Boolean
        Get
            Return Me.motivazioneSostituzioneGeneratoreField
        End Get
        Set
            Me.motivazioneSostituzioneGeneratoreField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneSostituzioneGeneratoreSpecified() As Boolean
        Get
            Return Me.motivazioneSostituzioneGeneratoreFieldSpecified
        End Get
        Set
            Me.motivazioneSostituzioneGeneratoreFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only while motivazioneIncentiviSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneIncentivi() As Boolean
        Get
            Return Me.motivazioneIncentiviField
        End Get
        Set
            Me.motivazioneIncentiviField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneIncentiviSpecified() As Boolean
        Get
            Return Me.motivazioneIncentiviFieldSpecified
        End Get
        Set
            Me.motivazioneIncentiviFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only while motivazioneServizioEnergiaSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneServizioEnergia() As Boolean
        Get
            Return Me.motivazioneServizioEnergiaField
        End Get
        Set
            Me.motivazioneServizioEnergiaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneServizioEnergiaSpecified() As Boolean
        Get
            Return Me.motivazioneServizioEnergiaFieldSpecified
        End Get
        Set
            Me.motivazioneServizioEnergiaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Becomes the attribute motivazioneImpiantoPublico, which is distinct from
    ''' motivazioneImpiantoPubblico below. Neither property reads or sets the other, so a document
    ''' that carries only one spelling leaves the other False and unspecified.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneImpiantoPublico() As Boolean
        Get
            Return Me.motivazioneImpiantoPublicoField
        End Get
        Set
            Me.motivazioneImpiantoPublicoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneImpiantoPublicoSpecified() As Boolean
        Get
            Return Me.motivazioneImpiantoPublicoFieldSpecified
        End Get
        Set
            Me.motivazioneImpiantoPublicoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Set and flag this one on its own; it is not kept in step with motivazioneImpiantoPublico.
    ''' Renaming either property would change which attribute the serializer reads.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneImpiantoPubblico() As Boolean
        Get
            Return Me.motivazioneImpiantoPubblicoField
        End Get
        Set
            Me.motivazioneImpiantoPubblicoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneImpiantoPubblicoSpecified() As Boolean
        Get
            Return Me.motivazioneImpiantoPubblicoFieldSpecified
        End Get
        Set
            Me.motivazioneImpiantoPubblicoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only while motivazioneApeVolontarioSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneApeVolontario() As Boolean
        Get
            Return Me.motivazioneApeVolontarioField
        End Get
        Set
            Me.motivazioneApeVolontarioField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneApeVolontarioSpecified() As Boolean
        Get
            Return Me.motivazioneApeVolontarioFieldSpecified
        End Get
        Set
            Me.motivazioneApeVolontarioFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only while motivazioneCommercialeSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneCommerciale() As Boolean
        Get
            Return Me.motivazioneCommercialeField
        End Get
        Set
            Me.motivazioneCommercialeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneCommercialeSpecified() As Boolean
        Get
            Return Me.motivazioneCommercialeFieldSpecified
        End Get
        Set
            Me.motivazioneCommercialeFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Nothing in this class ties this flag to motivazioneDescrizioneAltro, so either one can be
    ''' written without the other.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneAltro() As Boolean
        Get
            Return Me.motivazioneAltroField
        End Get
        Set
            Me.motivazioneAltroField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneAltroSpecified() As Boolean
        Get
            Return Me.motivazioneAltroFieldSpecified
        End Get
        Set
            Me.motivazioneAltroFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Reference type, so there is no Specified partner. Nothing omits the attribute, while an
    ''' empty string writes it with no text. A document without the attribute reads back as Nothing,
    ''' not as an empty string.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneDescrizioneAltro() As String
        Get
            Return Me.motivazioneDescrizioneAltroField
        End Get
        Set
            Me.motivazioneDescrizioneAltroField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Independent of motivazioneSuperbonusPost; the class allows both to be True at once.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneSuperbonusAnte() As Boolean
        Get
            Return Me.motivazioneSuperbonusAnteField
        End Get
        Set
            Me.motivazioneSuperbonusAnteField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneSuperbonusAnteSpecified() As Boolean
        Get
            Return Me.motivazioneSuperbonusAnteFieldSpecified
        End Get
        Set
            Me.motivazioneSuperbonusAnteFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only while motivazioneSuperbonusPostSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motivazioneSuperbonusPost() As Boolean
        Get
            Return Me.motivazioneSuperbonusPostField
        End Get
        Set
            Me.motivazioneSuperbonusPostField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property motivazioneSuperbonusPostSpecified() As Boolean
        Get
            Return Me.motivazioneSuperbonusPostFieldSpecified
        End Get
        Set
            Me.motivazioneSuperbonusPostFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Building data in the datiCalcolo namespace. Six properties are child elements (two wrapped lists
''' and four nested objects); all the rest are attributes. XmlSerializer writes child elements in
''' declaration order, so the order of interventiPost1976, note, ambientiConfinanti, subalterni,
''' impianti and sopralluoghi fixes their order in the output. Moving those properties changes the
''' element order in the XML.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class datiEdificioType
    
    ''' <summary>
    ''' Nothing means the interventiPost1976 wrapper element is absent altogether.
    ''' </summary>
    Private interventiPost1976Field() As interventoType
    
    Private noteField As datiEdificioTypeNote
    
    Private ambientiConfinantiField As datiEdificioTypeAmbientiConfinanti
    
    Private subalterniField As datiEdificioTypeSubalterni
    
    Private impiantiField As datiEdificioTypeImpianti
    
    Private sopralluoghiField() As sopralluogoType
    
    ''' <summary>
    ''' Held as text even though the XML type is integer; see the property.
    ''' </summary>
    Private annoCostruzioneField As String
    
    Private tipoAceField As Integer
    
    Private tipoAceFieldSpecified As Boolean
    
    Private numeroPianiField As Integer
    
    Private numeroPianiFieldSpecified As Boolean
    
    Private centroStoricoField As Boolean
    
    Private centroStoricoFieldSpecified As Boolean
    
    ''' <summary>
    ''' Defaults to Date.MinValue. Only dataRilascioCertificatoSpecified decides whether the value
    ''' appears in the XML.
    ''' </summary>
    Private dataRilascioCertificatoField As Date
    
    Private dataRilascioCertificatoFieldSpecified As Boolean
    
    Private dataScadenzaCertificatoField As Date
    
    Private dataScadenzaCertificatoFieldSpecified As Boolean
    
    Private numeroCertificatoField As Integer
    
    Private numeroCertificatoFieldSpecified As Boolean
    
    Private larghezzaMassimaField As Double
    
    Private larghezzaMassimaFieldSpecified As Boolean
    
    Private profonditaMassimaField As Double
    
    Private profonditaMassimaFieldSpecified As Boolean
    
    Private numeroPianiReteDistribuzioneField As Integer
    
    Private numeroPianiReteDistribuzioneFieldSpecified As Boolean
    
    Private altezzaInterpianoField As Double
    
    Private altezzaInterpianoFieldSpecified As Boolean
    
    Private illuminazioneEsternaSistemaRiduzioneFlussoLuminosoField As Boolean
    
    Private illuminazioneEsternaSistemaRiduzioneFlussoLuminosoFieldSpecified As Boolean
    
    Private facciataVetrataDoppiaPelleField As Boolean
    
    Private facciataVetrataDoppiaPelleFieldSpecified As Boolean
    
    Private taoGDFField As Double
    
    Private taoGDFFieldSpecified As Boolean
    
    Private kGDF1Field As Double
    
    Private kGDF1FieldSpecified As Boolean
    
    Private wIllEstField As Double
    
    Private wIllEstFieldSpecified As Boolean
    
    Private tipoEdificioField As Integer
    
    Private tipoEdificioFieldSpecified As Boolean
    
    Private tipoPermeabilitaEdificioField As Integer
    
    Private tipoPermeabilitaEdificioFieldSpecified As Boolean
    
    Private tipoSchermaturaEdificioField As Integer
    
    Private tipoSchermaturaEdificioFieldSpecified As Boolean
    
    Private provinciaField As String
    
    Private comuneField As String
    
    Private provinciaCatastaleField As String
    
    Private comuneCatastaleField As String
    
    Private sezioneAmministrativaField As String
    
    Private sezioneUrbanaField As String
    
    Private foglioField As String
    
    Private particellaField As String
    
    ''' <summary>
    ''' Stored apart from sopralluoghiField; nothing here keeps this count equal to the array
    ''' length.
    ''' </summary>
    Private numeroSopralluoghiField As Integer
    
    Private numeroSopralluoghiFieldSpecified As Boolean
    
    Private usoDatiProgettoField As Boolean
    
    Private usoDatiProgettoFieldSpecified As Boolean
    
    Private pianoField As String
    
    Private coordinateGisField As String
    
    Private internoEdificioField As String
    
    Private indirizzoField As String
    
    Private civicoField As String
    
    ''' <summary>
    ''' Double attribute with its own Specified partner, like the two factors that follow.
    ''' </summary>
    Private f_p_ren_thField As Double
    
    Private f_p_ren_thFieldSpecified As Boolean
    
    Private f_p_nren_thField As Double
    
    Private f_p_nren_thFieldSpecified As Boolean
    
    Private f_em_fuel_thField As Double
    
    Private f_em_fuel_thFieldSpecified As Boolean
    
    Private destinazioneResidenzialeField As Boolean
    
    Private destinazioneResidenzialeFieldSpecified As Boolean
    
    Private destinazioneNonResidenzialeField As Boolean
    
    Private destinazioneNonResidenzialeFieldSpecified As Boolean
    
    ''' <summary>
    ''' XmlArrayItem makes this a wrapper element named interventiPost1976 with one intervento child
    ''' per entry, in array order. Because IsNullable is false, a Nothing entry is skipped on
    ''' writing instead of being written as nil. A Nothing array omits the wrapper. An empty array
    ''' writes an empty wrapper, which reads back as an empty array rather than Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("intervento", IsNullable:=false)>  _
    Public Property interventiPost1976() As interventoType()
        Get
            Return Me.interventiPost1976Field
        End Get
        Set
            Me.interventiPost1976Field = value
        End Set
    End Property
    
    ''' <summary>
    ''' Carries no XML attribute, so it is a child element named note. Nothing omits the element,
    ''' and a document without it reads back as Nothing.
    ''' </summary>
    Public Property note() As datiEdificioTypeNote
        Get
            Return Me.noteField
        End Get
        Set
            Me.noteField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Child element written after note and before subalterni; Nothing leaves it out.
    ''' </summary>
    Public Property ambientiConfinanti() As datiEdificioTypeAmbientiConfinanti
        Get
            Return Me.ambientiConfinantiField
        End Get
        Set
            Me.ambientiConfinantiField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Child element written after ambientiConfinanti; Nothing leaves it out.
    ''' </summary>
    Public Property subalterni() As datiEdificioTypeSubalterni
        Get
            Return Me.subalterniField
        End Get
        Set
            Me.subalterniField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Child element written after subalterni and before the sopralluoghi list; Nothing leaves it
    ''' out.
    ''' </summary>
    Public Property impianti() As datiEdificioTypeImpianti
        Get
            Return Me.impiantiField
        End Get
        Set
            Me.impiantiField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same wrapper scheme as interventiPost1976, with sopralluogo items. Nothing entries are
    ''' skipped, and a Nothing array omits the wrapper. Its length is not compared with
    ''' numeroSopralluoghi.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("sopralluogo", IsNullable:=false)>  _
    Public Property sopralluoghi() As sopralluogoType()
        Get
            Return Me.sopralluoghiField
        End Get
        Set
            Me.sopralluoghiField = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataType integer keeps the XML type as xs:integer, which has no fixed range, so the value is
    ''' held as a String instead of an Integer. There is no Specified partner: Nothing omits the
    ''' attribute. No numeric check is made in this class.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
    Public Property annoCostruzione() As String
        Get
            Return Me.annoCostruzioneField
        End Get
        Set
            Me.annoCostruzioneField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Integer code with no range check here. Zero is both the default and a writable value, so
    ''' only tipoAceSpecified shows whether a value was given.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoAce() As Integer
        Get
            Return Me.tipoAceField
        End Get
        Set
            Me.tipoAceField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoAceSpecified() As Boolean
        Get
            Return Me.tipoAceFieldSpecified
        End Get
        Set
            Me.tipoAceFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Int32 attribute. A document value beyond 2147483647, such as 3000000000, makes the whole
    ''' deserialization fail, not just this field.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property numeroPiani() As Integer
        Get
            Return Me.numeroPianiField
        End Get
        Set
            Me.numeroPianiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property numeroPianiSpecified() As Boolean
        Get
            Return Me.numeroPianiFieldSpecified
        End Get
        Set
            Me.numeroPianiFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as true or false only while centroStoricoSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property centroStorico() As Boolean
        Get
            Return Me.centroStoricoField
        End Get
        Set
            Me.centroStoricoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property centroStoricoSpecified() As Boolean
        Get
            Return Me.centroStoricoFieldSpecified
        End Get
        Set
            Me.centroStoricoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataType date writes only the calendar part, in year-month-day form. Any time of day is
    ''' dropped, so a reread value always has midnight as its time. Input that is not a valid date
    ''' fails deserialization.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")>  _
    Public Property dataRilascioCertificato() As Date
        Get
            Return Me.dataRilascioCertificatoField
        End Get
        Set
            Me.dataRilascioCertificatoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dataRilascioCertificatoSpecified() As Boolean
        Get
            Return Me.dataRilascioCertificatoFieldSpecified
        End Get
        Set
            Me.dataRilascioCertificatoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Handled like dataRilascioCertificato. No check here that it falls after the issue date.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")>  _
    Public Property dataScadenzaCertificato() As Date
        Get
            Return Me.dataScadenzaCertificatoField
        End Get
        Set
            Me.dataScadenzaCertificatoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dataScadenzaCertificatoSpecified() As Boolean
        Get
            Return Me.dataScadenzaCertificatoFieldSpecified
        End Get
        Set
            Me.dataScadenzaCertificatoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Zero is a writable value, so numeroCertificatoSpecified, not the number, tells whether one
    ''' was set.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property numeroCertificato() As Integer
        Get
            Return Me.numeroCertificatoField
        End Get
        Set
            Me.numeroCertificatoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property numeroCertificatoSpecified() As Boolean
        Get
            Return Me.numeroCertificatoFieldSpecified
        End Get
        Set
            Me.numeroCertificatoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Doubles are written with XmlConvert, which is culture-invariant: 2.5 becomes "2.5" even on a
    ''' machine whose locale uses a decimal comma. PositiveInfinity becomes "INF" and NaN becomes
    ''' "NaN".
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property larghezzaMassima() As Double
        Get
            Return Me.larghezzaMassimaField
        End Get
        Set
            Me.larghezzaMassimaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property larghezzaMassimaSpecified() As Boolean
        Get
            Return Me.larghezzaMassimaFieldSpecified
        End Get
        Set
            Me.larghezzaMassimaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same Double handling as larghezzaMassima, and written only while profonditaMassimaSpecified
    ''' is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property profonditaMassima() As Double
        Get
            Return Me.profonditaMassimaField
        End Get
        Set
            Me.profonditaMassimaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property profonditaMassimaSpecified() As Boolean
        Get
            Return Me.profonditaMassimaFieldSpecified
        End Get
        Set
            Me.profonditaMassimaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Separate from numeroPiani; the class does not compare the two counts.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property numeroPianiReteDistribuzione() As Integer
        Get
            Return Me.numeroPianiReteDistribuzioneField
        End Get
        Set
            Me.numeroPianiReteDistribuzioneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property numeroPianiReteDistribuzioneSpecified() As Boolean
        Get
            Return Me.numeroPianiReteDistribuzioneFieldSpecified
        End Get
        Set
            Me.numeroPianiReteDistribuzioneFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Double with a Specified partner; 0.0 with the flag True is written as "0".
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property altezzaInterpiano() As Double
        Get
            Return Me.altezzaInterpianoField
        End Get
        Set
            Me.altezzaInterpianoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property altezzaInterpianoSpecified() As Boolean
        Get
            Return Me.altezzaInterpianoFieldSpecified
        End Get
        Set
            Me.altezzaInterpianoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only while illuminazioneEsternaSistemaRiduzioneFlussoLuminosoSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property illuminazioneEsternaSistemaRiduzioneFlussoLuminoso() As Boolean
        Get
            Return Me.illuminazioneEsternaSistemaRiduzioneFlussoLuminosoField
        End Get
        Set
            Me.illuminazioneEsternaSistemaRiduzioneFlussoLuminosoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property illuminazioneEsternaSistemaRiduzioneFlussoLuminosoSpecified() As Boolean
        Get
            Return Me.illuminazioneEsternaSistemaRiduzioneFlussoLuminosoFieldSpecified
        End Get
        Set
            Me.illuminazioneEsternaSistemaRiduzioneFlussoLuminosoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only while facciataVetrataDoppiaPelleSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property facciataVetrataDoppiaPelle() As Boolean
        Get
            Return Me.facciataVetrataDoppiaPelleField
        End Get
        Set
            Me.facciataVetrataDoppiaPelleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property facciataVetrataDoppiaPelleSpecified() As Boolean
        Get
            Return Me.facciataVetrataDoppiaPelleFieldSpecified
        End Get
        Set
            Me.facciataVetrataDoppiaPelleFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Double attribute named exactly taoGDF. Its XML name follows the property name letter for
    ''' letter, including case.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property taoGDF() As Double
        Get
            Return Me.taoGDFField
        End Get
        Set
            Me.taoGDFField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property taoGDFSpecified() As Boolean
        Get
            Return Me.taoGDFFieldSpecified
        End Get
        Set
            Me.taoGDFFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Double attribute named kGDF1, written only while kGDF1Specified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property kGDF1() As Double
        Get
            Return Me.kGDF1Field
        End Get
        Set
            Me.kGDF1Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property kGDF1Specified() As Boolean
        Get
            Return Me.kGDF1FieldSpecified
        End Get
        Set
            Me.kGDF1FieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Double attribute named wIllEst, written only while wIllEstSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wIllEst() As Double
        Get
            Return Me.wIllEstField
        End Get
        Set
            Me.wIllEstField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wIllEstSpecified() As Boolean
        Get
            Return Me.wIllEstFieldSpecified
        End Get
        Set
            Me.wIllEstFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Integer code with no range check here; only tipoEdificioSpecified marks it as given.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoEdificio() As Integer
        Get
            Return Me.tipoEdificioField
        End Get
        Set
            Me.tipoEdificioField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoEdificioSpecified() As Boolean
        Get
            Return Me.tipoEdificioFieldSpecified
        End Get
        Set
            Me.tipoEdificioFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Integer code, written only while tipoPermeabilitaEdificioSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoPermeabilitaEdificio() As Integer
        Get
            Return Me.tipoPermeabilitaEdificioField
        End Get
        Set
            Me.tipoPermeabilitaEdificioField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoPermeabilitaEdificioSpecified() As Boolean
        Get
            Return Me.tipoPermeabilitaEdificioFieldSpecified
        End Get
        Set
            Me.tipoPermeabilitaEdificioFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Integer code, written only while tipoSchermaturaEdificioSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoSchermaturaEdificio() As Integer
        Get
            Return Me.tipoSchermaturaEdificioField
        End Get
        Set
            Me.tipoSchermaturaEdificioField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoSchermaturaEdificioSpecified() As Boolean
        Get
            Return Me.tipoSchermaturaEdificioFieldSpecified
        End Get
        Set
            Me.tipoSchermaturaEdificioFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' String attributes here and through particella have no Specified partner. Nothing omits the
    ''' attribute, and an empty string writes it with an empty value. No format is enforced on these
    ''' texts.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property provincia() As String
        Get
            Return Me.provinciaField
        End Get
        Set
            Me.provinciaField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Stored apart from comuneCatastale; nothing here keeps the two consistent.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property comune() As String
        Get
            Return Me.comuneField
        End Get
        Set
            Me.comuneField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Free text, separate from provincia.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property provinciaCatastale() As String
        Get
            Return Me.provinciaCatastaleField
        End Get
        Set
            Me.provinciaCatastaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property comuneCatastale() As String
        Get
            Return Me.comuneCatastaleField
        End Get
        Set
            Me.comuneCatastaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property sezioneAmministrativa() As String
        Get
            Return Me.sezioneAmministrativaField
        End Get
        Set
            Me.sezioneAmministrativaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property sezioneUrbana() As String
        Get
            Return Me.sezioneUrbanaField
        End Get
        Set
            Me.sezioneUrbanaField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Kept as a String, so leading zeros or letters survive unchanged.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property foglio() As String
        Get
            Return Me.foglioField
        End Get
        Set
            Me.foglioField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Kept as a String, for the same reason as foglio.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property particella() As String
        Get
            Return Me.particellaField
        End Get
        Set
            Me.particellaField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only while numeroSopralluoghiSpecified is True, and never derived from the
    ''' sopralluoghi array.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property numeroSopralluoghi() As Integer
        Get
            Return Me.numeroSopralluoghiField
        End Get
        Set
            Me.numeroSopralluoghiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property numeroSopralluoghiSpecified() As Boolean
        Get
            Return Me.numeroSopralluoghiFieldSpecified
        End Get
        Set
            Me.numeroSopralluoghiFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only while usoDatiProgettoSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property usoDatiProgetto() As Boolean
        Get
            Return Me.usoDatiProgettoField
        End Get
        Set
            Me.usoDatiProgettoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property usoDatiProgettoSpecified() As Boolean
        Get
            Return Me.usoDatiProgettoFieldSpecified
        End Get
        Set
            Me.usoDatiProgettoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' String rather than a number, so any text is accepted and written as it is.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property piano() As String
        Get
            Return Me.pianoField
        End Get
        Set
            Me.pianoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' A single text attribute; any inner structure is not parsed here.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property coordinateGis() As String
        Get
            Return Me.coordinateGisField
        End Get
        Set
            Me.coordinateGisField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property internoEdificio() As String
        Get
            Return Me.internoEdificioField
        End Get
        Set
            Me.internoEdificioField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Free text with no Specified partner; Nothing omits it.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property indirizzo() As String
        Get
            Return Me.indirizzoField
        End Get
        Set
            Me.indirizzoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' String, so values that are not purely numeric are kept intact.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property civico() As String
        Get
            Return Me.civicoField
        End Get
        Set
            Me.civicoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Culture-invariant Double, written only while f_p_ren_thSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property f_p_ren_th() As Double
        Get
            Return Me.f_p_ren_thField
        End Get
        Set
            Me.f_p_ren_thField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property f_p_ren_thSpecified() As Boolean
        Get
            Return Me.f_p_ren_thFieldSpecified
        End Get
        Set
            Me.f_p_ren_thFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same handling as f_p_ren_th. Nothing relates the two values in this class.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property f_p_nren_th() As Double
        Get
            Return Me.f_p_nren_thField
        End Get
        Set
            Me.f_p_nren_thField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property f_p_nren_thSpecified() As Boolean
        Get
            Return Me.f_p_nren_thFieldSpecified
        End Get
        Set
            Me.f_p_nren_thFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Culture-invariant Double, written only while f_em_fuel_thSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property f_em_fuel_th() As Double
        Get
            Return Me.f_em_fuel_thField
        End Get
        Set
            Me.f_em_fuel_thField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property f_em_fuel_thSpecified() As Boolean
        Get
            Return Me.f_em_fuel_thFieldSpecified
        End Get
        Set
            Me.f_em_fuel_thFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Independent of destinazioneNonResidenziale; the class allows both to be True or both False.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property destinazioneResidenziale() As Boolean
        Get
            Return Me.destinazioneResidenzialeField
        End Get
        Set
            Me.destinazioneResidenzialeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property destinazioneResidenzialeSpecified() As Boolean
        Get
            Return Me.destinazioneResidenzialeFieldSpecified
        End Get
        Set
            Me.destinazioneResidenzialeFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only while destinazioneNonResidenzialeSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property destinazioneNonResidenziale() As Boolean
        Get
            Return Me.destinazioneNonResidenzialeField
        End Get
        Set
            Me.destinazioneNonResidenzialeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property destinazioneNonResidenzialeSpecified() As Boolean
        Get
            Return Me.destinazioneNonResidenzialeFieldSpecified
        End Get
        Set
            Me.destinazioneNonResidenzialeFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One item of datiEdificioType.interventiPost1976, written as an intervento element whose three
''' values are all attributes. Every property is a String, so there are no Specified partners and a
''' Nothing property is left out.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class interventoType
    
    Private tipoInterventoField As String
    
    Private annoField As String
    
    Private nomeField As String
    
    ''' <summary>
    ''' Free text; no allowed values are enforced here.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoIntervento() As String
        Get
            Return Me.tipoInterventoField
        End Get
        Set
            Me.tipoInterventoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written with XML type xs:integer but held as a String, the same treatment as
    ''' annoCostruzione.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
    Public Property anno() As String
        Get
            Return Me.annoField
        End Get
        Set
            Me.annoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional text; Nothing omits the attribute.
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
End Namespace
