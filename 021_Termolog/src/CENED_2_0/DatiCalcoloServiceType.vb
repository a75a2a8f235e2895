' Declares data classes that XmlSerializer turns into XML elements and attributes in one namespace
' and back again; none of them holds logic beyond storing values. opacheServiceType pairs an id
' with an opacheInputType and an opacheOutputType. opacheInputType in turn holds arrays of
' opacheMeseInputType rows and opacheStratoInputType rows, while serramentiOutputType stands
' alone. Most value-typed attributes come with a Boolean <name>Specified property that the
' serializer checks before writing the value and sets when reading finds it, so a caller filling
' an object must set both. Value and flag live in separate fields, and neither setter touches the
' other.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace CENED_2_0

    ''' <summary>
    ''' Holds ten results, each written as an attribute of one element with no child elements. Each
    ''' of the ten has its own flag, so a freshly constructed instance serializes as an element with
    ''' no attributes until flags are set. DebuggerStepThrough makes the debugger step over these
    ''' accessors, and Serializable also lets field-copying runtime serializers handle the class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class serramentiOutputType

        ''' <summary>
        ''' Backing store for f_f; as a Double it starts at 0 and cannot express absence by itself,
        ''' which is why the flag below exists.
        ''' </summary>
        Private f_fField As Double

        ''' <summary>
        ''' Records whether f_f is present, independently of its value; this field and f_fField
        ''' together form the state of one optional attribute and have to be changed together.
        ''' </summary>
        Private f_fFieldSpecified As Boolean

        Private u_wField As Double

        Private u_wFieldSpecified As Boolean

        Private epsilon_ne_2Field As Double

        Private epsilon_ne_2FieldSpecified As Boolean

        Private u_w_aveField As Double

        Private u_w_aveFieldSpecified As Boolean

        Private g_nField As Double

        Private g_nFieldSpecified As Boolean

        Private g_n_sh_bField As Double

        Private g_n_sh_bFieldSpecified As Boolean

        Private g_n_sh_dField As Double

        Private g_n_sh_dFieldSpecified As Boolean

        Private a_wField As Double

        Private a_wFieldSpecified As Boolean

        Private f_sh_tendeField As Double

        Private f_sh_tendeFieldSpecified As Boolean

        ''' <summary>
        ''' The only Integer among this class's values; reading parses it as Int32, so fractional or
        ''' out-of-range attribute text makes Deserialize throw instead of rounding or clipping.
        ''' </summary>
        Private tipoVetro2Field As Integer

        Private tipoVetro2FieldSpecified As Boolean

        ''' <summary>
        ''' Written as an attribute named f_f only when f_fSpecified is True; for example, setting
        ''' f_f = 0.8 alone writes nothing, and reading that XML back gives f_f = 0 with the flag
        ''' False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property f_f() As Double
            Get
                Return Me.f_fField
            End Get
            Set(ByVal value As Double)
                Me.f_fField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer matches it to f_f purely
        ''' by the name pattern property-plus-Specified, consults it before writing and sets it to
        ''' True when the attribute is found while reading.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property f_fSpecified() As Boolean
            Get
                Return Me.f_fFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.f_fFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Doubles are written with invariant formatting, so 1.25 appears as u_w="1.25" whatever
        ''' the thread culture; text such as "1,25" fails to parse when reading.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property u_w() As Double
            Get
                Return Me.u_wField
            End Get
            Set(ByVal value As Double)
                Me.u_wField = value
            End Set
        End Property

        ''' <summary>
        ''' Clearing this after a deserialize suppresses u_w on the next write without altering the
        ''' stored number, which the getter still returns.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property u_wSpecified() As Boolean
            Get
                Return Me.u_wFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.u_wFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property epsilon_ne_2() As Double
            Get
                Return Me.epsilon_ne_2Field
            End Get
            Set(ByVal value As Double)
                Me.epsilon_ne_2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property epsilon_ne_2Specified() As Boolean
            Get
                Return Me.epsilon_ne_2FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.epsilon_ne_2FieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' No relation between u_w and u_w_ave is computed or checked; each property only keeps
        ''' what the caller or the XML supplies.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property u_w_ave() As Double
            Get
                Return Me.u_w_aveField
            End Get
            Set(ByVal value As Double)
                Me.u_w_aveField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property u_w_aveSpecified() As Boolean
            Get
                Return Me.u_w_aveFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.u_w_aveFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property g_n() As Double
            Get
                Return Me.g_nField
            End Get
            Set(ByVal value As Double)
                Me.g_nField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property g_nSpecified() As Boolean
            Get
                Return Me.g_nFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.g_nFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' g_n, g_n_sh_b and g_n_sh_d are three independent attributes; any subset may be present,
        ''' and each one's flag must be set separately.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property g_n_sh_b() As Double
            Get
                Return Me.g_n_sh_bField
            End Get
            Set(ByVal value As Double)
                Me.g_n_sh_bField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property g_n_sh_bSpecified() As Boolean
            Get
                Return Me.g_n_sh_bFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.g_n_sh_bFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property g_n_sh_d() As Double
            Get
                Return Me.g_n_sh_dField
            End Get
            Set(ByVal value As Double)
                Me.g_n_sh_dField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property g_n_sh_dSpecified() As Boolean
            Get
                Return Me.g_n_sh_dFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.g_n_sh_dFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The setter applies no validation, so negative values, NaN or infinity are stored and
        ''' written as they are (NaN and infinity appear as NaN and INF in the XML).
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property a_w() As Double
            Get
                Return Me.a_wField
            End Get
            Set(ByVal value As Double)
                Me.a_wField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property a_wSpecified() As Boolean
            Get
                Return Me.a_wFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.a_wFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property f_sh_tende() As Double
            Get
                Return Me.f_sh_tendeField
            End Get
            Set(ByVal value As Double)
                Me.f_sh_tendeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property f_sh_tendeSpecified() As Boolean
            Get
                Return Me.f_sh_tendeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.f_sh_tendeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Zero is a legal value distinct from absence here: tipoVetro2 = 0 with
        ''' tipoVetro2Specified True writes tipoVetro2="0", while the same value with the flag False
        ''' writes nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoVetro2() As Integer
            Get
                Return Me.tipoVetro2Field
            End Get
            Set(ByVal value As Integer)
                Me.tipoVetro2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoVetro2Specified() As Boolean
            Get
                Return Me.tipoVetro2FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.tipoVetro2FieldSpecified = value
            End Set
        End Property
    End Class



    ''' <summary>
    ''' Wraps one opacheInputType and one opacheOutputType under a numeric id; input and output
    ''' become child elements named after the properties, and id becomes an attribute of the wrapper
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class opacheServiceType

        ''' <summary>
        ''' Reference-typed, so no Specified flag is needed: Nothing leaves the input element out
        ''' when writing, and a missing input element leaves this Nothing after reading.
        ''' </summary>
        Private inputField As opacheInputType

        ''' <summary>
        ''' Follows the same Nothing-means-absent rule as input; the class does not require output
        ''' to be filled when input is, or the reverse.
        ''' </summary>
        Private outputField As opacheOutputType

        ''' <summary>
        ''' Has no companion flag, so id is written on every serialization, as id="0" when it was
        ''' never assigned.
        ''' </summary>
        Private idField As Integer

        ''' <summary>
        ''' Hands out the stored reference itself, so changes made through the returned object
        ''' change this wrapper's input.
        ''' </summary>
        Public Property input() As opacheInputType
            Get
                Return Me.inputField
            End Get
            Set(ByVal value As opacheInputType)
                Me.inputField = value
            End Set
        End Property

        ''' <summary>
        ''' Child elements are written in declaration order, so input comes before output in the
        ''' serialized wrapper.
        ''' </summary>
        Public Property output() As opacheOutputType
            Get
                Return Me.outputField
            End Get
            Set(ByVal value As opacheOutputType)
                Me.outputField = value
            End Set
        End Property

        ''' <summary>
        ''' An id attribute with non-integer text makes deserialization fail instead of leaving id
        ''' at 0.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set(ByVal value As Integer)
                Me.idField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Collects the inputs of one opacheServiceType: two repeated child collections plus a long
    ''' list of scalar attributes, most of them optional through Specified flags. versoDispersione,
    ''' coloreEsterno and pontiTermici have no flag and are always written, and the strings nome and
    ''' codice are omitted only when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class opacheInputType
        ''' <summary>
        ''' Rows of datiMensili; the class checks neither the array length nor whether the rows'
        ''' mese values are distinct or ordered.
        ''' </summary>
        Private datiMensiliField() As opacheMeseInputType

        ''' <summary>
        ''' Rows of datiStrato, kept in array order; serialization writes them in that same order,
        ''' whatever their posStrato values say.
        ''' </summary>
        Private datiStratoField() As opacheStratoInputType

        ''' <summary>
        ''' Reference-typed String: Nothing omits the nome attribute, while an empty string writes
        ''' nome="".
        ''' </summary>
        Private nomeField As String

        Private codiceField As String

        Private tipoStrutturaField As Integer

        Private tipoStrutturaFieldSpecified As Boolean

        Private tipoZonaAppartenenzaField As Integer

        Private tipoZonaAppartenenzaFieldSpecified As Boolean

        ''' <summary>
        ''' Unlike versoDispersioneOpache below, this value has no flag, so versoDispersione="0" is
        ''' emitted even when it was never assigned.
        ''' </summary>
        Private versoDispersioneField As Integer

        Private versoDispersioneOpacheField As Integer

        Private versoDispersioneOpacheFieldSpecified As Boolean

        Private tipoStrutturaOpacheField As Integer

        Private tipoStrutturaOpacheFieldSpecified As Boolean

        ''' <summary>
        ''' Also flagless, so coloreEsterno is written on every serialization.
        ''' </summary>
        Private coloreEsternoField As Integer

        ''' <summary>
        ''' Backing value for the attribute a; as with every Double in these classes, 0 cannot be
        ''' told apart from absence without checking aSpecified.
        ''' </summary>
        Private aField As Double

        Private aFieldSpecified As Boolean

        Private rifIrraggiamentoField As Integer

        Private rifIrraggiamentoFieldSpecified As Boolean

        Private rifPrecalcolateField As Integer

        Private rifPrecalcolateFieldSpecified As Boolean

        Private uField As Double

        Private uFieldSpecified As Boolean

        Private dField As Double

        Private dFieldSpecified As Boolean

        ''' <summary>
        ''' A required Boolean, always written as "true" or "false"; when reading, "1" and "0" are
        ''' accepted as well.
        ''' </summary>
        Private pontiTermiciField As Boolean

        Private tipoPosIsolanteField As Integer

        Private tipoPosIsolanteFieldSpecified As Boolean

        Private a_swField As Double

        Private a_swFieldSpecified As Boolean

        Private v_v_swField As Double

        Private v_v_swFieldSpecified As Boolean

        Private destinazioneUsoField As Integer

        Private destinazioneUsoFieldSpecified As Boolean

        Private gammaField As Double

        Private gammaFieldSpecified As Boolean

        Private codiceSpessoreField As Integer

        Private codiceSpessoreFieldSpecified As Boolean

        Private tipoTrattamentoField As Integer

        Private tipoTrattamentoFieldSpecified As Boolean

        Private k_iField As Double

        Private k_iFieldSpecified As Boolean

        Private y_ie_precalcolataField As Double

        Private y_ie_precalcolataFieldSpecified As Boolean

        ''' <summary>
        ''' An optional Boolean, so it has three observable states: absent (flag False), false and
        ''' true; code reading it has to test flussoDaEsternoSpecified first.
        ''' </summary>
        Private flussoDaEsternoField As Boolean

        Private flussoDaEsternoFieldSpecified As Boolean

        Private stratoEsternoOpacoField As Boolean

        Private stratoEsternoOpacoFieldSpecified As Boolean

        Private g_wField As Double

        Private g_wFieldSpecified As Boolean

        Private trasmSolareElevataField As Boolean

        Private trasmSolareElevataFieldSpecified As Boolean

        Private g_t_hemField As Double

        Private g_t_hemFieldSpecified As Boolean

        Private g_t_nField As Double

        Private g_t_nFieldSpecified As Boolean

        Private a_tField As Double

        Private a_tFieldSpecified As Boolean

        ''' <summary>
        ''' XmlElement with an array type flattens the collection: each item becomes a sibling
        ''' datiMensili element directly inside this one, with no wrapper element, and a Nothing
        ''' array writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("datiMensili")> _
        Public Property datiMensili() As opacheMeseInputType()
            Get
                Return Me.datiMensiliField
            End Get
            Set(ByVal value As opacheMeseInputType())
                Me.datiMensiliField = value
            End Set
        End Property

        ''' <summary>
        ''' Same flattened layout as datiMensili. Both getters return the field array itself, so
        ''' replacing an item through the returned array changes this object.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("datiStrato")> _
        Public Property datiStrato() As opacheStratoInputType()
            Get
                Return Me.datiStratoField
            End Get
            Set(ByVal value As opacheStratoInputType())
                Me.datiStratoField = value
            End Set
        End Property

        ''' <summary>
        ''' Text round-trips verbatim; the serializer escapes characters such as &amp; and quotes
        ''' inside the attribute value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set(ByVal value As String)
                Me.nomeField = value
            End Set
        End Property

        ''' <summary>
        ''' No format or uniqueness rule is applied; any string, including Nothing, is accepted.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property codice() As String
            Get
                Return Me.codiceField
            End Get
            Set(ByVal value As String)
                Me.codiceField = value
            End Set
        End Property

        ''' <summary>
        ''' Integer codes in this class carry no enumeration constraint, so any Int32 value is
        ''' stored and round-trips unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoStruttura() As Integer
            Get
                Return Me.tipoStrutturaField
            End Get
            Set(ByVal value As Integer)
                Me.tipoStrutturaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoStrutturaSpecified() As Boolean
            Get
                Return Me.tipoStrutturaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.tipoStrutturaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoZonaAppartenenza() As Integer
            Get
                Return Me.tipoZonaAppartenenzaField
            End Get
            Set(ByVal value As Integer)
                Me.tipoZonaAppartenenzaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoZonaAppartenenzaSpecified() As Boolean
            Get
                Return Me.tipoZonaAppartenenzaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.tipoZonaAppartenenzaFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted on every write whether or not the caller set it, because no
        ''' versoDispersioneSpecified exists.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versoDispersione() As Integer
            Get
                Return Me.versoDispersioneField
            End Get
            Set(ByVal value As Integer)
                Me.versoDispersioneField = value
            End Set
        End Property

        ''' <summary>
        ''' Stored separately from versoDispersione; neither property reads or updates the other.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versoDispersioneOpache() As Integer
            Get
                Return Me.versoDispersioneOpacheField
            End Get
            Set(ByVal value As Integer)
                Me.versoDispersioneOpacheField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property versoDispersioneOpacheSpecified() As Boolean
            Get
                Return Me.versoDispersioneOpacheFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.versoDispersioneOpacheFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoStrutturaOpache() As Integer
            Get
                Return Me.tipoStrutturaOpacheField
            End Get
            Set(ByVal value As Integer)
                Me.tipoStrutturaOpacheField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoStrutturaOpacheSpecified() As Boolean
            Get
                Return Me.tipoStrutturaOpacheFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.tipoStrutturaOpacheFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property coloreEsterno() As Integer
            Get
                Return Me.coloreEsternoField
            End Get
            Set(ByVal value As Integer)
                Me.coloreEsternoField = value
            End Set
        End Property

        ''' <summary>
        ''' The serialized attribute name is the single letter a; it is written only when aSpecified
        ''' = True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property a() As Double
            Get
                Return Me.aField
            End Get
            Set(ByVal value As Double)
                Me.aField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property aSpecified() As Boolean
            Get
                Return Me.aFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.aFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifIrraggiamento() As Integer
            Get
                Return Me.rifIrraggiamentoField
            End Get
            Set(ByVal value As Integer)
                Me.rifIrraggiamentoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifIrraggiamentoSpecified() As Boolean
            Get
                Return Me.rifIrraggiamentoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.rifIrraggiamentoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifPrecalcolate() As Integer
            Get
                Return Me.rifPrecalcolateField
            End Get
            Set(ByVal value As Integer)
                Me.rifPrecalcolateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifPrecalcolateSpecified() As Boolean
            Get
                Return Me.rifPrecalcolateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.rifPrecalcolateFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' u and d follow the usual pairing; for example, u = 0.3 with uSpecified = True and d left
        ''' unflagged writes u="0.3" and no d attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property u() As Double
            Get
                Return Me.uField
            End Get
            Set(ByVal value As Double)
                Me.uField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property uSpecified() As Boolean
            Get
                Return Me.uFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.uFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property d() As Double
            Get
                Return Me.dField
            End Get
            Set(ByVal value As Double)
                Me.dField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dSpecified() As Boolean
            Get
                Return Me.dFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' With no flag available, a False value cannot be left out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property pontiTermici() As Boolean
            Get
                Return Me.pontiTermiciField
            End Get
            Set(ByVal value As Boolean)
                Me.pontiTermiciField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoPosIsolante() As Integer
            Get
                Return Me.tipoPosIsolanteField
            End Get
            Set(ByVal value As Integer)
                Me.tipoPosIsolanteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoPosIsolanteSpecified() As Boolean
            Get
                Return Me.tipoPosIsolanteFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.tipoPosIsolanteFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property a_sw() As Double
            Get
                Return Me.a_swField
            End Get
            Set(ByVal value As Double)
                Me.a_swField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property a_swSpecified() As Boolean
            Get
                Return Me.a_swFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.a_swFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property v_v_sw() As Double
            Get
                Return Me.v_v_swField
            End Get
            Set(ByVal value As Double)
                Me.v_v_swField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property v_v_swSpecified() As Boolean
            Get
                Return Me.v_v_swFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.v_v_swFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property destinazioneUso() As Integer
            Get
                Return Me.destinazioneUsoField
            End Get
            Set(ByVal value As Integer)
                Me.destinazioneUsoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property destinazioneUsoSpecified() As Boolean
            Get
                Return Me.destinazioneUsoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.destinazioneUsoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property gamma() As Double
            Get
                Return Me.gammaField
            End Get
            Set(ByVal value As Double)
                Me.gammaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property gammaSpecified() As Boolean
            Get
                Return Me.gammaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.gammaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property codiceSpessore() As Integer
            Get
                Return Me.codiceSpessoreField
            End Get
            Set(ByVal value As Integer)
                Me.codiceSpessoreField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codiceSpessoreSpecified() As Boolean
            Get
                Return Me.codiceSpessoreFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.codiceSpessoreFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoTrattamento() As Integer
            Get
                Return Me.tipoTrattamentoField
            End Get
            Set(ByVal value As Integer)
                Me.tipoTrattamentoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoTrattamentoSpecified() As Boolean
            Get
                Return Me.tipoTrattamentoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.tipoTrattamentoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property k_i() As Double
            Get
                Return Me.k_iField
            End Get
            Set(ByVal value As Double)
                Me.k_iField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property k_iSpecified() As Boolean
            Get
                Return Me.k_iFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.k_iFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a plain input value; nothing in this class derives it from the other attributes.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property y_ie_precalcolata() As Double
            Get
                Return Me.y_ie_precalcolataField
            End Get
            Set(ByVal value As Double)
                Me.y_ie_precalcolataField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property y_ie_precalcolataSpecified() As Boolean
            Get
                Return Me.y_ie_precalcolataFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.y_ie_precalcolataFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' With flussoDaEsternoSpecified False the getter still returns False, the same as an
        ''' explicit false, so only the flag tells the two apart.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property flussoDaEsterno() As Boolean
            Get
                Return Me.flussoDaEsternoField
            End Get
            Set(ByVal value As Boolean)
                Me.flussoDaEsternoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property flussoDaEsternoSpecified() As Boolean
            Get
                Return Me.flussoDaEsternoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.flussoDaEsternoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property stratoEsternoOpaco() As Boolean
            Get
                Return Me.stratoEsternoOpacoField
            End Get
            Set(ByVal value As Boolean)
                Me.stratoEsternoOpacoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property stratoEsternoOpacoSpecified() As Boolean
            Get
                Return Me.stratoEsternoOpacoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.stratoEsternoOpacoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property g_w() As Double
            Get
                Return Me.g_wField
            End Get
            Set(ByVal value As Double)
                Me.g_wField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property g_wSpecified() As Boolean
            Get
                Return Me.g_wFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.g_wFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property trasmSolareElevata() As Boolean
            Get
                Return Me.trasmSolareElevataField
            End Get
            Set(ByVal value As Boolean)
                Me.trasmSolareElevataField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property trasmSolareElevataSpecified() As Boolean
            Get
                Return Me.trasmSolareElevataFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.trasmSolareElevataFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property g_t_hem() As Double
            Get
                Return Me.g_t_hemField
            End Get
            Set(ByVal value As Double)
                Me.g_t_hemField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property g_t_hemSpecified() As Boolean
            Get
                Return Me.g_t_hemFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.g_t_hemFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property g_t_n() As Double
            Get
                Return Me.g_t_nField
            End Get
            Set(ByVal value As Double)
                Me.g_t_nField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property g_t_nSpecified() As Boolean
            Get
                Return Me.g_t_nFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.g_t_nFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property a_t() As Double
            Get
                Return Me.a_tField
            End Get
            Set(ByVal value As Double)
                Me.a_tField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer pairs a flag with its value only when the flag's name is exactly the
        ''' property name plus Specified; renaming one without the other makes the value be written
        ''' every time.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property a_tSpecified() As Boolean
            Get
                Return Me.a_tFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.a_tFieldSpecified = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' One element of opacheInputType.datiMensili, carrying mese plus two optional Double
    ''' attributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class opacheMeseInputType

        ''' <summary>
        ''' Key of the row, always written; the setter accepts any Integer and applies no range
        ''' check.
        ''' </summary>
        Private meseField As Integer

        Private ht_yField As Double

        Private ht_yFieldSpecified As Boolean

        Private theta_eField As Double

        Private theta_eFieldSpecified As Boolean

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property mese() As Integer
            Get
                Return Me.meseField
            End Get
            Set(ByVal value As Integer)
                Me.meseField = value
            End Set
        End Property

        ''' <summary>
        ''' Optional in each row; a row may carry only mese, for example mese="3" with both flags
        ''' False writes an element with no other attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ht_y() As Double
            Get
                Return Me.ht_yField
            End Get
            Set(ByVal value As Double)
                Me.ht_yField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ht_ySpecified() As Boolean
            Get
                Return Me.ht_yFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.ht_yFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of ht_y: either value may be present without the other.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property theta_e() As Double
            Get
                Return Me.theta_eField
            End Get
            Set(ByVal value As Double)
                Me.theta_eField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property theta_eSpecified() As Boolean
            Get
                Return Me.theta_eFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.theta_eFieldSpecified = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' One element of opacheInputType.datiStrato; posStrato is always written, and every other
    ''' value is optional through its flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class opacheStratoInputType

        ''' <summary>
        ''' Always emitted; nothing here keeps it unique across rows or in step with the row's index
        ''' in the array.
        ''' </summary>
        Private posStratoField As Integer

        ''' <summary>
        ''' Optional Integer; rifMaterialiSpecified False leaves it out even when the stored value
        ''' is nonzero.
        ''' </summary>
        Private rifMaterialiField As Integer

        Private rifMaterialiFieldSpecified As Boolean

        Private tipoStratoField As Integer

        Private tipoStratoFieldSpecified As Boolean

        Private categoriaStratoField As Integer

        Private categoriaStratoFieldSpecified As Boolean

        ''' <summary>
        ''' r_i, lambda_i, rho_i, c_i and d_i are stored side by side with no consistency check
        ''' between them, and any combination of their flags may be set.
        ''' </summary>
        Private r_iField As Double

        Private r_iFieldSpecified As Boolean

        Private lambda_iField As Double

        Private lambda_iFieldSpecified As Boolean

        Private rho_iField As Double

        Private rho_iFieldSpecified As Boolean

        Private c_iField As Double

        Private c_iFieldSpecified As Boolean

        Private d_iField As Double

        Private d_iFieldSpecified As Boolean

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property posStrato() As Integer
            Get
                Return Me.posStratoField
            End Get
            Set(ByVal value As Integer)
                Me.posStratoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifMateriali() As Integer
            Get
                Return Me.rifMaterialiField
            End Get
            Set(ByVal value As Integer)
                Me.rifMaterialiField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifMaterialiSpecified() As Boolean
            Get
                Return Me.rifMaterialiFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.rifMaterialiFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoStrato() As Integer
            Get
                Return Me.tipoStratoField
            End Get
            Set(ByVal value As Integer)
                Me.tipoStratoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoStratoSpecified() As Boolean
            Get
                Return Me.tipoStratoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.tipoStratoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property categoriaStrato() As Integer
            Get
                Return Me.categoriaStratoField
            End Get
            Set(ByVal value As Integer)
                Me.categoriaStratoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property categoriaStratoSpecified() As Boolean
            Get
                Return Me.categoriaStratoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.categoriaStratoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' For example, r_i = 0.17 with r_iSpecified True writes r_i="0.17"; after reading an
        ''' element that lacks r_i, r_i is 0 and r_iSpecified is False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property r_i() As Double
            Get
                Return Me.r_iField
            End Get
            Set(ByVal value As Double)
                Me.r_iField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property r_iSpecified() As Boolean
            Get
                Return Me.r_iFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.r_iFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property lambda_i() As Double
            Get
                Return Me.lambda_iField
            End Get
            Set(ByVal value As Double)
                Me.lambda_iField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property lambda_iSpecified() As Boolean
            Get
                Return Me.lambda_iFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.lambda_iFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rho_i() As Double
            Get
                Return Me.rho_iField
            End Get
            Set(ByVal value As Double)
                Me.rho_iField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rho_iSpecified() As Boolean
            Get
                Return Me.rho_iFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.rho_iFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property c_i() As Double
            Get
                Return Me.c_iField
            End Get
            Set(ByVal value As Double)
                Me.c_iField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property c_iSpecified() As Boolean
            Get
                Return Me.c_iFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.c_iFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property d_i() As Double
            Get
                Return Me.d_iField
            End Get
            Set(ByVal value As Double)
                Me.d_iField = value
            End Set
        End Property

        ''' <summary>
        ''' Like every flag here, it is not set by the d_i setter; assigning d_i in code leaves the
        ''' attribute unwritten until this flag is set too.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property d_iSpecified() As Boolean
            Get
                Return Me.d_iFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.d_iFieldSpecified = value
            End Set
        End Property
    End Class


End Namespace
