' Defines plain data classes that XmlSerializer maps to and from XML in the datiCalcolo namespace;
' each class keeps private fields behind pass-through properties, and the attributes on those
' properties decide whether a value becomes an XML attribute, a wrapped list or a run of repeated
' elements. datiEdificioTypeImpianti is the outermost class here, holding one
' sistemiImpiantisticiType, which in turn holds sistemaType arrays, the two anonymous sistemiRisc
' and sistemiRaf wrappers and sistemiVentType arrays; sistemaType nests tubiRicircoloType and
' autoclaveType. Optional value-typed attributes are paired with a Specified Boolean that must be
' True for the value to be written and that the serializer sets when reading the attribute. No
' setter checks, copies or derives anything, so a stored array stays the same instance the caller
' passed in.
Option Explicit On
Option Strict On

Namespace CENED_2_0

    ''' <summary>
    ''' Carries a pair of integer attributes and nothing else; with no Specified partners, both are
    ''' always written, so a new instance serializes as id="0" rifSistemaTrasp="0".
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class sistemaImpiantisticoTraspZonaType

        ''' <summary>
        ''' Value type, so an unset id reads as 0 and cannot be told apart from a real id of 0 once
        ''' written.
        ''' </summary>
        Private idField As Integer

        ''' <summary>
        ''' Holds a plain integer with no lookup or check; nothing in this class ties it to any
        ''' existing sistemiTraspType id.
        ''' </summary>
        Private rifSistemaTraspField As Integer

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
        Public Property rifSistemaTrasp() As Integer
            Get
                Return Me.rifSistemaTraspField
            End Get
            Set
                Me.rifSistemaTraspField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Mixes always-written attributes (idIntervento, tipologiaIntervento) with three optional ones
    ''' gated by Specified flags and two strings that are written only when not Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class interventoDescrittivoType

        ''' <summary>
        ''' Always written, even when left at its default of 0, because it has no Specified partner.
        ''' </summary>
        Private idInterventoField As Integer

        Private tipologiaInterventoField As Integer

        Private tipologiaInterventoInvolucroField As Integer

        ''' <summary>
        ''' Controls whether tipologiaInterventoInvolucro is emitted: with the value 5 and this flag
        ''' False the attribute is dropped and a reader gets 0 back.
        ''' </summary>
        Private tipologiaInterventoInvolucroFieldSpecified As Boolean

        Private tipologiaInterventoImpiantoField As Integer

        Private tipologiaInterventoImpiantoFieldSpecified As Boolean

        Private tipologiaInterventoFerField As Integer

        Private tipologiaInterventoFerFieldSpecified As Boolean

        ''' <summary>
        ''' Kept as text rather than Integer because the schema type positiveInteger has no fixed
        ''' upper bound; Nothing leaves the attribute out.
        ''' </summary>
        Private annoInterventoField As String

        Private descrizioneInterventoField As String

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property idIntervento() As Integer
            Get
                Return Me.idInterventoField
            End Get
            Set
                Me.idInterventoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipologiaIntervento() As Integer
            Get
                Return Me.tipologiaInterventoField
            End Get
            Set
                Me.tipologiaInterventoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipologiaInterventoInvolucro() As Integer
            Get
                Return Me.tipologiaInterventoInvolucroField
            End Get
            Set
                Me.tipologiaInterventoInvolucroField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML; XmlSerializer finds it by the "Specified"
        ''' suffix on the property name, so renaming either property breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipologiaInterventoInvolucroSpecified() As Boolean
            Get
                Return Me.tipologiaInterventoInvolucroFieldSpecified
            End Get
            Set
                Me.tipologiaInterventoInvolucroFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipologiaInterventoImpianto() As Integer
            Get
                Return Me.tipologiaInterventoImpiantoField
            End Get
            Set
                Me.tipologiaInterventoImpiantoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipologiaInterventoImpiantoSpecified() As Boolean
            Get
                Return Me.tipologiaInterventoImpiantoFieldSpecified
            End Get
            Set
                Me.tipologiaInterventoImpiantoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipologiaInterventoFer() As Integer
            Get
                Return Me.tipologiaInterventoFerField
            End Get
            Set
                Me.tipologiaInterventoFerField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipologiaInterventoFerSpecified() As Boolean
            Get
                Return Me.tipologiaInterventoFerFieldSpecified
            End Get
            Set
                Me.tipologiaInterventoFerFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The DataType tells the serializer the schema type of the text; the property itself does
        ''' not check that the string holds digits or is greater than zero.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")>  _
        Public Property annoIntervento() As String
            Get
                Return Me.annoInterventoField
            End Get
            Set
                Me.annoInterventoField = value
            End Set
        End Property

        ''' <summary>
        ''' Reference type with no Specified flag: a Nothing value omits the attribute, while an
        ''' empty string writes descrizioneIntervento="".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property descrizioneIntervento() As String
            Get
                Return Me.descrizioneInterventoField
            End Get
            Set
                Me.descrizioneInterventoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' AnonymousType means the schema declares this type inline under its parent element rather
    ''' than by name, so its class name never appears in the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class datiEdificioTypeImpianti

        ''' <summary>
        ''' Child element named after the property; when Nothing, no element is written and a reader
        ''' leaves the field Nothing.
        ''' </summary>
        Private sistemiImpiantisticiField As sistemiImpiantisticiType

        ''' <summary>
        ''' Arrays here are wrapped: two entries serialize as an accumuli element containing two
        ''' accumulo children, a zero-length array as an empty accumuli element, and Nothing as no
        ''' element at all.
        ''' </summary>
        Private accumuliField() As accumuloType

        Private compensatoriField() As compensatoreType

        Private scambiatoriField() As scambiatoreType

        Private centraliTermicheField() As centraleTermicaType

        Private centraliFrigorifereField() As centraleFrigoriferaType

        ''' <summary>
        ''' Single child element rather than an array, unlike the surrounding centrali lists.
        ''' </summary>
        Private centraliElettricheField As centraliElettricheType

        Private utasField() As macchinaUTAType

        ''' <summary>
        ''' Element order in the output follows the order in which these properties are declared, so
        ''' moving a property changes the XML layout the schema expects.
        ''' </summary>
        Public Property sistemiImpiantistici() As sistemiImpiantisticiType
            Get
                Return Me.sistemiImpiantisticiField
            End Get
            Set
                Me.sistemiImpiantisticiField = value
            End Set
        End Property

        ''' <summary>
        ''' IsNullable:=false means Nothing entries inside the array are skipped on write instead of
        ''' producing xsi:nil items.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("accumulo", IsNullable:=false)>  _
        Public Property accumuli() As accumuloType()
            Get
                Return Me.accumuliField
            End Get
            Set
                Me.accumuliField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("compensatore", IsNullable:=false)>  _
        Public Property compensatori() As compensatoreType()
            Get
                Return Me.compensatoriField
            End Get
            Set
                Me.compensatoriField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("scambiatore", IsNullable:=false)>  _
        Public Property scambiatori() As scambiatoreType()
            Get
                Return Me.scambiatoriField
            End Get
            Set
                Me.scambiatoriField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("centraleTermica", IsNullable:=false)>  _
        Public Property centraliTermiche() As centraleTermicaType()
            Get
                Return Me.centraliTermicheField
            End Get
            Set
                Me.centraliTermicheField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("centraleFrigorifera", IsNullable:=false)>  _
        Public Property centraliFrigorifere() As centraleFrigoriferaType()
            Get
                Return Me.centraliFrigorifereField
            End Get
            Set
                Me.centraliFrigorifereField = value
            End Set
        End Property

        ''' <summary>
        ''' Declared between two wrapped arrays, so its element is written between
        ''' centraliFrigorifere and utas.
        ''' </summary>
        Public Property centraliElettriche() As centraliElettricheType
            Get
                Return Me.centraliElettricheField
            End Get
            Set
                Me.centraliElettricheField = value
            End Set
        End Property

        ''' <summary>
        ''' The wrapper element is named utas after the property, and each macchinaUTAType item
        ''' inside it is named uta.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("uta", IsNullable:=false)>  _
        Public Property utas() As macchinaUTAType()
            Get
                Return Me.utasField
            End Get
            Set
                Me.utasField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Groups the plant systems by service: sistemiAcs, sistemiVent and sistemiTrasp are wrapped
    ''' arrays whose items are all named sistema, while sistemiRisc and sistemiRaf are single
    ''' wrapper objects carrying their own list and flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class sistemiImpiantisticiType

        ''' <summary>
        ''' The item name sistema is reused by sistemiVent and sistemiTrasp too; the distinct
        ''' wrapper element names keep the three lists apart in the XML.
        ''' </summary>
        Private sistemiAcsField() As sistemaType

        ''' <summary>
        ''' An object instead of a plain array because the wrapper element also carries the priorita
        ''' and prioritaNormativa attributes.
        ''' </summary>
        Private sistemiRiscField As sistemiImpiantisticiTypeSistemiRisc

        Private sistemiRafField As sistemiImpiantisticiTypeSistemiRaf

        Private sistemiVentField() As sistemiVentType

        Private sistemiTraspField() As sistemiTraspType

        ''' <summary>
        ''' A zero-length array still writes an empty sistemiAcs element, which Nothing would not.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("sistema", IsNullable:=false)>  _
        Public Property sistemiAcs() As sistemaType()
            Get
                Return Me.sistemiAcsField
            End Get
            Set
                Me.sistemiAcsField = value
            End Set
        End Property

        ''' <summary>
        ''' When Nothing, the whole sistemiRisc element, including its priorita flags, is left out.
        ''' </summary>
        Public Property sistemiRisc() As sistemiImpiantisticiTypeSistemiRisc
            Get
                Return Me.sistemiRiscField
            End Get
            Set
                Me.sistemiRiscField = value
            End Set
        End Property

        Public Property sistemiRaf() As sistemiImpiantisticiTypeSistemiRaf
            Get
                Return Me.sistemiRafField
            End Get
            Set
                Me.sistemiRafField = value
            End Set
        End Property

        ''' <summary>
        ''' Item type sistemiVentType, written under sistemiVent with each entry named sistema.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("sistema", IsNullable:=false)>  _
        Public Property sistemiVent() As sistemiVentType()
            Get
                Return Me.sistemiVentField
            End Get
            Set
                Me.sistemiVentField = value
            End Set
        End Property

        ''' <summary>
        ''' Item type sistemiTraspType, written under sistemiTrasp with each entry named sistema.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("sistema", IsNullable:=false)>  _
        Public Property sistemiTrasp() As sistemiTraspType()
            Get
                Return Me.sistemiTraspField
            End Get
            Set
                Me.sistemiTraspField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Two child elements (tubiRicircolo, autoclave) followed by attributes; the Boolean attributes
    ''' have no Specified flag and so are always written, as "false" when untouched.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class sistemaType

        ''' <summary>
        ''' Written as a tubiRicircolo child element only when not Nothing.
        ''' </summary>
        Private tubiRicircoloField As tubiRicircoloType

        Private autoclaveField As autoclaveType

        Private idField As Integer

        ''' <summary>
        ''' Always serialized; a missing attribute on read leaves it False, the same as an explicit
        ''' "false".
        ''' </summary>
        Private ricircoloField As Boolean

        Private accumuloField As Boolean

        ''' <summary>
        ''' Optional: written only while tipoIsolamentoSpecified is True.
        ''' </summary>
        Private tipoIsolamentoField As Integer

        Private tipoIsolamentoFieldSpecified As Boolean

        Private circolazioneAcquaFreddaField As Boolean

        Private produzioneSeparataField As Boolean

        ''' <summary>
        ''' Optional through rifCentraleTermicaSpecified; the integer is stored as given with no
        ''' check against any centraleTermicaType list.
        ''' </summary>
        Private rifCentraleTermicaField As Integer

        Private rifCentraleTermicaFieldSpecified As Boolean

        Private rifCentraleFrigoriferaField As Integer

        Private rifCentraleFrigoriferaFieldSpecified As Boolean

        ''' <summary>
        ''' Written only when not Nothing; an empty string still produces nome="".
        ''' </summary>
        Private nomeField As String

        ''' <summary>
        ''' Declared before autoclave, so its element comes first inside the sistemaType element.
        ''' </summary>
        Public Property tubiRicircolo() As tubiRicircoloType
            Get
                Return Me.tubiRicircoloField
            End Get
            Set
                Me.tubiRicircoloField = value
            End Set
        End Property

        Public Property autoclave() As autoclaveType
            Get
                Return Me.autoclaveField
            End Get
            Set
                Me.autoclaveField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of the tubiRicircolo element: this flag and that child object are stored
        ''' separately and nothing here keeps them consistent.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ricircolo() As Boolean
            Get
                Return Me.ricircoloField
            End Get
            Set
                Me.ricircoloField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property accumulo() As Boolean
            Get
                Return Me.accumuloField
            End Get
            Set
                Me.accumuloField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoIsolamento() As Integer
            Get
                Return Me.tipoIsolamentoField
            End Get
            Set
                Me.tipoIsolamentoField = value
            End Set
        End Property

        ''' <summary>
        ''' Reading XML with tipoIsolamento="2" sets both the value 2 and this flag to True; writing
        ''' with this flag False drops the attribute whatever the value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoIsolamentoSpecified() As Boolean
            Get
                Return Me.tipoIsolamentoFieldSpecified
            End Get
            Set
                Me.tipoIsolamentoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property circolazioneAcquaFredda() As Boolean
            Get
                Return Me.circolazioneAcquaFreddaField
            End Get
            Set
                Me.circolazioneAcquaFreddaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property produzioneSeparata() As Boolean
            Get
                Return Me.produzioneSeparataField
            End Get
            Set
                Me.produzioneSeparataField = value
            End Set
        End Property

        ''' <summary>
        ''' With value 4 and rifCentraleTermicaSpecified True the output carries
        ''' rifCentraleTermica="4"; with the flag False the attribute is left out.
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

        ''' <summary>
        ''' Excluded from the XML by XmlIgnore; it only gates rifCentraleTermica.
        ''' </summary>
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
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds a list of tuboRicircolo elements plus two optional attributes, each gated by its own
    ''' Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class tubiRicircoloType

        ''' <summary>
        ''' Unwrapped: XmlElement makes each array entry a tuboRicircolo element placed directly
        ''' inside this element, so a zero-length array and Nothing both write no elements.
        ''' </summary>
        Private tuboRicircoloField() As tuboRicircoloType

        ''' <summary>
        ''' Double attribute; XmlSerializer writes it in invariant format, so 1.5 becomes
        ''' ww_dr_punto="1.5" regardless of the machine culture.
        ''' </summary>
        Private ww_dr_puntoField As Double

        Private ww_dr_puntoFieldSpecified As Boolean

        Private sistemaControlloField As Integer

        Private sistemaControlloFieldSpecified As Boolean

        ''' <summary>
        ''' The element name tuboRicircolo replaces the default name for each item.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("tuboRicircolo")>  _
        Public Property tuboRicircolo() As tuboRicircoloType()
            Get
                Return Me.tuboRicircoloField
            End Get
            Set
                Me.tuboRicircoloField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ww_dr_punto() As Double
            Get
                Return Me.ww_dr_puntoField
            End Get
            Set
                Me.ww_dr_puntoField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True for ww_dr_punto to appear; a value of 0.8 with this flag False is not
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ww_dr_puntoSpecified() As Boolean
            Get
                Return Me.ww_dr_puntoFieldSpecified
            End Get
            Set
                Me.ww_dr_puntoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sistemaControllo() As Integer
            Get
                Return Me.sistemaControlloField
            End Get
            Set
                Me.sistemaControlloField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sistemaControlloSpecified() As Boolean
            Get
                Return Me.sistemaControlloFieldSpecified
            End Get
            Set
                Me.sistemaControlloFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Only id is optional; ww_a_punto and vw_pa_punto have no Specified flags and are always
    ''' written, as "0" when unset.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class autoclaveType

        ''' <summary>
        ''' Gated by idSpecified, so an autoclaveType can be written without any id attribute.
        ''' </summary>
        Private idField As Integer

        Private idFieldSpecified As Boolean

        ''' <summary>
        ''' Always written; a reader missing this attribute gets 0.0, indistinguishable from an
        ''' explicit zero.
        ''' </summary>
        Private ww_a_puntoField As Double

        Private vw_pa_puntoField As Double

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' Flag for id only; it has no effect on the two Double attributes.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property idSpecified() As Boolean
            Get
                Return Me.idFieldSpecified
            End Get
            Set
                Me.idFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written in invariant culture like every Double handled by XmlSerializer.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ww_a_punto() As Double
            Get
                Return Me.ww_a_puntoField
            End Get
            Set
                Me.ww_a_puntoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property vw_pa_punto() As Double
            Get
                Return Me.vw_pa_puntoField
            End Get
            Set
                Me.vw_pa_puntoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Anonymous wrapper for sistemiRisc: its list is unwrapped, so the sistema elements sit
    ''' directly inside sistemiRisc next to the two flag attributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class sistemiImpiantisticiTypeSistemiRisc

        ''' <summary>
        ''' Nothing and a zero-length array both write no sistema elements here.
        ''' </summary>
        Private sistemaField() As sistemiRiscType

        ''' <summary>
        ''' Always written, as "false" when untouched, because there is no Specified partner.
        ''' </summary>
        Private prioritaField As Boolean

        Private prioritaNormativaField As Boolean

        ''' <summary>
        ''' Items are sistemiRiscType, each written as a sistema element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("sistema")>  _
        Public Property sistema() As sistemiRiscType()
            Get
                Return Me.sistemaField
            End Get
            Set
                Me.sistemaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property priorita() As Boolean
            Get
                Return Me.prioritaField
            End Get
            Set
                Me.prioritaField = value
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
    End Class

    ''' <summary>
    ''' Same shape as the sistemiRisc wrapper, but its repeated items are named sistemaRaf rather
    ''' than sistema.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class sistemiImpiantisticiTypeSistemiRaf

        ''' <summary>
        ''' Unwrapped array of sistemiRafType, each entry written as a sistemaRaf element.
        ''' </summary>
        Private sistemaRafField() As sistemiRafType

        Private prioritaField As Boolean

        Private prioritaNormativaField As Boolean

        ''' <summary>
        ''' The element name here differs from the sistemiRisc wrapper, so code reading one list
        ''' cannot reuse the other's element name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("sistemaRaf")>  _
        Public Property sistemaRaf() As sistemiRafType()
            Get
                Return Me.sistemaRafField
            End Get
            Set
                Me.sistemaRafField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property priorita() As Boolean
            Get
                Return Me.prioritaField
            End Get
            Set
                Me.prioritaField = value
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
    End Class

    ''' <summary>
    ''' Mixes two child elements (tuboPrimario entries and ventilatori) with four optional
    ''' attributes, each gated by its own Specified flag, and an always-written id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class sistemiVentType

        ''' <summary>
        ''' Unwrapped: each entry becomes a tuboPrimario element directly inside this element, ahead
        ''' of ventilatori because of declaration order.
        ''' </summary>
        Private tuboPrimarioField() As tuboPrimarioType

        Private ventilatoriField As ventilatoriType

        Private idField As Integer

        ''' <summary>
        ''' Optional Boolean: False with calcoloSemplificatoCondotteSpecified True writes "false",
        ''' while the flag left False writes nothing.
        ''' </summary>
        Private calcoloSemplificatoCondotteField As Boolean

        Private calcoloSemplificatoCondotteFieldSpecified As Boolean

        Private destinazioneVelocitaAriaField As Integer

        Private destinazioneVelocitaAriaFieldSpecified As Boolean

        Private velocitaAriaCondottaField As Double

        Private velocitaAriaCondottaFieldSpecified As Boolean

        Private conduttivitaCondottaField As Double

        Private conduttivitaCondottaFieldSpecified As Boolean

        Private nomeField As String

        ''' <summary>
        ''' The element name tuboPrimario is applied to each item of the array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("tuboPrimario")>  _
        Public Property tuboPrimario() As tuboPrimarioType()
            Get
                Return Me.tuboPrimarioField
            End Get
            Set
                Me.tuboPrimarioField = value
            End Set
        End Property

        ''' <summary>
        ''' Single child element written only when not Nothing.
        ''' </summary>
        Public Property ventilatori() As ventilatoriType
            Get
                Return Me.ventilatoriField
            End Get
            Set
                Me.ventilatoriField = value
            End Set
        End Property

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
        Public Property calcoloSemplificatoCondotte() As Boolean
            Get
                Return Me.calcoloSemplificatoCondotteField
            End Get
            Set
                Me.calcoloSemplificatoCondotteField = value
            End Set
        End Property

        ''' <summary>
        ''' Reading the XML sets this to True whenever the calcoloSemplificatoCondotte attribute is
        ''' present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property calcoloSemplificatoCondotteSpecified() As Boolean
            Get
                Return Me.calcoloSemplificatoCondotteFieldSpecified
            End Get
            Set
                Me.calcoloSemplificatoCondotteFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property destinazioneVelocitaAria() As Integer
            Get
                Return Me.destinazioneVelocitaAriaField
            End Get
            Set
                Me.destinazioneVelocitaAriaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property destinazioneVelocitaAriaSpecified() As Boolean
            Get
                Return Me.destinazioneVelocitaAriaFieldSpecified
            End Get
            Set
                Me.destinazioneVelocitaAriaFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written in invariant culture only while velocitaAriaCondottaSpecified is True; 2.5 with
        ''' the flag False is not written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property velocitaAriaCondotta() As Double
            Get
                Return Me.velocitaAriaCondottaField
            End Get
            Set
                Me.velocitaAriaCondottaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property velocitaAriaCondottaSpecified() As Boolean
            Get
                Return Me.velocitaAriaCondottaFieldSpecified
            End Get
            Set
                Me.velocitaAriaCondottaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property conduttivitaCondotta() As Double
            Get
                Return Me.conduttivitaCondottaField
            End Get
            Set
                Me.conduttivitaCondottaField = value
            End Set
        End Property

        ''' <summary>
        ''' Gates conduttivitaCondotta only; each optional attribute in this class has its own flag
        ''' and setting one leaves the others unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property conduttivitaCondottaSpecified() As Boolean
            Get
                Return Me.conduttivitaCondottaFieldSpecified
            End Get
            Set
                Me.conduttivitaCondottaFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' No Specified flag: Nothing omits the attribute and any other string, empty included, is
        ''' written.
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
