' Plain data holders that XmlSerializer reads from and writes to an XML document. dati is the top
' object: it holds identification strings plus the software, proprietario, responsabile,
' intervento, zona, ace and legge10 parts. ace and legge10 each hold further records, legge10
' nests l10_subalterni and l10_risultati, and l10_dati_zona_termica nests l10_elemento. Every
' accessor stores and returns its value unchanged, with no parsing, defaults or checks, so all
' measures travel as text and any conversion or validation is left to the code that fills or reads
' these objects.
Namespace CENED_1_2

    ''' <summary>
    ''' Carries eph, epw and etc values, each as a Resid and NonResid pair. AnonymousType:=True
    ''' together with an XmlRoot in the empty namespace lets this class be written on its own as a
    ''' root element named l10_risultati. Inside legge10 it instead appears as the child element
    ''' named after the legge10 property. Serializable allows runtime serialization, which works on
    ''' the private *Field names, while XmlSerializer uses the property names, so renaming the two
    ''' kinds of member affects different formats.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class l10_risultati

        ''' <summary>
        ''' Each field starts as Nothing. XmlSerializer leaves a field Nothing when its element is
        ''' missing and omits the element on output when the field is Nothing, so an absent value
        ''' stays distinct from an empty string, which is written as an empty element.
        ''' </summary>
        Private l10_ephResidField As String

        Private l10_ephNonResidField As String

        Private l10_epwResidField As String

        Private l10_epwNonResidField As String

        Private l10_etcResidField As String

        Private l10_etcNonResidField As String

        ''' <summary>
        ''' The getter returns the stored string and the setter keeps the argument exactly as given,
        ''' without trimming or conversion. A value such as "12,5" with a comma stays that text, and
        ''' whoever fills it decides the number format.
        ''' </summary>
        Public Property l10_ephResid() As String
            Get
                Return Me.l10_ephResidField
            End Get
            Set(ByVal value As String)
                Me.l10_ephResidField = value
            End Set
        End Property

        ''' <summary>
        ''' Property names act directly as XML element names because no XmlElement override is
        ''' given. Renaming l10_ephNonResid would change the tag written, and documents using the
        ''' old tag would then load with this value left Nothing.
        ''' </summary>
        Public Property l10_ephNonResid() As String
            Get
                Return Me.l10_ephNonResidField
            End Get
            Set(ByVal value As String)
                Me.l10_ephNonResidField = value
            End Set
        End Property

        Public Property l10_epwResid() As String
            Get
                Return Me.l10_epwResidField
            End Get
            Set(ByVal value As String)
                Me.l10_epwResidField = value
            End Set
        End Property

        Public Property l10_epwNonResid() As String
            Get
                Return Me.l10_epwNonResidField
            End Get
            Set(ByVal value As String)
                Me.l10_epwNonResidField = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing ties a Resid value to its NonResid partner. Either can be set while the other
        ''' stays Nothing, and only the set one is written.
        ''' </summary>
        Public Property l10_etcResid() As String
            Get
                Return Me.l10_etcResidField
            End Get
            Set(ByVal value As String)
                Me.l10_etcResidField = value
            End Set
        End Property

        Public Property l10_etcNonResid() As String
            Get
                Return Me.l10_etcNonResidField
            End Get
            Set(ByVal value As String)
                Me.l10_etcNonResidField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One entry of the l10_elementi list in l10_dati_zona_termica; it can also be serialized alone
    ''' as a root named l10_elemento. DebuggerStepThrough makes the debugger step over these
    ''' accessors, so breakpoints are needed to stop inside them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class l10_elemento

        ''' <summary>
        ''' Kept as text like every other field, so uniqueness or ordering of numbers within a zone
        ''' is not enforced. Duplicate numbers simply load as separate array entries.
        ''' </summary>
        Private l10_numeroField As String

        Private l10_uField As String

        Private l10_ucField As String

        Private l10_uLimField As String

        Private l10_uwSingoloSTField As String

        Private l10_uLimTrasparenteField As String

        Public Property l10_numero() As String
            Get
                Return Me.l10_numeroField
            End Get
            Set(ByVal value As String)
                Me.l10_numeroField = value
            End Set
        End Property

        ''' <summary>
        ''' l10_u, l10_uc and l10_uLim are independent strings. No comparison between them happens
        ''' here, so any check of one against another needs parsing by the caller first.
        ''' </summary>
        Public Property l10_u() As String
            Get
                Return Me.l10_uField
            End Get
            Set(ByVal value As String)
                Me.l10_uField = value
            End Set
        End Property

        Public Property l10_uc() As String
            Get
                Return Me.l10_ucField
            End Get
            Set(ByVal value As String)
                Me.l10_ucField = value
            End Set
        End Property

        Public Property l10_uLim() As String
            Get
                Return Me.l10_uLimField
            End Get
            Set(ByVal value As String)
                Me.l10_uLimField = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other values, this is written only when set. A record with only l10_numero
        ''' filled produces a single child element.
        ''' </summary>
        Public Property l10_uwSingoloST() As String
            Get
                Return Me.l10_uwSingoloSTField
            End Get
            Set(ByVal value As String)
                Me.l10_uwSingoloSTField = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last member of l10_elemento. When rows are built by hand, every property
        ''' left unset is simply absent from that row's XML.
        ''' </summary>
        Public Property l10_uLimTrasparente() As String
            Get
                Return Me.l10_uLimTrasparenteField
            End Get
            Set(ByVal value As String)
                Me.l10_uLimTrasparenteField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One zone record: four scalar strings followed by the nested list of l10_elemento rows.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class l10_dati_zona_termica

        Private l10_cod_zona_termicaField As String

        Private l10_superficieinvolucroField As String

        Private l10_volumelordoField As String

        ''' <summary>
        ''' Stored independently of l10_superficieinvolucro and l10_volumelordo. No member here
        ''' derives one of these three values from the others, so they can disagree if filled
        ''' inconsistently.
        ''' </summary>
        Private l10_rapportosvField As String

        Private l10_elementiField() As l10_elemento

        Public Property l10_cod_zona_termica() As String
            Get
                Return Me.l10_cod_zona_termicaField
            End Get
            Set(ByVal value As String)
                Me.l10_cod_zona_termicaField = value
            End Set
        End Property

        Public Property l10_superficieinvolucro() As String
            Get
                Return Me.l10_superficieinvolucroField
            End Get
            Set(ByVal value As String)
                Me.l10_superficieinvolucroField = value
            End Set
        End Property

        Public Property l10_volumelordo() As String
            Get
                Return Me.l10_volumelordoField
            End Get
            Set(ByVal value As String)
                Me.l10_volumelordoField = value
            End Set
        End Property

        Public Property l10_rapportosv() As String
            Get
                Return Me.l10_rapportosvField
            End Get
            Set(ByVal value As String)
                Me.l10_rapportosvField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlArrayItem wraps the list: an l10_elementi element holds one l10_elemento child per
        ''' entry, so two entries give two children inside one wrapper. An empty array writes an
        ''' empty wrapper, while Nothing writes no wrapper. IsNullable:=False means null entries are
        ''' not written as xsi:nil items.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("l10_elemento", IsNullable:=False)> _
        Public Property l10_elementi() As l10_elemento()
            Get
                ' The getter hands out the stored array itself, so changing an item through the
                ' returned reference changes this object too.
                Return Me.l10_elementiField
            End Get
            Set(ByVal value As l10_elemento())
                Me.l10_elementiField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds four scalar strings plus a repeated l10_dati_subalterno list written without a wrapper
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class l10_subalterni

        Private l10_portata_aria_ricambioField As String

        Private l10_portata_aria_circolanteField As String

        Private l10_rapportoSVResidField As String

        Private l10_rapportoSVNonResidField As String

        ''' <summary>
        ''' Only the XML layout of this array differs from the wrapped lists elsewhere in the file;
        ''' see the attribute on its property.
        ''' </summary>
        Private l10_dati_subalternoField() As l10_dati_subalterno

        Public Property l10_portata_aria_ricambio() As String
            Get
                Return Me.l10_portata_aria_ricambioField
            End Get
            Set(ByVal value As String)
                Me.l10_portata_aria_ricambioField = value
            End Set
        End Property

        Public Property l10_portata_aria_circolante() As String
            Get
                Return Me.l10_portata_aria_circolanteField
            End Get
            Set(ByVal value As String)
                Me.l10_portata_aria_circolanteField = value
            End Set
        End Property

        Public Property l10_rapportoSVResid() As String
            Get
                Return Me.l10_rapportoSVResidField
            End Get
            Set(ByVal value As String)
                Me.l10_rapportoSVResidField = value
            End Set
        End Property

        Public Property l10_rapportoSVNonResid() As String
            Get
                Return Me.l10_rapportoSVNonResidField
            End Get
            Set(ByVal value As String)
                Me.l10_rapportoSVNonResidField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElementAttribute on an array drops the wrapper, so each entry becomes its own
        ''' l10_dati_subalterno element directly inside l10_subalterni. Because an empty array and
        ''' Nothing both produce no elements, an empty array comes back as Nothing after a write and
        ''' read. Switching this to XmlArrayItem would change the layout, and files in the current
        ''' layout would then load with this array left Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("l10_dati_subalterno")> _
        Public Property l10_dati_subalterno() As l10_dati_subalterno()
            Get
                Return Me.l10_dati_subalternoField
            End Get
            Set(ByVal value As l10_dati_subalterno())
                Me.l10_dati_subalternoField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Combines the l10_subalterni block, a wrapped list of l10_dati_ramificazione, the
    ''' l10_risultati block and seven scalar strings. It can also be serialized alone as a root
    ''' named legge10.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class legge10

        ''' <summary>
        ''' A single nested object, not an array: l10_subalterni appears at most once under legge10,
        ''' and it must be created before its members can be set.
        ''' </summary>
        Private l10_subalterniField As l10_subalterni

        Private l10_ramificazioniField() As l10_dati_ramificazione

        Private l10_risultatiField As l10_risultati

        ''' <summary>
        ''' The four eph and acs strings are not linked in code. Pairing a da_rete value with its
        ''' locale value is up to the reader.
        ''' </summary>
        Private l10_fabbisogno_energia_elettrica_da_rete_ephField As String

        Private l10_produzione_energia_elettrica_locale_ephField As String

        Private l10_fabbisogno_energia_elettrica_da_rete_acsField As String

        Private l10_produzione_energia_elettrica_locale_acsField As String

        Private l10_coperturaSTField As String

        Private l10_coperturaFVField As String

        Private l10_rendimento_sottosistema_generazioneField As String

        Public Property l10_subalterni() As l10_subalterni
            Get
                Return Me.l10_subalterniField
            End Get
            Set(ByVal value As l10_subalterni)
                Me.l10_subalterniField = value
            End Set
        End Property

        ''' <summary>
        ''' Wrapped like l10_elementi, so the outer element takes the property name
        ''' l10_ramificazioni and each entry is an l10_dati_ramificazione child. Nothing omits the
        ''' whole block.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("l10_dati_ramificazione", IsNullable:=False)> _
        Public Property l10_ramificazioni() As l10_dati_ramificazione()
            Get
                Return Me.l10_ramificazioniField
            End Get
            Set(ByVal value As l10_dati_ramificazione())
                Me.l10_ramificazioniField = value
            End Set
        End Property

        Public Property l10_risultati() As l10_risultati
            Get
                Return Me.l10_risultatiField
            End Get
            Set(ByVal value As l10_risultati)
                Me.l10_risultatiField = value
            End Set
        End Property

        Public Property l10_fabbisogno_energia_elettrica_da_rete_eph() As String
            Get
                Return Me.l10_fabbisogno_energia_elettrica_da_rete_ephField
            End Get
            Set(ByVal value As String)
                Me.l10_fabbisogno_energia_elettrica_da_rete_ephField = value
            End Set
        End Property

        Public Property l10_produzione_energia_elettrica_locale_eph() As String
            Get
                Return Me.l10_produzione_energia_elettrica_locale_ephField
            End Get
            Set(ByVal value As String)
                Me.l10_produzione_energia_elettrica_locale_ephField = value
            End Set
        End Property

        Public Property l10_fabbisogno_energia_elettrica_da_rete_acs() As String
            Get
                Return Me.l10_fabbisogno_energia_elettrica_da_rete_acsField
            End Get
            Set(ByVal value As String)
                Me.l10_fabbisogno_energia_elettrica_da_rete_acsField = value
            End Set
        End Property

        Public Property l10_produzione_energia_elettrica_locale_acs() As String
            Get
                Return Me.l10_produzione_energia_elettrica_locale_acsField
            End Get
            Set(ByVal value As String)
                Me.l10_produzione_energia_elettrica_locale_acsField = value
            End Set
        End Property

        ''' <summary>
        ''' l10_coperturaST and l10_coperturaFV are plain text with no range check, so any
        ''' percentage or fraction convention is set by whoever fills them.
        ''' </summary>
        Public Property l10_coperturaST() As String
            Get
                Return Me.l10_coperturaSTField
            End Get
            Set(ByVal value As String)
                Me.l10_coperturaSTField = value
            End Set
        End Property

        Public Property l10_coperturaFV() As String
            Get
                Return Me.l10_coperturaFVField
            End Get
            Set(ByVal value As String)
                Me.l10_coperturaFVField = value
            End Set
        End Property

        Public Property l10_rendimento_sottosistema_generazione() As String
            Get
                Return Me.l10_rendimento_sottosistema_generazioneField
            End Get
            Set(ByVal value As String)
                Me.l10_rendimento_sottosistema_generazioneField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Mostly wrapped arrays, each with its own item element name, plus four scalar strings and one
    ''' risultati object. This is a separate type from l10_risultati, and the two are not
    ''' interchangeable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class ace

        Private subalterniField() As dati_subalterno

        Private centrali_combinateField As String

        Private centrali_termicheField() As dati_centrale_termica

        Private sistemi_impiantisticiField() As dati_sistema_impiantistico

        Private ramificazioniField() As dati_ramificazione

        Private associazioni_zone_termicheField() As dati_associazione_zone_termiche

        Private superficie_utile_servita_collettoriField As String

        Private collettori_solariField() As dati_collettore_solare

        Private superficie_utile_servita_pannelliField As String

        ''' <summary>
        ''' The element name is this property name exactly as spelled, so documents must use the
        ''' same spelling or the value loads as Nothing.
        ''' </summary>
        Private esportazione_rete_naevlarixField As String

        Private pannelli_solariField() As dati_pannello_solare

        Private risultatiField As risultati

        Private interventi_migliorativiField() As dati_intervento_migliorativo

        ''' <summary>
        ''' Each array property here follows the same rule. The wrapper takes the property name,
        ''' each item takes the name given in XmlArrayItem, and an unset array leaves out the whole
        ''' wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("dati_subalterno", IsNullable:=False)> _
        Public Property subalterni() As dati_subalterno()
            Get
                Return Me.subalterniField
            End Get
            Set(ByVal value As dati_subalterno())
                Me.subalterniField = value
            End Set
        End Property

        Public Property centrali_combinate() As String
            Get
                Return Me.centrali_combinateField
            End Get
            Set(ByVal value As String)
                Me.centrali_combinateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("dati_centrale_termica", IsNullable:=False)> _
        Public Property centrali_termiche() As dati_centrale_termica()
            Get
                Return Me.centrali_termicheField
            End Get
            Set(ByVal value As dati_centrale_termica())
                Me.centrali_termicheField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("dati_sistema_impiantistico", IsNullable:=False)> _
        Public Property sistemi_impiantistici() As dati_sistema_impiantistico()
            Get
                Return Me.sistemi_impiantisticiField
            End Get
            Set(ByVal value As dati_sistema_impiantistico())
                Me.sistemi_impiantisticiField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("dati_ramificazione", IsNullable:=False)> _
        Public Property ramificazioni() As dati_ramificazione()
            Get
                Return Me.ramificazioniField
            End Get
            Set(ByVal value As dati_ramificazione())
                Me.ramificazioniField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("dati_associazione_zone_termiche", IsNullable:=False)> _
        Public Property associazioni_zone_termiche() As dati_associazione_zone_termiche()
            Get
                Return Me.associazioni_zone_termicheField
            End Get
            Set(ByVal value As dati_associazione_zone_termiche())
                Me.associazioni_zone_termicheField = value
            End Set
        End Property

        Public Property superficie_utile_servita_collettori() As String
            Get
                Return Me.superficie_utile_servita_collettoriField
            End Get
            Set(ByVal value As String)
                Me.superficie_utile_servita_collettoriField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("dati_collettore_solare", IsNullable:=False)> _
        Public Property collettori_solari() As dati_collettore_solare()
            Get
                Return Me.collettori_solariField
            End Get
            Set(ByVal value As dati_collettore_solare())
                Me.collettori_solariField = value
            End Set
        End Property

        Public Property superficie_utile_servita_pannelli() As String
            Get
                Return Me.superficie_utile_servita_pannelliField
            End Get
            Set(ByVal value As String)
                Me.superficie_utile_servita_pannelliField = value
            End Set
        End Property

        Public Property esportazione_rete_naevlarix() As String
            Get
                Return Me.esportazione_rete_naevlarixField
            End Get
            Set(ByVal value As String)
                Me.esportazione_rete_naevlarixField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("dati_pannello_solare", IsNullable:=False)> _
        Public Property pannelli_solari() As dati_pannello_solare()
            Get
                Return Me.pannelli_solariField
            End Get
            Set(ByVal value As dati_pannello_solare())
                Me.pannelli_solariField = value
            End Set
        End Property

        ''' <summary>
        ''' A single nested object: risultati is written as one child element when set and omitted
        ''' when Nothing.
        ''' </summary>
        Public Property risultati() As risultati
            Get
                Return Me.risultatiField
            End Get
            Set(ByVal value As risultati)
                Me.risultatiField = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last member of ace. When ace is written, its arrays and scalars appear under
        ''' it only when set, and empty arrays still produce an empty wrapper element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("dati_intervento_migliorativo", IsNullable:=False)> _
        Public Property interventi_migliorativi() As dati_intervento_migliorativo()
            Get
                Return Me.interventi_migliorativiField
            End Get
            Set(ByVal value As dati_intervento_migliorativo())
                Me.interventi_migliorativiField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Top-level record for the whole document, written as the root element dati in no namespace.
    ''' It holds identification strings, owner and responsible parts, building data, notes, and the
    ''' optional ace and legge10 blocks.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class dati

        Private softwareField As software

        Private cod_certificatoreField As String

        Private rif_proceduraField As String

        Private protocolloField As String

        Private provinciaField As String

        Private comuneField As String

        Private codice_istatField As String

        Private indirizzoField As String

        Private ncivicoField As String

        Private sezione_amministrativaField As String

        Private sezione_urbanaField As String

        Private foglioField As String

        Private particellaField As String

        Private proprietarioField As proprietario

        Private responsabileField As responsabile

        Private tipo_aceField As String

        Private progettista_architettonicoField As String

        Private progettista_impianto_climatizzazioneField As String

        Private direttore_lavoriField As String

        Private costruttoreField As String

        Private anno_di_costruzioneField As String

        Private numero_pianiField As String

        Private interventi_dopo_1976Field() As intervento

        Private calcolo_ponte_termicoField As String

        Private calcolo_ftField As String

        Private calcolo_capacitaField As String

        Private note_involucroField As String

        Private note_impiantiField As String

        Private note_fonti_rinnovabiliField As String

        Private note_specificheField As String

        Private zone_ambiente_circostanteField() As zona

        Private aceField As ace

        Private legge10Field As legge10

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create instances while
        ''' reading. This one only calls the base constructor, so every field, including ace and
        ''' legge10, starts as Nothing and must be assigned a new object before its own members can
        ''' be set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' software, proprietario and responsabile are single nested objects. Each one is omitted
        ''' from the output while it is Nothing.
        ''' </summary>
        Public Property software() As software
            Get
                Return Me.softwareField
            End Get
            Set(ByVal value As software)
                Me.softwareField = value
            End Set
        End Property

        ''' <summary>
        ''' The following identification and location values are plain strings. Codes keep any
        ''' leading zeros exactly as set because nothing converts them to numbers.
        ''' </summary>
        Public Property cod_certificatore() As String
            Get
                Return Me.cod_certificatoreField
            End Get
            Set(ByVal value As String)
                Me.cod_certificatoreField = value
            End Set
        End Property

        Public Property rif_procedura() As String
            Get
                Return Me.rif_proceduraField
            End Get
            Set(ByVal value As String)
                Me.rif_proceduraField = value
            End Set
        End Property

        Public Property protocollo() As String
            Get
                Return Me.protocolloField
            End Get
            Set(ByVal value As String)
                Me.protocolloField = value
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

        Public Property comune() As String
            Get
                Return Me.comuneField
            End Get
            Set(ByVal value As String)
                Me.comuneField = value
            End Set
        End Property

        Public Property codice_istat() As String
            Get
                Return Me.codice_istatField
            End Get
            Set(ByVal value As String)
                Me.codice_istatField = value
            End Set
        End Property

        Public Property indirizzo() As String
            Get
                Return Me.indirizzoField
            End Get
            Set(ByVal value As String)
                Me.indirizzoField = value
            End Set
        End Property

        Public Property ncivico() As String
            Get
                Return Me.ncivicoField
            End Get
            Set(ByVal value As String)
                Me.ncivicoField = value
            End Set
        End Property

        Public Property sezione_amministrativa() As String
            Get
                Return Me.sezione_amministrativaField
            End Get
            Set(ByVal value As String)
                Me.sezione_amministrativaField = value
            End Set
        End Property

        Public Property sezione_urbana() As String
            Get
                Return Me.sezione_urbanaField
            End Get
            Set(ByVal value As String)
                Me.sezione_urbanaField = value
            End Set
        End Property

        Public Property foglio() As String
            Get
                Return Me.foglioField
            End Get
            Set(ByVal value As String)
                Me.foglioField = value
            End Set
        End Property

        Public Property particella() As String
            Get
                Return Me.particellaField
            End Get
            Set(ByVal value As String)
                Me.particellaField = value
            End Set
        End Property

        Public Property proprietario() As proprietario
            Get
                Return Me.proprietarioField
            End Get
            Set(ByVal value As proprietario)
                Me.proprietarioField = value
            End Set
        End Property

        Public Property responsabile() As responsabile
            Get
                Return Me.responsabileField
            End Get
            Set(ByVal value As responsabile)
                Me.responsabileField = value
            End Set
        End Property

        Public Property tipo_ace() As String
            Get
                Return Me.tipo_aceField
            End Get
            Set(ByVal value As String)
                Me.tipo_aceField = value
            End Set
        End Property

        Public Property progettista_architettonico() As String
            Get
                Return Me.progettista_architettonicoField
            End Get
            Set(ByVal value As String)
                Me.progettista_architettonicoField = value
            End Set
        End Property

        Public Property progettista_impianto_climatizzazione() As String
            Get
                Return Me.progettista_impianto_climatizzazioneField
            End Get
            Set(ByVal value As String)
                Me.progettista_impianto_climatizzazioneField = value
            End Set
        End Property

        Public Property direttore_lavori() As String
            Get
                Return Me.direttore_lavoriField
            End Get
            Set(ByVal value As String)
                Me.direttore_lavoriField = value
            End Set
        End Property

        Public Property costruttore() As String
            Get
                Return Me.costruttoreField
            End Get
            Set(ByVal value As String)
                Me.costruttoreField = value
            End Set
        End Property

        ''' <summary>
        ''' The year and floor count are kept as text. A value such as "1975" is never checked or
        ''' parsed here, so numeric comparisons must parse it first.
        ''' </summary>
        Public Property anno_di_costruzione() As String
            Get
                Return Me.anno_di_costruzioneField
            End Get
            Set(ByVal value As String)
                Me.anno_di_costruzioneField = value
            End Set
        End Property

        Public Property numero_piani() As String
            Get
                Return Me.numero_pianiField
            End Get
            Set(ByVal value As String)
                Me.numero_pianiField = value
            End Set
        End Property

        ''' <summary>
        ''' The wrapper element is named interventi_dopo_1976 and each entry is an intervento child.
        ''' An unset array omits the wrapper, and an empty one writes it with no children.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("intervento", IsNullable:=False)> _
        Public Property interventi_dopo_1976() As intervento()
            Get
                Return Me.interventi_dopo_1976Field
            End Get
            Set(ByVal value As intervento())
                Me.interventi_dopo_1976Field = value
            End Set
        End Property

        ''' <summary>
        ''' The calcolo_* values and the four note_* strings are independent text fields, each
        ''' written only when it is not Nothing.
        ''' </summary>
        Public Property calcolo_ponte_termico() As String
            Get
                Return Me.calcolo_ponte_termicoField
            End Get
            Set(ByVal value As String)
                Me.calcolo_ponte_termicoField = value
            End Set
        End Property

        Public Property calcolo_ft() As String
            Get
                Return Me.calcolo_ftField
            End Get
            Set(ByVal value As String)
                Me.calcolo_ftField = value
            End Set
        End Property

        Public Property calcolo_capacita() As String
            Get
                Return Me.calcolo_capacitaField
            End Get
            Set(ByVal value As String)
                Me.calcolo_capacitaField = value
            End Set
        End Property

        Public Property note_involucro() As String
            Get
                Return Me.note_involucroField
            End Get
            Set(ByVal value As String)
                Me.note_involucroField = value
            End Set
        End Property

        Public Property note_impianti() As String
            Get
                Return Me.note_impiantiField
            End Get
            Set(ByVal value As String)
                Me.note_impiantiField = value
            End Set
        End Property

        Public Property note_fonti_rinnovabili() As String
            Get
                Return Me.note_fonti_rinnovabiliField
            End Get
            Set(ByVal value As String)
                Me.note_fonti_rinnovabiliField = value
            End Set
        End Property

        Public Property note_specifiche() As String
            Get
                Return Me.note_specificheField
            End Get
            Set(ByVal value As String)
                Me.note_specificheField = value
            End Set
        End Property

        ''' <summary>
        ''' Wrapped list: a zone_ambiente_circostante element containing one zona child per entry.
        ''' Null entries are not written because IsNullable is False.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("zona", IsNullable:=False)> _
        Public Property zone_ambiente_circostante() As zona()
            Get
                Return Me.zone_ambiente_circostanteField
            End Get
            Set(ByVal value As zona())
                Me.zone_ambiente_circostanteField = value
            End Set
        End Property

        ''' <summary>
        ''' ace and legge10 are independent optional blocks. A document can carry either one, both
        ''' or neither, and a missing block loads as Nothing, so readers should test for Nothing
        ''' before using it.
        ''' </summary>
        Public Property ace() As ace
            Get
                Return Me.aceField
            End Get
            Set(ByVal value As ace)
                Me.aceField = value
            End Set
        End Property

        ''' <summary>
        ''' legge10 is the last member of dati, so when set it is the final child written under
        ''' dati.
        ''' </summary>
        Public Property legge10() As legge10
            Get
                Return Me.legge10Field
            End Get
            Set(ByVal value As legge10)
                Me.legge10Field = value
            End Set
        End Property
    End Class

End Namespace
